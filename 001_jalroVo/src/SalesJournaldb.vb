Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Remote connection built from AppConfig.SettingText21 and shared by RunSync and its steps.
    ''' PostCashVariance and MirrorRecords each replace it with a new connection, so after a step it
    ''' refers to whichever connection was assigned last.
    ''' </summary>
    Private _remoteConnection As MySqlConnection

    ''' <summary>
    ''' Runs the whole sync. It first checks that the remote database returns at least one row, then
    ''' runs seven steps in a fixed order and stops at the first one that returns False. Last, it
    ''' writes one closing row remotely. It returns True once all steps succeed, even if that
    ''' closing write affects no rows. If an exception occurs, the handler reports it and the
    ''' function returns its default False.
    ''' </summary>
    Private Function RunSync() As Boolean
        Try
            _remoteConnection = New MySqlConnection(AppConfig.SettingText21)
            _remoteConnection.Open()
            ' Query on the remote connection, filtered with AppConfig.SettingText01. Only whether
            ' any row comes back is used; the row contents are never read.
            _command = New MySqlCommand(CallerInspector.us(-599244548) & AppConfig.SettingText01 & CallerInspector.us(-599244585), _remoteConnection)
            _reader = _command.ExecuteReader
            ' With no matching remote row, the sync ends before any step writes data. The message
            ' box closes itself after 8000 ms.
            If Not _reader.HasRows Then
                _reader.Close()
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599244618), CallerInspector.us(-599240834), CallerInspector.us(-599240885), CallerInspector.us(-599004355), 12389).Message, CallerInspector.us(-599240834), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            _reader.Close()

            ' Closed here because each step opens its own connections and reassigns
            ' _remoteConnection.
            _remoteConnection.Close()

            ' The steps share the connection, command and reader fields, so their order matters. A
            ' False from any step ends RunSync with False and the later steps never run. Work
            ' already committed by earlier steps stays in place.
            If Not PostCashVariance() Then
                Return False
            End If

            If Not MirrorRecords() Then
                Return False
            End If

            If Not TransferTransactions() Then
                Return False
            End If

            If Not SyncPendingRecords() Then
                Return False
            End If

            If Not ProcessRollover() Then
                Return False
            End If

            If Not RunSync2() Then
                Return False
            End If

            If Not CommitAcrossConnections() Then
                Return False
            End If

            ' A fresh connection is opened for the closing write, built from the same setting as
            ' the opening check.
            _remoteConnection = New MySqlConnection(AppConfig.SettingText21)
            _remoteConnection.Open()
            ' The closing row combines several AppConfig settings with the current date and the
            ' current time. Each is rendered with its own format string.
            _command = New MySqlCommand(CallerInspector.us(-599240918) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText20 & CallerInspector.us(-599068333) & AppConfig.SettingText06 & CallerInspector.us(-599240759) & Format(Now, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & AppConfig.SettingText17 & CallerInspector.us(-599068333) & AppConfig.SettingText53 & CallerInspector.us(-599068333) & AppConfig.SettingText18 & CallerInspector.us(-599125904), _remoteConnection)
            ' Zero affected rows is only reported. Execution falls through and RunSync still
            ' returns True.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599240773), CallerInspector.us(-599240828), CallerInspector.us(-599240885), CallerInspector.us(-599004355), 12413).Message, CallerInspector.us(-599240828), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            End If
            _remoteConnection.Close()
            Return True

        Catch ex As Exception
            Try
                ' Both cases show a message and set _hasError; they differ only in the label
                ' passed to Describe. The Finally then logs the exception again through Capture,
                ' whichever branch ran, and the function returns its default False.
                Select Case Err.Number
                    Case 5
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex, CallerInspector.us(-599241121), CallerInspector.us(-599240885), CallerInspector.us(-599004355), 12428), CallerInspector.us(-599103843) & ex.Message & CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        _hasError = True
                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex, CallerInspector.us(-599241215), CallerInspector.us(-599240885), CallerInspector.us(-599004355), 12433), CallerInspector.us(-599103843) & ex.Message & CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        _hasError = True
                End Select
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599240885), CallerInspector.us(-599004355), 12439, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Copies each local row matching AppConfig.SettingText01 to the remote database. Along the way
    ''' it sums a difference from rows whose code column holds one of seven values, and posts that
    ''' difference remotely when it is nonzero. It then runs a local command with the same filter.
    ''' Each connection gets its own transaction, and both are committed only when every write
    ''' affected at least one row. Any earlier False return leaves them uncommitted.
    ''' </summary>
    Private Function PostCashVariance() As Boolean

        ' Every exit, including the early Return statements, leaves through this Using block, so
        ' resources is disposed on each path.
        Using resources As New AppTransactionResources(CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12447)

            Try

                Dim variance, otherAmount As Double

                variance = 0

                ' otherAmount is never changed below, so the second posting always writes 0 for
                ' it.
                otherAmount = 0

                Try

                    ' The local database comes from AppConfig.ConnectionString and the remote one
                    ' from AppConfig.SettingText21. Both are opened before anything is read.
                    _connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(_connection)

                    _remoteConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText21))
                    AppTransactionResources.OpenConnection(_remoteConnection)

                    ' Transactions are begun on both connections before any read or write. The
                    ' name passed with each is the same label used again when committing it.
                    Dim localTransaction As MySqlTransaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, CallerInspector.us(-599007331))
                    Dim remoteTransaction As MySqlTransaction = AppTransactionResources.TrackTransaction(_remoteConnection.BeginTransaction, CallerInspector.us(-599241023))

                    _command = New MySqlCommand(CallerInspector.us(-599241037) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                    _reader = _command.ExecuteReader
                    ' No local rows means there is nothing to copy. The step returns True so
                    ' RunSync continues, with the transactions never committed.
                    If Not _reader.HasRows Then
                        _reader.Close()
                        Return True
                    End If
                    Do While _reader.Read
                        With _reader
                            ' Only rows whose code column equals one of these seven values count
                            ' toward the variance. Every row, matched or not, is still copied
                            ' below.
                            If .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599103058) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599103079) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599116793) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599116559) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599116565) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599116571) Or .Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599116619) Then
                                ' For two matching rows whose column pairs are (100, 80) and (50,
                                ' 90), variance goes 0 + 100 - 80 = 20, then 20 + 50 - 90 = -20.
                                variance = variance + .Item(CallerInspector.us(-599044318)) - .Item(CallerInspector.us(-599241272))
                            End If
                            ' The insert runs on the remote connection, which is why it can
                            ' execute while _reader still holds the local one. Numbers pass
                            ' through Convert.ToString with InvariantCulture, so 12.5 is written
                            ' with a period on any locale. Text passes through EscapeSqlValue, and
                            ' dates go through Format.
                            _command = New MySqlCommand(CallerInspector.us(-599241273) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText20 & CallerInspector.us(-599241503) & Format(.Item(CallerInspector.us(-599100880)), CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(.Item(CallerInspector.us(-599241505)), CallerInspector.us(-599122830)) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599241523)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(.Item(CallerInspector.us(-599116477))) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599119168)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(.Item(CallerInspector.us(-599116723))) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599044318)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599071428)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599071443)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599015928)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599241272)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599241543)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599241559)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599003502)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(.Item(CallerInspector.us(-599241575))) & CallerInspector.us(-599068333) & EscapeSqlValue(.Item(CallerInspector.us(-599241591))) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599115795)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599115818)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599075446)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599241600)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599241871)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _remoteConnection)
                            ' A zero row count ends the step with False before the postings, the
                            ' local command and both commits.
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599241888), CallerInspector.us(-599241944), CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12490).Message, CallerInspector.us(-599241944), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                Return False
                            End If
                        End With
                    Loop
                    _reader.Close()

                    ' A zero total skips both postings and goes straight to the local command.
                    If variance <> 0 Then

                        Dim direction As String
                        ' With variance -20 the first direction string is chosen; with +20 the
                        ' second one is.
                        If variance < 0 Then
                            direction = CallerInspector.us(-599241732)
                        Else
                            direction = CallerInspector.us(-599241751)
                        End If

                        ' Writes the negated total twice, so -20 is written as 20 and 20 as -20.
                        _command = New MySqlCommand(CallerInspector.us(-599241758) & (variance * -1).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599024433) & (variance * -1).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & AppConfig.SettingText01 & CallerInspector.us(-599241793) & AppConfig.SettingText20 & CallerInspector.us(-599098608), _remoteConnection)
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599241819), CallerInspector.us(-599242131), CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12510).Message, CallerInspector.us(-599242131), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If

                        ' Writes the direction with the magnitude from Math.Abs, so -20 and 20
                        ' both appear as 20 and only the direction tells them apart. The date
                        ' comes from BusinessDate, while the time comes from Now.
                        _command = New MySqlCommand(CallerInspector.us(-599242173) & AppConfig.SettingText01 & CallerInspector.us(-599242042) & direction & CallerInspector.us(-599068333) & AppConfig.SettingText20 & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599068367) & Math.Abs(variance).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599068367) & otherAmount.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599242065) & AppConfig.SettingText17 & CallerInspector.us(-599068333) & AppConfig.SettingText06 & CallerInspector.us(-599125904), _remoteConnection)
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599242384), CallerInspector.us(-599242417), CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12520).Message, CallerInspector.us(-599242417), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Return False
                        End If

                    End If

                    ' Local command with the same filter tail as the first read. If it affects no
                    ' rows, the step returns False and neither transaction is committed, although
                    ' the remote inserts have already run in theirs.
                    _command = New MySqlCommand(CallerInspector.us(-599242460) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599242250), CallerInspector.us(-599242309), CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12531).Message, CallerInspector.us(-599242309), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If

                    ' The remote transaction is committed before the local one.
                    AppTransactionResources.Commit(remoteTransaction, CallerInspector.us(-599241023))
                    AppTransactionResources.Commit(localTransaction, CallerInspector.us(-599007331))

                    ' Both connections are closed only on this success path. Early returns leave
                    ' them to the Using block.
                    AppTransactionResources.CloseConnection(_connection)
                    AppTransactionResources.CloseConnection(_remoteConnection)

                    Return True

                Catch ex As Exception
                    Try
                        ' Any exception in the step is shown here and swallowed, so the function
                        ' ends with its default False and RunSync stops. Capture runs once to
                        ' build the message and again in Finally.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12546, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Finally
                        AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599240980), CallerInspector.us(-599004355), 12548, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                End Try

            Catch outerEx As Exception
                ' Reached only if the inner handler itself throws, since the inner Catch takes
                ' every Exception. The failure is recorded on resources and rethrown to RunSync's
                ' handler.
                resources.RecordFailure(outerEx)
                Throw
            End Try

        End Using

    End Function

    ''' <summary>
    ''' Follows the same pattern as PostCashVariance without the variance. Each local row matching
    ''' AppConfig.SettingText01 becomes one remote statement built with AppConfig.SettingText20.
    ''' Then a local command with the same filter runs, and the remote transaction is committed
    ''' before the local one. Any zero row count returns False with both transactions uncommitted.
    ''' </summary>
    Private Function MirrorRecords() As Boolean

        Using resources As New AppTransactionResources(CallerInspector.us(-599242360), CallerInspector.us(-599004355), 12562)

            Try

                Try

                    _connection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.ConnectionString))
                    AppTransactionResources.OpenConnection(_connection)

                    _remoteConnection = AppTransactionResources.TrackConnection(New MySqlConnection(AppConfig.SettingText21))
                    AppTransactionResources.OpenConnection(_remoteConnection)

                    Dim localTransaction As MySqlTransaction = AppTransactionResources.TrackTransaction(_connection.BeginTransaction, CallerInspector.us(-599007331))
                    Dim remoteTransaction As MySqlTransaction = AppTransactionResources.TrackTransaction(_remoteConnection.BeginTransaction, CallerInspector.us(-599241023))

                    _command = New MySqlCommand(CallerInspector.us(-599242643) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                    _reader = _command.ExecuteReader
                    ' An empty local result returns True, so RunSync goes on to
                    ' TransferTransactions.
                    If Not _reader.HasRows Then
                        _reader.Close()
                        Return True
                    End If
                    Do While _reader.Read
                        With _reader
                            ' Unlike the copy in PostCashVariance, SettingText01 is placed among
                            ' the row values rather than first, and a different set of columns is
                            ' copied. The same InvariantCulture, EscapeSqlValue and Format
                            ' handling applies.
                            _command = New MySqlCommand(CallerInspector.us(-599242525) & AppConfig.SettingText20 & CallerInspector.us(-599241503) & EscapeSqlValue(.Item(CallerInspector.us(-599116477))) & CallerInspector.us(-599068333) & EscapeSqlValue(.Item(CallerInspector.us(-599115791))) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599115795)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599119168)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(.Item(CallerInspector.us(-599100880)), CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & EscapeSqlValue(.Item(CallerInspector.us(-599116009))) & CallerInspector.us(-599068367) & Convert.ToString(.Item(CallerInspector.us(-599115818)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599119539)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599238829)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599115915)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599119581)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599119586)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(.Item(CallerInspector.us(-599116032)), Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _remoteConnection)
                            ' A failed copy of any single row abandons the whole step. Rows
                            ' already sent stay inside the uncommitted remote transaction.
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599238847), CallerInspector.us(-599238903), CallerInspector.us(-599242360), CallerInspector.us(-599004355), 12596).Message, CallerInspector.us(-599238903), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                Return False
                            End If
                        End With
                    Loop
                    _reader.Close()

                    ' Runs only after every row was copied. It uses the same filter tail as the
                    ' read above.
                    _command = New MySqlCommand(CallerInspector.us(-599238673) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599238735), CallerInspector.us(-599238782), CallerInspector.us(-599242360), CallerInspector.us(-599004355), 12610).Message, CallerInspector.us(-599238782), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Return False
                    End If

                    ' Commits happen in the same order as in PostCashVariance, remote first.
                    AppTransactionResources.Commit(remoteTransaction, CallerInspector.us(-599241023))
                    AppTransactionResources.Commit(localTransaction, CallerInspector.us(-599007331))

                    AppTransactionResources.CloseConnection(_connection)
                    AppTransactionResources.CloseConnection(_remoteConnection)

                    Return True

                Catch ex As Exception
                    Try
                        ' Exceptions are reported and swallowed here, giving the default False to
                        ' RunSync.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599242360), CallerInspector.us(-599004355), 12625, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Finally
                        AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599242360), CallerInspector.us(-599004355), 12627, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                End Try

            Catch outerEx As Exception
                ' Only failures thrown by the inner handler reach this point. They are recorded
                ' and rethrown.
                resources.RecordFailure(outerEx)
                Throw
            End Try

        End Using

    End Function

    ' No body for these two sync steps is in the tree, so they copy nothing and report success.
    Private Function SyncPendingRecords() As Boolean
        ' RunSync checks each step's result in turn, so this constant True lets ProcessRollover
        ' run next.
        Return True
    End Function

    Private Function RunSync2() As Boolean
        ' This True passes control on to CommitAcrossConnections in RunSync.
        Return True
    End Function

End Class
