''' <summary>
''' The till's main form as the price and till dialogs see it: its transaction kind is the main form's (MainForm3)
''' current state, and Printer checks and drives the receipt printers.
''' </summary>
Public Class PosMainForm : Inherits Form
    Public Printer As New ReceiptPrinter
    Public ReadOnly Property CurrentTransactionKind As TransactionKind
        Get
            Return AppContext.Current.MainForm3.CurrentState
        End Get
    End Property
End Class
