Public Class EndOfDayForm : Inherits Form : End Class
