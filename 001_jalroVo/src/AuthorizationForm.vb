Public Class AuthorizationForm : Inherits Form : End Class
