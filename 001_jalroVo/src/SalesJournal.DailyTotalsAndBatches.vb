Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal
#Region "Variables..."
    ''' <summary>
    ''' Connection opened by PostDailyTotals only for its grouped read. The lookups and writes in
    ''' that method go through _connection, so the read can stay open here while they run. Each call
    ''' replaces it with a new connection.
    ''' </summary>
    Private _dailyConnection As MySqlConnection
#End Region

#Region "Daily Totals"
    ''' <summary>
    ''' Reads lines in the order the query returns them and sums them per group. The group is the
    ''' text in one column, and a new group starts when that text differs from the line before. When
    ''' a group closes, its five totals are rounded, an id is looked up for it, and one row is
    ''' written if the rounded gross is not zero; the last group is written after the loop. It
    ''' returns True only after a full pass. A write that affects no row, or any exception, leaves
    ''' the Boolean default False. Example: keys G1, G1, G2 write G1 when the G2 line is read, and
    ''' G2 after the loop.
    ''' </summary>
    Private Function PostDailyTotals(ByVal transaction As MySqlTransaction) As Boolean
        Dim grossAmount As Double
        Dim netAmount As Double
        Dim costTotal As Double = 0
        Dim secondCostTotal As Double = 0
        ' Holds the key of the group being summed. Empty means no group is open yet.
        Dim previousGroup As String
        Dim lookupReader As MySqlDataReader
        Dim otherTotal As Double = 0
        grossAmount = 0
        netAmount = 0
        Dim currentGroup As String
        ' Set only by the lookup and never cleared between groups. A group whose lookup returns no
        ' row is therefore written with the id of the group before it, or 0 for the first group.
        Dim recordId As Integer = 0
        previousGroup = String.Empty

        Try
            _command.Transaction = transaction
            _dailyConnection = New MySqlConnection(AppConfig.ConnectionString)
            _dailyConnection.Open()
            ' Runs on _dailyConnection before the read, so it shares the reader's session and not
            ' the session of _connection, where the lookups and writes run.
            _command = New MySqlCommand(CallerInspector.us(-599046552), _dailyConnection)
            _command.ExecuteNonQuery()
            ' SettingText01 is spliced into this statement and the later ones as plain text, so it
            ' must be valid SQL at each place it lands. _reader stays open on _dailyConnection
            ' until the Close after the final group.
            _command = New MySqlCommand(CallerInspector.us(-599246879) & AppConfig.SettingText01 & CallerInspector.us(-599246961), _dailyConnection)
            _reader = _command.ExecuteReader()
            While _reader.Read()
                With _reader
                    ' CStr throws on a NULL key, which ends the pass through the Catch with False.
                    currentGroup = CStr(.Item(CallerInspector.us(-599247109)))
                    ' The first line seeds the group. A line whose key is itself empty also looks
                    ' like no open group, so lines keyed "", "", X are all summed under X.
                    If previousGroup = String.Empty Then
                        previousGroup = currentGroup
                    End If
                    ' Only adjacent lines are compared, so a key forms one group only while its
                    ' lines come together. Keys G1, G2, G1 write G1 twice.
                    If currentGroup <> previousGroup Then
                        ' Each total goes through a format pattern and back through CDbl, both
                        ' with the current culture. The gross test below runs on the rounded
                        ' value.
                        netAmount = CDbl(Format(netAmount, CallerInspector.us(-599106999)))
                        grossAmount = CDbl(Format(grossAmount, CallerInspector.us(-599106999)))
                        costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
                        secondCostTotal = CDbl(Format(secondCostTotal, CallerInspector.us(-599106999)))
                        otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
                        ' Filters on previousGroup, which still holds the closing group's key. It
                        ' must run before previousGroup is replaced at the end of this block.
                        _command = New MySqlCommand(CallerInspector.us(-599247113) & AppConfig.SettingText01 & CallerInspector.us(-599247209) & previousGroup & CallerInspector.us(-599247580), _connection)
                        lookupReader = _command.ExecuteReader()
                        ' Each returned row overwrites recordId, so the last row wins. With no
                        ' rows, the old value stays.
                        While lookupReader.Read()
                            recordId = CInt(lookupReader(CallerInspector.us(-599247381)))
                        End While
                        ' Closed before the next command, because _connection takes one open
                        ' reader at a time.
                        lookupReader.Close()
                        ' A group whose rounded gross is zero writes nothing, but its totals are
                        ' still cleared below.
                        If grossAmount <> 0 Then
                            ' Doubles are written with InvariantCulture, so a comma decimal mark
                            ' cannot split one value into two. The row carries BusinessDate, the
                            ' group key, the five totals, SettingText53 and recordId.
                            _command = New MySqlCommand(CallerInspector.us(-599247408) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & previousGroup & CallerInspector.us(-599068367) & netAmount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossAmount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & secondCostTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599068367) & recordId.ToString() & CallerInspector.us(-599104783), _connection)
                            ' A write that affects no row shows the message and leaves with the
                            ' default False. Rows written for earlier groups are not removed here.
                            If _command.ExecuteNonQuery() = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229340), CallerInspector.us(-599229385), CallerInspector.us(-599247777), CallerInspector.us(-599004355), 14332).Message, CallerInspector.us(-599229385), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                                Exit Function
                            End If
                        End If
                        ' The totals are cleared only after the write, and previousGroup moves to
                        ' the new key last, because the lookup and write above still needed the
                        ' old key.
                        costTotal = 0
                        secondCostTotal = 0
                        otherTotal = 0
                        grossAmount = 0
                        netAmount = 0
                        previousGroup = currentGroup
                    End If
                    ' The marker decides how the second column is applied. With the marker, the
                    ' first column counts as net and gross also adds the second. Without it, the
                    ' first column counts as gross and net subtracts the second. For 100 and 15:
                    ' the marker case gives net +100 and gross +115; otherwise gross +100 and net
                    ' +85.
                    If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                        ' The column values are Object and are added through late binding, so a
                        ' NULL in any of them throws.
                        netAmount = netAmount + .Item(CallerInspector.us(-599107040))
                        grossAmount = grossAmount + .Item(CallerInspector.us(-599107040)) + .Item(CallerInspector.us(-599116756))
                    Else
                        grossAmount = grossAmount + .Item(CallerInspector.us(-599107040))
                        netAmount = netAmount + .Item(CallerInspector.us(-599107040)) - .Item(CallerInspector.us(-599116756))
                    End If
                    ' Both branches add the value column times the size of the quantity. With
                    ' quantity -2 and value 3, this branch subtracts 3 * -2 and adds 6. With
                    ' quantity 2, the other branch also adds 6. The second total follows the same
                    ' rule with its own column.
                    If .Item(CallerInspector.us(-599106666)) < 0 Then
                        costTotal = costTotal - .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                        secondCostTotal = secondCostTotal - .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                    Else
                        costTotal = costTotal + .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                        secondCostTotal = secondCostTotal + .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                    End If
                    ' Summed as is, with no sign handling.
                    otherTotal = otherTotal + .Item(CallerInspector.us(-599015928))
                End With
            End While
            ' The loop writes a group only when the next line's key differs. The last group is
            ' therefore rounded, looked up and written here in the same way, and any change to the
            ' in-loop write must be copied here.
            netAmount = CDbl(Format(netAmount, CallerInspector.us(-599106999)))
            grossAmount = CDbl(Format(grossAmount, CallerInspector.us(-599106999)))
            costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
            secondCostTotal = CDbl(Format(secondCostTotal, CallerInspector.us(-599106999)))
            otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
            ' If no line was read, previousGroup is still empty. The lookup still runs, but
            ' grossAmount is 0, so nothing is written.
            _command = New MySqlCommand(CallerInspector.us(-599247113) & AppConfig.SettingText01 & CallerInspector.us(-599247209) & previousGroup & CallerInspector.us(-599247580), _connection)
            lookupReader = _command.ExecuteReader()
            While lookupReader.Read()
                recordId = CInt(lookupReader(CallerInspector.us(-599247381)))
            End While
            lookupReader.Close()
            If grossAmount <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599247408) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & previousGroup & CallerInspector.us(-599068367) & netAmount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossAmount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & secondCostTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599068367) & recordId.ToString() & CallerInspector.us(-599104783), _connection)
                If _command.ExecuteNonQuery() = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229340), CallerInspector.us(-599229385), CallerInspector.us(-599247777), CallerInspector.us(-599004355), 14406).Message, CallerInspector.us(-599229385), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Exit Function
                End If
            End If
            ' Reached only when every write succeeded. The reader is closed before its connection.
            _reader.Close()
            _dailyConnection.Close()
            ' The only place the result becomes True.
            PostDailyTotals = True
        Catch ex As Exception
            Try
                ' Err.Number in the title is filled from the caught exception.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247777), CallerInspector.us(-599004355), 14421, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                ' Recorded again in the Finally, so the failure is kept even when showing the
                ' message throws.
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247777), CallerInspector.us(-599004355), 14423, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Leaves in _batchId one column of the last row the query returns, or 1 when the query returns
    ''' no row. It returns True after closing the reader. An exception, including a NULL in that
    ''' column, gives False, and _batchId then holds 1 or the value from an earlier row.
    ''' </summary>
    Private Function LoadBatchId(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command.Transaction = transaction
            ' Default kept when the query returns no row.
            _batchId = 1
            _command = New MySqlCommand(CallerInspector.us(-599247824), _connection)
            _reader = _command.ExecuteReader()
            If _reader.HasRows Then
                While _reader.Read()
                    With _reader
                        ' Each row overwrites the value, so the last row wins.
                        _batchId = CInt(.Item(CallerInspector.us(-599122159)))
                    End With
                End While
            End If
            _reader.Close()
            LoadBatchId = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247617), CallerInspector.us(-599004355), 14463, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247617), CallerInspector.us(-599004355), 14465, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Checks for rows keyed by SettingText01, BusinessDate and SettingNumber03. When none exist,
    ''' it returns True without writing. When some exist, it runs a second statement with the same
    ''' key, which must affect at least one row. A zero-row result or an exception gives False.
    ''' </summary>
    Private Function EnsureDailyRecord(ByVal transaction As MySqlTransaction) As Boolean
        Try
            _command = New MySqlCommand(CallerInspector.us(-599251794) & AppConfig.SettingText01 & CallerInspector.us(-599247641) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599017148) & AppConfig.SettingNumber03.ToString() & CallerInspector.us(-599100960), _connection)
            _reader = _command.ExecuteReader()
            ' No matching rows means nothing to do. The reader is closed before leaving, so
            ' _connection is free for the caller.
            If Not _reader.HasRows Then
                _reader.Close()
                EnsureDailyRecord = True
                Exit Function
            End If
            ' Closed before the second command runs on the same connection.
            _reader.Close()
            _command.Transaction = transaction
            _command = New MySqlCommand(CallerInspector.us(-599251101) & AppConfig.SettingText01 & CallerInspector.us(-599247641) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599017148) & AppConfig.SettingNumber03.ToString() & "", _connection)
            ' A statement that affects no row shows the message and returns the default False.
            If _command.ExecuteNonQuery() = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599252110), CallerInspector.us(-599247681), CallerInspector.us(-599247743), CallerInspector.us(-599004355), 14493).Message, CallerInspector.us(-599247681), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Exit Function
            End If
            EnsureDailyRecord = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247743), CallerInspector.us(-599004355), 14502, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599247743), CallerInspector.us(-599004355), 14504, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
#End Region

#Region "Journal Rows"
    ''' <summary>
    ''' Writes one row per grid row. Each row is built from the document fields, the current date
    ''' and time, settings, three text cells and three number cells of that row. Only the Refund
    ''' kind sets a label; every other kind writes it as String.Empty. The method stops at the first
    ''' row that affects nothing, leaving earlier rows in place. It returns True when all rows were
    ''' written, and an empty grid writes nothing and still returns True.
    ''' </summary>
    Private Function SaveJournalRows(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Dim rowIndex As Integer
        Dim transactionLabel As String = String.Empty

        Try
            Select Case kind
                Case TransactionKind.Refund
                    transactionLabel = CallerInspector.us(-599248031)
            End Select
            _command.Transaction = transaction
            _command.Transaction = transaction
            ' RowCount - 1 is the last index, so a grid with no rows skips the loop.
            For rowIndex = 0 To grid.RowCount - 1
                ' Text values pass through EscapeSqlValue. The three number cells go through
                ' Convert.ToString with InvariantCulture, so a comma decimal mark cannot split
                ' them. Now is formatted twice with two different patterns, and SettingNumber01 is
                ' written twice.
                _command = New MySqlCommand(CStr(CallerInspector.us(-599248037) + EscapeSqlValue(DocumentType) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + transactionLabel + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + AppConfig.SettingText18 + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString() + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString() + CallerInspector.us(-599068333) + EscapeSqlValue(grid(CallerInspector.us(-599106642), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid(CallerInspector.us(-599106661), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid(CallerInspector.us(-599107202), rowIndex).Value) + CallerInspector.us(-599068367) + Convert.ToString(grid(CallerInspector.us(-599106666), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid(CallerInspector.us(-599071462), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid(CallerInspector.us(-599124602), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(BatchReference) + CallerInspector.us(-599068333) + EscapeSqlValue([Alias]) + CallerInspector.us(-599068333) + EscapeSqlValue(Nickname) + CallerInspector.us(-599125904)), _connection)
                ' A row that affects nothing shows the message and leaves with False. Rows already
                ' written stay.
                If _command.ExecuteNonQuery() = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599247931), CallerInspector.us(-599247970), CallerInspector.us(-599248266), CallerInspector.us(-599004355), 14534).Message, CallerInspector.us(-599247970), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Exit Function
                End If
            Next
            SaveJournalRows = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248266), CallerInspector.us(-599004355), 14545, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248266), CallerInspector.us(-599004355), 14547, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes one summary row on _secondaryConnection. It uses the site, the account, BusinessDate,
    ''' _itemCount2, _lastWeight, settings, the current date and time, and summaryValue.
    ''' summaryValue is spliced in without escaping, so the caller must pass text that is valid
    ''' where it lands. Returns True only when the insert affects a row.
    ''' </summary>
    Private Function SaveSummary(ByVal transaction As MySqlTransaction, ByVal summaryValue As String) As Boolean
        Dim statusCode As String
        ' Both fixed values are set before the Try and go into the statement unescaped.
        Dim entryType As String = CallerInspector.us(-599107305)
        statusCode = CallerInspector.us(-599244107)

        Try
            _command.Transaction = transaction
            ' _lastWeight is written with InvariantCulture, so its decimal mark cannot split the
            ' value list.
            _command = New MySqlCommand(CallerInspector.us(-599248300) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599068333) & EscapeSqlValue(AccountCode) & CallerInspector.us(-599068333) & statusCode & CallerInspector.us(-599068333) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599248237) & AppConfig.SettingText31 & CallerInspector.us(-599068367) & _itemCount2.ToString() & CallerInspector.us(-599068376) & _lastWeight.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599248516) & entryType & CallerInspector.us(-599248529) & EscapeSqlValue(AppConfig.SettingText17) & CallerInspector.us(-599068333) & AppConfig.SettingText18 & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & EscapeSqlValue(AppConfig.SettingText53) & CallerInspector.us(-599068333) & summaryValue & CallerInspector.us(-599125904), _secondaryConnection)
            If _command.ExecuteNonQuery() = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599248563), CallerInspector.us(-599248615), CallerInspector.us(-599248407), CallerInspector.us(-599004355), 14566).Message, CallerInspector.us(-599248615), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Exit Function
            End If
            SaveSummary = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248407), CallerInspector.us(-599004355), 14575, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                ' Only the exception path sets _hasError. A zero-row insert returns False and
                ' leaves _hasError as it was.
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248407), CallerInspector.us(-599004355), 14578, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' For each grid row, takes a signed amount from the column named by columnName and applies it,
    ''' on _secondaryConnection, to the row keyed by SiteCode and the item code. Codes inside a text
    ''' range, one single code and zero amounts are skipped. A columnName that matches neither
    ''' column leaves every amount at 0, so nothing is written and the method returns True. It stops
    ''' at the first update that affects nothing.
    ''' </summary>
    Private Function PostGridAdjustments(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal columnName As String) As Boolean
        Dim rowIndex As Integer
        Dim itemCode As String
        Dim adjustment As Double

        Try
            adjustment = 0
            itemCode = String.Empty
            _command.Transaction = transaction
            For rowIndex = 0 To grid.RowCount - 1
                adjustment = 0
                itemCode = String.Empty
                itemCode = CStr(grid(CallerInspector.us(-599106642), rowIndex).Value)
                ' And binds tighter than Or, so a code is skipped when it lies between the two
                ' bounds in text order or equals the third value. In text order, a code that is
                ' the upper bound plus more characters sorts above the bound, so it is not
                ' skipped.
                If Not (itemCode >= CallerInspector.us(-599107189) And itemCode <= CallerInspector.us(-599107194) Or itemCode = CallerInspector.us(-599106868)) Then
                    If columnName = CallerInspector.us(-599033630) Then
                        ' The first column is negated, so a cell of 5 gives -5. The second column
                        ' below is used as it stands.
                        adjustment = CDbl(grid(CallerInspector.us(-599033630), rowIndex).Value * -1)
                    End If
                    If columnName = CallerInspector.us(-599033708) Then
                        adjustment = CDbl(grid(CallerInspector.us(-599033708), rowIndex).Value)
                    End If
                    ' Zero amounts run no statement.
                    If adjustment <> 0 Then
                        _command = New MySqlCommand(CallerInspector.us(-599248431) & adjustment.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & EscapeSqlValue(SiteCode) & CallerInspector.us(-598999623) & EscapeSqlValue(itemCode) & CallerInspector.us(-599098608), _secondaryConnection)
                        ' No affected row means no row matched this site and item. The message
                        ' names the item code and the row's second cell, and the method stops with
                        ' False, leaving earlier updates in place.
                        If _command.ExecuteNonQuery() = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599012103), CStr(CallerInspector.us(-599012142) + itemCode + CallerInspector.us(-599116338) + grid(CallerInspector.us(-599106661), rowIndex).Value), CallerInspector.us(-599248468), CallerInspector.us(-599004355), 14612).Message, CStr(CallerInspector.us(-599012142) + itemCode + CallerInspector.us(-599116338) + grid(CallerInspector.us(-599106661), rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If
                    End If
                End If
            Next
            PostGridAdjustments = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248468), CallerInspector.us(-599004355), 14627, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                ' Set only when an exception is caught.
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248468), CallerInspector.us(-599004355), 14630, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Works like PostGridAdjustments, but writes each non-zero amount against the row keyed by
    ''' SiteCode, _notes and the item code. A read first checks whether that row exists; an existing
    ''' row gets an update and a missing one gets an insert. Skipped codes, zero amounts and an
    ''' unmatched columnName behave as in PostGridAdjustments.
    ''' </summary>
    Private Function PostGridEntries(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal columnName As String) As Boolean
        Dim rowIndex As Integer
        Dim itemCode As String
        Dim adjustment As Double

        Try
            adjustment = 0
            itemCode = String.Empty
            _command.Transaction = transaction
            For rowIndex = 0 To grid.RowCount - 1
                adjustment = 0
                itemCode = CStr(grid(CallerInspector.us(-599106642), rowIndex).Value)
                If Not (itemCode >= CallerInspector.us(-599107189) And itemCode <= CallerInspector.us(-599107194) Or itemCode = CallerInspector.us(-599106868)) Then
                    If columnName = CallerInspector.us(-599033630) Then
                        adjustment = CDbl(grid(CallerInspector.us(-599033630), rowIndex).Value * -1)
                    End If
                    If columnName = CallerInspector.us(-599033708) Then
                        adjustment = CDbl(grid(CallerInspector.us(-599033708), rowIndex).Value)
                    End If
                    If adjustment <> 0 Then
                        _command = New MySqlCommand(CallerInspector.us(-599008899) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599063140) & EscapeSqlValue(_notes) & CallerInspector.us(-599008960) & EscapeSqlValue(itemCode) & CallerInspector.us(-599098608), _secondaryConnection)
                        ' The existence check runs on _secondaryConnection. It must be closed
                        ' before the update or insert runs there.
                        _reader = _command.ExecuteReader()
                        ' HasRows picks the statement: update when the key exists, insert
                        ' otherwise. In both cases, exactly one statement runs below.
                        If _reader.HasRows Then
                            _reader.Close()
                            _command = New MySqlCommand(CallerInspector.us(-599008984) & adjustment.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599063140) & EscapeSqlValue(_notes) & CallerInspector.us(-599008960) & EscapeSqlValue(itemCode) & CallerInspector.us(-599098608), _secondaryConnection)
                        Else
                            _reader.Close()
                            ' The new row carries the three key values and the amount, written
                            ' with InvariantCulture.
                            _command = New MySqlCommand(CallerInspector.us(-599244263) & EscapeSqlValue(SiteCode) & CallerInspector.us(-599068333) & EscapeSqlValue(_notes) & CallerInspector.us(-599068333) & EscapeSqlValue(itemCode) & CallerInspector.us(-599068367) & adjustment.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _secondaryConnection)
                        End If
                        _reader.Close()
                        ' Zero affected rows stops the loop with False. The message repeats the
                        ' item code and the second cell from the grid.
                        If _command.ExecuteNonQuery() = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599008894), CStr(CallerInspector.us(-599012142) + grid(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid(CallerInspector.us(-599106661), rowIndex).Value), CallerInspector.us(-599248491), CallerInspector.us(-599004355), 14679).Message, CStr(CallerInspector.us(-599012142) + grid(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid(CallerInspector.us(-599106661), rowIndex).Value), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Exit Function
                        End If
                    End If
                End If
            Next
            PostGridEntries = True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248491), CallerInspector.us(-599004355), 14695, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599248491), CallerInspector.us(-599004355), 14698, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
#End Region
End Class
