''' <summary>
''' Collects a discount for the sales form returned by AppContext.Current.GetSalesForm(), either as
''' a percentage or as a currency amount chosen in UnitSelector, and writes the result back to that
''' form. Load places this form over the sales form. Shown fills the controls from the sales form's
''' PendingAmount, PendingChange and Notes. ConfirmButton_Click checks the value against the base
''' amount and the session's maximum discount percent before storing it. KeyDown turns Enter and the
''' arrow keys into focus moves and maps Escape and F11 to cancel and confirm; closing the form
''' disposes it.
''' </summary>
Public NotInheritable Class AmountInputForm
    ''' <summary>
    ''' Set from outside before showing; when True, Shown closes the form as soon as it appears.
    ''' </summary>
    Public _closeImmediately As Boolean
    Public _initialized As Boolean
    Dim _ActiveControl As Control
    Dim _AllowBackSpace As Boolean

    Private Sub AmountInputForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dispose()
    End Sub

    Private Sub AmountInputForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Without Shift, the quote key is swallowed and replaced by a Backspace keystroke.
        _ActiveControl = ActiveControl
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then e.SuppressKeyPress = True : SendKeys.Send("{BACKSPACE}")

        'Prevent Auto select for ComboBox with Up Down Arrow Keys when Droped Down & prevent Trigger Arrow Keys when text changed in FakeTextBox
        If e.KeyCode = Keys.Down And (TypeOf _ActiveControl Is ComboBox = False Or (TypeOf _ActiveControl Is ComboBox And _AllowBackSpace = False)) Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")
        ' _AllowBackSpace is True only while UnitSelector was opened with Space, so the arrows
        ' then move through its list instead of moving focus backward or forward.
        If e.KeyCode = Keys.Up And (TypeOf _ActiveControl Is ComboBox = False Or (TypeOf _ActiveControl Is ComboBox And _AllowBackSpace = False)) Then e.SuppressKeyPress = True : SendKeys.Send("+{TAB}")
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("{TAB}")

        ' Goes through CancelButton_Click, so Escape does nothing while that button is disabled.
        If e.KeyCode = Keys.Escape Then CancelButton_Click(CancelButton, Nothing)
        ' Focusing the button first lets the focused control's Leave handler run, such as the
        ' numeric fallback on AmountInput, before the confirm checks read AmountInput.Value.
        If e.KeyCode = Keys.F11 Then ConfirmButton.Focus() : ConfirmButton_Click(ConfirmButton, Nothing)
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        If CancelButton.Enabled Then Close()
    End Sub

    Private Sub AmountInput_GotFocus(sender As Object, e As System.EventArgs) Handles AmountInput.GotFocus
        ' sender is Object, so Select and text are late-bound calls; the whole text is selected so
        ' typing replaces it.
        sender.Select(0, Len(sender.text))
    End Sub
    Private Sub AmountInput_Leave(sender As Object, e As System.EventArgs) Handles AmountInput.Leave
        If Not IsNumeric(sender.text) Then sender.text = "0.00"
    End Sub
    Private Sub AmountInputForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form's bottom edge lines up with the sales form's height, its left edge sits 2
        ' pixels left of DetailPanel, and it is 10 pixels narrower than the sales form.
        With AppContext.Current.GetSalesForm()
            Me.Left = .DetailPanel.Left - 2
            Me.Top = .Height - Me.Height
            Me.Width = .Width - 10
        End With
    End Sub
    Private Sub AmountInputForm_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        If _closeImmediately = True Then
            Me.Close()
        End If

        ' Shown can fire again; this flag keeps the defaults below from overwriting what the user
        ' entered.
        If _initialized = True Then Exit Sub

        _initialized = True

        UnitSelector.SelectedIndex = 0
        With AppContext.Current.GetSalesForm()
            CurrentValueLabel.Text = Format(.PendingAmount, "0.00")
            AmountInput.Value = .PendingChange
            ' Notes holds the unit character saved by ConfirmButton_Click: "%" gives index 0 and
            ' "$" gives index 1; any other text makes InStr return 0, so the index becomes -1.
            If Not .Notes = String.Empty Then UnitSelector.SelectedIndex = InStr("%$", .Notes) - 1
        End With
        UnitSelector.Focus()
    End Sub

    Private Sub ConfirmButton_Click(sender As Object, e As EventArgs) Handles ConfirmButton.Click
        ' Every later branch depends on the unit, so confirming without one only returns focus to
        ' UnitSelector.
        If UnitSelector.Text = String.Empty Then UnitSelector.Focus() : Exit Sub
        If UnitSelector.Text = "%" Then
            'Check discount percent cannot exceeds 100 %
            If CDec(Format(AmountInput.Value, "#0.00")) >= 100 Then TimedMessageBox.ShowTimedMessageBox("Discount Value should not exceed 100 %", "Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0) : AmountInput.Focus() : Exit Sub
            'Check Manager Right
            If CDec(Format(AmountInput.Value, "#0.00")) > AppContext.Current.GetSalesForm().Session.MaxDiscountPercent And Not (AppContext.Current.GetCurrentUser().Kind = TransactionKind.SuperManager Or AppContext.Current.GetCurrentUser().Kind = TransactionKind.DefaultAdmin Or AppContext.Current.GetCurrentUser().Kind = TransactionKind.BackOffice) Then _
                TimedMessageBox.ShowTimedMessageBox("No manager right to exceed allowable discount %", "Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0) : AmountInput.Focus() : Exit Sub
        End If
        ' Only users of kind SuperManager, DefaultAdmin or BackOffice skip the percent limit in
        ' either branch.
        If UnitSelector.Text = "$" Then
            'Check discount amount cannot exceeds total amount
            If CDec(Format(AmountInput.Value, "#0.00")) >= AppContext.Current.GetSalesForm().BaseAmount Then TimedMessageBox.ShowTimedMessageBox("Discount Amount should not exceed total amount", "Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0) : AmountInput.Focus() : Exit Sub

            ' The currency amount is turned into a percent of BaseAmount, so 15 against a base of
            ' 200 is compared as 7.50.
            If CDbl(Format(CDbl(AmountInput.Value / AppContext.Current.GetSalesForm().BaseAmount * 100), "#0.00")) > AppContext.Current.GetSalesForm().Session.MaxDiscountPercent And Not (AppContext.Current.GetCurrentUser().Kind = TransactionKind.SuperManager Or AppContext.Current.GetCurrentUser().Kind = TransactionKind.DefaultAdmin Or AppContext.Current.GetCurrentUser().Kind = TransactionKind.BackOffice) Then _
                TimedMessageBox.ShowTimedMessageBox("No manager right to exceed allowable discount %", "Information", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0) : AmountInput.Focus() : Exit Sub
        End If


        ' Percent input is converted to currency: 10 % of a BaseAmount of 250 gives 25.00.
        Dim dblDiscRate As Double
        If UnitSelector.Text = "$" Then
            dblDiscRate = CDbl(AmountInput.Value)
        Else
            dblDiscRate = CDbl(AmountInput.Value / 100 * AppContext.Current.GetSalesForm().BaseAmount)
            dblDiscRate = Format(dblDiscRate, "#0.00")
        End If

        Dim dblSCAmt As Double
        ' The discount is scaled by AmountPaid over BaseAmount: 25 of 250 with 100 paid gives
        ' 10.00.
        dblSCAmt = dblDiscRate / AppContext.Current.GetSalesForm().BaseAmount * AppContext.Current.GetSalesForm().AmountPaid
        dblSCAmt = Format(dblSCAmt, "#0.00")

        ' Notes keeps only the unit character, so Shown can restore the same unit the next time
        ' the form opens.
        With AppContext.Current.GetSalesForm()
            .PendingAmount = dblDiscRate
            .Notes = UnitSelector.Text.Substring(0, 1)
            .PendingChange = CDbl(AmountInput.Value)
            .Depth = dblSCAmt
        End With
        Me.Close()
    End Sub

    Private Sub UnitSelector_DropDownClosed(sender As Object, e As EventArgs) Handles UnitSelector.DropDownClosed
        _AllowBackSpace = False
    End Sub

    Private Sub UnitSelector_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles UnitSelector.PreviewKeyDown
        ' Space opens the list and sets _AllowBackSpace, and closing the list clears it again.
        If e.KeyCode = Keys.Space Then sender.DroppedDown = True : _AllowBackSpace = True
    End Sub
End Class
