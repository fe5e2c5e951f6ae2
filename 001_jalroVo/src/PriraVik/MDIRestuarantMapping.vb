Imports jalroVo
Namespace Global.PriraVik
Public Class MDIRestuarantMapping

    ''' <summary>
    ''' Whenever this window closes, by any route, the main window's restaurant-mapping button is
    ''' enabled again so the window can be reopened.
    ''' </summary>
    Private Sub MDIRestuarantMapping_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MDIMain.BtnLRestaurantMapping.Enabled = True
    End Sub

    ''' <summary>
    ''' Closing here also raises FormClosed, which re-enables that button.
    ''' </summary>
    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
