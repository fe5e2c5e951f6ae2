Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal



    ''' <summary>
    ''' Running sum of column 7 of each used Entries row, built in SaveItemsAndPayments; it is
    ''' written into the summary statement and subtracted when deriving _pendingWeight. Nothing in
    ''' this file resets it, so each call adds onto whatever it already holds.
    ''' </summary>
    Private _billDiscount As Double




    '#########################

    Private Function SaveItemsAndPayments(ByVal transaction As MySqlTransaction) As Boolean
        ' Returns True only when every alias statement and the final summary statement each affect
        ' at least one row. A zero-row result shows a timed message and leaves with the default
        ' False, and so does any exception. The method never commits or rolls back the transaction
        ' it is given.
        Try
            _command.Transaction = transaction

            ' Entries is a two-dimensional array. The loop stops at the first row whose column 0
            ' is empty, so rows after a blank one are ignored, and a blank first row leaves every
            ' running total unchanged.
            Dim lastEntry As Integer = Entries.GetUpperBound(0)
            For entryRow As Integer = 0 To lastEntry
                If Entries(entryRow, 0) = String.Empty Then Exit For
                ' Columns 4, 5 and 6 are each multiplied by column 2, passed through Format with
                ' the shared pattern, and the resulting text is converted back to a number as it
                ' is added. For example, column 4 = 2.5 and column 2 = 3 give 7.5, which is
                ' rounded by that pattern before being added to _itemGross.
                _itemGross += (Format(Entries(entryRow, 4) * Entries(entryRow, 2), CallerInspector.us(-599106999)))
                _itemNet += (Format(Entries(entryRow, 5) * Entries(entryRow, 2), CallerInspector.us(-599106999)))
                _itemTax += (Format(Entries(entryRow, 6) * Entries(entryRow, 2), CallerInspector.us(-599106999)))
                ' Unlike the three products above, columns 7 and 8 are added as they stand,
                ' without being multiplied or passed through Format.
                _billDiscount += Entries(entryRow, 7)
                _itemTotal += Entries(entryRow, 8)
            Next

            ' Aliases is walked under the same rule as Entries: processing ends at the first row
            ' whose column 0 is empty.
            Dim aliasRow As Integer = 0
            Dim lastAlias As Integer = Aliases.GetUpperBound(0)
            For aliasRow = 0 To lastAlias
                If Aliases(aliasRow, 0) = String.Empty Then Exit For
                ' A new command is built on _connection for each alias row. It combines the sale
                ' number, Grade, ShiftCode and alias columns 1 and 0, each passed through
                ' EscapeSqlValue.
                _command = New MySqlCommand(CallerInspector.us(-599233542) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599098638) & EscapeSqlValue(Grade) & CallerInspector.us(-599098582) & EscapeSqlValue(ShiftCode) & CallerInspector.us(-599236269) & EscapeSqlValue(Aliases(aliasRow, 1).ToString) & CallerInspector.us(-599236686) & EscapeSqlValue(Aliases(aliasRow, 0).ToString) & CallerInspector.us(-599100291), _connection)
                ' A statement that affects no rows counts as a failure. Alias rows handled earlier
                ' in this loop have already been executed inside the transaction when the method
                ' returns False.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599236424), CallerInspector.us(-599009981), CallerInspector.us(-599236712), CallerInspector.us(-599004355), 12978).Message, CallerInspector.us(-599009981), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                    Exit Function
                End If
            Next

            ' In this one DiscountMode the bill discount is added back into _itemTotal first, so
            ' the subtraction on the next line cancels it out.
            If DiscountMode = CallerInspector.us(-599114902) Then
                _itemTotal += _billDiscount
            End If
            ' For example, _itemTotal 100, _billDiscount 10 and _itemGross 85 give 5. In the
            ' matching DiscountMode, _itemTotal becomes 110 first, which gives 15.
            _pendingWeight = _itemTotal - _billDiscount - _itemGross
            ' The Format call rounds the value to the shared pattern, and the string it returns is
            ' implicitly converted back to Double.
            _pendingWeight = Format(_pendingWeight, CallerInspector.us(-599106999))

            ' Every numeric total is written with the invariant culture, so the decimal separator
            ' does not depend on the machine's locale. Dates and times come from BusinessDate and
            ' two separate Now readings, each formatted with its own pattern. The sale number,
            ' Grade and ShiftCode are escaped just as they are in the alias statements.
            _command = New MySqlCommand(CallerInspector.us(-599237002) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599234920) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599235225) & EscapeSqlValue(AppConfig.SettingText17) & CallerInspector.us(-599235256) & Format(Now, CallerInspector.us(-599122830)) & CallerInspector.us(-599235266) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599235292) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599237041) & _itemTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599235575) & _itemGross.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599235331) & _itemNet.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599235359) & _pendingWeight.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599235373) & _itemTax.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599235388) & _billDiscount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599237069) & EscapeSqlValue(_saleNumber) & CallerInspector.us(-599098638) & EscapeSqlValue(Grade) & CallerInspector.us(-599098582) & EscapeSqlValue(ShiftCode) & CallerInspector.us(-599012961), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599235872), CallerInspector.us(-599010281), CallerInspector.us(-599236712), CallerInspector.us(-599004355), 12995).Message, CallerInspector.us(-599010281), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Exit Function
            End If

            ' This point is reached only when every alias statement and the summary statement
            ' affected at least one row.
            SaveItemsAndPayments = True
        Catch ex As Exception
            Try
                ' Capture is called here to build the shown message, and again in Finally, so the
                ' exception is recorded a second time even if displaying the message throws. The
                ' caption has Err.Number appended to it.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599236712), CallerInspector.us(-599004355), 13004, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599236712), CallerInspector.us(-599004355), 13006, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

    ''' <summary>
    ''' Writes one statement per grid row, then adds that row's products into ItemsTotal,
    ''' _serviceCharge and TaxTotal; _itemCount is set after the loop. SaveSaleHeader reads all four
    ''' values, so it sees this grid's figures only if this method ran first. If a row's statement
    ''' affects nothing, the method returns False, but the earlier rows are already written and
    ''' already counted in the totals.
    ''' </summary>
    Private Function SaveGridLines(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try
            Dim kindText As String = String.Empty

            _command.Transaction = transaction

            Dim rowIndex As Integer
            For rowIndex = 0 To grid.RowCount - 1
                ' kindText is set only for TransactionKind.GridEdit; for any other kind it stays
                ' empty. It is concatenated into the statement without escaping, so it may only
                ' hold these fixed values.
                Select Case kind
                    Case TransactionKind.GridEdit
                        kindText = CallerInspector.us(-599103058)
                End Select
                Dim flagText As String
                ' The flag comes from comparing one column against a fixed value. Any other value
                ' in that column selects the second fixed text.
                If grid.Item(CallerInspector.us(-599106868), rowIndex).Value = CallerInspector.us(-599106885) Then
                    flagText = CallerInspector.us(-599109261)
                Else
                    flagText = CallerInspector.us(-599103835)
                End If

                Dim rate As Double
                ' If the marker column holds the fixed value, the rate is copied straight from the
                ' value column. Otherwise, a zero divisor gives 0 so that no division by zero
                ' occurs. In all other cases the rate is value ÷ divisor × 100, rounded through
                ' Format; for example, 15 ÷ 120 × 100 = 12.5.
                If grid.Item(CallerInspector.us(-599107288), rowIndex).Value = CallerInspector.us(-599107305) Then
                    rate = grid.Item(CallerInspector.us(-599107303), rowIndex).Value
                ElseIf grid.Item(CallerInspector.us(-599107267), rowIndex).Value = 0 Then
                    rate = 0
                Else
                    rate = Format(grid.Item(CallerInspector.us(-599107303), rowIndex).Value / grid.Item(CallerInspector.us(-599107267), rowIndex).Value * 100, CallerInspector.us(-599106999))
                End If

                ' Text cells are passed through EscapeSqlValue, and numeric cells are converted
                ' with the invariant culture. flagText and kindText are inserted directly because
                ' each is one of the fixed strings chosen above. rate goes in as the Double worked
                ' out for this row.
                _command = New MySqlCommand(CallerInspector.us(-599236919) + EscapeSqlValue(DocumentType) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + kindText + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106642), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106661), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599107202), rowIndex).Value) + CallerInspector.us(-599068367) + Convert.ToString(grid.Item(CallerInspector.us(-599071013), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(grid.Item(CallerInspector.us(-599071428), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071443), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599107267), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071462), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(grid.Item(CallerInspector.us(-599124602), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071098), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599107040), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071319), rowIndex).Value) + CallerInspector.us(-599068367) + Convert.ToString(grid.Item(CallerInspector.us(-599107044), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071423), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106688), rowIndex).Value) + CallerInspector.us(-599068333) + flagText + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071337), rowIndex).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071357), rowIndex).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599121795), rowIndex).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071634), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071615), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106842), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106861), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071930), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599107288), rowIndex).Value) + CallerInspector.us(-599068367) + rate.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071953), rowIndex).Value) + CallerInspector.us(-599068367) + Convert.ToString(grid.Item(CallerInspector.us(-599071972), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599107263), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), _connection)
                ' When a row fails, the method returns without reaching the totals below for that
                ' row, but the totals for earlier rows have already been added.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599237210), CallerInspector.us(-599009981), CallerInspector.us(-599237514), CallerInspector.us(-599004355), 13045).Message, CallerInspector.us(-599009981), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                    Exit Function
                End If

                ' Each running total is one column multiplied by the same shared column, then
                ' rounded through Format before being added; for example, 4 × 2.5 adds 10. The
                ' same rounding is used for _serviceCharge and TaxTotal.
                ItemsTotal += Format(grid.Item(CallerInspector.us(-599071428), rowIndex).Value * grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CallerInspector.us(-599106999))

                _serviceCharge += Format(grid.Item(CallerInspector.us(-599071443), rowIndex).Value * grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CallerInspector.us(-599106999))

                TaxTotal += Format(grid.Item(CallerInspector.us(-599071098), rowIndex).Value * grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CallerInspector.us(-599106999))
            Next
            SaveGridLines = True
            ' This is set only after every row has succeeded, so an early exit leaves _itemCount
            ' at whatever value it held before.
            _itemCount = grid.RowCount()

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599237514), CallerInspector.us(-599004355), 13062, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599237514), CallerInspector.us(-599004355), 13064, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

    ''' <summary>
    ''' Writes a single header statement that combines _amount, _discountAmount and the totals
    ''' gathered by SaveGridLines with configuration values, the cashier, both remarks, and
    ''' BaseAmount plus CardIn. It returns True only when the statement affects at least one row; a
    ''' zero-row result or an exception gives False after a timed message.
    ''' </summary>
    Private Function SaveSaleHeader(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Try
            Dim kindText As String = String.Empty
            Select Case kind
                Case TransactionKind.GridEdit
                    kindText = CallerInspector.us(-599103058)
            End Select

            ' The balance is the amount left after the discount and the item totals. For example,
            ' _amount 500, _discountAmount 20 and ItemsTotal 450 give 30, which is then rounded
            ' through the shared Format pattern.
            Dim balance As Double = _amount - _discountAmount - ItemsTotal
            balance = Format(balance, CallerInspector.us(-599106999))

            _command.Transaction = transaction
            ' BaseAmount and CardIn are added together before conversion, so only their sum is
            ' stored. _itemCount uses the current culture's ToString, while the other numbers use
            ' the invariant culture.
            _command = New MySqlCommand(CallerInspector.us(-599237559) & EscapeSqlValue(DocumentType) & CallerInspector.us(-599068333) & EscapeSqlValue(AccountCode) & CallerInspector.us(-599068333) & kindText & CallerInspector.us(-599068333) & Format(BusinessDate, CallerInspector.us(-599122830)) & CallerInspector.us(-599068333) & Format(Now, CallerInspector.us(-599126035)) & CallerInspector.us(-599068333) & EscapeSqlValue(AppConfig.SettingText17) & CallerInspector.us(-599068333) & AppConfig.SettingNumber01.ToString & CallerInspector.us(-599068333) & EscapeSqlValue(DiscountMode) & CallerInspector.us(-599068367) & _itemCount.ToString & CallerInspector.us(-599068376) & _amount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & ItemsTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & _serviceCharge.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & balance.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & _discountAmount.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(AppConfig.SettingText53) & CallerInspector.us(-599068333) & EscapeSqlValue(Cashier) & CallerInspector.us(-599068367) & TaxTotal.ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068376) & (BaseAmount + CardIn).ToString(CultureInfo.InvariantCulture) & CallerInspector.us(-599068384) & EscapeSqlValue(_remarkOne) & CallerInspector.us(-599068333) & EscapeSqlValue(_remarkTwo) & CallerInspector.us(-599125904), _connection)
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599237485), CallerInspector.us(-599010281), CallerInspector.us(-599237789), CallerInspector.us(-599004355), 13093).Message, CallerInspector.us(-599010281), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Exit Function
            End If

            SaveSaleHeader = True
        Catch ex As Exception
            Try
                ' Error reporting follows the same pattern as the other two methods: a displayed
                ' message, then a second Capture in Finally.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599237789), CallerInspector.us(-599004355), 13102, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599237789), CallerInspector.us(-599004355), 13104, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

End Class
