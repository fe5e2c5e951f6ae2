#Region "Imports"

Imports MySql.Data.MySqlClient

#End Region

Partial Public NotInheritable Class SalesJournal

#Region "Variables"

#End Region

#Region "Property Definitions"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Writes the payment grid to the database one record per row for the three payment modes. For
    ''' the optimize mode it instead runs a single statement keyed on _saleNumber, Grade and
    ''' TerminalId. The result is True only when the end of the Try block is reached. A row insert
    ''' that affects no rows jumps to Exit_Function, and the Catch swallows any exception, so in
    ''' both cases the caller gets the Boolean default, False.
    ''' </summary>
    Private Function SaveRows(ByVal transaction As MySqlTransaction, ByVal transaction_type As OrderMode, ByVal transaction_grid As DataGridView) As Boolean

        ' Any exception from building or running a statement lands in the Catch below. That
        ' handler reports it, sets _hasError and lets the method return False instead of
        ' rethrowing.
        Try
            'Optimize Transaction Detail Grid
            If transaction_type = OrderMode.Invoice_Payment_Credit_Card_or_Cheque_Grid_Transaction_Types Then

                ' In the credit-card-or-cheque mode this statement runs first, on _connection,
                ' before the per-row inserts. It is the same statement the optimize mode runs on
                ' its own, built from the escaped sale number, Grade and TerminalId.
                _command = New MySqlCommand(CallerInspector.us(-599233542) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599098638) & EscapeSqlValue(Grade) & CallerInspector.us(-599098582) & EscapeSqlValue(TerminalId) & CallerInspector.us(-599012961), _connection)
                _command.ExecuteNonQuery()

            End If

            ' This gives the transaction to whatever command _command holds at this point. In the
            ' credit-card-or-cheque mode that is the one just built; otherwise it is an earlier
            ' command. So _command must not be Nothing here, or the Catch is taken.
            _command.Transaction = transaction

            'Type Of Transaction
            Select Case transaction_type
                ' The three payment modes share one loop that inserts a detail record per grid
                ' row. With an empty grid the loop does not run and nothing is inserted, but the
                ' method still returns True and sets _itemCount to 0.
                Case OrderMode.Invoice_Payment_Cheque_Grid_Transaction_Types, OrderMode.Invoice_Payment_Credit_Card_or_Cheque_Grid_Transaction_Types, OrderMode.Account_Payment_Grid_Transaction_Types
                    Dim LoopCount As Integer
                    Dim cheque_checker_copy As String
                    ' cheque_no_copy holds either a value copied straight from the grid or a
                    ' percentage derived from two grid columns, chosen per row below.
                    Dim cheque_no_copy As Double
                    'From First Row To Last Row
                    For LoopCount = 0 To transaction_grid.RowCount - 1

                        ' cheque_checker_copy is one of two fixed texts, picked by comparing a
                        ' grid cell with a fixed value. It goes into the insert without
                        ' EscapeSqlValue because it can only ever be one of those two texts.
                        If transaction_grid.Item(CallerInspector.us(-599106868), LoopCount).Value = CallerInspector.us(-599106885) Then
                            cheque_checker_copy = CallerInspector.us(-599109261)
                        Else
                            cheque_checker_copy = CallerInspector.us(-599103835)
                        End If

                        ' When the cell matches, the value is copied from the source column as is.
                        ' Otherwise it is the source column divided by the divisor column, times
                        ' 100, formatted and parsed back to Double.
                        If transaction_grid.Item(CallerInspector.us(-599107288), LoopCount).Value = CallerInspector.us(-599107305) Then
                            cheque_no_copy = CDbl(transaction_grid.Item(CallerInspector.us(-599107303), LoopCount).Value)
                        Else
                            ' A zero divisor gives 0.0 instead of a division result.
                            If transaction_grid.Item(CallerInspector.us(-599107267), LoopCount).Value = 0 Then
                                cheque_no_copy = 0.0
                            Else
                                ' For example, a source value of 15 and a divisor of 300 give 15 /
                                ' 300 * 100 = 5. Format rounds that with the same pattern used for
                                ' the running totals, and CDbl turns it back into a number.
                                cheque_no_copy = CDbl(Format(transaction_grid.Item(CallerInspector.us(-599107303), LoopCount).Value / transaction_grid.Item(CallerInspector.us(-599107267), LoopCount).Value * 100, CallerInspector.us(-599106999)))
                            End If
                        End If

                        'Transaction At Row Level
                        'Insert Details
                        _command = New MySqlCommand(CallerInspector.us(-599233578) + EscapeSqlValue(_saleNumber) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599234187) + EscapeSqlValue(TerminalId) + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599106642), LoopCount).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599106661), LoopCount).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599107202), LoopCount).Value) + CallerInspector.us(-599068367) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071013), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599106666), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599106666), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071428), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071443), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599107267), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071462), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599124602), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071098), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599107040), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071319), LoopCount).Value) + CallerInspector.us(-599068367) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599107044), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071423), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599106688), LoopCount).Value) + CallerInspector.us(-599068333) + cheque_checker_copy + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071337), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071357), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599121795), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071634), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071615), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599106842), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599106861), LoopCount).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(_notes) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071930), LoopCount).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599107288), LoopCount).Value) + CallerInspector.us(-599068367) + cheque_no_copy.ToString(System.Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(transaction_grid.Item(CallerInspector.us(-599071953), LoopCount).Value) + CallerInspector.us(-599068367) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599071972), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(transaction_grid.Item(CallerInspector.us(-599107263), LoopCount).Value, Globalization.CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), _connection)

                        'Incement each of the statics
                        ItemsTotal += CDbl(Format((transaction_grid.Item(CallerInspector.us(-599071428), LoopCount).Value * transaction_grid.Item(CallerInspector.us(-599106666), LoopCount).Value), CallerInspector.us(-599106999)))
                        ' Like ItemsTotal above and TaxTotal below, _serviceCharge adds each row's
                        ' column value times the multiplier column, the one the insert writes
                        ' twice in a row, rounded through Format; 2 × 4.50 adds 9. Nothing in this
                        ' method resets these totals. They are updated before the row's insert
                        ' runs, so a row whose insert affects no rows has already been counted.
                        _serviceCharge += CDbl(Format((transaction_grid.Item(CallerInspector.us(-599071443), LoopCount).Value * transaction_grid.Item(CallerInspector.us(-599106666), LoopCount).Value), CallerInspector.us(-599106999)))
                        ' TaxTotal uses the same multiplier and rounding. The column it multiplies
                        ' is the one PostSalesRows compares against another column before
                        ' inserting a separate record.
                        TaxTotal += CDbl(Format((transaction_grid.Item(CallerInspector.us(-599071098), LoopCount).Value * transaction_grid.Item(CallerInspector.us(-599106666), LoopCount).Value), CallerInspector.us(-599106999)))

                        'Execute Command - First Statement
                        If _command.ExecuteNonQuery() = 0 Then TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599236424), CallerInspector.us(-599009981), CallerInspector.us(-599234203), CallerInspector.us(-599004355), 10201).Message, CallerInspector.us(-599009981), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F) : GoTo Exit_Function

                    Next
                ' The optimize mode inserts no rows. It only reruns the statement keyed by sale
                ' number, Grade and TerminalId, and afterwards still sets _itemCount to the grid's
                ' row count.
                Case OrderMode.Invoice_Payment_Optimize_Grid_Transaction_Types
                    _command = New MySqlCommand(CallerInspector.us(-599233542) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599098638) & EscapeSqlValue(Grade) & CallerInspector.us(-599098582) & EscapeSqlValue(TerminalId) & CallerInspector.us(-599012961), _connection)
                    _command.ExecuteNonQuery()
            End Select

            ' Reached only when every row insert reported at least one affected row, or the
            ' optimize statement ran without throwing.
            SaveRows = True

            ' _itemCount records the grid's row count after a successful pass. The Exit_Function
            ' and Catch paths leave its previous value in place.
            _itemCount = transaction_grid.RowCount

        Catch ex As Exception

            ' The inner Try/Finally makes the second Capture run even if showing the message
            ' throws. Nothing is rethrown, so the caller sees only the False result and _hasError.
            Try
                'Show_Message
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599234203), CallerInspector.us(-599004355), 10227, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

                'Error Occured Is True
                _hasError = True
            Finally
                ' This second Capture records the same exception again, under a different code
                ' from the one shown to the user.
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599234203), CallerInspector.us(-599004355), 10230, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

' The zero-row jump lands here, skipping both the True result and the _itemCount update.
Exit_Function:
    End Function

    ''' <summary>
    ''' Opens a fresh connection and reads every row matching sale_no, invoice_no_requested and
    ''' terminal_id. It returns True only if at least one row came back and none carried the
    ''' rejected status value. In the credit-card-or-cheque mode without load_details it derives
    ''' AccountCode and Batch from a counter column. With load_details it copies header fields into
    ''' the ByRef parameters and DiscountMode. load_details itself is read but never changed here.
    ''' </summary>
    Public Function LoadRecord(ByVal sale_no As String, ByVal terminal_id As String, ByVal invoice_no_requested As String, ByVal transaction_type As OrderMode, ByRef load_details As Boolean, ByRef customer_name As String, ByRef customer_IC_No As String, ByRef customer_room_unit_no As String, ByRef customer_company As String, ByRef customer_pax_no As String, ByRef cash_trans_no As String, ByRef card_trans_no As String, ByRef accounts_trans_no As String, ByRef oncredit_trans_no As String, ByRef total_balance_trans_no As String, ByRef sales_type_code_txt As String, ByRef sales_type_desc As String, ByRef cheque_trans_no As String, ByRef reference_no_1 As String, ByRef reference_no_2 As String, ByRef remarks_txt As String, ByRef transaction_time As Date) As Boolean

        Try

            ' This replaces the shared _connection field, so any method using _connection
            ' afterwards sees this connection. It is closed on the no-rows, rejected and normal
            ' paths, but not when an exception reaches the Catch.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()

            'Read the Information Matching Invoice_No
            _command = New MySqlCommand(CallerInspector.us(-599234247) & EscapeSqlValue(sale_no) & CallerInspector.us(-599098638) & EscapeSqlValue(invoice_no_requested) & CallerInspector.us(-599098582) & EscapeSqlValue(terminal_id) & CallerInspector.us(-599235598), _connection)
            ' The reader lives in the shared _reader field and is closed on each path below that
            ' closes the connection.
            _reader = _command.ExecuteReader

            ' When no row matches, the user gets a timed warning naming the invoice, and the
            ' method returns False without touching any ByRef parameter.
            If _reader.HasRows = False Then

                'Show_Message
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599234450) & invoice_no_requested & CallerInspector.us(-599234495), CallerInspector.us(-599234314) & invoice_no_requested & CallerInspector.us(-599234359), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)

                _reader.Close()
                _connection.Close()
                GoTo Exit_Function

            End If

            ' Every matching row is processed in order. When several rows match, the last one's
            ' values end up in the ByRef parameters and in AccountCode, Batch and DiscountMode.
            While _reader.Read()

                With _reader
                    ' A row whose status column equals the rejected value stops the whole load
                    ' with False. This happens even if earlier rows already filled some ByRef
                    ' parameters.
                    If .Item(CallerInspector.us(-599125974)) = CallerInspector.us(-599234380) Then

                        'Show_Message
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599234450) & invoice_no_requested & CallerInspector.us(-599234388), CallerInspector.us(-599234314) & invoice_no_requested & CallerInspector.us(-599230636), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)

                        _reader.Close()
                        _connection.Close()
                        GoTo Exit_Function

                    End If

                    ' Only the credit-card-or-cheque mode without detail loading builds a new
                    ' account code from the counter column.
                    If transaction_type = OrderMode.Invoice_Payment_Credit_Card_or_Cheque_Grid_Transaction_Types And load_details = False Then

                        ' With a positive counter, Serial loses its last 1 + (digits in the
                        ' counter) characters and gets the separator text plus counter + 1. For a
                        ' 10-character Serial and a counter of 12, it keeps the first 7 characters
                        ' and appends the separator and 13. Serial must be at least that long,
                        ' because Left rejects a negative length and the exception goes to the
                        ' Catch.
                        If .Item(CallerInspector.us(-599230651)) > 0 Then
                            AccountCode = Left(Serial, Len(Serial) - (1 + Len(.Item(CallerInspector.us(-599230651))))) & CallerInspector.us(-599103827) & (CInt(.Item(CallerInspector.us(-599230651))) + 1).ToString
                        Else
                            ' A counter of zero or below keeps Serial whole; a counter of 0
                            ' appends the separator and 1.
                            AccountCode = Serial & CallerInspector.us(-599103827) & (CInt(.Item(CallerInspector.us(-599230651))) + 1).ToString
                        End If

                        ' Batch is the same counter + 1 used as the suffix, stored as text.
                        Batch = (CInt(.Item(CallerInspector.us(-599230651))) + 1).ToString

                    End If

                    ' Each assignment below converts the reader's Object value to the target type.
                    ' A DBNull in any of these columns therefore throws InvalidCastException and
                    ' ends the load through the Catch.
                    If load_details Then

                        ' DiscountMode is a class field, also read by SaveRows and PostSalesRows
                        ' when they build their statements.
                        DiscountMode = .Item(CallerInspector.us(-599116743))

                        transaction_time = .Item(CallerInspector.us(-599230670))

                        customer_name = .Item(CallerInspector.us(-599128764))

                        customer_IC_No = .Item(CallerInspector.us(-599084935))

                        customer_room_unit_no = .Item(CallerInspector.us(-599061563))

                        customer_company = .Item(CallerInspector.us(-599061581))

                        customer_pax_no = .Item(CallerInspector.us(-599061599))

                        cash_trans_no = .Item(CallerInspector.us(-599093427))

                        card_trans_no = .Item(CallerInspector.us(-599084623))

                        accounts_trans_no = .Item(CallerInspector.us(-599061601))

                        oncredit_trans_no = .Item(CallerInspector.us(-599084645))

                        total_balance_trans_no = .Item(CallerInspector.us(-599093423))

                        cheque_trans_no = .Item(CallerInspector.us(-599029052))

                        sales_type_code_txt = .Item(CallerInspector.us(-599230686))

                        sales_type_desc = .Item(CallerInspector.us(-599230689))

                        ' The column keys for both reference numbers are the same texts SaveRows
                        ' uses to read reference values from its grid.
                        reference_no_1 = .Item(CallerInspector.us(-599106842))

                        reference_no_2 = .Item(CallerInspector.us(-599106861))

                        remarks_txt = .Item(CallerInspector.us(-599230712))

                    End If
                End With

            End While

            'Loop End Terminate
            _reader.Close()

            'Close SQL Connection
            _connection.Close()

            ' True only after all rows were read and both the reader and the connection were
            ' closed.
            LoadRecord = True

        Catch ex As Exception

            Try
                'Show_Message
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599230713), CallerInspector.us(-599004355), 10347, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

                'Error Occured Is True
                _hasError = True
            Finally
                ' As in SaveRows, the exception is captured a second time under another code, and
                ' the method returns False.
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599230713), CallerInspector.us(-599004355), 10350, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

' The no-rows and rejected-status branches jump here after closing the reader and connection,
' leaving the result False.
Exit_Function:
    End Function

#End Region

End Class
