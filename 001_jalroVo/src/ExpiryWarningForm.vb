Public Class ExpiryWarningForm : Inherits Form : End Class
