' Records a sale's bank movements in the tblbanktransactions table. SaveGridRows walks a
' DataGridView and inserts one row for each eligible line. It signs amounts by TransactionKind
' and, for lines flagged as tax, replaces the amount with one computed from a rate looked up in
' tblaccounts. SaveEntry writes a single summary row, either inserting it or, for advances,
' updating an existing row, and stores the running Elevation value in botqty. Both methods report
' a write that affects no rows with a timed message box and return False; on an exception they
' show and log the error, set _hasError and end with the default False result.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Returns True when every eligible row is written or when LookupKey is "Open", and False on
    ''' the first failed insert or any exception. Amounts are stored as invariant-culture strings so
    ''' the decimal separator does not follow the machine's locale, while dates use the current
    ''' culture's short date and long time patterns.
    ''' </summary>
    Private Function SaveGridRows(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        ' "Open" ends the method before any connection is made, so nothing is written and the
        ' caller sees success.
        If LookupKey = "Open" Then
            Return True
        End If
        Try
            ' This fresh connection serves only the tblaccounts lookups, which is why each Return
            ' and the Catch close it.
            _lookupConnection = New MySqlConnection(AppConfig.SettingText28)
            _lookupConnection.Open()
            _command.Transaction = transaction
            Dim rowIndex As Integer = 0
            Dim amount As Double
            Dim description As String
            Dim grossValue As Double
            Dim transactionCode, entryType As String
            ' With zero grid rows the loop body never runs and the method returns True.
            For rowIndex = 0 To (grid.RowCount - 1)
                ' Reset for every line so values from the previous line cannot carry into this
                ' one.
                entryType = String.Empty
                description = String.Empty
                amount = 0
                grossValue = 0
                Dim preTaxAmount As Double = 0 'Pre Tax Amount
                transactionCode = grid.Item(rd, rowIndex).Value 'Transaction Code
                Dim bankAccount As String = _notes 'Bank Account
                Dim linkBoxId As String = grid.Item(re, rowIndex).Value 'Res ID Link Box ID
                Dim comment As String = grid.Item(rj, rowIndex).Value 'Comment
                ' Lines whose code sorts between "CDSA90X" and "CDSA90X9" by string comparison, or
                ' equals DAP, DAPREV or DAPCASHIN, are skipped without writing anything. And binds
                ' tighter than Or, so the range test is evaluated as one unit: "CDSA90X5" falls
                ' inside the range, while "CDSA90Y" sorts after "CDSA90X9" and is kept.
                If Not (transactionCode >= "CDSA90X" And transactionCode <= "CDSA90X9" Or transactionCode = "DAP" Or transactionCode = "DAPREV" Or transactionCode = "DAPCASHIN") Then
                    ' A kind not listed here leaves entryType and description empty and both
                    ' amounts at zero, but the line still reaches the inserts below.
                    Select Case kind
                        Case TransactionKind.PaymentDirectDebit
                            entryType = "PAYMENT"
                            description = "Payment created from Bank Account: "
                            grossValue = grid.Item(ry, rowIndex).Value
                            ' Payments are stored as negatives, so a grid gross of 250 and an
                            ' amount of 40 become -250 and -40; receipts keep the grid's signs.
                            grossValue *= -1
                            amount = grid.Item(rh, rowIndex).Value
                            ' Format returns a string, which VB converts back to Double on the
                            ' multiply, so the amount is shaped by the bvKD pattern before it is
                            ' signed.
                            amount = Format(amount, bvKD) * -1
                            ' A flag cell of "True" or "1" marks a tax line: the signed amount
                            ' moves to preTaxAmount and amount becomes zero until the rate lookup
                            ' below recomputes it.
                            If (grid.Item(rq, rowIndex).Value = "True" Or grid.Item(rq, rowIndex).Value = "1") Then
                                preTaxAmount = amount
                                amount = 0
                                description = description & " Tax"
                            End If
                        Case TransactionKind.ReceiptCash
                            entryType = "RECEIPT-C"
                            description = "Receipt created from Bank Account: "
                            grossValue = grid.Item(ry, rowIndex).Value
                            amount = grid.Item(rh, rowIndex).Value
                            amount = Format(amount, bvKD)
                            If (grid.Item(rq, rowIndex).Value = "True" Or grid.Item(rq, rowIndex).Value = "1") Then
                                preTaxAmount = amount
                                amount = 0
                                description = description & " Tax"
                            End If
                        Case TransactionKind.PaymentCash
                            entryType = "PAYMENT-C"
                            description = "Payment created from Bank Account: "
                            grossValue = grid.Item(ry, rowIndex).Value
                            grossValue *= -1
                            amount = grid.Item(rh, rowIndex).Value
                            amount = Format(amount, bvKD) * -1
                            If (grid.Item(rq, rowIndex).Value = "True" Or grid.Item(rq, rowIndex).Value = "1") Then
                                preTaxAmount = amount
                                amount = 0
                                description = description & " Tax"
                            End If
                        Case TransactionKind.ReceiptDirectCredit
                            entryType = "RECEIPT"
                            description = "Receipt created from Bank Account: "
                            grossValue = grid.Item(ry, rowIndex).Value
                            amount = grid.Item(rh, rowIndex).Value
                            amount = Format(amount, bvKD)
                            If (grid.Item(rq, rowIndex).Value = "True" Or grid.Item(rq, rowIndex).Value = "1") Then
                                preTaxAmount = amount
                                amount = 0
                                description = description & " Tax"
                            End If
                    End Select

                    ' The same flag test chooses the path. The tax path writes zero, one or
                    ' several rows, depending on how many tblaccounts records match, while the
                    ' normal path writes exactly one row.
                    If grid.Item(rq, rowIndex).Value = "True" Or grid.Item(rq, rowIndex).Value = "1" Then
                        ' Account records are matched by SiteCode and by the line's transaction
                        ' code, and are also filtered on AccDeleted.
                        _command = New MySqlCommand("Select * From `calronia`.`tblaccounts` Where AccID = @AccID And lnkSupID = @lnkSupID AND AccDeleted = ''", _lookupConnection)
                        _command.Parameters.AddWithValue("@AccID", SiteCode)
                        _command.Parameters.AddWithValue("@lnkSupID", transactionCode)
                        ' The reader stays open while each insert runs, which is why the inserts
                        ' go through _secondaryConnection rather than _lookupConnection.
                        Dim reader As MySqlDataReader = _command.ExecuteReader
                        If reader.HasRows = True Then
                            While reader.Read
                                ' The tax amount is the signed pre-tax amount times the record's
                                ' rate, so a payment of -200 at an acctaxrate of 0.15 gives -30.
                                ' The gross value is replaced by the record's AccGP, negated for
                                ' the two payment kinds.
                                amount = preTaxAmount * reader.Item("acctaxrate")
                                amount = Format(amount, bvKD)
                                If kind = TransactionKind.PaymentDirectDebit Or kind = TransactionKind.PaymentCash Then
                                    grossValue = reader.Item("AccGP") * -1
                                Else
                                    grossValue = reader.Item("AccGP")
                                End If
                                ' Unlike the normal insert, Details here takes the account
                                ' record's tranano instead of the line's transaction code.
                                _command = New MySqlCommand("INSERT INTO `calronia`.`tblbanktransactions`(`lnkTibID`,`lnkbadID`,`botcode`,`botdescip`,`Details`,`botdate`,`botamount`,`botGP`,`lnkipadcode`,`botbah`,`botDoc`,`botuser`,`Created`,`botSTAMP`,`deviceID`,`lnkbrcID`,`botref`,`botlinkbox`)" & "Values(@lnkTibID,@lnkbadID,@botcode,@botdescip,@Details,@botdate,@botamount,@botGP,@lnkipadcode,@botbah,@botDoc,@botuser,@Created,@botSTAMP,@deviceID,@lnkbrcID,@botref,@botlinkbox)", _secondaryConnection)
                                _command.Parameters.AddWithValue("@lnkTibID", _saleNumber)
                                _command.Parameters.AddWithValue("@lnkbadID", bankAccount)
                                _command.Parameters.AddWithValue("@botcode", AccountCode)
                                _command.Parameters.AddWithValue("@botdescip", entryType)
                                _command.Parameters.AddWithValue("@Details", reader.Item("tranano"))
                                ' botdate comes from BusinessDate, while Created and botSTAMP use
                                ' the current clock, so these fields can carry different dates.
                                _command.Parameters.AddWithValue("@botdate", Format(BusinessDate, "Short Date"))
                                _command.Parameters.AddWithValue("@botamount", amount.ToString(CultureInfo.InvariantCulture))
                                _command.Parameters.AddWithValue("@botGP", grossValue.ToString(CultureInfo.InvariantCulture))
                                _command.Parameters.AddWithValue("@lnkipadcode", Approver)
                                _command.Parameters.AddWithValue("@botbah", AppConfig.SettingNumber01.ToString)
                                _command.Parameters.AddWithValue("@botDoc", description)
                                _command.Parameters.AddWithValue("@botuser", AppConfig.SettingText17)
                                _command.Parameters.AddWithValue("@Created", Format(Now, "Short Date"))
                                _command.Parameters.AddWithValue("@botSTAMP", Format(Now, "Long Time"))
                                _command.Parameters.AddWithValue("@deviceID", AppConfig.SettingText53)
                                _command.Parameters.AddWithValue("@lnkbrcID", TerminalId)
                                _command.Parameters.AddWithValue("@botref", comment)
                                _command.Parameters.AddWithValue("@botlinkbox", linkBoxId)
                                ' Zero affected rows counts as failure. The reader and the lookup
                                ' connection are closed before returning False so neither stays
                                ' open, and rows inserted earlier in this call are not undone
                                ' here.
                                If _command.ExecuteNonQuery = 0 Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("INSERT ROW", "INSERTING INVOICE ROW: " + reader.Item("tranano") + " " + reader.Item("AccDescription"), "CLASS", "CASHBOOK", 8997).Message, "INSERTING INVOICE ROW: " + reader.Item("tranano") + " " + reader.Item("AccDescription"), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                    reader.Close()
                                    _lookupConnection.Close()
                                    Return False
                                End If
                            End While
                        End If
                        ' Reached whether or not any record matched, so a tax line with no
                        ' matching account record writes nothing and raises no message.
                        reader.Close()
                    Else
                        'NORMAL INSERT
                        _command = New MySqlCommand("INSERT INTO `calronia`.`tblbanktransactions`(`lnkTibID`,`lnkbadID`,`botcode`,`botdescip`,`Details`,`botdate`,`botamount`,`botGP`,`lnkipadcode`,`botbah`,`botDoc`,`botuser`,`Created`,`botSTAMP`,`deviceID`,`lnkbrcID`,`botref`,`botlinkbox`)" & "Values(@lnkTibID,@lnkbadID,@botcode,@botdescip,@Details,@botdate,@botamount,@botGP,@lnkipadcode,@botbah,@botDoc,@botuser,@Created,@botSTAMP,@deviceID,@lnkbrcID,@botref,@botlinkbox)", _secondaryConnection)
                        _command.Parameters.AddWithValue("@lnkTibID", _saleNumber)
                        _command.Parameters.AddWithValue("@lnkbadID", bankAccount)
                        _command.Parameters.AddWithValue("@botcode", AccountCode)
                        _command.Parameters.AddWithValue("@botdescip", entryType)
                        _command.Parameters.AddWithValue("@Details", transactionCode)
                        _command.Parameters.AddWithValue("@botdate", Format(BusinessDate, "Short Date"))
                        _command.Parameters.AddWithValue("@botamount", amount.ToString(CultureInfo.InvariantCulture))
                        _command.Parameters.AddWithValue("@botGP", grossValue.ToString(CultureInfo.InvariantCulture))
                        _command.Parameters.AddWithValue("@lnkipadcode", Approver)
                        _command.Parameters.AddWithValue("@botbah", AppConfig.SettingNumber01.ToString)
                        _command.Parameters.AddWithValue("@botDoc", description)
                        _command.Parameters.AddWithValue("@botuser", AppConfig.SettingText17)
                        _command.Parameters.AddWithValue("@Created", Format(Now, "Short Date"))
                        _command.Parameters.AddWithValue("@botSTAMP", Format(Now, "Long Time"))
                        _command.Parameters.AddWithValue("@deviceID", AppConfig.SettingText53)
                        _command.Parameters.AddWithValue("@lnkbrcID", TerminalId)
                        _command.Parameters.AddWithValue("@botref", comment)
                        _command.Parameters.AddWithValue("@botlinkbox", linkBoxId)
                        ' Same failure handling as the tax path, but with no reader to close; the
                        ' message reads the line's description from the grid's AccDescription
                        ' column.
                        If _command.ExecuteNonQuery = 0 Then
                            TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("INSERT ROW", "INSERTING INVOICE ROW: " + grid.Item(rd, rowIndex).Value + " " + grid.Item("AccDescription", rowIndex).Value, "CLASS", "CASHBOOK", 9013).Message, "INSERTING INVOICE ROW: " + grid.Item(rd, rowIndex).Value + " " + grid.Item("AccDescription", rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            _lookupConnection.Close()
                            Return False
                        End If
                    End If
                End If
            Next
            ' Reached only after every line has been written or skipped.
            _lookupConnection.Close()
            Return True
        Catch ex As Exception
            ' The field may still be Nothing if no connection was ever assigned, hence the check.
            If _lookupConnection IsNot Nothing Then _lookupConnection.Close()
            Try
                ' The nested Try lets Finally log the error even if showing the message box
                ' throws. Because the Catch has no Return, the function yields False.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CLASS", "CASHBOOK", 9032, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "CLASS", "CASHBOOK", 9035, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes the sale's summary bank row. Plain entries insert a new row with _amount and
    ''' _discountAmount, while advances update an existing row with _amount or, when
    ''' useDiscountAmount is True, with DiscountAmount. Returns True when a row is inserted or
    ''' updated, and False when none is affected or an exception occurs.
    ''' </summary>
    Private Function SaveEntry(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind, ByVal isAdvance As Boolean, ByVal useDiscountAmount As Boolean) As Boolean
        Try
            Dim entryType, description, approverCode As String
            entryType = String.Empty
            description = String.Empty
            approverCode = String.Empty
            approverCode = Approver
            Dim checkerCode As String = Checker
            ' Elevation is adjusted in place before any database call, so it changes even if the
            ' write later fails, and each call applies the amount again. With Elevation at 500 and
            ' an _amount of 120, a plain payment stores 620 and a plain receipt stores 380.
            If isAdvance = False Then
                Select Case kind
                    Case TransactionKind.PaymentDirectDebit
                        entryType = "PAYMENT"
                        description = "Payment created from Bank Account: "
                        Elevation += _amount
                    Case TransactionKind.PaymentCash
                        entryType = "PAYMENT-C"
                        description = "Payment created from Bank Account: "
                        Elevation += _amount
                    Case TransactionKind.ReceiptCash
                        entryType = "RECEIPT-C"
                        description = "Receipt created from Bank Account: "
                        Elevation -= _amount
                    Case TransactionKind.ReceiptDirectCredit
                        entryType = "RECEIPT"
                        description = "Receipt created from Bank Account: "
                        Elevation -= _amount
                End Select
            ElseIf isAdvance = True Then
                ' In advance mode the signs are reversed: an advance payment lowers Elevation and
                ' an advance cash receipt raises it. Only PaymentDirectDebit and ReceiptCash are
                ' handled here; other kinds leave entryType and description empty and Elevation
                ' unchanged, yet the statement below still runs.
                Select Case kind
                    Case TransactionKind.PaymentDirectDebit
                        If useDiscountAmount = False Then
                            entryType = "PAYMENT in Advance Filter Charge"
                            description = "Payment created from Bank Account: "
                            Elevation -= _amount
                        ElseIf useDiscountAmount = True Then
                            entryType = "PAYMENT in Advance Filter Charge Cash Rec"
                            description = "Payment created from Bank Account: "
                            ' With Elevation at 500 and a DiscountAmount of 30, this stores 470 in
                            ' botqty, and 30 is later written as botamount.
                            Elevation -= DiscountAmount
                        End If
                    Case TransactionKind.ReceiptCash
                        entryType = "RECEIPT in Advance"
                        description = "Receipt created from Bank Account: "
                        Elevation += _amount
                End Select
            End If
            _command.Transaction = transaction
            ' The advance update matches on sale number, account, entry type, terminal and business
            ' date.
            Select Case isAdvance
                ' A plain entry inserts a new row carrying both the amount and the discount
                ' amount.
                Case False
                    _command = New MySqlCommand("INSERT INTO `calronia`.`tblbanktransactions`(`lnkTibID`,`lnkbadID`,`botcode`,`lnkbrcID`,`botdate`,`botSTAMP`,`botamount`,`deviceID`,`botqty`,`lnkipadcode`,`lnktbmID`,`botDoc`,`botDeb`,`botuser`,`botbah`,`Details`)Values(@lnkTibID,@lnkbadID,@botcode,@lnkbrcID,@botdate,@botSTAMP,@botamount,@deviceID,@botqty,@lnkipadcode,@lnktbmID,@botDoc,@botDeb,@botuser,@botbah,@Details)", _connection)
                    _command.Parameters.AddWithValue("@botamount", _amount.ToString(CultureInfo.InvariantCulture))
                    _command.Parameters.AddWithValue("@botDeb", _discountAmount.ToString(CultureInfo.InvariantCulture))
                Case True
                    ' Both update branches use the same statement and differ only in which value
                    ' becomes botamount, matching the value Elevation was adjusted by above.
                    If useDiscountAmount = False Then
                        _command = New MySqlCommand("Update `calronia`.`tblbanktransactions` SET `botamount`= @botamount,`deviceID`=@deviceID,`botqty`=@botqty,`lnkipadcode`=@lnkipadcode,`lnktbmID`=@lnktbmID,`botDoc`=@botDoc,`botuser`=@botuser,`botbah`=@botbah,`Details`=@Details Where lnkTibID = @lnkTibID And lnkbadID = @lnkbadID And botcode = @botcode And lnkbrcID = @lnkbrcID And botdate = @botdate", _connection)
                        _command.Parameters.AddWithValue("@botamount", _amount.ToString(CultureInfo.InvariantCulture))
                    ElseIf useDiscountAmount = True Then
                        _command = New MySqlCommand("Update `calronia`.`tblbanktransactions` SET `botamount`= @botamount,`deviceID`=@deviceID,`botqty`=@botqty,`lnkipadcode`=@lnkipadcode,`lnktbmID`=@lnktbmID,`botDoc`=@botDoc,`botuser`=@botuser,`botbah`=@botbah,`Details`=@Details Where lnkTibID = @lnkTibID And lnkbadID = @lnkbadID And botcode = @botcode And lnkbrcID = @lnkbrcID And botdate = @botdate", _connection)
                        _command.Parameters.AddWithValue("@botamount", DiscountAmount.ToString(CultureInfo.InvariantCulture))
                    End If
            End Select
            ' These parameters serve both statements. In the update, lnkTibID, lnkbadID, botcode,
            ' lnkbrcID and botdate appear only in the WHERE clause, and botSTAMP is not used.
            _command.Parameters.AddWithValue("@lnkTibID", _saleNumber)
            ' Here AccountCode goes to lnkbadID and the entry type to botcode, unlike
            ' SaveGridRows, which puts the bank account in lnkbadID and AccountCode in botcode.
            _command.Parameters.AddWithValue("@lnkbadID", AccountCode)
            _command.Parameters.AddWithValue("@botcode", entryType)
            _command.Parameters.AddWithValue("@lnkbrcID", TerminalId)
            _command.Parameters.AddWithValue("@botdate", Format(BusinessDate, "Short Date"))
            _command.Parameters.AddWithValue("@botSTAMP", Format(Now, "Long Time"))
            _command.Parameters.AddWithValue("@deviceID", AppConfig.SettingText53)
            ' botqty carries the updated running Elevation, not this row's own amount.
            _command.Parameters.AddWithValue("@botqty", Elevation.ToString(CultureInfo.InvariantCulture))
            _command.Parameters.AddWithValue("@lnkipadcode", approverCode)
            _command.Parameters.AddWithValue("@lnktbmID", checkerCode)
            _command.Parameters.AddWithValue("@botDoc", description)
            _command.Parameters.AddWithValue("@botuser", AppConfig.SettingText17)
            _command.Parameters.AddWithValue("@botbah", AppConfig.SettingNumber01.ToString)
            _command.Parameters.AddWithValue("@Details", KeyValue)
            ' For the update, zero means no existing row matched the WHERE keys, so an advance
            ' with no earlier row to match fails here.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("INSERT ENTRY", "INSERTING CSHBK TRANSACTIONS", "CSHBK", "CASHBOOK", 9119).Message, "INSERTING CSHBK TRANSACTIONS", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' As in SaveGridRows, the error is shown and _hasError is set, Finally logs it even if
            ' the message box throws, and the Catch without a Return makes the function yield
            ' False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CSHBK", "CASHBOOK", 9128, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "CSHBK", "CASHBOOK", 9131, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

End Class
