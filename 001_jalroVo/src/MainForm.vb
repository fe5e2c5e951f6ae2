''' <summary>
''' Food-type picker. The choice is not returned through DialogResult. It is written onto the form
''' from AppContext.Current.ReportForm(), and the dialog disposes itself when it closes.
''' </summary>
Public Class MainForm

    Public CloseOnShown As Boolean

    ''' <summary>
    ''' Activated fires every time this form regains focus, not just on first display, so
    ''' AppConfig.CurrentUser is reassigned to the object returned by
    ''' AppContext.Current.ReportForm() on each activation.
    ''' </summary>
    Private Sub MainForm_Activated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        AppConfig.CurrentUser = AppContext.Current.ReportForm()
    End Sub

    ''' <summary>
    ''' Enter is turned into a Tab keystroke, so pressing Enter moves focus to the next control in
    ''' tab order instead of acting on the focused control; other keys pass through unchanged.
    ''' </summary>
    Private Sub MainForm_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then SendKeys.Send("{Tab}")
    End Sub

    ''' <summary>
    ''' Disposing in FormClosed releases the form even when it was shown with ShowDialog, where
    ''' closing alone only hides it. After this runs the instance cannot be shown again, so each use
    ''' needs a new MainForm.
    ''' </summary>
    Private Sub MainForm_Closed(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    ''' <summary>
    ''' Shown is raised once, on first display. A caller that sets CloseOnShown to True before
    ''' showing gets a form that closes as soon as it appears. Note that Close is called before
    ''' LoadFoodTypes, and the method does not return after Close.
    ''' </summary>
    Private Sub MainForm_Shown(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If CloseOnShown Then Me.Close()
        LoadFoodTypes()
    End Sub

    Private Sub ExitButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles ExitButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Walks the rows of the two-dimensional sales.Headers array from
    ''' AppContext.Current.SalesForm2(). Column 0 is the code, column 1 the description and column 2
    ''' the calories. The nth row is copied onto ItemNButton, and at most 36 rows are read, one per
    ''' button. Buttons whose row has an empty code are left in whatever state they already had.
    ''' </summary>
    Private Function LoadFoodTypes() As Boolean
        Dim rowCode As String
        Dim description As String
        Dim calories As String
        Dim i As System.Single
        Dim sales As SalesForm2 = AppContext.Current.SalesForm2()
        ' Assigning Nothing to an Integer gives 0, so counter starts at zero and counts the rows
        ' consumed so far.
        Dim counter As Integer = Nothing

        ' GetUpperBound(0) is the last row index, so a Headers array with 40 rows runs i from 0 to
        ' 39. An array with zero rows has upper bound -1, and the loop body never runs.
        For i = 0 To sales.Headers.GetUpperBound(0)
            rowCode = String.Empty
            description = String.Empty
            calories = String.Empty

            ' Only the first three columns are read; any further columns in Headers are ignored.
            rowCode = sales.Headers(i, 0)
            description = sales.Headers(i, 1)
            calories = sales.Headers(i, 2)

            ' The limit is checked before the increment, so exactly 36 rows are used. For a 50-row
            ' array, rows 0 through 35 fill buttons 1 through 36. At i = 36 counter is already 36,
            ' and the loop exits.
            If counter = 36 Then
                Exit For
            End If

            ' counter rises for every row, including rows with an empty code, so row i always maps
            ' to button i + 1. If row 2 has an empty code, Item3Button is left untouched and row 3
            ' still goes to Item4Button, leaving a gap rather than shifting later rows up.
            counter = counter + 1
            Select Case counter
                Case 1
                    ' An empty code means the slot is skipped. The button is neither shown nor
                    ' hidden here, so its visibility comes from how it was set before this call.
                    If rowCode = String.Empty Then
                    Else
                        ' Tag carries the row code and Text carries the label; IRow_Click reads
                        ' both back when the button is pressed.
                        Item1Button.Visible = True
                        Item1Button.Tag = rowCode
                        ' The button shows two lines, the description and then the calories. For a
                        ' description "Soup" and calories "120", the text is "Soup", a line break,
                        ' and "120".
                        Item1Button.Text = description & vbNewLine & calories
                    End If
                Case 2
                    If rowCode = String.Empty Then
                    Else
                        Item2Button.Visible = True
                        Item2Button.Tag = rowCode
                        Item2Button.Text = description & vbNewLine & calories
                    End If
                Case 3
                    If rowCode = String.Empty Then
                    Else
                        Item3Button.Visible = True
                        Item3Button.Tag = rowCode
                        Item3Button.Text = description & vbNewLine & calories
                    End If
                Case 4
                    If rowCode = String.Empty Then
                    Else
                        Item4Button.Visible = True
                        Item4Button.Tag = rowCode
                        Item4Button.Text = description & vbNewLine & calories
                    End If
                Case 5
                    If rowCode = String.Empty Then
                    Else
                        Item5Button.Visible = True
                        Item5Button.Tag = rowCode
                        Item5Button.Text = description & vbNewLine & calories
                    End If
                Case 6
                    If rowCode = String.Empty Then
                    Else
                        Item6Button.Visible = True
                        Item6Button.Tag = rowCode
                        Item6Button.Text = description & vbNewLine & calories
                    End If
                Case 7
                    If rowCode = String.Empty Then
                    Else
                        Item7Button.Visible = True
                        Item7Button.Tag = rowCode
                        Item7Button.Text = description & vbNewLine & calories
                    End If
                Case 8
                    If rowCode = String.Empty Then
                    Else
                        Item8Button.Visible = True
                        Item8Button.Tag = rowCode
                        Item8Button.Text = description & vbNewLine & calories
                    End If
                Case 9
                    If rowCode = String.Empty Then
                    Else
                        Item9Button.Visible = True
                        Item9Button.Tag = rowCode
                        Item9Button.Text = description & vbNewLine & calories
                    End If
                Case 10
                    If rowCode = String.Empty Then
                    Else
                        Item10Button.Visible = True
                        Item10Button.Tag = rowCode
                        Item10Button.Text = description & vbNewLine & calories
                    End If
                Case 11
                    If rowCode = String.Empty Then
                    Else
                        Item11Button.Visible = True
                        Item11Button.Tag = rowCode
                        Item11Button.Text = description & vbNewLine & calories
                    End If
                Case 12
                    If rowCode = String.Empty Then
                    Else
                        Item12Button.Visible = True
                        Item12Button.Tag = rowCode
                        Item12Button.Text = description & vbNewLine & calories
                    End If
                Case 13
                    If rowCode = String.Empty Then
                    Else
                        Item13Button.Visible = True
                        Item13Button.Tag = rowCode
                        Item13Button.Text = description & vbNewLine & calories
                    End If
                Case 14
                    If rowCode = String.Empty Then
                    Else
                        Item14Button.Visible = True
                        Item14Button.Tag = rowCode
                        Item14Button.Text = description & vbNewLine & calories
                    End If
                Case 15
                    If rowCode = String.Empty Then
                    Else
                        Item15Button.Visible = True
                        Item15Button.Tag = rowCode
                        Item15Button.Text = description & vbNewLine & calories
                    End If
                Case 16
                    If rowCode = String.Empty Then
                    Else
                        Item16Button.Visible = True
                        Item16Button.Tag = rowCode
                        Item16Button.Text = description & vbNewLine & calories
                    End If
                Case 17
                    If rowCode = String.Empty Then
                    Else
                        Item17Button.Visible = True
                        Item17Button.Tag = rowCode
                        Item17Button.Text = description & vbNewLine & calories
                    End If
                Case 18
                    If rowCode = String.Empty Then
                    Else
                        Item18Button.Visible = True
                        Item18Button.Tag = rowCode
                        Item18Button.Text = description & vbNewLine & calories
                    End If
                Case 19
                    If rowCode = String.Empty Then
                    Else
                        Item19Button.Visible = True
                        Item19Button.Tag = rowCode
                        Item19Button.Text = description & vbNewLine & calories
                    End If
                Case 20
                    If rowCode = String.Empty Then
                    Else
                        Item20Button.Visible = True
                        Item20Button.Tag = rowCode
                        Item20Button.Text = description & vbNewLine & calories
                    End If
                Case 21
                    If rowCode = String.Empty Then
                    Else
                        Item21Button.Visible = True
                        Item21Button.Tag = rowCode
                        Item21Button.Text = description & vbNewLine & calories
                    End If
                Case 22
                    If rowCode = String.Empty Then
                    Else
                        Item22Button.Visible = True
                        Item22Button.Tag = rowCode
                        Item22Button.Text = description & vbNewLine & calories
                    End If
                Case 23
                    If rowCode = String.Empty Then
                    Else
                        Item23Button.Visible = True
                        Item23Button.Tag = rowCode
                        Item23Button.Text = description & vbNewLine & calories
                    End If
                Case 24
                    If rowCode = String.Empty Then
                    Else
                        Item24Button.Visible = True
                        Item24Button.Tag = rowCode
                        Item24Button.Text = description & vbNewLine & calories
                    End If
                Case 25
                    If rowCode = String.Empty Then
                    Else
                        Item25Button.Visible = True
                        Item25Button.Tag = rowCode
                        Item25Button.Text = description & vbNewLine & calories
                    End If
                Case 26
                    If rowCode = String.Empty Then
                    Else
                        Item26Button.Visible = True
                        Item26Button.Tag = rowCode
                        Item26Button.Text = description & vbNewLine & calories
                    End If
                Case 27
                    If rowCode = String.Empty Then
                    Else
                        Item27Button.Visible = True
                        Item27Button.Tag = rowCode
                        Item27Button.Text = description & vbNewLine & calories
                    End If
                Case 28
                    If rowCode = String.Empty Then
                    Else
                        Item28Button.Visible = True
                        Item28Button.Tag = rowCode
                        Item28Button.Text = description & vbNewLine & calories
                    End If
                Case 29
                    If rowCode = String.Empty Then
                    Else
                        Item29Button.Visible = True
                        Item29Button.Tag = rowCode
                        Item29Button.Text = description & vbNewLine & calories
                    End If
                Case 30
                    If rowCode = String.Empty Then
                    Else
                        Item30Button.Visible = True
                        Item30Button.Tag = rowCode
                        Item30Button.Text = description & vbNewLine & calories
                    End If
                Case 31
                    If rowCode = String.Empty Then
                    Else
                        Item31Button.Visible = True
                        Item31Button.Tag = rowCode
                        Item31Button.Text = description & vbNewLine & calories
                    End If
                Case 32
                    If rowCode = String.Empty Then
                    Else
                        Item32Button.Visible = True
                        Item32Button.Tag = rowCode
                        Item32Button.Text = description & vbNewLine & calories
                    End If
                Case 33
                    If rowCode = String.Empty Then
                    Else
                        Item33Button.Visible = True
                        Item33Button.Tag = rowCode
                        Item33Button.Text = description & vbNewLine & calories
                    End If
                Case 34
                    If rowCode = String.Empty Then
                    Else
                        Item34Button.Visible = True
                        Item34Button.Tag = rowCode
                        Item34Button.Text = description & vbNewLine & calories
                    End If
                Case 35
                    If rowCode = String.Empty Then
                    Else
                        Item35Button.Visible = True
                        Item35Button.Tag = rowCode
                        Item35Button.Text = description & vbNewLine & calories
                    End If
                Case 36
                    If rowCode = String.Empty Then
                    Else
                        Item36Button.Visible = True
                        Item36Button.Tag = rowCode
                        Item36Button.Text = description & vbNewLine & calories
                    End If
            End Select
        Next

        ' Clearing the local variable only drops this method's reference; the SalesForm2 instance
        ' and its Headers are not affected.
        sales = Nothing

    End Function

    ''' <summary>
    ''' One handler serves all 36 item buttons. Sender is declared as Object, so Sender.Tag and
    ''' Sender.Text are resolved by late binding at run time. This works only because every listed
    ''' sender is one of the item buttons filled in by LoadFoodTypes.
    ''' </summary>
    Private Sub IRow_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles _
        Item1Button.Click, Item2Button.Click, Item3Button.Click, Item4Button.Click, Item5Button.Click, Item6Button.Click, Item12Button.Click, Item11Button.Click, Item10Button.Click, Item9Button.Click, Item8Button.Click, Item7Button.Click, Item18Button.Click, Item17Button.Click, Item16Button.Click, Item15Button.Click, Item14Button.Click, Item13Button.Click, Item24Button.Click, Item23Button.Click, _
        Item22Button.Click, Item21Button.Click, Item20Button.Click, Item19Button.Click, Item30Button.Click, Item29Button.Click, Item28Button.Click, Item27Button.Click, Item26Button.Click, Item25Button.Click, Item36Button.Click, Item35Button.Click, Item34Button.Click, Item33Button.Click, Item32Button.Click, Item31Button.Click

        ' The selection is written onto the ReportForm returned by AppContext.Current rather than
        ' returned through DialogResult, so the caller must read SelectedCode and SelectedLabel
        ' from that form after this dialog closes.
        Dim report As ReportForm = AppContext.Current.ReportForm()
        ' SelectedCode receives the row code stored in Tag by LoadFoodTypes; a button that was
        ' never filled would pass whatever Tag it already held.
        report.SelectedCode = Sender.Tag
        ' SelectedLabel receives the full button text, including the line break and the calories
        ' line, not just the description.
        report.SelectedLabel = Sender.Text
        ' Closing raises FormClosed, whose handler disposes this form, so the selection must
        ' already be stored on the report form before this line runs.
        Me.Close()
    End Sub

End Class
