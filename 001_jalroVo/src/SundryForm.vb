''' <summary>
''' A form filled entirely by SundryGrid, which the constructor adds as its only child.
''' </summary>
Public Class SundryForm : Inherits Form
    Friend SundryGrid As New DataGridView With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(SundryGrid)
    End Sub
End Class
