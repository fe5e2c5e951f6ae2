' Loads one POS user's profile from the USERM table into the caller's many ByRef settings
' variables and returns True only when every stage succeeds. The single user row supplies email,
' discount, hot-key, menu, warehouse and display settings, plus one set of POS printer columns
' that becomes the starting value for sixteen document types. When sales reps are enabled and the
' user is linked to one, a second connection checks the rep against active sales employees and
' builds the rep's display name. UserAccessRights then fills the permission flags, and
' twenty-three UserPrintingExceptions calls, one per document code, run in a fixed sequence on the
' seeded printer values. A missing user, an invalid rep, a False from any of these calls, or an
' exception ends the method with False.
Imports System.Net.Mail
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class POSFunct

    ''' <summary>
    ''' Every output is ByRef, so an output this method never assigns keeps the value the caller
    ''' passed in. Examples are UserStockWareHouse when LINKSTKWH is not "Y", and the delivery note,
    ''' pick slip, terms, void, labelling, kitchen and packaging variables, which are only handed on
    ''' to UserPrintingExceptions. The result is True only on the path that reaches the final Return
    ''' True. Each Exit Try and the Catch fall through to End Function, where Visual Basic returns
    ''' the Boolean default, False.
    ''' </summary>
    Public Function UserParam(ByVal SysCo As String, ByVal UserCode As String, ByRef CashDrawInterface As String, ByRef CashDrawerLDN As String, _
                              ByRef CashSalePrinterInterface As String, ByRef CashSalePrinterLDN As String, ByRef CashSalePrint As String, ByRef CashSaleCopies As Byte, _
                              ByRef CashSaleReprint As String, ByRef CashSaleFormType As String, ByRef CashReturnPrinterInterface As String, _
                              ByRef CashReturnPrinterLDN As String, ByRef CashReturnPrint As String, ByRef CashReturnCopies As Byte, ByRef CashReturnReprint As String, _
                              ByRef CashReturnFormType As String, ByRef TillDrawPrinterInterface As String, ByRef TillDrawPrinterLDN As String, ByRef TillDrawPrint As String, _
                              ByRef TillDrawCopies As Byte, ByRef TillDrawReprint As String, ByRef TillDrawFormType As String, ByRef CashUpPrinterInterface As String, _
                              ByRef CashUpPrinterLDN As String, ByRef CashUpPrint As String, ByRef CashUpCopies As Byte, ByRef CashUpReprint As String, ByRef CashUpFormType As String, _
                              ByRef EODPrinterInterface As String, ByRef EODPrinterLDN As String, ByRef EODPrint As String, ByRef EODCopies As Byte, ByRef EODReprint As String, _
                              ByRef EODFormType As String, ByRef LaybyeSalePrinterInterface As String, ByRef LaybyeSalePrinterLDN As String, ByRef LaybyeSalePrint As String, _
                              ByRef LaybyeSaleCopies As Byte, ByRef LaybyeSaleReprint As String, ByRef LaybyeSaleFormType As String, ByRef LaybyePaymentPrinterInterface As String, _
                              ByRef LaybyePaymentPrinterLDN As String, ByRef LaybyePaymentPrint As String, ByRef LaybyePaymentCopies As Byte, ByRef LaybyePaymentReprint As String, _
                              ByRef LaybyePaymentFormType As String, ByRef LaybyeRefundPrinterInterface As String, ByRef LaybyeRefundPrinterLDN As String, ByRef LaybyeRefundPrint As String, _
                              ByRef LaybyeRefundCopies As Byte, ByRef LaybyeRefundReprint As String, ByRef LaybyeRefundFormType As String, ByRef LaybyeStmntPrinterInterface As String, _
                              ByRef LaybyeStmntPrinterLDN As String, ByRef LaybyeStmntPrint As String, ByRef LaybyeStmntCopies As Byte, ByRef LaybyeStmntReprint As String, _
                              ByRef LaybyeStmntFormType As String, ByRef DebtorCashSalePrinterInterface As String, ByRef DebtorCashSalePrinterLDN As String, ByRef DebtorCashSalePrint As String, _
                              ByRef DebtorCashSaleCopies As Byte, ByRef DebtorCashSaleReprint As String, ByRef DebtorCashSaleFormType As String, ByRef DebtorCashReturnPrinterInterface As String, _
                              ByRef DebtorCashReturnPrinterLDN As String, ByRef DebtorCashReturnPrint As String, ByRef DebtorCashReturnCopies As Byte, ByRef DebtorCashReturnReprint As String, _
                              ByRef DebtorCashReturnFormType As String, ByRef DebtorAccountSalePrinterInterface As String, ByRef DebtorAccountSalePrinterLDN As String, ByRef DebtorAccountSalePrint As String, _
                              ByRef DebtorAccountSaleCopies As Byte, ByRef DebtorAccountSaleReprint As String, ByRef DebtorAccountSaleFormType As String, ByRef DebtorAccountReturnPrinterInterface As String, _
                              ByRef DebtorAccountReturnPrinterLDN As String, ByRef DebtorAccountReturnPrint As String, ByRef DebtorAccountReturnCopies As Byte, ByRef DebtorAccountReturnReprint As String, _
                              ByRef DebtorAccountReturnFormType As String, ByRef DebtorPaymentPrinterInterface As String, ByRef DebtorPaymentPrinterLDN As String, ByRef DebtorPaymentPrint As String, _
                              ByRef DebtorPaymentCopies As Byte, ByRef DebtorPaymentReprint As String, ByRef DebtorPaymentFormType As String, ByRef DebtorQuotePrinterInterface As String, _
                              ByRef DebtorQuotePrinterLDN As String, ByRef DebtorQuotePrint As String, ByRef DebtorQuoteCopies As Byte, ByRef DebtorQuoteReprint As String, _
                              ByRef DebtorQuoteFormType As String, ByRef DebtorSalesOrderPrinterInterface As String, ByRef DebtorSalesOrderPrinterLDN As String, ByRef DebtorSalesOrderPrint As String, _
                              ByRef DebtorSalesOrderCopies As Byte, ByRef DebtorSalesOrderReprint As String, ByRef DebtorSalesOrderFormType As String, ByRef DebtorDelNotePrinterInterface As String, _
                              ByRef DebtorDelNotePrinterLDN As String, ByRef DebtorDelNotePrint As String, ByRef DebtorDelNoteCopies As Byte, ByRef DebtorDelNoteReprint As String, _
                              ByRef DebtorDelNoteFormType As String, ByRef DebtorPickSlipPrinterInterface As String, ByRef DebtorPickSlipPrinterLDN As String, ByRef DebtorPickSlipPrint As String, _
                              ByRef DebtorPickSlipCopies As Byte, ByRef DebtorPickSlipReprint As String, ByRef DebtorPickSlipFormType As String, ByRef DebtorTermsCondSalePrinterInterface As String, _
                              ByRef DebtorTermsCondSalePrinterLDN As String, ByRef DebtorTermsCondSalePrint As String, ByRef DebtorTermsCondSaleCopies As Byte, ByRef DebtorTermsCondSaleReprint As String, _
                              ByRef DebtorTermsCondSaleFormType As String, ByRef UserAmendPrice As String, ByRef UserAmendQty As String, ByRef UserAmendLineDiscount As String, _
                              ByRef UserDocDiscount As String, ByRef UserMinimizeScreen As String, ByRef UserZeroVal As String, ByRef UserRapidCashSaleRet As String, _
                              ByRef UserDeactivateSalesRepsCashSaleRetLaybye As String, ByRef UserNewSaleLineMatchStockItem As String, ByRef UserCashUpHideCashVarPrint As String, _
                              ByRef UserCashUpCoinageCalculator As String, ByRef UserBlockEditSalesOrders As String, ByRef UserDisplayDebBalQuoteOrdCash As String, _
                              ByRef UserBlockPromptOrigCurrPricingImport As String, ByRef UserBlockDiscountType As String, ByRef UserHideDebAgeDaysSales As String, _
                              ByRef UserNotifyEODPeriodMessg As String, ByRef UserViewAvailableOnhand As String, ByRef UserViewCostPrice As String, ByRef UserViewCostCode As String, _
                              ByRef UserCostPriceCodeExclAlways As String, ByRef UserViewUnitsPack As String, ByRef UserViewStkMultiplePricing As String, ByRef UserQtyFunctionF8 As String, _
                              ByRef UserSlipLinesCutOff As Byte, ByRef UserSlipLogo As String, ByRef UserDisplayScreen As Byte, ByRef UserCashSale As String, ByRef UserCashRet As String, _
                              ByRef UserTillDraw As String, ByRef UserLaybyeMenu As String, ByRef UserLaybyeSale As String, ByRef UserLaybyePaym As String, ByRef UserLaybyeExpiry As String, _
                              ByRef UserLaybyeView As String, ByRef UserDebMenu As String, ByRef UserDebAccSale As String, ByRef UserDebAccRet As String, ByRef UserDebCashSale As String, _
                              ByRef UserDebCashRet As String, ByRef UserDebSaleOrd As String, ByRef UserDebQuote As String, ByRef UserDebPaym As String, ByRef UserDebCashRefund As String, _
                              ByRef UserCashUp As String, ByRef UserEndOfDay As String, ByRef UserVoid As String, ByRef UserLogOut As String, ByRef UserDelLine As String, _
                              ByRef UserAmendDescr As String, ByRef UserLinkRep As String, ByRef RepCode As String, ByRef RepName As String, ByRef UserDisplayTillValue As String, _
                              ByRef UserManageFloats As String, ByRef UserDelQuotes As String, ByRef UserDelSalesOrders As String, ByRef UserEmailQuotes As String, _
                              ByRef UserEmailSalesOrders As String, ByRef UserEmailInvoices As String, ByRef UserEmailDebPayments As String, ByRef UserEmailAddress As String, _
                              ByRef UserEmailType As String, ByRef UserEmailConnector As String, ByRef UserEmailName As String, ByRef UserEmailPassword As String, _
                              ByRef UserEmailPort As Single, ByRef UserEmailSSL As String, ByRef UserTotSaleMaxDiscPerct As Double, ByRef CashSalePaperSize As String, _
                              ByRef CashReturnPaperSize As String, ByRef TillDrawPaperSize As String, ByRef CashUpPaperSize As String, ByRef EODPaperSize As String, _
                              ByRef LaybyeSalePaperSize As String, ByRef LaybyePaymentPaperSize As String, ByRef LaybyeRefundPaperSize As String, ByRef LaybyeStmntPaperSize As String, _
                              ByRef DebtorCashSalePaperSize As String, ByRef DebtorCashReturnPaperSize As String, ByRef DebtorAccountSalePaperSize As String, ByRef DebtorAccountReturnPaperSize As String, _
                              ByRef DebtorPaymentPaperSize As String, ByRef DebtorQuotePaperSize As String, ByRef DebtorSalesOrderPaperSize As String, ByRef DebtorDelNotePaperSize As String, _
                              ByRef DebtorPickSlipPaperSize As String, ByRef DebtorTermsCondSalePaperSize As String, ByRef ActivateDebCashHotKey As String, ByRef DebCashAccountHotKey As String, _
                              ByRef TillDefaultMenu As String, ByRef UserStockWareHouse As String, ByRef UserDeactivateGratuity As String, ByRef UserCashUpAutoPaymentSysValues As String, _
                              ByRef VoidPrinterInterface As String, ByRef VoidPrinterLDN As String, ByRef VoidPrint As String, ByRef VoidCopies As Byte, ByRef VoidReprint As String, _
                              ByRef VoidFormType As String, ByRef UserTillSlipLogoPath As String, ByRef UserCloseTableOrders As String, ByRef UserStaffVerifyAlways As String, _
                              ByRef UserCashupTillsBeforeEOD As String, ByRef KitchenPrinterFormType As String, ByRef LabellingPrinterInterface As String, ByRef LabellingPrinterLDN As String, _
                              ByRef LabellingPrint As String, ByRef LabellingCopies As Byte, ByRef LabellingReprint As String, ByRef UserCashReturnReasonContactCell As String, _
                              ByRef UserDailyStockCountCashup As String, _
                              ByRef PackagingPrinterFormType As String) As Boolean

        ' sSql holds the USERM query first and is then reused for the EMPMAST rep query.
        Dim sSql As String
        ' This second reader lets the rep lookup run while mySQLdtRead is still positioned on the
        ' user row.
        Dim mySQLdtRead2 As MySqlDataReader

        Try

            ' mySQLconn, mySQLCmd and mySQLdtRead are not locals, so each call replaces whatever
            ' objects they held before. The connection string is taken from GlbConst.
            mySQLconn = New MySqlConnection(GlbConst.gsmySQLConnectString)

            mySQLconn.Open()

            ' Every column read through .Item below must appear in this list, or the read throws
            ' and the Catch reports it. SLIPLOGO2 feeds the till slip logo path, and PRINTERID
            ' feeds the email password output.
            sSql = "SELECT LINKREP,DEFSREP,EMAILADD,EMAILTYPE,EMAILCONNECT,EMAILUSER,EMAILPORT,"
            sSql = sSql & "EMAILSSL,PRINTERID,TOTDISC,DRAWER,DRAWERLDN,"
            sSql = sSql & "POSPRNT,POSCOPY,POSREPRNT,POSPRINTER,POSLDN,POSFORM,SLIPLINESCUTOFF,SLIPLOGO,"
            sSql = sSql & "TILLDEBCSHHOTKEY,TILLDEBCSHHOTKEYACC,TILLDEFMENU,LINKSTKWH,STKWH,DISPLAYSCREEN,SLIPLOGO2"
            ' LIMIT 1 caps the result at one row, so the read loop below runs at most once even if
            ' the user code appears more than once in USERM.
            sSql = sSql & " FROM USERM WHERE USERC = @USERC LIMIT 1"

            mySQLCmd = New MySqlCommand(sSql, mySQLconn)
            ' The user code is bound as the @USERC parameter rather than joined into the SQL text.
            mySQLCmd.Parameters.AddWithValue("@USERC", UserCode)
            mySQLdtRead = mySQLCmd.ExecuteReader

            ' An unknown or removed user code returns no rows. The message is shown, the reader
            ' and connection are closed, and False is returned before any output is assigned, so
            ' all of the caller's variables keep their incoming values.
            If mySQLdtRead.HasRows = False Then
                clsTopMostMessageBox.Show("User profile has been deleted !!! Please contact the system administrator !!!", "USER MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                mySQLdtRead.Close()
                mySQLconn.Close()
                Return False
            End If

            ' For a found user this body runs exactly once. Every USERM-derived output is assigned
            ' here while the reader is still open.
            Do While mySQLdtRead.Read
                With mySQLdtRead
                    ' Column values are converted implicitly to the target types. SLIPLINESCUTOFF
                    ' lands in a Byte, so a stored value outside 0 to 255 overflows and the Catch
                    ' turns it into an error message and a False result. A DBNull in any column
                    ' read this way also throws on conversion.
                    UserSlipLinesCutOff = .Item("SLIPLINESCUTOFF")
                    UserSlipLogo = .Item("SLIPLOGO")

                    ' SLIPLOGO and SLIPLOGO2 are separate columns: one feeds UserSlipLogo and the
                    ' other the till slip logo path.
                    UserTillSlipLogoPath = .Item("SLIPLOGO2")
                    ' DISPLAYSCREEN holds either "N" or a number. "N" maps to 0 and any other
                    ' value is converted to Byte, so "2" gives 2, while other non-numeric text
                    ' throws and ends in the Catch.
                    If .Item("DISPLAYSCREEN") = "N" Then
                        UserDisplayScreen = 0
                    Else
                        UserDisplayScreen = .Item("DISPLAYSCREEN")
                    End If
                    ' The email settings are copied as stored, and only the type is adjusted
                    ' afterwards. EMAILPORT goes into a Single.
                    UserEmailAddress = .Item("EMAILADD")
                    UserEmailType = .Item("EMAILTYPE")
                    UserEmailConnector = .Item("EMAILCONNECT")
                    UserEmailName = .Item("EMAILUSER")
                    UserEmailPassword = .Item("PRINTERID")
                    UserEmailPort = .Item("EMAILPORT")
                    ' The email type is checked right after loading, so callers see "N" whenever
                    ' email cannot be used as configured.
                    UserEmailSSL = .Item("EMAILSSL")
                    'Check Email Service Settings
                    If UserEmailType = "I" Or
                        UserEmailConnector = "" Then
                        ' The type becomes "N" when it is "I" or when EMAILCONNECT is empty. For
                        ' example, type "S" with an empty connector becomes "N", while type "S"
                        ' with a connector set stays "S".
                        UserEmailType = "N"
                    End If

                    ' TOTDISC becomes the maximum total-sale discount percentage as a Double. No
                    ' range check is applied here.
                    UserTotSaleMaxDiscPerct = .Item("TOTDISC")
                    ActivateDebCashHotKey = .Item("TILLDEBCSHHOTKEY")
                    ' The two hot-key columns and the default till menu are passed through
                    ' unchanged.
                    DebCashAccountHotKey = .Item("TILLDEBCSHHOTKEYACC")
                    TillDefaultMenu = .Item("TILLDEFMENU")

                    ' The warehouse output is overwritten only when the user is linked to a
                    ' warehouse. For any other LINKSTKWH value, the caller's UserStockWareHouse is
                    ' left as it was passed in.
                    If .Item("LINKSTKWH") = "Y" Then
                        UserStockWareHouse = .Item("STKWH")
                    End If

                    ' Rep linking is considered only when the global sales-rep mode is "S" or "L".
                    ' In any other mode, UserLinkRep, RepCode and RepName are not assigned.
                    If GlbConst.gsSalesReps = "S" Or GlbConst.gsSalesReps = "L" Then
                        UserLinkRep = .Item("LINKREP")

                        ' Only the exact value "Y" triggers the rep lookup. Any other LINKREP
                        ' value leaves RepCode and RepName untouched.
                        If UserLinkRep = "Y" Then
                            RepCode = .Item("DEFSREP")
                            ' RepName first takes the code and is replaced by the employee's name
                            ' when the lookup below finds a row. If no row is found, the method
                            ' returns False instead.
                            RepName = RepCode

                            ' A separate connection is opened because mySQLdtRead still holds
                            ' mySQLconn, and a MySQL connection cannot run a second command while
                            ' a data reader is open on it.
                            mySQLconn2 = New MySqlConnection(GlbConst.gsmySQLConnectString)

                            mySQLconn2.Open()

                            ' The rep must belong to company SysCo and have STATUS 'A' and SALES
                            ' 'Y'. An employee with the right code who is inactive or not flagged
                            ' for sales counts as invalid.
                            sSql = "SELECT EMPCODE,EMPSNAME,EMPFNAME FROM EMPMAST WHERE CO = @CO"
                            sSql = sSql & " AND STATUS = 'A' AND SALES = 'Y' AND EMPCODE = @EMPCODE"

                            ' Reassigning mySQLCmd here does not affect mySQLdtRead, which was
                            ' already executed from the earlier command.
                            mySQLCmd = New MySqlCommand(sSql, mySQLconn2)
                            mySQLCmd.Parameters.AddWithValue("@CO", SysCo)
                            mySQLCmd.Parameters.AddWithValue("@EMPCODE", RepCode)
                            ' Both parameters are bound, so SysCo and the rep code from USERM
                            ' never become part of the SQL text.
                            mySQLdtRead2 = mySQLCmd.ExecuteReader

                            ' An invalid rep aborts the whole profile load. Both readers and both
                            ' connections are closed from inner to outer, and False is returned.
                            ' Outputs already assigned above, such as the email and warehouse
                            ' settings, keep their new values.
                            If mySQLdtRead2.HasRows = False Then
                                clsTopMostMessageBox.Show("Sales rep linked to user not a valid rep !!! Please contact the system administrator !!!", "EMPLOYEE CODE: " & RepCode, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                mySQLdtRead2.Close()
                                mySQLconn2.Close()
                                mySQLdtRead.Close()
                                mySQLconn.Close()
                                Return False
                            End If

                            ' If more than one employee row matched, the last one read would
                            ' decide RepName.
                            Do While mySQLdtRead2.Read
                                With mySQLdtRead2
                                    ' The name is the first name, a space, then the surname. A
                                    ' first name "A" and surname "B" give "A B".
                                    RepName = .Item("EMPFNAME") + " " + .Item("EMPSNAME")
                                End With
                            Loop

                            ' The rep reader and its connection are released before the outer With
                            ' block continues with the printer settings.
                            mySQLdtRead2.Close()
                            mySQLconn2.Close()

                        End If
                    End If

                    ' The cash drawer interface and LDN come straight from the user row. No
                    ' exception call later in this method receives them.
                    CashDrawInterface = .Item("DRAWER")
                    CashDrawerLDN = .Item("DRAWERLDN")

                    'POS CASH SALES DEFAULT PRINTER SETTINGS
                    CashSalePrinterInterface = .Item("POSPRINTER")
                    ' The six POS printer columns are copied as the starting point for sixteen
                    ' document types, from cash sales through debtor sales orders. POSCOPY goes
                    ' into Byte fields, so a value above 255 throws. Delivery notes, pick slips,
                    ' terms and conditions, voids and labelling are not seeded here, and neither
                    ' are any paper sizes.
                    CashSalePrinterLDN = .Item("POSLDN")
                    CashSalePrint = .Item("POSPRNT")
                    CashSaleCopies = .Item("POSCOPY")
                    CashSaleReprint = .Item("POSREPRNT")
                    CashSaleFormType = .Item("POSFORM")

                    'POS CASH RETURNS DEFAULT PRINTER SETTINGS
                    CashReturnPrinterInterface = .Item("POSPRINTER")
                    CashReturnPrinterLDN = .Item("POSLDN")
                    CashReturnPrint = .Item("POSPRNT")
                    CashReturnCopies = .Item("POSCOPY")
                    CashReturnReprint = .Item("POSREPRNT")
                    CashReturnFormType = .Item("POSFORM")

                    'POS TILL DRAW DEFAULT PRINTER SETTINGS
                    TillDrawPrinterInterface = .Item("POSPRINTER")
                    TillDrawPrinterLDN = .Item("POSLDN")
                    TillDrawPrint = .Item("POSPRNT")
                    TillDrawCopies = .Item("POSCOPY")
                    TillDrawReprint = .Item("POSREPRNT")
                    TillDrawFormType = .Item("POSFORM")

                    'POS CASHUP DEFAULT PRINTER SETTINGS
                    CashUpPrinterInterface = .Item("POSPRINTER")
                    CashUpPrinterLDN = .Item("POSLDN")
                    CashUpPrint = .Item("POSPRNT")
                    CashUpCopies = .Item("POSCOPY")
                    CashUpReprint = .Item("POSREPRNT")
                    CashUpFormType = .Item("POSFORM")

                    'POS EOD DEFAULT PRINTER SETTINGS
                    EODPrinterInterface = .Item("POSPRINTER")
                    EODPrinterLDN = .Item("POSLDN")
                    EODPrint = .Item("POSPRNT")
                    EODCopies = .Item("POSCOPY")
                    EODReprint = .Item("POSREPRNT")
                    EODFormType = .Item("POSFORM")

                    'POS LAYBYE SALES DEFAULT PRINTER SETTINGS
                    LaybyeSalePrinterInterface = .Item("POSPRINTER")
                    LaybyeSalePrinterLDN = .Item("POSLDN")
                    LaybyeSalePrint = .Item("POSPRNT")
                    LaybyeSaleCopies = .Item("POSCOPY")
                    LaybyeSaleReprint = .Item("POSREPRNT")
                    LaybyeSaleFormType = .Item("POSFORM")

                    'POS LAYBYE PAYMENTS DEFAULT PRINTER SETTINGS
                    LaybyePaymentPrinterInterface = .Item("POSPRINTER")
                    LaybyePaymentPrinterLDN = .Item("POSLDN")
                    LaybyePaymentPrint = .Item("POSPRNT")
                    LaybyePaymentCopies = .Item("POSCOPY")
                    LaybyePaymentReprint = .Item("POSREPRNT")
                    LaybyePaymentFormType = .Item("POSFORM")

                    'POS LAYBYE REFUNDS DEFAULT PRINTER SETTINGS
                    LaybyeRefundPrinterInterface = .Item("POSPRINTER")
                    LaybyeRefundPrinterLDN = .Item("POSLDN")
                    LaybyeRefundPrint = .Item("POSPRNT")
                    LaybyeRefundCopies = .Item("POSCOPY")
                    LaybyeRefundReprint = .Item("POSREPRNT")
                    LaybyeRefundFormType = .Item("POSFORM")

                    'POS LAYBYE STATEMENT DEFAULT PRINTER SETTINGS
                    LaybyeStmntPrinterInterface = .Item("POSPRINTER")
                    LaybyeStmntPrinterLDN = .Item("POSLDN")
                    LaybyeStmntPrint = .Item("POSPRNT")
                    LaybyeStmntCopies = .Item("POSCOPY")
                    LaybyeStmntReprint = .Item("POSREPRNT")
                    LaybyeStmntFormType = .Item("POSFORM")

                    'POS DEBTOR CASH SALE DEFAULT PRINTER SETTINGS
                    DebtorCashSalePrinterInterface = .Item("POSPRINTER")
                    DebtorCashSalePrinterLDN = .Item("POSLDN")
                    DebtorCashSalePrint = .Item("POSPRNT")
                    DebtorCashSaleCopies = .Item("POSCOPY")
                    DebtorCashSaleReprint = .Item("POSREPRNT")
                    DebtorCashSaleFormType = .Item("POSFORM")

                    'POS DEBTOR CASH RETURN DEFAULT PRINTER SETTINGS
                    DebtorCashReturnPrinterInterface = .Item("POSPRINTER")
                    DebtorCashReturnPrinterLDN = .Item("POSLDN")
                    DebtorCashReturnPrint = .Item("POSPRNT")
                    DebtorCashReturnCopies = .Item("POSCOPY")
                    DebtorCashReturnReprint = .Item("POSREPRNT")
                    DebtorCashReturnFormType = .Item("POSFORM")

                    'POS DEBTOR ACCOUNT SALE DEFAULT PRINTER SETTINGS
                    DebtorAccountSalePrinterInterface = .Item("POSPRINTER")
                    DebtorAccountSalePrinterLDN = .Item("POSLDN")
                    DebtorAccountSalePrint = .Item("POSPRNT")
                    DebtorAccountSaleCopies = .Item("POSCOPY")
                    DebtorAccountSaleReprint = .Item("POSREPRNT")
                    DebtorAccountSaleFormType = .Item("POSFORM")

                    'POS DEBTOR ACCOUNT RETURN DEFAULT PRINTER SETTINGS
                    DebtorAccountReturnPrinterInterface = .Item("POSPRINTER")
                    DebtorAccountReturnPrinterLDN = .Item("POSLDN")
                    DebtorAccountReturnPrint = .Item("POSPRNT")
                    DebtorAccountReturnCopies = .Item("POSCOPY")
                    DebtorAccountReturnReprint = .Item("POSREPRNT")
                    DebtorAccountReturnFormType = .Item("POSFORM")

                    'POS DEBTOR PAYMENT DEFAULT PRINTER SETTINGS
                    DebtorPaymentPrinterInterface = .Item("POSPRINTER")
                    DebtorPaymentPrinterLDN = .Item("POSLDN")
                    DebtorPaymentPrint = .Item("POSPRNT")
                    DebtorPaymentCopies = .Item("POSCOPY")
                    DebtorPaymentReprint = .Item("POSREPRNT")
                    DebtorPaymentFormType = .Item("POSFORM")

                    'POS DEBTOR QUOTE DEFAULT PRINTER SETTINGS
                    DebtorQuotePrinterInterface = .Item("POSPRINTER")
                    DebtorQuotePrinterLDN = .Item("POSLDN")
                    DebtorQuotePrint = .Item("POSPRNT")
                    DebtorQuoteCopies = .Item("POSCOPY")
                    DebtorQuoteReprint = .Item("POSREPRNT")
                    DebtorQuoteFormType = .Item("POSFORM")

                    'POS DEBTOR SALES ORDER DEFAULT PRINTER SETTINGS
                    DebtorSalesOrderPrinterInterface = .Item("POSPRINTER")
                    DebtorSalesOrderPrinterLDN = .Item("POSLDN")
                    DebtorSalesOrderPrint = .Item("POSPRNT")
                    DebtorSalesOrderCopies = .Item("POSCOPY")
                    DebtorSalesOrderReprint = .Item("POSREPRNT")
                    ' This is the last seeded document type. Every block above uses the same six
                    ' columns in the same order.
                    DebtorSalesOrderFormType = .Item("POSFORM")

                End With
            Loop

            ' The user reader is closed before UserAccessRights runs, but mySQLconn stays open
            ' until the end or a failure path. UserAccessRights receives SysCo, UserCode and every
            ' permission flag output. A False result leaves via Exit Try, so no printing exception
            ' calls are made.
            mySQLdtRead.Close()
            'CHECK FOR USER EXCEPTIONS
            If UserAccessRights(SysCo, UserCode, UserAmendPrice, UserAmendQty, UserAmendLineDiscount, UserViewAvailableOnhand, UserViewCostPrice, UserViewCostCode, UserViewUnitsPack, UserQtyFunctionF8, UserCashSale, UserCashRet, UserTillDraw, UserLaybyeMenu, UserLaybyeSale, UserLaybyePaym, UserLaybyeExpiry, UserLaybyeView, UserDebMenu, UserDebAccSale, UserDebAccRet, UserDebCashSale, UserDebCashRet, UserDebSaleOrd, UserDebQuote, UserDebPaym, UserDebCashRefund, UserCashUp, UserEndOfDay, UserVoid, UserLogOut, UserDelLine, UserAmendDescr, UserDisplayTillValue, UserManageFloats, UserDelQuotes, UserDelSalesOrders, UserEmailQuotes, UserEmailSalesOrders, UserDocDiscount, UserMinimizeScreen, UserZeroVal, UserRapidCashSaleRet, UserDeactivateSalesRepsCashSaleRetLaybye, UserNewSaleLineMatchStockItem, UserCashUpHideCashVarPrint, UserCashUpCoinageCalculator, UserBlockEditSalesOrders, UserDisplayDebBalQuoteOrdCash, UserBlockPromptOrigCurrPricingImport, UserBlockDiscountType, UserHideDebAgeDaysSales, UserNotifyEODPeriodMessg, UserCostPriceCodeExclAlways, UserViewStkMultiplePricing, UserDeactivateGratuity, UserCashUpAutoPaymentSysValues, UserCloseTableOrders, UserStaffVerifyAlways, UserCashupTillsBeforeEOD, UserCashReturnReasonContactCell, UserDailyStockCountCashup) = False Then
                ' Reached when UserAccessRights fails. Exit Try skips Return True, so End Function
                ' yields False.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS CASH SALES EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSCS", CashSalePrinterInterface, CashSalePrinterLDN, CashSalePrint, CashSaleCopies, CashSaleReprint, CashSaleFormType, CashSalePaperSize) = False Then
                ' This is the failure path of the first document call. Each call passes a document
                ' code ("POSCS" for cash sales), the seven seeded values and that document's paper
                ' size. The calls run in a fixed sequence, and the first one that returns False
                ' stops the chain, so later document codes are never passed to
                ' UserPrintingExceptions.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS CASH RETURNS EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSCR", CashReturnPrinterInterface, CashReturnPrinterLDN, CashReturnPrint, CashReturnCopies, CashReturnReprint, CashReturnFormType, CashReturnPaperSize) = False Then
                ' Cash returns use code "POSCR" and start from the same seeded POS values as cash
                ' sales.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS TILL DRAW EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSTD", TillDrawPrinterInterface, TillDrawPrinterLDN, TillDrawPrint, TillDrawCopies, TillDrawReprint, TillDrawFormType, TillDrawPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS CASHUP EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSCU", CashUpPrinterInterface, CashUpPrinterLDN, CashUpPrint, CashUpCopies, CashUpReprint, CashUpFormType, CashUpPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS EOD EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSEOD", EODPrinterInterface, EODPrinterLDN, EODPrint, EODCopies, EODReprint, EODFormType, EODPaperSize) = False Then
                ' End-of-day settings use code "POSEOD", which has six characters where most of
                ' the POS codes above have five.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS LAYBYE SALES EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSLS", LaybyeSalePrinterInterface, LaybyeSalePrinterLDN, LaybyeSalePrint, LaybyeSaleCopies, LaybyeSaleReprint, LaybyeSaleFormType, LaybyeSalePaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS LAYBYE PAYMENTS EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSLP", LaybyePaymentPrinterInterface, LaybyePaymentPrinterLDN, LaybyePaymentPrint, LaybyePaymentCopies, LaybyePaymentReprint, LaybyePaymentFormType, LaybyePaymentPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS LAYBYE RERFUND EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSLR", LaybyeRefundPrinterInterface, LaybyeRefundPrinterLDN, LaybyeRefundPrint, LaybyeRefundCopies, LaybyeRefundReprint, LaybyeRefundFormType, LaybyeRefundPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS LAYBYE STATEMENT EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSLT", LaybyeStmntPrinterInterface, LaybyeStmntPrinterLDN, LaybyeStmntPrint, LaybyeStmntCopies, LaybyeStmntReprint, LaybyeStmntFormType, LaybyeStmntPaperSize) = False Then
                ' This is the last laybye document code, "POSLT". The four laybye calls cover
                ' sale, payment, refund and statement.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR CASH SALE EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDCS", DebtorCashSalePrinterInterface, DebtorCashSalePrinterLDN, DebtorCashSalePrint, DebtorCashSaleCopies, DebtorCashSaleReprint, DebtorCashSaleFormType, DebtorCashSalePaperSize) = False Then
                ' From here on, the debtor document codes start. The first seven debtor types were
                ' seeded from USERM.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR CASH RETURN EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDCR", DebtorCashReturnPrinterInterface, DebtorCashReturnPrinterLDN, DebtorCashReturnPrint, DebtorCashReturnCopies, DebtorCashReturnReprint, DebtorCashReturnFormType, DebtorCashReturnPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR ACCOUNT SALE EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDAS", DebtorAccountSalePrinterInterface, DebtorAccountSalePrinterLDN, DebtorAccountSalePrint, DebtorAccountSaleCopies, DebtorAccountSaleReprint, DebtorAccountSaleFormType, DebtorAccountSalePaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR ACCOUNT RETURN EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDAR", DebtorAccountReturnPrinterInterface, DebtorAccountReturnPrinterLDN, DebtorAccountReturnPrint, DebtorAccountReturnCopies, DebtorAccountReturnReprint, DebtorAccountReturnFormType, DebtorAccountReturnPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR PAYMENT EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDP", DebtorPaymentPrinterInterface, DebtorPaymentPrinterLDN, DebtorPaymentPrint, DebtorPaymentCopies, DebtorPaymentReprint, DebtorPaymentFormType, DebtorPaymentPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR QUOTE EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDQ", DebtorQuotePrinterInterface, DebtorQuotePrinterLDN, DebtorQuotePrint, DebtorQuoteCopies, DebtorQuoteReprint, DebtorQuoteFormType, DebtorQuotePaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR SALES ORDER EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDSO", DebtorSalesOrderPrinterInterface, DebtorSalesOrderPrinterLDN, DebtorSalesOrderPrint, DebtorSalesOrderCopies, DebtorSalesOrderReprint, DebtorSalesOrderFormType, DebtorSalesOrderPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR DELIVERY NOTE EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSDDN", DebtorDelNotePrinterInterface, DebtorDelNotePrinterLDN, DebtorDelNotePrint, DebtorDelNoteCopies, DebtorDelNoteReprint, DebtorDelNoteFormType, DebtorDelNotePaperSize) = False Then
                ' Failure path for the delivery note call. Delivery note, pick slip and
                ' terms-and-conditions variables were not seeded from USERM, so these three calls
                ' start from whatever the caller supplied.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR PICK SLIP EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "POSPCK", DebtorPickSlipPrinterInterface, DebtorPickSlipPrinterLDN, DebtorPickSlipPrint, DebtorPickSlipCopies, DebtorPickSlipReprint, DebtorPickSlipFormType, DebtorPickSlipPaperSize) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS DEBTOR TERMS AND CONDITIONS EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "TCDEBS", DebtorTermsCondSalePrinterInterface, DebtorTermsCondSalePrinterLDN, DebtorTermsCondSalePrint, DebtorTermsCondSaleCopies, DebtorTermsCondSaleReprint, DebtorTermsCondSaleFormType, DebtorTermsCondSalePaperSize) = False Then
                ' The terms-and-conditions call uses code "TCDEBS" rather than a POS-prefixed
                ' code.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            ' The void call omits the paper size argument, so UserPrintingExceptions must accept
            ' this shorter argument list. None of the void variables were seeded from USERM.
            If UserPrintingExceptions(UserCode, "VOIDS", VoidPrinterInterface, VoidPrinterLDN, VoidPrint, VoidCopies, VoidReprint, VoidFormType) = False Then
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS KITCHEN EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "FDCKTN", "", "", "", 0, "", KitchenPrinterFormType) = False Then
                ' The kitchen call passes empty strings and zero for interface, LDN, print flag,
                ' copies and reprint, so only KitchenPrinterFormType can carry a value back to the
                ' caller. Anything written to the literal arguments is discarded.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS PACKAGING EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "FDCPKG", "", "", "", 0, "", PackagingPrinterFormType) = False Then
                ' Packaging follows the kitchen pattern with code "FDCPKG".
                ' PackagingPrinterFormType is its only variable argument.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If

            'POS LABELLING EXCEPTION SETTINGS
            If UserPrintingExceptions(UserCode, "FDCLBL", LabellingPrinterInterface, LabellingPrinterLDN, LabellingPrint, LabellingCopies, LabellingReprint) = False Then
                ' The labelling call passes interface, LDN, print, copies and reprint but no form
                ' type or paper size. None of these variables were seeded above.
                mySQLdtRead.Close()
                mySQLconn.Close()
                Exit Try
            End If


            ' On the success path, both readers and any rep connection were closed earlier, so
            ' only the outer connection remains to release.
            mySQLconn.Close()

            ' Reached only when the user row exists, any required rep is valid, and
            ' UserAccessRights plus all twenty-three UserPrintingExceptions calls returned True.
            Return True

        Catch ex As Exception

            ' Any exception lands here, such as a missing column, a DBNull or overflow in a
            ' conversion, or a database failure. The message and Err.Number are shown, and the
            ' function then returns False by reaching End Function.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            ' bError is not a local, so the failure stays visible to other code after this call
            ' returns. This method never sets it back to False.
            bError = True

        End Try

    End Function
End Class
