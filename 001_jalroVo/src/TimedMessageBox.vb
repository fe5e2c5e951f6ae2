''' <summary>
''' Shows a standard message box owned by a hidden, top-most 1x1 form, and when the timeout is
''' positive, closes it after that many milliseconds. The WinForms Timer ticks on the UI thread
''' while the box's modal loop runs; its handler closes the owner's owned forms and disposes the
''' owner. clsTopMostMessageBox forwards here with a default timeout of 0, which starts no timer.
''' </summary>
Public NotInheritable Class TimedMessageBox

    Public Shared Function ShowTimedMessageBox(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, timeoutMs As Single) As DialogResult
        Using ownerForm As New Form()
            Using tickTimer As New Timer()
                ownerForm.FormBorderStyle = FormBorderStyle.None
                ownerForm.ShowInTaskbar = False
                ownerForm.StartPosition = FormStartPosition.Manual
                ownerForm.Size = New Size(1, 1)
                ' The owner sits 10 pixels in from the top-left of the virtual screen, which spans
                ' all monitors.
                Dim screenBounds As Rectangle = SystemInformation.VirtualScreen
                ownerForm.Location = New Point(screenBounds.Left + 10, screenBounds.Top + 10)
                ownerForm.TopMost = True
                ownerForm.Show()
                If timeoutMs > 0.0F Then
                    ' The interval is clamped to 1..Integer.MaxValue and rounded by CInt: 2500.6
                    ' gives 2501, and 0.3 gives 1.
                    tickTimer.Interval = CInt(Math.Min(Integer.MaxValue, Math.Max(1.0, CDbl(timeoutMs))))
                    AddHandler tickTimer.Tick, Sub(sender As Object, e As EventArgs)
                                                   tickTimer.Stop()
                                                   For Each f As Form In ownerForm.OwnedForms : f.Close() : Next ' Mono's message box is an owned form
                                                   ownerForm.Dispose()
                                               End Sub
                    tickTimer.Start()
                End If
                Try
                    Return MessageBox.Show(ownerForm, text, caption, buttons, icon)
                Finally
                    ' Stopping here keeps the timer from firing after the box was answered, while
                    ' the Using blocks dispose the form.
                    tickTimer.Stop()
                End Try
            End Using
        End Using
    End Function
End Class

''' <summary>The till's top-most message box: the timed message box above.</summary>
Public NotInheritable Class clsTopMostMessageBox
    Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, Optional timeoutMs As Single = 0) As DialogResult
        Return TimedMessageBox.ShowTimedMessageBox(text, caption, buttons, icon, timeoutMs)
    End Function
End Class
