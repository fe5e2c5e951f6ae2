Imports MySql.Data.MySqlClient

Public NotInheritable Class PinEntryForm
    Private pinConnection As MySqlConnection = New MySqlConnection()
    Public CallerForm As Form
    Public IsExactMatch As Boolean

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Close()
    End Sub

    ''' <summary>
    ''' Shared handler for the option and digit buttons, branching on the sender's Name. Every
    ''' branch reads the shared SalesForm2 instance from AppContext, whichever form opened this one.
    ''' Branches that act on a grid row read it from the grid's current cell.
    ''' </summary>
    Private Sub OptionButton_Click(sender As Object, e As EventArgs) Handles FirstOptionButton.Click, SecondOptionButton.Click, FourthOptionButton.Click, FifthOptionButton.Click, NinthOptionButton.Click, EleventhOptionButton.Click, DigitOneButton.Click, DigitTwoButton.Click, DigitThreeButton.Click, DigitFourButton.Click
        ' KeyDown calls this handler directly for buttons that may still be hidden, and buttons
        ' only become visible after PinTextBox_Validated accepts a PIN. This guard is what keeps a
        ' shortcut key from acting before a PIN has been accepted.
        If sender.Enabled = False Or sender.Visible = False Then Exit Sub
        Dim posForm As SalesForm2 = AppContext.Current.SalesForm2
        Select Case sender.Name
            ' Deletes the selected sale line. Mode2 and the row's values are set first, then
            ' CommitSaleLine is called with them in place.
            Case SecondOptionButton.Name
                ' With no rows there is no current cell to read, so the branch exits before
                ' touching CurrentCell.
                If posForm.ResultsGrid.RowCount = 0 Then Exit Sub
                ' Rows whose Code value equals "0.0" are ignored by every row-based branch.
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value = "0.0" Then Exit Sub
                posForm.Mode2 = OrderMode.Delete
                ' Columns 0 and 1 are read by position, not by name, so reordering the grid's
                ' first two columns changes what lands in Scale and Category.
                posForm.Scale = posForm.ResultsGrid(0, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Category = posForm.ResultsGrid(1, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.RemovedAmount = posForm.ResultsGrid("Qty", posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Balance = posForm.ResultsGrid("Total", posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.RemovedPrice = posForm.ResultsGrid("Price", posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.CommitSaleLine()
                Close()
                Exit Sub
            ' Ninth, DigitTwo and DigitThree share one pattern: switch to Modify mode, copy the
            ' row's first two cells, then open ItemOptionsForm modally with a different
            ' OptionIndex (0, 1 or 2).
            Case NinthOptionButton.Name
                If posForm.ResultsGrid.RowCount = 0 Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value = "0.0" Then Exit Sub
                ' These three branches exit when Code compares between "0" and "2000000", so they
                ' only act on codes outside that range.
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value >= "0" And posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value <= "2000000" Then Exit Sub
                posForm.Mode2 = OrderMode.Modify
                posForm.Scale = posForm.ResultsGrid(0, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Category = posForm.ResultsGrid(1, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                ' OptionIndex must be set before ShowDialog so the options form opens on the right
                ' choice.
                AppContext.Current.ItemOptionsForm.OptionIndex = 0
                AppContext.Current.ItemOptionsForm.ShowDialog()
                Close()
                Exit Sub
            Case DigitTwoButton.Name
                If posForm.ResultsGrid.RowCount = 0 Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value = "0.0" Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value >= "0" And posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value <= "2000000" Then Exit Sub
                posForm.Mode2 = OrderMode.Modify
                posForm.Scale = posForm.ResultsGrid(0, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Category = posForm.ResultsGrid(1, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                AppContext.Current.ItemOptionsForm.OptionIndex = 1
                AppContext.Current.ItemOptionsForm.ShowDialog()
                Close()
                Exit Sub
            Case DigitThreeButton.Name
                If posForm.ResultsGrid.RowCount = 0 Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value = "0.0" Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value >= "0" And posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value <= "2000000" Then Exit Sub
                posForm.Mode2 = OrderMode.Modify
                posForm.Scale = posForm.ResultsGrid(0, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Category = posForm.ResultsGrid(1, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                AppContext.Current.ItemOptionsForm.OptionIndex = 2
                AppContext.Current.ItemOptionsForm.ShowDialog()
                Close()
                Exit Sub
            ' DigitFour opens ItemOptionsForm with OptionIndex 3.
            Case DigitFourButton.Name
                If posForm.ResultsGrid.RowCount = 0 Then Exit Sub
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value = "0.0" Then Exit Sub
                ' DigitFour uses the opposite test to the three branches above: it exits when Code
                ' is below "0" or above "2000000", so it only acts on codes inside the range.
                If posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value < "0" Or posForm.ResultsGrid("Code", posForm.ResultsGrid.CurrentCell.RowIndex).Value > "2000000" Then Exit Sub
                posForm.Mode2 = OrderMode.Modify
                posForm.Scale = posForm.ResultsGrid(0, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                posForm.Category = posForm.ResultsGrid(1, posForm.ResultsGrid.CurrentCell.RowIndex).Value
                AppContext.Current.ItemOptionsForm.OptionIndex = 3
                AppContext.Current.ItemOptionsForm.ShowDialog()
                Close()
                Exit Sub
            ' Refund path. When TryApplyChangeById fails, only this form closes and the sales form
            ' stays open. On success the main form is put into Refund state with RepeatMenu on,
            ' and both forms close.
            Case FirstOptionButton.Name
                If Not posForm.Session.TryApplyChangeById(AppConfig.SettingText02, AppConfig.SettingNumber01) Then
                    Close()
                    Exit Sub
                End If
                Dim mainForm As MainForm3 = AppContext.Current.MainForm3
                mainForm.RepeatMenu = True
                mainForm._showReports = False
                mainForm.CurrentState = TransactionKind.Refund
                posForm.Close()
                Close()
                Exit Sub
            ' Tender path, active only when this form was opened from m_SalesForm2. For any other
            ' caller the branch does nothing and the form stays open.
            Case DigitOneButton.Name
                If CallerForm Is AppContext.Current.m_SalesForm2 Then
                    Dim mainForm As MainForm3 = AppContext.Current.MainForm3
                    mainForm.CurrentState = TransactionKind.Tender
                    mainForm.RepeatMenu = True
                    mainForm._showReports = False
                    mainForm._showStatistics = False
                    posForm.NextButton.Enabled = True
                    ' NextButton is enabled first because ShowSecondaryDialog is invoked as though
                    ' that button had been clicked.
                    posForm.ShowSecondaryDialog(posForm.NextButton, Nothing)
                    Close()
                End If
            ' Shows the void-receipt notice, then puts the main form into Training state and sets
            ' _isDisabled. It closes the sales form and this form without any further check.
            Case FourthOptionButton.Name
                Dim mainForm As MainForm3 = AppContext.Current.MainForm3
                TimedMessageBox.ShowTimedMessageBox("Void Receipt Selected", "Void Receipt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)
                mainForm.CurrentState = TransactionKind.Training
                mainForm.RepeatMenu = True
                mainForm._showReports = False
                mainForm._showStatistics = False
                mainForm._isDisabled = True
                posForm.Close()
                Close()
            ' When TryApplyChangeByIdAlt fails, both the sales form and this form close. This
            ' differs from the Refund path, where a failure leaves the sales form open.
            Case FifthOptionButton.Name
                If Not posForm.Session.TryApplyChangeByIdAlt(AppConfig.SettingText02, AppConfig.SettingNumber01) Then
                    posForm.Close()
                    Close()
                    Exit Sub
                End If
                ' On success RepeatMenu is turned off, unlike the Refund and Tender paths, which
                ' turn it on.
                AppContext.Current.MainForm3.RepeatMenu = False
                AppContext.Current.MainForm3._showReports = False
                AppContext.Current.MainForm3._showStatistics = False
                posForm.Close()
                Close()
                Exit Sub
            Case EleventhOptionButton.Name
                ' Calls RefreshTotals as though TotalsButton had been clicked, then closes.
                posForm.RefreshTotals(posForm.TotalsButton, Nothing)
                Close()
                Exit Sub
        End Select
        ' Reached only by branches without their own Exit Sub (DigitOne, Fourth) or by a sender
        ' name that matches no case.
        posForm = Nothing
    End Sub

    ''' <summary>
    ''' Runs for every way of closing, including Cancel, Escape and each branch above. It closes any
    ''' connection left open by the last validation and then disposes the form, so a closed instance
    ''' cannot be shown again.
    ''' </summary>
    Private Sub PinEntryForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If pinConnection.State = ConnectionState.Open Then pinConnection.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Keyboard map for the form: F2–F11 and the digit keys 1–4 route to the matching button
    ''' handlers, and Escape routes to Cancel.
    ''' </summary>
    Private Sub PinEntryForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The key press is suppressed and a substitute character is sent to the focused control
        ' instead.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then e.SuppressKeyPress = True : SendKeys.Send("¬")
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True : SendKeys.Send("ª")
        If e.KeyCode = Keys.F2 Then Call OptionButton_Click(SecondOptionButton, Nothing)
        If e.KeyCode = Keys.F3 Then Call OptionButton_Click(FirstOptionButton, Nothing)
        If e.KeyCode = Keys.F4 Then Call OptionButton_Click(FourthOptionButton, Nothing)
        If e.KeyCode = Keys.F5 Then Call OptionButton_Click(FifthOptionButton, Nothing)
        ' F6, F7 and F8 go to their own handlers. Each of those repeats the enabled/visible guard,
        ' so hidden buttons ignore the key.
        If e.KeyCode = Keys.F6 Then Call SixthOptionButton_Click(SixthOptionButton, Nothing)
        If e.KeyCode = Keys.F7 Then Call SeventhOptionButton_Click(SeventhOptionButton, Nothing)
        If e.KeyCode = Keys.F8 Then Call EighthOptionButton_Click(EighthOptionButton, Nothing)
        If e.KeyCode = Keys.F9 Then Call OptionButton_Click(NinthOptionButton, Nothing)
        If e.KeyCode = Keys.F11 Then Call OptionButton_Click(EleventhOptionButton, Nothing)
        If e.KeyCode = Keys.D1 Then Call OptionButton_Click(DigitOneButton, Nothing)
        If e.KeyCode = Keys.D2 Then Call OptionButton_Click(DigitTwoButton, Nothing)
        If e.KeyCode = Keys.D3 Then Call OptionButton_Click(DigitThreeButton, Nothing)
        If e.KeyCode = Keys.D4 Then Call OptionButton_Click(DigitFourButton, Nothing)
        If e.KeyCode = Keys.Escape Then Call CancelButton_Click(CancelButton, Nothing)
    End Sub

    ''' <summary>
    ''' When opened from m_SalesForm2, the form is placed over that form's DetailPanel.
    ''' </summary>
    Private Sub PinEntryForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If CallerForm Is AppContext.Current.m_SalesForm2 Then
            Dim posForm As SalesForm2 = AppContext.Current.SalesForm2
            Me.Left = posForm.DetailPanel.Left - 2
            Me.Top = posForm.DetailPanel.Top
            ' The height runs from the panel's top to the bottom of the sales form, plus 2. For
            ' example, a form height of 768 with the panel top at 200 gives 570.
            Me.Height = CType(posForm, Form).Height - posForm.DetailPanel.Top + 2
            posForm = Nothing
        End If
    End Sub

    Private Sub PinTextBox_GotFocus(sender As Object, e As EventArgs) Handles PinTextBox.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Checks the typed PIN against the database. Only when it is accepted does it reveal the
    ''' buttons that suit the calling form; every later action depends on this running first.
    ''' </summary>
    Private Sub PinTextBox_Validated(sender As Object, e As EventArgs) Handles PinTextBox.Validated
        Dim vA As Boolean
        Dim sqlC As New MySqlCommand
        Const vbL$ = "Form PinEntryForm Validated Error"

        Try
            ' A new connection replaces the field on every validation. FormClosed closes whichever
            ' one is current if it is still open.
            pinConnection = New MySqlConnection(AppConfig.ConnectionString)
            pinConnection.Open()
            ' IsExactMatch picks the table: staff, or fos_user with its columns aliased. Both
            ' queries return rows with the same column names, so the reader code below serves
            ' either.
            If IsExactMatch Then
                sqlC = New MySqlCommand("Select ino,name,passwd,branch,till,active,email from staff where passwd=@pin and active<>0", pinConnection)
            Else
                sqlC = New MySqlCommand("Select last_name as name,password as passwd,branch,pos_till as till,live as active,email from fos_user where password=@pin and live<>0", pinConnection)
            End If
            ' The PIN goes in as a parameter, trimmed of surrounding spaces, and only rows with a
            ' non-zero active or live flag match.
            sqlC.Parameters.AddWithValue("@pin", PinTextBox.Text.Trim())
            Dim sqlDR As MySqlDataReader = sqlC.ExecuteReader()
            ' With no match, the reader and connection are closed, the box is cleared and
            ' refocused, and every option button keeps its current visibility.
            If Not sqlDR.HasRows Then
                TimedMessageBox.ShowTimedMessageBox("Incorrect Password", "Password Incorrect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)
                sqlDR.Close()
                pinConnection.Close()
                PinTextBox.Text = String.Empty : PinTextBox.Focus()
                Exit Sub
            End If
            ' Each matching row is checked in turn. If any row's till value, formatted as
            ' dd/MM/yyyy text, compares lower than today's date formatted the same way, the PIN is
            ' rejected like a wrong one.
            While sqlDR.Read
                If Format(sqlDR("till"), "dd/MM/yyyy") < Format(Today, "dd/MM/yyyy") Then
                    TimedMessageBox.ShowTimedMessageBox("Pos Till Out-of-Date", "Password Incorrect", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                    sqlDR.Close()
                    pinConnection.Close()
                    PinTextBox.Text = String.Empty : PinTextBox.Focus()
                    Exit Sub
                End If
            End While
            ' The reader must be closed before the connection. Both are released here, before any
            ' button logic runs.
            sqlDR.Close()
            pinConnection.Close()

            ' Disabling the box keeps the accepted PIN from being edited and validated again while
            ' the revealed buttons are in use.
            PinTextBox.Enabled = False

            ' Sales-screen caller. When AutoRefresh is off, Fourth and DigitOne are shown. Fifth
            ' is shown only when _showReports is off, and First only when PrintButton's text
            ' starts with "Kiosk". When AutoRefresh is on, First is always shown, and the
            ' row-based buttons only when the grid has rows.
            If CallerForm Is AppContext.Current.m_SalesForm2 Then
                Dim myPay As SalesForm2 = AppContext.Current.SalesForm2
                If Not myPay.AutoRefresh Then
                    FourthOptionButton.Visible = True
                    DigitOneButton.Visible = True
                    If Not AppContext.Current.MainForm3._showReports Then FifthOptionButton.Visible = True
                    If Strings.Left(myPay.PrintButton.Text, 5) = "Kiosk" Then FirstOptionButton.Visible = True
                Else
                    FirstOptionButton.Visible = True
                    If myPay.ResultsGrid.RowCount > 0 Then
                        SecondOptionButton.Visible = True
                        NinthOptionButton.Visible = True
                        DigitTwoButton.Visible = True
                        DigitThreeButton.Visible = True
                        DigitFourButton.Visible = True
                    End If
                End If
                ' Eleventh (totals) is shown only when the main form is in neither TillClosure nor
                ' DayVoid state and the grid has at least one row.
                If AppContext.Current.MainForm3.CurrentState <> TransactionKind.TillClosure And AppContext.Current.MainForm3.CurrentState <> TransactionKind.DayVoid And myPay.ResultsGrid.RowCount > 0 Then EleventhOptionButton.Visible = True
                myPay = Nothing
            End If

            ' Table-grid caller. The selected button's status is refreshed first, so OriginalColor
            ' reflects the current state. Sixth appears only for LightGreen, and Seventh always
            ' appears.
            If CallerForm Is AppContext.Current.m_ButtonGridForm Then
                Dim myR As ButtonGridForm = AppContext.Current.ButtonGridForm
                myR.RefreshTableStatus(CStr(myR.SelectedButton.Tag), myR.SelectedButton, myR.SelectedButton.AccessibleDescription)
                Select Case CType(myR.OriginalColor, Color)
                    Case Color.LightGreen
                        SixthOptionButton.Visible = True
                    Case Else
                End Select
                SeventhOptionButton.Visible = True
                myR = Nothing
            End If

            ' Sales-list caller. Eighth is shown only when the list has rows; otherwise a prompt
            ' asks the user to select an entry.
            If CallerForm Is AppContext.Current.m_SalesForm Then
                If AppContext.Current.SalesForm.resultsGrid.RowCount > 0 Then
                    vA = True
                    EighthOptionButton.Visible = True
                End If
                If vA = False Then TimedMessageBox.ShowTimedMessageBox("Select an Entry First", "Password Incorrect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000.0F)
            End If

        Catch Exception As Exception
            Try
                ' Capture builds the message shown here and is called again in the Finally below.
                ' Each exception therefore passes through Capture twice, even if showing the
                ' message throws.
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 381, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 384, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Blocks the selected table. It rechecks the table's status, asks for confirmation, and then
    ''' loads its order in DayVoid and Delete mode through the shared journal.
    ''' </summary>
    Private Sub SixthOptionButton_Click(sender As Object, e As EventArgs) Handles SixthOptionButton.Click
        If sender.Enabled = False Or sender.Visible = False Then Exit Sub
        Dim journal As SalesJournal
        Dim gridForm As ButtonGridForm
        Const vbL$ = "Form PinEntryForm bth Click"
        Try
            gridForm = AppContext.Current.ButtonGridForm
            Select Case sender.Name
                Case SixthOptionButton.Name
                    ' Without a selected button there is nothing to block. The PIN form stays open
                    ' in that case.
                    If gridForm.SelectedButton Is Nothing Then Exit Sub
                    ' If the table status cannot be refreshed, this form closes rather than
                    ' continuing with stale data.
                    If Not gridForm.RefreshTableStatus(CStr(gridForm.SelectedButton.Tag), gridForm.SelectedButton, gridForm.SelectedButton.AccessibleDescription) Then Me.Close() : Exit Sub
                    ' Proceeds only when the table's colour is still LightGreen after the refresh
                    ' and its button is enabled. Otherwise the handler exits silently.
                    If CType(gridForm.OriginalColor, Color) <> Color.LightGreen Or Not gridForm.SelectedButton.Enabled Then Exit Sub
                    If DialogResult.No = TimedMessageBox.ShowTimedMessageBox("Process Due to Return", "Are You Certain You Want to Block " + gridForm.SelectedButton.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0.0F) Then
                        SixthOptionButton.Focus()
                        Exit Sub
                    End If
                    ' State, order type, TerminalId (from the button's Tag) and Grade (from its
                    ' AccessibleName) are all set before LoadOrderDetails, which receives
                    ' TerminalId from the journal.
                    AppContext.Current.MainForm3.CurrentState = TransactionKind.DayVoid
                    AppContext.Current.SalesForm2.OrderType = OrderMode.Delete
                    With AppContext.Current.SalesForm2.Session
                        .TerminalId = CStr(AppContext.Current.ButtonGridForm.SelectedButton.Tag)
                        .Grade = AppContext.Current.ButtonGridForm.SelectedButton.AccessibleName
                    End With
                    journal = AppContext.Current.SalesForm2.Session
                    ' CloseOnExit stays False while the order loads and is set True only after a
                    ' successful load.
                    AppContext.Current.ButtonGridForm.CloseOnExit = False
                    ' The journal's own fields are passed back into its loader together with the
                    ' grid form's HasError.
                    If Not journal.LoadOrderDetails(journal._saleNumber, journal.TerminalId, AppContext.Current.MainForm3.CurrentState, journal.KeyValue, journal.Operator, journal.Header, journal.Footer, journal.Reference, journal.Comment, journal.Attachment, journal.Location2, journal.Folder, journal.Department, journal.Notes, journal._barcode, journal._remarkOne, journal.DiscountMode, journal.Interest, journal.Term, journal.Plan, journal.Schedule, journal.Cap, journal.Auditor, journal.Floor, journal.Ceiling, journal.Spread, journal.Premium, journal.Penalty, journal.Bonus, journal.Commission, journal.Fare, journal.Charge, journal.Supervisor, journal.ClosureNote, journal.ArchiveNote, journal.ShippingAddress, journal.Destination, AppContext.Current.ButtonGridForm.HasError, False) Then
                        ' On a failed load the main form returns to the None state. The PIN form
                        ' closes only when HasError is set; otherwise it stays open for another
                        ' try.
                        AppContext.Current.MainForm3.CurrentState = TransactionKind.None
                        If AppContext.Current.ButtonGridForm.HasError Then Me.Close()
                        Exit Sub
                    End If
                    AppContext.Current.ButtonGridForm.CloseOnExit = True
                    journal = Nothing
                    gridForm.CloseOnExit = True
                    ' After a successful load the grid form closes with CloseOnExit on, and this
                    ' form follows.
                    gridForm.Close()
                    Me.Close()
                    Exit Sub
                Case Else
            End Select
            gridForm = Nothing
        Catch Exception As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 458, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 461, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets SkipAuthorisation on the grid form and closes; nothing else happens here.
    ''' </summary>
    Private Sub SeventhOptionButton_Click(sender As Object, e As EventArgs) Handles SeventhOptionButton.Click
        If sender.Enabled = False Or sender.Visible = False Then Exit Sub
        AppContext.Current.ButtonGridForm.SkipAuthorisation = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the selected sales-list entry. It confirms with the user, loads the order and its
    ''' rows in DayVoid and Delete mode, and then closes the list.
    ''' </summary>
    Private Sub EighthOptionButton_Click(sender As Object, e As EventArgs) Handles EighthOptionButton.Click
        If sender.Enabled = False Or sender.Visible = False Then Exit Sub
        ' Rechecked here because F8 can reach this handler directly.
        If AppContext.Current.SalesForm.resultsGrid.RowCount = 0 Then Exit Sub
        Dim journal As SalesJournal
        Dim salesList As SalesForm
        Const vbL$ = "Form PinEntryForm bD Click"
        Try
            salesList = AppContext.Current.SalesForm
            Select Case sender.Name
                Case EighthOptionButton.Name
                    If DialogResult.No = TimedMessageBox.ShowTimedMessageBox("Remove Drink", "Remove " + AppContext.Current.SalesForm.resultsGrid("Name", AppContext.Current.SalesForm.resultsGrid.CurrentCell.RowIndex).Value, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0.0F) Then
                        EighthOptionButton.Focus()
                        Exit Sub
                    End If
                    AppContext.Current.MainForm3.CurrentState = TransactionKind.DayVoid
                    AppContext.Current.SalesForm2.OrderType = OrderMode.Delete
                    With AppContext.Current.SalesForm2.Session
                        ' Grade comes from the row's Name cell and TerminalId from its Table cell,
                        ' both set before the journal loads the order.
                        .Grade = CStr(AppContext.Current.SalesForm.resultsGrid("Name", AppContext.Current.SalesForm.resultsGrid.CurrentCell.RowIndex).Value)
                        .TerminalId = CStr(AppContext.Current.SalesForm.resultsGrid("Table", AppContext.Current.SalesForm.resultsGrid.CurrentCell.RowIndex).Value)
                    End With
                    journal = AppContext.Current.SalesForm2.Session
                    ' IsConfirmed stays False until the order details have loaded; CloseRequested
                    ' is passed in and decides whether a failed load closes this form.
                    AppContext.Current.SalesForm.IsConfirmed = False
                    If Not journal.LoadOrderDetails(journal._saleNumber, journal.TerminalId, AppContext.Current.MainForm3.CurrentState, journal.KeyValue, journal.Operator, journal.Header, journal.Footer, journal.Reference, journal.Comment, journal.Attachment, journal.Location2, journal.Folder, journal.Department, journal.Notes, journal._barcode, journal._remarkOne, journal.DiscountMode, journal.Interest, journal.Term, journal.Plan, journal.Schedule, journal.Cap, journal.Auditor, journal.Floor, journal.Ceiling, journal.Spread, journal.Premium, journal.Penalty, journal.Bonus, journal.Commission, journal.Fare, journal.Charge, journal.Supervisor, journal.ClosureNote, journal.ArchiveNote, journal.ShippingAddress, journal.Destination, AppContext.Current.SalesForm.CloseRequested, False) Then
                        AppContext.Current.MainForm3.CurrentState = TransactionKind.None
                        If AppContext.Current.SalesForm.CloseRequested Then Me.Close()
                        Exit Sub
                    End If
                    AppContext.Current.SalesForm.IsConfirmed = True
                    ' IsArchived is True only around LoadSaleRows and is cleared after a
                    ' successful load.
                    journal.IsArchived = True
                    ' Rows are loaded into SalesForm2's grid using that form's connections and
                    ' amount fields.
                    If Not journal.LoadSaleRows(journal._saleNumber, journal.TerminalId, journal.Grade, AppContext.Current.MainForm3.CurrentState, AppContext.Current.SalesForm2.OrderType, AppContext.Current.SalesForm2.ResultsGrid, AppContext.Current.SalesForm2.LocalConnection, AppContext.Current.SalesForm2.ReaderConnection, AppContext.Current.MainForm3.SessionText074, AppContext.Current.SalesForm2.BaseAmount, AppContext.Current.SalesForm2.AmountPaid, AppContext.Current.SalesForm2.ItemCount, AppContext.Current.SalesForm2.ImagePath) Then
                        ' A failed row load resets the state to None and closes this form, leaving
                        ' the sales list open.
                        AppContext.Current.MainForm3.CurrentState = TransactionKind.None
                        Me.Close()
                        Exit Sub
                    End If
                    journal.IsArchived = False
                    journal = Nothing
                    ' The list is closed with IsConfirmed True, marking a completed removal.
                    salesList.IsConfirmed = True
                    salesList.Close()
                    Me.Close()
                    Exit Sub
                Case Else
            End Select
            salesList = Nothing
        Catch Exception As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 552, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(Exception, vbL$ + " (", "System.vb)", 555, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens NoSaleForm modally. When IsExactMatch is set, the PIN check then runs again on the
    ''' box's current text, which reveals the buttons again.
    ''' </summary>
    Private Sub ExtraButton_Click(sender As Object, e As EventArgs) Handles ExtraButton.Click
        If ExtraButton.Enabled = False Or ExtraButton.Visible = False Then Exit Sub
        AppContext.Current.NoSaleForm.ShowDialog()
        If IsExactMatch Then Call PinTextBox_Validated(PinTextBox, Nothing)
    End Sub
End Class
