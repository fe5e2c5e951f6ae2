' Prints the closing footer of a till cash-up slip to a 42-column thermal printer through a
' StreamWriter, using ESC/POS control sequences mixed into the text. It writes three parts in a
' fixed order. First comes an optional coinage breakdown with group subtotals, then a
' per-payment-type comparison of till-user and system amounts with their short/over, then the
' float figures and blank signature lines. The slip ends with a paper-cut command. The only state
' is the writer, which the caller owns and which must already be open.
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class ESCPOSFunct
#Region "THERMAL PRINTERS WITH WINDOWS DRIVER"

    ''' <summary>
    ''' Returns True once the whole footer is written. Any exception, including one from a malformed
    ''' grid value or array entry, is shown in a top-most message box and returns False, leaving a
    ''' partly written footer in the stream.
    ''' </summary>
    Private Function PrintTillCashUpFooterStandardForm(ByVal StrmWrter As StreamWriter, ByVal dClosingFloat As Double, ByVal dOpeningFloat As Double,
                                                       ByVal aPaymType As Array, ByVal grdCoinage As DataGridView) As Boolean
        Dim sSQLTable As String
        Dim sTitle As String
        Dim iRowCnt As Integer

        Dim dSHORTOVER As Double
        Dim dSYSTOTAL As Double = 0
        Dim dTillUsrTOTAL As Double = 0

        Dim dSysAmount As Double
        Dim dTillUsrAmount As Double
        Dim dShortOverAmount As Double

        Dim iCurrGroup As Byte = 0
        Dim iLoopGroup As Byte = 99
        Dim dTotalGroup As Double = 0
        Dim dGrandTotal As Double

        Dim sNAME As String
        Dim sCOUNT As String
        Dim sTOTAL As String
        Dim bLenCOUNT As Byte
        Dim bLenTOTAL As Byte

        Dim iCounter As Byte

        Try
            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))
            ' An empty coinage grid skips the whole coinage section, including its subtotals and
            ' grand total.
            If grdCoinage.RowCount <> 0 Then
                StrmWrter.WriteLine("------------------------------------------")
                StrmWrter.WriteLine("COINAGE               COUNT          TOTAL")
                StrmWrter.WriteLine("------------------------------------------")

                For iRowCnt = 0 To grdCoinage.RowCount - 1
                    ' Reads the grid by column name, so the grid must have CNAME, COUNT, TOTAL and
                    ' GRP columns.
                    sNAME = grdCoinage.Item("CNAME", iRowCnt).Value.ToString()
                    sCOUNT = grdCoinage.Item("COUNT", iRowCnt).Value
                    sTOTAL = Format(grdCoinage.Item("TOTAL", iRowCnt).Value, "Standard")
                    iCurrGroup = grdCoinage.Item("GRP", iRowCnt).Value.ToString()

                    ' The value 99 marks that no group has been seen yet, so the first row adopts
                    ' its own group without printing a subtotal.
                    If iLoopGroup = 99 Then iLoopGroup = iCurrGroup

                    ' A group change prints the previous group's subtotal only if it is non-zero.
                    ' For example, rows of group 1 totalling 10 and 5 followed by a group 2 row of
                    ' 20 print a subtotal of 15.00 before the 20 is added. A change after a zero
                    ' subtotal just switches the group silently.
                    If iLoopGroup <> iCurrGroup And dTotalGroup <> 0 Then
                        iLoopGroup = iCurrGroup
                        StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
                        StrmWrter.WriteLine("           " & Space(31 - Len(Format(dTotalGroup, "Standard"))) & Format(dTotalGroup, "Standard") & vbLf & vbCrLf)

                        dTotalGroup = 0

                    ElseIf iLoopGroup <> iCurrGroup And dTotalGroup = 0 Then
                        iLoopGroup = iCurrGroup
                    End If

                    ' Rows with a non-numeric or zero count are not printed or totalled, but they
                    ' still take part in group-change tracking above.
                    If IsNumeric(sCOUNT) And sCOUNT <> "0" Then
                        sNAME = Left(sNAME, 17).Trim()
                        ' The sTOTAL string is converted back to Double while it still holds only
                        ' the formatted amount, before it is padded below.
                        dGrandTotal += sTOTAL
                        dTotalGroup += sTOTAL

                        sSQLTable = Len(sNAME)
                        bLenCOUNT = Len(sCOUNT)
                        bLenTOTAL = Len(sTOTAL)

                        ' The name column is 19 wide, the count is right-aligned in 8 and the
                        ' total in 15, giving 42 characters to match the rules. The name was cut
                        ' to 17 characters, so it always gets at least two spaces.
                        sNAME = sNAME & Space(19 - sSQLTable)
                        sCOUNT = Space(8 - bLenCOUNT) & sCOUNT
                        sTOTAL = Space(15 - bLenTOTAL) & sTOTAL

                        StrmWrter.WriteLine(sNAME & sCOUNT & sTOTAL)
                    End If
                Next

                ' Closes the last group, whose subtotal is printed even when it is zero, because
                ' no later group change triggers it.
                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
                StrmWrter.WriteLine("           " & Space(31 - Len(Format(dTotalGroup, "Standard"))) & Format(dTotalGroup, "Standard") & vbLf & vbCrLf)

                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))
                ' The grand total is printed in a different print mode, and the trailing "!" with
                ' Chr(0) switches back before the next line.
                StrmWrter.WriteLine(EscCmd + "@" & EscCmd + "!" & Chr(24) & "COINAGE  TOTAL" & Space(28 - Len(Format(dGrandTotal, "Standard"))) & Format(dGrandTotal, "Standard") & EscCmd + "!" & Chr(0))
                StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

                StrmWrter.Write(vbLf)
            End If

            StrmWrter.WriteLine("------------------------------------------")
            StrmWrter.WriteLine("     TILL USER        SYSTEM    SHORT/OVER")
            StrmWrter.WriteLine("------------------------------------------")

            ' The array is two-dimensional. Column 0 holds the payment code, column 1 the system
            ' amount and column 2 the till user's amount, and rows with an empty code are skipped.
            For iCounter = 0 To aPaymType.GetUpperBound(0)
                If aPaymType(iCounter, 0) <> "" Then
                    '# PRINT THE PAYMENT GROUPS #################################################################
                    sTitle = aPaymType(iCounter, 0)
                    dSysAmount = aPaymType(iCounter, 1)
                    dTillUsrAmount = aPaymType(iCounter, 2)
                    ' A negative result means the till is short. For example, a till user amount
                    ' of 95 against a system amount of 100 prints -5.00.
                    dShortOverAmount = dTillUsrAmount - dSysAmount
                    dTillUsrTOTAL += dTillUsrAmount
                    dSYSTOTAL += dSysAmount

                    ' Known payment codes are printed with readable labels, and any other code is
                    ' printed as it stands.
                    If aPaymType(iCounter, 0) = "CASH" Then
                        sTitle = "CASH"
                    ElseIf aPaymType(iCounter, 0) = "CRCARD" Then
                        sTitle = "CREDIT CARD"
                    ElseIf aPaymType(iCounter, 0) = "CHEQ" Then
                        sTitle = "CHEQUE"
                    ElseIf aPaymType(iCounter, 0) = "DBCARD" Then
                        sTitle = "DEBIT CARD"
                    ElseIf aPaymType(iCounter, 0) = "VCHR" Then
                        sTitle = "VOUCHERS REDEEMED"
                    Else
                        sTitle = aPaymType(iCounter, 0)
                    End If

                    StrmWrter.WriteLine(">>" & sTitle)
                    ' Three right-aligned columns of 14 characters each hold till user, system and
                    ' short/over, filling the 42-column width. An amount wider than 14 characters
                    ' makes Space receive a negative count, which throws and ends in the Catch.
                    StrmWrter.WriteLine(Space(14 - Len(Format(dTillUsrAmount, "Standard"))) & Format(dTillUsrAmount, "Standard") & _
                         Space(14 - Len(Format(dSysAmount, "Standard"))) & Format(dSysAmount, "Standard") & _
                         Space(14 - Len(Format(dShortOverAmount, "Standard"))) & Format(dShortOverAmount, "Standard"))
                    '##############################################################################################
                End If

            Next

            StrmWrter.WriteLine("------------------------------------------" & EscCmd & "E" & Chr(1))
            StrmWrter.WriteLine(" TILL USER TOTAL" & Space(26 - Len(Format(dTillUsrTOTAL, "Standard"))) & Format(dTillUsrTOTAL, "Standard"))
            StrmWrter.WriteLine(" SYSTEM    TOTAL" & Space(26 - Len(Format(dSYSTOTAL, "Standard"))) & Format(dSYSTOTAL, "Standard"))

            StrmWrter.WriteLine(Space(27) & "---------------" & EscCmd & "E" & Chr(1))
            ' The overall short/over uses the same sign rule as each payment line, but is computed
            ' from the summed totals.
            dSHORTOVER = dTillUsrTOTAL - dSYSTOTAL
            StrmWrter.WriteLine(EscCmd + "@" & EscCmd + "!" & Chr(24) & "SHORT/OVER" & Space(32 - Len(Format(dSHORTOVER, "Standard"))) & Format(dSHORTOVER, "Standard") & EscCmd + "!" & Chr(0))
            StrmWrter.Write(vbLf)

            StrmWrter.WriteLine("   CASH-UP FLOAT" & Space(20 - Len(Format(dClosingFloat, "Standard"))) & Format(dClosingFloat, "Standard") & EscCmd + "!" & Chr(0))
            StrmWrter.WriteLine("   OPENING FLOAT" & Space(20 - Len(Format(dOpeningFloat, "Standard"))) & Format(dOpeningFloat, "Standard") & EscCmd + "!" & Chr(0))
            ' The variance is closing minus opening, so a cash-up float of 250 against an opening
            ' float of 200 prints 50.00. Equal floats omit the line.
            If dOpeningFloat <> dClosingFloat Then
                StrmWrter.WriteLine("   FLOAT VARIANCE" & Space(19 - Len(Format(dClosingFloat - dOpeningFloat, "Standard"))) & Format(dClosingFloat - dOpeningFloat, "Standard") & EscCmd + "!" & Chr(0))
            End If
            StrmWrter.Write(vbLf)

            StrmWrter.WriteLine()

            StrmWrter.WriteLine("TILL OPERATOR : _________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("DATE          : _________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("SIGNATURE     : _________________________" & vbLf)

            StrmWrter.WriteLine()

            StrmWrter.WriteLine("SUPERVISOR    : _________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("DATE          : _________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("SIGNATURE     : _________________________" & vbLf & vbLf)

            ' GS V with 66 is the ESC/POS feed-and-cut command, so it must stay the last thing
            ' written to the slip.
            StrmWrter.WriteLine(Chr(29) + "V" + Chr(66))

            Return True
        Catch ex As Exception
            ' The error is reported here instead of being rethrown, so callers must check the
            ' returned Boolean.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function
#End Region
End Class
