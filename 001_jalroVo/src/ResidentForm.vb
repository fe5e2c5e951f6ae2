Public Class ResidentForm : Inherits Form : End Class
