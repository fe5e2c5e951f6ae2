Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Second connection, opened and closed inside PostGridRows. It carries only the breakage
    ''' reader, so that reader can stay open while the per-component lookups and writes run on
    ''' _secondaryConnection; a MySqlConnection allows one open data reader at a time.
    ''' </summary>
    Dim _batchConnection As MySqlConnection

    ''' <summary>
    ''' Walks every grid row and adjusts batch stock in lst_batchnumbers for the row's stock ID
    ''' under SiteCode and _notes. Broken rows are spread over component IDs from
    ''' lst_batchnumbersbreakages, and matching rows also get an Extension-keyed row. Returns True
    ''' when all rows are posted. A write that affects zero rows returns Nothing, which a Boolean
    ''' function returns as False. An exception also ends with the default False.
    ''' </summary>
    Private Function PostGridRows(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        ' A LookupKey of "False" skips all batch posting but still reports success, so the caller
        ' carries on.
        If LookupKey = "False" Then
            Return True
        End If
        Try
            ' Opened here and closed on each return path that follows; the connection text comes
            ' from AppConfig.SettingText28.
            _batchConnection = New MySqlConnection(AppConfig.SettingText28)
            _batchConnection.Open()


            Dim breakageReader As MySqlDataReader
            Dim rowIndex As Integer
            Dim quantity As Double = 0.0
            Dim stockId As String = String.Empty
            Dim breakageRow As MySqlDataReader
            Dim brokenQuantity As Double
            Dim usedQuantity As Double = 0.0
            _command.Transaction = transaction
            ' RowCount - 1 is the last index, so an empty grid skips the loop and goes straight to
            ' closing and returning True.
            For rowIndex = 0 To grid.RowCount - 1
                ' Reset per row so a previous row's amounts never carry into this one.
                quantity = 0.0
                brokenQuantity = 0.0
                stockId = grid.Item(wy.uk, rowIndex).Value
                Select Case kind
                    ' Outgoing kinds make the quantity negative. Format rounds to one decimal and
                    ' the result converts back to Double, so 2.46 becomes 2.5 and then -2.5.
                    Case TransactionKind.SalesInvoice, TransactionKind.StockOut, TransactionKind.TransferOut
                        quantity = grid.Item(wy.uw, rowIndex).Value
                        quantity = Format(quantity, "0.0") * -1
                        ' A row whose us column matches either amm.voj or amm.voe moves its amount
                        ' into brokenQuantity. The direct update below then adds 0, and the amount
                        ' is applied per component further down.
                        If grid.Item(wy.us, rowIndex).Value = amm.voj Or grid.Item(wy.us, rowIndex).Value = amm.voe Then
                            brokenQuantity = quantity
                            quantity = 0.0
                        End If
                    ' Incoming kinds keep the quantity positive with the same one-decimal
                    ' rounding. Any other kind leaves both quantity and brokenQuantity at 0.
                    Case TransactionKind.CreditNote, TransactionKind.StockIn, TransactionKind.TransferIn
                        quantity = grid.Item(wy.uw, rowIndex).Value
                        quantity = Format(quantity, "0.0")
                        If grid.Item(wy.us, rowIndex).Value = amm.voj Or grid.Item(wy.us, rowIndex).Value = amm.voe Then
                            brokenQuantity = quantity
                            quantity = 0.0
                        End If
                End Select
                ' A uz value of "False" zeroes only the direct quantity; brokenQuantity, if set
                ' above, is still posted through the breakage branch.
                If grid.Item(wy.uz, rowIndex).Value = "False" Then
                    quantity = 0.0
                End If
                ' With SettingText19 equal to "False", usedQuantity follows quantity. With any
                ' other value it is never assigned in this method and stays 0.0, so Used is left
                ' unchanged.
                If AppConfig.SettingText19 = "False" Then
                    usedQuantity = quantity
                End If
                ' The range test is a string comparison, so "Alc05" and "Alc1234" also fall
                ' between "Alc001" and "Alc999". And binds tighter than Or, so the range is one
                ' term. Rows with these IDs skip all batch work.
                If Not (stockId >= "Alc001" And stockId <= "Alc999" Or stockId = "VM006" Or stockId = "Pla001" Or stockId = "09A201") Then
                    ' The existence check decides between updating the row and inserting a new
                    ' one.
                    _command = New MySqlCommand("SELECT * FROM `lst_batchnumbers` WHERE `Master` = '" & SiteCode & "' AND `Slave` = '" & _notes & "' AND `Stock_ID` = '" & stockId & "';", _secondaryConnection)
                    _reader = _command.ExecuteReader
                    If _reader.HasRows = True Then
                        _reader.Close()
                        ' Example: a sales invoice of 3 with SettingText19 "False" gives quantity
                        ' -3 and usedQuantity -3, so Available drops by 3 and Used rises by 3.
                        ' Invariant culture keeps a '.' decimal point in the SQL whatever the
                        ' machine locale.
                        _command = New MySqlCommand("UPDATE `lst_batchnumbers` SET `Available` = `Available` + " & quantity.ToString(CultureInfo.InvariantCulture) & ", `Used` = `Used` - " & usedQuantity.ToString(CultureInfo.InvariantCulture) & " WHERE `Master` = '" & SiteCode & "' AND `Slave` = '" & _notes & "' AND `Stock_ID` = '" & stockId & "';", _secondaryConnection)
                    Else
                        _reader.Close()
                        ' No existing row, so one is inserted that starts from this row's signed
                        ' quantity and usedQuantity.
                        _command = New MySqlCommand("INSERT INTO `lst_batchnumbers` ( `Batch`, `Master`,  `Slave`, `Stock_ID`, `Available`, `Used` ) values (" &
                                             " " & SiteCode & "', '" & _notes & "', '" & stockId & "', " & quantity.ToString(CultureInfo.InvariantCulture) & ", " &
                                             usedQuantity.ToString(CultureInfo.InvariantCulture) & ");", _secondaryConnection)
                    End If
                    _reader.Close()
                    ' ExecuteNonQuery returns the affected-row count, and a count of 0 equals
                    ' Nothing here. That case shows a timed error naming the uk and ur cells,
                    ' closes the batch connection and returns False.
                    If _command.ExecuteNonQuery() = Nothing Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("hammadhhcdfbmfcm", verm + grid.Item(wy.uk, rowIndex).Value + " / " + grid.Item(wy.ur, rowIndex).Value, "hammadhhcdfbmfcm", amm.vor, 5169).Message, verm + grid.Item(wy.uk, rowIndex).Value + " / " + grid.Item(wy.ur, rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        _batchConnection.Close()
                        Return Nothing
                    End If
                    ' Broken rows are expanded into their component stock IDs. The reader uses
                    ' _batchConnection because _secondaryConnection is reused for each component
                    ' inside the loop.
                    If grid.Item(wy.us, rowIndex).Value = amm.voj Or grid.Item(wy.us, rowIndex).Value = amm.voe Then
                        _command = New MySqlCommand("SELECT * FROM `lst_batchnumbersbreakages` WHERE `Master` = '" & SiteCode & "' AND `Batch_ID` = '" & stockId & "';", _batchConnection)
                        breakageReader = _command.ExecuteReader
                        If breakageReader.HasRows = True Then
                            Do While breakageReader.Read
                                ' breakageRow refers to the same reader object; it is only an
                                ' alias for reading the current row's columns.
                                breakageRow = breakageReader
                                ' Component amount is the broken amount times the amr.amu column.
                                ' For example, broken -2 with a factor of 6 gives -12 for the
                                ' component in amp.smh. quantity is reused here, so after this
                                ' loop it holds the last component's amount, and the Extension
                                ' update below uses that value.
                                quantity = brokenQuantity * breakageRow(amr.amu)
                                quantity = Format(quantity, "0.0")
                                If AppConfig.SettingText19 = "False" Then
                                    usedQuantity = quantity
                                End If
                                ' Same update-or-insert as for the main row, keyed by the
                                ' component's Stock_ID instead of the grid's.
                                _command = New MySqlCommand("SELECT * FROM `lst_batchnumbers` WHERE `Master` = '" + SiteCode + "' AND `Slave` = '" + _notes + "' AND `Stock_ID` = '" + breakageRow(amp.smh) + "';", _secondaryConnection)
                                _reader = _command.ExecuteReader
                                If _reader.HasRows = True Then
                                    _reader.Close()
                                    _command = New MySqlCommand("UPDATE `lst_batchnumbers` SET `Available` = `Available` + " + quantity.ToString(CultureInfo.InvariantCulture) + ", `Used` = `Used` - " + usedQuantity.ToString(CultureInfo.InvariantCulture) + " WHERE `Master` = '" + SiteCode + "' AND `Slave` = '" + _notes + "' AND `Stock_ID` = '" + breakageRow(amp.smh) + "';", _secondaryConnection)
                                Else
                                    _reader.Close()
                                    _command = New MySqlCommand("INSERT INTO `lst_batchnumbers` ( `Batch`, `Master`,  `Slave`, `Stock_ID`, `Available`, `Used` ) values (" +
                                                         " " + SiteCode + "', '" + _notes + "', '" + breakageRow(amp.smh) + "', " + quantity.ToString(CultureInfo.InvariantCulture) + ", " +
                                                         usedQuantity.ToString(CultureInfo.InvariantCulture) + ");", _secondaryConnection)
                                End If
                                _reader.Close()
                                ' A zero-row write closes both the breakage reader and the batch
                                ' connection before returning False.
                                If _command.ExecuteNonQuery() = Nothing Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("hammadhhcdfbmfcm", verm + breakageRow(amp.smh) + " / " + breakageRow(wy.ur), "hammadhhcdfbmfcm", amm.vor, 5216).Message, verm + breakageRow(amp.smh) + " / " + breakageRow(wy.ur), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    breakageReader.Close()
                                    _batchConnection.Close()
                                    Return Nothing
                                End If
                                breakageRow = Nothing
                            Loop
                        End If
                        ' Closed whether or not any breakage rows existed, so the next row can
                        ' open a new reader on this connection.
                        breakageReader.Close()
                    End If
                    ' Not applies to the whole comparison, because comparison binds tighter than
                    ' Not. This block therefore runs only when the grid's "VM006" cell equals vi.
                    If Not grid.Item("VM006", rowIndex).Value <> vi Then
                        ' Extension key is the stock ID followed by the ut and us cells, for
                        ' example "B12", "L7", "S" giving "B12L7S".
                        Dim extensionId As String = stockId + grid.Item(wy.ut, rowIndex).Value + grid.Item(wy.us, rowIndex).Value
                        ' Same lookup as above with the Extension filter added, so each extension
                        ' gets its own row.
                        _command = New MySqlCommand("SELECT `Stock_ID` FROM `lst_batchnumbers` WHERE `Master` = '" & SiteCode & "' AND `Slave` = '" & _notes & "' AND `Stock_ID` = '" & stockId & "' AND `Extension` = '" & extensionId & "';", _secondaryConnection)
                        _reader = _command.ExecuteReader
                        If _reader.HasRows = True Then
                            _reader.Close()
                            ' Only Available changes in this branch; Used is untouched.
                            _command = New MySqlCommand("UPDATE `lst_batchnumbers` SET `Available` = `Available` + " & quantity.ToString(CultureInfo.InvariantCulture) & " WHERE `Master` = '" & SiteCode & "' AND `Slave` = '" & _notes & "' AND `Stock_ID` = '" & stockId & "' AND `Extension` = '" & extensionId & "';", _secondaryConnection)
                        Else
                            _reader.Close()
                            _command = New MySqlCommand("INSERT INTO `lst_batchnumbers` ( `Batch`, `Master`,  `Slave`, `Stock_ID`, `Available`, `Used` ) values (" +
                                                   " " + SiteCode + "', '" + _notes + "', '" + stockId + "', '" + extensionId + "', '" + grid.Item(wy.ut, rowIndex).Value + "', '" + grid.Item(wy.us, rowIndex).Value + "', " +
                                                   quantity.ToString(CultureInfo.InvariantCulture) + ");", _secondaryConnection)
                        End If
                        _reader.Close()
                        ' Same zero-row handling as the main row: a timed error naming the row,
                        ' then the batch connection is closed and the method returns False.
                        If _command.ExecuteNonQuery() = Nothing Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("hammadhhcdfbmfcm", verm + grid.Item(wy.uk, rowIndex).Value + " / " + grid.Item(wy.ur, rowIndex).Value, "hammadhhcdfbmfcm", amm.vor, 5257).Message, verm + grid.Item(wy.uk, rowIndex).Value + " / " + grid.Item(wy.ur, rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            _batchConnection.Close()
                            Return Nothing
                        End If
                    End If
                End If
            Next
            ' Every row was processed without a zero-row write.
            _batchConnection.Close()
            Return True
        Catch ex As Exception
            ' The exception is shown with its Err.Number, and the Finally passes it to Capture a
            ' second time. The function then ends without a Return and yields False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "hammadhhcdfbmfcm", amm.vor, 5277, String.Empty, String.Empty, String.Empty, -1L, False).Message, amm.aea & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "hammadhhcdfbmfcm", amm.vor, 5279, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs one posting as a single database transaction. SaveEntry, PostHeader, PostSummaryRow and
    ''' PostSummary run in that order. The first one that reports failure rolls everything back and
    ''' returns False, and only when all four succeed is the transaction committed.
    ''' </summary>
    Public Function RunPosting(ByVal kind As TransactionKind) As Boolean
        ' The inner Catch handles everything raised inside the inner Try. The outer Catch
        ' therefore sees only failures from creating PosDatabase or from the inner handler itself;
        ' it records them on resources and rethrows.
        Using resources As New AppTransactionResources("bnamfmawlcnma", amm.vor, 5404)
            Try
                Dim database As New PosDatabase
                Try
                    ' Failing to load the sequence value for DocumentType and DocumentNo stops the
                    ' posting before any connection is opened.
                    If database.LoadSequenceValue(DocumentType, DocumentNo) = False Then
                        Return Nothing
                    End If
                    ' _connection is shared state: PostHeader and PostSummaryRow build their
                    ' commands on it, so it must be assigned and open before they are called.
                    _connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(_connection)
                    Dim transaction As MySqlTransaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, "BillEditTransaction")
                    If SaveEntry(transaction, kind) = Nothing Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Return Nothing
                    End If
                    If PostHeader(transaction) = False Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Return Nothing
                    End If
                    If PostSummaryRow(transaction) = False Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Return Nothing
                    End If
                    If PostSummary(transaction) = False Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Return Nothing
                    End If
                    ' The commit is reached only after all four steps have returned success.
                    AppTransactionResources.Commit(transaction, "BillEditTransaction")
                    AppTransactionResources.CloseConnection(_connection)
                    Return True
                Catch ex As Exception
                    Try
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "bnamfmawlcnma", amm.vor, 5457, String.Empty, String.Empty, String.Empty, -1L, False).Message, amm.aea & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Finally
                        AppErrorDiagnostics.Capture(ex, "bnamfmawlcnma", amm.vor, 5459, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                End Try
            Catch failure As Exception
                resources.RecordFailure(failure)
                Throw
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Writes the document header for DocumentType and DocumentNo in tbl_sales. Dates are formatted
    ''' with amz.ama and amz.amc, and Amount uses invariant culture. A zero-row result shows amm.das
    ''' and returns False.
    ''' </summary>
    Private Function PostHeader(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand("UPDATE `tbl_sales` SET `Sales_ID` = '" & DocumentType & "', '" & DocumentNo & "', '" & Format(BusinessDate, amz.ama) & "', '" & Format(Now, amz.amc) & "', '" & AppConfig.SettingText17 & "', '" & AppConfig.SettingNumber01.ToString & "', '" & Amount.ToString(CultureInfo.InvariantCulture) & "', '" & AppConfig.SettingText53 & "', '" & Barcode & "', '" & Brand & "', '" & Model & ");", _connection)
            ' A count of 0 affected rows compares equal to Nothing and is treated as a failed
            ' write.
            If _command.ExecuteNonQuery() = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("bnamfmawlcnmakf", amm.das, "bnamfmawlcnmakf", amm.vor, 5481).Message, amm.das, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return Nothing
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "bnamfmawlcnmakf", amm.vor, 5490, String.Empty, String.Empty, String.Empty, -1L, False).Message, amm.aea & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "bnamfmawlcnmakf", amm.vor, 5492, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Applies Amount to credit balances for the customer in LineItems(0, 0) and invoice
    ''' SettingNumber01. Other tbl_sales rows of that invoice get both balances shifted; when there
    ''' are none, a credit journal row is inserted instead.
    ''' </summary>
    Private Function PostSummaryRow(ByVal transaction As MySqlTransaction) As Boolean
        Dim balanceChange As Double = Amount
        ' This line sits before the Try, so an exception here goes to the caller rather than this
        ' method's handler.
        _command.Transaction = transaction
        Try
            'Update Beginning Credit Balance for All Invoice Items of This Order
            _command = New MySqlCommand("SELECT * FROM `tbl_sales` WHERE `Customer_ID` = '" & LineItems(0, 0) & "' AND `Invoice_ID` = '" & AppConfig.SettingNumber01.ToString & "' AND `Sales_ID` <> '" & DocumentType & "';", _connection)
            ' The reader is left open while the next command is chosen. It is closed before
            ' ExecuteNonQuery because the same connection cannot run a command while a reader is
            ' open.
            _reader = _command.ExecuteReader
            If _reader.HasRows = True Then
                _command = New MySqlCommand("UPDATE `tbl_sales` SET `Beginning_Credit_Balance` = `Beginning_Credit_Balance` + " & balanceChange.ToString(CultureInfo.InvariantCulture) & ", `Final_Credit_Balance` = `Final_Credit_Balance` + " & balanceChange.ToString(CultureInfo.InvariantCulture) & "" & balanceChange.ToString(CultureInfo.InvariantCulture) & " WHERE `Customer_ID` = '" & LineItems(0, 0) & "' AND `Invoice_ID` = '" & AppConfig.SettingNumber01.ToString & "' AND `Sales_ID` <> '" & DocumentType & "';", _connection)
            Else
                ' With no other rows, the journal row gets -Amount as both Credit_Amount and
                ' Debit_Amount and +Amount as Final_Credit_Balance. For Amount 50 that is -50, -50
                ' and 50.
                _command = New MySqlCommand("INSERT INTO `tbl_customercreditjournal` ( `Customer_ID`, `Credit_Amount`, `Invoice_ID`, `Sales_ID`, `Debit_Amount`, `Final_Credit_Balance` ) values (" &
                                       " '" & LineItems(0, 0) & "', '" & (balanceChange * -1).ToString(CultureInfo.InvariantCulture) & "', '" & AppConfig.SettingNumber01.ToString & "', '" & DocumentType & "', '" & (balanceChange * -1).ToString(CultureInfo.InvariantCulture) & "', '" &
                                       balanceChange.ToString(CultureInfo.InvariantCulture) & ");", _connection)
            End If
            _reader.Close()
            ' Zero affected rows shows amm.dbc and returns False.
            If _command.ExecuteNonQuery() = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("jhahhcdfbmfcmfd", amm.dbc, "hammadhhcdfbmfcmgh", amm.vor, 5523).Message, amm.dbc, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _reader.Close()
                Return Nothing
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "hammadhhcdfbmfcmgh", amm.vor, 5533, String.Empty, String.Empty, String.Empty, -1L, False).Message, amm.aea & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "hammadhhcdfbmfcmgh", amm.vor, 5535, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes the customer payment entry for an edited sales invoice or credit note, with the sign
    ''' chosen by the transaction kind. Its one command is bound to the caller's transaction and
    ''' filtered by the CashierId parameter.
    ''' </summary>
    Private Function PostLedgerEntry(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Dim entryText As String = String.Empty
        Dim entryCode As String = String.Empty
        Dim sign As Single
        Dim changeAmount As Double = 0.0
        Dim paymentAmount As Double = 0.0
        Try
            ' Only the two edit kinds set a label, code and sign. Any other kind leaves the text
            ' empty and sign at 0, so every signed amount written becomes 0.
            Select Case kind
                Case TransactionKind.SalesInvoice
                    entryText = "Sales Invoice Edit"
                    entryCode = amm.voq
                    sign = -1.0
                Case TransactionKind.CreditNote
                    entryText = "Credit Note Edit"
                    entryCode = amm.voz
                    sign = 1.0
            End Select
            ' The two modes differ only in the payment amount. With BaseAmount 100, CardIn 20,
            ' Discounts 5 and Refunds 3, the change amount is 112 in both. The payment is 120 when
            ' DiscountMode is amr.amk and 112 otherwise.
            If DiscountMode = amr.amk Then
                changeAmount = BaseAmount + CardIn - (Discounts + Refunds)
                paymentAmount = BaseAmount + CardIn
            Else
                changeAmount = BaseAmount + CardIn - (Discounts + Refunds)
                paymentAmount = BaseAmount + CardIn - (Discounts + Refunds)
            End If
            ' Only changeAmount is rounded to one decimal; paymentAmount keeps full precision.
            changeAmount = Format(changeAmount, "0.0")
            _command.Transaction = transaction
            ' Built with the transaction argument, so this command runs inside the caller's
            ' transaction. Payment, change and the discount-plus-refund total are all multiplied
            ' by sign, so a sales invoice writes -120 and -112 in the example above.
            _command = New MySqlCommand("UPDATE `tbl_customerpayments` SET `Sales_ID` = '" & DocumentType & "', '" & AccountCode & "', '" & entryText & "', '" & Format(BusinessDate, amz.ama) & "', '" & Format(Now, amz.amc) & "', '" & AppConfig.SettingText17 & "', '" & AppConfig.SettingNumber01.ToString & "', '" & AppConfig.SettingText53 & "', '" & entryCode & "', " & (paymentAmount * sign).ToString(CultureInfo.InvariantCulture) & ", " & (changeAmount * sign).ToString(CultureInfo.InvariantCulture) & "', `Cash_Tendered` = '" & DiscountMode & "', " & ((Discounts + Refunds) * sign).ToString(CultureInfo.InvariantCulture) & "' WHERE `Customer_ID` = ?;", _connection, transaction)
            _command.Parameters.AddWithValue("@0", SqlHelper.ToDbValue(CashierId))
            ' Zero affected rows shows amm.voo and returns False; an exception is captured twice
            ' and also ends as False.
            If _command.ExecuteNonQuery() = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("smh", amm.voo, "bnamfmawlcnmapamu", amm.vor, 5578).Message, amm.voo, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return Nothing
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "bnamfmawlcnmapamu", amm.vor, 5587, String.Empty, String.Empty, String.Empty, -1L, False).Message, amm.aea & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "bnamfmawlcnmapamu", amm.vor, 5589, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
