Public Class SelectionDialog : Inherits Form : End Class
