' Prints the items-sold-by-classification cash-up report using settings read from FRMPOS100. The
' print mode letter decides whether printing runs straight away ("A"), after a yes/no prompt
' ("R"), or after the user picks a printer ("S"). The configured number of copies is then sent to
' the slip printer, and an optional prompt can repeat the whole run.
Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

#Region "PrintReports"

    ''' <summary>
    ''' Returns True when printing finishes or the user declines; a failed slip print leaves through
    ''' Exit Function, which yields the Boolean default False.
    ''' </summary>
    Private Function PrintItemsSoldClassification() As Boolean

        Try

            Dim sRePrint As String
            Dim iCopies As Byte
            Dim iLoops As Byte

            With FRMPOS100

                sPrinter = .sCashUpPrinterIntf

                ' Any other mode value skips printing entirely but still returns True.
                If .sCashUpPrint = "A" Or .sCashUpPrint = "R" Or .sCashUpPrint = "S" Then

                    If .sCashUpPrint = "R" Then

                        If clsTopMostMessageBox.Show("Print items sold ?", "PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then

                            Return (True)

                        End If

                    End If

                    If .sCashUpPrint = "S" Then

                        If PrintDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                            ' The chosen printer replaces the interface printer taken from
                            ' FRMPOS100 for this run.
                            sPrinter = PrintDialog.PrinterSettings.PrinterName

                        Else

                            Return (True)

                        End If

                    End If

                    '' print the reports here..
                    Do

                        ' With iCashUpCopies at 0 nothing prints; at 2, each pass sends two slips.
                        iLoops = .iCashUpCopies

                        For iCopies = 1 To iLoops

                            ' Form types not starting with "Slip" send nothing, so the copy loop
                            ' produces no output.
                            If Strings.Left(.sCashUpFormType, 4) = "Slip" Then
                                If Not ESCDebTrans.ESCPOSItemsSoldClassificationPrinter(.sCashUpFormType, sPrinter, POSTrans) Then

                                    Exit Function

                                End If
                            End If

                        Next

                        ' Unless reprint is set to "Y", the outer loop runs once.
                        If .sCashUpReprint = "Y" Then

                            If clsTopMostMessageBox.Show("Re-Print ?", "RE-PRINT REQUEST", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes Then

                                sRePrint = "True"

                            Else

                                sRePrint = "False"

                            End If

                        Else

                            sRePrint = "False"

                        End If

                    Loop Until sRePrint = "False"

                End If

            End With

            Return (True)

        Catch ex As Exception

            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            ' The form closes after the error is shown, and the function then returns False.
            Call Me.Close()

        End Try


    End Function

#End Region

End Class
