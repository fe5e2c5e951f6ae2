' Implements an on-screen keypad for this form. The selector buttons make one of four input boxes
' the FocusedBox and recolor the boxes, while the append, clear and backspace handlers edit
' FocusedBox.Text and then recompute every derived value. The recompute reads seven input boxes
' and adds each visible numeric one into the shared _runningTotal field. It writes that box's
' difference from a paired box into a third box, then shows the total, and the total minus
' InfoLabel43, in two labels. _runningTotal is reset to zero before each recompute, so it only
' holds a current sum right after one of these handlers. A separate button opens the balance
' dialog and shows Balance once it closes.
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

#Region " ITEM"
    ''' <summary>
    ''' Appends the late-bound sender.Text to FocusedBox, limited to one decimal point and two
    ''' decimal digits, then recomputes the totals; nothing happens while no box is selected.
    ''' </summary>
    Private Sub AppendInput(ByVal sender As Object, ByVal e As System.EventArgs)
        If FocusedBox IsNot Nothing Then
            ' The append is allowed when the text has no "." yet, or when the key is not "." and
            ' the length is at most the dot position plus one. For "12.5" the dot is at 3 and the
            ' length is 4 ≤ 4, so "3" gives "12.53". Then 5 > 4 blocks any further digit, and a
            ' second "." is always refused once one exists.
            If InStr(1, FocusedBox.Text, ".", CompareMethod.Text) <= 0 OrElse (sender.Text <> "." AndAlso Len(FocusedBox.Text) <= InStr(1, FocusedBox.Text, ".", CompareMethod.Text) + 1) Then
                FocusedBox.Text = FocusedBox.Text + sender.Text
                InfoLabel13.Text = 0
                ' The total is rebuilt from scratch on every keystroke rather than adjusted, so it
                ' always matches what the boxes currently show.
                _runningTotal = 0
                ' Each of the seven lines follows one pattern: a visible box with numeric text
                ' adds to the total, and its paired result box gets the box minus its partner as
                ' "0.00". For example, InputBox12 "10" and InputBox25 "2.5" give InputBox33
                ' "7.50". Hidden or non-numeric boxes add nothing and leave their result box
                ' unchanged.
                If IsNumeric(InputBox12.Text) And InputBox12.Visible = True Then _runningTotal = _runningTotal + InputBox12.Text : InputBox33.Text = Format(InputBox12.Text - InputBox25.Text, "0.00")
                If IsNumeric(InputBox4.Text) And InputBox4.Visible = True Then _runningTotal = _runningTotal + InputBox4.Text : InputBox37.Text = Format(InputBox4.Text - InputBox29.Text, "0.00")
                If IsNumeric(InputBox5.Text) And InputBox5.Visible = True Then _runningTotal = _runningTotal + InputBox5.Text : InputBox36.Text = Format(InputBox5.Text - InputBox28.Text, "0.00")
                If IsNumeric(InputBox7.Text) And InputBox7.Visible = True Then _runningTotal = _runningTotal + InputBox7.Text : InputBox35.Text = Format(InputBox7.Text - InputBox27.Text, "0.00")
                If IsNumeric(InputBox9.Text) And InputBox9.Visible = True Then _runningTotal = _runningTotal + InputBox9.Text : InputBox34.Text = Format(InputBox9.Text - InputBox26.Text, "0.00")
                If IsNumeric(InputBox15.Text) And InputBox15.Visible = True Then _runningTotal = _runningTotal + InputBox15.Text : InputBox32.Text = Format(InputBox15.Text - InputBox24.Text, "0.00")
                If IsNumeric(InputBox17.Text) And InputBox17.Visible = True Then _runningTotal = _runningTotal + InputBox17.Text : InputBox31.Text = Format(InputBox17.Text - InputBox23.Text, "0.00")
                ' InfoLabel39 shows the running total less the value in InfoLabel43. With a total
                ' of 10 and InfoLabel43 "4", it reads "6.00".
                InfoLabel13.Text = Format(_runningTotal, "0.00") : InfoLabel39.Text = Format(_runningTotal - InfoLabel43.Text, "0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties the selected box and recomputes. Unlike Backspace, everything is skipped when no box
    ''' is selected.
    ''' </summary>
    Private Sub ClearEntries(ByVal sender As Object, ByVal e As System.EventArgs)
        If FocusedBox IsNot Nothing Then
            FocusedBox.Clear()
            InfoLabel13.Text = 0
            _runningTotal = 0
            ' A visible empty box sets its result box to the negated partner value, unformatted. A
            ' partner of "2.5" shows "-2.5", not "-2.50". This runs before the numeric pass, which
            ' overwrites the result only for boxes that hold numbers.
            If InputBox12.Text = String.Empty And InputBox12.Visible = True Then InputBox33.Text = InputBox25.Text * -1
            If InputBox4.Text = String.Empty And InputBox4.Visible = True Then InputBox37.Text = InputBox29.Text * -1
            If InputBox5.Text = String.Empty And InputBox5.Visible = True Then InputBox36.Text = InputBox28.Text * -1
            If InputBox7.Text = String.Empty And InputBox7.Visible = True Then InputBox35.Text = InputBox27.Text * -1
            If InputBox9.Text = String.Empty And InputBox9.Visible = True Then InputBox34.Text = InputBox26.Text * -1
            If InputBox15.Text = String.Empty And InputBox15.Visible = True Then InputBox32.Text = InputBox24.Text * -1
            If InputBox17.Text = String.Empty And InputBox17.Visible = True Then InputBox31.Text = InputBox23.Text * -1
            ' Same recompute as in AppendInput, so all three editing handlers leave the result
            ' boxes and labels in the same state for the same box contents.
            If IsNumeric(InputBox12.Text) And InputBox12.Visible = True Then _runningTotal = _runningTotal + InputBox12.Text : InputBox33.Text = Format(InputBox12.Text - InputBox25.Text, "0.00")
            If IsNumeric(InputBox4.Text) And InputBox4.Visible = True Then _runningTotal = _runningTotal + InputBox4.Text : InputBox37.Text = Format(InputBox4.Text - InputBox29.Text, "0.00")
            If IsNumeric(InputBox5.Text) And InputBox5.Visible = True Then _runningTotal = _runningTotal + InputBox5.Text : InputBox36.Text = Format(InputBox5.Text - InputBox28.Text, "0.00")
            If IsNumeric(InputBox7.Text) And InputBox7.Visible = True Then _runningTotal = _runningTotal + InputBox7.Text : InputBox35.Text = Format(InputBox7.Text - InputBox27.Text, "0.00")
            If IsNumeric(InputBox9.Text) And InputBox9.Visible = True Then _runningTotal = _runningTotal + InputBox9.Text : InputBox34.Text = Format(InputBox9.Text - InputBox26.Text, "0.00")
            If IsNumeric(InputBox15.Text) And InputBox15.Visible = True Then _runningTotal = _runningTotal + InputBox15.Text : InputBox32.Text = Format(InputBox15.Text - InputBox24.Text, "0.00")
            If IsNumeric(InputBox17.Text) And InputBox17.Visible = True Then _runningTotal = _runningTotal + InputBox17.Text : InputBox31.Text = Format(InputBox17.Text - InputBox23.Text, "0.00")
            InfoLabel13.Text = Format(_runningTotal, "0.00") : InfoLabel39.Text = Format(_runningTotal - InfoLabel43.Text, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Removes the last character of the selected box. The recompute below sits outside the guard,
    ''' so it runs even when no box is selected or the box is already empty.
    ''' </summary>
    Private Sub Backspace(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty box is left as is, which avoids Substring with a negative length.
        If FocusedBox IsNot Nothing AndAlso FocusedBox.Text.Length > 0 Then FocusedBox.Text = FocusedBox.Text.Substring(0, CInt(FocusedBox.Text.Length) - 1)
        InfoLabel13.Text = 0
        _runningTotal = 0
        If InputBox12.Text = String.Empty And InputBox12.Visible = True Then InputBox33.Text = InputBox25.Text * -1
        If InputBox4.Text = String.Empty And InputBox4.Visible = True Then InputBox37.Text = InputBox29.Text * -1
        If InputBox5.Text = String.Empty And InputBox5.Visible = True Then InputBox36.Text = InputBox28.Text * -1
        If InputBox7.Text = String.Empty And InputBox7.Visible = True Then InputBox35.Text = InputBox27.Text * -1
        If InputBox9.Text = String.Empty And InputBox9.Visible = True Then InputBox34.Text = InputBox26.Text * -1
        If InputBox15.Text = String.Empty And InputBox15.Visible = True Then InputBox32.Text = InputBox24.Text * -1
        If InputBox17.Text = String.Empty And InputBox17.Visible = True Then InputBox31.Text = InputBox23.Text * -1
        If IsNumeric(InputBox12.Text) And InputBox12.Visible = True Then _runningTotal = _runningTotal + InputBox12.Text : InputBox33.Text = Format(InputBox12.Text - InputBox25.Text, "0.00")
        If IsNumeric(InputBox4.Text) And InputBox4.Visible = True Then _runningTotal = _runningTotal + InputBox4.Text : InputBox37.Text = Format(InputBox4.Text - InputBox29.Text, "0.00")
        If IsNumeric(InputBox5.Text) And InputBox5.Visible = True Then _runningTotal = _runningTotal + InputBox5.Text : InputBox36.Text = Format(InputBox5.Text - InputBox28.Text, "0.00")
        If IsNumeric(InputBox7.Text) And InputBox7.Visible = True Then _runningTotal = _runningTotal + InputBox7.Text : InputBox35.Text = Format(InputBox7.Text - InputBox27.Text, "0.00")
        If IsNumeric(InputBox9.Text) And InputBox9.Visible = True Then _runningTotal = _runningTotal + InputBox9.Text : InputBox34.Text = Format(InputBox9.Text - InputBox26.Text, "0.00")
        If IsNumeric(InputBox15.Text) And InputBox15.Visible = True Then _runningTotal = _runningTotal + InputBox15.Text : InputBox32.Text = Format(InputBox15.Text - InputBox24.Text, "0.00")
        If IsNumeric(InputBox17.Text) And InputBox17.Visible = True Then _runningTotal = _runningTotal + InputBox17.Text : InputBox31.Text = Format(InputBox17.Text - InputBox23.Text, "0.00")
        InfoLabel13.Text = Format(_runningTotal, "0.00") : InfoLabel39.Text = Format(_runningTotal - InfoLabel43.Text, "0.00")
    End Sub

    ''' <summary>
    ''' Closes the form only when RunPrintJobDefault returns False. On True the form stays open.
    ''' </summary>
    Private Sub HandleClosing(ByVal sender As Object, ByVal e As System.EventArgs)
        If RunPrintJobDefault() = False Then Close()
    End Sub

    ''' <summary>
    ''' Makes InputBox7 the target of keypad input and marks it WhiteSmoke. Every other box the
    ''' selectors use, plus InputBox18, is reset to LightGoldenrodYellow, so only one box looks
    ''' selected at a time.
    ''' </summary>
    Private Sub SelectFirstField(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton8.Click
        FocusedBox = InputBox7 : InputBox7.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow
        ' Moving keyboard focus as well keeps the visible caret in the same box that AppendInput,
        ' ClearEntries and Backspace edit.
        InputBox7.Focus()
    End Sub

    Private Sub ShowTotalDialog(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetStartButton.Click
        ' Acts only when the sender is both enabled and visible.
        If Not CBool(sender.Enabled = False Or sender.Visible = False) Then
            ' ShowDialog is modal, so Balance is read and formatted only after the dialog has
            ' closed.
            AppContext.Current.BalanceDialog.ShowDialog() : GetCountLabel.Text = Format(Balance, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Same selection pattern as SelectFirstField, with InputBox9 as the target.
    ''' </summary>
    Private Sub SelectSecondField(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton10.Click
        FocusedBox = InputBox9 : InputBox9.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow
        InputBox9.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, with InputBox15 as the target.
    ''' </summary>
    Private Sub SelectThirdField(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton14.Click
        FocusedBox = InputBox15 : InputBox15.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow
        InputBox15.Focus()
    End Sub

    ''' <summary>
    ''' Same selection pattern, with InputBox17 as the target. InputBox12, InputBox4 and InputBox5
    ''' count toward the totals but none of these four buttons selects them.
    ''' </summary>
    Private Sub SelectFourthField(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActionButton16.Click
        FocusedBox = InputBox17 : InputBox17.BackColor = Color.WhiteSmoke
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox18.BackColor = Color.LightGoldenrodYellow
        InputBox17.Focus()
    End Sub

#End Region
End Class
