Imports jalroVo
Imports MySql.Data.MySqlClient

Namespace Global.PriraVik
Public Class frmAddOutlet

    'Declaring MySqlCommand variable
    Dim cmd As MySqlCommand
    Dim da As MySqlDataAdapter
    ''' <summary>
    ''' The reader is kept only long enough to read HasRows for the duplicate check and is disposed
    ''' right after.
    ''' </summary>
    Dim rdr As MySqlDataReader
    Dim strAccess As String
    Private Sub frmAddOutlet_Load(sender As Object, e As EventArgs) Handles Me.Load
        CenterToParent()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' An empty name stops the save: Label2 turns red to mark the field and goes back to black
        ' on the next attempt that passes this check.
        If TxtRestuarantName.TextLength = 0 Then
            TxtRestuarantName.Focus()
            Label2.ForeColor = Color.Red
            Return
        Else
            Label2.ForeColor = Color.Black
        End If

        Dim result As DialogResult
        ' Pressing Cancel, or closing the box, leaves without touching the database.
        result = MessageBox.Show("This actions cannot be reversed", "INFORMATION", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        If result = DialogResult.Cancel Then
            Exit Sub
        End If

        'SAVE DATA 
        Try
            Panel1.Visible = False
            Panel3.Visible = True

            'Check Server Status 
            Dim LoadProgress As Boolean = CheckMySQLServerStatus()
            ' If the server check fails, the form goes back to the input panel with its buttons
            ' shown, and nothing is queried.
            If Not LoadProgress Then
                Panel3.Visible = False
                Panel1.Visible = True
                BtnSave.Visible = True
                BtnCancel.Visible = True
                Return
            End If

            'Insert Info 
            Dim Q As String
            Dim restuarant As String
            Dim QCheck As String
            Dim QCHK As Boolean

            restuarant = TxtRestuarantName.Text

            ' Only Active rows count as duplicates, so a name that exists only on a row with
            ' another status does not block a new Active row.
            QCheck = "SELECT * FROM tbl_restuarant WHERE restuarant=@Restuarant and restuarant_status='Active'"

            cmd = New MySqlCommand(QCheck, PriraVik.Connection)
            cmd.Parameters.AddWithValue("@Restuarant", restuarant)
            rdr = cmd.ExecuteReader
            QCHK = rdr.HasRows
            rdr.Dispose()
            cmd.Dispose()

            If QCHK = True Then
                MessageBox.Show("This Restuarant is already existed.", "WARNING", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Panel3.Visible = False
                Panel1.Visible = True
                Exit Sub
            End If

            ' Each new row starts as Active and is stamped with the signed-in username and the
            ' date.
            Q = "INSERT INTO `tbl_restuarant`(`restuarant_status`, `restuarant`,`created_by`, `created_at`) 
            VALUES ('Active', @Restuarant,@User,@Date)"

            Panel1.Visible = False
            Panel3.Visible = True

            PriraVik.CloseConnections()

            ' SystemDateChecker runs before CurrentSystemDate is read for the @Date parameter.
            SystemDateChecker()

            cmd = New MySqlCommand(Q, PriraVik.Connection)
            cmd.Parameters.AddWithValue("@Restuarant", restuarant)
            cmd.Parameters.AddWithValue("@User", PriraVik.AuthenticatedUsername)
            cmd.Parameters.AddWithValue("@Date", CurrentSystemDate)
            cmd.ExecuteNonQuery()
            cmd.Dispose()

            MessageBox.Show("Success", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes only after the insert succeeds.
            Me.Close()

        Catch ex As Exception
            ' Any exception from the check or the insert lands here: the input panel comes back
            ' and the form stays open, so the user can try again.
            Panel3.Visible = False
            Panel1.Visible = True
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
