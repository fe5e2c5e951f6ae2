' Handles the payment-count part of a point-of-sale form, where an on-screen keypad edits
' whichever of seven payment boxes or the float box is selected. The shared field txtPaymBox holds
' that selected box. The payment and float buttons set it and highlight it, and each box's
' GotFocus routes back to its button, so clicking a button or entering a box selects it the same
' way. Clear and backspace edit the selected box, then recompute each visible payment's variance
' against its system amount and the counted total against lblTotalSys. Typed keys are filtered to
' amounts with at most two decimals.
Option Explicit On
Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empties the selected box, then rebuilds the counted total and every variance from scratch
    ''' rather than adjusting them, so the result never depends on what was shown before.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Nothing happens until a payment or float button has set txtPaymBox, so the totals are
        ' not touched before a box is selected.
        If txtPaymBox Is Nothing = False Then
            txtPaymBox.Clear()
            lblTotalUser.Text = 0
            ' dCounting is the running sum of counted amounts, shared with btnBackSpace_Click; it
            ' must start at zero here because the blocks below only add to it.
            dCounting = 0
            ' A visible but empty box counts as nothing received, so its variance is minus the
            ' system amount: a system amount of 20 shows -20. This value is not passed through
            ' Format, so it has no forced two decimals.
            If txtPaymAmnt1User.Text = "" And txtPaymAmnt1User.Visible = True Then txtPaymAmnt1Var.Text = CDbl(txtPaymAmnt1Sys.Text) * -1
            If txtPaymAmnt2User.Text = "" And txtPaymAmnt2User.Visible = True Then txtPaymAmnt2Var.Text = CDbl(txtPaymAmnt2Sys.Text) * -1
            If txtPaymAmnt3User.Text = "" And txtPaymAmnt3User.Visible = True Then txtPaymAmnt3Var.Text = CDbl(txtPaymAmnt3Sys.Text) * -1
            If txtPaymAmnt4User.Text = "" And txtPaymAmnt4User.Visible = True Then txtPaymAmnt4Var.Text = CDbl(txtPaymAmnt4Sys.Text) * -1
            If txtPaymAmnt5User.Text = "" And txtPaymAmnt5User.Visible = True Then txtPaymAmnt5Var.Text = CDbl(txtPaymAmnt5Sys.Text) * -1
            If txtPaymAmnt6User.Text = "" And txtPaymAmnt6User.Visible = True Then txtPaymAmnt6Var.Text = CDbl(txtPaymAmnt6Sys.Text) * -1
            If txtPaymAmnt7User.Text = "" And txtPaymAmnt7User.Visible = True Then txtPaymAmnt7Var.Text = CDbl(txtPaymAmnt7Sys.Text) * -1
            ' Only visible boxes holding a number are added to the total, so hidden payment types
            ' never affect it. Text such as "." is neither empty nor numeric, and its variance
            ' keeps its previous value. Example: counted 50 against system 45.5 shows a variance
            ' of 4.50.
            If IsNumeric(txtPaymAmnt1User.Text) = True And txtPaymAmnt1User.Visible = True Then
                ' The box text is converted implicitly to a number before it is added.
                dCounting = dCounting + txtPaymAmnt1User.Text
                txtPaymAmnt1Var.Text = Format(CDbl(txtPaymAmnt1User.Text) - CDbl(txtPaymAmnt1Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt2User.Text) = True And txtPaymAmnt2User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt2User.Text
                txtPaymAmnt2Var.Text = Format(CDbl(txtPaymAmnt2User.Text) - CDbl(txtPaymAmnt2Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt3User.Text) = True And txtPaymAmnt3User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt3User.Text
                txtPaymAmnt3Var.Text = Format(CDbl(txtPaymAmnt3User.Text) - CDbl(txtPaymAmnt3Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt4User.Text) = True And txtPaymAmnt4User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt4User.Text
                txtPaymAmnt4Var.Text = Format(CDbl(txtPaymAmnt4User.Text) - CDbl(txtPaymAmnt4Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt5User.Text) = True And txtPaymAmnt5User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt5User.Text
                txtPaymAmnt5Var.Text = Format(CDbl(txtPaymAmnt5User.Text) - CDbl(txtPaymAmnt5Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt6User.Text) = True And txtPaymAmnt6User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt6User.Text
                txtPaymAmnt6Var.Text = Format(CDbl(txtPaymAmnt6User.Text) - CDbl(txtPaymAmnt6Sys.Text), "0.00")
            End If
            If IsNumeric(txtPaymAmnt7User.Text) = True And txtPaymAmnt7User.Visible = True Then
                dCounting = dCounting + txtPaymAmnt7User.Text
                txtPaymAmnt7Var.Text = Format(CDbl(txtPaymAmnt7User.Text) - CDbl(txtPaymAmnt7Sys.Text), "0.00")
            End If
            ' The total variance compares the counted sum with lblTotalSys. Counted 120 against a
            ' system total of 125 shows -5.00.
            lblTotalUser.Text = Format(dCounting, "0.00")
            ' The float box is never added to dCounting, so it does not change either total here.
            lblTotalVar.Text = Format(dCounting - CDbl(lblTotalSys.Text), "0.00")
        End If
    End Sub

    Private Sub btnBackSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackSpace.Click
        ' Drops the last character whatever the caret position is. Only this step checks for a
        ' selected, non-empty box, and the recomputation below runs in every case.
        If txtPaymBox Is Nothing = False AndAlso txtPaymBox.Text.Length > 0 Then txtPaymBox.Text = txtPaymBox.Text.Substring(0, txtPaymBox.Text.Length - 1)
        lblTotalUser.Text = 0
        dCounting = 0
        ' The same recomputation as in btnClear_Click, written out again, so a change to the
        ' variance or total rules must be made in both handlers.
        If txtPaymAmnt1User.Text = "" And txtPaymAmnt1User.Visible = True Then txtPaymAmnt1Var.Text = CDbl(txtPaymAmnt1Sys.Text) * -1
        If txtPaymAmnt2User.Text = "" And txtPaymAmnt2User.Visible = True Then txtPaymAmnt2Var.Text = CDbl(txtPaymAmnt2Sys.Text) * -1
        If txtPaymAmnt3User.Text = "" And txtPaymAmnt3User.Visible = True Then txtPaymAmnt3Var.Text = CDbl(txtPaymAmnt3Sys.Text) * -1
        If txtPaymAmnt4User.Text = "" And txtPaymAmnt4User.Visible = True Then txtPaymAmnt4Var.Text = CDbl(txtPaymAmnt4Sys.Text) * -1
        If txtPaymAmnt5User.Text = "" And txtPaymAmnt5User.Visible = True Then txtPaymAmnt5Var.Text = CDbl(txtPaymAmnt5Sys.Text) * -1
        If txtPaymAmnt6User.Text = "" And txtPaymAmnt6User.Visible = True Then txtPaymAmnt6Var.Text = CDbl(txtPaymAmnt6Sys.Text) * -1
        If txtPaymAmnt7User.Text = "" And txtPaymAmnt7User.Visible = True Then txtPaymAmnt7Var.Text = CDbl(txtPaymAmnt7Sys.Text) * -1
        If IsNumeric(txtPaymAmnt1User.Text) = True And txtPaymAmnt1User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt1User.Text
            txtPaymAmnt1Var.Text = Format(CDbl(txtPaymAmnt1User.Text) - CDbl(txtPaymAmnt1Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt2User.Text) = True And txtPaymAmnt2User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt2User.Text
            txtPaymAmnt2Var.Text = Format(CDbl(txtPaymAmnt2User.Text) - CDbl(txtPaymAmnt2Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt3User.Text) = True And txtPaymAmnt3User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt3User.Text
            txtPaymAmnt3Var.Text = Format(CDbl(txtPaymAmnt3User.Text) - CDbl(txtPaymAmnt3Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt4User.Text) = True And txtPaymAmnt4User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt4User.Text
            txtPaymAmnt4Var.Text = Format(CDbl(txtPaymAmnt4User.Text) - CDbl(txtPaymAmnt4Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt5User.Text) = True And txtPaymAmnt5User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt5User.Text
            txtPaymAmnt5Var.Text = Format(CDbl(txtPaymAmnt5User.Text) - CDbl(txtPaymAmnt5Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt6User.Text) = True And txtPaymAmnt6User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt6User.Text
            txtPaymAmnt6Var.Text = Format(CDbl(txtPaymAmnt6User.Text) - CDbl(txtPaymAmnt6Sys.Text), "0.00")
        End If
        If IsNumeric(txtPaymAmnt7User.Text) = True And txtPaymAmnt7User.Visible = True Then
            dCounting = dCounting + txtPaymAmnt7User.Text
            txtPaymAmnt7Var.Text = Format(CDbl(txtPaymAmnt7User.Text) - CDbl(txtPaymAmnt7Sys.Text), "0.00")
        End If
        lblTotalUser.Text = Format(dCounting, "0.00")
        lblTotalVar.Text = Format(dCounting - CDbl(lblTotalSys.Text), "0.00")
    End Sub
    Private Sub btnItemsSoldClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItemsSoldClass.Click
        ' A False result from PrintItemsSoldClassification closes this whole form, not just the
        ' print step.
        If PrintItemsSoldClassification() = False Then Close()
    End Sub
    Private Sub btnPaymT4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT4.Click
        ' Makes payment box 4 the keypad target and marks it with WhiteSmoke while all the other
        ' boxes return to LightGoldenrodYellow. The other payment handlers follow the same
        ' pattern, and each one must list every box except its own.
        txtPaymBox = txtPaymAmnt4User
        txtPaymAmnt4User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.Focus()
    End Sub
    Private Sub btnStockCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStockCount.Click
        ' sender is late-bound here. The handler does nothing when the button is hidden or
        ' disabled.
        If sender.Visible = False Or sender.Enabled = False Then Exit Sub
        ' ShowDialog blocks until the stock-count dialog closes, so the next line reads
        ' dStockShortOverValue only after that dialog has finished.
        FRMPOS153.ShowDialog()
        ' Shows whatever value dStockShortOverValue holds at this point, with two decimals.
        lblStockShort2.Text = Format(dStockShortOverValue, "0.00")
    End Sub
    Private Sub btnPaymT5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT5.Click
        txtPaymBox = txtPaymAmnt5User
        txtPaymAmnt5User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.Focus()
    End Sub
    ''' <summary>
    ''' Same selection pattern for payment box 6.
    ''' </summary>
    Private Sub btnPaymT6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT6.Click
        txtPaymBox = txtPaymAmnt6User
        txtPaymAmnt6User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.Focus()
    End Sub
    ''' <summary>
    ''' Same selection pattern for payment box 7.
    ''' </summary>
    Private Sub btnPaymT7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaymT7.Click
        txtPaymBox = txtPaymAmnt7User
        txtPaymAmnt7User.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.Focus()
    End Sub
    Private Sub btnFloat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFloat.Click
        ' The float box is selected the same way as a payment box, so the keypad can edit it, but
        ' the clear and backspace totals leave it out.
        txtPaymBox = txtFloatUser
        txtFloatUser.BackColor = Color.WhiteSmoke
        txtPaymAmnt1User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt2User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt3User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt4User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt5User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt6User.BackColor = Color.LightGoldenrodYellow
        txtPaymAmnt7User.BackColor = Color.LightGoldenrodYellow
        txtFloatUser.Focus()
    End Sub
    Private Sub txtPaymAmnt1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymAmnt1User.GotFocus, txtPaymAmnt2User.GotFocus, txtPaymAmnt3User.GotFocus, txtPaymAmnt4User.GotFocus, txtPaymAmnt5User.GotFocus, txtPaymAmnt6User.GotFocus, txtPaymAmnt7User.GotFocus, txtFloatUser.GotFocus
        ' Matches the focused box by its Name and calls the matching button handler, so entering a
        ' box by mouse or Tab highlights it and sets txtPaymBox. The button handlers call Focus,
        ' which can raise this event again for the box they just selected.
        Select Case sender.Name
            Case txtPaymAmnt1User.Name : btnPaymT1_Click(btnPaymT1, Nothing)
            Case txtPaymAmnt2User.Name : btnPaymT2_Click(btnPaymT2, Nothing)
            Case txtPaymAmnt3User.Name : btnPaymT3_Click(btnPaymT3, Nothing)
            Case txtPaymAmnt4User.Name : btnPaymT4_Click(btnPaymT4, Nothing)
            Case txtPaymAmnt5User.Name : btnPaymT5_Click(btnPaymT5, Nothing)
            Case txtPaymAmnt6User.Name : btnPaymT6_Click(btnPaymT6, Nothing)
            Case txtPaymAmnt7User.Name : btnPaymT7_Click(btnPaymT7, Nothing)
            Case txtFloatUser.Name : btnFloat_Click(btnFloat, Nothing)
        End Select
    End Sub
    Private Sub txtPaymAmnt1User_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPaymAmnt1User.KeyPress, txtPaymAmnt2User.KeyPress, txtPaymAmnt3User.KeyPress, txtPaymAmnt4User.KeyPress, txtPaymAmnt5User.KeyPress, txtPaymAmnt6User.KeyPress, txtPaymAmnt7User.KeyPress, txtFloatUser.KeyPress
        ' Only digits, "." and backspace get through. Setting KeyChar to ControlChars.NullChar suppresses the
        ' key.
        If e.KeyChar <> "0" And e.KeyChar <> "1" And e.KeyChar <> "2" And e.KeyChar <> "3" And e.KeyChar <> "4" And e.KeyChar <> "5" And e.KeyChar <> "6" And e.KeyChar <> "7" And e.KeyChar <> "8" And e.KeyChar <> "9" And e.KeyChar <> "." And e.KeyChar <> vbBack Then e.KeyChar = ControlChars.NullChar
        ' If the whole text is selected, the box is emptied before the key is applied, so typing
        ' replaces the old amount. This also happens when the key was rejected above or is a
        ' backspace.
        If sender.selectionlength = sender.text.length Then sender.clear()
        If e.KeyChar <> vbBack Then
            ' The decimal rules below apply only once the text already holds a ".", and backspace
            ' is always let through.
            If InStr(1, sender.Text, ".", CompareMethod.Text) > 0 Then
                If e.KeyChar = "." Then e.KeyChar = ControlChars.NullChar
                ' Rejects any further key once two digits follow the point. For "12.34" the point
                ' is at 3 and the length 5 > 4, so the key is dropped. For "12.3" the length 4 is
                ' not > 4, so one more digit is allowed. The check ignores the caret, so digits
                ' before the point are blocked too.
                If Len(sender.Text) > InStr(1, sender.Text, ".", CompareMethod.Text) + 1 Then e.KeyChar = ControlChars.NullChar
            End If
        End If
    End Sub
End Class
