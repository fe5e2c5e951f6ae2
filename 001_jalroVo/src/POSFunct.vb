' Declares the shared state of the POSFunct partial class, with no methods, only fields. These are
' MySQL connection, command and reader objects; fixed-size string tables for payment types, tax
' rates, printer departments, coinage, split orders and parked sales; running sale and cash-up
' totals; and debtor contact and ageing details. Each field lives as long as the POSFunct
' instance. Public fields can be read and changed by any code holding that instance.
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct


    ''' <summary>
    ''' Both connections are created without a connection string, so neither can open until one is
    ''' assigned. A MySqlConnection allows only one open data reader at a time.
    ''' </summary>
    Private mySQLconn As New MySqlConnection
    Private mySQLconn2 As New MySqlConnection
    Private iLinesLimit As Single
    ''' <summary>
    ''' The reader stays Nothing until a command's ExecuteReader result is assigned to it.
    ''' </summary>
    Private mySQLdtRead As MySqlDataReader
    Private mySQLCmd As New MySqlCommand
    Private bError As Boolean
    Private mySQLStockconn As New MySqlConnection
    Public bCloseTillOK As Boolean
    ''' <summary>
    ''' In VB.NET a comma list followed by one As clause gives every name that type, so both fields
    ''' are Date. Until assigned they hold Date.MinValue.
    ''' </summary>
    Public dAccPeriodFromDate, dAccPeriodToDate As Date
    Public sTakeAwayEatIn As String
    ''' <summary>
    ''' VB array bounds are upper indexes, not counts: (15, 3) gives rows 0 to 15 and columns 0 to
    ''' 3, which is 16 by 4 string cells, all Nothing until filled.
    ''' </summary>
    Public aPaymType(15, 3) As String
    Public aTaxRate(15, 1) As String
    Public aPaymTypeExcept(30, 2) As String
    ''' <summary>
    ''' A second bound of 0 leaves a single column, so this table is 51 rows of one cell each.
    ''' </summary>
    Public aStockDeptSales(50, 0) As String
    Public aKtnPrnterDept(50, 2) As String
    Public aPkgPrnterDept(50, 2) As String
    Public aCoinage(30, 2) As String
    ''' <summary>
    ''' This gives 301 rows of 9 columns, 2709 cells in all. Any index above 300 or 8 raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Public aSplitOrder(300, 8) As String
    Public aSplitOrder2(300, 1) As String
    Public aParkedCashSaleTransNo(100, 1) As String
    Public iArrayCounter As Integer
    ''' <summary>
    ''' These five totals start at 0.0 and, as instance fields, keep whatever value was last written
    ''' to them.
    ''' </summary>
    Public dGrandTotal, dTendered, dChange, dVATTotal, dSubTotal As Double
    Public sPOSStockMove As String
    Public iCashSaleRetDaysClear As Integer
    ''' <summary>
    ''' The same single-As rule applies here, so all four names are Double.
    ''' </summary>
    Public dDocDiscTotal, dDocDiscVAT, dDocRoundingDownTotal, dDocRoundingDownVAT As Double
    Public sAdjStockMovements As String
    Public sTransNo As String
    Public sVATIndicator As String
    Public dTransDate As Date
    ''' <summary>
    ''' All three company and reference codes are String, and they are Nothing until set.
    ''' </summary>
    Public sPOSCo, sStkCo, sRef1 As String
    Public sPOSResetSaleNo As String
    Public sDebStockMove As String
    Public dDebAmntCrAlloc As Double
    Public sRepCode, sLinkUserRep, sRepName As String
    Public iDebQuoteValidDays, iDebSalesOrdValidDays As Integer
    Public dUserDocMaxDiscPerct As Double
    Public sSalesWHouse, sItemDuplicate, sUserStockDeptSales As String
    Public dGratuity As Double
    Public sParkedSaleTransNo As String
    Public iHeadCount As Integer
    Public bAccountSaleDebtor As Boolean
    Private sOldTaxCode As String
    Private dOldTaxPct As Double

    Private iTotInvLines As Integer
    Private dTotCostExcl As Double
    Private dTotCostIncl As Double
    Private dLineDiscTotal As Double
    Private dTotVATExempt As Double
    'Cash up Class scope variable
    Public dTillTotal As Double
    Public iCashUpNo As Integer
    Public dCoinageFloat As Double

    'Cash Draw Class scope variables
    Public iCashUpNo2 As Integer
    Public sTillDrawNo As String
    Public sDrawExpCode, sDrawExpDescr As String
    Public dDrawTotalIncl As Double
    Public sDrawExpDetails As String

    'Quotes
    Public sQuoteTransNo, sQuoteTransNo2 As String
    Public sSalesOrdTransNo, sSalesOrdTransNo2 As String
    Public dDelDate, dDelTime As Date

    'Split Order Totals Class scope variables
    Private dSplitOrderTotCostExcl As Double
    Private dSplitOrderTotCostIncl As Double
    Private dSplitOrderLineDiscTotal As Double
    Private dSplitOrderVatTotal As Double
    Private dSplitOrderGrandTotal As Double
    Private dSplitOrderProfit As Double
    Private sSplitOrderTransNo As String

    'Debtors Name and Address Details for all classes
    Public sDebAccCode As String
    Public sDebAccName As String
    Public sDebStAddr1 As String
    Public sDebStAddr2 As String
    Public sDebStAddr3 As String
    Public sDebStAddr4 As String
    Public sDebContactPerson As String
    Public sDebTel As String
    Public sDebFax As String
    Public sDebCell As String
    Public sDebEmail As String
    Public sDebVATNumber As String
    Public dDebCreditLimit As Double
    Public iDebCreditTerms As Integer
    Public sDebCreditLimitCheck As String
    Public sDebPricingStruct As String
    Public dDebPricingPerct As Double
    Public dDebCurrentOwe As Double
    Public dDebDaysOwe30 As Double
    Public dDebDaysOwe60 As Double
    Public dDebDaysOwe90 As Double
    Public dDebDaysOwe120 As Double
    Public dDebDaysOwe150 As Double
    Public dDebDaysOwe180 As Double
    Public dDebDaysOwe180Over As Double
    Public dDebTotalOwe As Double
    Public sDebVATRegistered As String
    Public sDebPriceCode As String
    Public sDebRef As String
    Public sDebDelMethod As String
    Public sDebBalAgeing As String
    Public sDebRetReason As String
    Public sDebRef2 As String
    Public sDebCo As String
    Public sEditDebDetails As String
    Public dDebQteOrdValidDate As Date
    Public bDebQuoteImport As Boolean
    Public bDebSalesOrdImport As Boolean
    Public sDebCrBalAlloc As String
    Public bDebQteOrdValidDate As Boolean
    Public sDebQteDel As String
    Public bDebQteSalesOrdLoadLines As Boolean
    Public sDebBackOrderStatus As String
    Public sPrintDebBal As String
    Public bDebQteOrdRecalcPrices As Boolean
    Public sEmailAddressTo As String
    Public sDebDefaultToPricingCode As String
    Public sSplitOrderDebAccCode As String

    'Debtors Aged Balance
    Public dDebCurrAlloc As Double
    Public dDeb30DaysAlloc As Double
    Public dDeb60DaysAlloc As Double
    Public dDeb90DaysAlloc As Double
    Public dDeb120DaysAlloc As Double
    Public dDeb150DaysAlloc As Double
    Public dDeb180DaysAlloc As Double
    Public dDeb180DaysOverAlloc As Double
    Public dDebLatestBal As Double
    Public sDebStaggeredInv As String

    'POS EOD Totals Class scope variables
    Private dPOSEODTot As Double
    Private dPOSEODVAT As Double
    Private iEODNo As Integer

    'Bring in Parked Sales
    Public iParkSaleImportType As Byte
    Public sParkedSaleDebAccCode As String
    Public bImportMultipleParkedSales As Boolean

    'Stock Details
    Public sRetReasonCode As String
    Public sRetReasonDescr As String
    Public sReturnContact As String
    Public sReturnCell As String

    'Stock Adjustment Totals Class
    Private dStkAdjTotExcl As Double
    Private iTotStkAdjLines As Integer

End Class
