' Prints a staff cash-up slip for an ESC/POS receipt printer by writing text and printer control
' sequences to a StreamWriter. It first collects the staff codes that have unprocessed sales,
' returns and table sales, then lists open table orders. For each collected staff member it then
' prints every receipt with its payment lines and a subtotal per payment type. It ends with totals
' per payment type across all printed staff, a grand total, blank feed lines and a cut command.
' Two MySQL connections are used so that lookups can run while a reader on the first connection is
' still open.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient


Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' StaffCode selects the scope: "ALLSTAFF" covers every rep, an empty string covers only
    ''' counter sales with a blank REPC, and any other value covers that one rep. StaffName is used
    ''' only in the heading. Returns True once the slip is written; if any step throws, the Catch
    ''' shows the message and the function falls through to its default False.
    ''' </summary>
    Private Function PrintStaffCashupStandardForm(StrmWrter As StreamWriter, POSTrans As POSFunct, StaffCode As String, StaffName As String) As Boolean
        '------------------------------ 
        ' PRINT DOCKET 
        '------------------------------ 
        Dim tmpConn As New MySqlConnection
        Dim tmpConnD As New MySqlConnection
        Try
            Dim tmpCmd As New MySqlCommand
            Dim tmpRdr As MySqlDataReader
            Dim sStaffCode As String
            Dim sStaffOld As String
            Dim sStaffName As String
            Dim sPaymentType As String = ""
            ' Holds up to 101 staff entries, with the code in column 0 and the display name in
            ' column 1. An empty code marks the end of the used rows.
            Dim sArray(100, 1) As String
            Dim i As Single = 0
            Dim sRcpt As String = "" 'TRANSNO
            Dim sRcptType As String = ""
            Dim sRcptNo As String
            Dim sCust As String
            Dim sHeader As String = ""
            Dim sLen As Byte
            Dim sLenS As Byte
            Dim sLenR As Byte
            Dim sTimeStr As String = "00:00"
            Dim sTableCode As String = ""

            Dim sTotal As Double
            Dim dGrandTotal As Double

            Dim tmpCmdD As New MySqlCommand
            Dim tmpRdrD As MySqlDataReader

            ' 26 payment-type slots for the staff member being printed, with the type in column 0
            ' and the running amount in column 1 held as text.
            Dim Tot(25, 1) As String 'Tendertype, Amount
            Dim t As Byte
            Dim tRet As Boolean

            ' Same layout as Tot, but never cleared between staff members, so it accumulates the
            ' totals for the whole slip.
            Dim Tototh(25, 1) As String 'Tendertype, Amount

            ' Each heading ends with EscCmd "!" Chr(0), so the lines that follow print in the
            ' default mode.
            Select Case StaffCode
                Case "ALLSTAFF"
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & "   ALL STAFF CASH-UP" & EscCmd & "!" & Chr(0) & vbLf)
                Case ""
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & " COUNTER SALES CASH-UP" & EscCmd & "!" & Chr(0) & vbLf)
                Case Else
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & " " & StaffName & " CASH-UP" & EscCmd & "!" & Chr(0) & vbLf)
            End Select
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USER: " & gsUserName & EscCmd & "!" & Chr(0))
            StrmWrter.WriteLine(vbLf)

            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & gsSYSCoName & EscCmd & "!" & Chr(0)) 'Header
            If gsSYSCoAddress1.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress1) 'Header
            If gsSYSCoAddress2.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress2) 'Header
            If gsSYSCoAddress3.Trim <> "" Then StrmWrter.WriteLine(gsSYSCoAddress3) 'Header
            StrmWrter.WriteLine("")
            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy   h:mm tt") & vbLf)

            sStaffOld = ""
            sStaffCode = ""
            sStaffName = ""
            dGrandTotal = 0

            ' The second connection is needed because a reader stays open on tmpConn while the
            ' name and payment lookups run, and a MySQL connection serves only one open reader at
            ' a time.
            tmpConn = New MySqlConnection(gsmySQLConnectString)
            tmpConn.Open()

            tmpConnD = New MySqlConnection(gsmySQLConnectString)
            tmpConnD.Open()

            Select Case StaffCode
                Case "ALLSTAFF"
                    ' Returns one row per unprocessed transaction line. The ORDER BY groups equal
                    ' REPC values together, so the loop below can drop repeats by comparing each
                    ' row with the previous one.
                    tmpCmd = New MySqlCommand("SELECT REPC FROM DTRANS WHERE CO = @CO AND (TTYPE = 'CS' OR TTYPE = 'CR' OR TTYPE = 'DCS') AND PROCESSED = 'N' ORDER BY REPC", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                Case "" 'COUNTER SALES ONLY
                    tmpCmd = New MySqlCommand("SELECT REPC FROM DTRANS WHERE CO = @CO AND REPC = '' AND (TTYPE = 'CS' OR TTYPE = 'CR' OR TTYPE = 'DCS') AND PROCESSED = 'N' ORDER BY REPC", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                Case Else
                    tmpCmd = New MySqlCommand("SELECT REPC FROM DTRANS WHERE CO = @CO AND REPC = @REPC AND (TTYPE = 'CS' OR TTYPE = 'CR' OR TTYPE = 'DCS') AND PROCESSED = 'N' ORDER BY REPC", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    tmpCmd.Parameters.AddWithValue("@REPC", StaffCode)
            End Select


            tmpRdr = tmpCmd.ExecuteReader()
            While tmpRdr.Read

                sStaffCode = tmpRdr.Item("REPC")
                ' A blank rep code becomes "UNALLOCATED" so that it can be stored in sArray, where
                ' an empty code would read as the end of the list.
                If sStaffCode = "" Then sStaffCode = "UNALLOCATED"

                If sStaffCode <> sStaffOld Then
                    sStaffOld = sStaffCode
                    sStaffName = ""

                    ' Stops after 100 distinct staff codes (rows 0 to 99). Row 100 then always
                    ' stays empty, which guarantees that the print loop finds its end marker.
                    If i = 100 Then Exit While

                    'GET REP NAME 
                    tmpCmdD = New MySqlCommand("SELECT EMPSNAME,EMPFNAME FROM EMPMAST WHERE CO = @CO AND EMPCODE = @EMPCODE", tmpConnD)
                    tmpCmdD.Parameters.AddWithValue("@CO", gsSYSCo)
                    tmpCmdD.Parameters.AddWithValue("@EMPCODE", sStaffCode)
                    tmpRdrD = tmpCmdD.ExecuteReader
                    ' If EMPMAST has several matches, the last one wins. If it has none, the name
                    ' stays empty.
                    While tmpRdrD.Read
                        sStaffName = tmpRdrD.Item("EMPFNAME") + " " + tmpRdrD.Item("EMPSNAME")
                    End While
                    tmpRdrD.Close()

                    If sStaffCode = "" Then sStaffName = "COUNTER SALES"

                    sArray(i, 0) = sStaffCode
                    sArray(i, 1) = sStaffName
                    i += 1
                End If

            End While
            tmpRdr.Close()

            i = 0
            StrmWrter.WriteLine("==========================================")
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "OPEN TABLES" & EscCmd & "!" & Chr(0))
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("TABLE      STAFF               ORDER      ")
            StrmWrter.WriteLine("------------------------------------------")
            Select Case StaffCode
                Case "ALLSTAFF"
                    ' The WHERE test on DBMAST.CATC drops rows that found no DBMAST match, so only
                    ' orders whose account has category TABLES are listed. The company here comes
                    ' from FRMPOS101.POSTrans.sDebCo, not from gsSYSCo.
                    tmpCmd = New MySqlCommand("SELECT DBSALESORDHD.DBACC,DBSALESORDHD.DBNAME,DBSALESORDHD.REPN,DBSALESORDHD.FLGIND,DBSALESORDHD.TRANSNO FROM DBSALESORDHD LEFT OUTER JOIN DBMAST ON DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC WHERE DBSALESORDHD.CO = @CO AND DBSALESORDHD.STATUS = 'A' AND DBMAST.CATC = 'TABLES'", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
                Case "" 'COUNTER SALES ONLY
                    tmpCmd = New MySqlCommand("SELECT DBSALESORDHD.DBACC,DBSALESORDHD.DBNAME,DBSALESORDHD.REPN,DBSALESORDHD.FLGIND,DBSALESORDHD.TRANSNO FROM DBSALESORDHD LEFT OUTER JOIN DBMAST ON DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC WHERE DBSALESORDHD.CO = @CO AND DBSALESORDHD.STATUS = 'A' AND DBSALESORDHD.REPC = '' AND DBMAST.CATC = 'TABLES'", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
                Case Else
                    tmpCmd = New MySqlCommand("SELECT DBSALESORDHD.DBACC,DBSALESORDHD.DBNAME,DBSALESORDHD.REPN,DBSALESORDHD.FLGIND,DBSALESORDHD.TRANSNO FROM DBSALESORDHD LEFT OUTER JOIN DBMAST ON DBMAST.CO = DBSALESORDHD.CO AND DBMAST.DBACC = DBSALESORDHD.DBACC WHERE DBSALESORDHD.CO = @CO AND DBSALESORDHD.STATUS = 'A' AND DBSALESORDHD.REPC = @REPC AND DBMAST.CATC = 'TABLES'", tmpConn)
                    tmpCmd.Parameters.AddWithValue("@CO", FRMPOS101.POSTrans.sDebCo)
                    tmpCmd.Parameters.AddWithValue("@REPC", StaffCode)
            End Select

            tmpRdr = tmpCmd.ExecuteReader()
            If tmpRdr.HasRows Then
                While tmpRdr.Read

                    With tmpRdr
                        ' Columns are cut to 10, 18 and 10 characters and padded to 11, 20 and 11,
                        ' so each row is exactly the 42 characters of the ruled lines. Every
                        ' column keeps at least one trailing space.
                        sStaffName = Microsoft.VisualBasic.Left(.Item("REPN"), 18).Trim 'REP'S NAME

                        sRcptNo = Microsoft.VisualBasic.Left(.Item("TRANSNO"), 10).Trim 'TRANSNO()
                        sCust = Microsoft.VisualBasic.Left(.Item("DBNAME"), 10).Trim
                        sLen = Len(sCust)
                        sLenS = Len(sStaffName)
                        sLenR = Len(sRcptNo)
                        sCust = sCust + Space(11 - sLen)
                        sStaffName = sStaffName + Space(20 - sLenS)
                        sRcptNo = sRcptNo + Space(11 - sLenR)
                        StrmWrter.WriteLine(sCust & sStaffName & sRcptNo)

                    End With

                End While
            End If

            tmpRdr.Close()
            StrmWrter.WriteLine("==========================================" & vbLf)
            '------------------------------------------------------------------------------
            StrmWrter.WriteLine("==========================================")
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "SALES" & EscCmd & "!" & Chr(0))
            StrmWrter.WriteLine("*****************************************")

            ' vP is 100, the last row index of sArray.
            Dim vP As Single = sArray.GetUpperBound(0)

            i = 0

            While i <= vP
                ' The first empty code ends the list. Rows after the last collected staff member
                ' are never filled.
                If sArray(i, 0) = "" Then Exit While 'EXIT AT END OF ARRAY
                sStaffCode = sArray(i, 0) 'STAFF CODE
                sStaffName = sArray(i, 1) 'STAFF NAME
                sTotal = 0

                t = 0
                ' Clears the per-staff slots. The amounts are reset to 0, which the string slots
                ' store as "0".
                For t = 0 To Tot.GetUpperBound(0)
                    Tot(t, 0) = ""
                    Tot(t, 1) = 0
                Next

                ' Turns the placeholder back into a blank REPC for the query, and labels the
                ' section as counter sales.
                If sStaffCode = "UNALLOCATED" Then
                    sStaffCode = ""
                    sStaffName = "COUNTER SALES"
                End If

                StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "STAFF: " & sStaffName & EscCmd & "!" & Chr(0))
                StrmWrter.WriteLine("")

                'GET REP'S TRANSACTIONS
                tmpCmd = New MySqlCommand("SELECT TRANSNO,TTYPE,ACC,NAME,DATE,TIME FROM DTRANS WHERE (TTYPE = 'CS' OR TTYPE = 'CR' OR TTYPE = 'DCS') AND " &
                                          " CO = @CO AND REPC = @REPC AND PROCESSED = 'N' ORDER BY TTYPE,TRANSNO,DATE,TIME", tmpConn)
                tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                tmpCmd.Parameters.AddWithValue("@REPC", sStaffCode)

                tmpRdr = tmpCmd.ExecuteReader

                While tmpRdr.Read
                    With tmpRdr
                        ' A row with the same receipt number and type as the previous row is
                        ' skipped, so its payments are not fetched and counted a second time.
                        If sRcpt = .Item("TRANSNO") And sRcptType = .Item("TTYPE") Then

                        Else
                            sHeader = ""
                            sRcpt = ""
                            sTableCode = ""
                            Select Case .Item("TTYPE")
                                Case "CS"
                                    sHeader = "SALE: "
                                Case "CR"
                                    sHeader = "RETURN: "
                                Case "DCS"
                                    sHeader = "TABLES: "
                                    ' Table sales are tied to their payments through the table's
                                    ' account code, which DBPAYMV is keyed by.
                                    sTableCode = .Item("ACC")
                            End Select
                            sRcpt = .Item("TRANSNO")
                            sTimeStr = .Item("TIME").ToString
                            sRcptType = .Item("TTYPE")
                            ' TIME is read as text and converted back to a DateTime only so that
                            ' it can be printed as 24-hour HH:mm after the dd/MM/yyyy date.
                            StrmWrter.WriteLine(Format(.Item("DATE"), "dd/MM/yyyy") & Space(1) & Format(CType(sTimeStr, System.DateTime), "HH:mm") & Space(4) & sHeader & sRcpt)

                            Select Case sRcptType
                                Case "CS", "CR"
                                    ' Counter sales and returns are matched in POSPAYMV by type,
                                    ' company, receipt number and date. The date is sent as
                                    ' yyyy-MM-dd text.
                                    tmpCmd = New MySqlCommand("SELECT PAYMC,PAYMV FROM POSPAYMV WHERE TTYPE = @TTYPE AND " & _
                                                                        " CO = @CO AND TRANSNO = @TRANSNO AND DATE = @DATE", tmpConnD)
                                    tmpCmd.Parameters.AddWithValue("@TTYPE", sRcptType)
                                    tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                                    tmpCmd.Parameters.AddWithValue("@TRANSNO", sRcpt)
                                    tmpCmd.Parameters.AddWithValue("@DATE", Format(.Item("DATE"), "yyyy-MM-dd"))
                                Case "DCS"
                                    tmpCmd = New MySqlCommand("SELECT PAYMC,PAYMV FROM DBPAYMV WHERE TTYPE = @TTYPE AND " & _
                                                                        " CO = @CO AND TRANSNO = @TRANSNO AND DBACC = @DBACC", tmpConnD)
                                    tmpCmd.Parameters.AddWithValue("@TTYPE", sRcptType)
                                    tmpCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                                    tmpCmd.Parameters.AddWithValue("@TRANSNO", sRcpt)
                                    tmpCmd.Parameters.AddWithValue("@DBACC", sTableCode)
                            End Select

                            ' The payment query runs on tmpConnD because tmpRdr is still open on
                            ' tmpConn.
                            tmpRdrD = tmpCmd.ExecuteReader
                            While tmpRdrD.Read
                                With tmpRdrD
                                    sPaymentType = .Item("PAYMC")
                                    sTotal = .Item("PAYMV")

                                    ' CHANGE amounts are folded into the CASH total. The printed
                                    ' detail line below still shows the original PAYMC code.
                                    If sPaymentType = "CHANGE" Then
                                        sPaymentType = "CASH"
                                    End If

                                    ' First pass: add the amount to an existing slot for this
                                    ' payment type. Because the slot holds text, + converts it to
                                    ' a number before adding.
                                    t = 0
                                    tRet = False
                                    For t = 0 To Tot.GetUpperBound(0)
                                        If Tot(t, 0) = sPaymentType Then
                                            Tot(t, 1) = Tot(t, 1) + sTotal
                                            tRet = True
                                            Exit For
                                        End If
                                    Next
                                    ' Second pass: store a new type in the first empty slot. If
                                    ' all 26 slots are taken, the amount is not recorded.
                                    If tRet = False Then
                                        t = 0
                                        For t = 0 To Tot.GetUpperBound(0)
                                            If Tot(t, 0) = "" Then
                                                Tot(t, 0) = sPaymentType
                                                Tot(t, 1) = CStr(sTotal)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    '---------------------------------------------------------------
                                    t = 0
                                    tRet = False
                                    ' The same two-pass accumulation is repeated into Tototh for
                                    ' the slip-wide totals.
                                    For t = 0 To Tototh.GetUpperBound(0)
                                        If Tototh(t, 0) = sPaymentType Then
                                            Tototh(t, 1) = Tototh(t, 1) + sTotal
                                            tRet = True
                                            Exit For
                                        End If
                                    Next
                                    If tRet = False Then
                                        t = 0
                                        For t = 0 To Tototh.GetUpperBound(0)
                                            If Tototh(t, 0) = "" Then
                                                Tototh(t, 0) = sPaymentType
                                                Tototh(t, 1) = CStr(sTotal)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' The padding makes the code, the spaces and the amount total
                                    ' 30 characters. For example, "CASH" with 125.5 gives
                                    ' "125.50", so Space(30-4-6) adds 20 spaces. A longer code and
                                    ' amount would make the count negative, and Space then throws
                                    ' into the Catch.
                                    StrmWrter.WriteLine("   >> " + .Item("PAYMC") + Space(30 - Len(.Item("PAYMC")) - Len(Format(.Item("PAYMV"), "Standard"))) + Format(.Item("PAYMV"), "Standard"))
                                End With
                            End While
                            tmpRdrD.Close()

                            StrmWrter.WriteLine(".........................................")

                        End If
                    End With
                End While
                tmpRdr.Close()

                StrmWrter.WriteLine("")

                ' Prints this staff member's subtotal for each payment type that was used, in the
                ' order the types were first seen.
                t = 0
                For t = 0 To Tot.GetUpperBound(0)
                    If Tot(t, 0) <> "" Then
                        sPaymentType = Tot(t, 0)
                        sTotal = Tot(t, 1)
                        If sPaymentType = "CHANGE" Then
                            sPaymentType = "CASH"
                        End If
                        ' Maps the stored payment codes to printed names. Any other code prints
                        ' unchanged.
                        If sPaymentType = "CASH" Then
                            sPaymentType = "CASH"
                        ElseIf sPaymentType = "CRCARD" Then
                            sPaymentType = "CREDIT CARD"
                        ElseIf sPaymentType = "CHEQ" Then
                            sPaymentType = "CHEQUE"
                        ElseIf sPaymentType = "DBCARD" Then
                            sPaymentType = "DEBIT CARD"
                        End If

                        ' Uses the same 30-character alignment as the detail lines, with one extra
                        ' leading space.
                        StrmWrter.WriteLine("     >> " & sPaymentType & Space(30 - Len(sPaymentType) - Len(Format(sTotal, "Standard"))) & Format(sTotal, "Standard"))
                    End If
                Next t

                StrmWrter.WriteLine("*****************************************")

                i += 1
            End While

            StrmWrter.WriteLine("")
            StrmWrter.WriteLine("_________________________________________")
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "STAFF TOTALS" & EscCmd & "!" & Chr(0))

            t = 0
            ' Sums every payment type across all printed staff into dGrandTotal while listing the
            ' types.
            For t = 0 To Tototh.GetUpperBound(0)
                If Tototh(t, 0) <> "" Then
                    sPaymentType = Tototh(t, 0)
                    sTotal = Tototh(t, 1)
                    dGrandTotal += sTotal
                    ' Passing the running total through the Standard format text and back leaves
                    ' it rounded to two decimals after each addition.
                    dGrandTotal = Format(dGrandTotal, "Standard")

                    If sPaymentType = "CASH" Then
                        sPaymentType = "CASH"
                    ElseIf sPaymentType = "CRCARD" Then
                        sPaymentType = "CREDIT CARD"
                    ElseIf sPaymentType = "CHEQ" Then
                        sPaymentType = "CHEQUE"
                    ElseIf sPaymentType = "DBCARD" Then
                        sPaymentType = "DEBIT CARD"
                    End If
                    StrmWrter.WriteLine("     >> " & sPaymentType & Space(30 - Len(sPaymentType) - Len(Format(sTotal, "Standard"))) & Format(sTotal, "Standard"))
                End If
            Next t

            StrmWrter.WriteLine(Space(23) & "---------------")
            ' "CASH-UP TOTAL:" is 14 characters and the padding fills 24, so the amount ends at
            ' column 38. That lines up under the 23 spaces plus 15 dashes printed above.
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "CASH-UP TOTAL:" & Space(24 - Len(Format(dGrandTotal, "Standard"))) & Format(dGrandTotal, "Standard") & EscCmd & "!" & Chr(0) & vbLf)
            StrmWrter.WriteLine("_________________________________________")

            tmpConn.Close()
            tmpConnD.Close()

            StrmWrter.WriteLine()
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.co.za" & EscCmd & "!" & Chr(0))
            ' The loop runs from 0 to iUserSlipLinesCutOff inclusive, so it writes one more blank
            ' line than that setting.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff : StrmWrter.WriteLine("") : Next iSlipLines 'ADD THESE BLANK LINES AT BOTTOM OF SLIP TO ALLOW POSIBILITY OF AUTO CUT-OFF
            StrmWrter.WriteLine(Chr(29) & "VB") '<GS>"V"<66>nut....PARTIAL CUT. PRODUCDE A PART CUT BOTH LIMITED DOCKET AND STANDARD DOCKET

            Return True

        Catch ex As Exception
            ' Err.Number supplies the caption, and the final argument is passed straight to
            ' clsTopMostMessageBox.
            clsTopMostMessageBox.Show("Error: " + ex.Message, "Error Number: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            ' Runs on both the normal path and the error path, so the connections are closed even
            ' when a query or a write fails midway.
            tmpConn.Close()
            tmpConnD.Close()
        End Try

    End Function

End Class
