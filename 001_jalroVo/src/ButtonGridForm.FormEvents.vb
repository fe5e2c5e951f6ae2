' Wires the form's lifecycle and key events: activation points AppConfig.ParentForm at SalesForm2,
' Shown closes on HasError or disables a button for admin after tables load, and closing disposes
' the form.
Partial Public NotInheritable Class ButtonGridForm
    Inherits Form

    Private Sub OnFormActivated(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = AppContext.Current.SalesForm2
    End Sub

    Private Overloads Sub OnFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Overloads Sub OnKeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SendKeys treats ! as Alt and + as Shift, so Enter is replayed as Alt+Shift+@.
            SendKeys.Send("!+@")
        End If
        If e.KeyCode = Keys.F1 Then
            ' The help dialog is modal and receives this form as its caller.
            AppContext.Current.HelpForm.CallerForm = Me
            AppContext.Current.HelpForm.ShowDialog()
        End If
    End Sub

    Private Sub OnFormShown(sender As Object, e As EventArgs) Handles Me.Shown
        If HasError Then
            Close()
            Return
        End If
        If LoadTables() Then
            If AppContext.Current.MainForm3.cwl = "admin" Then
                ActionButton36.Enabled = False
            End If
        End If
    End Sub


    Private Sub OnCancelClicked(sender As Object, e As EventArgs)
        Close()
    End Sub


End Class
