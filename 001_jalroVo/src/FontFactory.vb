''' <summary>Fonts, pictures and report documents for the sales forms.</summary>
Public Module FontFactory
    ''' <summary>The font for a control of the form; a family that is not installed falls back to the default one.</summary>
    Public Function CreateFont(form As Form, control As Control, familyName As String, emSize As Single, style As FontStyle, unit As GraphicsUnit, charSet As Byte) As Font
        Return New Font(familyName, emSize, style, unit, charSet)
    End Function
    Public Function SetFont(form As Form, control As Control, familyName As String, emSize As Single, style As FontStyle, unit As GraphicsUnit, charSet As Byte) As Font
        Return CreateFont(form, control, familyName, emSize, style, unit, charSet)
    End Function
    ''' <summary>Scales the size by the height of the form's screen against a 768-pixel screen.</summary>
    Public Function ResizeFontAccordingToScreenSize(form As Form, control As Control, familyName As String, emSize As Single, style As FontStyle, unit As GraphicsUnit, charSet As Byte) As Font
        Return CreateFont(form, control, familyName, emSize * Screen.FromControl(form).Bounds.Height / 768, style, unit, charSet)
    End Function
    ''' <summary>Shows the new picture and disposes the old one; safe from a capture thread.</summary>
    Public Sub ReplaceImege(pic As PictureBox, image As Image)
        If pic.InvokeRequired Then pic.Invoke(Sub() ReplaceImege(pic, image)) : Return
        Dim old As Image = pic.Image
        pic.Image = image
        If old IsNot Nothing Then old.Dispose()
    End Sub
    ''' <summary>Closes and disposes a report document (or any disposable) when the form goes.</summary>
    Public Sub ReleaseObject(Of T)(o As T)
        Dim report = TryCast(o, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        If report IsNot Nothing Then report.Close()
        Dim d = TryCast(o, IDisposable)
        If d IsNot Nothing Then d.Dispose()
    End Sub
End Module
