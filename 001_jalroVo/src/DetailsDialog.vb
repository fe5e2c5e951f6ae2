Public Class DetailsDialog : Inherits Form : End Class
