''' <summary>
''' Item not found (FRMPOS101.txtScanValidated). A click or Enter goes on to the stock search;
''' Escape sets FRMPOS101.bFRMPOS106Cancel, so the till stays on the scan box.
''' </summary>
Public Class FRMPOS106
    Private Sub FRMPOS106_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The caller may change the button text on the default instance; disposing resets it.
        Me.Dispose()
    End Sub

    Private Sub FRMPOS106_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            FRMPOS101.bFRMPOS106Cancel = True
            Me.Close()
        End If
    End Sub

    Private Sub btnItemNotFound_Click(sender As Object, e As EventArgs) Handles btnItemNotFound.Click
        Me.Close()
    End Sub
End Class
