Imports DPUruNet
Imports MySql.Data.MySqlClient
''' <summary>
''' Fingerprint log-on of the tills super user (FRMPOS164). A finger read on the first reader is
''' identified among the enrolled templates of the active super users (USERM.TILLSUSRFMD); on a
''' match FRMPOS164 gets that user's stored password with bAutoLogOn set, and logs on with it.
''' </summary>
Public Class URUIdentify2
    ''' <summary>
    ''' Disposing on close frees the form once Identify has closed it, whichever way the
    ''' identification ended.
    ''' </summary>
    Private Sub URUIdentify2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shown fires after the dialog is visible, and BeginInvoke queues Identify behind it, so the
    ''' window is painted before the reader blocks.
    ''' </summary>
    Private Sub URUIdentify2_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Run once the dialog is up, so that closing it ends the dialog's own loop.
        BeginInvoke(New MethodInvoker(AddressOf Identify))
    End Sub

    ''' <summary>
    ''' Takes one capture from the first reader, turns it into an ISO FMD and compares it with every
    ''' active super user's stored template. On a match, the paired password goes to FRMPOS164. Each
    ''' outcome handled here ends with Me.Close.
    ''' </summary>
    Private Sub Identify()
        Dim readers As ReaderCollection = ReaderCollection.GetReaders()
        If readers.Count = 0 Then
            clsTopMostMessageBox.Show("Cannot detect presence of Biometric Reader. Try again!", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
            Me.Close()
            Exit Sub
        End If
        ' Only the first reader is used even when several are attached. The Finally disposes it
        ' whether or not Open succeeded.
        Dim rd As Reader = readers(0)
        Try
            If rd.Open(Constants.CapturePriority.DP_PRIORITY_COOPERATIVE) <> Constants.ResultCode.DP_SUCCESS Then
                clsTopMostMessageBox.Show("Error: Could not activate reader for capture.", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                Exit Try
            End If
            ' Lets pending paint messages run before Capture blocks for up to its 10000 ms timeout
            ' while waiting for a finger.
            Application.DoEvents()
            Dim cap As CaptureResult = rd.Capture(Constants.Formats.Fid.ISO, Constants.CaptureProcessing.DP_IMG_PROC_DEFAULT, 10000, rd.Capabilities.Resolutions(0))
            ' fmr stays Nothing when the capture failed or returned no data, so both cases fall
            ' into the "Cannot detect fingerprint" branch.
            Dim fmr As DataResult(Of Fmd) = Nothing
            If cap.ResultCode = Constants.ResultCode.DP_SUCCESS AndAlso cap.Data IsNot Nothing Then fmr = FeatureExtraction.CreateFmdFromFid(cap.Data, Constants.Formats.Fmd.ISO)
            If fmr Is Nothing OrElse fmr.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                clsTopMostMessageBox.Show("Cannot detect fingerprint. Try again.", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                Exit Try
            End If
            ' fmds and pwds are filled row by row in step, so position i in fmds belongs to the
            ' password at position i in pwds.
            Dim fmds As New List(Of Fmd), pwds As New List(Of String)
            Using conn As New MySqlConnection(gsmySQLConnectString)
                conn.Open()
                ' Rows with a NULL template are also skipped, because comparing NULL with '' is
                ' never true in SQL.
                Using dr As MySqlDataReader = New MySqlCommand("SELECT TILLSUSRPWD,TILLSUSRFMD FROM USERM WHERE TILLSUSR = 'Y' AND STATUS = 'A' AND TILLSUSRFMD <> ''", conn).ExecuteReader
                    While dr.Read
                        ' A stored template that fails to deserialize throws into the Catch, which
                        ' ends the whole attempt, not just that row.
                        fmds.Add(Fmd.DeserializeXml(dr("TILLSUSRFMD").ToString))
                        pwds.Add(dr("TILLSUSRPWD").ToString)
                    End While
                End Using
            End Using
            ' Asks for at most one candidate at threshold 21475. Indexes(0)(0) is then the
            ' position in fmds of the best match.
            Dim res As IdentifyResult = DPUruNet.Comparison.Identify(fmr.Data, 0, fmds, 21475, 1)
            If res.ResultCode = Constants.ResultCode.DP_SUCCESS AndAlso res.Indexes.Length > 0 Then
                ' That position indexes pwds directly, because both lists were built from the same
                ' rows in the same order.
                FRMPOS164.txtScan.Text = pwds(res.Indexes(0)(0))
                FRMPOS164.bAutoLogOn = True
            Else
                clsTopMostMessageBox.Show("Fingerprint not recognised. Try again.", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
            End If
        Catch ex As Exception
            ' Err.Number is read from the VB Err object that the Catch sets for this exception.
            clsTopMostMessageBox.Show("Error: " & ex.Message, "Error Number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
        Finally
            ' Runs on every path through the Try, including both early Exit Try branches.
            rd.Dispose()
        End Try
        Me.Close()
    End Sub
End Class
