''' <summary>
''' A form showing one grid that fills its whole client area.
''' </summary>
Public Class OrderForm : Inherits Form
    Friend ItemsGrid As New DataGridView With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(ItemsGrid)
    End Sub
End Class
