' Written from its callers: only the members they use.
Public Class RestrictionForm : Inherits Form
    Public ReadOnly MessageLabel As New Label With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(MessageLabel)
    End Sub
End Class
