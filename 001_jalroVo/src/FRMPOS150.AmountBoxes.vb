' Keeps the user-counted payment amounts on the form in step with the system figures. Each
' keystroke in any of the seven payment boxes rebuilds the running total from the visible numeric
' boxes and refreshes each box's variance and the total variance as user minus system. Leaving a
' box, including the float box, rewrites its number with two decimals. The float box has its own
' variance and is kept apart from the payment total.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Partial Public Class FRMPOS150
    Inherits System.Windows.Forms.Form

    Private Sub txtPaymAmnt1User_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPaymAmnt1User.KeyUp, txtPaymAmnt7User.KeyUp, txtPaymAmnt6User.KeyUp, txtPaymAmnt5User.KeyUp, txtPaymAmnt4User.KeyUp, txtPaymAmnt3User.KeyUp, txtPaymAmnt2User.KeyUp
        If sender Is Nothing Then Exit Sub
        ' Any non-numeric text, such as one stray letter, clears the whole box, so the IsNumeric
        ' checks below skip it and it adds nothing.
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If

        lblTotalUser.Text = 0
        ' The sum starts from zero on every key, so edits and deletions are never counted twice.
        dCounting = 0
        ' Hidden boxes are left out of the total and their variance is not updated. For example,
        ' visible boxes of 10 and 5.5 with a system total of 20 give a user total of 15.50 and a
        ' variance of -4.50.
        If IsNumeric(txtPaymAmnt1User.Text) And txtPaymAmnt1User.Visible Then
            dCounting = dCounting + txtPaymAmnt1User.Text
            txtPaymAmnt1Var.Text = Format(txtPaymAmnt1User.Text - txtPaymAmnt1Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt2User.Text) And txtPaymAmnt2User.Visible Then
            dCounting = dCounting + txtPaymAmnt2User.Text
            txtPaymAmnt2Var.Text = Format(txtPaymAmnt2User.Text - txtPaymAmnt2Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt3User.Text) And txtPaymAmnt3User.Visible Then
            dCounting = dCounting + txtPaymAmnt3User.Text
            txtPaymAmnt3Var.Text = Format(txtPaymAmnt3User.Text - txtPaymAmnt3Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt4User.Text) And txtPaymAmnt4User.Visible Then
            dCounting = dCounting + txtPaymAmnt4User.Text
            txtPaymAmnt4Var.Text = Format(txtPaymAmnt4User.Text - txtPaymAmnt4Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt5User.Text) And txtPaymAmnt5User.Visible Then
            dCounting = dCounting + txtPaymAmnt5User.Text
            txtPaymAmnt5Var.Text = Format(txtPaymAmnt5User.Text - txtPaymAmnt5Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt6User.Text) And txtPaymAmnt6User.Visible Then
            dCounting = dCounting + txtPaymAmnt6User.Text
            txtPaymAmnt6Var.Text = Format(txtPaymAmnt6User.Text - txtPaymAmnt6Sys.Text, "0.00")
        End If

        If IsNumeric(txtPaymAmnt7User.Text) And txtPaymAmnt7User.Visible Then
            dCounting = dCounting + txtPaymAmnt7User.Text
            txtPaymAmnt7Var.Text = Format(txtPaymAmnt7User.Text - txtPaymAmnt7Sys.Text, "0.00")
        End If

        lblTotalUser.Text = Format(dCounting, "0.00")
        lblTotalVar.Text = Format(dCounting - lblTotalSys.Text, "0.00")
    End Sub

    Private Sub txtPaymAmnt1User_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPaymAmnt1User.LostFocus, txtPaymAmnt7User.LostFocus, txtPaymAmnt6User.LostFocus, txtPaymAmnt5User.LostFocus, txtPaymAmnt4User.LostFocus, txtPaymAmnt3User.LostFocus, txtPaymAmnt2User.LostFocus, txtFloatUser.LostFocus
        ' Only numeric text is reformatted, so an empty box stays empty.
        If IsNumeric(sender.Text) Then
            dTextAmnt = (sender.text)
            sender.Text = Format(dTextAmnt, "0.00")
        End If
    End Sub

    Private Sub txtFloatUser_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFloatUser.KeyUp
        If Not IsNumeric(sender.text) Then
            sender.text = ""
        End If

        ' The float variance is not added to any total.
        If IsNumeric(txtFloatUser.Text) And txtFloatUser.Visible Then
            txtFloatVar.Text = Format(txtFloatUser.Text - txtFloatSys.Text, "0.00")
        End If
    End Sub

End Class
