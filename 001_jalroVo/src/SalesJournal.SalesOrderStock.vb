' Writes a sale's line items, stock movements and header row to MySQL from a DataGridView, as
' three Boolean steps of SalesJournal that return True on success and False after showing a timed
' message. ApplyGridChanges inserts or deletes the salesproducts rows for the sale keyed by
' _saleNumber, Grade and TerminalId. While inserting, it adds per-row amounts into ItemsTotal,
' _serviceCharge and TaxTotal and then sets _itemCount. SaveHeader builds the saletransaction row
' from those totals, so it has to run after ApplyGridChanges for the same grid. IssueOrderStock
' reads the inserted salesproducts lines back by line number, records issued and balance
' quantities on them, and lowers StockQty in products and, for beverages, in packageproducts.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Customer group written into the header row: as the 18th positional value on insert and as
    ''' CustomerCategory in the Sales-mode update.
    ''' </summary>
    Public CustomerGroup As String

    ''' <summary>
    ''' Issues stock for each qualifying grid row and returns True only after the whole grid is
    ''' processed. A missing salesproducts line, or an update that affects zero rows, stops at that
    ''' row with False, and updates already executed for earlier rows remain. Rows whose product
    ''' code sorts from "000" to "099", equals "ProductType" or "Service", or whose line number is
    ''' zero change no stock.
    ''' </summary>
    Private Function IssueOrderStock(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView) As Boolean
        Dim rowIndex As Integer
        Dim productCode As String
        Dim quantity As Double
        Dim reader As MySqlDataReader
        Dim issuedQty, remainingQty As Double
        Dim packageCode, packageFlag As String
        Dim lineNo As Single
        Dim stockStatus As String
        Try
            ' A separate connection is opened for the AvailableQty read, while the writes go to
            ' _connection and _secondaryConnection; each exit path below closes this connection,
            ' including the exception handler.
            _lookupConnection = New MySqlConnection(AppConfig.ConnectionString)
            _lookupConnection.Open()
            quantity = 0
            productCode = String.Empty
            packageFlag = String.Empty
            packageCode = String.Empty
            lineNo = 0
            issuedQty = 0
            remainingQty = 0
            stockStatus = "Available"
            _command.Transaction = transaction

            ' Rows are handled in grid order; an empty grid skips the loop entirely and the method
            ' returns True.
            For rowIndex = 0 To grid.RowCount - 1
                ' Per-row values are reset at the top of each pass, so a non-beverage row never
                ' reuses the previous row's package code and an earlier "Out of Stock" status does
                ' not carry over.
                quantity = 0
                packageFlag = String.Empty
                packageCode = String.Empty
                lineNo = 0
                issuedQty = 0
                remainingQty = 0
                stockStatus = "Available"
                ' Cells are read by column name; a ProductCode, Quantity or LineNo value that
                ' cannot convert raises an exception, which ends the method with False through the
                ' handler.
                productCode = CStr(grid.Item("ProductCode", rowIndex).Value)
                quantity = CDbl(grid.Item("Quantity", rowIndex).Value)
                ' Rounds the quantity to three decimals through a formatted string, for example
                ' 2.34567 becomes 2.346 before it is compared with the available quantity.
                quantity = CDbl(Format(quantity, "0.000"))
                ' The line number serves both to skip unnumbered rows and as the LineNo key for
                ' the salesproducts lookup and update.
                lineNo = CSng(grid.Item("LineNo", rowIndex).Value)
                If grid.Item("ProductType", rowIndex).Value = "Beverage" Then
                    packageFlag = "YES"
                    ' The package key is the product code with the size and add-on codes appended,
                    ' e.g. "B12" with "L" and "X" gives "B12LX", and is used only by the
                    ' packageproducts update further down.
                    packageCode = CStr(productCode + grid.Item("SizeCode", rowIndex).Value + grid.Item("AddOnCode", rowIndex).Value)
                End If

                ' And binds tighter than Or, so this reads as (code >= "000" And code <= "099") Or
                ' the other tests. The range is a string comparison, so "012" is skipped while
                ' "150" is processed. A row that passes goes through the lookup and two or three
                ' updates below.
                If Not (productCode >= "000" And productCode <= "099" Or productCode = "ProductType" Or productCode = "Service" Or lineNo = 0) Then
                    ' Looks up the available quantity of this line of the current sale, using the
                    ' same four-part key (sale number, Grade, TerminalId, line number) as the
                    ' salesproducts update that follows.
                    _command = New MySqlCommand("SELECT AvailableQty FROM salesproducts WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails AND LineNo=@LineNo", _lookupConnection)
                    _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                    _command.Parameters.AddWithValue("@RegisterNo", Grade)
                    _command.Parameters.AddWithValue("@TransDetails", TerminalId)
                    _command.Parameters.AddWithValue("@LineNo", lineNo)
                    reader = _command.ExecuteReader()
                    ' A line with no salesproducts row ends the whole issue with False; rows
                    ' before it have already had their stock lowered.
                    If Not reader.HasRows Then
                        TimedMessageBox.ShowTimedMessageBox("No stock record found for line " + lineNo.ToString + ".", "Stock Check (" + Grade + ")", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)
                        reader.Close()
                        _lookupConnection.Close()
                        Exit Function
                    End If
                    ' If the key matches several rows, each pass recomputes issued and remaining
                    ' from the full requested quantity, so the last row read decides them, while
                    ' an "Out of Stock" status set by any row stays.
                    Do While reader.Read()
                        With reader
                            ' Issued quantity is the smaller of requested and available.
                            ' Requesting 5 with 3 available issues 3, leaves 0 and marks the line
                            ' "Out of Stock". Requesting 2 with 3 available issues 2, leaves 1 and
                            ' keeps "Available".
                            issuedQty = quantity
                            If .Item("AvailableQty") < issuedQty Then
                                issuedQty = CDbl(.Item("AvailableQty"))
                            End If
                            remainingQty = CDbl(.Item("AvailableQty") - issuedQty)
                            ' Because the issued amount never exceeds the available amount, the
                            ' balance is at least zero; it reaches zero when the request uses up
                            ' or exceeds the stock, and that case marks the line out of stock.
                            If remainingQty <= 0 Then
                                remainingQty = 0
                                stockStatus = "Out of Stock"
                            End If
                        End With
                    Loop
                    reader.Close()

                    ' Stores the status, balance and issued quantity on the same salesproducts
                    ' line that was just read.
                    _command = New MySqlCommand("UPDATE salesproducts SET StockStatus=@Status, BalanceQty=@Balance, IssuedQty=@Issued WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails AND LineNo=@LineNo", _connection)
                    _command.Parameters.AddWithValue("@Status", stockStatus)
                    _command.Parameters.AddWithValue("@Balance", remainingQty)
                    _command.Parameters.AddWithValue("@Issued", issuedQty)
                    _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                    _command.Parameters.AddWithValue("@RegisterNo", Grade)
                    _command.Parameters.AddWithValue("@TransDetails", TerminalId)
                    _command.Parameters.AddWithValue("@LineNo", lineNo)
                    ' ExecuteNonQuery returns the affected-row count, and comparing it with
                    ' Nothing tests for zero, so an update that matches no row is treated as a
                    ' failure and returns False.
                    If _command.ExecuteNonQuery = Nothing Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Update salesproducts", "Out of Stock Information", "modVB | iomodule | dgz", "iomodule", 9990).Message, "Out of Stock Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        _lookupConnection.Close()
                        Exit Function
                    End If

                    ' Lowers the site's stock by the issued amount rather than the requested one,
                    ' so a partly available line deducts only what was on hand: requesting 5 with
                    ' 3 available lowers StockQty by 3.
                    _command = New MySqlCommand("UPDATE products SET StockQty=StockQty-@Issued WHERE SiteCode=@SiteCode AND ProductCode=@ProductCode", _secondaryConnection)
                    _command.Parameters.AddWithValue("@Issued", issuedQty)
                    _command.Parameters.AddWithValue("@SiteCode", SiteCode)
                    _command.Parameters.AddWithValue("@ProductCode", productCode)
                    If _command.ExecuteNonQuery = Nothing Then
                        ' The diagnostic and the message title both name the product code and
                        ' product name of the grid row whose stock update matched nothing.
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Update products", CStr("Stock Update Information: " + grid.Item("ProductCode", rowIndex).Value + " - " + grid.Item("ProductName", rowIndex).Value), "modVB | iomodule | dgz", "iomodule", 10001).Message, CStr("Stock Update Information: " + grid.Item("ProductCode", rowIndex).Value + " - " + grid.Item("ProductName", rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        _lookupConnection.Close()
                        Exit Function
                    End If

                    ' Beverage rows also lower the stock of their size and add-on combination in
                    ' packageproducts, keyed by the package code built above.
                    If packageFlag = "YES" Then
                        _command = New MySqlCommand("UPDATE packageproducts SET StockQty=StockQty-@Issued WHERE SiteCode=@SiteCode AND ProductCode=@ProductCode AND PackageCode=@PackageCode", _secondaryConnection)
                        _command.Parameters.AddWithValue("@Issued", issuedQty)
                        _command.Parameters.AddWithValue("@SiteCode", SiteCode)
                        _command.Parameters.AddWithValue("@ProductCode", productCode)
                        _command.Parameters.AddWithValue("@PackageCode", packageCode)
                        If _command.ExecuteNonQuery = Nothing Then
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Update packageproducts", CStr("Stock Update Information: " + grid.Item("ProductCode", rowIndex).Value + " - " + grid.Item("ProductName", rowIndex).Value), "modVB | iomodule | dgz", "iomodule", 10013).Message, CStr("Stock Update Information: " + grid.Item("ProductCode", rowIndex).Value + " - " + grid.Item("ProductName", rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            _lookupConnection.Close()
                            Exit Function
                        End If
                    End If
                End If
            Next

            ' Reached only after every row was either skipped or fully processed.
            _lookupConnection.Close()
            IssueOrderStock = True

        Catch ex As Exception
            ' Any exception returns False; the lookup connection is closed first so it is not left
            ' open.
            If _lookupConnection IsNot Nothing Then _lookupConnection.Close()
            ' Capture supplies the message text here and is called again in Finally with a
            ' different code, so the failure is recorded even if showing the message throws.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgz", "iomodule", 10033, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgz", "iomodule", 10035, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Replaces or removes the salesproducts lines of the current sale according to mode and
    ''' accumulates the line totals that SaveHeader later writes. It returns True on success,
    ''' including for modes that match no Case below, which change nothing. On failure it returns
    ''' False, and an exception also sets _hasError.
    ''' </summary>
    Private Function ApplyGridChanges(ByVal transaction As MySqlTransaction, ByVal mode As OrderMode, ByVal grid As DataGridView) As Boolean
        Try

            ' In Sales mode the sale's existing lines are deleted before the grid is inserted
            ' again, so a re-save keeps only the grid's rows; this delete's row count is not
            ' checked, so a sale with no earlier lines is not an error.
            If mode = OrderMode.Sales Then
                _command = New MySqlCommand("DELETE FROM salesproducts WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails", _connection) 'Records of previous menu should be removed.
                _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                _command.Parameters.AddWithValue("@RegisterNo", Grade)
                _command.Parameters.AddWithValue("@TransDetails", TerminalId)
                _command.ExecuteNonQuery()
            End If


            _command.Transaction = transaction

            ' SalesDeposits and Sales both insert one salesproducts row per grid row, while
            ' SalesRemovals deletes all lines of the sale.
            Select Case mode
                Case OrderMode.SalesDeposits, OrderMode.Sales


                    Dim i As Integer
                    For i = 0 To grid.RowCount - 1
                        Dim beverageFlag As String
                        Dim priceRatio As Double
                        ' The beverage flag is stored as "YES" or an empty string in the 26th
                        ' value.
                        If grid.Item("ProductType", i).Value = "Beverage" Then
                            beverageFlag = "YES"
                        Else
                            beverageFlag = String.Empty
                        End If

                        ' The price ratio stored as the 37th value is the package total price
                        ' itself for foreign products, and otherwise the total as a percentage of
                        ' the purchased price rounded to two decimals, e.g. a total of 45 with a
                        ' purchased price of 60 gives 75.00.
                        If grid.Item("SalesType", i).Value = "Foreign Product" Then
                            priceRatio = CDbl(grid.Item("PackageTotalPrice", i).Value)
                        ElseIf grid.Item("PackagePurchasedPrice", i).Value = 0 Then
                            ' A zero purchased price gives a ratio of 0 instead of a division by
                            ' zero.
                            priceRatio = 0
                        Else
                            'Calculation to determind Local Product Values from Package Items which is purchased at Comm and Ramadhan price.
                            priceRatio = CDbl(Format(grid.Item("PackageTotalPrice", i).Value / grid.Item("PackagePurchasedPrice", i).Value * 100, "0.00"))
                        End If

                        ' Values are positional with no column list, so the 40 parameters must
                        ' stay in the table's column order; adding or moving a column in
                        ' salesproducts means changing this list to match.
                        _command = New MySqlCommand("INSERT INTO salesproducts VALUES(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17,@p18,@p19,@p20,@p21,@p22,@p23,@p24,@p25,@p26,@p27,@p28,@p29,@p30,@p31,@p32,@p33,@p34,@p35,@p36,@p37,@p38,@p39,@p40)", _connection)
                        _command.Parameters.AddWithValue("@p1", _saleNumber)
                        _command.Parameters.AddWithValue("@p2", AccountCode)
                        _command.Parameters.AddWithValue("@p3", TerminalId)
                        ' Business date and the current time are sent as formatted MySQL date and
                        ' datetime strings rather than as date values.
                        _command.Parameters.AddWithValue("@p4", Format(BusinessDate, "yyyy-MM-dd"))
                        _command.Parameters.AddWithValue("@p5", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        _command.Parameters.AddWithValue("@p6", AppConfig.SettingText17)
                        _command.Parameters.AddWithValue("@p7", Format(Now, "yyyy-MM-dd"))
                        _command.Parameters.AddWithValue("@p8", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                        _command.Parameters.AddWithValue("@p9", grid.Item("ProductCode", i).Value)
                        _command.Parameters.AddWithValue("@p10", grid.Item("ProductName", i).Value)
                        _command.Parameters.AddWithValue("@p11", grid.Item("SubCategory", i).Value)
                        ' Most numeric cells are sent as their ToString text, while ProductCode,
                        ' ProductName, Availability, SalesPromo, ProductID, SalesType and
                        ' PromoCode are passed as the cell objects themselves.
                        _command.Parameters.AddWithValue("@p12", grid.Item("UnitPrice", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p13", grid.Item("Quantity", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p14", grid.Item("NetPrice", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p15", grid.Item("PromoAmount", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p16", grid.Item("PackagePurchasedPrice", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p17", grid.Item("PromoPercentage", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p18", grid.Item("PackagePrice", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p19", grid.Item("TotalPrice", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p20", grid.Item("StockQty", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p21", DiscountMode)
                        _command.Parameters.AddWithValue("@p22", grid.Item("Availability", i).Value)
                        _command.Parameters.AddWithValue("@p23", grid.Item("SuppliedQty", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p24", grid.Item("PrepTime", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p25", grid.Item("SalesPromo", i).Value)
                        _command.Parameters.AddWithValue("@p26", beverageFlag)
                        _command.Parameters.AddWithValue("@p27", grid.Item("SizeCode", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p28", grid.Item("AddOnCode", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p29", grid.Item("Barcode", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p30", grid.Item("Remarks", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p31", grid.Item("KitchenNote", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p32", grid.Item("Category", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p33", grid.Item("SubType", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p34", _notes)
                        _command.Parameters.AddWithValue("@p35", grid.Item("ProductID", i).Value)
                        _command.Parameters.AddWithValue("@p36", grid.Item("SalesType", i).Value)
                        _command.Parameters.AddWithValue("@p37", priceRatio)
                        _command.Parameters.AddWithValue("@p38", grid.Item("PromoCode", i).Value)
                        _command.Parameters.AddWithValue("@p39", grid.Item("DiscountAmount", i).Value.ToString)
                        _command.Parameters.AddWithValue("@p40", grid.Item("ServiceCharge", i).Value.ToString)

                        ' Totals are added onto whatever ItemsTotal, _serviceCharge and TaxTotal
                        ' already hold, because this method never resets them. Each product is
                        ' rounded to two decimals before adding, e.g. NetPrice 2.50 times Quantity
                        ' 3 adds 7.50. They are added before the insert runs, so a failing insert
                        ' leaves that row counted.
                        ItemsTotal += CDbl(Format(grid.Item("NetPrice", i).Value * grid.Item("Quantity", i).Value, "0.00"))
                        ' _serviceCharge accumulates PromoAmount times Quantity per row, rounded
                        ' the same way.
                        _serviceCharge += CDbl(Format(grid.Item("PromoAmount", i).Value * grid.Item("Quantity", i).Value, "0.00"))
                        ' TaxTotal accumulates TotalPrice times Quantity per row, rounded the same
                        ' way.
                        TaxTotal += CDbl(Format(grid.Item("TotalPrice", i).Value * grid.Item("Quantity", i).Value, "0.00"))

                        ' Zero rows inserted ends the method with False after earlier rows were
                        ' already inserted and before _itemCount is updated.
                        If _command.ExecuteNonQuery = Nothing Then
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Insert Into salesproducts", "Out of Stock Information", "modVB | iomodule | dgx", "iomodule", 10081).Message, "Out of Stock Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If


                    Next
                ' Deletes every line of the sale; a sale with no lines affects zero rows, which is
                ' reported and returns False.
                Case OrderMode.SalesRemovals
                    _command = New MySqlCommand("DELETE FROM salesproducts WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails", _connection)
                    _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                    _command.Parameters.AddWithValue("@RegisterNo", Grade)
                    _command.Parameters.AddWithValue("@TransDetails", TerminalId)
                    If _command.ExecuteNonQuery = Nothing Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Insert Into salesproducts", "Sales Removal Information", "modVB | iomodule | dgx", "iomodule", 10094).Message, "Sales Removal Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Exit Function
                    End If

            End Select

            ' Early exits skip both this assignment and the item count below, so a failed call
            ' leaves _itemCount at its previous value.
            ApplyGridChanges = True

            ' Counts every grid row, including rows that IssueOrderStock skips for stock purposes.
            _itemCount = grid.RowCount

        Catch ex As Exception
            ' An exception sets _hasError and returns False; Capture is called once for the
            ' message text and again in Finally.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgx", "iomodule", 10107, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgx", "iomodule", 10110, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes, updates or deletes the sale's header row according to mode and returns True when the
    ''' command affects at least one row. It reads ItemsTotal, _serviceCharge, TaxTotal and
    ''' _itemCount as ApplyGridChanges left them, so it belongs after that call on the same grid.
    ''' </summary>
    Private Function SaveHeader(ByVal transaction As MySqlTransaction, ByVal mode As OrderMode) As Boolean
        Try

            ' Balance is the sale amount less the discount and the items total, rounded to two
            ' decimals: 100 − 5 − 80.254 gives 14.746, stored as 14.75.
            Dim balance As Double = _amount - _discountAmount - ItemsTotal

            balance = CDbl(Format(balance, "0.00"))

            _command.Transaction = transaction

            Select Case mode

                ' Deposit and reconciled-presale modes insert a new header with 38 positional
                ' values, so their order must follow the saletransaction columns.
                Case OrderMode.SalesDeposits, OrderMode.PresalesReconciled

                    _command = New MySqlCommand("INSERT INTO saletransaction VALUES(@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17,@p18,@p19,@p20,@p21,@p22,@p23,@p24,@p25,@p26,@p27,@p28,@p29,@p30,@p31,@p32,@p33,@p34,@p35,@p36,@p37,@p38)", _connection)
                    _command.Parameters.AddWithValue("@p1", _saleNumber)
                    _command.Parameters.AddWithValue("@p2", AccountCode)
                    _command.Parameters.AddWithValue("@p3", TerminalId)
                    _command.Parameters.AddWithValue("@p4", Format(BusinessDate, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@p5", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@p6", Format(ApprovedOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@p7", Format(ExpiresOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@p8", Format(ReceivedOn, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@p9", AppConfig.SettingText17)
                    _command.Parameters.AddWithValue("@p10", Format(Now, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@p11", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@p12", AppConfig.SettingNumber01.ToString)
                    _command.Parameters.AddWithValue("@p13", DiscountMode)
                    _command.Parameters.AddWithValue("@p14", KeyValue)
                    _command.Parameters.AddWithValue("@p15", [Operator])
                    _command.Parameters.AddWithValue("@p16", Header)
                    _command.Parameters.AddWithValue("@p17", Footer)
                    _command.Parameters.AddWithValue("@p18", CustomerGroup)
                    _command.Parameters.AddWithValue("@p19", Comment)
                    _command.Parameters.AddWithValue("@p20", Attachment)
                    _command.Parameters.AddWithValue("@p21", Location2)
                    _command.Parameters.AddWithValue("@p22", Folder)
                    _command.Parameters.AddWithValue("@p23", Department)
                    _command.Parameters.AddWithValue("@p24", _barcode)
                    _command.Parameters.AddWithValue("@p25", _itemCount.ToString)
                    _command.Parameters.AddWithValue("@p26", _amount)
                    _command.Parameters.AddWithValue("@p27", ItemsTotal)
                    _command.Parameters.AddWithValue("@p28", _serviceCharge)
                    _command.Parameters.AddWithValue("@p29", balance)
                    _command.Parameters.AddWithValue("@p30", TaxTotal)
                    _command.Parameters.AddWithValue("@p31", _discountAmount)
                    _command.Parameters.AddWithValue("@p32", AppConfig.SettingText53)
                    _command.Parameters.AddWithValue("@p33", Approver)
                    _command.Parameters.AddWithValue("@p34", Operator2)
                    _command.Parameters.AddWithValue("@p35", Creator)
                    _command.Parameters.AddWithValue("@p36", _remarkOne)
                    _command.Parameters.AddWithValue("@p37", _remarkTwo)
                    _command.Parameters.AddWithValue("@p38", _notes)

                ' Sales mode updates the existing header found by sale number, Grade and
                ' TerminalId instead of inserting one, so it needs that header to be present
                ' already; otherwise zero rows are affected and the check below returns False.
                Case OrderMode.Sales
                    'Alteration of Incomplete Transaction
                    _command = New MySqlCommand("UPDATE saletransaction SET DeliveryTransNo=@TransNo, StaffID=@StaffID, CreatedDate=@CreatedDate, ModifiedAt=@ModifiedAt, DineInPaymentDate=@PaymentDate, Shift1CashedInDate=@Shift1, Shift2CashedInDate=@Shift2, SyncUser=@SyncUser, SyncStTime=@SyncSt, SyncFnTime=@SyncFn, TerminalNo=@TerminalNo, DineInDetail1=@Detail1, DineInDetail2=@Detail2, DineInDetail3=@Detail3, OrderType=@OrderType, CustomerCategory=@CustomerCategory, DeliveryType=@DeliveryType, DeliveryRef=@DeliveryRef, MonthType=@MonthType, VoucherNo=@VoucherNo, SSTApplied=@SSTApplied, SSTPercentage=@SSTPercentage, NoOfTransactions=@NoOfTransactions, TotalNetAmount=@TotalNetAmount, TotalGSTAmount=@TotalGSTAmount, TotalAmount=@TotalAmount, BalanceAmount=@BalanceAmount, GrandTotal=@GrandTotal, ChangeAmount=@ChangeAmount, ShiftCode=@ShiftCode, TransUpdated=@TransUpdated, GSTPercentage=@GSTPercentage, GSTApplied=@GSTApplied, CustName=@CustName, CustAddress=@CustAddress, CustContNo=@CustContNo WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails", _connection)
                    _command.Parameters.AddWithValue("@TransNo", AccountCode)
                    _command.Parameters.AddWithValue("@StaffID", Provenance)
                    _command.Parameters.AddWithValue("@CreatedDate", Format(BusinessDate, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@ModifiedAt", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@PaymentDate", Format(ApprovedOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@Shift1", Format(ExpiresOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@Shift2", Format(ReceivedOn, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@SyncUser", AppConfig.SettingText17)
                    _command.Parameters.AddWithValue("@SyncSt", Format(Now, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@SyncFn", Format(Now, "yyyy-MM-dd HH:mm:ss"))
                    _command.Parameters.AddWithValue("@TerminalNo", AppConfig.SettingNumber01.ToString)
                    _command.Parameters.AddWithValue("@Detail1", KeyValue)
                    _command.Parameters.AddWithValue("@Detail2", [Operator])
                    _command.Parameters.AddWithValue("@Detail3", Header)
                    _command.Parameters.AddWithValue("@OrderType", Footer)
                    _command.Parameters.AddWithValue("@CustomerCategory", CustomerGroup)
                    _command.Parameters.AddWithValue("@DeliveryType", Comment)
                    _command.Parameters.AddWithValue("@DeliveryRef", Attachment)
                    _command.Parameters.AddWithValue("@MonthType", Location2)
                    _command.Parameters.AddWithValue("@VoucherNo", Folder)
                    _command.Parameters.AddWithValue("@SSTApplied", Department)
                    _command.Parameters.AddWithValue("@SSTPercentage", _barcode)
                    _command.Parameters.AddWithValue("@NoOfTransactions", _itemCount.ToString)
                    _command.Parameters.AddWithValue("@TotalNetAmount", _amount)
                    _command.Parameters.AddWithValue("@TotalGSTAmount", ItemsTotal)
                    _command.Parameters.AddWithValue("@TotalAmount", _serviceCharge)
                    _command.Parameters.AddWithValue("@BalanceAmount", balance)
                    _command.Parameters.AddWithValue("@GrandTotal", TaxTotal)
                    _command.Parameters.AddWithValue("@ChangeAmount", _discountAmount)
                    _command.Parameters.AddWithValue("@ShiftCode", AppConfig.SettingText53)
                    _command.Parameters.AddWithValue("@TransUpdated", Approver)
                    _command.Parameters.AddWithValue("@GSTPercentage", Operator2)
                    _command.Parameters.AddWithValue("@GSTApplied", Creator)
                    _command.Parameters.AddWithValue("@CustName", _remarkOne)
                    _command.Parameters.AddWithValue("@CustAddress", _remarkTwo)
                    _command.Parameters.AddWithValue("@CustContNo", _notes)
                    _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                    _command.Parameters.AddWithValue("@RegisterNo", Grade)
                    _command.Parameters.AddWithValue("@TransDetails", TerminalId)

                ' Removal deletes the header using the same three-part key that identifies the
                ' sale's lines.
                Case OrderMode.SalesRemovals
                    _command = New MySqlCommand("DELETE FROM saletransaction WHERE DeliveryDocNo=@DocNo AND CashRegisterNo=@RegisterNo AND TransDetails=@TransDetails", _connection)
                    _command.Parameters.AddWithValue("@DocNo", _saleNumber)
                    _command.Parameters.AddWithValue("@RegisterNo", Grade)
                    _command.Parameters.AddWithValue("@TransDetails", TerminalId)

            End Select


            ' One execution serves whichever command the Select prepared; zero affected rows, such
            ' as a missing header in Sales or SalesRemovals mode, shows the message and returns
            ' False.
            If _command.ExecuteNonQuery = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Insert Into saletransaction", "Improper Sales Transaction", "modVB | iomodule | dgy", "iomodule", 10143).Message, "Improper Sales Transaction", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Exit Function
            End If


            Return True

        Catch ex As Exception
            ' An exception sets _hasError and returns False; Capture runs once for the message
            ' text and again in Finally, so the failure is recorded even if the message cannot be
            ' shown.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgy", "iomodule", 10152, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "modVB | iomodule | dgy", "iomodule", 10155, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

End Class
