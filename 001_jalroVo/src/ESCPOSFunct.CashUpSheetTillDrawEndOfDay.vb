' Builds the ESC/POS text for three kinds of receipt-printer slip: a cash-up coinage analysis, a
' till drawing and an end-of-day notice. Each slip comes from a header function and a footer
' function that write to the same StreamWriter. Headers begin with a printer reset, and footers
' end with blank feed lines and a paper cut, so a header must be written before its footer.
' Company details come from shared globals, and slip-specific values come from a POSFunct
' instance, a coinage DataGridView or the closing float. Every function catches its own
' exceptions, shows a message box and returns False instead of throwing.
Imports System.Drawing.Printing
Imports System
Imports System.IO

Partial Public Class ESCPOSFunct

    ''' <summary>
    ''' Resets the printer with ESC @ and prints the title in a larger print mode. It then prints
    ''' the emphasized user and till lines, the company name, any non-blank address lines and the
    ''' current date and time.
    ''' </summary>
    Private Function PrintCashUpSheetHeaderStandardForm(StrmWrter As StreamWriter) As Boolean
        Try
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(28) & "*-- CASH-UP COINAGE ANALYSIS SLIP --*" & EscCmd & "!" & Chr(0) & vbLf)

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

            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy   h:mm tt"))

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lists the non-zero coinage rows in three columns 42 characters wide, with subtotals between
    ''' groups. It then prints the grand total, the caller's closing float and the sign-off fields,
    ''' and cuts the paper. Cells are read by the column names CNAME, COUNT, TOTAL and GRP, so a
    ''' missing column or an empty cell throws and ends in the catch.
    ''' </summary>
    Private Function PrintCashUpSheetFooterStandardForm(StrmWrter As StreamWriter, dClosingFloat As Double, grdCoinage As DataGridView) As Boolean
        Dim iCtr As Integer
        Dim sCName As String
        Dim sCCount As String
        Dim sCTotal As String
        Dim bLenCCount As Byte
        Dim sLenCCount As String
        Dim bLenCTotal As Byte
        Dim dTotalCoins As Double
        ' The value 99 means no group has been seen yet, so the first row takes its own group and
        ' no subtotal prints before it.
        Dim bOldGroup As Byte = 99
        Dim bActiveGroup As Byte = 0
        Dim dGroupTotal As Double = 0
        Try
            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))
            StrmWrter.WriteLine("------------------------------------------")

            StrmWrter.WriteLine("COINAGE               COUNT          TOTAL")

            StrmWrter.WriteLine("------------------------------------------")

            For iCtr = 0 To grdCoinage.RowCount - 1
                sCName = grdCoinage.Item("CNAME", iCtr).Value.ToString
                sCCount = grdCoinage.Item("COUNT", iCtr).Value
                sCTotal = Format(grdCoinage.Item("TOTAL", iCtr).Value, "Standard")
                bActiveGroup = grdCoinage.Item("GRP", iCtr).Value.ToString

                If bOldGroup = 99 Then
                    bOldGroup = bActiveGroup
                End If


                ' Runs before the current row is added, so the subtotal belongs to the group just
                ' finished. A group whose rows were all skipped changes with no subtotal line.
                If bOldGroup <> bActiveGroup And dGroupTotal <> 0 Then
                    bOldGroup = bActiveGroup
                    StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

                    ' Right-aligns the subtotal to column 42. For example, "150.00" gives 11 + 25
                    ' spaces + 6 characters.
                    StrmWrter.WriteLine("           " & Space(31 - Len(Format(dGroupTotal, "Standard"))) & Format(dGroupTotal, "Standard") & vbLf & vbCrLf)
                    dGroupTotal = 0
                ElseIf bOldGroup <> bActiveGroup And dGroupTotal = 0 Then
                    bOldGroup = bActiveGroup
                End If

                ' Rows with a count of "0" or a non-numeric count are left off the slip and add
                ' nothing to either total.
                If IsNumeric(sCCount) And sCCount <> "0" Then
                    ' Format
                    sCName = Left(sCName, 17).Trim

                    ' sCTotal is the formatted string, so it is converted back to a number here
                    ' for both running totals.
                    dTotalCoins = dTotalCoins + sCTotal
                    dGroupTotal = dGroupTotal + sCTotal

                    sLenCCount = Len(sCName)
                    bLenCCount = Len(sCCount)
                    bLenCTotal = Len(sCTotal)

                    ' Name 17 characters at most and padded to 19, count right-aligned in 8, total
                    ' right-aligned in 15. For example, "R 50", "3" and "150.00" give 19 + 8 + 15
                    ' = 42 characters.
                    sCName = sCName & Space(19 - sLenCCount)

                    ' A count longer than 8 characters or a total longer than 15 makes Space throw
                    ' on a negative length, which aborts the slip through the catch.
                    sCCount = Space(8 - bLenCCount) & sCCount

                    sCTotal = Space(15 - bLenCTotal) & sCTotal

                    StrmWrter.WriteLine(sCName & sCCount & sCTotal)
                End If
            Next

            ' The loop prints a subtotal only when the group changes, so the last group's subtotal
            ' is always printed here. It shows 0.00 if that group had no counted rows.
            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

            StrmWrter.WriteLine("           " & Space(31 - Len(Format(dGroupTotal, "Standard"))) & Format(dGroupTotal, "Standard") & vbLf & vbCrLf)

            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

            ' ESC @ resets the emphasis before a new print mode is selected. The grand total is
            ' padded so the line is 42 characters long.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "COINAGE  TOTAL" & Space(28 - Len(Format(dTotalCoins, "Standard"))) & Format(dTotalCoins, "Standard"))

            StrmWrter.WriteLine(Space(30) & "------------" & EscCmd & "E" & Chr(1))

            StrmWrter.Write(vbLf)
            ' The closing float is the caller's value and is not taken from the grid. Print mode
            ' returns to Chr(0) afterwards so the sign-off lines print normally.
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "!" & Chr(24) & "   CLOSING FLOAT" & Space(20 - Len(Format(dClosingFloat, "Standard"))) & Format(dClosingFloat, "Standard") _
                & EscCmd & "!" & Chr(0) & vbLf)

            StrmWrter.WriteLine()
            StrmWrter.WriteLine()

            ' These blank fields are filled in by hand when the slip is signed and verified.
            StrmWrter.WriteLine("DATE          : _______________________" & vbLf)
            StrmWrter.WriteLine("NAME          : _______________________" & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _______________________" & vbLf & vbCrLf)

            StrmWrter.WriteLine("VERIFIED   BY : _______________________" & vbLf)
            StrmWrter.WriteLine("SIGNATURE     : _______________________" & vbLf)
            StrmWrter.WriteLine("SYSTEM TOTAL  : _______________________" & vbLf & vbCrLf)

            StrmWrter.WriteLine("SHORTFALL     : _______________________" & vbLf)
            StrmWrter.WriteLine("EXTRA         : _______________________" & vbLf)

            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.example" & EscCmd & "!" & Chr(0))


            ' Writes iUserSlipLinesCutOff + 1 blank lines, or none if it is negative, to feed the
            ' printed text past the cutter before the cut.
            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next

            ' GS V is the ESC/POS paper-cut command and ends the slip.
            StrmWrter.WriteLine(Chr(29) & "VB")

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same layout as the cash-up header with a different title. It adds an emphasized
    ''' line carrying the draw number from POSTrans.
    ''' </summary>
    Private Function PrintTillDrawHeaderStandardForm(StrmWrter As StreamWriter, POSTrans As POSFunct) As Boolean
        Try
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "! *-  TILL DRAWINGS  -*" & EscCmd & "!" & Chr(0) & vbLf)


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

            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy   h:mm tt") & vbLf)

            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "TILL DRAWINGS NO: " & POSTrans.sTillDrawNo & vbLf)

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints the expense code and description, the details and the total drawn from POSTrans, then
    ''' blank fields for a handwritten sign-off. It feeds and cuts the paper like the cash-up
    ''' footer.
    ''' </summary>
    Private Function PrintTillDrawFooterStandardForm(StrmWrter As StreamWriter, POSTrans As POSFunct) As Boolean
        Try

            StrmWrter.WriteLine("==========================================" & EscCmd & "E" & Chr(1))


            StrmWrter.WriteLine(POSTrans.sDrawExpCode & "/" & POSTrans.sDrawExpDescr & vbLf)
            StrmWrter.WriteLine(POSTrans.sDrawExpDetails & vbLf)

            ' "CASH DRAWINGS TOTAL" is 19 characters, and the amount is right-aligned so the line
            ' ends at column 39.
            StrmWrter.WriteLine("CASH DRAWINGS TOTAL" & Space(20 - Len(Format(POSTrans.dDrawTotalIncl, "Standard"))) & Format(POSTrans.dDrawTotalIncl, "Standard"))

            ' Returns to the normal print mode after the emphasized lines that began at the
            ' separator.
            StrmWrter.WriteLine(EscCmd & "!" & Chr(0) & vbLf)

            StrmWrter.WriteLine("DATE     : ____________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("NAME     : ____________________________" & vbLf & vbCrLf)
            StrmWrter.WriteLine("SIGNATURE: ___________________________" & vbLf)

            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.example" & EscCmd & "!" & Chr(0))


            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next

            StrmWrter.WriteLine(Chr(29) & "VB")


            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a completion line and the current date and time indented by seven spaces, then feeds
    ''' and cuts the paper.
    ''' </summary>
    Private Function PrintEndOfDayFooterStandardForm(StrmWrter As StreamWriter, POSTrans As POSFunct) As Boolean
        Try

            ' The print-mode reset is written ahead of the separator so this footer does not
            ' inherit a mode from earlier text.
            StrmWrter.WriteLine(EscCmd & "!" & Chr(0) & "==========================================" & vbLf)

            StrmWrter.WriteLine("      --- END OF DAY COMPLETED ---")
            StrmWrter.WriteLine(Space(7) & Format(Now, "dd MMMM, yyyy   h:mm tt"))
            StrmWrter.WriteLine()

            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "M" & Chr(1) & "Software: www.galledex.example" & EscCmd & "!" & Chr(0))

            For iSlipLines = 0 To FRMPOS100.iUserSlipLinesCutOff
                StrmWrter.WriteLine("")
            Next

            StrmWrter.WriteLine(Chr(29) & "VB")

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other headers, this one prints no till line and shows the company name
    ''' emphasized.
    ''' </summary>
    Private Function PrintEndOfDayHeaderStandardForm(StrmWrter As StreamWriter, POSTrans As POSFunct) As Boolean
        Try
            StrmWrter.WriteLine(EscCmd & "@" & EscCmd & "! *--  END OF DAY --*" & EscCmd & "!" & Chr(0) & vbLf)

            StrmWrter.WriteLine(EscCmd & "E" & Chr(1) & "USER: " & gsUserName & EscCmd & "!" & Chr(0))
            ' Writing vbLf through WriteLine adds a line feed plus the line terminator, leaving a
            ' blank gap below the user line.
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

            StrmWrter.WriteLine(Format(Now, "dd MMMM, yyyy   h:mm tt") & vbLf)

            Return True
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Return False
        End Try
    End Function

End Class
