Namespace My
    ' The program starts at the till login FRMPOS100.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.jalroVo.FRMPOS100
        End Sub
    End Class
End Namespace
