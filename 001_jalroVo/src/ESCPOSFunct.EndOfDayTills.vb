' Prints the end-of-day tills section of a receipt by reading cash-up records from MySQL and
' writing column-aligned lines, with embedded printer escape sequences, to the supplied
' StreamWriter. A first pass over USERCASHUP collects up to 50 distinct till numbers and looks up
' each till's name, counters and floats in TILLM, caching them in TillList and TillFloats. A
' second pass prints each cached till and then re-queries its cash-up rows. It prints one block
' per cash-up number, with user, system and short/over columns for each payment type, followed by
' per-till totals. Every payment row is also folded into PayTypeTotals, which drives the closing
' all-tills summary.
Imports System.IO
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Reads gsmySQLConnectString, gsSYSCo and EscCmd from the surrounding code and writes only to
    ''' StrmWrter, which the caller opens and flushes. When an exception occurs, the error is shown
    ''' and the function falls through to its default return of False, so a partly written report
    ''' can remain in the stream.
    ''' </summary>
    Private Function PrintEndOfDayTillsStandardForm(ByVal StrmWrter As StreamWriter, ByVal POSTrans As POSFunct) As Boolean
        Dim DBTrans As New MySqlConnection
        ' A second connection is needed because the outer USERCASHUP reader stays open on DBTrans
        ' while each till's TILLM row is read, and a MySQL connection serves only one open reader
        ' at a time.
        Dim DBTrans2 As New MySqlConnection
        Dim DBCmd As New MySqlCommand
        Dim DBCmd2 As New MySqlCommand
        Dim MyRdr, MyRdr2 As MySqlDataReader

        Dim gMC As String
        Dim gMV, gMVSYS, gCASHUPVAR As Double
        Dim PAYTCntr As Byte
        Dim iTillCnt As Byte
        ' Rows 0 to 49 hold one till each as number, name, VOIDS value and CASHUP value, and
        ' TillFloats holds default, closing and opening float plus their variance at the same
        ' index. Row 50 is never filled because collection stops at 50 tills.
        Dim TillList(50, 3) As String
        Dim TillFloats(50, 3) As Double
        Dim gLastPRTTILLNO, gFromTill, gTILLNAME As String
        Dim gTILLVOIDS, gTILLCASHUPS As String
        Dim bFirstPrint As Boolean
        Dim dVarTotal, dTillTotal, dDefaultFloat, dCloseFloat, dOpenFloat, dFloatVariance As Double
        Dim dPriorTotal, dTILLTOTAL2, dSYSTOTAL2, dTILLVAR, dref, dTotalTotalSp, dTotalTotalSys As Double
        ' Running totals per payment code across all tills, kept as strings: column 0 is the code,
        ' 1 the user amount, 2 the system amount, 3 the recorded variance. An untouched slot is
        ' Nothing, which compares equal to "" and converts to 0, so a newly claimed slot starts
        ' its sums from zero.
        Dim PayTypeTotals(25, 3) As String
        Dim IsPayTypeinArray As Boolean

        ' Used to detect where one cash-up ends and the next begins among a till's payment rows.
        Dim MyCashupNo, MyCashupNoLast As Integer

        Try
            '
            '  NAME
            '      PrintEndOfDayTillsStandardForm
            '
            '  SYNOPSIS
            '      Private Function PrintEndOfDayTillsStandardForm(ByVal StrmWrter As StreamWriter, ByVal POSTrans As POSFunct) As Boolean
            '
            '  DESCRIPTION
            '       To send tills information to the till receipt printer as requested by the end of day routine.
            '

            gLastPRTTILLNO = ""
            gFromTill = ""
            dPriorTotal = 0
            gTILLNAME = ""
            dTillTotal = 0
            gTILLCASHUPS = CType(0, String)

            MyCashupNo = 0
            MyCashupNoLast = 0
            dref = 0

            DBTrans = New MySqlConnection(gsmySQLConnectString)
            DBTrans.Open()
            DBTrans2 = New MySqlConnection(gsmySQLConnectString)
            DBTrans2.Open()

            ' Ordering by TILLNO keeps all rows of one till together, so the change test below
            ' sees each till number once even though the table holds several rows per till.
            DBCmd = New MySqlCommand("SELECT TILLNO FROM USERCASHUP WHERE CO = @CO ORDER BY TILLNO,CASHUPNO", DBTrans)
            DBCmd.Parameters.AddWithValue("@CO", gsSYSCo)
            MyRdr = DBCmd.ExecuteReader

            Do While MyRdr.Read

                gFromTill = CType(MyRdr("TILLNO"), String)

                ' Only the first row of each till group does the lookup; the float variables are
                ' cleared first so a till with no TILLM row is stored with a blank name and zero
                ' floats.
                If gFromTill <> gLastPRTTILLNO Then
                    gLastPRTTILLNO = gFromTill
                    gTILLNAME = ""
                    gTILLVOIDS = CType(0, String)
                    gTILLCASHUPS = CType(0, String)
                    dDefaultFloat = 0
                    dOpenFloat = 0
                    dCloseFloat = 0
                    dFloatVariance = 0
                    ' Stops collecting after 50 tills (indexes 0 to 49); the GoTo skips the rest
                    ' of the reader but still reaches the Close below.
                    If iTillCnt = 50 Then
                        GoTo ExitWhile
                    End If

                    DBCmd2 = New MySqlCommand("SELECT NAME,VOIDS,CASHUP,DFLOAT,OFLOAT,CFLOAT FROM TILLM WHERE CO = @CO AND TILLNO = @TILLNO", DBTrans2)
                    DBCmd2.Parameters.AddWithValue("@CO", gsSYSCo)
                    DBCmd2.Parameters.AddWithValue("@TILLNO", gFromTill)
                    MyRdr2 = DBCmd2.ExecuteReader
                    ' If TILLM returns several rows for the till, the last row's values are the
                    ' ones kept.
                    Do While MyRdr2.Read
                        gTILLNAME = CType(MyRdr2("NAME"), String)
                        gTILLVOIDS = CType(MyRdr2("VOIDS"), String)
                        gTILLCASHUPS = CType(MyRdr2("CASHUP"), String)
                        dDefaultFloat = CType(MyRdr2("DFLOAT"), Double)
                        dOpenFloat = CType(MyRdr2("OFLOAT"), Double)
                        dCloseFloat = CType(MyRdr2("CFLOAT"), Double)
                        ' Close minus open, rounded to two decimals by formatting and parsing
                        ' back; for example 150 closing and 100 opening gives 50.00.
                        dFloatVariance = CType(Format((dCloseFloat - dOpenFloat), "0.00"), Double)
                    Loop

                    MyRdr2.Close()

                    TillList(iTillCnt, 0) = gFromTill
                    TillList(iTillCnt, 1) = gTILLNAME
                    TillList(iTillCnt, 2) = gTILLVOIDS
                    TillList(iTillCnt, 3) = gTILLCASHUPS
                    TillFloats(iTillCnt, 0) = dDefaultFloat
                    TillFloats(iTillCnt, 1) = dCloseFloat
                    TillFloats(iTillCnt, 2) = dOpenFloat
                    TillFloats(iTillCnt, 3) = dFloatVariance

                    iTillCnt += 1
                End If
            Loop
ExitWhile:
            MyRdr.Close()

            iTillCnt = 0   ' reset the counter to 0 for the printing 

            StrmWrter.WriteLine("==========================================" & vbLf)
            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TILLS CASH-UP TOTALS:" & vbLf)

            ' Walks all 51 rows; slots never filled are Nothing, which VB treats as equal to "",
            ' so they are skipped.
            For iTillCnt = 0 To CType(TillList.GetUpperBound(0), Byte)

                If TillList(iTillCnt, 0) <> "" Then
                    gFromTill = TillList(iTillCnt, 0)
                    gTILLNAME = TillList(iTillCnt, 1)
                    gTILLVOIDS = TillList(iTillCnt, 2)
                    gTILLCASHUPS = TillList(iTillCnt, 3)
                    dDefaultFloat = TillFloats(iTillCnt, 0)
                    dCloseFloat = TillFloats(iTillCnt, 1)
                    dOpenFloat = TillFloats(iTillCnt, 2)
                    dFloatVariance = TillFloats(iTillCnt, 3)
                    StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TILL NO: " & gFromTill & " / " & gTILLNAME & EscCmd & "!" & Chr(0))
                    StrmWrter.WriteLine("     COUNTER : " & gTILLVOIDS)
                    StrmWrter.WriteLine("     CASH-UPS: " & gTILLCASHUPS)
                    StrmWrter.WriteLine()
                    ' Right-aligns the amount in a 14-character column: "Standard" gives two
                    ' decimals with group separators, so 1234.5 becomes "1,234.50" (8 characters)
                    ' and gets 6 leading spaces. Text longer than the column gives Space a
                    ' negative count, which throws and ends in the Catch.
                    StrmWrter.WriteLine("     DEFAULT FLOAT: " & Space(14 - Len(Format(dDefaultFloat, "Standard"))) & Format(dDefaultFloat, "Standard"))
                    StrmWrter.WriteLine("     CLOSING FLOAT: " & Space(14 - Len(Format(dCloseFloat, "Standard"))) & Format(dCloseFloat, "Standard"))
                    StrmWrter.WriteLine("     OPENING FLOAT: " & Space(14 - Len(Format(dOpenFloat, "Standard"))) & Format(dOpenFloat, "Standard"))
                    If dFloatVariance <> 0 Then
                        ' This label is two characters longer than the float labels, so its column
                        ' is 12 wide and the amount still ends at column 34.
                        StrmWrter.WriteLine("     *FLOAT VARIANCE:*" & Space(12 - Len(Format(dFloatVariance, "Standard"))) & Format(dFloatVariance, "Standard"))
                    End If
                    StrmWrter.WriteLine()

                    ' Re-reads this till's rows on DBTrans, which is free again because the
                    ' collection reader was closed; ordering by CASHUPNO keeps each cash-up's
                    ' payment rows adjacent.
                    DBCmd = New MySqlCommand("SELECT PAYMC,PAYMV,PAYMVSYS,CASHUPVAR,DATE,TIME,CASHUPNO,OFLOAT,CFLOAT,FLOATVAR FROM USERCASHUP WHERE CO = @CO AND TILLNO = @TILLNO ORDER BY CASHUPNO", DBTrans)
                    DBCmd.Parameters.AddWithValue("@CO", gsSYSCo)
                    DBCmd.Parameters.AddWithValue("@TILLNO", gFromTill)
                    MyRdr = DBCmd.ExecuteReader
                    Do While MyRdr.Read

                        MyCashupNo = CType(MyRdr("CASHUPNO"), Integer)
                        ' A new block starts when the cash-up number changes or on the first row
                        ' of a till, since bFirstPrint is False then; the second test gives a
                        ' header to a till whose first cash-up number matches the previous till's
                        ' last one. Example: rows numbered 1, 1, 2 print header 1, two payment
                        ' lines, the subtotal for 1, then header 2.
                        If MyCashupNo <> MyCashupNoLast OrElse Not bFirstPrint Then
                            If bFirstPrint Then
                                StrmWrter.WriteLine("------------------------------------------")
                                ' Closes the previous cash-up with its user total, system total
                                ' and their difference, each in a 14-character column so the three
                                ' fill the 42-character width of the rule lines.
                                dTILLVAR = dTotalTotalSp - dTotalTotalSys
                                StrmWrter.WriteLine(Space(14 - Len(Format(dTotalTotalSp, "Standard"))) & Format(dTotalTotalSp, "Standard") & Space(14 - Len(Format(dTotalTotalSys, "Standard"))) & Format(dTotalTotalSys, "Standard") & Space(14 - Len(Format(dTILLVAR, "Standard"))) & Format(dTILLVAR, "Standard"))
                                StrmWrter.WriteLine()
                            End If
                            MyCashupNoLast = MyCashupNo
                            StrmWrter.WriteLine(Space(2) & "***********************************")
                            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "  CASH-UP NO: " & MyCashupNo.ToString & Space(3) & Format(MyRdr("DATE"), "dd/MM/yyyy") & Space(1) & MyRdr("TIME").ToString & EscCmd & "!" & Chr(0))
                            StrmWrter.WriteLine()
                            StrmWrter.WriteLine("     CLOSING FLOAT: " & Space(14 - Len(Format((MyRdr("CFLOAT")), "Standard"))) & Format((MyRdr("CFLOAT")), "Standard"))
                            StrmWrter.WriteLine("     OPENING FLOAT: " & Space(14 - Len(Format((MyRdr("OFLOAT")), "Standard"))) & Format((MyRdr("OFLOAT")), "Standard"))
                            If (MyRdr("FLOATVAR")) <> 0 Then
                                StrmWrter.WriteLine("     *FLOAT VARIANCE:*" & Space(12 - Len(Format((MyRdr("FLOATVAR")), "Standard"))) & Format((MyRdr("FLOATVAR")), "Standard"))
                            End If
                            StrmWrter.WriteLine()
                            ' Per-cash-up sums restart here; dTILLTOTAL2 and dSYSTOTAL2 are not
                            ' reset, so they keep adding up the whole till.
                            dTillTotal = 0
                            dTotalTotalSp = 0
                            dTotalTotalSys = 0
                            dTILLVAR = 0

                            bFirstPrint = False
                            StrmWrter.WriteLine("------------------------------------------")
                            StrmWrter.WriteLine("     TILL USER        SYSTEM    SHORT/OVER")
                            StrmWrter.WriteLine("------------------------------------------")
                        End If
                        gMC = CType(MyRdr("PAYMC"), String)
                        gMV = CType(MyRdr("PAYMV"), Double)
                        gMVSYS = CType(MyRdr("PAYMVSYS"), Double)

                        gCASHUPVAR = CType(MyRdr("CASHUPVAR"), Double)

                        PAYTCntr = 0
                        IsPayTypeinArray = False
                        ' First pass looks for the code already in the table and adds this row's
                        ' three amounts to it.
                        For PAYTCntr = 0 To CType(PayTypeTotals.GetUpperBound(0), Byte)
                            If (PayTypeTotals(PAYTCntr, 0) = gMC) Then
                                PayTypeTotals(PAYTCntr, 1) = CType(CType(PayTypeTotals(PAYTCntr, 1), Double) + gMV, String)
                                PayTypeTotals(PAYTCntr, 2) = CType(CType(PayTypeTotals(PAYTCntr, 2), Double) + gMVSYS, String)
                                PayTypeTotals(PAYTCntr, 3) = CType(CType(PayTypeTotals(PAYTCntr, 3), Double) + gCASHUPVAR, String)
                                IsPayTypeinArray = True
                                Exit For
                            End If
                        Next PAYTCntr
                        ' For an unseen code, claims the first empty slot, whose Nothing amounts
                        ' convert to 0 before adding. If all 26 slots already hold other codes,
                        ' the row is left out of the grand totals.
                        If IsPayTypeinArray = False Then
                            PAYTCntr = 0
                            For PAYTCntr = 0 To CType(PayTypeTotals.GetUpperBound(0), Byte)
                                If (PayTypeTotals(PAYTCntr, 0) = "") Then
                                    PayTypeTotals(PAYTCntr, 0) = gMC
                                    PayTypeTotals(PAYTCntr, 1) = CType(CType(PayTypeTotals(PAYTCntr, 1), Double) + gMV, String)
                                    PayTypeTotals(PAYTCntr, 2) = CType(CType(PayTypeTotals(PAYTCntr, 2), Double) + gMVSYS, String)
                                    PayTypeTotals(PAYTCntr, 3) = CType(CType(PayTypeTotals(PAYTCntr, 3), Double) + gCASHUPVAR, String)
                                    Exit For
                                End If
                            Next PAYTCntr
                        End If

                        dPriorTotal = dPriorTotal + dVarTotal
                        dPriorTotal = CType(Format(dPriorTotal, "0.00"), Double)

                        dTillTotal = dTillTotal + dVarTotal
                        dTillTotal = CType(Format(dTillTotal, "0.00"), Double)
                        ' Each running sum is rounded to two decimals after every addition by
                        ' formatting and parsing back, so binary drift does not build up; for
                        ' example 0.1 + 0.2 is stored as 0.3 rather than 0.30000000000000004.
                        dTotalTotalSp = CType(Format((dTotalTotalSp + gMV), "0.00"), Double)
                        dTotalTotalSys = CType(Format((dTotalTotalSys + gMVSYS), "0.00"), Double)
                        dTILLTOTAL2 = CType(Format((dTILLTOTAL2 + gMV), "0.00"), Double)
                        dSYSTOTAL2 = CType(Format((dSYSTOTAL2 + gMVSYS), "0.00"), Double)
                        ' Marks that this till has printed payment lines, which arms the subtotal
                        ' at the next cash-up change and the till totals after the loop.
                        bFirstPrint = True

                        dref += dVarTotal
                        dref = CType(Format(dref, "0.00"), Double)

                        ' Maps stored payment codes to printed labels, and any other code prints
                        ' unchanged. The table keeps the raw code, so the grand summary repeats
                        ' the same mapping.
                        Select Case gMC
                            Case "CASH"
                                gMC = "CASH"
                            Case "CRCARD"
                                gMC = "CREDIT CARD"
                            Case "CHEQ"
                                gMC = "CHEQUE"
                            Case "DBCARD"
                                gMC = "DEBIT CARD"
                            Case "VCHR"
                                gMC = "VOUCHERS REDEEMED"
                        End Select

                        StrmWrter.WriteLine(">>" & gMC)
                        StrmWrter.WriteLine(Space(14 - Len(Format(gMV, "Standard"))) & Format(gMV, "Standard") & Space(14 - Len(Format(gMVSYS, "Standard"))) & Format(gMVSYS, "Standard") & Space(14 - Len(Format(gCASHUPVAR, "Standard"))) & Format(gCASHUPVAR, "Standard"))

                    Loop

                    ' Runs only if the till had at least one cash-up row; a till with none prints
                    ' its header and floats but no totals.
                    If bFirstPrint Then
                        StrmWrter.WriteLine("------------------------------------------")
                        dTILLVAR = dTotalTotalSp - dTotalTotalSys
                        StrmWrter.WriteLine(Space(14 - Len(Format(dTotalTotalSp, "Standard"))) & Format(dTotalTotalSp, "Standard") & Space(14 - Len(Format(dTotalTotalSys, "Standard"))) & Format(dTotalTotalSys, "Standard") & Space(14 - Len(Format(dTILLVAR, "Standard"))) & Format(dTILLVAR, "Standard"))
                        StrmWrter.WriteLine()
                        ' The label and the 26-character field together take 41 columns, the same
                        ' width as the TOTAL and SHORT/OVER lines.
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TILL USER TOTAL" & Space(26 - Len(Format(dTILLTOTAL2, "Standard"))) & Format(dTILLTOTAL2, "Standard"))
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "SYSTEM    TOTAL" & Space(26 - Len(Format(dSYSTOTAL2, "Standard"))) & Format(dSYSTOTAL2, "Standard"))
                        StrmWrter.WriteLine(Space(27) & "---------------" & EscCmd & "E" & Chr(1))
                        ' Short/over for the whole till is user minus system; for example, 500.00
                        ' counted against 510.00 recorded prints -10.00.
                        dPaymentTypeVarTotal = (dTILLTOTAL2 - dSYSTOTAL2)
                        StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "SHORT/OVER" & Space(31 - Len(Format(dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentTypeVarTotal, "Standard") & EscCmd & "!" & Chr(0))
                        StrmWrter.WriteLine("........................................." & vbLf & EscCmd & "E" & Chr(1))

                        bFirstPrint = False
                    End If

                    ' Per-till sums are cleared so the next till starts from zero.
                    dPriorTotal = 0
                    dSYSTOTAL2 = 0
                    dTILLTOTAL2 = 0
                    MyRdr.Close()
                End If
            Next

            StrmWrter.WriteLine("_________________________________________" & vbLf & EscCmd & "E" & Chr(1))
            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("   TOTALS USER        SYSTEM    SHORT/OVER")
            StrmWrter.WriteLine("------------------------------------------")

            PAYTCntr = 0
            dTILLTOTAL2 = 0
            dSYSTOTAL2 = 0
            ' Grand summary: one entry per payment code in first-seen order, each showing the
            ' user, system and variance sums over every till and cash-up.
            For PAYTCntr = 0 To CType(PayTypeTotals.GetUpperBound(0), Byte)
                If (PayTypeTotals(PAYTCntr, 0) <> "") Then
                    gMC = PayTypeTotals(PAYTCntr, 0)
                    dVarTotal = CType(PayTypeTotals(PAYTCntr, 1), Double)
                    dTillTotal += dVarTotal
                    dTillTotal = CType(Format(dTillTotal, "Standard"), Double)
                    gMV = CType(PayTypeTotals(PAYTCntr, 1), Double)
                    gMVSYS = CType(PayTypeTotals(PAYTCntr, 2), Double)
                    ' The variance column is the sum of the stored CASHUPVAR values, not
                    ' recomputed from the two totals.
                    gCASHUPVAR = CType(PayTypeTotals(PAYTCntr, 3), Double)
                    dTILLTOTAL2 += gMV
                    dSYSTOTAL2 += gMVSYS
                    Select Case gMC
                        Case "CASH"
                            gMC = "CASH"
                        Case "CRCARD"
                            gMC = "CREDIT CARD"
                        Case "CHEQ"
                            gMC = "CHEQUE"
                        Case "DBCARD"
                            gMC = "DEBIT CARD"
                        Case "VCHR"
                            gMC = "VOUCHERS REDEEMED"
                    End Select

                    StrmWrter.WriteLine(">>" & gMC)
                    StrmWrter.WriteLine(Space(14 - Len(Format(gMV, "Standard"))) & Format(gMV, "Standard") & Space(14 - Len(Format(gMVSYS, "Standard"))) & Format(gMVSYS, "Standard") & Space(14 - Len(Format(gCASHUPVAR, "Standard"))) & Format(gCASHUPVAR, "Standard"))
                End If
            Next
            StrmWrter.WriteLine()
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TOTAL  TILLS" & Space(29 - Len(Format(dTILLTOTAL2, "Standard"))) & Format(dTILLTOTAL2, "Standard"))
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "TOTAL SYSTEM" & Space(29 - Len(Format(dSYSTOTAL2, "Standard"))) & Format(dSYSTOTAL2, "Standard"))
            StrmWrter.WriteLine(Space(27) & "---------------" & EscCmd & "E" & Chr(1))
            ' Grand short/over across all tills; this is the value dPaymentTypeVarTotal holds once
            ' the method returns.
            dPaymentTypeVarTotal = (dTILLTOTAL2 - dSYSTOTAL2)
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "SHORT/OVER" & Space(31 - Len(Format(dPaymentTypeVarTotal, "Standard"))) & Format(dPaymentTypeVarTotal, "Standard") & EscCmd & "!" & Chr(0))

            ' Both connections are closed only after every reader is done; the Catch also closes
            ' them before reporting.
            DBTrans.Close()
            DBTrans2.Close()
            Return True

        Catch ex As Exception
            DBTrans.Close()
            DBTrans2.Close()
            ' No Return follows the message box, so the function yields its default of False.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

        End Try
    End Function


End Class
