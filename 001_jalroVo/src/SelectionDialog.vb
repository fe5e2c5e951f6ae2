' Written from its callers: only the members they use.
Public Class SelectionDialog : Inherits Form
    Public ReadOnly SelectionGrid As New DataGridView With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(SelectionGrid)
    End Sub
End Class
