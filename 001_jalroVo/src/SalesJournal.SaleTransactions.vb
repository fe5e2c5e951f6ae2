' Saves a sale header and its item rows to MySQL inside database transactions. There are two entry
' points: one uses a single connection, and the other also opens a second connection, built from a
' separate configured connection string, with its own transaction. Each entry point first either
' reserves a new sale number or loads the existing record into the class's shared fields. It then
' writes the rows, writes the header, optionally refreshes each entry in the Codes array, and
' commits. The shared _connection and _command fields are replaced at each step, so the helper
' methods only work after an entry point has opened _connection. Helpers return True on success
' and otherwise fall out with the Boolean default False, showing a timed message box and setting
' _hasError when an exception is caught.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Returns True only when every step has run and the single "Tran1" transaction is committed.
    ''' Every early Exit Function leaves the Boolean result at its default False, so the caller
    ''' cannot tell which step stopped the save except through the messages shown and _hasError.
    ''' </summary>
    Public Function SaveWithGridRows(ByVal grid As System.Windows.Forms.DataGridView, ByVal mode As OrderMode) As Boolean
        ' The resources object spans the whole save and is disposed at End Using on every path.
        ' Exceptions that escape the inner handler are recorded through it and then rethrown.
        Using resources As New AppTransactionResources("sSaveType", "P2Sale153", 9533)
            Try
                Dim database As New PosDatabase

                ' Apostrophes are stripped from the field itself, not from a copy, so the caller
                ' sees the changed value afterwards; for example "O'Neil" becomes "ONeil" before
                ' it is written to the header.
                KeyValue = Replace(KeyValue, "'", String.Empty)
                Try
                    ' Step results are held as a Byte and only 0 is treated as failure. A helper
                    ' returning False converts to 0, and any nonzero value lets the save continue.
                    Dim result As Byte
                    ' AddNew reserves a number and Edit/Delete load the stored record. Any other
                    ' mode skips both and goes straight to opening the connection.
                    Select Case mode

                        Case OrderMode.AddNew
                            ' A failure here returns before any connection or transaction is
                            ' opened, so there is nothing to roll back.
                            result = database.ReserveNextNumberForAdjustment(_saleNumber, AccountCode)
                            If result = 0 Then
                                Exit Function
                            End If

                        Case OrderMode.Edit, OrderMode.Delete
                            ' The record is read into the class fields that the later header write
                            ' sends back as parameters, so Edit and Delete depend on this call
                            ' succeeding first.
                            result = LoadRecord(_saleNumber, TerminalId, Serial, mode, False, KeyValue, [Operator], Header, Footer, Reference, Comment, Attachment, Location2, Folder, Department, Approver, Operator2, _barcode, _remarkOne, _remarkTwo, VerifiedBy, ApprovedOn)
                            If result = 0 Then
                                ' Closes whatever _connection currently holds; the new connection
                                ' for the save has not been created yet at this point.
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If

                    End Select
                    ' A new connection replaces _connection and is registered with
                    ' TrackConnection. ApplyGridChanges, InsertSaleRecord and the code-entry
                    ' methods all build their commands against _connection, so it must be open
                    ' before any of them run.
                    _connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(_connection)

                    Dim transaction As MySqlTransaction
                    ' The label "Tran1" given here is the same one passed to Commit at the end.
                    transaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, "Tran1")
                    ' Grid rows are written before the header. A failure at either point rolls
                    ' back everything done so far in the transaction and closes the connection.
                    result = ApplyGridChanges(transaction, mode, grid)
                    If result = 0 Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Exit Function
                    End If

                    result = InsertSaleRecord(transaction, mode)
                    If result = 0 Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.CloseConnection(_connection)
                        Exit Function
                    End If
                    ' The code entries are refreshed only when Shift is 0; otherwise the save
                    ' commits with just the rows and header.
                    If Shift = 0 Then
                        RowIndex = 0
                        ' Codes is two-dimensional and only column 0 is read. The loop stops at
                        ' the first empty entry: in VB a string compared with Nothing also matches
                        ' "", so with Codes(0,0)="A", Codes(1,0)="B" and Codes(2,0)="" only two
                        ' codes are processed, and any entries after the gap are ignored.
                        For RowIndex = 0 To Codes.GetUpperBound(0)
                            If Codes(RowIndex, 0) = Nothing Then
                                Exit For
                            End If

                            ' Each code is removed and then inserted again inside the same
                            ' transaction, so repeating the save replaces an entry rather than
                            ' adding a duplicate.
                            result = RemoveCodeEntry(transaction, Codes(RowIndex, 0))
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If

                            result = InsertCodeEntry(transaction, Codes(RowIndex, 0))
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If
                        Next
                    End If
                    ' The commit happens only after the rows, the header and every code entry have
                    ' succeeded.
                    AppTransactionResources.Commit(transaction, "Tran1")
                    AppTransactionResources.CloseConnection(_connection)

                    ' This is the only place the result becomes True.
                    SaveWithGridRows = True
                Catch ex As Exception
                    Try
                        ' The captured error's message is shown together with the VB error number
                        ' of the caught exception.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "sSaveType", "P2Sale153", 9614, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        _hasError = True

                        ' Returning here swallows the exception, so the outer handler never sees
                        ' it. Only exceptions raised outside this inner Try, or from within this
                        ' Catch or Finally, reach RecordFailure.
                        Exit Function
                    Finally
                        ' The Finally runs on both paths, so the exception is passed to Capture a
                        ' second time, with its own tag, after the message box.
                        AppErrorDiagnostics.Capture(ex, "sSaveType", "P2Sale153", 9617, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                End Try
            Catch failure As Exception
                resources.RecordFailure(failure)
                ' A bare Throw rethrows the same exception, keeping its original stack trace for
                ' the caller.
                Throw
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Works like SaveWithGridRows but also accepts Convert. It keeps a second transaction
    ''' ("Tran2") on a second database for the grid rows, while the header, rows and code entries go
    ''' through the first ("Tran1"). The two transactions are committed one after the other, first
    ''' then second, and the result is True only after both commits.
    ''' </summary>
    Public Function SaveAcrossConnections(ByVal grid As System.Windows.Forms.DataGridView, ByVal mode As OrderMode) As Boolean
        Using resources As New AppTransactionResources("sSaveTypeTran", "P2Sale153", 9631)
            Try
                Dim database As New PosDatabase
                Dim result As Byte

                KeyValue = Replace(KeyValue, "'", String.Empty)
                Try
                    Select Case mode

                        Case OrderMode.AddNew, OrderMode.Convert
                            ' Convert is treated like AddNew here: it reserves a fresh number
                            ' rather than loading the existing record.
                            result = database.ReserveNextNumberForCustomer(_saleNumber, AccountCode)
                            If result = 0 Then
                                Exit Function
                            End If

                        Case OrderMode.Edit, OrderMode.Delete
                            ' Unlike the single-connection save, the record is located with Grade
                            ' rather than Serial and also fills ExpiresOn, ReceivedOn and Creator.
                            result = ReadRecordFields(_saleNumber, TerminalId, Grade, mode, False, KeyValue, [Operator], Header, Footer, Reference, Comment, Attachment, Location2, Folder, Department, Approver, Operator2, _barcode, _remarkOne, _remarkTwo, ApprovedOn, ExpiresOn, ReceivedOn, Creator)
                            If result = 0 Then
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If

                    End Select
                    _connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(_connection)

                    ' The second connection comes from AppConfig.SettingText28, not the main
                    ' connection string, and is also tracked so the resources object can follow
                    ' it.
                    _secondaryConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                    AppTransactionResources.OpenConnection(_secondaryConnection)

                    Dim transaction As MySqlTransaction
                    Dim secondaryTransaction As MySqlTransaction
                    transaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, "Tran1")
                    secondaryTransaction = AppTransactionResources.TrackTransaction(_secondaryConnection.BeginTransaction, "Tran2")
                    ' Mode decides which work runs on the second database. AddNew and Convert save
                    ' the grid rows, and Delete only processes the existing rows. Edit does both
                    ' in that order, so the stored rows are handled before the grid is written
                    ' again. On failure in any branch, both transactions are rolled back and both
                    ' connections closed.
                    Select Case mode

                        Case OrderMode.AddNew, OrderMode.Convert
                            result = SaveGridRows(secondaryTransaction, grid)
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.Rollback(secondaryTransaction)
                                AppTransactionResources.CloseConnection(_connection)
                                AppTransactionResources.CloseConnection(_secondaryConnection)
                                Exit Function
                            End If

                        Case OrderMode.Delete
                            result = ProcessReaderRows(secondaryTransaction)
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.Rollback(secondaryTransaction)
                                AppTransactionResources.CloseConnection(_connection)
                                AppTransactionResources.CloseConnection(_secondaryConnection)
                                Exit Function
                            End If

                        Case OrderMode.Edit
                            result = ProcessReaderRows(secondaryTransaction)
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.Rollback(secondaryTransaction)
                                AppTransactionResources.CloseConnection(_connection)
                                AppTransactionResources.CloseConnection(_secondaryConnection)
                                Exit Function
                            End If
                            result = SaveGridRows(secondaryTransaction, grid)
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.Rollback(secondaryTransaction)
                                AppTransactionResources.CloseConnection(_connection)
                                AppTransactionResources.CloseConnection(_secondaryConnection)
                                Exit Function
                            End If

                    End Select
                    ' SaveRows runs on the main transaction for every mode, after the
                    ' mode-specific work on the second database.
                    result = SaveRows(transaction, mode, grid)
                    If result = 0 Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.Rollback(secondaryTransaction)
                        AppTransactionResources.CloseConnection(_connection)
                        AppTransactionResources.CloseConnection(_secondaryConnection)
                        Exit Function
                    End If

                    ' This path writes the header with SaveHeader, not InsertSaleRecord.
                    result = SaveHeader(transaction, mode)
                    If result = 0 Then
                        AppTransactionResources.Rollback(transaction)
                        AppTransactionResources.Rollback(secondaryTransaction)
                        AppTransactionResources.CloseConnection(_connection)
                        AppTransactionResources.CloseConnection(_secondaryConnection)
                        Exit Function
                    End If
                    If Shift = 0 Then
                        RowIndex = 0
                        ' Same walk over column 0 of Codes as the single-connection save: it stops
                        ' at the first empty entry and removes then re-inserts each code on the
                        ' main transaction.
                        For RowIndex = 0 To Codes.GetUpperBound(0)
                            If Codes(RowIndex, 0) = Nothing Then
                                Exit For
                            End If

                            result = RemoveCodeEntry(transaction, Codes(RowIndex, 0))
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If

                            result = InsertCodeEntry(transaction, Codes(RowIndex, 0))
                            If result = 0 Then
                                AppTransactionResources.Rollback(transaction)
                                AppTransactionResources.CloseConnection(_connection)
                                Exit Function
                            End If
                        Next
                    End If
                    ' Only Convert runs these two extra steps. Entries are posted on the second
                    ' database first, then items and payments are saved on the main one. Both
                    ' helpers return Boolean, so they are tested against False rather than 0.
                    If mode = OrderMode.Convert Then
                        If PostItemEntries(secondaryTransaction) = False Then
                            AppTransactionResources.Rollback(transaction)
                            AppTransactionResources.Rollback(secondaryTransaction)
                            AppTransactionResources.CloseConnection(_connection)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            Exit Function
                        End If
                        If SaveItemsAndPayments(transaction) = False Then
                            AppTransactionResources.Rollback(transaction)
                            AppTransactionResources.Rollback(secondaryTransaction)
                            AppTransactionResources.CloseConnection(_connection)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            Exit Function
                        End If
                    End If
                    ' The main transaction is committed first. The second is committed only if
                    ' that call returns, and the connections are closed only after both commits.
                    AppTransactionResources.Commit(transaction, "Tran1")
                    AppTransactionResources.Commit(secondaryTransaction, "Tran2")
                    AppTransactionResources.CloseConnection(_connection)
                    AppTransactionResources.CloseConnection(_secondaryConnection)

                    SaveAcrossConnections = True
                Catch ex As Exception
                    Try
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "sSaveTypeTran", "P2Sale153", 9790, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        _hasError = True

                        Exit Function
                    Finally
                        AppErrorDiagnostics.Capture(ex, "sSaveTypeTran", "P2Sale153", 9793, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                End Try
            Catch failure As Exception
                resources.RecordFailure(failure)
                Throw
            End Try
        End Using

    End Function

    ''' <summary>
    ''' Writes the RMHeader row for AddNew (insert), Edit (update) or Delete (delete), using the
    ''' shared _connection. It returns True only when the statement affects at least one row.
    ''' Callers roll back their transaction on False.
    ''' </summary>
    Private Function InsertSaleRecord(ByVal transaction As MySqlTransaction, ByVal mode As OrderMode) As Boolean
        Try
            Dim netTotal As Double

            ' For example, an _amount of 120.50 with a 10.25 discount and an ItemsTotal of 5.00
            ' gives 105.25.
            netTotal = _amount - _discountAmount - ItemsTotal
            ' Format rounds to two decimals and returns a string, which is converted back to
            ' Double. For example, 99.999 becomes "100.00" and then 100.
            netTotal = Format(netTotal, "0.00")

            _command.Transaction = transaction

            Select Case mode

                Case OrderMode.AddNew
                    ' Parameters are bound by name, so the order of the AddWithValue calls does
                    ' not matter. @CurrentTime appears twice in the statement and supplies the
                    ' same value to both places.
                    _command = New MySqlCommand("Insert into RMHeader(ClientMacID,InvoiceNo,CreditNoteNo,CashierStation,SaleDate,SaleTime,RMSaleDate,DayNo,RMDateTime,UploadDate,UploadTime,SunUpload,MySunUpload,Remarks,CashierID,DevCode,ClCode,ClType,DoctorNo,SurgeryNo,RefNo,TranID,ComCode,TaxCode,PiKredID,Iss,Reason,ApprovedBy,ApprovedPin,CashTendered,RetCC,LogID) values(@SaleNumber,@AccountCode,'',@TerminalId,@BusinessDate,@CurrentTime,@ApprovedOn,@VerifiedBy,@SettingText17,@CurrentDate,@CurrentTime,@SettingNumber01,@DiscountMode,@KeyValue,@Operator,@Header,@Footer,@Memo,@Comment,@Attachment,@Location2,@Folder,@Department,@Barcode,@ItemCount,@Amount,@ItemsTotal,@ServiceCharge,@NetTotal,@TaxTotal,@DiscountAmount,@SettingText53,@Approver,@Operator2,@Creator,@RemarkOne,@RemarkTwo,@Notes)", _connection)
                    _command.Parameters.AddWithValue("@SaleNumber", _saleNumber)
                    _command.Parameters.AddWithValue("@AccountCode", AccountCode)
                    _command.Parameters.AddWithValue("@TerminalId", TerminalId)
                    ' Dates go in as yyyy-MM-dd strings and times as 24-hour HH:mm:ss taken from
                    ' the local clock when the statement is built.
                    _command.Parameters.AddWithValue("@BusinessDate", Format(BusinessDate, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@CurrentTime", Format(Now(), "HH:mm:ss"))
                    _command.Parameters.AddWithValue("@ApprovedOn", Format(ApprovedOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@VerifiedBy", VerifiedBy)
                    _command.Parameters.AddWithValue("@SettingText17", AppConfig.SettingText17)
                    _command.Parameters.AddWithValue("@CurrentDate", Format(Now(), "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@SettingNumber01", AppConfig.SettingNumber01.ToString)
                    _command.Parameters.AddWithValue("@DiscountMode", DiscountMode)
                    _command.Parameters.AddWithValue("@KeyValue", KeyValue)
                    _command.Parameters.AddWithValue("@Operator", [Operator])
                    _command.Parameters.AddWithValue("@Header", Header)
                    _command.Parameters.AddWithValue("@Footer", Footer)
                    _command.Parameters.AddWithValue("@Memo", Reference)
                    _command.Parameters.AddWithValue("@Comment", Comment)
                    _command.Parameters.AddWithValue("@Attachment", Attachment)
                    _command.Parameters.AddWithValue("@Location2", Location2)
                    _command.Parameters.AddWithValue("@Folder", Folder)
                    _command.Parameters.AddWithValue("@Department", Department)
                    _command.Parameters.AddWithValue("@Barcode", _barcode)
                    _command.Parameters.AddWithValue("@ItemCount", _itemCount.ToString)
                    ' Amounts are converted with the invariant culture, so the decimal separator
                    ' is always a period. For example, 105.25 is sent as "105.25" even on a system
                    ' whose culture writes "105,25".
                    _command.Parameters.AddWithValue("@Amount", _amount.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@ItemsTotal", ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@ServiceCharge", _serviceCharge.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@NetTotal", netTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@TaxTotal", TaxTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@DiscountAmount", _discountAmount.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@SettingText53", AppConfig.SettingText53)
                    _command.Parameters.AddWithValue("@Approver", Approver)
                    _command.Parameters.AddWithValue("@Operator2", Operator2)
                    _command.Parameters.AddWithValue("@Creator", Creator)
                    _command.Parameters.AddWithValue("@RemarkOne", _remarkOne)
                    _command.Parameters.AddWithValue("@RemarkTwo", _remarkTwo)
                    _command.Parameters.AddWithValue("@Notes", _notes)

                Case OrderMode.Edit
                    ' The WHERE clause sees each column's value from before the update. So a row
                    ' is matched on its stored DayNo equal to Serial, even though the same
                    ' statement sets DayNo to AccountCode.
                    _command = New MySqlCommand("Update RMHeader set DayNo=@AccountCode,TranID=@Batch,RMSaleDate=@BusinessDate,UpdateTime=@CurrentTime,UpdateDate=@ApprovedOn,MySunUpdate=@VerifiedBy,SunUpload=@SettingText17,SunUpdate=@CurrentDate,MySunUpload=@CurrentTime,LogID=@SettingNumber01,Remarks=@KeyValue,DevCode=@Operator,ClCode=@Header,ClType=@Footer,DoctorNo=@Memo,SurgeryNo=@Comment,RefNo=@Attachment,ComCode=@Location2,TaxCode=@Folder,PiKredID=@Department,Iss=@Barcode,MinReturnItemQty=@ItemCount,MinReturnBeforeDisc=@Amount,MinReturnDiscount=@ItemsTotal,MinReturnTax=@ServiceCharge,MinReturnTotal=@NetTotal,MinReturnAmountOwing=@TaxTotal,MinReturnAmountPaid=@DiscountAmount,MinReturnComplete=@SettingText53,MinReturnFlagID=@Approver,MinReturnRetRowID=@Operator2,MinReturnByLogID=@Creator,MinReturnByDate=@RemarkOne,MinReturnByTime=@RemarkTwo,MinReturnByNo=@Notes where InvoiceNo=@SaleNumber and DayNo=@Serial and CashierStation=@TerminalId", _connection)
                    _command.Parameters.AddWithValue("@AccountCode", AccountCode)
                    _command.Parameters.AddWithValue("@Batch", Batch)
                    _command.Parameters.AddWithValue("@BusinessDate", Format(BusinessDate, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@CurrentTime", Format(Now(), "HH:mm:ss"))
                    _command.Parameters.AddWithValue("@ApprovedOn", Format(ApprovedOn, "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@VerifiedBy", VerifiedBy)
                    _command.Parameters.AddWithValue("@SettingText17", AppConfig.SettingText17)
                    _command.Parameters.AddWithValue("@CurrentDate", Format(Now(), "yyyy-MM-dd"))
                    _command.Parameters.AddWithValue("@SettingNumber01", AppConfig.SettingNumber01.ToString)
                    _command.Parameters.AddWithValue("@KeyValue", KeyValue)
                    _command.Parameters.AddWithValue("@Operator", [Operator])
                    _command.Parameters.AddWithValue("@Header", Header)
                    _command.Parameters.AddWithValue("@Footer", Footer)
                    _command.Parameters.AddWithValue("@Memo", Reference)
                    _command.Parameters.AddWithValue("@Comment", Comment)
                    _command.Parameters.AddWithValue("@Attachment", Attachment)
                    _command.Parameters.AddWithValue("@Location2", Location2)
                    _command.Parameters.AddWithValue("@Folder", Folder)
                    _command.Parameters.AddWithValue("@Department", Department)
                    _command.Parameters.AddWithValue("@Barcode", _barcode)
                    _command.Parameters.AddWithValue("@ItemCount", _itemCount.ToString)
                    _command.Parameters.AddWithValue("@Amount", _amount.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@ItemsTotal", ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@ServiceCharge", _serviceCharge.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@NetTotal", netTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@TaxTotal", TaxTotal.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@DiscountAmount", _discountAmount.ToString(System.Globalization.CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@SettingText53", AppConfig.SettingText53)
                    _command.Parameters.AddWithValue("@Approver", Approver)
                    _command.Parameters.AddWithValue("@Operator2", Operator2)
                    _command.Parameters.AddWithValue("@Creator", Creator)
                    _command.Parameters.AddWithValue("@RemarkOne", _remarkOne)
                    _command.Parameters.AddWithValue("@RemarkTwo", _remarkTwo)
                    _command.Parameters.AddWithValue("@Notes", _notes)
                    _command.Parameters.AddWithValue("@SaleNumber", _saleNumber)
                    _command.Parameters.AddWithValue("@Serial", Serial)
                    _command.Parameters.AddWithValue("@TerminalId", TerminalId)

                Case OrderMode.Delete
                    ' Deletes only the row matching all three key values, which are the same three
                    ' the Edit update uses.
                    _command = New MySqlCommand("Delete from RMHeader where InvoiceNo=@SaleNumber and DayNo=@Serial and CashierStation=@TerminalId", _connection)
                    _command.Parameters.AddWithValue("@SaleNumber", _saleNumber)
                    _command.Parameters.AddWithValue("@Serial", Serial)
                    _command.Parameters.AddWithValue("@TerminalId", TerminalId)

            End Select
            ' Zero affected rows is treated as failure even without an exception. For example, an
            ' Edit whose key no longer matches a row shows an error and returns False, and the
            ' caller rolls back.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to process data.", "Error", "sSaveDataTran", "P2Sale153", 9832).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            InsertSaleRecord = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "sSaveDataTran", "P2Sale153", 9841, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True

                Exit Function
            Finally
                AppErrorDiagnostics.Capture(ex, "sSaveDataTran", "P2Sale153", 9844, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    Private Function VoidSaleRecord(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            _command = New MySqlCommand("Delete from RMHeader where InvoiceNo=@AccountCode and ClientMacID=@SaleNumber and DayNo=@Serial and CashierStation=@TerminalId", _connection)
            _command.Parameters.AddWithValue("@AccountCode", AccountCode)
            _command.Parameters.AddWithValue("@SaleNumber", _saleNumber)
            _command.Parameters.AddWithValue("@Serial", Serial)
            _command.Parameters.AddWithValue("@TerminalId", TerminalId)
            _command.ExecuteNonQuery()

            VoidSaleRecord = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "sDelDataOld", "P2Sale153", 9869, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True

                Exit Function
            Finally
                AppErrorDiagnostics.Capture(ex, "sDelDataOld", "P2Sale153", 9872, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Sets MinReturnComplete to AccountCode on the header row located by sale number, Grade and
    ''' terminal. It returns False, after showing an error, when no row matches.
    ''' </summary>
    Private Function UpdateSaleRecord(ByVal transaction As MySqlTransaction) As Boolean
        Dim tableName As String = String.Empty
        Try
            tableName = "RMHeader"
            _command.Transaction = transaction
            ' The table name is concatenated into the SQL text, but it is always the fixed value
            ' "RMHeader" assigned just above. Every value that varies is passed as a parameter.
            _command = New MySqlCommand("Update " & tableName & " set MinReturnComplete=@AccountCode where InvoiceNo=@SaleNumber and DayNo=@Grade and CashierStation=@TerminalId", _connection)
            _command.Parameters.AddWithValue("@AccountCode", AccountCode)
            _command.Parameters.AddWithValue("@SaleNumber", _saleNumber)
            _command.Parameters.AddWithValue("@Grade", Grade)
            _command.Parameters.AddWithValue("@TerminalId", TerminalId)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to process data.", "Error", "sUpdateMinRet", "P2Sale153", 9902).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            UpdateSaleRecord = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "sUpdateMinRet", "P2Sale153", 9911, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error No: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True

                Exit Function
            Finally
                AppErrorDiagnostics.Capture(ex, "sUpdateMinRet", "P2Sale153", 9914, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

End Class
