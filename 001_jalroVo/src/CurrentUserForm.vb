Public Class CurrentUserForm : Inherits Form : End Class
