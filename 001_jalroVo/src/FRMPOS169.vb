''' <summary>
''' Collects a return reason plus a contact name and cell number for a return, and writes them into
''' FRMPOS101's POSTrans. When shown, it fills up to 30 reason buttons from FRMPOS101.aReturnReasons
''' and clears any reason code or description already held there. Clicking a reason button records
''' that button's code and text. Continue then checks that a reason was chosen and that both text
''' boxes are filled, copies the trimmed values and sets bCashRetReasonContactCell before closing.
''' Cancel only closes, and that flag is left as it was.
''' </summary>
Public Class FRMPOS169
    ''' <summary>
    ''' Read only in the Shown handler, where True makes the form close as soon as it appears.
    ''' </summary>
    Public bError As Boolean

    Private Sub FRMPOS169_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time this dialog is activated, gfFrmMain is pointed back at FRMPOS101, so code
        ' reading it while the dialog is up gets FRMPOS101.
        gfFrmMain = FRMPOS101 'Activating the MAIN form

    End Sub

    Private Sub FRMPOS169_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form is disposed on every close, whether the close came from Continue, Cancel or the
        ' bError path.
        Me.Dispose()
    End Sub

    Private Sub FRMPOS169_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter is turned into a Tab keystroke, so it moves focus to the next control instead of
        ' acting on the current one.
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
        If e.KeyCode = Keys.F2 Then txtContact.Focus()
        If e.KeyCode = Keys.F3 Then txtCell.Focus()
        ' F11 moves focus to Continue and then calls its handler directly, passing Nothing as the
        ' event args; that handler never reads e, so this works like a click.
        If e.KeyCode = Keys.F11 Then
            btnContinue.Focus()
            btnContinue_Click(btnContinue, Nothing)
        End If
    End Sub

    Private Sub FRMPOS169_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Close does not leave this Sub, so even when bError is True the buttons below are still
        ' filled and the stored reason is still cleared.
        If bError Then Me.Close() 'Formclose

        ' GetHotKeyReturnReasons always returns True, so the reason code and description are
        ' always blanked after the buttons are filled. A reason from an earlier use of the dialog
        ' therefore never carries over, and Continue refuses until a button is clicked in this
        ' session.
        If GetHotKeyReturnReasons() Then
            With FRMPOS101
                .POSTrans.sRetReasonCode = ""
                .POSTrans.sRetReasonDescr = ""
            End With
        End If
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        With FRMPOS101
            ' An empty code is the only test that a reason was picked; it depends on the Shown
            ' handler having blanked the code first.
            If .POSTrans.sRetReasonCode = "" Then
                clsTopMostMessageBox.Show("Please select a valid return reason !!!", "RETURN REASON", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                Exit Sub
            End If

            ' Because of Trim, a name made only of spaces counts as blank and is rejected.
            If txtContact.Text.Trim = "" Then
                clsTopMostMessageBox.Show("Contact person details cannot be blank !!!", "RETURN REASON", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                txtContact.Focus() : Exit Sub
            End If

            If txtCell.Text.Trim = "" Then
                clsTopMostMessageBox.Show("Cell number details cannot be blank !!!", "RETURN REASON", MessageBoxButtons.OK, MessageBoxIcon.Hand, 0)
                txtCell.Focus() : Exit Sub
            End If

            ' The trimmed text is stored, so leading and trailing spaces typed by the user never
            ' reach POSTrans.
            .POSTrans.sReturnContact = txtContact.Text.Trim
            .POSTrans.sReturnCell = txtCell.Text.Trim
            ' Continue is the only path in this form that sets the flag. Cancel and the bError
            ' close do not touch it, and this form never resets it to False.
            .bCashRetReasonContactCell = True
            Me.Close() : Exit Sub
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel does not undo a reason button click, so a code picked before cancelling stays in
        ' POSTrans.sRetReasonCode.
        Me.Close() : Exit Sub
    End Sub

    ''' <summary>
    ''' Walks the rows of the two-column aReturnReasons array, where column 0 is the reason code and
    ''' column 1 is the description, and assigns rows to buttons by position. Row n fills
    ''' btnRetReasonn: the code goes to Tag, the description to Text, and the button is made
    ''' visible. Buttons are never hidden here, so a button with no row keeps its designer
    ''' visibility. For example, codes "A", "", "C" show "A" on button 1, leave button 2 untouched
    ''' and show "C" on button 3.
    ''' </summary>
    Private Function GetHotKeyReturnReasons() As Boolean
        With FRMPOS101
            Dim i As Single
            Dim sRetReason As String, sDescr As String, iBtnC As Integer

            ' If the array has no rows, GetUpperBound(0) is -1, the loop body never runs and no
            ' button is changed.
            For i = 0 To .aReturnReasons.GetUpperBound(0)
                sRetReason = "" : sDescr = ""
                sRetReason = .aReturnReasons(i, 0)
                sDescr = .aReturnReasons(i, 1)

                ' The limit is tested before the increment, so at most 30 rows are read. When a
                ' 31st row is reached, iBtnC is already 30 and the loop ends.
                If iBtnC = 30 Then Exit For
                iBtnC += 1

                Select Case iBtnC
                    Case 1
                        ' A row with an empty code is skipped, but iBtnC has already advanced, so
                        ' that row's button slot is still used up.
                        If sRetReason = "" Then Continue For
                        btnRetReason1.Visible = True
                        btnRetReason1.Tag = sRetReason
                        btnRetReason1.Text = sDescr

                    Case 2
                        If sRetReason = "" Then Continue For
                        btnRetReason2.Visible = True
                        btnRetReason2.Tag = sRetReason
                        btnRetReason2.Text = sDescr

                    Case 3
                        If sRetReason = "" Then Continue For
                        btnRetReason3.Visible = True
                        btnRetReason3.Tag = sRetReason
                        btnRetReason3.Text = sDescr

                    Case 4
                        If sRetReason = "" Then Continue For
                        btnRetReason4.Visible = True
                        btnRetReason4.Tag = sRetReason
                        btnRetReason4.Text = sDescr

                    Case 5
                        If sRetReason = "" Then Continue For
                        btnRetReason5.Visible = True
                        btnRetReason5.Tag = sRetReason
                        btnRetReason5.Text = sDescr

                    Case 6
                        If sRetReason = "" Then Continue For
                        btnRetReason6.Visible = True
                        btnRetReason6.Tag = sRetReason
                        btnRetReason6.Text = sDescr

                    Case 7
                        If sRetReason = "" Then Continue For
                        btnRetReason7.Visible = True
                        btnRetReason7.Tag = sRetReason
                        btnRetReason7.Text = sDescr

                    Case 8
                        If sRetReason = "" Then Continue For
                        btnRetReason8.Visible = True
                        btnRetReason8.Tag = sRetReason
                        btnRetReason8.Text = sDescr

                    Case 9
                        If sRetReason = "" Then Continue For
                        btnRetReason9.Visible = True
                        btnRetReason9.Tag = sRetReason
                        btnRetReason9.Text = sDescr

                    Case 10
                        If sRetReason = "" Then Continue For
                        btnRetReason10.Visible = True
                        btnRetReason10.Tag = sRetReason
                        btnRetReason10.Text = sDescr

                    Case 11
                        If sRetReason = "" Then Continue For
                        btnRetReason11.Visible = True
                        btnRetReason11.Tag = sRetReason
                        btnRetReason11.Text = sDescr

                    Case 12
                        If sRetReason = "" Then Continue For
                        btnRetReason12.Visible = True
                        btnRetReason12.Tag = sRetReason
                        btnRetReason12.Text = sDescr

                    Case 13
                        If sRetReason = "" Then Continue For
                        btnRetReason13.Visible = True
                        btnRetReason13.Tag = sRetReason
                        btnRetReason13.Text = sDescr

                    Case 14
                        If sRetReason = "" Then Continue For
                        btnRetReason14.Visible = True
                        btnRetReason14.Tag = sRetReason
                        btnRetReason14.Text = sDescr

                    Case 15
                        If sRetReason = "" Then Continue For
                        btnRetReason15.Visible = True
                        btnRetReason15.Tag = sRetReason
                        btnRetReason15.Text = sDescr

                    Case 16
                        If sRetReason = "" Then Continue For
                        btnRetReason16.Visible = True
                        btnRetReason16.Tag = sRetReason
                        btnRetReason16.Text = sDescr

                    Case 17
                        If sRetReason = "" Then Continue For
                        btnRetReason17.Visible = True
                        btnRetReason17.Tag = sRetReason
                        btnRetReason17.Text = sDescr

                    Case 18
                        If sRetReason = "" Then Continue For
                        btnRetReason18.Visible = True
                        btnRetReason18.Tag = sRetReason
                        btnRetReason18.Text = sDescr

                    Case 19
                        If sRetReason = "" Then Continue For
                        btnRetReason19.Visible = True
                        btnRetReason19.Tag = sRetReason
                        btnRetReason19.Text = sDescr

                    Case 20
                        If sRetReason = "" Then Continue For
                        btnRetReason20.Visible = True
                        btnRetReason20.Tag = sRetReason
                        btnRetReason20.Text = sDescr

                    Case 21
                        If sRetReason = "" Then Continue For
                        btnRetReason21.Visible = True
                        btnRetReason21.Tag = sRetReason
                        btnRetReason21.Text = sDescr

                    Case 22
                        If sRetReason = "" Then Continue For
                        btnRetReason22.Visible = True
                        btnRetReason22.Tag = sRetReason
                        btnRetReason22.Text = sDescr

                    Case 23
                        If sRetReason = "" Then Continue For
                        btnRetReason23.Visible = True
                        btnRetReason23.Tag = sRetReason
                        btnRetReason23.Text = sDescr

                    Case 24
                        If sRetReason = "" Then Continue For
                        btnRetReason24.Visible = True
                        btnRetReason24.Tag = sRetReason
                        btnRetReason24.Text = sDescr

                    Case 25
                        If sRetReason = "" Then Continue For
                        btnRetReason25.Visible = True
                        btnRetReason25.Tag = sRetReason
                        btnRetReason25.Text = sDescr

                    Case 26
                        If sRetReason = "" Then Continue For
                        btnRetReason26.Visible = True
                        btnRetReason26.Tag = sRetReason
                        btnRetReason26.Text = sDescr

                    Case 27
                        If sRetReason = "" Then Continue For
                        btnRetReason27.Visible = True
                        btnRetReason27.Tag = sRetReason
                        btnRetReason27.Text = sDescr

                    Case 28
                        If sRetReason = "" Then Continue For
                        btnRetReason28.Visible = True
                        btnRetReason28.Tag = sRetReason
                        btnRetReason28.Text = sDescr

                    Case 29
                        If sRetReason = "" Then Continue For
                        btnRetReason29.Visible = True
                        btnRetReason29.Tag = sRetReason
                        btnRetReason29.Text = sDescr

                    Case 30
                        If sRetReason = "" Then Continue For
                        btnRetReason30.Visible = True
                        btnRetReason30.Tag = sRetReason
                        btnRetReason30.Text = sDescr
                End Select
            Next
        End With
        Return True
    End Function

    ''' <summary>
    ''' One handler serves all 30 reason buttons. It reads Tag and Text through late binding on
    ''' sender, and both were set in GetHotKeyReturnReasons. A later click overwrites an earlier
    ''' choice, so the last button clicked is the one Continue sees.
    ''' </summary>
    Private Sub btnRetReason1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnRetReason1.Click, btnRetReason2.Click, btnRetReason3.Click, btnRetReason4.Click, btnRetReason5.Click, _
            btnRetReason6.Click, btnRetReason7.Click, btnRetReason8.Click, btnRetReason9.Click, btnRetReason10.Click, _
        btnRetReason11.Click, btnRetReason12.Click, btnRetReason13.Click, btnRetReason14.Click, btnRetReason15.Click, _
    btnRetReason16.Click, btnRetReason17.Click, btnRetReason18.Click, btnRetReason19.Click, btnRetReason20.Click, _
btnRetReason21.Click, btnRetReason22.Click, btnRetReason23.Click, btnRetReason24.Click, btnRetReason25.Click, btnRetReason26.Click, btnRetReason27.Click, btnRetReason28.Click, btnRetReason29.Click, btnRetReason30.Click


        With FRMPOS101
            .POSTrans.sRetReasonCode = sender.Tag
            .POSTrans.sRetReasonDescr = sender.Text
            ' The header shows which reason is currently selected, since the buttons themselves
            ' give no selected state.
            lblHeader.Text = "Return Reason : " + sender.Text : Exit Sub
        End With
    End Sub

    Private Sub txtContact_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtContact.GotFocus, txtCell.GotFocus
        ' Selects all existing text whenever either box gets focus, including through F2, F3 or
        ' Enter-as-Tab, so typing replaces the old contents.
        sender.selectall()
    End Sub
End Class
