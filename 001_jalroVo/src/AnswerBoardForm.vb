''' <summary>
''' Shows a grid of up to 64 choice buttons filled from a two-column table on the TillEntryForm
''' returned by AppContext.Current.Get_AppInfo(), and writes the picked button's values back into
''' that object's Sale. The flow is: Shown fills and reveals the buttons, a click copies the
''' button's Tag and Text into Sale.Barcode and Sale.Brand and sets PaymentConfirmed, and then the
''' form closes and disposes itself. A caller can set ExitAfterShow so the form closes as soon as it
''' appears, before any button is filled or any Sale field is touched. Enter is turned into Tab, and
''' every activation reassigns AppConfig.CurrentUser.
''' </summary>
Public NotInheritable Class AnswerBoardForm : Inherits Form
    ''' <summary>
    ''' Read only in the Shown handler, so it must be set before the form is shown. When True the
    ''' form closes without filling buttons, and Sale and PaymentConfirmed are left as they were.
    ''' </summary>
    Public ExitAfterShow As Boolean = False

    Private Sub AnswerBoardForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This runs on every activation, not only the first. Each time the form regains focus, for
        ' example after another window was in front, CurrentUser is assigned again from
        ' CompGuid().
        AppConfig.CurrentUser = AppContext.Current.CompGuid()
    End Sub

    Private Sub AnswerBoardForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself once closed, whether the close came from a button pick,
        ' Btn_Close or ExitAfterShow. Callers must not show this instance again or rely on its
        ' controls after it closes.
        Dispose()
    End Sub

    ''' <summary>
    ''' This form-level handler sees keys pressed while a child control has focus only when the
    ''' form's KeyPreview is on.
    ''' </summary>
    Private Sub AnswerBoardForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Setting SuppressKeyPress stops the KeyPress and KeyUp for Enter, so the focused
            ' control never acts on Enter. The sent Tab then moves focus to the next control in
            ' tab order instead.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub AnswerBoardForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Closing from inside Shown raises FormClosed, which disposes the form. The Exit Sub that
        ' follows keeps Set_Btn_DescrpiveText from running against disposed controls.
        If ExitAfterShow = True Then
            Me.Close()
            Exit Sub
        End If

        ' The buttons are filled at Shown rather than Load, so the grid is populated after the
        ' window is already on screen. This method only ever sets Visible to True. Any button it
        ' skips keeps whatever visibility the designer gave it.
        Call Set_Btn_DescrpiveText()
    End Sub

    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        ' The form closes only while the button is enabled. Closing this way never touches Sale or
        ' PaymentConfirmed, so the caller sees no pick.
        If Btn_Close.Enabled = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Each row of tillEntry.Items maps to one fixed button. Column 0 becomes the button's Tag and
    ''' column 1 its Text, and a row with an empty tag leaves its button untouched. The mapping
    ''' works in four blocks of sixteen: rows 1–16 land on RB1–RB16, rows 17–32 on RB17–RB32, rows
    ''' 33–48 on RB33–RB48 and rows 49–64 on RB49–RB64. Within each block the order is shuffled
    ''' rather than numeric. Rows past the 64th match no Case and are ignored.
    ''' </summary>
    Private Function Set_Btn_DescrpiveText() As Boolean
        Dim RegTag As String = String.Empty
        Dim RegText As String = String.Empty
        ' The counter is a Single, but it holds only small whole numbers, which Single stores
        ' exactly. The Case matches and array indexing therefore behave as with an Integer, and
        ' the implicit conversion to an index relies on Option Strict being off.
        Dim Ctr As Single

        ' Both this table and the Sale that RBQ_Click writes to come from Get_AppInfo(), and the
        ' buttons carry the table's values between the two.
        Dim tillEntry As TillEntryForm = AppContext.Current.Get_AppInfo()
        ' GetUpperBound(0) is the last row index, so a table with rows 0 through 9 runs ten times.
        ' A table with no rows gives -1 and the loop body never runs, which leaves every button in
        ' its designer state.
        For Ctr = 0 To tillEntry.Items.GetUpperBound(0)
            RegTag = String.Empty
            RegText = String.Empty
            ' Column 0 holds the tag that later becomes Sale.Barcode, and column 1 the text that
            ' becomes Sale.Brand. The table needs at least two columns, or the column-1 read
            ' fails.
            RegTag = tillEntry.Items(Ctr, 0)
            RegText = tillEntry.Items(Ctr, 1)
            ' The Case values are 1-based, so row index 0 becomes Case 1 and fills RB9, while row
            ' index 4 becomes Case 5 and fills RB1. To reorder the grid, edit this table. Button
            ' names do not follow row order.
            Select Case Ctr + 1
                Case 1
                    ' In Visual Basic a Nothing string compares equal to String.Empty, so a null
                    ' cell in column 0 also skips its button.
                    If Not RegTag = String.Empty Then
                        RB9.Visible = True
                        RB9.Tag = RegTag
                        RB9.Text = RegText
                    End If
                Case 2
                    If Not RegTag = String.Empty Then
                        RB11.Visible = True
                        RB11.Tag = RegTag
                        RB11.Text = RegText
                    End If

                Case 3
                    If Not RegTag = String.Empty Then
                        RB13.Visible = True
                        RB13.Tag = RegTag
                        RB13.Text = RegText

                    End If
                Case 4
                    If Not RegTag = String.Empty Then
                        RB6.Visible = True
                        RB6.Tag = RegTag
                        RB6.Text = RegText

                    End If

                ' Row 5 fills RB1, the lowest-numbered button, which shows that button numbers do
                ' not follow row order.
                Case 5
                    If Not RegTag = String.Empty Then
                        RB1.Visible = True
                        RB1.Tag = RegTag
                        RB1.Text = RegText
                    End If
                Case 6
                    If Not RegTag = String.Empty Then
                        RB3.Visible = True
                        RB3.Tag = RegTag
                        RB3.Text = RegText
                    End If
                Case 7
                    If Not RegTag = String.Empty Then
                        RB5.Visible = True
                        RB5.Tag = RegTag
                        RB5.Text = RegText
                    End If
                Case 8
                    If Not RegTag = String.Empty Then
                        RB15.Visible = True
                        RB15.Tag = RegTag
                        RB15.Text = RegText
                    End If
                Case 9
                    If Not RegTag = String.Empty Then
                        RB10.Visible = True
                        RB10.Tag = RegTag
                        RB10.Text = RegText
                    End If
                Case 10
                    If Not RegTag = String.Empty Then
                        RB12.Visible = True
                        RB12.Tag = RegTag
                        RB12.Text = RegText
                    End If
                Case 11
                    If Not RegTag = String.Empty Then
                        RB14.Visible = True
                        RB14.Tag = RegTag
                        RB14.Text = RegText
                    End If
                Case 12
                    If Not RegTag = String.Empty Then
                        RB16.Visible = True
                        RB16.Tag = RegTag
                        RB16.Text = RegText
                    End If
                Case 13
                    If Not RegTag = String.Empty Then
                        RB2.Visible = True
                        RB2.Tag = RegTag
                        RB2.Text = RegText
                    End If
                Case 14
                    If Not RegTag = String.Empty Then
                        RB4.Visible = True
                        RB4.Tag = RegTag
                        RB4.Text = RegText
                    End If
                Case 15
                    If Not RegTag = String.Empty Then
                        RB7.Visible = True
                        RB7.Tag = RegTag
                        RB7.Text = RegText
                    End If
                Case 16
                    If Not RegTag = String.Empty Then
                        RB8.Visible = True
                        RB8.Tag = RegTag
                        RB8.Text = RegText
                    End If
                ' The second block starts here. Rows 17–32 fill RB17–RB32, first in steps of four
                ' (RB17, RB21, RB25, RB28), then continuing from RB18.
                Case 17
                    If Not RegTag = String.Empty Then
                        RB17.Visible = True
                        RB17.Tag = RegTag
                        RB17.Text = RegText
                    End If
                Case 18
                    If Not RegTag = String.Empty Then
                        RB21.Visible = True
                        RB21.Tag = RegTag
                        RB21.Text = RegText
                    End If
                Case 19
                    If Not RegTag = String.Empty Then
                        RB25.Visible = True
                        RB25.Tag = RegTag
                        RB25.Text = RegText
                    End If
                Case 20
                    If Not RegTag = String.Empty Then
                        RB28.Visible = True
                        RB28.Tag = RegTag
                        RB28.Text = RegText
                    End If
                Case 21
                    If Not RegTag = String.Empty Then
                        RB18.Visible = True
                        RB18.Tag = RegTag
                        RB18.Text = RegText
                    End If
                Case 22
                    If Not RegTag = String.Empty Then
                        RB22.Visible = True
                        RB22.Tag = RegTag
                        RB22.Text = RegText
                    End If
                Case 23
                    If Not RegTag = String.Empty Then
                        RB26.Visible = True
                        RB26.Tag = RegTag
                        RB26.Text = RegText
                    End If
                Case 24
                    If Not RegTag = String.Empty Then
                        RB29.Visible = True
                        RB29.Tag = RegTag
                        RB29.Text = RegText
                    End If
                Case 25
                    If Not RegTag = String.Empty Then
                        RB19.Visible = True
                        RB19.Tag = RegTag
                        RB19.Text = RegText
                    End If
                Case 26
                    If Not RegTag = String.Empty Then
                        RB23.Visible = True
                        RB23.Tag = RegTag
                        RB23.Text = RegText
                    End If
                Case 27
                    If Not RegTag = String.Empty Then
                        RB27.Visible = True
                        RB27.Tag = RegTag
                        RB27.Text = RegText
                    End If
                Case 28
                    If Not RegTag = String.Empty Then
                        RB31.Visible = True
                        RB31.Tag = RegTag
                        RB31.Text = RegText
                    End If
                Case 29
                    If Not RegTag = String.Empty Then
                        RB20.Visible = True
                        RB20.Tag = RegTag
                        RB20.Text = RegText
                    End If
                Case 30
                    If Not RegTag = String.Empty Then
                        RB24.Visible = True
                        RB24.Tag = RegTag
                        RB24.Text = RegText
                    End If
                Case 31
                    If Not RegTag = String.Empty Then
                        RB30.Visible = True
                        RB30.Tag = RegTag
                        RB30.Text = RegText
                    End If
                Case 32
                    If Not RegTag = String.Empty Then
                        RB32.Visible = True
                        RB32.Tag = RegTag
                        RB32.Text = RegText
                    End If

                ' The third block starts here. Rows 33–48 fill RB33–RB48 in the same interleaved
                ' pattern as the second block.
                Case 33
                    If Not RegTag = String.Empty Then
                        RB33.Visible = True
                        RB33.Tag = RegTag
                        RB33.Text = RegText
                    End If
                Case 34
                    If Not RegTag = String.Empty Then
                        RB37.Visible = True
                        RB37.Tag = RegTag
                        RB37.Text = RegText
                    End If
                Case 35
                    If Not RegTag = String.Empty Then
                        RB41.Visible = True
                        RB41.Tag = RegTag
                        RB41.Text = RegText
                    End If
                Case 36
                    If Not RegTag = String.Empty Then
                        RB44.Visible = True
                        RB44.Tag = RegTag
                        RB44.Text = RegText
                    End If
                Case 37
                    If Not RegTag = String.Empty Then
                        RB34.Visible = True
                        RB34.Tag = RegTag
                        RB34.Text = RegText
                    End If
                Case 38
                    If Not RegTag = String.Empty Then
                        RB38.Visible = True
                        RB38.Tag = RegTag
                        RB38.Text = RegText
                    End If
                Case 39
                    If Not RegTag = String.Empty Then
                        RB42.Visible = True
                        RB42.Tag = RegTag
                        RB42.Text = RegText
                    End If
                Case 40
                    If Not RegTag = String.Empty Then
                        RB45.Visible = True
                        RB45.Tag = RegTag
                        RB45.Text = RegText
                    End If
                Case 41
                    If Not RegTag = String.Empty Then
                        RB35.Visible = True
                        RB35.Tag = RegTag
                        RB35.Text = RegText
                    End If
                Case 42
                    If Not RegTag = String.Empty Then
                        RB39.Visible = True
                        RB39.Tag = RegTag
                        RB39.Text = RegText
                    End If
                Case 43
                    If Not RegTag = String.Empty Then
                        RB43.Visible = True
                        RB43.Tag = RegTag
                        RB43.Text = RegText
                    End If
                Case 44
                    If Not RegTag = String.Empty Then
                        RB47.Visible = True
                        RB47.Tag = RegTag
                        RB47.Text = RegText
                    End If
                Case 45
                    If Not RegTag = String.Empty Then
                        RB36.Visible = True
                        RB36.Tag = RegTag
                        RB36.Text = RegText
                    End If
                Case 46
                    If Not RegTag = String.Empty Then
                        RB40.Visible = True
                        RB40.Tag = RegTag
                        RB40.Text = RegText
                    End If
                Case 47
                    If Not RegTag = String.Empty Then
                        RB46.Visible = True
                        RB46.Tag = RegTag
                        RB46.Text = RegText
                    End If
                Case 48
                    If Not RegTag = String.Empty Then
                        RB48.Visible = True
                        RB48.Tag = RegTag
                        RB48.Text = RegText
                    End If
                ' The fourth block starts here. Rows 49–64 fill RB49–RB64 in the same interleaved
                ' pattern.
                Case 49
                    If Not RegTag = String.Empty Then
                        RB49.Visible = True
                        RB49.Tag = RegTag
                        RB49.Text = RegText
                    End If
                Case 50
                    If Not RegTag = String.Empty Then
                        RB53.Visible = True
                        RB53.Tag = RegTag
                        RB53.Text = RegText
                    End If
                Case 51
                    If Not RegTag = String.Empty Then
                        RB57.Visible = True
                        RB57.Tag = RegTag
                        RB57.Text = RegText
                    End If
                Case 52
                    If Not RegTag = String.Empty Then
                        RB60.Visible = True
                        RB60.Tag = RegTag
                        RB60.Text = RegText
                    End If
                Case 53
                    If Not RegTag = String.Empty Then
                        RB50.Visible = True
                        RB50.Tag = RegTag
                        RB50.Text = RegText
                    End If
                Case 54
                    If Not RegTag = String.Empty Then
                        RB54.Visible = True
                        RB54.Tag = RegTag
                        RB54.Text = RegText
                    End If
                Case 55
                    If Not RegTag = String.Empty Then
                        RB58.Visible = True
                        RB58.Tag = RegTag
                        RB58.Text = RegText
                    End If
                Case 56
                    If Not RegTag = String.Empty Then
                        RB61.Visible = True
                        RB61.Tag = RegTag
                        RB61.Text = RegText
                    End If
                Case 57
                    If Not RegTag = String.Empty Then
                        RB51.Visible = True
                        RB51.Tag = RegTag
                        RB51.Text = RegText
                    End If
                Case 58
                    If Not RegTag = String.Empty Then
                        RB55.Visible = True
                        RB55.Tag = RegTag
                        RB55.Text = RegText
                    End If
                Case 59
                    If Not RegTag = String.Empty Then
                        RB59.Visible = True
                        RB59.Tag = RegTag
                        RB59.Text = RegText
                    End If
                Case 60
                    If Not RegTag = String.Empty Then
                        RB63.Visible = True
                        RB63.Tag = RegTag
                        RB63.Text = RegText
                    End If
                Case 61
                    If Not RegTag = String.Empty Then
                        RB52.Visible = True
                        RB52.Tag = RegTag
                        RB52.Text = RegText
                    End If
                Case 62
                    If Not RegTag = String.Empty Then
                        RB56.Visible = True
                        RB56.Tag = RegTag
                        RB56.Text = RegText
                    End If
                Case 63
                    If Not RegTag = String.Empty Then
                        RB62.Visible = True
                        RB62.Tag = RegTag
                        RB62.Text = RegText
                    End If
                ' Case 64, at row index 63, is the last row with a button. A 65th or later row
                ' falls through the Select with no effect.
                Case 64
                    If Not RegTag = String.Empty Then
                        RB64.Visible = True
                        RB64.Tag = RegTag
                        RB64.Text = RegText
                    End If

            End Select

        Next
        ' This only clears the local reference. The object returned by Get_AppInfo() and its Items
        ' are unchanged.
        tillEntry = Nothing

    End Function
    ''' <summary>
    ''' One handler serves all 64 buttons, and sender is whichever button was clicked. A button
    ''' normally becomes visible only after being filled from a table row, so its Tag and Text are
    ''' that row's columns 0 and 1.
    ''' </summary>
    Private Sub RBQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB1.Click, RB2.Click, RB3.Click, RB4.Click, RB5.Click, RB6.Click, RB7.Click, RB8.Click,
                                                                                            RB9.Click, RB10.Click, RB11.Click, RB12.Click, RB13.Click, RB14.Click, RB15.Click, RB16.Click,
                                                                                            RB17.Click, RB18.Click, RB19.Click, RB20.Click, RB21.Click, RB22.Click, RB23.Click, RB24.Click,
                                                                                            RB25.Click, RB26.Click, RB27.Click, RB28.Click, RB29.Click, RB30.Click, RB31.Click, RB32.Click,
                                                                                            RB33.Click, RB34.Click, RB35.Click, RB36.Click, RB37.Click, RB38.Click, RB39.Click, RB40.Click,
                                                                                            RB41.Click, RB42.Click, RB43.Click, RB44.Click, RB45.Click, RB46.Click, RB47.Click, RB48.Click,
                                                                                            RB49.Click, RB50.Click, RB51.Click, RB52.Click, RB53.Click, RB54.Click, RB55.Click, RB56.Click,
                                                                                            RB57.Click, RB58.Click, RB59.Click, RB60.Click, RB61.Click, RB62.Click, RB63.Click, RB64.Click
        ' The same Get_AppInfo() call as in Set_Btn_DescrpiveText supplies the Sale to write into.
        Dim tillEntry As TillEntryForm = AppContext.Current.Get_AppInfo()

        ' sender is typed Object, so Tag and Text are resolved by late binding at run time. This
        ' compiles only with Option Strict off, and Tag is converted to Barcode's type on
        ' assignment.
        tillEntry.Sale.Barcode = sender.Tag
        tillEntry.Sale.Brand = sender.Text
        ' This is the only place the flag is set, and it is only ever set to True. Closing through
        ' Btn_Close or ExitAfterShow leaves it unchanged, so a caller can tell a pick from a
        ' cancel only if it cleared the flag before showing the form.
        tillEntry.PaymentConfirmed = True
        ' Closing raises FormClosed, which disposes the form. The chosen values live on in
        ' tillEntry.Sale, not in this form.
        Me.Close()
    End Sub

End Class
