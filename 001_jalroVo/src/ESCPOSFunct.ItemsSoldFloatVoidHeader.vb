' Builds receipt-printer slip text, using ESC/POS-style control sequences, and writes it to a
' StreamWriter that the caller supplies: a daily items-sold report read from unprocessed DTRANS
' rows, the header and the footer of a float coinage slip, and a void or delete-order voucher.
' Each print function writes its whole section inside a Try, returns True on success, and on an
' exception shows a top-most message box and ends with False. The float header and footer are
' separate calls, so a caller writes the header first and the coinage footer after it. The footer,
' the items-sold report and the voucher each end with blank feed lines and a partial cut. Company
' name, address lines, user name and till number come from shared globals.
Imports System.Drawing.Printing
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class ESCPOSFunct
#Region " Private Declarations "
#End Region
#Region " Private Functions "

    ''' <summary>
    ''' Prints departments in DEPC order, each with one line per item code, followed by a sub-total,
    ''' a grand total and the eat-in and take-away patron counts. It returns True when the whole
    ''' report is written, and False after showing the error otherwise.
    ''' </summary>
    Private Function PrintItemsSoldStandardForm(ByVal StrmWrter As System.IO.StreamWriter, ByVal POSTrans As POSFunct) As Boolean
        Dim ConSold As New MySqlConnection
        Dim CmdSold As New MySqlCommand
        Dim RdrSold As MySqlDataReader
        ' A second connection is needed because the outer department reader keeps ConSold busy
        ' while the per-department item query runs. A MySQL connection allows only one open reader
        ' at a time.
        Dim Cmd2Sold As New MySqlConnection
        Dim Cmd2RdrSold As New MySqlCommand
        Dim Cmd2ReaderSold As MySqlDataReader
        Dim sDeptID As String
        Dim sDeptCode As String = ""
        Dim sDeptDescr As String = ""
        Dim sDescr As String
        Dim sQty As String
        Dim sTotal As String
        Dim iDescrLen As Byte
        Dim iQtyLen As Byte
        Dim iTotalLen As Byte
        ' Department sums are reset on each new DEPC. The grand sums run across the whole report.
        Dim dDeptTotQty As Double = 0.0
        Dim dDeptTotTotal As Double = 0.0
        Dim dGrnTotQty As Double = 0.0
        Dim dGrnTotTotal As Double = 0.0

        Try
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & " DAILY ITEMS SOLD" & EscCmd & "!" & Chr(0) & vbLf)
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USER: " & gsUserName & EscCmd & "!" & Chr(0))
            'Line break
            StrmWrter.WriteLine(vbLf)
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & gsSYSCoName & EscCmd & "!" & Chr(0))
            If gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress1)
            End If
            If gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress2)
            End If
            If gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress3)
            End If
            StrmWrter.WriteLine("")
            ' The format puts three spaces between the long date and the 12-hour time.
            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy" & Chr(32) & " " & Chr(32) & "h:mm tt") & vbLf)
            ConSold = New MySqlConnection(gsmySQLConnectString)
            ConSold.Open()
            Cmd2Sold = New MySqlConnection(gsmySQLConnectString)
            Cmd2Sold.Open()
            ' Returns one row per qualifying DTRANS row, not one per department, so the same DEPC
            ' repeats many times. The sort by DEPC keeps the repeats adjacent, which lets the
            ' sDeptCode comparison below print each department exactly once.
            CmdSold = New MySqlCommand("SELECT DTRANS.DEPC" & "," & "STKDEPTM.DNAME " & "FROM DTRANS" & " LEFT OUTER JOIN STKDEPTM" & " " & " ON " & "DTRANS.CO = STKDEPTM.CO" & " AND " & "DTRANS.DEPC = STKDEPTM.DEPC" & " " & "WHERE DTRANS.CO = @CO" & " AND PROCESSED = 'N'" & " AND (" & "TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA')" & " AND DTRANS.DEPC <> ''" & " ORDER BY DTRANS.DEPC", ConSold)
            CmdSold.Parameters.AddWithValue("@CO", gsSYSCo)
            RdrSold = CmdSold.ExecuteReader
            Do While RdrSold.Read
                With RdrSold
                    If IsDBNull(.Item("DEPC")) = False Then
                        sDeptID = .Item("DEPC")
                    Else
                        sDeptID = .Item("DEPC")
                    End If

                    ' Only the first row of each DEPC run prints that department's section. Later
                    ' rows with the same DEPC fall through and do nothing.
                    If sDeptID <> sDeptCode Then
                        sDeptCode = sDeptID
                        If IsDBNull(.Item("DNAME")) = False Then
                            sDeptDescr = .Item("DNAME")
                        Else
                            ' With no matching STKDEPTM row, the department code itself becomes
                            ' the heading.
                            sDeptDescr = sDeptID
                        End If

                        dDeptTotQty = 0.0
                        dDeptTotTotal = 0.0

                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "DEPT: " & sDeptDescr & EscCmd & "!" & Chr(0))
                        StrmWrter.WriteLine("")
                        StrmWrter.WriteLine("------------------------------------------")
                        StrmWrter.WriteLine("ITEM                         QTY     TOTAL")
                        StrmWrter.WriteLine("------------------------------------------")

                        ' Uses the same company, PROCESSED and TTYPE filters as the outer query,
                        ' so the items match the department rows that triggered them. It is
                        ' grouped by CODE so that each item appears once, with summed quantity and
                        ' total.
                        Cmd2RdrSold = New MySqlCommand("SELECT CODE" & "," & "DESCR1, SUM(QTY) AS TOTQTY, SUM(TOTAL) AS TOT FROM DTRANS" & " " & "WHERE CO = @CO" & " AND PROCESSED = 'N'" & " AND (" & "TTYPE <> 'P1' AND TTYPE <> 'P2' AND TTYPE <> 'P3' AND TTYPE <> 'P4' AND TTYPE <> 'P5' AND TTYPE <> 'LS' AND TTYPE <> 'TD' AND TTYPE <> 'DAP' AND TTYPE <> 'DPA')" & " AND DEPC = @DEPC" & " GROUP BY CODE", Cmd2Sold)
                        Cmd2RdrSold.Parameters.AddWithValue("@CO", gsSYSCo)
                        Cmd2RdrSold.Parameters.AddWithValue("@DEPC", sDeptID)
                        Cmd2ReaderSold = Cmd2RdrSold.ExecuteReader
                        Do While Cmd2ReaderSold.Read
                            With Cmd2ReaderSold
                                ' Descriptions are cut to 20 characters, so the 25-column pad
                                ' below always leaves at least five spaces before the quantity.
                                sDescr = Left(.Item("DESCR1"), 20).Trim
                                sQty = Format(.Item("TOTQTY"), "0.00")
                                sTotal = Format(.Item("TOT"), "0.00")

                                ' PROMDEAL quantities stay out of the daily quantity total, but
                                ' their money still counts in the daily total and in their own
                                ' department sub-total.
                                If sDeptID <> "PROMDEAL" Then
                                    dGrnTotQty += .Item("TOTQTY")
                                End If

                                dGrnTotTotal += .Item("TOT")
                                dDeptTotQty += .Item("TOTQTY")
                                dDeptTotTotal += .Item("TOT")

                                ' Values too wide for the column drop their decimals. For example,
                                ' a quantity of 1250.25 formats as "1250.25" and is then reprinted
                                ' as "1250".
                                If CDbl(sQty) > 999.99 Then
                                    sQty = Format(CDbl(sQty), "0")
                                End If
                                If CDbl(sTotal) > 99999.99 Then
                                    sTotal = Format(CDbl(sTotal), "0")
                                End If

                                iDescrLen = Len(sDescr)
                                iQtyLen = Len(sQty)
                                iTotalLen = Len(sTotal)

                                ' The widths 25 + 7 + 10 add up to the 42 characters of the dashed
                                ' rule. A quantity of "12.00" gets two leading spaces. A value
                                ' still longer than its column makes Space receive a negative
                                ' count, which raises an exception, and the function returns
                                ' False.
                                sDescr &= Space(25 - iDescrLen)
                                sQty = Space(7 - iQtyLen) & sQty
                                sTotal = Space(10 - iTotalLen) & sTotal

                                StrmWrter.WriteLine(sDescr & sQty & sTotal)
                            End With
                        Loop
                        ' The department sub-total is padded the same way as an item line, with an
                        ' empty description, so its figures sit under the item columns.
                        sQty = Format(dDeptTotQty, "0.00")
                        sTotal = Format(dDeptTotTotal, "0.00")

                        sDescr = ""

                        If CDbl(sQty) > 999.99 Then
                            sQty = Format(CDbl(sQty), "0")
                        End If
                        If CDbl(sTotal) > 99999.99 Then
                            sTotal = Format(CDbl(sTotal), "0")
                        End If

                        iDescrLen = Len(sDescr)
                        iQtyLen = Len(sQty)
                        iTotalLen = Len(sTotal)

                        sDescr &= Space(25 - iDescrLen)
                        sQty = Space(7 - iQtyLen) & sQty
                        sTotal = Space(10 - iTotalLen) & sTotal

                        StrmWrter.WriteLine("SUB-TOTAL          -----------------------")
                        StrmWrter.WriteLine("" & sDescr & sQty & sTotal)
                        StrmWrter.WriteLine("")
                        StrmWrter.WriteLine("")

                        ' The item reader must be closed before the next department runs its query
                        ' on Cmd2Sold.
                        Cmd2ReaderSold.Close()
                    End If

                End With
            Loop

            ' These are the grand totals, summed over every department section, and they use the
            ' same trimming and padding as the sub-totals.
            sQty = Format(dGrnTotQty, "0.00")
            sTotal = Format(dGrnTotTotal, "0.00")

            sDescr = ""

            If CDbl(sQty) > 999.99 Then
                sQty = Format(CDbl(sQty), "0")
            End If
            If CDbl(sTotal) > 99999.99 Then
                sTotal = Format(CDbl(sTotal), "0")
            End If

            iDescrLen = Len(sDescr)
            iQtyLen = Len(sQty)
            iTotalLen = Len(sTotal)

            sDescr &= Space(25 - iDescrLen)
            sQty = Space(7 - iQtyLen) & sQty
            sTotal = Space(10 - iTotalLen) & sTotal

            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("DAILY TOTAL                  QTY     TOTAL")
            StrmWrter.WriteLine("" & sDescr & sQty & sTotal)
            StrmWrter.WriteLine("------------------------------------------")

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("")

            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TOTAL PATRONS " & EscCmd & "!" & Chr(0))
            ' The department reader has to be closed here before ConSold can run the patron count
            ' queries.
            RdrSold.Close()

            ' Counts distinct transaction numbers rather than rows, so a multi-line sale counts as
            ' one patron. This query and the next one differ only in the TTYPE value and the
            ' printed label.
            CmdSold = New MySqlCommand("SELECT COUNT(DISTINCT TRANSNO) AS CUST FROM DTRANS WHERE DTRANS.CO = @CO" & " AND PROCESSED = 'N'" & " AND (" & "TTYPE = 'DCS')", ConSold)
            CmdSold.Parameters.AddWithValue("@CO", gsSYSCo)
            RdrSold = CmdSold.ExecuteReader
            Do While RdrSold.Read
                With RdrSold
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "EAT IN        : " & .Item("CUST").ToString & EscCmd & "!" & Chr(0))
                End With
            Loop
            RdrSold.Close()

            CmdSold = New MySqlCommand("SELECT COUNT(DISTINCT TRANSNO) AS CUST FROM DTRANS WHERE DTRANS.CO = @CO" & " AND PROCESSED = 'N'" & " AND (" & "TTYPE = 'CS')", ConSold)
            CmdSold.Parameters.AddWithValue("@CO", gsSYSCo)
            RdrSold = CmdSold.ExecuteReader
            Do While RdrSold.Read
                With RdrSold
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TAKE AWAY     : " & .Item("CUST").ToString & EscCmd & "!" & Chr(0))
                End With
            Loop
            RdrSold.Close()

            StrmWrter.WriteLine("")

            ' Both connections are closed only after every query has finished. The Catch block
            ' closes them as well if any step fails.
            ConSold.Close()
            Cmd2Sold.Close()

            StrmWrter.WriteLine()
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.tillsoftware.example" & EscCmd & "!" & Chr(0))

            ' The loop runs from 0 to the cut-off inclusive, so iUserSlipLinesCutOff + 1 blank
            ' lines are fed before the cut.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("") 'Line up the rear of the slip
            Next
            StrmWrter.WriteLine(Chr(29) & "VB") 'Partial cut

            PrintItemsSoldStandardForm = True
            Exit Function

        Catch ex As Exception
            ' Closing here releases the connections when the report fails partway through. Closing
            ' one that never opened is permitted.
            ConSold.Close()
            Cmd2Sold.Close()
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Gives a readable text for three PrinterStatus values. Every other status maps to "Unknown".
    ''' </summary>
    Private Function PrinterStatusToString(ByVal ps As PrinterStatus) As String

        Select Case ps
            Case PrinterStatus.PrinterIdle
                Return "waiting (idle)"
            Case PrinterStatus.PrinterPrinting
                Return "printing"
            Case PrinterStatus.PrinterWarmingUp
                Return "warming up"
            Case Else
                Return "Unknown"
        End Select

    End Function
    ''' <summary>
    ''' Writes every counted coinage row from the grid, a sub-total line each time the GRP value
    ''' changes, the grand coinage total, and a block of blanks for signing and checking. The grid
    ''' must have the CNAME, COUNT, TOTAL and GRP columns.
    ''' </summary>
    Private Function PrintFloatFooterStandardForm(ByVal StrmWrter As System.IO.StreamWriter, ByVal grdCoinage As DataGridView) As Boolean

        Dim iRow As Integer
        Dim sNoteCNAME As String
        Dim sNoteCOUNT As String
        Dim sNoteTOTAL As String
        Dim sDescrLen As String
        Dim iQtyLen As Byte
        Dim iTotalLen As Byte
        Dim dCoinageTotal As Double
        ' 99 acts as a not-yet-set marker, so the first row adopts its own group without printing
        ' a sub-total.
        Dim iCurGroup As Byte = 99
        Dim iDESCGRP As Byte = 0
        Dim dSubTotal As Double = 0.0

        Try
            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("COINAGE               COUNT          TOTAL")
            StrmWrter.WriteLine("------------------------------------------")
            'Floats
            For iRow = 0 To grdCoinage.RowCount - 1
                sNoteCNAME = grdCoinage.Item("CNAME", iRow).Value.ToString
                sNoteCOUNT = grdCoinage.Item("COUNT", iRow).Value
                ' "Standard" format gives thousands separators and two decimals. The text is
                ' turned back into a number with CDbl below.
                sNoteTOTAL = Format(grdCoinage.Item("TOTAL", iRow).Value, "Standard")

                ' The GRP text is converted implicitly to a Byte, so a group value outside 0 to
                ' 255 raises an exception, and the function returns False.
                iDESCGRP = grdCoinage.Item("GRP", iRow).Value.ToString

                If iCurGroup = 99 Then
                    iCurGroup = iDESCGRP
                End If

                ' On a change of group, a sub-total is printed only if the previous group added
                ' something. A group whose rows were all skipped changes silently, so no zero
                ' sub-totals appear between groups.
                If iCurGroup <> iDESCGRP And dSubTotal <> 0.0 Then
                    iCurGroup = iDESCGRP
                    StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
                    ' Eleven spaces plus Space(31 - length) right-align the value to column 42.
                    ' For example, "1,250.00" has 8 characters and gets 23 + 11 = 34 spaces before
                    ' it.
                    StrmWrter.WriteLine("           " & Space(31 - Len(Format(dSubTotal, "Standard"))) & Format(dSubTotal, "Standard") & vbLf & vbCr & vbLf)

                    dSubTotal = 0.0
                ElseIf iCurGroup <> iDESCGRP And dSubTotal = 0.0 Then
                    iCurGroup = iDESCGRP
                End If

                ' Rows whose count is blank, non-numeric or exactly "0" are left off the slip and
                ' add nothing to either total.
                If IsNumeric(sNoteCOUNT) And sNoteCOUNT <> "0" Then

                    sNoteCNAME = Left(sNoteCNAME, 17).Trim
                    dCoinageTotal += CDbl(sNoteTOTAL)
                    dSubTotal += CDbl(sNoteTOTAL)

                    sDescrLen = Len(sNoteCNAME)
                    iQtyLen = Len(sNoteCOUNT)
                    iTotalLen = Len(sNoteTOTAL)

                    ' The columns are 19 + 8 + 15 = 42 characters wide. The name is cut to 17
                    ' characters first, so its padding is never negative.
                    sNoteCNAME &= Space(19 - sDescrLen)
                    sNoteCOUNT = Space(8 - iQtyLen) & sNoteCOUNT
                    sNoteTOTAL = Space(15 - iTotalLen) & sNoteTOTAL

                    StrmWrter.WriteLine(sNoteCNAME & sNoteCOUNT & sNoteTOTAL)
                End If
            Next
            ' The last group's sub-total is printed after the loop without the non-zero test, so
            ' it appears even when it is 0.00.
            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
            StrmWrter.WriteLine("           " & Space(31 - Len(Format(dSubTotal, "Standard"))) & Format(dSubTotal, "Standard") & vbLf & vbCr & vbLf)

            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
            ' "COINAGE  TOTAL" is 14 characters, so Space(28 - length) brings the line to 42
            ' characters before the print mode changes it.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "COINAGE  TOTAL" & Space(28 - Len(Format(dCoinageTotal, "Standard"))) & Format(dCoinageTotal, "Standard"))
            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

            StrmWrter.Write(vbLf)
            StrmWrter.WriteLine()
            StrmWrter.WriteLine()
            ' Blank fields for handwritten entries: date, counter, verifier, the system total, and
            ' any shortfall or excess.
            StrmWrter.WriteLine("DATE          : _______________________" & vbLf)
            StrmWrter.WriteLine("NAME          : _______________________" & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _______________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("VERIFIED   BY : _______________________" & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _______________________" & vbLf)
            StrmWrter.WriteLine("SYSTEM TOTAL  : _______________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("SHORTFALL     : _______________________" & vbLf)
            StrmWrter.WriteLine("EXTRA         : _______________________" & vbLf)

            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.tillsoftware.example" & EscCmd & "!" & Chr(0))

            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("") 'Line up the rear of the slip
            Next
            StrmWrter.WriteLine(Chr(29) & "VB") 'Partial cut

            PrintFloatFooterStandardForm = True
            Exit Function

        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Writes only the title, the user, the till, the company block and the current date and time.
    ''' It feeds no lines and makes no cut, so the coinage footer is expected to follow on the same
    ''' writer.
    ''' </summary>
    Private Function PrintFloatHeaderStandardForm(ByVal StrmWrter As System.IO.StreamWriter) As Boolean

        Try
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(28) & "*-- FLOAT COINAGE ANALYSIS SLIP --*" & EscCmd & "!" & Chr(0) & vbLf)
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USER: " & gsUserName)
            StrmWrter.WriteLine("TILL: " & giTillNo.ToString & vbLf)
            StrmWrter.WriteLine(gsSYSCoName & EscCmd & "!" & Chr(0))

            If gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress1)
            End If
            If gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress2)
            End If
            If gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress3)
            End If
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy" & Chr(32) & " " & Chr(32) & "h:mm tt"))

            PrintFloatHeaderStandardForm = True
            Exit Function

        Catch ex As Exception
            ' There is no Return after the Catch, so a failure falls through to the Boolean
            ' default, False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Function
    ''' <summary>
    ''' Void selects the title: True, the default, prints a void slip and False prints a
    ''' delete-order slip. The DisplayHeadings parameter is not read in this body.
    ''' </summary>
    Private Function PrintVoidTransactionHeaderStandardForm(ByVal StrmWrter As System.IO.StreamWriter, ByVal SalesType As SalesTrans, ByVal POSTrans As POSFunct, ByVal DisplayHeadings As Boolean, Optional ByVal Void As Boolean = True) As Boolean

        Try
            If Void = True Then
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "VOID SLIP VOUCHER" & EscCmd & "!" & Chr(0) & vbLf)
            Else
                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "DELETE ORDER SLIP VOUCHER" & EscCmd & "!" & Chr(0) & vbLf)
            End If
            ' Prints the number in sSalesOrdTransNo from the POSFunct passed in, so the caller
            ' must load the transaction before calling.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TRANSACTION NUMBER : " & POSTrans.sSalesOrdTransNo & EscCmd & "!" & Chr(0) & vbLf)

            ' Only CashSale prints the takeaway/eat-in label. Every other SalesTrans value gets
            ' the table/telephonic label.
            Select Case SalesType
                Case SalesTrans.CashSale
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TAKEAWAY / EAT-IN" & EscCmd & "!" & Chr(0) & vbLf)
                Case Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TABLE / TELEPHONIC" & EscCmd & "!" & Chr(0) & vbLf)
            End Select

            StrmWrter.WriteLine(EscCmd & "!" & Chr(24))
            StrmWrter.WriteLine(gsSYSCoName & EscCmd & "!" & Chr(0))
            If gsSYSCoAddress1.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress1)
            End If
            If gsSYSCoAddress2.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress2)
            End If
            If gsSYSCoAddress3.Trim <> "" Then
                StrmWrter.WriteLine(gsSYSCoAddress3)
            End If
            StrmWrter.WriteLine("")
            ' The date comes from the transaction, but the time is the moment of printing, so the
            ' two can differ.
            StrmWrter.WriteLine(Format(POSTrans.dTransDate, "dd MMMM, yyyy") & Space(3) & Format(Now, "h:mm tt"))

            ' The debtor block is printed only for these six debtor sale, return, quote and order
            ' types. The reference lines are left out when they are empty.
            If SalesType = SalesTrans.DebCashSale Or SalesType = SalesTrans.DebCashRet Or SalesType = SalesTrans.DebAccSale Or SalesType = SalesTrans.DebAccRet Or SalesType = SalesTrans.DebQuote Or SalesType = SalesTrans.DebSalesOrd Then
                StrmWrter.WriteLine("")
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "DEBTOR : " & POSTrans.sDebAccCode & EscCmd & "!" & Chr(0))
                StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "NAME   : " & POSTrans.sDebAccName & EscCmd & "!" & Chr(0))
                StrmWrter.WriteLine("CELL           : " & POSTrans.sDebCell)
                StrmWrter.WriteLine("TEL            : " & POSTrans.sDebTel)
                If Not POSTrans.sDebRef2 = "" Then
                    StrmWrter.WriteLine("OUR REF        : " & POSTrans.sDebRef2 & vbLf)
                End If
                If Not POSTrans.sDebRef = "" Then
                    StrmWrter.WriteLine("CLIENT REF     : " & POSTrans.sDebRef & vbLf)
                End If
            End If
            StrmWrter.WriteLine("")

            StrmWrter.WriteLine("CASHIER: " & gsUserName)
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine()

            ' Blank fields where the person approving the void or deletion writes the date and
            ' name and signs.
            StrmWrter.WriteLine("DATE     : ____________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("NAME     : ____________________________" & vbLf & vbCr & vbLf)
            StrmWrter.WriteLine("SIGNATURE: ____________________________" & vbLf)


            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.tillsoftware.example" & EscCmd & "!" & Chr(0))

            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("") 'Line up the rear of the slip
            Next
            StrmWrter.WriteLine(Chr(29) & "VB") 'Partial cut

            PrintVoidTransactionHeaderStandardForm = True
            Exit Function
        Catch ex As Exception
            ' As in the header function, a failure returns False by default because the function
            ' ends without an explicit Return.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try

    End Function
#End Region
End Class
