' Identifies a member by fingerprint. On load it reads every stored template from the fingerprints
' table into two paired lists of templates and member numbers, then starts a background thread
' that opens the first attached reader and captures in a loop. Each usable capture is shown in the
' picture box, turned into an ISO template, and matched first against the member templates and
' then against the euro templates. A hit writes the member number, with a "euro-" prefix for the
' second list, into KioskForm and closes this form. The capture thread touches controls only
' through BeginInvoke, and it shares the reader with FormClosing under _readerLock.
Imports DPUruNet
Imports jalroVo.ClsSecurityManager
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Threading

Public NotInheritable Class FingerprintCaptureForm
    Public _dataAdapter As MySqlDataAdapter
    Public _dataSet As DataSet

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Fingerprint capture-related code
    Dim _memberPrints As List(Of Fmd) = New List(Of Fmd)
    ''' <summary>
    ''' The lists work in pairs: _memberPrints(i) belongs to _MemberNumber(i), and _euroPrints(i)
    ''' belongs to _euroMemberNumber(i). Identify returns positions in a template list, so any add
    ''' must add to both lists of a pair.
    ''' </summary>
    Dim _euroPrints As List(Of Fmd) = New List(Of Fmd)
    Dim _MemberNumber As List(Of String) = New List(Of String)
    Dim _euroMemberNumber As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Set by the capture thread and read by FormClosing; both sides dispose and clear it only
    ''' inside SyncLock _readerLock, so the reader is disposed once whichever side finishes last.
    ''' </summary>
    Dim _Reader As Reader = Nothing
    Dim _readerLock As New Object
    Dim _CaptureThread As Thread
    ''' <summary>
    ''' Loop flag for StartCapture. Load sets it to True before starting the thread, and FormClosing
    ''' sets it to False to end the loop at its next check.
    ''' </summary>
    Dim _doCapture As Boolean
    Dim _captureMessage As String

    ''' <summary>
    ''' Runs on _CaptureThread. It opens the reader, then repeats capture, template extraction and
    ''' identification until _doCapture is cleared, the capture is cancelled, no finger is detected,
    ''' or a reader error closes the form.
    ''' </summary>
    Private Sub StartCapture()
        Try
            ' Only the first reader in the collection is used; with none attached, _Reader stays
            ' Nothing and the form closes.
            Dim readers = ReaderCollection.GetReaders()
            If readers.Count > 0 Then
                _Reader = readers(0)
            End If
            If _Reader Is Nothing Then
                TimedMessageBox.ShowTimedMessageBox("Cannot detect presence of Biometric Reader. Try again!", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                ' Close must run on the UI thread, so it is queued with BeginInvoke; Exit Sub then
                ' ends the thread without touching the unopened reader.
                BeginInvoke(Function()
                                Me.Close()
                                Return True
                            End Function)
                Exit Sub
            End If

            ' The cooperative priority is passed on opening. A failed open closes the form before
            ' any capture is tried.
            If _Reader.Open(Constants.CapturePriority.DP_PRIORITY_COOPERATIVE) <> Constants.ResultCode.DP_SUCCESS Then
                BeginInvoke(Function()
                                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error: Could not activate reader for capture.", "Biometric Reader",
                                    ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                                    ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"), 48).Message, "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                Me.Close()
                                Return True
                            End Function)
                Exit Sub
            End If

            While _doCapture
                Dim score As IdentifyResult
                If _Reader.GetStatus() <> Constants.ResultCode.DP_SUCCESS Then
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error:  ", "Biometric Reader",
                        ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                        ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"), 64).Message, "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                    BeginInvoke(Function()
                                    Me.Close()
                                    Return True
                                End Function)
                    Exit While
                End If

                ' A busy reader or one that has just been calibrated is not captured from on this
                ' pass. The loop simply comes round and checks the status again.
                If _Reader.Status.Status = Constants.ReaderStatuses.DP_STATUS_BUSY Then
                    TimedMessageBox.ShowTimedMessageBox("Reader is busy right now. Wait a second...", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                ElseIf _Reader.Status.Status = Constants.ReaderStatuses.DP_STATUS_NEED_CALIBRATION Then
                    _Reader.Calibrate()
                ElseIf _Reader.Status.Status <> Constants.ReaderStatuses.DP_STATUS_READY Then
                    TimedMessageBox.ShowTimedMessageBox("Reader Failure. Try reopen the device", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                Else
                    ' Captures an ISO image at the first resolution the reader lists; the call
                    ' blocks until it returns a result.
                    Dim captureResult As Object = _Reader.Capture(Constants.Formats.Fid.ISO, Constants.CaptureProcessing.DP_IMG_PROC_DEFAULT, -1, _Reader.Capabilities.Resolutions(0))
                    If captureResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error:  ", "Biometric Reader",
                            ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                            ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"), 98).Message, "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        BeginInvoke(Function()
                                        Me.Close()
                                        Return True
                                    End Function)
                        Exit While
                    End If

                    ' A cancelled capture comes from FormClosing calling CancelCapture, so the
                    ' loop ends quietly and the reader is disposed below.
                    If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_CANCELED Then
                        Exit While
                    End If

                    ' Unlike the fake-finger case below, no finger or a timeout ends the loop, so
                    ' no more captures are taken until the form is reopened.
                    If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_NO_FINGER Or _
                        captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_TIMED_OUT Then
                        TimedMessageBox.ShowTimedMessageBox("Cannot detect fingerprint. Try again.", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        Exit While
                    ElseIf captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_FAKE_FINGER Then
                        ' A fake finger only shows a message; the loop goes round for another
                        ' capture.
                        TimedMessageBox.ShowTimedMessageBox("Bad Quality. Try again.", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)

                    Else
                        ' The unscaled bitmap is disposed by Using, while the scaled copy is
                        ' handed to the UI thread. There it replaces the old picture, which is
                        ' disposed only after the swap.
                        Using bmp = ConvertRawToBitmap(captureResult.Data.Views(0).RawImage, captureResult.Data.Views(0).Width, captureResult.Data.Views(0).Height)
                            Dim scaled As Image = New Bitmap(bmp, FingerprintPictureBox.Width, FingerprintPictureBox.Height)
                            BeginInvoke(Function()
                                            Dim oldImage = FingerprintPictureBox.Image
                                            FingerprintPictureBox.Image = scaled
                                            If oldImage IsNot Nothing Then oldImage.Dispose()
                                            Return True
                                        End Function)
                        End Using
                        ' The template is built from the whole capture result, not from the bitmap
                        ' shown on screen.
                        Dim resultConversion = FeatureExtraction.CreateFmdFromFid(captureResult.Data, Constants.Formats.Fmd.ISO)
                        If (resultConversion.ResultCode <> Constants.ResultCode.DP_SUCCESS) Then
                            TimedMessageBox.ShowTimedMessageBox("Error :  ", "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                        Else
                            BeginInvoke(Function()
                                            StatusLabel.Text = New jalroVo.ClsSecurityManager().RStrings("n_16232298abd1892e738f77a714fa10dc")
                                            Return True
                                        End Function)
                            ' Member templates are tried first. If the list is empty, or it has no
                            ' match, control falls through to the euro check.
                            If (_memberPrints.Count > 0) Then
                                ' The arguments are the probe template, view 0, the candidate
                                ' list, the threshold score and the most candidates to return.
                                ' Indexes holds the positions of matches within _memberPrints.
                                score = Comparison.Identify(resultConversion.Data, 0, _memberPrints, 21475, 4)

                                If (score.ResultCode <> Constants.ResultCode.DP_SUCCESS) Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error: ", "Biometric Reader",
                                        ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                                        ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"), 155).Message, "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                    BeginInvoke(Function()
                                                    StatusLabel.Text = New jalroVo.ClsSecurityManager().RStrings("n_a4b3c59e81c6252e15b1afcc218b1f4e")
                                                    CaptureTimer.Tag = New jalroVo.ClsSecurityManager().RStrings("n_a4b3c59e81c6252e15b1afcc218b1f4e")
                                                    CaptureTimer.Enabled = True
                                                    Return True
                                                End Function)
                                    ' After an identify error the euro templates are skipped; the
                                    ' timer restores the status text, and a new capture starts.
                                    Continue While
                                ElseIf (score.Indexes.Length >= 1) Then
                                    BeginInvoke(Function()
                                                    FingerprintPictureBox.BackColor = Color.LightGreen
                                                    KioskForm.Finger = "yes"
                                                    KioskForm.TbMemberIn.Text = _MemberNumber(score.Indexes(0)(0))
                                                    Me.Close()
                                                    Return True
                                                End Function)
                                    ' The pause lets the queued close run, so FormClosing can
                                    ' clear _doCapture before the loop condition is checked again.
                                    Thread.Sleep(1000)
                                    Continue While
                                End If
                            End If
                            ' Reached when no member templates are loaded or none matched.
                            If (_euroPrints.Count > 0) Then
                                score = Comparison.Identify(resultConversion.Data, 0, _euroPrints, 21475, 4)

                                If (score.ResultCode <> Constants.ResultCode.DP_SUCCESS) Then
                                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Error: ", "Biometric Reader",
                                        ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                                        ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"), 190).Message, "Biometric Reader", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000)
                                ElseIf (score.Indexes.Length = 0) Then
                                    ' No euro match shows the not-found status. The timer later
                                    ' restores its Tag text, and after a pause the loop captures
                                    ' again.
                                    BeginInvoke(Function()
                                                    StatusLabel.BackColor = Color.Red
                                                    StatusLabel.Text = New jalroVo.ClsSecurityManager().RStrings("n_8904fbd45348dfc51812a33fa0c32c95")
                                                    CaptureTimer.Tag = New jalroVo.ClsSecurityManager().RStrings("n_8906eb0b7a1e55e14f8379327e2c4604")
                                                    CaptureTimer.Enabled = True
                                                    Return True
                                                End Function)
                                    Thread.Sleep(1000)
                                ElseIf (score.Indexes.Length >= 1) Then
                                    BeginInvoke(Function()
                                                    FingerprintPictureBox.BackColor = Color.LightGreen
                                                    KioskForm.Finger = "no"
                                                    ' The "euro-" prefix and Finger = "no" tell
                                                    ' KioskForm that the match came from the euro
                                                    ' templates, not the member ones.
                                                    KioskForm.TbMemberIn.Text = "euro-" & _euroMemberNumber(score.Indexes(0)(0))
                                                    Me.Close()
                                                    Return True
                                                End Function)
                                    Thread.Sleep(1000)
                                End If
                            Else
                                ' With no euro templates loaded, the user sees the same not-found
                                ' status as for a failed match.
                                BeginInvoke(Function()
                                                StatusLabel.BackColor = Color.Red
                                                StatusLabel.Text = New jalroVo.ClsSecurityManager().RStrings("n_8904fbd45348dfc51812a33fa0c32c95")
                                                CaptureTimer.Tag = New jalroVo.ClsSecurityManager().RStrings("n_8906eb0b7a1e55e14f8379327e2c4604")
                                                CaptureTimer.Enabled = True
                                                Return True
                                            End Function)
                            End If
                        End If
                    End If
                End If
            End While
            ' Disposal happens under the lock because FormClosing may be checking _Reader at the
            ' same moment.
            SyncLock _readerLock
                _Reader.Dispose()
                _Reader = Nothing
            End SyncLock
        Catch ex As Exception
            Try
                ' Handle the error.
                Select Case Err.Number
                    ' Error number 53 gets a message about the DLL call; any other number is shown
                    ' with that number in the caption. Both cases close the form.
                    Case 53
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex,
                            "The function or call complained of invalid variable names, variable types, or improperly structured program statements referring to a Windows Dynamic Link Library (DLL)",
                            ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                            ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"),
                            245), ClsSecurityManager.EngStr1("a12276f5d8e877108c16b34d56cd57b6"),
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        BeginInvoke(Function()
                                        Me.Close()
                                        Return True
                                    End Function)
                    Case Else
                        ' Handle other situations here...
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                               ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                               ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"),
                               249, String.Empty, String.Empty, String.Empty, -1L, False).Message, "ERROR #" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        BeginInvoke(Function()
                                        Me.Close()
                                        Return True
                                    End Function)
                End Select
            Finally
                ' This Finally runs after either message, so the exception is passed to Capture
                ' here as well.
                AppErrorDiagnostics.Capture(ex,
                               ClsSecurityManager.EngStr1("48cf121d898d487a848538260885f173"),
                               ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"),
                               254, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Load replaces this instance with one built from AppConfig.ConnectionString; FormClosed
    ''' closes whichever instance is current if it is still open.
    ''' </summary>
    Dim FingerPrints As MySqlConnection = New MySqlConnection
    Private Sub FingerprintCaptureForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If FingerPrints.State = ConnectionState.Open Then
            FingerPrints.Close()
        End If
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' Loads all templates before the capture thread starts, so the lists are complete before
    ''' StartCapture reads them. The connection is closed once the rows are read.
    ''' </summary>
    Private Sub FingerprintCaptureForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim updateMembership = New MySqlCommand()


        Dim myReader As MySqlDataReader
        Try
            FingerPrints = New MySqlConnection(AppConfig.ConnectionString)

            FingerPrints.Open()

            'load fingerprints
            Dim dbFingerprintsQ = "Select * from fingerprints"
            Dim dbFingerprints As New MySqlCommand(dbFingerprintsQ, FingerPrints)

            myReader = dbFingerprints.ExecuteReader()

            ' A row can add to neither list, to one, or to both, depending on which finger columns
            ' hold non-blank data; MemberNo is added alongside each template.
            While myReader.Read
                With myReader
                    If Not IsDBNull(.Item("FingerData")) Then
                        If .Item("FingerData").ToString.Trim <> String.Empty Then
                            Dim data As String = .Item("FingerData")
                            _memberPrints.Add(Fmd.DeserializeXml(data))
                            ' The number is added right after its template, which keeps the pair
                            ' lists at equal length and the same order.
                            _MemberNumber.Add(.Item("MemberNo"))
                        End If
                    End If
                    If Not IsDBNull(.Item("FingerEuro")) Then
                        If .Item("FingerEuro").ToString.Trim <> String.Empty Then
                            Dim data As String = .Item("FingerEuro")
                            _euroPrints.Add(Fmd.DeserializeXml(data))
                            _euroMemberNumber.Add(.Item("MemberNo"))
                        End If
                    End If
                End With
            End While
            myReader.Close()
            FingerPrints.Close()
            _doCapture = True
            _CaptureThread = New Thread(AddressOf StartCapture)
            ' As a background thread it does not keep the process running once the forms have
            ' closed.
            _CaptureThread.IsBackground = True
            _CaptureThread.Start()
        Catch ex As Exception
            Try
                ' On a load failure the thread is never started, so _CaptureThread stays Nothing.
                ' FormClosing then skips the Join and disposes the reader itself.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                       ClsSecurityManager.EngStr1("5b909a543e482ec1042c1f459c3eb256"),
                       ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"),
                       324, String.Empty, String.Empty, String.Empty, -1L, False).Message, "ERROR #" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex,
                               ClsSecurityManager.EngStr1("5b909a543e482ec1042c1f459c3eb256"),
                               ClsSecurityManager.EngStr1("55a7abf1bdd0be93af592f3de07890d5"),
                               327, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Stops capture in this order: clear the flag, cancel any blocking capture under the lock,
    ''' wait up to 3000 ms for the thread, then dispose the reader only if the thread has ended.
    ''' </summary>
    Private Sub FingerprintCaptureForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        _doCapture = False
        SyncLock _readerLock
            If Not IsNothing(_Reader) Then
                ' CancelCapture makes a pending Capture call return with a cancelled quality, so
                ' the loop can exit instead of waiting for a finger.
                _Reader.CancelCapture()
            End If
        End SyncLock
        If _CaptureThread IsNot Nothing Then
            _CaptureThread.Join(3000)
        End If
        SyncLock _readerLock
            ' If the thread is still alive after the wait, it keeps the reader and disposes it
            ' itself when its loop ends.
            If Not IsNothing(_Reader) AndAlso (_CaptureThread Is Nothing OrElse Not _CaptureThread.IsAlive) Then
                _Reader.Dispose()
                _Reader = Nothing
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Acts as a one-shot reset: capture-thread paths set Tag and then enable the timer, and each
    ''' tick restores the status label from Tag, clears and disposes the picture, then disables the
    ''' timer.
    ''' </summary>
    Private Sub CaptureTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaptureTimer.Tick
        StatusLabel.BackColor = Color.FromKnownColor(KnownColor.Control)
        StatusLabel.Text = CStr(CaptureTimer.Tag)
        Dim oldImage = FingerprintPictureBox.Image
        FingerprintPictureBox.Image = Nothing
        If oldImage IsNot Nothing Then oldImage.Dispose()
        CaptureTimer.Enabled = False
    End Sub
    ''' <summary>
    ''' Expands each 8-bit grey pixel into equal B, G and R bytes. With width 4 and height 2, for
    ''' example, 8 raw bytes become 24 RGB bytes, 12 per row.
    ''' </summary>
    Private Function ConvertRawToBitmap(ByVal rawImage As Byte(), ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim RGBImage = New Byte(rawImage.Length * 3 - 1) {}
        For i = 0 To rawImage.Length - 1

            RGBImage(i * 3) = rawImage(i)
            RGBImage(i * 3 + 1) = rawImage(i)
            RGBImage(i * 3 + 2) = rawImage(i)
        Next
        Dim bmp = New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
        Dim bmd = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.[WriteOnly], Imaging.PixelFormat.Format24bppRgb)
        For i = 0 To bmp.Height - 1

            ' Rows are copied one at a time because Stride can exceed width times 3. For example,
            ' width 5 gives 15 bytes of pixels in a 16-byte stride, so row i starts at Scan0 plus
            ' 16 times i, while the source offset is i times 15.
            Dim p = New IntPtr(bmd.Scan0.ToInt64() + bmd.Stride * i)

            Marshal.Copy(RGBImage, i * bmp.Width * 3, p, bmp.Width * 3)
        Next
        bmp.UnlockBits(bmd)

        Return bmp
    End Function
    'End of fingerprint capture-related code

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
