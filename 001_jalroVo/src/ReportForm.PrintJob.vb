' Adds two routines to the report form that print its Grid through PrintRouter, using printer
' settings read from the current sales session. Both take the session's printer name and print
' only when the mode in SessionText038 is HQ, LP or AL. For LP the user must first confirm, and
' for AL the user picks a printer. Each then prints the number of copies given by SessionCode005.
' The two differ only in whether a clerk name and PIN go to the router. On an exception the error
' is captured, shown in a timed message box, and the form is closed.
Imports System.Drawing.Printing

Partial Public NotInheritable Class ReportForm
    Inherits Form

    ''' <summary>
    ''' Returns True when printing completes or the user cancels. A failed PrintClerkList leaves
    ''' through Exit Function, which returns the default False. The clerk name and PIN are forwarded
    ''' unchanged.
    ''' </summary>
    Private Function RunPrintJob(ByVal as_clerkName As String, ByVal by_clerkPIN As String) As Boolean
        Dim mainWindow As MainForm3

        Try
            mainWindow = AppContext.Current.GetSalesSession()
            ' The PrinterName field is set here for every mode; only AL later replaces it with the
            ' dialog choice.
            PrinterName = mainWindow.SessionText039

            ' Any other mode value skips printing entirely but still reaches Return True.
            If mainWindow.SessionText038 = "HQ" Or mainWindow.SessionText038 = "LP" Or mainWindow.SessionText038 = "AL" Then      'print on local printer

                If mainWindow.SessionText038 = "LP" Then
                    ' Answering No is treated as a normal cancel and returns True, so callers see
                    ' no error.
                    If TimedMessageBox.ShowTimedMessageBox("A Local cashier printer is not connected to this PC" & vbCrLf & _
                                "Please press 'YES' to continue printing or 'NO' to cancel", "Printing", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                        Return True
                    End If
                End If

                If mainWindow.SessionText038 = "AL" Then
                    ' Cancelling the dialog also returns True without printing anything.
                    If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        PrinterName = PrintDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If

                ' When SessionText037 is CASH01 and the user answers Yes, the whole batch of
                ' copies is printed again; otherwise the batch runs once.
                Do
                    ' For example, SessionCode005 = 2 gives two copies, and 0 gives none. Only a
                    ' template name beginning with "LIST" produces output.
                    For counter As Byte = 1 To mainWindow.SessionCode005

                        If Strings.Left(mainWindow.SessionText040, 4) = "LIST" Then
                            ' The first failed copy stops all remaining copies and any repeat.
                            If Not PrintRouter.PrintClerkList(mainWindow.SessionText040, PrinterName, Grid, as_clerkName, by_clerkPIN) Then Exit Function
                        End If

                    Next
                Loop While mainWindow.SessionText037 = "CASH01" AndAlso TimedMessageBox.ShowTimedMessageBox("Do you want to open the cash-draw?", "Cash Drawer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
            End If
            mainWindow = Nothing
            Return True
        Catch ex As Exception
            ' The handler has no Return, so after an exception the function ends with False.
            Try
                ' Shows the captured message for 8000 with Err.Number in the title, then closes
                ' the form.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "SalePrinterHandler(localDevice)", "SaleHandler.vb", 1545, String.Empty, String.Empty, String.Empty, -1L, False).Message, "PrinterHandler" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                Me.Close()
            Finally
                ' Runs after the message box, even if showing it throws.
                jalroVo.AppErrorDiagnostics.Capture(ex, "SalePrinterHandler(localDevice)", "SaleHandler.vb", 1548, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Same flow as RunPrintJob, but it calls PrintList without clerk details, and its diagnostics
    ''' are tagged as a reprint.
    ''' </summary>
    Private Function RunPrintJobDefault() As Boolean
        Dim mainWindow As MainForm3

        Try
            mainWindow = AppContext.Current.GetSalesSession()
            PrinterName = mainWindow.SessionText039

            If mainWindow.SessionText038 = "HQ" Or mainWindow.SessionText038 = "LP" Or mainWindow.SessionText038 = "AL" Then      'print on local printer

                If mainWindow.SessionText038 = "LP" Then
                    If TimedMessageBox.ShowTimedMessageBox("A Local cashier printer is not connected to this PC" & vbCrLf & _
                                "Please press 'YES' to continue printing or 'NO' to cancel", "Printing", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                        Return True
                    End If
                End If

                If mainWindow.SessionText038 = "AL" Then
                    If PrintDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        PrinterName = PrintDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If

                Do
                    For counter As Byte = 1 To mainWindow.SessionCode005

                        If Strings.Left(mainWindow.SessionText040, 4) = "LIST" Then
                            If Not PrintRouter.PrintList(mainWindow.SessionText040, PrinterName, Grid) Then Exit Function
                        End If

                    Next
                Loop While mainWindow.SessionText037 = "CASH01" AndAlso TimedMessageBox.ShowTimedMessageBox("Do you want to open the cash-draw?", "Cash Drawer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
            End If
            mainWindow = Nothing
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "SaleHandler(reprint)", "SaleHandler.vb", 1613, String.Empty, String.Empty, String.Empty, -1L, False).Message, "PrinterHandler" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "SaleHandler(reprint)", "SaleHandler.vb", 1616, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

End Class
