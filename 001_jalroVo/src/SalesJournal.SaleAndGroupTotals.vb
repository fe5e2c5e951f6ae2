Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Connection shared by ApplyDailyTotals and ApplyGroupedTotals for reading the source rows.
    ''' Each method opens a fresh instance and closes it on every exit path shown, so the field
    ''' holds no open connection between calls. Writes go through _secondaryConnection instead. A
    ''' MySqlConnection allows only one open data reader, and _reader stays open on this connection
    ''' for the whole loop.
    ''' </summary>
    Private _workConnection As MySqlConnection

    ''' <summary>
    ''' Walks the source rows in order and adds them into one set of running totals per id. When the
    ''' id changes, it writes the finished set through _secondaryConnection, either updating the
    ''' existing summary row or inserting a new one. Returns True after the final set is written.
    ''' Returns the Boolean default False when a write affects no rows or an exception is caught.
    ''' Rows sharing an id must arrive consecutively, because a set is closed whenever the id
    ''' changes. If the same id returns later, a second write is made for it.
    ''' </summary>
    Private Function ApplyDailyTotals(ByVal transaction As MySqlTransaction) As Boolean
        Dim grossTotal As Double
        Dim lastId As String
        Dim netTotal As Double
        Dim costTotal As Double = 0
        Dim listTotal As Double = 0
        Dim quantityTotal As Double
        Dim extraTotal As Double = 0
        grossTotal = 0
        netTotal = 0
        Dim untaxedTotal As Double = 0
        quantityTotal = 0
        ' An empty lastId marks "no row seen yet". If the query returns no rows, the loop never
        ' runs and every total stays 0. The grossTotal check after the loop then skips the write,
        ' and the method still returns True.
        lastId = String.Empty
        Try
            _command.Transaction = transaction
            ' Each call builds and opens its own connection from AppConfig.ConnectionString. The
            ' source query keeps a reader open on it while summary rows are read and written on
            ' the other connection.
            _workConnection = New MySqlConnection(AppConfig.ConnectionString)
            _workConnection.Open()
            ' The source query is built by concatenating text with AppConfig.SettingText01, so
            ' that setting decides which table or filter the totals are computed from.
            _command = New MySqlCommand(CallerInspector.us(-599229300) & AppConfig.SettingText01 & CallerInspector.us(-599229653), _workConnection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    ' Rows whose id lies inside the inclusive range between the two compared
                    ' values are skipped entirely. They neither close the current set nor add to
                    ' any total. Both comparisons use Visual Basic late-bound Object comparison on
                    ' the column value.
                    If Not (.Item(CallerInspector.us(-599106642)) >= CallerInspector.us(-599107189) And .Item(CallerInspector.us(-599106642)) <= CallerInspector.us(-599107194)) Then
                        Dim currentId As String = CStr(.Item(CallerInspector.us(-599106642)))
                        ' Seeds lastId from the first counted row, so that row does not trigger a
                        ' write of empty totals. An id that is itself empty never counts as
                        ' seeded, so the next row becomes the seed and any earlier rows fold into
                        ' its set.
                        If lastId = String.Empty Then
                            lastId = currentId
                        End If
                        'A new sale starts: save the totals of the previous one
                        If currentId <> lastId Then
                            ' Format returns a String, which Visual Basic converts back to Double
                            ' on assignment. Each total therefore becomes the numeric value of its
                            ' formatted text. The same conversion runs before every write, so
                            ' stored values follow the two format strings.
                            quantityTotal = Format(quantityTotal, CallerInspector.us(-599107020))
                            netTotal = Format(netTotal, CallerInspector.us(-599106999))
                            grossTotal = Format(grossTotal, CallerInspector.us(-599106999))
                            costTotal = Format(costTotal, CallerInspector.us(-599106999))
                            listTotal = Format(listTotal, CallerInspector.us(-599106999))
                            extraTotal = Format(extraTotal, CallerInspector.us(-599106999))
                            untaxedTotal = Format(untaxedTotal, CallerInspector.us(-599106999))
                            ' A set whose gross total is exactly 0 after formatting is not written
                            ' at all. Its counters are still reset below, so nothing carries into
                            ' the next id.
                            If grossTotal <> 0 Then
                                ' Looks up whether a summary row already exists for lastId. The
                                ' lookup is scoped by SettingText01 and SettingText53, and its
                                ' result decides between the two statements built next.
                                _command = New MySqlCommand(CallerInspector.us(-599229547) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599098608), _secondaryConnection)
                                Dim summaryReader As MySqlDataReader = _command.ExecuteReader
                                ' HasRows picks the statement. When a row exists, one built from
                                ' the seven totals plus the same id and scope is used. Otherwise
                                ' one that lists the scope values, lastId and the seven totals is
                                ' used. Totals are written with InvariantCulture, so a decimal
                                ' point is always a period whatever the machine's locale.
                                If summaryReader.HasRows Then
                                    _command = New MySqlCommand(CallerInspector.us(-599229888) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229934) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229709) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229744) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229773) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229806) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599230095) & untaxedTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599100291), _secondaryConnection)
                                Else
                                    _command = New MySqlCommand(CallerInspector.us(-599230126) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText53 & CallerInspector.us(-599068333) & lastId & CallerInspector.us(-599068367) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & untaxedTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _secondaryConnection)
                                End If
                                ' The lookup reader must be closed before ExecuteNonQuery runs,
                                ' because _secondaryConnection can hold only one open reader at a
                                ' time.
                                summaryReader.Close()
                                ' Zero affected rows is treated as a failed write. A message shows
                                ' for 8000 ms, the work connection is closed, and the function
                                ' stops with False. Sets already written for earlier ids stay
                                ' written.
                                If _command.ExecuteNonQuery = 0 Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229990), CallerInspector.us(-599230038), CallerInspector.us(-599230078), CallerInspector.us(-599004355), 11505).Message, CallerInspector.us(-599230038), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    _workConnection.Close()
                                    Exit Function
                                End If
                            End If
                            ' Every counter is cleared and lastId moves to the new id before the
                            ' current row is added below. The row that opened the new set is
                            ' therefore counted in it, not in the previous one.
                            costTotal = 0
                            listTotal = 0
                            extraTotal = 0
                            grossTotal = 0
                            netTotal = 0
                            untaxedTotal = 0
                            quantityTotal = 0
                            lastId = currentId
                        End If
                        ' The flag column decides how the base amount is read. On a match, the
                        ' base counts as net and base plus the second column as gross. Otherwise
                        ' the base counts as gross and net is the base minus the second column.
                        ' Example: base 100 and second column 21 give net 100 and gross 121 on a
                        ' match, or gross 100 and net 79 otherwise.
                        If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                            netTotal += .Item(CallerInspector.us(-599107040))
                            grossTotal = grossTotal + .Item(CallerInspector.us(-599107040)) + .Item(CallerInspector.us(-599116756))
                        Else
                            grossTotal += .Item(CallerInspector.us(-599107040))
                            netTotal = netTotal + .Item(CallerInspector.us(-599107040)) - .Item(CallerInspector.us(-599116756))
                        End If
                        ' For negative quantities the product is subtracted, which adds its
                        ' absolute value. With unit value 5 and quantity -2, costTotal -= -10
                        ' raises the total by 10, the same as quantity 2 would. quantityTotal, by
                        ' contrast, keeps the sign and drops by 2.
                        If .Item(CallerInspector.us(-599106666)) < 0 Then
                            costTotal -= .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                            listTotal -= .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                        Else
                            costTotal += .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                            listTotal += .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                        End If
                        extraTotal += .Item(CallerInspector.us(-599015928))
                        quantityTotal += .Item(CallerInspector.us(-599106666))
                        ' untaxedTotal only collects the base amount of rows whose second column
                        ' is exactly 0. Rows with any non-zero value there add nothing to it.
                        If .Item(CallerInspector.us(-599116756)) = 0 Then
                            untaxedTotal += .Item(CallerInspector.us(-599107040))
                        End If
                    End If
                End With
            End While

            'Save the totals of the last sale
            quantityTotal = Format(quantityTotal, CallerInspector.us(-599107020))
            ' The loop only writes a set when a later id appears, so the last set is still pending
            ' here. It goes through the same format, zero check and lookup-then-write steps.
            netTotal = Format(netTotal, CallerInspector.us(-599106999))
            grossTotal = Format(grossTotal, CallerInspector.us(-599106999))
            costTotal = Format(costTotal, CallerInspector.us(-599106999))
            listTotal = Format(listTotal, CallerInspector.us(-599106999))
            extraTotal = Format(extraTotal, CallerInspector.us(-599106999))
            untaxedTotal = Format(untaxedTotal, CallerInspector.us(-599106999))
            ' On an empty result, lastId is still empty and grossTotal is 0, so this block is
            ' skipped.
            If grossTotal <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599229547) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599098608), _secondaryConnection)
                _reader = _command.ExecuteReader
                If _reader.HasRows Then
                    _command = New MySqlCommand(CallerInspector.us(-599229888) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229934) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229709) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229744) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229773) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229806) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599230095) & untaxedTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599100291), _secondaryConnection)
                Else
                    _command = New MySqlCommand(CallerInspector.us(-599230126) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText53 & CallerInspector.us(-599068333) & lastId & CallerInspector.us(-599068367) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & untaxedTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _secondaryConnection)
                End If
                _reader.Close()
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229990), CallerInspector.us(-599230038), CallerInspector.us(-599230078), CallerInspector.us(-599004355), 11586).Message, CallerInspector.us(-599230038), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    _workConnection.Close()
                    Exit Function
                End If
            End If
            ' Success path: the source reader and work connection are closed before returning
            ' True.
            _reader.Close()
            _workConnection.Close()
            Return True
        Catch myerror As Exception
            ' Closes whatever is still open so a later call can reuse _reader. The function falls
            ' through and returns False.
            If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
            If _workConnection IsNot Nothing Then _workConnection.Close()
            Try
                ' The caption is built from a fixed text followed by Err.Number, which Visual
                ' Basic fills in for the exception that was just caught.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599230078), CallerInspector.us(-599004355), 11604, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                ' Runs whether or not the message box call throws, so the exception is always
                ' passed to AppErrorDiagnostics.Capture at least once here.
                AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599230078), CallerInspector.us(-599004355), 11606, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Same running-totals pass as ApplyDailyTotals, but a set is closed whenever the id, sub id or
    ''' group id changes. Summary rows are matched by lastId together with lastKey. This pass has no
    ''' row filter and keeps no untaxed total, so six totals are written instead of seven. Returns
    ''' True when all sets are written, and False on a write affecting no rows or on an exception.
    ''' </summary>
    Private Function ApplyGroupedTotals(ByVal transaction As MySqlTransaction) As Boolean
        Dim grossTotal As Double
        Dim lastKey, lastId As String
        Dim netTotal As Double
        Dim costTotal As Double = 0
        Dim listTotal As Double = 0
        Dim quantityTotal As Double
        Dim extraTotal As Double = 0
        grossTotal = 0
        netTotal = 0
        quantityTotal = 0
        lastKey = String.Empty
        Dim summaryReader As MySqlDataReader
        Dim currentId As String = String.Empty
        Dim currentSubId As String = String.Empty
        Dim currentGroupId As String = String.Empty
        lastId = String.Empty
        Dim lastSubId As String = String.Empty
        Dim lastGroupId As String = String.Empty
        Try
            _command.Transaction = transaction
            ' A fresh work connection per call. The source reader lives here, and all summary
            ' reads and writes use _secondaryConnection.
            _workConnection = New MySqlConnection(AppConfig.ConnectionString)
            _workConnection.Open()
            ' The source query again depends on SettingText01. Rows with equal id, sub id and
            ' group id must come consecutively, or their totals are split across several writes.
            _command = New MySqlCommand(CallerInspector.us(-599230363) & AppConfig.SettingText01 & CallerInspector.us(-599230211), _workConnection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    currentId = CStr(.Item(CallerInspector.us(-599106642)))
                    currentSubId = CStr(.Item(CallerInspector.us(-599071337)))
                    currentGroupId = CStr(.Item(CallerInspector.us(-599071357)))
                    ' The key is the three ids joined without a separator. It is stored and
                    ' matched as lastKey in the summary table.
                    Dim currentKey As String = currentId & currentSubId & currentGroupId
                    ' Seeds all four "last" values from the first row, so the first row does not
                    ' close an empty set. A row whose three ids are all empty leaves lastKey
                    ' empty, so the following row re-seeds the values.
                    If lastKey = String.Empty Then
                        lastKey = currentKey
                        lastId = currentId
                        lastSubId = currentSubId
                        lastGroupId = currentGroupId
                    End If
                    'A new group starts: save the totals of the previous one
                    If currentKey <> lastKey Or currentId <> lastId Or currentSubId <> lastSubId Or lastGroupId <> currentGroupId Then
                        quantityTotal = Format(quantityTotal, CallerInspector.us(-599107020))
                        netTotal = Format(netTotal, CallerInspector.us(-599106999))
                        grossTotal = Format(grossTotal, CallerInspector.us(-599106999))
                        costTotal = Format(costTotal, CallerInspector.us(-599106999))
                        listTotal = Format(listTotal, CallerInspector.us(-599106999))
                        extraTotal = Format(extraTotal, CallerInspector.us(-599106999))
                        ' Sets whose gross total formats to exactly 0 are skipped but still reset.
                        ' The lookup matches on both lastId and lastKey within the SettingText01
                        ' and SettingText53 scope.
                        If grossTotal <> 0 Then
                            _command = New MySqlCommand(CallerInspector.us(-599242924) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599012479) & lastKey & CallerInspector.us(-599098608), _secondaryConnection)
                            summaryReader = _command.ExecuteReader
                            If summaryReader.HasRows Then
                                _command = New MySqlCommand(CallerInspector.us(-599242977) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229934) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229709) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229744) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229773) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229806) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599012479) & lastKey & CallerInspector.us(-599100291), _secondaryConnection)
                            Else
                                ' The insert form passes lastSubId and lastGroupId separately,
                                ' besides the joined lastKey. The update form only uses lastId and
                                ' lastKey to find its row.
                                _command = New MySqlCommand(CallerInspector.us(-599242777) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText53 & CallerInspector.us(-599068333) & lastId & CallerInspector.us(-599068333) & lastKey & CallerInspector.us(-599068333) & lastSubId & CallerInspector.us(-599068333) & lastGroupId & CallerInspector.us(-599068367) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _secondaryConnection)
                            End If
                            summaryReader.Close()
                            If _command.ExecuteNonQuery = 0 Then
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599243172), CallerInspector.us(-599243230), CallerInspector.us(-599243014), CallerInspector.us(-599004355), 11685).Message, CallerInspector.us(-599243230), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                _workConnection.Close()
                                Exit Function
                            End If
                        End If
                        ' Counters are cleared and all four "last" values move to the current row
                        ' before that row is added, so it starts the new set.
                        costTotal = 0
                        listTotal = 0
                        extraTotal = 0
                        grossTotal = 0
                        netTotal = 0
                        quantityTotal = 0
                        lastKey = currentKey
                        lastId = currentId
                        lastSubId = currentSubId
                        lastGroupId = currentGroupId
                    End If
                    ' Same base-amount split as ApplyDailyTotals: on a flag match, base is net and
                    ' base plus the second column is gross; otherwise base is gross and net
                    ' subtracts the second column.
                    If .Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                        netTotal += .Item(CallerInspector.us(-599107040))
                        grossTotal = grossTotal + .Item(CallerInspector.us(-599107040)) + .Item(CallerInspector.us(-599116756))
                    Else
                        grossTotal += .Item(CallerInspector.us(-599107040))
                        netTotal = netTotal + .Item(CallerInspector.us(-599107040)) - .Item(CallerInspector.us(-599116756))
                    End If
                    ' As in ApplyDailyTotals, cost and list totals rise by the absolute product
                    ' for returns, while quantityTotal keeps the signed quantity.
                    If .Item(CallerInspector.us(-599106666)) < 0 Then
                        costTotal -= .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                        listTotal -= .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                    Else
                        costTotal += .Item(CallerInspector.us(-599071428)) * .Item(CallerInspector.us(-599106666))
                        listTotal += .Item(CallerInspector.us(-599071443)) * .Item(CallerInspector.us(-599106666))
                    End If
                    extraTotal += .Item(CallerInspector.us(-599015928))
                    quantityTotal += .Item(CallerInspector.us(-599106666))
                End With
            End While

            'Save the totals of the last group
            quantityTotal = Format(quantityTotal, CallerInspector.us(-599107020))
            netTotal = Format(netTotal, CallerInspector.us(-599106999))
            grossTotal = Format(grossTotal, CallerInspector.us(-599106999))
            costTotal = Format(costTotal, CallerInspector.us(-599106999))
            listTotal = Format(listTotal, CallerInspector.us(-599106999))
            extraTotal = Format(extraTotal, CallerInspector.us(-599106999))
            ' Writes the final pending set, which the loop never reaches. With no source rows,
            ' grossTotal is 0 and nothing is written, yet True is still returned.
            If grossTotal <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599242924) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599012479) & lastKey & CallerInspector.us(-599098608), _secondaryConnection)
                summaryReader = _command.ExecuteReader
                If summaryReader.HasRows Then
                    _command = New MySqlCommand(CallerInspector.us(-599242977) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229934) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229709) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229744) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229773) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599229806) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599008807) & AppConfig.SettingText01 & CallerInspector.us(-599229850) & AppConfig.SettingText53 & CallerInspector.us(-598999623) & lastId & CallerInspector.us(-599012479) & lastKey & CallerInspector.us(-599100291), _secondaryConnection)
                Else
                    _command = New MySqlCommand(CallerInspector.us(-599242777) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & AppConfig.SettingText53 & CallerInspector.us(-599068333) & lastId & CallerInspector.us(-599068333) & lastKey & CallerInspector.us(-599068333) & lastSubId & CallerInspector.us(-599068333) & lastGroupId & CallerInspector.us(-599068367) & quantityTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & listTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & extraTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599104783), _secondaryConnection)
                End If
                summaryReader.Close()
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599243172), CallerInspector.us(-599243230), CallerInspector.us(-599243014), CallerInspector.us(-599004355), 11764).Message, CallerInspector.us(-599243230), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    _workConnection.Close()
                    Exit Function
                End If
            End If
            ' Only the success path closes the source reader here. The summary reader was already
            ' closed after each lookup.
            _reader.Close()
            _workConnection.Close()
            Return True
        Catch myerror As Exception
            ' Closes the work connection and reports the error. The function then returns False.
            If _workConnection IsNot Nothing Then _workConnection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599243014), CallerInspector.us(-599004355), 11781, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599243014), CallerInspector.us(-599004355), 11783, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs a lookup on the shared _connection, built from both keys after EscapeSqlValue. It reads
    ''' one column into loadedValue and returns True when at least one row came back. With several
    ''' rows, the value from the last row read is kept. With no rows, it shows a warning, closes
    ''' _connection and returns False without touching loadedValue or hasFailed.
    ''' </summary>
    Public Function TryLoadFirstValue(ByVal firstKey As String, ByVal secondKey As String, ByRef loadedValue As Double, ByRef hasFailed As Boolean) As Boolean
        Try
            ' Both keys go through EscapeSqlValue before being joined into the statement text.
            ' This method reuses _connection rather than opening its own, so that connection must
            ' already be open.
            _command = New MySqlCommand(CallerInspector.us(-599243053) & EscapeSqlValue(firstKey) & CallerInspector.us(-599098582) & EscapeSqlValue(secondKey) & CallerInspector.us(-599098608), _connection)
            _reader = _command.ExecuteReader
            ' The no-rows path closes the shared _connection as well as the reader. Any later use
            ' of _connection by this class needs it reopened. This path leaves hasFailed
            ' unchanged, so callers can tell "nothing found" from an exception.
            If Not _reader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599028912), CallerInspector.us(-599056705), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                _reader.Close()
                _connection.Close()
                Exit Function
            Else
                ' Every row overwrites loadedValue. Example: rows holding 4.5 and then 7 leave
                ' loadedValue at 7.
                Do While _reader.Read
                    With _reader
                        loadedValue = .Item(CallerInspector.us(-599092265))
                    End With
                Loop
            End If
            ' On success, only the reader is closed. _connection stays open for the caller.
            _reader.Close()
            Return True
        Catch myerror As Exception
            If _reader IsNot Nothing AndAlso Not _reader.IsClosed Then _reader.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599243092), CallerInspector.us(-599004355), 11823, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' _hasError and hasFailed are only ever set to True and never cleared here, so the
                ' caller must reset hasFailed before the call. Both are set only after the message
                ' box call returns.
                _hasError = True
                hasFailed = True
            Finally
                AppErrorDiagnostics.Capture(myerror, CallerInspector.us(-599243092), CallerInspector.us(-599004355), 11827, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

End Class
