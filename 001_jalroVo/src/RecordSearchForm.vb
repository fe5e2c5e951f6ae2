' A customer lookup dialog that opens a MySQL connection on load and reruns a search whenever the
' search box text changes. Each search rebuilds the adapter's command, fills the shared DataSet
' and binds its first table to the grid through RecordBindings. RefreshGrid then enables or
' disables the Select, Previous and Next buttons by row count. Keys are routed through KeyDown to
' the same button handlers a mouse uses. Choosing a row writes its first-column value into the
' main screen's OrderSettings and closes the form. Any caught error sets LoadFailed, and Shown
' closes the form if the load failed.
Imports MySql.Data.MySqlClient

Public NotInheritable Class RecordSearchForm

    ''' <summary>
    ''' Replaced in Load by a connection built from the configured string. Every search command uses
    ''' it, and FormClosed closes it.
    ''' </summary>
    Private sqlconn As New MySqlConnection
    ''' <summary>
    ''' ds1 and da1 are reused by every search, and each text change replaces da1's SelectCommand.
    ''' RefreshGrid(False) therefore refills using whichever query ran last.
    ''' </summary>
    Private ds1 As New DataSet
    Private da1 As New MySqlDataAdapter

    Public LoadFailed As Boolean
    ''' <summary>
    ''' RefreshGrid uses this to restore the grid position after a full refill by finding the
    ''' matching "cust_id".
    ''' </summary>
    Public SelectedId As Integer
    Public RecordBindings As New BindingSource
    ''' <summary>
    ''' Marks that the handler itself sent the apostrophe, so the synthetic keystroke from SendKeys
    ''' is let through rather than replaced again.
    ''' </summary>
    Private apostropheSent As Boolean

    Sub New()

        InitializeComponent()
    End Sub

    Private Sub RecordSearchForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        AppConfig.ParentForm = AppContext.Current.MainScreen

    End Sub

    Private Sub RecordSearchForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If sqlconn.State = ConnectionState.Open Then
            sqlconn.Close()
        End If
        Me.Dispose()
    End Sub

    Private Sub RecordSearchForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' An unshifted apostrophe press is suppressed and resent through SendKeys. That resent
        ' press arrives with the flag set, so it takes the ElseIf branch, clears the flag and goes
        ' through. Without the flag, each resend would trigger another.
        If e.KeyCode = Keys.Oem7 And e.Shift = False And Not apostropheSent Then
            e.SuppressKeyPress = True
            apostropheSent = True
            SendKeys.Send("'")
        ElseIf e.KeyCode = Keys.Oem7 Then
            apostropheSent = False
        End If
        ' Enter on the grid confirms the selection, and elsewhere Enter acts as Tab to move to the
        ' next control.
        If (e.KeyCode = Keys.Enter) And (Me.ActiveControl Is ResultsGrid) Then
            Me.SelectButton_Click(Me.SelectButton, Nothing)
            Exit Sub
        Else
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.CloseButton_Click(Me.CloseButton, Nothing)
        End If
        If e.KeyCode = Keys.F9 Then
            Me.ClearButton_Click(Me.ClearButton, Nothing)
        End If
        If e.KeyCode = Keys.F11 Then
            Me.SelectButton.Focus()
            Me.SelectButton_Click(Me.SelectButton, Nothing)
        End If

        ' Up and Down in the search box move the grid selection by one row. Focus stays on the
        ' grid afterwards.
        If e.KeyCode = Keys.Up And Me.ActiveControl Is SearchBox Then
            Me.PreviousButton_Click(Me.PreviousButton, Nothing)
        End If
        If e.KeyCode = Keys.Down And Me.ActiveControl Is SearchBox Then
            Me.NextButton_Click(Me.NextButton, Nothing)
        End If


        If e.KeyCode = Keys.Insert Then
            Me.AddButton_Click(Me.AddButton, Nothing)
        End If

    End Sub

    Private Sub RecordSearchForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try
            sqlconn = New MySqlConnection(AppConfig.ConnectionString)
            sqlconn.Open()

            AddButton.Enabled = True
            AddButton.Visible = True


        Catch ex As Exception
            Try
                LoadFailed = True

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Form Activate Error", "Search", 63, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Form Activate Error", "Search", 65, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub RecordSearchForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown fires after Load. A failed connection closes the form at once, and otherwise the
        ' first search runs with the current text.
        If LoadFailed Then
            Me.Close()
            Exit Sub
        End If

        SearchBox_TextChanged(SearchBox, Nothing)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click

        If CloseButton.Enabled = True Then
            Me.Close()
        End If

    End Sub

    Public Sub RefreshGrid(bindingOnly As Boolean)

        Try
            ' With bindingOnly True, only the button states are refreshed. Find returns -1 when
            ' SelectedId is absent from the refilled rows.
            If bindingOnly = False Then
                ds1.Clear()
                da1.Fill(ds1)
                RecordBindings.Position = RecordBindings.Find("cust_id", SelectedId)
            End If

            ' The handlers check Enabled, so disabling these buttons turns Enter, F11, Up and Down
            ' into no-ops on an empty result.
            If ResultsGrid.RowCount = 0 Then
                SelectButton.Enabled = False
                PreviousButton.Enabled = False
                NextButton.Enabled = False
            Else
                SelectButton.Enabled = True
                PreviousButton.Enabled = True
                NextButton.Enabled = True
            End If

        Catch ex As Exception
            Try
                LoadFailed = True

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Get Results Error", "Search", 112, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Get Results Error", "Search", 114, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click

        ' Guarded here because keyboard shortcuts and double-click call this directly, bypassing
        ' the button.
        If SelectButton.Enabled = True AndAlso ResultsGrid.RowCount <> 0 Then

            TopMost = False

            ' InputBox returns an empty string when cancelled, and that value is stored as it is.
            AppContext.Current.MainScreen.OrderSettings.ConfirmedSelection = InputBox(String.Empty, "Confirm your selection", String.Empty)

            Me.Top = -1

            AppContext.Current.LoginMenu.StubModule = True

            ' Reads the first grid column of the current row and converts it with CStr.
            AppContext.Current.MainScreen.OrderSettings.LastSelectedValue = CStr(ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value)
            Me.Close()
        End If
    End Sub

    Private Sub ResultsGrid_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles ResultsGrid.CellMouseDoubleClick

        If ResultsGrid.RowCount <> 0 Then
            Me.SelectButton_Click(Me.SelectButton, Nothing)
        End If

    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click

        If PreviousButton.Enabled = True Then
            ResultsGrid.Focus()
            ' The grid is focused first so the sent arrow key moves its selection rather than the
            ' caret.
            SendKeys.Send("{Up}")
        End If
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        If NextButton.Enabled = True Then
            ResultsGrid.Focus()
            SendKeys.Send("{Down}")
        End If
    End Sub

    Private Sub SearchBox_GotFocus(sender As Object, e As EventArgs) Handles SearchBox.GotFocus
        ' Selecting all the text lets new typing replace the previous query.
        sender.SelectAll()
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged

        Try
            ds1.Clear()
            ResultsGrid.DataSource = ds1
            ' The table name and row limit are joined into the SQL from AppConfig, while the
            ' search text goes only through parameters. For the text "12", @contains is "%12%" and
            ' @prefix is "12%". So cust_id 123 matches but 512 does not, while a cust_code of
            ' "A12" matches. Rows with the highest cust_cardpoints come first, cut at the limit.
            da1.SelectCommand = New MySqlCommand("SELECT cust_id," &
                                                "cust_company," &
                                                "cust_iwellmchipno," &
                                                "cust_cardpoints," &
                                                "cust_phone," &
                                                "cust_address " &
                                                "FROM " & AppConfig.SettingText03 & " WHERE cust_iwellmchipno LIKE @contains OR " &
                                                "cust_company LIKE @prefix OR " &
                                                "cust_address LIKE @contains OR " &
                                                "cust_phone LIKE @prefix OR " &
                                                "cust_code LIKE @contains OR " &
                                                "cust_id LIKE @prefix " &
                                                "ORDER BY cust_cardpoints DESC LIMIT " & AppConfig.SettingNumber05.ToString(), sqlconn)
            da1.SelectCommand.Parameters.AddWithValue("@contains", "%" & SearchBox.Text & "%")
            da1.SelectCommand.Parameters.AddWithValue("@prefix", SearchBox.Text & "%")

            da1.Fill(ds1)

            ' Fill always creates Tables(0), even when no rows match.
            RecordBindings.DataSource = ds1.Tables(0)

            ResultsGrid.AutoGenerateColumns = False
            ResultsGrid.DataSource = RecordBindings

            RefreshGrid(True)

        Catch ex As MySqlException
            Try
                LoadFailed = True

                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Database Lookup Error", "Search", 201, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error #" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Database Lookup Error", "Search", 203, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub SearchBox_Validated(sender As Object, e As EventArgs) Handles SearchBox.Validated
    End Sub

    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click

        If ClearButton.Enabled = True Then
            ' Clearing Text raises TextChanged, which reruns the search with an empty pattern.
            Me.SearchBox.Text = String.Empty
            Me.SearchBox.Focus()
        End If

    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click

        If AddButton.Enabled = True And AddButton.Visible = True Then
            ' Clearing the text reruns the search before the options dialog opens modally, and
            ' focus returns to the search box once it closes.
            SearchBox.Text = String.Empty
            AppContext.Current.OptionsScreen.ShowDialog()
            Me.SearchBox.Focus()
        End If
    End Sub

End Class
