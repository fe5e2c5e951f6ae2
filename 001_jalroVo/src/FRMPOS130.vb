''' <summary>
''' End of day. Shown by FRMPOS101 after the cash-up asked for it (iSalesTrans = EndOfDay): runs
''' POSFunct.UpdateEndOfDayTrans between the EODLOG start and end records (its steps write to
''' lblProcess2/lblProcessTime2), leaves the result in FRMPOS101.bEndOFDayOK and, on success, shows
''' the FRMPOS118 end-of-day message.
''' </summary>
Public Class FRMPOS130
    Private Sub FRMPOS130_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FRMPOS130_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Run once the dialog is up, so that closing it ends the dialog's own loop.
        BeginInvoke(New MethodInvoker(AddressOf EndOfDay))
    End Sub

    Private Sub EndOfDay()
        lblProcessTime1.Text = Format(Now, "dd/MM/yyyy HH:mm:ss")
        Application.DoEvents()
        With FRMPOS101.POSTrans
            ' EODLOG records the start and the completion; the login reads it to warn of a missed end of day.
            FRMPOS101.bEndOFDayOK = .EODLOGEndOfDayStart() AndAlso .UpdateEndOfDayTrans() AndAlso .EODLOGEndOfDayEnd()
        End With
        If FRMPOS101.bEndOFDayOK Then FRMPOS118.ShowDialog()
        Me.Close()
    End Sub
End Class
