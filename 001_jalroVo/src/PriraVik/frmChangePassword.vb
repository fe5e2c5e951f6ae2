Imports jalroVo
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing


Namespace Global.PriraVik
Public Class frmChangePassword

    'Declaring MySqlCommand variable
    Dim cmd As MySqlCommand
    Dim da As MySqlDataAdapter
    Dim rdr As MySqlDataReader

    Dim strfilterd As String = String.Empty

    Private Sub frmChangePassword_Load(sender As Object, e As EventArgs) Handles Me.Load
        CenterToParent()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' Both password fields are required; the first empty one gets focus and its label turns
        ' red until a later attempt passes.
        If TxtOldPass.TextLength = 0 Then
            TxtOldPass.Focus()
            Label7.ForeColor = Color.Red
            Return
        Else
            Label7.ForeColor = Color.Black
        End If

        If TxtNewPass.TextLength = 0 Then
            TxtNewPass.Focus()
            Label2.ForeColor = Color.Red
            Return
        Else
            Label2.ForeColor = Color.Black
        End If

        Dim result As DialogResult
        result = MessageBox.Show("This actions cannot be reversed", "INFORMATION", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        'MODIFY DATA

        Dim _M As String

        Dim _Name As String
        Dim _OldPass, _NewPass As String
        Dim _ReturnResult As String = ""


        ' The signed-in full name is matched as "fname mname lname" and read back as "lname, fname
        ' mname"; for fname A, mname B, lname C, the text "A B C" finds the row and hold becomes
        ' "C, A B".
        _Name = PriraVik.AuthenticatedFullName
        _OldPass = TxtOldPass.Text
        _NewPass = TxtNewPass.Text

        _M = "SELECT concat (lname,', ',fname,' ',mname) AS HoldName FROM tbl_user WHERE CONCAT(fname,' ',mname,' ',lname)=@Name;"


        CloseConnections()


        ' The Boolean from this check is not used, so the lookup runs either way; only the later
        ' check inside the update branch can stop the update.
        CheckMySQLServerStatus()

        cmd = New MySqlCommand(_M, PriraVik.Connection)
        cmd.Parameters.AddWithValue("@Name", _Name)

        Dim hold As String = ""
        Dim reader As MySqlDataReader = cmd.ExecuteReader
        ' With several matching rows, hold keeps the last one. With none, it stays empty, so the
        ' update matches no row and reports invalid credentials.
        While reader.Read
            hold = reader.GetValue(0).ToString
        End While
        reader.Dispose()
        cmd.Dispose()


        ' A new password equal to the old one goes to the Else branch and gets the same message as
        ' wrong credentials.
        If _OldPass <> _NewPass Then ' check if credendtials is not same
            Panel1.Visible = False
            Dim _Q As String

            'Check Server Status 
            Dim LoadProgress As Boolean = CheckMySQLServerStatus()
            If Not LoadProgress Then
                Panel1.Visible = True
                BtnSave.Visible = True
                BtnCancel.Visible = True
                Return
            End If

            ''UPDATE
            _Q = "UPDATE tbl_user SET `password`=@NewPass,
                    `is_password_change`='true',
                    `modified_by`=@ModifiedBy,
                    `modified_at` = @DateModified WHERE concat (lname,', ',fname,' ',mname)=@Hold and
                   `password`= @OldPass "

            ' The update touches a row only when both hold and the old password match. It sets
            ' is_password_change to 'true' and records the full name, not the username, as the
            ' modifier; SystemDateChecker runs before CurrentSystemDate is read.
            SystemDateChecker()

            cmd = New MySqlCommand(_Q, PriraVik.Connection)
            cmd.Parameters.AddWithValue("@NewPass", _NewPass)
            cmd.Parameters.AddWithValue("@ModifiedBy", PriraVik.AuthenticatedFullName)
            cmd.Parameters.AddWithValue("@DateModified", CurrentSystemDate)
            cmd.Parameters.AddWithValue("@Hold", hold)
            cmd.Parameters.AddWithValue("@OldPass", _OldPass)
            Dim affected As Integer = cmd.ExecuteNonQuery()
            cmd.Dispose()

            ' Zero affected rows means no row had that name with that old password.
            If affected = 0 Then
                Panel1.Visible = True
                MessageBox.Show("Invalid Username and Password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            MessageBox.Show("Success", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.Close()
            Exit Sub
        Else
            Panel1.Visible = True
            MessageBox.Show("Invalid Username and Password", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
