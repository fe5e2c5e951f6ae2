' Posts a sale's cash movement into MySQL ledger tables, and checks beforehand whether an account
' type may be posted to. PostEntry writes one signed row to tblstockledger for a deposit,
' withdrawal, outside purchase or collection. PostSummary writes two near-identical rows to
' tblTransactionLedger. Both use a transaction the caller passes in and reuse the shared
' _connection and _command fields, so that connection must already be open. CheckPostingAllowed
' opens its own connection into _connection, runs a chain of lookups and prompts, and may call
' SaveBasicSale on the way. Each method returns False when a step stops it and True only when
' every step gets through.
Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Writes one tblstockledger row for the given kind of cash movement inside vtrans. It returns
    ''' True only when the insert affects a row; every other exit leaves the Boolean at its default
    ''' of False.
    ''' </summary>
    Private Function PostEntry(ByVal vtrans As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        ' Stays 0 when kind matches none of the four cases below, so every amount posted is then
        ' zero and the description and type are empty.
        Dim MySign As Single
        Dim MyDescription As String = String.Empty
        Dim StockType As String = String.Empty
        Dim vOriginalAmount As Double = 0
        Dim vNetAmount As Double

        Try
            ' Money going out of the till (deposit, outside purchase) is stored negative, and
            ' money coming in (withdrawal, collection) is stored positive.
            Select Case kind
                Case TransactionKind.CashDeposit
                    MyDescription = "CASH DEPOSIT"
                    StockType = "D"
                    MySign = -1
                Case TransactionKind.CashWithdrawal
                    MyDescription = "CASH  WITHDRAWAL"
                    StockType = "W"
                    MySign = 1
                Case TransactionKind.OutsidePurchase
                    MyDescription = "OUTSIDE PURCHASE"
                    StockType = "P"
                    MySign = -1
                Case TransactionKind.CashCollection
                    MyDescription = "CASH COLLECTIONS"
                    StockType = "C"
                    MySign = 1
            End Select

            ' With BaseAmount 100, CardIn 20, Discounts 5 and Refunds 3, TOP UP gives net 112 and
            ' original 120, while any other mode gives 112 for both.
            If (DiscountMode = "TOP UP") Then
                vNetAmount = (BaseAmount + CardIn) - (Discounts + Refunds)
                vOriginalAmount = (BaseAmount + CardIn)
            Else
                vNetAmount = (((BaseAmount) + (CardIn)) - ((Discounts) + (Refunds)))
                vOriginalAmount = (((BaseAmount) + (CardIn)) - ((Discounts) + (Refunds)))

            End If
            ' Only the net amount is rounded to two decimals; the original amount and the debit
            ' are written as computed.
            vNetAmount = CDbl(Format(vNetAmount, "0.00"))

            _command = New MySqlCommand("INSERT INTO tblstockledger (stockId,stockAccCode, " &
"sldGLdesc,sldeUPay,sldeCash,sldValueDate,sldDate,sldTime,sldlogged,sldOperator,sldType," &
"sldAmount,sldNetAmount,sldCreditAccountOp,sldDebit)" &
" Values (@stockId, @stockAccCode, @glDesc, @ePay, @eCash, @valueDate, @date, @time, @logged, @operator, @type, @amount, @netAmount, @creditAccountOp, @debit)", _connection)
            ' Binding to vtrans lets this row commit or roll back together with the caller's other
            ' postings.
            _command.Transaction = vtrans
            _command.Parameters.AddWithValue("@stockId", _saleNumber)
            _command.Parameters.AddWithValue("@stockAccCode", AccountCode)
            _command.Parameters.AddWithValue("@glDesc", MyDescription)
            _command.Parameters.AddWithValue("@ePay", TerminalId)
            _command.Parameters.AddWithValue("@eCash", KeyValue)
            _command.Parameters.AddWithValue("@valueDate", Format(BusinessDate, "yyyy-MM-dd"))
            _command.Parameters.AddWithValue("@date", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            _command.Parameters.AddWithValue("@time", AppConfig.SettingText17)
            _command.Parameters.AddWithValue("@logged", AppConfig.SettingNumber01.ToString())
            _command.Parameters.AddWithValue("@operator", AppConfig.SettingText53)
            _command.Parameters.AddWithValue("@type", StockType)
            ' The amounts are sent as invariant-culture strings so the decimal separator is always
            ' a dot, whatever the machine's locale. For a cash deposit using the example above in
            ' TOP UP mode, they are "-120", "-112" and a debit of "-8".
            _command.Parameters.AddWithValue("@amount", (vOriginalAmount * MySign).ToString(CultureInfo.InvariantCulture))
            _command.Parameters.AddWithValue("@netAmount", (vNetAmount * MySign).ToString(CultureInfo.InvariantCulture))
            _command.Parameters.AddWithValue("@creditAccountOp", DiscountMode)
            _command.Parameters.AddWithValue("@debit", ((Discounts + Refunds) * MySign).ToString(CultureInfo.InvariantCulture))

            ' A zero row count is reported and the function exits, returning False.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("error", "Message", "DoStockLedger", "ReadySetGoStock.vb", 5677).Message, "Message", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            Return True

        Catch ex As Exception
            ' The Finally records the exception even if showing the message box throws.
            Try


                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "DoStockLedger", "ReadySetGoStock.vb", 5686, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "DoStockLedger", "ReadySetGoStock.vb", 5688, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Inserts two rows into tblTransactionLedger inside vtrans and returns True only if both
    ''' inserts affect a row. If the first insert fails, the second is never attempted.
    ''' </summary>
    Private Function PostSummary(ByVal vtrans As MySqlTransaction) As Boolean
        Try

            _command = New MySqlCommand("INSERT INTO tblTransactionLedger (accId, " &
"tldGLdesc,tldePUp,tldRepId,tldValueDate,tldDate,tldTime,tldlogged,tldAmount,tldCurrency,tldOperator)" &
" Values (@accId, @glDesc, @ePUp, @repId, @valueDate, @date, @time, @logged, @amount, @currency, @operator)", _connection)
            _command.Transaction = vtrans
            _command.Parameters.AddWithValue("@accId", DocumentType)
            ' DocumentNo is stored in tldGLdesc, the column CheckPostingAllowed later searches by
            ' account name.
            _command.Parameters.AddWithValue("@glDesc", DocumentNo)
            _command.Parameters.AddWithValue("@ePUp", Barcode)
            _command.Parameters.AddWithValue("@repId", Brand)
            _command.Parameters.AddWithValue("@valueDate", Format(BusinessDate, "yyyy-MM-dd"))
            _command.Parameters.AddWithValue("@date", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            _command.Parameters.AddWithValue("@time", AppConfig.SettingText17)
            _command.Parameters.AddWithValue("@logged", AppConfig.SettingNumber01.ToString())
            ' The amount is negated before posting, so an Amount of 50 is stored as "-50".
            _command.Parameters.AddWithValue("@amount", (Amount * -1).ToString(CultureInfo.InvariantCulture))
            _command.Parameters.AddWithValue("@currency", AppConfig.SettingText53)
            _command.Parameters.AddWithValue("@operator", Model)


            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("error", "Message", "DoTransactionLedger", "ReadySetGoStock.vb", 5704).Message, "Message", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
                Exit Function
            End If


            ' The second row repeats the first one's values and also fills tldRepNo with the same
            ' setting used for tldlogged.
            _command = New MySqlCommand("INSERT INTO tblTransactionLedger (accId, " &
"tldGLdesc,tldePUp,tldRepId,tldValueDate,tldDate,tldTime,tldlogged,tldRepNo,tldAmount,tldCurrency,tldOperator)" &
" Values (@accId, @glDesc, @ePUp, @repId, @valueDate, @date, @time, @logged, @repNo, @amount, @currency, @operator)", _connection)
            _command.Transaction = vtrans
            _command.Parameters.AddWithValue("@accId", DocumentType)
            _command.Parameters.AddWithValue("@glDesc", DocumentNo)
            _command.Parameters.AddWithValue("@ePUp", Barcode)
            _command.Parameters.AddWithValue("@repId", Brand)
            _command.Parameters.AddWithValue("@valueDate", Format(BusinessDate, "yyyy-MM-dd"))
            _command.Parameters.AddWithValue("@date", Format(Now, "yyyy-MM-dd HH:mm:ss"))
            _command.Parameters.AddWithValue("@time", AppConfig.SettingText17)
            _command.Parameters.AddWithValue("@logged", AppConfig.SettingNumber01.ToString())
            _command.Parameters.AddWithValue("@repNo", AppConfig.SettingNumber01.ToString())
            _command.Parameters.AddWithValue("@amount", (Amount * -1).ToString(CultureInfo.InvariantCulture))
            _command.Parameters.AddWithValue("@currency", AppConfig.SettingText53)
            _command.Parameters.AddWithValue("@operator", Model)

            ' A failure here comes after the first row is already written in vtrans, so the
            ' caller's transaction holds only one of the two rows.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("error: second entry", "Message", "DoTransactionLedger", "ReadySetGoStock.vb", 5715).Message, "Message", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
                Exit Function
            End If

            PostSummary = True

        Catch ex As Exception
            Try


                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "DoTransactionLedger", "ReadySetGoStock.vb", 5723, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "DoTransactionLedger", "ReadySetGoStock.vb", 5725, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

    ''' <summary>
    ''' Runs the pre-posting checks for account type vAccName. vAccLegendCheck decides how an
    ''' account with a blank legend is handled, and vAccLegend decides how an existing open event is
    ''' handled. Any refusal, a No answer or a failed SaveBasicSale returns False; reaching the end
    ''' returns True.
    ''' </summary>
    Public Function CheckPostingAllowed(ByVal vAccName As String, ByVal vAccLegendCheck As String, ByVal vAccLegend As String) As Boolean
        Dim vChildren As Boolean
        Try
            ' Replaces the shared _connection, so any connection previously held in that field is
            ' no longer referenced here.
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()

            _command = New MySqlCommand("SELECT * from tblAccounts where accType = @accType", _connection)
            _command.Parameters.AddWithValue("@accType", vAccName)
            _reader = _command.ExecuteReader
            ' With no account of this type there is nothing to post to, so the check stops at
            ' once.
            If Not _reader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox("No Account of " & vAccName & " Account Type in List of Accounts, Create Account and Try Again", "Account Balances", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, 8000)
                _reader.Close()
                _connection.Close()
                Exit Function
            End If
            _reader.Close()

            ' An account of this type whose accLegend is empty sets vChildren.
            _command = New MySqlCommand("SELECT accId from tblAccounts where accType = @accType and accLegend = ''", _connection)
            _command.Parameters.AddWithValue("@accType", vAccName)
            _reader = _command.ExecuteReader
            If _reader.HasRows Then
                vChildren = True
            End If
            _reader.Close()


            If vChildren Then
                ' Values other than "N" and "Y" skip this check entirely.
                Select Case vAccLegendCheck
                    Case "N"
                        TimedMessageBox.ShowTimedMessageBox("Please Enter The Account Into Which The Transaction Happened", "Account Balances", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, 0)
                        _connection.Close()
                        Exit Function
                    Case "Y"
                        If DialogResult.No = TimedMessageBox.ShowTimedMessageBox("Did The Transaction Happen Today?", "Account Balances", MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, 0) Then
                            _connection.Close()
                            Exit Function
                        End If
                End Select
            End If


            ' Looks only at today's events for this operator, using the same setting that
            ' PostEntry and PostSummary write as the logged value.
            _command = New MySqlCommand("SELECT * from tblTransactions where opNo = @opNo and opValueDate = CURDATE() and opRepId = @opRepId", _connection)
            _command.Parameters.AddWithValue("@opNo", vAccName)
            _command.Parameters.AddWithValue("@opRepId", AppConfig.SettingNumber01.ToString())
            _reader = _command.ExecuteReader
            ' AndAlso means the question is shown only when today's rows exist, and answering Yes
            ' continues to the next check.
            If _reader.HasRows AndAlso DialogResult.No = TimedMessageBox.ShowTimedMessageBox("The" & vAccName & "Already Exists In Today's Transactions Events, Do you Want To Continue?", "Account Balances", MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, 0) Then
                _reader.Close()
                _connection.Close()
                Exit Function
            End If
            _reader.Close()


            ' Unlike the previous query, this one ignores the date and operator, so any event ever
            ' recorded for the account counts.
            _command = New MySqlCommand("SELECT * from tblTransactions where opNo = @opNo", _connection)
            _command.Parameters.AddWithValue("@opNo", vAccName)
            _reader = _command.ExecuteReader
            If _reader.HasRows Then
                ' "N" refuses outright. "Y" lets the user choose to cancel, which runs
                ' SaveBasicSale and continues only if that returns True. Other values pass
                ' through.
                Select Case vAccLegend
                    Case "N"
                        TimedMessageBox.ShowTimedMessageBox("This Account Has a Current Event, You Have To Cancel The Event So You Can Continue", "Account Balances", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, 0)
                        _reader.Close()
                        _connection.Close()
                        Exit Function
                    Case "Y"
                        If DialogResult.No = TimedMessageBox.ShowTimedMessageBox("This Account Has a Current Event, You Have To Cancel The Event So You Can Continue, Do You Want To Cancel?", "Account Balances", MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, 0) Then
                            _reader.Close()
                            _connection.Close()
                            Exit Function
                        Else
                            ' SaveBasicSale runs while _reader is still open on the shared
                            ' connection.
                            If Not SaveBasicSale() Then
                                _reader.Close()
                                _connection.Close()
                                Exit Function
                            End If
                        End If
                End Select
            End If
            _reader.Close()


            ' Matches rows written by PostSummary, whose tldGLdesc holds DocumentNo, against the
            ' account name, with the same "N"/"Y" handling as tblTransactions.
            _command = New MySqlCommand("SELECT * from tblTransactionLedger where tldGLdesc = @opNo", _connection)
            _command.Parameters.AddWithValue("@opNo", vAccName)
            _reader = _command.ExecuteReader
            If _reader.HasRows Then
                Select Case vAccLegend
                    Case "N"
                        TimedMessageBox.ShowTimedMessageBox("This Account Has a Current Event, You Have To Cancel The Event So You Can Continue", "Account Balances", MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning, 0)
                        _reader.Close()
                        _connection.Close()
                        Exit Function
                    Case "Y"
                        If DialogResult.No = TimedMessageBox.ShowTimedMessageBox("This Account Has a Current Event, You Have To Cancel The Event So You Can Continue, Do You Want To Cancel?", "Account Balances", MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, 0) Then
                            _reader.Close()
                            _connection.Close()
                            Exit Function
                        Else
                            If Not SaveBasicSale() Then
                                _reader.Close()
                                _connection.Close()
                                Exit Function
                            End If
                        End If
                End Select
            End If
            ' The connection is closed on success, so callers must reopen _connection before
            ' calling PostEntry or PostSummary.
            _reader.Close()
            _connection.Close()

            CheckPostingAllowed = True

        Catch ex As Exception
            ' Closes whatever reader and connection were left open before the error is reported;
            ' the function then returns False.
            CloseReaderAndConnection()
            Try


                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "ReadySetGoCheckCashManagementSetup", "ReadySetGoStock.vb", 5886, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" & Err.Number.ToString, MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "ReadySetGoCheckCashManagementSetup", "ReadySetGoStock.vb", 5888, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

End Class
