' Runs the sales form from load to close. On Load it hides or disables buttons according to
' session flags read from AppContext.Current.MainForm3. It can also place the customer display on
' another screen. On the first Shown event it opens three MySQL connections and fills Session from
' AppConfig and MainForm3. It then runs the table loaders in a fixed order, stopping at the first
' one that returns False, resets the per-line working fields and may replay a function key held in
' StatusCode. Keyboard shortcuts call the same handlers as the buttons, with the button as sender.
' On close, the connections and the customer display are shut.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesForm2
    Inherits Form

#Region "Declarations"

#End Region

#Region "Form Level Functions"

    ''' <summary>
    ''' Each connection is closed only when it is non-null and Open, so closing a form that never
    ''' reached the connection setup does not throw here. MainForm3.RepeatMenu is raised only when
    ''' _closeRequested is set, and Dispose runs after the other forms have been updated.
    ''' </summary>
    Private Sub OnMainFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Connection IsNot Nothing AndAlso Connection.State = ConnectionState.Open Then Connection.Close()
        If LocalConnection IsNot Nothing AndAlso LocalConnection.State = ConnectionState.Open Then LocalConnection.Close()
        If ReaderConnection IsNot Nothing AndAlso ReaderConnection.State = ConnectionState.Open Then ReaderConnection.Close()

        ' The customer display is closed whether or not it was shown; it is only shown at load
        ' when Level is non-zero.
        AppContext.Current.CustomerDisplayForm.Close()

        If _closeRequested Then AppContext.Current.MainForm3.RepeatMenu = True
        MyBase.Dispose()

    End Sub
    ''' <summary>
    ''' Shortcuts act only while this form is Form.ActiveForm. Each shortcut calls a click-style
    ''' handler, passing the matching button as sender and Nothing as the event args. Branches that
    ''' end in Exit Sub stop any later check for the same key, so the order of the checks matters.
    ''' </summary>
    Private Sub OnMainFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If Me Is ActiveForm Then
            ' The quote key without Shift is swallowed, and the text from
            ' CallerInspector.GetString is typed in its place through SendKeys.
            If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
                e.SuppressKeyPress = True

                SendKeys.Send(CallerInspector.GetString(-599123120))
            End If

            ' Enter is swallowed the same way and replaced by text sent through SendKeys, so the
            ' control never sees the original Enter.
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True

                SendKeys.Send(CallerInspector.GetString(-599123128))
            End If
            If e.KeyCode = Keys.F2 Then
                ShowSecondaryDialog(NextButton, Nothing)
            End If
            ' F4 has two meanings. While PrintClientCopy is visible it runs OnAutoRefreshTick and
            ' exits, so the later F4 branch that calls CloseForm only runs when PrintClientCopy is
            ' hidden.
            If e.KeyCode = Keys.F4 And PrintClientCopy.Visible Then
                OnAutoRefreshTick(PrintClientCopy, Nothing)
                Exit Sub
            End If
            ' F10 goes to CompleteSale only while CashButton is visible, and returns so no
            ' later shortcut also fires.
            If e.KeyCode = Keys.F10 And CashButton.Visible Then
                CompleteSale(CashButton, Nothing)
                Exit Sub
            End If
            If e.KeyCode = Keys.F4 Then
                CloseForm(PreviousButton, Nothing)
            End If
            If e.KeyCode = Keys.F5 Then
                HandleLogout(FirstPageButton, Nothing)
            End If
            If e.KeyCode = Keys.F6 Then
                HandleCompleteSale(CashButton, Nothing)
            End If
            If e.KeyCode = Keys.F9 Then
                OpenDialogHandler(ExecuteButton, Nothing)
            End If
            If e.KeyCode = Keys.F8 Then
                OnOpenOptionsClick(ToolButton23, Nothing)
            End If
            If e.KeyCode = Keys.Delete Then
                GridSelectionChanged(SaveButton, Nothing)
            End If
            If e.KeyCode = Keys.Escape Then
                OnCloseClicked(PrintButton, Nothing)
            End If
            If e.KeyCode = Keys.F11 Then
                ' F11 moves focus to ExportButton before ConfirmPayment runs, so focus has already
                ' left the previous control when the payment handler starts.
                ExportButton.Focus()
                ConfirmPayment(ExportButton, Nothing)
            End If
            ' The bracket shortcuts only work when SettingText58 matches, the same setting that
            ' shows CloseButton on load.
            If e.KeyCode = Keys.OemOpenBrackets And AppConfig.SettingText58 = CallerInspector.GetString(-599109261) Then
                RefreshLayout(CloseButton, Nothing)
                e.SuppressKeyPress = True
                Exit Sub
            End If
            If e.KeyCode = Keys.OemCloseBrackets And AppConfig.SettingText58 = CallerInspector.GetString(-599109261) Then
                MaximizeIfVisible(GetHelpButton, Nothing)
                e.SuppressKeyPress = True
                Exit Sub
            End If
            If e.KeyCode = Keys.F1 Then
                ' CallerForm is set before the modal ShowDialog, so it is already in place while
                ' the help form is open. This handler waits until the dialog closes.
                AppContext.Current.HelpForm.CallerForm = Me
                AppContext.Current.HelpForm.ShowDialog()
            End If
        End If
    End Sub
    Protected Overrides Sub WndProc(ByRef msg As Message) 'Ignore double-clicks on the title bar
        ' Only message 163 is held back from the base class; every other window message is passed
        ' to MyBase.WndProc.
        If msg.Msg <> 163 Then
            MyBase.WndProc(msg)
        End If
    End Sub
    Private Sub OnLoadInitializeControls(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Both grid columns get the same format string: the text from -599103835 with
        ' AppConfig.SettingByte05 appended.
        LogoPictureBox.Image = ImageResources.SecondaryBitmap
        ResultsGrid.Columns(CallerInspector.GetString(-599106666)).DefaultCellStyle.Format = CallerInspector.GetString(-599103835) & AppConfig.SettingByte05.ToString()
        ResultsGrid.Columns(CallerInspector.GetString(-599071303)).DefaultCellStyle.Format = CallerInspector.GetString(-599103835) & AppConfig.SettingByte05.ToString()

        ' Each SessionText flag is compared with the same value. A match hides and disables one
        ' button. FirstPageButton needs both SessionText114 and SessionText089 to match.
        ' SaveButton is only hidden and stays enabled.
        With AppContext.Current.MainForm3
            ._isDisabled = False
            ' Level is later used as an index into Screen.AllScreens for the customer display; 0
            ' means no display.
            Level = .SessionCode012
            If .SessionText100 = CallerInspector.GetString(-599103835) Then
                NextButton.Enabled = False
                NextButton.Visible = False
            End If
            If .SessionText106 = CallerInspector.GetString(-599103835) Then
                CashButton.Enabled = False
                CashButton.Visible = False
            End If
            If .SessionText114 = CallerInspector.GetString(-599103835) And .SessionText089 = CallerInspector.GetString(-599103835) Then
                FirstPageButton.Enabled = False
                FirstPageButton.Visible = False
            End If
            If .SessionText099 = CallerInspector.GetString(-599103835) Then
                PreviousButton.Enabled = False
                PreviousButton.Visible = False
            End If
            If .SessionText118 = CallerInspector.GetString(-599103835) Then
                SaveButton.Visible = False
            End If
            ' This runs during Load, before the Shown handler branches on CurrentState. A
            ' Catalogue session with SessionText098 matching therefore reaches that branch as
            ' OpenPoll and gets an empty heading.
            If .SessionText098 = CallerInspector.GetString(-599103835) And AppContext.Current.MainForm3.CurrentState = TransactionKind.Catalogue Then
                AppContext.Current.MainForm3.CurrentState = TransactionKind.OpenPoll
            End If

            If AppConfig.SettingText58 = CallerInspector.GetString(-599109261) Then
                CloseButton.Visible = True
                CloseButton.Enabled = True
            End If
        End With

        ' RefreshSaleView runs after button visibility is settled and before the customer display
        ' is positioned.
        RefreshSaleView(True)

        'Show the customer display on the configured screen
        '======================================
        If Level = 0 Then
        Else
            ' Screen.AllScreens is zero-based. Level 1 on a two-monitor system picks the second
            ' screen. A Level at or above the screen count throws, and the Catch below handles it.
            Dim displayScreen As Screen
            Try
                displayScreen = Screen.AllScreens(Level)
                With AppContext.Current.CustomerDisplayForm
                    ' StartPosition must be Manual for the Location assignment to be honoured. The
                    ' display opens 100 pixels right and down from the chosen screen's corner: a
                    ' screen at (1920, 0) puts it at (2020, 100).
                    .StartPosition = FormStartPosition.Manual
                    .Location = displayScreen.Bounds.Location + New Point(100, 100)
                    .AppName.Text = AppConfig.SettingNumber01.ToString()
                    .TillNo.Text = AppConfig.SettingText18
                    ' The background image is only replaced when SettingText23 is non-empty;
                    ' otherwise the form keeps the image it already has.
                    If AppConfig.SettingText23 <> String.Empty Then
                        .BKImage.ImageLocation = AppConfig.SettingText23
                    End If
                    .TrademarkLogo.Image = ImageResources.SecondaryBitmap
                    .Show()
                End With
            Catch ex As Exception
                Try
                    ' Level is reset to 0 so later code treats the display as absent. The error is
                    ' captured in Finally without a message box, and loading continues.
                    Level = 0
                Finally
                    jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599070139), CallerInspector.GetString(-599070168), 225, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub
    Private Sub OnResizeWindowState(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Window-state handling applies only when SettingText58 matches. Minimising hides SideForm
        ' and ToolbarForm, and Refresh plus DoEvents repaint right away. Restoring to Normal is
        ' turned straight back into Maximized. That raises Resize again and takes the Maximized
        ' branch, which shows both side forms.
        If AppConfig.SettingText58 = CallerInspector.GetString(-599109261) Then
            If WindowState = FormWindowState.Minimized Then
                AppContext.Current.SideForm.Visible = False
                AppContext.Current.ToolbarForm.Visible = False
                Refresh()
                Application.DoEvents()
            ElseIf WindowState = FormWindowState.Maximized Then
                AppContext.Current.SideForm.Visible = True
                AppContext.Current.ToolbarForm.Visible = True
            ElseIf WindowState = FormWindowState.Normal Then
                WindowState = FormWindowState.Maximized
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs on Shown, after Load has applied the session flags. AutoRefreshTimer is switched off
    ''' first and turned back on only in the Waiter branch below. HasFailed closes the form before
    ''' any connection is opened. _isDirty keeps the rest from running twice for one form instance.
    ''' </summary>
    Private Sub OnLoadOpenConnections(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Try
            AutoRefreshTimer.Enabled = False

            If HasFailed Then
                Close() : Exit Sub
            End If

            If _isDirty Then Exit Sub
            _isDirty = True

            ' Connection uses the main connection string. LocalConnection and ReaderConnection
            ' both use SettingText28 as separate connections, so one can hold an open data reader
            ' while the other runs commands.
            Connection = New MySqlConnection(AppConfig.ConnectionString)
            Connection.Open()

            LocalConnection = New MySqlConnection(AppConfig.SettingText28)
            LocalConnection.Open()

            ReaderConnection = New MySqlConnection(AppConfig.SettingText28)
            ReaderConnection.Open()

            ' LoadDateRange receives Session.StartDate and Session.EndDate, which the range check
            ' below compares. A False result closes the form and stops setup.
            If _authService.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53, Session.StartDate, Session.EndDate) = False Then Close() : Exit Sub

            With Session
                CountLabel.Text = AppConfig.SettingNumber01.ToString()
                ParameterLabel.Text = AppConfig.SettingText18
                FilterLabel.Text = AppConfig.SettingText06
                ' The title is built from the application's Major, Minor and MinorRevision version
                ' numbers and SettingDate02, joined with separator texts.
                GetTitleLabel.Text = CallerInspector.GetString(-599069973) & AppContext.Application.Info.Version.Major.ToString() & CallerInspector.GetString(-599101827) & AppContext.Application.Info.Version.Minor.ToString() & CallerInspector.GetString(-599101827) & AppContext.Application.Info.Version.MinorRevision.ToString() & CallerInspector.GetString(-599100926) & CStr(AppConfig.SettingDate02) & CallerInspector.GetString(-599104783)

                If AppConfig.SettingText23 <> String.Empty Then
                    BannerPictureBox.ImageLocation = AppConfig.SettingText23
                End If

                ' Now is formatted with the -599122830 format and parsed back with CDate, so
                ' BusinessDate keeps only what that format writes out. Every date comparison below
                ' uses the same format on both sides.
                .BusinessDate = CDate(Format(Now(), CallerInspector.GetString(-599122830)))

                .DocumentType = AppConfig.SettingText02
                .SiteCode = AppConfig.SettingText05

                ._saleNumber = AppConfig.SettingText03
                .DiscountMode = AppConfig.SettingText29

                .PaymentType = AppContext.Current.MainForm3.SessionText016

                .Description = AppContext.Current.MainForm3.SessionText018

                .Quantity = AppContext.Current.MainForm3.SessionCount002
                .Units = AppContext.Current.MainForm3.SessionCount003
                .Balance = AppContext.Current.MainForm3.SessionAmount004

                .Channel = AppContext.Current.MainForm3.SessionText020

                _reportFooter = AppContext.Current.MainForm3.SessionText070
                _savedCodeTwo = AppContext.Current.MainForm3.SessionText068
                _reportTitle = AppContext.Current.MainForm3.SessionText069

                Session._remarkOne = String.Empty
                Session._remarkTwo = String.Empty

                'This is to determine the receipt printer
                '========================================
                ._notes = AppContext.Current.MainForm3.SessionText019
                ' The receipt printer comes from SessionText019 and falls back to SettingText33
                ' when that is empty.
                If ._notes = String.Empty Then ._notes = AppConfig.SettingText33

                .Code = CallerInspector.GetString(-599069980)
                IsAuthenticated = True

                ' ConnectionString holds SettingText35. Later checks compare it with the same
                ' values they test SettingText35 against.
                ConnectionString = AppConfig.SettingText35
                ' A business date outside the StartDate to EndDate range only shows an error box,
                ' with 0 as the timeout argument; loading continues.
                If Format(.BusinessDate, CallerInspector.GetString(-599122830)) < Format(.StartDate, CallerInspector.GetString(-599122830)) Or Format(.BusinessDate, CallerInspector.GetString(-599122830)) > Format(.EndDate, CallerInspector.GetString(-599122830)) Then
                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599070004), CallerInspector.GetString(-599070069), MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                End If

                ' A business date past SettingDate01 shows a message for 8000 ms, then End stops
                ' the whole process at once. FormClosed does not run, so the three connections
                ' opened above are left to process exit.
                If Format(.BusinessDate, CallerInspector.GetString(-599122830)) > Format(AppConfig.SettingDate01, CallerInspector.GetString(-599122830)) Then
                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122843) & AppConfig.SettingText06 & CallerInspector.GetString(-599122849), CallerInspector.GetString(-599122927), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    End
                End If
            End With

            ' The loaders run in this fixed order. Each one that fails has already shown its error
            ' and closed the form, then returns the default False, and Exit Sub skips the
            ' remaining loads. An empty result set counts as success.
            If LoadItemTables() = False Then Exit Sub
            If LoadCategoryTable() = False Then Exit Sub
            If LoadCodeList() = False Then Exit Sub
            If LoadMenuData() = False Then Exit Sub
            If LoadOrderRows() = False Then Exit Sub
            If LoadItemRows() = False Then Exit Sub
            If LoadItemTable() = False Then Exit Sub

            Company = String.Empty
            CustomerId = String.Empty

            ' Customer details are copied only when SettingText35 is one of two values and
            ' SessionText079 matches. The remark fields are also set only for the first of those
            ' values. ToolButton21 is then disabled and shows CustomerId.
            If (AppConfig.SettingText35 = CallerInspector.GetString(-599070339) Or AppConfig.SettingText35 = CallerInspector.GetString(-599106892)) AndAlso AppContext.Current.MainForm3.SessionText079 = CallerInspector.GetString(-599109261) Then
                If ConnectionString = CallerInspector.GetString(-599070339) Then
                    Session._remarkOne = AppContext.Current.MainForm3.SessionText080
                    Session._remarkTwo = AppContext.Current.MainForm3.SessionText081
                End If

                Company = AppContext.Current.MainForm3.SessionText080
                CustomerId = AppContext.Current.MainForm3.SessionText081

                ToolButton21.Enabled = False
                ToolButton21.Text = CustomerId
            End If

            ' The card labels appear only when both the discount mode (taken from SettingText29
            ' above) and SettingText30 match.
            If Session.DiscountMode = CallerInspector.GetString(-599114902) And AppConfig.SettingText30 = CallerInspector.GetString(-599109261) Then
                CardNameLabel.Visible = True
                EndDateLabel.Visible = True
            End If

            If AppConfig.SettingText34 = CallerInspector.GetString(-599070339) Or AppConfig.SettingText34 = CallerInspector.GetString(-599124885) Then
                ExecuteButton.Visible = False
                ExecuteButton.Enabled = False
            End If

            LineNumber = 1
            Mode2 = OrderMode.CounterService

            ' CurrentState picks the heading and button setup. Catalogue shows CashButton again
            ' even if a session flag hid it at Load. Only Waiter turns on AutoRefreshTimer and
            ' colours the heading red. In both of those states a matching SessionText085 clears
            ' the three report fields. Any other state leaves the heading as it was.
            Select Case AppContext.Current.MainForm3.CurrentState
                Case TransactionKind.Catalogue
                    PreviousButton.Text = CallerInspector.GetString(-599070347)
                    HeadingLabel.Text = CallerInspector.GetString(-599070374)
                    HeadingLabel.ForeColor = Color.Black
                    If AppContext.Current.MainForm3.SessionText085 = CallerInspector.GetString(-599109261) Then
                        _reportFooter = CallerInspector.GetString(-599103835)
                        _savedCodeTwo = CallerInspector.GetString(-599103835)
                        _reportTitle = CallerInspector.GetString(-599103835)
                    End If
                    CashButton.Enabled = True
                    CashButton.Visible = True
                Case TransactionKind.Waiter
                    If AppContext.Current.MainForm3.SessionText098 = CallerInspector.GetString(-599109261) Then
                        PreviousButton.Text = CallerInspector.GetString(-599070390)
                    End If
                    HeadingLabel.Text = CallerInspector.GetString(-599072182)
                    HeadingLabel.ForeColor = Color.Red
                    AutoRefreshTimer.Enabled = True
                    If AppContext.Current.MainForm3.SessionText085 = CallerInspector.GetString(-599109261) Then
                        _reportFooter = CallerInspector.GetString(-599103835)
                        _savedCodeTwo = CallerInspector.GetString(-599103835)
                        _reportTitle = CallerInspector.GetString(-599103835)
                    End If
                Case TransactionKind.OpenPoll
                    HeadingLabel.Text = String.Empty
            End Select

            ' The per-line working fields go back to their starting values before the first line
            ' is entered. Multiplier, Factor and DiscountRate start at 1, while the other numeric
            ' fields start at 0.
            Category = String.Empty
            Code = String.Empty
            Description = String.Empty
            NetCost = 0
            [End] = 0
            Multiplier = 1
            Factor = 1
            BaseCost = 0
            Credit = 0
            Memo = String.Empty
            Email = String.Empty
            Cost = 0
            Average = 0
            Ceiling = 0
            Floor = 0
            Address = CallerInspector.GetString(-599070339)
            Distance = 0
            City = CallerInspector.GetString(-599103835)
            Brand = CallerInspector.GetString(-599103835)
            Currency = CallerInspector.GetString(-599109261)
            IsPriced = False
            IsActive = False
            Balance2 = 0
            Acceleration = 0
            DiscountRate = 1
            BasePrice = 0
            LineIndex = 0
            Barcode = String.Empty
            Description2 = String.Empty
            Unit = String.Empty
            IsFeatured = False
            Score = 0
            Bonus = 0
            Memo = String.Empty
            Email = String.Empty
            IsGiftItem = False
            GiftCode = String.Empty
            Allocation = 0
            Category3 = String.Empty
            Priority = 0
            Filter = CallerInspector.GetString(-599103835)
            Authorizer = String.Empty
            Amount2 = 0
            IsComplete = False
            Elapsed = 0
            Channel = CallerInspector.GetString(-599103835)
            Manager = CallerInspector.GetString(-599103835)
            AllowedVariance = 0
            Comment = CallerInspector.GetString(-599103835)
            Reason = CallerInspector.GetString(-599103835)
            Adjustment2 = 0
            Opacity = 0
            Direction = CallerInspector.GetString(-599103835)
            Comment2 = String.Empty

            Note = String.Empty
            CostBase = 0
            Adjustment = 0

            ' In Catalogue or Waiter state, with ConnectionString matching and SessionText079 not
            ' matching, an empty Headers(0, 0) shows a warning and closes the form. Otherwise a
            ' pending key in StatusCode is replayed.
            If ConnectionString = CallerInspector.GetString(-599070339) And (AppContext.Current.MainForm3.CurrentState = TransactionKind.Catalogue Or AppContext.Current.MainForm3.CurrentState = TransactionKind.Waiter) Then
                If AppContext.Current.MainForm3.SessionText079 = CallerInspector.GetString(-599109261) Then
                    Session._remarkOne = AppContext.Current.MainForm3.SessionText080
                    Session._remarkTwo = AppContext.Current.MainForm3.SessionText081
                Else
                    If Headers(0, 0) = String.Empty Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599070415) & Session.DocumentType & CallerInspector.GetString(-599070443), CallerInspector.GetString(-599070246), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                        Close() : Exit Sub
                    Else
                        ' StatusCode is cleared before each handler call, so a later pass through
                        ' this code will not replay the same key. For example, StatusCode =
                        ' Keys.F6 runs HandleCompleteSale once with CashButton as sender. Values
                        ' other than F2, F4, F5 and F6 are left in StatusCode untouched.
                        Select Case StatusCode
                            Case Keys.F2
                                StatusCode = 0
                                ShowSecondaryDialog(NextButton, Nothing)
                            Case Keys.F4
                                StatusCode = 0
                                CloseForm(PreviousButton, Nothing)
                            Case Keys.F5
                                StatusCode = 0
                                HandleLogout(FirstPageButton, Nothing)
                            Case Keys.F6
                                StatusCode = 0
                                HandleCompleteSale(CashButton, Nothing)
                        End Select
                    End If
                End If
            End If

        Catch ex As Exception
            Try
                ' The box text is the Message of the result of AppErrorDiagnostics.Capture, and
                ' the caption includes Err.Number. The form then closes, and Capture is called
                ' once more in Finally with a different number argument.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599070266), CallerInspector.GetString(-599070168), 485, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599070266), CallerInspector.GetString(-599070168), 488, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub
    Private Sub OnClockTick(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshTimer.Tick
        ' Each RefreshTimer tick rewrites TitleLabel with the current time in the -599071207
        ' format.
        TitleLabel.Text = Format(Now, CallerInspector.GetString(-599071207))
    End Sub
#End Region

#Region "Data Access Functions"
    Private Function LoadItemTables() As Boolean
        Dim command As New MySqlCommand
        Dim category1 As String
        Dim ChoiceCode_Str As String = CallerInspector.GetString(-599103835)
        Dim r As MySqlDataReader = Nothing
        Try
            ' SettingText17 is concatenated into the SQL text. When the first query returns no
            ' rows, the function returns True at once: the fixed entries in rows 5–7 and 15 and
            ' all of Session.Schedules stay unfilled.
            r = New MySqlCommand(CallerInspector.GetString(-599070292) & AppConfig.SettingText17 & CallerInspector.GetString(-599070499), Connection).ExecuteReader
            If Not r.HasRows Then
                r.Close()
                Return True
            End If
            Dim dr As MySqlDataReader = r
            Dim i As Single = 0
            Do While dr.Read
                ' The cap is checked before storing, so at most 13 rows (indices 0–12) are copied
                ' into Session.LineItems and any further rows are left unread. Column 0 goes
                ' through CStr with no DBNull check, so a null there throws and reaches the Catch.
                If i = 13 Then

                    Exit Do
                Else
                    With Session
                        .LineItems(CInt(i), 0) = CStr(dr.Item(CallerInspector.GetString(-599115791)))
                        If Not IsDBNull(dr.Item(CallerInspector.GetString(-599070532))) Then
                            .LineItems(CInt(i), 3) = CStr(dr.Item(CallerInspector.GetString(-599070532)))
                        Else
                            ' A null in column 3 gets a default value, while nulls in columns 9
                            ' and 10 leave those cells as they were.
                            .LineItems(CInt(i), 3) = CallerInspector.GetString(-599103835)
                        End If
                        ' ChoiceCode_Str takes column 3 of the last row whose key matches
                        ' -599106000. If no row matches, it keeps its starting value.
                        If dr.Item(CallerInspector.GetString(-599115791)) = CallerInspector.GetString(-599106000) Then ChoiceCode_Str = .LineItems(CInt(i), 3)
                        If Not IsDBNull(dr.Item(CallerInspector.GetString(-599070547))) Then
                            .LineItems(CInt(i), 9) = CStr(dr.Item(CallerInspector.GetString(-599070547)))
                        End If

                        If Not IsDBNull(dr.Item(CallerInspector.GetString(-599070566))) Then
                            .LineItems(CInt(i), 10) = CStr(dr.Item(CallerInspector.GetString(-599070566)))
                        End If

                    End With

                    i += 1
                End If
            Loop
            dr.Close()

            category1 = CallerInspector.GetString(-599070584)
            ' These writes come after the loop, so they overwrite query data. If the query
            ' returned eight rows, rows 5–7 get a new column 0 and column 3, but their columns 9
            ' and 10 keep the values from the query.
            Session.LineItems(15, 0) = category1
            Session.LineItems(5, 0) = CallerInspector.GetString(-599106000)
            Session.LineItems(5, 3) = ChoiceCode_Str
            Session.LineItems(6, 0) = CallerInspector.GetString(-599106000)
            Session.LineItems(6, 3) = ChoiceCode_Str
            Session.LineItems(7, 0) = CallerInspector.GetString(-599106000)
            Session.LineItems(7, 3) = ChoiceCode_Str

            i = 0
            r = New MySqlCommand(CallerInspector.GetString(-599066759) & AppConfig.SettingText17 & CallerInspector.GetString(-599066678), Connection).ExecuteReader
            If Not r.HasRows Then
                r.Close()
                Return True
            End If
            Dim dr1 As MySqlDataReader = r
            Do While dr1.Read
                ' The second query fills at most 30 rows (indices 0–29) of Session.Schedules.
                ' Columns 0 and 1 are required, and columns 9 and 10 are skipped when null.
                If i = 30 Then

                    Exit Do
                Else
                    With Session
                        .Schedules(CInt(i), 0) = CStr(dr1.Item(CallerInspector.GetString(-599115791)))

                        .Schedules(CInt(i), 1) = CStr(dr1.Item(CallerInspector.GetString(-599116723)))
                        If Not IsDBNull(dr1.Item(CallerInspector.GetString(-599070547))) Then
                            .Schedules(CInt(i), 9) = CStr(dr1.Item(CallerInspector.GetString(-599070547)))
                        End If
                        If Not IsDBNull(dr1.Item(CallerInspector.GetString(-599070566))) Then
                            .Schedules(CInt(i), 10) = CStr(dr1.Item(CallerInspector.GetString(-599070566)))
                        End If

                    End With
                    i += 1
                End If
            Loop
            dr1.Close()
            Return True
        Catch er As Exception
            ' The open reader is closed first, so the connection is free again. Falling out of the
            ' Catch returns the default False, which makes the Shown handler stop loading.
            If r IsNot Nothing AndAlso Not r.IsClosed Then r.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(er, CallerInspector.GetString(-599066717), CallerInspector.GetString(-599070168), 605, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(er, CallerInspector.GetString(-599066717), CallerInspector.GetString(-599070168), 608, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    Private Function LoadCategoryTable() As Boolean
        Dim command As New MySqlCommand
        Dim r As MySqlDataReader = Nothing
        Try
            ' Up to 15 rows (indices 0–14) fill columns 0 and 1 of Session.Regions, and any
            ' further rows are left unread. A null in either column makes CStr throw, which ends
            ' in the Catch. No rows at all returns True and leaves Regions unchanged.
            r = New MySqlCommand(CallerInspector.GetString(-599066743), Connection).ExecuteReader
            If Not r.HasRows Then
                r.Close()
                Return True
            End If
            Dim dr As MySqlDataReader = r
            Dim i As Single = 0
            Do While dr.Read
                If i = 15 Then
                    Exit Do
                Else
                    With Session
                        .Regions(CInt(i), 0) = CStr(dr.Item(CallerInspector.GetString(-599067044)))
                        .Regions(CInt(i), 1) = CStr(dr.Item(CallerInspector.GetString(-599067063)))
                    End With
                    i += 1
                End If
            Loop
            dr.Close()
            Return True
        Catch ex As Exception
            ' The Catch matches LoadItemTables: it closes the reader, shows the captured message,
            ' closes the form and returns False.
            If r IsNot Nothing AndAlso Not r.IsClosed Then r.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599067068), CallerInspector.GetString(-599070168), 658, String.Empty, String.Empty, String.Empty, -1L, False).Message, CallerInspector.GetString(-599108233) & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, CallerInspector.GetString(-599067068), CallerInspector.GetString(-599070168), 661, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function

#End Region

End Class
