' Builds per-item daily summary rows from sale detail and inserts them in two shapes. Both
' functions stream one query through a reader on a fresh connection held in _readerConnection and
' add each row into running totals. They flush one insert whenever the item column changes and
' once more after the last row, so the query must return each item's rows next to each other.
' SaveGroupedTotals also writes quantity and a plain-sales total, through _secondaryConnection.
' SaveDetailedTotals instead writes a discount total gathered by extra lookups on its own
' connection, through _connection. Each returns True only when no exception occurs and every
' insert it runs affects a row.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Shared by both functions: each assigns a newly opened connection here for its main reader
    ''' and closes it in its Finally block, so the two must not run at the same time on one
    ''' instance.
    ''' </summary>
    Private _readerConnection As MySqlConnection

    ''' <summary>
    ''' Returns False if an insert affects no rows or anything throws; inserts already run for
    ''' earlier items are not undone here.
    ''' </summary>
    Private Function SaveGroupedTotals(transaction As MySqlTransaction) As Boolean

        Dim row As MySqlDataReader
        Dim grossSales As Double = 0.0
        Dim netSales As Double = 0.0
        Dim costTotal As Double = 0.0
        Dim valueTotal As Double = 0.0
        Dim quantity As Double = 0.0
        Dim otherTotal As Double = 0.0
        Dim plainSales As Double = 0.0
        ' Empty until the first row is read; it then always holds the item whose totals are being
        ' gathered.
        Dim currentItem As String = String.Empty

        Try
            _command.Transaction = transaction

            ' The reader gets its own connection, so the inserts below can run on
            ' _secondaryConnection while the reader is still open.
            _readerConnection = New MySqlConnection(AppConfig.ConnectionString)
            _readerConnection.Open()

            _command = New MySqlCommand(CallerInspector.us(-599232306) & AppConfig.SettingText01 & CallerInspector.us(-599228563), _readerConnection)
            _reader = _command.ExecuteReader()

            ' The totals are flushed only on an item change, so if one item's rows were split by
            ' another item they would be inserted as two separate rows.
            While (_reader.Read())
                row = _reader

                Dim item As String = CStr(row.Item(CallerInspector.us(-599121795)))

                ' Seeds the group on the first row so that row doesn't trigger a flush of empty
                ' totals.
                If currentItem = String.Empty Then currentItem = item

                If item <> currentItem Then

                    ' Each total goes to text through Format and back through CDbl, so only the
                    ' precision the pattern keeps reaches the insert; CDbl reads the text with the
                    ' current culture.
                    quantity = CDbl(Format(quantity, CallerInspector.us(-599107020)))
                    netSales = CDbl(Format(netSales, CallerInspector.us(-599106999)))
                    grossSales = CDbl(Format(grossSales, CallerInspector.us(-599106999)))
                    costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
                    valueTotal = CDbl(Format(valueTotal, CallerInspector.us(-599106999)))
                    otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
                    plainSales = CDbl(Format(plainSales, CallerInspector.us(-599106999)))

                    ' An item whose gross total rounds to zero is skipped without being written,
                    ' and this is not treated as a failure.
                    If grossSales <> 0 Then

                        ' The numbers are written with the invariant culture, so a comma locale
                        ' cannot put a comma inside the SQL text; the item key goes through
                        ' SqlHelper.EscapeSqlValue.
                        _command = New MySqlCommand(CallerInspector.us(-599228444) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(Me.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & SqlHelper.EscapeSqlValue(currentItem) & CallerInspector.us(-599068367) & quantity.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & valueTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & plainSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _secondaryConnection)
                        ' Zero affected rows counts as failure; the timed message closes itself
                        ' after 8000 ms, and the Finally block still closes the reader.
                        If _command.ExecuteNonQuery() = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599228831), CallerInspector.us(-599228879), CallerInspector.us(-599228915), CallerInspector.us(-599004355), 11178).Message, CallerInspector.us(-599228879), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Return False
                        End If
                    End If

                    ' Reset only after the insert, because the insert reads these totals and
                    ' currentItem; the current row is then added to the new group below.
                    costTotal = 0.0
                    valueTotal = 0.0
                    otherTotal = 0.0
                    grossSales = 0.0
                    netSales = 0.0
                    plainSales = 0.0
                    quantity = 0.0
                    currentItem = item

                End If

                ' The same amount column is either the net or the gross figure, depending on this
                ' flag. With amount 10 and adjustment 2, the first branch gives net +10 and gross
                ' +12, and the other branch gives gross +10 and net +8.
                If row.Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                    netSales = netSales + row.Item(CallerInspector.us(-599107040))
                    grossSales = grossSales + row.Item(CallerInspector.us(-599107040)) + row.Item(CallerInspector.us(-599116756))
                Else
                    grossSales = grossSales + row.Item(CallerInspector.us(-599107040))
                    netSales = netSales + row.Item(CallerInspector.us(-599107040)) - row.Item(CallerInspector.us(-599116756))
                End If

                ' Subtracting the product when quantity is negative adds its magnitude: quantity
                ' -2 at unit value 3 gives costTotal -= -6, so +6. Cost and value totals therefore
                ' only grow, whatever the sign of the quantity.
                If row.Item(CallerInspector.us(-599106666)) < 0 Then
                    costTotal = costTotal - (row.Item(CallerInspector.us(-599071428)) * row.Item(CallerInspector.us(-599106666)))
                    valueTotal = valueTotal - (row.Item(CallerInspector.us(-599071443)) * row.Item(CallerInspector.us(-599106666)))
                Else
                    costTotal = costTotal + (row.Item(CallerInspector.us(-599071428)) * row.Item(CallerInspector.us(-599106666)))
                    valueTotal = valueTotal + (row.Item(CallerInspector.us(-599071443)) * row.Item(CallerInspector.us(-599106666)))
                End If

                otherTotal = otherTotal + row.Item(CallerInspector.us(-599015928))
                ' Quantity, unlike the cost and value totals, keeps its sign, so returns lower it.
                quantity = quantity + row.Item(CallerInspector.us(-599106666))

                ' Only rows whose adjustment column is exactly zero add to this total.
                If row.Item(CallerInspector.us(-599116756)) = 0 Then plainSales = plainSales + row.Item(CallerInspector.us(-599107040))

                row = Nothing
            End While

            ' The loop flushes a group only when a new item appears, so the last group is rounded
            ' and written here.
            quantity = CDbl(Format(quantity, CallerInspector.us(-599107020)))
            netSales = CDbl(Format(netSales, CallerInspector.us(-599106999)))
            grossSales = CDbl(Format(grossSales, CallerInspector.us(-599106999)))
            costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
            valueTotal = CDbl(Format(valueTotal, CallerInspector.us(-599106999)))
            otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
            plainSales = CDbl(Format(plainSales, CallerInspector.us(-599106999)))

            ' With no rows at all, currentItem stays empty and grossSales stays 0, so nothing is
            ' inserted and the function returns True.
            If grossSales <> 0 Then

                _command = New MySqlCommand(CallerInspector.us(-599228444) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(Me.BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & SqlHelper.EscapeSqlValue(currentItem) & CallerInspector.us(-599068367) & quantity.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & netSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & valueTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & plainSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _secondaryConnection)

                If _command.ExecuteNonQuery() = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599228831), CallerInspector.us(-599228879), CallerInspector.us(-599228915), CallerInspector.us(-599004355), 11240).Message, CallerInspector.us(-599228879), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Return False
                End If
            End If

            ' This point is reached only on success. Early returns and exceptions close them in
            ' the Finally block.
            _reader.Close()
            _readerConnection.Close()
            Return True

        Catch ex As Exception
            Try
                ' Shows the captured message with Err.Number in the title; the inner Finally
                ' records the exception even if showing the message throws.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599228915), CallerInspector.us(-599004355), 11255, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599228915), CallerInspector.us(-599004355), 11257, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        Finally
            ' Runs on every path, including the early Return False inside the loop.
            If _reader IsNot Nothing Then _reader.Close()
            If _readerConnection IsNot Nothing Then _readerConnection.Close()
        End Try

        ' Reached only after an exception was caught, since every other path returns inside the
        ' Try.
        Return False

    End Function

    ''' <summary>
    ''' Same grouping as SaveGroupedTotals, but it writes a discount total in place of quantity and
    ''' plain sales, and sends its inserts through _connection. It returns False on a zero-row
    ''' insert or any exception.
    ''' </summary>
    Private Function SaveDetailedTotals(transaction As MySqlTransaction) As Boolean

        Dim row As MySqlDataReader
        Dim discountConnection As New MySqlConnection
        ' Ordinal set of discount keys already looked up. It is never cleared between items, so
        ' each key's lookup runs at most once for the whole read.
        Dim discountKeys As New HashSet(Of String)(StringComparer.Ordinal)
        Dim costTotal As Double = 0.0
        Dim valueTotal As Double = 0.0
        Dim otherTotal As Double = 0.0
        Dim grossSales As Double = 0.0
        Dim netSales As Double = 0.0
        Dim discountTotal As Double = 0.0
        Dim category As String = String.Empty
        Dim subCategory As String = String.Empty
        Dim currentItem As String = String.Empty
        Dim item As String
        Dim discountKey As String
        Dim discountType As Object
        Dim discountReader As MySqlDataReader

        Try
            _command.Transaction = transaction

            _readerConnection = New MySqlConnection(AppConfig.ConnectionString)
            _readerConnection.Open()

            ' Discount lookups need a third connection, because _readerConnection is busy with the
            ' open main reader while they run.
            discountConnection = New MySqlConnection(AppConfig.ConnectionString)
            discountConnection.Open()

            _command = New MySqlCommand(CallerInspector.us(-599228692) & AppConfig.SettingText01 & CallerInspector.us(-599229078), _readerConnection)
            _reader = _command.ExecuteReader()

            While (_reader.Read())
                row = _reader

                ' Category and subcategory are read on every row because the discount key and the
                ' lookup query below use them.
                item = CStr(row.Item(CallerInspector.us(-599106842)))
                category = CStr(row.Item(CallerInspector.us(-599117642)))
                subCategory = CStr(row.Item(CallerInspector.us(-599128864)))

                If currentItem = String.Empty Then currentItem = item

                ' On an item change the finished group is rounded and inserted before the current
                ' row starts the next group.
                If item <> currentItem Then

                    netSales = CDbl(Format(netSales, CallerInspector.us(-599106999)))
                    grossSales = CDbl(Format(grossSales, CallerInspector.us(-599106999)))
                    costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
                    valueTotal = CDbl(Format(valueTotal, CallerInspector.us(-599106999)))
                    otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
                    discountTotal = CDbl(Format(discountTotal, CallerInspector.us(-599106999)))

                    ' As in SaveGroupedTotals, an item with zero gross is skipped; its looked-up
                    ' discounts are lost when the totals reset below.
                    If grossSales <> 0 Then
                        _command = New MySqlCommand(CallerInspector.us(-599228961) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & SqlHelper.EscapeSqlValue(currentItem) & CallerInspector.us(-599068367) & netSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & valueTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & discountTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                        If _command.ExecuteNonQuery() = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229340), CallerInspector.us(-599229385), CallerInspector.us(-599229435), CallerInspector.us(-599004355), 11319).Message, CallerInspector.us(-599229385), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                            Return False
                        End If
                    End If

                    ' discountTotal is reset with the other totals, so discounts belong to the
                    ' group that was current when their key was first met.
                    costTotal = 0.0
                    valueTotal = 0.0
                    otherTotal = 0.0
                    grossSales = 0.0
                    netSales = 0.0
                    discountTotal = 0.0

                    currentItem = item

                End If

                If row.Item(CallerInspector.us(-599116743)) = CallerInspector.us(-599114902) Then
                    netSales = netSales + row.Item(CallerInspector.us(-599107040))
                    grossSales = grossSales + row.Item(CallerInspector.us(-599107040)) + row.Item(CallerInspector.us(-599116756))
                Else
                    grossSales = grossSales + row.Item(CallerInspector.us(-599107040))
                    netSales = netSales + row.Item(CallerInspector.us(-599107040)) - row.Item(CallerInspector.us(-599116756))
                End If

                ' Same sign rule as SaveGroupedTotals: the cost and value totals add the magnitude
                ' of quantity times unit figure.
                If row.Item(CallerInspector.us(-599106666)) < 0 Then
                    costTotal = costTotal - (row.Item(CallerInspector.us(-599071428)) * row.Item(CallerInspector.us(-599106666)))
                    valueTotal = valueTotal - (row.Item(CallerInspector.us(-599071443)) * row.Item(CallerInspector.us(-599106666)))
                Else
                    costTotal = costTotal + (row.Item(CallerInspector.us(-599071428)) * row.Item(CallerInspector.us(-599106666)))
                    valueTotal = valueTotal + (row.Item(CallerInspector.us(-599071443)) * row.Item(CallerInspector.us(-599106666)))
                End If

                otherTotal = otherTotal + row.Item(CallerInspector.us(-599015928))

                ' For the first two discount types the key comes only from the row's reference
                ' column, not from the item. Such a key is looked up just once in the whole read,
                ' and its amount goes to whichever item meets it first. Other types key on item,
                ' type, category and subcategory joined by a separator.
                If row.Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599103058) OrElse row.Item(CallerInspector.us(-599116723)) = CallerInspector.us(-599103079) Then
                    discountKey = CallerInspector.us(-599229209) & SqlHelper.EscapeSqlValue(Convert.ToString(row.Item(CallerInspector.us(-599103153))))
                Else
                    discountKey = CallerInspector.us(-599229229) & item & CallerInspector.us(-599104847) & Convert.ToString(row.Item(CallerInspector.us(-599116723))) & CallerInspector.us(-599104847) & category & CallerInspector.us(-599104847) & subCategory
                End If

                ' HashSet.Add returns False for a key already present, so a repeated key adds no
                ' discount a second time.
                If discountKeys.Add(discountKey) Then

                    Dim hasLookup As Boolean = True
                    discountType = row.Item(CallerInspector.us(-599116723))
                    If discountType = CallerInspector.us(-599103058) OrElse discountType = CallerInspector.us(-599103079) Then
                        ' Lookup by the escaped reference value for the first two types.
                        _command = New MySqlCommand(CallerInspector.us(-599128874) & SqlHelper.EscapeSqlValue(Convert.ToString(row.Item(CallerInspector.us(-599103153))), String.Empty) & CallerInspector.us(-599229247), discountConnection)
                    ElseIf discountType = CallerInspector.us(-599116565) OrElse discountType = CallerInspector.us(-599116793) OrElse discountType = CallerInspector.us(-599116571) OrElse discountType = CallerInspector.us(-599116559) Then
                        ' Lookup by discount type together with category and subcategory for the
                        ' four listed types.
                        _command = New MySqlCommand(CallerInspector.us(-599128924) + SqlHelper.EscapeSqlValue(Convert.ToString(row.Item(CallerInspector.us(-599116723)))) + CallerInspector.us(-599129238) + AppConfig.SettingText01 + CallerInspector.us(-599098638) + SqlHelper.EscapeSqlValue(category) + CallerInspector.us(-599098582) + SqlHelper.EscapeSqlValue(subCategory) + CallerInspector.us(-599229265), discountConnection)
                    Else
                        ' Any other type runs no query, but its key is still recorded, so later
                        ' rows with that key are skipped as well.
                        hasLookup = False
                    End If

                    If hasLookup Then
                        ' _command is reused for the lookup; the next insert creates a new command
                        ' object, so the lookup doesn't change it.
                        discountReader = _command.ExecuteReader()
                        While discountReader.Read()
                            ' Each amount is negated before it is added, so a row of -5 raises
                            ' discountTotal by 5.
                            discountTotal = discountTotal + discountReader.Item(CallerInspector.us(-599115795)) * -1
                        End While
                        discountReader.Close()
                    End If

                End If

                row = Nothing
            End While

            ' Final flush for the last item, with the same rounding and zero-gross skip as inside
            ' the loop.
            netSales = CDbl(Format(netSales, CallerInspector.us(-599106999)))
            grossSales = CDbl(Format(grossSales, CallerInspector.us(-599106999)))
            costTotal = CDbl(Format(costTotal, CallerInspector.us(-599106999)))
            valueTotal = CDbl(Format(valueTotal, CallerInspector.us(-599106999)))
            otherTotal = CDbl(Format(otherTotal, CallerInspector.us(-599106999)))
            discountTotal = CDbl(Format(discountTotal, CallerInspector.us(-599106999)))

            If grossSales <> 0 Then
                _command = New MySqlCommand(CallerInspector.us(-599228961) & AppConfig.SettingText01 & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & SqlHelper.EscapeSqlValue(currentItem) & CallerInspector.us(-599068367) & netSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & grossSales.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & costTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & valueTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & otherTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & discountTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & AppConfig.SettingText53 & CallerInspector.us(-599125904), _connection)
                If _command.ExecuteNonQuery() = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599229340), CallerInspector.us(-599229385), CallerInspector.us(-599229435), CallerInspector.us(-599004355), 11412).Message, CallerInspector.us(-599229385), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Return False
                End If
            End If

            _reader.Close()
            _readerConnection.Close()
            ' discountConnection is closed here and again in Finally; it is opened only after
            ' _readerConnection.
            discountConnection.Close()
            Return True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599229435), CallerInspector.us(-599004355), 11428, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599229435), CallerInspector.us(-599004355), 11430, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        Finally
            ' Each close is guarded, so an exception thrown before a connection was opened still
            ' leaves the rest cleaned up.
            If _reader IsNot Nothing Then _reader.Close()
            If _readerConnection IsNot Nothing Then _readerConnection.Close()
            If discountConnection IsNot Nothing Then discountConnection.Close()
        End Try

        ' Only the exception path ends here.
        Return False

    End Function

End Class
