' Runs a series of MySQL statements that carry local sales data forward, one Sync method per kind
' of record, plus two methods that write a record at the start and at the end of a session. The
' Sync methods do not open or close anything themselves. They work on the already open
' _connection, and SyncWeeklySchedule also uses _secondaryConnection. They share the fields
' _command and _reader, which each call overwrites, so only one may run at a time and the caller
' must open the connections first. Most Sync methods run a reader to test for rows, return True at
' once if there are none, and otherwise run statements that must each affect at least one row. A
' zero count that is checked, or an exception, is shown in a TimedMessageBox, reported to
' AppErrorDiagnostics, and turned into a False result so the caller can stop.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Runs a reader to test for pending rows, then two statements in a fixed order, and each
    ''' statement must report a non-zero affected-row count. The result is True when the reader
    ''' finds nothing or both statements succeed, and False on either zero count or on an exception.
    ''' </summary>
    Private Function SyncHeaderRecords(ByVal transaction As MySqlTransaction) As Boolean
        Try
            ' Requires _command to already hold a command object, because its Transaction is
            ' assigned before a new command is created. If _command is Nothing, this line throws
            ' and the Catch returns False.
            _command.Transaction = transaction
            ' Apart from the fetched strings, the only variable part of this statement is
            ' AppConfig.SettingText01, which appears in every statement sent over _connection in
            ' this file.
            _command = New MySqlCommand(CallerInspector.GetString(-599015702) & AppConfig.SettingText01 & CallerInspector.GetString(-599098608), _connection)
            ' HasRows serves only as a yes/no test. The reader is closed on both branches before
            ' the next command runs, because a MySqlConnection refuses a new command while a
            ' reader is still open on it.
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            ' SettingText01 is spliced into this statement twice, between three fetched strings.
            _command = New MySqlCommand(CallerInspector.GetString(-599015750) & AppConfig.SettingText01 & CallerInspector.GetString(-599016001) & AppConfig.SettingText01 & CallerInspector.GetString(-599016026), _connection)
            ' A zero count counts as failure. The text shown is the Message of the object that
            ' CaptureFailure returns, and the same fetched string serves as both the caption and
            ' CaptureFailure's second argument.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599016331), CallerInspector.GetString(-599016383), CallerInspector.GetString(-599016415), CallerInspector.GetString(-599004355), 7611).Message, CallerInspector.GetString(-599016383), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            ' Runs only after the previous statement changed rows, so a failure here leaves the
            ' first statement's effect in place as far as this method is concerned.
            _command = New MySqlCommand(CallerInspector.GetString(-599016436) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599016218), CallerInspector.GetString(-599016268), CallerInspector.GetString(-599016415), CallerInspector.GetString(-599004355), 7619).Message, CallerInspector.GetString(-599016268), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                ' Err.Number, which Visual Basic fills from the caught exception, is appended to
                ' the caption so the dialog shows the numeric error code.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016415), CallerInspector.GetString(-599004355), 7628, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                ' The Finally reports the same exception to Capture again, with a different
                ' integer argument, whether or not showing the dialog itself threw.
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016415), CallerInspector.GetString(-599004355), 7630, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        ' Reached only through the Catch. Nothing converts to False for a Boolean, so an exception
        ' always yields False.
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens its own connection from AppConfig.ConnectionString, writes one record and closes the
    ''' connection on every path. It assigns the shared _connection field, so it must not run while
    ''' a Sync method is in progress. Afterwards _connection refers to this closed connection, and
    ''' it must be reopened or replaced before any Sync method runs.
    ''' </summary>
    Public Function LogSessionStart() As Boolean
        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' The record is built from the current date and time, formatted with two different
            ' fetched format strings, followed by SettingText17, SettingText53 and SettingText18.
            ' The same fetched string sits between each pair of values. Now is read twice, so the
            ' two formatted parts come from separate clock reads.
            _command = New MySqlCommand(CallerInspector.GetString(-599016300) & AppConfig.SettingText01 & CallerInspector.GetString(-599068333) & Format(Now, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599068333) & Format(Now, CallerInspector.GetString(-599126035)) & CallerInspector.GetString(-599068333) & AppConfig.SettingText17 & CallerInspector.GetString(-599068333) & AppConfig.SettingText53 & CallerInspector.GetString(-599068333) & AppConfig.SettingText18 & CallerInspector.GetString(-599016634), _connection)
            ' No rows written is reported as a failure, and the connection is closed before
            ' returning False so it is not left open.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599016672), CallerInspector.GetString(-599016454), CallerInspector.GetString(-599016491), CallerInspector.GetString(-599004355), 7647).Message, CallerInspector.GetString(-599016454), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                _connection.Close()
                Return False
            End If
            _connection.Close()
            Return True
        Catch ex As Exception
            ' The Nothing guard matters because the exception can come from the constructor. In
            ' that case _connection still holds its earlier value, which may be Nothing.
            If _connection IsNot Nothing Then _connection.Close()
            Try
                ' The caption here is a single fetched string without Err.Number, unlike the Sync
                ' methods.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016491), CallerInspector.GetString(-599004355), 7659, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016491), CallerInspector.GetString(-599004355), 7661, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        ' As in the other methods, an exception ends here and yields False.
        Return Nothing
    End Function

    ''' <summary>
    ''' Repeats LogSessionStart step for step with the same opening pieces and values. Only the last
    ''' fetched string of the statement and the diagnostic strings differ, so both methods must be
    ''' changed together if the record layout changes.
    ''' </summary>
    Public Function LogSessionEnd() As Boolean
        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand(CallerInspector.GetString(-599016300) & AppConfig.SettingText01 & CallerInspector.GetString(-599068333) & Format(Now, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599068333) & Format(Now, CallerInspector.GetString(-599126035)) & CallerInspector.GetString(-599068333) & AppConfig.SettingText17 & CallerInspector.GetString(-599068333) & AppConfig.SettingText53 & CallerInspector.GetString(-599068333) & AppConfig.SettingText18 & CallerInspector.GetString(-599016513), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599016672), CallerInspector.GetString(-599016549), CallerInspector.GetString(-599016842), CallerInspector.GetString(-599004355), 7678).Message, CallerInspector.GetString(-599016549), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                _connection.Close()
                Return False
            End If
            _connection.Close()
            Return True
        Catch ex As Exception
            ' Guarded close for the same reason as in LogSessionStart: a failed constructor leaves
            ' the earlier _connection value.
            If _connection IsNot Nothing Then _connection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016842), CallerInspector.GetString(-599004355), 7690, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108446), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016842), CallerInspector.GetString(-599004355), 7692, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike most Sync methods, it runs no reader first. When there is nothing to process, the
    ''' single statement affects zero rows and the method reports a failure and returns False.
    ''' </summary>
    Private Function SyncItemRecords(ByVal transaction As MySqlTransaction) As Boolean
        Try
            ' Same precondition as in SyncHeaderRecords: _command must not be Nothing, or the
            ' Catch returns False.
            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.GetString(-599016866) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599016937), CallerInspector.GetString(-599016736), CallerInspector.GetString(-599016800), CallerInspector.GetString(-599004355), 7708).Message, CallerInspector.GetString(-599016736), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016800), CallerInspector.GetString(-599004355), 7717, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599016800), CallerInspector.GetString(-599004355), 7719, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the same filter twice, once for the reader and once for the statement. The filter
    ''' consists of SettingText01, BusinessDate formatted with the shared date format string,
    ''' Priority, and text from SqlHelper.GetIDInitialisation, called with a fetched key and the
    ''' transaction.
    ''' </summary>
    Private Function SyncSalesEntries(ByVal transaction As MySqlTransaction) As Boolean
        Try
            ' GetIDInitialisation is called again for the second statement, so it runs twice per
            ' sync, and the first call happens before the reader has shown whether any rows exist.
            _command = New MySqlCommand(CallerInspector.GetString(-599016832) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102291), transaction) & CallerInspector.GetString(-599100960), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()

            _command.Transaction = transaction
            ' Repeats the reader's pieces without the reader's final fetched string, so a change
            ' to the filter must be made on both lines in the same way.
            _command = New MySqlCommand(CallerInspector.GetString(-599017161) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102291), transaction), _connection)
            ' This failure dialog shares its caption string with SyncPaymentEntries and
            ' SyncRefundEntries.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599017201), CallerInspector.GetString(-599016997), CallerInspector.GetString(-599017071), CallerInspector.GetString(-599004355), 7747).Message, CallerInspector.GetString(-599016997), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599017071), CallerInspector.GetString(-599004355), 7756, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599017071), CallerInspector.GetString(-599004355), 7758, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows SyncSalesEntries step for step. It uses its own fetched statement strings and a
    ''' different key for GetIDInitialisation, while BusinessDate, Priority and the date format stay
    ''' the same.
    ''' </summary>
    Private Function SyncPaymentEntries(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599017356) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102326), transaction) & CallerInspector.GetString(-599100960), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            _command.Transaction = transaction
            ' Like its reader query, this statement gets its own GetIDInitialisation call, made
            ' with the same key and transaction.
            _command = New MySqlCommand(CallerInspector.GetString(-599017405) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102326), transaction), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599017445), CallerInspector.GetString(-599016997), CallerInspector.GetString(-599017225), CallerInspector.GetString(-599004355), 7786).Message, CallerInspector.GetString(-599016997), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599017225), CallerInspector.GetString(-599004355), 7795, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599017225), CallerInspector.GetString(-599004355), 7797, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reader test followed by one statement, both built only from fetched strings and
    ''' SettingText01. The trailing strings are the same ones that end SyncHeaderRecords's reader
    ''' query and its second statement.
    ''' </summary>
    Private Function SyncDiscountRecords(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599017270) & AppConfig.SettingText01 & CallerInspector.GetString(-599098608), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.GetString(-599017313) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            ' A zero count here returns False and skips nothing else, because this is the method's
            ' only statement.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599029912), CallerInspector.GetString(-599029959), CallerInspector.GetString(-599029766), CallerInspector.GetString(-599004355), 7825).Message, CallerInspector.GetString(-599029959), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599029766), CallerInspector.GetString(-599004355), 7834, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599029766), CallerInspector.GetString(-599004355), 7836, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same shape as SyncDiscountRecords, with its own statement strings. The failure caption is
    ''' shared with it.
    ''' </summary>
    Private Function SyncTaxRecords(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599029808) & AppConfig.SettingText01 & CallerInspector.GetString(-599098608), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.GetString(-599029851) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599030146), CallerInspector.GetString(-599029959), CallerInspector.GetString(-599030193), CallerInspector.GetString(-599004355), 7864).Message, CallerInspector.GetString(-599029959), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030193), CallerInspector.GetString(-599004355), 7873, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030193), CallerInspector.GetString(-599004355), 7875, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same shape as SyncSalesEntries, with its own statement strings and its own
    ''' GetIDInitialisation key.
    ''' </summary>
    Private Function SyncRefundEntries(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599030235) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102597), transaction) & CallerInspector.GetString(-599100960), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()
            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.GetString(-599030032) & AppConfig.SettingText01 & CallerInspector.GetString(-599017121) & Format(BusinessDate, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599017148) & Priority.ToString & SqlHelper.GetIDInitialisation(_connection, CallerInspector.GetString(-599102597), transaction), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599030072), CallerInspector.GetString(-599016997), CallerInspector.GetString(-599030108), CallerInspector.GetString(-599004355), 7903).Message, CallerInspector.GetString(-599016997), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030108), CallerInspector.GetString(-599004355), 7912, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030108), CallerInspector.GetString(-599004355), 7914, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses both connections. One statement runs on _connection with the current date and
    ''' SettingText01. Every later one runs on _secondaryConnection with SiteCode: a statement
    ''' chosen by SettingText19, an extra statement when SettingText56 maps to today's day number, a
    ''' reader test, another statement, and a second weekday-dependent statement that compares
    ''' SettingText56 with today's weekday name.
    ''' </summary>
    Private Function SyncWeeklySchedule(ByVal transaction As MySqlTransaction) As Boolean

        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599030405) & Format(Now, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599030449) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            ' The affected-row count is discarded, so this statement may change nothing without
            ' failing the method. An exception still goes to the Catch.
            _command.ExecuteNonQuery()
            _command.Transaction = transaction
            ' SettingText19 picks one of two statements. Any value other than the fetched string
            ' gets the Else branch, and either way the count must be non-zero.
            If AppConfig.SettingText19 = CallerInspector.GetString(-599109261) Then
                _command = New MySqlCommand(CallerInspector.GetString(-599030501) & SiteCode & CallerInspector.GetString(-599100291), _secondaryConnection)
            Else
                _command = New MySqlCommand(CallerInspector.GetString(-599030668) & SiteCode & CallerInspector.GetString(-599100291), _secondaryConnection)
            End If
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012103), CallerInspector.GetString(-599030586), CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 7945).Message, CallerInspector.GetString(-599030586), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If
            ' Builds a CultureInfo from a fetched name, reads two properties through late-bound
            ' CallByName, passing Date.Today to the second, and converts the result with CInt and
            ' CType to DayOfWeek. The cast does not check the range.
            Dim today As DayOfWeek = CType(CInt(CallByName(CallByName(Globalization.CultureInfo.CreateSpecificCulture(CallerInspector.GetString(-599030933)), CallerInspector.GetString(-599030937), CallType.Get), CallerInspector.GetString(-599030956), CallType.Get, Date.Today)), DayOfWeek)
            Dim dayNumber As Byte = Byte.MaxValue
            ' If SettingText56 matches none of the cases, dayNumber keeps Byte.MaxValue.
            Select Case AppConfig.SettingText56
                Case CallerInspector.GetString(-599030983)
                    dayNumber = 1
                Case CallerInspector.GetString(-599030988)
                    dayNumber = 2
                Case CallerInspector.GetString(-599031006)
                    dayNumber = 3
                Case CallerInspector.GetString(-599031022)
                    dayNumber = 4
                Case CallerInspector.GetString(-599031037)
                    dayNumber = 5
                Case CallerInspector.GetString(-599030786)
                    dayNumber = 6
                Case CallerInspector.GetString(-599030801)
                    dayNumber = 0
            End Select

            ' This compares numbers. dayNumber 1 matches Monday (1) and 6 matches Saturday (6). The
            ' seventh case sets 0, which matches Sunday (0). A dayNumber left at Byte.MaxValue never
            ' matches, because DayOfWeek stops at 6.
            If dayNumber = today Then
                ' Runs only on the matching day. A zero count here returns False before the reader
                ' test below, so the later statements are skipped.
                _command = New MySqlCommand(CallerInspector.GetString(-599030822) & SiteCode & CallerInspector.GetString(-599100291), _secondaryConnection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012103), CallerInspector.GetString(-599030910), CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 7985).Message, CallerInspector.GetString(-599030910), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                    Return False
                End If
            End If

            ' A reader test on _secondaryConnection. If no rows are found, the method returns True
            ' and neither the next statement nor the second weekday check runs.
            _command = New MySqlCommand(CallerInspector.GetString(-599031222) & SiteCode & CallerInspector.GetString(-599098608), _secondaryConnection)

            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()

            ' Runs only when the reader found rows, and must affect at least one row.
            _command = New MySqlCommand(CallerInspector.GetString(-599031270) & SiteCode & CallerInspector.GetString(-599100291), _secondaryConnection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012803), CallerInspector.GetString(-599031434), CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 8009).Message, CallerInspector.GetString(-599031434), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If

            ' Compares SettingText56 as text with today's full weekday name in the current
            ' culture. Weekday with Sunday first gives 1 for Sunday through 7 for Saturday, and
            ' WeekdayName with the same first day turns that back into a name. For example, on a
            ' Wednesday it gives 4 and then "Wednesday" under an English culture, so a match needs
            ' SettingText56 spelled exactly that way.
            If AppConfig.SettingText56 = WeekdayName(Weekday(Date.Today, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday) Then
                _command = New MySqlCommand(CallerInspector.GetString(-599031500) & SiteCode & CallerInspector.GetString(-599100291), _secondaryConnection)

                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599012803), CallerInspector.GetString(-599031342), CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 8020).Message, CallerInspector.GetString(-599031342), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                    Return False
                End If
            End If

            ' Reached when every checked statement affected rows and the weekday statements either
            ' ran successfully or were skipped because their day did not match.
            Return True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 8033, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599030641), CallerInspector.GetString(-599004355), 8035, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Everything runs on _connection: a reader test, two statements that must each affect rows
    ''' (the second built with the current date), and on the day whose name equals SettingText56 a
    ''' third statement.
    ''' </summary>
    Private Function SyncCashDrawerRecords(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.GetString(-599031405) & AppConfig.SettingText01 & CallerInspector.GetString(-599098608), _connection)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                _reader.Close()
                Return True
            End If
            _reader.Close()

            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.GetString(-599031702) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599031598), CallerInspector.GetString(-599031636), CallerInspector.GetString(-599027849), CallerInspector.GetString(-599004355), 8063).Message, CallerInspector.GetString(-599031636), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If

            ' Now is formatted with the same fetched format string that is used for BusinessDate
            ' and in the session records.
            _command = New MySqlCommand(CallerInspector.GetString(-599027888) & Format(Now, CallerInspector.GetString(-599122830)) & CallerInspector.GetString(-599027932) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599027728), CallerInspector.GetString(-599027766), CallerInspector.GetString(-599027849), CallerInspector.GetString(-599004355), 8072).Message, CallerInspector.GetString(-599027766), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                Return False
            End If

            ' Same weekday-name comparison as in SyncWeeklySchedule. Today and Date.Today return
            ' the same date, so both methods agree on which day matches.
            If AppConfig.SettingText56 = WeekdayName(Weekday(Today, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.Sunday) Then
                _command = New MySqlCommand(CallerInspector.GetString(-599027802) & AppConfig.SettingText01 & CallerInspector.GetString(-599100291), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    ' This failure reuses the first CaptureFailure string of the first statement
                    ' in this method but has its own caption.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.GetString(-599031598), CallerInspector.GetString(-599028129), CallerInspector.GetString(-599027849), CallerInspector.GetString(-599004355), 8083).Message, CallerInspector.GetString(-599028129), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599027849), CallerInspector.GetString(-599004355), 8095, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599027849), CallerInspector.GetString(-599004355), 8097, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Has the same signature as the Sync methods and returns True without using the transaction or
    ''' either connection. Its Catch follows the same pattern as theirs, although the Try body holds
    ''' only the Return.
    ''' </summary>
    Private Function SkipSync(ByVal transaction As MySqlTransaction) As Boolean
        Try
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599028199), CallerInspector.GetString(-599004355), 8125, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599028199), CallerInspector.GetString(-599004355), 8127, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        ' Yields False through the Nothing-to-Boolean conversion, as in the other methods.
        Return Nothing
    End Function

End Class
