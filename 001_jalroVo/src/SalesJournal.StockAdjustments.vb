Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Writes stock changes for each line of the grid and returns True only when every eligible
    ''' row's command reports at least one affected row. Every early exit leaves the function
    ''' without setting a result, so it returns False, the Boolean default. The commands run on
    ''' _secondaryConnection, which must already be open.
    ''' </summary>
    Private Function SaveGridRows(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView) As Boolean
        Try

            Dim quantity As Double
            Dim itemCode As String
            Dim mode As String
            Dim linkedCode As String
            Dim price As Double

            quantity = 0
            itemCode = String.Empty
            mode = CallerInspector.GetString(-599103835)
            linkedCode = String.Empty

            _command.Transaction = transaction
            For i = 0 To grid.RowCount - 1
                ' The per-row values are reset so that the linked mode and linked code set for one
                ' row do not carry over to the next row.
                quantity = 0
                mode = CallerInspector.GetString(-599103835)
                linkedCode = String.Empty
                itemCode = grid.Item(CallerInspector.GetString(-599106642), i).Value
                quantity = grid.Item(CallerInspector.GetString(-599106666), i).Value
                ' Format turns the quantity into text using the format string for this id, and the
                ' text is converted back to a Double. Any rounding the format applies is kept in
                ' the value that is sent.
                quantity = Format(quantity, CallerInspector.GetString(-599107020))
                price = grid.Item(CallerInspector.GetString(-599071902), i).Value
                price = Format(price, CallerInspector.GetString(-599107020))
                ' A row is in linked mode when this column holds the value for id -599106885. In
                ' that case mode switches to the value checked again before the second command.
                If grid.Item(CallerInspector.GetString(-599106868), i).Value = CallerInspector.GetString(-599106885) Then
                    mode = CallerInspector.GetString(-599109261)
                    ' The linked code joins the item code and two more columns with no separator.
                    ' For example, "A1", "10" and "5" give "A1105".
                    linkedCode = itemCode + grid.Item(CallerInspector.GetString(-599071337), i).Value + grid.Item(CallerInspector.GetString(-599071357), i).Value
                End If
                ' The item code is compared as a string, so the range test follows character
                ' order, not numeric order. Codes inside the range, or equal to one of the three
                ' listed values, get no command at all.
                If Not (((itemCode >= CallerInspector.GetString(-599107189)) And (itemCode <= CallerInspector.GetString(-599107194))) Or (itemCode = CallerInspector.GetString(-599106868)) Or (itemCode = CallerInspector.GetString(-599107476)) Or (itemCode = CallerInspector.GetString(-599106959))) Then
                    ' Quantity and price are written with the invariant culture so that the
                    ' decimal separator is always a dot, whatever the machine's locale. The item
                    ' code is escaped with MySqlHelper before it goes into the command text.
                    _command = New MySqlCommand(CallerInspector.GetString(-599012688) & quantity.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599013000) & price.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599055230) & SiteCode & CallerInspector.GetString(-598999623) & MySqlHelper.EscapeString(itemCode) & CallerInspector.GetString(-599100291), _secondaryConnection)
                    ' Zero affected rows counts as a failure. The message names the failing row by
                    ' two of its grid columns, and the function stops. Commands for earlier rows
                    ' have already run.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012103), CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, CallerInspector.GetString(-599013025), CallerInspector.GetString(-599004355), 3369).Message, CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Exit Function
                    End If
                    ' The second command runs only for linked rows, and only after the first
                    ' command for the same row has succeeded. Its text carries the escaped linked
                    ' code as well.
                    If mode = CallerInspector.GetString(-599109261) Then
                        _command = New MySqlCommand(CallerInspector.GetString(-599013068) & quantity.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599013000) & price.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599055230) & SiteCode & CallerInspector.GetString(-598999623) & MySqlHelper.EscapeString(itemCode) & CallerInspector.GetString(-599012479) & MySqlHelper.EscapeString(linkedCode) & CallerInspector.GetString(-599100291), _secondaryConnection)
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012803), CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, CallerInspector.GetString(-599013025), CallerInspector.GetString(-599004355), 3380).Message, CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If
                    End If
                End If
            Next
            ' This line is reached only when the loop finishes with no failure.
            SaveGridRows = True
        Catch ex As Exception
            Try

                ' On any exception the error is shown with Err.Number in the title and the
                ' function returns False. The rows processed before the exception keep the effect
                ' of their commands.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599013025), CallerInspector.GetString(-599004355), 3398, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599013025), CallerInspector.GetString(-599004355), 3400, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Reads the stored lines for the current sale number, Grade and TerminalId, and replays the
    ''' same stock commands that SaveGridRows builds from the grid, taking the values from each
    ''' record instead. A sale with no stored lines counts as success.
    ''' </summary>
    Private Function ProcessReaderRows(ByVal transaction As MySqlTransaction) As Boolean
        Try


            Dim linkedCode As String

            ' A separate connection is opened for reading. The reader stays open while the writes
            ' run, and a MySQL connection cannot run other commands while it has an open reader,
            ' so the writes go to _secondaryConnection.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' _saleNumber, Grade and TerminalId are placed straight into the query text between
            ' fixed pieces of text.
            _command = New MySqlCommand(CallerInspector.GetString(-599012878) & _saleNumber & CallerInspector.GetString(-599098638) & Grade & CallerInspector.GetString(-599098582) & TerminalId & CallerInspector.GetString(-599012961), _connection)
            _reader = _command.ExecuteReader
            ' No stored lines means there is nothing to replay, so the function closes what it
            ' opened and reports success.
            If Not _reader.HasRows Then
                _reader.Close()
                _connection.Close()
                Return True
            End If
            _command.Transaction = transaction
            While _reader.Read
                With _reader
                    ' This is the same skip rule as in SaveGridRows, applied to the record's item
                    ' column: a string range test plus three excluded values.
                    If Not (((.Item(CallerInspector.GetString(-599079091)) >= CallerInspector.GetString(-599107189)) And (.Item(CallerInspector.GetString(-599079091)) <= CallerInspector.GetString(-599107194))) Or (.Item(CallerInspector.GetString(-599079091)) = CallerInspector.GetString(-599106868)) Or (.Item(CallerInspector.GetString(-599079091)) = CallerInspector.GetString(-599107476)) Or (.Item(CallerInspector.GetString(-599079091)) = CallerInspector.GetString(-599106959))) Then
                        ' Both numeric columns go through Convert.ToString with the invariant
                        ' culture. Decimals therefore reach the command text with a dot separator.
                        _command = New MySqlCommand(CallerInspector.GetString(-599013255) + Convert.ToString(.Item(CallerInspector.GetString(-599013311)), Globalization.CultureInfo.InvariantCulture) + CallerInspector.GetString(-599013316) + Convert.ToString(.Item(CallerInspector.GetString(-599013357)), Globalization.CultureInfo.InvariantCulture) + CallerInspector.GetString(-599013375) + SiteCode + CallerInspector.GetString(-598999623) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599100291), _secondaryConnection)
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012103), CallerInspector.GetString(-599012142) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599116338) + .Item(CallerInspector.GetString(-599106661)), CallerInspector.GetString(-599013143), CallerInspector.GetString(-599004355), 3442).Message, CallerInspector.GetString(-599012142) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599116338) + .Item(CallerInspector.GetString(-599106661)), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            ' The reader and connection are closed here because the inner Finally
                            ' that calls CloseReaderAndConnection runs only after an exception.
                            _reader.Close()
                            _connection.Close()
                            Exit Function
                        End If
                        ' Unlike the grid version, the linked test reads the mode value directly
                        ' from the record. The linked code is then built from the same three
                        ' columns, again with no separator.
                        If .Item(CallerInspector.GetString(-599106868)) = CallerInspector.GetString(-599109261) Then
                            linkedCode = .Item(CallerInspector.GetString(-599079091)) + .Item(CallerInspector.GetString(-599071337)) + .Item(CallerInspector.GetString(-599071357))
                            _command = New MySqlCommand(CallerInspector.GetString(-599013177) + Convert.ToString(.Item(CallerInspector.GetString(-599013311)), Globalization.CultureInfo.InvariantCulture) + CallerInspector.GetString(-599013316) + Convert.ToString(.Item(CallerInspector.GetString(-599013357)), Globalization.CultureInfo.InvariantCulture) + CallerInspector.GetString(-599013375) + SiteCode + CallerInspector.GetString(-598999623) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599012479) + linkedCode + CallerInspector.GetString(-599100291), _secondaryConnection)
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012803), CallerInspector.GetString(-599012142) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599116338) + .Item(CallerInspector.GetString(-599106661)), CallerInspector.GetString(-599013143), CallerInspector.GetString(-599004355), 3457).Message, CallerInspector.GetString(-599012142) + .Item(CallerInspector.GetString(-599079091)) + CallerInspector.GetString(-599116338) + .Item(CallerInspector.GetString(-599106661)), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                                _reader.Close()
                                _connection.Close()
                                Exit Function
                            End If
                        End If
                    End If
                End With
            End While
            ' All records were handled without a zero-row result. Only the reading connection is
            ' closed here.
            _connection.Close()
            Return True
        Catch ex As Exception
            Try

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599013143), CallerInspector.GetString(-599004355), 3481, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599013143), CallerInspector.GetString(-599004355), 3483, String.Empty, String.Empty, String.Empty, -1L, False)
                ' On the exception path this releases the reader and the reading connection, so a
                ' failed replay does not leave them open.
                CloseReaderAndConnection()
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Sends one adjustment per qualifying grid row, keyed by the row's integer record id. The sign
    ''' of the quantity depends on whether the transaction is a sale or a refund. It returns True
    ''' only when every command affects at least one row.
    ''' </summary>
    Private Function SaveQuantityAdjustments(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try

            Dim adjustment As Double

            adjustment = 0

            _command.Transaction = transaction
            For i = 0 To grid.RowCount - 1
                ' A row qualifies only when its flag column equals the value for id -599109261 and
                ' its record id is above zero. VB's And evaluates both sides, so both cells are
                ' read for every row.
                If grid.Item(CallerInspector.GetString(-599071634), i).Value = CallerInspector.GetString(-599109261) And grid.Item(CallerInspector.GetString(-599071693), i).Value > 0 Then
                    With kind
                        Select Case kind
                            ' A sale sends the formatted quantity as it is, and a refund negates
                            ' it. For example, a quantity of 2 is sent as 2 for a sale and as -2
                            ' for a refund.
                            Case Is = TransactionKind.Sale
                                adjustment = grid.Item(CallerInspector.GetString(-599106666), i).Value
                                adjustment = Format(adjustment, CallerInspector.GetString(-599107020))
                            Case Is = TransactionKind.Refund
                                adjustment = grid.Item(CallerInspector.GetString(-599106666), i).Value
                                adjustment = Format(adjustment, CallerInspector.GetString(-599107020)) * -1
                        End Select
                        ' The record id cell is converted to Integer. A cell that does not convert
                        ' raises an exception, which the Catch turns into a False result.
                        Dim recordId As Integer = grid.Item(CallerInspector.GetString(-599071693), i).Value
                        _command = New MySqlCommand(CallerInspector.GetString(-599013243) & adjustment.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599009450) & recordId.ToString, _secondaryConnection)
                        ' When the record id matches nothing, the function reports the item by two
                        ' grid columns and stops with False.
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599009487), CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, CallerInspector.GetString(-599009521), CallerInspector.GetString(-599004355), 3520).Message, CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If
                    End With
                End If
            Next
            SaveQuantityAdjustments = True
        Catch ex As Exception
            Try

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599009521), CallerInspector.GetString(-599004355), 3533, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599009521), CallerInspector.GetString(-599004355), 3535, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Works like SaveQuantityAdjustments but for stock movements. It uses the same command text,
    ''' keyed by record id. A row qualifies through either of two flag columns, and the sign comes
    ''' from the direction of the movement.
    ''' </summary>
    Private Function SaveDiscountAdjustments(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try

            Dim adjustment As Double

            adjustment = 0

            _command.Transaction = transaction
            For i = 0 To grid.RowCount - 1
                ' Either flag column holding the value for id -599109261 is enough, but the record
                ' id must still be positive.
                If (grid.Item(CallerInspector.GetString(-599071634), i).Value = CallerInspector.GetString(-599109261) Or grid.Item(CallerInspector.GetString(-599071707), i).Value = CallerInspector.GetString(-599109261)) And grid.Item(CallerInspector.GetString(-599071693), i).Value > 0 Then
                    With kind
                        Select Case kind
                            ' Incoming stock and incoming transfers add the quantity. Outgoing
                            ' stock and outgoing transfers send it negated, so 3 units become -3.
                            Case Is = TransactionKind.StockIn, Is = TransactionKind.TransferIn
                                adjustment = grid.Item(CallerInspector.GetString(-599106666), i).Value
                                adjustment = Format(adjustment, CallerInspector.GetString(-599107020))
                            Case Is = TransactionKind.StockOut, Is = TransactionKind.TransferOut
                                adjustment = grid.Item(CallerInspector.GetString(-599106666), i).Value
                                adjustment = Format(adjustment, CallerInspector.GetString(-599107020)) * -1
                        End Select
                        Dim recordId As Integer = grid.Item(CallerInspector.GetString(-599071693), i).Value
                        _command = New MySqlCommand(CallerInspector.GetString(-599013243) & adjustment.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.GetString(-599009450) & recordId.ToString, _secondaryConnection)
                        ' A zero-row result stops the loop, leaving commands for earlier rows
                        ' already executed, and the function returns False.
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599009487), CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, CallerInspector.GetString(-599009317), CallerInspector.GetString(-599004355), 3572).Message, CallerInspector.GetString(-599012142) + grid.Item(CallerInspector.GetString(-599106642), i).Value + CallerInspector.GetString(-599116338) + grid.Item(CallerInspector.GetString(-599106661), i).Value, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If
                    End With
                End If
            Next
            SaveDiscountAdjustments = True
        Catch ex As Exception
            Try

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599009317), CallerInspector.GetString(-599004355), 3585, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                ' Besides returning False, this method records the failure in _hasError, which the
                ' other three methods in this part of the class do not set.
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599009317), CallerInspector.GetString(-599004355), 3588, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
