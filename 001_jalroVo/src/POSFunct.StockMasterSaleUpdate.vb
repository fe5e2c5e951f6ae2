' Posts each line of a POS sale or return grid to the stock tables and to an audit log, one row at
' a time. For every grid row it works out a rounded quantity, a VAT-exclusive sale value and a
' cost value. Unless the code is a note or another system code, it then updates the item's STKMAST
' totals, moves kit component stock, updates the matching STKMASTMATRIX row for size and colour
' items, and writes USERAUDIT rows when the discount or selling price was changed. Sales add to
' the running totals and returns subtract the same amounts. Stock statements run on mySQLStockconn
' and audit inserts run on mySQLconn, all through the shared mySQLCmd field, and shared settings
' such as sVATIndicator, sDebStaggeredInv and gsSYSCoBranch must be set before the call. The
' function returns True only after every row succeeds; the first zero-row write or exception shows
' a message and returns False, leaving later rows unprocessed.
Imports MySql.Data.MySqlClient
Imports System.Globalization

Partial Public Class POSFunct
    'POS TRANSACTION VARIABLES
    'Database Connection variables
    'Database Command variable
    'Stock Database Connection variables

    Private Function STKMASTCashSaleRetDebtorLaybyeupdate(ByVal SQLTrans As MySqlTransaction, ByVal grdSale As DataGridView, ByVal SalesType As SalesTrans) As Boolean
        ' Every failure path leaves through Exit Function or through the Catch, and neither one
        ' sets the result, so the function then yields the Boolean default False. Only the Return
        ' after the loop yields True. Statements already run for earlier rows have been executed
        ' by the time a failure stops the loop.
        Try
            Dim p, iRow As Integer
            Dim dTotalSoldQty As Double = 0
            Dim sSoldCode As String = ""
            Dim dSoldQty As Double
            Dim dTotSaleVal As Double = 0
            Dim dTotCostVal As Double = 0
            Dim lMatrixInd As String = "N"
            Dim sBarCode As String = ""
            Dim dDispatchQty As Double = 0
            ' Signed quantity that is multiplied into each kit component's units. It is negative
            ' for sales so component stock drops, positive for returns so it rises, and zero for
            ' rows that are not kit main items.
            Dim dSoldQtySIM As Double
            Dim sUserAuditDisc As String
            Dim sUserAuditPrice As String
            ' The BR values are only assigned when gsSYSCoBranch is Y and are not reset per row.
            ' With the flag off they keep their initial zero, so the BR columns in STKMAST gain or
            ' lose nothing.
            Dim dBRSalesExcl As Double = 0
            Dim dBRCostExcl As Double = 0
            Dim dBRProfit As Double = 0
            Dim dBRCostIncl As Double = 0
            Dim dBRSalesIncl As Double = 0
            Dim dBRTotExempt As Double = 0

            'Set the SQL transaction
            mySQLCmd.Transaction = SQLTrans

            ' Walks every grid row. An empty grid skips the loop entirely and returns True without
            ' touching the database.
            For iRow = 0 To grdSale.RowCount - 1
                'Check if current item is a not a SYSTEM code (e.g. NOTES, etc)
                dTotalSoldQty = 0
                ' Per-row values are cleared here so that nothing from the previous row, such as a
                ' matrix barcode, a dispatch quantity or a kit quantity, carries over when the
                ' current row does not set it.
                dTotSaleVal = 0
                dTotCostVal = 0
                lMatrixInd = "N"
                sBarCode = ""
                dDispatchQty = 0
                dSoldQtySIM = 0
                ' This code also decides whether the row touches the database at all. Codes from
                ' NOTES0 to NOTES99, compared as strings so any code sorting between them counts,
                ' plus MATRIX, KITDCK and PROMDEAL skip every update and audit, although the
                ' values below are still calculated for them.
                sSoldCode = grdSale.Item("CODE", iRow).Value
                ' The QTY cell is converted implicitly to Double. A cell that cannot be converted
                ' raises an exception, which the Catch turns into a False result.
                dTotalSoldQty = grdSale.Item("QTY", iRow).Value
                ' Rounds the quantity to three decimals by formatting it and parsing it back, both
                ' with the current culture. For example, 2.34567 becomes "2.346" and then 2.346.
                dTotalSoldQty = CDbl(Format(dTotalSoldQty, "0.000"))
                ' dSoldQty is the amount that actually changes on-hand stock, while dTotalSoldQty
                ' keeps the full quantity for the sold counters. The steps below may zero dSoldQty
                ' without touching dTotalSoldQty.
                dSoldQty = dTotalSoldQty
                'Check whether Staggered Invoice flag is ON  (Debtor Audit type only)
                If sDebStaggeredInv = "Y" Then
                    ' With staggered invoicing on, the quantity goes into the dispatch counter
                    ' instead of reducing on-hand; for example, qty 5 gives DISPATCHQTY +5 and
                    ' ONHAND -0. Only the STKMAST sale statement uses the dispatch quantity, so
                    ' returns and the matrix table ignore it.
                    dDispatchQty = dSoldQty
                    dSoldQty = 0
                End If
                'Calculate the sales value to update STKMAST
                If sVATIndicator = "I" Then 'If VAT is Inclusive
                    ' Inclusive prices carry VAT inside TOTAL, so VATVAL is taken out to get the
                    ' exclusive value. For example, TOTAL 115 and VATVAL 15 give 100.
                    dTotSaleVal = grdSale.Item("TOTAL", iRow).Value - grdSale.Item("VATVAL", iRow).Value
                Else    'if VAT is EXCLUSIVE
                    ' In exclusive mode TOTAL already excludes VAT, so it is used as it stands.
                    dTotSaleVal = grdSale.Item("TOTAL", iRow).Value
                End If
                'Calculate the cost value to update STKMAST
                dTotCostVal = grdSale.Item("COSTEXCL", iRow).Value * dTotalSoldQty
                ' Cost is the exclusive unit cost times the rounded quantity, rounded to two
                ' decimals through a formatted string that is converted back to Double. For
                ' example, 12.345 x 2 gives 24.69.
                dTotCostVal = Format(dTotCostVal, "0.00")
                'Check if this item is also under the Matrix Items
                If grdSale.Item("MATRIX", iRow).Value = "True" Then
                    lMatrixInd = "Y"
                    ' The barcode used to find the STKMASTMATRIX row is the plain concatenation of
                    ' the item code, size code and colour code. For example, "ABC" + "M" + "RED"
                    ' gives "ABCMRED".
                    sBarCode = sSoldCode + grdSale.Item("SIZEC", iRow).Value + grdSale.Item("COLC", iRow).Value  'Get the Barcode
                End If

                'Code update
                If grdSale.Item("SERVITEM", iRow).Value = "Y" Then
                    ' Service items never change on-hand stock. Their quantity, sales and cost
                    ' counters are still updated, because those use dTotalSoldQty and the values
                    ' computed above.
                    dSoldQty = 0    'Zero the soldqty to stop onhand deduction
                End If

                ' Branch figures reuse the row's exclusive sale and cost values, so BRTOTEXCL and
                ' BRCOSTEXCL move by the same amounts as the other SALESEXCL and COSTEXCL columns.
                ' Profit is exclusive sale minus exclusive cost with no further rounding; for
                ' example, 100 - 60 gives 40.
                If gsSYSCoBranch = "Y" Then
                    dBRCostExcl = dTotCostVal
                    ' Inclusive cost uses the COSTINCL cell with the same quantity and the same
                    ' two-decimal rounding as the exclusive cost.
                    dBRCostIncl = grdSale.Item("COSTINCL", iRow).Value * dTotalSoldQty
                    dBRCostIncl = Format(dBRCostIncl, "0.00")
                    '
                    dBRProfit = dTotSaleVal - dTotCostVal
                    '
                    dBRSalesExcl = dTotSaleVal
                    ' Inclusive sales mirror the exclusive calculation. Inclusive mode takes TOTAL
                    ' as it stands, and exclusive mode adds VATVAL, so TOTAL 100 with VATVAL 15
                    ' gives 115.
                    If sVATIndicator = "I" Then   'If VAT is Inclusive
                        dBRSalesIncl = grdSale.Item("TOTAL", iRow).Value
                    Else    'if VAT is EXCLUSIVE
                        dBRSalesIncl = grdSale.Item("TOTAL", iRow).Value + grdSale.Item("VATVAL", iRow).Value
                    End If

                    ' A row with no VAT counts its whole TOTAL as exempt. A row with VAT
                    ' contributes zero, because dBRTotExempt is set on both branches and so never
                    ' keeps an earlier row's value.
                    If grdSale.Item("VATVAL", iRow).Value = 0 Then
                        dBRTotExempt = grdSale.Item("TOTAL", iRow).Value
                    Else
                        dBRTotExempt = 0
                    End If
                End If

                'Only process those with valid item codes (i.e. STKMAST)
                If Not (sSoldCode >= "NOTES0" And sSoldCode <= "NOTES99" Or sSoldCode = "MATRIX" Or sSoldCode = "KITDCK" Or sSoldCode = "PROMDEAL") Then
                    'Update Stock onhand and last sold date
                    Select Case SalesType
                        'Sales
                        Case SalesTrans.CashSale, SalesTrans.DebCashSale, SalesTrans.DebAccSale
                            'If the item is some sort of a KIT (KitDeck OR Kit Products ONLY THE MAIN ITEM)
                            If grdSale.Item("KITTYPE", iRow).Value = "3" Or grdSale.Item("KITTYPE", iRow).Value = "4" Then
                                'just reduce the sales qty (cash sales) if this is the main item, so that
                                'the Stock item points to the Kit item, and not the stock onhand deducting the qty
                                dSoldQtySIM = dSoldQty * -1
                                ' For kit main items (KITTYPE 3 or 4) the kit's own on-hand stays
                                ' put, and the sold quantity is passed, negated, to the component
                                ' update further down. It is taken after the staggered and service
                                ' steps, so a kit whose dSoldQty was already zero moves no
                                ' component stock either.
                                dSoldQty = 0
                            End If
                            ' Sale posting lowers on-hand by dSoldQty, raises DISPATCHQTY, sets
                            ' LASTSOLD to today's date, and adds the row's amounts to every
                            ' QTYSOLD, SALESEXCL and COSTEXCL counter set and to the BR columns.
                            ' Numbers are embedded as quoted text in invariant culture, so the
                            ' decimal separator is always a dot whatever the machine's locale, and
                            ' MySQL converts the text during the arithmetic. LIMIT 1 caps the
                            ' change at one row.
                            mySQLCmd = New MySqlCommand("UPDATE STKMAST SET ONHAND = (ONHAND - '" & dSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "DISPATCHQTY = (DISPATCHQTY + '" & dDispatchQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "LASTSOLD = '" & Format(Today, "yyyy-MM-dd") & "', " & _
                            "DQTYSOLD = (DQTYSOLD + '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), WQTYSOLD = (WQTYSOLD + '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), MQTYSOLD = (MQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QQTYSOLD = (QQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), YQTYSOLD = (YQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DQTYSOLD = (7DQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TQTYSOLD = (TQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "DSALESEXCL = (DSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), WSALESEXCL = (WSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), MSALESEXCL = (MSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QSALESEXCL = (QSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "YSALESEXCL = (YSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DSALESEXCL = (7DSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TSALESEXCL = (TSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "DCOSTEXCL = (DCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), WCOSTEXCL = (WCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), MCOSTEXCL = (MCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QCOSTEXCL = (QCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "YCOSTEXCL = (YCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DCOSTEXCL = (7DCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TCOSTEXCL = (TCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "BRQTY = (BRQTY + '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), BRTOTEXCL = (BRTOTEXCL + '" & dBRSalesExcl.ToString(CultureInfo.InvariantCulture) & "'), BRTOTINCL = (BRTOTINCL + '" & dBRSalesIncl.ToString(CultureInfo.InvariantCulture) & "'), BRCOSTEXCL = (BRCOSTEXCL +  '" & dBRCostExcl.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "BRCOSTINCL = (BRCOSTINCL +  '" & dBRCostIncl.ToString(CultureInfo.InvariantCulture) & "'), BRPROFIT = (BRPROFIT + '" & dBRProfit.ToString(CultureInfo.InvariantCulture) & "'), BRTOTEXEMPT = (BRTOTEXEMPT +  '" & dBRTotExempt.ToString(CultureInfo.InvariantCulture) & "') " & _
                            "WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", sSoldCode)
                        ' Return posting mirrors the sale. On-hand rises by dSoldQty, and every
                        ' counter, including the BR columns, falls by the amounts a sale would
                        ' add, so returning a whole sale nets those counters to zero. DISPATCHQTY
                        ' and LASTSOLD are left unchanged here.
                        Case SalesTrans.CashRet, SalesTrans.DebCashRet, SalesTrans.DebAccRet
                            'If the item is some sort of a KIT (KitDeck OR Kit Products ONLY THE MAIN ITEM)
                            If grdSale.Item("KITTYPE", iRow).Value = "3" Or grdSale.Item("KITTYPE", iRow).Value = "4" Then
                                'just reduce the sales qty (cash sales) if this is the main item, so that
                                'the Stock item points to the Kit item, and not the stock onhand deducting the qty
                                dSoldQtySIM = dSoldQty
                                ' For returns the kit quantity stays positive, so the components
                                ' get their stock back.
                                dSoldQty = 0
                            End If

                            'Update STK BALANCES for Cash Sales
                            mySQLCmd = New MySqlCommand("UPDATE STKMAST SET ONHAND = (ONHAND + '" & dSoldQty.ToString(CultureInfo.InvariantCulture) & "') , " & _
                            "DQTYSOLD = (DQTYSOLD - '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), WQTYSOLD = (WQTYSOLD - '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), MQTYSOLD = (MQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QQTYSOLD = (QQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), YQTYSOLD = (YQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DQTYSOLD = (7DQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TQTYSOLD = (TQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "DSALESEXCL = (DSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), WSALESEXCL = (WSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), MSALESEXCL = (MSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QSALESEXCL = (QSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "YSALESEXCL = (YSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DSALESEXCL = (7DSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TSALESEXCL = (TSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "DCOSTEXCL = (DCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), WCOSTEXCL = (WCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), MCOSTEXCL = (MCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "QCOSTEXCL = (QCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "YCOSTEXCL = (YCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "7DCOSTEXCL = (7DCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "TCOSTEXCL = (TCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "BRQTY = (BRQTY - '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), BRTOTEXCL = (BRTOTEXCL -  '" & dBRSalesExcl.ToString(CultureInfo.InvariantCulture) & "'), BRTOTINCL = (BRTOTINCL -  '" & dBRSalesIncl.ToString(CultureInfo.InvariantCulture) & "'), BRCOSTEXCL = (BRCOSTEXCL -  '" & dBRCostExcl.ToString(CultureInfo.InvariantCulture) & "'), " & _
                            "BRCOSTINCL = (BRCOSTINCL - '" & dBRCostIncl.ToString(CultureInfo.InvariantCulture) & "'), BRPROFIT = (BRPROFIT - '" & dBRProfit.ToString(CultureInfo.InvariantCulture) & "'), BRTOTEXEMPT = (BRTOTEXEMPT - '" & dBRTotExempt.ToString(CultureInfo.InvariantCulture) & "') " & _
                            "WHERE CO = @CO AND STCODE = @STCODE LIMIT 1", mySQLStockconn)
                            mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                            mySQLCmd.Parameters.AddWithValue("@STCODE", sSoldCode)
                    End Select
                    'Execute the SQL
                    If (mySQLCmd.ExecuteNonQuery() = 0) Then
                        ' A zero affected-row count, for example when no STKMAST row has this
                        ' company and code, counts as failure. The message names the item's code
                        ' and description, and the function ends without processing further rows.
                        clsTopMostMessageBox.Show("Updating of STKMAST table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", iRow).Value + " - " + grdSale.Item("DESCR1", iRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Exit Function
                    End If
                    'Update Screen Sold onhand qty for KITS
                    If grdSale.Item("KITTYPE", iRow).Value = "3" Or grdSale.Item("KITTYPE", iRow).Value = "4" Then
                        ' Each STKKITLINKDT row whose STCODE is the kit links to a component
                        ' through LINKCODE, and that component's on-hand changes by UNITS times
                        ' the signed quantity, rounded to three decimals. For example, selling 2
                        ' kits with a link of 1.5 units gives -3.000. Because the WHERE tests
                        ' T2.STCODE, only components that have a link row change, despite the
                        ' outer join.
                        mySQLCmd = New MySqlCommand("UPDATE STKMAST AS T1 LEFT OUTER JOIN STKKITLINKDT AS T2 ON T1.CO = T2.CO AND T1.STCODE = T2.LINKCODE SET " & _
                        "T1.ONHAND = (T1.ONHAND + ROUND((T2.UNITS * " & dSoldQtySIM.ToString(CultureInfo.InvariantCulture) & "),3)) WHERE T1.CO = @CO AND T2.STCODE = @STCODE", mySQLStockconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                        mySQLCmd.Parameters.AddWithValue("@STCODE", sSoldCode)
                        ' The affected-row count is not checked here, so a kit with no link rows
                        ' does not stop processing.
                        mySQLCmd.ExecuteNonQuery()
                    End If
                    ' Matrix rows get the same quantity, sales and cost movements as STKMAST, and
                    ' are also matched by the barcode built above. There are no BR or DISPATCHQTY
                    ' columns here, and on-hand uses dSoldQty, so staggered, service and kit rows
                    ' leave it unchanged.
                    If lMatrixInd = "Y" Then
                        Select Case SalesType
                            'Sales
                            Case SalesTrans.CashSale, SalesTrans.DebCashSale, SalesTrans.DebAccSale
                                mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET ONHAND = (ONHAND - '" & dSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "LASTSOLD = '" & Format(Today, "yyyy-MM-dd") & "', " & _
                                "DQTYSOLD = (DQTYSOLD + '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), WQTYSOLD = (WQTYSOLD + '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), MQTYSOLD = (MQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QQTYSOLD = (QQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), YQTYSOLD = (YQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DQTYSOLD = (7DQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TQTYSOLD = (TQTYSOLD +  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "DSALESEXCL = (DSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), WSALESEXCL = (WSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), MSALESEXCL = (MSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QSALESEXCL = (QSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "YSALESEXCL = (YSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DSALESEXCL = (7DSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TSALESEXCL = (TSALESEXCL +  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "DCOSTEXCL = (DCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), WCOSTEXCL = (WCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), MCOSTEXCL = (MCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QCOSTEXCL = (QCOSTEXCL +  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "YCOSTEXCL = (YCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DCOSTEXCL = (7DCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TCOSTEXCL = (TCOSTEXCL + '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "') " & _
                                "WHERE CO = @CO AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                                ' The barcode parameter is what picks out the one size and colour
                                ' variant among the item's matrix rows.
                                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                mySQLCmd.Parameters.AddWithValue("@STCODE", sSoldCode)
                                mySQLCmd.Parameters.AddWithValue("@BARCODE", sBarCode)

                            ' Return into the matrix row raises on-hand and lowers the counters by
                            ' the amounts a sale adds, while LASTSOLD is kept.
                            Case SalesTrans.CashRet, SalesTrans.DebCashRet, SalesTrans.DebAccRet
                                mySQLCmd = New MySqlCommand("UPDATE STKMASTMATRIX SET ONHAND = (ONHAND + '" & dSoldQty.ToString(CultureInfo.InvariantCulture) & "') , " & _
                                "DQTYSOLD = (DQTYSOLD - '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), WQTYSOLD = (WQTYSOLD - '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), MQTYSOLD = (MQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QQTYSOLD = (QQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), YQTYSOLD = (YQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DQTYSOLD = (7DQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TQTYSOLD = (TQTYSOLD -  '" & dTotalSoldQty.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "DSALESEXCL = (DSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), WSALESEXCL = (WSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), MSALESEXCL = (MSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QSALESEXCL = (QSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "YSALESEXCL = (YSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DSALESEXCL = (7DSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TSALESEXCL = (TSALESEXCL -  '" & dTotSaleVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "DCOSTEXCL = (DCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), WCOSTEXCL = (WCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), MCOSTEXCL = (MCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "QCOSTEXCL = (QCOSTEXCL -  '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "YCOSTEXCL = (YCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "7DCOSTEXCL = (7DCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "'), " & _
                                "TCOSTEXCL = (TCOSTEXCL - '" & dTotCostVal.ToString(CultureInfo.InvariantCulture) & "') " & _
                                "WHERE CO = @CO AND STCODE = @STCODE AND BARCODE = @BARCODE LIMIT 1", mySQLStockconn)
                                mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                mySQLCmd.Parameters.AddWithValue("@STCODE", sSoldCode)
                                mySQLCmd.Parameters.AddWithValue("@BARCODE", sBarCode)
                        End Select
                        'Execute the SQL
                        If (mySQLCmd.ExecuteNonQuery() = 0) Then
                            ' As with STKMAST, a matrix update that matches no row ends the
                            ' function with False. A matrix item therefore needs a STKMASTMATRIX
                            ' row for this exact barcode, or the whole post stops here.
                            clsTopMostMessageBox.Show("Updating of STKMASTMATRIX table failed !!!", "UPDATING STOCK ITEM : " + grdSale.Item("CODE", iRow).Value + " - " + grdSale.Item("DESCR1", iRow).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    End If
                    'Check if revised Discount given on the item and update the files
                    'Update the User Audit file
                    If grdSale.Item("ORIGDISC", iRow).Value <> grdSale.Item("DISCAMNT", iRow).Value Then
                        ' A changed discount, where ORIGDISC differs from DISCAMNT, is logged. The
                        ' type code and account context come from the sale type: the cash types
                        ' use sPOSCo with a blank account and name, and the debtor types use
                        ' sDebCo with the debtor's account code and name.
                        sUserAuditDisc = ""
                        Dim sUserAuditCo As String = ""
                        Dim sUserAuditAcc As String = ""
                        Dim sUserAuditName As String = ""
                        Select Case SalesType
                            'Sales
                            Case SalesTrans.CashSale
                                sUserAuditDisc = "CS"
                                sUserAuditCo = sPOSCo
                                sUserAuditAcc = ""
                                sUserAuditName = ""
                            Case SalesTrans.CashRet
                                sUserAuditDisc = "CR"
                                sUserAuditCo = sPOSCo
                                sUserAuditAcc = ""
                                sUserAuditName = ""
                            Case SalesTrans.DebCashSale
                                sUserAuditDisc = "DCS"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebCashRet
                                sUserAuditDisc = "DCR"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebAccSale
                                sUserAuditDisc = "DAS"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebAccRet
                                sUserAuditDisc = "DAR"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                        End Select
                        ' The audit row goes to mySQLconn, not to the stock connection. IND is
                        ' fixed to DISCOUNT, the date comes from dTransDate while the time is the
                        ' current clock, and the till number is written directly into the
                        ' statement text.
                        mySQLCmd = New MySqlCommand("INSERT INTO USERAUDIT (CO,TRANSNO,TTYPE,IND,ACC,NAME,DATE,TIME,USERC,TILLNO,ACCPERIOD,CODE,DESCR1,TAXIND," & _
                        "QTY,ORIGVAL,ADJVAL,DEPC,ONPROMO,REPC,SERVITM) " & _
                        "VALUES(@CO,@TRANSNO,@TTYPE,'DISCOUNT',@ACC,@NAME,'" & _
                        Format(dTransDate, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "'," & _
                        "@USERC,'" & giTillNo.ToString & "',@ACCPERIOD," & _
                        "@CODE,@DESCR1," & _
                        "@TAXIND," & _
                        "@QTY,@ORIGVAL," & _
                        "@ADJVAL,@DEPC," & _
                        "@ONPROMO,@REPC,@SERVITM)", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sUserAuditCo)
                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                        mySQLCmd.Parameters.AddWithValue("@TTYPE", sUserAuditDisc)
                        mySQLCmd.Parameters.AddWithValue("@ACC", sUserAuditAcc)
                        mySQLCmd.Parameters.AddWithValue("@NAME", sUserAuditName)
                        ' User code, accounting period and VAT indicator come from shared state
                        ' rather than from the grid row.
                        mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
                        mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                        mySQLCmd.Parameters.AddWithValue("@CODE", grdSale.Item("CODE", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@DESCR1", grdSale.Item("DESCR1", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
                        ' Quantity, original and adjusted values are stored as the grid cells hold
                        ' them, not as the rounded quantity.
                        mySQLCmd.Parameters.AddWithValue("@QTY", grdSale.Item("QTY", iRow).Value)
                        ' ORIGVAL and ADJVAL hold the discount before and after the change, so the
                        ' audit row records both.
                        mySQLCmd.Parameters.AddWithValue("@ORIGVAL", grdSale.Item("ORIGDISC", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@ADJVAL", grdSale.Item("DISCAMNT", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", iRow).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@ONPROMO", grdSale.Item("ONPROMO", iRow).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@REPC", grdSale.Item("REPC", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@SERVITM", grdSale.Item("SERVITEM", iRow).Value)
                        'Execute the SQL
                        If (mySQLCmd.ExecuteNonQuery() = 0) Then
                            ' A failed insert stops processing in the same way as a failed stock
                            ' update.
                            clsTopMostMessageBox.Show("Updating of USERAUDIT table failed !!!", "UPDATING USER AUDIT FILE (DISCOUNTS)", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    End If
                    'Check if revised Selling at and update the files
                    'Update the User Audit file
                    If grdSale.Item("ORIGSPRICE", iRow).Value <> grdSale.Item("UPRICE", iRow).Value Then
                        ' Selling-price changes, where ORIGSPRICE differs from UPRICE, are logged
                        ' in a second audit row with the same type mapping. A row with both a
                        ' changed discount and a changed price therefore produces two USERAUDIT
                        ' rows.
                        sUserAuditPrice = ""
                        Dim sUserAuditCo As String = ""
                        Dim sUserAuditAcc As String = ""
                        Dim sUserAuditName As String = ""
                        Select Case SalesType
                            'Sales
                            Case SalesTrans.CashSale
                                sUserAuditPrice = "CS"
                                sUserAuditCo = sPOSCo
                                sUserAuditAcc = ""
                                sUserAuditName = ""
                            Case SalesTrans.CashRet
                                sUserAuditPrice = "CR"
                                sUserAuditCo = sPOSCo
                                sUserAuditAcc = ""
                                sUserAuditName = ""
                            Case SalesTrans.DebCashSale
                                sUserAuditPrice = "DCS"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebCashRet
                                sUserAuditPrice = "DCR"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebAccSale
                                sUserAuditPrice = "DAS"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                            Case SalesTrans.DebAccRet
                                sUserAuditPrice = "DAR"
                                sUserAuditCo = sDebCo
                                sUserAuditAcc = sDebAccCode
                                sUserAuditName = sDebAccName
                        End Select
                        ' This matches the discount audit insert, except that IND is SELLPRICE and
                        ' the values are the original and current unit prices.
                        mySQLCmd = New MySqlCommand("INSERT INTO USERAUDIT (CO,TRANSNO,TTYPE,IND,ACC,NAME,DATE,TIME,USERC,TILLNO,ACCPERIOD,CODE,DESCR1,TAXIND," & _
                        "QTY,ORIGVAL,ADJVAL,DEPC,ONPROMO,REPC,SERVITM) " & _
                        "VALUES(@CO,@TRANSNO,@TTYPE,'SELLPRICE',@ACC,@NAME,'" & _
                        Format(dTransDate, "yyyy-MM-dd") & "','" & Format(Now, "HH:mm:ss") & "'," & _
                        "@USERC,'" & giTillNo.ToString & "',@ACCPERIOD," & _
                        "@CODE,@DESCR1," & _
                        "@TAXIND," & _
                        "@QTY,@ORIGVAL," & _
                        "@ADJVAL,@DEPC," & _
                        "@ONPROMO,@REPC,@SERVITM)", mySQLconn)
                        mySQLCmd.Parameters.AddWithValue("@CO", sUserAuditCo)
                        mySQLCmd.Parameters.AddWithValue("@TRANSNO", sTransNo)
                        mySQLCmd.Parameters.AddWithValue("@TTYPE", sUserAuditPrice)
                        mySQLCmd.Parameters.AddWithValue("@ACC", sUserAuditAcc)
                        mySQLCmd.Parameters.AddWithValue("@NAME", sUserAuditName)
                        mySQLCmd.Parameters.AddWithValue("@USERC", gsUserCode)
                        mySQLCmd.Parameters.AddWithValue("@ACCPERIOD", gsSystemAccPeriod)
                        mySQLCmd.Parameters.AddWithValue("@CODE", grdSale.Item("CODE", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@DESCR1", grdSale.Item("DESCR1", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@TAXIND", sVATIndicator)
                        mySQLCmd.Parameters.AddWithValue("@QTY", grdSale.Item("QTY", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@ORIGVAL", grdSale.Item("ORIGSPRICE", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@ADJVAL", grdSale.Item("UPRICE", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@DEPC", grdSale.Item("DEPC", iRow).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@ONPROMO", grdSale.Item("ONPROMO", iRow).Value.ToString)
                        mySQLCmd.Parameters.AddWithValue("@REPC", grdSale.Item("REPC", iRow).Value)
                        mySQLCmd.Parameters.AddWithValue("@SERVITM", grdSale.Item("SERVITEM", iRow).Value)
                        'Execute the SQL
                        If (mySQLCmd.ExecuteNonQuery() = 0) Then
                            ' A failure here ends the function with False after the stock updates
                            ' and any discount audit for this row have already been executed.
                            clsTopMostMessageBox.Show("Updating of USERAUDIT table failed !!!", "UPDATING USER AUDIT FILE (SELLING)", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            Exit Function
                        End If
                    End If
                End If
            Next

            ' Reached only when every row has been posted without a zero-row write.
            Return True

        Catch ex As Exception
            ' Any exception, such as a database error or a cell value that cannot be converted,
            ' lands here. After the message, the function falls through to its end and returns
            ' False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function


End Class
