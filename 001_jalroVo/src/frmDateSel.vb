Public Class frmDateSel : Inherits Form : End Class
