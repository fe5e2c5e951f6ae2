Imports MySql.Data.MySqlClient

''' <summary>
''' The till's login and start form. It reads the connection settings (mySQL.ini beside the program),
''' checks the user, loads the company, user, till and slip-message settings into its fields and the
''' GlbConst globals, and then runs the till FRMPOS101 until a screen ends the transaction loop.
''' </summary>
Public Class FRMPOS100
    ''' <summary>
    ''' btnLogin_Click sets this to CashSale after a successful login, and UserLogin sets it to
    ''' Login, Login2 or Login3 just before showing FRMPOS118.
    ''' </summary>
    Public iSalesTrans As SalesTrans
    ''' <summary>
    ''' UserLogin reuses this for two day counts: first the days until the licence expiry date, then
    ''' the days until the end of the accounting period. Either count can be negative.
    ''' </summary>
    Public iDays As Integer
    ''' <summary>
    ''' These are public flags that other forms can read or set. Within this file only bTransact is
    ''' used.
    ''' </summary>
    Public bTransact, bDebtorsTrans, bLaybyesTrans, bExitDebLaybyeMenuLevel, bSuperUserCashUp, bSuperUserEOD As Boolean
    ''' <summary>
    ''' This object is created once per form instance, so values written into it by UserLogin stay
    ''' until a later login overwrites them.
    ''' </summary>
    Public POSTrans As New POSFunct
    Public myFunct As New GlbFunct
    ''' <summary>
    ''' The reader is public so that FRMPOS118, which is shown while the EODLOG reader is still
    ''' open, can read the row. Each reader is closed before the next command runs on the same
    ''' connection, because a MySqlConnection allows only one open reader at a time.
    ''' </summary>
    Public mySQLdtRead As MySqlDataReader
    ''' <summary>
    ''' The slip message texts come from the four message calls in UserLogin, and sItemDuplicate
    ''' comes from DebtorsParam.
    ''' </summary>
    Public sCshSaleMessg, sCshReturnMessg, sDebAccSaleMessg, sDebPaymentMessg, sItemDuplicate As String
    ''' <summary>
    ''' These fields are passed by position to POSTrans.UserParam. Each field's meaning depends on
    ''' its slot in that long argument list, so moving one there changes the setting it is given.
    ''' </summary>
    Public sDrawerIntf, sCashSalePrinterIntf, sCashSalePrint, sCashSaleReprint, sCashSaleFormType, sCashRetPrinterIntf, sCashRetPrint, sCashRetReprint As String
    Public sCashRetFormType, sTillDrawPrinterIntf, sTillDrawPrint, sTillDrawReprint, sTillDrawFormType, sCashUpPrinterIntf, sCashUpPrint, sCashUpReprint As String
    Public sKitchenFormType, sDebCashSalePrinterIntf, sDebCashSalePrint, sDebCashSaleReprint, sDebCashSaleFormType, sDebAccSalePrinterIntf, sDebAccSalePrint, sDebAccSaleReprint, sDebAccSaleFormType As String
    Public sCashUpFormType, sDebSalesOrdPrinterIntf, sDebSalesOrdPrint, sDebSalesOrdReprint, sDebSalesOrdFormType, sUserAmendPrice, sUserAmendQty As String
    Public sUserAmendLineDiscount, sUserDocDiscount, sUserMinimizeScreen, sUserNewSaleLineMatchStockItem, sUserCashUpCoinageCalculator As String
    Public sUserNotifyEODPeriodMessg, sUserViewAvailableOnhand, sUserCostPriceCodeExclAlways, sUserQtyFunctionF8, sUserSlipLogo, sUserCashRet, sUserTillDraw As String
    Public sUserCashUp, sUserEndOfDay, sUserVoid, sUserLogOut, sUserDelLine, sUserLinkRep, sUserRepCode, sUserRepName, sUserDisplayTillValue, sUserManageFloats As String
    Public sUserStockWareHouse, sUserDeactivateGratuity, sUserCashUpAutoPaymentSysValues, sUserTillSlipLogoPath, sUserStaffVerifyAlways As String
    Public sUserCashRetReasonContactCell, sUserDailyStockCountCashup, sLabellingPrint As String
    ''' <summary>
    ''' These are Byte fields, so they can only hold values from 0 to 255.
    ''' </summary>
    Public iCashSaleCopies, iCashRetCopies, iTillDrawCopies, iCashUpCopies, iDebSalesOrdCopies, iDebCashSaleCopies, iDebAccSaleCopies, iUserSlipLinesCutOff, iUserDisplayScreen As Byte
    ''' <summary>
    ''' This per-user limit sits alongside the company-wide gdSellMaxDiscPerct that is read from
    ''' COMAST.
    ''' </summary>
    Public dUserTotSaleMaxDiscPerct As Double

    ''' <summary>
    ''' These are scratch variables that soak up parameter outputs this form does not keep. Every
    ''' call overwrites them, so their values carry no meaning afterwards.
    ''' </summary>
    Private x As String, b As Byte, g As Single, d As Double

    ''' <summary>
    ''' The ini file is read as KEY=VALUE lines into a case-insensitive dictionary, and from it the
    ''' global connection strings and company codes are built before anyone can log in.
    ''' </summary>
    Private Sub FRMPOS100_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim c As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' Assembly.Location gives the program's own path, so the ini file is found beside the
        ' executable whatever the working directory is.
        gsCurrentPath = IO.Path.GetDirectoryName(GetType(FRMPOS100).Assembly.Location)
        gsmySQLIniPath = IO.Path.Combine(gsCurrentPath, "mySQL.ini")
        For Each sLine In IO.File.ReadAllLines(gsmySQLIniPath)
            ' The key is the text before the first '=' and the value is everything after it, so a
            ' value may itself contain '=': for PASSWORD=a=b the value is a=b. Lines without '='
            ' are skipped, and a repeated key keeps its last value.
            If sLine.Contains("=") Then c(sLine.Split("="c)(0).Trim) = sLine.Substring(sLine.IndexOf("=") + 1).Trim
        Next
        ' Each lookup throws KeyNotFoundException if its key is absent from the ini file.
        gsmySQLDB = c("DATABASE") : gsmySQLUserID = c("USER") : gsmySQLPwd = c("PASSWORD") : gsmySQLPort = c("PORT")
        gsmySQLConnectString = "server=" & c("SERVER") & ";port=" & gsmySQLPort & ";database=" & gsmySQLDB & ";user id=" & gsmySQLUserID & ";password=" & gsmySQLPwd
        ' The stock connection uses the same server and database as the main connection.
        gsmySQLStockConnectString = gsmySQLConnectString
        ' A single COMPANY value serves as the system, POS, stock and debtors company code.
        gsSYSCo = c("COMPANY") : gsPOSCo = gsSYSCo : gsSTKCo = gsSYSCo : gsDEBCo = gsSYSCo
        ' CInt throws if TILLNO is not numeric.
        giTillNo = CInt(c("TILLNO"))
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Logs the user in and runs the till. FRMPOS101 closes with bTransact True to be opened again in
    ''' the mode left in iSalesTrans, and with bTransact False to log out.
    ''' </summary>
    Private Sub btnLogin_Click(sender As Object, e As EventArgs) Handles btnLogin.Click
        ' On failure the user code is kept and only the password is cleared, so the cashier has to
        ' retype just the password.
        If UserLogin() = False Then
            txtPassword.Clear()
            txtPassword.Focus()
            Exit Sub
        End If
        ' The form is hidden rather than closed, so it is still available to be shown again at
        ' logout.
        Hide()
        iSalesTrans = SalesTrans.CashSale
        Do
            ' The flag is cleared before each showing, so the loop ends unless the till sets it
            ' True again while it is open.
            bTransact = False
            FRMPOS101.ShowDialog()
        Loop While bTransact
        ' After logout both fields are cleared and focus goes back to the user code, ready for the
        ' next cashier.
        txtUserCode.Clear()
        txtPassword.Clear()
        Show()
        txtUserCode.Focus()
    End Sub

    ''' <summary>
    ''' Returns True only after every step passes: the user check, password expiry, the company row,
    ''' the licence date, each parameter load, the end-of-day and period warnings, and finally
    ''' TillParam. A False or an exception part-way through leaves the globals filled by whichever
    ''' steps had already run.
    ''' </summary>
    Private Function UserLogin() As Boolean
        Try
            Using cn As New MySqlConnection(gsmySQLConnectString)
                cn.Open()
                ' MySQL hashes the typed password with SHA1 and the result is compared to the PWD
                ' column. Only users with STATUS 'A' can match.
                Dim cmd As New MySqlCommand("SELECT UNAME,PWDEXP FROM USERM WHERE USERC = @USERC AND PWD = SHA1(@PWD) AND STATUS = 'A' LIMIT 1", cn)
                ' The user code is trimmed but the password is not, so leading or trailing spaces
                ' in the password count.
                cmd.Parameters.AddWithValue("@USERC", txtUserCode.Text.Trim)
                cmd.Parameters.AddWithValue("@PWD", txtPassword.Text)
                mySQLdtRead = cmd.ExecuteReader
                If mySQLdtRead.Read = False Then
                    mySQLdtRead.Close()
                    clsTopMostMessageBox.Show("Invalid user code or password !!!", "LOGIN", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False
                End If
                ' Both dates are formatted as yyyy-MM-dd strings, whose text order matches date
                ' order. Login is refused only when the expiry day is before today, so a password
                ' that expires today still works.
                If Format(mySQLdtRead("PWDEXP"), "yyyy-MM-dd") < Format(Today, "yyyy-MM-dd") Then
                    mySQLdtRead.Close()
                    clsTopMostMessageBox.Show("!!! USER SESSION EXPIRED. PLEASE CONTACT SUPERVISOR !!!", "USER SESSION EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False
                End If
                ' The user globals are set only after both user checks have passed.
                gsUserCode = txtUserCode.Text.Trim
                gsUserName = mySQLdtRead("UNAME")
                mySQLdtRead.Close()

                ' The company row is found by the code read from the ini file, not by anything the
                ' user typed.
                cmd = New MySqlCommand("SELECT * FROM COMAST WHERE CO = @CO", cn)
                cmd.Parameters.AddWithValue("@CO", gsSYSCo)
                mySQLdtRead = cmd.ExecuteReader
                If mySQLdtRead.Read = False Then
                    mySQLdtRead.Close()
                    clsTopMostMessageBox.Show("Company " & gsSYSCo & " not found !!! Please contact the system administrator !!!", "COMPANY MASTER FILE", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False
                End If
                ' Every COMAST value is copied into a GlbConst global, and later steps such as the
                ' licence check below depend on them.
                With mySQLdtRead
                    gsSYSCoName = .Item("CONAME") : gsSYSCoAddress1 = .Item("ADDR1") : gsSYSCoAddress2 = .Item("ADDR2") : gsSYSCoAddress3 = .Item("ADDR3")
                    gsSYSCoAddress4 = .Item("ADDR4") : gsSYSCoTel = .Item("TEL") : gsSYSCoFax = .Item("FAX") : gsSYSCoRegNo = .Item("REGNO")
                    gsSYSCOTaxNo = .Item("TAXNO") : gsSYSCOCurrCode = .Item("CURRC") : gdSYSCoExpDate = .Item("EXPDATE") : giSYSCoExpDateReminder = .Item("EXPREMIND")
                    gsChargeVAT = .Item("CHARGEVAT") : gsDefTaxInd = .Item("TAXIND") : gsSellCostCalc = .Item("SELLCOSTCALC") : gsSalesReps = .Item("SALESREPS")
                    gsStockSearch = .Item("STKSEARCH") : gsStockSearchDefaultSeq = .Item("STKSEARCHSEQ") : gsSellBelowCost = .Item("SELLBELOWCOST")
                    gsSellNegOnhand = .Item("SELLNEGONHAND") : gsSellLineDisc = .Item("SELLLINEDISC") : gsSellDisplayOnhandAvail = .Item("SELLDISPONHAND")
                    gdSellMaxDiscPerct = .Item("SELLMAXDISC") : gsDefDiscCalc = .Item("DISCCALC") : gsDefSalesWHouse = .Item("SALESWH") : giQtyDecFormat = .Item("QTYDEC")
                    giRecordLimitInd = .Item("RECLIMIT") : gsSystemAccPeriod = .Item("ACCPERIOD") : gsEndOfWeekDay = .Item("ENDOFWEEK") : gsPrintCoDetails = .Item("PRINTCODETAILS")
                    gsSYSCoBranch = .Item("BRANCH") : gsSYSCoBranchCode = .Item("BRANCHC") : gsSYSCoBranchHODBPath = .Item("HODBPATH") : gsSYSCoBranchHOSync = .Item("HOSYNC")
                    giParkedSaleDaysClear = .Item("PARKDAYSCLEAR") : giDailyTransDaysClear = .Item("DTRANSDAYSCLEAR")
                End With
                mySQLdtRead.Close()
            End Using

            With POSTrans
                ' The transaction date is fixed to today at login and is used for both the licence
                ' test and the day count.
                .dTransDate = Today
                .sPOSCo = gsPOSCo
                .sStkCo = gsSTKCo
                ' The company licence stays in force: an expired licence refuses every login.
                If Format(.dTransDate, "yyyy-MM-dd") > Format(gdSYSCoExpDate, "yyyy-MM-dd") Then
                    clsTopMostMessageBox.Show("** " & gsSYSCoName & " ** LICENCE EXIPRED. !!! PLEASE CONTACT SOFTWARE VENDOR !!!", "LICENCE CODE EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False
                End If
                ' DateDiff counts calendar days from today to the expiry date. For example, with
                ' expiry 10 days away iDays is 10, and if EXPREMIND is 14 then 10 is within the
                ' reminder window, so FRMPOS118 is shown with call type 20.
                iDays = DateDiff(DateInterval.Day, .dTransDate, gdSYSCoExpDate)
                If iDays <= giSYSCoExpDateReminder Then
                    FRMPOS118.iCallType = 20
                    FRMPOS118.ShowDialog()
                End If

                ' Arguments are matched purely by position, and the x, b and g slots take settings
                ' this form throws away. A False result stops the login.
                If .UserParam(gsSYSCo, gsUserCode, sDrawerIntf, x, sCashSalePrinterIntf, x, sCashSalePrint, iCashSaleCopies, sCashSaleReprint, sCashSaleFormType, sCashRetPrinterIntf, x, sCashRetPrint,
                iCashRetCopies, sCashRetReprint, sCashRetFormType, sTillDrawPrinterIntf, x, sTillDrawPrint, iTillDrawCopies, sTillDrawReprint, sTillDrawFormType,
                sCashUpPrinterIntf, x, sCashUpPrint, iCashUpCopies, sCashUpReprint, sCashUpFormType, x, x, x, b, x, x,
                x, x, x, b, x, x, x, x, x, b, x, x, x, x, x, b, x, x, x, x, x, b, x, x,
                sDebCashSalePrinterIntf, x, sDebCashSalePrint, iDebCashSaleCopies, sDebCashSaleReprint, sDebCashSaleFormType, x, x, x, b, x, x, sDebAccSalePrinterIntf, x, sDebAccSalePrint, iDebAccSaleCopies, sDebAccSaleReprint, sDebAccSaleFormType, x, x, x, b, x, x,
                x, x, x, b, x, x, x, x, x, b, x, x, sDebSalesOrdPrinterIntf, x, sDebSalesOrdPrint, iDebSalesOrdCopies, sDebSalesOrdReprint, sDebSalesOrdFormType,
                x, x, x, b, x, x, x, x, x, b, x, x, x, x, x, b, x, x, sUserAmendPrice, sUserAmendQty, sUserAmendLineDiscount, sUserDocDiscount, sUserMinimizeScreen,
                x, x, x, sUserNewSaleLineMatchStockItem, x, sUserCashUpCoinageCalculator,
                x, x, x, x, x,
                sUserNotifyEODPeriodMessg, sUserViewAvailableOnhand, x, x, sUserCostPriceCodeExclAlways, x, x,
                sUserQtyFunctionF8, iUserSlipLinesCutOff, sUserSlipLogo, iUserDisplayScreen, x, sUserCashRet, sUserTillDraw, x, x,
                x, x, x, x, x, x, x, x, x,
                x, x, x, sUserCashUp, sUserEndOfDay, sUserVoid, sUserLogOut, sUserDelLine, x, sUserLinkRep,
                sUserRepCode, sUserRepName, sUserDisplayTillValue, sUserManageFloats, x, x, x, x, x, x, x, x, x, x, x, g, x, dUserTotSaleMaxDiscPerct,
                x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, x, sUserStockWareHouse,
                sUserDeactivateGratuity, sUserCashUpAutoPaymentSysValues, x, x, x, b, x, x, sUserTillSlipLogoPath,
                x, sUserStaffVerifyAlways, x, sKitchenFormType, x, x, sLabellingPrint, b,
                x, sUserCashRetReasonContactCell, sUserDailyStockCountCashup, x) = False Then Return False
                ' POSParam writes its settings into POSTrans's own fields, and the stock-move
                ' value is then copied to the global.
                If .POSParam(gsPOSCo, .sPOSStockMove, .sPOSResetSaleNo, .iCashSaleRetDaysClear, d, d, g) = False Then Return False
                gsCashSaleMove = .sPOSStockMove
                If .StockParam(gsSTKCo, .sAdjStockMovements) = False Then Return False
                ' sItemDuplicate is the only debtors setting that this form keeps.
                If .DebtorsParam(gsDEBCo, .sDebStockMove, .iDebQuoteValidDays, .iDebSalesOrdValidDays, g, sItemDuplicate) = False Then Return False
                gsDebSaleMove = .sDebStockMove
                ' Or evaluates all four message loads even after one fails, and any single False
                ' stops the login.
                If .CashSaleMessages(gsSYSCo, sCshSaleMessg) = False Or .CashReturnMessages(gsSYSCo, sCshReturnMessg) = False Or
                    .DebtorAccountSaleMessages(gsSYSCo, sDebAccSaleMessg) = False Or .DebtorPaymentMessages(gsSYSCo, sDebPaymentMessg) = False Then Return False
                ' The period's start and end dates are stored in POSTrans and drive the month-end
                ' check further down.
                If myFunct.GetCurrentPeriodDates(gsPOSCo, gsSystemAccPeriod, .dAccPeriodFromDate, .dAccPeriodToDate) = False Then Return False
            End With

            ' End of day not run since before yesterday: FRMPOS118 shows the last run from mySQLdtRead.
            Using cn As New MySqlConnection(gsmySQLConnectString)
                cn.Open()
                ' Sorting FLGIND in descending order picks the row treated as the latest
                ' end-of-day run.
                Dim cmd As New MySqlCommand("SELECT DATE,TIME,UNAME FROM EODLOG WHERE CO = @CO ORDER BY FLGIND DESC LIMIT 1", cn)
                cmd.Parameters.AddWithValue("@CO", gsPOSCo)
                mySQLdtRead = cmd.ExecuteReader
                ' If EODLOG has no row, Read returns False and no warning appears. A last run two
                ' days ago gives a DateDiff of 2, which shows the warning, while one day ago gives
                ' 1, which does not.
                If mySQLdtRead.Read AndAlso DateDiff(DateInterval.Day, CDate(mySQLdtRead("DATE")), Today) > 1 Then
                    ' btnLogin_Click resets this to CashSale afterwards, so this mode lasts only
                    ' while FRMPOS118 is open.
                    iSalesTrans = SalesTrans.Login
                    FRMPOS118.ShowDialog()
                End If
                ' The reader is closed only after FRMPOS118 returns, so the dialog can still read
                ' the row.
                mySQLdtRead.Close()
            End Using

            ' Month end due within 3 days (Login2) or overdue (Login3).
            iDays = DateDiff(DateInterval.Day, Today, POSTrans.dAccPeriodToDate)
            ' With the period ending in 2 days iDays is 2 and the mode is Login2, and with the
            ' period ended yesterday iDays is -1 and the mode is Login3. At 4 days no message is
            ' shown.
            If sUserNotifyEODPeriodMessg = "Y" And iDays <= 3 Then
                iSalesTrans = If(iDays < 0, SalesTrans.Login3, SalesTrans.Login2)
                FRMPOS118.ShowDialog()
            End If

            ' The till check runs last, so its result becomes the login result. If it returns
            ' False, the user and company globals remain set.
            Return POSTrans.TillParam(gsSYSCo, giTillNo)

        Catch ex As Exception
            ' Any exception, such as a failed connection or a column that cannot be converted, is
            ' shown to the user and the login fails.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
        ' This line is reached only after the Catch block has run.
        Return False
    End Function
End Class
