' Writes the side effects of a sales journal posting to MySQL. For each DataGridView row it writes
' a stock adjustment batch line and a stock movement line. It also upserts per-item balances with
' optional detail rows, copies one document's sale item rows from one connection to another, and
' records a terminal log entry. Every statement is built by string concatenation: text goes
' through EscapeSqlValue, and numbers are formatted with the invariant culture so decimals always
' use a dot. Each method reuses the shared _command field, replacing it for every statement. A
' failure shows an 8-second timed message box and leaves the Boolean result at its default False,
' and the catch blocks of most methods also set _hasError. Both grid methods read the same column
' names and choose the quantity column from SourceType.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports System.Net.NetworkInformation

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Convert.ToString turns numbers, dates and DBNull values from readers or grid cells into text
    ''' first, so any cell or column value can be passed directly. The escaped result adds no
    ''' quotes, so every caller wraps it in single quotes itself.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As Object) As String
        Return MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' For each grid row whose part code passes the exclusion test and has a nonzero quantity,
    ''' inserts one genxtrabatches row with costing type "Average Cost". A failed insert shows a
    ''' message naming the item and moves on to the next row, so the function still returns True
    ''' unless an exception is thrown.
    ''' </summary>
    Private Function SaveGridEntries(ByVal tran As MySqlTransaction, ByVal dgv As DataGridView, ByVal SourceType As String) As Boolean
        Dim i As Integer
        Dim ItmAdjstQty As Double
        Dim AdjstdPartCode As String
        Dim ItmAdjstCstPrice As Double
        Dim GLTypeOfCostng, GLXseCde As String

        Try

            _command.Transaction = tran
            For i = 0 To dgv.RowCount - 1
                ' These are reset on every row, so a skipped row or a SourceType matching neither
                ' quantity column leaves the quantity at zero and writes nothing.
                GLTypeOfCostng = String.Empty
                GLXseCde = String.Empty
                ItmAdjstQty = 0
                ItmAdjstCstPrice = 0
                AdjstdPartCode = dgv.Item("GLXsePrtCde", i).Value
                ' And binds tighter than Or, so this reads as (code between "F" and "G960"
                ' inclusive) Or code = "Discount", using VB string comparison. For example, "F100"
                ' and "G5" are skipped, while "A12", "H1" and "G97" (because "7" sorts after "6")
                ' are written.
                If Not (AdjstdPartCode >= "F" And AdjstdPartCode <= "G960" Or AdjstdPartCode = "Discount") Then
                    ItmAdjstCstPrice = dgv.Item("GLXseCost", i).Value
                    GLTypeOfCostng = "Average Cost"
                    GLXseCde = ""
                    ' Goods_Receive quantities are negated: a grid value of 5 is stored as -5.
                    If SourceType = "Goods_Receive" Then
                        ItmAdjstQty = CDbl(dgv.Item("Goods_Receive", i).Value * -1)
                    End If

                    ' Adjustments_IN_RS quantities keep their sign. Any other SourceType leaves
                    ' the quantity at 0, so no row is written.
                    If SourceType = "Adjustments_IN_RS" Then
                        ItmAdjstQty = CDbl(dgv.Item("Adjustments_IN_RS", i).Value)
                    End If

                    If ItmAdjstQty <> 0 Then
                        ' The cost takes the quantity's sign, so a quantity of -5 with a grid cost
                        ' of 12.5 is stored as -5 and -12.5.
                        If ItmAdjstQty < 0 Then
                            ItmAdjstCstPrice = ItmAdjstCstPrice * -1
                        End If
                        '-----insert Xtra batch transaction
                        _command = New MySqlCommand("INSERT INTO genxtrabatches (GLXtraSrce, GLXseDocNme, GLXseAccCde, GLXseTyp, GLXsePrtCde, GLXseDte, GLXseQty, GLXseCost, GLXseCde, GLXseUser, GLXseDteAt, GLXseTme, GLXteUpdte) " &
                                                "VALUES('" & EscapeSqlValue(SiteCode) & "','" & EscapeSqlValue(_notes) & "','" & EscapeSqlValue(AccountCode) & "','" & GLTypeOfCostng & "','" & EscapeSqlValue(AdjstdPartCode) & "','" & Format(BusinessDate, "yyyy-MM-dd") & "'," & ItmAdjstQty.ToString(CultureInfo.InvariantCulture) & "," & ItmAdjstCstPrice.ToString(CultureInfo.InvariantCulture) & ",'" & GLXseCde & "','" & EscapeSqlValue(AppConfig.SettingText17) & "','" & Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "','" & EscapeSqlValue(AppConfig.SettingText53) & "')", _secondaryConnection)
                        ' ExecuteNonQuery returns the number of affected rows, so 0 means the
                        ' batch line was not stored.
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while saving ratail item adjustment details. please try again.", "Item " + dgv.Item("GLXsePrtCde", i).Value + " - " + dgv.Item("ItemDesc", i).Value, "Insert GENXTRABATCH Query", AppErrorCatalog.ModuleName, 14737).Message,
                                       "Item " + dgv.Item("GLXsePrtCde", i).Value + " - " + dgv.Item("ItemDesc", i).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                        End If
                    End If
                End If
            Next

            SaveGridEntries = True

        Catch ex As Exception
            ' An exception stops the whole loop: a message is shown, _hasError is set and the
            ' result stays False. Lines inserted before the exception are not undone here.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Insert GENXTRABATCH Query", AppErrorCatalog.ModuleName, 14751, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Number " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                ' Running Capture in Finally logs the exception even if showing the message box
                ' throws.
                AppErrorDiagnostics.Capture(ex, "Insert GENXTRABATCH Query", AppErrorCatalog.ModuleName, 14754, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Writes one genstockmovements line per grid row with a nonzero quantity, with PostingType
    ''' "Qty_Adjust". It also keeps two running values: _itemCount2 counts the lines written and
    ''' _lastWeight sums their rounded total costs. Both fields are zeroed at the start, so they
    ''' describe only this call. Unlike SaveGridEntries, there is no part-code exclusion here.
    ''' </summary>
    Private Function SaveGridWithTotals(ByVal tran As MySqlTransaction, ByVal dgv As DataGridView, ByVal SourceType As String) As Boolean
        ' Integer defaults to 0, so written lines are numbered 1, 2, 3… and rows that are skipped
        ' take no number.
        Dim lineNumber As Integer
        _itemCount2 = 0
        _lastWeight = 0
        Dim i As Integer
        Dim itemQty, itemTotalCost As Double
        Dim moveDirection As String
        Dim costingType As String
        Dim postingType As String = "Qty_Adjust"
        costingType = "Average Cost"
        itemTotalCost = 0
        itemQty = 0
        moveDirection = String.Empty

        Try
            _command.Transaction = tran
            For i = 0 To dgv.RowCount - 1
                ' As in SaveGridEntries, Goods_Receive quantities are negated and
                ' Adjustments_IN_RS quantities are taken as they are.
                If SourceType = "Goods_Receive" Then
                    itemQty = CDbl(dgv.Item("Goods_Receive", i).Value * -1)
                End If

                If SourceType = "Adjustments_IN_RS" Then
                    itemQty = CDbl(dgv.Item("Adjustments_IN_RS", i).Value)
                End If

                If itemQty <> 0 Then
                    ' The sign sets Direction: a negative quantity is "Out" and a positive one is
                    ' "In". Zero never reaches here.
                    If itemQty < 0 Then
                        moveDirection = "Out"
                    Else
                        moveDirection = "In"
                    End If
                    ' The total cost is quantity times the grid's GLXseCost, e.g. 2 × 1.2345 =
                    ' 2.469.
                    itemTotalCost = itemQty * dgv.Item("GLXseCost", i).Value
                    ' Formatting to a two-decimal string and assigning it back to the Double
                    ' rounds the total to cents, so 2.469 becomes 2.47. The rounded value is the
                    ' one added to _lastWeight and stored as TotalCost.
                    itemTotalCost = Format(itemTotalCost, "#####0.00")
                    _itemCount2 += 1
                    _lastWeight = _lastWeight + itemTotalCost
                    lineNumber += 1

                    '-----record stock movement line
                    _command = New MySqlCommand("INSERT INTO genstockmovements (SiteCode, AccountCode, CostingType, PostingType, Notes, MoveDate, PartCode, PartDesc, PartGroup, LineNum, MoveQty, UnitCost, AvgCost, TotalCost, Direction, UpdateStamp) " &
                                            "VALUES('" & EscapeSqlValue(SiteCode) & "','" & EscapeSqlValue(AccountCode) & "','" & costingType & "','" & postingType & "','" & EscapeSqlValue(_notes) & "','" & Format(BusinessDate, "yyyy-MM-dd") & "','" & EscapeSqlValue(dgv.Item("GLXsePrtCde", i).Value) & "','" & EscapeSqlValue(dgv.Item("ItemDesc", i).Value) & "','" & EscapeSqlValue(dgv.Item("ItemGroup", i).Value) & "'," & lineNumber.ToString() & "," & itemQty.ToString(CultureInfo.InvariantCulture) & "," & Convert.ToString(dgv.Item("GLXseCost", i).Value, CultureInfo.InvariantCulture) & "," & Convert.ToString(dgv.Item("GLXseAvgCost", i).Value, CultureInfo.InvariantCulture) & "," & itemTotalCost.ToString(CultureInfo.InvariantCulture) & ",'" & moveDirection & "','" & EscapeSqlValue(AppConfig.SettingText53) & "')", _secondaryConnection)
                    ' On a zero-row insert the function returns False at once. Lines already
                    ' written stay in place, and the counters include the failed line.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while saving stock movement details. please try again.", "No row was modified.", "Insert Stock Movement Query Error", AppErrorCatalog.ModuleName, 14793).Message,
                                           "No row was modified.", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                        Exit Function
                    End If
                End If
            Next

            ' True is reached only when every nonzero row was inserted.
            SaveGridWithTotals = True

        Catch ex As Exception
            ' An exception shows a message, sets _hasError, and leaves the result False with the
            ' counters as they were at the failing row.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Insert Stock Movement Query Error", AppErrorCatalog.ModuleName, 14808, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Number " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "Insert Stock Movement Query Error", AppErrorCatalog.ModuleName, 14811, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Sets the balance Amount for a term code (AppConfig.SettingText01), account and part in
    ''' genitembalances by updating the existing row or inserting a new one. The stored Amount is
    ''' replaced by the given amount, not added to it. When detailFlag is set, the same upsert runs
    ''' on genitembalancedetails. Part codes in the excluded range or equal to "Discount" return
    ''' True without touching the database. Unlike the other methods, the catch block here does not
    ''' set _hasError.
    ''' </summary>
    Private Function UpsertRecordValue(ByVal accountNo As String, ByVal amount As Double, ByVal partCode As String, ByVal partDesc As String, ByVal detailFlag As String, ByVal detailType As String, ByVal detailRef As String, ByRef acc As MySqlConnection) As Boolean
        Dim detailKey As String = String.Empty

        Try
            If Not (partCode >= "F" And partCode <= "G960" Or partCode = "Discount") Then
                _command = New MySqlCommand("SELECT * FROM genitembalances WHERE TermCode='" & EscapeSqlValue(AppConfig.SettingText01) & "' AND AccountNo='" & EscapeSqlValue(accountNo) & "' AND PartCode='" & EscapeSqlValue(partCode) & "'", acc)
                ' The reader is used only to test whether a row exists. It must be closed before
                ' the next command runs, because a MySQL connection allows only one open reader at
                ' a time.
                Dim dr As MySqlDataReader = _command.ExecuteReader
                If dr.HasRows Then
                    dr.Close()
                    ' The lookup and the update use the same three-column WHERE, so every row
                    ' matching that key gets the new Amount.
                    _command = New MySqlCommand("UPDATE genitembalances SET Amount=" & amount.ToString(CultureInfo.InvariantCulture) & " WHERE TermCode='" & EscapeSqlValue(AppConfig.SettingText01) & "' AND AccountNo='" & EscapeSqlValue(accountNo) & "' AND PartCode='" & EscapeSqlValue(partCode) & "'", acc)
                Else
                    dr.Close()
                    _command = New MySqlCommand("INSERT INTO genitembalances (TermCode, AccountNo, PartCode, Amount) VALUES('" & EscapeSqlValue(AppConfig.SettingText01) & "','" & EscapeSqlValue(accountNo) & "','" & EscapeSqlValue(partCode) & "'," & amount.ToString(CultureInfo.InvariantCulture) & ")", acc)
                End If
                dr.Close()
                ' If the balance row is not written, the function returns False before the detail
                ' step runs.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while saving journal details. please try again.", "Item " & partCode & " - " & partDesc, "Query Error", AppErrorCatalog.ModuleName, 14850).Message,
                                      "Item " & partCode & " - " & partDesc, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                    Exit Function
                End If

                ' Only "" and "None" turn the detail step off. The flag's value is used for
                ' nothing else.
                If Not (detailFlag = String.Empty Or detailFlag = "None") Then
                    ' The key is a plain concatenation with no separator, e.g. part "A1", type
                    ' "LOT", ref "7" gives "A1LOT7".
                    detailKey = partCode & detailType & detailRef
                    ' This lookup repeats the balance lookup with DetailKey added, so each key
                    ' gets its own detail row under the same term, account and part.
                    _command = New MySqlCommand("SELECT * FROM genitembalancedetails WHERE TermCode='" & EscapeSqlValue(AppConfig.SettingText01) & "' AND AccountNo='" & EscapeSqlValue(accountNo) & "' AND PartCode='" & EscapeSqlValue(partCode) & "' AND DetailKey='" & EscapeSqlValue(detailKey) & "'", acc)
                    dr = _command.ExecuteReader
                    If dr.HasRows Then
                        dr.Close()
                        _command = New MySqlCommand("UPDATE genitembalancedetails SET Amount=" & amount.ToString(CultureInfo.InvariantCulture) & " WHERE TermCode='" & EscapeSqlValue(AppConfig.SettingText01) & "' AND AccountNo='" & EscapeSqlValue(accountNo) & "' AND PartCode='" & EscapeSqlValue(partCode) & "' AND DetailKey='" & EscapeSqlValue(detailKey) & "'", acc)
                    Else
                        dr.Close()
                        ' DetailType and DetailRef are stored on insert only. An update changes
                        ' just the Amount.
                        _command = New MySqlCommand("INSERT INTO genitembalancedetails (TermCode, AccountNo, PartCode, DetailKey, DetailType, DetailRef, Amount) VALUES('" & EscapeSqlValue(AppConfig.SettingText01) & "','" & EscapeSqlValue(accountNo) & "','" & EscapeSqlValue(partCode) & "','" & EscapeSqlValue(detailKey) & "','" & EscapeSqlValue(detailType) & "','" & EscapeSqlValue(detailRef) & "'," & amount.ToString(CultureInfo.InvariantCulture) & ")", acc)
                    End If
                    dr.Close()
                    ' A failure here returns False after the balance row has already been written.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while saving journal detail lines. please try again.", "Item " & partCode & " - " & partDesc, "Query Error", AppErrorCatalog.ModuleName, 14880).Message,
                                          "Item " & partCode & " - " & partDesc, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                        Exit Function
                    End If
                End If
            End If

            ' Reached for excluded part codes too, so True means "nothing left to do" as well as
            ' "written".
            UpsertRecordValue = True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Query Error", AppErrorCatalog.ModuleName, 14894, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Runtime Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Query Error", AppErrorCatalog.ModuleName, 14896, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Reads every possalesitems row for the given site code and document number on sourceConn and
    ''' inserts a copy of each into possalesitems on targetConn. The source reader stays open while
    ''' each insert runs, so targetConn has to be a different connection from sourceConn. Most
    ''' columns are copied as read. SiteCode comes from the parameter; CopyDate, CopyTime and
    ''' CopyUser are filled with the current date, time and AppConfig.SettingText17; UpdateStamp
    ''' gets the current time as an OLE Automation day count.
    ''' </summary>
    Public Function CopyTableRows(ByVal sourceCode As String, ByVal docNumber As String, ByVal sourceConn As MySqlConnection, ByVal targetConn As MySqlConnection) As Boolean
        Dim row, reader As MySqlDataReader

        Try
            _command = New MySqlCommand("SELECT * FROM possalesitems WHERE SiteCode='" & EscapeSqlValue(sourceCode) & "' AND DocNumber='" & EscapeSqlValue(docNumber) & "'", sourceConn)
            reader = _command.ExecuteReader
            ' A document with no rows skips the loop and still returns True, having copied
            ' nothing.
            If reader.HasRows Then
                Do While reader.Read
                    ' row is the same reader object, not a snapshot, so row("X") reads column X of
                    ' the record Read has just moved to.
                    row = reader
                    _command = New MySqlCommand("INSERT INTO possalesitems (SiteCode, DocNumber, ItemDesc, ItemGroup, ItemCode, Qty, UnitPrice, DiscAmount, TaxAmount, LineTotal, CostPrice, CostTotal, Margin, VatRate, VatAmount, " &
                                                "UnitOfMeasure, Category, Department, KitchenPrinter, ModifierCode, ModifierDesc, SalesPerson, TableNumber, OrderType, CustomerCode, CustomerName, PaymentType, CardType, ReferenceNo, ShiftCode, TerminalCode, OrderStatus, PaxCount, " &
                                                "OrderDate, OrderTime, ServedBy, VoidReason, VoidedBy, PromoCode, PromoDesc, PriceLevel, LineStatus, PromoDiscount, ServiceCharge, TipAmount, Remarks, PointsEarned, PointsRedeemed, " &
                                                "LoyaltyCard, CourseCode, SeatNumber, ComboCode, CopyDate, CopyTime, CopyUser, ComboQty, ComboPrice, DepositAmount, TenderAmount, ChangeAmount, RoundingAmount, " &
                                                "CashierCode, SupervisorCode, InvoiceNumber, ReceiptNumber, ZReportNumber, SyncStatus, LineNumber, ParentLineRef, SplitRef, Vendor, StallCode, StallName, KitchenStatus, KitchenNote, PrepStart, PrepEnd, DeliveredAt, BatchNumber, SerialNumber, " &
                                                "Weight, TaxCode, TaxGroup, TaxRate2, TaxAmount2, FiscalCode, FiscalCounter, FiscalSignature, ExportStatus, ExportRef, UpdateStamp) " &
                                                "VALUES('" & EscapeSqlValue(sourceCode) & "','" & EscapeSqlValue(row("DocNumber")) & "','" & EscapeSqlValue(row("ItemDesc")) & "','" & EscapeSqlValue(row("ItemGroup")) & "','" & EscapeSqlValue(row("ItemCode")) & "'," &
                                                Convert.ToString(row("Qty"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("UnitPrice"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("DiscAmount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("TaxAmount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("LineTotal"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("CostPrice"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("CostTotal"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("Margin"), CultureInfo.InvariantCulture) & ", " &
                                                Convert.ToString(row("VatRate"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("VatAmount"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("UnitOfMeasure")) & "','" & EscapeSqlValue(row("Category")) & "','" & EscapeSqlValue(row("Department")) & "','" & EscapeSqlValue(row("KitchenPrinter")) & "','" & EscapeSqlValue(row("ModifierCode")) & "','" & EscapeSqlValue(row("ModifierDesc")) & "','" &
                                                EscapeSqlValue(row("SalesPerson")) & "','" & EscapeSqlValue(row("TableNumber")) & "','" & EscapeSqlValue(row("OrderType")) & "','" & EscapeSqlValue(row("CustomerCode")) & "','" & EscapeSqlValue(row("CustomerName")) & "','" & EscapeSqlValue(row("PaymentType")) & "','" &
                                                EscapeSqlValue(row("CardType")) & "','" & EscapeSqlValue(row("ReferenceNo")) & "','" & EscapeSqlValue(row("ShiftCode")) & "','" & EscapeSqlValue(row("TerminalCode")) & "','" & EscapeSqlValue(row("OrderStatus")) & "'," &
                                                Convert.ToString(row("PaxCount"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("OrderDate")) & "','" & EscapeSqlValue(row("OrderTime")) & "','" & EscapeSqlValue(row("ServedBy")) & "','" & EscapeSqlValue(row("VoidReason")) & "','" & EscapeSqlValue(row("VoidedBy")) & "','" & EscapeSqlValue(row("PromoCode")) & "','" &
                                                EscapeSqlValue(row("PromoDesc")) & "','" & EscapeSqlValue(row("PriceLevel")) & "','" & EscapeSqlValue(row("LineStatus")) & "'," &
                                                Convert.ToString(row("PromoDiscount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("ServiceCharge"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("TipAmount"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("Remarks")) & "'," &
                                                Convert.ToString(row("PointsEarned"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("PointsRedeemed"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("LoyaltyCard")) & "','" & EscapeSqlValue(row("CourseCode")) & "','" & EscapeSqlValue(row("SeatNumber")) & "','" & EscapeSqlValue(row("ComboCode")) & "','" &
                                                Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "','" & EscapeSqlValue(AppConfig.SettingText17) & "'," &
                                                Convert.ToString(row("ComboQty"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("ComboPrice"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("DepositAmount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("TenderAmount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("ChangeAmount"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("RoundingAmount"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("CashierCode")) & "','" & EscapeSqlValue(row("SupervisorCode")) & "','" & EscapeSqlValue(row("InvoiceNumber")) & "','" & EscapeSqlValue(row("ReceiptNumber")) & "','" & EscapeSqlValue(row("ZReportNumber")) & "','" & EscapeSqlValue(row("SyncStatus")) & "'," &
                                                Convert.ToString(row("LineNumber"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("ParentLineRef")) & "','" & EscapeSqlValue(row("SplitRef")) & "','" & EscapeSqlValue(row("Vendor")) & "','" & EscapeSqlValue(row("StallCode")) & "','" & EscapeSqlValue(row("StallName")) & "','" & EscapeSqlValue(row("KitchenStatus")) & "','" &
                                                EscapeSqlValue(row("KitchenNote")) & "','" & EscapeSqlValue(row("PrepStart")) & "','" & EscapeSqlValue(row("PrepEnd")) & "','" & EscapeSqlValue(row("DeliveredAt")) & "','" & EscapeSqlValue(row("BatchNumber")) & "','" & EscapeSqlValue(row("SerialNumber")) & "'," &
                                                Convert.ToString(row("Weight"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("TaxCode")) & "','" & EscapeSqlValue(row("TaxGroup")) & "'," &
                                                Convert.ToString(row("TaxRate2"), CultureInfo.InvariantCulture) & "," & Convert.ToString(row("TaxAmount2"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("FiscalCode")) & "'," &
                                                Convert.ToString(row("FiscalCounter"), CultureInfo.InvariantCulture) & ",'" &
                                                EscapeSqlValue(row("FiscalSignature")) & "','" & EscapeSqlValue(row("ExportStatus")) & "','" & EscapeSqlValue(row("ExportRef")) & "','" &
                                                Now.ToOADate().ToString(CultureInfo.InvariantCulture) & "')", targetConn)
                    ' On a zero-row insert the reader is closed and the function returns False.
                    ' Records already copied to targetConn stay there.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while copying sale records. please try again.", "Record " + row("DocNumber"), "Copy Sale Records Query Error", AppErrorCatalog.ModuleName, 14926).Message,
                                          "Record " + row("DocNumber"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                        reader.Close()
                        Exit Function
                    End If
                    ' This only clears the alias. The next Read moves the reader itself.
                    row = Nothing
                Loop
            End If
            ' The reader is closed on both the empty and the completed path before True is set.
            reader.Close()

            CopyTableRows = True

        Catch ex As Exception
            ' An exception, such as a missing column name in row(...), shows a message, sets
            ' _hasError and returns False. The reader is not closed on this path.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Copy Sale Records Query Error", AppErrorCatalog.ModuleName, 14944, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Number " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "Copy Sale Records Query Error", AppErrorCatalog.ModuleName, 14947, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Inserts one genterminallog row from the given values, adding the current date and time,
    ''' AppConfig.SettingText17 as LogUser, and the hardware address of this machine's first active
    ''' wired or Wi-Fi adapter.
    ''' </summary>
    Public Function InsertTerminalLog(ByVal terminalCode As String, ByVal cashierCode As String, ByVal shiftCode As String, ByVal documentNumber As String, ByVal documentType As String, ByVal customerCode As String,
                                      ByVal paymentType As String, ByVal cardType As String, ByVal currencyCode As String, ByVal reference As String, ByVal remarks As String,
                                      ByVal grossAmount As Double, ByVal discountAmount As Double, ByVal taxAmount As Double, ByVal netAmount As Double,
                                      ByVal tenderType1 As String, ByVal tenderAmount1 As Double, ByVal changeAmount1 As Double, ByVal balance1 As Double,
                                      ByVal tenderType2 As String, ByVal tenderAmount2 As Double, ByVal changeAmount2 As Double, ByVal balance2 As Double,
                                      ByVal status As String, ByVal approvalCode As String, ByVal logNotes As String, ByVal conn As MySqlConnection) As Boolean
        Dim nic As NetworkInterface
        Dim macAddress As String = String.Empty

        ' Adapters are checked in the order the system lists them, and the first one that is Up
        ' and either Ethernet or Wireless80211 wins. If none qualifies, macAddress stays empty.
        ' This scan sits outside the Try, so an exception here reaches the caller instead of the
        ' message box.
        For Each nic In NetworkInterface.GetAllNetworkInterfaces()
            If nic.OperationalStatus = OperationalStatus.Up AndAlso (nic.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or nic.NetworkInterfaceType = NetworkInterfaceType.Wireless80211) Then
                ' PhysicalAddress.ToString gives the address as hex digits without separators,
                ' which is why it is placed in the SQL without EscapeSqlValue.
                macAddress = nic.GetPhysicalAddress().ToString().Trim()
                Exit For
            End If
        Next

        Try
            _command = New MySqlCommand("INSERT INTO genterminallog (TerminalCode, CashierCode, ShiftCode, DocNumber, DocType, CustomerCode, LogDate, LogTime, LogUser, PaymentType, CardType, CurrencyCode, Reference, Remarks, " &
                                        "GrossAmount, DiscountAmount, TaxAmount, NetAmount, TenderType1, TenderAmount1, ChangeAmount1, Balance1, TenderType2, TenderAmount2, ChangeAmount2, Balance2, Status, ApprovalCode, Notes, MacAddress) " &
                                        "VALUES('" & EscapeSqlValue(terminalCode) & "','" & EscapeSqlValue(cashierCode) & "','" & EscapeSqlValue(shiftCode) & "','" & EscapeSqlValue(documentNumber) & "','" & EscapeSqlValue(documentType) & "','" & EscapeSqlValue(customerCode) & "','" &
                                        Format(Now, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "','" & EscapeSqlValue(AppConfig.SettingText17) & "','" &
                                        EscapeSqlValue(paymentType) & "','" & EscapeSqlValue(cardType) & "','" & EscapeSqlValue(currencyCode) & "','" & EscapeSqlValue(reference) & "','" & EscapeSqlValue(remarks) & "'," &
                                        grossAmount.ToString(CultureInfo.InvariantCulture) & "," & discountAmount.ToString(CultureInfo.InvariantCulture) & "," & taxAmount.ToString(CultureInfo.InvariantCulture) & "," & netAmount.ToString(CultureInfo.InvariantCulture) & ",'" &
                                        EscapeSqlValue(tenderType1) & "'," &
                                        tenderAmount1.ToString(CultureInfo.InvariantCulture) & "," & changeAmount1.ToString(CultureInfo.InvariantCulture) & "," & balance1.ToString(CultureInfo.InvariantCulture) & ",'" &
                                        EscapeSqlValue(tenderType2) & "'," &
                                        tenderAmount2.ToString(CultureInfo.InvariantCulture) & "," & changeAmount2.ToString(CultureInfo.InvariantCulture) & "," & balance2.ToString(CultureInfo.InvariantCulture) & ",'" &
                                        EscapeSqlValue(status) & "','" & EscapeSqlValue(approvalCode) & "','" & EscapeSqlValue(logNotes) & "','" & macAddress & "')", conn)
            ' A zero-row insert shows a message and returns False without setting _hasError. Only
            ' the exception path below sets it.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("An error occured while saving terminal log details. please try again.", "No row was modified.", "Insert Terminal Log Query Error", AppErrorCatalog.ModuleName, 14982).Message,
                                  "No row was modified.", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Exit Function
            End If

            ' True means exactly one log statement ran and reported at least one affected row.
            InsertTerminalLog = True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Insert Terminal Log Query Error", AppErrorCatalog.ModuleName, 14991, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Number " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "Insert Terminal Log Query Error", AppErrorCatalog.ModuleName, 14994, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

End Class
