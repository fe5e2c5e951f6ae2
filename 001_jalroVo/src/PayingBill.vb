''' <summary>
''' An empty form whose behaviour all comes from the inherited Form class.
''' </summary>
Public Class PayingBill : Inherits Form : End Class
