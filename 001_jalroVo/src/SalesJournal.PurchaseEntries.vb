' Writes the database rows for a finished sale, a void and a cancellation, with every insert
' enlisted in a transaction the caller passes in and commits or rolls back. The caller's
' TransactionKind picks the description text and, for line rows, a sign that is multiplied into
' the amounts. SaveLines works in two modes: one insert per eligible grid row, or one summary
' insert. All four methods build their SQL by concatenation into the shared _command field, and
' each call replaces whatever command an earlier call left there. Each returns True on success. On
' a zero-row insert or an exception it shows a timed message box and returns False.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal


    ''' <summary>
    ''' Inserts one row into tblsales from the object's own totals and fields. A description is
    ''' picked only for the four purchase or deposit kinds. True means the insert affected at least
    ''' one row.
    ''' </summary>
    Private Function SavePayment(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        Dim description As String
        Dim selectedKind As TransactionKind

        Try

            ' Any kind not listed below keeps this empty description, so the row is still written
            ' with an empty Description.
            description = String.Empty

            selectedKind = kind
            Select Case selectedKind

                Case TransactionKind.CASH_PURCHASE
                    description = My.Resources.as170

                Case TransactionKind.CHEQUE_PURCHASE
                    description = My.Resources.as284

                Case TransactionKind.CREDIT_PURCHASE
                    description = My.Resources.as406

                Case TransactionKind.CUSTOMER_ORDER_DEPOSIT
                    description = My.Resources.as178

            End Select

            ' The net is the gross less the discount and the items total. For example, 100 − 5 −
            ' 80 gives 15.
            Dim netAmount As Double
            netAmount = Me._amount - Me._discountAmount - Me.ItemsTotal
            ' Rounds the net by formatting it with AmountFormat and parsing the text back, so the
            ' stored net has the same precision as other formatted amounts.
            netAmount = CDbl(Format(netAmount, My.Resources.AmountFormat))

            ' String values are escaped and wrapped in quotes. Numeric values go in bare,
            ' formatted with InvariantCulture so the decimal separator is always a dot whatever
            ' the machine's culture.
            _command = New MySqlCommand("INSERT INTO tblsales (RefNo,TillNo,Description,Type,TransDate,TransDateTime,UserName,SalesPerson,DeptCode,StockCode,StockDescription,Price,PriceExcTax,LineDiscAmt,SaleQty,VATAmount,TotalSale,CostPrice,Received,Cash,Cheque,CCard,Vouchers,VoucherCode,Tendered,Change,CustomerAccountCode,OrderNo,PONumber,Charge1,QtyOrdered,Allergy1,Allergy2,Allergy3,Allergy4) VALUES ('" &
                MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                description & "', '" &
                MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                Format(Now, My.Resources.DateTimeFormat) & "', '" &
                MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                AppConfig.SettingNumber01.ToString & "', '" &
                MySqlHelper.EscapeString(Me.DiscountMode & "") & "', '" &
                MySqlHelper.EscapeString(Me.KeyValue & "") & "', '" &
                MySqlHelper.EscapeString(Me.[Operator] & "") & "', '" &
                MySqlHelper.EscapeString(Me.Header & "") & "', '" &
                MySqlHelper.EscapeString(Me.Footer & "") & "', '" &
                MySqlHelper.EscapeString(Me.Reference & "") & "', '" &
                MySqlHelper.EscapeString(Me.Comment & "") & "', '" &
                MySqlHelper.EscapeString(Me.Attachment & "") & "', '" &
                MySqlHelper.EscapeString(Me.Location2 & "") & "', '" &
                MySqlHelper.EscapeString(Me.Folder & "") & "', '" &
                MySqlHelper.EscapeString(Me.Department & "") & "', '" &
                MySqlHelper.EscapeString(Me._barcode & "") & "', " &
                Me._itemCount.ToString & ", " &
                Me._amount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                Me.ItemsTotal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                Me._serviceCharge.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                netAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                Me.TaxTotal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                (Me.BaseAmount + Me.CardIn).ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                Me._discountAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                Me.RoundingTotal.ToString(Globalization.CultureInfo.InvariantCulture) & ", " &
                (Me.Limit - Me.Offset).ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', '" &
                MySqlHelper.EscapeString(Me.Approver & "") & "', '" &
                MySqlHelper.EscapeString(Me.Operator2 & "") & "', '" &
                MySqlHelper.EscapeString(Me.Creator & "") & "', '" &
                MySqlHelper.EscapeString(Me.Checker & "") & "', '" &
                MySqlHelper.EscapeString(Me._remarkOne & "") & "', '" &
                MySqlHelper.EscapeString(Me._remarkTwo & "") & "', '" &
                MySqlHelper.EscapeString(Me._notes & "") & "');", _connection)
            ' Binding the command to the caller's transaction makes this insert commit or roll
            ' back together with the other writes of the same save.
            _command.Transaction = transaction

            ' ExecuteNonQuery returns the affected row count, and comparing an Integer with
            ' Nothing compares it with 0. So this branch fires when nothing was inserted.
            If _command.ExecuteNonQuery = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Saving Sale Data", "UPDATING", "ANCX").Message, "UPDATING", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If

            Return True

        Catch ex As Exception

            ' Showing the message, which may itself throw, is wrapped so that the Finally still
            ' records the exception.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "ANCX").Message, My.Resources.as58 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' _hasError is set only on this exception path, not when the zero-row branch above
                ' returns False.
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "ANCX")
            End Try

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes either detail rows from the grid or a single summary row, chosen by summaryOnly. In
    ''' detail mode, kind decides the description and sign. In summary mode, discountOnly decides
    ''' between a net-amount row and a discount row, and a cheque purchase overrides both.
    ''' </summary>
    Private Function SaveLines(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind, ByVal summaryOnly As Boolean, ByVal discountOnly As Boolean, ByVal grid As DataGridView) As Boolean

        ' Multiplied into the signed amount columns. Kinds outside the four handled below leave it
        ' at its default of 0 in detail mode, so every signed amount would be written as 0.
        Dim sign As Single
        Dim lineRank As Integer

        Dim i As Integer
        Dim value As String

        Dim entryType As String

        Dim selectedKind As TransactionKind

        Dim lineNet As Double
        Dim lineFlag As String

        Try

            value = String.Empty

            entryType = String.Empty
            ' Only the first grid row actually inserted carries the object's Rank. After that
            ' insert, lineRank is reset to 0 for every later row.
            lineRank = Me.Rank

            ' This first Select only chooses value, entryType and sign. The second Select below
            ' does the writing.
            Select Case summaryOnly

                Case False

                    selectedKind = kind
                    Select Case selectedKind

                        Case TransactionKind.CASH_PURCHASE
                            value = My.Resources.as170
                            entryType = My.Resources.as407
                            sign = 1
                            Exit Select

                        Case TransactionKind.CHEQUE_PURCHASE
                            value = My.Resources.as284
                            entryType = My.Resources.as433
                            sign = -1
                            Exit Select

                        Case TransactionKind.CREDIT_PURCHASE
                            value = My.Resources.as406
                            entryType = My.Resources.as458
                            sign = 1
                            Exit Select

                        Case TransactionKind.CUSTOMER_ORDER_DEPOSIT
                            value = My.Resources.as178
                            entryType = My.Resources.as467
                            sign = -1
                            Exit Select

                    End Select

                ' Summary mode: discountOnly picks the text pair. Both branches use a positive
                ' sign.
                Case True

                    If discountOnly = False Then
                        value = My.Resources.as296
                        entryType = My.Resources.as405
                        sign = 1
                    ElseIf discountOnly = True Then
                        value = My.Resources.as231
                        entryType = My.Resources.as434
                        sign = 1
                    End If

                    ' Checked after the discountOnly choice, so for a cheque purchase it replaces
                    ' that text and flips the sign to −1 whichever summary type was asked for.
                    If kind = TransactionKind.CHEQUE_PURCHASE Then
                        value = My.Resources.as301
                        entryType = My.Resources.as459
                        sign = -1
                    End If

            End Select

            Select Case summaryOnly
                Case False

                    ' An empty grid runs no iterations and returns True without inserting
                    ' anything.
                    For i = 0 To grid.RowCount - 1

                        ' In VB, And binds tighter than Or, so a row is skipped when its as46
                        ' value lies between as290 and as411 inclusive, or equals as2071. Both
                        ' sides are evaluated, because And and Or do not short-circuit.
                        If Not (grid.Item(My.Resources.as46, i).Value >= My.Resources.as290 And grid.Item(My.Resources.as46, i).Value <= My.Resources.as411 Or grid.Item(My.Resources.as46, i).Value = My.Resources.as2071) Then

                            ' In the as309 discount mode, the extra column is also taken off. For
                            ' example, as399 = 20, as56 = 2, as408 = 3 and extra = 1 gives 20 − 6
                            ' − 1 = 13. Otherwise the result is 14.
                            If Me.DiscountMode = My.Resources.as309 Then
                                lineNet = grid.Item(My.Resources.as399, i).Value - (grid.Item(My.Resources.as56, i).Value * grid.Item(My.Resources.as408, i).Value) - grid.Item(My.Resources.SaleLineExtraColumn, i).Value
                            Else
                                lineNet = grid.Item(My.Resources.as399, i).Value - (grid.Item(My.Resources.as56, i).Value * grid.Item(My.Resources.as408, i).Value)
                            End If

                            ' Each line's net is rounded the same way as the header net. Like the
                            ' other amounts in this insert, it is formatted with InvariantCulture.
                            lineNet = CDbl(Format(lineNet, My.Resources.AmountFormat))

                            ' The row's as2071 cell decides which of two flag texts goes into the
                            ' insert.
                            If grid.Item(My.Resources.as2071, i).Value = My.Resources.as101 Then
                                lineFlag = My.Resources.as418
                            Else
                                lineFlag = My.Resources.as44
                            End If

                            ' as71 supplies the start of the statement and the values are appended
                            ' after it. The as404 and as424 cells are written unsigned, while the
                            ' amount cells and lineNet are multiplied by sign, so a −1 sign turns
                            ' 13 into −13.
                            _command = New MySqlCommand(My.Resources.as71 &
                                MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                                MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                                value & "', '" &
                                MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                                MySqlHelper.EscapeString(Me.KeyValue & "") & "', '" &
                                Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                                Format(Now, My.Resources.DateTimeFormat) & "', '" &
                                MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                                AppConfig.SettingNumber01.ToString & "', '" &
                                MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as46, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as62, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as2058, i).Value & "") & "', " &
                                Convert.ToString(grid.Item(My.Resources.as404, i).Value, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as408, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as56, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as428, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.SaleLineColumn4, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as402, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as2059, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.SaleLineColumn7, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.as399, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", " &
                                (lineNet * sign).ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                                MySqlHelper.EscapeString(Me.DiscountMode & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as386, i).Value & "") & "', " &
                                Convert.ToString(grid.Item(My.Resources.as424, i).Value, Globalization.CultureInfo.InvariantCulture) & ", " &
                                Convert.ToString(grid.Item(My.Resources.SaleLineExtraColumn, i).Value * sign, Globalization.CultureInfo.InvariantCulture) & ", '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as2004, i).Value & "") & "', '" &
                                lineFlag & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as393, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as395, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as378, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.as57, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(grid.Item(My.Resources.SaleLineColumn12, i).Value & "") & "', '" &
                                MySqlHelper.EscapeString(Me._remarkOne & "") & "', '" &
                                MySqlHelper.EscapeString(Me._remarkTwo & "") & "', '" &
                                MySqlHelper.EscapeString(Me._remarkOne & "") & "', '" &
                                MySqlHelper.EscapeString(Me._notes & "") & "', '" &
                                lineRank.ToString & "');", _connection)
                            _command.Transaction = transaction

                            ' A failure here returns at once. Rows already inserted in earlier
                            ' iterations stay pending in the caller's transaction, and whoever
                            ' owns that transaction decides whether to roll them back.
                            If _command.ExecuteNonQuery = Nothing Then
                                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Saving Sale Line Data", "INSERTING", "AODO").Message, "INSERTING", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                                Return False
                            End If

                            ' Applied only after a successful insert, so rows skipped by the
                            ' filter above do not use up the Rank.
                            lineRank = 0

                        End If

                    Next

                    ' Detail mode returns here, so the shared execute further down only ever runs
                    ' a summary command.
                    Return True

                Case True

                    If discountOnly = False Then
                        ' The summary amount is the gross less the DiscountAmount property, times
                        ' sign. For example, 100 and 5 on a cheque purchase give (100 − 5) × −1 =
                        ' −95.
                        _command = New MySqlCommand(My.Resources.as64 &
                            MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                            MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                            value & "', '" &
                            MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                            MySqlHelper.EscapeString(Me.KeyValue & "") & "', '" &
                            Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                            Format(Now, My.Resources.DateTimeFormat) & "', '" &
                            MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                            AppConfig.SettingNumber01.ToString & "', " &
                            ((Me._amount - Me.DiscountAmount) * sign).ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                            MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', '" &
                            entryType & "');", _connection)
                    ElseIf discountOnly = True Then
                        ' Here the discount is written without sign, so it stays positive even
                        ' when a cheque purchase has set sign to −1.
                        _command = New MySqlCommand(My.Resources.as64 &
                            MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                            MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                            value & "', '" &
                            MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                            MySqlHelper.EscapeString(Me.KeyValue & "") & "', '" &
                            Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                            Format(Now, My.Resources.DateTimeFormat) & "', '" &
                            MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                            AppConfig.SettingNumber01.ToString & "', " &
                            Me.DiscountAmount.ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                            MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', '" &
                            entryType & "');", _connection)
                    End If

            End Select

            ' Runs whichever summary command was built above. Because discountOnly is a Boolean,
            ' one of the two branches always assigns _command before this point.
            _command.Transaction = transaction
            If _command.ExecuteNonQuery = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Saving Sale Line Data", "INSERTING", "AODO").Message, "INSERTING", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If

            Return True

        Catch ex As Exception

            ' As in SavePayment, the exception is shown and then captured again in the Finally,
            ' and _hasError is set.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "AODO").Message, My.Resources.as58 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                _hasError = True
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "AODO")
            End Try

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes one void row using the same as64 statement prefix as the summary rows, carrying the
    ''' full _amount unsigned.
    ''' </summary>
    Private Function SaveVoid(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        Dim description As String
        Dim entryType As String
        Dim selectedKind As TransactionKind

        Try

            description = String.Empty
            entryType = String.Empty

            selectedKind = kind
            ' Only VOID fills in description and entryType. Any other kind inserts both as empty
            ' text.
            Select Case selectedKind

                Case TransactionKind.VOID

                    description = My.Resources.as177
                    entryType = My.Resources.as700

            End Select

            _command = New MySqlCommand(My.Resources.as64 &
                MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                description & "', '" &
                MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                MySqlHelper.EscapeString(Me.KeyValue & "") & "', '" &
                Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                Format(Now, My.Resources.DateTimeFormat) & "', '" &
                MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                AppConfig.SettingNumber01.ToString & "', " &
                Me._amount.ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', '" &
                entryType & "');", _connection)
            _command.Transaction = transaction

            ' A zero-row result is reported with the same text and code as the sale-line inserts.
            If _command.ExecuteNonQuery = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Saving Sale Line Data", "INSERTING", "AODO").Message, "INSERTING", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If

            Return True

        Catch ex As Exception

            ' This handler reports and captures the exception but does not set _hasError.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "AODO").Message, My.Resources.as58 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "AODO")
            End Try

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes one as76 row recording the void against the till. For VOID it first lowers Elevation
    ''' by the sale amount and stores the new value. It also overwrites Cashier with Approver before
    ''' the insert.
    ''' </summary>
    Private Function SaveCancellation(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean

        Dim description As String
        Dim entryType As String
        Dim selectedKind As TransactionKind

        Dim extraNote As String

        Try

            description = String.Empty
            entryType = String.Empty

            selectedKind = kind
            Select Case selectedKind

                Case TransactionKind.VOID

                    description = My.Resources.as177
                    entryType = My.Resources.as700
                    ' The subtraction changes object state before the insert runs, so a failed
                    ' insert leaves Elevation already reduced, and calling this twice subtracts
                    ' twice. For example, 500 − 120 writes 380.
                    Me.Elevation = Me.Elevation - Me._amount

            End Select

            ' This assignment persists on the object after the call, so later reads of Cashier
            ' return the approver.
            Me.Cashier = Me.Approver
            ' Always empty here, so the column after Cashier is written as empty text.
            extraNote = String.Empty

            _command = New MySqlCommand(My.Resources.as76 &
                MySqlHelper.EscapeString(Me._saleNumber & "") & "', '" &
                MySqlHelper.EscapeString(Me.AccountCode & "") & "', '" &
                description & "', '" &
                MySqlHelper.EscapeString(Me.TerminalId & "") & "', '" &
                Format(Me.BusinessDate, My.Resources.DateFormat) & "', '" &
                Format(Now, My.Resources.DateTimeFormat) & "', " &
                Me._amount.ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                MySqlHelper.EscapeString(AppConfig.SettingText53 & "") & "', " &
                Me.Elevation.ToString(Globalization.CultureInfo.InvariantCulture) & ", '" &
                MySqlHelper.EscapeString(Me.Cashier & "") & "', '" &
                extraNote & "', '" &
                entryType & "', '" &
                MySqlHelper.EscapeString(AppConfig.SettingText17 & "") & "', '" &
                AppConfig.SettingNumber01.ToString & "', '" &
                MySqlHelper.EscapeString(Me.KeyValue & "") & "');", _connection)
            _command.Transaction = transaction

            ' A zero-row result returns False, but Elevation and Cashier keep the values set
            ' above.
            If _command.ExecuteNonQuery = Nothing Then
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.CaptureFailure("Saving Account Save Till", "INSERT", "AODO").Message, "INSERT", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Return False
            End If

            Return True

        Catch ex As Exception

            ' As in SaveVoid, the exception is shown and captured, and _hasError is left
            ' unchanged.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "AODO").Message, My.Resources.as58 & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "AODO")
            End Try

            Return False

        End Try

    End Function

End Class
