''' <summary>
''' The settings of the order being taken, one set for the program: the sales form (SalesForm2.MenuData.vb), the item, table
''' and search dialogs read and write them through their forms' OrderSettings member. TopCategoryProvinces and TopCategoryCities hold the top
''' category buttons (cell, province or city, cell id).
''' </summary>
Public Class OrderSettings
    Public Shared TableName, _saleNumber, UserId, TerminalId, ViewMode, LastSelectedValue, ConfirmedSelection As String
    Public Shared TopCategoryProvinces(22, 2), TopCategoryCities(22, 2) As String
End Class
