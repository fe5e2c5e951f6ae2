' Completes a sale on this form and prints its slips. CompleteSale shows a selection dialog and
' then either saves one sale for the current customer or saves one sale per ticked customer row.
' Each save runs through SaveSale, which loads the header and then the lines through Session and
' records the customer code. If any save fails, the main form's state is set to Cancelled and this
' form closes. Two print routines take their printer, mode, copy count and repeat setting from the
' main form's session values, and may ask the user or show a print dialog before printing. The
' remaining handlers forward to ConfirmPayment, change the window state, or send arrow keys to the
' grid.
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports CrystalDecisions.Shared

Partial Public Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only while PayButton is enabled: it sets IsPrintEnabled first, then calls
    ''' ConfirmPayment with ExportButton as the sender.
    ''' </summary>
    Private Sub OnAutoRefreshTick(sender As Object, e As EventArgs)
        If PayButton.Enabled Then
            IsPrintEnabled = True
            ConfirmPayment(ExportButton, Nothing)
        End If
    End Sub
    Public Sub CompleteSale(sender As Object, e As EventArgs)
        If CashButton.Enabled Then
            ' IsRefreshing is reset before the dialog opens, so the save work below runs only if
            ' the flag is True once ShowDialog returns.
            IsRefreshing = False
            Session.Shift = 0
            ' Shift was set to 0 on the line above, so the Default branch is the one taken.
            Select Case Session.Shift
                Case 0 'Default
                    AppContext.Current.SelectionDialog.ShowDialog()
                    If IsRefreshing Then

                        ' The form stays disabled through the saves below and is re-enabled only
                        ' after the logo step.
                        Me.Enabled = False
                        With Session
                            ' If not reviewed, one sale is saved for the current CustomerCode. If
                            ' reviewed, SaveSale runs once for each ticked grid row.
                            If Not .IsReviewed Then
                                LineNumber = 0.0
                                If Not SaveSale() Then Exit Sub
                            Else
                                Dim rowIndex As Integer = 0
                                LineNumber = 0.0
                                For rowIndex = 0 To AppContext.Current.SelectionDialog.SelectionGrid.RowCount - 1
                                    ' A row counts as ticked when column "1" holds 1 or True, and
                                    ' column "3" supplies that row's customer code. With three
                                    ' ticked rows SaveSale runs three times, and the first failure
                                    ' exits the sub.
                                    If AppContext.Current.SelectionDialog.SelectionGrid.Item("1", rowIndex).Value = 1 Or AppContext.Current.SelectionDialog.SelectionGrid.Item("1", rowIndex).Value = True Then
                                        .CustomerCode = AppContext.Current.SelectionDialog.SelectionGrid.Item("3", rowIndex).Value
                                        If Not SaveSale() Then Exit Sub
                                    End If
                                Next rowIndex
                                AppContext.Current.SelectionDialog.Close()

                                ' Cleared after the loop so the last ticked row's customer is not
                                ' left in Session.
                                .CustomerCode = String.Empty
                            End If
                            ' Sets LineNumber one past the grid's rows, so a grid with 3 rows
                            ' gives 4.
                            LineNumber = ResultsGrid.RowCount + 1
                            If ImagePath <> String.Empty Then
                                LogoPictureBox.ImageLocation = ImagePath
                            End If
                        End With
                        Me.Enabled = True

                        AutoRefresh = True
                        IsCleared = True
                        RefreshSaleView(True)
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both the header and the lines load. On either failure it marks the
    ''' main form Cancelled, sets _closeRequested, closes the form and falls out of the function,
    ''' which then returns the Boolean default False. IsArchived stays True during LoadSaleLines and
    ''' is reset only on success.
    ''' </summary>
    Public Function SaveSale() As Boolean
        With Session
            If Not .LoadSaleHeader(.DocumentType, .CustomerCode, True, ._remarkOne, ._remarkTwo) Then
                AppContext.Current.MainForm.CurrentState = TransactionKind.Cancelled
                _closeRequested = True
                Me.Close()
                Exit Function
            Else
                .IsPaid = True
                .IsArchived = True
                If Not .LoadSaleLines(.DocumentType, .CustomerCode, AppContext.Current.MainForm.CurrentState, ResultsGrid, LocalConnection, ReaderConnection, AppContext.Current.MainForm.SessionText074, BaseAmount, AmountPaid, ItemCount, ImagePath, LineNumber) Then
                    AppContext.Current.MainForm.CurrentState = TransactionKind.Cancelled
                    _closeRequested = True
                    Me.Close()
                    Exit Function
                Else
                    .IsArchived = False
                    ' Codes keeps the customer codes of at most 50 successful saves. Once
                    ' _savedRowCount reaches 50, later codes are not stored, but the save still
                    ' returns True.
                    If _savedRowCount < 50 Then
                        .Codes(_savedRowCount, 0) = .CustomerCode
                        _savedRowCount += 1
                    End If
                    Return True
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Does nothing while the form is hidden or disabled. Otherwise it steps through minimized,
    ''' maximized and minimized, so the window ends minimized, then repaints and processes pending
    ''' messages.
    ''' </summary>
    Private Sub RefreshLayout(sender As Object, e As EventArgs) Handles CloseButton.Click
        If Me.Visible = False Or Me.Enabled = False Then
            Exit Sub
        End If
        WindowState = FormWindowState.Minimized
        WindowState = FormWindowState.Maximized
        WindowState = FormWindowState.Minimized
        Me.Refresh()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Uses the same hidden-or-disabled guard as RefreshLayout, then maximizes the window.
    ''' </summary>
    Private Sub MaximizeIfVisible(sender As Object, e As EventArgs)
        If Me.Visible = False Or Me.Enabled = False Then
            Exit Sub
        End If
        WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Returns True when no printer is configured, when the mode is not one that prints, or when
    ''' the user declines or cancels. Returns False when a print call reports failure or an
    ''' exception is caught.
    ''' </summary>
    Private Function PrintReceipt2() As Boolean 'This should always work
        ' This label goes to the report for the first copy; copies 2 onward use
        ' AppConfig.SettingText45 instead.
        Dim copyLabel As String = "201"
        Try
            Dim printSettings As MainForm3 = AppContext.Current.MainForm
            Dim copyIndex As Byte = 1 'Number of times hell print
            If printSettings.SessionText156 = String.Empty Then Return True
            _printerName = printSettings.SessionText156
            ' Only "Serial", "Yes" and "Select" lead to printing; any other value of
            ' SessionText155 returns True without printing. "Yes" asks the user first, "Select"
            ' lets the user pick the printer, and declining either one returns True.
            If printSettings.SessionText155 = "Serial" Or printSettings.SessionText155 = "Yes" Or printSettings.SessionText155 = "Select" Then
                If printSettings.SessionText155 = "Yes" Then
                    If TimedMessageBox.ShowTimedMessageBox("Printing not set for " & Session.AccountCode & ". Do you want to set it now?", "Select Printer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                        Return True
                    End If
                End If
                If printSettings.SessionText155 = "Select" Then
                    If Me.PrintSettingsDialog.ShowDialog(Me) = DialogResult.OK Then
                        _printerName = Me.PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                ' The whole set of copies is printed again only while SessionText154 is "Yes" and
                ' the user answers Yes. Because of AndAlso, the prompt is shown only when the
                ' setting is "Yes".
                Do
                    ' The copy count comes from SessionCode015; if it is 0, the loop body never
                    ' runs.
                    For copyIndex = 1 To printSettings.SessionCode015
                        If copyIndex > 1 Then
                            copyLabel = AppConfig.SettingText45
                        End If
                        ' The prefix of SessionText157 chooses the output: "Text" prints a text
                        ' receipt, while "PO" or "MATERIALIZE" loads and prints the report. Any
                        ' other prefix prints nothing for that copy.
                        If Strings.Left(printSettings.SessionText157, 4) = "Text" Then
                            If Not SaleValidator.PrintTextReceipt(printSettings.SessionText157, _printerName, printSettings.CurrentState, Session, ResultsGrid) Then Return False
                        End If
                        If Strings.Left(printSettings.SessionText157, 2) = "PO" Or Strings.Left(printSettings.SessionText157, 11) = "MATERIALIZE" Then
                            If Not (_dataAccess.LoadDetailedReport(Connection, "11", Session._saleNumber, Session.TerminalId, Session.AccountCode, printSettings.SessionText157, printSettings.SessionText006, "TBUYS", "Terminals", copyLabel, ReportSource)) Then Return False
                            ' The default printer is switched to _printerName only for this print.
                            ' The Finally block restores AppConfig.SettingText61 even if
                            ' PrintToPrinter throws.
                            AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(_printerName)
                            Try
                                ReportSource.PrintOptions.PrinterName = _printerName
                                If printSettings.SessionText204 <> String.Empty Then
                                    ReportSource.PrintOptions.PaperSize = _dataAccess.GetPaperKindByName(_printerName, printSettings.SessionText204)
                                End If
                                ' Prints one uncollated copy; a start and end page of 0 prints all
                                ' pages.
                                ReportSource.PrintToPrinter(1, False, 0, 0)
                            Finally
                                AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)
                            End Try
                            Application.DoEvents()
                        End If
                    Next copyIndex
                Loop While printSettings.SessionText154 = "Yes" AndAlso TimedMessageBox.ShowTimedMessageBox("Print another Till Slip?", "Select Printer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
            End If
            Return True
        Catch ex As Exception
            Try
                ' Error -2147483135 shows the Describe text with an exclamation icon, and any
                ' other error shows the captured message with an error icon; both cases close the
                ' form. The Finally block captures the exception again in every case. Because the
                ' Catch has no Return, the function returns False.
                Select Case Err.Number.ToString
                    Case -2147483135
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, "Print Link failed", "Format_Print_Link", "Terminals", 5679), "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Me.Close()

                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "Format_Print_Link", "Terminals", 5683, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                End Select
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "Format_Print_Link", "Terminals", 5688, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function
    ''' <summary>
    ''' Follows the same flow as PrintReceipt2. SessionText201 is the printer, SessionText200 the
    ''' mode, SessionCode024 the copy count and SessionText199 the repeat prompt, and each copy
    ''' prints through _receiptPrinter.PrintScreen.
    ''' </summary>
    Private Function PrintTickets() As Boolean 'This should always work
        Try
            Dim printSettings As MainForm3 = AppContext.Current.MainForm
            Dim i As Byte = 1 'Number of times hell print
            If printSettings.SessionText201 = String.Empty Then Return True
            _printerName = printSettings.SessionText201
            If printSettings.SessionText200 = "Serial" Or printSettings.SessionText200 = "Yes" Or printSettings.SessionText200 = "Select" Then
                If printSettings.SessionText200 = "Yes" Then
                    If TimedMessageBox.ShowTimedMessageBox("Will this screen now be printing to Serial? Please confirm to avoid skipping slips." & Session.AccountCode & ". Do you want to set it now?", "Screen Printing Method", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                        Return True
                    End If
                End If
                If printSettings.SessionText200 = "Select" Then
                    If Me.PrintSettingsDialog.ShowDialog(Me) = DialogResult.OK Then
                        _printerName = Me.PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                Do
                    For i = 1 To printSettings.SessionCode024
                        If Not _receiptPrinter.PrintScreen("Print_Screen_Print_Link", _printerName, ResultsGrid, Session) Then Return False
                    Next i
                Loop While printSettings.SessionText199 = "Yes" AndAlso TimedMessageBox.ShowTimedMessageBox("Print another Till Slip?", "Select Printer", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes
            End If
            Return True

        Catch ex As Exception
            Try
                ' Handles exceptions the same way as PrintReceipt2: a message and form close for
                ' either error kind, a second capture in Finally, and False as the result.
                Select Case Err.Number.ToString
                    Case -2147483135
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, "Print Link failed", "Print_Screen_Print_Link", "Terminals", 5755), "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Me.Close()
                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "Print_Screen_Print_Link", "Terminals", 5759, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                End Select
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "Print_Screen_Print_Link", "Terminals", 5764, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        End Try
    End Function

    ''' <summary>
    ''' Acts only while GetSearchButton is enabled. SendKeys.Send does not wait for the keystroke,
    ''' so DoEvents processes pending messages while Mode2 is still Navigate, before Mode2 returns
    ''' to Normal.
    ''' </summary>
    Private Sub FocusAndSendKeys(sender As Object, e As EventArgs)
        If GetSearchButton.Enabled Then
            Mode2 = OrderMode.Navigate
            ResultsGrid.Focus()
            SendKeys.Send("{LEFT}")
            Application.DoEvents()
            Mode2 = OrderMode.Normal
        End If
    End Sub
    ''' <summary>
    ''' Same as FocusAndSendKeys but with no enabled-button check, and it sends Right instead of
    ''' Left.
    ''' </summary>
    Private Sub FocusAndSendKeysNow(sender As Object, e As EventArgs)
        Mode2 = OrderMode.Navigate
        ResultsGrid.Focus()
        SendKeys.Send("{RIGHT}")
        Application.DoEvents()
        Mode2 = OrderMode.Normal
    End Sub
End Class
