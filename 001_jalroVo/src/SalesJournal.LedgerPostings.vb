' Posts the line items of a till document into the Ledger_1100 table inside a MySQL transaction
' that the caller supplies. LineItems is a two-dimensional grid: column 0 is bound as the ledger
' name and column 2 as the amount in each method, and column 11 as the balance in the posting
' methods. The methods share the class's _command, _reader and _connection fields. Each lookup
' reader is closed before the next write runs on that connection. After the per-row pass, Offset
' is posted as one extra row. Every method returns False as soon as a write affects no rows or an
' exception is caught.
Imports System.Data.OleDb
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports DPUruNet

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Writes one Ledger_1100 row per line item for the current DocumentType. It looks the row up
    ''' by name, GL code and action, then updates it or inserts it, and then posts Offset the same
    ''' way. A Sale posts amounts as withdrawals and a Void posts them as deposits. It returns True
    ''' only after every write has reported at least one affected row.
    ''' </summary>
    Private Function SaveSessionEntries(ByVal transaction As MySql.Data.MySqlClient.MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Try
            ' GetUpperBound(0) is the last row index, so the loop covers rows 0 through upperBound
            ' inclusive. An empty first dimension gives -1, and then the loop body never runs.
            Dim upperBound As Single = LineItems.GetUpperBound(0)
            For rowIndex As Single = 0 To upperBound
                ' AndAlso short-circuits, so an empty amount cell is skipped before it reaches the
                ' numeric comparison. Rows whose amount is zero, such as "0", are skipped as well,
                ' so only non-zero amounts produce ledger writes.
                If LineItems(rowIndex, 2) <> String.Empty AndAlso LineItems(rowIndex, 2) <> 0.0# Then
                    _command.Transaction = transaction
                    ' GL_Code is built into the SQL text from a setting, while the ledger name and
                    ' action are bound as parameters. Together the three columns identify the one
                    ' ledger row that this line item updates.
                    _command = New MySqlCommand("Select * from Ledger_1100 WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                    _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                    _command.Parameters.AddWithValue("?glAction", DocumentType)
                    ' The reader is used only for HasRows, to choose between UPDATE and INSERT. It
                    ' stays open until the write command has been built.
                    _reader = _command.ExecuteReader
                    If _reader.HasRows Then
                        ' The UPDATE overwrites Withdrawals (Sale) or Deposits (Void) and Balance
                        ' with this document's values rather than adding to them. Column 2
                        ' supplies the amount and column 11 the balance.
                        Select Case kind
                            Case TransactionKind.Sale
                                _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE Ledger_1100 SET Withdrawals = ?amount,Balance = ?balance WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", DocumentType)
                            Case TransactionKind.Void
                                _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE Ledger_1100 SET Deposits = ?amount,Balance = ?balance WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", DocumentType)
                        End Select
                    Else
                        Select Case kind
                            Case TransactionKind.Sale
                                _command = New MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Withdrawals = ?amount,GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = ?balance;", _connection)
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?glAction", DocumentType)
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                            Case TransactionKind.Void
                                ' The Void insert negates both figures and writes them inline with
                                ' the invariant culture, so the decimal separator is always a
                                ' point. For example, amount 25.5 and balance 100 become Deposits
                                ' = -25.5 and Balance = -100.
                                _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Deposits = " & (CDbl(LineItems(rowIndex, 2)) * -1).ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & (CDbl(LineItems(rowIndex, 11)) * -1).ToString(CultureInfo.InvariantCulture) & ";", _connection)
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", DocumentType)
                        End Select
                    End If
                    ' MySqlClient allows only one open data reader per connection, so the lookup
                    ' reader must be closed before ExecuteNonQuery runs on the same connection.
                    _reader.Close()
                    ' Zero affected rows counts as a failed posting. The user sees an 8-second
                    ' timed message, and the method stops at once without posting the remaining
                    ' rows or Offset.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Banks (Mr Holloway Section)", "ux_TillOperations", "Transactions", 2699).Message, "Error Updating Banks (Mr Holloway Section)", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        _reader.Close()
                        Return False
                    End If
                End If
            Next
            ' Offset is posted only when it is strictly positive. Zero and negative values add no
            ' extra ledger row here.
            If Offset > 0.0# Then
                ' The Offset goes to the fixed ledger name '2930 - 2919', written literally into
                ' the SQL, under the same GL code and DocumentType as the line items.
                _command = New MySqlCommand("Select * from Ledger_1100 WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                _command.Parameters.AddWithValue("?glAction", DocumentType)
                _reader = _command.ExecuteReader
                If _reader.HasRows Then
                    Select Case kind
                        Case TransactionKind.Sale
                            ' A Sale updates Deposits and Balance to Offset, and a Void updates
                            ' Withdrawals and Balance to Offset. The value is formatted with the
                            ' invariant culture so the SQL always gets a point as the decimal
                            ' separator.
                            _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE Ledger_1100 SET Deposits = " & Offset.ToString(CultureInfo.InvariantCulture) & ",Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & " WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                        Case TransactionKind.Void
                            _command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE Ledger_1100 SET Withdrawals = " & Offset.ToString(CultureInfo.InvariantCulture) & ",Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & " WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                    End Select
                Else
                    Select Case kind
                        Case TransactionKind.Sale
                            ' When no row exists, a Sale inserts the negated Offset as withdrawals
                            ' and balance. With Offset 12.5 that gives Withdrawals = -12.5 and
                            ' Balance = -12.5. A Void inserts the positive Offset as deposits and
                            ' balance.
                            _command = New MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = '2930 - 2919',Withdrawals = " & (Offset * -1).ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & (Offset * -1).ToString(CultureInfo.InvariantCulture) & ";", _connection)
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                        Case TransactionKind.Void
                            _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = '2930 - 2919',Deposits = " & Offset.ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & ";", _connection)
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                    End Select
                End If
                _reader.Close()
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Diner Ledger Account", "ux_TillOperations", "Transactions", 2745).Message, "Error Updating Diner Ledger Account", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    _reader.Close()
                    Return False
                End If
            End If
            ' Reached only after every non-empty row and the optional Offset write have each
            ' affected at least one row.
            Return True
        Catch ex As Exception
            ' On any exception the Function ends without a Return, so Visual Basic gives back the
            ' default Boolean value False. The caller therefore sees the same result as a failed
            ' write.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "ux_TillOperations", "Transactions", 2797, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Opening Account Ledgers - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                ' The Finally block records the exception with AppErrorDiagnostics again, even if
                ' showing the timed message throws.
                jalroVo.AppErrorDiagnostics.Capture(ex, "ux_TillOperations", "Transactions", 2799, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

    ''' <summary>
    ''' Follows the same lookup-then-update-or-insert pattern as SaveSessionEntries, but for wallet
    ''' transactions. It keys GL_Action on _saleNumber instead of DocumentType. WalletPayment posts
    ''' line amounts as deposits. WalletTopUp and WalletRefund share one branch that posts amounts
    ''' as withdrawals.
    ''' </summary>
    Private Function SaveBatchEntries(ByVal transaction As MySql.Data.MySqlClient.MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Try
            ' The counter is declared outside the loop, but it is still reset to 0 by the For
            ' statement each time the method runs.
            Dim rowIndex As Single = 0
            Dim upperBound As Single = LineItems.GetUpperBound(0)
            For rowIndex = 0 To upperBound
                ' Uses the same skip rule as SaveSessionEntries: an empty amount cell or a zero
                ' amount produces no ledger write for that row.
                If LineItems(rowIndex, 2) <> String.Empty AndAlso LineItems(rowIndex, 2) <> 0.0# Then
                    _command.Transaction = transaction
                    _command = New MySqlCommand("Select * from Ledger_1100 WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                    _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                    ' Rows for wallet postings are found by the _saleNumber action value, so two
                    ' sales never share a Ledger_1100 row even under the same ledger name and GL
                    ' code.
                    _command.Parameters.AddWithValue("?glAction", _saleNumber)
                    _reader = _command.ExecuteReader
                    If _reader.HasRows Then
                        ' An existing row is overwritten, not added to. WalletPayment sets
                        ' Deposits, the other two kinds set Withdrawals, and Balance is set from
                        ' column 11 in both cases.
                        Select Case kind
                            Case TransactionKind.WalletPayment
                                _command = New MySqlCommand("UPDATE Ledger_1100 SET Deposits = ?amount,Balance = ?balance WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", _saleNumber)
                            Case TransactionKind.WalletTopUp, TransactionKind.WalletRefund
                                _command = New MySqlCommand("UPDATE Ledger_1100 SET Withdrawals = ?amount,Balance = ?balance WHERE Ledger_Name = ?ledgerName AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", _saleNumber)
                        End Select
                    Else
                        Select Case kind
                            Case TransactionKind.WalletPayment
                                ' A new WalletPayment row stores the negated amount and balance
                                ' inline with the invariant culture. For example, amount 8 and
                                ' balance 30 become Deposits = -8 and Balance = -30.
                                _command = New MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Deposits = " & (CDbl(LineItems(rowIndex, 2)) * -1).ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & (CDbl(LineItems(rowIndex, 11)) * -1).ToString(CultureInfo.InvariantCulture) & ";", _connection)
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?glAction", _saleNumber)
                            Case TransactionKind.WalletTopUp, TransactionKind.WalletRefund
                                ' Top-ups and refunds insert the amount and balance unchanged, as
                                ' bound parameters.
                                _command = New MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Withdrawals = ?amount,GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = ?balance;", _connection)
                                _command.Parameters.AddWithValue("?ledgerName", LineItems(rowIndex, 0))
                                _command.Parameters.AddWithValue("?amount", LineItems(rowIndex, 2))
                                _command.Parameters.AddWithValue("?glAction", _saleNumber)
                                _command.Parameters.AddWithValue("?balance", LineItems(rowIndex, 11))
                        End Select
                    End If
                    ' The lookup reader must be closed before the write can execute on the same
                    ' connection.
                    _reader.Close()
                    ' The first write that changes nothing aborts the method with False, and the
                    ' rows after it are left unposted.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Banks (Mr Holloway Section)", "TransactionsWallet", "Transactions", 2852).Message, "Error Updating Banks (Mr Holloway Section)", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        _reader.Close()
                        Return False
                    End If
                End If
            Next
            ' The Offset posting uses the same fixed ledger name as SaveSessionEntries, but the
            ' directions are mirrored. WalletPayment updates Withdrawals, while top-ups and
            ' refunds update Deposits.
            If Offset > 0.0# Then
                _command = New MySqlCommand("Select * from Ledger_1100 WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                _command.Parameters.AddWithValue("?glAction", _saleNumber)
                _reader = _command.ExecuteReader
                If _reader.HasRows Then
                    Select Case kind
                        Case TransactionKind.WalletPayment
                            _command = New MySqlCommand("UPDATE Ledger_1100 SET Withdrawals = " & Offset.ToString(CultureInfo.InvariantCulture) & ",Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & " WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                            _command.Parameters.AddWithValue("?glAction", _saleNumber)
                        Case TransactionKind.WalletTopUp, TransactionKind.WalletRefund
                            _command = New MySqlCommand("UPDATE Ledger_1100 SET Deposits = " & Offset.ToString(CultureInfo.InvariantCulture) & ",Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & " WHERE Ledger_Name = '" & "2930 - 2919" & "' AND GL_Code = " & AppConfig.SettingNumber01.ToString & " AND GL_Action = ?glAction;", _connection)
                            _command.Parameters.AddWithValue("?glAction", _saleNumber)
                    End Select
                Else
                    Select Case kind
                        Case TransactionKind.WalletPayment
                            ' For a new row, WalletPayment inserts the positive Offset as
                            ' withdrawals and balance. Top-ups and refunds insert the negated
                            ' Offset as deposits and balance, so Offset 5 gives Deposits = -5 and
                            ' Balance = -5.
                            _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = '" & "2930 - 2919" & "',Withdrawals = " & Offset.ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & Offset.ToString(CultureInfo.InvariantCulture) & ";", _connection)
                            _command.Parameters.AddWithValue("?glAction", _saleNumber)
                        Case TransactionKind.WalletTopUp, TransactionKind.WalletRefund
                            _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = '" & "2930 - 2919" & "',Deposits = " & (Offset * -1).ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Balance = " & (Offset * -1).ToString(CultureInfo.InvariantCulture) & ";", _connection)
                            _command.Parameters.AddWithValue("?glAction", _saleNumber)
                    End Select
                End If
                _reader.Close()
                ' A zero row count on the Offset write is reported and returned as False, just
                ' like a failed line-item write.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Diner Ledger Account", "TransactionsWallet", "Transactions", 2898).Message, "Error Updating Diner Ledger Account", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    _reader.Close()
                    Return False
                End If
            End If
            ' True means every qualifying line item and the positive Offset, if any, were written.
            Return True
        Catch ex As Exception
            Try
                ' An exception leaves the Function without a Return value, so it yields False
                ' after the timed message. The Finally block records the exception a second time.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "TransactionsWallet", "Transactions", 2911, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Opening Account Ledgers - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "TransactionsWallet", "Transactions", 2913, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Inserts one detail row into Ledger_1100 for each named, non-zero line item, all under the
    ''' ledger name AccountCode. Rows are never updated. Only a row whose name is "3320 - Cash"
    ''' carries Offset as its debit (Sale) or credit (Void) amount; every other row carries 0. If no
    ''' such cash row appears and Offset is non-zero, one extra balancing row is added.
    ''' </summary>
    Private Function InsertAuditEntries(ByVal transaction As MySql.Data.MySqlClient.MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Dim cashFound As Boolean
        Dim rowIndex As Single
        Dim cashAmount As Double = 0.0#
        Dim sourceCode As String = String.Empty
        ' The Source_Code text written on every inserted row depends on whether a Sale or a Void
        ' is being recorded.
        Select Case kind
            Case TransactionKind.Sale
                sourceCode = "Til Cash Till Account"
            Case TransactionKind.Void
                sourceCode = "Til Cash Balance Account"
        End Select
        ' Each insert below is constructed with the transaction argument, so every row joins the
        ' caller's transaction.
        _command.Transaction = transaction
        Try
            Dim upperBound As Single = LineItems.GetUpperBound(0)
            For rowIndex = 0 To upperBound
                ' This filter tests column 0 for an empty name as well as column 2, whereas the
                ' posting methods test only column 2.
                If LineItems(rowIndex, 0) <> String.Empty AndAlso LineItems(rowIndex, 2) <> String.Empty AndAlso LineItems(rowIndex, 2) <> 0.0# Then
                    ' The exact ledger name "3320 - Cash" marks the one row that takes the Offset.
                    ' cashFound remembers that such a row was seen, so the fallback insert after
                    ' the loop is skipped.
                    If LineItems(rowIndex, 0) = "3320 - Cash" Then
                        cashFound = True
                        cashAmount = Offset
                    Else
                        cashAmount = 0.0#
                    End If
                    ' Column 0 is stored as Reference and column 2 as Description. A Sale binds
                    ' column 11 as Captured_By. A Void writes column 11 negated and quoted into
                    ' Captured_By instead.
                    Select Case kind
                        Case TransactionKind.Sale
                            ' The posting date comes from BusinessDate as yyyy-MM-dd. The capture
                            ' time comes from the local clock as yyyy-MM-dd HH:mm:ss, so rows from
                            ' one call can differ by seconds.
                            _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Source_Code = '" & sourceCode & "',Ledger_Posting_Date = '" & Format(BusinessDate, "yyyy-MM-dd") & "',Captured_Date = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "',Reference = ?reference,Description = ?description,Debit_Amount = " & cashAmount.ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Captured_By = ?capturedBy,User_ID = ?userid;", _connection, transaction)
                            _command.Parameters.AddWithValue("?ledgerName", AccountCode)
                            _command.Parameters.AddWithValue("?reference", LineItems(rowIndex, 0))
                            _command.Parameters.AddWithValue("?description", LineItems(rowIndex, 2))
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                            _command.Parameters.AddWithValue("?capturedBy", LineItems(rowIndex, 11))
                            _command.Parameters.AddWithValue("?userid", SqlHelper.ToDbValue(CashierId))
                        Case TransactionKind.Void
                            ' For example, a Void row with column 11 equal to 15 stores
                            ' Captured_By = '-15', with Credit_Amount equal to Offset on a cash
                            ' row and 0 on any other row.
                            _command = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Source_Code = '" & sourceCode & "',Ledger_Posting_Date = '" & Format(BusinessDate, "yyyy-MM-dd") & "',Captured_Date = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "',Reference = ?reference,Description = ?description,Credit_Amount = " & cashAmount.ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Captured_By = '" & (CDbl(LineItems(rowIndex, 11)) * -1).ToString(CultureInfo.InvariantCulture) & "',User_ID = ?userid;", _connection, transaction)
                            _command.Parameters.AddWithValue("?ledgerName", AccountCode)
                            _command.Parameters.AddWithValue("?reference", LineItems(rowIndex, 0))
                            _command.Parameters.AddWithValue("?description", LineItems(rowIndex, 2))
                            _command.Parameters.AddWithValue("?glAction", DocumentType)
                            _command.Parameters.AddWithValue("?userid", SqlHelper.ToDbValue(CashierId))
                    End Select
                    ' Every insert must add a row. The first one that affects none is reported and
                    ' returns False, and later rows are not written.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Franchise Ledger Account", "TransactionsVoid", "Transactions", 2965).Message, "Error Updating Franchise Ledger Account", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                        Return False
                    End If
                End If
            Next
            ' The balancing insert runs only when no cash row was found and Offset is not zero;
            ' both operands are Boolean here, so And gives the same result as AndAlso. With Offset
            ' 40 it writes Credit_Amount = -40 and Captured_By = '-40'. It has no Reference, and
            ' its Description is the literal text 'null', not an SQL NULL.
            If cashFound = False And Offset <> 0.0# Then
                _command = New MySqlCommand("INSERT INTO Ledger_1100 SET Ledger_Name = ?ledgerName,Source_Code = '" & sourceCode & "',Ledger_Posting_Date = '" & Format(BusinessDate, "yyyy-MM-dd") & "',Captured_Date = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "',Description = '" & "null" & "',Credit_Amount = " & (Offset * -1).ToString(CultureInfo.InvariantCulture) & ",GL_Code = " & AppConfig.SettingNumber01.ToString & ",GL_Action = ?glAction,Captured_By = '" & (Offset * -1).ToString(CultureInfo.InvariantCulture) & "',User_ID = ?userid;", _connection, transaction)
                _command.Parameters.AddWithValue("?ledgerName", AccountCode)
                _command.Parameters.AddWithValue("?glAction", DocumentType)
                _command.Parameters.AddWithValue("?userid", SqlHelper.ToDbValue(CashierId))
                ' A failed balancing insert is reported with its own diagnostic number and returns
                ' False.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Critical", "Error Updating Franchise Ledger Account", "TransactionsVoid", "Transactions", 2981).Message, "Error Updating Franchise Ledger Account", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Return False
                End If
            End If
            ' True is returned after every qualifying row and the optional balancing row have each
            ' been inserted.
            Return True
        Catch ex As Exception
            Try
                ' Any exception, including a failed conversion of column 11 in the Void branch,
                ' ends the Function without a Return, so it yields False after the timed message.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "TransactionsVoid", "Transactions", 2993, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error Opening Account Ledgers - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
            Finally
                ' The Finally block records the same exception again, whether or not the message
                ' box could be shown.
                jalroVo.AppErrorDiagnostics.Capture(ex, "TransactionsVoid", "Transactions", 2995, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

End Class
