Public Class ReceiptPrinter
End Class
