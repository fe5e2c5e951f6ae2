' Builds ESC/POS slip text for thermal printers by writing lines to a caller-supplied
' StreamWriter: sale lines read from a sales grid, a classification sales summary read from MySQL,
' and a packaging slip filtered per printer. Each Print function writes its lines in order and
' returns True only if it reaches its end. Any exception is shown in a message box, and the
' function then returns its default of False. LineSaleDetailsForm6 edits its arguments in place
' through ByRef, clearing fields for note and kit rows and padding the rest to fixed columns. Page
' layout relies on ESC/POS control sequences built from EscCmd plus a command byte.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Drawing
Imports System.Text.RegularExpressions

Partial Public Class ESCPOSFunct
    ''' <summary>
    ''' Walks every grid row and formats quantity, price, total and discount strings for printing.
    ''' It also adds to the class field dItemTotal as a side effect. With an empty grid the loop
    ''' does not run and the function still returns True. A null cell Value makes ToString throw,
    ''' which ends in the Catch with a False result.
    ''' </summary>
    Private Function PrintSaleDetailsForm6(ByVal StrmWrter As StreamWriter, ByVal SalesType As SalesTrans,
                                          ByVal grdSale As DataGridView) As Boolean

        Dim iRow As Integer
        Dim sQty As String
        Dim sStockCode As String
        Dim sDescr1 As String
        Dim sDescr2 As String
        Dim sSellPrice As String
        Dim sDiscPerct As String
        Dim sVatPerct As String
        Dim sTotalPrice As String
        Dim sServiceItem As String
        Dim sDeptCode As String
        Dim sDiscValue As String
        Dim sDiscType As String
        Dim sBoxes As String
        Dim sNonVAT As String = ""

        Try

            'Print Sold Items
            Dim iTotRows As Integer = grdSale.RowCount() - 1
            ' iTotRows is RowCount - 1, so the loop covers index 0 through the last row inclusive.
            For iRow = 0 To iTotRows

                sStockCode = grdSale.Item("CODE", iRow).Value.ToString()
                sDescr1 = grdSale.Item("DESCR1", iRow).Value.ToString()
                sDescr2 = grdSale.Item("DESCR2", iRow).Value.ToString()
                sDeptCode = grdSale.Item("REPC", iRow).Value.ToString()
                sServiceItem = grdSale.Item("REPN", iRow).Value.ToString()
                ' The percentage string is built from the TAXPERCT column with a "%" appended.
                sDiscPerct = grdSale.Item("TAXPERCT", iRow).Value.ToString() & "%"
                sBoxes = grdSale.Item("BOXES", iRow).Value.ToString()
                sDiscType = ""
                sDiscValue = ""

                ' The MATRIX cell is compared as text, so only a value whose string form is
                ' exactly "True" takes this branch.
                If grdSale.Item("MATRIX", iRow).Value.ToString() = "True" Then
                    sDiscType = grdSale.Item("DISCTYPE", iRow).Value.ToString()
                    sDiscValue = grdSale.Item("DISCVAL", iRow).Value.ToString()
                Else
                    sDiscType = ""
                    sDiscValue = ""
                End If


                ' The "Standard" format adds thousands separators and two decimals. A price over
                ' 99999.99 is reformatted as "0.00" to drop the separators, so 123456.7 prints as
                ' "123456.70" rather than "123,456.70".
                sSellPrice = Format(grdSale.Item("UPRICE", iRow).Value, "Standard")
                If CDbl(sSellPrice) > 99999.99 Then
                    sSellPrice = Format(CDbl(sSellPrice), "0.00")
                End If

                ' Discount type and value are read again here for every row, whatever the MATRIX
                ' flag was.
                sDiscType = grdSale.Item("DISCTYPE", iRow).Value.ToString()
                sDiscValue = grdSale.Item("DISCVAL", iRow).Value.ToString()

                ' Only rows with a positive quantity that are not service items and not the
                ' PROMDEAL code add to dItemTotal. The quantity is rounded to two decimals as text
                ' and then converted back to a number for the addition. VB's And evaluates all
                ' three tests.
                If grdSale.Item("QTY", iRow).Value > 0 And grdSale.Item("SERVITEM", iRow).Value = "N" And sStockCode <> "PROMDEAL" Then
                    dItemTotal = dItemTotal + Format(grdSale.Item("QTY", iRow).Value, "0.00")
                End If

                ' GlbConst.giQtyDecFormat selects 0 to 3 decimal places. Any other value falls
                ' back to "Standard", which gives two decimals with separators.
                Select Case GlbConst.giQtyDecFormat
                    Case 0
                        sQty = Format(grdSale.Item("QTY", iRow).Value, "0")
                    Case 1
                        sQty = Format(grdSale.Item("QTY", iRow).Value, "0.0")
                    Case 2
                        sQty = Format(grdSale.Item("QTY", iRow).Value, "0.00")
                    Case 3
                        sQty = Format(grdSale.Item("QTY", iRow).Value, "0.000")
                    Case Else
                        sQty = Format(grdSale.Item("QTY", iRow).Value, "Standard")
                End Select
                ' A quantity above 9999.99 loses its decimals so it fits the column, for example
                ' 12345.5 becomes a whole number.
                If CDbl(sQty) > 9999.99 Then
                    sQty = Format(CDbl(sQty), "0")
                End If

                sTotalPrice = Format(grdSale.Item("TOTAL", iRow).Value, "Standard")
                If CDbl(sTotalPrice) > 99999.99 Then
                    sTotalPrice = Format(CDbl(sTotalPrice), "0.00")
                End If

                ' A "#" marker flags zero-rated lines, but only when VAT is charged globally
                ' (gsChargeVAT = "Y").
                If grdSale.Item("TAXPERCT", iRow).Value = 0 And GlbConst.gsChargeVAT = "Y" Then
                    sNonVAT = "#"
                Else
                    sNonVAT = ""
                End If

                ' For a percentage discount ("P"), the per-unit discount is DISCVAL percent of the
                ' price. For example, 10 on a price of 25.00 gives 2.5. Any other type treats
                ' DISCVAL as the per-unit amount already.
                If sDiscType = "P" Then
                    If sSellPrice = "0" Then
                        sDiscValue = 0
                    Else
                        sDiscValue = (CDbl(sDiscValue) / 100) * CDbl(sSellPrice)
                    End If
                End If
                ' The per-unit discount is multiplied by the formatted quantity to get the line
                ' total. For example, 2.5 times "3" gives "7.50". Totals over 99999.99 are then
                ' stripped of separators as with the price.
                sDiscValue = Format(CDbl(sDiscValue) * CDbl(sQty), "Standard")
                If CDbl(sDiscValue) > 99999.99 Then
                    sDiscValue = Format(CDbl(sDiscValue), "0.00")
                End If

                ' The strings are passed to LineSaleDetailsStandardForm before the line is
                ' written. The written line is the description, then the quantity, then the total,
                ' in whatever form they have after that call.
                Call LineSaleDetailsStandardForm(sQty, sDescr1, sTotalPrice, sNonVAT, sStockCode)
                StrmWrter.WriteLine(sDescr1 & sQty & sTotalPrice)

            Next iRow

            PrintSaleDetailsForm6 = True

        Catch excpt As Exception
            ' Any error is reported here. PrintSaleDetailsForm6 is never assigned in this path, so
            ' it returns False.
            clsTopMostMessageBox.Show("Error: " & excpt.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try

    End Function
    ''' <summary>
    ''' Prepares one sale line's fields for printing by rewriting the ByRef arguments in place.
    ''' Callers must read the arguments back after the call. Length variables are Byte, so an
    ''' argument longer than 255 characters would overflow on assignment.
    ''' </summary>
    Private Sub LineSaleDetailsForm6(ByRef Qty As String, ByRef VatPerct As String, ByRef TotalPrice As String,
                                     ByRef NonVAT As String, ByRef Discount As String, ByRef StockCode As String,
                                     ByRef SellPrice As String)
        'Organises Sales Line Detail
        Dim i As Byte
        Dim iVatPerct As Byte
        Dim iQty As Byte
        Dim iTotalPrice As Byte
        Dim iSellPrice As Byte
        Dim iDiscount As Byte
        Dim iStockCode As Byte


        'Exclude the Following when Printing
        If (StockCode >= "NOTES0" And StockCode <= "NOTES99") Or StockCode = "MATRIX" Or StockCode = "KITDCK" _
            Or StockCode = "KITROLL" Then
            ' Note rows, whose codes fall between "NOTES0" and "NOTES99" by string order (for
            ' example "NOTES12"), and the MATRIX, KITDCK and KITROLL rows print no figures. Every
            ' numeric field is blanked and the routine exits before any padding. NonVAT is left as
            ' passed.
            VatPerct = ""
            TotalPrice = ""
            Qty = ""
            StockCode = ""
            SellPrice = ""
            Discount = ""
            Exit Sub
        End If

        'No Qty for Promotional Deal 
        If StockCode = "PROMDEAL" Then
            ' A promotional deal keeps its price and total but shows no quantity.
            Qty = ""
        End If

        'No Qty for Promotional Discounts
        If Qty <> "" AndAlso CDbl(Qty) = 0 And CDbl(TotalPrice) < 0 Then
            ' A zero quantity with a negative total marks a promotional discount line, so only the
            ' total is left. With VB's And and AndAlso evaluated left to right, CDbl(TotalPrice)
            ' still runs when Qty is blank. TotalPrice must therefore be numeric here.
            Qty = ""
            SellPrice = ""
            VatPerct = ""
            NonVAT = ""
        End If

        If Qty <> "" Then
            ' Quantities are wrapped in asterisks, so "2" becomes "*2*". That string is then
            ' right-aligned in 10 characters.
            Qty = "*" & Qty & "*"
        End If

        iVatPerct = Len(VatPerct)
        iQty = Len(Qty)
        iTotalPrice = Len(TotalPrice)
        iSellPrice = Len(SellPrice)
        iDiscount = Len(Discount)
        iStockCode = Len(StockCode)

        ' Fixed columns: VAT percent is left-aligned in 5, quantity right-aligned in 10 and sell
        ' price left-aligned in 11. Space throws on a negative count, so a field longer than its
        ' column ends in an exception for the caller.
        VatPerct = VatPerct & Space(5 - iVatPerct)
        Qty = Space(10 - iQty) & Qty
        SellPrice = SellPrice & Space(11 - iSellPrice)

        ' A discount that converts to zero, such as "0.00", prints nothing. Otherwise it gets a
        ' "Discount : " label. Discount must be numeric at this point.
        If CDbl(Discount) = 0 Then
            Discount = ""
        Else
            Discount = "Discount : " & Discount
        End If

        ' The total is right-aligned in 12 characters, with the "#" non-VAT marker, if any, added
        ' after the padding.
        TotalPrice = Space(12 - iTotalPrice) & TotalPrice & NonVAT

    End Sub
    ''' <summary>
    ''' Prints a sales summary of unprocessed transactions grouped by stock classification 2,
    ''' followed by a daily total, patron counts and a paper cut. The outer reader yields one row
    ''' per transaction line ordered by class. When the class changes, a second grouped query on the
    ''' second connection lists that class's items and its sub-total.
    ''' </summary>
    Private Function PrintItemsSoldClassificationStandardForm(ByVal StrmWrter As StreamWriter, ByVal POSTrans As POSFunct) As Boolean

        Dim cmySQLConn As New MySqlConnection
        Dim cmd As New MySqlCommand
        Dim drd1 As MySqlDataReader
        Dim cmySQLConn2 As New MySqlConnection
        Dim cmd2 As New MySqlCommand
        Dim drd2 As MySqlDataReader
        Dim sClassC2 As String
        Dim sClassC2TMP As String = ""
        Dim sClassC2Descr As String = ""
        Dim sDescr1 As String
        Dim sItemQty As String
        Dim sTotal As String
        Dim iItemLen As Byte
        Dim iItemQtyLen As Byte
        Dim iTotalLen As Byte
        Dim dSubQty As Double = 0
        Dim dSubTotal As Double = 0
        Dim dTotalQty As Double = 0
        Dim dTotal As Double = 0

        Try

            ' ESC @ resets the printer and ESC ! selects the print mode. Here mode 32 is used for
            ' the title and mode 0 returns to normal text. ESC E 1 turns on emphasis for the user
            ' and company lines.
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(32) & "CLASSIFICATION 2 SALES SUMMARY" & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "USER: " & GlbConst.gsUserName & EscCmd & Chr(33) & Chr(0))
            StrmWrter.WriteLine(vbLf)
            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & GlbConst.gsSYSCoName & EscCmd & Chr(33) & Chr(0))
            ' Company address lines are printed only when non-blank after trimming.
            If GlbConst.gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine((GlbConst.gsSYSCoAddress1))
            End If
            If GlbConst.gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine((GlbConst.gsSYSCoAddress2))
            End If
            If GlbConst.gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine((GlbConst.gsSYSCoAddress3))
            End If
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(Format(Now(), "dd MMMM, yyyy   h:mm tt") & vbLf)


            cmySQLConn = New MySqlConnection(GlbConst.gsmySQLConnectString)
            cmySQLConn.Open()
            ' A second connection is needed because drd1 stays open on the first while the
            ' per-class query runs. MySQL Connector allows only one open reader per connection.
            cmySQLConn2 = New MySqlConnection(GlbConst.gsmySQLConnectString)
            cmySQLConn2.Open()

            ' Payment, float and similar transaction types listed in the NOT filter are left out,
            ' as are lines with an empty code. Ordering by CLASSC2 lets a simple change test
            ' detect each new class.
            cmd = New MySqlCommand("SELECT DTRANS.CODE,STKMAST.CLASSC2,STKCLASSM2.CNAME " &
                                   "FROM DTRANS LEFT OUTER JOIN STKMAST ON DTRANS.CO = STKMAST.CO AND DTRANS.CODE = STKMAST.STCODE " &
                                   "LEFT OUTER JOIN STKCLASSM2 ON STKMAST.CO = STKCLASSM2.CO AND STKMAST.CLASSC2 = STKCLASSM2.CLASSC " &
                                   "WHERE DTRANS.CO = @CO AND PROCESSED = 'N' AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') AND DTRANS.CODE <> '' " &
                                   "ORDER BY STKMAST.CLASSC2", cmySQLConn)
            cmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            drd1 = cmd.ExecuteReader

            Do While drd1.Read
                With drd1
                    If Not IsDBNull(!CLASSC2) Then
                        ' A missing stock master or class gives "". Because sClassC2TMP starts as
                        ' "", rows with no class never count as a change and get no section. MySQL
                        ' sorts those nulls first.
                        sClassC2 = !CLASSC2
                    Else
                        sClassC2 = ""
                    End If
                    If sClassC2 <> sClassC2TMP Then
                        sClassC2TMP = sClassC2
                        If Not IsDBNull(!CNAME) Then
                            ' If the class has no name row, its code is used as the heading.
                            sClassC2Descr = !CNAME
                        Else
                            sClassC2Descr = sClassC2
                        End If
                        'Print Classification Header
                        dSubQty = 0
                        dSubTotal = 0
                        ' Mode 24 prints the classification heading larger and emphasized before
                        ' returning to normal.
                        StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "CLASSIFICATION: " & sClassC2Descr & EscCmd & Chr(33) & Chr(0))
                        StrmWrter.WriteLine("")
                        StrmWrter.WriteLine("------------------------------------------")
                        StrmWrter.WriteLine("ITEM                         QTY     TOTAL")
                        StrmWrter.WriteLine("------------------------------------------")

                        ' Groups the same transaction filter by item code within the current
                        ' class, summing quantity and value per item.
                        cmd2 = New MySqlCommand("SELECT DTRANS.CODE,DTRANS.DESCR1, SUM(DTRANS.QTY) AS TOTQTY, SUM(DTRANS.TOTAL) AS TOT " &
                                                "FROM DTRANS LEFT OUTER JOIN STKMAST ON DTRANS.CO = STKMAST.CO AND DTRANS.CODE = STKMAST.STCODE " &
                                                "WHERE DTRANS.CO = @CO AND DTRANS.PROCESSED = 'N' AND (DTRANS.TTYPE <> 'P1' AND DTRANS.TTYPE <> 'P2' AND DTRANS.TTYPE <> 'P3' AND DTRANS.TTYPE <> 'P4' AND DTRANS.TTYPE <> 'P5' AND DTRANS.TTYPE <> 'LS' AND DTRANS.TTYPE <> 'TD' AND DTRANS.TTYPE <> 'DAP' AND DTRANS.TTYPE <> 'DPA') AND STKMAST.CLASSC2 = @CLASSC2 " &
                                                "GROUP BY DTRANS.CODE", cmySQLConn2)
                        cmd2.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
                        cmd2.Parameters.AddWithValue("@CLASSC2", sClassC2)
                        drd2 = cmd2.ExecuteReader

                        Do While drd2.Read
                            With drd2
                                ' The description is cut to 20 characters so it always fits its
                                ' 25-wide column.
                                sDescr1 = Left(!DESCR1, 20).Trim
                                sItemQty = Format(!TOTQTY, "0.00")
                                sTotal = Format(!TOT, "0.00")
                                ' Classification PROMDEAL items count toward the grand total value
                                ' but not toward the grand total quantity. Sub-totals include
                                ' them.
                                If sClassC2 <> "PROMDEAL" Then
                                    dTotalQty = dTotalQty + !TOTQTY
                                End If
                                dTotal = dTotal + !TOT
                                dSubQty = dSubQty + !TOTQTY
                                dSubTotal = dSubTotal + !TOT
                                ' Quantities over 999.99 and totals over 99999.99 lose their
                                ' decimals to fit columns of 7 and 10. The three columns add up to
                                ' 42 characters per line.
                                If CDbl(sItemQty) > 999.99 Then
                                    sItemQty = Format(CDbl(sItemQty), "0")
                                End If
                                If CDbl(sTotal) > 99999.99 Then
                                    sTotal = Format(CDbl(sTotal), "0")
                                End If
                                iItemLen = Len(sDescr1)
                                iItemQtyLen = Len(sItemQty)
                                iTotalLen = Len(sTotal)
                                sDescr1 = sDescr1 & Space(25 - iItemLen)
                                sItemQty = Space(7 - iItemQtyLen) & sItemQty
                                sTotal = Space(10 - iTotalLen) & sTotal
                                StrmWrter.WriteLine(sDescr1 & sItemQty & sTotal)
                            End With
                        Loop
                        ' The sub-total line reuses the same width and overflow rules, with a
                        ' blank description column. The sub-total accumulators are reset for the
                        ' next class.
                        sItemQty = Format(dSubQty, "0.00")
                        sTotal = Format(dSubTotal, "0.00")
                        dSubQty = 0
                        dSubTotal = 0
                        sDescr1 = ""
                        If CDbl(sItemQty) > 999.99 Then
                            sItemQty = Format(CDbl(sItemQty), "0")
                        End If
                        If CDbl(sTotal) > 99999.99 Then
                            sTotal = Format(CDbl(sTotal), "0")
                        End If
                        iItemLen = Len(sDescr1)
                        iItemQtyLen = Len(sItemQty)
                        iTotalLen = Len(sTotal)
                        sDescr1 = sDescr1 & Space(25 - iItemLen)
                        sItemQty = Space(7 - iItemQtyLen) & sItemQty
                        sTotal = Space(10 - iTotalLen) & sTotal
                        StrmWrter.WriteLine("SUB-TOTAL          -----------------------")
                        StrmWrter.WriteLine(sDescr1 & sItemQty & sTotal)
                        StrmWrter.WriteLine("")
                        StrmWrter.WriteLine("")

                        ' Closing drd2 frees the second connection for the next class's query.
                        drd2.Close()

                    End If
                End With
            Loop

            ' Grand totals accumulate across every class section, apart from PROMDEAL quantities,
            ' and are printed under a DAILY TOTAL heading.
            sItemQty = Format(dTotalQty, "0.00")
            sTotal = Format(dTotal, "0.00")
            sDescr1 = ""
            If CDbl(sItemQty) > 999.99 Then
                sItemQty = Format(CDbl(sItemQty), "0")
            End If
            If CDbl(sTotal) > 99999.99 Then
                sTotal = Format(CDbl(sTotal), "0")
            End If
            iItemLen = Len(sDescr1)
            iItemQtyLen = Len(sItemQty)
            iTotalLen = Len(sTotal)
            sDescr1 = sDescr1 & Space(25 - iItemLen)
            sItemQty = Space(7 - iItemQtyLen) & sItemQty
            sTotal = Space(10 - iTotalLen) & sTotal

            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DAILY TOTAL                  QTY     TOTAL")
            StrmWrter.WriteLine(sDescr1 & sItemQty & sTotal)
            StrmWrter.WriteLine("------------------------------------------")

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "TOTAL PATRONS " & EscCmd & Chr(33) & Chr(0))

            ' The outer reader must be closed before cmySQLConn can run the patron-count queries.
            drd1.Close()

            ' Counts distinct transaction numbers with type DCS as eat-in patrons. COUNT returns
            ' one row, so exactly one line is printed.
            cmd = New MySqlCommand("SELECT COUNT(DISTINCT TRANSNO) AS CUST FROM DTRANS " &
                                   "WHERE DTRANS.CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'DCS')", cmySQLConn)
            cmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            drd1 = cmd.ExecuteReader

            Do While drd1.Read
                With drd1
                    StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "EAT IN        : " & ((!CUST)).ToString & EscCmd & Chr(33) & Chr(0))
                End With
            Loop
            drd1.Close()
            ' The same count for type CS is printed as take-away patrons.
            cmd = New MySqlCommand("SELECT COUNT(DISTINCT TRANSNO) AS CUST FROM DTRANS " &
                                   "WHERE DTRANS.CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'CS')", cmySQLConn)
            cmd.Parameters.AddWithValue("@CO", GlbConst.gsSYSCo)
            drd1 = cmd.ExecuteReader

            Do While drd1.Read
                With drd1
                    StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "TAKE AWAY     : " & ((!CUST).ToString) & EscCmd & Chr(33) & Chr(0))
                End With
            Loop
            drd1.Close()

            StrmWrter.WriteLine("")
            cmySQLConn.Close()
            cmySQLConn2.Close()

            StrmWrter.WriteLine()
            ' ESC M 1 selects the alternate printer font for the footer line.
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(77) & Chr(1) & "Software: www.possoftware.example" & EscCmd & Chr(33) & Chr(0))

            ' Feeds FRMPOS100.iUserSlipLinesCutOff + 1 blank lines, since the range is inclusive,
            ' so the printed text clears the cutter.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next iSlipLines

            ' GS V is the ESC/POS paper cut command.
            StrmWrter.WriteLine(Chr(29) & "VB")

            PrintItemsSoldClassificationStandardForm = True


            Exit Function
        Catch excpt As Exception
            clsTopMostMessageBox.Show("Error: " & excpt.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try


    End Function
    ''' <summary>
    ''' Prints a packaging slip for one printer, listing only marked grid rows whose department is
    ''' routed to PrinterName. The slip gets a header with transaction, table or telephone order and
    ''' staff, then order number, footer and cut. It sets the class field bPackagingDeptItems to
    ''' True when at least one item line is written for this printer.
    ''' </summary>
    Private Function PrintPackagingDetailsStandardForm(ByVal StrmWrter As StreamWriter, ByVal POSTrans As POSFunct,
                                                      ByVal grdSale As DataGridView, ByVal PrinterName As String) As Boolean
        'Print Sale in thermal printer format
        Dim iRow As Integer
        Dim sQty As String
        Dim sStockCode As String
        Dim sDescr1 As String
        Dim sDescr2 As String
        Dim sServiceItem As String
        Dim sDeptCode As String
        Dim i As Integer = 0
        Dim sKitInfo As String = ""
        Dim sPrevDeptC As String = ""
        Dim sKitD As String = ""
        Dim sPrinterNames As String = ""
        Dim iPrintNewLine As Integer = 0
        Dim xRow As Integer
        Dim iPosFound As Integer = 0
        Dim iCnt As Integer = 0
        Dim dr As DataRow()

        Try

            'Print Slip Header
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & POSTrans.sTakeAwayEatIn & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine("")
            ' The transaction date comes from POSTrans, but the time is the current clock time.
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now(), "h:mm tt"))
            StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "TRANS NO: " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0))

            StrmWrter.WriteLine("")
            ' A return reason of "TELORDFC" labels the account name as a telephone order and adds
            ' its reference. Otherwise the account name is shown as the table.
            If POSTrans.sDebRetReason = "TELORDFC" Then
                StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "TEL ORDER : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
                StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "REF       : " & POSTrans.sDebRef & EscCmd & Chr(33) & Chr(0))
            Else
                StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "TABLE     : " & POSTrans.sDebAccName & EscCmd & Chr(33) & Chr(0))
            End If
            If POSTrans.sDebRef2 <> "" Then
                StrmWrter.WriteLine(EscCmd & Chr(69) & Chr(1) & "ORDER: " & POSTrans.sDebRef2 & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine("")
            ' The staff line is printed only when a rep code is set.
            If POSTrans.sRepCode <> "" Then
                StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "STAFF:     " & POSTrans.sRepName & EscCmd & Chr(33) & Chr(0))
            End If
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DESCRIPTION                            QTY")
            StrmWrter.WriteLine("------------------------------------------")

            'Print Sold Items
            Dim iTotRows As Integer = grdSale.RowCount() - 1
            Dim sBoxes As String
            Dim dDeptC As String = ""
            Dim sSalesDeptC As String = ""
            Dim sPrevStockCode As String = ""
            Dim PrevDeptC As String = ""
            Dim dDefaultDept As Boolean = False
            Dim dStockCode As String = ""
            Dim iLen As Byte = 0
            Dim dEmployee As String = ""
            Dim dReference As String = ""
            Dim dCnt As Single = 0
            Dim sPrinterName As String = ""
            Dim procs() As Process
            Dim proc As Process
            Dim bMsgBoxDisp As Boolean = False

            For iRow = 0 To iTotRows

                ' Only rows highlighted with a LightGreen selection back colour are printed. Other
                ' rows are skipped entirely and do not update the running department.
                If grdSale.Rows.Item(iRow).DefaultCellStyle.SelectionBackColor = Color.LightGreen Then
                    sStockCode = grdSale.Item("CODE", iRow).Value.ToString
                    sDeptCode = grdSale.Item("DEPC", iRow).Value.ToString
                    sDescr1 = grdSale.Item("DESCR1", iRow).Value.ToString()
                    sDescr2 = grdSale.Item("DESCR2", iRow).Value.ToString()
                    sQty = Format(grdSale.Item("QTY", iRow).Value, "0")
                    ' A note row takes the department of the previous marked row, so notes print
                    ' on the same packaging printer as the item they follow. The first marked row
                    ' has no previous department and keeps its own.
                    If sStockCode >= "NOTES0" And sStockCode <= "NOTES99" And Not sSalesDeptC = "" Then
                        sDeptCode = sSalesDeptC
                    End If
                    sSalesDeptC = sDeptCode
                    sPrinterName = ""
                    ' aPkgPrnterDept maps a department code in column 0 to a printer name in
                    ' column 1, and the first match wins. With no match sPrinterName stays "",
                    ' which would equal a blank PrinterName.
                    For dCnt = 0 To POSTrans.aPkgPrnterDept.GetUpperBound(0)
                        If sDeptCode = POSTrans.aPkgPrnterDept(dCnt, 0) Then
                            sPrinterName = POSTrans.aPkgPrnterDept(dCnt, 1)
                            Exit For
                        End If
                    Next dCnt

                    If PrinterName = sPrinterName Then
                        bPackagingDeptItems = True

                        Call LineSaleDetailsForm2(sQty, sDescr1, 0, "", sStockCode)
                        ' The description is cut to 34 characters and padded to 35, so the
                        ' quantity always starts in the same column. The whole line prints in the
                        ' large emphasized mode 24.
                        sDescr1 = Left(sDescr1, 34).Trim
                        iLen = Len(sDescr1)
                        sDescr1 = sDescr1 & Space(35 - iLen)
                        StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & sDescr1 & sQty & EscCmd & Chr(33) & Chr(0))
                        ' A second description line is printed only when present, followed by a
                        ' dotted separator for each item.
                        If sDescr2 <> "" Then
                            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & sDescr2 & EscCmd & Chr(33) & Chr(0))
                        End If
                        StrmWrter.WriteLine(".........................................")

                    End If
                    sPrinterName = ""

                End If
            Next iRow

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("")


            ' The transaction number is repeated as the order number in large print at the foot of
            ' the slip.
            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(33) & Chr(24) & "     ORDER NO : " & POSTrans.sTransNo & EscCmd & Chr(33) & Chr(0) & vbLf)
            StrmWrter.WriteLine("")

            StrmWrter.WriteLine(EscCmd & Chr(64) & EscCmd & Chr(77) & Chr(1) & "Software: www.possoftware.example" & EscCmd & Chr(33) & Chr(0))

            ' A fixed three blank lines are fed before the cut on packaging slips.
            For iSlipLines = 0 To 2
                StrmWrter.WriteLine("")
            Next iSlipLines

            StrmWrter.WriteLine(Chr(29) & "VB")
            PrintPackagingDetailsStandardForm = True

            Exit Function
        Catch excpt As Exception
            clsTopMostMessageBox.Show("Error: " & excpt.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try


    End Function
    ''' <summary>
    ''' Printer states with fixed integer codes 3, 4 and 5.
    ''' </summary>
    Private Enum PrinterStatus As Integer
        PrinterIdle = 3
        PrinterPrinting = 4
        PrinterWarmingUp = 5
    End Enum
End Class
