Imports MySql.Data.MySqlClient
''' <summary>
''' Debtor look-up for a new telephonic order (FRMPOS113). Selecting a debtor puts the account in
''' FRMPOS101.POSTrans.sDebAccCode and sets FRMPOS113.bDebtorContinue; cancel leaves both as they were.
''' </summary>
Public Class FRMPOS114
    Private Sub FRMPOS114_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FRMPOS114_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        grdDebtors.AutoGenerateColumns = False
        ' Calling the search handler directly fills the grid on open; with blank text the pattern
        ' is %%, listing debtors in name order up to the record limit.
        txtSearch_TextChanged(txtSearch, Nothing)
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        Try
            Dim da As New MySqlDataAdapter("SELECT DBACC,DBNAME,ACCTEL,ACCCELL FROM DBMAST WHERE CO = @CO AND (DBNAME LIKE @NAME OR DBACC LIKE @NAME OR ACCCELL LIKE @NAME) ORDER BY DBNAME LIMIT @LIMIT", FRMPOS101.mySQLconn)
            da.SelectCommand.Parameters.AddWithValue("@CO", gsDEBCo)
            ' The text is wrapped in % on both sides, and the one parameter serves all three
            ' columns, so "SMI" matches any name, account or cell number containing SMI.
            da.SelectCommand.Parameters.AddWithValue("@NAME", "%" & txtSearch.Text.Trim & "%")
            da.SelectCommand.Parameters.AddWithValue("@LIMIT", giRecordLimitInd)
            Dim dt As New DataTable
            da.Fill(dt)
            grdDebtors.DataSource = dt
        Catch ex As Exception
            ' A failed query leaves the grid showing its previous rows.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        End Try
    End Sub

    ''' <summary>
    ''' The same handler serves both the Select button and a double-click on a grid cell.
    ''' </summary>
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click, grdDebtors.CellDoubleClick
        ' With no current row, such as an empty grid, nothing is stored and the form stays open.
        If grdDebtors.CurrentRow Is Nothing Then Exit Sub
        FRMPOS101.POSTrans.sDebAccCode = CStr(grdDebtors.CurrentRow.Cells("DBACC").Value)
        FRMPOS113.bDebtorContinue = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
