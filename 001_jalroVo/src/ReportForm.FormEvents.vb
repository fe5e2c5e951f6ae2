' Event handlers for the form that recalls a saved billing by reference number. Load reads session
' flags from the shared main form to choose the mode, stored in _currentMode, and which buttons
' show. Shown then runs a one-time setup: it fills the grid's header values, checks the date
' against a configured date, reads the billing total from MySQL and loads prices in mode "1". Key
' presses are routed to the same handlers the buttons use, and closing releases the connection and
' the dialogs held in AppContext.
Imports MySql.Data.MySqlClient

Partial Public Class ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets these controls be named in Handles clauses; GetStartButton is also passed as
    ''' the sender when F7 opens the total dialog.
    ''' </summary>
    Friend WithEvents GetEditButton As System.Windows.Forms.Button
    Friend WithEvents GetDeleteButton As System.Windows.Forms.Button
    Friend WithEvents GetPrintButton As System.Windows.Forms.Button
    Friend WithEvents GetExportButton As System.Windows.Forms.Button
    Friend WithEvents GetSearchButton As System.Windows.Forms.Button
    Friend WithEvents GetRefreshButton As System.Windows.Forms.Button
    Friend WithEvents GetResetButton As System.Windows.Forms.Button
    Friend WithEvents GetOpenPanelButton As System.Windows.Forms.Button
    Friend WithEvents GetStartButton As System.Windows.Forms.Button
    Friend WithEvents GetTotalLabel As System.Windows.Forms.Label
    Friend WithEvents GetCountLabel As System.Windows.Forms.Label

    Private Sub OnFormLoad(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, not only once, so AppConfig.ParentForm points back to the
        ' shared ReportForm each time focus returns to it.
        AppConfig.ParentForm = AppContext.Current.ReportForm
    End Sub

    Private Sub OnFormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _connection.State = ConnectionState.Open Then _connection.Close()
        ' The display form and tender dialog held in AppContext are disposed here along with this
        ' form, so they cannot be shown again after it closes.
        AppContext.Current.DisplayForm.Dispose() : AppContext.Current.TenderDialog.Dispose() : MyBase.Dispose()
    End Sub

    Private Sub OnKeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Down and Up move focus only when one of these eight input boxes is active, by sending
        ' Tab or Shift+Tab; the key press itself is suppressed so the box does not get it.
        If e.KeyCode = Keys.Down And (ActiveControl Is InputBox12 Or ActiveControl Is InputBox4 Or ActiveControl Is InputBox5 Or ActiveControl Is InputBox7 Or ActiveControl Is InputBox9 Or ActiveControl Is InputBox15 Or ActiveControl Is InputBox17 Or ActiveControl Is InputBox18) Then : e.SuppressKeyPress = True : SendKeys.Send("{TAB}") : End If
        If e.KeyCode = Keys.Up And (ActiveControl Is InputBox12 Or ActiveControl Is InputBox4 Or ActiveControl Is InputBox5 Or ActiveControl Is InputBox7 Or ActiveControl Is InputBox9 Or ActiveControl Is InputBox15 Or ActiveControl Is InputBox17 Or ActiveControl Is InputBox18) Then : e.SuppressKeyPress = True : SendKeys.Send("+{TAB}") : End If
        ' Enter acts as Tab for whichever control has focus.
        If e.KeyCode = Keys.Enter Then : e.SuppressKeyPress = True : SendKeys.Send("{TAB}") : End If
        If e.KeyCode = Keys.F5 Then : ExitButtonClick(ActionButton47, Nothing) : End If
        If e.KeyCode = Keys.F7 Then : ShowTotalDialog(GetStartButton, Nothing) : End If
        If e.KeyCode = Keys.F8 Then : HidePanelAndFocus(ActionButton48, Nothing) : End If
        If e.KeyCode = Keys.F9 Then : PreviewClick(ActionButton49, Nothing) : End If
        If e.KeyCode = Keys.Escape Then : OnExitClick(ActionButton11, Nothing) : End If
        ' Focus moves to ActionButton1 before the save handler runs, so any pending edit in an
        ' input box is left before saving.
        If e.KeyCode = Keys.F11 Then : ActionButton1.Focus() : OnSaveClick(ActionButton1, Nothing) : End If
    End Sub

    Private Sub OnRefreshState(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim df As MainForm3 = AppContext.Current.MainForm3
        _currentMode = df.SessionText114
        If df.SessionText115 = "0" Then : ActionButton47.Enabled = False : ActionButton47.Visible = False : End If
        If df.SessionText089 = "0" Then : ActionButton49.Enabled = False : ActionButton49.Visible = False : End If
        ' Order matters: this runs before the two flag checks below, so either flag can override
        ' the mode taken from SessionText114.
        If _currentMode = "0" Then : ActionButton1.Enabled = False : ActionButton1.Visible = False : End If
        ' Each one-shot flag on the main form is reset after use. If both are set, the licensed
        ' branch runs last and wins: mode becomes "0" and ActionButton1 stays hidden.
        If df._isTrialExpired Then : _currentMode = "1" : ActionButton1.Enabled = True : ActionButton1.Visible = True : df._isTrialExpired = False : ActionButton47.Enabled = False : ActionButton47.Visible = False : End If
        If df._isLicensed Then : _currentMode = "0" : ActionButton47.Enabled = True : ActionButton47.Visible = True : df._isLicensed = False : ActionButton1.Enabled = False : ActionButton1.Visible = False : ActionButton49.Enabled = False : ActionButton49.Visible = False : End If
        If df.SessionText142 = "1" Then : GetStartButton.Visible = True : GetStartButton.Enabled = True : GetTotalLabel.Visible = True : GetCountLabel.Visible = True : End If
        ' Uses _currentMode after the flag overrides above, so the total fields and ActionButton42
        ' appear only in the final mode "1".
        If df.SessionText121 = "1" And _currentMode = "1" Then : InputBox18.Visible = True : InputBox22.Visible = True : InputBox30.Visible = True : ActionButton42.Visible = True : End If
        df = Nothing
    End Sub

    Private Sub OnShown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Checked before setup, so a close requested before the form first appears skips all
        ' database work.
        If CloseRequested Then : Close() : Exit Sub : End If
        If Initialized = False Then
            Initialized = True
            ' If the date range cannot be loaded, the form closes before any grid values are set.
            If Not _printService.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53, Grid.StartDate, Grid.EndDate) Then : Close() : Exit Sub : End If
            With Grid
                .BusinessDate = Format(Now, "yyyy-MM-dd") : .DocumentType = AppConfig.SettingText02 : .SiteCode = AppConfig.SettingText05 : .DiscountMode = AppConfig.SettingText29 : ._notes = AppConfig.SettingText33
            End With
            ' Both sides are "yyyy-MM-dd" strings, so text order matches date order: "2024-03-05"
            ' > "2024-03-04". When this is true, End stops the whole application.
            If Format(Grid.BusinessDate, "yyyy-MM-dd") > Format(AppConfig.SettingDate01, "yyyy-MM-dd") Then : TimedMessageBox.ShowTimedMessageBox("Transaction date must not be ahead" + " (" + AppConfig.SettingText06 + ")" + " date. Your W-i-Fi connection may adjust date of transaction.", "Alert!", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000) : End : End If
            Amount = AppConfig.SettingNumber01
            InfoLabel19.Text = InfoLabel19.Text & ", Recall #: " & AppConfig.SettingNumber01.ToString
            ' The query returns at most one row: the total_bill with the highest type_of_transact
            ' for this branch and reference number.
            _connection = New MySqlConnection(AppConfig.ConnectionString) : _connection.Open() : _command = New MySqlCommand("select total_bill from tblpos_billings where branch=@branch and reference_no in (@reference_no) order by type_of_transact desc limit 1", _connection) : _command.Parameters.AddWithValue("@branch", Grid.DocumentType) : _command.Parameters.AddWithValue("@reference_no", AppConfig.SettingNumber01.ToString) : _reader = _command.ExecuteReader
            ' With no rows, the reader and connection are closed before the form closes.
            If _reader.HasRows = False Then : TimedMessageBox.ShowTimedMessageBox("Reference number does not exist!", "Alert!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000) : _reader.Close() : _connection.Close() : Close() : Exit Sub : End If
            With _reader
                While .Read
                    InputBox18.Text = Format(.Item("total_bill"), "#,##0.00")
                    InputBox22.Text = Format(.Item("total_bill"), "#,##0.00")
                    ' Total keeps the raw value, while both input boxes get it formatted as
                    ' "#,##0.00".
                    Total = .Item("total_bill")
                End While
            End With
            _reader.Close() : _connection.Close()
            If AppContext.Current.MainForm3.SessionText014 = "0" Then : ActionButton48.Visible = False : End If
            InputBox30.Text = "0.00"
            ' AndAlso means LoadPrices is called only in mode "1". When it returns False, the rest
            ' of the setup is skipped.
            If _currentMode = "1" AndAlso LoadPrices() = False Then : Exit Sub : End If
            If _currentMode = "0" Then
                InfoLabel13.Visible = False : InfoLabel44.Visible = False : InfoLabel43.Visible = False : InfoLabel39.Visible = False : InfoLabel40.Visible = False : InfoLabel41.Visible = False : InfoLabel20.Visible = False : InfoLabel21.Visible = False : InfoLabel38.Visible = False
            End If
            If AppContext.Current.MainForm3.SessionText142 = "1" Then : AppContext.Current.TenderDialog.ShowDialog() : End If
            GetCountLabel.Text = Format(Balance, "#,##0.00")
            ' Initial focus goes to the total field if it is visible, otherwise to the first item
            ' box.
            If InputBox18.Visible = True Then : InitializeRowColors(ActionButton42, Nothing) : InputBox18.SelectAll() : ElseIf InputBox12.Visible = True Then : OnItem1Enter(InputBox12, Nothing) : End If
        End If
    End Sub

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles ActionButton11.Click
        ' When ActionButton11 is disabled, Escape does nothing. Answering No keeps the form open
        ' and returns focus to InputBox12.
        If ActionButton11.Enabled = True Then : If TimedMessageBox.ShowTimedMessageBox("Do you really want to exit the Point-of-Sale?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = DialogResult.No Then : InputBox12.Focus() : Exit Sub : End If : Else : Exit Sub : End If
        ' The main form is marked closed and idle before this form closes.
        With AppContext.Current.MainForm3 : .PosClosed = True : .CurrentState = TransactionKind.Idle : End With
        Close()
    End Sub
End Class
