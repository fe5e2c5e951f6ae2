''' <summary>
''' An empty form whose behaviour all comes from the inherited Form class.
''' </summary>
Public Class RecallSaleMessage : Inherits Form : End Class
