Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports jalroVo.AppErrorDiagnostics
Imports jalroVo.AppTrace

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Inserts one row for each grid row and adds each row's rounded amounts into ItemsTotal,
    ''' _serviceCharge, TaxTotal and RoundingTotal. Each statement is built from the row's cells
    ''' plus sale-level fields. This method only adds to those totals and never resets them, so
    ''' SaveSummary sees whatever they held before the call plus this grid's lines. Returns True
    ''' once every row is written, and False on the first insert that changes no row or on an
    ''' exception.
    ''' </summary>
    Private Function SaveSaleLines(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try
            Dim itemType As String = String.Empty
            _command.Transaction = transaction
            ' An empty grid skips the loop, returns True and sets _itemCount to 0.
            For rowIndex = 0 To grid.RowCount - 1
                ' The choice depends only on kind, so every row in one call gets the same
                ' itemType. A kind outside the four handled here leaves it as an empty string.
                Select Case kind
                    Case TransactionKind.FOODITEMS
                        itemType = gi.ef.cad
                    Case TransactionKind.DRINKSITEMS
                        itemType = gi.ef.cae
                    Case TransactionKind.FOODCOURTITEMS
                        itemType = gi.ef.caf
                    Case TransactionKind.BBQ
                        itemType = gi.ef.cag
                End Select

                Dim lineStatus As String
                ' lineStatus is one of two fixed values. Any cell value other than q.rk gives
                ' q.rm.
                If grid(q.rj, rowIndex).Value = q.rk Then
                    lineStatus = q.rl
                Else
                    lineStatus = q.rm
                End If

                ' There are three cases. When the grid(q.rd) cell equals q.rf, the grid(q.re)
                ' value is used as the percentage directly. A zero in grid(q.rg) gives 0, so the
                ' division below never divides by zero. Otherwise re is taken as a share of rg;
                ' for example, 5 against 40 gives 12.5.
                Dim discountPercent As Double
                If grid(q.rd, rowIndex).Value = q.rf Then
                    discountPercent = grid(q.re, rowIndex).Value
                ElseIf grid(q.rg, rowIndex).Value = 0 Then
                    discountPercent = 0
                Else
                    ' Format rounds to two decimals and pads to at least two integer digits, and
                    ' CDbl turns the text back into a number. For example, 33.333 becomes 33.33.
                    discountPercent = CDbl(Format((grid(q.re, rowIndex).Value / grid(q.rg, rowIndex).Value) * 100, "00.00"))
                End If

                ' Numeric cells go through Convert.ToString with InvariantCulture, so the decimal
                ' separator is a point whatever the machine's locale. Text cells go through
                ' EscapeSqlValue. BusinessDate is written without a time, and Now is written with
                ' a 12-hour clock and AM/PM.
                _command = New MySqlCommand(br.ahb + EscapeSqlValue(_saleNumber) + q.tr + EscapeSqlValue(AccountCode) + q.tr + itemType + q.tr + EscapeSqlValue(TerminalId) + q.tr + Format(BusinessDate, "dd-MMM-yyyy") + q.tr + Format(Now, "dd-MMM-yyyy hh:mm:ss tt") + q.tr + EscapeSqlValue(grid(q.mi, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ad, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ah, rowIndex).Value) + q.gn + Convert.ToString(grid(q.ag, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.mj, rowIndex).Value, CultureInfo.InvariantCulture) + q.tw + Convert.ToString(grid(q.bn, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ev, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.rg, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.hu, rowIndex).Value, CultureInfo.InvariantCulture) + q.tw + Convert.ToString(grid(q.mu, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.gi, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ry, rowIndex).Value, CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(DiscountMode) + q.tr + EscapeSqlValue(grid(q.aj, rowIndex).Value) + q.gn + Convert.ToString(grid(q.jg, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ke, rowIndex).Value, CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(grid(q.md, rowIndex).Value) + q.tr + lineStatus + q.tr + EscapeSqlValue(grid(q.oh, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.pe, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ow, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.oy, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ov, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.qg, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.oj, rowIndex).Value) + q.tr + EscapeSqlValue(_notes) + q.tr + EscapeSqlValue(grid(q.mn, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.rd, rowIndex).Value) + q.gn + discountPercent.ToString(CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(grid(q.tg, rowIndex).Value) + q.gn + Convert.ToString(grid(q.vc, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.rh, rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), _connection)

                ' On this early return, totals already added for earlier rows stay in the fields
                ' and _itemCount is left unchanged. Rows already inserted are not removed here.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(CaptureFailure("Saving Room Sales – DataGridView [PlayStationCharges]", "Insert Room Sales Records", "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8496).Message, "Insert Room Sales Records", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Return False
                End If

                ' Each amount is multiplied by the grid(q.mj) value and rounded to two decimals
                ' per line before it is summed. For example, 2 × 1.333 = 2.666 adds 2.67.
                ItemsTotal += CDbl(Format(grid(q.bn, rowIndex).Value * grid(q.mj, rowIndex).Value, "00.00"))
                _serviceCharge += CDbl(Format(grid(q.ev, rowIndex).Value * grid(q.mj, rowIndex).Value, "00.00"))
                TaxTotal += CDbl(Format(grid(q.gi, rowIndex).Value * grid(q.mj, rowIndex).Value, "00.00"))
                ' RoundingTotal only takes rows whose grid(q.ke) value is 0, and it adds the cell
                ' value unrounded.
                If grid(q.ke, rowIndex).Value = 0 Then
                    RoundingTotal += grid(q.ry, rowIndex).Value
                End If

            Next

            SaveSaleLines = True
            ' _itemCount is the full row count and is set only after every insert succeeded.
            ' SaveSummary writes it out.
            _itemCount = grid.RowCount

        Catch ex As Exception
            ' An exception makes the function return False, its default, and sets _hasError. The
            ' Capture in Finally logs the same exception a second time even if showing the message
            ' fails.
            Try
                TimedMessageBox.ShowTimedMessageBox(Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8515, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Delete Room Sales Records" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8518, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes the single summary row for a sale from the totals that SaveSaleLines accumulated, so
    ''' it must run after that method for the same sale. Returns False when the insert changes no
    ''' row or an exception is caught.
    ''' </summary>
    Private Function SaveSummary(ByVal transaction As MySqlTransaction, ByVal kind As TransactionKind) As Boolean
        Try
            Dim itemType As String = String.Empty
            ' This uses the same kind-to-itemType mapping as the line methods, so the summary and
            ' its lines carry the same value.
            Select Case kind
                Case TransactionKind.FOODITEMS
                    itemType = gi.ef.cad
                Case TransactionKind.DRINKSITEMS
                    itemType = gi.ef.cae
                Case TransactionKind.FOODCOURTITEMS
                    itemType = gi.ef.caf
                Case TransactionKind.BBQ
                    itemType = gi.ef.cag
            End Select

            ' netTotal is what remains of _amount after _discountAmount and the item total,
            ' rounded to two decimals. For example, 100 − 10 − 85.5 gives 4.5.
            Dim netTotal As Double = _amount - _discountAmount - ItemsTotal
            netTotal = CDbl(Format(netTotal, "00.00"))
            _command.Transaction = transaction
            ' Besides the stored totals, two values are computed inline: BaseAmount + CardIn and
            ' Limit − Offset. Double values use InvariantCulture, while _itemCount is an integer,
            ' so its plain ToString has no decimal separator to vary.
            _command = New MySqlCommand(br.agy & EscapeSqlValue(_saleNumber) & q.tr & EscapeSqlValue(AccountCode) & q.tr & itemType & q.tr & EscapeSqlValue(TerminalId) & q.tr & Format(BusinessDate, "dd-MMM-yyyy") & q.tr & Format(Now, "dd-MMM-yyyy hh:mm:ss tt") & q.tr & EscapeSqlValue(AppConfig.SettingText17) & q.tr & AppConfig.SettingNumber01.ToString & q.tr & EscapeSqlValue(DiscountMode) & q.tr & EscapeSqlValue(KeyValue) & q.tr & EscapeSqlValue([Operator]) & q.tr & EscapeSqlValue(Header) & q.tr & EscapeSqlValue(Footer) & q.tr & EscapeSqlValue(Reference) & q.tr & EscapeSqlValue(Comment) & q.tr & EscapeSqlValue(Attachment) & q.tr & EscapeSqlValue(Location2) & q.tr & EscapeSqlValue(Folder) & q.tr & EscapeSqlValue(Department) & q.tr & EscapeSqlValue(_barcode) & q.gn & _itemCount.ToString & q.gp & _amount.ToString(CultureInfo.InvariantCulture) & q.gp & ItemsTotal.ToString(CultureInfo.InvariantCulture) & q.gp & _serviceCharge.ToString(CultureInfo.InvariantCulture) & q.tw & netTotal.ToString(CultureInfo.InvariantCulture) & q.gp & TaxTotal.ToString(CultureInfo.InvariantCulture) & q.gp & (BaseAmount + CardIn).ToString(CultureInfo.InvariantCulture) & q.gp & _discountAmount.ToString(CultureInfo.InvariantCulture) & q.gp & RoundingTotal.ToString(CultureInfo.InvariantCulture) & q.gp & (Limit - Offset).ToString(CultureInfo.InvariantCulture) & q.go & EscapeSqlValue(AppConfig.SettingText53) & q.tr & EscapeSqlValue(Approver) & q.tr & EscapeSqlValue(Operator2) & q.tr & EscapeSqlValue(Creator) & q.tr & EscapeSqlValue(Checker) & q.tr & EscapeSqlValue(_remarkOne) & q.tr & EscapeSqlValue(_remarkTwo) & q.tr & EscapeSqlValue(_notes) & q.ti, _connection)

            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(CaptureFailure("Saving Room Sales – DataGridView [PlayStationCharges]", "Insert Room Sales Totals", "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8556).Message, "Insert Room Sales Totals", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Return False
            End If
            ' A zero-row return does not set _hasError. Only the Catch sets it.
            SaveSummary = True

        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8565, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Delete Room Sales Records" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8568, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Inserts each grid row with the same per-row statement layout as SaveSaleLines, but starting
    ''' from br.ahc instead of br.ahb. It adds nothing to the running totals and does not touch
    ''' _itemCount, so calling it does not change what SaveSummary writes.
    ''' </summary>
    Private Function SavePaymentLines(ByVal transaction As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        Try
            Dim itemType As String = String.Empty
            _command.Transaction = transaction

            ' An empty grid returns True having written nothing.
            For rowIndex = 0 To grid.RowCount - 1
                Select Case kind
                    Case TransactionKind.FOODITEMS
                        itemType = gi.ef.cad
                    Case TransactionKind.DRINKSITEMS
                        itemType = gi.ef.cae
                    Case TransactionKind.FOODCOURTITEMS
                        itemType = gi.ef.caf
                    Case TransactionKind.BBQ
                        itemType = gi.ef.cag
                End Select

                Dim lineStatus As String
                If grid(q.rj, rowIndex).Value = q.rk Then
                    lineStatus = q.rl
                Else
                    lineStatus = q.rm
                End If

                ' This is the same three-case percentage as SaveSaleLines: the direct value when
                ' grid(q.rd) equals q.rf, 0 when grid(q.rg) is 0, and otherwise the ratio times
                ' 100 rounded to two decimals.
                Dim discountPercent As Double
                If grid(q.rd, rowIndex).Value = q.rf Then
                    discountPercent = grid(q.re, rowIndex).Value
                ElseIf grid(q.rg, rowIndex).Value = 0 Then
                    discountPercent = 0
                Else
                    discountPercent = CDbl(Format((grid(q.re, rowIndex).Value / grid(q.rg, rowIndex).Value) * 100, "00.00"))
                End If

                ' Only the leading text differs from the statement in SaveSaleLines, and the
                ' columns and their order are the same. A column change there needs the same
                ' change here.
                _command = New MySqlCommand(br.ahc + EscapeSqlValue(_saleNumber) + q.tr + EscapeSqlValue(AccountCode) + q.tr + itemType + q.tr + EscapeSqlValue(TerminalId) + q.tr + Format(BusinessDate, "dd-MMM-yyyy") + q.tr + Format(Now, "dd-MMM-yyyy hh:mm:ss tt") + q.tr + EscapeSqlValue(grid(q.mi, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ad, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ah, rowIndex).Value) + q.gn + Convert.ToString(grid(q.ag, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.mj, rowIndex).Value, CultureInfo.InvariantCulture) + q.tw + Convert.ToString(grid(q.bn, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ev, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.rg, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.hu, rowIndex).Value, CultureInfo.InvariantCulture) + q.tw + Convert.ToString(grid(q.mu, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.gi, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ry, rowIndex).Value, CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(DiscountMode) + q.tr + EscapeSqlValue(grid(q.aj, rowIndex).Value) + q.gn + Convert.ToString(grid(q.jg, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.ke, rowIndex).Value, CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(grid(q.md, rowIndex).Value) + q.tr + lineStatus + q.tr + EscapeSqlValue(grid(q.oh, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.pe, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ow, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.oy, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.ov, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.qg, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.oj, rowIndex).Value) + q.tr + EscapeSqlValue(_notes) + q.tr + EscapeSqlValue(grid(q.mn, rowIndex).Value) + q.tr + EscapeSqlValue(grid(q.rd, rowIndex).Value) + q.gn + discountPercent.ToString(CultureInfo.InvariantCulture) + q.go + EscapeSqlValue(grid(q.tg, rowIndex).Value) + q.gn + Convert.ToString(grid(q.vc, rowIndex).Value, CultureInfo.InvariantCulture) + q.gp + Convert.ToString(grid(q.rh, rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599104783), _connection)

                ' The first insert that changes no row stops the loop and returns False. Rows
                ' written before it remain.
                If _command.ExecuteNonQuery = 0 Then
                    TimedMessageBox.ShowTimedMessageBox(CaptureFailure("Saving Room Sales – DataGridView [PlayStationCharges]", "Insert Room Sales Records", "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8616).Message, "Insert Room Sales Records", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    Return False
                End If

            Next

            SavePaymentLines = True
        Catch ex As Exception
            ' As in the other two methods, the message title carries Err.Number, and the Capture
            ' in Finally logs the same exception again after the message.
            Try
                TimedMessageBox.ShowTimedMessageBox(Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8633, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Delete Room Sales Records" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                Capture(ex, "Saving Room Sales – DataGridView [PlayStationCharges]", "", 8636, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

End Class
