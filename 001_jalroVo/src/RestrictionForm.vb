Public Class RestrictionForm : Inherits Form : End Class
