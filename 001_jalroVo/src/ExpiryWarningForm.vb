' Written from its callers (salesforms helper): only the members they use.
Public Class ExpiryWarningForm : Inherits Form
    Public CountdownSeconds As Integer
End Class
