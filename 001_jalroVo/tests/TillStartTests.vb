Imports System.IO
Imports jalroVo

''' <summary>
''' The program's start: the login FRMPOS100 as the program starts it (its default instance, settings
''' from the shipped mySQL.ini), and the till FRMPOS101 as the login opens it, on a scratch database
''' t_tillstart loaded from db/schema.sql. Forms are driven while they are shown modally.
''' </summary>
Public Class TillStartTests
    ''' <summary>
    ''' Folder for this class's printer files. The constructor clears it and publishes it through
    ''' JALROVO_PRINTER_DIR.
    ''' </summary>
    Private ReadOnly PrinterDir As String = Path.Combine(Path.GetTempPath(), "t_tillstart_printer")
    ''' <summary>Texts of the message boxes shown, one entry per box.</summary>
    Private ReadOnly Boxes As New List(Of String)

    ''' <summary>
    ''' Each test starts on a fresh t_tillstart seeded with one company, user, till, tax and stock
    ''' item.
    ''' </summary>
    Public Sub New()
        FreshDb("t_tillstart")
        ' Seed values the tests rely on: the licence expires in a year; period P1 spans today;
        ' U1's password is stored as SHA1('secret'); till 1 starts with INUSE 'N'; COLA (barcode
        ' 600111) sells at 11.50 incl. and 10 excl. with tax S at 15 %, 10 on hand.
        Sql("INSERT INTO COMAST (CO,CONAME,EXPDATE,TAXIND,CHARGEVAT,STKSEARCH,ACCPERIOD,RECLIMIT) VALUES ('01','TEST SHOP',CURDATE() + INTERVAL 1 YEAR,'I','Y','N','P1',100);" &
                "INSERT INTO ACCPERIODM (CO,ACCPERIOD,FROMDATE,TODATE) VALUES ('01','P1',CURDATE() - INTERVAL 10 DAY,CURDATE() + INTERVAL 20 DAY);" &
                "INSERT INTO USERM (USERC,UNAME,PWD,PWDEXP,STATUS,DRAWER,POSPRINTER,POSPRNT,POSCOPY,POSFORM,SLIPLOGO) VALUES ('U1','ANNE',SHA1('secret'),CURDATE() + INTERVAL 30 DAY,'A','None','SLIP1','A',1,'Slip Paper Form 1','N');" &
                "INSERT INTO TILLM (CO,TILLNO,STATUS,INUSE) VALUES ('01',1,'A','N');" &
                "INSERT INTO POSPARAM (CO,CASHSALEMOVE) VALUES ('01','Y'); INSERT INTO STKPARAM (CO,ADJMOVE) VALUES ('01','Y');" &
                "INSERT INTO TAXM (CO,TAXC,TAXPCT) VALUES ('01','S',15); INSERT INTO STKCOSTCODE (CO,N0,N1,N2,N3,N4,N5,N6,N7,N8,N9,DOT) VALUES ('01','A','B','C','D','E','F','G','H','I','J','.');" &
                " INSERT INTO PAYMTM (CO,PAYMC,DRAWER,SEQ) VALUES ('01','CASH','Y',1);" &
                "INSERT INTO STKMAST (CO,STCODE,BARCODE,DESCR1,TAXC,PER,UNITSPACK,STATUS,ONHAND,DSELLINCL,DSELLEXCL,SELLBELOWCST,SELLNEGONHAND) VALUES ('01','COLA','600111','COLA 330ML','S',1,1,'A',10,11.5,10,'Y','Y')")
        ' Old printer files are removed so the printer assertions read only this test's output.
        If Directory.Exists(PrinterDir) Then Directory.Delete(PrinterDir, True)
        Environment.SetEnvironmentVariable("JALROVO_PRINTER_DIR", PrinterDir)
    End Sub

    ''' <summary>
    ''' Logs in through the login screen with the password given, while each form of the program shown
    ''' after it gets the next step in turn (run after the current event, so a dialog a step opens is
    ''' driven by the next step) and every message box is noted in Boxes and closed.
    ''' </summary>
    Private Sub LogIn(password As String, ParamArray steps As Action(Of Form)())
        ' The login form is the program's default instance. A test is given 90 seconds before the
        ' timer below gives up on it.
        Dim login As Form = MyForms.FRMPOS100, timedOut As Boolean, until As Date = Now.AddSeconds(90)
        ' The form is shown without blocking, so the test can fill in its fields before clicking.
        login.Show()
        ' The shipped settings as the login read them (once, when it loaded).
        If GlbConst.gsmySQLConnectString <> Cs Then Assert.Equal("server=127.0.0.1;port=3306;database=jalrovo;user id=jalrovo;password=jalrovo", GlbConst.gsmySQLConnectString)
        ' The settings the login read are then pointed at the scratch database before any query
        ' runs.
        GlbConst.gsmySQLConnectString = Cs : GlbConst.gsmySQLStockConnectString = Cs
        Ctl(login, "txtUserCode").Text = "U1"
        Ctl(login, "txtPassword").Text = password
        ' Drive notes each message box in Boxes and answers it with OK, and hands the forms to the
        ' steps in turn. Disposing it at End Using stops its timer.
        Using t = Drive(Boxes, DialogResult.OK, login, steps)
            ' A form left open by a failing step is closed, so the test ends.
            AddHandler t.Tick, Sub()
                                   If Now > until Then timedOut = True : DirectCast(login, FRMPOS100).bTransact = False : Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot login).ToList().ForEach(Sub(x) x.Close())
                               End Sub
            ' The till opens modally, so this click returns only after every step has run and the
            ' till has closed.
            Click(login, "btnLogin")
        End Using
        ' A timed-out test fails here. Otherwise the login screen must be visible again once the
        ' till has gone.
        Assert.False(timedOut)
        Assert.True(login.Visible)
    End Sub

    <Fact>
    Public Sub Login_RightPasswordOpensTheTill_WrongOneIsRefused()
        Dim till As Form = Nothing
        ' With no steps, the refused login leaves nothing for Drive to drive except the message
        ' box.
        LogIn("wrong")
        Assert.Contains(Boxes, Function(b) b.Contains("Invalid user code or password"))
        LogIn("secret", Sub(f)
                            ' The first form after the login is the till. It is kept so its name
                            ' can be checked after the login returns.
                            till = f
                            Click(f, "btnLogout")
                        End Sub)
        Assert.Equal("FRMPOS101", till.Name)
        Assert.Equal("ANNE", GlbConst.gsUserName)
        ' Logging out sets the till back to not in use.
        Assert.Equal("N", Scalar("SELECT INUSE FROM TILLM WHERE CO = '01' AND TILLNO = 1"))
    End Sub

    <Fact>
    Public Sub Login_ExpiredLicenceIsRefused()
        ' Scalar is used only to run the update, setting the licence to expire yesterday.
        Scalar("UPDATE COMAST SET EXPDATE = CURDATE() - INTERVAL 1 DAY")
        LogIn("secret")
        Assert.Contains(Boxes, Function(b) b.Contains("LICENCE EXIPRED"))
        ' A refused login must not leave the till marked in use.
        Assert.Equal("N", Scalar("SELECT INUSE FROM TILLM WHERE CO = '01' AND TILLNO = 1"))
    End Sub

    ''' <summary>Logs in, scans COLA (600111), tenders 20 in cash, closes the change message and logs out.</summary>
    Private Sub SellColaForCash()
        ' Each following step drives the next form in turn: the till, the payment screen, the
        ' change message, then the till again to log out. Change is 20 - 11.50 = 8.50.
        LogIn("secret",
              Sub(f)
                  Ctl(f, "txtScan").Text = "600111"
                  Click(f, "btnScan")
                  Click(f, "btnTender")
              End Sub,
              Sub(f)
                  Ctl(f, "txtPaymAmnt1").Text = "20"
                  Click(f, "btnContinue")
              End Sub,
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
    End Sub

    <Fact>
    Public Sub Tender_SavesAndPrintsTheSale()
        ' A message for transaction type CS valid today, which the slip prints.
        Sql("INSERT INTO MESSGM (CO,TTYPE,SDATE,EDATE,MDESCR,STATUS) VALUES ('01','CS',CURDATE(),CURDATE(),'THANK YOU FOR SHOPPING','A')")
        SellColaForCash()
        ' One COLA at 11.50, paid in full. Stock goes 10 - 1 = 9, with a -1 movement.
        Assert.Equal("11.5000", Scalar("SELECT TOTINCL FROM POSINVHD WHERE CO = '01'"))
        Assert.Equal("COLA", Scalar("SELECT STCODE FROM POSINVDT WHERE CO = '01'"))
        Assert.Equal("11.5000", Scalar("SELECT SUM(PAYMV) FROM POSPAYMV WHERE CO = '01'"))
        Assert.Equal("-1.0000", Scalar("SELECT QTY FROM STKTRANS WHERE CO = '01' AND STCODE = 'COLA'"))
        Assert.Equal("9.0000", Scalar("SELECT ONHAND FROM STKMAST WHERE CO = '01' AND STCODE = 'COLA'"))
        ' The item may print on any of the files in the folder. The slip message is checked on the
        ' user's slip printer, SLIP1.
        Assert.Contains("COLA 330ML", String.Join("", Directory.GetFiles(PrinterDir).Select(AddressOf File.ReadAllText)))
        Assert.Contains("THANK YOU FOR SHOPPING", File.ReadAllText(Path.Combine(PrinterDir, "SLIP1.txt")))
    End Sub

    <Fact>
    Public Sub Tender_OnACommaDecimalMachine_SavesTheSaleWithItsCents()
        ' The whole sale runs under a comma-decimal culture.
        OnACommaDecimalMachine(AddressOf SellColaForCash)
        ' VAT is 11.50 - 10.00 = 1.50, and the cents must survive the culture.
        Assert.Equal("11.5000 1.5000", Scalar("SELECT CONCAT_WS(' ',TOTINCL,VATTOT) FROM POSINVHD WHERE CO = '01'"))
        ' Both DTRANS rows carry the full 11.50, listed by transaction type.
        Assert.Equal("11.5000 11.5000", Scalar("SELECT GROUP_CONCAT(TOTAL ORDER BY TTYPE SEPARATOR ' ') FROM DTRANS WHERE CO = '01'"))
        Assert.Equal("-1.0000", Scalar("SELECT QTY FROM STKTRANS WHERE CO = '01' AND STCODE = 'COLA'"))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub MultiplePricing_PromotionDiscountIsTakenOnce(dearerFixedPriceFirst As Boolean)
        ' A fixed price of 9.00 excl. (10.35 incl.) read first loses to the cheaper 20 % row.
        If dearerFixedPriceFirst Then Sql("INSERT INTO STKMSPRICE (CO,STCODE,SPRICEC,STATUS,TYPE,SPRICEEXCL,SDATE,EDATE,STIME,ETIME) VALUES ('01','COLA','PROMOTION','A','S',9,CURDATE(),CURDATE(),'00:00','23:59')")
        ' Percentage row: 20 % off 11.50 gives 9.20, cheaper than the 10.35 fixed price.
        Sql("INSERT INTO STKMSPRICE (CO,STCODE,SPRICEC,STATUS,TYPE,DISCPERCT,SDATE,EDATE,STIME,ETIME) VALUES ('01','COLA','PROMOTION','A','D',20,CURDATE(),CURDATE(),'00:00','23:59')")
        SellColaForCash()
        ' 20 % off 11.50.
        Assert.Equal("9.2000", Scalar("SELECT TOTINCL FROM POSINVHD WHERE CO = '01'"))
        ' The discount row records one unit sold, so the promotion was counted once and not per
        ' matching row.
        Assert.Equal("1.0000", Scalar("SELECT QTYSOLD FROM STKMSPRICE WHERE CO = '01' AND TYPE = 'D'"))
    End Sub

    <Fact>
    Public Sub Tender_GratuityIsSavedWithTheSplitPayments()
        ' A 122-character rights string with only position 64 refused. CRCARD is a second payment
        ' type without a cash drawer, at sequence 2.
        Sql("UPDATE USERM SET TILLACCSS = CONCAT(REPEAT('Y',63),'N',REPEAT('Y',58))", "INSERT INTO PAYMTM (CO,PAYMC,DRAWER,SEQ) VALUES ('01','CRCARD','N',2)")
        LogIn("secret",
              Sub(f)
                  Ctl(f, "txtScan").Text = "600111"
                  Click(f, "btnScan")
                  Click(f, "btnTender")
              End Sub,
              Sub(f)
                  ' On the keypad: gratuity 2, cash 5, card 10.
                  For Each k In {"btnGratuity", "btn2", "btnPaymT1", "btn5", "btnPaymT2", "btn1", "btn0"}
                      Click(f, k)
                  Next
                  Click(f, "btnContinue")
              End Sub,
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
        ' No message box appeared during the sale.
        Assert.Empty(Boxes)
        ' Worked figures: 17 tendered - (11.50 + 2 gratuity) = 1.50 change, which comes off the
        ' cash, so 5 - 1.50 = 3.50. Cash 3.50 + card 10 - gratuity 2 = 11.50.
        Assert.Equal("CASH 3.5000,CRCARD 10.0000,GRATUITY -2.0000", Scalar("SELECT GROUP_CONCAT(PAYMC,' ',PAYMV ORDER BY PAYMC) FROM POSPAYMV WHERE CO = '01'"))
    End Sub

    <Fact>
    Public Sub TelephoneOrder_IsSavedThenBilledAndPaid()
        ' C1 is the telephone customer and T1 is a table in category TABLES. COLA moves to
        ' department D1, which has KITCHEN as its kitchen printer and BAR as its packaging
        ' printer.
        Sql("INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,CATC) VALUES ('01','C1','JOHN SMITH','O',''),('01','T1','TABLE 1','O','TABLES')", "UPDATE STKMAST SET DEPC = 'D1'",
            "INSERT INTO SALESTEMPLDEPTHK (CO,TEMPLLN,DEPC,DNAME,KTNPRINTER,PACKPRINTER) VALUES ('01','1','D1','DRINKS','KITCHEN','BAR')")
        LogIn("secret",
              Sub(f)
                  Click(f, "btnTables")
                  Click(f, "btnTelOrders")
                  Ctl(f, "txtScan").Text = "600111"
                  Click(f, "btnScan")
                  Click(f, "btnTender")
              End Sub,
              Sub(f) Click(f, "btnCancel"),
              Sub(f) Click(f, "btnDebSalesOrderNew"),
              Sub(f) Click(f, "btnSelect"),
              Sub(f) f.Close(),
              Sub(f)
                  ' The order screen and the message shown again, as new forms to be driven.
                  MyForms.FRMPOS113 = Nothing : MyForms.FRMPOS118 = Nothing
                  ' The till reopens telephone orders to bill the saved order and tenders it
                  ' again.
                  Click(f, "btnTelOrders")
                  Click(f, "btnTender")
              End Sub,
              Sub(f) Click(f, "btnDebCashSale"),
              Sub(f)
                  Ctl(f, "txtPaymAmnt1").Text = "20"
                  Click(f, "btnContinue")
              End Sub,
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
        ' Status "C" shows the order was billed after it was saved.
        Assert.Equal("C", Scalar("SELECT STATUS FROM DBSALESORDHD WHERE CO = '01' AND DBACC = 'C1'"))
        ' The invoice and its payments both come to COLA's 11.50, paid with 20 in cash.
        Assert.Equal("11.5000", Scalar("SELECT TOTINCL FROM DBINVHD WHERE CO = '01' AND DBACC = 'C1'"))
        Assert.Equal("11.5000", Scalar("SELECT SUM(PAYMV) FROM DBPAYMV WHERE CO = '01' AND DBACC = 'C1'"))
        ' Stock drops once, from 10 to 9, across both saving and billing.
        Assert.Equal("9.0000", Scalar("SELECT ONHAND FROM STKMAST WHERE CO = '01' AND STCODE = 'COLA'"))
        ' The order's new line went to its department's kitchen and packaging printers.
        Assert.All({"KITCHEN", "BAR"}, Sub(p) Assert.Contains("TEL ORDER : JOHN SMITH", File.ReadAllText(Path.Combine(PrinterDir, p & ".txt"))))
        Assert.Contains("COLA 330ML", File.ReadAllText(Path.Combine(PrinterDir, "KITCHEN.txt")))
        ' The tables screen, opened and left first, gives the telephone order no EAT IN.
        Assert.DoesNotContain("EAT IN", File.ReadAllText(Path.Combine(PrinterDir, "KITCHEN.txt")))
    End Sub

    <Fact>
    Public Sub TelephoneOrder_OnACommaDecimalMachine_IsSavedThenBilledAndPaid()
        ' The whole telephone-order test runs again under a comma-decimal culture.
        OnACommaDecimalMachine(AddressOf TelephoneOrder_IsSavedThenBilledAndPaid)
    End Sub

    ''' <summary>The tills super user logs on in the supervisor menu f (FRMPOS164): password boss and Enter, as a card scans.</summary>
    Private Shared Sub SupervisorLogsOn(f As Form)
        ' The password goes in the scan box and Enter submits it.
        Ctl(f, "txtScan").Text = "boss"
        PressKey(f, Keys.Enter)
        ' DoEvents lets the messages that the logon queued run before the next button is clicked.
        Application.DoEvents()
    End Sub

    ''' <summary>Key pressed on form f, which sees it first (KeyPreview).</summary>
    Private Shared Sub PressKey(f As Form, key As Keys)
        ' OnKeyDown is protected, so it is reached by reflection. Calling it on the form means the
        ' key is handled as the form's KeyPreview would handle it.
        f.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(key)})
    End Sub

    <Fact>
    Public Sub Void_FromTheSupervisorMenuClearsTheTillAtOnce()
        ' Without the void right (TILLACCSS position 27) VOID opens the supervisor menu.
        Sql("UPDATE USERM SET TILLACCSS = CONCAT(REPEAT('Y',26),'N'), TILLSUSR = 'Y', TILLSUSRPWD = SHA1('boss')")
        ' Starts at -1, so a step that never runs cannot pass as an empty grid.
        Dim lines As Integer = -1
        LogIn("secret",
              Sub(f)
                  Ctl(f, "txtScan").Text = "600111"
                  Click(f, "btnScan")
                  Click(f, "btnLogout")
              End Sub,
              Sub(f)
                  ' The second form is the supervisor menu. After the supervisor logs on, Void
                  ' clears the sale.
                  SupervisorLogsOn(f)
                  Click(f, "btnVoid")
              End Sub,
              Sub(f)
                  ' Read back on the till, which must hold no line at once.
                  lines = DirectCast(Ctl(f, "grdSale"), DataGridView).RowCount
                  Click(f, "btnLogout")
              End Sub)
        Assert.Equal(0, lines)
        ' The till records exactly one void.
        Assert.Equal("1", Scalar("SELECT VOIDS FROM TILLM WHERE CO = '01' AND TILLNO = 1"))
    End Sub

    <Fact>
    Public Sub TelephoneOrder_OnACommaDecimalMachine_NextOneDeletedIsRemoved()
        OnACommaDecimalMachine(AddressOf TelephoneOrder_NextOneDeletedFromTheSupervisorMenuIsRemoved)
    End Sub

    <Fact>
    Public Sub TelephoneOrder_NextOneDeletedFromTheSupervisorMenuIsRemoved()
        ' Two open orders for C1: SO8, with no lines, and SO9 (JOHN SMITH), with one COLA line.
        Sql("UPDATE USERM SET TILLSUSR = 'Y', TILLSUSRPWD = SHA1('boss')", "INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS) VALUES ('01','C1','JOHN SMITH','O')",
            "INSERT INTO DBSALESORDHD (CO,TRANSNO,TTYPE,DBACC,DBNAME,STATUS) VALUES ('01','SO8','DSO','C1','ANN SMITH','A'),('01','SO9','DSO','C1','JOHN SMITH','A')",
            "INSERT INTO DBSALESORDDT (CO,TRANSNO,TTYPE,DBACC,STCODE,DESCR1,LINENO,ORDQTY,BALQTY,TOTAL,TAXC) VALUES ('01','SO9','DSO','C1','COLA','COLA 330ML',1,1,1,10,'S')")
        LogIn("secret",
              Sub(f) Click(f, "btnTelOrders"),
              Sub(f)
                  ' Next, Previous, Next: the second order (JOHN SMITH) is selected.
                  For Each b In {"btnNext", "btnPrevious", "btnNext"}
                      Click(f, b)
                      Application.DoEvents()
                  Next
                  ' F1 hands the selected order to the supervisor menu, which is driven by the
                  ' next step.
                  PressKey(f, Keys.F1)
              End Sub,
              Sub(f)
                  SupervisorLogsOn(f)
                  Click(f, "btnDelTelOrder")
              End Sub,
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
        ' Only SO8 is left, and no detail lines remain, since SO9's single line went with it.
        Assert.Equal("SO8 0", Scalar("SELECT CONCAT((SELECT GROUP_CONCAT(TRANSNO) FROM DBSALESORDHD), ' ', (SELECT COUNT(*) FROM DBSALESORDDT))"))
    End Sub

    ''' <summary>On the tables screen: a new order for table 1.</summary>
    Private ReadOnly NewOrderForTable1 As Action(Of Form) = Sub(f)
                                                                ' The table button is focused, not clicked, so the
                                                                ' tables screen acts on TABLE 1.
                                                                ButtonStartingWith(f, "TABLE 1").Focus()
                                                                Click(f, "btnDebSalesOrderNew")
                                                            End Sub

    <Fact>
    Public Sub TableOrder_SplitMovesTheLinesLeftOnTheTillToTheNewTable()
        ' Two tables, and BUN at 2.30 incl., alongside COLA.
        Sql("INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,CATC) VALUES ('01','T1','TABLE 1','O','TABLES'),('01','T2','TABLE 2','O','TABLES')",
            "INSERT INTO STKMAST (CO,STCODE,BARCODE,DESCR1,TAXC,PER,UNITSPACK,STATUS,ONHAND,DSELLINCL,DSELLEXCL,SELLBELOWCST,SELLNEGONHAND) VALUES ('01','BUN','600222','BUN','S',1,1,'A',10,2.3,2,'Y','Y')")
        LogIn("secret",
              Sub(f)
                  Click(f, "btnTables")
                  For Each sCode In {"600111", "600222"}
                      Ctl(f, "txtScan").Text = sCode
                      Click(f, "btnScan")
                  Next
                  Click(f, "btnTender")
              End Sub,
              NewOrderForTable1,
              Sub(f) f.Close(),
              Sub(f)
                  ' Clearing the default instances makes the next tables screen and message new
                  ' forms, driven afresh.
                  MyForms.FRMPOS112 = Nothing : MyForms.FRMPOS118 = Nothing
                  Click(f, "btnTables")
                  ' The first line of the recalled sale is selected and deleted before tendering.
                  DirectCast(Ctl(f, "grdSale"), DataGridView).CurrentCell = DirectCast(Ctl(f, "grdSale"), DataGridView)("CODE", 0)
                  Click(f, "btnDelLine")
                  Click(f, "btnTender")
              End Sub,
              Sub(f)
                  ButtonStartingWith(f, "TABLE 1").Focus()
                  Click(f, "btnDebSalesOrderSplit")
              End Sub,
              Sub(f)
                  ButtonStartingWith(f, "TABLE 2").PerformClick()
                  Click(f, "btnDebSalesOrderNew")
              End Sub,
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
        ' T1 keeps COLA and the BUN left on the till moves to T2.
        Assert.Equal("T1 COLA,T2 BUN", Scalar("SELECT GROUP_CONCAT(DBACC, ' ', STCODE ORDER BY DBACC) FROM DBSALESORDDT WHERE CO = '01'"))
        ' T1's total is COLA alone at 11.50 after the split.
        Assert.Equal("11.5000", Scalar("SELECT TOTINCL FROM DBSALESORDHD WHERE CO = '01' AND DBACC = 'T1'"))
        ' A table order's slip is marked as eaten in.
        Assert.Contains("*** EAT IN ***", File.ReadAllText(Path.Combine(PrinterDir, "SLIP1.txt")))
    End Sub

    <Theory>
    <InlineData("A", True)>
    <InlineData("N", False)>
    Public Sub TableOrder_PrintsALabelPerUnitOfEachMainItem_AsTheUsersLabellingPrintSays(print As String, printed As Boolean)
        ' The user's label printer is LABEL1. USERPRINTM's FDCLBL row is set to the theory's print
        ' value. Department D1 is marked M, and its hot keys are COLA and BUN.
        Sql("UPDATE USERM SET LABELPRINTER = 'LABEL1', DEFLBLFORM = '40X30', LBLDARKNESS = 'D10'", "INSERT INTO USERPRINTM (USERC,TTYPE,PRINT) VALUES ('U1','FDCLBL','" & print & "')",
            "INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,CATC) VALUES ('01','T1','TABLE 1','O','TABLES')",
            "INSERT INTO STKMAST (CO,STCODE,BARCODE,DESCR1,TAXC,PER,UNITSPACK,STATUS,ONHAND,DSELLINCL,DSELLEXCL,SELLBELOWCST,SELLNEGONHAND) VALUES " &
            "('01','BUN','600222','BUN','S',1,1,'A',10,2.3,2,'Y','Y'),('01','CHEESE','600333','EXTRA CHEESE','S',1,1,'A',10,1.15,1,'Y','Y')",
            "INSERT INTO SALESTEMPLDEPTHK (CO,TEMPLLN,DEPC,DNAME,IDENTIFIER) VALUES ('01','1','D1','MAINS','M')",
            "INSERT INTO SALESTEMPLPRODHK (CO,DEPC,DESCR1,LOADORD,STCODE,TEMPLLN) VALUES ('01','D1','COLA',1,'COLA','1'),('01','D1','BUN',2,'BUN','1')")
        ' A new order for table 1: two colas and a bun from the hot keys, then extra cheese on the bun.
        LogIn("secret",
              Sub(f)
                  Click(f, "btnTables")
                  Ctl(f, "txtScan").Text = "2"
                  Click(f, "btnQty")
                  Click(f, "btnDept1")
                  Click(f, "btnDept1")
                  Ctl(f, "txtScan").Text = "600333"
                  Click(f, "btnScan")
                  Click(f, "btnTender")
              End Sub,
              NewOrderForTable1,
              Sub(f) Click(f, "btnProd1"),
              Sub(f) Click(f, "btnProd2"),
              Sub(f) f.Close(),
              Sub(f) Click(f, "btnLogout"))
        ' The texts of the labels: a label for each cola and one for the bun with its cheese, each at its price.
        Dim sFile = Path.Combine(PrinterDir, "LABEL1.txt"), sNo = "#: " & Scalar("SELECT TRANSNO FROM DBSALESORDHD WHERE CO = '01'") & Space(5)
        ' Three labels numbered out of 3, one for each cola unit and one for the bun. The bun's
        ' label adds its cheese: 2.30 + 1.15 = 3.45. Only lines starting A185 are read, and from
        ' each the text between its first pair of double quotes. With printing off there is no
        ' such text, and both sides are "".
        Assert.Equal(If(printed, sNo & "1 Of 3|COLA 330ML|11.50|" & sNo & "2 Of 3|COLA 330ML|11.50|" & sNo & "3 Of 3|BUN|EXTRA CHEESE          x1|3.45", ""),
                     If(File.Exists(sFile), String.Join("|", File.ReadAllLines(sFile).Where(Function(l) l.StartsWith("A185")).Select(Function(l) l.Split(""""c)(1))), ""))
    End Sub

    <Fact>
    Public Sub TableOrder_AmendSendsOnlyItsNewLineToTheKitchen()
        Sql("INSERT INTO DBMAST (CO,DBACC,DBNAME,STATUS,CATC) VALUES ('01','T1','TABLE 1','O','TABLES')",
            "INSERT INTO STKMAST (CO,STCODE,BARCODE,DESCR1,TAXC,PER,UNITSPACK,STATUS,ONHAND,DSELLINCL,DSELLEXCL,SELLBELOWCST,SELLNEGONHAND) VALUES ('01','BUN','600222','BUN','S',1,1,'A',10,2.3,2,'Y','Y')",
            "UPDATE STKMAST SET DEPC = 'D1'", "INSERT INTO SALESTEMPLDEPTHK (CO,TEMPLLN,DEPC,DNAME,KTNPRINTER) VALUES ('01','1','D1','FOOD','KITCHEN')")
        ' Table 1 orders COLA (a new order), then BUN on the same order (edited).
        Dim order As Func(Of String, Action(Of Form)) = Function(sCode) Sub(f)
                                                                        MyForms.FRMPOS112 = Nothing : MyForms.FRMPOS118 = Nothing
                                                                        Click(f, "btnTables")
                                                                        Ctl(f, "txtScan").Text = sCode
                                                                        Click(f, "btnScan")
                                                                        Click(f, "btnTender")
                                                                    End Sub
        ' Builds a tables-screen step that acts on TABLE 1 with the given button.
        Dim table1 As Func(Of String, Action(Of Form)) = Function(sButton) Sub(f)
                                                                           ButtonStartingWith(f, "TABLE 1").Focus()
                                                                           Click(f, sButton)
                                                                       End Sub
        ' COLA is saved as a new order for table 1, then BUN is added by editing that same order.
        LogIn("secret", order("600111"), table1("btnDebSalesOrderNew"), Sub(f) f.Close(), order("600222"), table1("btnDebSalesOrderEdit"), Sub(f) f.Close(), Sub(f) Click(f, "btnLogout"))
        Dim kitchen = File.ReadAllText(Path.Combine(PrinterDir, "KITCHEN.txt"))
        ' Counts occurrences as parts - 1: one each. If COLA had been sent again with the edit,
        ' its split would give 3 parts and count 2.
        Assert.Equal({1, 1}, {"COLA 330ML", "BUN"}.Select(Function(s) kitchen.Split({s}, StringSplitOptions.None).Length - 1))
    End Sub

    <Fact>
    Public Sub Scan_UnknownBarcodeAddsNoLine()
        ' The starting values fail the checks if the steps never reach them.
        Dim notFound As String = "", lines As Integer = -1
        LogIn("secret",
              Sub(f)
                  Ctl(f, "txtScan").Text = "999999"
                  Click(f, "btnScan")
                  ' The row count is read right after the unknown scan.
                  lines = DirectCast(Ctl(f, "grdSale"), DataGridView).RowCount
                  Click(f, "btnLogout")
              End Sub,
              Sub(f)
                  ' The form after the till shows the not-found message on its button.
                  notFound = Ctl(f, "btnItemNotFound").Text
                  f.Close()
              End Sub)
        Assert.Contains("ITEM NOT FOUND", notFound)
        Assert.Equal(0, lines)
    End Sub

    <Fact>
    Public Sub MultipleQty_EmptyIsRefused_NumberSetsTheNextLine()
        Dim qty As Object = Nothing
        LogIn("secret",
              Sub(f)
                  ' The first quantity press has an empty scan box, which is refused with a
                  ' message box.
                  Click(f, "btnQty")
                  Ctl(f, "txtScan").Text = "3"
                  Click(f, "btnQty")
                  Ctl(f, "txtScan").Text = "COLA"
                  Click(f, "btnScan")
                  ' The line the next scan adds takes the quantity 3 entered before it.
                  qty = DirectCast(Ctl(f, "grdSale"), DataGridView)("QTY", 0).Value
                  Click(f, "btnLogout")
              End Sub,
              Sub(f) Click(f, "btnLogout"))
        Assert.Contains(Boxes, Function(b) b.Contains("valid quantity"))
        Assert.Equal(3.0, CDbl(qty))
    End Sub

    <Theory>
    <InlineData(Keys.F2, "FRMPOS140")>
    <InlineData(Keys.F5, "FRMPOS150")>
    Public Sub Till_FunctionKeyOpensTheScreenItsButtonNames(key As Keys, screen As String)
        Dim opened As String = ""
        ' A 123-character rights string with only position 123 refused.
        Sql("UPDATE USERM SET TILLACCSS = CONCAT(REPEAT('Y',122),'N')")
        LogIn("secret",
              Sub(f)
                  ' A screen the key opens is driven by the next step. The till is logged out here
                  ' only if it is still visible once that returns.
                  PressKey(f, key)
                  If f.Visible Then Click(f, "btnLogout")
              End Sub,
              Sub(f)
                  ' Records which screen the key opened before closing it.
                  opened = f.Name
                  f.Close()
              End Sub,
              Sub(f) Click(f, "btnLogout"))
        Assert.Equal(screen, opened)
    End Sub

    <Fact>
    Public Sub HotKeyNotes_EachGetsItsOwnLine_ASecondLevelOpensUnderItsParent()
        ' NOTES1 is a note item. NO SUGAR and EXTRA HOT are level-1 note keys at load orders 1 and
        ' 2. COLA is a level-2 key whose parent position '2' places it under EXTRA HOT.
        Sql("INSERT INTO STKMAST (CO,STCODE,DESCR1,TAXC,PER,UNITSPACK,STATUS) VALUES ('01','NOTES1','NOTE','S',1,1,'A')",
            "INSERT INTO SALESTEMPLDEPTHK (CO,TEMPLLN,DEPC,DNAME,BUTTONCOL,KTNPRINTER,IDENTIFIER,PACKPRINTER) VALUES ('01','1','D1','DRINKS','','','','')",
            "INSERT INTO SALESTEMPLPRODHK (CO,DEPC,BTNTYPE,BUTTONCOL,DESCR1,DESCR2,GRP,HKLEVEL,LOADORD,PARENTLEVEL,PARENTPOS,PRICE,STCODE,TEMPLLN) VALUES " &
            "('01','D1','1','','NO SUGAR','',0,1,1,'','',0,'NOTES1','1'),('01','D1','1','','EXTRA HOT','',0,1,2,'','',0,'NOTES1','1'),('01','D1','0','','COLA','',0,2,1,'1','2',0,'COLA','1')")
        Dim notes As String = ""
        LogIn("secret",
              Sub(f)
                  ' Each department click opens hot-key screens that the later steps drive. The
                  ' grid is read only after both clicks return.
                  Click(f, "btnDept1")
                  Click(f, "btnDept1")
                  ' A note line carries no quantity: none on the line, none in the till's item count.
                  notes = String.Join("|", DirectCast(Ctl(f, "grdSale"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("DESCR1").Value.ToString.Trim & " " & r.Cells("QTY").Value.ToString)) & " items " & Ctl(f, "lblQty").Text
                  Click(f, "btnLogout")
              End Sub,
              Sub(f) Click(f, "btnProd1"),
              Sub(f) Click(f, "btnProd2"),
              Sub(f) Click(f, "btnProd1"),
              Sub(f) Click(f, "btnLogout"))
        ' COLA is the second level under EXTRA HOT (its load order 2).
        Assert.Equal("NO SUGAR 0|EXTRA HOT 0|COLA 330ML 1 items 1", notes)
    End Sub

    <Fact>
    Public Sub Staff_ChosenForTheSaleIsTheLinesRep()
        ' Sales reps come from staff, and the user is not linked to a rep. E1 is an active sales
        ' employee.
        Sql("UPDATE COMAST SET SALESREPS = 'S'", "UPDATE USERM SET LINKREP = 'N'",
            "INSERT INTO EMPMAST (CO,EMPCODE,EMPFNAME,EMPSNAME,SALES,STATUS,USRPWD) VALUES ('01','E1','SAM','SMITH','Y','A','')")
        Dim rep As Object = Nothing
        LogIn("secret",
              Sub(f)
                  ' The staff chooser this opens is driven by the next step, which picks the first
                  ' staff button.
                  Click(f, "btnStaff")
                  Ctl(f, "txtScan").Text = "600111"
                  Click(f, "btnScan")
                  ' The rep is read from the line scanned after the staff choice.
                  rep = DirectCast(Ctl(f, "grdSale"), DataGridView)("REPC", 0).Value
                  Click(f, "btnLogout")
              End Sub,
              Sub(f) Click(f, "btnStaff1"),
              Sub(f) Click(f, "btnLogout"))
        ' The chosen employee's code is on the line as its rep.
        Assert.Equal("E1", rep)
    End Sub
End Class
