' Keeps a point-of-sale item grid (ResultsGrid) in step with a customer-facing display form and
' with the sale's running totals. Changing the selection moves the display's current cell and
' swaps the product picture on both forms, and row-state changes rebuild the display's item list.
' LoadItemTable and LoadCodeList fill the Headers and Session.Ranks arrays from MySQL queries over
' the shared Connection. CheckDuplicate and TryAddItem search the grid the same way; TryAddItem
' then merges the pending line into the matched row, updates the totals and resets every
' pending-line field. Errors are shown in an 8-second message, captured by AppErrorDiagnostics and
' close the form.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesForm2
    Inherits Form

#Region "Global Stuff"
    ''' <summary>
    ''' Holds the matched row's old value of the column that TryAddItem overwrites with Amount, so
    ''' AmountPaid can be moved by the difference only.
    ''' </summary>
    Public PreviousAmount As Decimal
#End Region
#Region "Grill Stuff"
    ''' <summary>
    ''' Skipped on an empty grid, where CurrentCell would be Nothing and the lookups below would
    ''' fail.
    ''' </summary>
    Private Sub OnSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ResultsGrid.SelectionChanged
        If ResultsGrid.RowCount <> 0 Then
            Try
                Dim customerDisplay As CustomerDisplayForm = AppContext.Current.CustomerDisplay
                ' Grid and display rows line up by index because the display is rebuilt one row
                ' per grid row, in order, so the grid's row Y selects the matching display row.
                If customerDisplay.ItemsGrid.RowCount <> 0 Then
                    customerDisplay.ItemsGrid.CurrentCell = customerDisplay.ItemsGrid(1, ResultsGrid.CurrentCellAddress.Y)
                End If
                customerDisplay = Nothing
                ' The picture is reloaded only when the row's path differs from the cached
                ' ImagePath, so moving between cells of the same row does not fetch the image
                ' again.
                If ResultsGrid(CallerInspector.GetString(-599071724), ResultsGrid.CurrentCell.RowIndex).Value <> ImagePath Then
                    ImagePath = ResultsGrid(CallerInspector.GetString(-599071724), ResultsGrid.CurrentCell.RowIndex).Value
                    LogoPictureBox.ImageLocation = ImagePath
                    AppContext.Current.CustomerDisplay.ItemPictureBox.ImageLocation = ImagePath
                End If
            Catch ex As Exception
                ' The Finally capture runs even if showing the message or closing the form throws,
                ' so the error is always recorded at least once.
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599065836), CallerInspector.GetString(-599070168), 2899, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Me.Close()
                Finally
                    AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599065836), CallerInspector.GetString(-599070168), 2902, String.Empty, String.Empty, String.Empty, -1, False)
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns True both when the query yields rows and when it yields none; result is never
    ''' assigned, so the final Return gives False only after the Catch has run.
    ''' </summary>
    Private Function LoadItemTable() As Boolean
        Dim result As Boolean
        Dim oQueryDB As New MySqlCommand
        Dim oQueryReader As MySqlDataReader
        Dim i As Single
        Dim oData As MySqlDataReader = Nothing
        Try
            oQueryDB = New MySqlCommand(CallerInspector.GetString(-599065611) & Session.DocumentType & CallerInspector.GetString(-599065683), Connection)
            oData = oQueryDB.ExecuteReader
            If oData.HasRows = False Then
                oData.Close()
                Return True
            End If
            Do While oData.Read
                oQueryReader = oData
                ' The limit is tested after Read, so at most 50 rows (indexes 0 to 49) are stored
                ' and any further rows are left unread.
                If i = 50 Then Exit Do
                Headers(i, 0) = CStr(oQueryReader(CallerInspector.GetString(-599117388)))
                Headers(i, 1) = CStr(oQueryReader(CallerInspector.GetString(-599117346)))
                Headers(i, 2) = CStr(oQueryReader(CallerInspector.GetString(-599117369)))
                ' Column 3 gets one marker only when the row's field is empty and the terminal is
                ' in the matching DescriptionMode; every other row gets the other marker.
                If oQueryReader(CallerInspector.GetString(-599123057)) = String.Empty And AppContext.Current.Terminal.DescriptionMode = CallerInspector.GetString(-599103835) Then
                    Headers(i, 3) = CallerInspector.GetString(-599066007)
                Else
                    Headers(i, 3) = CallerInspector.GetString(-599123224)
                End If
                i = i + 1
                oQueryReader = Nothing
            Loop
            oData.Close()
            Return True
        Catch ex As Exception
            ' The reader is closed before any message is shown, so the shared Connection is not
            ' left holding an open reader.
            If oData IsNot Nothing AndAlso Not oData.IsClosed Then oData.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599066011), CallerInspector.GetString(-599070168), 2956, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599066011), CallerInspector.GetString(-599070168), 2959, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Same read loop as LoadItemTable, but only column 0 of Session.Ranks is filled, and
    ''' Session.Location records whether any rows came back: one marker for none, another after
    ''' loading.
    ''' </summary>
    Private Function LoadCodeList() As Boolean
        Dim result As Boolean
        Dim oQueryDB As New MySqlCommand
        Dim oQueryReader As MySqlDataReader
        Dim i As Single
        Dim oData As MySqlDataReader = Nothing
        Try
            oQueryDB = New MySqlCommand(CallerInspector.GetString(-599066039) & AppConfig.SettingText17 & CallerInspector.GetString(-599066095), Connection)
            oData = oQueryDB.ExecuteReader
            If oData.HasRows = False Then
                oData.Close()
                Session.Location = CallerInspector.GetString(-599103835)
                Return True
            End If
            Do While oData.Read
                oQueryReader = oData
                ' Stops at 49, so at most 49 codes (indexes 0 to 48) are kept, one fewer than the
                ' Headers limit.
                If i = 49 Then Exit Do
                Session.Ranks(i, 0) = CStr(oQueryReader(CallerInspector.GetString(-599121795)))
                i = i + 1
                oQueryReader = Nothing
            Loop
            oData.Close()
            Session.Location = CallerInspector.GetString(-599109261)
            Return True
        Catch ex As Exception
            If oData IsNot Nothing AndAlso Not oData.IsClosed Then oData.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599066105), CallerInspector.GetString(-599070168), 3012, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599066105), CallerInspector.GetString(-599070168), 3015, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return result
    End Function
    ''' <summary>
    ''' Returns True only when a matching row is found and merged; the empty branches above return
    ''' False without touching the grid when Category falls in the range, Filter or Reason holds the
    ''' marker, or IsComplete is set.
    ''' </summary>
    Public Function TryAddItem(ByVal itemCode As String, ByVal itemKey As String) As Boolean
        Dim result As Boolean
        Dim rowIndex As Integer
        Dim found As Boolean
        Dim lineTotal As Double
        If Category >= CallerInspector.GetString(-599107189) And Category <= CallerInspector.GetString(-599107194) Then
        ElseIf Filter = CallerInspector.GetString(-599109261) Then
        ElseIf Reason = CallerInspector.GetString(-599109261) Then
        ElseIf IsComplete = True Then
        Else
            ' With IsPriced, three columns are joined and compared to itemKey without regard to
            ' case, so "A1" + "RED" + "L" matches "a1redl"; otherwise only the code column must
            ' equal itemCode exactly. Exit For leaves rowIndex on the first match.
            For rowIndex = 0 To ResultsGrid.RowCount - 1
                If IsPriced = True Then
                    If UCase(ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value + ResultsGrid(CallerInspector.GetString(-599071337), rowIndex).Value + ResultsGrid(CallerInspector.GetString(-599071357), rowIndex).Value) <> UCase(itemKey) Then Continue For
                    found = True
                    Exit For
                Else
                    If ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value = itemCode Then
                        found = True
                        Exit For
                    End If
                End If
            Next
            If found = True Then
                ' The Direction marker flips DiscountRate's sign, so the row is reduced rather
                ' than increased; the rate is reset to 1 at the end, and is flipped back before
                ' the early credit-limit return.
                If Direction = CallerInspector.GetString(-599109261) Then DiscountRate *= -1
                Cost = ResultsGrid(CallerInspector.GetString(-599107267), rowIndex).Value
                BasePrice = ResultsGrid(CallerInspector.GetString(-599071098), rowIndex).Value
                Discount2 = AmountPaid
                RemovedAmount = ResultsGrid(CallerInspector.GetString(-599107040), rowIndex).Value
                Balance = ResultsGrid(CallerInspector.GetString(-599106666), rowIndex).Value
                PreviousAmount = ResultsGrid(CallerInspector.GetString(-599071423), rowIndex).Value

                TaxRate = DiscountRate
                Discount = Cost
                ' Net line value is the signed rate times the unit difference: TaxRate 2, Cost 10,
                ' BasePrice 1 gives Discount 18, which is then rounded through the format string.
                Discount = TaxRate * (Cost - BasePrice)
                Discount = CStr(Format(Discount, CallerInspector.GetString(-599106999)))
                ' In the first mode the share is taken out of a total that already includes it
                ' (lineTotal 118, Distance 18 gives 118 / 118 * 18 = 18); in the second it is
                ' added on top (100 * 18 / 100 = 18); any other mode gives 0. Both totals use the
                ' row's new count, TaxRate + Balance.
                If Session.DiscountMode = CallerInspector.GetString(-599116748) Then
                    lineTotal = CDbl(Format((Cost - BasePrice) * (TaxRate + Balance), CallerInspector.GetString(-599106999)))
                    Amount = (lineTotal / (100 + Distance)) * Distance
                ElseIf Session.DiscountMode = CallerInspector.GetString(-599114902) Then
                    lineTotal = CDbl(Format((Cost - BasePrice) * (TaxRate + Balance), CallerInspector.GetString(-599106999)))
                    Amount = lineTotal * (Distance / 100)
                Else
                    Amount = 0
                End If
                Amount = CStr(Format(Amount, CallerInspector.GetString(-599106999)))

                ' For Sale orders on account, lineTotal becomes the running BaseAmount plus this
                ' line's net, plus Amount in the add-on mode. Otherwise it keeps the row total
                ' from above, or 0 when neither mode applied. The sum with Session.Charge is then
                ' checked against Session.Interest.
                If AppContext.Current.Terminal.CurrentState = TransactionKind.Account Then
                    If Mode2 = OrderMode.Sale Then
                        lineTotal = CDec(BaseAmount) + Discount
                    End If
                    If Session.DiscountMode = CallerInspector.GetString(-599114902) Then
                        If Mode2 = OrderMode.Sale Then
                            lineTotal += CDec(Amount)
                        End If
                    End If
                    If Session.Charge + lineTotal > Session.Interest Then
                        ' Both plan values raise the warning, but only the first stops the add and
                        ' returns False; the second warns and lets the merge continue.
                        If Session.Plan = CallerInspector.GetString(-599070339) Or Session.Plan = CallerInspector.GetString(-599067351) Then
                            TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599067359), CallerInspector.GetString(-599067391), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                            If Session.Plan = CallerInspector.GetString(-599070339) Then
                                If Direction = CallerInspector.GetString(-599109261) Then DiscountRate *= -1
                                Return result
                            End If
                        End If
                    End If
                End If

                If Session.DiscountMode = CallerInspector.GetString(-599114902) Then
                    BaseAmount = CDec(BaseAmount) + Discount
                Else
                    BaseAmount = CDec(BaseAmount) + Discount
                End If
                ' The row's column is replaced with Amount rather than added to, so AmountPaid
                ' moves by the difference: a previous 18 and a new 27 raise it by 9.
                AmountPaid = CDec(AmountPaid + Amount - PreviousAmount)

                ' Only positive additions are counted, and the column test reads the matched
                ' row.
                If TaxRate > 0 And ResultsGrid(CallerInspector.GetString(-599106962), rowIndex).Value = CallerInspector.GetString(-599106991) Then
                    ItemCount = CDec(ItemCount + TaxRate)
                End If

                ' Balance takes the new count and the net column accumulates, while the third
                ' column holds the recomputed Amount that PreviousAmount was read from.
                ResultsGrid(CallerInspector.GetString(-599106666), rowIndex).Value = TaxRate + Balance
                ResultsGrid(CallerInspector.GetString(-599107040), rowIndex).Value = Discount + RemovedAmount
                ResultsGrid(CallerInspector.GetString(-599071423), rowIndex).Value = Amount
                ' Uses the same column mapping as OnRowStateChanged: cells 0, 2, 3 and 4, cells 7
                ' and 6 joined by a separator, then cell 8.
                If Level <> 0 Then
                    AppContext.Current.CustomerDisplay.ItemsGrid.Rows.Clear()
                    CurrentRow = 0
                    For CurrentRow = 0 To ResultsGrid.Rows.Count - 1
                        AppContext.Current.CustomerDisplay.ItemsGrid.Rows.Add(New Object() {ResultsGrid.Rows(CurrentRow).Cells(0).Value, ResultsGrid.Rows(CurrentRow).Cells(2).Value, ResultsGrid.Rows(CurrentRow).Cells(3).Value, ResultsGrid.Rows(CurrentRow).Cells(4).Value, ResultsGrid.Rows(CurrentRow).Cells(7).Value.ToString & CallerInspector.GetString(-599103827) & ResultsGrid.Rows(CurrentRow).Cells(6).Value.ToString, ResultsGrid.Rows(CurrentRow).Cells(8).Value})
                    Next
                End If
                ' Every pending-line field goes back to its default so the next scan starts clean.
                ' DiscountRate returns to 1 and IsCleared is set before the sale view refreshes.
                Category = String.Empty
                Code = String.Empty
                Description = String.Empty
                NetCost = 0
                [End] = 0
                Multiplier = 1
                Factor = 1
                BaseCost = 0
                Credit = 0
                Memo = String.Empty
                Email = String.Empty
                Cost = 0
                Average = 0
                Ceiling = 0
                Floor = 0
                Address = CallerInspector.GetString(-599070339)
                Distance = 0
                City = CallerInspector.GetString(-599103835)
                Brand = CallerInspector.GetString(-599103835)
                Currency = CallerInspector.GetString(-599109261)
                IsPriced = False
                IsActive = False
                Balance2 = 0
                Acceleration = 0
                DiscountRate = 1
                BasePrice = 0
                LineIndex = 0
                Barcode = String.Empty
                Description2 = String.Empty
                Unit = String.Empty
                Score = 0
                Bonus = 0
                Category3 = String.Empty
                Priority = 0
                Filter = CallerInspector.GetString(-599103835)
                Authorizer = String.Empty
                Amount2 = 0
                IsComplete = False
                Elapsed = 0
                IsGiftItem = False
                Company = String.Empty
                CustomerId = String.Empty
                Channel = CallerInspector.GetString(-599103835)
                Manager = CallerInspector.GetString(-599103835)
                AllowedVariance = 0
                Comment = CallerInspector.GetString(-599103835)
                Allocation = 0
                Reason = CallerInspector.GetString(-599103835)
                Adjustment2 = 0
                Opacity = 0
                Direction = CallerInspector.GetString(-599103835)
                Comment2 = String.Empty
                Note = String.Empty
                CostBase = 0
                Adjustment = 0
                IsCleared = True
                RefreshSaleView(False)
                result = True
            End If
        End If
        Return result
    End Function
    ''' <summary>
    ''' Uses the same row search as TryAddItem but only reports. A match shows the row's details and
    ''' returns True. A Category in the range, the Filter marker or no match gives False; Reason and
    ''' IsComplete are not checked here.
    ''' </summary>
    Public Function CheckDuplicate(ByVal itemCode As String, ByVal itemKey As String) As Boolean
        Dim result As Boolean
        If Category >= CallerInspector.GetString(-599107189) And Category <= CallerInspector.GetString(-599107194) Then
            Return False
        End If
        If Filter = CallerInspector.GetString(-599109261) Then
            Return False
        End If
        For rowIndex As Integer = 0 To ResultsGrid.RowCount - 1
            If IsPriced = True Then
                If UCase(ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value + ResultsGrid(CallerInspector.GetString(-599071337), rowIndex).Value + ResultsGrid(CallerInspector.GetString(-599071357), rowIndex).Value) <> UCase(itemKey) Then Continue For
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599065885) & ResultsGrid(CallerInspector.GetString(-599071013), rowIndex).Value.ToString & CallerInspector.GetString(-599065273), CStr(CallerInspector.GetString(-599065968) + ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value + CallerInspector.GetString(-599116338) + ResultsGrid(CallerInspector.GetString(-599106661), rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                Return True
            Else
                If ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value = itemCode Then
                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599065885) & ResultsGrid(CallerInspector.GetString(-599071013), rowIndex).Value.ToString & CallerInspector.GetString(-599065273), CStr(CallerInspector.GetString(-599065968) + ResultsGrid(CallerInspector.GetString(-599106642), rowIndex).Value + CallerInspector.GetString(-599116338) + ResultsGrid(CallerInspector.GetString(-599106661), rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Return True
                End If
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Clears and refills the whole display list on each row-state change when Level is nonzero.
    ''' Cells 7 and 6 of every row must hold a value, since ToString is called on them.
    ''' </summary>
    Private Sub OnRowStateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowStateChangedEventArgs) Handles ResultsGrid.RowStateChanged
        If Level <> 0 Then
            Dim customerDisplay As CustomerDisplayForm = AppContext.Current.CustomerDisplay
            customerDisplay.ItemsGrid.Rows.Clear()
            CurrentRow = 0
            For CurrentRow = 0 To ResultsGrid.Rows.Count - 1
                customerDisplay.ItemsGrid.Rows.Add(New Object() {ResultsGrid.Rows(CurrentRow).Cells(0).Value, ResultsGrid.Rows(CurrentRow).Cells(2).Value, ResultsGrid.Rows(CurrentRow).Cells(3).Value, ResultsGrid.Rows(CurrentRow).Cells(4).Value, ResultsGrid.Rows(CurrentRow).Cells(7).Value.ToString & CallerInspector.GetString(-599103827) & ResultsGrid.Rows(CurrentRow).Cells(6).Value.ToString, ResultsGrid.Rows(CurrentRow).Cells(8).Value})
            Next
            customerDisplay = Nothing
        End If
    End Sub
#End Region
End Class
