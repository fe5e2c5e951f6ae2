' Confirms a sale from the results grid, and then saves and prints it according to the main
' window's transaction kind. ConfirmPayment checks the grid and the total. It then runs prompts,
' optional rounding of the total, and the approval and payment dialogs. It saves through
' SaveSaleDetails, prints with the helper for that kind, shows the tender dialog and closes.
' SaveSaleDetails copies the form's running totals into Session and picks the Session save routine
' for the current kind. The print helpers return False on failure, which makes ConfirmPayment
' close the form without the tender dialog; exceptions inside them are shown, logged and also
' close the form.
Partial Public NotInheritable Class SalesForm2
    Inherits Form

    Private Sub ConfirmPayment(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportButton.Click
        ' VB's Or and And evaluate every operand. The handler exits silently when the button or
        ' form is disabled, a confirmation is already processing, or the grid is empty and
        ' EmptyGridAllowed is False.
        If Not ExportButton.Enabled = True Or Not Enabled Or IsProcessing = True Or (ResultsGrid.RowCount = 0 And Not EmptyGridAllowed) Then
            Exit Sub
        End If
        ' A negative total is refused with an 8-second timed warning before any state is changed.
        If BaseAmount < 0 Then
            TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067082), CallerInspector.us(-599067135), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            Exit Sub
        End If

        Focus()
        ' Session._amount is seeded from the formatted total here, because the early print-enabled
        ' branch below may save before the other paths reassign it.
        Session._amount = Format(BaseAmount, CallerInspector.us(-599106999))
        Dim mainWindow As MainForm3

        mainWindow = AppContext.Current.MainForm3
        CurrentRow = 0
        ' Any row painted red blocks confirmation. The current cell moves to column 1 of the first
        ' such row, so the operator lands on it.
        For CurrentRow = 0 To ResultsGrid.RowCount - 1
            If ResultsGrid.Rows(CurrentRow).DefaultCellStyle.BackColor = Color.Red Then
                MsgBox(CallerInspector.us(-599066884), MsgBoxStyle.Exclamation, CallerInspector.us(-599066989))
                ResultsGrid.CurrentCell = ResultsGrid.Item(1, CurrentRow)
                Exit Sub
            End If
        Next CurrentRow
        ' IsProcessing stays True while the lines are recalculated and DoEvents pumps messages, so
        ' a second click arriving in that window hits the guard at the top and exits.
        IsProcessing = True
        RecalculateOrderLines()
        System.Windows.Forms.Application.DoEvents()
        IsProcessing = False

        ' For sales, exchanges and account sales with printing enabled, this branch saves, shows
        ' the tender dialog, resets the main window to Sale and closes. It never reaches the
        ' rounding and approval steps below. Answering No to the question turns printing off and
        ' leaves the form open.
        If (mainWindow.CurrentState = TransactionKind.Sale Or mainWindow.CurrentState = TransactionKind.Exchange Or mainWindow.CurrentState = TransactionKind.AccountSale) And IsPrintEnabled = True Then
            If TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067290), CallerInspector.us(-599067320), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                IsPrintEnabled = False
                Exit Sub
            End If
            ' A pending amount is folded into the totals after the tender form runs in display
            ' mode 10. For example, with BaseAmount 100, PendingAmount 20 and Depth 5 outside the
            ' matching discount mode, BaseAmount becomes 120 and AmountPaid grows by 5. In the
            ' matching mode BaseAmount becomes 115.
            If PendingAmount > 0 Then
                AppContext.Current.TenderForm._displayMode = 10
                AppContext.Current.TenderForm.ShowDialog()
                Select Case Session.DiscountMode
                    Case CallerInspector.us(-599114902)
                        BaseAmount = BaseAmount + PendingAmount - Depth
                    Case Else
                        BaseAmount = BaseAmount + PendingAmount
                End Select
                AmountPaid = AmountPaid + Depth

                ' The pending fields are zeroed, so SaveSaleDetails writes zero for them into
                ' Session.BaseAmount and Session.Discounts.
                PendingAmount = 0
                PendingChange = 0
                Depth = 0
                StatusCountLabel.Text = CallerInspector.us(-599106999)
                ' In the matching discount mode the total gets a second adjustment: the updated
                ' AmountPaid is added back and Discount2 is subtracted.
                If Session.DiscountMode = CallerInspector.us(-599114902) Then
                    BaseAmount = BaseAmount + AmountPaid - Discount2
                End If
                AmountPaidLabel.Text = Format(AmountPaid, CallerInspector.us(-599067336))
                PageLabel.Text = Format(BaseAmount, CallerInspector.us(-599067336))
                System.Windows.Forms.Application.DoEvents()
            End If
            ' The timer and the whole form are disabled before saving, so no refresh tick or user
            ' input can run between the save and the close.
            AutoRefreshTimer.Enabled = False
            Me.Enabled = False
            ExportButton.Enabled = False
            Session._amount = CDbl(Format(BaseAmount, CallerInspector.us(-599106999)))
            ' If the save fails, the form closes without showing the tender dialog.
            If Not SaveSaleDetails() Then
                Close()
                Exit Sub
            End If
            AppContext.Current.TenderForm.ShowDialog()
            AppContext.Current.MainForm3.RepeatMenu = True
            AppContext.Current.MainForm3.CurrentState = TransactionKind.Sale
            Close()
            Exit Sub
        End If

        If mainWindow.CurrentState = TransactionKind.AccountSale Then
            ' This is a credit check for account sales. When the existing charge plus this total
            ' exceeds Session.Interest, and the plan is one of two values, a warning is shown.
            ' Only the first plan value blocks the sale; the other warns and continues.
            If Session.Charge + BaseAmount > Session.Interest AndAlso (Session.Plan = CallerInspector.us(-599070339) Or Session.Plan = CallerInspector.us(-599067351)) Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067359), CallerInspector.us(-599067391), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                If Session.Plan = CallerInspector.us(-599070339) Then
                    Exit Sub
                End If
            End If
            ' When SettingText66 matches either of two values, the session's remarks come from
            ' SettingText15 and Deposit is set to 1. Account payments get the same treatment just
            ' below.
            If AppConfig.SettingText66 = CallerInspector.us(-599123738) Or AppConfig.SettingText66 = CallerInspector.us(-599067155) Then
                Session.Remarks = AppConfig.SettingText15
                Session.Deposit = 1
            End If
        End If
        If mainWindow.CurrentState = TransactionKind.AccountPayment AndAlso (AppConfig.SettingText66 = CallerInspector.us(-599123738) Or AppConfig.SettingText66 = CallerInspector.us(-599067155)) Then
            Session.Remarks = AppConfig.SettingText15
            Session.Deposit = 1
        End If

        ' Dine-in and take-away table orders need _remarkOne filled. If it is empty, the dialog
        ' behind ToolButton21 opens and confirmation stops, so the operator must confirm again
        ' afterwards.
        If mainWindow.CurrentState = TransactionKind.TableOrder And (OrderType = OrderMode.DineIn Or OrderType = OrderMode.TakeAway) AndAlso Session._remarkOne = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067164), CallerInspector.us(-599067135), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            OnOpenDialogClick(ToolButton21, Nothing)
            Exit Sub
        End If
        ' For partial payment, each row whose value in one column is positive is copied into the
        ' next Session.Aliases slot as a pair of two column values. ItemCounter ends as the number
        ' of pairs written.
        If mainWindow.CurrentState = TransactionKind.TableOrder And OrderType = OrderMode.PartialPayment Then
            ItemCounter = 0
            CurrentRow = 0
            For CurrentRow = 0 To ResultsGrid.RowCount - 1
                ' The cell Value is an Object, so this comparison against 0 is resolved at run
                ' time.
                If ResultsGrid.Item(CallerInspector.us(-599071915), CurrentRow).Value > 0 Then
                    Session.Aliases(CInt(ItemCounter), 0) = CStr(ResultsGrid.Item(CallerInspector.us(-599106642), CurrentRow).Value)
                    Session.Aliases(CInt(ItemCounter), 1) = CStr(ResultsGrid.Item(CallerInspector.us(-599071915), CurrentRow).Value)
                    ItemCounter += 1
                End If
            Next CurrentRow
        End If
        ' Sales and refunds have the same rule for _remarkOne, enforced the same way.
        If (mainWindow.CurrentState = TransactionKind.Sale Or mainWindow.CurrentState = TransactionKind.Refund) AndAlso Session._remarkOne = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067216), CallerInspector.us(-599067135), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
            OnOpenDialogClick(ToolButton21, Nothing)
            Exit Sub
        End If

        ' Sales, refunds, exchanges and invoices go through optional rounding, refund approval,
        ' manager approval and the payment dialog before the common save path.
        If mainWindow.CurrentState = TransactionKind.Sale Or mainWindow.CurrentState = TransactionKind.Refund Or mainWindow.CurrentState = TransactionKind.Exchange Or mainWindow.CurrentState = TransactionKind.Invoice Then
            ' A nonzero SettingNumber02 turns on rounding the total down by its trailing digits.
            ' The last two and last one characters of the formatted total are read as whole
            ' numbers.
            If AppConfig.SettingNumber02 <> 0 Then
                Dim lastTwo As String
                Dim lastOne As String
                Dim units As Double
                lastTwo = Format(BaseAmount, CallerInspector.us(-599106999))
                lastTwo = Strings.Right(lastTwo, 2)
                lastOne = Format(BaseAmount, CallerInspector.us(-599106999))
                lastOne = Strings.Right(lastOne, 1)
                ' Rounding is skipped when the last two digits or the last digit already equal the
                ' setting.
                If Not CInt(lastTwo) = AppConfig.SettingNumber02 And Not CInt(lastOne) = AppConfig.SettingNumber02 Then
                    Dim roundedPart As Double
                    ' Example with setting 10 and last two digits 37: units = floor(3.7) = 3,
                    ' roundedPart = 30, Padding = 7. With setting 5, a last digit of 7 gives
                    ' Padding 2, and a last digit of 3 gives Padding 3.
                    Select Case AppConfig.SettingNumber02
                        Case 5
                            If CDbl(lastOne) > 5 Then
                                Padding = CInt(lastOne) - AppConfig.SettingNumber02
                            Else
                                Padding = CInt(lastOne)
                            End If
                        Case Else
                            units = CInt(lastTwo) / AppConfig.SettingNumber02
                            units = Math.Floor(units)
                            roundedPart = AppConfig.SettingNumber02 * units
                            Padding = CInt(lastTwo) - roundedPart
                    End Select
                    ' Padding is divided by 100, so the trailing digits count as hundredths of the
                    ' total. Padding 7 removes 0.07.
                    Padding /= 100
                    ' Offset is AmountPaid scaled by Padding / BaseAmount, taken before BaseAmount
                    ' is reduced. For example, Padding 0.07, BaseAmount 10.37 and AmountPaid 1
                    ' give about 0.0068 before formatting.
                    Offset = Padding / BaseAmount * AmountPaid
                    Offset = CDbl(Format(Offset, CallerInspector.us(-599106999)))
                    BaseAmount = BaseAmount - Padding
                    PageLabel.Text = Format(BaseAmount, CallerInspector.us(-599067336))
                    Session._amount = CDbl(Format(BaseAmount, CallerInspector.us(-599106999)))
                    PageLabel.Refresh()
                    ' AmountPaid is reduced only when the formatted Offset is positive.
                    If Offset > 0 Then
                        AmountPaid = AmountPaid - Offset
                    End If
                    AmountPaidLabel.Text = Format(AmountPaid, CallerInspector.us(-599067336))
                    AmountPaidLabel.Refresh()
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If
            ' Refunds whose SessionText141 matches a value need RefundApprovalForm to set
            ' DialogAccepted2 to True before continuing.
            If mainWindow.CurrentState = TransactionKind.Refund And AppContext.Current.MainForm3.SessionText141 = CallerInspector.us(-599109261) Then
                DialogAccepted2 = False
                AppContext.Current.RefundApprovalForm.ShowDialog()
                If Not DialogAccepted2 Then
                    Exit Sub
                End If
            End If
            ' The approval and payment forms report completion through IsClosed. It is cleared
            ' before each dialog, so a stale True from an earlier dialog cannot pass as approval.
            IsClosed = False
            If AppConfig.SettingText66 = CallerInspector.us(-599123738) Or AppConfig.SettingText66 = CallerInspector.us(-599067155) Then
                IsClosed = False
                AppContext.Current.ManagerApprovalForm.ShowDialog()
                If Not IsClosed Then
                    Exit Sub
                End If
                IsClosed = False
            End If
            ' If the payment dialog returns with IsClosed still False, the payment did not
            ' complete. Any rounding is then reversed: Padding is added back, Offset is returned
            ' to AmountPaid, and both are cleared. A retry therefore starts from the unrounded
            ' totals. Without rounding, the handler simply exits.
            AppContext.Current.PaymentForm.ShowDialog()
            If Not IsClosed Then
                If Not Padding > 0 Then
                    Exit Sub
                End If
                Select Case Session.DiscountMode
                    Case CallerInspector.us(-599114902)
                        BaseAmount = BaseAmount + Padding
                    Case Else
                        BaseAmount = BaseAmount + Padding
                End Select
                AmountPaid = AmountPaid + Offset
                Padding = 0
                Offset = 0
                PageLabel.Text = Format(BaseAmount, CallerInspector.us(-599067336))
                Session._amount = CDbl(Format(BaseAmount, CallerInspector.us(-599106999)))
                AmountPaidLabel.Text = Format(AmountPaid, CallerInspector.us(-599067336))
                PageLabel.Refresh()
                AmountPaidLabel.Refresh()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' After a completed payment, the caption and total label switch to showing
            ' AveragePrice. The timer is re-enabled here and disabled again right after.
            TotalCaptionLabel.Text = CallerInspector.us(-599067250)
            PageLabel.Text = Format(AveragePrice, CallerInspector.us(-599067336))
            AutoRefreshTimer.Enabled = True
        End If

        ' Every kind that has not returned earlier goes through this save-then-print path.
        AutoRefreshTimer.Enabled = False
        Me.Enabled = False
        If Not SaveSaleDetails() Then
            Close()
            Exit Sub
        End If
        If IsClosed Then
            TotalCaptionLabel.Text = CallerInspector.us(-599067250)
            PageLabel.Text = Format(AveragePrice, CallerInspector.us(-599067336))
        End If

        ' Printing depends on the kind. Sales and table orders first run ValidateItems and
        ' CheckItemsAvailable with their own printer setting. AccountPayment, Deposit and
        ' KitchenOrder have no case and skip printing. Any False closes the form without the
        ' tender dialog.
        Select Case mainWindow.CurrentState
            Case TransactionKind.Sale
                If Not ValidateItems(AppContext.Current.MainForm3.SessionText024) Then
                    Close()
                    Exit Sub
                End If
                If Not CheckItemsAvailable(AppContext.Current.MainForm3.SessionText024) Then
                    Close()
                    Exit Sub
                End If
                If Not PrintReceipts() Then
                    Close()
                    Exit Sub
                End If
                If Not PrintTickets() Then
                    Close()
                    Exit Sub
                End If
            Case TransactionKind.Refund
                If Not PrintInvoices() Then
                    Close()
                    Exit Sub
                End If
            Case TransactionKind.Exchange
                If Not PrintReceipt() Then
                    Close()
                    Exit Sub
                End If
            Case TransactionKind.AccountSale
                If Not PrintReceipt2() Then
                    Close()
                    Exit Sub
                End If
            Case TransactionKind.Invoice
                If Not PrintInvoice() Then
                    Close()
                    Exit Sub
                End If
            Case TransactionKind.TableOrder
                If Not ValidateItems(AppContext.Current.MainForm3.SessionText176) Then
                    Close()
                    Exit Sub
                End If
                If Not CheckItemsAvailable(AppContext.Current.MainForm3.SessionText176) Then
                    Close()
                    Exit Sub
                End If
                If Not PrintTickets() Then
                    Close()
                    Exit Sub
                End If
        End Select
        mainWindow = Nothing
        ' On success, the tender dialog is shown, and the main window is set to repeat its menu
        ' and reset to Sale before this form closes.
        AppContext.Current.TenderForm.ShowDialog()
        AppContext.Current.MainForm3.RepeatMenu = True
        AppContext.Current.MainForm3.CurrentState = TransactionKind.Sale
        Close()
    End Sub

    ''' <summary>
    ''' Each total is copied into Session after a Format and CDbl round trip, so all stored values
    ''' carry the same rounding. Maximum is derived from the already rounded amount and discount
    ''' amount. The result stays False unless the kind's save routine succeeds. Once the save
    ''' succeeds, True is kept even if the later SaleValidator.Print call returns False.
    ''' </summary>
    Private Function SaveSaleDetails() As Boolean
        With Session
            ._amount = CDbl(Format(BaseAmount, CallerInspector.us(-599106999)))
            .Limit = CDbl(Format(CashTendered, CallerInspector.us(-599106999)))
            .Offset = CDbl(Format(AveragePrice, CallerInspector.us(-599106999)))
            ._discountAmount = CDbl(Format(AmountPaid, CallerInspector.us(-599106999)))
            .Maximum = CDbl(Format(._amount - ._discountAmount, CallerInspector.us(-599106999)))
            .Score = CDbl(Format(TaxAmount, CallerInspector.us(-599106999)))
            .Rank = Quantity
            .BaseAmount = CDbl(Format(PendingAmount, CallerInspector.us(-599106999)))
            .Discounts = CDbl(Format(Depth, CallerInspector.us(-599106999)))
            .CardIn = CDbl(Format(Padding, CallerInspector.us(-599106999)))
            .Refunds = CDbl(Format(Offset, CallerInspector.us(-599106999)))
            .DiscountAmount = CDbl(Format(MinPrice, CallerInspector.us(-599106999)))
            ' _remarkTwo is cut to its first 60 characters and trimmed before saving.
            ._remarkTwo = Strings.Left(._remarkTwo, 60).Trim()
            ' Take-away table orders also store a snapshot of the grid rows in PendingLines, built
            ' by GridRow.FromGrid.
            If AppContext.Current.MainForm3.CurrentState = TransactionKind.TableOrder AndAlso OrderType = OrderMode.TakeAway Then
                .PendingLines = GridRow.FromGrid(ResultsGrid)
            End If
            ' One SettingText47 value keeps the grid order. Another sorts the grid ascending by a
            ' named column, so the save routines read the rows in that order.
            Select Case AppConfig.SettingText47
                Case CallerInspector.us(-599107006)
                Case CallerInspector.us(-599125475)
                    Dim sortColumn As DataGridViewColumn = ResultsGrid.Columns(CallerInspector.us(-599106661))
                    ResultsGrid.Sort(sortColumn, System.ComponentModel.ListSortDirection.Ascending)
            End Select
            ' The save routine is chosen by kind. Sales and refunds also pass IsPrintEnabled, and
            ' kitchen and table orders pass OrderType. Kinds not listed save nothing and still
            ' return True.
            Select Case AppContext.Current.MainForm3.CurrentState
                Case TransactionKind.Sale, TransactionKind.Refund
                    If Not .RunTransfer(ResultsGrid, AppContext.Current.MainForm3.CurrentState, IsPrintEnabled) Then
                        Exit Function
                    End If
                Case TransactionKind.Exchange, TransactionKind.Invoice, TransactionKind.AccountSale, TransactionKind.AccountPayment, TransactionKind.Deposit
                    If Not .RunTransfer(ResultsGrid, AppContext.Current.MainForm3.CurrentState) Then
                        Exit Function
                    End If
                Case TransactionKind.KitchenOrder
                    If Not .SaveWithGridRows(ResultsGrid, OrderType) Then
                        Exit Function
                    End If
                Case TransactionKind.TableOrder
                    If Not .SaveAcrossConnections(ResultsGrid, OrderType) Then
                        Exit Function
                    End If
            End Select
        End With
        SaveSaleDetails = True
        ' Unless SettingText66 equals one value, the six payment-type kinds call
        ' SaleValidator.Print with the session and grid when the setting matches another value.
        If AppConfig.SettingText66 <> CallerInspector.us(-599103835) Then
            With AppContext.Current.MainForm3
                If .CurrentState = TransactionKind.Sale Or .CurrentState = TransactionKind.Refund Or .CurrentState = TransactionKind.Exchange Or .CurrentState = TransactionKind.Invoice Or .CurrentState = TransactionKind.AccountSale Or .CurrentState = TransactionKind.AccountPayment Then
                    Select Case AppConfig.SettingText66
                        Case CallerInspector.us(-599123738)
                            If Not SaleValidator.Print(.CurrentState, Session, ResultsGrid) Then
                                Exit Function
                            End If
                    End Select
                End If
            End With
        End If
    End Function

    ''' <summary>
    ''' Prints receipts for sales. The function returns True when the printer setting SessionText024
    ''' equals a sentinel, or when the operator declines or cancels. SessionText023 selects one of
    ''' three modes: ask first, with the account code in the question; pick a printer through
    ''' PrintSettingsDialog; or print straight away. Any other value prints nothing.
    ''' </summary>
    Private Function PrintReceipts() As Boolean
        Dim mainWindow As MainForm3
        Dim copy As Byte
        Try
            mainWindow = AppContext.Current.MainForm3
            If mainWindow.SessionText024 = CallerInspector.us(-599114516) Then
                Return True
            End If
            _printerName = mainWindow.SessionText024
            If mainWindow.SessionText023 = CallerInspector.us(-599067535) Or mainWindow.SessionText023 = CallerInspector.us(-599101888) Or mainWindow.SessionText023 = CallerInspector.us(-599070339) Then
                If mainWindow.SessionText023 = CallerInspector.us(-599101888) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067543) & Session.AccountCode & CallerInspector.us(-599108112), CallerInspector.us(-599067573), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                    Return True
                End If
                If mainWindow.SessionText023 = CallerInspector.us(-599070339) Then
                    If PrintSettingsDialog.ShowDialog(Me) = DialogResult.OK Then
                        _printerName = PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                Do
                    ' SessionCode002 copies are printed, and a value of 0 prints none. A copy goes
                    ' out only when the first four characters of SessionText025 match a value. The
                    ' first failed copy returns False.
                    For copy = 1 To mainWindow.SessionCode002
                        If Strings.Left(mainWindow.SessionText025, 4) = CallerInspector.us(-599067585) AndAlso Not SaleValidator.Print(mainWindow.SessionText025, _printerName, mainWindow.CurrentState, Session, ResultsGrid) Then
                            Return False
                        End If
                    Next copy
                Loop While mainWindow.SessionText022 = CallerInspector.us(-599109261) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067608), CallerInspector.us(-599067621), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
            End If
            mainWindow = Nothing
            Return True
        Catch ex As Exception
            Try
                If Err.Number.ToString() = CStr(-2147483135) Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, CallerInspector.us(-599067648), CallerInspector.us(-599067778), CallerInspector.us(-599070168), 1191), CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Close()
                Else
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067778), CallerInspector.us(-599070168), 1195, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Close()
                End If
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067778), CallerInspector.us(-599070168), 1200, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Prints for refunds, in the same way as PrintReceipts. It reads SessionText029 for the
    ''' printer, SessionText028 for the mode, SessionCode003 for the copy count, SessionText030 for
    ''' the per-copy prefix check and SessionText027 for the reprint prompt.
    ''' </summary>
    Private Function PrintInvoices() As Boolean
        Dim mainWindow As MainForm3
        Dim copy As Byte
        Try
            mainWindow = AppContext.Current.MainForm3
            If mainWindow.SessionText029 = CallerInspector.us(-599114516) Then
                Return True
            End If
            _printerName = mainWindow.SessionText029
            If mainWindow.SessionText028 = CallerInspector.us(-599067535) Or mainWindow.SessionText028 = CallerInspector.us(-599101888) Or mainWindow.SessionText028 = CallerInspector.us(-599070339) Then
                If mainWindow.SessionText028 = CallerInspector.us(-599101888) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067543) & Session.AccountCode & CallerInspector.us(-599108112), CallerInspector.us(-599067573), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then
                    Return True
                End If
                If mainWindow.SessionText028 = CallerInspector.us(-599070339) Then
                    If PrintSettingsDialog.ShowDialog(Me) = DialogResult.OK Then
                        _printerName = PrintSettingsDialog.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If
                Do
                    ' A copy is printed only when the first four characters of SessionText030
                    ' match the same value PrintReceipts uses. A failure stops the loop with
                    ' False.
                    For copy = 1 To mainWindow.SessionCode003
                        If Strings.Left(mainWindow.SessionText030, 4) = CallerInspector.us(-599067585) AndAlso Not SaleValidator.Print(mainWindow.SessionText030, _printerName, mainWindow.CurrentState, Session, ResultsGrid) Then
                            Return False
                        End If
                    Next copy
                Loop While mainWindow.SessionText027 = CallerInspector.us(-599109261) AndAlso TimedMessageBox.ShowTimedMessageBox(CallerInspector.us(-599067608), CallerInspector.us(-599067621), MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.Yes
            End If
            mainWindow = Nothing
            Return True
        Catch ex As Exception
            Try
                If Err.Number.ToString() = CStr(-2147483135) Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, CallerInspector.us(-599067648), CallerInspector.us(-599067801), CallerInspector.us(-599070168), 1271), CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Close()
                Else
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067801), CallerInspector.us(-599070168), 1275, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Close()
                End If
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067801), CallerInspector.us(-599070168), 1280, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Walks column 0 of Items from the first row and stops at the first empty entry. Each entry
    ''' that is not the sentinel is passed, together with SessionText066, the session, the grid, the
    ''' given printer name and a take-away flag, to SaleValidator.Print. The first False returns
    ''' False.
    ''' </summary>
    Private Function ValidateItems(ByVal printerName As String) As Boolean
        Dim pass As Byte
        Dim mainWindow As MainForm3
        Try
            mainWindow = AppContext.Current.MainForm3
            For pass = 1 To 1
                ItemCounter = 0
                For ItemCounter = 0 To Items.GetUpperBound(0)
                    If Items(CInt(ItemCounter), 0) = String.Empty Then
                        Exit For
                    End If
                    If Items(CInt(ItemCounter), 0) <> CallerInspector.us(-599114516) Then
                        ' The take-away flag is True only for table orders in take-away mode, and
                        ' it is worked out again for each entry.
                        Dim isTakeAway As Boolean = mainWindow.CurrentState = TransactionKind.TableOrder AndAlso OrderType = OrderMode.TakeAway
                        If Not SaleValidator.Print(mainWindow.SessionText066, Items(CInt(ItemCounter), 0), Session, ResultsGrid, printerName, isTakeAway) Then
                            Return False
                        End If
                    End If
                Next ItemCounter
            Next pass
            mainWindow = Nothing
            Return True
        Catch ex As Exception
            Try
                If Err.Number.ToString() = CStr(-2147483135) Then
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Describe(ex, CallerInspector.us(-599067648), CallerInspector.us(-599067826), CallerInspector.us(-599070168), 1365), CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                    Close()
                Else
                    TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067826), CallerInspector.us(-599070168), 1369, String.Empty, String.Empty, String.Empty, -1, False).Message, CallerInspector.us(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000)
                    Close()
                End If
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.us(-599067826), CallerInspector.us(-599070168), 1374, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        Return False
    End Function
End Class
