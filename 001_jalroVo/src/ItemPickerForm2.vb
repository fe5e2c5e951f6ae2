''' <summary>
''' Shows a stock-count grid for the current user's till. On its first display it loads the till's
''' products, with per-product sales and refund totals, into ItemsGrid, and the user types counted
''' quantities into three count columns. CellEndEdit keeps each row's difference column equal to the
''' entered counts minus stock, and colours the row. FindProduct jumps to a row by the code in
''' SearchBox. ConfirmButton_Click, also reached by Escape, sums difference times price into the
''' user's StockValueTotal, sets the user's difference and quantity flags, and hides the form.
''' </summary>
Public NotInheritable Class ItemPickerForm2
    Dim GetEditMode As Boolean
    ''' <summary>
    ''' Set on the first Shown event and never cleared, so the product load runs once per form
    ''' instance, even though ConfirmButton_Click only hides the form.
    ''' </summary>
    Dim RunEditCode As Boolean
    ''' <summary>
    ''' Reentry guard for FindProduct; it is cleared on both the match path and the no-match path.
    ''' </summary>
    Dim RunBarCodeCode As Boolean
    Dim ActiveCtrl As Control
    ''' <summary>
    ''' Reassigned for every query during the load, so this shared field holds whichever command ran
    ''' last.
    ''' </summary>
    Dim CMD As New MySql.Data.MySqlClient.MySqlCommand
    Dim EditedCellValue As Integer
    Dim ProductsListTableBindingSource As New BindingSource
    ''' <summary>
    ''' Carries the main product reader during the load. A MySqlDataReader keeps its connection busy
    ''' until it is closed, so the per-product sum queries run on ConnForCheckingOpenedTillFood and
    ''' ProductsListTableConnection1 instead.
    ''' </summary>
    Dim ConnForStockAvailable As New MySql.Data.MySqlClient.MySqlConnection
    Dim ProductsListTableConnection1 As New MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' Holds a count cell's value as captured in CellBeginEdit, before editing starts.
    ''' </summary>
    Dim LastValueForProductCode As Double
    ''' <summary>
    ''' Sum of the three count cells for the row last edited; CellEndEdit sets it.
    ''' </summary>
    Dim CurrentValueForProductCode As Double
    Dim ConnForCheckingOpenedTillFood As New MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' Set when UpdateButtonStates fails; the Shown handler then closes the form.
    ''' </summary>
    Dim WeCloseAfterComplete As Boolean

    ''' <summary>
    ''' Refreshes AppConfig.CurrentUser from the application context each time the form is
    ''' activated.
    ''' </summary>
    Private Sub ProductsListForMaintenance_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        AppConfig.CurrentUser = AppContext.Current.GetCurrentUser()
    End Sub

    Private Sub ProductsListForMaintenance_FormClosed(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.FormClosedEventArgs) _
       Handles Me.FormClosed

        ' The load closes all three connections when it finishes, so they are normally still open
        ' here only if the load failed part way.
        If ConnForStockAvailable.State = ConnectionState.Open Then
            ConnForStockAvailable.Close()  'Close the Db connection.
        End If
        If ConnForCheckingOpenedTillFood.State = ConnectionState.Open Then
            ConnForCheckingOpenedTillFood.Close()
        End If
        If ProductsListTableConnection1.State = ConnectionState.Open Then
            ProductsListTableConnection1.Close()
        End If

        MyBase.Dispose()
    End Sub

    Private Sub ProductsListForMaintenance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'OemQuotes = Value for ' key
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then e.SuppressKeyPress = True : SendKeys.Send("{Down}")

        ' This check exits before the Enter-to-Tab line, so Enter is swallowed in a grid that has
        ' rows, while Enter anywhere else moves focus like Tab.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is Me.ItemsGrid And Me.ItemsGrid.RowCount > 0 Then e.SuppressKeyPress = True : Exit Sub
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        ' F9 runs the code search, and Escape confirms the count as a ConfirmButton click would,
        ' passing Nothing for event args that that handler never reads.
        If e.KeyCode = Keys.F9 Then FindProduct()
        If e.KeyCode = Keys.Escape Then ConfirmButton_Click(ConfirmButton, Nothing)
    End Sub

    Private Sub ProductsListForMaintenance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub ProductsListForMaintenance_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If WeCloseAfterComplete = True Then Close()

        If RunEditCode = False Then
            RunEditCode = True     'Run this code only the first time the form is shown

            ' Shows the form and pumps messages first, so the window paints before the long
            ' blocking load starts.
            Me.Show()
            Application.DoEvents()

            Try
                ProductsListTableConnection1 = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString2)

                ProductsListTableConnection1.Open()
                Dim Tblquery As String = String.Empty
                Dim CountValue1 As Byte = 0
                Dim TableNames As New List(Of Object)

                ' Each table name in the configured schema becomes one parameter. With three
                ' tables, the filter reads " AND (product.RefNo='01') AND
                ' ((codeforproduct.ActiveColumn = @ActiveColumn0) OR (… @ActiveColumn1) OR (…
                ' @ActiveColumn2) )". With no tables, Tblquery stays empty and only the till
                ' filter applies.
                CMD = New MySql.Data.MySqlClient.MySqlCommand("SHOW TABLES FROM " & AppConfig.SettingText17, ProductsListTableConnection1)
                Dim ReadTblname1 As MySql.Data.MySqlClient.MySqlDataReader = CMD.ExecuteReader
                If ReadTblname1.HasRows = True Then
                    Tblquery = String.Empty
                    While ReadTblname1.Read
                        If CountValue1 = 0 Then
                            CountValue1 = 1
                            ' The suffix comes from TableNames.Count before the Add below, so it
                            ' matches the loop index used when the parameters are bound to the
                            ' main query.
                            Tblquery = Tblquery + "(codeforproduct.ActiveColumn = @ActiveColumn" & TableNames.Count.ToString() & ")"
                        Else
                            Tblquery = Tblquery + " OR (codeforproduct.ActiveColumn = @ActiveColumn" & TableNames.Count.ToString() & ")"
                        End If
                        TableNames.Add(ReadTblname1.GetValue(0))
                    End While
                    Tblquery = " AND (" & Tblquery & " )"
                    Tblquery = " AND (product.RefNo='01')" & Tblquery
                End If
                ReadTblname1.Close()

                ' The reader is closed before its connection; a new connection object then
                ' replaces the old one for the refund queries.
                ProductsListTableConnection1.Close()
                ProductsListTableConnection1 = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString2)

                ProductsListTableConnection1.Open()
                ConnForStockAvailable = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.SettingText28)
                ConnForStockAvailable.Open()
                ConnForCheckingOpenedTillFood = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.SettingText28)
                ConnForCheckingOpenedTillFood.Open()
                ' Sets UTF8 on each of the three connections before any data is read through them.
                CMD = New MySql.Data.MySqlClient.MySqlCommand("SET NAMES 'UTF8'", ProductsListTableConnection1)
                CMD.ExecuteNonQuery()
                CMD = New MySql.Data.MySqlClient.MySqlCommand("SET NAMES 'UTF8'", ConnForStockAvailable)
                CMD.ExecuteNonQuery()
                CMD = New MySql.Data.MySqlClient.MySqlCommand("SET NAMES 'UTF8'", ConnForCheckingOpenedTillFood)
                CMD.ExecuteNonQuery()

                ' Blocks user input while the grid fills. Enabled returns to True only after the
                ' loop, so a failure leaves the form disabled until the catch block closes it.
                Me.Enabled = False
                Application.DoEvents()
                ' Tblquery sits just before ORDER BY. The space after @TillLoc keeps the clauses
                ' apart when Tblquery is empty.
                CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM product LEFT OUTER JOIN cat ON product.CatCode=cat.catcode   LEFT OUTER JOIN subcat ON product.CatCode=subcat.catcode AND product.SubCatCode=subcat.SubCatCode LEFT OUTER JOIN codeforproduct ON product.PCode_PK=codeforproduct.PCode_PK WHERE product.TillLoc=@TillLoc " & Tblquery & "ORDER BY product.Description ASC", ConnForStockAvailable)
                CMD.Parameters.AddWithValue("@TillLoc", AppContext.Current.GetCurrentUser().Till.Location)
                For TableIndex As Integer = 0 To TableNames.Count - 1
                    CMD.Parameters.AddWithValue("@ActiveColumn" & TableIndex.ToString(), TableNames(TableIndex))
                Next

                Dim ProductsListTableReader As MySql.Data.MySqlClient.MySqlDataReader = CMD.ExecuteReader()

                Dim PCode_PK As String
                Dim RowCount As Integer = 0
                ' For each product row, six further queries run on the other two connections while
                ' this reader stays open.
                While ProductsListTableReader.Read()
                    Dim RecReadRow = ProductsListTableReader
                    Dim Price1 As Double
                    Dim Price2 As Double
                    Dim ColTotQtySold As Double = 0
                    Dim ColTotSales As Double = 0
                    Dim ColTotQtySold2 As Double = 0
                    Dim ColTotRefunds As Double = 0
                    Dim ColTotRefunds2 As Double = 0
                    ' Stays at this midnight default when the product has no refund rows.
                    Dim LastSoldDate As Date = CDate("00:00:00")
                    ' Column2 is the product code used by every per-product query; it is shown in
                    ' the grid's second column, where FindProduct searches.
                    PCode_PK = CStr(RecReadRow.Item("Column2"))

                    'Quantity sold at this till since the till was opened
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT SUM(CartInvoice.Quantity) AS Column1 FROM CartInvoice WHERE (TillLoc=@TillLoc) AND ((Type != 'REFUND') AND (Type != 'ON-ACCOUNT') AND (Type != 'CHECKED')) AND (PCode_PK=@PCode_PK) AND (DateSold >= @DateSold)", ConnForCheckingOpenedTillFood)
                    AddProductParameters(CMD, PCode_PK)
                    ' Only the date part of the till's opening time is passed, so sales from
                    ' earlier on the opening day also match.
                    CMD.Parameters.AddWithValue("@DateSold", Format(AppContext.Current.GetCurrentUser().Till.OpenedDate, "yyyy/MM/dd"))
                    Dim ProductsListTableReader2 As MySql.Data.MySqlClient.MySqlDataReader = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read
                        Dim RecReadRow2 = ProductsListTableReader2
                        ' SUM returns one row holding NULL when nothing matches, so the total then
                        ' stays 0.
                        If IsDBNull(RecReadRow2.Item("Column1")) = False Then
                            ColTotQtySold = RecReadRow2.Item("Column1")
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    ' Same as the query above, except that lines with a non-empty VoidLineYes are
                    ' left out, giving ColTotSales.
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT SUM(CartInvoice.Quantity) AS Column1 FROM CartInvoice WHERE (TillLoc=@TillLoc) AND (VoidLineYes = '') AND ((Type != 'REFUND') AND (Type != 'ON-ACCOUNT') AND (Type != 'CHECKED')) AND (PCode_PK=@PCode_PK) AND (DateSold >= @DateSold)", ConnForCheckingOpenedTillFood)
                    AddProductParameters(CMD, PCode_PK)
                    CMD.Parameters.AddWithValue("@DateSold", Format(AppContext.Current.GetCurrentUser().Till.OpenedDate, "yyyy/MM/dd"))
                    ProductsListTableReader2 = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read()
                        Dim RecReadRow2 = ProductsListTableReader2
                        If IsDBNull(RecReadRow2.Item("Column1")) = False Then
                            ColTotSales = RecReadRow2.Item("Column1")
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    ' Uses the same filter as the first sum, so ColTotQtySold2 receives the same
                    ' total as ColTotQtySold.
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT SUM(CartInvoice.Quantity) AS Column1 FROM CartInvoice WHERE (TillLoc=@TillLoc) AND ((Type != 'REFUND') AND (Type != 'ON-ACCOUNT') AND (Type != 'CHECKED')) AND (PCode_PK=@PCode_PK) AND (DateSold >= @DateSold)", ConnForCheckingOpenedTillFood)
                    AddProductParameters(CMD, PCode_PK)
                    CMD.Parameters.AddWithValue("@DateSold", Format(AppContext.Current.GetCurrentUser().Till.OpenedDate, "yyyy/MM/dd"))
                    ProductsListTableReader2 = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read
                        Dim RecReadRow2 = ProductsListTableReader2
                        If IsDBNull(RecReadRow2.Item("Column1")) = False Then
                            ColTotQtySold2 = RecReadRow2.Item("Column1")
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    'Refunded quantity
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT SUM(CartRefundsPaidIn.SumQtySold) AS Column1 FROM CartRefundsPaidIn WHERE (TillLoc=@TillLoc) AND (TYPE='REFUND') AND (PCode_PK=@PCode_PK)", ProductsListTableConnection1)
                    AddProductParameters(CMD, PCode_PK)
                    ProductsListTableReader2 = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read()
                        Dim RecReadRow2 = ProductsListTableReader2
                        If IsDBNull(RecReadRow2.Item("Column1")) = False Then
                            ColTotRefunds = RecReadRow2.Item("Column1")
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    ' Same query as the one above, so ColTotRefunds2 gets the same value as
                    ' ColTotRefunds.
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT SUM(CartRefundsPaidIn.SumQtySold) AS Column1 FROM CartRefundsPaidIn WHERE (TillLoc=@TillLoc) AND (TYPE='REFUND') AND (PCode_PK=@PCode_PK)", ProductsListTableConnection1)
                    AddProductParameters(CMD, PCode_PK)
                    ProductsListTableReader2 = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read
                        Dim RecReadRow2 = ProductsListTableReader2
                        If IsDBNull(RecReadRow2.Item("Column1")) = False Then
                            ColTotRefunds2 = RecReadRow2.Item("Column1")
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    'Date of the last refund
                    CMD = New MySql.Data.MySqlClient.MySqlCommand("SELECT MAX(CartRefundsPaidIn.DateSold) AS DateSold FROM CartRefundsPaidIn WHERE (TillLoc=@TillLoc) AND (TYPE='REFUND') AND (PCode_PK=@PCode_PK)", ProductsListTableConnection1)
                    AddProductParameters(CMD, PCode_PK)
                    ProductsListTableReader2 = CMD.ExecuteReader()
                    While ProductsListTableReader2.Read
                        Dim RecReadRow2 = ProductsListTableReader2
                        If IsDBNull(RecReadRow2.Item("DateSold")) = False Then
                            ' The date goes through its text form into CDate, which parses it with
                            ' the current culture.
                            LastSoldDate = CDate(RecReadRow2.Item("DateSold").ToString())
                        End If
                        RecReadRow2 = Nothing
                    End While
                    ProductsListTableReader2.Close()

                    ' Only the exact text "YES" selects the Price1 and Price2 columns; any other
                    ' setting uses Price3 and Price4.
                    If AppConfig.SettingText31 = "YES" Then
                        Price1 = CDbl(RecReadRow.Item("Price1"))
                        Price2 = CDbl(RecReadRow.Item("Price2"))
                    Else
                        Price1 = CDbl(RecReadRow.Item("Price3"))
                        Price2 = CDbl(RecReadRow.Item("Price4"))
                    End If

                    ' RowCount runs one ahead of the insert index, so each row goes at the end and
                    ' column 0 shows 1, 2, 3 and so on.
                    RowCount = RowCount + 1
                    ' Values are placed by position, so this list must follow the designer's order
                    ' of twenty columns. The count columns start at 0, and Column7 starts at minus
                    ' the stock (stock 5 gives -5). The column named RefNo receives Price1
                    ' formatted to two decimals, and the close handler multiplies that by the
                    ' difference.
                    Me.ItemsGrid.Rows.Insert(RowCount - 1, RowCount, RecReadRow("Column2"), RecReadRow("Column3"), 0, 0, 0, RecReadRow("Stock") * -1, RecReadRow("Stock"), Price1, Price2, RecReadRow("SP1"), Format(Price1, "##0.00"), RecReadRow("TillLoc"), RecReadRow("RefNo"), ColTotQtySold, ColTotSales, ColTotQtySold2, ColTotRefunds, ColTotRefunds2, LastSoldDate)
                    RecReadRow = Nothing
                End While
                ' Readers and connections are closed here only on success; after a failure,
                ' FormClosed closes whatever is still open.
                Me.Enabled = True
                'Close
                ProductsListTableReader.Close()
                ProductsListTableConnection1.Close()
                ConnForStockAvailable.Close()
                ConnForCheckingOpenedTillFood.Close()
                ' Sets the buttons now that the grid's row count is known.
                UpdateButtonStates(True)

                ' Puts the cursor on column 3 of the first row, the first of the zero-initialised
                ' count cells.
                If ItemsGrid.RowCount > 0 Then ItemsGrid.CurrentCell = ItemsGrid(3, 0)
            Catch ex As Exception
                Try
                    ' The message text is the Message of the result that Capture returns, and the
                    ' box closes itself after 8000 milliseconds.
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "butler", "BORDERONBOTHSIDES_Load", 299, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Me.Close()
                Finally
                    ' Runs in Finally, so this diagnostics call still happens if showing the
                    ' message or closing the form throws.
                    jalroVo.AppErrorDiagnostics.Capture(ex, "butler", "BORDERONBOTHSIDES_Load", 302, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub

    Private Sub ClockTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClockTimer.Tick
        ' "Long Time" is the named format for the culture's long time pattern.
        ClockLabel.Text = Format(Now, "Long Time")
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        ' Sends F9 to the grid so the form's KeyDown handler runs FindProduct; DoEvents processes
        ' the key before the click returns.
        If NextButton.Enabled = True Then
            ItemsGrid.Focus()
            SendKeys.Send("{F9}")
            Application.DoEvents()
        End If
    End Sub

    Private Sub EnterButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnterButton.Click
        ItemsGrid.Focus()
        ' Sends Ctrl+Enter to the grid through the input queue; DoEvents processes it before the
        ' click returns.
        SendKeys.Send("^{ENTER}")
        Application.DoEvents()
    End Sub

    'Enables or disables the buttons depending on whether the grid has rows
    Public Sub UpdateButtonStates(ByVal AGetEditMode As Boolean)
        Try

            If ItemsGrid.RowCount = 0 Then
                FinishButton.Enabled = False
                NextButton.Enabled = False
                EnterButton.Enabled = False
            Else
                FinishButton.Enabled = True
                NextButton.Enabled = True
                EnterButton.Enabled = True
                If ItemsGrid.RowCount = 0 Then FinishButton.Enabled = False
            End If
            ItemsGrid.Focus()
        Catch ex As Exception
            Try
                ' Marks the form to close the next time Shown fires, since this method is also
                ' called from the load path.
                WeCloseAfterComplete = True
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "butler", "BORDERONBOTHSIDES_Load", 358, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "butler", "BORDERONBOTHSIDES_Load", 360, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        If ConfirmButton.Enabled = True Then
            If ItemsGrid.IsCurrentCellDirty = True Then
                ItemsGrid.Focus()
                'Move down so that the cell being edited gets committed
                SendKeys.Send("{Down}")
                ' DoEvents lets the Down key be processed, so the edited value is committed and
                ' CellEndEdit has updated Column7 before the totals are read.
                Application.DoEvents()
                ItemsGrid.Focus()
            End If

            ' Reset before the loop so that repeated confirms don't accumulate. The flags below
            ' are only ever set to True here, never cleared.
            AppContext.Current.GetCurrentUser().StockValueTotal = 0

            For I10 As Integer = 0 To ItemsGrid.RowCount - 1
                ' A non-zero difference in any row sets HasStockDifference. A positive FastPrice
                ' count sets both quantity flags, and a positive Z count sets HasPriceQty.
                If ItemsGrid.Item("Column7", I10).Value <> 0 Then
                    AppContext.Current.GetCurrentUser().HasStockDifference = True
                End If
                If ItemsGrid.Item("FastPrice", I10).Value > 0 Then
                    AppContext.Current.GetCurrentUser().HasFastPriceQty = True
                    AppContext.Current.GetCurrentUser().HasPriceQty = True
                End If
                If ItemsGrid.Item("Z", I10).Value > 0 Then
                    AppContext.Current.GetCurrentUser().HasPriceQty = True
                End If
                ' Each row's product is rounded to two decimals before it is added. A difference
                ' of -2 with a price of 5.00 adds -10.00.
                AppContext.Current.GetCurrentUser().StockValueTotal = AppContext.Current.GetCurrentUser().StockValueTotal + CDbl(Format((ItemsGrid.Item("Column7", I10).Value * ItemsGrid.Item("RefNo", I10).Value), _
                    "##0.00"))
            Next I10
            ' Hides rather than closes, so the grid and its counts survive and the caller can show
            ' the form again without a reload.
            Me.Hide()
        End If
    End Sub

    Private Sub ItemsGrid_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ItemsGrid.CellEndEdit
        With ItemsGrid
            If IsNumeric(.CurrentCell.Value) = False OrElse Math.Abs(CDbl(.CurrentCell.Value)) > Integer.MaxValue Then .CurrentCell.Value = "0"
            ' CInt rounds half to even ("2.5" gives 2, "3.5" gives 4). Non-numeric text and
            ' numbers beyond Integer range have already become 0 by this point.
            EditedCellValue = CInt(.CurrentCell.Value)
            'Negative values are not allowed
            If EditedCellValue < 0 Then EditedCellValue = 0
            'Assign Back to Cell
            .CurrentCell.Value = Format(EditedCellValue, "0")
            'The difference is the entered quantities minus the stock
            CurrentValueForProductCode = CInt(ItemsGrid.Item("Z", .CurrentCell.RowIndex).Value) + _
                CInt(ItemsGrid.Item("FastPrice", .CurrentCell.RowIndex).Value) + _
                CInt(ItemsGrid.Item("SP1", .CurrentCell.RowIndex).Value)
            ' Example: Stock 5 with SP1 3, FastPrice 1 and Z 0 gives 4 - 5 = -1, and the row turns
            ' red; entering 4 in SP1 gives 0 and the row turns green.
            ItemsGrid.Item("Column7", .CurrentCell.RowIndex).Value = _
                (CurrentValueForProductCode - CInt(ItemsGrid.Item("Stock", .CurrentCell.RowIndex).Value))
            'Green when there is no difference, red otherwise
            If ItemsGrid.Item("Column7", .CurrentCell.RowIndex).Value = 0 Then

                .Rows(.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
            Else
                .Rows(.CurrentCell.RowIndex).DefaultCellStyle.BackColor = Color.IndianRed
            End If
        End With

        ' Refreshes the button states after each edit.
        UpdateButtonStates(False)
    End Sub

    Private Sub ItemsGrid_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ItemsGrid.Scroll
    End Sub

    Private Sub FindProduct()
        ' Returns at once if a search is already running, for example when reentered through a
        ' DoEvents call.
        If RunBarCodeCode = True Then Exit Sub
        RunBarCodeCode = True
        Dim I As Integer = 0
        For I = 0 To ItemsGrid.RowCount - 1
            ' Compares each row's product code with the trimmed search text. The first matching
            ' row wins, and SearchBox keeps its text when nothing matches.
            If ItemsGrid.Item("Column2", I).Value = SearchBox.Text.Trim Then
                ' Moves to column 1 of the matching row, the product code cell.
                ItemsGrid.CurrentCell = ItemsGrid(1, I)
                SearchBox.Text = String.Empty        'Clear Scan Gun Text
                ItemsGrid.Focus()  'Set focus bk to the datagrid
                RunBarCodeCode = False
                Exit Sub
            End If
        Next
        RunBarCodeCode = False
    End Sub

    Private Sub ItemsGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles ItemsGrid.CellBeginEdit
        ' Only the three count columns record a previous value; edits in other columns leave
        ' LastValueForProductCode unchanged.
        If ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name <> "SP1" And ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name <> "FastPrice" And ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name <> "Z" Then
            Exit Sub
        End If

        'Here assign active cell value to local varibale
        If ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name = "SP1" Then
            LastValueForProductCode = ItemsGrid.Item("SP1", ItemsGrid.CurrentCell.RowIndex).Value
        End If

        If ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name = "FastPrice" Then
            LastValueForProductCode = ItemsGrid.Item("FastPrice", ItemsGrid.CurrentCell.RowIndex).Value
        End If
        If ItemsGrid.Columns(ItemsGrid.CurrentCell.ColumnIndex).Name = "Z" Then
            LastValueForProductCode = ItemsGrid.Item("Z", ItemsGrid.CurrentCell.RowIndex).Value
        End If
    End Sub

    Private Sub AddProductParameters(ByVal Command As MySql.Data.MySqlClient.MySqlCommand, ByVal ProductCode As String)
        ' Every per-product query needs both parameters. Each command is newly created before this
        ' call, so the names are never added twice.
        Command.Parameters.AddWithValue("@TillLoc", AppContext.Current.GetCurrentUser().Till.Location)
        Command.Parameters.AddWithValue("@PCode_PK", ProductCode)
    End Sub
End Class
