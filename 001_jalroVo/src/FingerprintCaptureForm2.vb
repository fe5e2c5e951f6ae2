' Loads every employee's stored premium and free fingerprint templates from MySQL when the form
' opens, then starts a background thread that captures fingerprints from the first attached reader
' and identifies them against those templates. Each template list has a parallel staff-number
' list, so a match index from identification picks the staff number at the same position. A match
' writes that staff number into the login form's PIN entry and closes this form. A miss shows a
' red status that a one-shot timer later resets. Closing the form clears the loop flag, cancels
' any pending capture and waits briefly for the thread before the reader is disposed.
Imports System.Runtime.InteropServices
Imports DPUruNet
Imports MySql.Data.MySqlClient

Public NotInheritable Class FingerprintCaptureForm2
    Inherits System.Windows.Forms.Form

    Public _dataAdapter As MySqlDataAdapter
    Public _dataSet As DataSet
    ''' <summary>
    ''' Premium templates are searched before free ones; each list is filled only in the Load
    ''' handler, before the capture thread starts.
    ''' </summary>
    Private premiumClientPrintCollection As List(Of Fmd) = New List(Of Fmd)
    Private freeClientPrintCollection As List(Of Fmd) = New List(Of Fmd)
    ''' <summary>
    ''' Parallel to premiumClientPrintCollection: position N holds the staff number whose template
    ''' is at position N there.
    ''' </summary>
    Private premiumClientStaffNumberCollection As List(Of String) = New List(Of String)
    Private freeClientStaffNumberCollection As List(Of String) = New List(Of String)

    ''' <summary>
    ''' Shared by the capture thread and FormClosing. Whichever side disposes it also sets it to
    ''' Nothing, so the other side skips a second Dispose.
    ''' </summary>
    Private currentReader As Reader
    Private captureThread As Threading.Thread
    ''' <summary>
    ''' Set True in Load just before the thread starts and cleared by FormClosing; the capture loop
    ''' checks it on every pass.
    ''' </summary>
    Private runCaptureThread As Boolean
    Private prevReaderStatus As String

    ''' <summary>
    ''' Replaced by a new connection in Load; FormClosed closes it only if it is still open.
    ''' </summary>
    Dim MySQLConn As New MySqlConnection

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on the background thread started in Load. It opens the reader, then loops: check
    ''' status, capture, show the image, extract features, and identify against the premium list and
    ''' then the free list, until the flag clears or a capture error or cancel ends the loop.
    ''' </summary>
    Private Sub StartToListenForFingerPrint()  'used for the thread
        ' Declared Object, so ResultCode, Score and Data below are resolved late at run time.
        Dim resultReader As Object
        Dim data As DataResult(Of Fmd)
        'perform a capture and verify

        Try

            currentReader = ReaderCollection.GetReaders()(0) 'we only have one reader, so we specify it.

            If currentReader Is Nothing Then

                TimedMessageBox.ShowTimedMessageBox("No Reader Selected. Please select one from the collection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                ' BeginInvoke posts the close to the UI thread without waiting, so this thread
                ' goes straight on to Exit Sub.
                Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                 Close()
                                                                 Return True
                                                             End Function))  'have to use a delegate, cant just execute Me.Close

                Exit Sub

            End If

            ' Cooperative priority is requested when opening the reader; any result other than
            ' DP_SUCCESS closes the form.
            Dim readerOpenStatus As Constants.ResultCode = currentReader.Open(Constants.CapturePriority.DP_PRIORITY_COOPERATIVE)   'open the fingerscanner

            If readerOpenStatus <> Constants.ResultCode.DP_SUCCESS Then

                Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                 TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Unable to open the Reader. ", "Error", "StartToListenForFingerPrint", "FingerPrintVerify", 48).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                                                 Close()
                                                                 Return True
                                                             End Function))  'as above, have to use a delegate, cant just execute Me.Close

                Exit Sub

            End If

            While Me.runCaptureThread  'this boolean gets set if a close is initiated

                Dim idResult As IdentifyResult

                ' GetStatus must succeed before Status is read by the checks below; on failure the
                ' loop ends and the form closes.
                If currentReader.GetStatus <> Constants.ResultCode.DP_SUCCESS Then

                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to query Reader status. ", "Error", "StartToListenForFingerPrint", "FingerPrintVerify", 64).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                    Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                     Close()
                                                                     Return True
                                                                 End Function)) 'as above, have to use a delegate, cant just execute Me.Close

                    Exit While

                End If

                'if there is no finger print reader present, there is nothing to do

                If currentReader.Status.Status = DPUruNet.Constants.ReaderStatuses.DP_STATUS_BUSY Then

                    ' Busy, calibration and other not-ready states do not end the loop, so the
                    ' status is queried again on the next pass.
                    TimedMessageBox.ShowTimedMessageBox("Reader Busy.  Try a different reader.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                ElseIf currentReader.Status.Status = DPUruNet.Constants.ReaderStatuses.DP_STATUS_NEED_CALIBRATION Then

                    currentReader.Calibrate()

                ElseIf currentReader.Status.Status <> DPUruNet.Constants.ReaderStatuses.DP_STATUS_READY Then

                    TimedMessageBox.ShowTimedMessageBox("Reader Error. Try a different reader.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                Else

                    ' Blocks this thread until the reader returns a capture result. When the form
                    ' closes, FormClosing calls CancelCapture, which ends this wait with a
                    ' canceled score.
                    resultReader = currentReader.Capture(Constants.Formats.Fid.ISO, Constants.CaptureProcessing.DP_IMG_PROC_DEFAULT, -1, currentReader.Capabilities.Resolutions(0)) 'wait for a finger to be scanned

                    If resultReader.ResultCode <> Constants.ResultCode.DP_SUCCESS Then   'did the scan succeed

                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to query Reader status. ", "Error", "StartToListenForFingerPrint", "FingerPrintVerify", 98).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                        Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                         Close()
                                                                         Return True
                                                                     End Function)) ' did not work, close

                        Exit While

                    Else

                        ' A canceled capture is the normal way the loop ends when the form closes,
                        ' so it exits silently.
                        If resultReader.Score = Constants.CaptureQuality.DP_QUALITY_CANCELED Then

                            Exit While

                        End If

                        ' No finger or timeout ends the loop without closing the form; a fake
                        ' finger only shows a message and keeps capturing.
                        If resultReader.Score = Constants.CaptureQuality.DP_QUALITY_NO_FINGER Or resultReader.Score = Constants.CaptureQuality.DP_QUALITY_TIMED_OUT Then 'didnt work for some reason

                            TimedMessageBox.ShowTimedMessageBox("Failed to query Reader status. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                            Exit While

                        ElseIf resultReader.Score = Constants.CaptureQuality.DP_QUALITY_FAKE_FINGER Then

                            TimedMessageBox.ShowTimedMessageBox("Failed to query Reader status. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                        Else

                            Dim resultBitmap As Bitmap

                            ' Builds a bitmap from the first view of the raw capture, shows a copy
                            ' scaled to the picture box and disposes the original. The scaled copy
                            ' is handed to ReplaceImege.
                            Using bmp As Bitmap = CreateBitmap(resultReader.Data.Views(0).RawImage, resultReader.Data.Views(0).Width, resultReader.Data.Views(0).Height)

                                'update the tool
                                resultBitmap = New Bitmap(bmp, pictureBox.Width, pictureBox.Height)
                                FontFactory.ReplaceImege(Me.pictureBox, resultBitmap)

                            End Using  ' dispose my bitmap nicely

                            ' The match lists hold Fmd templates, so the captured image must first
                            ' be turned into an Fmd before it can be compared.
                            data = FeatureExtraction.CreateFmdFromFid(resultReader.Data, Constants.Formats.Fmd.ISO) ' need to extract the fingerprint data from the scan

                            If data.ResultCode <> Constants.ResultCode.DP_SUCCESS Then

                                TimedMessageBox.ShowTimedMessageBox("Feature Extraction Failed. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                            Else

                                Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                 lblStatus.Text = "Got Data!"
                                                                                 Return True
                                                                             End Function))

                                If premiumClientPrintCollection.Count > 0 Then

                                    ' Both lookups pass the same trailing arguments, so premium
                                    ' and free matching use identical settings.
                                    idResult = Comparison.Identify(data.Data, 0, premiumClientPrintCollection, 21475, 4)

                                    ' If identification itself fails, the status is reset through
                                    ' the timer and the free search is skipped for this scan.
                                    If idResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then

                                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to identify the fingerprint. ", "Error", "StartToListenForFingerPrint", "FingerPrintVerify", 155).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                                        Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                         lblStatus.Text = "Waiting For Fingerprint.."
                                                                                         m_timer.Tag = "Waiting For Fingerprint.."
                                                                                         m_timer.Enabled = True
                                                                                         Return True
                                                                                     End Function))  'have to use a delegate, cant just execute Me.Close

                                        Continue While

                                    End If

                                    ' A premium match wins before the free list is searched.
                                    ' Indexes(0)(0) is the position of the first candidate in
                                    ' premiumClientPrintCollection, and the parallel list turns it
                                    ' into a staff number.
                                    If idResult.Indexes.Length >= 1 Then

                                        Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                         lblStatus.BackColor = Color.LightGreen
                                                                                         lblStatus.Text = premiumClientStaffNumberCollection(idResult.Indexes(0)(0))
                                                                                         AppContext.Current.LoginForm.IsEditMode = True
                                                                                         AppContext.Current.LoginForm.PinEntry.Text = premiumClientStaffNumberCollection(idResult.Indexes(0)(0))
                                                                                         Close()
                                                                                         Return False
                                                                                     End Function))

                                        ' Gives the posted close time to run FormClosing, which
                                        ' clears runCaptureThread before the loop condition is
                                        ' checked again.
                                        System.Threading.Thread.Sleep(1000)

                                        Continue While

                                    End If

                                End If

                                ' Reached when the premium list is empty or had no candidate. If
                                ' the free list is empty too, the Else branch reports the finger
                                ' as not recognised.
                                If freeClientPrintCollection.Count > 0 Then

                                    idResult = Comparison.Identify(data.Data, 0, freeClientPrintCollection, 21475, 4)

                                    ' On an identification error only a message is shown; the
                                    ' label keeps its "Got Data!" text.
                                    If idResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then

                                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Failed to identify the fingerprint. ", "Error", "StartToListenForFingerPrint", "FingerPrintVerify", 190).Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)

                                    ElseIf idResult.Indexes.Length = 0 Then

                                        Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                         lblStatus.BackColor = Color.Red
                                                                                         lblStatus.Text = "Fingerprint Not Recognised!"
                                                                                         ' The timer's Tag carries the text OnTimer will show
                                                                                         ' when it fires, so the red "not recognised" message
                                                                                         ' is replaced by the retry prompt.
                                                                                         m_timer.Tag = "Please Try Again.."
                                                                                         m_timer.Enabled = True
                                                                                         Return True
                                                                                     End Function))
                                        System.Threading.Thread.Sleep(1000)

                                    ElseIf idResult.Indexes.Length >= 1 Then

                                        Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                         lblStatus.BackColor = Color.LightGreen
                                                                                         ' Same hand-off as the premium match, but the index
                                                                                         ' is taken from the free lists.
                                                                                         lblStatus.Text = freeClientStaffNumberCollection(idResult.Indexes(0)(0))
                                                                                         AppContext.Current.LoginForm.IsEditMode = True
                                                                                         AppContext.Current.LoginForm.PinEntry.Text = freeClientStaffNumberCollection(idResult.Indexes(0)(0))
                                                                                         Close()
                                                                                         Return False
                                                                                     End Function))
                                        System.Threading.Thread.Sleep(1000)

                                    End If

                                Else

                                    Me.BeginInvoke(New Func(Of Boolean)(Function()
                                                                                     lblStatus.BackColor = Color.Red
                                                                                     lblStatus.Text = "Fingerprint Not Recognised!"
                                                                                     m_timer.Tag = "Please Try Again.."
                                                                                     m_timer.Enabled = True
                                                                                     Return True
                                                                                 End Function))

                                End If

                            End If

                        End If

                    End If

                End If

            End While

            ' Reached only when the loop ends. Setting the field to Nothing afterwards keeps
            ' FormClosing from disposing it again.
            currentReader.Dispose()  'if we get here, dispose nicely

            Me.currentReader = Nothing

        Catch ex As Exception

            Try
                ' Error 53 is Visual Basic's file-not-found code, reported here as the reader
                ' software being missing.
                Select Case Err.Number
                    Case 53
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Describe(ex, "The fingerprint reader software could not be found.", "StartToListenForFingerPrint", "FingerPrintVerify", 245), "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                    Case Else
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "StartToListenForFingerPrint", "FingerPrintVerify", 249, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                End Select

            Finally

                ' The Finally records the exception whichever branch ran above.
                AppErrorDiagnostics.Capture(ex, "StartToListenForFingerPrint", "FingerPrintVerify", 254, String.Empty, String.Empty, String.Empty, -1, False)

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' One-shot status reset: restores the label's default colour, shows the text left in the
    ''' timer's Tag and clears the picture. It then disables the timer until a capture path enables
    ''' it again.
    ''' </summary>
    Private Sub OnTimer(ByVal myObject As Object, ByVal myEventArgs As EventArgs) Handles m_timer.Tick

        'user help status timout
        Me.lblStatus.BackColor = Color.FromKnownColor(KnownColor.Control)
        Me.lblStatus.Text = m_timer.Tag
        FontFactory.ReplaceImege(Me.pictureBox, Nothing)
        Me.m_timer.Enabled = False

    End Sub

    ''' <summary>
    ''' Expands 8-bit grey pixels into 24-bit RGB by copying each byte into all three channels. For
    ''' example, grey value 200 at index 5 fills rgbBytes 15, 16 and 17 with 200. It expects
    ''' bytes.Length to be width * height.
    ''' </summary>
    Private Function CreateBitmap(ByVal bytes() As Byte, ByVal width As Integer, ByVal height As Integer) As System.Drawing.Bitmap
        'the portion of this function that converts the image is very slow

        Dim rgbBytes(bytes.Length * 3 - 1) As Byte
        Dim i As Integer

        For i = 0 To bytes.Length - 1
            rgbBytes((i * 3)) = bytes(i)
            rgbBytes((i * 3) + 1) = bytes(i)
            rgbBytes((i * 3) + 2) = bytes(i)
        Next  ' i

        Dim bmp As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb) 'return image in a non-indexed format, important in order to avoid FMD wireup problems.

        Dim data As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format24bppRgb)

        ' Copy the RGB Data to the image
        Dim j As Integer
        ' Copies row by row because the bitmap Stride can be padded past width*3. A 357-pixel row
        ' has 1071 data bytes but a 1072-byte stride, so each row starts at Scan0 + Stride*j and
        ' is read from offset j*width*3.
        For j = 0 To bmp.Height - 1
            Dim ptr As New IntPtr(data.Scan0.ToInt64 + (data.Stride * j))
            Marshal.Copy(rgbBytes, j * bmp.Width * 3, ptr, bmp.Width * 3)
        Next  '  j

        ' The bits must be unlocked before the bitmap is used or drawn.
        bmp.UnlockBits(data)

        Return bmp

    End Function

    ''' <summary>
    ''' Runs after FormClosing has stopped the capture thread. Load normally closes the connection
    ''' already, so this covers paths where it was left open.
    ''' </summary>
    Private Sub ShutdownExecutionThread(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        If Me.MySQLConn.State = ConnectionState.Open Then
            Me.MySQLConn.Close()
        End If
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Load handler. It must finish filling the template and staff-number lists before the capture
    ''' thread starts, because the thread reads them without locking.
    ''' </summary>
    Private Sub FingerPrintVerify(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'this grabs the fingerprints form the database so we can match it 

        Dim strSQL As String
        Dim command As New MySqlCommand
        Dim dr As MySqlDataReader


        Try

            Dim printHash As String   'the data rep of a fingerprint as a string

            'Connect to the DB
            Me.MySQLConn = New MySqlConnection(AppConfig.ConnectionString)

            Me.MySQLConn.Open()

            ' Reads every employee row; a row can add a template to either list, both lists or
            ' neither.
            strSQL = "SELECT Staff_No, PrintPremium, PrintFree , ClientType from tblemployees"
            command = New MySqlCommand(strSQL, Me.MySQLConn)
            dr = command.ExecuteReader()

            While (dr.Read() = True)

                ' NULL and blank columns are skipped, so employees without a stored print never
                ' enter either collection.
                If Not IsDBNull(dr("PrintPremium")) Then

                    If dr("PrintPremium").ToString().Trim() <> String.Empty Then

                        printHash = dr("PrintPremium")

                        'we put the templates into the data engine
                        Me.premiumClientPrintCollection.Add(Fmd.DeserializeXml(printHash))

                        ' The template and its staff number are added together, so index N in
                        ' premiumClientPrintCollection and premiumClientStaffNumberCollection
                        ' always refers to the same employee row.
                        Me.premiumClientStaffNumberCollection.Add(dr("Staff_No"))

                    End If

                End If

                If Not IsDBNull(dr("PrintFree")) Then

                    If dr("PrintFree").ToString().Trim() <> String.Empty Then

                        printHash = dr("PrintFree")

                        'same for free
                        Me.freeClientPrintCollection.Add(Fmd.DeserializeXml(printHash))

                        ' Added immediately after its template so the free lists stay
                        ' index-aligned, as with the premium pair.
                        Me.freeClientStaffNumberCollection.Add(dr("Staff_No"))

                    End If

                End If

            End While

            dr.Close()

            ' The connection is not needed after loading, because matching works only against the
            ' in-memory lists.
            Me.MySQLConn.Close()

            ' Must be True before Start, or the capture loop would exit at once.
            Me.runCaptureThread = True

            Me.captureThread = New Threading.Thread(New Threading.ThreadStart(AddressOf StartToListenForFingerPrint))

            ' A background thread does not keep the process alive if the form goes away without
            ' joining it.
            Me.captureThread.IsBackground = True  'background thread

            Me.captureThread.Start()   'fire out full bore thread

        Catch ex As Exception

            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "FingerPrintVerify_Load", "FingerPrintVerify", 324, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                ' Load runs on the UI thread, so Close can be called directly here without
                ' BeginInvoke.
                Me.Close()

            Finally

                AppErrorDiagnostics.Capture(ex, "FingerPrintVerify_Load", "FingerPrintVerify", 327, String.Empty, String.Empty, String.Empty, -1, False)

            End Try

        End Try


    End Sub

    ''' <summary>
    ''' Order matters here: clear the loop flag, cancel the blocking capture so the thread can
    ''' return, then wait up to 3 seconds. The reader is disposed here only if the thread has
    ''' finished or never started; otherwise it is left for the thread's own disposal.
    ''' </summary>
    Private Sub CloseFingerPrintThread(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Me.runCaptureThread = False

        If IsNothing(Me.currentReader) = False Then

            Me.currentReader.CancelCapture()  'this should make the Get call in the other thread throw an exception, 

        End If

        If Not captureThread Is Nothing Then
            captureThread.Join(3000)
        End If

        If IsNothing(Me.currentReader) = False AndAlso (captureThread Is Nothing OrElse Not captureThread.IsAlive) Then
            Me.currentReader.Dispose()
            Me.currentReader = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Goes through the same FormClosing and FormClosed handlers as every other close.
    ''' </summary>
    Private Sub ClosePrompt(ByVal sender As Object, ByVal e As System.EventArgs) Handles Close_bn.Click

        Me.Close()

    End Sub

End Class
