Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient
Imports DPUruNet
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class FRMPOS101
    Inherits System.Windows.Forms.Form

    'Checks for promotional pricing on items, and applies it to the sale
    Sub ApplyPromoPricing()
        ' iTmp holds a line amount rounded to two decimals before VAT is worked out from it. In
        ' inclusive mode the VAT is split out of this amount; in exclusive mode it is added on
        ' top. Both the restore pass and the type 2 repricing reuse it.
        Dim iTmp As Double
        ' Reader for the deal-detail queries on the second connection. Each query opens and closes
        ' it while the promotion header reader stays open on the first connection for the whole
        ' header loop.
        Dim mySQLdtRead2 As MySqlDataReader
        ' Combined grid quantity of the items in one type 2 deal. It is zeroed before each deal,
        ' then used to pick the quantity band and to test against that band's maximum sale
        ' quantity.
        Dim iQtyPromo As Double = 0
        ' Code of the promotion header being processed. Every deal query for that header is bound
        ' to this value through @PROMOCODE.
        Dim sPromoCode As String = ""
        ' Exclusive price from the matched type 2 band. A zero here together with a zero inclusive
        ' price means no band was found, and the deal is skipped.
        Dim iCombPrice As Double = 0
        ' Inclusive price from the matched type 2 band. During repricing it may be overwritten
        ' with a figure derived from the exclusive price and the line's tax rate.
        Dim iTmpSell As Double = 0
        ' Tax rate of the grid line being repriced by a type 2 deal. It is kept apart from
        ' dTaxPerct, which the restore pass sets line by line.
        Dim dLineTaxPerct As Double = 0
        ' MAXQTYSALE of the matched band. It is compared with the combined deal quantity to decide
        ' whether the band price may be applied.
        Dim iMaxSale As Double = 0
        ' Exclusive cost of the grid line being repriced. It is compared with the band's exclusive
        ' price in the below-cost check.
        Dim iTmpCost As Double = 0
        ' The line's SELLBELCOST flag. Only the value "N" stops a combination price that is below
        ' cost.
        Dim iBelCost As String = "Y"
        ' For type 3 deals, the sum of FQTY times the average unit price over the groups checked
        ' so far. This is what one full combination would cost at the lines' own prices.
        Dim dDealTotal As Double = 0
        ' Description written on every deal line this method adds. Type 3 deals take it from the
        ' last group row read; types 4 to 6 take it from the single deal row read.
        Dim sDesc1 As String = ""
        ' A group's accumulated quantity before the current grid row is added. It weights the old
        ' average when the new average unit price is computed.
        Dim iTmpQty As Double
        ' Free item code read from GETFREESTCODE for a type 4 to 6 deal. Only a type 6 deal adds
        ' it to the candidate list.
        Dim sGetFreeSTItem As String = ""
        ' Stock code of the nominated free item chosen in a type 6 pass. It is cleared after each
        ' pass, so every deal needs its own eligible match before a line is added.
        Dim sMainFreeCode As String = ""
        ' Debtor cash and debtor account sales never get promotional pricing. Their lines, prices
        ' and totals are left as they are.
        If FRMPOS100.iSalesTrans = SalesTrans.DebCashSale Or FRMPOS100.iSalesTrans = SalesTrans.DebAccSale Then
            ' This return comes before the Try, so the form's Enabled state is not touched and no
            ' grid refresh happens.
            Exit Sub
        End If
        ' Any exception raised below, database errors included, goes to the single Catch at the
        ' end of the method.
        Try
            ' The form stays disabled while lines and totals change. Every normal exit re-enables
            ' it.
            Me.Enabled = False

            'Remove all promo deal lines in grid that have been previously applied
            If bPromoAffectedSale = True Then
                ' Grid index for the removal scan. It is reassigned inside the loop body, which VB
                ' permits for a For counter.
                Dim iPromoDel As Integer = 0
                ' Scans for lines with code PROMDEAL. These are the discount lines that the type 3
                ' to 6 branches below append on each run.
                For iPromoDel = 0 To grdSale.Rows.Count - 1
                    ' A variable declared without an initialiser inside a loop body keeps its
                    ' value from one pass to the next in VB. After a row is removed, this flag
                    ' makes the next pass restart the scan at row 0, because every later row has
                    ' moved up one place.
                    Dim bDelPromo As Boolean
                    ' The flag is tested at the top of the pass that follows a removal. The index
                    ' reset here is therefore examined in this same pass, before Next advances it.
                    If bDelPromo = True Then
                        bDelPromo = False
                        iPromoDel = 0
                    End If
                    ' The For bound was fixed at the starting row count. After removals, the index
                    ' can reach the live row count, and this exit stops the scan before it reads
                    ' past the last row.
                    If (iPromoDel) = grdSale.RowCount Then
                        Exit For
                    End If
                    ' Only lines whose CODE cell is PROMDEAL are removed. Ordinary item lines stay
                    ' in the grid and are repriced by the restore pass.
                    If grdSale("CODE", iPromoDel).Value = "PROMDEAL" Then
                        bUpdated = True
                        ' The line number is read from column 0 rather than taken from the loop
                        ' index. Removal and renumbering then both work from that stored number.
                        iEditLineNo = grdSale(0, iPromoDel).Value
                        ' Worked example: a deal line with TOTAL -12.50 gives dEditTotal 12.50,
                        ' which is then added back to the grand total.
                        dEditTotal = Math.Abs(grdSale("TOTAL", iPromoDel).Value)
                        dEditVAT = Math.Abs(grdSale("VATVAL", iPromoDel).Value)
                        ' Column 0 holds the 1-based line number. Removing at line number minus
                        ' one only hits the PROMDEAL row while line numbers match grid positions,
                        ' which the renumbering below keeps true.
                        grdSale.Rows.RemoveAt(iEditLineNo - 1)
                        ' Deal lines carry negative totals and VAT. Adding their absolute values
                        ' back undoes the discount they gave to the running totals.
                        dGrandTotal += dEditTotal
                        ' Captures the VAT total before the deal line's VAT is restored. In
                        ' exclusive mode, the difference measured from this baseline equals
                        ' exactly dEditVAT.
                        dBeforeVATTotal = dVATTotal
                        dVATTotal = dVATTotal + dEditVAT
                        ' In VAT-exclusive mode the grand total also includes VAT, so the VAT just
                        ' restored is added to it as well.
                        If sVATIndicator = "E" Then
                            ' Example in exclusive mode: VAT moves from 30.00 to 31.50 when a deal
                            ' line's 1.50 VAT is restored, so the grand total rises by a further
                            ' 1.50.
                            dGrandTotal = dGrandTotal + dVATTotal - dBeforeVATTotal
                            ' Re-syncs the baseline so the next VAT change is measured from the
                            ' current total.
                            dBeforeVATTotal = dVATTotal
                        End If
                        ' Next line number for appended deal lines: one past the current row
                        ' count. It is recomputed after each removal so that inserts made later in
                        ' this run land at the end.
                        iNewLineNo = grdSale.Rows.Count + 1
                        ' When the grid is empty after the removal there is nothing left to
                        ' renumber.
                        If grdSale.Rows.Count > 0 Then
                            iRow = 0
                            ' Renumbers every row from the removed position down, so column 0
                            ' again runs 1, 2, 3 in grid order.
                            For iRow = (iEditLineNo - 1) To (grdSale.Rows.Count - 1)
                                grdSale(0, iRow).Value = iEditLineNo
                                iEditLineNo = iEditLineNo + 1
                            Next
                        End If
                        ' Makes the next pass restart the scan from row 0.
                        bDelPromo = True
                    End If
                Next
            End If
            'loop line and recalculate initial sell
            If bPromoAffectedSale Then
                ' Resets every line to its initial nett price, with no discount, before any deal
                ' is applied. Deals are therefore always worked out from list prices and never
                ' stack on an earlier run.
                iRow = 0
                ' Every line in the grid is reset, including lines that belong to no deal. The
                ' totals are then moved by the difference between each line's old and new values.
                For iRow = 0 To grdSale.RowCount - 1
                    ' Percentage rate for the line, for example 15 for 15%. It is used below to
                    ' derive the other nett price and the VAT.
                    dTaxPerct = CDbl(grdSale("TAXPERCT", iRow).Value)
                    Select Case sVATIndicator
                        Case "I"
                            ' In inclusive mode the stored initial inclusive price is the base
                            ' price of the line.
                            dSellPrice = CDbl(grdSale("INITNETTSELLINCL", iRow).Value)
                            dNettSellIncl = dSellPrice
                            ' Format rounds to two decimals and the result is converted back to a
                            ' number. For example, 11.50 inclusive at 15% gives 10.00 exclusive.
                            dNettSellExcl = Format((dSellPrice) / (1 + (dTaxPerct / 100)), "0.00")
                        Case Else
                            ' Any mode other than "I" takes the initial exclusive price as the
                            ' base price.
                            dSellPrice = CDbl(grdSale("INITNETTSELLEXCL", iRow).Value)
                            dNettSellExcl = dSellPrice
                            ' Example: 10.00 exclusive at 15% gives 11.50 inclusive, rounded to
                            ' two decimals.
                            dNettSellIncl = Format((1 + (dTaxPerct) / 100) * (dSellPrice), "0.00")
                    End Select
                    ' The discount is zeroed. Together with the DISCAMNT and DISCVAL cells written
                    ' below, this clears any line discount on every row.
                    dDiscAmount = 0
                    ' The old total, quantity and VAT of the line are read before they are
                    ' overwritten. The totals then move only by the difference.
                    dEditTotal = CDbl(grdSale("TOTAL", iRow).Value)
                    dEditQty = CDbl(grdSale("QTY", iRow).Value)
                    dEditVAT = CDec(grdSale("VATVAL", iRow).Value)
                    dAddTotal = dSellPrice
                    ' Line total is quantity times price less discount. For example, 3 × 10.00
                    ' with no discount gives 30.00.
                    dAddTotal = dEditQty * (dSellPrice - dDiscAmount)
                    ' Format returns a string rounded to two decimals, and assigning it to the
                    ' Double converts it back to a number.
                    dAddTotal = Format(dAddTotal, "0.00")
                    Select Case sVATIndicator
                        Case "I"
                            iTmp = Format(((dSellPrice - dDiscAmount) * (dEditQty)), "0.00")
                            ' Takes the VAT part out of an inclusive amount. For example, 115.00 /
                            ' 115 × 15 = 15.00.
                            dAddVAT = (iTmp / (100 + dTaxPerct)) * dTaxPerct
                        Case "E"
                            iTmp = Format(((dSellPrice - dDiscAmount) * (dEditQty)), "0.00")
                            ' Exclusive VAT is charged on top of the amount. For example, 30.00 ×
                            ' 15 / 100 gives 4.50.
                            dAddVAT = iTmp * (dTaxPerct / 100)
                        Case Else
                            ' Any indicator other than "I" or "E" records no VAT on the line.
                            dAddVAT = 0
                    End Select
                    dAddVAT = Format(dAddVAT, "0.00")
                    ' Moves the VAT total by this line's change. For example, an old VAT of 4.00
                    ' and a new VAT of 4.50 raise the total by 0.50.
                    dVATTotal = dVATTotal + dAddVAT - dEditVAT
                    Select Case sVATIndicator
                        Case "I"
                            ' In inclusive mode the line totals already contain VAT, so only the
                            ' change in the line total moves the grand total.
                            dGrandTotal = dGrandTotal + dAddTotal - dEditTotal
                        Case Else
                            ' In exclusive mode, the grand total also moves by the change in VAT
                            ' since the last line.
                            dGrandTotal = dGrandTotal + dAddTotal - dEditTotal + dVATTotal - dBeforeVATTotal
                    End Select
                    ' Keeps the VAT baseline in step, so the next line's VAT change is measured
                    ' from here.
                    dBeforeVATTotal = dVATTotal
                    ' The grid cells are written only after the totals have been adjusted from the
                    ' old cell values read above.
                    grdSale("UPRICE", iRow).Value = dSellPrice
                    grdSale("DISCAMNT", iRow).Value = 0
                    grdSale("DISCVAL", iRow).Value = 0
                    grdSale("TOTAL", iRow).Value = dAddTotal
                    grdSale("VATVAL", iRow).Value = dAddVAT
                    ' Both nett prices are stored. The type 2 branch compares a band price against
                    ' these cells to decide whether it is lower.
                    grdSale("NETTSELLEXCL", iRow).Value = dNettSellExcl
                    grdSale("NETTSELLINCL", iRow).Value = dNettSellIncl
                Next
            End If

            'get header info for promos to check if valid
            mySQLCmd = New MySqlCommand("SELECT PROMOCODE,SDATE,EDATE,STIME,ETIME,CASHONLY,VALIDVOUCHER,CATC,DBACC FROM STKPROMOM WHERE CO = @CO AND STATUS = 'A' AND SDATE <= @TRANSDATE AND EDATE >= @TRANSDATE", mySQLStockconn)
            ' The company code filters the headers. Only headers with STATUS 'A' whose date range
            ' covers the transaction date are returned.
            mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
            ' Only the date part is sent, as a yyyy-MM-dd string. The time of day is checked
            ' separately against each header's STIME and ETIME.
            mySQLCmd.Parameters.AddWithValue("@TRANSDATE", Format(dTransDate, "yyyy-MM-dd"))
            ' This reader stays open on mySQLStockconn until the whole header loop ends. For that
            ' reason every deal query inside the loop runs on mySQLStockconn2.
            mySQLdtRead = mySQLCmd.ExecuteReader
            ' The removal and price-restore steps above have already run. With no active
            ' promotion, the sale is left at its initial prices with no deal lines.
            If mySQLdtRead.HasRows = False Then
                ' This path returns early and skips the close and refresh at the end of the Try
                ' block. So the reader is closed, the grid refreshed and the form re-enabled here.
                mySQLdtRead.Close()
                DataGridRefresh(True)
                Me.Enabled = True
                Exit Sub
            End If
            ' Headers are processed one after another. A later header's deals see the prices and
            ' deal lines left in the grid by earlier headers.
            While mySQLdtRead.Read
                With mySQLdtRead
                    ' Inside the With block, !PROMOCODE is VB's bang syntax for reading the
                    ' PROMOCODE column of the current row by name.
                    sPromoCode = !PROMOCODE
                    ' The start and end times are converted into Date values through their string
                    ' form. Only their HH:mm parts are compared below.
                    Dim dSTime As Date = (!STIME).ToString
                    Dim dETime As Date = (!ETIME).ToString

                    'if time not correct or cash only setting applies, skip
                    If Format(Now, "HH:mm") >= Format(dSTime, "HH:mm") Then
                        ' Zero-padded 24-hour HH:mm strings sort the same way as the times they
                        ' hold, so "09:05" compares below "17:30". Both the start and the end
                        ' minute are included.
                        If Format(Now, "HH:mm") <= Format(dETime, "HH:mm") Then
                            ' Cash-only promotions apply only to the cash, cash-return and
                            ' sales-order transaction types listed here. The empty Then branch
                            ' skips the promotion.
                            If !CASHONLY = "Y" And (FRMPOS100.iSalesTrans <> SalesTrans.DebCashSale And FRMPOS100.iSalesTrans <> SalesTrans.DebCashRet And FRMPOS100.iSalesTrans <> SalesTrans.CashSale And FRMPOS100.iSalesTrans <> SalesTrans.CashRet And FRMPOS100.iSalesTrans <> SalesTrans.DebSalesOrd) Then
                            Else
                                ' Cash-only promotions are also skipped when the sale is to an
                                ' account debtor.
                                If !CASHONLY = "Y" And (bAccountSaleDebtor = True) Then
                                Else
                                    ' An empty DBACC applies the promotion to every customer.
                                    ' Otherwise it applies only to that debtor account.
                                    If !DBACC = "" OrElse sDebAccCode = !DBACC Then
                                        ' At most 5000 deals are kept. The first empty DEALNO slot
                                        ' marks the end of the list.
                                        Dim sPromoDeal(5000, 1) As String
                                        ' Index into sPromoDeal. It is declared Single and
                                        ' converted to an integer index each time the array is
                                        ' accessed.
                                        Dim counterA As Single = 0
                                        ' Type 1 deals are not read here. GROUP BY gives one row
                                        ' per deal number. The second connection is used because
                                        ' the header reader stays open on the first.
                                        mySQLCmd = New MySqlCommand("SELECT DEALNO,DTYPE FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DTYPE <> '1' GROUP BY DEALNO", mySQLStockconn2)
                                        mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                        mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                        ' Lists this header's deals, each with its deal type. Each
                                        ' deal is then handled according to that type in the loop
                                        ' below.
                                        mySQLdtRead2 = mySQLCmd.ExecuteReader
                                        While mySQLdtRead2.Read
                                            With mySQLdtRead2
                                                ' Stops after 5000 deals. Slot 5000 of the 0-to-5000
                                                ' array then stays empty and works as the end
                                                ' marker.
                                                If counterA = 5000 Then Exit While
                                                ' Deal number and type are stored as strings. Later
                                                ' queries bind the deal number again, and the Select
                                                ' Case tests the type.
                                                sPromoDeal(counterA, 0) = !DEALNO
                                                sPromoDeal(counterA, 1) = !DTYPE
                                                counterA = counterA + 1
                                            End With
                                        End While
                                        ' Closed before the deal loop, because each deal query
                                        ' below opens a new reader on the same second connection.
                                        mySQLdtRead2.Close()

                                        counterA = 0
                                        iQtyPromo = 0
                                        For counterA = 0 To sPromoDeal.GetUpperBound(0)
                                            ' Unfilled String array elements are Nothing, and VB
                                            ' treats Nothing as equal to "", so the first unused
                                            ' slot ends the loop.
                                            If sPromoDeal(counterA, 0) = "" Then
                                                Exit For
                                            End If
                                            ' Item codes of the current type 2 deal. The array is
                                            ' declared again for each deal, so codes from the
                                            ' previous deal are not carried over.
                                            Dim sPromoItems(5000, 0) As String
                                            Dim counterB As Single = 0
                                            iQtyPromo = 0
                                            ' DTYPE is held as text. Cases 2 and 3 compare it with
                                            ' numbers, which VB does by converting the text; the
                                            ' later cases compare it with text.
                                            Select Case sPromoDeal(counterA, 1)
                                                ' Type 2 is quantity-band pricing. All the deal's
                                                ' items in the sale get one price, chosen from the
                                                ' band their combined quantity falls in.
                                                Case 2
                                                    mySQLCmd = New MySqlCommand("SELECT STCODE,STDESCR1,SPRICEEXCL,SPRICEINCL FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND DTYPE = '2'", mySQLStockconn2)
                                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                                    mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                    mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                    While mySQLdtRead2.Read
                                                        With mySQLdtRead2
                                                            ' Each item of the deal is recorded whether or not
                                                            ' it appears in the sale. Only items found in the
                                                            ' grid add to the quantity.
                                                            sPromoItems(counterB, 0) = !STCODE
                                                            iRow = 0
                                                            For iRow = 0 To grdSale.RowCount - 1
                                                                ' Every grid line whose code matches is counted, so
                                                                ' two lines of the same item both add to the total.
                                                                If !STCODE = grdSale("CODE", iRow).Value Then
                                                                    ' Quantities are summed across every grid line
                                                                    ' carrying a deal item. The band is chosen on that
                                                                    ' combined total, not per line.
                                                                    iQtyPromo = iQtyPromo + grdSale("QTY", iRow).Value
                                                                End If
                                                            Next
                                                            counterB = counterB + 1
                                                        End With
                                                    End While
                                                    mySQLdtRead2.Close()
                                                    ' Both prices are cleared, so a band found for an
                                                    ' earlier deal cannot be applied when this deal
                                                    ' matches no band.
                                                    iCombPrice = 0
                                                    iTmpSell = 0
                                                    ' A zero total means none of the deal's items are in
                                                    ' the sale, so no band lookup is done.
                                                    If Not iQtyPromo = 0 Then
                                                        ' Picks the quantity band with FQTY ≤ total ≤ TQTY.
                                                        ' LIMIT 1 means only one band applies even if bands
                                                        ' overlap.
                                                        mySQLCmd = New MySqlCommand("SELECT SPRICEEXCL,SPRICEINCL,MAXQTYSALE FROM STKPROMODEAL WHERE CO = @CO AND DTYPE = '2' AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND (FQTY <= @QTY AND TQTY >= @QTY) LIMIT 1", mySQLStockconn2)
                                                        mySQLCmd.Parameters.AddWithValue("@CO", sStkCo)
                                                        mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                        mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                        ' Example: lines with quantities 2 and 3 give 5,
                                                        ' which falls in a band with FQTY 4 and TQTY 9.
                                                        mySQLCmd.Parameters.AddWithValue("@QTY", iQtyPromo)
                                                        mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                        ' With LIMIT 1, at most one row is read. Its
                                                        ' exclusive, inclusive and cap values are all taken
                                                        ' from that row.
                                                        If mySQLdtRead2.HasRows = True Then
                                                            While mySQLdtRead2.Read
                                                                With mySQLdtRead2
                                                                    iCombPrice = !SPRICEEXCL
                                                                    iTmpSell = !SPRICEINCL
                                                                    iMaxSale = !MAXQTYSALE
                                                                End With
                                                            End While
                                                        End If
                                                        mySQLdtRead2.Close()
                                                        ' Both prices zero means no quantity band matched
                                                        ' the total quantity of the deal's items.
                                                        If Not (iCombPrice = 0 And iTmpSell = 0) Then
                                                            ' A MAXQTYSALE of zero means no cap. A quantity
                                                            ' above the cap blocks the deal, except on debtor
                                                            ' cash and account returns, where the cap is not
                                                            ' applied.
                                                            If iMaxSale = 0 OrElse Not (iMaxSale < iQtyPromo And (Not FRMPOS100.iSalesTrans = SalesTrans.DebCashRet And Not FRMPOS100.iSalesTrans = SalesTrans.DebAccRet)) Then
                                                                ' Example: with a cap of 10, buying 12 units on a
                                                                ' cash sale skips the deal, while the same quantity
                                                                ' on a debtor cash return is still repriced.
                                                                iRow = 0
                                                                ' Every grid row is compared with every deal item,
                                                                ' so each line of a deal item is repriced
                                                                ' separately.
                                                                For iRow = 0 To grdSale.RowCount - 1
                                                                    counterB = 0
                                                                    ' The empty-string check ends the scan at the first
                                                                    ' unused slot of sPromoItems.
                                                                    For counterB = 0 To sPromoItems.GetUpperBound(0)
                                                                        If sPromoItems(counterB, 0) = "" Then
                                                                            Exit For
                                                                        End If
                                                                        If sPromoItems(counterB, 0) = grdSale("CODE", iRow).Value Then
                                                                            ' Cost, tax rate and the below-cost flag are read
                                                                            ' from the line itself, so each line is checked with
                                                                            ' its own values.
                                                                            dLineTaxPerct = CDbl(grdSale("TAXPERCT", iRow).Value)
                                                                            iTmpCost = CDbl(grdSale("COSTEXCL", iRow).Value)
                                                                            iBelCost = grdSale("SELLBELCOST", iRow).Value
                                                                            ' A combination price below the line's exclusive
                                                                            ' cost is refused when the item may not sell below
                                                                            ' cost. The check only leaves the item loop for this
                                                                            ' row; other rows are still tried.
                                                                            If iCombPrice < iTmpCost And iBelCost = "N" Then Exit For
                                                                            ' The deal price replaces the line only when it is
                                                                            ' lower than the line's current nett price for the
                                                                            ' sale's VAT mode.
                                                                            If (iTmpSell < grdSale("NETTSELLINCL", iRow).Value And sVATIndicator = "I") Or (iCombPrice < grdSale("NETTSELLEXCL", iRow).Value And sVATIndicator <> "I") Then
                                                                                ' bUpdated is raised as soon as one line is
                                                                                ' repriced.
                                                                                bUpdated = True
                                                                                ' Setting this flag makes the next run remove deal
                                                                                ' lines and restore list prices before deals are
                                                                                ' worked out again.
                                                                                bPromoAffectedSale = True
                                                                                Select Case sVATIndicator
                                                                                    Case "I"
                                                                                        dSellPrice = iTmpSell
                                                                                        ' The other-side price is derived from this line's
                                                                                        ' tax rate and overwrites the value read from the
                                                                                        ' deal. Later rows compare against the derived
                                                                                        ' figure. For example, 23.00 inclusive at 15% gives
                                                                                        ' 20.00 exclusive.
                                                                                        iCombPrice = Format((dSellPrice / (1 + (dLineTaxPerct / 100))), "0.00")
                                                                                    Case Else
                                                                                        dSellPrice = iCombPrice
                                                                                        ' Example: 20.00 exclusive at 15% gives 23.00
                                                                                        ' inclusive. This value is then stored as the line's
                                                                                        ' inclusive nett price.
                                                                                        iTmpSell = Format((1 + (dLineTaxPerct) / 100) * (dSellPrice), "0.00")
                                                                                End Select
                                                                                dDiscAmount = 0
                                                                                ' The VAT total is captured before this line's VAT
                                                                                ' changes. The exclusive grand-total step below then
                                                                                ' adds only this line's VAT difference.
                                                                                dBeforeVATTotal = dVATTotal
                                                                                dEditTotal = CDbl(grdSale("TOTAL", iRow).Value)
                                                                                dEditQty = CDbl(grdSale("QTY", iRow).Value)
                                                                                dEditVAT = CDec(grdSale("VATVAL", iRow).Value)
                                                                                dAddTotal = dSellPrice
                                                                                ' Example: 2 × 20.00 gives a line total of 40.00 at
                                                                                ' the band price.
                                                                                dAddTotal = dEditQty * (dSellPrice - dDiscAmount)
                                                                                dAddTotal = Format(dAddTotal, "0.00")
                                                                                Select Case sVATIndicator
                                                                                    Case "I"
                                                                                        iTmp = Format(((dSellPrice - dDiscAmount) * (dEditQty)), "0.00")
                                                                                        ' The inclusive amount is split the same way as in
                                                                                        ' the restore pass. For example, 46.00 / 115 × 15
                                                                                        ' gives 6.00.
                                                                                        dAddVAT = (iTmp / (100 + dLineTaxPerct)) * dLineTaxPerct
                                                                                    Case "E"
                                                                                        iTmp = Format(((dSellPrice - dDiscAmount) * (dEditQty)), "0.00")
                                                                                        dAddVAT = iTmp * (dLineTaxPerct / 100)
                                                                                    Case Else
                                                                                        dAddVAT = 0
                                                                                End Select
                                                                                dAddVAT = Format(dAddVAT, "0.00")

                                                                                'adding of promo item to bill, replacing original line
                                                                                dVATTotal = dVATTotal + dAddVAT - dEditVAT
                                                                                Select Case sVATIndicator
                                                                                    Case "I"
                                                                                        dGrandTotal = dGrandTotal + dAddTotal - dEditTotal
                                                                                    Case Else
                                                                                        dGrandTotal = dGrandTotal + dAddTotal - dEditTotal + dVATTotal - dBeforeVATTotal
                                                                                End Select
                                                                                dBeforeVATTotal = dVATTotal
                                                                                grdSale("UPRICE", iRow).Value = dSellPrice
                                                                                grdSale("DISCAMNT", iRow).Value = 0
                                                                                grdSale("DISCVAL", iRow).Value = 0
                                                                                grdSale("TOTAL", iRow).Value = dAddTotal
                                                                                grdSale("VATVAL", iRow).Value = dAddVAT
                                                                                ' The band prices become the line's nett prices. A
                                                                                ' later promotion header's type 2 deal must beat
                                                                                ' these figures to reprice the line again.
                                                                                grdSale("NETTSELLEXCL", iRow).Value = iCombPrice
                                                                                grdSale("NETTSELLINCL", iRow).Value = iTmpSell
                                                                            End If
                                                                        End If
                                                                    Next
                                                                Next
                                                            End If
                                                        End If
                                                    End If
                                                ' Type 3 is a combination deal. Each GETFREE group
                                                ' needs FQTY units; once every group has enough, a
                                                ' negative line is added for the amount by which the
                                                ' lines' prices exceed the combination price.
                                                Case 3

                                                    ' sGetFreeItems holds one row per group, and
                                                    ' sGetFreeStItems maps each stock code to its group.
                                                    ' Both are declared again for each deal.
                                                    Dim sGetFreeItems(5000, 5) As String
                                                    Dim sGetFreeStItems(5000, 1) As String
                                                    Dim counterB1 As Single = 0
                                                    ' GROUP BY GETFREE yields one row per group, holding
                                                    ' its required quantity and combination prices. The
                                                    ' deal description comes from the last group read.
                                                    mySQLCmd = New MySqlCommand("SELECT DEALDESCR,FQTY,CMBPRICEEXCL,CMBPRICEINCL,GETFREE FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND DTYPE = '3' GROUP BY GETFREE", mySQLStockconn2)
                                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                                    mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                    mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                    While mySQLdtRead2.Read
                                                        With mySQLdtRead2
                                                            ' Capped at 5000 groups, so the last slot stays
                                                            ' empty as the end marker.
                                                            If counterB1 = 5000 Then Exit While
                                                            sDesc1 = !DEALDESCR
                                                            ' In sGetFreeItems, column 0 is the group, 1 FQTY, 2
                                                            ' and 3 the exclusive and inclusive combination
                                                            ' prices, 4 the accumulated quantity and 5 the
                                                            ' average unit price.
                                                            sGetFreeItems(counterB1, 0) = !GETFREE
                                                            sGetFreeItems(counterB1, 1) = !FQTY
                                                            sGetFreeItems(counterB1, 2) = !CMBPRICEEXCL
                                                            sGetFreeItems(counterB1, 3) = !CMBPRICEINCL
                                                            ' The accumulated quantity and the average price
                                                            ' start at zero and are built up from the grid rows
                                                            ' below.
                                                            sGetFreeItems(counterB1, 4) = 0
                                                            sGetFreeItems(counterB1, 5) = 0
                                                            counterB1 = counterB1 + 1
                                                        End With
                                                    End While
                                                    ' Closed before the item-to-group query opens the
                                                    ' next reader on the same connection.
                                                    mySQLdtRead2.Close()

                                                    counterB1 = 0
                                                    ' Maps every stock code in the deal to its group, so
                                                    ' the grid rows can be tallied per group.
                                                    mySQLCmd = New MySqlCommand("SELECT STCODE,GETFREE FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND DTYPE = '3' ORDER BY GETFREE", mySQLStockconn2)
                                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                                    mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                    mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                    ' Reads every stock code of the deal together with
                                                    ' the group it belongs to.
                                                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                    While mySQLdtRead2.Read
                                                        With mySQLdtRead2
                                                            ' Capped at 5000 entries for the same end-marker
                                                            ' reason as the group list.
                                                            If counterB1 = 5000 Then Exit While
                                                            sGetFreeStItems(counterB1, 0) = !STCODE
                                                            sGetFreeStItems(counterB1, 1) = !GETFREE
                                                            counterB1 = counterB1 + 1
                                                        End With
                                                    End While
                                                    mySQLdtRead2.Close()

                                                    iRow = 0
                                                    ' Grid rows are processed in order. Each row first
                                                    ' adds to its group's tally; then all groups are
                                                    ' tested to see whether a full combination is now
                                                    ' present.
                                                    For iRow = 0 To grdSale.RowCount - 1
                                                        counterB = 0
                                                        For counterB = 0 To sGetFreeStItems.GetUpperBound(0)
                                                            If sGetFreeStItems(counterB, 0) = "" Then
                                                                Exit For
                                                            End If
                                                            ' The grid row's code is matched against each deal
                                                            ' item, and the matching item's group is looked up
                                                            ' in the group list.
                                                            If sGetFreeStItems(counterB, 0) = grdSale("CODE", iRow).Value Then
                                                                counterB1 = 0
                                                                For counterB1 = 0 To sGetFreeItems.GetUpperBound(0)
                                                                    If sGetFreeItems(counterB1, 0) = "" Then Exit For
                                                                    If (sGetFreeItems(counterB1, 0)) = (sGetFreeStItems(counterB, 1)) Then
                                                                        iTmpQty = sGetFreeItems(counterB1, 4)
                                                                        ' Adds this grid line's quantity to its group's
                                                                        ' running tally.
                                                                        sGetFreeItems(counterB1, 4) = sGetFreeItems(counterB1, 4) + grdSale("QTY", iRow).Value
                                                                        ' Keeps a running quantity-weighted average unit
                                                                        ' price for the group. For example, 2 units
                                                                        ' averaging 10.00 plus a line of qty 1 totalling
                                                                        ' 16.00 gives (2 × 10.00 + 16.00) / 3 = 12.00.
                                                                        sGetFreeItems(counterB1, 5) = Format(((iTmpQty * sGetFreeItems(counterB1, 5)) + grdSale("TOTAL", iRow).Value) / (sGetFreeItems(counterB1, 4)), "0.00")
                                                                        ' The check state and the deal total are reset for
                                                                        ' every grid row that matches, so each test starts
                                                                        ' from nothing.
                                                                        Dim iCnt As Single
                                                                        iCnt = 0
                                                                        Dim bChk As Boolean
                                                                        bChk = False
                                                                        dDealTotal = 0

                                                                        'check if sales line can be made into combination pricing (if EXCL PRICE or INCL PRICE is smaller)
                                                                        For iCnt = 0 To sGetFreeItems.GetUpperBound(0)
                                                                            If sGetFreeItems(iCnt, 0) = "" Then
                                                                                Exit For
                                                                            End If
                                                                            bChk = False
                                                                            ' A group is complete when its tally is at least its
                                                                            ' FQTY. For example, a tally of 2 against an FQTY of
                                                                            ' 2 passes.
                                                                            If CDbl(sGetFreeItems(iCnt, 4)) >= CDbl(sGetFreeItems(iCnt, 1)) Then bChk = True
                                                                            ' Example: group A with FQTY 2 at an average of
                                                                            ' 10.00 and group B with FQTY 1 at 16.00 give 36.00.
                                                                            dDealTotal = dDealTotal + (sGetFreeItems(iCnt, 1) * sGetFreeItems(iCnt, 5))
                                                                            dDealTotal = Format(dDealTotal, "0.00")
                                                                            Select Case sVATIndicator
                                                                                Case "E"
                                                                                    ' The combination price is read afresh on each group
                                                                                    ' row, so the value from the last group checked is
                                                                                    ' the one subtracted.
                                                                                    dAddTotal = dDealTotal - sGetFreeItems(iCnt, 2)
                                                                                Case Else
                                                                                    ' In inclusive mode, or any mode other than "E", the
                                                                                    ' inclusive combination price is subtracted. For
                                                                                    ' example, 36.00 − 30.00 gives a saving of 6.00.
                                                                                    dAddTotal = dDealTotal - sGetFreeItems(iCnt, 3)
                                                                            End Select
                                                                            ' The first incomplete group ends the check with
                                                                            ' bChk False, so no deal line is added for this grid
                                                                            ' row.
                                                                            If Not bChk = True Then
                                                                                Exit For
                                                                            End If
                                                                        Next

                                                                        If bChk = True Then
                                                                            ' Each pass adds one negative deal line for one
                                                                            ' complete combination. It then takes FQTY off every
                                                                            ' group and repeats while another full combination
                                                                            ' remains and still saves money.
                                                                            While dAddTotal > 0
                                                                                ' The saving becomes a negative line amount. For
                                                                                ' example, 6.00 becomes -6.00.
                                                                                dAddTotal = Format((dAddTotal * -1), "0.00")
                                                                                ' The deal total is cleared so it can be rebuilt
                                                                                ' from the tallies left after the deduction below.
                                                                                dDealTotal = 0
                                                                                Select Case sVATIndicator
                                                                                    Case "E"
                                                                                        ' The discount line's VAT follows the sale's overall
                                                                                        ' VAT-to-net ratio. With a -10.00 discount, a grand
                                                                                        ' total of 230.00 and VAT of 30.00, the net is
                                                                                        ' 200.00 and the VAT is -10.00 / 200.00 × 30.00 =
                                                                                        ' -1.50.
                                                                                        dAddVAT = ((dAddTotal / (dGrandTotal - dVATTotal)) * dVATTotal)
                                                                                        ' Rounded to two decimals before it is stored on the
                                                                                        ' deal line and added to the VAT total.
                                                                                        dAddVAT = Format((dAddVAT), "0.00")
                                                                                        dNettSellExcl = dAddTotal
                                                                                        ' The inclusive figure of the deal line is the
                                                                                        ' discount plus its share of VAT. For example,
                                                                                        ' -10.00 and -1.50 give -11.50.
                                                                                        dNettSellIncl = dAddTotal + (dAddVAT)
                                                                                    Case Else
                                                                                        ' In inclusive mode, the grand total already
                                                                                        ' contains VAT. For example, -10.00 / 230.00 × 30.00
                                                                                        ' gives -1.30.
                                                                                        dAddVAT = ((dAddTotal / (dGrandTotal)) * dVATTotal)
                                                                                        dAddVAT = Format((dAddVAT), "0.00")
                                                                                        dNettSellIncl = dAddTotal
                                                                                        ' Example: a -6.00 inclusive discount with VAT of
                                                                                        ' -0.78 gives -5.22 exclusive.
                                                                                        dNettSellExcl = dAddTotal - (dAddVAT)
                                                                                End Select
                                                                                ' The deal line is appended at the end of the grid.
                                                                                ' Its code PROMDEAL is what the removal pass at the
                                                                                ' top of this method looks for on the next run.
                                                                                grdSale.Rows.Insert(iNewLineNo - 1, iNewLineNo, "PROMDEAL", sDesc1, dQty, dAddTotal, 0, 0, "P", dAddTotal, dAddVAT, 0, 0, dNettSellExcl, dNettSellIncl, 0, 1, 1, 0, 0, "", 0, "N", "N", False, "", "", "N", "Y", 0, 0, 0, "", "", "PROMDEAL", "", "", 0, "", "", 0, "", dAddTotal, 0, "Y", "", "N", 0, 0, sPrintBold, 0, "N", 0, 0, "", dNettSellExcl, dNettSellIncl)
                                                                                ' The next deal line goes after this one, and its
                                                                                ' number follows on.
                                                                                iNewLineNo += 1
                                                                                bUpdated = True
                                                                                bPromoAffectedSale = True
                                                                                ' The negative amount lowers the grand total by the
                                                                                ' discount.
                                                                                dGrandTotal = dGrandTotal + dAddTotal
                                                                                dBeforeVATTotal = dVATTotal
                                                                                ' The deal line's negative VAT lowers the VAT total.
                                                                                dVATTotal = dVATTotal + dAddVAT
                                                                                If sVATIndicator = "E" Then
                                                                                    ' In exclusive mode the grand total also carries
                                                                                    ' VAT, so the VAT reduction is applied to it as
                                                                                    ' well.
                                                                                    dGrandTotal = dGrandTotal + dVATTotal - dBeforeVATTotal
                                                                                    dBeforeVATTotal = dVATTotal
                                                                                End If
                                                                                ' Subtracting each group's FQTY stops units already
                                                                                ' used in a combination from being counted again by
                                                                                ' later grid rows.
                                                                                iCnt = 0
                                                                                For iCnt = 0 To sGetFreeItems.GetUpperBound(0)
                                                                                    If sGetFreeItems(iCnt, 0) = "" Then Exit For
                                                                                    ' Example: a tally of 5 with FQTY 2 leaves 3, enough
                                                                                    ' for one more combination.
                                                                                    sGetFreeItems(iCnt, 4) = sGetFreeItems(iCnt, 4) - sGetFreeItems(iCnt, 1)
                                                                                Next
                                                                                iCnt = 0
                                                                                For iCnt = 0 To sGetFreeItems.GetUpperBound(0)
                                                                                    If sGetFreeItems(iCnt, 0) = "" Then Exit For
                                                                                    bChk = False
                                                                                    ' The groups are checked again on the reduced
                                                                                    ' tallies. The saving is recomputed so the While
                                                                                    ' condition can decide on another deal line.
                                                                                    If CDbl(sGetFreeItems(iCnt, 4)) >= CDbl(sGetFreeItems(iCnt, 1)) Then bChk = True
                                                                                    dDealTotal = dDealTotal + (sGetFreeItems(iCnt, 1) * sGetFreeItems(iCnt, 5))
                                                                                    dDealTotal = Format(dDealTotal, "0.00")
                                                                                    Select Case sVATIndicator
                                                                                        Case "E"
                                                                                            dAddTotal = dDealTotal - sGetFreeItems(iCnt, 2)
                                                                                        Case Else
                                                                                            dAddTotal = dDealTotal - sGetFreeItems(iCnt, 3)
                                                                                    End Select
                                                                                    If Not bChk = True Then
                                                                                        ' Leaves the insert loop as soon as any group falls
                                                                                        ' short of its FQTY after the deduction.
                                                                                        Exit While
                                                                                    End If
                                                                                Next
                                                                            End While
                                                                        End If
                                                                        ' Each grid row is added to one group only: the
                                                                        ' first group matching its code.
                                                                        Exit For
                                                                    End If
                                                                Next
                                                                ' Stops at the first item entry matching this grid
                                                                ' row, so a row is never counted twice.
                                                                Exit For
                                                            End If
                                                        Next
                                                    Next
                                                ' Types 4, 5 and 6 are buy-FQTY-get-free deals.
                                                ' Qualifying units are counted into whole deals,
                                                ' candidates are ranked by price, and one negative
                                                ' line is added for each free unit.
                                                Case 4, 5, 6
                                                    ' sPromoHDeal holds FQTY and the qualifying
                                                    ' quantity. sPromoHItems lists the deal's codes with
                                                    ' a free flag. sPromoFreeItems holds the ranked
                                                    ' candidates.
                                                    Dim sPromoHDeal(500, 1) As String
                                                    Dim iTtlQty As Double = 0
                                                    Dim sPromoHItems(5000, 2) As String
                                                    Dim iDealCnt As Double = 0
                                                    Dim sPromoFreeItems(5000, 11) As String
                                                    Dim iCheapest As Integer = 0
                                                    Dim counterB1 As Single = 0
                                                    ' Only the first deal row is read. Its FQTY is the
                                                    ' number of items bought per free item.
                                                    mySQLCmd = New MySqlCommand("SELECT DEALDESCR,FQTY FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND DTYPE = @DTYPE LIMIT 1", mySQLStockconn2)
                                                    ' The deal number and type are both bound, so only
                                                    ' rows of this deal and type are read.
                                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                                    mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                    mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                    mySQLCmd.Parameters.AddWithValue("@DTYPE", sPromoDeal(counterA, 1))
                                                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                    While mySQLdtRead2.Read
                                                        With mySQLdtRead2
                                                            If counterB1 = 5000 Then Exit While
                                                            sDesc1 = !DEALDESCR
                                                            ' iTtlQty is the number of units bought per deal.
                                                            ' For example, 3 means every 3 qualifying units earn
                                                            ' one free item.
                                                            iTtlQty = !FQTY
                                                            sPromoHDeal(counterB1, 0) = !FQTY
                                                            sPromoHDeal(counterB1, 1) = 0
                                                            counterB1 = counterB1 + 1
                                                        End With
                                                    End While
                                                    mySQLdtRead2.Close()

                                                    counterB1 = 0
                                                    ' Lists every qualifying stock code of the deal,
                                                    ' along with the free item code stored on each row.
                                                    mySQLCmd = New MySqlCommand("SELECT STCODE,GETFREESTCODE FROM STKPROMODEAL WHERE CO = @CO AND PROMOCODE = @PROMOCODE AND DEALNO = @DEALNO AND DTYPE = @DTYPE", mySQLStockconn2)
                                                    mySQLCmd.Parameters.AddWithValue("@CO", sDebCo)
                                                    mySQLCmd.Parameters.AddWithValue("@PROMOCODE", sPromoCode)
                                                    mySQLCmd.Parameters.AddWithValue("@DEALNO", sPromoDeal(counterA, 0))
                                                    mySQLCmd.Parameters.AddWithValue("@DTYPE", sPromoDeal(counterA, 1))
                                                    mySQLdtRead2 = mySQLCmd.ExecuteReader
                                                    While mySQLdtRead2.Read
                                                        With mySQLdtRead2
                                                            If counterB1 = 5000 Then Exit While
                                                            ' Each qualifying code starts with a zero count and
                                                            ' the flag "N", which marks it as a bought item.
                                                            sPromoHItems(counterB1, 0) = !STCODE
                                                            sPromoHItems(counterB1, 1) = 0
                                                            sPromoHItems(counterB1, 2) = "N"
                                                            counterB1 = counterB1 + 1
                                                            ' Only the GETFREESTCODE of the last row read is
                                                            ' kept as the deal's free item.
                                                            sGetFreeSTItem = !GETFREESTCODE
                                                        End With
                                                    End While
                                                    ' A type 6 deal appends its nominated free item,
                                                    ' flagged "Y", after the qualifying items.
                                                    If sPromoDeal(counterA, 1) = "6" Then
                                                        ' counterB1 already points one past the last
                                                        ' qualifying code, so the free item is placed
                                                        ' straight after them.
                                                        sPromoHItems(counterB1, 0) = sGetFreeSTItem
                                                        sPromoHItems(counterB1, 1) = 0
                                                        sPromoHItems(counterB1, 2) = "Y"
                                                    End If
                                                    ' The reader is closed only after the type 6 entry
                                                    ' has been added, before the grid scan below.
                                                    mySQLdtRead2.Close()
                                                    iRow = 0
                                                    ' Every grid line of a qualifying code adds to the
                                                    ' deal count, whichever line it is on.
                                                    For iRow = 0 To grdSale.RowCount - 1
                                                        counterB = 0
                                                        For counterB = 0 To sPromoHItems.GetUpperBound(0)
                                                            If sPromoHItems(counterB, 0) = "" Then
                                                                Exit For
                                                            End If
                                                            If sPromoHItems(counterB, 0) = grdSale("CODE", iRow).Value And sPromoHItems(counterB, 2) = "N" Then
                                                                counterB1 = 0
                                                                ' All qualifying quantity goes into slot 0, the only
                                                                ' row read from the deal query.
                                                                sPromoHDeal(counterB1, 1) = sPromoHDeal(counterB1, 1) + grdSale("QTY", iRow).Value
                                                                ' The deal count is the qualifying quantity divided
                                                                ' by FQTY. Only items flagged "N" count, so the
                                                                ' nominated free item of a type 6 deal never adds to
                                                                ' it.
                                                                iDealCnt = sPromoHDeal(counterB1, 1) / iTtlQty
                                                            End If
                                                        Next
                                                    Next
                                                    ' Below one full deal nothing is discounted, and the
                                                    ' branch ends without adding lines.
                                                    If Not iDealCnt < 1 Then
                                                        ' Only whole deals count. For example, 7 qualifying
                                                        ' units with FQTY 3 give 2.33, which is truncated to
                                                        ' 2 deals.
                                                        iDealCnt = Math.Truncate(iDealCnt)

                                                        'divide total qty to get number of deals that can be performed, pull the item prices and check cheapest
                                                        iRow = 0
                                                        counterB1 = 0
                                                        ' A local DataTable is used only so the candidate
                                                        ' units can be sorted by price through its
                                                        ' DefaultView.
                                                        Dim ds As New DataTable
                                                        ds.Columns.Add("STCODE", Type.GetType("System.String"))
                                                        ds.Columns.Add("QTY", Type.GetType("System.Double"))
                                                        ds.Columns.Add("NETTSELL", Type.GetType("System.Double"))
                                                        ' Types 4 and 6 add one table row per grid line,
                                                        ' priced at line total divided by quantity. Type 5
                                                        ' adds one row per unit, so each unit can be ranked
                                                        ' on its own.
                                                        For iRow = 0 To grdSale.Rows.Count - 1
                                                            Select Case sPromoDeal(counterA, 1)
                                                                Case "4", "6"
                                                                    Dim drItem As DataRow = ds.NewRow
                                                                    drItem("STCODE") = grdSale("CODE", iRow).Value
                                                                    drItem("QTY") = grdSale("QTY", iRow).Value
                                                                    ' The unit price is the line total divided by
                                                                    ' quantity. For example, 30.00 over 3 gives 10.00.
                                                                    drItem("NETTSELL") = Format(grdSale("TOTAL", iRow).Value / grdSale("QTY", iRow).Value, "0.00")
                                                                    ds.Rows.Add(drItem)
                                                                Case "5"
                                                                    ' The For loop runs from 1 to the line quantity. For
                                                                    ' example, a quantity of 3 adds three rows of
                                                                    ' quantity 1.
                                                                    Dim iQtyCnt As Integer = 0
                                                                    Dim iCnt As Single = 1
                                                                    For iQtyCnt = iCnt To grdSale("QTY", iRow).Value
                                                                        Dim drItem As DataRow = ds.NewRow
                                                                        drItem("STCODE") = grdSale("CODE", iRow).Value
                                                                        drItem("QTY") = 1
                                                                        drItem("NETTSELL") = Format(grdSale("TOTAL", iRow).Value / grdSale("QTY", iRow).Value, "0.00")
                                                                        ds.Rows.Add(drItem)
                                                                    Next
                                                            End Select
                                                        Next
                                                        ' Sorting highest price first fixes the order of
                                                        ' sPromoFreeItems. Every later "cheapest" and "every
                                                        ' FQTY-th unit" choice depends on that order.
                                                        ds.DefaultView.Sort = "NETTSELL DESC"
                                                        ' The view is read in sorted order, from the dearest
                                                        ' to the cheapest unit price.
                                                        For Each dvItem As DataRowView In ds.DefaultView
                                                            counterB = 0
                                                            ' Only table rows whose code appears among the
                                                            ' deal's items become candidates. Other grid lines
                                                            ' in the table are ignored here.
                                                            For counterB = 0 To sPromoHItems.GetUpperBound(0)
                                                                If sPromoHItems(counterB, 0) = "" Then
                                                                    Exit For
                                                                End If
                                                                If sPromoHItems(counterB, 0) = dvItem("STCODE") Then
                                                                    ' In sPromoFreeItems, column 0 is the quantity, 1
                                                                    ' the unit price, 2 the count already given free, 6
                                                                    ' the stock code and 11 whether it is the nominated
                                                                    ' free item.
                                                                    sPromoFreeItems(counterB1, 0) = dvItem("QTY")
                                                                    sPromoFreeItems(counterB1, 1) = dvItem("NETTSELL")
                                                                    sPromoFreeItems(counterB1, 2) = 0
                                                                    sPromoFreeItems(counterB1, 6) = dvItem("STCODE")
                                                                    sPromoFreeItems(counterB1, 11) = sPromoHItems(counterB, 2)
                                                                    ' Candidates are stored in ranked order, so a lower
                                                                    ' index always means an equal or higher price.
                                                                    counterB1 = counterB1 + 1
                                                                End If
                                                            Next
                                                        Next
                                                        iRow = 0
                                                        ' Counts the free units given across passes. Types 5
                                                        ' and 6 use it to stop once iDealCnt free units are
                                                        ' reached.
                                                        Dim iFreeCnt As Integer = 0
                                                        ' One pass per whole deal. Each pass adds at most
                                                        ' one discount line for types 4 and 6.
                                                        For iRow = 0 To iDealCnt - 1
                                                            counterB1 = 0
                                                            ' A zero running amount marks that no candidate has
                                                            ' been picked yet in this pass.
                                                            dAddTotal = 0
                                                            Select Case sPromoDeal(counterA, 1)
                                                                ' Type 4 frees the cheapest candidate that still has
                                                                ' units left, once for each whole deal.
                                                                Case "4"
                                                                    For counterB1 = 0 To sPromoFreeItems.GetUpperBound(0)
                                                                        If sPromoFreeItems(counterB1, 0) = "" Then
                                                                            Exit For
                                                                        Else
                                                                            ' A candidate is eligible only while it still has
                                                                            ' units not yet given free.
                                                                            If CDbl(sPromoFreeItems(counterB1, 2)) < CDbl(sPromoFreeItems(counterB1, 0)) Then
                                                                                ' A zero running total means nothing has been picked
                                                                                ' yet. Otherwise only a strictly lower price
                                                                                ' replaces the pick, so on a tie the earlier,
                                                                                ' higher-ranked entry is kept.
                                                                                If dAddTotal > sPromoFreeItems(counterB1, 1) Or dAddTotal = 0 Then
                                                                                    iCheapest = counterB1
                                                                                    ' The picked price is kept in dAddTotal. It becomes
                                                                                    ' the basis for comparing later candidates and, once
                                                                                    ' negated, the discount amount.
                                                                                    dAddTotal = Format(CDbl(sPromoFreeItems(counterB1, 1)), "0.00")
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Next
                                                                    ' Records one more unit of the chosen entry as free,
                                                                    ' so later deals pass over it once all its units are
                                                                    ' used.
                                                                    sPromoFreeItems(iCheapest, 2) = sPromoFreeItems(iCheapest, 2) + 1
                                                                    ' The sign is flipped so the deal line reduces the
                                                                    ' sale. For example, 8.00 becomes -8.00.
                                                                    dAddTotal = Format((dAddTotal * -1), "0.00")
                                                                    Select Case sVATIndicator
                                                                        Case "E"
                                                                            ' The exclusive VAT share follows the same ratio
                                                                            ' rule used for type 3 deal lines.
                                                                            dAddVAT = ((dAddTotal / (dGrandTotal - dVATTotal)) * dVATTotal)
                                                                            dAddVAT = Format((dAddVAT), "0.00")
                                                                            dNettSellExcl = dAddTotal
                                                                            dNettSellIncl = dAddTotal + (dAddVAT)
                                                                        Case Else
                                                                            dAddVAT = ((dAddTotal / (dGrandTotal)) * dVATTotal)
                                                                            dAddVAT = Format((dAddVAT), "0.00")
                                                                            dNettSellIncl = dAddTotal
                                                                            dNettSellExcl = dAddTotal - (dAddVAT)
                                                                    End Select
                                                                    ' Each type 4 pass appends one PROMDEAL line at the
                                                                    ' end of the grid, with the same layout as the other
                                                                    ' deal lines.
                                                                    grdSale.Rows.Insert(iNewLineNo - 1, iNewLineNo, "PROMDEAL", sDesc1, dQty, dAddTotal, 0, 0, "P", dAddTotal, dAddVAT, 0, 0, dNettSellExcl, dNettSellIncl, 0, 1, 1, 0, 0, "", 0, "N", "N", False, "", "", "N", "Y", 0, 0, 0, "", "", "PROMDEAL", "", "", 0, "", "", 0, "", dAddTotal, 0, "Y", "", "N", 0, 0, sPrintBold, 0, "N", 0, 0, "", dNettSellExcl, dNettSellIncl)
                                                                    iNewLineNo += 1
                                                                    bUpdated = True
                                                                    bPromoAffectedSale = True
                                                                    dGrandTotal = dGrandTotal + dAddTotal
                                                                    dBeforeVATTotal = dVATTotal
                                                                    dVATTotal = dVATTotal + dAddVAT
                                                                    If sVATIndicator = "E" Then
                                                                        dGrandTotal = dGrandTotal + dVATTotal - dBeforeVATTotal
                                                                        dBeforeVATTotal = dVATTotal
                                                                    End If
                                                                    ' Cleared so the next pass starts picking afresh.
                                                                    dAddTotal = 0
                                                                Case "5"
                                                                    ' The dearest unit is counted as 1, so when the
                                                                    ' count equals FQTY the current unit is the FQTY-th
                                                                    ' of its run.
                                                                    Dim iItemCnt As Single = 1
                                                                    For counterB1 = 0 To sPromoFreeItems.GetUpperBound(0)
                                                                        ' iFreeCnt is not reset between passes. Once
                                                                        ' iDealCnt units have been freed, later passes leave
                                                                        ' this loop at once.
                                                                        If sPromoFreeItems(counterB1, 0) = "" OrElse iFreeCnt >= iDealCnt Then Exit For
                                                                        ' Walking units from dearest to cheapest, every
                                                                        ' FQTY-th unit is free. For example, with FQTY 3 and
                                                                        ' units at 30, 25, 20, 15, 10 and 5, the units at 20
                                                                        ' and 5 are free.
                                                                        If iItemCnt = iTtlQty Then
                                                                            ' Resets to 0 because the increment below brings it
                                                                            ' back to 1 for the next unit.
                                                                            iItemCnt = 0
                                                                            ' One more free unit is counted, and this is checked
                                                                            ' against the number of whole deals.
                                                                            iFreeCnt = iFreeCnt + 1

                                                                            iCheapest = counterB1
                                                                            ' The free unit's price is taken directly from its
                                                                            ' candidate entry, with no search for a cheaper one.
                                                                            dAddTotal = Format(CDbl(sPromoFreeItems(counterB1, 1)), "0.00")
                                                                            sPromoFreeItems(iCheapest, 2) = sPromoFreeItems(iCheapest, 2) + 1
                                                                            dAddTotal = Format((dAddTotal * -1), "0.00")
                                                                            ' A zero-priced unit still counts as a free deal but
                                                                            ' adds no discount line.
                                                                            If Not dAddTotal = 0 Then
                                                                                ' The VAT share of the free unit's discount is split
                                                                                ' out just as for type 4.
                                                                                Select Case sVATIndicator
                                                                                    Case "E"
                                                                                        dAddVAT = ((dAddTotal / (dGrandTotal - dVATTotal)) * dVATTotal)
                                                                                        dAddVAT = Format((dAddVAT), "0.00")
                                                                                        dNettSellExcl = dAddTotal
                                                                                        dNettSellIncl = dAddTotal + (dAddVAT)
                                                                                    Case Else
                                                                                        dAddVAT = ((dAddTotal / (dGrandTotal)) * dVATTotal)
                                                                                        dAddVAT = Format((dAddVAT), "0.00")
                                                                                        dNettSellIncl = dAddTotal
                                                                                        dNettSellExcl = dAddTotal - (dAddVAT)
                                                                                End Select
                                                                                grdSale.Rows.Insert(iNewLineNo - 1, iNewLineNo, "PROMDEAL", sDesc1, dQty, dAddTotal, 0, 0, "P", dAddTotal, dAddVAT, 0, 0, dNettSellExcl, dNettSellIncl, 0, 1, 1, 0, 0, "", 0, "N", "N", False, "", "", "N", "Y", 0, 0, 0, "", "", "PROMDEAL", "", "", 0, "", "", 0, "", dAddTotal, 0, "Y", "", "N", 0, 0, sPrintBold, 0, "N", 0, 0, "", dNettSellExcl, dNettSellIncl)
                                                                                iNewLineNo += 1
                                                                                bUpdated = True
                                                                                bPromoAffectedSale = True
                                                                                dGrandTotal = dGrandTotal + dAddTotal
                                                                                dBeforeVATTotal = dVATTotal
                                                                                dVATTotal = dVATTotal + dAddVAT
                                                                                If sVATIndicator = "E" Then
                                                                                    dGrandTotal = dGrandTotal + dVATTotal - dBeforeVATTotal
                                                                                    dBeforeVATTotal = dVATTotal
                                                                                End If
                                                                            End If
                                                                            ' Cleared so the next free unit's price does not
                                                                            ' carry over.
                                                                            dAddTotal = 0
                                                                        End If
                                                                        ' Moves on to the next unit in price order.
                                                                        iItemCnt = iItemCnt + 1
                                                                    Next
                                                                ' Type 6 frees the cheapest nominated free item
                                                                ' still available, once for each whole deal.
                                                                Case "6"
                                                                    For counterB1 = 0 To sPromoFreeItems.GetUpperBound(0)
                                                                        If sPromoFreeItems(counterB1, 0) = "" Then
                                                                            Exit For
                                                                        Else
                                                                            ' Stops once as many free units as whole deals have
                                                                            ' been given.
                                                                            If iFreeCnt >= iDealCnt Then Exit For
                                                                            ' Only entries flagged "Y", the nominated free item,
                                                                            ' can be given free in a type 6 deal.
                                                                            If CDbl(sPromoFreeItems(counterB1, 2)) < CDbl(sPromoFreeItems(counterB1, 0)) AndAlso sPromoFreeItems(counterB1, 11) = "Y" Then
                                                                                If dAddTotal > sPromoFreeItems(counterB1, 1) Or dAddTotal = 0 Then
                                                                                    iCheapest = counterB1
                                                                                    ' Records the picked price and code. The code being
                                                                                    ' set is what allows a deal line to be added below.
                                                                                    dAddTotal = Format(CDbl(sPromoFreeItems(counterB1, 1)), "0.00")
                                                                                    sMainFreeCode = sPromoFreeItems(counterB1, 6)
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Next
                                                                    sPromoFreeItems(iCheapest, 2) = sPromoFreeItems(iCheapest, 2) + 1
                                                                    ' Negated to a discount in the same way as for type
                                                                    ' 4.
                                                                    dAddTotal = Format((dAddTotal * -1), "0.00")
                                                                    Select Case sVATIndicator
                                                                        Case "E"
                                                                            dAddVAT = ((dAddTotal / (dGrandTotal - dVATTotal)) * dVATTotal)
                                                                            dAddVAT = Format((dAddVAT), "0.00")
                                                                            dNettSellExcl = dAddTotal
                                                                            dNettSellIncl = dAddTotal + (dAddVAT)
                                                                        Case Else
                                                                            dAddVAT = ((dAddTotal / (dGrandTotal)) * dVATTotal)
                                                                            dAddVAT = Format((dAddVAT), "0.00")
                                                                            dNettSellIncl = dAddTotal
                                                                            dNettSellExcl = dAddTotal - (dAddVAT)
                                                                    End Select
                                                                    ' If the nominated free item is not in the sale, no
                                                                    ' code is set and no discount line is added for this
                                                                    ' deal.
                                                                    If Not sMainFreeCode = "" Then
                                                                        ' The free unit is counted only when a line is
                                                                        ' actually added.
                                                                        iFreeCnt = iFreeCnt + 1
                                                                        grdSale.Rows.Insert(iNewLineNo - 1, iNewLineNo, "PROMDEAL", sDesc1, dQty, dAddTotal, 0, 0, "P", dAddTotal, dAddVAT, 0, 0, dNettSellExcl, dNettSellIncl, 0, 1, 1, 0, 0, "", 0, "N", "N", False, "", "", "N", "Y", 0, 0, 0, "", "", "PROMDEAL", "", "", 0, "", "", 0, "", dAddTotal, 0, "Y", "", "N", 0, 0, sPrintBold, 0, "N", 0, 0, "", dNettSellExcl, dNettSellIncl)
                                                                        iNewLineNo += 1
                                                                        bUpdated = True
                                                                        bPromoAffectedSale = True
                                                                        dGrandTotal = dGrandTotal + dAddTotal
                                                                        dBeforeVATTotal = dVATTotal
                                                                        dVATTotal = dVATTotal + dAddVAT
                                                                        If sVATIndicator = "E" Then
                                                                            dGrandTotal = dGrandTotal + dVATTotal - dBeforeVATTotal
                                                                            dBeforeVATTotal = dVATTotal
                                                                        End If
                                                                    End If
                                                                    ' Both are cleared so the next pass has to find an
                                                                    ' eligible free item of its own.
                                                                    dAddTotal = 0
                                                                    sMainFreeCode = ""
                                                            End Select
                                                        Next
                                                    End If
                                            End Select
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            End While
            ' Closes the header reader, now that no deal query on the second connection is still
            ' running.
            mySQLdtRead.Close()
            ' Redraws the grid once, after all lines and totals have changed.
            DataGridRefresh(True)
            ' The form is re-enabled only after all lines and totals are final.
            Me.Enabled = True
        Catch ex As Exception
            ' Any failure shows the error and then closes this form.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            ' Closing the form discards this screen after the error message is shown.
            Close()
        End Try
    End Sub
End Class
