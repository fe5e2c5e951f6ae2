' Prints the closing part of a till cash-up slip as ESC/POS text through a StreamWriter, using the
' counted coinage grid, the payment-type totals array and unprocessed DTRANS rows for the current
' company. Figures flow in sequence: the coinage count gives a banking amount, payment types give
' user versus system variances, and till drawings are added to the user total. That sum is then
' compared with stock sold, before a per-department item listing, a customer count and signature
' lines. Each database read opens its own MySQL connection from gsmySQLConnectString, and the
' Finally block closes both connections whatever happens.
Imports System.IO
Imports System.Drawing.Printing
Imports System
Imports Microsoft.VisualBasic
Imports MySql.Data.MySqlClient

Partial Public Class ESCPOSFunct


    ''' <summary>
    ''' Returns True only when the whole footer has been written. Any exception shows a message and
    ''' returns False, but whatever was already written stays in the stream. aPaymType is read as a
    ''' two-dimensional array: column 0 holds the payment code, column 1 the system amount and
    ''' column 2 the user-counted amount.
    ''' </summary>
    Private Function PrintTillCashUpFooterForm1(ByVal StrmWrter As System.IO.StreamWriter, ByVal dClosingFloat As Double, ByVal dOpeningFloat As Double, ByVal aPaymType As Array, ByVal grdCoinage As DataGridView, ByVal grdStkCount As DataGridView, ByVal StockShortOverValue As Double, ByVal POSTrans As POSFunct) As Boolean
        ' Stays at its default of False until the last statement inside the Try, so an early
        ' exception makes the function report failure.
        Dim bErrFlag As Boolean
        Dim p As Byte
        Dim sPayDesc As String
        Dim dTillUserTotal As Double
        Dim dUserVarianceTotal As Double
        Dim dUserTotalReceived As Double
        Dim dSystemAmount As Double
        Dim dUserAmount As Double
        Dim con1 As New MySqlConnection
        Dim cmd1 As New MySqlCommand
        Dim rs1 As MySqlDataReader
        Dim i As Integer
        Dim c As String
        Dim s As String
        Dim mess As String
        Dim nLenD As Byte
        Dim nLenE As Byte
        Dim nLenT As Byte
        Dim sLenD As String
        Dim dCashTotal As Double
        Dim dStockSold As Double
        Dim con2 As New MySqlConnection
        Dim cmd2 As New MySqlCommand
        Dim rs2 As MySqlDataReader
        Dim strDeptCode As String
        Dim strDeptDesc As String = ""
        Dim strLineItem As String = ""
        Dim strItemQty As String
        Dim strItemTotal As String
        Dim strItemDesc As String
        Dim dDeptGrpQty As Double
        Dim dDeptGrpTotal As Double
        Dim dGrandQty As Double
        Dim dGrandTotal As Double
        Dim dCoinageGroup As Byte
        Dim dSubTotal As Double
        Dim dTillName As String
        Dim dTillTypeVariance As Double
        Dim dTillDrawings As Double

        ' 99 works as a "no group seen yet" marker, so the first coinage row adopts its own group
        ' without printing a subtotal.
        dCoinageGroup = 99
        p = 0
        dSubTotal = 0
        dStockSold = 0
        dTillName = ""
        dTillDrawings = 0
        dTillUserTotal = 0
        dUserTotalReceived = 0

        Try
            con2 = New MySqlConnection(gsmySQLConnectString)
            con2.Open()
            ' Stock sold is the summed TOTAL of the sale and refund transaction types listed, for
            ' unprocessed rows of this company. It is used later in the sales summary variance.
            cmd2 = New MySqlCommand("SELECT SUM(TOTAL) AS TOTAL FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'CS' OR TTYPE = 'CR' OR TTYPE = 'DCS' OR TTYPE = 'DCR' OR TTYPE = 'DAS' OR TTYPE = 'DAR')", con2)
            cmd2.Parameters.AddWithValue("@CO", gsSYSCo)
            rs2 = cmd2.ExecuteReader
            Do While rs2.Read
                ' SUM returns NULL when no rows match, so dStockSold keeps its initial 0 in that
                ' case.
                If Not IsDBNull(rs2.Item("TOTAL")) Then dStockSold = rs2.Item("TOTAL")
            Loop
            rs2.Close()
            con2.Close()


            StrmWrter.WriteLine("==========================================" & EscCmd + Chr(69) + Chr(1))
            ' With an empty coinage grid the whole coinage block, including the TO BANK figure, is
            ' left off the slip.
            If grdCoinage.RowCount <> 0 Then
                StrmWrter.WriteLine("------------------------------------------")
                StrmWrter.WriteLine("COINAGE               COUNT          TOTAL")
                StrmWrter.WriteLine("------------------------------------------")
                For i = 0 To grdCoinage.RowCount - 1
                    c = grdCoinage.Item("CNAME", i).Value.ToString
                    s = grdCoinage.Item("COUNT", i).Value
                    mess = Format(grdCoinage.Item("TOTAL", i).Value, "Standard")
                    p = grdCoinage.Item("GRP", i).Value.ToString
                    ' Only the first row meets the 99 marker, so group numbers read from the grid
                    ' are compared from that row on.
                    If dCoinageGroup = 99 Then
                        dCoinageGroup = p
                    End If
                    ' When the group changes, the running subtotal of the group just finished is
                    ' printed and reset. A zero subtotal, such as a group whose rows all had zero
                    ' counts, switches group silently instead.
                    If p <> dCoinageGroup And dSubTotal <> 0 Then
                        dCoinageGroup = p
                        StrmWrter.WriteLine(Space(30) & "------------" & EscCmd + Chr(69) + Chr(1))
                        StrmWrter.WriteLine("           " & Space(31 - Len(Format(dSubTotal, "Standard"))) & Format(dSubTotal, "Standard") & vbLf & vbCr & vbLf)
                        dSubTotal = 0
                    ElseIf p <> dCoinageGroup And dSubTotal = 0 Then
                        dCoinageGroup = p
                    End If
                    ' Rows whose count is not numeric or is exactly "0" add nothing to either
                    ' total and print no line.
                    If IsNumeric(s) = True And s <> "0" Then
                        c = Microsoft.VisualBasic.Left(c, 17).Trim
                        dCashTotal = dCashTotal + mess
                        dSubTotal = dSubTotal + mess
                        sLenD = Len(c)
                        nLenD = Len(s)
                        nLenT = Len(mess)
                        ' Name, count and total are padded to 19, 8 and 15 characters, which gives
                        ' 42 columns, the same width as the ruled lines.
                        c = c & Space(19 - sLenD)
                        s = Space(8 - nLenD) & s
                        mess = Space(15 - nLenT) & mess
                        StrmWrter.WriteLine(c & s & mess)
                    End If
                Next i
                ' The loop only prints a subtotal when the group changes, so the last group's
                ' subtotal has to be written here after the loop.
                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd + Chr(69) + Chr(1))
                StrmWrter.WriteLine("           " & Space(31 - Len(Format(dSubTotal, "Standard"))) & Format(dSubTotal, "Standard") & vbLf & vbCr & vbLf)
                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd + Chr(69) + Chr(1))
                StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "COINAGE TOTAL" & Space(28 - Len(Format((dCashTotal), "Standard"))) & Format((dCashTotal), "Standard") & EscCmd + ChrW(33) & Chr(0))
                StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "LESS: FLOAT  " & Space(28 - Len(Format((POSTrans.dCoinageFloat), "Standard"))) & Format((POSTrans.dCoinageFloat), "Standard") & EscCmd + ChrW(33) & Chr(0))
                ' The banking amount is the counted cash less the coinage float held on POSTrans.
                ' For example, 1,250.00 counted with a 200.00 float prints TO BANK 1,050.00.
                StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "TO BANK      " & Space(28 - Len(Format((dCashTotal - POSTrans.dCoinageFloat), "Standard"))) & Format((dCashTotal - POSTrans.dCoinageFloat), "Standard") & EscCmd + ChrW(33) & Chr(0))
                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd + Chr(69) + Chr(1))
                StrmWrter.Write(vbLf)
            End If

            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("     TILL USER        SYSTEM    SHORT/OVER")
            StrmWrter.WriteLine("------------------------------------------")

            ' p is reused here as the payment-type row index. Rows with an empty code are skipped,
            ' so unused slots in the array print nothing.
            For p = 0 To aPaymType.GetUpperBound(0)
                If aPaymType(p, 0) <> "" Then
                    sPayDesc = aPaymType(p, 0)
                    dSystemAmount = CDbl(aPaymType(p, 1))
                    dUserAmount = CDbl(aPaymType(p, 2))
                    ' The variance is user minus system, so a positive value is over and a
                    ' negative one is short. For example, 105.00 counted against 100.00 recorded
                    ' prints 5.00.
                    dTillTypeVariance = dUserAmount - dSystemAmount
                    dUserTotalReceived = dUserTotalReceived + dUserAmount
                    ' dTillUserTotal accumulates the system amounts, while dUserTotalReceived
                    ' accumulates what the user counted.
                    dTillUserTotal = dTillUserTotal + dSystemAmount
                    ' Known payment codes are given readable labels. Any other code is printed
                    ' exactly as stored.
                    If aPaymType(p, 0) = "CASH" Then
                        sPayDesc = "CASH"
                    ElseIf aPaymType(p, 0) = "CRCARD" Then
                        sPayDesc = "CREDIT CARD"
                    ElseIf aPaymType(p, 0) = "CHEQ" Then
                        sPayDesc = "CHEQUE"
                    ElseIf aPaymType(p, 0) = "DBCARD" Then
                        sPayDesc = "DEBIT CARD"
                    ElseIf aPaymType(p, 0) = "VCHR" Then
                        sPayDesc = "VOUCHERS REDEEMED"
                    Else
                        sPayDesc = aPaymType(p, 0)
                    End If

                    StrmWrter.WriteLine(">>" & sPayDesc)
                    ' Each amount is right-aligned in a 14-character column: user, then system,
                    ' then variance. An amount wider than its column makes Space receive a
                    ' negative count, which raises an exception that ends in the Catch.
                    StrmWrter.WriteLine(Space(14 - Len(Format((dUserAmount), "Standard"))) & Format(dUserAmount, "Standard") & Space(14 - Len(Format((dSystemAmount), "Standard"))) & Format(dSystemAmount, "Standard") & Space(14 - Len(Format((dTillTypeVariance), "Standard"))) & Format(dTillTypeVariance, "Standard"))
                End If
            Next

            StrmWrter.WriteLine("------------------------------------------" & EscCmd + Chr(69) + Chr(1))
            StrmWrter.WriteLine(" TILL USER TOTAL" & Space(26 - Len(Format((dUserTotalReceived), "Standard"))) & Format(dUserTotalReceived, "Standard"))
            StrmWrter.WriteLine(" SYSTEM    TOTAL" & Space(26 - Len(Format((dTillUserTotal), "Standard"))) & Format(dTillUserTotal, "Standard"))
            StrmWrter.WriteLine(Space(27) & "---------------" & EscCmd + Chr(69) + Chr(1))
            ' The overall short/over is the sum of the per-type variances, because both totals
            ' come from the same loop.
            dUserVarianceTotal = dUserTotalReceived - dTillUserTotal
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "SHORT(-)/OVER(+)" & Space(26 - Len(Format((dUserVarianceTotal), "Standard"))) & Format(dUserVarianceTotal, "Standard") & EscCmd + ChrW(33) & Chr(0))
            StrmWrter.Write(vbLf)
            StrmWrter.WriteLine("   CASH-UP FLOAT" & Space(20 - Len(Format((dClosingFloat), "Standard"))) & Format(dClosingFloat, "Standard") & EscCmd + ChrW(33) & Chr(0))
            StrmWrter.WriteLine("   OPENING FLOAT" & Space(20 - Len(Format((dOpeningFloat), "Standard"))) & Format(dOpeningFloat, "Standard") & EscCmd + ChrW(33) & Chr(0))
            ' The float variance line only appears when the closing and opening floats differ. It
            ' is computed as closing minus opening.
            If dOpeningFloat <> dClosingFloat Then
                StrmWrter.WriteLine("   FLOAT VARIANCE" & Space(19 - Len(Format((dClosingFloat - dOpeningFloat), "Standard"))) & Format(dClosingFloat - dOpeningFloat, "Standard") & EscCmd + ChrW(33) & Chr(0))
            End If

            StrmWrter.Write(vbLf)
            StrmWrter.Write(vbLf)
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "              TILLS SUMMARY" + EscCmd + ChrW(33) & Chr(0))
            StrmWrter.WriteLine(EscCmd + Chr(69) + Chr(1) & "TILL USER TOTAL" & Space(26 - Len(Format((dUserTotalReceived), "Standard"))) & Format(dUserTotalReceived, "Standard") + EscCmd + ChrW(33) & Chr(0))
            StrmWrter.Write(vbLf)
            StrmWrter.WriteLine(EscCmd + Chr(69) + Chr(1) & "ADD : TILL DRAWINGS " + EscCmd + ChrW(33) & Chr(0))

            con1 = New MySqlConnection(gsmySQLConnectString)
            con1.Open()
            ' TD rows are the till drawings. DESCR1 is printed as the drawing's label and TOTAL as
            ' its amount.
            cmd1 = New MySqlCommand("SELECT NAME,DESCR1,TOTAL FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'TD')", con1)
            cmd1.Parameters.AddWithValue("@CO", gsSYSCo)
            rs1 = cmd1.ExecuteReader
            Do While rs1.Read
                With rs1
                    dTillName = Microsoft.VisualBasic.Left(.Item("DESCR1"), 25).Trim
                    ' Absolute values are used, so drawings stored as negative amounts still add
                    ' to the total. For example, rows of -50.00 and -20.00 give 70.00.
                    dTillDrawings = dTillDrawings + Math.Abs(rs1.Item("TOTAL"))
                    StrmWrter.WriteLine(">>" & dTillName & Space(26 - Len(dTillName)) & Format(Math.Abs(rs1.Item("TOTAL")), "Standard") + EscCmd + ChrW(33) & Chr(0))
                End With
            Loop
            rs1.Close()
            con1.Close()

            StrmWrter.WriteLine(EscCmd + Chr(69) + Chr(1) & "TILL DRAWINGS TOTAL " & Space(21 - Len(Format((dTillDrawings), "Standard"))) & Format(dTillDrawings, "Standard") & EscCmd + ChrW(33) & Chr(0))

            StrmWrter.WriteLine(Space(26) & "---------------" & EscCmd + Chr(69) + Chr(1))
            ' The tills summary total is the user-counted total plus drawings, the same figure the
            ' sales summary starts from.
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & Space(41 - Len(Format((dUserTotalReceived + dTillDrawings), "Standard"))) & Format(dUserTotalReceived + dTillDrawings, "Standard") & EscCmd + ChrW(33) & Chr(0))

            StrmWrter.Write(vbLf)
            StrmWrter.Write(vbLf)
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "              SALES SUMMARY" + EscCmd + ChrW(33) & Chr(0))
            StrmWrter.WriteLine(EscCmd + Chr(69) + Chr(1) & "TOTAL USER AMOUNT RECVD." & Space(17 - Len(Format((dUserTotalReceived + dTillDrawings), "Standard"))) & Format(dUserTotalReceived + dTillDrawings, "Standard") & EscCmd + ChrW(33) & Chr(0))
            StrmWrter.WriteLine(EscCmd + Chr(69) + Chr(1) & "LESS: STOCK SOLD" & Space(25 - Len(Format((dStockSold), "Standard"))) & Format(dStockSold, "Standard") + EscCmd + ChrW(33) & Chr(0))
            StrmWrter.WriteLine(Space(26) & "---------------" & EscCmd + Chr(69) + Chr(1))
            ' The final variance is user received plus drawings minus stock sold. For example,
            ' 980.00 received, 20.00 drawn and 1,010.00 sold gives -10.00 (short).
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "VARIANCE SHORT(-)/OVER(+)" & Space(16 - Len(Format((dUserTotalReceived + dTillDrawings - dStockSold), "Standard"))) & Format(dUserTotalReceived + dTillDrawings - dStockSold, "Standard") & EscCmd + ChrW(33) & Chr(0))

            StrmWrter.Write(vbLf)
            StrmWrter.Write(vbLf)

            ' The stock count variance is printed exactly as passed in; this function computes
            ' nothing for it.
            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "STOCK COUNT SHORT(-)/OVER(+)" & Space(13 - Len(Format((StockShortOverValue), "Standard"))) & Format(StockShortOverValue, "Standard") + EscCmd + ChrW(33) & Chr(0))

            StrmWrter.Write(vbLf)
            StrmWrter.Write(vbLf)


            StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "           DAILY ITEMS SOLD" + EscCmd + ChrW(33) & Chr(0) & vbLf)

            ' Two connections are opened because the outer department reader keeps con2 busy while
            ' it is open. Each department's item query therefore runs on con1.
            con2 = New MySqlConnection(gsmySQLConnectString)
            con2.Open()
            con1 = New MySqlConnection(gsmySQLConnectString)
            con1.Open()
            ' The outer query returns one row per qualifying transaction line rather than per
            ' department. The ORDER BY keeps identical department codes together, which the change
            ' test below depends on.
            cmd2 = New MySqlCommand("SELECT DTRANS.DEPC,STKDEPTM.DNAME FROM DTRANS LEFT OUTER JOIN STKDEPTM  ON DTRANS.CO = STKDEPTM.CO AND DTRANS.DEPC = STKDEPTM.DEPC WHERE DTRANS.CO = @CO AND PROCESSED = 'N' AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') AND DTRANS.DEPC <> '' ORDER BY DTRANS.DEPC", con2)
            cmd2.Parameters.AddWithValue("@CO", gsSYSCo)
            rs2 = cmd2.ExecuteReader
            Do While rs2.Read
                With rs2
                    If Not IsDBNull(.Item("DEPC")) Then
                        strDeptCode = rs2.Item("DEPC")
                    Else
                        strDeptCode = rs2.Item("DEPC")
                    End If

                    ' strLineItem starts empty and the query excludes empty DEPC values, so the
                    ' first row always starts a block. Later rows with the same code are skipped,
                    ' which prints each department once.
                    If strDeptCode <> strLineItem Then
                        strLineItem = strDeptCode
                        ' A department code with no match in STKDEPTM falls back to printing the
                        ' code itself as the heading.
                        If Not IsDBNull(.Item("DNAME")) Then
                            strDeptDesc = rs2.Item("DNAME")
                        Else
                            strDeptDesc = strDeptCode
                        End If

                        dDeptGrpQty = 0
                        dDeptGrpTotal = 0

                        StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "DEPT: " & strDeptDesc + EscCmd + ChrW(33) & Chr(0))
                        StrmWrter.WriteLine("------------------------------------------")
                        StrmWrter.WriteLine("ITEM                         QTY     TOTAL")
                        StrmWrter.WriteLine("------------------------------------------")
                        ' Within one department, items are grouped by CODE, and quantity and total
                        ' are summed across all qualifying transactions. The same type exclusions
                        ' as the outer query apply.
                        cmd1 = New MySqlCommand("SELECT CODE,DESCR1, SUM(QTY) AS TOTQTY, SUM(TOTAL) AS TOT FROM DTRANS WHERE CO = @CO AND PROCESSED = 'N' AND (TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA') AND DEPC = @DEPC GROUP BY CODE", con1)
                        cmd1.Parameters.AddWithValue("@CO", gsSYSCo)
                        cmd1.Parameters.AddWithValue("@DEPC", strDeptCode)
                        rs1 = cmd1.ExecuteReader
                        Do While rs1.Read
                            With rs1
                                strItemDesc = Microsoft.VisualBasic.Left(.Item("DESCR1"), 20).Trim
                                strItemQty = Format(rs1.Item("TOTQTY"), "0.00")
                                strItemTotal = Format(rs1.Item("TOT"), "0.00")
                                ' PROMDEAL lines count toward the grand money total and their own
                                ' department's quantity, but not toward the grand quantity.
                                If strDeptCode <> "PROMDEAL" Then
                                    dGrandQty = dGrandQty + rs1.Item("TOTQTY")
                                End If
                                dGrandTotal = dGrandTotal + rs1.Item("TOT")

                                dDeptGrpQty = dDeptGrpQty + rs1.Item("TOTQTY")
                                dDeptGrpTotal = dDeptGrpTotal + rs1.Item("TOT")

                                ' A quantity above 999.99 is reprinted without decimals so it fits
                                ' the 7-character column. For example, 1234.00 becomes "1234".
                                ' Totals above 99999.99 are treated the same way for the
                                ' 10-character column.
                                If strItemQty > 999.99 Then strItemQty = Format(CDbl(strItemQty), "0")

                                If strItemTotal > 99999.99 Then strItemTotal = Format(CDbl(strItemTotal), "0")

                                nLenD = Len(strItemDesc)
                                nLenE = Len(strItemQty)
                                nLenT = Len(strItemTotal)
                                'Compose line with required spacing
                                strItemDesc = strItemDesc & Space(25 - nLenD)
                                ' Description, quantity and total use widths of 25, 7 and 10,
                                ' giving 42 columns in all.
                                strItemQty = Space(7 - nLenE) & strItemQty
                                strItemTotal = Space(10 - nLenT) & strItemTotal
                                StrmWrter.WriteLine(strItemDesc & strItemQty & strItemTotal)
                            End With
                        Loop

                        ' The department subtotal goes through the same decimal-dropping and
                        ' padding rules as the item lines, under a blank description.
                        strItemQty = Format(dDeptGrpQty, "0.00")
                        strItemTotal = Format(dDeptGrpTotal, "0.00")
                        strItemDesc = ""

                        If strItemQty > 999.99 Then strItemQty = Format(CDbl(strItemQty), "0")

                        If strItemTotal > 99999.99 Then strItemTotal = Format(CDbl(strItemTotal), "0")

                        nLenD = Len(strItemDesc)
                        nLenE = Len(strItemQty)
                        nLenT = Len(strItemTotal)
                        'Compose line with required spacing
                        strItemDesc = strItemDesc & Space(25 - nLenD)
                        strItemQty = Space(7 - nLenE) & strItemQty
                        strItemTotal = Space(10 - nLenT) & strItemTotal
                        StrmWrter.WriteLine("SUB-TOTAL          -----------------------")
                        StrmWrter.WriteLine(strItemDesc & strItemQty & strItemTotal)
                        StrmWrter.WriteLine("")
                        StrmWrter.WriteLine("")
                        ' The inner reader must be closed here, before the outer loop reads again,
                        ' so con1 is free for the next department's query.
                        rs1.Close()

                    End If

                End With
            Loop
            ' Grand totals are built up across all departments and formatted with the same width
            ' rules as the lines above.
            strItemQty = Format(dGrandQty, "0.00")
            strItemTotal = Format(dGrandTotal, "0.00")
            strItemDesc = ""
            If strItemQty > 999.99 Then strItemQty = Format(CDbl(strItemQty), "0")

            If strItemTotal > 99999.99 Then strItemTotal = Format(CDbl(strItemTotal), "0")

            nLenD = Len(strItemDesc)
            nLenE = Len(strItemQty)
            nLenT = Len(strItemTotal)
            'Compose line with required spacing
            strItemDesc = strItemDesc & Space(25 - nLenD)
            strItemQty = Space(7 - nLenE) & strItemQty
            strItemTotal = Space(10 - nLenT) & strItemTotal
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DAILY TOTAL                  QTY     TOTAL")
            StrmWrter.WriteLine(strItemDesc & strItemQty & strItemTotal)
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("")
            rs2.Close()

            ' The outer reader was closed just above, so con2 can be reused. The count is of
            ' distinct TRANSNO values among CS rows.
            cmd2 = New MySqlCommand("SELECT COUNT(DISTINCT TRANSNO) AS CUST FROM DTRANS WHERE DTRANS.CO = @CO AND PROCESSED = 'N' AND (TTYPE = 'CS')", con2)
            cmd2.Parameters.AddWithValue("@CO", gsSYSCo)
            rs2 = cmd2.ExecuteReader
            Do While rs2.Read
                With rs2
                    StrmWrter.WriteLine(EscCmd + Chr(64) + EscCmd + ChrW(33) + ChrW(24) & "TAKE AWAY CUSTOMERS     : " & .Item("CUST").ToString + EscCmd + ChrW(33) & Chr(0))
                End With
            Loop
            rs2.Close()
            StrmWrter.WriteLine("")
            con2.Close()
            con1.Close()

            StrmWrter.Write(vbLf)

            StrmWrter.WriteLine()
            ' Blank signature lines for the till operator and supervisor are printed last, before
            ' the paper is cut.
            StrmWrter.WriteLine("TILL OPERATOR : _________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("DATE          : _________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _________________________" & vbLf)

            StrmWrter.WriteLine()

            StrmWrter.WriteLine("SUPERVISOR    : _________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("DATE          : _________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _________________________" & vbLf & vbLf)

            ' The GS character followed by "V" is the ESC/POS cut command, sent as the final
            ' output of the slip.
            StrmWrter.WriteLine(ChrW(29) + "VB")

            ' Reached only if every write and query above succeeded.
            bErrFlag = True

        Catch Excpt As Exception
            ' The error text and Err.Number are shown to the user, and the function then falls
            ' through to return False.
            clsTopMostMessageBox.Show("Error: " & Excpt.Message, "Error Number: " & Err.Number.ToString,
                                      MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            ' Both connections were created when declared, so they can be closed here even when
            ' the exception came before they were opened.
            con1.Close()
            con2.Close()
        End Try
        ' True means the footer was written in full; False means an exception stopped it partway
        ' through.
        Return bErrFlag
    End Function

End Class
