' Moves point-of-sale data from the local database at AppConfig.ConnectionString to the accounts
' database at AppConfig.SettingText21, and posts in-memory stock figures. TransferTransactions and
' ProcessRollover each open both connections into the shared _connection and _accountsConnection
' fields. They read local rows through the shared _reader, write them to the accounts side, delete
' the local source rows, then commit both transactions. PostPendingUpdates and PostItemEntries
' instead write the Groups and Entries arrays inside a transaction the caller passes in, and leave
' the commit to the caller. Problems are shown in a timed message box and signalled by returning
' False, not by throwing, unless the error handling itself fails.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Shared by the methods below: TransferTransactions and ProcessRollover replace it with a new
    ''' connection to AppConfig.SettingText21 on each call, and PostItemEntries closes it.
    ''' </summary>
    Dim _accountsConnection As MySqlConnection 'for opening database
    ''' <summary>
    ''' EARCDateFormat is the datetime text used for TransDate and DateCounted; the other three are
    ''' first-column values of Entries that PostItemEntries leaves out.
    ''' </summary>
    Private Const EARCDateFormat As String = "yyyy-MM-dd HH:mm:ss", OTHER_IT As String = "OTHER_IT", COMMUNICATION As String = "COMMUNICATION", SALES_RE As String = "SALES_RE"

    ''' <summary>
    ''' Upserts each local tblgcash row for the company into tblinventoryout in the accounts
    ''' database, keyed by company, terminal, item and branch, then deletes those tblgcash rows.
    ''' Returns True on success or when there is nothing to transfer, and False otherwise.
    ''' </summary>
    Private Function TransferTransactions() As Boolean

        ' Disposed in the outer Finally whatever the outcome, and told of any exception that
        ' escapes the inner handler before it is rethrown.
        Dim lAppTransaction As New AppTransactionResources("cBackOffice.DeductRetail", "cBackOffice", 12641)

        Try

            Dim lConn As New MySqlConnection
            Dim lDataReader As MySqlDataReader

            Try

                'open database
                _connection = AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(_connection)
                _accountsConnection = AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.SettingText21))
                AppTransactionResources.OpenConnection(_accountsConnection)
                lConn = AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(lConn)
                ' Both transactions begin before any read or write, so the upserts and the delete
                ' below are committed together at the end or not at all.
                Dim lTrans As MySqlTransaction = AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_connection.BeginTransaction, "SubTrans")
                Dim lTransAccount As MySqlTransaction = AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_accountsConnection.BeginTransaction, "AccountsTrans")

                ' tblgcash is read on _connection while every upsert runs on _accountsConnection,
                ' so the open _reader does not block the writes; a MySqlConnection allows only one
                ' open reader at a time.
                _command = New MySqlCommand("SELECT * FROM tblgcash where CompanyCode = @CompanyCode", _connection)
                _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                _reader = _command.ExecuteReader

                ' With no rows to transfer, the method returns True without deleting or committing
                ' anything.
                If _reader.HasRows = False Then
                    _reader.Close()
                    Return True
                End If

                While _reader.Read
                    With _reader

                        ' This existence check uses the same four keys as the UPDATE's WHERE
                        ' clause, so a found row is the one the update will change.
                        _command = New MySqlCommand("SELECT * FROM tblinventoryout where CompanyCode = @CompanyCode and Terminal = @Terminal and ItemCode = @ItemCode" & _
                                                    " and BranchCode = @BranchCode", _accountsConnection)
                        _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                        _command.Parameters.AddWithValue("@Terminal", AppConfig.SettingText53)
                        _command.Parameters.AddWithValue("@ItemCode", .Item("ItemCode") & "")
                        _command.Parameters.AddWithValue("@BranchCode", AppConfig.SettingText20)
                        lDataReader = _command.ExecuteReader

                        If lDataReader.HasRows Then

                            _command = New MySqlCommand("UPDATE tblinventoryout SET ReceiptNum = @ReceiptNum, CT = @CT, SRP = @SRP, DateAdded = @DateAdded," & _
                                                        " Batch = @Batch, DateStarted = @DateStarted, Perc = @Perc where CompanyCode = @CompanyCode" & _
                                                        " and Terminal = @Terminal and ItemCode = @ItemCode and BranchCode = @BranchCode", _accountsConnection)
                        Else

                            ' The INSERT gives no column list, so it depends on tblinventoryout's
                            ' column order: company, branch, terminal, item, then the copied
                            ' fields.
                            _command = New MySqlCommand("INSERT INTO tblinventoryout VALUES(@CompanyCode, @BranchCode, @Terminal, @ItemCode, " & _
                                                        "@ReceiptNum, @CT, @SRP, @DateAdded, @Batch, @DateStarted, @Perc)", _accountsConnection)
                        End If
                        ' One parameter set serves either statement, because UPDATE and INSERT use
                        ' the same names. Values are sent as text, and ToString turns a DBNull
                        ' column into an empty string.
                        _command.Parameters.AddWithValue("@ReceiptNum", .Item("ReceiptNum").ToString)
                        _command.Parameters.AddWithValue("@CT", .Item("CT").ToString)
                        _command.Parameters.AddWithValue("@SRP", .Item("SRP").ToString)
                        _command.Parameters.AddWithValue("@DateAdded", .Item("DateAdded").ToString)
                        _command.Parameters.AddWithValue("@Batch", .Item("Batch").ToString)
                        _command.Parameters.AddWithValue("@DateStarted", .Item("DateStarted").ToString)
                        _command.Parameters.AddWithValue("@Perc", .Item("Perc").ToString)
                        _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                        _command.Parameters.AddWithValue("@Terminal", AppConfig.SettingText53)
                        _command.Parameters.AddWithValue("@ItemCode", .Item("ItemCode") & "")
                        _command.Parameters.AddWithValue("@BranchCode", AppConfig.SettingText20)
                        ' The check reader must be closed before ExecuteNonQuery can run on the
                        ' same connection.
                        lDataReader.Close()

                        ' A zero count aborts the whole transfer: Exit Function returns False with
                        ' _reader still open and neither transaction committed.
                        If _command.ExecuteNonQuery = 0 Then

                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("EEEE", "0 entries found for Item Code = " & .Item("ItemCode") & " Qty = " & .Item("Qty"), "cBackOffice.DeductRetail", "cBackOffice", 12692).Message, "0 entries found for Item Code = " & .Item("ItemCode") & " Qty = " & .Item("Qty"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If

                    End With
                End While

                _reader.Close()

                ' Removes every company row read above; it is reached only after each row was
                ' copied.
                _command = New MySqlCommand("DELETE FROM tblgcash where CompanyCode = @CompanyCode", _connection)
                _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)

                ' Zero deleted rows is treated as failure, and the method returns False before any
                ' commit.
                If _command.ExecuteNonQuery = 0 Then

                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Wrong Code", "DateStarted delete from GCash, on pricecheck()", "cBackOffice.DeductRetail", "cBackOffice", 12706).Message, "DateStarted delete from GCash, on pricecheck()", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

                ' The accounts copy is committed first, then the local delete; both run only after
                ' every row succeeded.
                AppTransactionResources.Commit(lTransAccount, "AccountsTrans")
                AppTransactionResources.Commit(lTrans, "SubTrans")
                AppTransactionResources.CloseConnection(_connection)
                AppTransactionResources.CloseConnection(_accountsConnection)
                AppTransactionResources.CloseConnection(lConn)

                Return True

            Catch ex As Exception

                ' Errors from the main block are shown, captured and then swallowed, so the
                ' function returns False. Only a failure inside this handler reaches the outer
                ' Catch, which records it and rethrows it.
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "cBackOffice.DeductRetail", "cBackOffice", 12722, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex, "cBackOffice.DeductRetail", "cBackOffice", 12724, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try

            End Try

        Catch ex As Exception
            lAppTransaction.RecordFailure(ex)
            Throw
        Finally
            lAppTransaction.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Copies every local tblcashier row for the company, in DateAdded then ReceiptNum order, into
    ''' tblcurtrans2cashier in the accounts database, then empties tblcashier for the company.
    ''' Returns True on success or when there are no rows, and False otherwise.
    ''' </summary>
    Private Function ProcessRollover() As Boolean

        Dim lAppTransaction As New AppTransactionResources("cBackOffice.DailySalesPerCashier", "cBackOffice", 12738)

        Try

            Try

                _connection = AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(_connection)
                _accountsConnection = AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.SettingText21))
                AppTransactionResources.OpenConnection(_accountsConnection)

                ' tblcurtrans2cashier is cleared on both databases, with no company filter, before
                ' the transactions begin, so these deletes are not part of the commit below.
                _command = New MySqlCommand("delete from tblcurtrans2cashier", _connection)
                _command.ExecuteNonQuery()
                _command = New MySqlCommand("delete from tblcurtrans2cashier", _accountsConnection)
                _command.ExecuteNonQuery()

                Dim lTrans As MySqlTransaction = AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_connection.BeginTransaction, "SubTrans")
                Dim lTransAccount As MySqlTransaction = AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_accountsConnection.BeginTransaction, "AccountsTrans")

                'SUB
                _command = New MySqlCommand("SELECT * FROM tblcashier where CompanyCode = @CompanyCode order by DateAdded, ReceiptNum", _connection)
                _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                _reader = _command.ExecuteReader

                ' With no cashier rows, both connections are closed and True is returned. The
                ' transactions opened above are left uncommitted, and the earlier clearing of
                ' tblcurtrans2cashier has already run.
                If _reader.HasRows = False Then
                    _reader.Close()
                    AppTransactionResources.CloseConnection(_connection)
                    AppTransactionResources.CloseConnection(_accountsConnection)
                    Return True
                End If

                While _reader.Read
                    With _reader

                        ' CompanyCode and BranchCode come from settings rather than from the
                        ' source row. The VALUES order must match tblcurtrans2cashier's column
                        ' order, since no column list is given.
                        _command = New MySqlCommand("INSERT INTO tblcurtrans2cashier VALUES(@CompanyCode, @BranchCode, @ReceiptNum, @CT, @TransDate, " & _
                                             "@Qty, @ItemCode, @SRP, @DealerFee, @ChangeOrder, @DateAdded, " & _
                                             "@TransDiscount, @DiscountType, @Outright, @StoreCredits, @Perc, @Reason, " & _
                                             "@DCDate, @DCRefNo, @Server, @Terminal, @Batch)", _accountsConnection)
                        _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                        _command.Parameters.AddWithValue("@BranchCode", AppConfig.SettingText20)
                        ' Both & "" and ToString turn a DBNull column into an empty string, so
                        ' missing values are sent as blank text.
                        _command.Parameters.AddWithValue("@ReceiptNum", .Item("ReceiptNum") & "")
                        _command.Parameters.AddWithValue("@CT", .Item("CT") & "")
                        ' Only TransDate is reformatted, into the yyyy-MM-dd HH:mm:ss pattern; the
                        ' other date columns go through as their default text.
                        _command.Parameters.AddWithValue("@TransDate", Format(.Item("TransDate"), EARCDateFormat))
                        _command.Parameters.AddWithValue("@Qty", .Item("Qty").ToString)
                        _command.Parameters.AddWithValue("@ItemCode", .Item("ItemCode") & "")
                        _command.Parameters.AddWithValue("@SRP", .Item("SRP") & "")
                        _command.Parameters.AddWithValue("@DealerFee", .Item("DealerFee").ToString)
                        _command.Parameters.AddWithValue("@ChangeOrder", .Item("ChangeOrder").ToString)
                        _command.Parameters.AddWithValue("@DateAdded", .Item("DateAdded") & "")
                        _command.Parameters.AddWithValue("@TransDiscount", .Item("TransDiscount") & "")
                        _command.Parameters.AddWithValue("@DiscountType", .Item("DiscountType") & "")
                        _command.Parameters.AddWithValue("@Outright", .Item("Outright").ToString)
                        _command.Parameters.AddWithValue("@StoreCredits", .Item("StoreCredits") & "")
                        _command.Parameters.AddWithValue("@Perc", .Item("Perc") & "")
                        _command.Parameters.AddWithValue("@Reason", .Item("Reason") & "")
                        _command.Parameters.AddWithValue("@DCDate", .Item("DCDate").ToString)
                        _command.Parameters.AddWithValue("@DCRefNo", .Item("DCRefNo").ToString)
                        _command.Parameters.AddWithValue("@Server", .Item("Server") & "")
                        _command.Parameters.AddWithValue("@Terminal", .Item("Terminal") & "")
                        _command.Parameters.AddWithValue("@Batch", .Item("Batch") & "")

                        ' A row that fails to insert stops the copy: the method returns False with
                        ' nothing committed and _reader still open.
                        If _command.ExecuteNonQuery = 0 Then

                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error", "Error on inserting data in the temp table for programmers ref. only!", "cBackOffice.DailySalesPerCashier", "cBackOffice", 12782).Message, "Error on inserting data in the temp table for programmers ref. only!", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If

                    End With
                End While

                _reader.Close()
                ' MySQL accepts ORDER BY on a single-table DELETE, where it sets only the removal
                ' order. Zero removed rows counts as failure, even though the reader had returned
                ' rows.
                _command = New MySqlCommand("DELETE FROM tblcashier where CompanyCode = @CompanyCode order by DateAdded, ReceiptNum", _connection)
                _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                If _command.ExecuteNonQuery = 0 Then

                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Wrong Code", "Failed deleting entries in tblcashier", "cBackOffice.DailySalesPerCashier", "cBackOffice", 12796).Message, "Failed deleting entries in tblcashier", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Function
                End If

                ' As in TransferTransactions, the accounts copy is committed before the local
                ' delete.
                AppTransactionResources.Commit(lTransAccount, "AccountsTrans")
                AppTransactionResources.Commit(lTrans, "SubTrans")
                AppTransactionResources.CloseConnection(_connection)
                AppTransactionResources.CloseConnection(_accountsConnection)
                Return True

            Catch ex As Exception

                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "cBackOffice.DailySalesPerCashier", "cBackOffice", 12811, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex, "cBackOffice.DailySalesPerCashier", "cBackOffice", 12813, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try

            End Try

        Catch ex As Exception
            lAppTransaction.RecordFailure(ex)
            Throw
        Finally
            lAppTransaction.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Writes each Groups row into tblproductperlocationcounts, stamped with the current time to
    ''' the second. It updates a row that already carries that stamp, or inserts a new one. lTrans
    ''' must be a transaction on _connection, since every command here runs there, and this method
    ''' never commits it.
    ''' </summary>
    Private Function PostPendingUpdates(ByVal lTrans As MySqlTransaction) As Boolean

        Try
            ' The counter is a Byte, so Groups can have at most 256 rows. Columns used are item
            ' code, current quantity and Perc.
            For I As Byte = 0 To Groups.GetUpperBound(0)
                ' Rows with an empty item code or a zero quantity are skipped.
                If Not Groups(I, 0) = String.Empty And Not Groups(I, 1) = 0 Then

                    _command = New MySqlCommand("select ItemCode, CurQty, Perc from tblproductperlocationcounts where ItemCode = @ItemCode and " & _
                                           "DateCounted = @DateCounted and CompanyCode = @CompanyCode", _connection)
                    _command.Transaction = lTrans
                    _command.Parameters.AddWithValue("@ItemCode", Groups(I, 0))
                    ' A match needs a row whose DateCounted equals the current second. For
                    ' example, a count stored at 10:15:03 is not matched by a run at 10:15:04, so
                    ' a new row is inserted.
                    _command.Parameters.AddWithValue("@DateCounted", Format(Now, EARCDateFormat))
                    _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                    _reader = _command.ExecuteReader
                    If _reader.HasRows Then

                        _command = New MySqlCommand("UPDATE tblproductperlocationcounts SET CurQty = @CurQty, Perc = @Perc where ItemCode" & _
                        " = @ItemCode and DateCounted = @DateCounted and CompanyCode = @CompanyCode", _connection)
                        _command.Parameters.AddWithValue("@CurQty", Groups(I, 1).ToString)
                        _command.Parameters.AddWithValue("@Perc", Groups(I, 2).ToString)
                        _command.Parameters.AddWithValue("@ItemCode", Groups(I, 0))
                        _command.Parameters.AddWithValue("@DateCounted", Format(Now, EARCDateFormat))
                        _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)

                    Else
                        _command = New MySqlCommand("INSERT INTO tblproductperlocationcounts VALUES(@CompanyCode, @DateCounted, " & _
                            "@ItemCode, @CurQty, @Perc)", _connection)
                        _command.Parameters.AddWithValue("@CompanyCode", AppConfig.SettingText01)
                        _command.Parameters.AddWithValue("@DateCounted", Format(Now, EARCDateFormat))
                        _command.Parameters.AddWithValue("@ItemCode", Groups(I, 0))
                        _command.Parameters.AddWithValue("@CurQty", Groups(I, 1).ToString)
                        _command.Parameters.AddWithValue("@Perc", Groups(I, 2).ToString)
                    End If
                    ' The transaction is attached to whichever statement was chosen. The select
                    ' reader is closed before executing, because the connection allows only one
                    ' open reader.
                    _command.Transaction = lTrans
                    _reader.Close()

                    ' Zero affected rows returns False, leaving the caller's transaction to the
                    ' caller.
                    If _command.ExecuteNonQuery = 0 Then

                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error", "0 entry found modifying ", "cBackOffice.UpdateShopInventory", "cBackOffice", 12855).Message, "0 entry found modifying ", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                        _reader.Close()
                        Exit Function

                    End If
                End If

            Next I

            Return True

        Catch ex As Exception
            ' The exception is shown, captured and swallowed, so the method returns False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "cBackOffice.UpdateShopInventory", "cBackOffice", 12869, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "cBackOffice.UpdateShopInventory", "cBackOffice", 12871, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function
    ''' <summary>
    ''' Subtracts each Entries quantity from tblproductinventory for SiteCode on
    ''' _secondaryConnection, inside the caller's transaction lTrans, which it does not commit.
    ''' Columns used are 0 for the item code, 2 for the amount deducted and 3 for the quantity shown
    ''' in the failure message.
    ''' </summary>
    Private Function PostItemEntries(ByVal lTrans As MySqlTransaction) As Boolean

        Try
            For I As Integer = 0 To Entries.GetUpperBound(0)
                ' The first empty item code ends the list, and later rows are not read.
                If Entries(I, 0) = String.Empty Then
                    Exit For
                ElseIf Entries(I, 0) >= "2" And Entries(I, 0) <= "6" Or Entries(I, 0) = OTHER_IT Or Entries(I, 0) = COMMUNICATION Or Entries(I, 0) = SALES_RE _
                    Then

                Else

                    ' Reached only for codes outside the skip test. And binds tighter than Or, so
                    ' codes from "2" to "6" by string comparison, and the three named codes, are
                    ' skipped. For example, "45" is skipped while "60", "7" and "1" are deducted.
                    ' Qty - @Deduct lets the database subtract from the stored value.
                    _command = New MySqlCommand("UPDATE tblproductinventory SET Qty = Qty - @Deduct where SiteCode = @SiteCode and ItemCode = @ItemCode", _secondaryConnection)
                    _command.Parameters.AddWithValue("@Deduct", Entries(I, 2).ToString)
                    _command.Parameters.AddWithValue("@SiteCode", SiteCode)
                    _command.Parameters.AddWithValue("@ItemCode", Entries(I, 0))
                    _command.Transaction = lTrans
                    ' Zero rows means no match for SiteCode and ItemCode. The method then closes
                    ' _reader and _accountsConnection and returns False.
                    If _command.ExecuteNonQuery = 0 Then

                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error", "0 entries found for Item Code = " & Entries(I, 0) & " Qty = " & Entries(I, 3), "cBackOffice.UpdateBranchInventory", "cBackOffice", 12896).Message, "0 entries found for Item Code = " & Entries(I, 0) & " Qty = " & Entries(I, 3), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                        _reader.Close()
                        _accountsConnection.Close()
                        Exit Function

                    End If
                End If
            Next I

            ' _accountsConnection is closed on both normal exits; the exception path leaves it as
            ' it was.
            _accountsConnection.Close()
            Return True

        Catch ex As Exception
            ' The exception is shown, with Err.Number added to the caption, then captured and
            ' swallowed, so the method returns False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "cBackOffice.UpdateBranchInventory", "cBackOffice", 12933, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Message" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "cBackOffice.UpdateBranchInventory", "cBackOffice", 12935, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

End Class
