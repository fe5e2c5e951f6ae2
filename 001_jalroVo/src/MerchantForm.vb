' Written from its callers: only the members they use.
Public Class MerchantForm : Inherits Form
    Public ReadOnly MerchantInput As New TextBox With {.Dock = DockStyle.Top}
    Public Sub New()
        Controls.Add(MerchantInput)
    End Sub
End Class
