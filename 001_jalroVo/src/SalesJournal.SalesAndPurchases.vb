Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal

#Region " Variables - By Type "

#End Region

#Region " Methods - By Type "

    ''' <summary>
    ''' Inserts one row per grid line inside the caller's transaction and adds each line's amounts
    ''' to ItemsTotal, _serviceCharge and TaxTotal, then sets _itemCount. The result is False if any
    ''' insert affects no row or anything throws, and True only after every row is written.
    ''' </summary>
    Private Function SaveGridItems(ByVal pTransaction As MySql.Data.MySqlClient.MySqlTransaction, ByVal pDataGridView As DataGridView, ByVal pTransactionType As TransactionKind) As Boolean

        ' Left at its Boolean default of False, so every early Return and the Catch path report
        ' failure.
        Dim cResult As Boolean
        Try

            Dim cMovementType As String = String.Empty

            Dim cLineType As String

            Dim cTaxValue As Double

            ' This sets the transaction on the command already held. Each row's insert gets
            ' pTransaction through the MySqlCommand constructor instead, since _command is
            ' replaced on every pass.
            _command.Transaction = pTransaction

            For I As Integer = 0 To pDataGridView.RowCount - 1

                ' The movement type depends only on pTransactionType, yet it is chosen again on
                ' each row. For any other kind it stays String.Empty.
                Select Case pTransactionType

                    Case TransactionKind.Sales

                        cMovementType = CallerInspector.us(-599103058)

                    Case TransactionKind.Purchases

                        cMovementType = CallerInspector.us(-599103079)

                End Select

                If pDataGridView(CallerInspector.us(-599106868), I).Value = CallerInspector.us(-599106885) Then
                    cLineType = CallerInspector.us(-599109261)
                Else
                    cLineType = CallerInspector.us(-599103835)
                End If

                ' Three cases. When the test cell matches, the other cell's value is used as it
                ' is. A zero divisor gives 0 and avoids a division by zero. Otherwise the ratio is
                ' a percentage formatted through text, so 12 over 16 gives 75.
                If pDataGridView(CallerInspector.us(-599107288), I).Value = CallerInspector.us(-599107305) Then
                    cTaxValue = CDbl(pDataGridView(CallerInspector.us(-599107303), I).Value)

                ElseIf pDataGridView(CallerInspector.us(-599107267), I).Value = 0 Then
                    cTaxValue = 0.0

                Else
                    cTaxValue = CDbl(Format(pDataGridView(CallerInspector.us(-599107303), I).Value / pDataGridView(CallerInspector.us(-599107267), I).Value * 100, CallerInspector.us(-599106999)))

                End If

                ' The statement is assembled from fixed text pieces and row values. Numeric cells
                ' go through Convert.ToString with InvariantCulture, so 1.5 is always written with
                ' a point whatever the machine's culture. Text cells pass through EscapeSqlValue.
                ' cMovementType, cLineType, cTaxValue and the formatted dates are joined in
                ' directly.
                _command = New MySqlCommand(CallerInspector.us(-599009345) + EscapeSqlValue(DocumentType) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + cMovementType + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599106642), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599106661), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599107202), I).Value) + CallerInspector.us(-599068367) + Convert.ToString(pDataGridView(CallerInspector.us(-599071013), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599106666), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(pDataGridView(CallerInspector.us(-599071428), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599071443), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599107267), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599071462), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599056743) + Convert.ToString(pDataGridView(CallerInspector.us(-599124602), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599071098), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599107040), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071319), I).Value) + CallerInspector.us(-599068367) + Convert.ToString(pDataGridView(CallerInspector.us(-599107044), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599071423), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599106688), I).Value) + CallerInspector.us(-599068333) + cLineType + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071337), I).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071357), I).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599121795), I).Value.ToString) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071634), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071615), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599106842), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599106861), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071930), I).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599107288), I).Value) + CallerInspector.us(-599068367) + cTaxValue.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(pDataGridView(CallerInspector.us(-599071953), I).Value) + CallerInspector.us(-599068367) + Convert.ToString(pDataGridView(CallerInspector.us(-599071972), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(pDataGridView(CallerInspector.us(-599107263), I).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599009662), _connection, pTransaction)
                ' The only bound parameter is CashierId, which is passed through
                ' SqlHelper.EscapeSqlValue before binding.
                _command.Parameters.AddWithValue(CallerInspector.us(-599013794), SqlHelper.EscapeSqlValue(CashierId))
                ' An insert that affects zero rows counts as a failure. The function returns False
                ' at once, and rows inserted earlier in this call are not undone here.
                If (_command.ExecuteNonQuery = 0) Then
                    Call TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599009929), CallerInspector.us(-599009981), CallerInspector.us(-599010021), CallerInspector.us(-599004355), 3631).Message, CallerInspector.us(-599009981), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                    Return cResult
                End If

                ' Each line's product is rounded through Format before it is added. These totals
                ' are not zeroed in this method, so a second call adds on top of the first. For
                ' example, unit 2.5 times quantity 3 adds 7.5.
                ItemsTotal += CDbl(Format(pDataGridView(CallerInspector.us(-599071428), I).Value * pDataGridView(CallerInspector.us(-599106666), I).Value, CallerInspector.us(-599106999)))
                _serviceCharge += CDbl(Format(pDataGridView(CallerInspector.us(-599071443), I).Value * pDataGridView(CallerInspector.us(-599106666), I).Value, CallerInspector.us(-599106999)))
                TaxTotal += CDbl(Format(pDataGridView(CallerInspector.us(-599071098), I).Value * pDataGridView(CallerInspector.us(-599106666), I).Value, CallerInspector.us(-599106999)))
            Next

            ' An empty grid skips the loop, so the function returns True and _itemCount becomes 0.
            cResult = True
            _itemCount = pDataGridView.RowCount

        Catch ex As Exception

            ' The inner Try/Finally makes sure the exception is captured even if showing the
            ' message itself throws.
            Try
                Call TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599010021), CallerInspector.us(-599004355), 3648, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599010021), CallerInspector.us(-599004355), 3650, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try

        ' Returns True only when the loop finished with every insert affecting at least one row.
        Return cResult

    End Function


    ''' <summary>
    ''' Writes the session summary twice, as two statements with the same value list and different
    ''' leading text. Both statements must affect a row. The totals come from SaveGridItems, so that
    ''' method must run first for the figures to be complete.
    ''' </summary>
    Private Function SaveSessionSummary(ByVal pTransaction As MySql.Data.MySqlClient.MySqlTransaction, ByVal pTransactionType As TransactionKind) As Boolean

        ' Stays False unless both statements succeed.
        Dim cResult As Boolean
        Try

            Dim cMovementType As String = String.Empty

            Dim cBalance As Double

            ' Same movement-type choice as in SaveGridItems. Any other kind leaves it
            ' String.Empty.
            Select Case pTransactionType

                Case TransactionKind.Sales

                    cMovementType = CallerInspector.us(-599103058)

                Case TransactionKind.Purchases

                    cMovementType = CallerInspector.us(-599103079)

            End Select

            ' The balance is the amount less the discount less the items total. For example, 50.00
            ' − 5.00 − 42.37 gives 2.63. The result is negative when the amount does not cover the
            ' items.
            cBalance = _amount - _discountAmount - ItemsTotal
            ' Rounds the balance through text with the same format used for line amounts in
            ' SaveGridItems.
            cBalance = CDbl(Format(cBalance, CallerInspector.us(-599106999)))

            ' As in SaveGridItems, the command that actually runs gets pTransaction through its
            ' constructor.
            _command.Transaction = pTransaction

            ' BaseAmount and CardIn are added as numbers before being converted to text, so 10 and
            ' 5 are written as 15. Setting texts, the cashier and both remarks pass through
            ' EscapeSqlValue. Counts and totals are written with InvariantCulture.
            _command = New MySqlCommand(CallerInspector.us(-599009797) + EscapeSqlValue(DocumentType) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + cMovementType + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString + CallerInspector.us(-599068333) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068367) + _itemCount.ToString + CallerInspector.us(-599068376) + _amount.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + ItemsTotal.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + _serviceCharge.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + cBalance.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + _discountAmount.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(AppConfig.SettingText53) + CallerInspector.us(-599068333) + EscapeSqlValue(Cashier) + CallerInspector.us(-599068367) + TaxTotal.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + (BaseAmount + CardIn).ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(_remarkOne) + CallerInspector.us(-599068333) + EscapeSqlValue(_remarkTwo) + CallerInspector.us(-599013782), _connection, pTransaction)
            _command.Parameters.AddWithValue(CallerInspector.us(-599013794), SqlHelper.EscapeSqlValue(CashierId))
            ' Zero affected rows stops the method before the second statement runs.
            If (_command.ExecuteNonQuery = 0) Then
                Call TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599010245), CallerInspector.us(-599010281), CallerInspector.us(-599010079), CallerInspector.us(-599004355), 3683).Message, CallerInspector.us(-599010281), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Return cResult
            End If

            ' Carries exactly the same values as the first statement, including the balance
            ' computed once above. Only the leading text differs.
            _command = New MySqlCommand(CallerInspector.us(-599010111) + EscapeSqlValue(DocumentType) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + cMovementType + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString + CallerInspector.us(-599068333) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068367) + _itemCount.ToString + CallerInspector.us(-599068376) + _amount.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + ItemsTotal.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + _serviceCharge.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + cBalance.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + _discountAmount.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(AppConfig.SettingText53) + CallerInspector.us(-599068333) + EscapeSqlValue(Cashier) + CallerInspector.us(-599068367) + TaxTotal.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + (BaseAmount + CardIn).ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(_remarkOne) + CallerInspector.us(-599068333) + EscapeSqlValue(_remarkTwo) + CallerInspector.us(-599013782), _connection, pTransaction)
            _command.Parameters.AddWithValue(CallerInspector.us(-599013794), SqlHelper.EscapeSqlValue(CashierId))
            ' If this second statement affects no row, the first has already run within the
            ' transaction and the method still returns False.
            If (_command.ExecuteNonQuery = 0) Then
                Call TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599010560), CallerInspector.us(-599010281), CallerInspector.us(-599010079), CallerInspector.us(-599004355), 3692).Message, CallerInspector.us(-599010281), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
                Return cResult
            End If

            ' Reached only when both statements affected at least one row.
            cResult = True

        Catch ex As Exception

            ' Same capture pattern as SaveGridItems. The exception is recorded even if showing the
            ' message fails.
            Try
                Call TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599010079), CallerInspector.us(-599004355), 3701, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)

            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599010079), CallerInspector.us(-599004355), 3703, String.Empty, String.Empty, String.Empty, -1L, False)

            End Try

        End Try

        ' False on any failed statement or exception, True otherwise.
        Return cResult

    End Function

#End Region

End Class
