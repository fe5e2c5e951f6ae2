''' <summary>
''' Lets the operator pick one of up to thirty accounts shown as buttons, then enter a new username
''' and password that are handed back to the sales form. When the form is shown, Load_Activation
''' fills the buttons from the sales form's Labels table and the session selection is cleared.
''' Clicking a button then records that button's Tag and Text as the selected code and name. Submit
''' requires a selection and two non-blank fields, writes the trimmed values into the session and
''' sets DialogAccepted2, so a caller should read the new name and password only when that flag is
''' True. State is shared through the sales form returned by AppContext.Current rather than kept on
''' this form.
''' </summary>
Public Class ChallengeForm
    ''' <summary>
    ''' When set before the form is shown, the Shown handler asks the form to close straight away.
    ''' </summary>
    Public CloseWhenShown As Boolean

    ''' <summary>
    ''' Runs on every activation, not just the first, so AppConfig.ParentForm points at the sales
    ''' form whenever this dialog regains focus.
    ''' </summary>
    Private Sub ChallengeForm_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        AppConfig.ParentForm = AppContext.Current.GetSalesForm()
    End Sub
    ''' <summary>
    ''' Disposes the form once it has closed, so a closed instance cannot be shown again and a new
    ''' one is needed for each use.
    ''' </summary>
    Private Sub ChallengeForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Enter is turned into Tab so it moves focus to the next control in tab order. F2 and F3 jump
    ''' to the name and password fields, and F11 focuses Submit and runs it as if it had been
    ''' clicked.
    ''' </summary>
    Private Sub ChallengeForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            SendKeys.Send(vbTab)
        End If
        If (e.KeyCode = Keys.F2) Then
            NameInput.Focus()
        End If
        If (e.KeyCode = Keys.F3) Then
            Txt_Pass.Focus()
        End If
        If (e.KeyCode = Keys.F11) Then
            SubmitButton.Focus()
            ' Passing Nothing as the event args is harmless because the submit handler never reads
            ' e.
            SubmitButton_Click(SubmitButton, Nothing)
        End If
    End Sub

    Private Sub ChallengeForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Close is only requested here and the rest of this handler still runs, so the buttons are
        ' still loaded and the selection is still cleared.
        If CloseWhenShown Then
            Me.Close()
        End If

        ' Load_Activation returns True on every path, so the selection is reset each time the form
        ' is shown and a code left over from an earlier use cannot satisfy the submit check.
        If Load_Activation() Then
            Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
            salesForm.Session.SelectedCode = String.Empty
            salesForm.Session.SelectedName = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: account selection first, then name, then password. The first
    ''' failure shows an error, moves focus to the offending field where there is one, and leaves
    ''' the session untouched.
    ''' </summary>
    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        ' SelectedCode is set only by clicking one of the account buttons and is cleared on Shown,
        ' so submitting without a click always stops here.
        If AppContext.Current.GetSalesForm().Session.SelectedCode = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox("Invalid Username Access.", "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            Exit Sub
        End If

        If NameInput.Text.Trim = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox("Invalid New Username You Entered..", "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            NameInput.Focus()
            Exit Sub
        End If

        If Txt_Pass.Text.Trim = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox("Invalid New Password You Entered..", "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            Txt_Pass.Focus()
            Exit Sub
        End If

        ' Both values are stored trimmed, the same form the blank checks above tested, so an input
        ' of "  admin " is saved as "admin".
        Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
        salesForm.Session.NewUserName = NameInput.Text.Trim
        salesForm.Session.NewPassword = Txt_Pass.Text.Trim
        ' The flag is set only on this path. Closing with Btn_Close or the window frame leaves
        ' DialogAccepted2 unchanged.
        salesForm.DialogAccepted2 = True
        Me.Close()
    End Sub

    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies rows of the sales form's Labels table onto the fixed set of thirty buttons. In each
    ''' row, column 0 becomes the button's Tag (the code) and column 1 its caption. The buttons are
    ''' not in name order, so the Select Case below is the only place that maps row positions to
    ''' controls.
    ''' </summary>
    Private Function Load_Activation() As Boolean
        Dim buttonTag, buttonText As String
        Dim intCount As Single

        Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
        Dim intIndex As Integer

        ' Walks the rows from 0 up to the upper bound of the first dimension.
        For intCount = 0 To salesForm.Labels.GetUpperBound(0)
            buttonTag = String.Empty
            buttonText = String.Empty
            buttonTag = salesForm.Labels(intCount, 0)
            buttonText = salesForm.Labels(intCount, 1)

            ' intIndex counts the rows already placed. When the 31st row comes up it is already
            ' 30, so the loop stops and any rows beyond thirty are ignored. A shorter table simply
            ' leaves the later buttons untouched.
            If intIndex = 30 Then
                Exit For
            End If
            ' Incremented before the Select, so the first row (index 0) selects Case 1. For
            ' example, the row at index 11 gives intIndex 12 and fills DB_Cat22.
            intIndex += 1

            Select Case intIndex
                Case 1
                    ' Rows with an empty tag are skipped, and the button stays as the designer
                    ' left it. Only rows that carry a code become clickable buttons.
                    If buttonTag <> String.Empty Then
                        DB_Cat1.Visible = True
                        DB_Cat1.Tag = buttonTag
                        DB_Cat1.Text = buttonText
                    End If
                Case 2
                    If buttonTag <> String.Empty Then
                        AnswerButton2.Visible = True
                        AnswerButton2.Tag = buttonTag
                        AnswerButton2.Text = buttonText
                    End If
                Case 3
                    If buttonTag <> String.Empty Then
                        AnswerButton3.Visible = True
                        AnswerButton3.Tag = buttonTag
                        AnswerButton3.Text = buttonText
                    End If
                Case 4
                    If buttonTag <> String.Empty Then
                        AnswerButton4.Visible = True
                        AnswerButton4.Tag = buttonTag
                        AnswerButton4.Text = buttonText
                    End If
                Case 5
                    If buttonTag <> String.Empty Then
                        AnswerButton5.Visible = True
                        AnswerButton5.Tag = buttonTag
                        AnswerButton5.Text = buttonText
                    End If
                Case 6
                    If buttonTag <> String.Empty Then
                        AnswerButton6.Visible = True
                        AnswerButton6.Tag = buttonTag
                        AnswerButton6.Text = buttonText
                    End If
                Case 7
                    If buttonTag <> String.Empty Then
                        AnswerButton7.Visible = True
                        AnswerButton7.Tag = buttonTag
                        AnswerButton7.Text = buttonText
                    End If
                Case 8
                    If buttonTag <> String.Empty Then
                        AnswerButton8.Visible = True
                        AnswerButton8.Tag = buttonTag
                        AnswerButton8.Text = buttonText
                    End If
                Case 9
                    If buttonTag <> String.Empty Then
                        AnswerButton9.Visible = True
                        AnswerButton9.Tag = buttonTag
                        AnswerButton9.Text = buttonText
                    End If
                Case 10
                    If buttonTag <> String.Empty Then
                        AnswerButton10.Visible = True
                        AnswerButton10.Tag = buttonTag
                        AnswerButton10.Text = buttonText
                    End If
                Case 11
                    If buttonTag <> String.Empty Then
                        AnswerButton11.Visible = True
                        AnswerButton11.Tag = buttonTag
                        AnswerButton11.Text = buttonText
                    End If
                Case 12
                    If buttonTag <> String.Empty Then
                        DB_Cat22.Visible = True
                        DB_Cat22.Tag = buttonTag
                        DB_Cat22.Text = buttonText
                    End If
                Case 13
                    If buttonTag <> String.Empty Then
                        AnswerButton13.Visible = True
                        AnswerButton13.Tag = buttonTag
                        AnswerButton13.Text = buttonText
                    End If
                Case 14
                    If buttonTag <> String.Empty Then
                        AnswerButton14.Visible = True
                        AnswerButton14.Tag = buttonTag
                        AnswerButton14.Text = buttonText
                    End If
                Case 15
                    If buttonTag <> String.Empty Then
                        AnswerButton15.Visible = True
                        AnswerButton15.Tag = buttonTag
                        AnswerButton15.Text = buttonText
                    End If
                Case 16
                    If buttonTag <> String.Empty Then
                        AnswerButton16.Visible = True
                        AnswerButton16.Tag = buttonTag
                        AnswerButton16.Text = buttonText
                    End If
                Case 17
                    If buttonTag <> String.Empty Then
                        DB_Cat11.Visible = True
                        DB_Cat11.Tag = buttonTag
                        DB_Cat11.Text = buttonText
                    End If
                Case 18
                    If buttonTag <> String.Empty Then
                        AnswerButton18.Visible = True
                        AnswerButton18.Tag = buttonTag
                        AnswerButton18.Text = buttonText
                    End If
                Case 19
                    If buttonTag <> String.Empty Then
                        AnswerButton19.Visible = True
                        AnswerButton19.Tag = buttonTag
                        AnswerButton19.Text = buttonText
                    End If
                Case 20
                    If buttonTag <> String.Empty Then
                        AnswerButton20.Visible = True
                        AnswerButton20.Tag = buttonTag
                        AnswerButton20.Text = buttonText
                    End If
                Case 21
                    If buttonTag <> String.Empty Then
                        DB_Cat15.Visible = True
                        DB_Cat15.Tag = buttonTag
                        DB_Cat15.Text = buttonText
                    End If
                Case 22
                    If buttonTag <> String.Empty Then
                        AnswerButton22.Visible = True
                        AnswerButton22.Tag = buttonTag
                        AnswerButton22.Text = buttonText
                    End If
                Case 23
                    If buttonTag <> String.Empty Then
                        AnswerButton23.Visible = True
                        AnswerButton23.Tag = buttonTag
                        AnswerButton23.Text = buttonText
                    End If
                Case 24
                    If buttonTag <> String.Empty Then
                        DB_Cat25.Visible = True
                        DB_Cat25.Tag = buttonTag
                        DB_Cat25.Text = buttonText
                    End If
                Case 25
                    If buttonTag <> String.Empty Then
                        DB_Cat31.Visible = True
                        DB_Cat31.Tag = buttonTag
                        DB_Cat31.Text = buttonText
                    End If
                Case 26
                    If buttonTag <> String.Empty Then
                        AnswerButton26.Visible = True
                        AnswerButton26.Tag = buttonTag
                        AnswerButton26.Text = buttonText
                    End If
                Case 27
                    If buttonTag <> String.Empty Then
                        DB_Cat10.Visible = True
                        DB_Cat10.Tag = buttonTag
                        DB_Cat10.Text = buttonText
                    End If
                Case 28
                    If buttonTag <> String.Empty Then
                        AnswerButton28.Visible = True
                        AnswerButton28.Tag = buttonTag
                        AnswerButton28.Text = buttonText
                    End If
                Case 29
                    If buttonTag <> String.Empty Then
                        DB_Cat18.Visible = True
                        DB_Cat18.Tag = buttonTag
                        DB_Cat18.Text = buttonText
                    End If
                Case 30
                    If buttonTag <> String.Empty Then
                        AnswerButton30.Visible = True
                        AnswerButton30.Tag = buttonTag
                        AnswerButton30.Text = buttonText
                    End If

                Case Else
                    Continue For
            End Select
        Next
        ' This only drops the local reference. The sales form itself is untouched.
        salesForm = Nothing
        Return True

    End Function

    ''' <summary>
    ''' One handler serves all thirty buttons. sender is used late-bound, so Tag and Text come from
    ''' whichever button was clicked. Storing its Tag in SelectedCode is what lets the submit check
    ''' pass.
    ''' </summary>
    Private Sub DB_Cat1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DB_Cat1.Click, AnswerButton2.Click, AnswerButton3.Click, AnswerButton4.Click, AnswerButton5.Click, AnswerButton6.Click, AnswerButton7.Click, AnswerButton8.Click, AnswerButton9.Click, AnswerButton10.Click, AnswerButton11.Click, DB_Cat22.Click, AnswerButton13.Click, AnswerButton14.Click, AnswerButton15.Click, AnswerButton16.Click, DB_Cat11.Click, AnswerButton18.Click, AnswerButton19.Click, AnswerButton20.Click, DB_Cat15.Click, AnswerButton22.Click, AnswerButton23.Click, DB_Cat25.Click, DB_Cat31.Click, AnswerButton26.Click, DB_Cat10.Click, AnswerButton28.Click, DB_Cat18.Click, AnswerButton30.Click
        Dim salesForm As SalesForm2 = AppContext.Current.GetSalesForm()
        salesForm.Session.SelectedCode = sender.Tag
        salesForm.Session.SelectedName = sender.Text
        ' The title echoes the chosen caption, so clicking a button labelled "Clerk" shows
        ' "Welcome Clerk".
        TitleLabel.Text = "Welcome " + sender.Text
    End Sub

    ''' <summary>
    ''' Shared by both text fields. Selecting all of the text on focus means typing replaces the
    ''' previous entry instead of appending to it.
    ''' </summary>
    Private Sub Txt_Amount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameInput.GotFocus, Txt_Pass.GotFocus
        sender.SelectAll()
    End Sub
End Class
