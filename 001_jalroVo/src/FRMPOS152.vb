''' <summary>
''' A staff picker with up to 36 buttons. When the form is shown, it fills the buttons from the
''' sales staff array held by FRMPOS101, unless bError is set, in which case it closes at once.
''' Clicking a staff button writes that button's code and caption into FRMPOS150's sStaffCode and
''' sStaffName and then closes the form. Cancel closes the form without writing anything, so
''' FRMPOS150 keeps whatever values it already had. Closing always disposes the form, so every use
''' starts from freshly designed buttons.
''' </summary>
Public Class FRMPOS152

#Region "Public Variables"
    ''' <summary>
    ''' The Shown handler checks this flag before it fills any buttons. If the flag is True when the
    ''' form appears, the form closes straight away and FRMPOS150 is left unchanged.
    ''' </summary>
    Public bError As Boolean
#End Region

#Region "Private Sub Routines"

#Region "Form Functions"
    ''' <summary>
    ''' Sets gfFrmMain to FRMPOS150's default instance, not to this form, whenever this form becomes
    ''' active.
    ''' </summary>
    Private Sub FRMPOS152_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        gfFrmMain = FRMPOS150
    End Sub

    ''' <summary>
    ''' Disposing here means the next reference to the default instance creates a new form, so
    ''' buttons made visible in an earlier use do not carry over.
    ''' </summary>
    Private Sub FRMPOS152_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Turns Enter into Tab, so pressing Enter moves focus to the next control instead of being
    ''' treated as Enter.
    ''' </summary>
    Private Sub FRMPOS152_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{TAB}")
    End Sub

    ''' <summary>
    ''' The flag is checked first, so a form flagged with an error never reads the staff array.
    ''' </summary>
    Private Sub FRMPOS152_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If bError = True Then Me.Close() : Exit Sub
        GetHotKeyStaff()
    End Sub
#End Region

#Region "Button Functions"
    ''' <summary>
    ''' Closes without touching FRMPOS150, so any staff code already stored there stays as it was.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Walks the rows of FRMPOS101.aSalesStaff, where column 0 is the code, column 1 is the name
    ''' and column 2 is the job title. Row n goes to button n, counting from 1. A row with an empty
    ''' code still uses up its button number, but that button is not changed. For example, if the
    ''' code in row 1 is empty, btnStaff1 and btnStaff3 are filled and btnStaff2 keeps its
    ''' design-time state. An array with no rows gives an upper bound of -1, so the loop does not
    ''' run and no button is shown. The function always returns Nothing, which is False for a
    ''' Boolean.
    ''' </summary>
    Private Function GetHotKeyStaff() As Boolean
        Dim fFrm As FRMPOS101
        Dim fLoop As Single, sStaffCode As String, sStaffName As String, sStaffJobTitle As String, iBtn As Integer

        fFrm = FRMPOS101    ' get array of staff
        With fFrm
            ' The loop counter is a Single, but it only ever holds whole numbers starting from 0.
            ' It is converted to an index each time it is used on the array.
            For fLoop = 0 To .aSalesStaff.GetUpperBound(0)
                ' Clears the three strings so that no values from the previous row can leak into
                ' this one.
                sStaffCode = "" : sStaffName = "" : sStaffJobTitle = ""
                sStaffCode = .aSalesStaff(fLoop, 0)
                sStaffName = .aSalesStaff(fLoop, 1)
                sStaffJobTitle = .aSalesStaff(fLoop, 2)
                ' The check runs before the increment, so the loop stops when it reaches a 37th
                ' row. Rows beyond the 36th never get a button.
                If iBtn = 36 Then Exit For
                iBtn = iBtn + 1
                Select Case iBtn
                    Case 1
                        ' Each case does the same thing for a different button. The Tag holds the
                        ' staff code, which the click handler reads back. The caption is the name
                        ' and job title joined by a space, for example "Ann" and "Cashier" give
                        ' "Ann Cashier".
                        If sStaffCode <> "" Then btnStaff1.Visible = True : btnStaff1.Tag = sStaffCode : btnStaff1.Text = sStaffName & " " & sStaffJobTitle
                    Case 2
                        If sStaffCode <> "" Then btnStaff2.Visible = True : btnStaff2.Tag = sStaffCode : btnStaff2.Text = sStaffName & " " & sStaffJobTitle
                    Case 3
                        If sStaffCode <> "" Then btnStaff3.Visible = True : btnStaff3.Tag = sStaffCode : btnStaff3.Text = sStaffName & " " & sStaffJobTitle
                    Case 4
                        If sStaffCode <> "" Then btnStaff4.Visible = True : btnStaff4.Tag = sStaffCode : btnStaff4.Text = sStaffName & " " & sStaffJobTitle
                    Case 5
                        If sStaffCode <> "" Then btnStaff5.Visible = True : btnStaff5.Tag = sStaffCode : btnStaff5.Text = sStaffName & " " & sStaffJobTitle
                    Case 6
                        If sStaffCode <> "" Then btnStaff6.Visible = True : btnStaff6.Tag = sStaffCode : btnStaff6.Text = sStaffName & " " & sStaffJobTitle
                    Case 7
                        If sStaffCode <> "" Then btnStaff7.Visible = True : btnStaff7.Tag = sStaffCode : btnStaff7.Text = sStaffName & " " & sStaffJobTitle
                    Case 8
                        If sStaffCode <> "" Then btnStaff8.Visible = True : btnStaff8.Tag = sStaffCode : btnStaff8.Text = sStaffName & " " & sStaffJobTitle
                    Case 9
                        If sStaffCode <> "" Then btnStaff9.Visible = True : btnStaff9.Tag = sStaffCode : btnStaff9.Text = sStaffName & " " & sStaffJobTitle
                    Case 10
                        If sStaffCode <> "" Then btnStaff10.Visible = True : btnStaff10.Tag = sStaffCode : btnStaff10.Text = sStaffName & " " & sStaffJobTitle
                    Case 11
                        If sStaffCode <> "" Then btnStaff11.Visible = True : btnStaff11.Tag = sStaffCode : btnStaff11.Text = sStaffName & " " & sStaffJobTitle
                    Case 12
                        If sStaffCode <> "" Then btnStaff12.Visible = True : btnStaff12.Tag = sStaffCode : btnStaff12.Text = sStaffName & " " & sStaffJobTitle
                    Case 13
                        If sStaffCode <> "" Then btnStaff13.Visible = True : btnStaff13.Tag = sStaffCode : btnStaff13.Text = sStaffName & " " & sStaffJobTitle
                    Case 14
                        If sStaffCode <> "" Then btnStaff14.Visible = True : btnStaff14.Tag = sStaffCode : btnStaff14.Text = sStaffName & " " & sStaffJobTitle
                    Case 15
                        If sStaffCode <> "" Then btnStaff15.Visible = True : btnStaff15.Tag = sStaffCode : btnStaff15.Text = sStaffName & " " & sStaffJobTitle
                    Case 16
                        If sStaffCode <> "" Then btnStaff16.Visible = True : btnStaff16.Tag = sStaffCode : btnStaff16.Text = sStaffName & " " & sStaffJobTitle
                    Case 17
                        If sStaffCode <> "" Then btnStaff17.Visible = True : btnStaff17.Tag = sStaffCode : btnStaff17.Text = sStaffName & " " & sStaffJobTitle
                    Case 18
                        If sStaffCode <> "" Then btnStaff18.Visible = True : btnStaff18.Tag = sStaffCode : btnStaff18.Text = sStaffName & " " & sStaffJobTitle
                    Case 19
                        If sStaffCode <> "" Then btnStaff19.Visible = True : btnStaff19.Tag = sStaffCode : btnStaff19.Text = sStaffName & " " & sStaffJobTitle
                    Case 20
                        If sStaffCode <> "" Then btnStaff20.Visible = True : btnStaff20.Tag = sStaffCode : btnStaff20.Text = sStaffName & " " & sStaffJobTitle
                    Case 21
                        If sStaffCode <> "" Then btnStaff21.Visible = True : btnStaff21.Tag = sStaffCode : btnStaff21.Text = sStaffName & " " & sStaffJobTitle
                    Case 22
                        If sStaffCode <> "" Then btnStaff22.Visible = True : btnStaff22.Tag = sStaffCode : btnStaff22.Text = sStaffName & " " & sStaffJobTitle
                    Case 23
                        If sStaffCode <> "" Then btnStaff23.Visible = True : btnStaff23.Tag = sStaffCode : btnStaff23.Text = sStaffName & " " & sStaffJobTitle
                    Case 24
                        If sStaffCode <> "" Then btnStaff24.Visible = True : btnStaff24.Tag = sStaffCode : btnStaff24.Text = sStaffName & " " & sStaffJobTitle
                    Case 25
                        If sStaffCode <> "" Then btnStaff25.Visible = True : btnStaff25.Tag = sStaffCode : btnStaff25.Text = sStaffName & " " & sStaffJobTitle
                    Case 26
                        If sStaffCode <> "" Then btnStaff26.Visible = True : btnStaff26.Tag = sStaffCode : btnStaff26.Text = sStaffName & " " & sStaffJobTitle
                    Case 27
                        If sStaffCode <> "" Then btnStaff27.Visible = True : btnStaff27.Tag = sStaffCode : btnStaff27.Text = sStaffName & " " & sStaffJobTitle
                    Case 28
                        If sStaffCode <> "" Then btnStaff28.Visible = True : btnStaff28.Tag = sStaffCode : btnStaff28.Text = sStaffName & " " & sStaffJobTitle
                    Case 29
                        If sStaffCode <> "" Then btnStaff29.Visible = True : btnStaff29.Tag = sStaffCode : btnStaff29.Text = sStaffName & " " & sStaffJobTitle
                    Case 30
                        If sStaffCode <> "" Then btnStaff30.Visible = True : btnStaff30.Tag = sStaffCode : btnStaff30.Text = sStaffName & " " & sStaffJobTitle
                    Case 31
                        If sStaffCode <> "" Then btnStaff31.Visible = True : btnStaff31.Tag = sStaffCode : btnStaff31.Text = sStaffName & " " & sStaffJobTitle
                    Case 32
                        If sStaffCode <> "" Then btnStaff32.Visible = True : btnStaff32.Tag = sStaffCode : btnStaff32.Text = sStaffName & " " & sStaffJobTitle
                    Case 33
                        If sStaffCode <> "" Then btnStaff33.Visible = True : btnStaff33.Tag = sStaffCode : btnStaff33.Text = sStaffName & " " & sStaffJobTitle
                    Case 34
                        If sStaffCode <> "" Then btnStaff34.Visible = True : btnStaff34.Tag = sStaffCode : btnStaff34.Text = sStaffName & " " & sStaffJobTitle
                    Case 35
                        If sStaffCode <> "" Then btnStaff35.Visible = True : btnStaff35.Tag = sStaffCode : btnStaff35.Text = sStaffName & " " & sStaffJobTitle
                    Case 36
                        If sStaffCode <> "" Then btnStaff36.Visible = True : btnStaff36.Tag = sStaffCode : btnStaff36.Text = sStaffName & " " & sStaffJobTitle
                End Select
            Next
        End With
        fFrm = Nothing
        Return Nothing
    End Function
    ''' <summary>
    ''' One handler serves all 36 staff buttons. It uses sender to tell which button was clicked, so
    ''' every button needs its staff code stored in Tag by GetHotKeyStaff.
    ''' </summary>
    Private Sub btnStaff1_Click(sender As Object, e As EventArgs) Handles btnStaff1.Click,
        btnStaff2.Click, btnStaff3.Click, btnStaff4.Click, btnStaff5.Click, btnStaff6.Click, btnStaff7.Click, btnStaff8.Click, btnStaff9.Click, btnStaff10.Click,
        btnStaff11.Click, btnStaff12.Click, btnStaff13.Click, btnStaff14.Click, btnStaff15.Click, btnStaff16.Click, btnStaff17.Click, btnStaff18.Click, btnStaff19.Click, btnStaff20.Click,
        btnStaff21.Click, btnStaff22.Click, btnStaff23.Click, btnStaff24.Click, btnStaff25.Click, btnStaff26.Click, btnStaff27.Click, btnStaff28.Click,
        btnStaff29.Click, btnStaff30.Click, btnStaff31.Click, btnStaff32.Click, btnStaff33.Click, btnStaff34.Click, btnStaff35.Click, btnStaff36.Click

        Dim fFrm As FRMPOS150
        fFrm = FRMPOS150
        ' Tag and Text are read through late binding on sender, which is typed as Object.
        fFrm.sStaffCode = sender.Tag
        ' This passes the button caption, not just the name, so FRMPOS150 receives the name
        ' followed by a space and the job title.
        fFrm.sStaffName = sender.Text
        ' The values are written before closing because closing also disposes this form.
        Me.Close()
    End Sub
#End Region

#End Region

End Class
