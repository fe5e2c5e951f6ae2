''' <summary>A button with rounded corners (RoundRadius pixels) and a settable cursor.</summary>
Public Class RoundedButton
    Inherits Button
    Private _radius As Integer
    Public Property RoundRadius As Integer
        Get
            Return _radius
        End Get
        Set(value As Integer)
            ' A new radius invalidates the button so the next paint uses it.
            _radius = value : Invalidate()
        End Set
    End Property
    Public Property CursorType As Cursor
        Get
            Return Cursor
        End Get
        Set(value As Cursor)
            Cursor = value
        End Set
    End Property
    ''' <summary>Painted, not clipped by a Region: the corners take the parent's colour.</summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        If _radius <= 0 Then MyBase.OnPaint(e) : Return
        ' The diameter is twice the radius, capped at one less than the shorter side: radius 20 on
        ' a 100 by 30 button gives 29. w and h are the last pixel so the outline stays inside.
        Dim d As Integer = Math.Min(2 * _radius, Math.Min(Width, Height) - 1), w As Integer = Width - 1, h As Integer = Height - 1
        ' Clearing to the parent's colour first makes everything outside the arcs look like
        ' background.
        e.Graphics.Clear(If(Parent Is Nothing, BackColor, Parent.BackColor))
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Using p As New Drawing2D.GraphicsPath, b As New SolidBrush(BackColor), pen As New Pen(ForeColor)
            ' Quarter arcs go clockwise from top-left, and CloseFigure adds the straight edges
            ' between them.
            p.AddArc(0, 0, d, d, 180, 90) : p.AddArc(w - d, 0, d, d, 270, 90) : p.AddArc(w - d, h - d, d, d, 0, 90) : p.AddArc(0, h - d, d, d, 90, 90)
            p.CloseFigure()
            e.Graphics.FillPath(b, p) : e.Graphics.DrawPath(pen, p)
        End Using
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub
End Class
