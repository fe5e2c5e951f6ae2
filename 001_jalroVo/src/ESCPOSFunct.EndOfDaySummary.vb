' Builds the end-of-day summary slip for a receipt printer. It reads unprocessed transactions and
' audit rows from MySQL and writes ESC/POS text to the supplied stream writer. A single method
' does the whole job: it collects the distinct user codes with their names, totals each user's
' transactions by type and prints a block per user, while grand sub totals build up across users
' for a closing block. It then lists till drawings, resolves staff names for deleted table lines,
' prints head counts, feeds blank lines and cuts the paper. Two connections stay open throughout,
' so lookups on one can run while a reader is still open on the other.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DPUruNet

Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Returns True once the whole slip, including the paper cut, has been written. Any exception
    ''' is shown in a message box and the function falls through to its default False. The POSTrans
    ''' argument is not read here, and nothing is printed until the user list has been collected.
    ''' </summary>
    Private Function PrintEndOfDaySummaryStandardForm(ByVal StrmWrter As System.IO.StreamWriter, ByVal POSTrans As POSFunct) As Boolean
        'Purpose:   This Function handles the printing of the end of day summary report
        '           for normal users.
        'Parms:     Stream Writer
        '           
        'Returns:   True or false
        'Date:      04/07/2008
        'Altered:   04/07/2008
        Dim cnHistRep As New MySqlConnection
        Dim cmHistRep As New MySqlCommand
        Dim drHistRep As MySqlDataReader
        ' Code and name pairs loaded from the employee master, used to turn the REPC code on
        ' deleted lines into a name; it starts with 101 rows and is doubled when full.
        Dim arUserArray(100, 1) As String
        ' Holds the distinct user codes found in unprocessed transactions, with their names; a row
        ' with an empty code is skipped when printing.
        Dim arSaleArray(250, 1) As String
        ' Row index shared by the user list, the printing loop and the employee list; each stage
        ' resets it before use.
        Dim fArrayElement As Single
        Dim sTempUserCode As String
        Dim sTempUserName As String
        Dim cnTrans As New MySqlConnection
        Dim cmTrans As New MySqlCommand
        Dim drTrans As MySqlDataReader
        Dim iCSHeadCount As Integer
        Dim iDSHeadCount As Integer

        Dim dCSTotal As Double          'Counter Sales Totals
        Dim dDSTotal As Double          'Debtors Account Sales Totals
        Dim dCRTotal As Double          'Counter Return Totals
        Dim dDRTotal As Double          'Debtor Account Sales Return Totals
        Dim dTSTotal As Double          'Table Sales Totals
        Dim dTRTotal As Double          'Table Return Totals
        Dim dNLBTotal As Double         'New Lay-Byes Total
        Dim dPLBTotal As Double         'Lay-Bye Payments Total
        Dim dRFLBTotal As Double        'Refunded Lay-Byes Total
        Dim dXPLBTotal As Double        'Expired Lay-Byes Total
        Dim dDPTotal As Double          'Debtor Payments Totals
        Dim dPRTotal As Double          'Debtor Payment Reversals Totals
        Dim dPATotal As Double          'Lay-Byes Paid Up Total
        Dim dTDTotal As Double          'Till Drawing Totals
        Dim dPaymentsTotal As Double    'Total of all payments
        Dim dSSTotal As Double          'Debtor Payment Allocations Total
        ' The ...SubTotal variables hold grand totals across all users and are never reset in the
        ' user loop, while the matching ...Total variables are per-user and are zeroed after each
        ' user's block.
        Dim dCashSalesSubTotal As Double 'Sub total to calculate Cash Sales amounts
        Dim dCashReturnsSubTotal As Double 'Sub total to calculate Cash Return amounts
        Dim dCreditSalesSubTotal As Double 'Sub total to calculate Credit Sales amounts
        Dim dCreditReturnsSubTotal As Double 'Sub total to calculate Credit Return amounts
        Dim dTableSalesSubTotal As Double 'Sub total to calculate Table Sales amounts
        Dim dTableReturnsSubTotal As Double 'Sub total to calculate Table Return amounts
        Dim dNewLayByesSubTotal As Double 'Sub total to calculate New Lay-Bye amounts
        Dim dLayByePaymentsSubTotal As Double 'Sub total to calculate Lay-Bye Payment amounts
        Dim dRefundedLayByesSubTotal As Double 'Sub total to calculate Refunded Lay-Bye amounts
        Dim dExpiredLayByesSubTotal As Double 'Sub total to calculate Expired Lay-Bye amounts
        Dim dDebtorPaymentsSubTotal As Double 'Sub total to calculate Debtor Payment amounts
        Dim dPaymentReversalsSubTotal As Double 'Sub total to calculate Debtor Payment Reversal amounts
        Dim dPaidLayByesSubTotal As Double 'Sub total to calculate Lay-Byes Paid Up amounts
        Dim dTillDrawingsSubTotal As Double 'Sub total to calculate Till Drawing amounts
        Dim dPaymentsSubTotal As Double 'Sub total to calculate all payments
        Dim dPaymentAllocationsSubTotal As Double 'Sub total to calculate Debtor Payment Allocation amounts
        Dim sThisUserCode As String
        Dim sDescr1 As String
        Dim sQty As String
        Dim sCode As String
        Dim sItemCode As String
        Dim sVal As String
        Dim sTime As String
        Dim sDescr As String = ""
        Dim sRepName As String
        Dim sRepCode As String = ""
        sRepName = ""

        Try
            sThisUserCode = ""
            sTempUserCode = ""
            sTempUserName = ""
            dCSTotal = 0
            dDPTotal = 0
            dPaymentsTotal = 0
            dPRTotal = 0
            dCRTotal = 0
            dDSTotal = 0
            dDRTotal = 0
            dTDTotal = 0
            dTSTotal = 0
            dTRTotal = 0
            dPATotal = 0
            dNLBTotal = 0
            dRFLBTotal = 0
            dXPLBTotal = 0
            dPLBTotal = 0
            dCashSalesSubTotal = 0
            dDebtorPaymentsSubTotal = 0
            dPaymentsSubTotal = 0
            dPaymentReversalsSubTotal = 0
            dCashReturnsSubTotal = 0
            dCreditSalesSubTotal = 0
            dCreditReturnsSubTotal = 0
            dTillDrawingsSubTotal = 0
            dTableSalesSubTotal = 0
            dTableReturnsSubTotal = 0
            dNewLayByesSubTotal = 0
            dRefundedLayByesSubTotal = 0
            dExpiredLayByesSubTotal = 0
            dLayByePaymentsSubTotal = 0
            dPaidLayByesSubTotal = 0
            dPaymentAllocationsSubTotal = 0
            dSSTotal = 0
            ' cnHistRep carries the main readers and cnTrans the nested lookups. MySQL allows only
            ' one open reader per connection, so the user-name query cannot share the connection
            ' that is still reading DTRANS.
            cnHistRep = New MySqlConnection(gsmySQLConnectString)
            cnHistRep.Open()
            cnTrans = New MySqlConnection(gsmySQLConnectString)
            cnTrans.Open()
            ' Sorting by USERC places equal codes next to each other, which lets the loop below
            ' detect duplicates by comparing only with the previous code.
            cmHistRep = New MySqlCommand("SELECT USERC FROM DTRANS" _
               & " WHERE CO = @CO" _
               & " AND PROCESSED = 'N'" _
               & " ORDER BY USERC", cnHistRep)
            cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
            drHistRep = cmHistRep.ExecuteReader
            While drHistRep.Read()
                sTempUserCode = drHistRep.Item("USERC")
                ' When a row repeats the last code seen, jump past the lookup so each user is
                ' stored once. For example, USERC rows A, A, B give two entries, not three.
                If sTempUserCode = sThisUserCode Then
                    GoTo SkipGettingUser
                End If
                sThisUserCode = sTempUserCode
                sTempUserName = ""
                ' Stops collecting once 249 users are stored, which leaves the final rows of the
                ' 251-row array empty.
                If fArrayElement = 249 Then
                    Exit While
                End If
                cmTrans = New MySqlCommand("SELECT UNAME FROM USERM" _
                   & " WHERE USERC = @USERC", cnTrans)
                cmTrans.Parameters.AddWithValue("@USERC", sTempUserCode)
                drTrans = cmTrans.ExecuteReader
                ' When several USERM rows match, the last one read supplies the name; when none
                ' match, the name stays empty but the code is still listed.
                While drTrans.Read()
                    sTempUserName = drTrans.Item("UNAME")
                End While
                drTrans.Close()
                arSaleArray(fArrayElement, 0) = sTempUserCode
                arSaleArray(fArrayElement, 1) = sTempUserName
                fArrayElement = fArrayElement + 1
SkipGettingUser:
            End While
            drHistRep.Close()

            fArrayElement = 0
            StrmWrter.WriteLine("==========================================" & vbLf)
            ' EscCmd followed by "E" and Chr(1) switches emphasised (bold) printing on in ESC/POS.
            ' It stays on until an EscCmd "!" Chr(0) resets the print mode.
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USERS TRANSACTIONS SUMMARY:" & vbLf)
            '************** Here we print all the sale totals **************
            For fArrayElement = 0 To arSaleArray.GetUpperBound(0)
                If Not arSaleArray(fArrayElement, 0) = "" Then
                    sTempUserCode = arSaleArray(fArrayElement, 0)
                    sTempUserName = arSaleArray(fArrayElement, 1)
                    StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & " USER: " _
                      & sTempUserCode & " - " & sTempUserName & EscCmd & "!" & Chr(0))
                    ' A fresh query for each user; the parameters are added to a new command each
                    ' time, so none carry over from the previous user.
                    cmHistRep = New MySqlCommand("SELECT TTYPE,TOTAL,TAXIND,VATAMNT FROM DTRANS" _
                     & " WHERE CO = @CO" _
                     & " AND USERC = @USERC" _
                     & " AND PROCESSED = 'N'", cnHistRep)
                    cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
                    cmHistRep.Parameters.AddWithValue("@USERC", sTempUserCode)
                    drHistRep = cmHistRep.ExecuteReader
                    Do While drHistRep.Read()
                        With drHistRep
                            ' Every type adds to both the per-user total and the matching grand
                            ' sub total. Any TTYPE not listed here is ignored and affects no line
                            ' of the slip.
                            Select Case .Item("TTYPE")
                                Case "CS"
                                    ' With TAXIND "I" the TOTAL column is used alone; any other
                                    ' indicator adds VATAMNT. For example, TOTAL 100 and VATAMNT
                                    ' 15 give 100 when TAXIND is "I" and 115 otherwise.
                                    If .Item("TAXIND") = "I" Then
                                        dCSTotal = dCSTotal + .Item("TOTAL")
                                        dCashSalesSubTotal = dCashSalesSubTotal + .Item("TOTAL")
                                    Else
                                        dCSTotal = dCSTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dCashSalesSubTotal = dCashSalesSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                Case "CR"
                                    If .Item("TAXIND") = "I" Then
                                        dCRTotal = dCRTotal + .Item("TOTAL")
                                        dCashReturnsSubTotal = dCashReturnsSubTotal + .Item("TOTAL")
                                    Else
                                        dCRTotal = dCRTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dCashReturnsSubTotal = dCashReturnsSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                ' The P1 to P4 payment types count only towards the combined
                                ' payments figure and have no line of their own.
                                Case "P1", "P3"
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                Case "P2", "P4"
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                Case "TD"
                                    dTDTotal = dTDTotal + .Item("TOTAL")
                                    dTillDrawingsSubTotal = dTillDrawingsSubTotal + .Item("TOTAL")
                                Case "DAS"
                                    If .Item("TAXIND") = "I" Then
                                        dDSTotal = dDSTotal + .Item("TOTAL")
                                        dCreditSalesSubTotal = dCreditSalesSubTotal + .Item("TOTAL")
                                    Else
                                        dDSTotal = dDSTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dCreditSalesSubTotal = dCreditSalesSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                Case "DAR"
                                    If .Item("TAXIND") = "I" Then
                                        dDRTotal = dDRTotal + .Item("TOTAL")
                                        dCreditReturnsSubTotal = dCreditReturnsSubTotal + .Item("TOTAL")
                                    Else
                                        dDRTotal = dDRTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dCreditReturnsSubTotal = dCreditReturnsSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                Case "DCS"
                                    If .Item("TAXIND") = "I" Then
                                        dTSTotal = dTSTotal + .Item("TOTAL")
                                        dTableSalesSubTotal = dTableSalesSubTotal + .Item("TOTAL")
                                    Else
                                        dTSTotal = dTSTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dTableSalesSubTotal = dTableSalesSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                Case "DCR"
                                    If .Item("TAXIND") = "I" Then
                                        dTRTotal = dTRTotal + .Item("TOTAL")
                                        dTableReturnsSubTotal = dTableReturnsSubTotal + .Item("TOTAL")
                                    Else
                                        dTRTotal = dTRTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dTableReturnsSubTotal = dTableReturnsSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                ' Debtor payments and reversals are shown on their own lines and
                                ' are also counted in the combined payments figure.
                                Case "DAP"
                                    dDPTotal = dDPTotal + .Item("TOTAL")
                                    dDebtorPaymentsSubTotal = dDebtorPaymentsSubTotal + .Item("TOTAL")
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                Case "DPR"
                                    dPRTotal = dPRTotal + .Item("TOTAL")
                                    dPaymentReversalsSubTotal = dPaymentReversalsSubTotal + .Item("TOTAL")
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                Case "LS"
                                    If .Item("TAXIND") = "I" Then
                                        dNLBTotal = dNLBTotal + .Item("TOTAL")
                                        dNewLayByesSubTotal = dNewLayByesSubTotal + .Item("TOTAL")
                                    Else
                                        dNLBTotal = dNLBTotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dNewLayByesSubTotal = dNewLayByesSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                Case "P5"
                                    dPLBTotal = dPLBTotal + .Item("TOTAL")
                                    dLayByePaymentsSubTotal = dLayByePaymentsSubTotal + .Item("TOTAL")
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                Case "LPU"
                                    If .Item("TAXIND") = "I" Then
                                        dPATotal = dPATotal + .Item("TOTAL")
                                        dPaidLayByesSubTotal = dPaidLayByesSubTotal + .Item("TOTAL")
                                    Else
                                        dPATotal = dPATotal + .Item("TOTAL") + .Item("VATAMNT")
                                        dPaidLayByesSubTotal = dPaidLayByesSubTotal + .Item("TOTAL") + .Item("VATAMNT")
                                    End If
                                ' The allocation is subtracted from the allocation total but added
                                ' to payments, so in NETT PAYMENTS the two cancel. For example,
                                ' TOTAL 50 adds 50 to payments and -50 to allocations, giving 0
                                ' net.
                                Case "DPA"
                                    dSSTotal = dSSTotal - .Item("TOTAL")
                                    dPaymentAllocationsSubTotal = dPaymentAllocationsSubTotal - .Item("TOTAL")
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                                ' Expired lay-byes are printed but, unlike refunds, are not
                                ' counted in payments.
                                Case "LE"
                                    dXPLBTotal = dXPLBTotal + .Item("TOTAL")
                                    dExpiredLayByesSubTotal = dExpiredLayByesSubTotal + .Item("TOTAL")
                                Case "LR"
                                    dRFLBTotal = dRFLBTotal + .Item("TOTAL")
                                    dRefundedLayByesSubTotal = dRefundedLayByesSubTotal + .Item("TOTAL")
                                    dPaymentsTotal = dPaymentsTotal + .Item("TOTAL")
                                    dPaymentsSubTotal = dPaymentsSubTotal + .Item("TOTAL")
                            End Select
                            ' Each per-user total is rounded after every row by formatting it to
                            ' two decimals and converting it back to Double. dPATotal is not
                            ' included in this rounding.
                            dCSTotal = Format(dCSTotal, "Standard")
                            dCRTotal = Format(dCRTotal, "Standard")
                            dPaymentsTotal = Format(dPaymentsTotal, "Standard")
                            dDSTotal = Format(dDSTotal, "Standard")
                            dDRTotal = Format(dDRTotal, "Standard")
                            dTSTotal = Format(dTSTotal, "Standard")
                            dTRTotal = Format(dTRTotal, "Standard")
                            dDPTotal = Format(dDPTotal, "Standard")
                            dPRTotal = Format(dPRTotal, "Standard")
                            dSSTotal = Format(dSSTotal, "Standard")
                            dNLBTotal = Format(dNLBTotal, "Standard")
                            dRFLBTotal = Format(dRFLBTotal, "Standard")
                            dXPLBTotal = Format(dXPLBTotal, "Standard")
                            dPLBTotal = Format(dPLBTotal, "Standard")
                            dTDTotal = Format(dTDTotal, "Standard")
                        End With
                    Loop
                    'write users summary lines to print from here
                    If dCSTotal <> 0 Then
                        StrmWrter.WriteLine(" COUNTER SALES" & Space(24 - Len(Format(dCSTotal, "Standard"))) & Format(dCSTotal, "Standard"))
                    End If
                    If dCRTotal <> 0 Then
                        StrmWrter.WriteLine(" COUNTER RETURNS" & Space(22 - Len(Format(dCRTotal, "Standard"))) & Format(dCRTotal, "Standard"))
                    End If
                    If dTSTotal <> 0 Then
                        StrmWrter.WriteLine(" TABLE SALES" & Space(26 - Len(Format(dTSTotal, "Standard"))) & Format(dTSTotal, "Standard"))
                    End If
                    If dTRTotal <> 0 Then
                        StrmWrter.WriteLine(" TABLE RETURNS" & Space(24 - Len(Format(dTRTotal, "Standard"))) & Format(dTRTotal, "Standard"))
                    End If
                    If dDSTotal <> 0 Then
                        StrmWrter.WriteLine("  DEBTOR ACCOUNT SALES" & Space(16 - Len(Format(dDSTotal, "Standard"))) & Format(dDSTotal, "Standard"))
                    End If
                    If dDRTotal <> 0 Then
                        StrmWrter.WriteLine("  DEBTOR ACCOUNT RETURNS" & Space(14 - Len(Format(dDRTotal, "Standard"))) & Format(dDRTotal, "Standard"))
                    End If
                    If dDPTotal <> 0 Then
                        StrmWrter.WriteLine("  DEBTOR ACCOUNT PAYMENTS" & Space(13 - Len(Format(dDPTotal, "Standard"))) & Format(dDPTotal, "Standard"))
                    End If
                    If dPRTotal <> 0 Then
                        StrmWrter.WriteLine("  DEBTOR PAYMENTS REVERSALS" & Space(13 - Len(Format(dPRTotal, "Standard"))) & Format(dPRTotal, "Standard"))
                    End If
                    If dNLBTotal <> 0 Then
                        StrmWrter.WriteLine("  NEW LAYBYES" & Space(25 - Len(Format(dNLBTotal, "Standard"))) & Format(dNLBTotal, "Standard"))
                    End If
                    If dPATotal <> 0 Then
                        StrmWrter.WriteLine("  LAYBYES PAID UP" & Space(21 - Len(Format(dPATotal, "Standard"))) & Format(dPATotal, "Standard"))
                    End If
                    If dPLBTotal <> 0 Then
                        StrmWrter.WriteLine("  LAYBYE PAYMENTS" & Space(21 - Len(Format(dPLBTotal, "Standard"))) & Format(dPLBTotal, "Standard"))
                    End If
                    If dRFLBTotal <> 0 Then
                        StrmWrter.WriteLine("  REFUNDED LAYBYES" & Space(20 - Len(Format(dRFLBTotal, "Standard"))) & Format(dRFLBTotal, "Standard"))
                    End If
                    If dXPLBTotal <> 0 Then
                        StrmWrter.WriteLine("  EXPIRED LAYBYES" & Space(21 - Len(Format(dXPLBTotal, "Standard"))) & Format(dXPLBTotal, "Standard"))
                    End If

                    ' Unlike the conditional lines above, the payments, short/over, till drawings
                    ' and nett lines print for every user even when they are zero.
                    StrmWrter.WriteLine(vbLf)
                    StrmWrter.WriteLine("  PAYMENTS NETT" & Space(23 - Len(Format(dPaymentsTotal, "Standard"))) & Format(dPaymentsTotal, "Standard"))
                    ' dPaymentTypeVarTotal is not changed in this method, so every user block and
                    ' the grand block show the same short/over figure.
                    StrmWrter.WriteLine("  SHORT/OVER" & Space(26 - Len(Format(dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentTypeVarTotal, "Standard"))
                    If dSSTotal <> 0 Then
                        StrmWrter.WriteLine("  LESS: DEB PAYM ALLOC" & Space(16 - Len(Format(dSSTotal, "Standard"))) & Format(dSSTotal, "Standard"))
                    End If
                    StrmWrter.WriteLine("  LESS: TILL DRAWINGS" & Space(17 - Len(Format(dTDTotal, "Standard"))) & Format(dTDTotal, "Standard"))
                    StrmWrter.WriteLine(Space(27) & "-----------")
                    ' Nett payments equals payments plus till drawings plus allocations plus the
                    ' short/over figure, with each value added as stored. The trailing EscCmd "!"
                    ' Chr(0) ends the bold print mode for this user block.
                    StrmWrter.WriteLine("  NETT PAYMENTS" & Space(23 - Len(Format(dPaymentsTotal + dTDTotal + dSSTotal + dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentsTotal + dTDTotal + dSSTotal + dPaymentTypeVarTotal, "Standard") & EscCmd & "!" & Chr(0))
                    StrmWrter.WriteLine(vbLf)
                    ' Clears the per-user totals so the next user's block starts from zero; the
                    ' grand sub totals keep accumulating.
                    dCSTotal = 0
                    dDSTotal = 0
                    dPaymentsTotal = 0
                    dPRTotal = 0
                    dCRTotal = 0
                    dDRTotal = 0
                    dDPTotal = 0
                    dTSTotal = 0
                    dNLBTotal = 0
                    dTRTotal = 0
                    dRFLBTotal = 0
                    dXPLBTotal = 0
                    dPLBTotal = 0
                    dPATotal = 0
                    dTDTotal = 0
                    dSSTotal = 0
                    drHistRep.Close()
                End If
            Next
            ' Closes the per-user section and turns bold back on for the grand total lines that
            ' follow.
            StrmWrter.WriteLine("_________________________________________" & vbLf & EscCmd & "E" & Chr(1))
            '***************************************************************
            'write grand totals summary lines to print from here
            dCashSalesSubTotal = Format(dCashSalesSubTotal, "Standard")
            dCashReturnsSubTotal = Format(dCashReturnsSubTotal, "Standard")
            dPaymentsSubTotal = Format(dPaymentsSubTotal, "Standard")
            dCreditSalesSubTotal = Format(dCreditSalesSubTotal, "Standard")
            dCreditReturnsSubTotal = Format(dCreditReturnsSubTotal, "Standard")
            dTableSalesSubTotal = Format(dTableSalesSubTotal, "Standard")
            dTableReturnsSubTotal = Format(dTableReturnsSubTotal, "Standard")
            dDebtorPaymentsSubTotal = Format(dDebtorPaymentsSubTotal, "Standard")
            dPaymentReversalsSubTotal = Format(dPaymentReversalsSubTotal, "Standard")
            dPaymentAllocationsSubTotal = Format(dPaymentAllocationsSubTotal, "Standard")
            dNewLayByesSubTotal = Format(dNewLayByesSubTotal, "Standard")
            dPaidLayByesSubTotal = Format(dPaidLayByesSubTotal, "Standard")
            dRefundedLayByesSubTotal = Format(dRefundedLayByesSubTotal, "Standard")
            dExpiredLayByesSubTotal = Format(dExpiredLayByesSubTotal, "Standard")
            dLayByePaymentsSubTotal = Format(dLayByePaymentsSubTotal, "Standard")
            dTillDrawingsSubTotal = Format(dTillDrawingsSubTotal, "Standard")

            ' The grand block repeats the layout of the per-user block but uses the sub totals
            ' gathered across all users.
            If dCashSalesSubTotal <> 0 Then
                StrmWrter.WriteLine(" COUNTER SALES" & Space(24 - Len(Format(dCashSalesSubTotal, "Standard"))) & Format(dCashSalesSubTotal, "Standard"))
            End If
            If dCashReturnsSubTotal <> 0 Then
                StrmWrter.WriteLine(" COUNTER RETURNS" & Space(22 - Len(Format(dCashReturnsSubTotal, "Standard"))) & Format(dCashReturnsSubTotal, "Standard"))
            End If
            If dTableSalesSubTotal <> 0 Then
                StrmWrter.WriteLine(" TABLE SALES" & Space(26 - Len(Format(dTableSalesSubTotal, "Standard"))) & Format(dTableSalesSubTotal, "Standard"))
            End If
            If dTableReturnsSubTotal <> 0 Then
                StrmWrter.WriteLine(" TABLE RETURNS" & Space(24 - Len(Format(dTableReturnsSubTotal, "Standard"))) & Format(dTableReturnsSubTotal, "Standard"))
            End If
            If dCreditSalesSubTotal <> 0 Then
                StrmWrter.WriteLine("  DEBTOR ACCOUNT SALES" & Space(16 - Len(Format(dCreditSalesSubTotal, "Standard"))) & Format(dCreditSalesSubTotal, "Standard"))
            End If
            If dCreditReturnsSubTotal <> 0 Then
                StrmWrter.WriteLine("  DEBTOR ACCOUNT RETURNS" & Space(14 - Len(Format(dCreditReturnsSubTotal, "Standard"))) & Format(dCreditReturnsSubTotal, "Standard"))
            End If
            If dDebtorPaymentsSubTotal <> 0 Then
                StrmWrter.WriteLine("  DEBTOR ACCOUNT PAYMENTS" & Space(13 - Len(Format(dDebtorPaymentsSubTotal, "Standard"))) & Format(dDebtorPaymentsSubTotal, "Standard"))
            End If
            If dPaymentReversalsSubTotal <> 0 Then
                StrmWrter.WriteLine("  DEBTOR PAYMENTS REVERSALS" & Space(13 - Len(Format(dPaymentReversalsSubTotal, "Standard"))) & Format(dPaymentReversalsSubTotal, "Standard"))
            End If
            If dNewLayByesSubTotal <> 0 Then
                StrmWrter.WriteLine("  NEW LAYBYES" & Space(25 - Len(Format(dNewLayByesSubTotal, "Standard"))) & Format(dNewLayByesSubTotal, "Standard"))
            End If
            If dPaidLayByesSubTotal <> 0 Then
                StrmWrter.WriteLine("  LAYBYES PAID UP" & Space(21 - Len(Format(dPaidLayByesSubTotal, "Standard"))) & Format(dPaidLayByesSubTotal, "Standard"))
            End If
            If dLayByePaymentsSubTotal <> 0 Then
                StrmWrter.WriteLine("  LAYBYE PAYMENTS" & Space(21 - Len(Format(dLayByePaymentsSubTotal, "Standard"))) & Format(dLayByePaymentsSubTotal, "Standard"))
            End If
            If dRefundedLayByesSubTotal <> 0 Then
                StrmWrter.WriteLine("  REFUNDED LAYBYES" & Space(20 - Len(Format(dRefundedLayByesSubTotal, "Standard"))) & Format(dRefundedLayByesSubTotal, "Standard"))
            End If
            If dExpiredLayByesSubTotal <> 0 Then
                StrmWrter.WriteLine("  EXPIRED LAYBYES" & Space(21 - Len(Format(dExpiredLayByesSubTotal, "Standard"))) & Format(dExpiredLayByesSubTotal, "Standard"))
            End If

            StrmWrter.WriteLine(vbLf)
            ' Blank WriteLine calls space out the grand block, which the per-user blocks do not.
            StrmWrter.WriteLine("  PAYMENTS NETT" & Space(23 - Len(Format(dPaymentsSubTotal, "Standard"))) & Format(dPaymentsSubTotal, "Standard"))
            StrmWrter.WriteLine()
            StrmWrter.WriteLine("  SHORT/OVER" & Space(26 - Len(Format(dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentTypeVarTotal, "Standard"))
            StrmWrter.WriteLine()
            If dPaymentAllocationsSubTotal <> 0 Then
                StrmWrter.WriteLine("  LESS: DEB PAYM ALLOC" & Space(16 - Len(Format(dPaymentAllocationsSubTotal, "Standard"))) & Format(dPaymentAllocationsSubTotal, "Standard"))
                StrmWrter.WriteLine()
            End If
            ' The reset sequence at the end of this line drops bold, so the till drawing details
            ' print in normal type.
            StrmWrter.WriteLine("  LESS: TILL DRAWINGS" & Space(17 - Len(Format(dTillDrawingsSubTotal, "Standard"))) & Format(dTillDrawingsSubTotal, "Standard") & EscCmd & "!" & Chr(0))
            ' Lists each unprocessed till drawing whenever the grand till drawings total is
            ' non-zero.
            If Not dTillDrawingsSubTotal = 0 Then
                'a till drawing has taken place so show who
                cmHistRep = New MySqlCommand("SELECT DATE,NAME,TOTAL,DESCR1 FROM DTRANS" _
                   & " WHERE CO = @CO" _
                   & " AND PROCESSED = 'N'" _
                   & " AND TTYPE = 'TD'", cnHistRep)
                cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
                drHistRep = cmHistRep.ExecuteReader
                Do While drHistRep.Read()
                    With drHistRep
                        ' NAME and DESCR1 are cut to 22 characters and trimmed, so each detail
                        ' line fits the slip width.
                        StrmWrter.WriteLine("   >" & Left(.Item("NAME"), 22).Trim)
                        StrmWrter.WriteLine("   >" & Left(.Item("DESCR1"), 22).Trim)
                        StrmWrter.WriteLine("   >" & Format(.Item("TOTAL"), "Standard") & vbLf)
                    End With
                Loop
                drHistRep.Close()
            End If
            ' The separator line resets the print mode, and the final nett line then switches bold
            ' on again just for itself.
            StrmWrter.WriteLine(Space(27) & "-----------" & EscCmd & "!" & Chr(0))
            ' The same formula as the per-user nett line, applied to the grand sub totals.
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "  NETT PAYMENTS" & Space(23 - Len(Format(dPaymentsSubTotal + dTillDrawingsSubTotal + dPaymentAllocationsSubTotal + dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentsSubTotal + dTillDrawingsSubTotal + dPaymentAllocationsSubTotal + dPaymentTypeVarTotal, "Standard") & EscCmd & "!" & Chr(0) & vbLf)
            'load list array
            fArrayElement = 0
            ' Loads every employee of the company so that staff codes on the deleted lines below
            ' can be shown as first name plus surname.
            cmTrans = New MySqlCommand("SELECT EMPCODE,EMPSNAME,EMPFNAME FROM EMPMAST" _
                   & " WHERE CO = @CO", cnTrans)
            cmTrans.Parameters.AddWithValue("@CO", gsSYSCo)
            drTrans = cmTrans.ExecuteReader
            Do While drTrans.Read()
                sRepName = drTrans.Item("EMPFNAME") + " " + drTrans.Item("EMPSNAME")
                sRepCode = drTrans.Item("EMPCODE")
                ' When the index passes the last row, the array is doubled. For example, 101 rows
                ' (bound 100) become bound 201, which is 202 rows.
                If fArrayElement > arUserArray.GetUpperBound(0) Then
                    Dim arBigger(arUserArray.GetUpperBound(0) * 2 + 1, 1) As String
                    ' Array.Copy treats a two-dimensional array in row-major order. Because the
                    ' column count stays at 2, each existing pair keeps its row in the larger
                    ' array.
                    Array.Copy(arUserArray, arBigger, arUserArray.Length)
                    arUserArray = arBigger
                End If
                arUserArray(fArrayElement, 0) = sRepCode
                arUserArray(fArrayElement, 1) = sRepName
                fArrayElement = fArrayElement + 1
            Loop
            drTrans.Close()

            ' Prints the table lines that were deleted and have not yet appeared on an end-of-day
            ' slip.
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TABLES ITEMS VOIDS:" & EscCmd & "!" & Chr(0))
            ' Only USERAUDIT rows marked DELLINE and not yet flagged as printed (EODPRINT 'N') are
            ' read. This method does not update that flag.
            cmHistRep = New MySqlCommand("SELECT TRANSNO,TTYPE,NAME,DATE,TIME,CODE,DESCR1,QTY,ORIGVAL,ADJVAL,REPC" _
                                         & " FROM USERAUDIT" _
                                         & " WHERE CO = @CO" _
                                         & " AND EODPRINT = 'N'" _
                                         & " AND IND = 'DELLINE'", cnHistRep)
            cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
            drHistRep = cmHistRep.ExecuteReader
            Do While drHistRep.Read()
                With drHistRep
                    sTime = .Item("TIME").ToString
                    ' A TTYPE other than DCS or PRO keeps the description from the previous row;
                    ' for the first row that description is empty.
                    Select Case .Item("TTYPE")
                        Case "DCS"
                            sDescr = "CONVERT TO INVOICE"
                        Case "PRO"
                            sDescr = "AMEND TABLE ORDER"
                    End Select
                    sRepName = .Item("REPC")
                    fArrayElement = 0
                    ' A linear search that stops at the first empty code, since the employee array
                    ' is filled from row 0 without gaps. When no code matches, the raw REPC value
                    ' is printed as the staff name.
                    For fArrayElement = 0 To arUserArray.GetUpperBound(0)
                        If arUserArray(fArrayElement, 0) = "" Then
                            Exit For
                        End If
                        If arUserArray(fArrayElement, 0) = sRepName Then
                            sRepName = arUserArray(fArrayElement, 1)
                            Exit For
                        End If
                    Next
                    ' The date is printed as day/month/year, followed by the time and the
                    ' transaction number.
                    StrmWrter.WriteLine((Format(.Item("DATE"), "dd/MM/yyyy") & Space(1) & sTime & Space(3)) + .Item("TRANSNO"))
                    StrmWrter.WriteLine("TABLE: " + .Item("NAME"))
                    StrmWrter.WriteLine("* " & sDescr & " *")
                    StrmWrter.WriteLine("STAFF: " & sRepName)

                    sItemCode = .Item("CODE")
                    sDescr1 = .Item("DESCR1")
                    sVal = Format(.Item("ORIGVAL"), "Standard")
                    ' The comparison converts the string to a number. Values above 99999.99 are
                    ' reprinted without thousands separators to save width. For example, 123456.7
                    ' first formats as "123,456.70" and then becomes "123456.70".
                    If sVal > 99999.99 Then
                        sVal = Format(CDbl(sVal), "0.00")
                    End If
                    sQty = Format(.Item("QTY"), "Standard")
                    ' Quantities above 9999.99 lose their separators and decimals. For example,
                    ' 12345 formats as "12,345.00" and then becomes "12345".
                    If sQty > 9999.99 Then
                        sQty = Format(CDbl(sQty), "0")
                    End If
                    sCode = Format(.Item("ADJVAL"), "Standard")
                    ' The adjusted value follows the same width rule as the original value above.
                    If sCode > 99999.99 Then
                        sCode = Format(CDbl(sCode), "0.00")
                    End If
                    ' Quantity, description and adjusted value go to LineSaleDetailsStandardForm.
                    ' The same three variables are then written back to back, with no separator
                    ' added here.
                    LineSaleDetailsStandardForm(sQty, sDescr1, sCode, "", sItemCode)
                    StrmWrter.WriteLine(sDescr1 & sQty & sCode)
                    StrmWrter.WriteLine(".........................................")
                End With
            Loop

            drHistRep.Close()

            ' SUM returns a single row whose value is NULL when no counter sales match. The
            ' IsDBNull check then leaves the head count at its default of 0.
            cmHistRep = New MySqlCommand("SELECT SUM(HEADCOUNT) AS TOTALHEADCOUNT FROM DTRANS" _
               & " WHERE CO = @CO" _
               & " AND PROCESSED = 'N'" _
               & " AND (TTYPE = 'CS')", cnHistRep)
            cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
            drHistRep = cmHistRep.ExecuteReader
            Do While drHistRep.Read()
                With drHistRep
                    If Not IsDBNull(.Item("TOTALHEADCOUNT")) Then
                        iCSHeadCount = .Item("TOTALHEADCOUNT")
                    End If
                End With
            Loop
            drHistRep.Close()

            ' The table head count combines the DCS and DAS transaction types.
            cmHistRep = New MySqlCommand("SELECT SUM(HEADCOUNT) AS TOTALHEADCOUNT FROM DTRANS" _
               & " WHERE CO = @CO" _
               & " AND PROCESSED = 'N'" _
               & " AND (TTYPE = 'DCS' OR TTYPE = 'DAS')", cnHistRep)
            cmHistRep.Parameters.AddWithValue("@CO", gsSYSCo)
            drHistRep = cmHistRep.ExecuteReader
            Do While drHistRep.Read()
                With drHistRep
                    If Not IsDBNull(.Item("TOTALHEADCOUNT")) Then
                        iDSHeadCount = .Item("TOTALHEADCOUNT")
                    End If
                End With
            Loop
            drHistRep.Close()
            cnHistRep.Close()
            cnTrans.Close()
            StrmWrter.WriteLine()
            ' EscCmd "@" resets the printer. EscCmd "!" with Chr(24) then selects double-height
            ' emphasised print for the head count lines. The count is padded to 9 characters so it
            ' is right-aligned.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "COUNTER SALES HEAD COUNT: " & Space(9 - Len(iCSHeadCount.ToString)) & iCSHeadCount.ToString)
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TABLE SALES HEAD COUNT:   " & Space(9 - Len(iDSHeadCount.ToString)) & iDSHeadCount.ToString)
            StrmWrter.WriteLine()
            ' EscCmd "M" with Chr(1) selects the smaller font B for the footer line, and the mode
            ' is reset to normal at the end of the line.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.example" & EscCmd & "!" & Chr(0))
            ' Feeds iUserSlipLinesCutOff + 1 blank lines so the printed text moves past the cutter
            ' before the cut.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next
            ' GS "V" with 66 is the ESC/POS command that feeds the paper and then performs a
            ' partial cut.
            StrmWrter.WriteLine(Chr(29) & "V" & Chr(66))
            Return True
        Catch ex As Exception
            ' The message box is shown with an 8000 argument, passed to clsTopMostMessageBox.Show;
            ' the function then returns False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
        Finally
            ' Readers are checked before closing because the failure may have happened before
            ' either one was assigned or after it was already closed.
            If drHistRep IsNot Nothing AndAlso Not drHistRep.IsClosed Then drHistRep.Close()
            If drTrans IsNot Nothing AndAlso Not drTrans.IsClosed Then drTrans.Close()
            cnHistRep.Close()
            cnTrans.Close()
        End Try
    End Function

End Class
