' Written from its callers: only the members they use.
Public Class AccessForm : Inherits Form
    Public cls As Integer
End Class
