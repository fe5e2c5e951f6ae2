Imports System.Reflection
Imports jalroVo

''' <summary>
''' The sales family's forms whose SQL is readable, each job run by showing its form as its opener
''' does, on a fresh scratch database t_salesforms loaded from db/schema.sql. Message boxes are
''' answered OK and their captions and texts kept in Boxes. Forms whose work comes through the hidden strings
''' (SalesForm2's own loads, MainForm2, PinEntryForm2, OverlayForm, RecordPickerForm2) have no test.
''' </summary>
Public Class SalesFormsTests
    ''' <summary>
    ''' Caption and text of each message box answered while a form is shown, one entry per box;
    ''' tests search it for expected messages and print it when a form fails.
    ''' </summary>
    Private ReadOnly Boxes As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts on a dropped and recreated
    ''' t_salesforms holding only what db/schema.sql loads.
    ''' </summary>
    Public Sub New()
        FreshDb("t_salesforms")
        ' Both connection strings name the scratch database, so whichever one a form opens sees
        ' the rows the test inserted.
        AppConfig.ConnectionString = Cs : AppConfig.ConnectionString2 = Cs
        With AppContext.Current.SalesForm2
            ' The till form is never shown here, so its shared connection is opened by hand; the
            ' two TillTables tests run LoadOrderRows on it directly, and the second checks the
            ' connection afterwards.
            .Connection = New MySqlConnection(Cs) : .Connection.Open()
        End With
    End Sub

    ''' <summary>A control or other member of a form, by its name in the code.</summary>
    Private Shared Function Member(f As Object, name As String) As Object
        ' Looks for a property first and then a field, public or not, because a control declared
        ' WithEvents is reached through a property; a name that is neither makes GetField return
        ' Nothing and the call throws.
        Dim p = f.GetType().GetProperty(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>Shows f modally; once its Load and Shown have run and no message box is up, reads it and closes it.</summary>
    Private Function Shown(Of T)(f As Form, read As Func(Of T)) As T
        ' Both are captured by the tick handler; wasRead makes read run once, since the timer
        ' keeps ticking until ShowDialog returns.
        Dim result As T, wasRead As Boolean
        ' Drive with no steps only answers message boxes with OK and notes them in Boxes; both
        ' timers stop when the Using block disposes them after the dialog closes.
        Using answer = Drive(Boxes, DialogResult.OK, Nothing), tm As New Timer With {.Interval = 300}
            AddHandler tm.Tick, Sub()
                                    ' Waits while a message box is up, so one raised by Load or
                                    ' Shown is answered first, and until ShowDialog has made the
                                    ' form visible. read runs on the UI thread inside the tick, so
                                    ' it may touch controls, and a box it opens is answered by
                                    ' Drive's timer inside that box's own modal loop; Close then
                                    ' ends ShowDialog.
                                    If Not Application.OpenForms.Cast(Of Form).Any(Function(o) o.GetType().Name.Contains("MessageBox")) AndAlso f.Visible AndAlso Not wasRead Then wasRead = True : result = read() : f.Close()
                                End Sub
            tm.Start()
            ' The modal loop that ShowDialog runs is what lets both timers tick.
            f.ShowDialog()
        End Using
        ' A form that closed itself, for example after an error box, was never read; the failure
        ' message then lists the boxes it showed.
        Assert.True(wasRead, "form closed by itself: " & String.Join(" | ", Boxes))
        Return result
    End Function

    <Fact>
    Public Sub PreviousSales_ListsThisPapersSalesAboveTheLimit()
        ' Two fields of paper P1, valued 5 and 1, and one of P2; with SettingText03 naming P1 and
        ' SettingNumber05 at 2, only P1's 5 is expected, since 1 is not above 2 and P2 is another
        ' paper.
        Sql("INSERT INTO Fields (PAPERID,FieldDorF,Field_Description) VALUES ('P1',5,'A'),('P1',1,'B'),('P2',5,'C')")
        AppConfig.SettingText03 = "P1" : AppConfig.SettingNumber05 = 2
        Dim f As New SalesForm
        ' The grid is filled by the time the form is shown, so its row count is read without
        ' further input.
        Assert.Equal(1, Shown(f, Function() CType(Member(f, "resultsGrid"), DataGridView).RowCount))
    End Sub

    <Fact>
    Public Sub SupervisorPin_OfActiveStaff_OpensTheFunctions()
        ' SUE is active with PIN 4321; OLD has PIN 9999 but is inactive, so that PIN must be
        ' refused.
        Sql("INSERT INTO staff (name,passwd,till,active) VALUES ('SUE','4321',CURDATE(),1),('OLD','9999',CURDATE(),0)")
        Dim f As New PinEntryForm With {.IsExactMatch = True, .CallerForm = AppContext.Current.SalesForm2}
        Dim pin = CType(Member(f, "PinTextBox"), TextBox)
        ' Setting Text alone does not raise Validated, which needs a focus change, so the private
        ' handler is called by reflection with the box as sender.
        Dim validate = Sub(text As String)
                           pin.Text = text
                           f.GetType().GetMethod("PinTextBox_Validated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {pin, EventArgs.Empty})
                       End Sub
        Dim states = Shown(f, Function()
                                  validate("9999")
                                  ' A refused PIN leaves the box enabled; the Password Incorrect
                                  ' box it raises is answered by Drive while the handler call is
                                  ' still running.
                                  Dim refused = pin.Enabled
                                  validate("4321")
                                  ' The accepted PIN disables the box and shows the fourth option,
                                  ' giving the expected True, False, True.
                                  Return {refused, pin.Enabled, CType(Member(f, "FourthOptionButton"), Button).Visible}
                              End Function)
        Assert.Equal({True, False, True}, states)
        Assert.Contains(Boxes, Function(b) b.StartsWith("Password Incorrect: "))
    End Sub

    <Fact>
    Public Sub ServicesBill_ListsEveryServiceWithQuantityZero()
        ' PRESS has id 1122 and no price, making it the service whose subtotal is typed in; WASH
        ' and IRON carry item and itemNET prices.
        Sql("INSERT INTO items (id,name,vattp,vatrt) VALUES (1122,'PRESS','S',15)")
        Sql("INSERT INTO items (name,item,itemNET,vattp,vatrt) VALUES ('WASH',10,8.7,'S',15),('IRON',5,4.35,'S',15)")
        Dim f As New CheckoutForm
        ' Each row becomes name, "x", quantity, plus " open" when cell 5 is editable, so one
        ' string checks the order, the zero quantities and which subtotal is typed in.
        Dim rows = Shown(f, Function() CType(Member(f, "ItemsGrid"), DataGridView).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & "x" & r.Cells(4).Value & If(r.Cells(5).ReadOnly, "", " open")).ToArray())
        ' The 1122 service's subtotal is typed in, also when it is the first row.
        Assert.Equal({"PRESSx0 open", "WASHx0", "IRONx0"}, rows)
    End Sub

    <Fact>
    Public Sub CustomerSearch_FindsByNamePrefixAndCardAnywhere()
        ' A cust_company starting with ACME matches, but ZETA ACME does not, giving 1; 77 occurs
        ' in the card numbers C77 and 77D but not in C1, giving 2. The first row's StatusColumn is
        ' expected to be 9, BOLT's cust_cardpoints, so BOLT's row leads that search.
        Sql("CREATE TABLE t_cust (pri_id INT, cust_id VARCHAR(20), cust_company VARCHAR(50), cust_iwellmchipno VARCHAR(20), cust_cardpoints INT, cust_phone VARCHAR(20), cust_address VARCHAR(50), cust_code VARCHAR(20));" &
            "INSERT INTO t_cust VALUES (1,'1','ACME','C77',5,'011','X','K1'),(2,'2','BOLT','77D',9,'012','Y','K2'),(3,'3','ZETA ACME','C1',1,'013','Z','K3')")
        ' The form reads the name of its table from SettingText03.
        AppConfig.SettingText03 = "t_cust" : AppConfig.SettingNumber05 = 10
        Dim f As New RecordSearchForm
        Dim found = Shown(f, Function()
                                 Dim box = CType(Member(f, "SearchBox"), TextBox), g = CType(Member(f, "ResultsGrid"), DataGridView)
                                 ' Row counts are read straight after each Text change, so the
                                 ' search has to run from the text change itself.
                                 box.Text = "ACME" : Dim byName = g.RowCount
                                 box.Text = "77" : Return {byName, g.RowCount, CInt(g.Rows(0).Cells("StatusColumn").Value)}
                             End Function)
        Assert.Equal({1, 2, 9}, found)
    End Sub

    <Fact>
    Public Sub ItemLookup_FindsTheItemByItsExactName()
        ' RICE BAG begins with RICE, so a count of 1 for RICE shows the match is on the whole name
        ' rather than a prefix.
        Sql("CREATE TABLE t_items (sel INT, dtitmName VARCHAR(50), dtUoM VARCHAR(10), dtCurGen INT, dtUnPx DECIMAL(15,2), dtDateUpdated DATE, dtdtUpdatedTick INT, dtCUID VARCHAR(20));" &
            "INSERT INTO t_items VALUES (0,'RICE','KG',1,2.5,CURDATE(),0,'R1'),(0,'RICE BAG','KG',1,20,CURDATE(),0,'R2')")
        AppConfig.SettingText02 = "t_items" : AppConfig.SettingNumber05 = 99
        Dim f As New RecordPickerForm
        Dim found = Shown(f, Function()
                                 CType(Member(f, "SearchBox"), TextBox).Text = "RICE"
                                 Return CType(Member(f, "ResultsGrid"), DataGridView).RowCount
                             End Function)
        Assert.Equal(1, found)
    End Sub

    <Fact>
    Public Sub TablePicker_ShowsOnlyTablesWithoutAnOpenOrder()
        ' The sale number is part of both table names the form reads, tblS1TableMap and
        ' tblS1Orders.
        AppContext.Current.SalesForm2.Session._saleNumber = "S1"
        ' T2 has an open order, so only T1 and T3 keep their buttons, each button's Tag holding
        ' its table code.
        Sql("CREATE TABLE tblS1TableMap (tblCol1 VARCHAR(20), tblCol2 VARCHAR(50)); CREATE TABLE tblS1Orders (tblCol3 VARCHAR(20));" &
            "INSERT INTO tblS1TableMap VALUES ('T1','TABLE ONE'),('T2','TABLE TWO'),('T3','TABLE THREE'); INSERT INTO tblS1Orders VALUES ('T2')")
        Dim f As New ProductSelectionForm
        ' Checks MenuButton01 to MenuButton03 and collects the Tags of the visible ones in button
        ' order.
        Dim shownTables = Shown(f, Function() {1, 2, 3}.Select(Function(i) CType(Member(f, "MenuButton0" & i), Button)).Where(Function(b) b.Visible).Select(Function(b) CStr(b.Tag)).ToArray())
        Assert.Equal({"T1", "T3"}, shownTables)
    End Sub

    <Fact>
    Public Sub TillTables_LoadWithTheLastOrdersAmount()
        ' Tables 1 and 2 belong to R1 and table 3 to R9; the one order is on table 1 at site S,
        ' with cash 12.50 and card 7. The expected grid shows 12.50 for table 1 (the cash amount
        ' alone, not 19.50), "-" for table 2, which has no order, and no third row because R9 is
        ' not loaded.
        Sql("INSERT INTO Table_Setup (Table_ID,Restaurant_ID,Table_No,Table_OrderNo) VALUES ('A','R1','1',1),('B','R1','2',2),('C','R9','3',3);" &
            "INSERT INTO `Order` (Restaurant_ID,Order_Tableno,Order_Notprinted,Order_Status,CashAmount,CardAmount) VALUES ('S','1',100,10,12.5,7)")
        Dim till = AppContext.Current.SalesForm2
        ' DocumentType picks the restaurant R1, and SiteCode matches the order's Restaurant_ID S.
        till.Session.DocumentType = "R1" : till.Session.SiteCode = "S" : till.Session.DiscountMode = "£"
        ' The private loader runs on the unshown form through reflection and returns True when all
        ' rows load.
        Assert.True(CBool(GetType(SalesForm2).GetMethod("LoadOrderRows", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(till, Nothing)))
        Assert.Equal({"1", "12.50", "2", "-"}, {till.Grid(0, 1), till.Grid(0, 5), till.Grid(1, 1), till.Grid(1, 5)})
        Assert.Null(till.Grid(2, 1))
    End Sub

    <Fact>
    Public Sub TillTables_AfterABadRow_LeaveTheConnectionFree()
        ' A NULL CustomerTotal gives a row the loader cannot read, so it returns False after an
        ' error box that Drive answers.
        Sql("INSERT INTO Table_Setup (Table_ID,Restaurant_ID,Table_No,CustomerTotal) VALUES ('A','R1','1',NULL)")
        Dim till = AppContext.Current.SalesForm2
        till.Session.DocumentType = "R1"
        Using Drive(Boxes, DialogResult.OK, Nothing)
            Assert.False(CBool(GetType(SalesForm2).GetMethod("LoadOrderRows", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(till, Nothing)))
        End Using
        ' A MySqlConnection allows one open data reader at a time, so this query only succeeds if
        ' the failed load did not leave its reader open.
        Assert.Equal(1L, CLng(New MySqlCommand("SELECT 1", till.Connection).ExecuteScalar()))
    End Sub

    <Fact>
    Public Sub TransferLineItem_SavesItsDetailRow()
        AppConfig.SettingText01 = "1"
        Dim j As New SalesJournal, cn As New MySqlConnection(Cs)
        cn.Open()
        ' Row 0 of LineItems holds the name, 8 and 10; the expected detail row stores 10 as
        ' orig_amt, 8 as osamt and their difference 2 as tamt.
        j.LineItems(0, 0) = "Cola" : j.LineItems(0, 1) = "8" : j.LineItems(0, 2) = "10"
        ' The journal's private connection is set by reflection so that SaveLineItems writes to
        ' the scratch database.
        GetType(SalesJournal).GetField("_connection", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(j, cn)
        ' Nothing, 20 and 12 are passed as the method's three arguments; it returns True when the
        ' rows are written.
        Assert.True(CBool(GetType(SalesJournal).GetMethod("SaveLineItems", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(j, {Nothing, 20.0, 12.0})))
        Assert.Equal("Cola 10.0000 8.0000 2.0000", Scalar("SELECT CONCAT_WS(' ', notes, orig_amt, osamt, tamt) FROM tse_transfer_details"))
    End Sub

    <Fact>
    Public Sub RecordFields_AreReadByTheirKeyColumn()
        Sql("CREATE TABLE t_rec (k VARCHAR(10), last_updated VARCHAR(10)); INSERT INTO t_rec VALUES ('K1','x')")
        Dim s As String = "", d As Date
        Using Drive(Boxes, DialogResult.OK, Nothing)
            ' Every ByRef output shares s or d, since only the return value is tested;
            ' last_updated holds text that is not a date, and the call is still expected to return
            ' True, with any boxes shown given as the failure message.
            Assert.True(New SalesJournal().ReadRecordFields("t_rec", "K1", "k", OrderMode.Sale, False, s, s, s, s, s, s, s, s, s, s, s, s, s, s, s, d, d, d, s), String.Join(" | ", Boxes))
        End Using
    End Sub
End Class
