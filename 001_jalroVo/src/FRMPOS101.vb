Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FRMPOS101
    Inherits System.Windows.Forms.Form

    Friend WithEvents BACKORDSTATUS As DataGridViewTextBoxColumn
    Friend WithEvents BACKORDQTY As DataGridViewTextBoxColumn
    Friend WithEvents SALESORDLINE As DataGridViewTextBoxColumn
    Friend WithEvents BOLD As DataGridViewTextBoxColumn
    Friend WithEvents MINGP As DataGridViewTextBoxColumn
    Friend WithEvents TILEITEM As DataGridViewTextBoxColumn
    Friend WithEvents SQMBOX As DataGridViewTextBoxColumn
    Friend WithEvents BOXES As DataGridViewTextBoxColumn
    Friend WithEvents KITTYPE As DataGridViewTextBoxColumn
    Friend WithEvents INITNETTSELLEXCL As DataGridViewTextBoxColumn
    Friend WithEvents INITNETTSELLINCL As DataGridViewTextBoxColumn
    Friend WithEvents IDENTIFIER As DataGridViewTextBoxColumn
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnNext As Button

    Public bError As Boolean
    ''' <summary>
    ''' A Byte holds 0 to 255. Assigning 256 or a negative value raises an OverflowException rather
    ''' than wrapping round. The same applies to the other Byte fields here.
    ''' </summary>
    Public iKeyF As Byte
    ''' <summary>
    ''' String fields start as Nothing. The = operator treats Nothing as equal to "", but calling a
    ''' member on it, such as Trim or Length, raises a NullReferenceException.
    ''' </summary>
    Public sActivateSalesRepsType As String
    ''' <summary>
    ''' A MySqlDataReader keeps its connection busy while it is open. Connector/NET refuses any
    ''' other command on that same connection until the reader is closed, so a query run while this
    ''' reader is open has to use one of the other connection objects.
    ''' </summary>
    Public mySQLdtRead As MySql.Data.MySqlClient.MySqlDataReader
    Public bParkSale As Boolean
    Public bPromoAffectedSale As Boolean
    Public bEndOFDayOK As Boolean
    Public bFRMPOS106Cancel As Boolean
    Public bCashUpLogout As Boolean
    Public bQuoteOrderContinue As Boolean
    Public iHKProductsGrouping As Integer
    Public sHKProductsParentPos As String
    Public sHKProductsParentLevel As String
    Public iHKProductsLevel As Integer
    Public iHKProductsButtonType As Byte
    Public bHKProductsNextLevel As Boolean
    Public sHKProductsDescr As String
    Public iNewLineFocus As Integer
    Public bCashRetReasonContactCell As Boolean
    Public iUserDisplayScreen As Byte
    Public sLastStkItemEntered As String
    Public sSearchType As String
    Public bTakeAway As Boolean
    Public sStkCode As String
    ''' <summary>
    ''' A Single stores whole numbers exactly only up to 16,777,216. Above that, adding 1 can leave
    ''' the value unchanged. The same limit holds for iEditLineNo, iArrayCounter, iBoxes and iCount.
    ''' </summary>
    Public iNewLineNo As Single
    Public iEditLineNo As Single
    Public bTransActivated As Boolean
    Public dMinGPSellExcl As Double
    Public bUpdated As Boolean
    Public dAddQty As Double
    Public dAddTotal As Double
    Public dEditTotal As Double
    Public dEditQty As Double
    Public dAddVAT As Decimal
    Public sLevel2Note As String
    Public dEditVAT As Decimal
    Public sIdentifier As String
    Public sMainIdentifierDeleteLine As String
    ''' <summary>
    ''' These totals are Decimal, but most line values here are Double. Decimal keeps cents exact:
    ''' 0.10 + 0.20 gives 0.30, where Double gives 0.30000000000000004. In Visual Basic a Decimal
    ''' combined with a Double is computed as Double, so a total built from Double fields carries
    ''' that error until it is converted.
    ''' </summary>
    Public dGrandTotal As Decimal
    Public dVATTotal As Decimal
    Public dBeforeVATTotal As Decimal
    Public dDebAmntCrAlloc As Double
    Public dTendered As Double
    Public dChange As Double
    Public bTendered As Boolean
    Private bNoteRequest As Boolean
    Public dQtyTotal As Decimal
    Public bDebtorAgeingOK As Boolean
    Public dGratuity As Double
    Public iHeadCount As Integer
    Private bErrorClose As Boolean
    Public dDocDiscAmount As Double
    Public sDocDiscType As String
    Public dDocDiscVal As Double
    Public dEditDocDiscAmount As Double
    Public dDocDiscVAT As Double
    Public dEditDocDiscVAT As Double
    Public dDocRoundingDownAmount As Double
    Public dDocRoundingDownVAT As Double
    Public iSplitOrderCounter As Integer
    Public iArrayCounter As Single
    Public sStkDescr As String
    Public dQty As Double
    Public dSellPrice As Double
    Public sStkDescr2 As String
    Public dCostExcl As Double
    Public dCostIncl As Double
    Public dPer As Double
    Public dOrigNettSellExcl As Double
    Public dOrigNettSellIncl As Double
    Public dUnitsPack As Double
    Public dOnhand As Double
    Public dAvailable As Double
    Public dSellExcl As Double
    Public dSellIncl As Double
    Public dMaxDiscPerct As Double
    Public sTaxCode As String
    Public dTaxPerct As Double
    Public sServiceItem As String
    Public sSellBelowCost As String
    Public sSellNegOnhandAvailable As String
    Public bMatrixItem As Boolean
    Public bOnPromotion As Boolean
    Public dPromoMaxQty As Double
    Public dPromoQtySold As Double
    Public dDiscAmount As Double
    Public iPromoFlagInd As Integer
    Public sSizeCode As String
    Public sColCode As String
    Public sDeptCode As String
    Public dNettSellExcl As Double
    Public dNettSellIncl As Double
    Public bDebtorsPricing As Boolean
    Public sPic1 As String
    Public sSecretCostCode As String
    Public iQtyDecimal As Byte
    Public sNonStockItem As String
    Public sNonStockCostCalc As String
    Public dNonStockMinGP As Double
    Public bScaleItem As Boolean
    Public dScalePriceTot As Double
    Public sSizeDescr As String
    Public sColDescr As String
    Public bDisplayMatrix As Boolean
    Public sMatrixCode As String
    Public sRepCodeLine As String
    Public sRepNameLine As String
    Public sCommItem As String
    Public sPrintBold As String
    Public dMinGPPerct As Double
    Public sMaxDiscStd As String
    Public dDiscPerct As Double
    Public sTileItem As String
    Public dSQMBox As Double
    Public iBoxes As Single
    Public sDepItem As String
    Public sKitType As String
    Public sHKDeptSelected As String
    Public sHKDeptName As String
    Public iTemplateLine As Integer
    Private bActivate As Boolean
    Private sPrinter As String
    Private iRow As Integer
    Private bTelOrders As Boolean
    Private bUpdateContinue As Boolean
    Private bPromoOnTenderCalc As Boolean
    Private iCount As Single
    Private sUserAmendPrice As String
    Private sUserAmendQty As String
    Private sUserAmendDiscount As String
End Class
