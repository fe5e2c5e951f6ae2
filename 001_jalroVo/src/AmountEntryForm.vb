''' <summary>
''' A touch keypad form for entering an amount: the keypad buttons append their captions to a target
''' control and backspace trims it. OK stores the text as a Double in the current session's
''' EnteredAmount, while Cancel closes without storing anything.
''' </summary>
Public NotInheritable Class AmountEntryForm

#Region " FieldS, Properties, Constructors"

    ''' <summary>
    ''' Stays Nothing until the form is shown, so keypad clicks depend on Shown having run first.
    ''' </summary>
    Private targetControl As Control

#End Region

    Private Sub AmountEntryForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub


    Private Sub AmountEntryForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.targetControl = Me.AmountBox
    End Sub


    Private Sub AmountEntryForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' An unshifted quote key press is suppressed so its character never reaches the focused
        ' box.
        If e.KeyCode = System.Windows.Forms.Keys.OemQuotes And Not e.Shift Then
            e.SuppressKeyPress = True
            SendKeys.Send("")
        End If

    End Sub


    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Empty or non-numeric text becomes "0" so CDbl cannot throw; "abc" stores 0.
        If Not IsNumeric(Me.AmountBox.Text) Then
            Me.AmountBox.Text = "0"
        End If
        AppContext.Current.GetSession().EnteredAmount = CDbl(Me.AmountBox.Text)
        Me.Close()
    End Sub


    Private Sub CancelActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelActionButton.Click
        Me.Close()
    End Sub


    Private Sub KeyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomLeftKeyButton.Click, TopRightKeyButton.Click, TopMiddleKeyButton.Click, TopLeftKeyButton.Click, UpperRightKeyButton.Click, UpperMiddleKeyButton.Click, UpperLeftKeyButton.Click, LowerRightKeyButton.Click, LowerMiddleKeyButton.Click, LowerLeftKeyButton.Click
        ' Appends the clicked button's caption: "12" plus "3" gives "123".
        Me.targetControl.Text = Me.targetControl.Text + sender.Text
    End Sub


    Private Sub BackspaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackspaceButton.Click
        ' Guard keeps Substring from getting length -1 on empty text.
        If Me.targetControl.Text.Length > 0 Then
            Me.targetControl.Text = Me.targetControl.Text.Substring(0, Me.targetControl.Text.Length - 1)
        End If
    End Sub
End Class
