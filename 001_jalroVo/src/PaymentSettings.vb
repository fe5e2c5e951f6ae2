''' <summary>
''' Holds a payment mode of any type and a transaction-mode string, both public fields.
''' </summary>
Public Class PaymentSettings
    Public PaymentMode As Object, TransactionMode As String
End Class
