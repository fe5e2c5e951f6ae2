' Prints the customer receipt and the group receipt (invoice) for the current sale, checks footer
' templates against a sale line, and loads the selected grid row for editing. PrintReceipt and
' PrintInvoice follow the same path. Each reads its printer, print mode and layout from the main
' form's session settings, then prints either through SaleValidator.PrintTemplate or through a
' Crystal report. For the report, it fills a payments formula field and prints once per copy. All
' three functions show errors in a timed box and close the form, and then return False.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public NotInheritable Class SalesForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled from the grid's unit-price column when the user saves a line, just before
    ''' CommitSaleLine runs.
    ''' </summary>
    Public UnitPrice As Decimal


    ''' <summary>
    ''' Returns True unless a footer template rejects lineCode. On an exception it closes the form
    ''' and returns False, because a VB function that never reaches Return yields its type's
    ''' default.
    ''' </summary>
    Private Function CheckItemsAvailable(ByVal lineCode As String) As Boolean
        Dim state As MainForm3

        Try


            state = AppContext.Current.GetMainForm()

            ' This loop runs exactly once, so the footer scan happens a single time.
            For copyIndex As Byte = 1 To 1 'Copy

                ' ItemCounter is not declared here, so the form shares it with the other loops in
                ' this file and its final value outlives the method.
                ItemCounter = 0

                For ItemCounter = 0 To Footers.GetUpperBound(0)
                    ' Footers is scanned by row until the first empty name in column 0. Rows after
                    ' that gap are ignored even if they hold templates.
                    If Footers(ItemCounter, 0) = String.Empty Then 'No Discount Applied
                        Exit For
                    ElseIf Footers(ItemCounter, 0) <> AppConfig.NoneText AndAlso Not SaleValidator.PrintTemplate(state.SessionText067, Footers(ItemCounter, 0), Session, ResultsGrid, lineCode) Then 'Multi buy Discount
                        Return False
                    End If

                Next

            Next ' receipt Loop

            state = Nothing
            Return True


        Catch ex As Exception
            Try
                ' Err.Number is compared as text. The matching number gets a warning built by
                ' Describe, and any other error gets an error box with the message from Capture.
                Select Case Err.Number.ToString

                    Case CStr(-2147483135)
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, AppConfig.ErrorContext, AppConfig.CheckItemsSource, AppConfig.ErrorModule, 1457), AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        Me.Close()

                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.CheckItemsSource, AppConfig.ErrorModule, 1461, String.Empty, String.Empty, String.Empty, -1L, False).Message, AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()

                End Select
            Finally
                ' This runs whichever branch was taken, after the form has already been asked to
                ' close.
                jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.CheckItemsSource, AppConfig.ErrorModule, 1466, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    'Print Receipt Normal
    Private Function PrintReceipt() As Boolean
        ' copyText labels each printed copy. It starts as the original-copy text and switches for
        ' the second and later copies.
        Dim state As MainForm3
        Dim copyText As String = AppConfig.OriginalCopyText
        Dim paymentsText As String
        Dim paymentName As String
        Dim amount As Double

        Try

            state = AppContext.Current.GetMainForm()


            ' No receipt printer configured counts as success, so the sale can go on without
            ' printing.
            If state.SessionText146 = AppConfig.NoneText Then ' Is there printer defined/assigned
                Return True
            Else
                _printerName = state.SessionText146
            End If

            ' Only the Auto, Ask and Choose modes print. Any other mode skips straight to Return
            ' True.
            If state.SessionText145 = AppConfig.PrintModeAuto Or state.SessionText145 = AppConfig.PrintModeAsk Or state.SessionText145 = AppConfig.PrintModeChoose Then 'System No printer Assigned

                ' In Ask mode, answering No cancels printing and still returns True. The timeout
                ' argument of 0 is also passed for the reprint prompt.
                If state.SessionText145 = AppConfig.PrintModeAsk AndAlso TimedMessageBox.ShowTimedMessageBox(AppConfig.PrintAskPrefix & Session.AccountCode & AppConfig.PrintAskSuffix, AppConfig.PrintAskTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then 'Get Printer from cust
                    Return True
                End If


                If state.SessionText145 = AppConfig.PrintModeChoose Then 'Get printer from customer/user
                    ' In Choose mode the dialog's printer replaces the configured one. Cancelling
                    ' the dialog prints nothing and returns True.
                    If PrintSettingsDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        _printerName = PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If

                End If

' Target of the reprint prompt after the copy loop. Jumping back reruns every copy, and copyText
' is not reset, so with two or more copies a reprint carries the later-copy label on every copy.
LNKReceipt:
                ' With SessionCode013 = 2, copy 1 is labelled OriginalCopyText and copy 2
                ' SettingText45. A count of 0 prints nothing but still returns True.
                For copyNumber As Byte = 1 To state.SessionCode013 'Print number of receipt copy

                    If copyNumber > 1 Then copyText = AppConfig.SettingText45
                    ' A layout whose first four characters match TemplatePrefix is printed by
                    ' PrintTemplate. If that fails, the whole receipt reports failure.
                    If Microsoft.VisualBasic.Left(state.SessionText147, 4) = AppConfig.TemplatePrefix AndAlso Not SaleValidator.PrintTemplate(state.SessionText147, _printerName, state.CurrentState, Session, ResultsGrid) Then
                        Return False
                    End If

                    ' Report layouts are recognised by a 2-character or 10-character prefix. The
                    ' same layout name is passed to LoadDetailedReport, which fills ReportSource.
                    If Microsoft.VisualBasic.Left(state.SessionText147, 2) = AppConfig.ReportPrefix Or Microsoft.VisualBasic.Left(state.SessionText147, 10) = AppConfig.ItemReportPrefix Then 'Report eItem Report

                        If Not _dataAccess.LoadDetailedReport(Connection, AppConfig.ReceiptReportName, Session._saleNumber, Session.TerminalId, Session.AccountCode, state.SessionText147, state.SessionText004, AppConfig.ReportArgument1, AppConfig.ReportArgument2, copyText, ReportSource) Then Return False

                        paymentsText = AppConfig.ReceiptPaymentsHeader

                        ItemCounter = 0

                        ' Builds one line of text from the sale's payment rows. Column 0 holds the
                        ' payment name and column 2 the amount.
                        For ItemCounter = 0 To Session.LineItems.GetUpperBound(0)

                            ' The empty check comes first with AndAlso, so an empty cell never
                            ' reaches the numeric comparison with 0.00, which could not convert
                            ' it.
                            If Session.LineItems(ItemCounter, 2) <> String.Empty AndAlso Session.LineItems(ItemCounter, 2) <> 0.00 Then

                                paymentName = Session.LineItems(ItemCounter, 0)
                                amount = Session.LineItems(ItemCounter, 2)

                                ' Known payment names are swapped for their display labels, and
                                ' unknown names print as stored.
                                If paymentName = AppConfig.PaymentName1 Then paymentName = AppConfig.PaymentName1
                                If paymentName = AppConfig.PaymentName2 Then paymentName = AppConfig.PaymentLabel2
                                If paymentName = AppConfig.PaymentName3 Then paymentName = AppConfig.PaymentLabel3
                                If paymentName = AppConfig.PaymentName4 Then paymentName = AppConfig.PaymentLabel4

                                ' For example, a row named PaymentName2 with amount 12.5 appends
                                ' three spaces, PaymentLabel2, one space and 12.5 formatted with
                                ' AmountFormat.
                                paymentsText = paymentsText & Space(3) & paymentName & Space(1) & Format(amount, AppConfig.AmountFormat)

                            End If

                        Next

                        ' Discount and offset appear only on the single receipt. The group receipt
                        ' omits them.
                        If Session.DiscountAmount > 0 Then paymentsText &= Space(3) & AppConfig.DiscountLabel & Space(1) & Format(Session.DiscountAmount, AppConfig.AmountFormat)

                        paymentsText = paymentsText & Space(10) & AppConfig.OffsetLabel & Format(Session.Offset, AppConfig.AmountFormat)

                        ' The text is wrapped in FormulaQuote so the report treats it as a string
                        ' literal.
                        ReportSource.DataDefinition.FormulaFields.Item(AppConfig.PaymentsFormulaField).Text = AppConfig.FormulaQuote & paymentsText & AppConfig.FormulaQuote

                        ' The system default printer is pointed at the receipt printer for the
                        ' print call. The Finally block restores it to SettingText61 even if
                        ' printing throws.
                        AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(_printerName)
                        Try
                            ReportSource.PrintOptions.PrinterName = _printerName
                            ' Paper size is overridden only when a paper name is configured, and
                            ' GetPaperKindByName resolves that name for this printer.
                            If state.SessionText202 <> String.Empty = True Then ReportSource.PrintOptions.PaperSize = CType(_dataAccess.GetPaperKindByName(_printerName, state.SessionText202), CrystalDecisions.Shared.PaperSize)
                            ' Prints one copy per loop pass, so the number of copies comes from
                            ' the outer loop.
                            ReportSource.PrintToPrinter(1, False, 0, 0)
                        Finally
                            AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)
                        End Try

                        ' Lets queued window messages run between copies, so the form keeps
                        ' repainting during a long print run.
                        System.Windows.Forms.Application.DoEvents()

                    End If

                Next 'Customer Receipt

                'Ask if printing another copy of receipt
                If state.SessionText144 = AppConfig.YesText AndAlso TimedMessageBox.ShowTimedMessageBox(AppConfig.ReprintQuestion, AppConfig.ReprintTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes Then GoTo LNKReceipt

            End If 'System No printer Assigned

            ' Reached after printing, skipping or a declined reprint, all of which count as
            ' success.
            state = Nothing
            Return True

        Catch ex As Exception
            Try
                Select Case Err.Number.ToString

                    Case CStr(-2147483135)
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, AppConfig.ErrorContext, AppConfig.PrintReceiptSource, AppConfig.ErrorModule, 1595), AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        Me.Close()

                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.PrintReceiptSource, AppConfig.ErrorModule, 1599, String.Empty, String.Empty, String.Empty, -1L, False).Message, AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()

                End Select
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.PrintReceiptSource, AppConfig.ErrorModule, 1604, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    'Print GROUP Receipt Normal
    Private Function PrintInvoice() As Boolean
        ' Mirrors PrintReceipt but reads the group settings: printer 151, mode 150, layout 152,
        ' copy count SessionCode014, paper 203 and reprint 149.
        Dim state As MainForm3
        Dim copyText As String = AppConfig.OriginalCopyText
        Dim paymentsText As String
        Dim paymentName As String
        Dim amount As Double

        Try

            state = AppContext.Current.GetMainForm()


            ' No group printer configured means the group receipt is skipped and the function
            ' returns True.
            If state.SessionText151 = AppConfig.NoneText Then ' Is there printer defined/assigned
                Return True
            Else
                _printerName = state.SessionText151
            End If


            If state.SessionText150 = AppConfig.PrintModeAuto Or state.SessionText150 = AppConfig.PrintModeAsk Or state.SessionText150 = AppConfig.PrintModeChoose Then 'System No printer Assigned

                ' Ask mode uses the same prompt text as the receipt, so the user cannot tell from
                ' the wording which document is meant.
                If state.SessionText150 = AppConfig.PrintModeAsk AndAlso TimedMessageBox.ShowTimedMessageBox(AppConfig.PrintAskPrefix & Session.AccountCode & AppConfig.PrintAskSuffix, AppConfig.PrintAskTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then 'Get Printer from cust
                    Return True
                End If


                If state.SessionText150 = AppConfig.PrintModeChoose Then 'Get printer from customer/user
                    If PrintSettingsDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        _printerName = PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If

' Target of the group reprint prompt. Like the receipt, it reruns all copies without resetting
' copyText.
LNKReceiptGROUP:
                ' With SessionCode014 = 3, copy 1 uses OriginalCopyText and copies 2 and 3 use
                ' SettingText45.
                For copyNumber As Byte = 1 To state.SessionCode014 'Print number of receipt copy

                    If copyNumber > 1 Then copyText = AppConfig.SettingText45

                    If Microsoft.VisualBasic.Left(state.SessionText152, 4) = AppConfig.TemplatePrefix AndAlso Not SaleValidator.PrintTemplate(state.SessionText152, _printerName, state.CurrentState, Session, ResultsGrid) Then
                        Return False
                    End If

                    If Microsoft.VisualBasic.Left(state.SessionText152, 2) = AppConfig.ReportPrefix Or Microsoft.VisualBasic.Left(state.SessionText152, 10) = AppConfig.ItemReportPrefix Then 'Report eItem Report

                        ' Loads the group report with SessionText005 in place of the receipt's
                        ' SessionText004, and a load failure returns False.
                        If Not _dataAccess.LoadDetailedReport(Connection, AppConfig.GroupReceiptReportName, Session._saleNumber, Session.TerminalId, Session.AccountCode, state.SessionText152, state.SessionText005, AppConfig.ReportArgument1, AppConfig.ReportArgument2, copyText, ReportSource) Then Return False

                        ' Only the payment rows go into this text: no discount or offset lines are
                        ' added.
                        paymentsText = AppConfig.GroupPaymentsHeader

                        ItemCounter = 0

                        For ItemCounter = 0 To Session.LineItems.GetUpperBound(0)

                            ' The empty check short-circuits before the zero comparison, as in the
                            ' receipt loop.
                            If Session.LineItems(ItemCounter, 2) <> String.Empty AndAlso Session.LineItems(ItemCounter, 2) <> 0.00 Then

                                paymentName = Session.LineItems(ItemCounter, 0)
                                amount = Session.LineItems(ItemCounter, 2)

                                If paymentName = AppConfig.PaymentName1 Then paymentName = AppConfig.PaymentName1
                                If paymentName = AppConfig.PaymentName2 Then paymentName = AppConfig.PaymentLabel2
                                If paymentName = AppConfig.PaymentName3 Then paymentName = AppConfig.PaymentLabel3
                                If paymentName = AppConfig.PaymentName4 Then paymentName = AppConfig.PaymentLabel4

                                paymentsText = paymentsText & Space(3) & paymentName & Space(1) & Format(amount, AppConfig.AmountFormat)

                            End If

                        Next

                        'Printing GROUP Receipt
                        ReportSource.DataDefinition.FormulaFields.Item(AppConfig.PaymentsFormulaField).Text = AppConfig.FormulaQuote & paymentsText & AppConfig.FormulaQuote

                        ' The default printer is switched for the print call and restored in
                        ' Finally, as for the receipt.
                        AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(_printerName)
                        Try
                            ReportSource.PrintOptions.PrinterName = _printerName
                            ' Paper size is set from SessionText203 only when that setting is not
                            ' empty.
                            If state.SessionText203 <> String.Empty = True Then ReportSource.PrintOptions.PaperSize = CType(_dataAccess.GetPaperKindByName(_printerName, state.SessionText203), CrystalDecisions.Shared.PaperSize)
                            ReportSource.PrintToPrinter(1, False, 0, 0)
                        Finally
                            AppConfig.SettingFlag02 = AppConfig.SetDefaultPrinterA(AppConfig.SettingText61)
                        End Try

                        ' Pumps pending UI messages between copies.
                        System.Windows.Forms.Application.DoEvents()

                    End If

                Next 'Customer Receipt

                'Ask if printing another copy of receipt
                If state.SessionText149 = AppConfig.YesText AndAlso TimedMessageBox.ShowTimedMessageBox(AppConfig.ReprintQuestion, AppConfig.ReprintTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes Then GoTo LNKReceiptGROUP

            End If 'System No printer Assigned

            ' Reached when printing finished, was skipped, or the reprint was declined.
            state = Nothing
            Return True

        Catch ex As Exception
            Try
                Select Case Err.Number.ToString

                    Case CStr(-2147483135)
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, AppConfig.ErrorContext, AppConfig.PrintInvoiceSource, AppConfig.ErrorModule, 1725), AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        Me.Close()

                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.PrintInvoiceSource, AppConfig.ErrorModule, 1729, String.Empty, String.Empty, String.Empty, -1L, False).Message, AppConfig.ErrorTitle & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()

                End Select
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, AppConfig.PrintInvoiceSource, AppConfig.ErrorModule, 1734, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Runs on the Save button's click despite its name. It copies the current grid row into form
    ''' fields and commits it through CommitSaleLine.
    ''' </summary>
    Private Sub GridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        ' An empty grid, or a disabled or hidden Save button, ends the handler before any state
        ' changes. Or evaluates every operand.
        If ResultsGrid.RowCount = 0 Or Not SaveButton.Enabled Or Not SaveButton.Visible Then Return


        ' Mode2 is set before the line-type check below, so it stays EditLine even when that check
        ' rejects the row.
        Mode2 = OrderMode.EditLine


        ' Rows whose type column holds any of the four listed line types cannot be edited this
        ' way.
        If Not SaveButton.Enabled Or ResultsGrid(AppConfig.TypeColumn, ResultsGrid.CurrentCell.RowIndex).Value = AppConfig.LineType1 Or ResultsGrid(AppConfig.TypeColumn, ResultsGrid.CurrentCell.RowIndex).Value = AppConfig.LineType2 Or ResultsGrid(AppConfig.TypeColumn, ResultsGrid.CurrentCell.RowIndex).Value = AppConfig.LineType3 Or ResultsGrid(AppConfig.TypeColumn, ResultsGrid.CurrentCell.RowIndex).Value = AppConfig.LineType4 Then Return

        ' Columns 0 and 1 are read by position, while the others are read through configured
        ' column keys. All six values come from the row that holds the current cell.
        Scale = ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value
        Category = ResultsGrid(1, ResultsGrid.CurrentCell.RowIndex).Value
        RemovedAmount = ResultsGrid(AppConfig.RemovedColumn, ResultsGrid.CurrentCell.RowIndex).Value
        Balance = ResultsGrid(AppConfig.BalanceColumn, ResultsGrid.CurrentCell.RowIndex).Value
        UnitPrice = ResultsGrid(AppConfig.UnitPriceColumn, ResultsGrid.CurrentCell.RowIndex).Value
        PriceRule = ResultsGrid(AppConfig.PriceRuleColumn, ResultsGrid.CurrentCell.RowIndex).Value

        ' CommitSaleLine works from the fields filled just above, so they must be set before this
        ' call.
        CommitSaleLine()

    End Sub
End Class
