Imports MySql.Data.MySqlClient
''' <summary>
''' Coinage calculator of the cash-up (FRMPOS150). The notes and coins of COINAGEM are counted in
''' grdCoinage; Continue puts the counted total in FRMPOS150.txtBoxCash. The form is hidden, not
''' disposed, on close: FRMPOS150 reads grdCoinage when it saves and prints, and disposes it.
''' </summary>
Public Class FRMPOS151
    Private Sub FRMPOS151_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Using conn As New MySqlConnection(gsmySQLConnectString)
                conn.Open()
                Dim cmd As New MySqlCommand("SELECT COINC,CNAME,VALUE,GRP FROM COINAGEM WHERE CO = @CO ORDER BY GRP,VALUE DESC", conn)
                cmd.Parameters.AddWithValue("@CO", gsSYSCo)
                Using rd As MySqlDataReader = cmd.ExecuteReader
                    While rd.Read
                        grdCoinage.Rows.Add(rd("COINC"), rd("CNAME"), CDbl(rd("VALUE")), 0, 0.0, rd("GRP"))
                    End While
                End Using
            End Using
        Catch ex As Exception
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Sub

    Private Sub grdCoinage_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdCoinage.CellEndEdit
        With grdCoinage.Rows(e.RowIndex)
            If Not IsNumeric(.Cells("COUNT").Value) Then .Cells("COUNT").Value = 0
            .Cells("COUNT").Value = CInt(.Cells("COUNT").Value)
            .Cells("TOTAL").Value = CDbl(Format(.Cells("COUNT").Value * .Cells("VALUE").Value, "0.00"))
        End With
        lblTotal.Text = Format(CoinageTotal(), "0.00")
    End Sub

    Private Function CoinageTotal() As Double
        For Each r As DataGridViewRow In grdCoinage.Rows
            CoinageTotal += CDbl(r.Cells("TOTAL").Value)
        Next
    End Function

    Private Sub btnContinue_Click(sender As Object, e As EventArgs) Handles btnContinue.Click
        grdCoinage.EndEdit()
        If FRMPOS150.txtBoxCash IsNot Nothing Then FRMPOS150.txtBoxCash.Text = Format(CoinageTotal(), "0.00")
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
