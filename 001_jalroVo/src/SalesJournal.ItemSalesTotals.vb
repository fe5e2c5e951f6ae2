Imports System.Globalization
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal

    ''' <summary>
    ''' Posts each sales grid row as a set of statements. One or two run on _secondaryConnection,
    ''' keyed by SiteCode and the item number, plus a third keyed by an option key for rows with
    ''' options. Up to two records are inserted on _connection when a pair of grid columns disagree.
    ''' The takeaway and eat-in kinds build different statement text, and the Ex_Vat, Inc_Vat and
    ''' Account kinds differ in the references those records carry. It returns True after the last
    ''' row; a zero-row statement returns Nothing, which becomes False, and an exception also yields
    ''' False.
    ''' </summary>
    Private Function PostSalesRows(ByVal trans As MySqlTransaction, ByVal grid As DataGridView, ByVal kind As TransactionKind) As Boolean
        ' Exceptions from any row end the whole posting in the Catch below. Statements already run
        ' for earlier rows are not undone by this method.
        Try

            Dim rowIndex, lastRow As Integer

            ' price4 starts each row equal to qty and is zeroed by several conditions below.
            ' orig_stock only receives qty when LookupKey matches, and optionprice is set only
            ' when the row is routed to the separate price statement.
            Dim qty, price4, orig_stock, optionprice As Double

            ' hasOptions switches between the same two fixed texts that SaveRows uses for its
            ' cheque flag. optionKey is filled only when that flag is set.
            Dim itemNo, hasOptions, optionKey As String
            Dim product_total, populatedGrid_stock, populatedGrid_variation_stock As Double
            Dim entryType, refNo, terminalRef, keyRef As String

            ' The variation and VAT figures are set only inside the SettingText19 branch and are
            ' not reset per row. When that setting does not match, they keep the 0.0 given below
            ' for every row.
            Dim cost_total, variation_stock, orig_variation_stock As Double
            Dim vat_inc, pure_vat As Double

            ' Starting values. Most are reset again at the top of each row, but the VAT and
            ' variation figures are not.
            qty = 0.0
            itemNo = String.Empty
            product_total = 0.0
            cost_total = 0.0
            hasOptions = CallerInspector.us(-599103835)
            optionKey = String.Empty
            orig_stock = 0.0
            orig_variation_stock = 0.0
            variation_stock = 0.0
            populatedGrid_variation_stock = 0.0
            populatedGrid_stock = 0.0
            pure_vat = 0.0
            vat_inc = 0.0

            ' With an empty grid lastRow is -1, so the loop never runs and the method returns True
            ' without executing anything.
            lastRow = grid.RowCount - 1

            ' Gives the transaction to the command object _command holds on entry, so _command
            ' must not be Nothing here.
            _command.Transaction = trans


            ' Rows are processed strictly in grid order, and a failure on one row stops the loop
            ' there.
            For rowIndex = 0 To lastRow

                ' Per-row reset, so a flag, option key, price or stock value from the previous row
                ' cannot carry into this one.
                qty = 0.0
                product_total = 0.0
                cost_total = 0.0
                hasOptions = CallerInspector.us(-599103835)
                optionKey = String.Empty
                orig_stock = 0.0
                optionprice = 0.0

                ' CStr fails on a DBNull cell, which would end the whole posting through the
                ' Catch.
                itemNo = CStr(grid.Item(CallerInspector.us(-599106642), rowIndex).Value)
                qty = CDbl(grid.Item(CallerInspector.us(-599106666), rowIndex).Value)
                ' qty is rounded through Format with its own pattern, distinct from the money
                ' pattern. Every figure below is built from this rounded value.
                qty = CDbl(Format(qty, CallerInspector.us(-599107020)))

                price4 = qty

                ' When LookupKey matches, the quantity is carried as orig_stock and price4 is
                ' zeroed, so for qty 3 the statements receive orig_stock 3 and price4 0. Only the
                ' takeaway statement writes orig_stock.
                If LookupKey = CallerInspector.us(-599109261) Then
                    orig_stock = price4
                    price4 = 0.0
                End If

                ' With the matching DiscountMode, the row total is the total column minus the
                ' adjustment column; otherwise it is the total column alone. A total of 20 with an
                ' adjustment of 2 gives 18 or 20.
                If DiscountMode = CallerInspector.us(-599116748) Then
                    product_total = CDbl(grid.Item(CallerInspector.us(-599107040), rowIndex).Value - grid.Item(CallerInspector.us(-599071423), rowIndex).Value)
                Else
                    product_total = CDbl(grid.Item(CallerInspector.us(-599107040), rowIndex).Value)
                End If

                ' cost_total is the unit column times qty, rounded through the money pattern, so
                ' 3.25 × 4 gives 13. The same unit column feeds ItemsTotal in SaveRows.
                cost_total = CDbl(grid.Item(CallerInspector.us(-599071428), rowIndex).Value * qty)
                cost_total = CDbl(Format(cost_total, CallerInspector.us(-599106999)))

                ' Rows whose flag cell equals the value SaveRows also checks are treated as having
                ' options. Their option key is built from itemNo and two further grid cells.
                If grid.Item(CallerInspector.us(-599106868), rowIndex).Value = CallerInspector.us(-599106885) Then

                    hasOptions = CallerInspector.us(-599109261)
                    optionKey = CStr(itemNo + grid.Item(CallerInspector.us(-599071337), rowIndex).Value + grid.Item(CallerInspector.us(-599071357), rowIndex).Value)
                End If

                ' A matching value in this cell also zeroes price4. Either this condition or the
                ' LookupKey one alone is enough to send 0.
                If grid.Item(CallerInspector.us(-599106688), rowIndex).Value = CallerInspector.us(-599109261) Then
                    price4 = 0.0
                End If

                ' These figures are computed only when SettingText19 matches. The two main
                ' statements always carry them, as 0.0 when the setting is off.
                If AppConfig.SettingText19 = CallerInspector.us(-599109261) Then
                    orig_variation_stock = cost_total
                    ' variation_stock is a second unit column times qty, rounded like cost_total.
                    variation_stock = CDbl(grid.Item(CallerInspector.us(-599071443), rowIndex).Value * qty)
                    variation_stock = CDbl(Format(variation_stock, CallerInspector.us(-599106999)))

                    ' populatedGrid_variation_stock is product_total minus cost_total; with 18 and
                    ' 13 it is 5.
                    populatedGrid_variation_stock = product_total - cost_total
                    populatedGrid_stock = product_total

                    ' vat_inc runs opposite to product_total. With the matching DiscountMode it
                    ' keeps the total column as is; otherwise it adds the adjustment column. For a
                    ' total of 20 and an adjustment of 2, the matching mode gives product_total 18
                    ' and vat_inc 20, and the other mode gives 20 and 22.
                    If DiscountMode = CallerInspector.us(-599116748) Then
                        vat_inc = CDbl(grid.Item(CallerInspector.us(-599107040), rowIndex).Value)
                    Else
                        vat_inc = CDbl(grid.Item(CallerInspector.us(-599107040), rowIndex).Value + grid.Item(CallerInspector.us(-599071423), rowIndex).Value)
                    End If

                    ' pure_vat carries the total column only for rows with a zero adjustment; any
                    ' adjusted row contributes 0.
                    If grid.Item(CallerInspector.us(-599071423), rowIndex).Value = 0 Then
                        pure_vat = CDbl(grid.Item(CallerInspector.us(-599107040), rowIndex).Value)
                    Else
                        pure_vat = 0.0
                    End If

                End If

                ' And binds tighter than Or, so a row is skipped when its item number falls inside
                ' the text range or equals any of three fixed values. The comparisons are between
                ' strings, so the range follows text ordering, not numeric ordering. Skipped rows
                ' run no statement, and the figures computed above for them go nowhere.
                If itemNo >= CallerInspector.us(-599107189) And itemNo <= CallerInspector.us(-599107194) Or itemNo = CallerInspector.us(-599106868) Or itemNo = CallerInspector.us(-599107476) Or itemNo = CallerInspector.us(-599106959) Then
                    Continue For
                End If


                ' The three takeaway kinds and the three eat-in kinds each build their own
                ' statement text. Both run on _secondaryConnection and end with the escaped
                ' SiteCode and item number.
                Select Case kind

                    Case TransactionKind.Takeaway_Sales_tillScreen_Ex_Vat, TransactionKind.Takeaway_Sales_tillScreen_Inc_Vat,
                         TransactionKind.Takeaway_Sales_Account

                        ' When this cell equals either of two fixed values, the price moves into
                        ' optionprice with its sign flipped and the main statement gets 0. With
                        ' price4 = 3 that means optionprice −3, applied by the separate statement
                        ' further down. If price4 was already zeroed above, optionprice is 0 as
                        ' well.
                        If grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125433) Or grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125422) Then
                            optionprice = price4 * -1
                            price4 = 0.0
                        End If

                        ' Every number is written with the invariant culture, so the decimal
                        ' separator is always a dot whatever the machine's regional settings. Only
                        ' the takeaway text carries orig_stock and today's date, formatted with
                        ' the shared date pattern.
                        _command = New MySqlCommand(CallerInspector.us(-599013913) + price4.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599013963) + orig_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014004) + Format(Today, CallerInspector.us(-599122830)) +
                                        CallerInspector.us(-599014283) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014313) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014360) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014388) + qty.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014176) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014204) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014246) + qty.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014530) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014570) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014610) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014650) + product_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014434) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014474) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014528) + product_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014824) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014850) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014892) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014678) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014720) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014745) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015044) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599015085) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015106) + populatedGrid_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015147) + vat_inc.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599014936) + orig_variation_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014976) + variation_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015016) + populatedGrid_variation_stock.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599015299) + pure_vat.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599055230) + EscapeSqlValue(SiteCode) + CallerInspector.us(-598999623) + EscapeSqlValue(itemNo) + CallerInspector.us(-599098608), _secondaryConnection)

                    ' The eat-in kinds repeat the same figures with different statement text,
                    ' without orig_stock or a date.
                    Case TransactionKind.Eat_in_Table_Service_Ex_Vat, TransactionKind.Eat_in_Table_Service_Inc_Vat,
                         TransactionKind.Eat_in_Table_Service_Account

                        If grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125433) Or grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125422) Then
                            optionprice = price4 * -1
                            price4 = 0.0
                        End If

                        ' Apart from the missing orig_stock and date, the values appear in the
                        ' same order as in the takeaway text, ending with the VAT and variation
                        ' figures and the SiteCode and item key.
                        _command = New MySqlCommand(CallerInspector.us(-599015337) + price4.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599015387) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015175) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015206) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015234) + qty.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599015278) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011466) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011508) + qty.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599011552) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011336) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011376) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011416) + product_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599011456) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011752) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011790) + product_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599011830) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011616) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011642) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011684) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599011982) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012023) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012050) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599012091) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011872) + populatedGrid_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011898) + vat_inc.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599011940) + orig_variation_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012236) + variation_stock.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012275) + populatedGrid_variation_stock.ToString(CultureInfo.InvariantCulture) +
                                        CallerInspector.us(-599012306) + pure_vat.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599055230) + EscapeSqlValue(SiteCode) + CallerInspector.us(-598999623) + EscapeSqlValue(itemNo) + CallerInspector.us(-599098608), _secondaryConnection)

                End Select

                ' A main statement that affects no rows stops the posting. The user sees a timed
                ' error built from the row's two item cells, and Return Nothing yields False.
                If _command.ExecuteNonQuery = 0 Then

                    ' The same item text serves as both the captured failure detail and the
                    ' message shown, with failure code 3182.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599012103), CallerInspector.us(-599012142) + grid.Item(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid.Item(CallerInspector.us(-599106661), rowIndex).Value, CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3182).Message, CallerInspector.us(-599012142) + grid.Item(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid.Item(CallerInspector.us(-599106661), rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0!)
                    Return Nothing
                End If

                ' The separate price statement runs only for rows with the same cell values that
                ' moved price4 into optionprice, keyed by SiteCode and item number.
                If grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125433) Or grid.Item(CallerInspector.us(-599071989), rowIndex).Value = CallerInspector.us(-599125422) Then

                    ' Its affected-row count is not checked, so a zero result here does not stop
                    ' the posting.
                    _command = New MySqlCommand(CallerInspector.us(-599012214) + optionprice.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012361) + EscapeSqlValue(SiteCode) + CallerInspector.us(-599012397) + EscapeSqlValue(itemNo) + CallerInspector.us(-599100291), _secondaryConnection)
                    _command.ExecuteNonQuery()
                End If

                ' Rows with options get a further statement keyed additionally by optionKey. It
                ' carries the quantity, total and cost figures but none of the VAT or variation
                ' figures, and only the takeaway form includes today's date.
                If hasOptions = CallerInspector.us(-599109261) Then

                    Select Case kind

                        Case TransactionKind.Takeaway_Sales_tillScreen_Ex_Vat, TransactionKind.Takeaway_Sales_tillScreen_Inc_Vat,
                             TransactionKind.Takeaway_Sales_Account

                            _command = New MySqlCommand(CallerInspector.us(-599012419) + price4.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014004) + Format(Today, CallerInspector.us(-599122830)) +
                                 CallerInspector.us(-599014283) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014313) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014360) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014388) + qty.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599014176) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014204) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014246) + qty.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599014530) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014570) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014610) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014650) + product_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599014434) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014474) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014528) + product_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599014824) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014850) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014892) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014678) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599014720) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599014745) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015044) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599055230) + EscapeSqlValue(SiteCode) + CallerInspector.us(-598999623) + EscapeSqlValue(itemNo) + CallerInspector.us(-599012479) + EscapeSqlValue(optionKey) + CallerInspector.us(-599098608), _secondaryConnection)

                        Case TransactionKind.Eat_in_Table_Service_Ex_Vat, TransactionKind.Eat_in_Table_Service_Inc_Vat,
                             TransactionKind.Eat_in_Table_Service_Account

                            _command = New MySqlCommand(CallerInspector.us(-599012759) + price4.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599015387) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015175) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015206) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599015234) + qty.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599015278) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011466) + qty.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011508) + qty.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599011552) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011336) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011376) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011416) + product_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599011456) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011752) + product_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011790) + product_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599011830) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011616) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011642) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599011684) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599011982) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012023) + cost_total.ToString(CultureInfo.InvariantCulture) + CallerInspector.us(-599012050) + cost_total.ToString(CultureInfo.InvariantCulture) +
                                 CallerInspector.us(-599055230) + EscapeSqlValue(SiteCode) + CallerInspector.us(-598999623) + EscapeSqlValue(itemNo) + CallerInspector.us(-599012479) + EscapeSqlValue(optionKey) + CallerInspector.us(-599098608), _secondaryConnection)

                    End Select

                    ' A zero result here also stops the posting with False, under failure code
                    ' 3217 instead of the main statement's code.
                    If _command.ExecuteNonQuery = 0 Then

                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599012803), CallerInspector.us(-599012142) + grid.Item(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid.Item(CallerInspector.us(-599106661), rowIndex).Value, CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3217).Message, CallerInspector.us(-599012142) + grid.Item(CallerInspector.us(-599106642), rowIndex).Value + CallerInspector.us(-599116338) + grid.Item(CallerInspector.us(-599106661), rowIndex).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0!)
                        Return Nothing
                    End If

                End If

                ' When these two columns hold different values, a record is inserted on the
                ' primary _connection. The second column is the one SaveRows multiplies into
                ' TaxTotal.
                If grid.Item(CallerInspector.us(-599071581), rowIndex).Value <> grid.Item(CallerInspector.us(-599071098), rowIndex).Value Then

                    ' Cleared before the Select, so a kind not listed below inserts empty
                    ' references.
                    refNo = String.Empty
                    terminalRef = String.Empty
                    keyRef = String.Empty
                    entryType = String.Empty

                    Select Case kind

                        ' The Ex_Vat kinds reference DocumentType and leave the terminal and key
                        ' references empty. Every other listed kind references _saleNumber,
                        ' TerminalId and KeyValue.
                        Case TransactionKind.Takeaway_Sales_tillScreen_Ex_Vat
                            entryType = CallerInspector.us(-599103058)
                            refNo = DocumentType
                            terminalRef = String.Empty
                            keyRef = String.Empty

                        Case TransactionKind.Eat_in_Table_Service_Ex_Vat
                            entryType = CallerInspector.us(-599103079)
                            refNo = DocumentType
                            terminalRef = String.Empty
                            keyRef = String.Empty

                        Case TransactionKind.Takeaway_Sales_tillScreen_Inc_Vat
                            entryType = CallerInspector.us(-599116565)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Eat_in_Table_Service_Inc_Vat
                            entryType = CallerInspector.us(-599116571)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Takeaway_Sales_Account
                            entryType = CallerInspector.us(-599116793)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Eat_in_Table_Service_Account
                            entryType = CallerInspector.us(-599116559)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                    End Select

                    ' entryType goes in without EscapeSqlValue because it is always one of the
                    ' fixed texts chosen above, or empty. The record also carries BusinessDate,
                    ' the current time, three AppConfig settings, DiscountMode, the row's item
                    ' cells, the quantity and both compared cells.
                    _command = New MySqlCommand(CallerInspector.us(-599067907) + EscapeSqlValue(refNo) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + entryType + CallerInspector.us(-599012852) + EscapeSqlValue(terminalRef) + CallerInspector.us(-599068333) + EscapeSqlValue(keyRef) + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString() + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText53) + CallerInspector.us(-599068333) +
                        EscapeSqlValue(grid.Item(CallerInspector.us(-599106642), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106661), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068367) + Convert.ToString(grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071581), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071098), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(grid.Item(CallerInspector.us(-599121795), rowIndex).Value.ToString()) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071634), rowIndex).Value.ToString()) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106842), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106688), rowIndex).Value) + CallerInspector.us(-599125904), _connection)

                    ' No affected row ends the posting with False, under failure code 3261.
                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599068389), CallerInspector.us(-599068170), CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3261).Message, CallerInspector.us(-599068170), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0!)

                        Return Nothing

                    End If

                End If

                ' The same insert is repeated for a second pair of differing columns. Only the
                ' fixed text after entryType, the compared cells and the failure message change;
                ' the reference choice per kind matches the block above.
                If grid.Item(CallerInspector.us(-599071568), rowIndex).Value <> grid.Item(CallerInspector.us(-599107267), rowIndex).Value Then

                    refNo = String.Empty
                    terminalRef = String.Empty
                    keyRef = String.Empty
                    entryType = String.Empty

                    Select Case kind

                        Case TransactionKind.Takeaway_Sales_tillScreen_Ex_Vat
                            entryType = CallerInspector.us(-599103058)
                            refNo = DocumentType
                            terminalRef = String.Empty
                            keyRef = String.Empty

                        Case TransactionKind.Eat_in_Table_Service_Ex_Vat
                            entryType = CallerInspector.us(-599103079)
                            refNo = DocumentType
                            terminalRef = String.Empty
                            keyRef = String.Empty

                        Case TransactionKind.Takeaway_Sales_tillScreen_Inc_Vat
                            entryType = CallerInspector.us(-599116565)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Eat_in_Table_Service_Inc_Vat
                            entryType = CallerInspector.us(-599116571)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Takeaway_Sales_Account
                            entryType = CallerInspector.us(-599116793)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                        Case TransactionKind.Eat_in_Table_Service_Account
                            entryType = CallerInspector.us(-599116559)
                            refNo = _saleNumber
                            terminalRef = TerminalId
                            keyRef = KeyValue

                    End Select

                    ' Like the first insert, it writes to _connection rather than
                    ' _secondaryConnection, so one grid row can touch both connections.
                    _command = New MySqlCommand(CallerInspector.us(-599067907) + EscapeSqlValue(refNo) + CallerInspector.us(-599068333) + EscapeSqlValue(AccountCode) + CallerInspector.us(-599068333) + entryType + CallerInspector.us(-599012621) + EscapeSqlValue(terminalRef) + CallerInspector.us(-599068333) + EscapeSqlValue(keyRef) + CallerInspector.us(-599068333) + Format(BusinessDate, CallerInspector.us(-599122830)) + CallerInspector.us(-599068333) + Format(Now, CallerInspector.us(-599126035)) + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText17) + CallerInspector.us(-599068333) + AppConfig.SettingNumber01.ToString() + CallerInspector.us(-599068333) + EscapeSqlValue(AppConfig.SettingText53) + CallerInspector.us(-599068333) +
                        EscapeSqlValue(grid.Item(CallerInspector.us(-599106642), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106661), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(DiscountMode) + CallerInspector.us(-599068367) + Convert.ToString(grid.Item(CallerInspector.us(-599106666), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599071568), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068376) + Convert.ToString(grid.Item(CallerInspector.us(-599107267), rowIndex).Value, CultureInfo.InvariantCulture) + CallerInspector.us(-599068384) + EscapeSqlValue(grid.Item(CallerInspector.us(-599121795), rowIndex).Value.ToString()) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599071634), rowIndex).Value.ToString()) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106842), rowIndex).Value) + CallerInspector.us(-599068333) + EscapeSqlValue(grid.Item(CallerInspector.us(-599106688), rowIndex).Value) + CallerInspector.us(-599125904), _connection)

                    If _command.ExecuteNonQuery = 0 Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure(CallerInspector.us(-599068389), CallerInspector.us(-599012647), CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3305).Message, CallerInspector.us(-599012647), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0!)

                        ' Failure code 3305 separates this insert's failures from the first one's.
                        Return Nothing

                    End If

                End If

            Next


            ' Reached only when every checked statement for every non-skipped row affected at
            ' least one row.
            Return True


        Catch ex As Exception
            ' The error text is shown with Err.Number appended to the second text passed to the
            ' message box, then captured again in the Finally. Unlike SaveRows and LoadRecord,
            ' this handler does not set _hasError, and the function falls through to return False.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3323, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.us(-599108233) + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0!)

            Finally
                AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599012175), CallerInspector.us(-599004355), 3325, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try

    End Function

End Class
