Imports System.IO
Imports System.Reflection
Imports jalroVo

''' <summary>
''' Till logic (GlbFunct numbers, POSFunct cash sale, ESCPOSFunct sale slip) on a fresh scratch
''' database t_tilllogic loaded from db/schema.sql; slips go to the printer stand-in's folder.
''' </summary>
Public Class TillLogicTests
    ''' <summary>
    ''' Folder the slips are written to. The constructor empties it and publishes it through
    ''' JALROVO_PRINTER_DIR, so each slip test can read a file named after the printer it passed,
    ''' such as "TILL PRINTER.txt".
    ''' </summary>
    Private ReadOnly PrnDir As String = Path.Combine(Path.GetTempPath(), "t_tilllogic_prn")

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts on a freshly loaded
    ''' t_tilllogic and on globals reset here. The globals are shared, so a test that changes one
    ''' must set it back.
    ''' </summary>
    Public Sub New()
        FreshDb("t_tilllogic")
        ' Sales and stock code both read the one scratch database, so a sale and its stock
        ' movement land in the same schema.
        GlbConst.gsmySQLConnectString = Cs
        GlbConst.gsmySQLStockConnectString = Cs
        ' Till 1 matches the TILLM row that RingSale and the cash-up test insert for company CO1.
        GlbConst.giTillNo = 1
        GlbConst.gsUserCode = "U1" : GlbConst.gsUserName = "CASHIER ONE" : GlbConst.gsSYSCo = "CO1" : GlbConst.gsSYSCoName = "TEST SHOP"
        ' Company address, telephone and registration number are left empty, so the slip's heading
        ' holds only the company name.
        GlbConst.gsSYSCoAddress1 = "" : GlbConst.gsSYSCoAddress2 = "" : GlbConst.gsSYSCoAddress3 = "" : GlbConst.gsSYSCoTel = "" : GlbConst.gsSYSCoRegNo = ""
        GlbConst.gsChargeVAT = "Y" : GlbConst.gsSystemAccPeriod = "1" : GlbConst.gsSYSCoBranch = "N"
        ' Slips from an earlier run are removed, so a file read later can only have been written
        ' by this test.
        If Directory.Exists(PrnDir) Then Directory.Delete(PrnDir, True)
        ' The variable is process-wide, so it is set again for every test rather than once.
        Environment.SetEnvironmentVariable("JALROVO_PRINTER_DIR", PrnDir)
    End Sub

    <Fact>
    Public Sub DocumentNumber_TwiceInARow_IsConsecutive()
        Dim f As New GlbFunct, a As String = "", b As String = ""
        ' CashSaleNo reports success as its result and hands the number back through its second
        ' argument.
        Assert.True(f.CashSaleNo("CO1", a))
        Assert.True(f.CashSaleNo("CO1", b))
        ' The numbers are compared as Long, so "0007" followed by "0008" passes the same as "7"
        ' followed by "8".
        Assert.Equal(CLng(a) + 1, CLng(b))
    End Sub

    ''' <summary>One line of 2 x ITEM1 at 11.50 (VAT incl.), paid 50 cash, 27 change.</summary>
    Private Function RingSale(pos As POSFunct) As DataGridView
        ' The till row lets the sale be posted against till 1. ITEM1 starts with 10 on hand, which
        ' the kit test's expected 8.0000 is counted from.
        Sql("INSERT INTO TILLM (CO,TILLNO) VALUES('CO1',1); INSERT INTO STKMAST (CO,STCODE,DESCR1,ONHAND) VALUES('CO1','ITEM1','TEST ITEM',10)")
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        ' Split with no delimiter splits on spaces, giving the grid's column names in order.
        Dim cols() As String = Split("LINE CODE DESCR1 QTY UPRICE DISCAMNT DISCVAL DISCTYPE TOTAL VATVAL COSTEXCL COSTINCL NETTSELLEXCL NETTSELLINCL MAXDISCPERCT PER UNITSPACK ONHAND AVAILABLE TAXCODE TAXPERCT SERVITEM SELLNEGOH MATRIX SIZEC COLC SELLBELCOST ONPROMO PROMOMAXQTY PROMOQTYSOLD PROMOFLGIND DEBPRICING DESCR2 DEPC PIC1 COSTCODE QTYDEC NONSTKITEM NONSTKCOSTC NONSTKMINGP REPC ORIGSPRICE ORIGDISC ITEMCOMM REPN BACKORDSTATUS BACKORDQTY SALESORDLINE BOLD MINGP TILEITEM SQMBOX BOXES KITTYPE INITNETTSELLEXCL INITNETTSELLINCL IDENTIFIER")
        For Each c In cols : g.Columns.Add(c, c) : Next
        Dim r = g.Rows(g.Rows.Add())
        ' Every cell is first set to 0.0, so any column not named below holds a number rather than
        ' Nothing.
        For Each c In cols : r.Cells(c).Value = 0.0 : Next
        ' Worked figures: 2 x 11.50 = 23.00 incl. and 2 x 10 = 20.00 excl., so VAT is 23 - 20 = 3
        ' at 15 %. An entry with nothing after "=" sets its cell to an empty string.
        For Each kv In {"CODE=ITEM1", "DESCR1=TEST ITEM", "QTY=2", "UPRICE=11.5", "TOTAL=23", "VATVAL=3", "COSTEXCL=5", "COSTINCL=5.75", "NETTSELLEXCL=10", "NETTSELLINCL=11.5",
                        "TAXCODE=S", "TAXPERCT=15", "SERVITEM=N", "MATRIX=False", "SIZEC=", "COLC=", "ONPROMO=N", "DESCR2=", "DEPC=D1", "REPC=", "REPN=", "BOLD=N", "TILEITEM=N", "IDENTIFIER=M", "LINE=1",
                        "DISCTYPE=", "KITTYPE=", "ITEMCOMM=N", "SELLNEGOH=N", "SELLBELCOST=N", "NONSTKITEM=N", "DEBPRICING=N", "BACKORDSTATUS=", "PIC1=", "COSTCODE=", "NONSTKCOSTC="}
            Dim v = kv.Split("="c)(1)
            ' Text that passes IsNumeric is stored as a Double and anything else as a string. ""
            ' is not numeric, so it stays a string.
            r.Cells(kv.Split("="c)(0)).Value = If(IsNumeric(v), CDbl(v), v)
        Next
        With pos
            ' sVATIndicator "I" marks the prices as VAT-inclusive. sPOSStockMove "Y" has the sale
            ' post stock movements.
            .sPOSCo = "CO1" : .sStkCo = "CO1" : .dTransDate = Today : .sVATIndicator = "I" : .sPOSStockMove = "Y" : .sSalesWHouse = "W1"
            ' The header must agree with the grid: tendered 50 - total 23 = change 27.
            .dGrandTotal = 23 : .dVATTotal = 3 : .dTendered = 50 : .dChange = 27 : .sRepCode = "" : .sRetReasonCode = ""
            ' Payment row 0 holds the code in column 0 and the amount in column 2.
            .aPaymType(0, 0) = "CASH" : .aPaymType(0, 2) = "50"
        End With
        ' The grid is returned so the slip and stock tests print or post the very lines that were
        ' saved.
        Assert.True(pos.UpdateCashSaleRetTrans(g, SalesTrans.CashSale, False))
        Return g
    End Function

    <Fact>
    Public Sub SaleSlip_ForSavedSale_GoesToPrinterWithLinesTotalAndChange()
        Dim pos As New POSFunct
        ' pos is kept after the sale because the slip printer is passed this same object, and the
        ' test checks its sTransNo on the slip.
        Dim g = RingSale(pos)
        ' The slip reads the logged-in user's settings from the login form's default instance.
        MyForms.FRMPOS100.sUserSlipLogo = "N"
        Assert.True(New ESCPOSFunct().ESCPOSSaleSlipPrinter("Slip Paper Standard", "TILL PRINTER", SalesTrans.CashSale, pos, g))
        Dim slip = File.ReadAllText(Path.Combine(PrnDir, "TILL PRINTER.txt"))
        Assert.Contains("TRANS NO: " & pos.sTransNo, slip)
        ' " +" allows any padding between the columns, so only the order of description, quantity
        ' and line total is checked.
        Assert.Matches("TEST ITEM +2 +23\.00", slip)
        Assert.Matches("TOTAL +23\.00", slip)
        ' The change given, 27, on the standard slip and on forms 1 and 6.
        Assert.Matches("CHANGE +27\.00", slip)
        ' Each form name also serves as the printer name, so each form writes its own file.
        For Each form In {"Slip Paper Form 1", "Slip Paper Form 6"}
            Assert.True(New ESCPOSFunct().ESCPOSSaleSlipPrinter(form, form, SalesTrans.CashSale, pos, g))
            Assert.Matches("CHANGE +27\.00", File.ReadAllText(Path.Combine(PrnDir, form & ".txt")))
        Next
    End Sub

    <Fact>
    Public Sub SaleSlipForm2_ThreeDecimalQuantityOf100OrMore_PrintsItsLine()
        Dim pos As New POSFunct
        Dim g = RingSale(pos)
        MyForms.FRMPOS100.sUserSlipLogo = "N"
        ' Only QTY changes, so the line total stays 23. The expected line has "123" followed by
        ' spaces, so the decimals do not appear on form 2's line.
        g("QTY", 0).Value = 123.456 : GlbConst.giQtyDecFormat = 3
        Try
            Assert.True(New ESCPOSFunct().ESCPOSSaleSlipPrinter("Slip Paper Form 2", "FORM2", SalesTrans.CashSale, pos, g))
        Finally
            GlbConst.giQtyDecFormat = 0
        End Try
        Assert.Matches("ITEM1 +123 +23\.00", File.ReadAllText(Path.Combine(PrnDir, "FORM2.txt")))
    End Sub

    <Fact>
    Public Sub StockUpdate_OnACommaDecimalMachine_PostsAFractionalKitQuantity()
        Dim pos As New POSFunct
        Dim g = RingSale(pos)
        ' Then 1.5 kits of ITEM1, each of 2 x COMP, at a changed price: ITEM1's ONHAND stays, COMP's drops by 3.
        Sql("INSERT INTO STKMAST (CO,STCODE,DESCR1,ONHAND) VALUES('CO1','COMP','PART',10); INSERT INTO STKKITLINKDT (CO,STCODE,LINKCODE,UNITS) VALUES('CO1','ITEM1','COMP',2)")
        ' Sets KITTYPE "3" on the already-saved line with a fractional quantity before the stock
        ' update is run on its own.
        g("QTY", 0).Value = 1.5 : g("KITTYPE", 0).Value = "3"
        Using c As New MySqlConnection(Cs)
            c.Open()
            ' The private update is called directly, so its two private connection fields are
            ' given the open connection first.
            For Each fld In {"mySQLconn", "mySQLStockconn"}
                GetType(POSFunct).GetField(fld, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(pos, c)
            Next
            ' The update runs under a culture whose decimal separator is a comma, so 1.5 has to
            ' reach the database as 1.5 and not as 15.
            OnACommaDecimalMachine(Sub() Assert.True(GetType(POSFunct).GetMethod("STKMASTCashSaleRetDebtorLaybyeupdate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pos, {Nothing, g, SalesTrans.CashSale})))
        End Using
        ' Traced: ITEM1 ONHAND 10 - 2 = 8; DQTYSOLD 2 + 1.5 = 3.5; COMP 10 - 3 = 7.
        Assert.Equal("8.0000 3.5000 7.0000", Scalar("SELECT CONCAT_WS(' ',A.ONHAND,A.DQTYSOLD,B.ONHAND) FROM STKMAST A, STKMAST B WHERE A.STCODE = 'ITEM1' AND B.STCODE = 'COMP'"))
        ' ORDER BY QTY LIMIT 1 picks the audit row with the smallest quantity, the 1.5 line, whose
        ' value is 11.50.
        Assert.Equal("1.5000 11.5000", Scalar("SELECT CONCAT_WS(' ',QTY,ADJVAL) FROM USERAUDIT ORDER BY QTY LIMIT 1"))
    End Sub

    <Fact>
    Public Sub DebtorPricing_MarkupDebtorOnAnItemWithNoPromotion_GetsTheMarkup()
        ' Pricing structure "A" with 10 percent is the markup case. "E" makes the VAT-inclusive
        ' figure follow from the exclusive one.
        Dim pos As New POSFunct With {.sDebPricingStruct = "A", .dDebPricingPerct = 10, .sVATIndicator = "E", .dTransDate = Today}
        Dim excl As Double = 10, incl As Double = 11.5, maxDisc, discAmnt, discPerct, promoMax, promoSold, debPerct As Double, onPromo, debPricing As Boolean, flag As Integer
        Using c As New MySqlConnection(Cs)
            c.Open()
            ' The starting prices are 10 excl. and 11.50 incl. at 15 % tax. The excl. and incl.
            ' variables are passed ByRef and receive the new prices.
            Assert.True(pos.PromotionDebtorPricing("CO1", "ITEM1", 10, 11.5, c, excl, incl, maxDisc, discAmnt, discPerct, onPromo, promoMax, promoSold, flag, debPricing, "N", 0, debPerct, 15, SalesTrans.DebAccSale))
        End Using
        ' 10 x 1.10 = 11.00 excl., and 11.00 x 1.15 = 12.65 incl.
        Assert.Equal({11.0, 12.65}, {excl, incl})
    End Sub

    <Fact>
    Public Sub SinglePricing_APromotionThatFailsToRead_LeavesTheCallersConnectionUsable()
        ' A promotion with no start time: reading its STIME fails.
        Sql("INSERT INTO STKPROMOM (CO,PROMOCODE,STATUS,SDATE,EDATE) VALUES('CO1','P1','A',CURDATE(),CURDATE()); INSERT INTO STKPROMODEAL (CO,PROMOCODE,STCODE,DTYPE) VALUES('CO1','P1','ITEM1','1')")
        ' maxStd and below start at "N". The other outputs start at zero and are filled in by the
        ' call.
        Dim excl, incl, maxDisc, discAmnt, discPerct, promoMax, promoSold, stdPerct, initExcl, initIncl As Double, onPromo As Boolean, flag As Integer, maxStd As String = "N", below As String = "N"
        ' Drive is given OK as its answer, so a message box the failed read may raise does not
        ' hold the test.
        Using c As New MySqlConnection(Cs), answer = Drive(New List(Of String), DialogResult.OK, Nothing)
            c.Open()
            ' A promotion row that cannot be read makes the pricing return False.
            Assert.False(New POSFunct With {.dTransDate = Today}.PromotionSinglePricing("CO1", "ITEM1", 10, 11.5, 5, c, excl, incl, maxDisc, discAmnt, discPerct, onPromo, promoMax, promoSold, flag, maxStd, stdPerct, initExcl, initIncl, below, 15, SalesTrans.CashSale))
            ' The same connection still runs a query afterwards, which shows the failure did not
            ' close it or leave it busy.
            Assert.Equal("1", Convert.ToString(New MySqlCommand("SELECT COUNT(*) FROM STKPROMOM", c).ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub HeadOfficeStockMoveSync_WithNothingToSend_ClosesItsConnections()
        ' Head office points at the branch database itself, which has no rows waiting, so the sync
        ' has nothing to send.
        GlbConst.gsSYSCoBranchHODBPath = Cs
        Dim pos As New POSFunct, bf = BindingFlags.NonPublic Or BindingFlags.Instance
        Assert.True(GetType(POSFunct).GetMethod("STKMOVEHeadOfficesyncronize", bf).Invoke(pos, Nothing))
        ' Both private connections the sync uses must be closed on return, even though nothing was
        ' sent.
        For Each fld In {"mySQLconn", "mySQLconn2"}
            Assert.Equal(ConnectionState.Closed, DirectCast(GetType(POSFunct).GetField(fld, bf).GetValue(pos), MySqlConnection).State)
        Next
    End Sub

    <Theory>
    <InlineData("ANNTRANS", "TTYPE", "DATE,EODDATE")>
    <InlineData("ANNTILLV", "USERC", "DATE,TIME")>
    <InlineData("STKMOVE", "STCODE", "DATE,LASTSOLD")>
    <InlineData("STKDEPTSALES", "DEPC", "DATE")>
    Public Sub HeadOfficeSync_ARowAnotherTillAddsMeanwhile_IsSentBeforeItIsFlaggedSent(table As String, col As String, dates As String)
        ' FreshDb replaces Cs, so the branch's value is saved first. The new database becomes head
        ' office, and Cs is set back so inserts still go to the branch.
        Dim branch = Cs : FreshDb("t_tilllogic_ho") : GlbConst.gsSYSCoBranchHODBPath = Cs : Cs = branch
        ' The regex turns each date column into NOW(), so "DATE,EODDATE" becomes "NOW(),NOW()".
        ' The caller appends the key value.
        Dim ins = "INSERT INTO " & table & " (CO," & dates & "," & col & ") SELECT 'CO1'," & Text.RegularExpressions.Regex.Replace(dates, "\w+", "NOW()") & ","
        Sql(ins & "'A'")
        ' Another till's row B is being written while the sync reads; it commits a second later.
        Using other As New MySqlConnection(Cs)
            other.Open()
            ' Row B is held in an open transaction and committed on a pool thread one second
            ' later, while the sync is already running.
            Dim tr = other.BeginTransaction()
            Call New MySqlCommand(ins & "'B'", other).ExecuteNonQuery()
            Dim commit = Threading.Tasks.Task.Delay(1000).ContinueWith(Sub(t) tr.Commit())
            ' The sync method is found by name, for example ANNTRANSHeadOfficesyncronize for
            ' ANNTRANS.
            Assert.True(GetType(POSFunct).GetMethod(table & "HeadOfficesyncronize", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New POSFunct, Nothing))
            ' Waiting here makes sure the commit has happened before the connection is disposed
            ' and the rows are counted.
            commit.Wait()
        End Using
        ' Both rows reach head office, and only then are they flagged sent.
        Dim rows = "(SELECT GROUP_CONCAT(" & col & " ORDER BY " & col & ") FROM "
        ' The first list reads head office and the second reads the branch's rows flagged SYNC =
        ' 'Y'. Both must be "A,B", so no row is flagged without being sent.
        Assert.Equal("A,B|A,B", Scalar("SELECT CONCAT_WS('|'," & rows & "t_tilllogic_ho." & table & ")," & rows & table & " WHERE SYNC = 'Y'))"))
    End Sub

    <Fact>
    Public Sub CashUpSlipForm1_BeforeAnySale_IsPrintedWithNoStockSold()
        Sql("INSERT INTO TILLM (CO,TILLNO) VALUES('CO1',1)")
        ' One payment row with columns 0 to 2: code CASH, amount 0 and value 0.
        Dim pay(0, 2) As String : pay(0, 0) = "CASH" : pay(0, 1) = "0" : pay(0, 2) = "0"
        ' Both grids are empty and the totals are zero, so the slip has no sale to draw on.
        Assert.True(New ESCPOSFunct().ESCPOSTillCashUpSlipPrinter("Slip Paper Form 1", "CASHUP", 1, 1, 0, 0, pay, New DataGridView, New DataGridView, New POSFunct, 0))
        ' The exact 21 spaces check form 1's column alignment as well as the 0.00 amount.
        Assert.Contains("LESS: STOCK SOLD" & Space(21) & "0.00", File.ReadAllText(Path.Combine(PrnDir, "CASHUP.txt")))
    End Sub
End Class
