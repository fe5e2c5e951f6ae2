Public Class CashDenominationForm : Inherits Form : End Class
