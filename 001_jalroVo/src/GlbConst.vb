''' <summary>
''' Holds the program's shared global state as public module fields: company and branch details, the
''' logged-in user and till, MySQL connection settings, sales, printing, stock-search and
''' scale-barcode options, and accounting periods. These fields are filled and read elsewhere, so
''' the module itself enforces no order of assignment. It also declares user32 menu functions,
''' ESC/POS printer command constants, and a wrapper for setting the default printer. It provides a
''' RowsAdded handler that gives each new grid row its own style object. Two Byte-backed enums code
''' sales transaction kinds and record actions.
''' </summary>
Public Module GlbConst

    Public gsSYSCo As String

    Public gsPOSCo As String
    Public gsDEBCo As String
    Public gsCREDCo As String
    Public gsSTKCo As String

    Public gsSYSCoName As String
    Public gsSYSCoAddress1 As String
    Public gsSYSCoAddress2 As String
    Public gsSYSCoAddress3 As String
    Public gsSYSCoAddress4 As String
    Public gsSYSCoTel As String
    Public gsSYSCoFax As String
    Public gsSYSCoRegNo As String
    Public gsSYSCOTaxNo As String
    Public gsSYSCOCurrCode As String
    Public gsSYSCoCustomExciseNo As String
    Public gdSYSCoExpDate As Date

    Public gsUserCode As String
    Public gsUserName As String
    Public giTillNo As Integer
    Public giNoUserLicence As Single

    Public gsSYSCoBranch As String
    Public gsSYSCoBranchCode As String
    Public gsSYSCoBranchHODBPath As String
    Public gsSYSCoBranchHOSync As String
    Public gsSYSCoLogo As String
    ''msql'''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public gsmySQLDB As String
    Public gsmySQLPwd As String
    Public gsmySQLUserID As String
    Public gsmySQLIniPath As String
    Public gsmySQLStockConnectString As String
    Public gsmySQLConnectString As String
    Public gsDefTaxInd As String
    Public gdDefTaxPerct As Double
    Public gsChargeVAT As String
    Public gsSellCostCalc As String
    Public gsSMSEnable As String
    Public gsDefSalesWHouse As String
    Public gsStockSearch As String 'BD/BC/IBC - Barcode(only)/ CN/BC/ND - Contains/ SW/BD/BC/IBC
    Public gsSalesReps As String
    Public gsDefDiscCalc As String
    Public gsSellBelowCost As String
    Public gsSellNegOnhand As String
    Public gsSellLineDisc As String
    Public gsSellDisplayOnhandAvail As String
    Public gdSellMaxDiscPerct As Double
    Public gsPrintCustomsExciseNo As String
    Public gsPrintCoDetails As String
    Public gsPrintDiscPerctVal As String
    Public giSalesCashRoundingDownCents As Integer
    Public gsEmailPrintCopy As String
    Public gsPrintPrintCopy As String
    Public gsPrintUnitsPackDescrBin As String
    Public gsSaleLineUpdateOrder As String
    Public gsStockSearchDefaultSeq As String
    Public giParkedSaleDaysClear As Integer
    Public giSYSCoExpDateReminder As Integer
    Public gbEnableSSL As Boolean
    Public gsDebTermsCondSale As String
    Public gsSYSCoBranchName As String
    Public gsDebSaleMove As String
    Public gsCashSaleMove As String

    'Accounting Period
    Public gsSystemAccPeriod As String
    Public gsSuppAccPeriod As String
    Public gsGLAccPeriod As String
    Public gsEndOfWeekDay As String

    Public gsCurrentPath As String


    Public gfFrmMain As System.Windows.Forms.Form

    Public gsUserMinimizeScreen As String
    Public gsScaleItem As String
    ''' <summary>
    ''' Byte fields limit each scale-barcode start position and length to the range 0 to 255.
    ''' </summary>
    Public giScaleCodeStart As Byte
    Public giScaleCodeLen As Byte
    Public giScalePriceStart As Byte
    Public giScalePriceLen As Byte
    Public gsSizeColMatrix As String
    Public giRecordLimitInd As Integer
    Public giDailyTransDaysClear As Integer
    Public giQtyDecFormat As Byte
    Public gsDefaultPrinter As String
    Public gbDefPrinterResult As Boolean
    Public gsSYSCoDBBackupAlias As String
    Public gsUserDefDBBackupDir As String
    Public gsmySQLPort As String
    Public gsBackupFormat As String

    ''' <summary>
    ''' With revert False, GetSystemMenu returns the handle of the window menu so that it can be
    ''' altered. GetMenuItemCount gives the item count, and RemoveMenu with MF_BYPOSITION treats
    ''' nPosition as a zero-based index.
    ''' </summary>
    Public Declare Function GetSystemMenu Lib "user32" (ByVal hwnd As Integer, ByVal revert As Boolean) As Integer

    Public Declare Function GetMenuItemCount Lib "user32" (ByVal hMenu As IntPtr) As Integer

    Public Declare Function RemoveMenu Lib "user32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Public Const MF_BYPOSITION = &H400
    Public Const None As String = "None"
    Public Const OPOS As String = "POS for .NET"

    ''' <summary>
    ''' ESC (27) and GS (29) are the ESC/POS command prefixes. GS introduces commands such as
    ''' barcode printing.
    ''' </summary>
    Public Const EscCmd As Char = ChrW(27)
    Public Const EscBarCodeCmd As Char = ChrW(29)
    ''' <summary>
    ''' ESC "a" n sets justification. ESC/POS accepts the digit characters "1" (49) for centre and
    ''' "0" (48) for left, as well as the raw values 1 and 0.
    ''' </summary>
    Public Const EscAlignCenterCmd As String = EscCmd & "a1"
    Public Const EscAlignLeftCmd As String = EscCmd & "a0"

    ''' <summary>
    ''' Passes the printer name through unchanged and returns whatever SetDefaultPrinterA reports,
    ''' so True or False comes entirely from that call.
    ''' </summary>
    Public Function gSetDefaultPrinter(ByVal pszPrinter As String) As Boolean
        Return SetDefaultPrinterA(pszPrinter) ' winspool.drv is not to be had here: AppConfig stands for it.
    End Function

    ''' <summary>
    ''' RowsAdded of a grid whose rows carry marks in their own style: each new row gets a copy of the style it
    ''' was made with. Windows copies the row template's style into each new row; Mono shares the template's
    ''' one style among all rows, so a mark set on one row showed on every row.
    ''' </summary>
    Public Sub OwnRowStyle(sender As Object, e As DataGridViewRowsAddedEventArgs)
        With CType(sender, DataGridView).Rows
            ' The loop covers the whole block of added rows. For example, RowIndex 3 and RowCount
            ' 2 give i = 3 and 4, so a batch insert gets a copy on every row and not only the
            ' first.
            For i = e.RowIndex To e.RowIndex + e.RowCount - 1
                ' The DataGridViewCellStyle copy constructor copies the current style's settings
                ' into a fresh object. Changing one row's style afterwards therefore leaves other
                ' rows alone.
                .Item(i).DefaultCellStyle = New DataGridViewCellStyle(.Item(i).DefaultCellStyle)
            Next
        End With
    End Sub

End Module

''' <summary>
''' The codes are spaced in steps of 10 with gaps, and all values fit the Byte base type, up to a
''' maximum of 240.
''' </summary>
Public Enum SalesTrans As Byte
    None = 0 'Default Value - Not alwase 0(Zero) Same as  IsNothing()
    CashSale = 10
    CashRet = 20
    TillDraw = 30
    EndOfDay = 40
    DebCashSale = 90
    DebCashRet = 100
    DebAccSale = 110
    DebAccRet = 120
    DebPaym = 130
    DebQuote = 140
    DebSalesOrd = 150
    CashUp = 170
    Login = 180
    Debtors = 190
    Login2 = 210
    Login3 = 230
    DateTime = 240
End Enum

''' <summary>
''' None is 50 rather than 0, so an unassigned ActionType variable holds 0. That value matches no
''' named member, which makes it distinct from an explicit None.
''' </summary>
Public Enum ActionType As Byte
    Add = 10
    Edit = 20
    Delete = 30
    View = 40
    None = 50
    Post = 60
    Split = 70
End Enum
