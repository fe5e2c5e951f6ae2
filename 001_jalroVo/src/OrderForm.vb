Public Class OrderForm : Inherits Form : End Class
