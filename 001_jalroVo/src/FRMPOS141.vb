Option Explicit On

''' <summary>
''' Hot-key picker for cash-drawer expenses. It reads its buttons from FRMPOS140 and writes the pick
''' back to FRMPOS140, so aHKDrawExp on that form must be filled before this one is shown.
''' </summary>
Public Class FRMPOS141

    ''' <summary>
    ''' Read only in the Shown handler. When it is True, the screen closes as soon as it is
    ''' displayed.
    ''' </summary>
    Public bError As Boolean

    Private Sub FRMPOS141_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' This runs on every activation, so gfFrmMain points at FRMPOS101 again whenever this
        ' screen regains focus.
        gfFrmMain = FRMPOS101

    End Sub

    Private Sub FRMPOS141_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Close on a form shown with ShowDialog only hides it. Disposing here releases the 64
        ' buttons and their window handles either way.
        Me.Dispose()

    End Sub

    Private Sub FRMPOS141_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' KeyPreview is on in the designer, so the form sees Enter before the focused control
        ' does. Suppressing the key and sending TAB turns Enter into a move to the next control
        ' instead of passing Enter on.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}") 'Sends TAB KEY 
        End If

    End Sub

    Private Sub FRMPOS141_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Close does not end this handler, so the buttons below are still loaded after it.
        If bError Then
            Me.Close()
        End If

        '***********************************
        ' GET HOT KEY DRAWING EXPENSES
        '***********************************
        GetHotKeyDrawingsExpenses()


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Escape also reaches this handler, because btnClose is the form's CancelButton. Its
        ' DialogResult of Cancel is what a caller using ShowDialog sees.
        If btnClose.Enabled = True Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies the hot-key table held by FRMPOS140 onto the buttons, one table row per button. A
    ''' table with an empty first dimension has an upper bound of -1, so the loop is skipped and
    ''' every button stays hidden.
    ''' </summary>
    Private Function GetHotKeyDrawingsExpenses() As Boolean

        Dim fForm As FRMPOS140
        Dim nCount As Single
        Dim sCode As String
        Dim sDescr As String

        ' FRMPOS140 here is that form's default instance. The click handler writes the result into
        ' the same instance.
        fForm = FRMPOS140


        ' HotKey buttons for  expenses starts from 0

        For nCount = 0 To fForm.aHKDrawExp.GetUpperBound(0) Step 1

            sCode = ""
            sDescr = ""
            ' Column 0 holds the code and column 1 the description. No other column is read.
            sCode = fForm.aHKDrawExp(nCount, 0)
            sDescr = fForm.aHKDrawExp(nCount, 1)
            ' Row n of aHKDrawExp drives btnExp(n+1). Each tab holds 16 buttons in a 4 by 4 grid,
            ' numbered left to right and then top to bottom. So row 17 lights btnExp18, which is
            ' on Page 2, top row, second column. Rows past index 63 match no case and are ignored.
            Select Case nCount + 1

                ' An entry left as Nothing compares equal to "" in Visual Basic, so it keeps its
                ' button hidden just like an empty code. Buttons are only ever switched on here. A
                ' slot without a code keeps the hidden state and number caption set in the
                ' designer.
                Case 1
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp1.Visible = True
                        Me.btnExp1.Tag = sCode
                        Me.btnExp1.Text = sDescr
                    End If

                Case 2
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp2.Visible = True
                        Me.btnExp2.Tag = sCode
                        Me.btnExp2.Text = sDescr
                    End If

                Case 3
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp3.Visible = True
                        Me.btnExp3.Tag = sCode
                        Me.btnExp3.Text = sDescr
                    End If

                Case 4
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp4.Visible = True
                        Me.btnExp4.Tag = sCode
                        Me.btnExp4.Text = sDescr
                    End If

                Case 5
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp5.Visible = True
                        Me.btnExp5.Tag = sCode
                        Me.btnExp5.Text = sDescr
                    End If

                Case 6
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp6.Visible = True
                        Me.btnExp6.Tag = sCode
                        Me.btnExp6.Text = sDescr
                    End If

                Case 7
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp7.Visible = True
                        Me.btnExp7.Tag = sCode
                        Me.btnExp7.Text = sDescr
                    End If

                Case 8
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp8.Visible = True
                        Me.btnExp8.Tag = sCode
                        Me.btnExp8.Text = sDescr
                    End If

                Case 9
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp9.Visible = True
                        Me.btnExp9.Tag = sCode
                        Me.btnExp9.Text = sDescr
                    End If

                Case 10
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp10.Visible = True
                        Me.btnExp10.Tag = sCode
                        Me.btnExp10.Text = sDescr
                    End If

                Case 11
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp11.Visible = True
                        Me.btnExp11.Tag = sCode
                        Me.btnExp11.Text = sDescr
                    End If

                Case 12
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp12.Visible = True
                        Me.btnExp12.Tag = sCode
                        Me.btnExp12.Text = sDescr
                    End If

                Case 13
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp13.Visible = True
                        Me.btnExp13.Tag = sCode
                        Me.btnExp13.Text = sDescr
                    End If

                Case 14
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp14.Visible = True
                        Me.btnExp14.Tag = sCode
                        Me.btnExp14.Text = sDescr
                    End If

                Case 15
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp15.Visible = True
                        Me.btnExp15.Tag = sCode
                        Me.btnExp15.Text = sDescr
                    End If

                Case 16
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp16.Visible = True
                        Me.btnExp16.Tag = sCode
                        Me.btnExp16.Text = sDescr
                    End If

                Case 17
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp17.Visible = True
                        Me.btnExp17.Tag = sCode
                        Me.btnExp17.Text = sDescr
                    End If

                Case 18
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp18.Visible = True
                        Me.btnExp18.Tag = sCode
                        Me.btnExp18.Text = sDescr
                    End If

                Case 19
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp19.Visible = True
                        Me.btnExp19.Tag = sCode
                        Me.btnExp19.Text = sDescr
                    End If

                Case 20
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp20.Visible = True
                        Me.btnExp20.Tag = sCode
                        Me.btnExp20.Text = sDescr
                    End If

                Case 21
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp21.Visible = True
                        Me.btnExp21.Tag = sCode
                        Me.btnExp21.Text = sDescr
                    End If

                Case 22
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp22.Visible = True
                        Me.btnExp22.Tag = sCode
                        Me.btnExp22.Text = sDescr
                    End If

                Case 23
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp23.Visible = True
                        Me.btnExp23.Tag = sCode
                        Me.btnExp23.Text = sDescr
                    End If

                Case 24
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp24.Visible = True
                        Me.btnExp24.Tag = sCode
                        Me.btnExp24.Text = sDescr
                    End If


                Case 25
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp25.Visible = True
                        Me.btnExp25.Tag = sCode
                        Me.btnExp25.Text = sDescr
                    End If

                Case 26
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp26.Visible = True
                        Me.btnExp26.Tag = sCode
                        Me.btnExp26.Text = sDescr
                    End If

                Case 27
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp27.Visible = True
                        Me.btnExp27.Tag = sCode
                        Me.btnExp27.Text = sDescr
                    End If

                Case 28
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp28.Visible = True
                        Me.btnExp28.Tag = sCode
                        Me.btnExp28.Text = sDescr
                    End If

                Case 29
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp29.Visible = True
                        Me.btnExp29.Tag = sCode
                        Me.btnExp29.Text = sDescr
                    End If

                Case 30
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp30.Visible = True
                        Me.btnExp30.Tag = sCode
                        Me.btnExp30.Text = sDescr
                    End If

                Case 31
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp31.Visible = True
                        Me.btnExp31.Tag = sCode
                        Me.btnExp31.Text = sDescr
                    End If

                Case 32
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp32.Visible = True
                        Me.btnExp32.Tag = sCode
                        Me.btnExp32.Text = sDescr
                    End If

                Case 33
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp33.Visible = True
                        Me.btnExp33.Tag = sCode
                        Me.btnExp33.Text = sDescr
                    End If

                Case 34
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp34.Visible = True
                        Me.btnExp34.Tag = sCode
                        Me.btnExp34.Text = sDescr
                    End If

                Case 35
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp35.Visible = True
                        Me.btnExp35.Tag = sCode
                        Me.btnExp35.Text = sDescr
                    End If

                Case 36
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp36.Visible = True
                        Me.btnExp36.Tag = sCode
                        Me.btnExp36.Text = sDescr
                    End If

                Case 37
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp37.Visible = True
                        Me.btnExp37.Tag = sCode
                        Me.btnExp37.Text = sDescr
                    End If

                Case 38
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp38.Visible = True
                        Me.btnExp38.Tag = sCode
                        Me.btnExp38.Text = sDescr
                    End If

                Case 39
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp39.Visible = True
                        Me.btnExp39.Tag = sCode
                        Me.btnExp39.Text = sDescr
                    End If

                Case 40
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp40.Visible = True
                        Me.btnExp40.Tag = sCode
                        Me.btnExp40.Text = sDescr
                    End If

                Case 41
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp41.Visible = True
                        Me.btnExp41.Tag = sCode
                        Me.btnExp41.Text = sDescr
                    End If

                Case 42
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp42.Visible = True
                        Me.btnExp42.Tag = sCode
                        Me.btnExp42.Text = sDescr
                    End If

                Case 43
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp43.Visible = True
                        Me.btnExp43.Tag = sCode
                        Me.btnExp43.Text = sDescr
                    End If

                Case 44
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp44.Visible = True
                        Me.btnExp44.Tag = sCode
                        Me.btnExp44.Text = sDescr
                    End If

                Case 45
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp45.Visible = True
                        Me.btnExp45.Tag = sCode
                        Me.btnExp45.Text = sDescr
                    End If

                Case 46
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp46.Visible = True
                        Me.btnExp46.Tag = sCode
                        Me.btnExp46.Text = sDescr
                    End If

                Case 47
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp47.Visible = True
                        Me.btnExp47.Tag = sCode
                        Me.btnExp47.Text = sDescr
                    End If

                Case 48
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp48.Visible = True
                        Me.btnExp48.Tag = sCode
                        Me.btnExp48.Text = sDescr
                    End If

                Case 49
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp49.Visible = True
                        Me.btnExp49.Tag = sCode
                        Me.btnExp49.Text = sDescr
                    End If

                Case 50
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp50.Visible = True
                        Me.btnExp50.Tag = sCode
                        Me.btnExp50.Text = sDescr
                    End If

                Case 51
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp51.Visible = True
                        Me.btnExp51.Tag = sCode
                        Me.btnExp51.Text = sDescr
                    End If

                Case 52
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp52.Visible = True
                        Me.btnExp52.Tag = sCode
                        Me.btnExp52.Text = sDescr
                    End If

                Case 53
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp53.Visible = True
                        Me.btnExp53.Tag = sCode
                        Me.btnExp53.Text = sDescr
                    End If

                Case 54
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp54.Visible = True
                        Me.btnExp54.Tag = sCode
                        Me.btnExp54.Text = sDescr
                    End If

                Case 55
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp55.Visible = True
                        Me.btnExp55.Tag = sCode
                        Me.btnExp55.Text = sDescr
                    End If

                Case 56
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp56.Visible = True
                        Me.btnExp56.Tag = sCode
                        Me.btnExp56.Text = sDescr
                    End If

                Case 57
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp57.Visible = True
                        Me.btnExp57.Tag = sCode
                        Me.btnExp57.Text = sDescr
                    End If

                Case 58
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp58.Visible = True
                        Me.btnExp58.Tag = sCode
                        Me.btnExp58.Text = sDescr
                    End If

                Case 59
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp59.Visible = True
                        Me.btnExp59.Tag = sCode
                        Me.btnExp59.Text = sDescr
                    End If

                Case 60
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp60.Visible = True
                        Me.btnExp60.Tag = sCode
                        Me.btnExp60.Text = sDescr
                    End If

                Case 61
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp61.Visible = True
                        Me.btnExp61.Tag = sCode
                        Me.btnExp61.Text = sDescr
                    End If

                Case 62
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp62.Visible = True
                        Me.btnExp62.Tag = sCode
                        Me.btnExp62.Text = sDescr
                    End If

                Case 63
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp63.Visible = True
                        Me.btnExp63.Tag = sCode
                        Me.btnExp63.Text = sDescr
                    End If

                Case 64
                    ' If there is data then lets show the buttons
                    If sCode <> "" Then
                        Me.btnExp64.Visible = True
                        Me.btnExp64.Tag = sCode
                        Me.btnExp64.Text = sDescr
                    End If

            End Select

        Next nCount

        ' This clears only the local reference. The FRMPOS140 instance itself is left as it is.
        fForm = Nothing

    End Function

    ''' <summary>
    ''' This one handler serves all 64 buttons. sender is typed Object, so .text and .Tag are bound
    ''' late at run time, which works because every source in the Handles list is a Button.
    ''' </summary>
    Private Sub btnExp1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExp64.Click, btnExp63.Click, btnExp62.Click, btnExp61.Click, btnExp60.Click, btnExp59.Click, btnExp58.Click, btnExp57.Click, btnExp56.Click, btnExp55.Click, btnExp54.Click, btnExp53.Click, btnExp52.Click, btnExp51.Click, btnExp50.Click, btnExp49.Click, btnExp48.Click, btnExp47.Click, btnExp46.Click, btnExp45.Click, btnExp44.Click, btnExp43.Click, btnExp42.Click, btnExp41.Click, btnExp40.Click, btnExp39.Click, btnExp38.Click, btnExp37.Click, btnExp36.Click, btnExp35.Click, btnExp34.Click, btnExp33.Click, btnExp32.Click, btnExp31.Click, btnExp30.Click, btnExp29.Click, btnExp28.Click, btnExp27.Click, btnExp26.Click, btnExp25.Click, btnExp24.Click, btnExp23.Click, btnExp22.Click, btnExp21.Click, btnExp20.Click, btnExp19.Click, btnExp18.Click, btnExp17.Click, btnExp16.Click, btnExp15.Click, btnExp14.Click, btnExp13.Click, btnExp12.Click, btnExp11.Click, btnExp10.Click, btnExp9.Click, btnExp8.Click, btnExp7.Click, btnExp6.Click, btnExp5.Click, btnExp4.Click, btnExp3.Click, btnExp2.Click, btnExp1.Click
        Dim fForm As FRMPOS140
        fForm = FRMPOS140
        With fForm
            ' The caption is the description loaded for the slot. UseMnemonic is off on every
            ' button, so an ampersand in a description is shown and passed back unchanged.
            .POSTrans.sDrawExpDescr = sender.text
            ' A button becomes visible only after its Tag gets a code, and a hidden button cannot
            ' be clicked. So the code passed back here is always the non-empty one loaded for that
            ' slot.
            .POSTrans.sDrawExpCode = sender.Tag
            ' This form only ever sets bDrawExpOK to True. Cancel and Escape leave it as it was,
            ' so the calling screen has to clear it before opening this one, or an earlier pick
            ' reads as a new one.
            .bDrawExpOK = True
        End With

        ' The fields are written before closing, so the caller finds the code, description and
        ' flag already set when this screen returns.
        Me.Close()
    End Sub
End Class
