''' <summary>
''' Staff password entry. iFRMCALLING names the caller that receives the password and bContinue:
''' 0 the staff picker FRMPOS105, 1 the table map FRMPOS112. The caller checks the password.
''' </summary>
Public Class FRMPOS107
    Public iFRMCALLING As Byte

    Private Sub FRMPOS107_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        Select Case iFRMCALLING
            Case 0
                FRMPOS105.sStaffPwd = txtPassword.Text.Trim
                FRMPOS105.bContinue = True
            Case 1
                FRMPOS112.sStaffPwd = txtPassword.Text.Trim
                FRMPOS112.bContinue = True
        End Select
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
