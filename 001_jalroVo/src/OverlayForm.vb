''' <summary>
''' A modal message overlay whose single large CloseButton carries the text. Its size, position and
''' text are chosen in Load, first by _displayMode and otherwise by TransactionForm.CurrentState. In
''' several order states it also rewrites the customer display's message and hides its grid and
''' panels. KeyDown limits which keys act: Escape dismisses in alert, preview and some mode states
''' and ends the application when the system is locked. Enter closes through CloseButton_Click, and
''' F5 or ExtraButton set ReportForm.NextStep to 10 before closing. RefreshTimer makes the button
''' blink and refreshes its text while locked.
''' </summary>
Public NotInheritable Class OverlayForm
    ''' <summary>
    ''' When True, the form closes as soon as it is shown, after Load has already applied its side
    ''' effects such as the customer display changes.
    ''' </summary>
    Public _closeWhenShown As Boolean
    ''' <summary>
    ''' Set by the caller before showing. 10 and 20 select dedicated layouts. 20 also blocks every
    ''' key but Escape, and 30 only lets Escape close. Any other value falls through to the
    ''' transaction state.
    ''' </summary>
    Public _displayMode As Byte
    Public _lastMessage As String
    ''' <summary>
    ''' Filled only in the OrderUpdated state from the session status code, then shared by the
    ''' button text and the customer display text.
    ''' </summary>
    Public _statusPrefix As String

    Private Sub OverlayForm_Activated() Handles Me.Activated
        ' Runs on every activation, whatever the mode, so AppConfig.ParentForm points at the sales
        ' form whenever the overlay has focus.
        AppConfig.ParentForm = AppContext.Current.SalesForm2
    End Sub


    Private Sub OverlayForm_FormClosed() Handles Me.FormClosed
        ' Disposing on close means an instance cannot be shown twice; each display needs a new
        ' OverlayForm.
        Me.Dispose()
    End Sub

    Private Sub OverlayForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' SuppressKeyPress only stops the character from reaching controls. KeyCode is still
        ' tested below, so F5 is suppressed yet still handled.
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.F4 And e.KeyCode <> Keys.Escape Then
            e.SuppressKeyPress = True
        End If
        ' In these alert states, or mode 20, every key except Escape leaves the handler early.
        ' This means Enter cannot dismiss the message, and the alert must be acknowledged with
        ' Escape.
        If (AppContext.Current.TransactionForm.CurrentState = TransactionKind.PendingOrderAlert Or AppContext.Current.TransactionForm.CurrentState = TransactionKind.CashExcess Or AppContext.Current.TransactionForm.CurrentState = TransactionKind.CashShortage Or _displayMode = 20) And e.KeyCode <> Keys.Escape Then
            e.SuppressKeyPress = True
            Exit Sub
        End If
        ' Escape closes in these states and modes. In ReportPreview it also flags
        ' SalesForm2.ExitRequested. In the SystemLocked state the ElseIf branch uses End, which
        ' terminates the whole application rather than just this form.
        If (e.KeyCode = Keys.Escape And (AppContext.Current.TransactionForm.CurrentState = TransactionKind.ReportPreview Or AppContext.Current.TransactionForm.CurrentState = TransactionKind.PendingOrderAlert Or AppContext.Current.TransactionForm.CurrentState = TransactionKind.CashExcess Or AppContext.Current.TransactionForm.CurrentState = TransactionKind.CashShortage Or _displayMode = 20 Or _displayMode = 30)) Then
            If AppContext.Current.TransactionForm.CurrentState = TransactionKind.ReportPreview Then AppContext.Current.SalesForm2.ExitRequested = True
            Me.Close()
        ElseIf (e.KeyCode = Keys.Escape And AppContext.Current.TransactionForm.CurrentState = TransactionKind.SystemLocked) Then
            End
        End If

        If e.KeyCode = Keys.Enter Then
            ' Going through CloseButton_Click rather than Close also stops RefreshTimer.
            CloseButton_Click(Me.CloseButton, Nothing)
        End If
        ' Same effect as ExtraButton_Click: the report form is told to move to step 10 before the
        ' overlay closes.
        If e.KeyCode = Keys.F5 And AppContext.Current.TransactionForm.CurrentState = TransactionKind.ReportPreview Then
            AppContext.Current.ReportForm.NextStep = 10
            Me.Close()
        End If
    End Sub

    Private Sub OverlayForm_Load() Handles Me.Load

        ' Used only as the Case value below, so the Select on IsPrintEnabled behaves as an If True
        ' / Else.
        Dim expectedFlag As Boolean = True

        Select Case _displayMode
            Case 10
                Me.CloseButton.Text = CallerInspector.GetString(-599081827)
                Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                ' Covers the sales form's results area: left edge at ToolButton20, top at the
                ' grid, 10 px narrower than the sales form, and the grid's height plus 200. For
                ' example, a 400 px grid gives a 600 px overlay. The same layout is repeated in
                ' several branches below.
                Me.Left = salesForm.ToolButton20.Left
                Me.Top = salesForm.ResultsGrid.Top
                Me.Width = salesForm.Width - 10
                Me.Height = salesForm.ResultsGrid.Height + 200
                salesForm = Nothing
            Case 20
                ' Shows LoginForm.AttemptCount inside the message text.
                Me.CloseButton.Text = CallerInspector.GetString(-599082225) + AppContext.Current.LoginForm.AttemptCount.ToString + CallerInspector.GetString(-599082022)
                ' Growing by 200 and moving up by 100 keeps the vertical centre unchanged. For
                ' example, Top 300 and Height 200 (centre 400) become Top 200 and Height 400,
                ' still centred at 400.
                Me.Height += 200
                Me.Top -= 100
            Case Else
                Select Case AppContext.Current.TransactionForm.CurrentState
                    Case TransactionKind.ReportPreview
                        Me.CloseButton.Text = CallerInspector.GetString(-599082381)
                        Dim reportView As ReportForm = AppContext.Current.ReportForm
                        ' Placed 5 px below ActionButton42 and filling the rest of the report
                        ' form's height less 5 px. With a report height of 700 and a computed Top
                        ' of 100, Height is 595.
                        Me.Left = reportView.ActionButton42.Left - 2
                        Me.Top = reportView.ActionButton42.Top + reportView.ActionButton42.Height + 5
                        Me.Width = reportView.Width - 12
                        Me.Height = reportView.Height - Me.Top - 5
                        reportView = Nothing
                        ' Only this state enables ExtraButton, which gives F5's "next step" action
                        ' a clickable equivalent.
                        Me.ExtraButton.Enabled = True
                        Me.ExtraButton.Visible = True
                        ' CloseButton fills the form above ExtraButton with a 15 px margin, and
                        ' ExtraButton is given the same width.
                        Me.CloseButton.Height = Me.Height - Me.ExtraButton.Height - 15
                        Me.CloseButton.Width = Me.Width - 15
                        Me.ExtraButton.Width = Me.CloseButton.Width
                    Case TransactionKind.DayEnd
                        ' The current time is formatted twice with different formats, alongside
                        ' SettingText18.
                        Me.CloseButton.Text = CallerInspector.GetString(-599082266) + Format(Now, CallerInspector.GetString(-599082315)) + CallerInspector.GetString(-599082341) + Format(Now, CallerInspector.GetString(-599128870)) + CallerInspector.GetString(-599082360) + AppConfig.SettingText18 + CallerInspector.GetString(-599082631)
                        Dim reportView2 As ReportForm2 = AppContext.Current.ReportForm2
                        Me.Left = reportView2.Panel3.Left - 2
                        Me.Top = reportView2.Panel3.Top + reportView2.Panel3.Height + 5
                        Me.Width = reportView2.Width - 12
                        Me.Height = reportView2.Height - Me.Top - 5

                        reportView2 = Nothing
                    Case TransactionKind.OrderHeld
                        ' Held-order message built around Session.KeyValue. The customer display
                        ' is switched to a single 24 pt message with its grid, total and footer
                        ' hidden; nothing in this form restores them.
                        Me.CloseButton.Text = CallerInspector.GetString(-599082672) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082689)
                        Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                        Me.Left = salesForm.ToolButton20.Left
                        Me.Top = salesForm.ResultsGrid.Top
                        Me.Width = salesForm.Width - 10
                        Me.Height = salesForm.ResultsGrid.Height + 200
                        salesForm = Nothing
                        Dim display As CustomerDisplayForm = AppContext.Current.CustomerDisplayForm
                        display.MessageLabel.Text = CallerInspector.GetString(-599082497) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082522)
                        display.MessageLabel.Font = FontFactory.CreateFont(Me, display.MessageLabel, CallerInspector.GetString(-599124830), 24, FontStyle.Regular, GraphicsUnit.Point, 0)
                        display.DetailsGrid.Visible = False
                        display.TotalPanel.Visible = False
                        display.FooterPanel.Visible = False
                        display = Nothing
                    Case TransactionKind.OrderRecalled
                        Me.CloseButton.Text = CallerInspector.GetString(-599082551) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082689)
                        Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                        Me.Left = salesForm.ToolButton20.Left
                        Me.Top = salesForm.ResultsGrid.Top
                        Me.Width = salesForm.Width - 10
                        Me.Height = salesForm.ResultsGrid.Height + 200
                        salesForm = Nothing
                        Dim display As CustomerDisplayForm = AppContext.Current.CustomerDisplayForm
                        display.MessageLabel.Text = CallerInspector.GetString(-599082574) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082522)
                        display.MessageLabel.Font = FontFactory.CreateFont(Me, display.MessageLabel, CallerInspector.GetString(-599124830), 24, FontStyle.Regular, GraphicsUnit.Point, 0)
                        display.DetailsGrid.Visible = False
                        display.TotalPanel.Visible = False
                        display.FooterPanel.Visible = False
                        display = Nothing
                    Case TransactionKind.OrderUpdated
                        ' The status code decides which of two prefixes the button and customer
                        ' display messages start with.
                        If AppContext.Current.SalesForm2.Session.StatusCode = CallerInspector.GetString(-599109246) Then
                            _statusPrefix = CallerInspector.GetString(-599082597)
                        Else
                            _statusPrefix = CallerInspector.GetString(-599082614)
                        End If
                        ' Only DineIn, TakeAway and Online reposition the overlay and update the
                        ' customer display. Delivery changes only the button text, using
                        ' ReferenceText and the designer's size and position. Any other order type
                        ' leaves the text unchanged.
                        Select Case AppContext.Current.SalesForm2.OrderType
                            Case OrderMode.DineIn, OrderMode.TakeAway, OrderMode.Online

                                Me.CloseButton.Text = _statusPrefix + CallerInspector.GetString(-599105018) + AppContext.Current.SalesForm2.Session.ItemText + CallerInspector.GetString(-599082618) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082898)
                                Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                                Me.Left = salesForm.ToolButton20.Left
                                Me.Top = salesForm.ResultsGrid.Top
                                Me.Width = salesForm.Width - 10
                                Me.Height = salesForm.ResultsGrid.Height + 200
                                salesForm = Nothing
                                Dim display As CustomerDisplayForm = AppContext.Current.CustomerDisplayForm
                                display.MessageLabel.Text = _statusPrefix + CallerInspector.GetString(-599082957) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082522)
                                display.MessageLabel.Font = FontFactory.CreateFont(Me, display.MessageLabel, CallerInspector.GetString(-599124830), 24, FontStyle.Regular, GraphicsUnit.Point, 0)
                                display.DetailsGrid.Visible = False
                                display.TotalPanel.Visible = False
                                display.FooterPanel.Visible = False
                                display = Nothing
                            Case OrderMode.Delivery
                                Me.CloseButton.Text = _statusPrefix + CallerInspector.GetString(-599082957) + AppContext.Current.SalesForm2.Session.ReferenceText + CallerInspector.GetString(-599082972)
                        End Select
                    Case TransactionKind.PendingOrderAlert
                        ' Reads three columns of the current row of TransactionForm._dataReader,
                        ' so the reader must be positioned on a row. The date column is shown
                        ' formatted and also turned into an age in days: a row dated three days
                        ' before today shows 3.
                        Me.CloseButton.Text = CallerInspector.GetString(-599082761) + Format(AppContext.Current.TransactionForm._dataReader(CallerInspector.GetString(-599100880)), CallerInspector.GetString(-599082315)) + CallerInspector.GetString(-599082819) + (AppContext.Current.TransactionForm._dataReader(CallerInspector.GetString(-599116009))).ToString + CallerInspector.GetString(-599082835) + AppContext.Current.TransactionForm._dataReader(CallerInspector.GetString(-599116531)) + CallerInspector.GetString(-599122370) + CallerInspector.GetString(-599082851) + DateDiff(DateInterval.Day, AppContext.Current.TransactionForm._dataReader(CallerInspector.GetString(-599100880)), Today).ToString + CallerInspector.GetString(-599122370) + CallerInspector.GetString(-599122370) + CallerInspector.GetString(-599082869)
                        Me.Height += 200
                        Me.Top -= 100
                    Case TransactionKind.CashExcess
                        ' CashDifference is shown as is for an excess.
                        Me.CloseButton.Text = CallerInspector.GetString(-599095456) + AppContext.Current.TransactionForm.CashDifference.ToString + CallerInspector.GetString(-599095505) + Format(AppContext.Current.TransactionForm.CurrentShift.OpenedAt, CallerInspector.GetString(-599082315)) + CallerInspector.GetString(-599095552)
                        Me.Height += 200
                        Me.Top -= 100
                    Case TransactionKind.CashShortage
                        ' Math.Abs drops the sign for a shortage, so a difference of -25 is shown
                        ' as 25.
                        Me.CloseButton.Text = CallerInspector.GetString(-599095331) + Math.Abs(AppContext.Current.TransactionForm.CashDifference).ToString + CallerInspector.GetString(-599095505) + Format(AppContext.Current.TransactionForm.CurrentShift.OpenedAt, CallerInspector.GetString(-599082315)) + CallerInspector.GetString(-599095552)
                        Me.Height += 200
                        Me.Top -= 100
                    Case TransactionKind.SystemLocked
                        ' Text is not set here; the button keeps its designer text until the first
                        ' RefreshTimer tick writes the lock message.
                        Me.WindowState = FormWindowState.Maximized
                        Me.CloseButton.Font = FontFactory.CreateFont(Me, Me.CloseButton, CallerInspector.GetString(-599124830), 45, FontStyle.Regular, GraphicsUnit.Point, 0)
                        Me.RefreshTimer.Enabled = True
                    Case Else
                        ' IsPrintEnabled picks between a message keyed on the session and one
                        ' showing AveragePrice.
                        Select Case AppContext.Current.SalesForm2.IsPrintEnabled
                            Case expectedFlag
                                Me.CloseButton.Text = CallerInspector.GetString(-599095400) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082898)
                                Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                                Me.Left = salesForm.ToolButton20.Left
                                Me.Top = salesForm.ResultsGrid.Top
                                Me.Width = salesForm.Width - 10
                                Me.Height = salesForm.ResultsGrid.Height + 200
                                salesForm = Nothing
                                Dim display As CustomerDisplayForm = AppContext.Current.CustomerDisplayForm
                                display.MessageLabel.Text = CallerInspector.GetString(-599095400) + AppContext.Current.SalesForm2.Session.KeyValue + CallerInspector.GetString(-599082522)
                                display.MessageLabel.Font = FontFactory.CreateFont(Me, display.MessageLabel, CallerInspector.GetString(-599124830), 24, FontStyle.Regular, GraphicsUnit.Point, 0)
                                display.DetailsGrid.Visible = False
                                display.TotalPanel.Visible = False
                                display.FooterPanel.Visible = False
                                display = Nothing
                            Case Else

                                Me.CloseButton.Text = CallerInspector.GetString(-599095409) + Format(AppContext.Current.SalesForm2.AveragePrice, CallerInspector.GetString(-599106999)) + CallerInspector.GetString(-599095697)
                                Dim salesForm As SalesForm2 = AppContext.Current.SalesForm2
                                Me.Left = salesForm.ToolButton20.Left
                                Me.Top = salesForm.ResultsGrid.Top
                                Me.Width = salesForm.Width - 10
                                Me.Height = salesForm.ResultsGrid.Height + 200
                                salesForm = Nothing

                                Dim display As CustomerDisplayForm = AppContext.Current.CustomerDisplayForm
                                ' This branch fills AmountLabel with the average price and leaves
                                ' the MessageLabel font unchanged, unlike the other customer
                                ' display updates.
                                display.MessageLabel.Text = CallerInspector.GetString(-599095765)
                                display.AmountLabel.Text = Format(AppContext.Current.SalesForm2.AveragePrice, CallerInspector.GetString(-599067336))
                                display.DetailsGrid.Visible = False
                                display.TotalPanel.Visible = False
                                display.FooterPanel.Visible = False
                        End Select
                End Select
        End Select

    End Sub

    Private Sub ExtraButton_Click() Handles ExtraButton.Click
        ' Same outcome as F5 in the report preview state.
        AppContext.Current.ReportForm.NextStep = 10
        Me.Close()
    End Sub

    Private Sub OverlayForm_Shown() Handles Me.Shown
        ' Closing in Shown rather than Load lets the form's load side effects run and the window
        ' appear before it is dismissed.
        If _closeWhenShown Then
            Me.Close()
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Stopping the timer first prevents further ticks from touching the button during close.
        Me.RefreshTimer.Enabled = False
        Me.Close()
    End Sub

    Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs) Handles RefreshTimer.Tick
        ' Any colour other than LightGray becomes LightGray, so after the first tick the button
        ' alternates between the two on every tick.
        If Me.CloseButton.BackColor = Color.LightGray Then
            Me.CloseButton.BackColor = Color.White
        Else
            Me.CloseButton.BackColor = Color.LightGray
        End If
        ' The message is rebuilt with the current time on each tick, but only while the state is
        ' still SystemLocked.
        If AppContext.Current.TransactionForm.CurrentState = TransactionKind.SystemLocked Then
            Me.CloseButton.Text = CallerInspector.GetString(-599095782) + Format(Now, CallerInspector.GetString(-599082315)) + CallerInspector.GetString(-599095573) + Format(Now, CallerInspector.GetString(-599095593)) + CallerInspector.GetString(-599095630)
        End If
    End Sub


End Class
