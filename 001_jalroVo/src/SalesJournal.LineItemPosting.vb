Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Posts each usable row of LineItems as its own SQL command on _connection, then, if needed,
    ''' one extra row that balances Offset. It returns True only when every command affects at least
    ''' one row. The transaction kind sets a text label. For returns it also picks a variant command
    ''' that negates the column 11 value. Offset is placed on any row whose code matches a fixed
    ''' value. If no row matched, a separate negated Offset row is posted after the loop. A command
    ''' that affects no rows, or any exception, ends posting and returns False, and an exception
    ''' also sets _hasError.
    ''' </summary>
    Private Function PostLines(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean


        Dim hasOffsetLine As Boolean
        Dim row As Single
        Dim kindText As String
        Dim kindSelector As TransactionKind
        Dim lineKind As TransactionKind
        Dim lineOffset As Double = 0
        ' Kinds other than these three leave kindText empty, so the label is blank in every
        ' command.
        kindText = String.Empty
        kindSelector = kind
        Select Case kindSelector
            Case TransactionKind.Payment
                kindText = "PAYMENT"
            Case TransactionKind.SaleReturn
                kindText = "RETURN"
            Case TransactionKind.Labour
                kindText = "LABOUR"
        End Select
        _command.Transaction = transaction

        Try
            For row = 0 To LineItems.GetUpperBound(0)
                ' AndAlso makes the zero test run only on non-empty text, so the numeric
                ' comparison never converts an empty string. Rows failing any check are skipped
                ' silently.
                If LineItems(row, 0) <> String.Empty AndAlso LineItems(row, 2) <> String.Empty AndAlso LineItems(row, 2) <> 0 Then
                    ' Only a row with this code carries Offset, and every other row carries 0.
                    ' Setting hasOffsetLine here stops the separate balancing row from being
                    ' posted after the loop.
                    If LineItems(row, 0) = CallerInspector.us(-599105977) Then
                        hasOffsetLine = True
                        lineOffset = Offset
                    Else
                        lineOffset = 0
                    End If
                    lineKind = kind
                    Select Case lineKind
                        Case TransactionKind.Payment, TransactionKind.Labour
                            ' Payment and Labour share the same command text. The amount and
                            ' column 11 values are joined in as they stand, and the offset is
                            ' formatted with the invariant culture so its decimal point does not
                            ' depend on the machine's locale.
                            _command = New MySqlCommand(CallerInspector.us(-599013721) & EscapeSqlValue(TerminalId) & CallerInspector.us(-599068333) & EscapeSqlValue(AccountCode) & CallerInspector.us(-599068333) & kindText & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now(), CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & EscapeSqlValue(LineItems(row, 0)) & CallerInspector.us(-599013496) & LineItems(row, 2) & CallerInspector.us(-599013499) & lineOffset.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599013775) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599068333) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599068333) & EscapeSqlValue(KeyValue) & CallerInspector.us(-599068333) & EscapeSqlValue(Approver) & CallerInspector.us(-599068333) & LineItems(row, 11) & CallerInspector.us(-599125904), _connection)
                        Case TransactionKind.SaleReturn
                            ' Returns use different joining pieces around the amount and offset,
                            ' and column 11 is negated. For example, "5.5" is posted as -5.5.
                            _command = New MySqlCommand(CallerInspector.us(-599013721) & EscapeSqlValue(TerminalId) & CallerInspector.us(-599068333) & EscapeSqlValue(AccountCode) & CallerInspector.us(-599068333) & kindText & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now(), CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & EscapeSqlValue(LineItems(row, 0)) & CallerInspector.us(-599013823) & LineItems(row, 2) & CallerInspector.us(-599013499) & lineOffset.ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599013827) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599068333) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599068333) & EscapeSqlValue(KeyValue) & CallerInspector.us(-599068333) & EscapeSqlValue(Approver) & CallerInspector.us(-599068333) & (CDbl(LineItems(row, 11)) * -1).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599125904), _connection)
                    End Select
                    ' A command that affects no rows stops the loop. Exit Try skips the assignment
                    ' of True, so the function returns False.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599014095), CallerInspector.us(-599013640), CallerInspector.us(-599014134), CallerInspector.us(-599004355), 3047).Message, CallerInspector.us(-599013640), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Try
                    End If
                End If
            Next
            ' For example, with Offset 2.50 and no matching row, one row is posted with -2.5 in
            ' both of its amount positions.
            If hasOffsetLine = False And Offset <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599013721) & EscapeSqlValue(TerminalId) & CallerInspector.us(-599068333) & EscapeSqlValue(AccountCode) & CallerInspector.us(-599068333) & kindText & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now(), CallerInspector.us(-599126035)) & CallerInspector.us(-599013710) & (Offset * -1).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599068333) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599068333) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599068333) & EscapeSqlValue(KeyValue) & CallerInspector.us(-599068333) & EscapeSqlValue(Approver) & CallerInspector.us(-599068333) & (Offset * -1).ToString(Globalization.CultureInfo.InvariantCulture) & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599014095), CallerInspector.us(-599013640), CallerInspector.us(-599014134), CallerInspector.us(-599004355), 3062).Message, CallerInspector.us(-599013640), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Exit Try
                End If
            End If

            ' Reached only when no Exit Try ran and no exception was thrown.
            PostLines = True
        Catch ex As Exception
            Try
                ' The caption appends Err.Number. _hasError is set only when showing the message
                ' does not itself throw.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599014134), CallerInspector.us(-599004355), 3074, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                ' The Finally captures the exception again whatever happened while showing the
                ' message, so diagnostics are recorded in every caught case.
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599014134), CallerInspector.us(-599004355), 3077, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
End Class
