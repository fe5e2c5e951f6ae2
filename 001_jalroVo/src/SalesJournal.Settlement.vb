Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Posts the sale for the given kind and returns True on success. It returns False when a write
    ''' affects zero rows or an exception is caught, and each failure first shows a timed message.
    ''' </summary>
    Private Function PostSettlement(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        ' Computed once for all kinds from _amount and _discountAmount. DiscountAmount is a
        ' separate field and does not enter it. For example, 120 - 20 gives 100.
        Dim netAmount = _amount - _discountAmount
        ' Declared before the Try so the Catch can see it. It stays Nothing except on the pool
        ' draw-down path, which is the only place that opens a second connection.
        Dim poolConnection As MySqlConnection = Nothing


        ' Everything from here to End Select runs inside one handler. The Catch has no Return, so
        ' any exception makes the function end with the default Boolean, False, just like an Exit
        ' Function.
        Try


            ' The transaction is attached to whatever command _command holds on entry, before any
            ' case below runs.
            _command.Transaction = transaction


            ' Only one case runs for a given kind. CheckIn, VoucherOnly and PackageSale each make
            ' a single insert, while the pool kinds can make many writes.
            Select Case kind

                ' CheckIn writes one tbl_sales row. Its first two values come from DiscountAmount,
                ' then netAmount and ItemsTotal repeated, today's date and the two bound keys.
                Case TransactionKind.CheckIn

                    ' The amounts are formatted with the invariant culture so the decimal
                    ' separator is always a dot, whatever the regional settings of the till. The
                    ' date written here is today's local date, not BusinessDate.
                    _command = New MySqlCommand("INSERT INTO tbl_sales (sale_id_no, sale_date, sale_time, sale_amt, payment_amt," &
                            "payment_method, payment_count, discount_amt, sale_status, pos_user, register_tendered, temp_sale_id," &
                        "branch_code) VALUES ('" & DiscountAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & DiscountAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Format(Today, "yyyy-MM-dd") & "', @saleNumber, @terminalId)", _connection)
                    ' Each new command has its own empty parameter collection, so the two keys
                    ' must be bound again every time a command is created.
                    BindSaleKeys(_command)

                    ' ExecuteNonQuery returns the row count, and zero is treated as a failed post.
                    ' Exit Function then returns False.
                    If _command.ExecuteNonQuery = 0 Then

                        ' CaptureFailure builds a failure record, and only its Message is shown.
                        ' The box is given the error icon and 8000 as its timeout. Each failure
                        ' site in this method passes its own numeric argument, so the sites can be
                        ' told apart in captured records.
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9153).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        ' No rollback is issued here; the transaction passed in is left as it is.
                        ' The method only reports the outcome through its Boolean result.
                        Exit Function
                    End If

                ' VoucherOnly writes a single tbl_sales_tips row with no date, built from
                ' netAmount and then ItemsTotal, followed by the two bound keys.
                Case TransactionKind.VoucherOnly

                    ' The same netAmount string is repeated for several values. With _amount 120
                    ' and _discountAmount 20, each of those values is written as '100'.
                    _command = New MySqlCommand("INSERT INTO tbl_sales_tips (sale_amt, payment_amt, payment_method, payment_count," &
                        "discount_amt, sale_status, pos_user, register_tendered) VALUES ('" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', @saleNumber, @terminalId)", _connection)
                    ' The two keys are bound after the command is built, because the SQL text
                    ' already names @saleNumber and @terminalId.
                    BindSaleKeys(_command)

                    ' A zero row count here ends the method with False before anything else is
                    ' written.
                    If _command.ExecuteNonQuery = 0 Then

                        ' The text shown is the same as in the CheckIn case. Only the numeric
                        ' argument to CaptureFailure differs.
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9162).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        ' Leaving here skips the final Return True, so the caller gets False.
                        Exit Function
                    End If

                ' This builds the same tbl_sales insert as CheckIn, except that _amount replaces
                ' DiscountAmount in the first two values.
                Case TransactionKind.PackageSale

                    ' PackageSale writes _amount, not DiscountAmount, into the first two values.
                    ' With _amount 120 and _discountAmount 20, those two values are '120' and the
                    ' netAmount values are '100'.
                    _command = New MySqlCommand("INSERT INTO tbl_sales (sale_id_no, sale_date, sale_time, sale_amt, payment_amt," &
                        "payment_method, payment_count, discount_amt, sale_status, pos_user, register_tendered, temp_sale_id," &
                        "branch_code) VALUES ('" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Format(Today, "yyyy-MM-dd") & "', @saleNumber, @terminalId)", _connection)
                    ' The keys are bound again because this is a new command object with an empty
                    ' parameter collection.
                    BindSaleKeys(_command)

                    ' As in the other single-insert cases, zero affected rows counts as a failed
                    ' post.
                    If _command.ExecuteNonQuery = 0 Then

                        ' The failure record differs from the CheckIn one only by its numeric
                        ' argument.
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9171).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        ' Ends with False, so the caller sees a failed post for PackageSale.
                        Exit Function
                    End If

                ' Both pool kinds run the same draw-down. Restart inserts a dated tips row and
                ' skips the tips UPDATE, while VoucherPool inserts an undated row and then updates
                ' it.
                Case TransactionKind.VoucherPool, TransactionKind.VoucherPoolRestart

                    ' Only the restart kind takes this branch. Its row carries BusinessDate,
                    ' whereas CheckIn and PackageSale write the machine's Today.
                    If kind = TransactionKind.VoucherPoolRestart Then 'the sale date needs to be added

                        ' BusinessDate is formatted as yyyy-MM-dd and followed by _amount three
                        ' times, all with the invariant culture. netAmount is not used in this
                        ' insert.
                        _command = New MySqlCommand("INSERT INTO tbl_sales_tips (sale_date, sale_amt, payment_amt, payment_method, payment_count," &
                            "discount_amt, sale_status, pos_user, register_tendered, temp_sale_id) VALUES ('" & Format(BusinessDate, "yyyy-MM-dd") & "', '" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                            "'" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', @saleNumber, @terminalId)", _connection)
                        ' The keys are bound once for this insert. The later commands bind them
                        ' again on their own objects.
                        BindSaleKeys(_command)

                        ' If this insert fails, the method returns before the pool connection is
                        ' opened, so there is nothing else to close.
                        If _command.ExecuteNonQuery = 0 Then

                            ' The text matches the other insert failures; only the numeric
                            ' argument marks this site.
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9183).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' Exits with False. poolConnection is still Nothing at this point.
                            Exit Function
                        End If

                    End If

                    ' kind holds a single value, so at most one of the two pool inserts runs. The
                    ' restart kind never reaches this insert.
                    If kind = TransactionKind.VoucherPool Then

                        ' The row holds only _amount and the keys at first. When Editor is not
                        ' "VOUCHER", the UPDATE further down overwrites its fields with netAmount
                        ' and ItemsTotal.
                        _command = New MySqlCommand("INSERT INTO tbl_sales_tips (sale_amt, payment_amt, payment_method, payment_count," &
                            "discount_amt, sale_status, pos_user, register_tendered) VALUES ('" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', @saleNumber, @terminalId)", _connection)
                        ' Binds the keys that the later UPDATE also uses in its WHERE clause to
                        ' find this row.
                        BindSaleKeys(_command)

                        ' A failed insert here stops the method before the pool reader is opened.
                        If _command.ExecuteNonQuery = 0 Then

                            ' Same text as the other insert failures, with its own numeric
                            ' argument.
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9196).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' Exits with False, and no second connection has been opened yet.
                            Exit Function
                        End If

                    End If

                    ' When Editor is "VOUCHER" only the voucher sale row is written. The pool
                    ' draw-down is skipped and the method falls through to Return True.
                    If Editor = "VOUCHER" Then

                        ' The first values come from Cash, Card, Tare, Loyalty, Cheque, Credit,
                        ' Gift and Humidity, each formatted with the invariant culture. _amount,
                        ' netAmount and ItemsTotal follow, then the two bound keys. On this path
                        ' the pool table is never read or changed.
                        _command = New MySqlCommand("INSERT INTO tbl_sales_vouchers (sale_amt, amt_to_venue, transaction_charge, venue_amt_excl_vat, vat_incl, vat_excl," &
                            "payment_amt," &
                        "payment_method, payment_count, discount_amt, sale_status, pos_user, register_tendered) VALUES" &
                            "('" & Cash.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Card.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                            "'" & Tare.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Loyalty.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                             "'" & Cheque.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Credit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                             "'" & Gift.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & Humidity.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & _amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                              "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                              "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                               "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                               "'" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                               "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                               "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                "'" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', @saleNumber, @terminalId)", _connection)
                        ' A fresh command needs its own key parameters before it runs.
                        BindSaleKeys(_command)

                        ' If the voucher row is not written, the method returns False, even though
                        ' a tips row may already have been inserted under the same transaction.
                        If _command.ExecuteNonQuery = 0 Then

                            ' Only the numeric argument separates this failure from the other
                            ' insert failures.
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9210).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' Exits with False. The pool connection was never opened on this path.
                            Exit Function
                        End If

                    Else

                        ' A second connection is opened because the pool reader stays open for the
                        ' whole loop, and Connector/NET cannot run other commands on a connection
                        ' while one of its readers is open. The reader uses poolConnection and
                        ' every UPDATE in the loop goes through _connection.
                        poolConnection = New MySqlConnection(AppConfig.ConnectionString)
                        ' If Open throws, the Catch still closes poolConnection, because the
                        ' variable was already assigned on the line before.
                        poolConnection.Open()

                        ' The draw-down starts from the full _amount, not netAmount.
                        Dim amountToUse = _amount
                        ' Holds the part taken from one balance at a time. It is reassigned before
                        ' each UPDATE, so no value carries over between columns.
                        Dim usedAmount As Double

                        ' Only VoucherPool rewrites the tips row it just inserted. The row is
                        ' matched on card_no and branch_code through the bound keys.
                        If kind = TransactionKind.VoucherPool Then

                            ' Every column is set from netAmount or ItemsTotal. With _amount 120
                            ' and _discountAmount 20, the amount columns become '100' and the rest
                            ' take the ItemsTotal string.
                            _command = New MySqlCommand("UPDATE tbl_sales_tips SET amt_to_venue = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', transaction_charge = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                           "venue_amt_excl_vat = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', vat_incl = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', vat_excl = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                           "sale_amt = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', payment_amt = '" & netAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                            "discount_amt = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', sale_status = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', pos_user = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                            "register_tendered = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', payment_method = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                            "payment_count = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', temp_sale_id = '" & ItemsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId", _connection)
                            ' The keys bound here fill the card_no and branch_code match in the
                            ' WHERE clause.
                            BindSaleKeys(_command)

                            ' Zero means no tips row matched the two keys, and the method stops
                            ' before the draw-down begins.
                            If _command.ExecuteNonQuery = 0 Then

                                ' The shown message is the generic insert failure text, even
                                ' though this statement is an UPDATE.
                                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9231).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                ' poolConnection is already open on this path, so it is closed
                                ' before leaving. _connection stays open.
                                poolConnection.Close()
                                ' Exits with False, and no pool balance has been changed yet.
                                Exit Function
                            End If
                        End If

                        ' Pool rows are read in ascending counter order. Within each row the seven
                        ' balances are drawn in the fixed order sold_1 to sold_7.
                        _command = New MySqlCommand("SELECT * FROM tbl_sales_pelvoucher WHERE card_no = @saleNumber AND branch_code = @terminalId ORDER BY counter", poolConnection)
                        ' This SELECT runs on poolConnection, while every UPDATE in the loop runs
                        ' on _connection.
                        BindSaleKeys(_command)
                        ' _reader is a class field, not a local variable. It stays open until one
                        ' of the exits below, or the end of the loop, closes it.
                        _reader = _command.ExecuteReader

                        ' With no pool rows there is nothing to draw from, so this reports the
                        ' failure and returns False. Unlike the other failure exits, it also
                        ' closes the shared _connection.
                        If _reader.HasRows = False Then
                            ' The message is a fixed text, not a CaptureFailure record, so no
                            ' failure record is made for this exit.
                            TimedMessageBox.ShowTimedMessageBox("There was an error while updating vouchers sold. please advise Touchpoint Support immediately", "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' The reader is closed before the connections are closed.
                            _reader.Close()
                            ' Closing _connection here ends the connection that the transaction
                            ' was using.
                            _connection.Close() : poolConnection.Close()
                            ' Returns False with both connections closed.
                            Exit Function
                        End If

                        ' Each row is visited at most once. A row whose balances are all zero
                        ' changes nothing and the loop moves on.
                        Do While _reader.Read

                            ' Inside the With block, every .Item call reads a column of the
                            ' current pool row.
                            With _reader

                                ' .Item returns an Object, so this comparison and the ones below
                                ' rely on late binding. A balance of zero or less is skipped
                                ' without an UPDATE.
                                If .Item("sold_1") > 0 Then

                                    ' Each balance covers as much of the remaining amount as it
                                    ' holds. For example, with 50 to cover, sold_1 = 30 uses 30
                                    ' and leaves 20, then sold_2 = 40 uses 20 and leaves 0, and
                                    ' the function returns True.
                                    If .Item("sold_1") >= amountToUse Then
                                        ' The balance covers everything left, so only the
                                        ' remainder is taken. With 20 left and sold_1 = 30, the
                                        ' column drops to 10.
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' The whole balance is used, so that column is brought to
                                        ' zero and the rest carries to the next balance.
                                        usedAmount = CDbl(.Item("sold_1"))
                                        ' Here the balance is smaller than what is left. With 50
                                        ' left and sold_1 = 30, amountToUse becomes 20.
                                        amountToUse -= usedAmount
                                    End If

                                    ' The amount taken off the balance is added to pel_profit, so
                                    ' sold_n and pel_profit change by the same usedAmount.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_1 = sold_1 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' The key parameters are added first, then @counter, so each
                                    ' UPDATE targets one pool row.
                                    BindSaleKeys(_command)
                                    ' counter comes from the row the reader is on. Without it, the
                                    ' UPDATE would change every pool row that has the same card
                                    ' and branch.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' On failure only the reader and the pool connection are
                                    ' closed, and _connection is left open.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' The text is the generic insert failure text. The numeric
                                        ' argument identifies the sold_1 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9273).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' _connection is not closed here, unlike the no-rows exit.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False. Earlier balance updates in this loop are
                                        ' not undone by this method.
                                        Exit Function
                                    End If
                                End If

                                ' Once the amount is covered the method returns True at once,
                                ' skipping the remaining balances and the remainder booking after
                                ' the loop. If _amount is zero or less, this check returns True on
                                ' the first row.
                                If amountToUse <= 0 Then
                                    ' The reader must be closed before returning. The pool
                                    ' connection is closed here because the Catch will not run on
                                    ' this path.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns before the remainder booking, so pel_loss is left
                                    ' unchanged when the pool covers the whole amount.
                                    Return True
                                End If

                                ' sold_2 follows the same rule as sold_1, using whatever
                                ' amountToUse is left after sold_1.
                                If .Item("sold_2") > 0 Then

                                    ' Uses >= so that a balance exactly equal to the remainder
                                    ' ends the draw-down. With 25 left and sold_2 = 25,
                                    ' amountToUse becomes 0.
                                    If .Item("sold_2") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' The whole sold_2 balance is used and the rest carries to
                                        ' sold_3.
                                        usedAmount = CDbl(.Item("sold_2"))
                                        ' With 60 left and sold_2 = 40, 20 remains for the next
                                        ' column.
                                        amountToUse -= usedAmount
                                    End If

                                    ' Subtracts the same usedAmount from sold_2 that it adds to
                                    ' pel_profit.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_2 = sold_2 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' Binds the key parameters on the new command before adding
                                    ' @counter.
                                    BindSaleKeys(_command)
                                    ' Ties the change to the current row, as for sold_1.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' Zero affected rows stops the draw-down partway through the
                                    ' row.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_2 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9307).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Cleanup matches the sold_1 failure: the reader and pool
                                        ' connection are closed, and _connection stays open.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' Checked after every column, so the draw-down stops at the first
                                ' column that covers what is left.
                                If amountToUse <= 0 Then
                                    ' Cleanup before the early success return.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns True without booking any pel_loss.
                                    Return True
                                End If

                                ' Worked case: _amount 10 with sold_1 and sold_2 at 0 and sold_3
                                ' at 25. The first two columns are skipped, and sold_3 is drawn.
                                If .Item("sold_3") > 0 Then

                                    ' In that case 25 >= 10, so usedAmount is 10 and sold_3
                                    ' becomes 15.
                                    If .Item("sold_3") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' Reached only when sold_3 is smaller than what is left.
                                        usedAmount = CDbl(.Item("sold_3"))
                                        ' The uncovered part carries to sold_4.
                                        amountToUse -= usedAmount
                                    End If

                                    ' In the worked case, sold_3 goes down by 10 and pel_profit
                                    ' goes up by 10.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_3 = sold_3 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' New command, so the keys are bound again.
                                    BindSaleKeys(_command)
                                    ' The counter of the current row keeps the change on that row
                                    ' only.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' A failure here leaves the earlier column updates in place
                                    ' within the transaction.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_3 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9340).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Same cleanup as the other column failures.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' In the worked case, amountToUse is now 0, so the method returns
                                ' True here.
                                If amountToUse <= 0 Then
                                    ' Closes the reader and pool connection before returning.
                                    _reader.Close() : poolConnection.Close()
                                    ' Success without any remainder booking.
                                    Return True
                                End If

                                ' sold_4 is reached only while part of the amount is still
                                ' uncovered.
                                If .Item("sold_4") > 0 Then

                                    ' Covers the rest when the balance is large enough.
                                    If .Item("sold_4") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' Otherwise the whole sold_4 balance is taken.
                                        usedAmount = CDbl(.Item("sold_4"))
                                        ' Reduces what is left before sold_5.
                                        amountToUse -= usedAmount
                                    End If

                                    ' The balance and pel_profit change by the same amount.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_4 = sold_4 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' Binds the keys on this new command.
                                    BindSaleKeys(_command)
                                    ' Restricts the change to the current row.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' Zero affected rows counts as a failure.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_4 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9374).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Same cleanup as the other column failures.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' Stops once the amount is covered.
                                If amountToUse <= 0 Then
                                    ' Cleanup before returning.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns True.
                                    Return True
                                End If

                                ' sold_5 follows the same draw rule.
                                If .Item("sold_5") > 0 Then

                                    ' Covers the rest of the amount when the balance allows it.
                                    If .Item("sold_5") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' Takes the whole balance.
                                        usedAmount = CDbl(.Item("sold_5"))
                                        ' Carries the rest forward to sold_6.
                                        amountToUse -= usedAmount
                                    End If

                                    ' Moves usedAmount from sold_5 into pel_profit.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_5 = sold_5 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' Binds the keys on this new command.
                                    BindSaleKeys(_command)
                                    ' Limits the UPDATE to the current row's counter.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' Zero rows counts as a failed post.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_5 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9408).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Same cleanup as the other column failures.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' Stops once the amount is covered.
                                If amountToUse <= 0 Then
                                    ' Cleanup before returning.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns True.
                                    Return True
                                End If

                                ' sold_6 is the next-to-last balance in the row.
                                If .Item("sold_6") > 0 Then

                                    ' Covers the rest of the amount when the balance allows it.
                                    If .Item("sold_6") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' Takes the whole balance.
                                        usedAmount = CDbl(.Item("sold_6"))
                                        ' What is left moves on to sold_7.
                                        amountToUse -= usedAmount
                                    End If

                                    ' Same paired change of the balance and pel_profit.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_6 = sold_6 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' Binds the keys on this new command.
                                    BindSaleKeys(_command)
                                    ' Uses the counter of the current row.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' Zero rows counts as a failure.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_6 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9442).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Same cleanup as the other column failures.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' Stops once the amount is covered.
                                If amountToUse <= 0 Then
                                    ' Cleanup before returning.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns True.
                                    Return True
                                End If

                                ' sold_7 is the last balance. After it, the loop moves to the next
                                ' pool row by counter. For example, if a row holds 30 in total and
                                ' _amount is 60, the next row starts with 30 still to cover.
                                If .Item("sold_7") > 0 Then

                                    ' Covers the rest of the amount when the balance allows it.
                                    If .Item("sold_7") >= amountToUse Then
                                        usedAmount = amountToUse : amountToUse = 0
                                    Else
                                        ' Takes the whole balance.
                                        usedAmount = CDbl(.Item("sold_7"))
                                        ' Whatever is still left goes to the next row, or to the
                                        ' remainder booking after the loop.
                                        amountToUse -= usedAmount
                                    End If

                                    ' Same paired change of the balance and pel_profit.
                                    _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold_7 = sold_7 - '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                                    " pel_profit = pel_profit + '" & usedAmount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId AND counter = @counter", _connection)
                                    ' Binds the keys on this new command.
                                    BindSaleKeys(_command)
                                    ' Uses the counter of the current row.
                                    _command.Parameters.AddWithValue("@counter", .Item("counter"))

                                    ' Zero rows counts as a failure.
                                    If _command.ExecuteNonQuery = 0 Then
                                        ' Only the numeric argument marks this as the sold_7 site.
                                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9476).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                        ' Same cleanup as the other column failures.
                                        _reader.Close() : poolConnection.Close()
                                        ' Returns False.
                                        Exit Function
                                    End If
                                End If

                                ' The last check for the row. If it does not return, Read moves on
                                ' to the next row.
                                If amountToUse <= 0 Then
                                    ' Cleanup before returning.
                                    _reader.Close() : poolConnection.Close()
                                    ' Returns True.
                                    Return True
                                End If

                            End With

                        Loop

                        ' The loop only ends normally when every balance in every row is used up
                        ' and part of the amount is still uncovered. For example, _amount 100
                        ' against balances totalling 70 books the remaining 30 below.
                        poolConnection.Close() : _reader.Close()

                        'above will exit if sale complete

                        _command = New MySqlCommand("UPDATE tbl_sales_pelvoucher SET sold = sold + '" & amountToUse.ToString(System.Globalization.CultureInfo.InvariantCulture) & "'," &
                        " pel_loss = pel_loss + '" & amountToUse.ToString(System.Globalization.CultureInfo.InvariantCulture) & "' WHERE card_no = @saleNumber AND branch_code = @terminalId ORDER BY counter LIMIT 1", _connection)
                        ' The UPDATE above adds the uncovered amount to sold and pel_loss on only
                        ' one row, the lowest counter, because of ORDER BY counter LIMIT 1. With
                        ' _amount 100 and balances totalling 70, 30 is added there. This uses
                        ' _connection, since the reader is already closed.
                        BindSaleKeys(_command)

                        ' Zero rows means the remainder was not booked, and the method returns
                        ' False.
                        If _command.ExecuteNonQuery = 0 Then
                            ' Only the numeric argument marks this as the remainder site.
                            TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("a-143", "Server Error", "Inserting sales record for sold package failed", "Server Error", 9505).Message, "Server Error", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            ' The reader and pool connection were closed before this UPDATE, so
                            ' there is nothing left to close.
                            Exit Function
                        End If


                    End If

            End Select

            ' The simple kinds, the VOUCHER editor path and a booked remainder all reach this
            ' line. A kind not listed in the Select also returns True without writing anything.
            Return True

        Catch ex As Exception

            ' Only the pool connection is closed here; Close is called whether or not it was
            ' opened. After the handler finishes, the function ends without a Return and yields
            ' False.
            If poolConnection IsNot Nothing Then poolConnection.Close()

            ' The inner Try/Finally makes sure the exception is captured again even if showing the
            ' message throws. In that case _hasError stays unset.
            Try
                ' Capture records the caught exception itself, and the box shows the Message of
                ' that record. The title adds Err.Number, which Visual Basic fills from the
                ' exception being handled.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "Inserting sales record for sold package failed", "Server Error", 9522, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Server Error This is your last warning" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' _hasError is set only after the message box call returns normally.
                _hasError = True
            Finally
                ' The Finally block runs on both paths, so a normal display leads to two Capture
                ' calls for the same exception, each with its own numeric argument.
                jalroVo.AppErrorDiagnostics.Capture(ex, "Inserting sales record for sold package failed", "Server Error", 9525, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Nothing is bound as an empty string, so neither parameter is ever sent as null.
    ''' </summary>
    Private Sub BindSaleKeys(ByVal command As MySqlCommand)
        ' The placeholder names must match @saleNumber and @terminalId in the SQL text. Every
        ' command in this method is new, so each one gets exactly one pair of these parameters.
        command.Parameters.AddWithValue("@saleNumber", If(_saleNumber, String.Empty))
        ' TerminalId fills the branch_code matches in the SELECT, the UPDATE statements and the
        ' remainder booking.
        command.Parameters.AddWithValue("@terminalId", If(TerminalId, String.Empty))
    End Sub


End Class
