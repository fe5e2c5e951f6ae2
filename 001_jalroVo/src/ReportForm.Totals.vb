' Handles a set of amount text boxes on the form: a key filter limits what can be typed, a button
' click marks one box as active, and key handlers recompute derived values. RecalculateTotals sums
' seven visible amount boxes into the shared _runningTotal, writes each box's difference from a
' paired box, and shows the total and the total less InfoLabel43. DispatchByControlName maps an
' amount box to the handler for its row, and FormatValueOnLeave rewrites a numeric entry with
' grouping and two decimals.
Partial Public NotInheritable Class ReportForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeRowColors(sender As Object, e As EventArgs) Handles ActionButton42.Click
        'SET FOCUSEDBOX TO THE CASH TENDERED BOX
        FocusedBox = InputBox18

        'SET THE BACKGROUND COLOR OF THE CASH TENDERED BOX TO WHITESMOKE (TO SHOW IT IS THE ACTIVE TEXTBOX)
        InputBox18.BackColor = Color.WhiteSmoke

        ' Resets the seven row amount boxes to the inactive colour so that only InputBox18 looks
        ' active after this click.
        InputBox12.BackColor = Color.LightGoldenrodYellow
        InputBox4.BackColor = Color.LightGoldenrodYellow
        InputBox5.BackColor = Color.LightGoldenrodYellow
        InputBox7.BackColor = Color.LightGoldenrodYellow
        InputBox9.BackColor = Color.LightGoldenrodYellow
        InputBox15.BackColor = Color.LightGoldenrodYellow
        InputBox17.BackColor = Color.LightGoldenrodYellow

        'SET FOCUS ON THE CASH TENDERED BOX
        InputBox18.Focus()
    End Sub

    ''' <summary>
    ''' Picks the row handler from the sender's name and passes that row's button as sender with
    ''' Nothing for the event arguments. A sender with any other name is ignored, and because Name
    ''' is read late-bound the sender must expose a Name member.
    ''' </summary>
    Private Sub DispatchByControlName(sender As Object, e As EventArgs)
        Select Case sender.Name
            Case InputBox12.Name : OnItem1Enter(ActionButton2, Nothing)
            Case InputBox4.Name : OnItem2Enter(ActionButton3, Nothing)
            Case InputBox5.Name : OnItem3Enter(ActionButton6, Nothing)
            Case InputBox7.Name : SelectFirstField(ActionButton8, Nothing)
            Case InputBox9.Name : SelectSecondField(ActionButton10, Nothing)
            Case InputBox15.Name : SelectThirdField(ActionButton14, Nothing)
            Case InputBox17.Name : SelectFourthField(ActionButton16, Nothing)
            Case InputBox18.Name : InitializeRowColors(ActionButton42, Nothing)
        End Select
    End Sub

    Private Sub FilterKeyPress(sender As Object, e As KeyPressEventArgs)

        ' ANY CHARACTER NOT IN THIS LIST IS REPLACED WITH ControlChars.NullChar, WHICH CANCELS THE KEYPRESS.
        If e.KeyChar <> ChrW(Keys.Back) And e.KeyChar <> ChrW(Keys.Delete) And e.KeyChar <> ChrW(Keys.Left) And
            e.KeyChar <> ChrW(Keys.Right) And e.KeyChar <> ChrW(Keys.Home) And e.KeyChar <> ChrW(Keys.End) And
            e.KeyChar <> ChrW(Keys.Tab) And e.KeyChar <> ChrW(Keys.Y) And e.KeyChar <> ChrW(Keys.N) And
            e.KeyChar <> "y"c And e.KeyChar <> "."c And e.KeyChar <> ChrW(Keys.Back) And e.KeyChar <> "-"c And
            Not Char.IsDigit(e.KeyChar) Then
            e.KeyChar = ControlChars.NullChar
        End If

        ' When the whole text is selected it is cleared before the typed character goes in, so
        ' typing replaces the entry, and the empty text then passes the decimal checks below.
        If sender.SelectionLength = sender.Text.Length Then
            sender.Clear()
        End If

        ' Backspace is never blocked by the decimal rules.
        If e.KeyChar <> ChrW(Keys.Back) Then
            'if a . is pressed alrdy for the current value the next one cannot have it
            If InStr(1, sender.text, ".", CompareMethod.Text) > 0 Then
                If e.KeyChar = "." Then
                    e.KeyChar = ControlChars.NullChar
                End If
                ' The text is checked before the key is inserted. For "12.5" the dot is at
                ' position 3 and the length 4 is not above 4, so one more character is allowed. At
                ' "12.55" the length 5 exceeds 4, so every further key except backspace is
                ' cancelled, wherever the caret is.
                If Len(sender.text) > InStr(1, sender.text, ".", CompareMethod.Text) + 1 Then
                    e.KeyChar = ControlChars.NullChar
                End If
            End If
        End If
    End Sub

    Private Sub RecalculateTotals(ByVal sender As Object, e As KeyEventArgs)

        If Not sender Is Nothing Then
            If Not sender.Name = "-" Then

                If Not IsNumeric(sender.Text) Then
                    sender.Text = String.Empty
                End If

                ' The label shows 0 until the total is written at the end, so it still reads 0 if
                ' a conversion below throws.
                InfoLabel13.Text = 0

                ' The total is rebuilt from scratch on every call rather than adjusted by the
                ' change.
                _runningTotal = 0

                ' Hidden or non-numeric boxes add nothing to the total. CDbl on the paired box
                ' throws if that box's text isn't numeric. With 100 here and 40 in InputBox25,
                ' InputBox33 shows "60.00".
                If IsNumeric(InputBox12.Text) And InputBox12.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox12.Text)
                    InputBox33.Text = Format(CDbl(InputBox12.Text) - CDbl(InputBox25.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox4.Text) And InputBox4.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox4.Text)
                    InputBox37.Text = Format(CDbl(InputBox4.Text) - CDbl(InputBox29.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox5.Text) And InputBox5.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox5.Text)
                    InputBox36.Text = Format(CDbl(InputBox5.Text) - CDbl(InputBox28.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox7.Text) And InputBox7.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox7.Text)
                    InputBox35.Text = Format(CDbl(InputBox7.Text) - CDbl(InputBox27.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox9.Text) And InputBox9.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox9.Text)
                    InputBox34.Text = Format(CDbl(InputBox9.Text) - CDbl(InputBox26.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox15.Text) And InputBox15.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox15.Text)
                    InputBox32.Text = Format(CDbl(InputBox15.Text) - CDbl(InputBox24.Text), "##,##0.00")
                End If

                If IsNumeric(InputBox17.Text) And InputBox17.Visible Then
                    _runningTotal = _runningTotal + CDbl(InputBox17.Text)
                    InputBox31.Text = Format(CDbl(InputBox17.Text) - CDbl(InputBox23.Text), "##,##0.00")
                End If

                InfoLabel13.Text = Format(_runningTotal, "##,##0.00")
                ' Shows the total less the amount in InfoLabel43. With a total of 1500 and 250
                ' there, it shows "1,250.00".
                InfoLabel39.Text = Format((_runningTotal - CDbl(InfoLabel43.Text)), "##,##0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the parsed value in the shared _balance field and rewrites the text in grouped
    ''' two-decimal form, so 1234.5 becomes "1,234.50". Non-numeric text is left as typed.
    ''' </summary>
    Private Sub FormatValueOnLeave(sender As Object, e As EventArgs)
        If IsNumeric(sender.Text) Then
            _balance = CDbl(sender.Text)
            sender.Text = Format(_balance, "##,##0.00")
        End If
    End Sub

    ''' <summary>
    ''' Works like one row of RecalculateTotals for InputBox18 alone. It fills InputBox30 with
    ''' InputBox18 less InputBox22 and leaves the running total untouched.
    ''' </summary>
    Private Sub UpdateFirstDifference(sender As Object, e As KeyEventArgs)
        If Not IsNumeric(sender.Text) Then
            sender.Text = String.Empty
        End If

        If IsNumeric(InputBox18.Text) And InputBox18.Visible Then
            InputBox30.Text = Format(CDbl(InputBox18.Text) - CDbl(InputBox22.Text), "##,##0.00")
        End If
    End Sub
End Class
