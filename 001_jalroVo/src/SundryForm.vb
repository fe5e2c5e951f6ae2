Public Class SundryForm : Inherits Form : End Class
