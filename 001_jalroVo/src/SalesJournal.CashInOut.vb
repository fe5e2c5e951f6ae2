Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' SaveGridRows and SaveDetailEntries both put a new connection here on every call and use it
    ''' only for reads. They close it before returning on every path after opening it, so no caller
    ''' should rely on it staying open.
    ''' </summary>
    Private _lookupConnection As MySqlConnection


    ''' <summary>
    ''' Posts cash movements to the cash-balance items table, signing every money value with
    ''' multiplier so that cash-in rows are positive and cash-out rows are negative. With
    ''' isFloatTill False, each grid row that is not excluded becomes one insert. With isFloatTill
    ''' True, the grid is ignored and one row is built from _amount. Any failure leaves the function
    ''' with its default result of False. Rows already inserted are not rolled back here, so the
    ''' caller decides what happens to the transaction.
    ''' </summary>
    Private Function SaveGridEntries(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind, ByVal isFloatTill As Boolean, ByVal grid As DataGridView) As Boolean
        Try
            ' A Single defaults to 0. If kind is neither CashIn nor CashOut, every signed amount
            ' below is posted as 0 and entryType stays empty.
            Dim multiplier As Single
            Dim entryType, description As String
            Dim rowIndex As Integer
            Dim balance As Double
            entryType = String.Empty
            description = String.Empty
            balance = 0
            ' This is 1 for the first row actually inserted and 0 for every later one. Skipped
            ' rows leave it at 1, so it marks the first posted row, not grid row 0.
            Dim firstRow As Integer = 1
            If isFloatTill = False Then
                If kind = TransactionKind.CashIn Then
                    entryType = My.Resources.Resource.cm_CASHIN
                    description = My.Resources.Resource.dp31_FROM_FT_DEBIT
                    multiplier = 1
                ElseIf kind = TransactionKind.CashOut Then
                    entryType = My.Resources.Resource.dq_CASHOUT
                    description = My.Resources.Resource.dz_TO_FT_CREDIT
                    multiplier = -1
                End If
            ElseIf isFloatTill = True Then
                If kind = TransactionKind.CashIn Then
                    entryType = My.Resources.Resource.eq_PAYMENT_TOP_UP
                    description = My.Resources.Resource.ee_FROM_FLOAT_TILL
                    multiplier = 1
                ElseIf kind = TransactionKind.CashOut Then
                    entryType = My.Resources.Resource.eu_SERVICE_FROM_FLOAT
                    description = My.Resources.Resource.ez_TO_PETTY_CASH
                    multiplier = -1
                End If
            End If
            ' The commands created below receive the transaction through their constructor as
            ' well.
            _command.Transaction = transaction
            If isFloatTill = False Then
                For rowIndex = 0 To grid.RowCount - 1
                    ' Rows whose cshBalTrnsId falls between the cm_CASHIN and cn_RETURN_CASH_IN
                    ' resource values, or equals dv_REVERSED_TRANSACTION, are skipped. The
                    ' parentheses keep the range test as one unit before the Or.
                    If (grid("cshBalTrnsId", rowIndex).Value >= My.Resources.Resource.cm_CASHIN _
                        And grid("cshBalTrnsId", rowIndex).Value <= My.Resources.Resource.cn_RETURN_CASH_IN) _
                        Or grid("cshBalTrnsId", rowIndex).Value = My.Resources.Resource.dv_REVERSED_TRANSACTION Then
                        'Not posted from the grid
                    Else
                        ' For the manager's float till, the floats column is also subtracted. With
                        ' tendered 100, quantity 2, unit price 30 and floats 10, the balance is
                        ' 100 - 60 - 10 = 30; any other DiscountMode gives 40.
                        If DiscountMode = My.Resources.Resource.eg_TILL_MANAGER_AREA Then 'If till is manager's float till
                            balance = grid("pymntTndrdAmnt", rowIndex).Value - (grid("quantity", rowIndex).Value * grid("unitPrc", rowIndex).Value) - grid("floats", rowIndex).Value
                        Else
                            balance = grid("pymntTndrdAmnt", rowIndex).Value - (grid("quantity", rowIndex).Value * grid("unitPrc", rowIndex).Value)
                        End If
                        ' The balance is formatted with the resource format cy_No_Decimal and
                        ' converted back to a Double, so it is stored as that text represents it.
                        balance = Format(balance, My.Resources.Resource.cy_No_Decimal)
                        Dim direction As String
                        ' The column name itself comes from the resource dv_REVERSED_TRANSACTION,
                        ' so the grid must have a column with that exact name or this lookup
                        ' throws into the Catch below.
                        If grid(My.Resources.Resource.dv_REVERSED_TRANSACTION, rowIndex).Value = My.Resources.Resource.da_REVERSAL_OF_SALES Then
                            direction = My.Resources.Resource.cw_CASHOUT
                        Else
                            direction = My.Resources.Resource.eg11
                        End If
                        ' The statement is assembled by joining resource fragments with values.
                        ' Only cshBalTrnsId, pymntRefNo, the remarks and _notes go through
                        ' EscapeString. Money columns are multiplied by multiplier, so a unit
                        ' price of 30 on a cash-out posts -30. itmQty and floatCount are never
                        ' signed. Numbers use the invariant culture so the decimal separator is
                        ' '.'. _remarkOne is written into two positions.
                        _command = New MySqlCommand(My.Resources.Resource.bx_INSERT_INTO_cashBalItems + DocumentType + My.Resources.Resource.cp_Comma7 + AccountCode + My.Resources.Resource.cp_Comma7 + _
                                               entryType + My.Resources.Resource.cp_Comma7 + Format(BusinessDate, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma7 + _
                                               Format(Now, My.Resources.Resource.da2_DateTimeSeconds) + My.Resources.Resource.cp_Comma7 + AppConfig.SettingText17 + My.Resources.Resource.cp_Comma7 + AppConfig.SettingNumber01.ToString + My.Resources.Resource.cp_Comma7 + AppConfig.SettingText53 + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(Convert.ToString(grid("cshBalTrnsId", rowIndex).Value)) + My.Resources.Resource.cp_Comma7 + _
                                               grid("itmDtlId", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               grid("itmId", rowIndex).Value + My.Resources.Resource.cp_Comma3 + _
                                               Convert.ToString(grid("itmQty", rowIndex).Value, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("unitPrc", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma5 + _
                                               Convert.ToString(grid("quantity", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("fees", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("fullAmt", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("grossAmt", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma5 + _
                                               Convert.ToString(grid("taxAmt", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("dscntAmt", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("pymntTndrdAmnt", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               (balance * multiplier).ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma9 + _
                                               DiscountMode + My.Resources.Resource.cp_Comma7 + _
                                               grid("pymntTndrdId", rowIndex).Value + My.Resources.Resource.cp_Comma3 + _
                                               Convert.ToString(grid("floatCount", rowIndex).Value, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + _
                                               Convert.ToString(grid("floats", rowIndex).Value * multiplier, Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma9 + _
                                               MySqlHelper.EscapeString(Convert.ToString(grid("pymntRefNo", rowIndex).Value)) + My.Resources.Resource.cp_Comma7 + _
                                               direction + My.Resources.Resource.cp_Comma7 + _
                                               grid("rctLnNmbr", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               grid("rctLnId", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               grid("arcId", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               grid("usrId", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               grid("nml", rowIndex).Value + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(_remarkOne & "") + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(_remarkTwo & "") + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(_remarkOne & "") + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(_notes & "") + My.Resources.Resource.cp_Comma7 + _
                                               firstRow.ToString + My.Resources.Resource.cp_Closing_Parenthesis, _connection, transaction)
                        ' The SQL text from the resources must contain a placeholder whose name
                        ' matches bm_tillCd for this parameter to bind.
                        _command.Parameters.AddWithValue(My.Resources.Resource.bm_tillCd, SqlHelper.ToDbValue(CashierId))
                        ' A zero row count ends the loop. Exit Function returns False, and later
                        ' rows are not attempted.
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(My.Resources.Resource.ec29_VerCol, My.Resources.Resource.ec83_AddNewCashBalItem, My.Resources.Resource.ec84_AddNewCashBalItem, My.Resources.Resource.cd77, 3777).Message, My.Resources.Resource.ec83_AddNewCashBalItem, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                        ' The value drops to 0 only after a successful insert.
                        firstRow = 0
                    End If
                Next
                ' Returning here means the shared ExecuteNonQuery below runs only for the
                ' float-till command. An empty grid, or one where every row is excluded, still
                ' returns True.
                Return True
            ElseIf isFloatTill = True Then
                ' One row is built from _amount alone. For example, _amount 50 on a CashOut posts
                ' -50, with description in place of the grid columns.
                _command = New MySqlCommand(My.Resources.Resource.bx_INSERT_INTO_cashBalItems + DocumentType + My.Resources.Resource.cp_Comma7 + AccountCode + My.Resources.Resource.cp_Comma7 + _
                                                   entryType + My.Resources.Resource.cp_Comma7 + Format(BusinessDate, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma7 + _
                                                   Format(Now, My.Resources.Resource.da2_DateTimeSeconds) + My.Resources.Resource.cp_Comma7 + AppConfig.SettingText17 + My.Resources.Resource.cp_Comma7 + AppConfig.SettingNumber01.ToString + My.Resources.Resource.cp_Comma3 + (_amount * multiplier).ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma9 + AppConfig.SettingText53 + My.Resources.Resource.cp_Comma7 + _
                                                   description + My.Resources.Resource.cp_Closing_Parenthesis, _connection, transaction)
                _command.Parameters.AddWithValue(My.Resources.Resource.bm_tillCd, SqlHelper.ToDbValue(CashierId))
            End If
            ' Only the float-till command reaches this point, because the grid path has already
            ' returned.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(My.Resources.Resource.ec29_VerCol, My.Resources.Resource.ec83_AddNewCashBalItem, My.Resources.Resource.ec84_AddNewCashBalItem, My.Resources.Resource.cd77, 3800).Message, My.Resources.Resource.ec83_AddNewCashBalItem, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Exit Function
            End If
            Return True
        Catch ex As Exception
            ' Finally makes sure Capture runs even if showing the message fails. The result stays
            ' at the default False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, My.Resources.Resource.ec84_AddNewCashBalItem, My.Resources.Resource.cd77, 3809, String.Empty, String.Empty, String.Empty, -1, False).Message, My.Resources.Resource.ce12_Error + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, My.Resources.Resource.ec84_AddNewCashBalItem, My.Resources.Resource.cd77, 3811, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes float-balance items for each grid row that is not excluded. A row whose ftype is one
    ''' of the two mini foodcourt values is expanded into one insert for every matching floatBal
    ''' record read through _lookupConnection. Other rows post a single insert using their own debit
    ''' and credit. Inserts go through _secondaryConnection so they can run while a reader is still
    ''' open on the lookup connection.
    ''' </summary>
    Private Function SaveDetailEntries(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try
            Dim rowIndex As Integer
            Dim debit, credit As Double
            Dim transactionId, lineNumber, lineId As String
            Dim savedAmount As Double
            ' A fresh read-only connection is opened on each call. The catch block and every early
            ' exit close it again.
            _lookupConnection = New MySqlConnection(AppConfig.SettingText28)
            _lookupConnection.Open()
            _command.Transaction = transaction
            For rowIndex = 0 To grid.RowCount - 1
                Dim reader As MySqlDataReader
                Dim direction As String = String.Empty
                Dim description As String = String.Empty
                debit = 0
                credit = 0
                savedAmount = 0
                transactionId = grid("cshBalTrnsId", rowIndex).Value
                lineNumber = grid("rctLnNmbr", rowIndex).Value
                lineId = grid("rctLnId", rowIndex).Value
                ' This exclusion list is wider than the one in SaveGridEntries: deposits and cash
                ' refunds are also skipped here.
                If (transactionId >= My.Resources.Resource.cm_CASHIN _
                    And transactionId <= My.Resources.Resource.cn_RETURN_CASH_IN) _
                    Or transactionId = My.Resources.Resource.dv_REVERSED_TRANSACTION _
                    Or transactionId = My.Resources.Resource.dw_DEPOSIT _
                    Or transactionId = My.Resources.Resource.dx_CASH_REFUND Then
                    'Do not update balance yet
                Else
                    ' Debit comes from unitPrc and credit from quantity. CashIn negates both, so
                    ' quantity 3 and unit price 20 give credit -3 and debit -20. Any other kind
                    ' leaves direction and description empty with debit and credit at 0.
                    Select Case kind
                        Case TransactionKind.CashIn
                            direction = My.Resources.Resource.cm_CASHIN
                            description = My.Resources.Resource.dp31_FROM_FT_DEBIT
                            credit = grid("quantity", rowIndex).Value
                            credit *= -1
                            debit = grid("unitPrc", rowIndex).Value
                            debit = Format(debit, My.Resources.Resource.db_TwoDecimalPlaces) * -1
                            ' For mini foodcourt rows the signed debit is held in savedAmount and
                            ' the row's own debit is cleared. The amount is then spread through
                            ' the floatBal records below.
                            If grid("ftype", rowIndex).Value = My.Resources.Resource.bj_MINI_FOODCOURT_DEBIT Or grid("ftype", rowIndex).Value = My.Resources.Resource.bj8_MINI_FOODCOURT_DEBIT Then
                                savedAmount = debit
                                debit = 0
                                description += My.Resources.Resource.ea1_CASH_SALES
                            End If
                        Case TransactionKind.CashOut
                            direction = My.Resources.Resource.dq_CASHOUT
                            description = My.Resources.Resource.dz_TO_FT_CREDIT
                            credit = grid("quantity", rowIndex).Value
                            debit = grid("unitPrc", rowIndex).Value
                            debit = Format(debit, My.Resources.Resource.db_TwoDecimalPlaces)
                            If grid("ftype", rowIndex).Value = My.Resources.Resource.bj_MINI_FOODCOURT_DEBIT Or grid("ftype", rowIndex).Value = My.Resources.Resource.bj8_MINI_FOODCOURT_DEBIT Then
                                savedAmount = debit
                                debit = 0
                                description += My.Resources.Resource.ea1_CASH_SALES
                            End If
                    End Select
                    ' This test is repeated outside the Select. A mini foodcourt row of another
                    ' kind still queries floatBal, but with savedAmount 0 every debit it posts is
                    ' 0.
                    If grid("ftype", rowIndex).Value = My.Resources.Resource.bj_MINI_FOODCOURT_DEBIT Or grid("ftype", rowIndex).Value = My.Resources.Resource.bj8_MINI_FOODCOURT_DEBIT Then
                        ' The query joins SiteCode unescaped and transactionId escaped. If no
                        ' record matches, the row posts nothing and no error is raised.
                        _command = New MySqlCommand(My.Resources.Resource.eb6_SELECT_Amt_FROM_floatBal + SiteCode + My.Resources.Resource.eb7_AND_Name_ + MySqlHelper.EscapeString(transactionId & "") + My.Resources.Resource.cp_Single_Quote, _lookupConnection)
                        reader = _command.ExecuteReader
                        While reader.Read
                            With reader
                                ' savedAmount already carries the sign. A CashIn debit of -20
                                ' against a NewAmt of 0.5 posts -10, and credit takes the record's
                                ' CurAmt, negated for CashIn.
                                debit = savedAmount * .Item(My.Resources.Resource.ef__NewAmt)
                                debit = Format(debit, My.Resources.Resource.db_TwoDecimalPlaces)
                                If kind = TransactionKind.CashIn Then
                                    credit = .Item(My.Resources.Resource.eh__CurAmt) * -1
                                Else
                                    credit = .Item(My.Resources.Resource.eh__CurAmt)
                                End If
                                ' The Details value comes from the reader's cg column, not the
                                ' grid. The insert must use _secondaryConnection because one MySQL
                                ' connection cannot run a second command while a reader is open on
                                ' it.
                                _command = New MySqlCommand(My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + DocumentType + My.Resources.Resource.cp_Comma7 + MySqlHelper.EscapeString(_notes & "") + My.Resources.Resource.cp_Comma7 + AccountCode + My.Resources.Resource.cp_Comma7 + direction + My.Resources.Resource.cp_Comma7 + .Item(My.Resources.Resource.cg) + My.Resources.Resource.cp_Comma7 + _
                                                   Format(BusinessDate, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma3 + debit.ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + credit.ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma9 + _
                                                   Cashier + My.Resources.Resource.cp_Comma3 + AppConfig.SettingNumber01.ToString + My.Resources.Resource.cp_Comma9 + description + My.Resources.Resource.cp_Comma7 + _
                                                   AppConfig.SettingText17 + My.Resources.Resource.cp_Comma7 + _
                                                   Format(Now, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma7 + _
                                                   Format(Now, My.Resources.Resource.da2_DateTimeSeconds) + My.Resources.Resource.cp_Comma7 + _
                                                 AppConfig.SettingText53 + My.Resources.Resource.cp_Comma7 + _
                                                 lineId + My.Resources.Resource.cp_Comma7 + _
                                                 lineNumber + My.Resources.Resource.cp_Closing_Parenthesis, _secondaryConnection, transaction)
                                _command.Parameters.AddWithValue(My.Resources.Resource.bm_tillCd, SqlHelper.ToDbValue(CashierId))
                                ' On a zero row count the reader and the lookup connection are
                                ' closed before leaving with the default False. Records already
                                ' inserted for this row stay in place.
                                If _command.ExecuteNonQuery = 0 Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(My.Resources.Resource.eb9_VerCol, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + .Item(My.Resources.Resource.cg) + My.Resources.Resource.ea4_VALUES_ + .Item("itmDtlId"), My.Resources.Resource.eb8_INSERT_INTO_floatBalItems, My.Resources.Resource.cd77, 3889).Message, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + .Item(My.Resources.Resource.cg) + My.Resources.Resource.ea4_VALUES_ + .Item("itmDtlId"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    reader.Close()
                                    _lookupConnection.Close()
                                    Exit Function
                                End If
                            End With
                        End While
                        ' The reader is closed after every mini foodcourt row so the next row can
                        ' open a new reader on the same connection.
                        reader.Close()
                    Else
                        ' A plain row posts once, storing the escaped transactionId in the column
                        ' where the reader path stores cg.
                        _command = New MySqlCommand(My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + DocumentType + My.Resources.Resource.cp_Comma7 + MySqlHelper.EscapeString(_notes & "") + My.Resources.Resource.cp_Comma7 + AccountCode + My.Resources.Resource.cp_Comma7 + direction + My.Resources.Resource.cp_Comma7 + _
                                               MySqlHelper.EscapeString(transactionId & "") + My.Resources.Resource.cp_Comma7 + _
                                               Format(BusinessDate, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma3 + debit.ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma1 + credit.ToString(Globalization.CultureInfo.InvariantCulture) + My.Resources.Resource.cp_Comma9 + _
                                               Cashier + My.Resources.Resource.cp_Comma3 + AppConfig.SettingNumber01.ToString + My.Resources.Resource.cp_Comma9 + description + My.Resources.Resource.cp_Comma7 + _
                                               AppConfig.SettingText17 + My.Resources.Resource.cp_Comma7 + _
                                               Format(Now, My.Resources.Resource.cz_DateTime) + My.Resources.Resource.cp_Comma7 + _
                                               Format(Now, My.Resources.Resource.da2_DateTimeSeconds) + My.Resources.Resource.cp_Comma7 + _
                                             AppConfig.SettingText53 + My.Resources.Resource.cp_Comma7 + _
                                             lineId + My.Resources.Resource.cp_Comma7 + _
                                             lineNumber + My.Resources.Resource.cp_Closing_Parenthesis, _secondaryConnection, transaction)
                        _command.Parameters.AddWithValue(My.Resources.Resource.bm_tillCd, SqlHelper.ToDbValue(CashierId))
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(My.Resources.Resource.eb9_VerCol, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + grid("cshBalTrnsId", rowIndex).Value + My.Resources.Resource.ea4_VALUES_ + grid("itmDtlId", rowIndex).Value, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems, My.Resources.Resource.cd77, 3907).Message, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems + grid("cshBalTrnsId", rowIndex).Value + My.Resources.Resource.ea4_VALUES_ + grid("itmDtlId", rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            _lookupConnection.Close()
                            Exit Function
                        End If
                    End If
                End If
            Next
            _lookupConnection.Close()
            ' The result is assigned through the function name. It is only reached after every row
            ' succeeds, so any earlier exit keeps the default False.
            SaveDetailEntries = True
        Catch ex As Exception
            ' The connection is closed before reporting, so a thrown error does not leave it open.
            ' If the failure came from opening it, this closes the connection the call had just
            ' assigned.
            If _lookupConnection IsNot Nothing Then _lookupConnection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems, My.Resources.Resource.cd77, 3927, String.Empty, String.Empty, String.Empty, -1, False).Message, My.Resources.Resource.ce12_Error + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, My.Resources.Resource.eb8_INSERT_INTO_floatBalItems, My.Resources.Resource.cd77, 3929, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function


End Class
