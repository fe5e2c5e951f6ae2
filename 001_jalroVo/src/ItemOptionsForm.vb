Public Class ItemOptionsForm : Inherits Form : End Class
