' Drives an end-of-day close from one form. On first show it loads the allowed date range,
' business date, site name and mail settings, and on Button1 or F11 it runs the close in a fixed
' order: cashier cash-out, session start log, the emailed report batch, the SalesJournal run,
' session end log, the closing totals report, then the current cashier's sign-out. Each report
' builder reads CC addresses from m_emailnotification, fills a DataSet and writes it to XML, loads
' a Crystal Reports file into the shared CR_Report, exports it to a Summary folder as PDF (one
' builder also as Excel) and mails it. The builders depend on the mail fields that Shown fills,
' and CashOutCurrentCashier depends on the printer GetCashier chose. CR_Report is a single report
' object that the builders load and close one at a time, so they must run one after another.
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net.Mail

''' <summary>
''' Holds only form-level state. All work runs in event handlers on the UI thread, and long steps
''' call Application.DoEvents so the status labels can repaint between stages.
''' </summary>
Public NotInheritable Class ReportForm2

    'global form identifiers
    Public _exitOnLoad As Boolean 'bypass the cashier
    ''' <summary>
    ''' Read only once, in the first Shown. Setting it after the form has been shown has no effect,
    ''' because bFlag stops setup from running again.
    ''' </summary>
    Public _useCustomDate As Boolean 'this is to enable SPECIAL USER to enter a specified date for EOD Date
    ''' <summary>
    ''' Used only when _useCustomDate is True. Only the day survives, because the value passes
    ''' through the dd MMMM yyyy format and that format drops the time of day.
    ''' </summary>
    Public _customDate As DateTime
    ''' <summary>
    ''' Shared across the whole close. Shown fills its dates, status, priority, site code and name.
    ''' Button1_Click runs its posting check, logs and Execute. The report builders read
    ''' BusinessDate, and GetCashier and CashOutCurrentCashier pass it to every cashier call.
    ''' </summary>
    Private clsPROCESSOR As New SalesJournal
    ''' <summary>
    ''' Receives the cashier_cashout and cashier_signout calls, each with the selected printer name
    ''' and clsPROCESSOR.
    ''' </summary>
    Private clsPROCESSOR2 As New ReceiptPrinter
    ''' <summary>
    ''' Set at the start of the first Shown so the loaders run once per form instance. Nothing in
    ''' this form clears it.
    ''' </summary>
    Private bFlag As Boolean
    ''' <summary>
    ''' Loads the date range and the mail settings in Shown, and answers the auto-print flag check
    ''' near the end of Button1_Click.
    ''' </summary>
    Private clsAUDIT As New PosDatabase
    Dim v_lastCheck As DateTime
    ''' <summary>
    ''' Tick counter shown by tmrTimer_Tick as elapsed time. It starts at zero, and nothing in this
    ''' form resets it.
    ''' </summary>
    Dim temptime_seconds As Integer

    ''' <summary>
    ''' Set in GetCashier and read again by CashOutCurrentCashier, so GetCashier must run before
    ''' sign-out in the same close.
    ''' </summary>
    Dim cashier_printer As String
    ''' <summary>
    ''' Sender address for every report mail. MailAddress throws on a malformed value inside each
    ''' builder's inner Try, so no mail goes out and the builder still returns True.
    ''' </summary>
    Dim EMAIL_FROM_EMAIL As String
    ''' <summary>
    ''' Mail mode. "NO" or String.Empty makes StoreTransaction and CreateClosingReport skip every
    ''' builder, so no files are built. Inside a builder, only the values listed in its Select Case
    ''' reach the SMTP code. Any other value still builds and exports the files but sends nothing.
    ''' </summary>
    Dim p_strMailClient As String
    ''' <summary>
    ''' SMTP host for both client modes. The login, password and port fields below are applied only
    ''' in the explicit-credentials mode.
    ''' </summary>
    Dim NotifierSerVer As String
    Dim NotifierLogin As String
    Dim NotifierPassword As String
    ''' <summary>
    ''' Held as a Single and converted with CInt when it is applied. A fractional value is rounded
    ''' to the nearest integer, with halves going to the even neighbour, so 587.5 becomes 588.
    ''' </summary>
    Dim NotifierPort As Single
    ''' <summary>
    ''' Only the exact text "NO" turns SSL on in the explicit-credentials mode. Any other value
    ''' leaves SSL off.
    ''' </summary>
    Dim NotifierBypass As String
    ''' <summary>
    ''' Appended to every report mail body. The bodies are sent as HTML, so markup in this value is
    ''' rendered rather than shown as text.
    ''' </summary>
    Dim NotifierContent As String

    'identifies the active form
    Private Sub Form_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so AppConfig.CurrentUser is set to whatever form AppContext
        ' reports as active at that moment.
        AppConfig.CurrentUser = AppContext.Current.GetActiveForm()
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Three shortcuts: Enter moves on like Tab, Escape takes the confirmation path of Button2, and
    ''' F11 starts the close as if Button1 were clicked.
    ''' </summary>
    Private Sub ReportForm2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key keeps the Enter from reaching the focused control, so only the
            ' simulated Tab takes effect.
            e.SuppressKeyPress = True
            SendKeys.Send("{Tab}")
        End If

        If e.KeyCode = Keys.Escape Then
            ' Passing Nothing for the event arguments works because Button2_Click never reads e.
            ' The Enabled check inside it still applies to the shortcut.
            Button2_Click(Button2, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Focus moves to Button1 first, as with a mouse click. Button1_Click still exits at
            ' once if the button or the form is disabled, which blocks a second F11 during a run.
            Button1.Focus()
            Button1_Click(Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' One-time setup on first display. A loader that reports failure closes the form before any
    ''' later step runs. A business date past the SettingDate01 limit ends the whole application.
    ''' The final lookup only fills lbl_time.
    ''' </summary>
    Private Sub ReportForm2_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim clsREADER As New MySqlCommand
        Dim strLASTTIME As MySqlDataReader
        Dim MySQLCon_Zoom As New MySqlConnection

        ' When a caller has set _exitOnLoad, the form closes as soon as it appears, with no
        ' database work and before bFlag is set.
        If _exitOnLoad Then Me.Close() : Exit Sub

        If Not bFlag Then

            ' Set before any work, so a failure below followed by another Shown cannot run the
            ' loaders a second time.
            bFlag = True

            ' The date range is passed first because the date check further down compares
            ' BusinessDate against StartDate and EndDate.
            If Not clsAUDIT.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53, clsPROCESSOR.StartDate, clsPROCESSOR.EndDate) Then
                Me.Close()
                Exit Sub
            End If

            With clsPROCESSOR

                Me.Label2.Text = AppConfig.SettingText18

                ' Label6 shows the two settings joined by one space.
                Me.Label6.Text = AppConfig.SettingText01 & " " & AppConfig.SettingText06

                ' Defaults to today. The dd MMMM yyyy format (two-digit day, full month name,
                ' four-digit year) keeps only the calendar day.
                .BusinessDate = Format(Now(), "dd MMMM yyyy")

                If _useCustomDate Then
                    .BusinessDate = Format(_customDate, "dd MMMM yyyy")
                End If

                ' Status and priority are read from the main form once, at show time. Later
                ' changes on the main form are not picked up by this close.
                .Status = AppContext.Current.GetMainForm().SessionText017
                .Priority = AppContext.Current.GetMainForm().SessionCount001
                .SiteCode = AppConfig.SettingText05

                ' Receives the site code together with the Name property. A False result closes
                ' the form before the mail settings are loaded.
                If Not .TryReadSingleValue(AppConfig.SettingText05, .Name) Then
                    Me.Close()
                    Exit Sub
                End If

                ' The mail fields passed here are read later by every report builder, and nothing
                ' else in this form assigns them. A False result closes the form.
                If Not clsAUDIT.LoadMailSettings(AppConfig.SettingText01, EMAIL_FROM_EMAIL, p_strMailClient, NotifierSerVer, NotifierLogin, NotifierPassword, NotifierPort, NotifierBypass, NotifierContent) Then
                    Me.Close()
                    Exit Sub
                End If

                ' Compares calendar days only. A date outside StartDate to EndDate shows an error
                ' but does not stop setup, so the rest of the loading carries on.
                If .BusinessDate.Date < .StartDate.Date Or .BusinessDate.Date > .EndDate.Date Then
                    TimedMessageBox.ShowTimedMessageBox("Date is invalid!", "Validation!", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                End If

                ' Past this limit the close is refused outright. The message shows SettingText06,
                ' and End then stops the whole process, not only this form.
                If Format(.BusinessDate, "dd MMMM yyyy") > Format(AppConfig.SettingDate01, "dd MMMM yyyy") Then
                    TimedMessageBox.ShowTimedMessageBox("" & AppConfig.SettingText06 & "", "EOD Process", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    End
                End If

                Try
                    ' A separate connection from ConnectionString2, used only for the lookup that
                    ' fills lbl_time. It is closed on both the success path and the empty path.
                    MySQLCon_Zoom = New MySqlConnection(AppConfig.ConnectionString2)
                    MySQLCon_Zoom.Open()

                    strLASTTIME = New MySqlCommand("" & AppConfig.SettingText01 & "", MySQLCon_Zoom).ExecuteReader

                    ' With no rows the method returns here. That also skips maximizing the window
                    ' at the end of setup.
                    If strLASTTIME.HasRows = False Then
                        strLASTTIME.Close()
                        MySQLCon_Zoom.Close()
                        Exit Sub
                    End If
                    ' Each row overwrites lbl_time, so after the loop the label holds the text of
                    ' the last row returned, starting with that row's end time as HH:mm in
                    ' brackets.
                    While strLASTTIME.Read
                        With strLASTTIME
                            lbl_time.Text = CStr(("[" & Format(.Item("UTC_End_IDXPOS"), "HH:mm") & "] " & .Item("Till_Transno").ToString & "") + .Item(""))
                        End With
                    End While

                    strLASTTIME.Close()
                    MySQLCon_Zoom.Close()

                Catch ex As Exception
                    Try
                        ' The error is captured and shown with Err.Number as the caption, and then
                        ' the form closes. The Finally passes the exception to Capture even if
                        ' showing the message throws. Control then continues to the maximize line.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex).Message, "" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                    Finally
                        AppErrorDiagnostics.Capture(ex)
                    End Try
                End Try
            End With

            ' Reached after a lookup that returned rows, and also after the Catch above, which has
            ' already called Close. The early returns skip it.
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Cancels the close only after confirmation. Yes marks the main form to leave with
    ''' TerminatedFeature and closes this form. No leaves everything unchanged.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mainWindow As MainForm3

        ' Button2 must be enabled. The Escape shortcut goes through this same check.
        If Button2.Enabled Then

            ' Answering No runs the empty branch, so the form stays open and nothing is recorded.
            If TimedMessageBox.ShowTimedMessageBox("End of day timer incomplete." & vbCrLf & _
                                "Are you sure you want to end the day now?", "EOD Timer - CANCEL", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then

            Else
                ' Leave and CurrentState are set on the main form before this form closes, so the
                ' main form already holds the cancellation when control returns to it.
                mainWindow = AppContext.Current.GetMainForm()
                mainWindow.Leave = True
                mainWindow.CurrentState = TransactionKind.TerminatedFeature

                'TERMINATE
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the close in order. Before the form is disabled, a failed posting check just returns
    ''' and a failed GetCashier closes the form. After that, any step that returns False closes the
    ''' form and the later steps never run. The mailed batch is built before Execute, and the totals
    ''' report after LogSessionEnd.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim blnAutoPrintAccess_v As Boolean

        ' Guards the F11 path, which calls this handler directly. Once the form is disabled
        ' further down, any further call exits here.
        If (Not Me.Button1.Enabled) Or (Not Me.Enabled) Then
            Exit Sub
        End If

        ' If posting is not allowed the handler returns with nothing changed, and the form stays
        ' open for another attempt.
        If Not clsPROCESSOR.CheckPostingAllowed(AppConfig.SettingText01, AppContext.Current.GetMainForm().SessionText095, AppContext.Current.GetMainForm().SessionText097) Then
            Exit Sub
        End If

        Me.lbl_status2.Text = "Adjusting Dates..."
        Me.lbl_status2.Refresh()
        ' DoEvents lets the label repaint and queued messages run before the next stage. The
        ' handler repeats this pattern between every stage.
        Application.DoEvents()

        ' Cashier handling runs while the form is still enabled, because GetCashier may show
        ' questions and a print dialog. A False result, including its exception path, closes the
        ' form.
        If Not Me.GetCashier() Then
            Me.Close()
            Exit Sub
        End If

        ' From here every path ends in Close, so the form is never enabled again and no button can
        ' start a second run.
        Me.Enabled = False

        '<START EOD timer>
        v_lastCheck = Now()
        Me.lbl_status2.Visible = True
        Me.lbl_status1.Visible = True
        Me.lbl_status3.Visible = True
        Me.lbl_timer.Visible = True
        ' lbl_status1 first shows today's date. tmrTimer_Tick writes elapsed time into this same
        ' label.
        Me.lbl_status1.Text = Format(Now(), "dd MMMM yyyy")

        Application.DoEvents()

        ' The start is logged before any report is built. A later failure in Execute or
        ' LogSessionEnd closes the form with a start and no end logged.
        If Not clsPROCESSOR.LogSessionStart() Then
            'TERMINATE
            Me.Close()
            Exit Sub
        End If

        Me.lbl_status2.Text = "Creating report..."
        Me.lbl_status2.Refresh()
        Application.DoEvents()

        ' The result of StoreTransaction is not checked, so a failing report never stops the
        ' close.
        Me.StoreTransaction()

        Me.lbl_status2.Text = ""
        Me.lbl_status2.Refresh()
        Application.DoEvents()

        ' Execute runs only after the whole report batch has finished, whether or not each builder
        ' succeeded.
        If Not clsPROCESSOR.Execute() Then
            Me.Close()
            Exit Sub
        End If

        ' Logged only after Execute succeeds.
        If Not clsPROCESSOR.LogSessionEnd() Then
            Me.Close()
            Exit Sub
        End If

        Me.lbl_status2.Text = ""
        Me.lbl_status2.Refresh()
        Application.DoEvents()

        ' Its result is not checked either. The totals report is built after the session end is
        ' logged.
        Me.CreateClosingReport()

        Me.lbl_status2.Text = "Nightly Process Complete."
        Application.DoEvents()

        ' Sign-out uses cashier_printer as GetCashier left it, which may be the session printer,
        ' SettingText61 or the printer picked in the dialog.
        If Not Me.CashOutCurrentCashier() Then
            Me.Close()
            Exit Sub
        End If

        ' The active form is flagged only after sign-out has succeeded, because every earlier
        ' failure closes this form before this line.
        AppContext.Current.GetActiveForm().EndOfDayDone = True
        Beep()
        Beep()
        ' ShowDialog blocks until the selection form closes, so the auto-print question comes only
        ' afterwards.
        AppContext.Current.GetEndReportSelection().ShowDialog()

        ' Fills blnAutoPrintAccess_v from SettingText17 with the argument 19. AndAlso means the
        ' print question appears only when that flag is True.
        clsAUDIT.CheckFlagForKey(AppConfig.SettingText17, "", 19, blnAutoPrintAccess_v)
        If blnAutoPrintAccess_v AndAlso Windows.Forms.DialogResult.Yes = TimedMessageBox.ShowTimedMessageBox("Do you want to PRINT the END Report?", "AutoPrint", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) Then
            ' The main window gets focus before the auto end report opens as a dialog.
            AppContext.Current.GetMainWindow().Focus()
            AppContext.Current.GetAutoEndReport().ShowDialog()
        End If

        ' The form closes whether or not the end report was printed.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps Label3 on the current date. The text changes only when the calendar day changes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Label3.Text = Format(Now(), "dd MMMM yyyy")
    End Sub

    ''' <summary>
    ''' Selects the printer and, for the MGR1, MGR2, MGR3 and BAR session types, runs cash-out
    ''' calls. True lets the close continue. False means a cash-out call failed or an exception was
    ''' caught. Every other session type returns True with no cash-out.
    ''' </summary>
    Private Function GetCashier() As Boolean
        Dim tcashier As MainForm3
        Dim I As Byte

        Try
            tcashier = AppContext.Current.GetMainForm()

            ' The printer defaults to the session's own. BAR replaces it with SettingText61, and
            ' MGR3 may replace it from the print dialog.
            cashier_printer = tcashier.SessionText044

            If tcashier.SessionText043 = "BAR" Then
                cashier_printer = AppConfig.SettingText61
            End If

            ' Only these four session types enter the cash-out block. Any other value falls
            ' through to Return True.
            If tcashier.SessionText043 = "MGR2" Or tcashier.SessionText043 = "MGR1" Or tcashier.SessionText043 = "MGR3" Or tcashier.SessionText043 = "BAR" Then

                ' For MGR1, answering No returns True, so the close continues with no cash-out at
                ' all.
                If tcashier.SessionText043 = "MGR1" AndAlso TimedMessageBox.ShowTimedMessageBox("This terminal is not yet closed." & vbCrLf & _
                 "Are you sure you want to continue?", "Cashier CLOSE", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
                    Return True
                End If

                If tcashier.SessionText043 = "MGR3" Then
                    ' For MGR3, cancelling the print dialog also returns True with no cash-out.
                    ' cashier_printer then keeps the session value for the later sign-out.
                    If (Me.PrintDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                        cashier_printer = Me.PrintDialog1.PrinterSettings.PrinterName
                    Else
                        Return True
                    End If
                End If

                ' The batch repeats for another cashier only while SessionText042 is "NO" and the
                ' user answers Yes. Otherwise it runs exactly once.
                Do

                    ' SessionCode006 sets how many cash-out calls run per pass, and 0 runs none.
                    ' For example, 2 runs two calls, and if the second one fails the function
                    ' returns False at once.
                    For I = 1 To tcashier.SessionCode006

                        ' Only a SessionText045 whose first four characters are Cash makes the
                        ' call. For any other value the loop runs without doing anything and the
                        ' result is True.
                        If Microsoft.VisualBasic.Left(tcashier.SessionText045, 4) = "Cash" AndAlso Not clsPROCESSOR2.cashier_cashout(tcashier.SessionText045, cashier_printer, clsPROCESSOR) Then
                            Return False
                        End If

                    Next

                Loop While tcashier.SessionText042 = "NO" AndAlso _
                                TimedMessageBox.ShowTimedMessageBox("Cashier Signout another cashier?", "Cashier CLOSE", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.Yes

            End If

            tcashier = Nothing
            Return True

        Catch ex As Exception
            Try
                ' Shows the captured message and closes the form, then falls through to Return
                ' False, so Button1_Click calls Close as well.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex).Message, "" & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Me.Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Signs out the current cashier with the printer GetCashier selected, so it depends on
    ''' GetCashier having run earlier in the same close. A session whose SessionText045 does not
    ''' start with Cash returns True without a call.
    ''' </summary>
    Private Function CashOutCurrentCashier() As Boolean
        Dim tcashier As MainForm3 = AppContext.Current.GetMainForm()

        ' OrElse skips cashier_signout completely for sessions other than Cash. For a Cash session
        ' the function returns that call's result.
        If Microsoft.VisualBasic.Left(tcashier.SessionText045, 4) <> "Cash" OrElse clsPROCESSOR2.cashier_signout(tcashier.SessionText045, cashier_printer, clsPROCESSOR) Then
            tcashier = Nothing
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Adds one per tick and displays the count as a time of day on the minimum date. So 75 ticks
    ''' show 00:01:15, and at 86400 the display wraps back to 00:00:00.
    ''' </summary>
    Private Sub tmrTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        temptime_seconds = temptime_seconds + 1

        Me.lbl_status1.Text = (New Date).AddSeconds(temptime_seconds).ToString("HH:mm:ss")
        Me.lbl_status1.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds and mails the main report batch in a fixed order, one builder at a time on the shared
    ''' CR_Report. Each builder's result is discarded, and the function returns True on both paths.
    ''' </summary>
    Private Function StoreTransaction() As Boolean

        ' "NO" or String.Empty means no report files are built at all, not only that none are
        ' mailed.
        If p_strMailClient = "NO" Or p_strMailClient = String.Empty Then
            Return True
        End If

        ' Each builder must be finished with CR_Report before the next one loads its own file. The
        ' sequence keeps that, because each call returns before the next starts.
        Me.CreateSalesSummary()
        Me.CreateFilteredReport()
        Me.CreateSummaryWithExcel()
        Me.CreateSummaryReport()
        Me.CreateExportFileReport()
        Me.CreateGroupReport()
        Me.CreateListReport()
        Me.CreateSalesSummaryAlt()
        Me.CreatePeriodReport()

        Return True
    End Function

    ''' <summary>
    ''' Builds only the totals report, after the SalesJournal run. It uses the same mail switch as
    ''' StoreTransaction.
    ''' </summary>
    Private Function CreateClosingReport() As Boolean

        If p_strMailClient = "NO" Or p_strMailClient = String.Empty Then
            Return True
        End If

        Me.CreateTotalsReport()

        Return True
    End Function

    ''' <summary>
    ''' Reads recipients, writes the report data to XML, exports EOD_SalesSummary_Flat.rpt to PDF in
    ''' the Summary folder and mails it. Returns True when there are no recipient rows, with nothing
    ''' built, and True after the mail block whether or not the send worked. False comes only from
    ''' an exception before the mail block.
    ''' </summary>
    Private Function CreateSalesSummary() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        Dim objMySQLCon As New MySqlConnection
        Dim clsREADER As New MySqlCommand
        Dim stFilter As String
        Dim clsADAPTER As New MySqlDataAdapter
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        ' 201 rows by 2 columns, indexes 0 to 200. The read loop fills at most 200 rows, so row
        ' 200 stays Nothing and ends the CC loop even when the cap is reached.
        Dim arReceiver(200, 1) As String
        Dim SelfOver As Single
        Dim dataset_selfprove1 As New DataSet
        Dim exportOpts As New ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty

        Try
            ' Closing the shared report first drops whatever an earlier builder left loaded.
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            ' SettingText01 is placed directly into the SQL text as the Branch_Code value, so it
            ' must already be in the form the column comparison expects.
            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            ' No recipient rows means no report is built or exported. The function returns True
            ' straight away.
            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    ' Caps the list at 200 rows. i_byte is a Byte and stops at 200, below its 255
                    ' limit, so CByte cannot overflow.
                    If i_byte = 200 Then Exit While
                    ' CStr throws on a DBNull column. That sends control to the outer Catch, and
                    ' the method returns False with no report built. A NULL Email_CC1 in any
                    ' recipient row is enough to stop this report; a NULL Email_CC2 is stored as "".
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            ' The reader must be closed before the same connection runs the Fill queries below,
            ' because a MySqlConnection allows only one open reader at a time.
            strMYSQL.Close()

            stFilter &= ""
            stFilter &= ""
            stFilter &= ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            ' Every Fill adds its table to the same DataSet. The three queries together make up
            ' the data written to XML.
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            ' WriteSchema stores the table layout along with the rows. Clear then empties the
            ' tables but keeps that layout.
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            ' Closed here, because the export and mail steps below use no database.
            objMySQLCon.Close()

            ' Path.Combine adds a separator when SettingText57 lacks one, so the report is found
            ' with or without a trailing backslash, like the Summary path below.
            Me.CR_Report.Load(Path.Combine(AppConfig.SettingText57, "EOD_SalesSummary_Flat.rpt"))
            Me.CR_Report.SummaryInfo.ReportTitle = "EOD - Sales Summary"
            Me.CR_Report.DataDefinition.FormulaFields("outlet").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("branchname").Text = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            ' Appends the Summary subfolder with exactly one separator. For example, C:\Reports
            ' and C:\Reports\ both give C:\Reports\Summary.
            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            ' An existing file is deleted first so the export writes a fresh one.
            ' DeletePermanently bypasses the recycle bin, and OnlyErrorDialogs shows UI only if
            ' the delete fails.
            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            ' Export writes the PDF to CrSource.DiskFileName. The mail block attaches that same
            ' path, so the export must finish before it.
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            ' Only the listed mail modes send. For any other value the PDF stays on disk and the
            ' function still returns True.
            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                ' MGR3 authenticates as the current Windows account, using
                                ' NotifierSerVer on the client's default port. No login, password
                                ' or SSL setting is applied.
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                ' The explicit mode sets host, port, the login and password pair,
                                ' and SSL, all from the fields LoadMailSettings filled.
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                ' SSL is on only when NotifierBypass is exactly "NO".
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        ' Walks the recipient rows in read order. With three rows, indexes 0 to 2
                        ' become CC addresses and index 3, still Nothing, ends the loop.
                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            ' Stops at the first empty slot. A row in the middle with an empty
                            ' Email_CC1 cuts off every row after it.
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            ' The message has CC recipients only and no To address. CC.Add throws
                            ' on a malformed address, which sends control to the inner Catch
                            ' before Send.
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' Attachment opens the exported PDF by path, so that file must exist at
                        ' this point. If it does not, the inner Catch receives the error.
                        Dim data As New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        ' Dispose runs here after a successful send and in the Catch below after a
                        ' failed one. MailMessage.Dispose also disposes its attachments, which
                        ' releases the PDF file.
                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        ' Send failures are logged here without being reported, and the method
                        ' still returns True. A caller cannot tell a failed mail from a sent one.
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    ' After a send or a failure, the UI is pumped and the thread pauses half a
                    ' second before returning.
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            Return True

        Catch ex As Exception
            Try
            Finally
                ' Logs the exception and closes the connection. Close is also called when the
                ' failure came before Open, because the connection object was created at
                ' declaration.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Same flow as CreateSalesSummary, but with a second connection from SettingText28 and ten
    ''' formula fields. It exports the loaded report twice, first to PDF and then to Excel, and
    ''' attaches both files to one mail.
    ''' </summary>
    Private Function CreateSummaryWithExcel() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        Dim clsREADER As New MySqlCommand
        Dim exportOpts As New ExportOptions
        Dim clsADAPTER As New MySqlDataAdapter
        Dim objMySQLCon As New MySqlConnection
        Dim dataset_selfprove1 As New DataSet
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        Dim SelfOver As Single
        Dim objMySQLCon2 As New MySqlConnection
        Dim Newppath_Subcategory As String
        Dim PDFFile As String
        Dim Excel As String
        Dim CrSource As New DiskFileDestinationOptions
        Dim data As Attachment
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        Dim excelFormat As ExcelFormatOptions = ExportOptions.CreateExcelFormatOptions()
        Dim stFilter As String = String.Empty

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()
            ' The SettingText28 connection serves the first two Fill queries. The last two run on
            ' the ConnectionString2 connection.
            objMySQLCon2 = New MySqlConnection(AppConfig.SettingText28)
            objMySQLCon2.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            ' Both connections are closed on this early return, because both were opened before
            ' the recipient query.
            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                objMySQLCon2.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            Dim stOrder As String = ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The first query takes both the stFilter and the stOrder text after SettingText01.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & stOrder, objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()
            objMySQLCon2.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")
            ' CStr of a Double follows the current culture, so these two bounds are written with
            ' that culture's decimal separator.
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(-999999999.99)
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(999999999.99)

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            ' The PDF is written first. PDFFile keeps its name, so reassigning
            ' CrSource.DiskFileName for Excel does not lose it.
            Me.CR_Report.Export(exportOpts)

            'Export to Excel
            excelFormat.UsePageRange = False
            exportOpts.ExportFormatOptions = excelFormat
            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile

            ' The Excel file also lives in the Summary folder and gets the same delete-then-export
            ' treatment as the PDF.
            Excel = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(Excel) Then
                FileIO.FileSystem.DeleteFile(Excel, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            CrSource.DiskFileName = Excel
            exportOpts.ExportFormatType = ExportFormatType.Excel
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            ' Closed only after both exports, because both come from the one loaded report.
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' Each Add keeps its own Attachment object, so reusing the data variable
                        ' still sends both files.
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)
                        data = New Attachment(Excel)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            Return True

        Catch ex As Exception
            Try
            Finally
                ' Both connections are closed on failure. Each was created at declaration, so
                ' Close works even when Open never ran.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
                objMySQLCon2.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds one PDF from seven Fill queries on a single connection and mails it with the same
    ''' recipient and SMTP handling as the other builders. Returns True with nothing built when no
    ''' recipient rows exist.
    ''' </summary>
    Private Function CreateFilteredReport() As Boolean
        Dim i_byte As Byte
        Dim clsREADER As MySqlCommand
        Dim clsADAPTER As MySqlDataAdapter
        Dim objMySQLCon As New MySqlConnection
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        clsREADER = New MySqlCommand
        Dim dataset_selfprove1 As DataSet
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        clsADAPTER = New MySqlDataAdapter
        dataset_selfprove1 = New DataSet
        Dim SelfOver As Single
        Dim stFilter As String
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = ""

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The first five queries each take SettingText01 and stFilter. The last two take
            ' neither.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            ' This query includes a formatted Now, so its result depends on when it runs, not on
            ' BusinessDate.
            clsREADER = New MySqlCommand("" & Format(Now, "") & "" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            ' All seven tables go into one XML file with their schema before the report is loaded.
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            ' The report is closed right after the single PDF export, so the shared CR_Report is
            ' free before mailing starts.
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' One attachment, the PDF just exported.
                        Dim data As New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            ' True is returned after the mail block even if sending failed, because the inner
            ' Catch swallows send errors.
            Return True

        Catch ex As Exception
            Try
            Finally
                ' Logs the exception and closes the one connection this builder opens.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds the closing totals report for the business date. Between Fill queries it reads six
    ''' single totals with separate readers on the same connection and passes them to the report as
    ''' formula text. The export and mail steps match the other builders.
    ''' </summary>
    Private Function CreateTotalsReport() As Boolean
        Dim i_byte As Byte
        Dim clsREADER As MySqlCommand
        Dim strMYSQL As MySqlDataReader
        Dim objMySQLCon As New MySqlConnection
        Dim clsADAPTER As MySqlDataAdapter
        Dim oSmtpClient As New SmtpClient
        Dim dataset_selfprove1 As DataSet
        Dim oMessage As New MailMessage()
        clsREADER = New MySqlCommand
        Dim dirinfo As DirectoryInfo
        Dim arReceiver(200, 1) As String
        clsADAPTER = New MySqlDataAdapter
        dataset_selfprove1 = New DataSet
        Dim SelfOver As Single
        Dim stFilter As String
        Dim stFilter2 As String
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim dteFrom As DateTime
        Dim dteTo As DateTime
        Dim dblTotal1 As Double
        Dim dblTotal2 As Double
        Dim dblTotal3 As Double
        Dim dblTotal4 As Double
        Dim dblTotal5 As Double
        Dim dblTotal6 As Double
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty
        stFilter2 = String.Empty
        dblTotal1 = 0
        dblTotal2 = 0
        dblTotal3 = 0
        dblTotal4 = 0
        dblTotal5 = 0
        dblTotal6 = 0
        ' Both ends of the range are the business date, so the filters below cover a single day.
        dteFrom = clsPROCESSOR.BusinessDate
        dteTo = clsPROCESSOR.BusinessDate

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            ' Both filters embed the two dates as dd MMMM yyyy text. Both ends are the same day,
            ' so the two date strings are identical.
            stFilter = stFilter & "" & Format(dteFrom, "dd MMMM yyyy") & "" & Format(dteTo, "dd MMMM yyyy") & ""
            stFilter2 = stFilter2 & "" & Format(dteFrom, "dd MMMM yyyy") & "" & Format(dteTo, "dd MMMM yyyy") & ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' Fill queries and the total readers alternate on one connection. Each reader is
            ' closed before the next Fill or reader starts.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader
            If strMYSQL.HasRows Then
                ' Each row overwrites the total, so the last row wins. With rows of 10 and 20,
                ' dblTotal1 ends as 20. A DBNull leaves the earlier value, and the value stays 0
                ' if no row has one.
                While strMYSQL.Read
                    With strMYSQL
                        If Not IsDBNull(.Item("")) Then
                            dblTotal1 = CDbl(.Item(""))
                        End If
                    End With
                End While
            End If
            strMYSQL.Close()

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter2, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader
            If strMYSQL.HasRows Then
                While strMYSQL.Read
                    With strMYSQL
                        If Not IsDBNull(.Item("")) Then
                            dblTotal2 = CDbl(.Item(""))
                        End If
                    End With
                End While
            End If
            strMYSQL.Close()

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter2 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter2 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")

            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader
            ' This reader fills four totals from one row, in the order 3, 5, 4, 6. Each DBNull
            ' check guards only its own total.
            If strMYSQL.HasRows Then
                While strMYSQL.Read
                    With strMYSQL
                        If Not IsDBNull(.Item("")) Then
                            dblTotal3 = CDbl(.Item(""))
                        End If
                        If Not IsDBNull(.Item("")) Then
                            dblTotal5 = CDbl(.Item(""))
                        End If
                        If Not IsDBNull(.Item("")) Then
                            dblTotal4 = CDbl(.Item(""))
                        End If
                        If Not IsDBNull(.Item("")) Then
                            dblTotal6 = CDbl(.Item(""))
                        End If
                    End With
                End While
            End If
            strMYSQL.Close()

            ' After the totals, four more Fill queries complete the DataSet before it is written
            ' to XML.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            ' The report title embeds both formatted dates.
            Me.CR_Report.SummaryInfo.ReportTitle = "" & Format(dteFrom, "") & "" & Format(dteTo, "")
            ' Each total is passed as CStr text, which uses the current culture, so 1234.5 appears
            ' with that culture's decimal separator.
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal1)
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal2)
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal3)
            ' The fourth formula receives dblTotal5 and the fifth receives dblTotal4, matching the
            ' order the totals were read.
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal5)
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal4)
            Me.CR_Report.DataDefinition.FormulaFields("").Text = CStr(dblTotal6)

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        Dim data As New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            ' The totals report returns True after mailing, just like the batch builders.
            ' CreateClosingReport does not check the result.
            Return True

        Catch ex As Exception
            Try
            Finally
                ' Logs the exception and closes the connection, including when a total reader
                ' threw partway through.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds one PDF from four Fill queries, of which only the first uses SettingText01 and
    ''' stFilter, and mails it. The recipient handling, export and SMTP steps match
    ''' CreateSalesSummary.
    ''' </summary>
    Private Function CreateSummaryReport() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim clsREADER As MySqlCommand
        Dim objMySQLCon As New MySqlConnection
        Dim oMessage As New MailMessage()
        clsREADER = New MySqlCommand
        Dim clsADAPTER As MySqlDataAdapter
        Dim stFilter As String
        Dim dataset_selfprove1 As DataSet
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        clsADAPTER = New MySqlDataAdapter
        dataset_selfprove1 = New DataSet
        Dim SelfOver As Single
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            stFilter &= ""
            stFilter &= ""
            stFilter &= ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The first query is the only one that takes SettingText01 and the filter text. The
            ' other three run their SQL as written.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            ' The report is loaded only after the XML has been written and the connection closed.
            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            ' Closed right after export, so the next builder in StoreTransaction finds CR_Report
            ' free.
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' A single PDF attachment. The mail fails into the inner Catch if the
                        ' export did not produce the file.
                        Dim data As New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            ' Returns True after the mail block whether or not the send succeeded.
            Return True

        Catch ex As Exception
            Try
            Finally
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Writes a text export file from a query, builds a PDF from the report, and mails both
    ''' together. Unlike the other builders it does not close CR_Report before starting. The second
    ''' connection object is created up front so the outer Catch can close both.
    ''' </summary>
    Private Function CreateExportFileReport() As Boolean
        Dim i_byte As Byte
        Dim clsREADER As MySqlCommand
        Dim clsADAPTER As MySqlDataAdapter
        Dim objMySQLCon As New MySqlConnection
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        clsREADER = New MySqlCommand
        Dim dataset_selfprove1 As DataSet
        Dim strMYSQL As MySqlDataReader
        Dim objMySQLCon2 As MySqlConnection
        Dim dirinfo As DirectoryInfo
        Dim stFilter As String
        Dim Export_Path As String
        Dim arReceiver(200, 1) As String
        clsADAPTER = New MySqlDataAdapter
        dataset_selfprove1 = New DataSet
        objMySQLCon2 = New MySqlConnection
        Dim SelfOver As Single
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim data As Attachment
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty

        Try
            ' The first connection is used only for the recipient read. It is closed before the
            ' export file is written and then reopened.
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            stFilter &= ""
            stFilter &= ""
            stFilter &= ""

            ' Both branches build the export folder from SettingText57. The folder is created
            ' before the separator is added.
            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Export_Path = AppConfig.SettingText57 & ""
            Else
                Export_Path = AppConfig.SettingText57 & ""
            End If

            dirinfo = New DirectoryInfo(Export_Path)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The backslash is added after the folder exists, so Export_Path & Export_File forms a
            ' full file path.
            Export_Path &= "\"

            Dim objWrite As StreamWriter
            Dim objFile As FileStream
            ' The file name combines the trimmed SettingText50 with a formatted Now, so each run
            ' at a different time gets a new name.
            Dim Export_File As String = Trim(AppConfig.SettingText50 & "") & "" & Format(Now, "").ToString() & ""

            ' FileMode.Create truncates an existing file with the same name, so a rerun inside the
            ' same formatted time replaces the earlier file.
            objFile = New FileStream(Export_Path & Export_File, FileMode.Create)
            objWrite = New StreamWriter(objFile)

            ' Closed here and reopened in the inner Try together with the SettingText28
            ' connection. Both stay open for the Fill queries further down.
            objMySQLCon.Close()
            Try
                objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
                objMySQLCon.Open()
                objMySQLCon2 = New MySqlConnection(AppConfig.SettingText28)
                objMySQLCon2.Open()

                ' Each row from this query can become one line of the export file.
                clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & "", objMySQLCon)
                strMYSQL = clsREADER.ExecuteReader
                While strMYSQL.Read
                    With strMYSQL
                        ' Only rows whose checked value is greater than zero are written. Each
                        ' line joins two trimmed column values.
                        If .Item("") > 0 Then
                            objWrite.WriteLine(.Item("").ToString.Trim & "" & .Item("").ToString.Trim)
                        End If
                    End With
                End While
                strMYSQL.Close()
            Finally
                ' The Finally closes the writer and file even when the query fails.
                ' StreamWriter.Close flushes and also closes the FileStream beneath it, so the
                ' second Close does nothing more. The error then reaches the outer Catch.
                objWrite.Close()
                objFile.Close()
            End Try

            ' The pause and UI pump run after the file is closed and before the DataSet work.
            Threading.Thread.Sleep(500)
            Application.DoEvents()

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The first two Fill queries use the ConnectionString2 connection. The remaining six
            ' use the SettingText28 connection.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()
            objMySQLCon2.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            ' Three formula fields are set from formatted Now values and fixed text before the
            ' header choice below.
            Me.CR_Report.DataDefinition.FormulaFields("").Text = "" & Format(Now, "") & ""
            Me.CR_Report.DataDefinition.FormulaFields("").Text = "" & Format(Now, "") & ""
            Me.CR_Report.DataDefinition.FormulaFields("").Text = ""
            ' SettingText19 chooses the header text: "NO" uses SettingText20 with SettingText50,
            ' and any other value uses SettingText07, 08 and 09.
            If AppConfig.SettingText19 = "NO" Then
                Me.CR_Report.DataDefinition.FormulaFields("").Text = "" & AppConfig.SettingText20 & "" & AppConfig.SettingText50 & ""
            Else
                Me.CR_Report.DataDefinition.FormulaFields("").Text = "" & AppConfig.SettingText07 & "" & AppConfig.SettingText08 & "" & AppConfig.SettingText09 & ""
            End If

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            ' The PDF name is built with an explicit backslash after the Summary folder and uses
            ' the same SettingText50 and Now parts as the text file name.
            PDFFile = Newppath_Subcategory & "\" & Trim(AppConfig.SettingText50 & "") & "" & Format(Now, "").ToString() & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        ' The subject includes SettingText50, the same value used in both file
                        ' names.
                        oMessage.Subject = "" & AppConfig.SettingText50
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' The text export goes first and the PDF second. Both files must exist, or
                        ' the inner Catch skips the send.
                        data = New Attachment(Export_Path & Export_File)
                        oMessage.Attachments.Add(data)
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            ' True is returned after the mail block, regardless of whether the send succeeded.
            Return True

        Catch ex As Exception
            Try
            Finally
                ' Closes both connections. The second was created at declaration, so Close works
                ' even if the failure came before it was opened.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
                objMySQLCon2.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds one PDF from four Fill queries on one connection and mails it. Only the first query
    ''' takes both stFilter and stOrder, and two of the others take SettingText01. Returns True with
    ''' nothing built when there are no recipients.
    ''' </summary>
    Private Function CreateGroupReport() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim clsREADER As MySqlCommand
        Dim objMySQLCon As New MySqlConnection
        Dim oMessage As New MailMessage()
        clsREADER = New MySqlCommand
        Dim clsADAPTER As MySqlDataAdapter
        Dim dataset_selfprove1 As DataSet
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        clsADAPTER = New MySqlDataAdapter
        dataset_selfprove1 = New DataSet
        Dim SelfOver As Single
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim stFilter As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            ' The filter and order text are set only after the recipient reader has closed, just
            ' before the queries that use them.
            stFilter = ""
            Dim data As Attachment
            Dim stOrder As String = ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The only query that takes both the filter and the order text.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & stOrder, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            ' These two queries take SettingText01 alone.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' A single PDF attachment, reusing the data variable declared above the
                        ' queries.
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            ' Returns True after the mail block, whether or not the send succeeded.
            Return True

        Catch ex As Exception
            Try
            Finally
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' The shortest builder: two Fill queries, one PDF and one mail. The first query takes
    ''' SettingText01, the filter and the order text, and the second runs its SQL as written.
    ''' </summary>
    Private Function CreateListReport() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        Dim objMySQLCon As New MySqlConnection
        Dim clsREADER As New MySqlCommand
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        Dim SelfOver As Single
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim clsADAPTER As New MySqlDataAdapter
        Dim dataset_selfprove1 As New DataSet
        Dim Newppath_Subcategory As String
        Dim stFilter As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions

        stFilter = String.Empty

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            stFilter = ""
            Dim data As Attachment
            Dim stOrder As String = ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' Only this first query is filtered and ordered. Its rows and the second query's rows
            ' are written to the same XML file.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & stOrder, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            ' The XML is written and the tables cleared before the connection closes and the
            ' report loads.
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' One attachment, the exported PDF.
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            Return True

        Catch ex As Exception
            Try
            Finally
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds a PDF from three Fill queries and mails it. It sets the same outlet and branchname
    ''' formula fields as CreateSalesSummary, but loads its report file from SettingText57 with its
    ''' own name.
    ''' </summary>
    Private Function CreateSalesSummaryAlt() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        Dim objMySQLCon As New MySqlConnection
        Dim clsREADER As New MySqlCommand
        Dim stFilter As String
        Dim clsADAPTER As New MySqlDataAdapter
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        Dim SelfOver As Single
        Dim dataset_selfprove1 As New DataSet
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim Newppath_Subcategory As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions
        stFilter = String.Empty
        Dim data As Attachment
        ' strSV starts empty and nothing in this method changes it before it is used in the first
        ' query.
        Dim strSV As String = ""

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            stFilter &= ""
            stFilter &= ""
            stFilter &= ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The first query combines strSV, SettingText01 and stFilter, and the next two add
            ' only SettingText01 or nothing.
            clsREADER = New MySqlCommand("" & strSV & "" & AppConfig.SettingText01 & "" & stFilter, objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            Me.CR_Report.SummaryInfo.ReportTitle = ""
            ' The same two formula fields that CreateSalesSummary fills are set here from the same
            ' kind of values.
            Me.CR_Report.DataDefinition.FormulaFields("outlet").Text = UCase("")
            Me.CR_Report.DataDefinition.FormulaFields("branchname").Text = ""

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' One PDF attachment.
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            Return True

        Catch ex As Exception
            Try
            Finally
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
            End Try
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Builds a PDF for the business date from one query on the SettingText28 connection and two on
    ''' the ConnectionString2 connection, then mails it. Both connections are opened before the
    ''' recipient read and closed together on every exit path.
    ''' </summary>
    Private Function CreatePeriodReport() As Boolean
        Dim i_byte As Byte
        Dim oSmtpClient As New SmtpClient
        Dim oMessage As New MailMessage()
        Dim clsREADER As New MySqlCommand
        Dim objMySQLCon As New MySqlConnection
        Dim clsADAPTER As New MySqlDataAdapter
        Dim dirinfo As DirectoryInfo
        Dim strMYSQL As MySqlDataReader
        Dim arReceiver(200, 1) As String
        Dim SelfOver As Single
        Dim dataset_selfprove1 As New DataSet
        Dim exportOpts As ExportOptions
        Dim PDFFile As String
        Dim objMySQLCon2 As New MySqlConnection
        Dim Newppath_Subcategory As String
        Dim stFilter As String
        Dim crPdfRtfWordFormatOptions As PdfRtfWordFormatOptions = ExportOptions.CreatePdfFormatOptions()
        exportOpts = New ExportOptions
        Dim CrSource As New DiskFileDestinationOptions
        stFilter = String.Empty
        Dim data As Attachment
        Dim stOrder As String = ""

        Try
            Me.CR_Report.Close()
            objMySQLCon = New MySqlConnection(AppConfig.ConnectionString2)
            objMySQLCon.Open()
            ' Opened before the recipient query, so the early return for no recipients must close
            ' it too, as the lines below do.
            objMySQLCon2 = New MySqlConnection(AppConfig.SettingText28)
            objMySQLCon2.Open()

            clsREADER = New MySqlCommand("SELECT Email_CC1, Email_CC2 FROM m_emailnotification WHERE Branch_Code = " & AppConfig.SettingText01 & "", objMySQLCon)
            strMYSQL = clsREADER.ExecuteReader

            If strMYSQL.HasRows = False Then
                strMYSQL.Close()
                objMySQLCon.Close()
                objMySQLCon2.Close()
                Return True
            End If

            While strMYSQL.Read
                With strMYSQL
                    If i_byte = 200 Then Exit While
                    arReceiver(i_byte, 0) = CStr(.Item("Email_CC1"))
                    arReceiver(i_byte, 1) = .Item("Email_CC2").ToString()
                    i_byte = CByte(i_byte + 1)
                End With
            End While

            strMYSQL.Close()

            ' Both ends of the filter are the business date as dd MMMM yyyy text, so the query
            ' covers a single day.
            stFilter = stFilter & "" & Format(clsPROCESSOR.BusinessDate, "dd MMMM yyyy") & "" & Format(clsPROCESSOR.BusinessDate, "dd MMMM yyyy") & ""

            dirinfo = New DirectoryInfo("")
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            ' The date-filtered query runs on the SettingText28 connection, and the other two run
            ' on the ConnectionString2 connection.
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "" & stFilter & stOrder, objMySQLCon2)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("" & AppConfig.SettingText01 & "", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            clsREADER = New MySqlCommand("", objMySQLCon)
            clsADAPTER.SelectCommand = clsREADER
            clsADAPTER.Fill(dataset_selfprove1, "")
            dataset_selfprove1.WriteXml("", XmlWriteMode.WriteSchema)
            dataset_selfprove1.Clear()
            objMySQLCon.Close()
            objMySQLCon2.Close()

            Me.CR_Report.Load(AppConfig.SettingText57 & "")
            ' The title embeds BusinessDate twice, once for each end of the one-day range.
            Me.CR_Report.SummaryInfo.ReportTitle = "" & Format(clsPROCESSOR.BusinessDate, "") & "" & Format(clsPROCESSOR.BusinessDate, "")
            Me.CR_Report.DataDefinition.FormulaFields("").Text = UCase("")

            'this is a trick to avoid Cristal throwing an error 
            crPdfRtfWordFormatOptions.UsePageRange = False
            exportOpts.ExportFormatOptions = crPdfRtfWordFormatOptions

            If Microsoft.VisualBasic.Right(AppConfig.SettingText57, 1) = "\" Then
                Newppath_Subcategory = AppConfig.SettingText57 & "Summary"
            Else
                Newppath_Subcategory = AppConfig.SettingText57 & "\Summary"
            End If

            dirinfo = New DirectoryInfo(Newppath_Subcategory)
            If dirinfo.Exists = False Then
                dirinfo.Create()
            End If

            exportOpts.ExportDestinationType = ExportDestinationType.DiskFile
            PDFFile = Newppath_Subcategory & ""

            If FileIO.FileSystem.FileExists(PDFFile) Then
                FileIO.FileSystem.DeleteFile(PDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            End If
            Application.DoEvents()

            'Export to PDF   
            CrSource.DiskFileName = PDFFile
            exportOpts.ExportFormatType = ExportFormatType.PortableDocFormat
            exportOpts.ExportDestinationOptions = CrSource
            Me.CR_Report.Export(exportOpts)
            Me.CR_Report.Close()

            Threading.Thread.Sleep(500)
            Application.DoEvents()

            Select Case p_strMailClient
                Case "MGR3", ""
                    Try
                        Select Case p_strMailClient
                            Case "MGR3"
                                oSmtpClient.UseDefaultCredentials = True
                                oSmtpClient.Host = NotifierSerVer
                            Case ""
                                oSmtpClient.UseDefaultCredentials = False
                                oSmtpClient.Host = NotifierSerVer
                                oSmtpClient.Port = CInt(NotifierPort)
                                oSmtpClient.Credentials = New System.Net.NetworkCredential(NotifierLogin, NotifierPassword)
                                If NotifierBypass = "NO" Then
                                    oSmtpClient.EnableSsl = True
                                Else
                                    oSmtpClient.EnableSsl = False
                                End If
                        End Select

                        oMessage = New MailMessage
                        oMessage.From = New MailAddress(EMAIL_FROM_EMAIL, "Galledex Network")

                        For SelfOver = 0 To arReceiver.GetUpperBound(0)
                            If arReceiver(SelfOver, 0) = String.Empty Then Exit For
                            oMessage.CC.Add(arReceiver(SelfOver, 0))
                        Next SelfOver

                        oMessage.Subject = ""
                        oMessage.IsBodyHtml = True
                        oMessage.Body = "" & NotifierContent

                        ' One PDF attachment for the period report.
                        data = New Attachment(PDFFile)
                        oMessage.Attachments.Add(data)

                        oSmtpClient.Send(oMessage)
                        oSmtpClient.Dispose()
                        oMessage.Dispose()

                    Catch ex As Exception
                        Try
                        Finally
                            AppErrorDiagnostics.Capture(ex)
                            oSmtpClient.Dispose()
                            oMessage.Dispose()
                        End Try
                    End Try
                    Application.DoEvents()
                    Threading.Thread.Sleep(500)
            End Select

            Return True

        Catch ex As Exception
            Try
            Finally
                ' Closes both connections. Each was created at declaration, so Close works even if
                ' the failure came before Open.
                AppErrorDiagnostics.Capture(ex)
                objMySQLCon.Close()
                objMySQLCon2.Close()
            End Try
        End Try

        Return False
    End Function

End Class
