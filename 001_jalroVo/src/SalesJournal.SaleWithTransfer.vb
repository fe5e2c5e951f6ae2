' Records a till sale in MySQL as a chain of Boolean steps. SaveSale opens a primary connection
' (AppConfig.ConnectionString) and a secondary one (AppConfig.SettingText28) and starts a
' transaction on each. It runs the cash-balance, line-item, register-total and pending-update
' steps on the primary, then, when asked, the grid postings on the secondary, and commits both
' only after every step returns True. SaveBasicSale runs a shorter chain, UpdateStatus then
' PostLedgerEntry, on one transaction. The private helpers share the class fields _connection,
' _command and _reader, so they rely on one of the two public methods having opened _connection
' first. They report failure with a timed message box and a False result rather than an exception,
' leaving the caller to decide what to roll back and close.
Partial Public NotInheritable Class SalesJournal

    Public Function SaveSale(ByVal paidAmount As Double, ByVal totalAmount As Double, ByVal postToSales As Boolean, _
    ByVal postSales As Boolean, ByVal postPayments As Boolean, ByVal grid As DataGridView) As Boolean
        ' The Finally at the end disposes this object on every exit path. The outer Catch is
        ' reached only if the inner error handler itself throws, because the inner Catch takes
        ' every exception from the main body.
        Dim transactionResources As New AppTransactionResources("TillsTransferCustomer.unk", "PriraVik", 4636)
        Try
            ' Used only for the number lookups at the start of the main sequence and at the start
            ' of each posting block.
            Dim database As New PosDatabase

            Try
                ' The connection goes into the shared _connection field because every helper below
                ' builds its commands on that field.
                _connection = AppTransactionResources.TrackConnection(New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(_connection)

                ' The secondary connection carries trnsSales, so all grid postings live in a
                ' transaction separate from the transfer work.
                _secondaryConnection = AppTransactionResources.TrackConnection(New MySql.Data.MySqlClient.MySqlConnection(AppConfig.SettingText28))
                AppTransactionResources.OpenConnection(_secondaryConnection)

                ' The labels "unkTransfer" and "unkSales" are the same ones passed to Commit at
                ' the end.
                Dim trnsTransfer As MySql.Data.MySqlClient.MySqlTransaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, "unkTransfer")
                Dim trnsSales As MySql.Data.MySqlClient.MySqlTransaction = AppTransactionResources.TrackTransaction(_secondaryConnection.BeginTransaction, "unkSales")

                ' If this lookup fails, the method returns before any helper writes anything.
                If database.LoadIntegerValue(SiteCode, CurrentNumber) = False Then Return False
                ' The primary-side steps run in a fixed order: cash balance, line items, register
                ' total, pending updates. After each failure the sales transaction is rolled back
                ' and both connections closed before returning False, so later steps never run on
                ' a half-finished sale.
                If UpdateCashBalance(trnsTransfer, paidAmount) = False Then
                    AppTransactionResources.Rollback(trnsSales)
                    AppTransactionResources.CloseConnection(_secondaryConnection)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If
                If SaveLineItems(trnsTransfer, paidAmount, totalAmount) = False Then
                    AppTransactionResources.Rollback(trnsSales)
                    AppTransactionResources.CloseConnection(_secondaryConnection)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If
                If UpdateRegisterTotal(trnsTransfer) = False Then
                    AppTransactionResources.Rollback(trnsSales)
                    AppTransactionResources.CloseConnection(_secondaryConnection)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If
                If PostPendingUpdates(trnsTransfer) = False Then
                    AppTransactionResources.Rollback(trnsSales)
                    AppTransactionResources.CloseConnection(_secondaryConnection)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If
                ' postToSales gates the whole secondary side. Inside it, postSales and
                ' postPayments each run the same five steps, with the label "Sales" or
                ' "SalesPayments" passed as the last argument. Both blocks can run in one call,
                ' and each reserves its own number first.
                If postToSales = True Then
                    If postSales = True Then
                        ' A number is reserved before any sales row is written; a failed
                        ' reservation returns False straight away.
                        If database.ReserveNextNumberForPayment(SiteCode, AccountCode) = False Then Return False
                        If SaveGridWithTotals(trnsSales, grid, "Sales") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If SaveSummary(trnsSales, "Sales") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If PostGridAdjustments(trnsSales, grid, "Sales") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If PostGridEntries(trnsSales, grid, "Sales") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If SaveGridEntries(trnsSales, grid, "Sales") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                    End If
                    ' This block does not depend on postSales, so payments can be posted without
                    ' sales.
                    If postPayments = True Then
                        If database.ReserveNextNumberForPayment(SiteCode, AccountCode) = False Then Return False
                        If SaveGridWithTotals(trnsSales, grid, "SalesPayments") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If SaveSummary(trnsSales, "SalesPayments") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If PostGridAdjustments(trnsSales, grid, "SalesPayments") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If PostGridEntries(trnsSales, grid, "SalesPayments") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                        If SaveGridEntries(trnsSales, grid, "SalesPayments") = False Then
                            AppTransactionResources.Rollback(trnsSales)
                            AppTransactionResources.CloseConnection(_secondaryConnection)
                            AppTransactionResources.CloseConnection(_connection)
                            Return False
                        End If
                    End If
                    ' Runs whenever postToSales is True, even if postSales and postPayments are
                    ' both False.
                    If SaveGridToDatabase(trnsSales, grid) = False Then
                        AppTransactionResources.Rollback(trnsSales)
                        AppTransactionResources.CloseConnection(_secondaryConnection)
                        AppTransactionResources.CloseConnection(_connection)
                        Return False
                    End If
                End If
                ' The primary transaction is committed before the secondary one; both connections
                ' are then closed and True is returned.
                AppTransactionResources.Commit(trnsTransfer, "unkTransfer")
                AppTransactionResources.Commit(trnsSales, "unkSales")
                AppTransactionResources.CloseConnection(_connection)
                AppTransactionResources.CloseConnection(_secondaryConnection)
                Return True
            Catch ex As Exception
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unk", "PriraVik", 4820, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unk", "PriraVik", 4822, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        Catch ex As Exception
            ' The failure is recorded on the resource object and rethrown unchanged to the caller.
            transactionResources.RecordFailure(ex)
            Throw
        Finally
            transactionResources.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Single-connection variant. It runs UpdateStatus and then PostLedgerEntry on one transaction,
    ''' rolls back and closes on the first False, and otherwise commits and returns True.
    ''' </summary>
    Public Function SaveBasicSale() As Boolean
        Dim transactionResources As New AppTransactionResources("TillsTransferCustomer.uny", "PriraVik", 4836)
        Try
            Try
                _connection = AppTransactionResources.TrackConnection(New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(_connection)
                Dim trnsTransfer As MySql.Data.MySqlClient.MySqlTransaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, "unkTransfer")
                If UpdateStatus(trnsTransfer) = False Then
                    AppTransactionResources.Rollback(trnsTransfer)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If
                If PostLedgerEntry(trnsTransfer) = False Then
                    AppTransactionResources.Rollback(trnsTransfer)
                    AppTransactionResources.CloseConnection(_connection)
                    Return False
                End If

                AppTransactionResources.Commit(trnsTransfer, "unkTransfer")
                Return True

            Catch ex As Exception
                Try
                    ' The caption also carries Err.Number, which VB sets from the caught
                    ' exception.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.uny", "PriraVik", 4871, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error - " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.uny", "PriraVik", 4873, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        Catch ex As Exception
            transactionResources.RecordFailure(ex)
            Throw
        Finally
            transactionResources.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Adds amount to total_payments on the totals row where sale_trans_nid is
    ''' AppConfig.SettingText01 and the_date is AppConfig.SettingNumber01.
    ''' </summary>
    Private Function UpdateCashBalance(ByVal tse_trns As MySql.Data.MySqlClient.MySqlTransaction, ByVal amount As Double) As Boolean
        Try
            _command.Transaction = tse_trns
            ' The amount is formatted with the invariant culture, so 12.5 always goes into the SQL
            ' as "12.5" and never as "12,5", whatever the machine's regional settings.
            _command = New MySql.Data.MySqlClient.MySqlCommand("update Galledex_TSale_Totals set total_payments=total_payments+" + amount.ToString(Globalization.CultureInfo.InvariantCulture) + " where sale_trans_nid=" + AppConfig.SettingText01 + " and the_date='" + AppConfig.SettingNumber01.ToString() + "'", _connection)
            ' Zero affected rows means no totals row matched. This counts as failure, so SaveSale
            ' stops before the line items are written.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransferCustomer.unt(2)", "tse_Totals", "TillsTransferCustomer.unt(2)", "PriraVik", 4895).Message, "tse_Totals", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unt(2)", "PriraVik", 4904, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unt(2)", "PriraVik", 4906, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Subtracts the row's TotalTip from its total_unkd on the totals row whose the_date equals
    ''' AppConfig.SettingText01.
    ''' </summary>
    Private Function UpdateStatus(ByVal tse_trns As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            _command.Transaction = tse_trns
            ' TotalTip sits inside the SQL text, so MySQL reads it as a column of the same row,
            ' not as a value from this program.
            _command = New MySql.Data.MySqlClient.MySqlCommand("update Galledex_TSale_Totals set total_unkd=total_unkd-TotalTip where the_date='" + AppConfig.SettingText01 + "'", _connection)
            ' As in UpdateCashBalance, a statement that matches no row is reported and returns
            ' False.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransferCustomer.unt(2)", "tse_Totals", "TillsTransferCustomer.unu(4)", "PriraVik", 4921).Message, "tse_Totals", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unu(4)", "PriraVik", 4930, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error - " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unu(4)", "PriraVik", 4932, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs only when transfer rows exist with entity_id equal to AppConfig.SettingText01 and
    ''' entity_type 1; with no such rows it returns True and changes nothing.
    ''' </summary>
    Private Function PostLedgerEntry(ByVal tse_trns As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            _command.Transaction = tse_trns
            _command = New MySql.Data.MySqlClient.MySqlCommand("select nid from tse_transfers where entity_id=" + AppConfig.SettingText01 + " and entity_type=1", _connection)
            _reader = _command.ExecuteReader
            If _reader.HasRows = False Then
                ' The reader must be closed before the next command runs on _connection, because a
                ' MySQL connection allows only one open reader at a time.
                _reader.Close()
                Return True
            End If
            _reader.Close()

            ' Sets hasTipUnkd to 1 and stamps last_update with today's date as yyyy-MM-dd on the
            ' matching transfer rows.
            _command = New MySql.Data.MySqlClient.MySqlCommand("update tse_transfers set hasTipUnkd=1, last_update='" + Format(Now, "yyyy-MM-dd") + "' where entity_id=" + AppConfig.SettingText01 + " and entity_type=1 and entity_id=" + AppConfig.SettingText01 + " and entity_type=1", _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransferCustomer.unv(7)", "tse_transfers", "TillsTransferCustomer.unv(10)", "PriraVik", 4960).Message, "tse_transfers", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            ' Removes the entity's till balance rows. Deleting none counts as failure, so any
            ' entity with transfer rows must also have at least one balance row.
            _command = New MySql.Data.MySqlClient.MySqlCommand("delete from Galledex_Till_XBalance where entity_id=" + AppConfig.SettingText01 + " and entity_type=1", _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransferCustomer.unv(10)", "Galledex_Till_XBalance", "TillsTransferCustomer.unv(10)", "PriraVik", 4968).Message, "Galledex_Till_XBalance", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unv(10)", "PriraVik", 4977, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error - " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unv(10)", "PriraVik", 4979, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Subtracts AppConfig.SettingNumber01 from total_adj on the totals row dated
    ''' AppConfig.SettingText01, but only when the line items hold something.
    ''' </summary>
    Private Function UpdateRegisterTotal(ByVal tse_trns As MySql.Data.MySqlClient.MySqlTransaction) As Boolean
        Try
            ' An empty first cell of LineItems means there are no line items, so there is no
            ' adjustment to post and the step succeeds without touching the database.
            If LineItems(0, 0) = Nothing Then Return True

            _command.Transaction = tse_trns
            _command = New MySql.Data.MySqlClient.MySqlCommand("update Galledex_TSale_Totals set total_adj=total_adj-" + AppConfig.SettingNumber01.ToString() + " where the_date='" + AppConfig.SettingText01 + "'", _connection)
            ' No matching totals row is reported and returns False.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransfer.unw", "tse_Totals", "TillsTransferCustomer.unw(4)", "PriraVik", 4998).Message, "tse_Totals", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unw(4)", "PriraVik", 5007, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unw(4)", "PriraVik", 5009, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes one tse_transfer_details row per filled line-item row. All the rows share one parent
    ''' id, taken from the entity's existing transfer rows plus one.
    ''' </summary>
    Private Function SaveLineItems(ByVal tse_trns As MySql.Data.MySqlClient.MySqlTransaction, ByVal paidAmount As Double, ByVal totalAmount As Double) As Boolean
        Dim rea_cmd As New MySql.Data.MySqlClient.MySqlCommand
        Dim rea_readr As MySql.Data.MySqlClient.MySqlDataReader
        Dim rea_cn As New MySql.Data.MySqlClient.MySqlConnection
        Try
            ' The lookup uses its own connection, rea_cn, which is closed before the inserts; the
            ' inserts themselves run on _connection.
            rea_cn = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            rea_cn.Open()
            rea_cmd.Transaction = tse_trns
            rea_cmd = New MySql.Data.MySqlClient.MySqlCommand("select nid from tse_transfers where entity_id=" + AppConfig.SettingText01 + " and the_date='" + AppConfig.SettingNumber01.ToString() + "' and entity_type=1", rea_cn)
            rea_readr = rea_cmd.ExecuteReader
            If rea_readr.HasRows = True Then
                ' Each row read overwrites SequenceNumber, so it ends at the nid of the last row
                ' returned. With no rows, it keeps whatever value it held before.
                Do While rea_readr.Read
                    SequenceNumber = rea_readr!nid
                Loop
            End If
            rea_readr.Close()
            rea_cn.Close()
            ' Example: rows returned with nid 7 and then 9 leave SequenceNumber at 9, so every
            ' detail row gets parent_id 10.
            SequenceNumber += 1
            Dim rowIndex As Integer
            Dim pamt As String
            Dim tamt, vamt, uamt, samt, amt, adjamt As Double
            Dim adjed As Boolean
            For rowIndex = 0 To LineItems.GetUpperBound(0)
                ' Scanning stops at the first row whose first cell is empty; any rows after that
                ' gap are not saved.
                If LineItems(rowIndex, 0) = Nothing Then Exit For
                ' Only the first saved row carries the sale totals: amount = totalAmount, amount1
                ' = paidAmount and amount2 = their difference rounded to two places. Example: paid
                ' 50 and total 42.37 give "7.63", which converts back to the Double 7.63. Every
                ' later row writes 0 into all three columns.
                If adjed = False Then uamt = totalAmount : samt = paidAmount : vamt = samt - uamt : vamt = Format(vamt, "0.00") : adjed = True Else uamt = 0.0 : samt = 0.0 : vamt = 0.0
                pamt = LineItems(rowIndex, 0)
                amt = LineItems(rowIndex, 1)
                tamt = LineItems(rowIndex, 2)
                ' Example: a row with column 2 = 20 and column 1 = 15 gives 5.
                adjamt = tamt - amt
                ' Columns map as follows: notes takes column 0, escaped with
                ' MySqlHelper.EscapeString; orig_amt takes column 2; osamt takes column 1; tamt
                ' takes their difference; usera takes AppConfig.SettingText01. Numbers use the
                ' invariant culture, so the decimal point is always a dot.
                rea_cmd = New MySql.Data.MySqlClient.MySqlCommand("insert into tse_transfer_details(notes,orig_amt,osamt,tamt,usera,the_date,last_update,parent_id,amount,amount1,amount2) values('" + MySql.Data.MySqlClient.MySqlHelper.EscapeString(pamt) + "','" + tamt.ToString(Globalization.CultureInfo.InvariantCulture) + "','" + amt.ToString(Globalization.CultureInfo.InvariantCulture) + "','" + adjamt.ToString(Globalization.CultureInfo.InvariantCulture) + "','" + AppConfig.SettingText01 + "','" + Format(Now, "yyyy-MM-dd") + "','" + Format(Now, "yyyy-MM-dd") + "'," + SequenceNumber.ToString + "," + uamt.ToString(Globalization.CultureInfo.InvariantCulture) + "," + samt.ToString(Globalization.CultureInfo.InvariantCulture) + "," + vamt.ToString(Globalization.CultureInfo.InvariantCulture) + ")", _connection)
                ' A failed insert returns False at once, leaving the rows inserted before it for
                ' SaveSale to deal with.
                If rea_cmd.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("TillsTransferCustomer.unv(7)", "tse_transfers", "TillsTransferCustomer.unk(8)", "PriraVik", 5081).Message, "tse_transfers", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unk(8)", "PriraVik", 5092, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillsTransferCustomer.unk(8)", "PriraVik", 5094, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
            ' The reader may still be Nothing if the failure happened before ExecuteReader, so it
            ' is closed only when it was created.
            If rea_readr IsNot Nothing Then rea_readr.Close()
            rea_cn.Close()
            Return False
        End Try
    End Function
End Class
