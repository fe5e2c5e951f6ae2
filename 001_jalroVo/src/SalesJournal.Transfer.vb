' Saves a transfer, return, void or refund as a fixed sequence of database writes, through two
' RunTransfer overloads of SalesJournal. Each run reserves a document number through PosDatabase.
' It opens a connection to AppConfig.ConnectionString and, except on the primary-only path, a
' second one to AppConfig.SettingText28, then begins one transaction on each. The class's step
' methods are called in order, each given the transaction of the database it writes to, and the
' first one that returns False rolls back the open transactions, closes the connections and leaves
' with a False result. The transactions are committed only after every step has succeeded, and all
' connections and transactions are registered with AppTransactionResources, whose scope object is
' disposed when the method ends.
Imports MySql.Data.MySqlClient
Imports System.Reflection

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Passed with the method name to AppTransactionResources and AppErrorDiagnostics, so that
    ''' recorded failures are tagged with this class.
    ''' </summary>
    Private Const FormName As String = "SalesJournal"

    'Saving a transfer
    Public Function RunTransfer(dgv As DataGridView, kind As TransactionKind, primaryOnly As Boolean) As Boolean

        ' Result flag that stays False unless a commit path sets it, so every Exit Try taken
        ' before a commit, and every exception caught by the inner handler, makes the function
        ' return False. primaryOnly selects a single-database path that ends at its own commit;
        ' otherwise kind chooses which number is reserved and which transfer-only steps run.
        Dim Save As Boolean
        Dim MySQLTrans As MySqlTransaction
        Dim MySQLTrans2 As MySqlTransaction
        ' The resource scope is created before anything else and disposed in the outer Finally, so
        ' it is released whether the method returns normally or rethrows.
        Dim appResources As New AppTransactionResources(FormName, MethodBase.GetCurrentMethod().Name, 3995)

        Try
            ' The inner Try catches failures of the save steps, reports them and lets the method
            ' return False. The outer Try only sees exceptions raised outside that region, such as
            ' from constructing PosDatabase or from the inner handler itself, and it records and
            ' rethrows them.
            Dim myAuth As New PosDatabase

            Try
                ' The primary-only path records no cashier. The full path reads the current
                ' cashier id before any connection is opened, so CashierId is already set when the
                ' step methods run.
                If primaryOnly Then
                    Me.CashierId = Nothing
                Else
                    Me.CashierId = SqlHelper.GetCurrentCashierId()
                End If

                ' Primary-only path: one connection and one transaction, with no secondary
                ' connection opened here. It finishes with its own commit and Exit Try, so none of
                ' the code below it runs for this path.
                If primaryOnly Then

                    'Initialize Database Connection
                    Me._connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(Me._connection)

                    ' The transaction is begun before the number is reserved, and
                    ' ReserveNextNumberForOrder is given neither the connection nor the
                    ' transaction. A False reservation leaves through Exit Try with Save still
                    ' False.
                    MySQLTrans = AppTransactionResources.TrackTransaction(Me._connection.BeginTransaction, "MySQLTrans")

                    If myAuth.ReserveNextNumberForOrder(Me.DocumentType, Me.AccountCode) = False Then Exit Try

                    ' Grid lines are written before the sale header. Each failure below rolls back
                    ' the single transaction and closes both connection fields before leaving.
                    If Me.SaveGridLines(MySQLTrans, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SaveSaleHeader(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    ' With Shift equal to 0, each code in column 0 of Codes is first removed and
                    ' then inserted again inside the same transaction. The loop uses the RowIndex
                    ' field itself as its counter and stops at the first entry equal to Nothing.
                    ' For example, with codes in rows 0 and 1 and row 2 empty, rows 0 and 1 are
                    ' processed and RowIndex is left at 2.
                    If Me.Shift = 0 Then
                        Me.RowIndex = 0
                        For Me.RowIndex = 0 To Me.Codes.GetUpperBound(0)
                            If Me.Codes(Me.RowIndex, 0) = Nothing Then Exit For

                            If Me.RemoveCodeEntry(MySQLTrans, Me.Codes(Me.RowIndex, 0)) = False Then
                                AppTransactionResources.Rollback(MySQLTrans)
                                AppTransactionResources.CloseConnection(Me._connection)
                                AppTransactionResources.CloseConnection(Me._secondaryConnection)
                                Exit Try
                            End If

                            If Me.InsertCodeEntry(MySQLTrans, Me.Codes(Me.RowIndex, 0)) = False Then
                                AppTransactionResources.Rollback(MySQLTrans)
                                AppTransactionResources.CloseConnection(Me._connection)
                                AppTransactionResources.CloseConnection(Me._secondaryConnection)
                                Exit Try
                            End If
                        Next
                    End If

                    ' The customer charge and then the balance are posted only for a non-empty
                    ' CustomerCode with Shift equal to 1. And does not short-circuit, so both
                    ' comparisons are evaluated. A Shift other than 0 or 1 runs neither the code
                    ' loop nor these postings.
                    If Me.CustomerCode <> String.Empty And Me.Shift = 1 Then
                        If Me.PostCustomerCharge(MySQLTrans) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If

                        If Me.PostCustomerBalance(MySQLTrans) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If
                    End If

                    ' The transaction is committed and Save is set only after every step has
                    ' succeeded. Exit Try then skips the two-database path below.
                    AppTransactionResources.Commit(MySQLTrans, "MySQLTrans")
                    AppTransactionResources.CloseConnection(Me._connection)
                    Save = True
                    Exit Try

                End If

                ' On the full path, TransferOut calls ReserveNextNumberForSeries and TransferIn
                ' calls ReserveNextNumberForBatch; any other kind reserves nothing and goes
                ' straight on. A False reservation ends the method before either connection is
                ' opened.
                Select Case kind
                    Case TransactionKind.TransferOut
                        If myAuth.ReserveNextNumberForSeries(Me.DocumentType, Me.AccountCode) = False Then Exit Try
                    Case TransactionKind.TransferIn
                        If myAuth.ReserveNextNumberForBatch(Me.DocumentType, Me.AccountCode) = False Then Exit Try
                End Select

                'Initialize Database Connection
                Me._connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(Me._connection)

                'Initialize Sales Database Connection
                Me._secondaryConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                AppTransactionResources.OpenConnection(Me._secondaryConnection)

                ' Both transactions are begun before any write, so steps already done on one
                ' database can still be rolled back when a later step on the other fails.
                MySQLTrans = AppTransactionResources.TrackTransaction(Me._connection.BeginTransaction, "MySQLTrans")
                MySQLTrans2 = AppTransactionResources.TrackTransaction(Me._secondaryConnection.BeginTransaction, "MySQLTrans2")

                If Me.SaveEntry(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' A positive Limit adds the session entries and, for the two transfer kinds, the
                ' audit entries; with a Limit of 0 or below, both are skipped.
                If Me.Limit > 0 Then
                    If Me.SaveSessionEntries(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    ' Or evaluates both comparisons, and AndAlso then calls InsertAuditEntries
                    ' only when kind is TransferOut or TransferIn; other kinds pass this step
                    ' without writing.
                    If (kind = TransactionKind.TransferOut Or kind = TransactionKind.TransferIn) AndAlso Me.InsertAuditEntries(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If
                End If

                'Save the Sales
                If Me.PostSalesRows(MySQLTrans2, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                If Me.PostGridRows(MySQLTrans2, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                If Me.SaveQuantityAdjustments(MySQLTrans2, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                If Me.SaveGridItems(MySQLTrans, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                If Me.SaveSessionSummary(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' SaveGridEntries runs with False on every full-path save, and a second time with
                ' True only when Limit is positive, with the False pass first.
                If Me.SaveGridEntries(MySQLTrans, kind, False, dgv) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                If Me.Limit > 0 AndAlso Me.SaveGridEntries(MySQLTrans, kind, True, dgv) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' The ledger entry is posted only when BaseAmount plus CardIn is above zero. For
                ' example, 150 plus 0 posts it, while 0 plus 0, or -20 plus 10, skips it.
                If (Me.BaseAmount + Me.CardIn) > 0 AndAlso Me.PostLedgerEntry(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                'Save Delivery
                If Me.PaymentType = "Delivery" AndAlso Me.SaveDetailEntries(MySQLTrans2, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' Journal rows are saved only for TransferIn with a non-empty BatchReference, as
                ' the last step before the commits.
                If (Me.BatchReference <> String.Empty And kind = TransactionKind.TransferIn) AndAlso Me.SaveJournalRows(MySQLTrans, dgv, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' The primary transaction is committed before the secondary one, as two separate
                ' commits on two connections. Both connections are closed before Save is set.
                AppTransactionResources.Commit(MySQLTrans, "MySQLTrans")
                AppTransactionResources.Commit(MySQLTrans2, "MySQLTrans2")
                AppTransactionResources.CloseConnection(Me._connection)
                AppTransactionResources.CloseConnection(Me._secondaryConnection)
                Save = True

            Catch ex As Exception

                ' The exception goes to AppErrorDiagnostics.Capture, and the Message of its result
                ' is shown in a timed error box titled with Err.Number. Capture is called again in
                ' the Finally, so it runs even if showing the box throws. The exception is not
                ' rethrown, so the function returns False.
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, FormName, MethodBase.GetCurrentMethod().Name, 4271, String.Empty, String.Empty, String.Empty, -1, False).Message, "Oops! Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex, FormName, MethodBase.GetCurrentMethod().Name, 4273, String.Empty, String.Empty, String.Empty, -1, False)
                End Try

            End Try

        Catch ex As Exception
            ' Exceptions that escape the inner region are recorded on the resource scope and
            ' rethrown with Throw, which keeps the original stack trace.
            appResources.RecordFailure(ex)
            Throw
        Finally
            appResources.Dispose()
        End Try

        ' False whenever a reservation, a step or the commit path did not complete.
        Return Save

    End Function

    'Saving a return, void or refund
    Public Function RunTransfer(dgv As DataGridView, kind As TransactionKind) As Boolean

        ' Saves a return, void or refund of the sale in _saleNumber across both databases. The
        ' number that is reserved and the steps that run depend on kind. Refund skips the sales,
        ' grid, line and payment steps and saves a void and a cancellation instead. Every kind
        ' ends with the settlement, the optional sale record steps and the keyed record. Save
        ' stays False unless the final commits are reached.
        Dim Save As Boolean
        Dim MySQLTrans As MySqlTransaction
        Dim MySQLTrans2 As MySqlTransaction
        ' The resource scope wraps the whole method and is disposed in the outer Finally, whether
        ' the method returns or rethrows.
        Dim appResources As New AppTransactionResources(FormName, MethodBase.GetCurrentMethod().Name, 4287)

        Try
            Dim myAuth As New PosDatabase
            Me.KeyValue = Replace(Me.KeyValue, "", String.Empty)

            Try
                ' ReturnInvoice and VoidInvoice reserve through ReserveNextNumberForInvoice,
                ' ReturnReceipt and VoidReceipt through ReserveNextNumberForReceipt, and Refund
                ' through ReserveNextNumberForRefund, each given _saleNumber and AccountCode; any
                ' other kind reserves nothing. A False result ends the method before any
                ' connection is opened.
                Select Case kind
                    Case TransactionKind.ReturnInvoice, TransactionKind.VoidInvoice
                        If myAuth.ReserveNextNumberForInvoice(Me._saleNumber, Me.AccountCode) = False Then Exit Try
                    Case TransactionKind.ReturnReceipt, TransactionKind.VoidReceipt
                        If myAuth.ReserveNextNumberForReceipt(Me._saleNumber, Me.AccountCode) = False Then Exit Try
                    Case TransactionKind.Refund
                        If myAuth.ReserveNextNumberForRefund(Me._saleNumber, Me.AccountCode) = False Then Exit Try
                End Select

                'Initialize Database Connection
                Me._connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                AppTransactionResources.OpenConnection(Me._connection)

                'Initialize Sales Database Connection
                Me._secondaryConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
                AppTransactionResources.OpenConnection(Me._secondaryConnection)

                ' TryLoadFirstValue runs after both connections are open but before either
                ' transaction begins. If it returns False, the method leaves with Save False and
                ' no transaction started.
                If Me.TryLoadFirstValue(Me._saleNumber, Me.TerminalId, Me.Elevation, False) = False Then Exit Try

                ' Both transactions exist before the first write, so a failure in any later step
                ' can roll back work already done on either database.
                MySQLTrans = AppTransactionResources.TrackTransaction(Me._connection.BeginTransaction, "MySQLTrans")
                MySQLTrans2 = AppTransactionResources.TrackTransaction(Me._secondaryConnection.BeginTransaction, "MySQLTrans2")

                If Me.SaveEntry(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' With a positive Limit, batch entries are saved for every kind, and PostLines
                ' runs only for ReturnInvoice, ReturnReceipt and Refund, so the two void kinds
                ' skip it.
                If Me.Limit > 0 Then
                    If Me.SaveBatchEntries(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If (kind = TransactionKind.ReturnInvoice Or kind = TransactionKind.ReturnReceipt Or kind = TransactionKind.Refund) AndAlso Me.PostLines(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If
                End If

                ' Every kind except Refund writes the sales rows, grid rows and discount
                ' adjustments to the secondary database. It then writes the sale lines, payment
                ' lines, summary, payment, line entries and ledger entry to the primary one.
                If kind <> TransactionKind.Refund Then

                    'Save the Sales
                    If Me.PostSalesRows(MySQLTrans2, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.PostGridRows(MySQLTrans2, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SaveDiscountAdjustments(MySQLTrans2, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SaveSaleLines(MySQLTrans, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SavePaymentLines(MySQLTrans, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SaveSummary(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SavePayment(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    ' SaveLines always runs with False, False. With a positive Limit it runs again
                    ' with True, False, and when DiscountAmount is also above zero, a third time
                    ' with True, True. For example, Limit 1 with DiscountAmount 0 gives two calls,
                    ' and Limit 0 gives one call whatever the discount.
                    If Me.SaveLines(MySQLTrans, kind, False, False, dgv) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.Limit > 0 Then
                        If Me.SaveLines(MySQLTrans, kind, True, False, dgv) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.Rollback(MySQLTrans2)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If

                        If Me.DiscountAmount > 0 AndAlso Me.SaveLines(MySQLTrans, kind, True, True, dgv) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.Rollback(MySQLTrans2)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If
                    End If

                    'Void Delivery
                    If Me.Description = "Delivery" AndAlso Me.SaveGridRows(MySQLTrans2, dgv, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    ' The four-argument SaveEntry follows the same pattern as SaveLines. There is
                    ' one call with False, False, a second with True, False when Limit is
                    ' positive, and a third with True, True when DiscountAmount is also positive.
                    If Me.SaveEntry(MySQLTrans, kind, False, False) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.Limit > 0 Then
                        If Me.SaveEntry(MySQLTrans, kind, True, False) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.Rollback(MySQLTrans2)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If

                        If Me.DiscountAmount > 0 AndAlso Me.SaveEntry(MySQLTrans, kind, True, True) = False Then
                            AppTransactionResources.Rollback(MySQLTrans)
                            AppTransactionResources.Rollback(MySQLTrans2)
                            AppTransactionResources.CloseConnection(Me._connection)
                            AppTransactionResources.CloseConnection(Me._secondaryConnection)
                            Exit Try
                        End If
                    End If

                    ' PostEntry runs only when BaseAmount plus CardIn is above zero. For example,
                    ' 0 plus 25 posts it and 0 plus 0 does not.
                    If (Me.BaseAmount + Me.CardIn) > 0 AndAlso Me.PostEntry(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                End If

                ' A refund skipped the whole block above and instead saves a void and then a
                ' cancellation, both through the primary transaction.
                If kind = TransactionKind.Refund Then
                    If Me.SaveVoid(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.SaveCancellation(MySQLTrans, kind) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If
                End If

                ' The steps from here on run for every kind, refunds included, and all of them
                ' write through MySQLTrans.
                If Me.PostSettlement(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' VoidSaleRecord is called only when IsPaid is True; AndAlso keeps it from being
                ' called otherwise.
                If Me.IsPaid AndAlso Me.VoidSaleRecord(MySQLTrans) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' IncludeDetails controls both steps together. UpdateSaleRecord runs only after
                ' IssueOrderStock has succeeded.
                If Me.IncludeDetails Then
                    If Me.IssueOrderStock(MySQLTrans, dgv) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If

                    If Me.UpdateSaleRecord(MySQLTrans) = False Then
                        AppTransactionResources.Rollback(MySQLTrans)
                        AppTransactionResources.Rollback(MySQLTrans2)
                        AppTransactionResources.CloseConnection(Me._connection)
                        AppTransactionResources.CloseConnection(Me._secondaryConnection)
                        Exit Try
                    End If
                End If

                ' UpsertKeyedRecord is the last write, and its failure still rolls back everything
                ' done in both transactions.
                If Me.UpsertKeyedRecord(MySQLTrans, kind) = False Then
                    AppTransactionResources.Rollback(MySQLTrans)
                    AppTransactionResources.Rollback(MySQLTrans2)
                    AppTransactionResources.CloseConnection(Me._connection)
                    AppTransactionResources.CloseConnection(Me._secondaryConnection)
                    Exit Try
                End If

                ' The primary transaction is committed before the secondary one, both connections
                ' are closed, and only then is Save set to True.
                AppTransactionResources.Commit(MySQLTrans, "MySQLTrans")
                AppTransactionResources.Commit(MySQLTrans2, "MySQLTrans2")
                AppTransactionResources.CloseConnection(Me._connection)
                AppTransactionResources.CloseConnection(Me._secondaryConnection)
                Save = True

            Catch ex As Exception

                ' Reporting is the same as in the transfer overload, but _hasError is also set on
                ' the instance. It is set after the box is shown, so it stays unset if showing the
                ' box throws.
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, FormName, MethodBase.GetCurrentMethod().Name, 4619, String.Empty, String.Empty, String.Empty, -1, False).Message, "Oops! Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    _hasError = True
                Finally
                    AppErrorDiagnostics.Capture(ex, FormName, MethodBase.GetCurrentMethod().Name, 4622, String.Empty, String.Empty, String.Empty, -1, False)
                End Try

            End Try

        Catch ex As Exception
            ' Exceptions that escape the inner region are recorded on the resource scope and
            ' rethrown with their original stack trace.
            appResources.RecordFailure(ex)
            Throw
        Finally
            appResources.Dispose()
        End Try

        Return Save

    End Function

End Class
