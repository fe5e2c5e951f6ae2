' Written from its callers (salesforms helper): only the members they use.
Public Class AccessForm : Inherits Form
    Public cls As Integer
End Class
