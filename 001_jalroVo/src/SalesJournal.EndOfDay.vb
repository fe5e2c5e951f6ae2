' Runs an end-of-day posting chain for the sales journal across two MySQL databases, holding one
' transaction on each until every step has passed, then replays stock movements and may run a
' sync. Execute opens both connections through an AppTransactionResources object and begins
' mainTransaction and secondaryTransaction. It then calls a fixed sequence of Boolean step
' methods, each given one of the two transactions. A step that returns False triggers a rollback
' and ends the run with False. After each step it writes a stage name and the time onto the backup
' progress form and pumps the message loop. Only after the whole chain passes are both
' transactions committed; the main connection is then closed, and the replay and the optional sync
' run outside any transaction.
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports MySql.Data.MySqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Partial Public NotInheritable Class SalesJournal

    Dim _auditConnection As MySqlConnection

    ''' <summary>
    ''' Returns True only after both commits have gone through. Every Exit Function before that
    ''' leaves the function-name variable at its default of False, and the final Return passes that
    ''' value back.
    ''' </summary>
    Public Function Execute() As Boolean

        ' Every connection and transaction opened below is registered with this object, which is
        ' disposed in the outer Finally on every path. It is created before either Try, so an
        ' exception from its constructor is not handled by this function.
        Dim resources As New jalroVo.AppTransactionResources("cj", "cbhBackupSingleTransactionRecovery", 5896)
        ' The outer Try only records and rethrows what escapes the inner handler. The inner Try
        ' catches every other exception, reports it and does not rethrow it.
        Try
        Try
            ' Both connections are opened before any transaction begins, so a failure to open one
            ' lands in the inner Catch with nothing yet to roll back.
            _connection = resources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
            resources.OpenConnection(_connection)
            ' The second connection takes its connection string from SettingText28. It carries
            ' secondaryTransaction and stays open until the replay has finished.
            _secondaryConnection = resources.TrackConnection(New MySqlConnection(AppConfig.SettingText28))
            resources.OpenConnection(_secondaryConnection)

            ' SET GLOBAL changes the server-wide net_write_timeout, so the MySQL account needs the
            ' privilege to set global variables. It is sent on each connection so that both
            ' servers receive it when the two connection strings point at different servers. A
            ' failure here throws into the inner Catch before any transaction exists.
            _command = New MySqlCommand("set global net_write_timeout=10000000;", _connection)
            _command.ExecuteNonQuery()
            _command = New MySqlCommand("set global net_write_timeout=10000000;", _secondaryConnection)
            _command.ExecuteNonQuery()

            ' The labels given when tracking are passed again to Commit, which pairs each commit
            ' with the tracked transaction of the same name.
            Dim mainTransaction As MySqlTransaction = resources.TrackTransaction(_connection.BeginTransaction(), "cbhCash1")
            Dim secondaryTransaction As MySqlTransaction = resources.TrackTransaction(_secondaryConnection.BeginTransaction(), "cbhAudit1")

            ' This runs on mainTransaction, so any writes it makes there share mainTransaction's commit or rollback.
            SqlHelper.BackupTransit(_connection, AppConfig.SettingText01, "transit", mainTransaction)

            ' Every step below follows one pattern with a Boolean result. On False, both
            ' transactions are rolled back, both connections are closed and the function exits
            ' with Execute still False. Because BackupTransit ran on mainTransaction, this
            ' rollback also discards its writes.
            If Not LoadBatchId(mainTransaction) Then
                resources.Rollback(mainTransaction)
                resources.Rollback(secondaryTransaction)
                resources.CloseConnection(_connection)
                resources.CloseConnection(_secondaryConnection)
                Exit Function

            Else

                ' Application.DoEvents lets the form repaint the new text, since the chain
                ' otherwise runs synchronously without yielding to the message loop. The time uses
                ' a 12-hour clock, so the tt designator is what separates morning from evening.
                AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupTransit"
                AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                Application.DoEvents()

                ' Runs on mainTransaction, so it can see the uncommitted rows written by
                ' BackupTransit and LoadBatchId in the same transaction.
                If Not ExportDailyTotals(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function


                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupHistoryTrail"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                ' Steps given secondaryTransaction write through the secondary connection. A failure in any step
                ' still rolls back both transactions.
                If Not SaveGroupedTotals(secondaryTransaction) Then
                    ' A step on the secondary connection failing still rolls back mainTransaction
                    ' too, so neither database keeps partial work from this run.
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupHistoryTrail"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not ApplyDailyTotals(secondaryTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupPosAudit"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not ApplyGroupedTotals(secondaryTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupMealSessions"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If


                ' The chain switches back to mainTransaction here. Under MySQL's default isolation
                ' level, a step sees uncommitted rows from earlier steps only if they went through
                ' the same transaction, not those written on the other connection.
                If Not SaveDetailedTotals(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupDepartments"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not PostDailyTotals(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupDiscounts"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If


                If Not SyncHeaderRecords(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupForeignCurrency"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If


                ' SaveEntry is given the JournalTotals kind, and here it writes through
                ' mainTransaction like the steps around it.
                If Not SaveEntry(mainTransaction, TransactionKind.JournalTotals) Then

                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function

                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "transitJrnlTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                ' Under the default binary Option Compare this test is case-sensitive. Any other
                ' value of Status skips SyncItemRecords entirely, while the progress update after
                ' this block runs either way.
                If Status = "Yes" Then

                    If Not SyncItemRecords(mainTransaction) Then

                        resources.Rollback(mainTransaction)
                        resources.Rollback(secondaryTransaction)
                        resources.CloseConnection(_connection)
                        resources.CloseConnection(_secondaryConnection)
                        Exit Function

                    End If


                End If
                AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "transitProducts"
                AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                Application.DoEvents()

                If Not SyncSalesEntries(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "transitPayments"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SyncPaymentEntries(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "transitReceipts"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SyncDiscountRecords(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)

                    Exit Function


                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupCashUps"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SyncTaxRecords(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupDepartmentTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SaveDiscountTotals(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupDiscountTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not EnsureDailyRecord(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupPaymentTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SyncCashDrawerRecords(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupVatTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If


                If Not ValidateWeekday(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "backupProductTotals"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not SyncRefundEntries(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Logistical_Data"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                ' This step returns to secondaryTransaction, so its writes commit or roll back
                ' with the other secondary-connection steps, not with the surrounding
                ' main-connection ones.
                If Not SyncWeeklySchedule(secondaryTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Tax_tbl"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()
                End If

                ' This step has no Else branch. The progress update below is reached only because
                ' the failure branch exits first.
                If Not ApplyTransactionUpdate(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function

                End If
                AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Manual_Reasons"
                AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                Application.DoEvents()

                If Not ApplyLocalChanges(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Local_Changes"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not PostDailySummary(mainTransaction) Then
                    resources.Rollback(mainTransaction)
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function
                Else
                    AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Summary Tables"
                    AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
                    Application.DoEvents()

                End If

                If Not AdjustStockLevels(secondaryTransaction) Then
                    resources.Rollback(secondaryTransaction)
                    resources.CloseConnection(_connection)
                    resources.CloseConnection(_secondaryConnection)
                    Exit Function

                End If


            End If

            ' Nothing is committed before this point, and it is reached only after every step has
            ' returned True. mainTransaction is committed before secondaryTransaction.
            resources.Commit(mainTransaction, "cbhCash1")
            ' The two commits are separate calls. If the second one throws, the first stays
            ' committed and the inner Catch reports the error with Execute still False.
            resources.Commit(secondaryTransaction, "cbhAudit1")


            AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Backup Files..."
            AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
            Application.DoEvents()

            ' The main connection is closed as soon as its work is committed. Later code only
            ' checks its State before trying to close it again.
            resources.CloseConnection(_connection)


            AppContext.Current.BackupProgressForm.cbhLastBackupDate.Text = "Backup File..."
            AppContext.Current.BackupProgressForm.cbhLastBackupTime.Text = Format(Now, "dd-MM-yyyy hh:mm:ss tt")
            Application.DoEvents()

            ' ReplayStockMovements takes no transaction, so whatever it writes falls outside both
            ' committed transactions and cannot be undone by rolling either back.
            If Not ReplayStockMovements() Then
                resources.CloseConnection(_secondaryConnection)
                Execute = True
                Exit Try
            End If

            resources.CloseConnection(_secondaryConnection)
            Execute = True
            ' And and Or evaluate both operands here, unlike AndAlso and OrElse. Only the
            ' spellings "Sip" and "SiP" are tested for SettingText22, so under binary comparison
            ' "SIP" or "sip" skip the sync.
            If AppConfig.SettingText19 = "Yes" And (AppConfig.SettingText22 = "Sip" Or AppConfig.SettingText22 = "SiP") Then
                If Not RunSync() Then
                    ' Both branches close whichever connections are still open. The State checks
                    ' keep a connection that was already closed from being closed a second time.
                    If _connection.State = ConnectionState.Open Then resources.CloseConnection(_connection)
                    If _auditConnection.State = ConnectionState.Open Then resources.CloseConnection(_auditConnection)
                    If _secondaryConnection.State = ConnectionState.Open Then resources.CloseConnection(_secondaryConnection)
                    Exit Try
                Else
                    If _connection.State = ConnectionState.Open Then resources.CloseConnection(_connection)
                    If _auditConnection.State = ConnectionState.Open Then resources.CloseConnection(_auditConnection)
                    If _secondaryConnection.State = ConnectionState.Open Then resources.CloseConnection(_secondaryConnection)
                End If
            End If
            ' Execute is True on every path that reaches this line, whether the sync ran or not.
            Execute = True

        Catch ex As Exception

            Try
                ' The error appears in a timed message box whose title includes Err.Number, and
                ' Finally records it again. Each exception reaching this handler is therefore
                ' passed to Capture twice, first with 6400 and then with 6402. Because nothing is
                ' rethrown, Execute keeps its current value: False for any failure up to and
                ' including the commits and replay, True for one raised during the sync.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "cj", "cbhBackupSingleTransactionRecovery", 6400, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Transaction Error in cbhBackupSingleTransactionRecovery Cash in function cbhBackupSingleTransactionRecovery Error" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "cj", "cbhBackupSingleTransactionRecovery", 6402, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try


        End Try
        Catch failure As Exception
            ' Reached only by an exception thrown inside the inner Catch itself, such as from
            ' showing the message box. RecordFailure logs it and Throw rethrows it with its
            ' original stack trace, after the Finally below has disposed the resources.
            resources.RecordFailure(failure)
            Throw
        Finally
            ' Runs on every path out of the function, including each Exit Function and Exit Try
            ' above.
            resources.Dispose()
        End Try
        Return Execute
    End Function

    ' No body for these three posting steps is in the tree, so they post nothing and return False,
    ' and Execute rolls back.
    Private Function SaveDiscountTotals(ByVal transaction As MySqlTransaction) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Execute calls this on mainTransaction after SyncCashDrawerRecords and before
    ''' SyncRefundEntries.
    ''' </summary>
    Private Function ValidateWeekday(ByVal transaction As MySqlTransaction) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Execute calls this on mainTransaction after ApplyTransactionUpdate and before
    ''' PostDailySummary.
    ''' </summary>
    Private Function ApplyLocalChanges(ByVal transaction As MySqlTransaction) As Boolean
        Return False
    End Function

End Class
