Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Connection to the database named by AppConfig.SettingText21, opened by
    ''' CommitAcrossConnections as the destination for the copied rows; the other methods here never
    ''' use it.
    ''' </summary>
    Private _targetConnection As MySqlConnection

    ''' <summary>
    ''' Returns True when the account is filtered out or the insert reports at least one row; a
    ''' zero-row insert or any exception returns False. The statement runs on the caller's
    ''' connection and replaces the shared _command field.
    ''' </summary>
    Private Function InsertJournalEntry(ByVal entryType As String, ByVal itemCode As String, ByVal unitCost As Double, ByVal accountCode As String, ByVal description As String, ByVal reference As String, ByVal extraA As String, ByVal extraB As String, ByVal quantity As Double, ByVal category As String, ByVal narration As String, ByVal unitName As String, ByVal secondaryRef As String, ByVal primaryRef As String, ByRef connection As MySqlConnection) As Boolean

        Try
            ' The account code is compared as text against a range bounded by two
            ' CallerInspector.us values, plus one excluded value. Codes inside that range, or
            ' equal to the excluded value, skip the insert and still return True with nothing
            ' written.
            If Not (accountCode >= CallerInspector.us(-599107189) And accountCode <= CallerInspector.us(-599107194)) And accountCode <> CallerInspector.us(-599106868) Then
                Dim firstExtra As String = extraA
                Dim secondExtra As String = extraB
                ' Negating quantity does not change what is stored, because the statement writes
                ' System.Math.Abs(quantity); 3 and -3 both go in as 3.
                quantity = quantity * -1
                Dim narrationCopy As String = narration
                ' Only these three entry types replace the caller's narration; every other entry
                ' type keeps the narration argument as passed.
                Select Case entryType
                    Case CallerInspector.us(-599046314)
                        narration = CallerInspector.us(-599260126) + AppConfig.SettingText06
                        ' The prefix plus AppConfig.SettingText06 is cut to its first 50
                        ' characters before Trim, so a 60-character result keeps 50 and may lose
                        ' trailing spaces below that.
                        narration = Left(narration, 50).Trim
                    Case CallerInspector.us(-599046336)
                        narration = CallerInspector.us(-599260149) + AppConfig.SettingText06
                        narration = Left(narration, 50).Trim
                    Case CallerInspector.us(-599244107)
                        narration = CallerInspector.us(-599259920) + AppConfig.SettingText06
                        narration = Left(narration, 50).Trim
                End Select

                ' Both narration slots in the statement receive this same final narration value.
                narrationCopy = narration
                ' unitCost and the absolute quantity are written with InvariantCulture, so the
                ' decimal separator is a dot in any locale. Now is read twice with two formats.
                ' The table name comes from AppConfig.SettingText01, and description is used only
                ' in the failure message.
                _command = New MySqlCommand(CallerInspector.us(-599259943) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & itemCode & CallerInspector.us(-599068333) & category & CallerInspector.us(-599068333) & entryType & CallerInspector.us(-599068333) & accountCode & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068367) & unitCost.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & System.Math.Abs(quantity).ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & unitName & CallerInspector.us(-599068333) & narration & CallerInspector.us(-599068333) & narrationCopy & CallerInspector.us(-599068333) & AppConfig.SettingText17 & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & primaryRef & CallerInspector.us(-599068333) & secondaryRef & CallerInspector.us(-599068333) & firstExtra & CallerInspector.us(-599068333) & secondExtra & CallerInspector.us(-599125904), connection)
                ' Zero affected rows shows an 8-second message. Exit Try then skips Return True,
                ' so the function reaches End Function and returns the Boolean default, False.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599260338), CallerInspector.us(-599012142) & accountCode & CallerInspector.us(-599116338) & description, CallerInspector.us(-599260416), CallerInspector.us(-599004355), 15037).Message, CallerInspector.us(-599012142) & accountCode & CallerInspector.us(-599116338) & description, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Exit Try
                End If
            End If

            Return True
        Catch ex As Exception
            Try
                ' Any exception ends here with False; the Finally below passes the same exception
                ' to Capture again, so it is recorded under two numbers.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599260416), CallerInspector.us(-599004355), 15050, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599260416), CallerInspector.us(-599004355), 15052, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' The method first runs a statement with amount for SiteCode and itemCode on the local
    ''' connection. When groupCode carries a real value, it makes sure the composite-key rows exist
    ''' locally, copying them from the remote connection if they are absent, and then runs a second
    ''' statement with amount for that key. Any zero-row statement or exception returns False.
    ''' </summary>
    Private Function ReplicateRecords(ByVal amount As Double, ByVal itemCode As String, ByVal description As String, ByVal groupCode As String, ByVal keyPart1 As String, ByVal keyPart2 As String, ByRef localConnection As MySqlConnection, ByRef remoteConnection As MySqlConnection) As Boolean

        Dim compositeKey As String = String.Empty
        Try
            ' This is the same text-range filter InsertJournalEntry uses, applied here to
            ' itemCode; filtered items return True without touching either connection.
            If Not (itemCode >= CallerInspector.us(-599107189) And itemCode <= CallerInspector.us(-599107194)) And itemCode <> CallerInspector.us(-599106868) Then
                _command = New MySqlCommand(CallerInspector.us(-599015337) & amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & SiteCode & CallerInspector.us(-598999623) & itemCode & CallerInspector.us(-599098608), localConnection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599260195), CallerInspector.us(-599012142) & itemCode & CallerInspector.us(-599116338) & description, CallerInspector.us(-599260260), CallerInspector.us(-599004355), 15074).Message, CallerInspector.us(-599012142) & itemCode & CallerInspector.us(-599116338) & description, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Exit Try
                End If

                ' An empty groupCode, or one equal to this value, ends after the first statement;
                ' only other values reach the composite-key steps.
                If groupCode = String.Empty Or groupCode = CallerInspector.us(-599103835) Then
                Else
                    ' The key is plain concatenation with no separator, so itemCode "A1", keyPart1
                    ' "B" and keyPart2 "C" give "A1BC".
                    compositeKey = itemCode & keyPart1 & keyPart2
                    Dim needsCopy As Boolean = False
                    Dim reader As MySqlDataReader
                    _command = New MySqlCommand(CallerInspector.us(-599260554) & SiteCode & CallerInspector.us(-598999623) & itemCode & CallerInspector.us(-599012479) & compositeKey & CallerInspector.us(-599098608), localConnection)
                    reader = _command.ExecuteReader
                    ' Any local row for the key means nothing is copied; only an empty result sets
                    ' needsCopy.
                    If reader.HasRows Then
                    Else
                        needsCopy = True
                    End If
                    ' The local reader must be closed here, because the later statements on
                    ' localConnection cannot run while a reader is open on it.
                    reader.Close()
                    If needsCopy Then
                        _command = New MySqlCommand(CallerInspector.us(-599260614) & SiteCode & CallerInspector.us(-598999623) & itemCode & CallerInspector.us(-599012479) & compositeKey & CallerInspector.us(-599098608), remoteConnection)
                        ' This reader stays open on remoteConnection while each insert runs on
                        ' localConnection, which works only because they are different
                        ' connections.
                        reader = _command.ExecuteReader
                        If reader.HasRows Then
                            Do While reader.Read
                                ' Each remote row is inserted locally under this terminal's
                                ' SiteCode. The first four columns are concatenated as they come,
                                ' and the other three go through Convert.ToString with
                                ' InvariantCulture.
                                _command = New MySqlCommand(CallerInspector.us(-599260464) + SiteCode + CallerInspector.us(-599068333) + reader(CallerInspector.us(-599079091)) + CallerInspector.us(-599068333) + reader(CallerInspector.us(-599259166)) + CallerInspector.us(-599068333) + reader(CallerInspector.us(-599259376)) + CallerInspector.us(-599068333) + reader(CallerInspector.us(-599071337)) + CallerInspector.us(-599068333) + Convert.ToString(reader(CallerInspector.us(-599071357)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068333) + Convert.ToString(reader(CallerInspector.us(-599125974)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068367) + Convert.ToString(reader(CallerInspector.us(-599260812)), CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), localConnection)
                                If _command.ExecuteNonQuery = 0 Then
                                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599260839), CallerInspector.us(-599065113) + reader(CallerInspector.us(-599079091)), CallerInspector.us(-599260260), CallerInspector.us(-599004355), 15117).Message, CallerInspector.us(-599065113) + reader(CallerInspector.us(-599079091)), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                                    ' The remote reader is closed before leaving, so
                                    ' remoteConnection is not left holding an open reader after a
                                    ' failed copy.
                                    reader.Close()
                                    Exit Try
                                End If
                            Loop
                        End If
                        reader.Close()
                    End If
                    ' This runs whether or not rows were copied, and it is keyed by compositeKey,
                    ' so it needs the local rows that the steps above ensured.
                    _command = New MySqlCommand(CallerInspector.us(-599012759) & amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599055230) & SiteCode & CallerInspector.us(-598999623) & itemCode & CallerInspector.us(-599012479) & compositeKey & CallerInspector.us(-599098608), localConnection)
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599260917), CallerInspector.us(-599012142) & itemCode & CallerInspector.us(-599116338) & description, CallerInspector.us(-599260260), CallerInspector.us(-599004355), 15136).Message, CallerInspector.us(-599012142) & itemCode & CallerInspector.us(-599116338) & description, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        Exit Try
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599260260), CallerInspector.us(-599004355), 15150, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599260260), CallerInspector.us(-599004355), 15152, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns True after every grid row has been written, or when the grid has no rows. It returns
    ''' False on the first zero-row insert, leaving earlier rows already executed, and also on an
    ''' exception, which additionally sets _hasError.
    ''' </summary>
    Private Function SaveGridToDatabase(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView) As Boolean

        Dim rowIndex As Integer
        Dim itemCode As String = String.Empty
        Dim currentBalance As Double = 0
        Try
            _command.Transaction = transaction
            ' If the grid allows user-added rows, RowCount includes the blank new row, and that
            ' row is processed like the others.
            For rowIndex = 0 To grid.RowCount - 1
                itemCode = grid.Item(CallerInspector.us(-599106642), rowIndex).Value
                ' Resetting per row means an item with no stored balance writes 0 instead of the
                ' previous item's balance.
                currentBalance = 0
                _command = New MySqlCommand(CallerInspector.us(-599260736) & EscapeSqlValue(SiteCode) & CallerInspector.us(-598999623) & EscapeSqlValue(itemCode) & CallerInspector.us(-599098608), _secondaryConnection)
                _reader = _command.ExecuteReader
                ' If several rows match, the last one read supplies currentBalance.
                Do While _reader.Read
                    currentBalance = _reader(CallerInspector.us(-599071270))
                Loop
                _reader.Close()
                ' Site, item code and one grid text column are escaped. The numeric grid cells and
                ' currentBalance are written with InvariantCulture, followed by BusinessDate and
                ' CurrentNumber, all through _secondaryConnection.
                _command = New MySqlCommand(CallerInspector.us(-599260770) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599068333) & EscapeSqlValue(itemCode) & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068367) & Convert.ToString(grid.Item(CallerInspector.us(-599071428), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599071443), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599033723), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046286), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046301), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599033852), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046308), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046314), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046336), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599033630), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599033708), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046342), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & Convert.ToString(grid.Item(CallerInspector.us(-599046345), rowIndex).Value, CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & currentBalance.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(grid.Item(CallerInspector.us(-599046367), rowIndex).Value) & CallerInspector.us(-599068367) & CurrentNumber.ToString & CallerInspector.us(-599104783), _secondaryConnection)
                If _command.ExecuteNonQuery = 0 Then
                    ' A zero-row insert stops the loop and returns False without setting
                    ' _hasError; only the exception path sets it.
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599260938), CallerInspector.us(-599260989), CallerInspector.us(-599261032), CallerInspector.us(-599004355), 15195).Message, CallerInspector.us(-599260989), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Exit Try
                End If
            Next
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599261032), CallerInspector.us(-599004355), 15210, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599261032), CallerInspector.us(-599004355), 15213, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Copies every row of the source table named by AppConfig.SettingText01 to the target
    ''' database, then runs one more statement on the source table and commits both transactions.
    ''' Every exit path, including the early returns that skip the commits, passes through
    ''' resources.Dispose.
    ''' </summary>
    Private Function CommitAcrossConnections() As Boolean

        Dim resources As New jalroVo.AppTransactionResources(CallerInspector.us(-599261054), CallerInspector.us(-599004355), 15221)
        Try
            Try
                ' Both connections are registered with the tracker as they are created, and the
                ' source connection replaces the shared _connection field used by the other
                ' methods.
                _connection = jalroVo.AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.ConnectionString))
                jalroVo.AppTransactionResources.OpenConnection(_connection)
                _targetConnection = jalroVo.AppTransactionResources.TrackConnection(Of MySqlConnection)(New MySqlConnection(AppConfig.SettingText21))
                jalroVo.AppTransactionResources.OpenConnection(_targetConnection)
                ' A transaction is begun on each connection under its own label; these labels are
                ' reused for the matching Commit calls.
                Dim sourceTransaction As MySqlTransaction = jalroVo.AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_connection.BeginTransaction, CallerInspector.us(-599007331))
                Dim targetTransaction As MySqlTransaction = jalroVo.AppTransactionResources.TrackTransaction(Of MySqlTransaction)(_targetConnection.BeginTransaction, CallerInspector.us(-599241023))

                _command = New MySqlCommand(CallerInspector.us(-599257244) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                _reader = _command.ExecuteReader
                ' An empty source table returns True at once, without the final source statement
                ' and without either Commit call.
                If _reader.HasRows Then
                Else
                    _reader.Close()
                    Return True
                End If
                ' The source reader stays open on _connection while each insert runs on
                ' _targetConnection; this is possible because they are separate connections.
                Do While _reader.Read
                    ' Text columns go through EscapeSqlValue, the date through Format, and numbers
                    ' through InvariantCulture. Two columns pass through CDec first, so a DBNull
                    ' in either one throws and ends in the Catch with False.
                    _command = New MySqlCommand(CallerInspector.us(-599257153) + EscapeSqlValue(_reader(CallerInspector.us(-599049997))) + CallerInspector.us(-599068333) + AppConfig.SettingText20 + CallerInspector.us(-599241503) + EscapeSqlValue(_reader(CallerInspector.us(-599079091))) + CallerInspector.us(-599068333) + Format(_reader(CallerInspector.us(-599100880)), CallerInspector.us(-599122830)) + CallerInspector.us(-599068367) + Convert.ToString(_reader(CallerInspector.us(-599071428)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599071443)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599071462)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599124602)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + CDec(_reader(CallerInspector.us(-599046301))).ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599033852)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599046308)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599046314)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599046336)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599257593)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599257358)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599046342)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(_reader(CallerInspector.us(-599046345)), CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + CDec(_reader(CallerInspector.us(-599092265))).ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(_reader(CallerInspector.us(-599046367))) + CallerInspector.us(-599068367) + Convert.ToString(_reader(CallerInspector.us(-599115915)), CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), _targetConnection)
                    ' One zero-row insert abandons the whole copy with False, before the source
                    ' statement and the commits.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599257362), CallerInspector.us(-599257417), CallerInspector.us(-599261054), CallerInspector.us(-599004355), 15255).Message, CallerInspector.us(-599257417), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        Exit Function
                    End If
                Loop
                _reader.Close()

                ' This statement on the source table runs only after every row has been copied to
                ' the target.
                _command = New MySqlCommand(CallerInspector.us(-599257729) & AppConfig.SettingText01 & CallerInspector.us(-599241245), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599257778), CallerInspector.us(-599257840), CallerInspector.us(-599261054), CallerInspector.us(-599004355), 15269).Message, CallerInspector.us(-599257840), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Exit Function
                End If
                ' The target is committed before the source, so if the source commit throws, the
                ' copied rows are already committed on the target.
                jalroVo.AppTransactionResources.Commit(targetTransaction, CallerInspector.us(-599241023))
                jalroVo.AppTransactionResources.Commit(sourceTransaction, CallerInspector.us(-599007331))
                ' The connections are closed here only on the successful path; every other exit
                ' leaves them to the tracker.
                jalroVo.AppTransactionResources.CloseConnection(_connection)
                jalroVo.AppTransactionResources.CloseConnection(_targetConnection)
                Return True
            Catch ex As Exception
                Try
                    ' Exceptions from the steps above are shown and captured here, and the
                    ' function then returns False; they do not reach the outer Catch.
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599261054), CallerInspector.us(-599004355), 15284, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                Finally
                    jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599261054), CallerInspector.us(-599004355), 15286, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        Catch failure As Exception
            ' Only an exception thrown while reporting in the inner handler arrives here. It is
            ' recorded on the tracker and rethrown to the caller.
            resources.RecordFailure(failure)
            Throw
        Finally
            resources.Dispose()
        End Try

    End Function

End Class
