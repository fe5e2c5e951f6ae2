Public Class AccessForm : Inherits Form : End Class
