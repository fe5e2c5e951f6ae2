Public Class EnterPassword : Inherits Form : End Class
