' Written from its callers: only the members they use.
Public Class CurrentUserForm : Inherits Form
    Public Kind As TransactionKind
    Public StockValueTotal As Double
    Public HasStockDifference, HasFastPriceQty, HasPriceQty As Boolean
    Public Class TillInfo : Public Location As String, OpenedDate As Date : End Class
    Public ReadOnly Till As New TillInfo
End Class
