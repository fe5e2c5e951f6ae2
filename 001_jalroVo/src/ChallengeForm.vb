Public Class ChallengeForm
    Public CloseWhenShown As Boolean

    Private Sub ChallengeForm_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        ' This runs on every activation, so ParentForm points at the sales form again whenever
        ' this panel regains focus.
        AppConfig.ParentForm = AppContext.Current.GetSalesForm()
    End Sub
    Private Sub ChallengeForm_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form disposes itself on close, so each showing needs a new instance.
        MyBase.Dispose()
    End Sub

    Private Sub ChallengeForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyPreview is on, so the form sees keys before the focused control. Enter sends a Tab
        ' and moves focus in tab order; it does not confirm.
        If (e.KeyCode = Keys.Enter) Then
            SendKeys.Send(Chr(9))
        End If
        If (e.KeyCode = Keys.F2) Then
            NameInput.Focus()
        End If
        If (e.KeyCode = Keys.F3) Then
            Txt_Pass.Focus()
        End If
        ' F11 runs the same checks as CONFIRM. It passes Nothing for e, which the click handler
        ' never reads.
        If (e.KeyCode = Keys.F11) Then
            SubmitButton.Focus()
            SubmitButton_Click(SubmitButton, Nothing)
        End If
    End Sub

    Private Sub ChallengeForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Close does not leave this handler, so the button loading below still runs.
        If CloseWhenShown Then
            Me.Close()
        End If

        If Load_Activation() Then
            Dim KVar As SalesForm2 = AppContext.Current.GetSalesForm()
            KVar.Session.SelectedCode = String.Empty
            KVar.Session.SelectedName = String.Empty
        End If
    End Sub

    Private Sub SubmitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitButton.Click
        ' SelectedCode is filled only by a staff button tap, which copies that button's Tag. While
        ' it is empty, nothing below runs.
        If AppContext.Current.GetSalesForm().Session.SelectedCode = String.Empty Then
            TimedMessageBox.ShowTimedMessageBox("Invalid Username Access.", "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
            Exit Sub
        End If

        ' Trim makes a whitespace-only entry count as empty, and the value handed over is the
        ' trimmed text. The designer caps input at 20 characters for NameInput and 15 for
        ' Txt_Pass.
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

        ' These values are written only after all three checks pass. The EXIT button closes the
        ' form without setting DialogAccepted2.
        Dim Kvar As SalesForm2 = AppContext.Current.GetSalesForm()
        Kvar.Session.NewUserName = NameInput.Text.Trim
        Kvar.Session.NewPassword = Txt_Pass.Text.Trim
        Kvar.DialogAccepted2 = True
        Me.Close()
    End Sub

    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        Me.Close()
    End Sub

    Private Function Load_Activation() As Boolean
        Dim colon_1, colon_2 As String
        Dim intCount As Single

        Dim Kvar As SalesForm2 = AppContext.Current.GetSalesForm()
        Dim intIndex As Integer

        ' Labels is read as a two-column table: column 0 is the code that goes into Tag and column
        ' 1 is the name that goes into Text. If Labels has no rows, its upper bound is -1, the
        ' loop does not run and every button stays hidden.
        For intCount = 0 To Kvar.Labels.GetUpperBound(0)
            colon_1 = String.Empty
            colon_2 = String.Empty
            colon_1 = Kvar.Labels(intCount, 0)
            colon_2 = Kvar.Labels(intCount, 1)

            ' Only the first 30 rows of Labels get a button; later rows are never shown. A row
            ' with an empty code still uses up its slot, so its button stays hidden and leaves a
            ' gap in the grid.
            If intIndex = 30 Then
                Exit For
            End If
            intIndex += 1

            ' Slot n maps to the nth button in the grid, reading left to right and top to bottom,
            ' 6 per row. For example, slot 17 is row (17-1)\6 = 2, column (17-1) Mod 6 = 4, which
            ' gives x = 12 + 4*166 = 676 and y = 55 + 2*106 = 267. That is DB_Cat11's location,
            ' whatever the button's name suggests.
            Select Case intIndex
                Case 1
                    If colon_1 <> String.Empty Then
                        DB_Cat1.Visible = True
                        DB_Cat1.Tag = colon_1
                        DB_Cat1.Text = colon_2
                    End If
                Case 2
                    If colon_1 <> String.Empty Then
                        AnswerButton2.Visible = True
                        AnswerButton2.Tag = colon_1
                        AnswerButton2.Text = colon_2
                    End If
                Case 3
                    If colon_1 <> String.Empty Then
                        AnswerButton3.Visible = True
                        AnswerButton3.Tag = colon_1
                        AnswerButton3.Text = colon_2
                    End If
                Case 4
                    If colon_1 <> String.Empty Then
                        AnswerButton4.Visible = True
                        AnswerButton4.Tag = colon_1
                        AnswerButton4.Text = colon_2
                    End If
                Case 5
                    If colon_1 <> String.Empty Then
                        AnswerButton5.Visible = True
                        AnswerButton5.Tag = colon_1
                        AnswerButton5.Text = colon_2
                    End If
                Case 6
                    If colon_1 <> String.Empty Then
                        AnswerButton6.Visible = True
                        AnswerButton6.Tag = colon_1
                        AnswerButton6.Text = colon_2
                    End If
                Case 7
                    If colon_1 <> String.Empty Then
                        AnswerButton7.Visible = True
                        AnswerButton7.Tag = colon_1
                        AnswerButton7.Text = colon_2
                    End If
                Case 8
                    If colon_1 <> String.Empty Then
                        AnswerButton8.Visible = True
                        AnswerButton8.Tag = colon_1
                        AnswerButton8.Text = colon_2
                    End If
                Case 9
                    If colon_1 <> String.Empty Then
                        AnswerButton9.Visible = True
                        AnswerButton9.Tag = colon_1
                        AnswerButton9.Text = colon_2
                    End If
                Case 10
                    If colon_1 <> String.Empty Then
                        AnswerButton10.Visible = True
                        AnswerButton10.Tag = colon_1
                        AnswerButton10.Text = colon_2
                    End If
                Case 11
                    If colon_1 <> String.Empty Then
                        AnswerButton11.Visible = True
                        AnswerButton11.Tag = colon_1
                        AnswerButton11.Text = colon_2
                    End If
                Case 12
                    If colon_1 <> String.Empty Then
                        DB_Cat22.Visible = True
                        DB_Cat22.Tag = colon_1
                        DB_Cat22.Text = colon_2
                    End If
                Case 13
                    If colon_1 <> String.Empty Then
                        AnswerButton13.Visible = True
                        AnswerButton13.Tag = colon_1
                        AnswerButton13.Text = colon_2
                    End If
                Case 14
                    If colon_1 <> String.Empty Then
                        AnswerButton14.Visible = True
                        AnswerButton14.Tag = colon_1
                        AnswerButton14.Text = colon_2
                    End If
                Case 15
                    If colon_1 <> String.Empty Then
                        AnswerButton15.Visible = True
                        AnswerButton15.Tag = colon_1
                        AnswerButton15.Text = colon_2
                    End If
                Case 16
                    If colon_1 <> String.Empty Then
                        AnswerButton16.Visible = True
                        AnswerButton16.Tag = colon_1
                        AnswerButton16.Text = colon_2
                    End If
                Case 17
                    If colon_1 <> String.Empty Then
                        DB_Cat11.Visible = True
                        DB_Cat11.Tag = colon_1
                        DB_Cat11.Text = colon_2
                    End If
                Case 18
                    If colon_1 <> String.Empty Then
                        AnswerButton18.Visible = True
                        AnswerButton18.Tag = colon_1
                        AnswerButton18.Text = colon_2
                    End If
                Case 19
                    If colon_1 <> String.Empty Then
                        AnswerButton19.Visible = True
                        AnswerButton19.Tag = colon_1
                        AnswerButton19.Text = colon_2
                    End If
                Case 20
                    If colon_1 <> String.Empty Then
                        AnswerButton20.Visible = True
                        AnswerButton20.Tag = colon_1
                        AnswerButton20.Text = colon_2
                    End If
                Case 21
                    If colon_1 <> String.Empty Then
                        DB_Cat15.Visible = True
                        DB_Cat15.Tag = colon_1
                        DB_Cat15.Text = colon_2
                    End If
                Case 22
                    If colon_1 <> String.Empty Then
                        AnswerButton22.Visible = True
                        AnswerButton22.Tag = colon_1
                        AnswerButton22.Text = colon_2
                    End If
                Case 23
                    If colon_1 <> String.Empty Then
                        AnswerButton23.Visible = True
                        AnswerButton23.Tag = colon_1
                        AnswerButton23.Text = colon_2
                    End If
                Case 24
                    If colon_1 <> String.Empty Then
                        DB_Cat25.Visible = True
                        DB_Cat25.Tag = colon_1
                        DB_Cat25.Text = colon_2
                    End If
                Case 25
                    If colon_1 <> String.Empty Then
                        DB_Cat31.Visible = True
                        DB_Cat31.Tag = colon_1
                        DB_Cat31.Text = colon_2
                    End If
                Case 26
                    If colon_1 <> String.Empty Then
                        AnswerButton26.Visible = True
                        AnswerButton26.Tag = colon_1
                        AnswerButton26.Text = colon_2
                    End If
                Case 27
                    If colon_1 <> String.Empty Then
                        DB_Cat10.Visible = True
                        DB_Cat10.Tag = colon_1
                        DB_Cat10.Text = colon_2
                    End If
                Case 28
                    If colon_1 <> String.Empty Then
                        AnswerButton28.Visible = True
                        AnswerButton28.Tag = colon_1
                        AnswerButton28.Text = colon_2
                    End If
                Case 29
                    If colon_1 <> String.Empty Then
                        DB_Cat18.Visible = True
                        DB_Cat18.Tag = colon_1
                        DB_Cat18.Text = colon_2
                    End If
                Case 30
                    If colon_1 <> String.Empty Then
                        AnswerButton30.Visible = True
                        AnswerButton30.Tag = colon_1
                        AnswerButton30.Text = colon_2
                    End If

                Case Else
                    Continue For
            End Select
        Next
        Kvar = Nothing
        Return True

    End Function

    ''' <summary>
    ''' All 30 buttons share this handler. Tag and Text are read through late binding on sender. A
    ''' later tap replaces the earlier choice.
    ''' </summary>
    Private Sub DB_Cat1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DB_Cat1.Click, AnswerButton2.Click, AnswerButton3.Click, AnswerButton4.Click, AnswerButton5.Click, AnswerButton6.Click, AnswerButton7.Click, AnswerButton8.Click, AnswerButton9.Click, AnswerButton10.Click, AnswerButton11.Click, DB_Cat22.Click, AnswerButton13.Click, AnswerButton14.Click, AnswerButton15.Click, AnswerButton16.Click, DB_Cat11.Click, AnswerButton18.Click, AnswerButton19.Click, AnswerButton20.Click, DB_Cat15.Click, AnswerButton22.Click, AnswerButton23.Click, DB_Cat25.Click, DB_Cat31.Click, AnswerButton26.Click, DB_Cat10.Click, AnswerButton28.Click, DB_Cat18.Click, AnswerButton30.Click
        Dim kvar As SalesForm2 = AppContext.Current.GetSalesForm()
        kvar.Session.SelectedCode = sender.Tag
        kvar.Session.SelectedName = sender.Text
        TitleLabel.Text = "Welcome " + sender.Text
    End Sub

    Private Sub Txt_Amount_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameInput.GotFocus, Txt_Pass.GotFocus
        ' Selecting all on focus makes the next keystrokes replace the old text. SelectAll is
        ' called through late binding on sender.
        sender.SelectAll()
    End Sub
End Class
