''' <summary>
''' A MySQL lookup dialog that searches a table for matching rows, shows them in a grid, and returns
''' either one item name or a set of ticked rows to the main form. Load opens the connection. Shown
''' clears the search box and runs the search handler, which rebuilds the adapter query, refills the
''' shared DataSet and binds it through _bindingSource. RefreshResults then enables or disables the
''' action buttons by row count. Keyboard shortcuts reuse the same button and grid handlers. A
''' failed connection or query sets _closeRequested, and Shown closes the form if that flag is
''' already set.
''' </summary>
Public NotInheritable Class RecordPickerForm

    ''' <summary>
    ''' Replaced in Load by a connection built from AppConfig.ConnectionString; FormClosed closes it
    ''' if it is still open.
    ''' </summary>
    Dim cn1 As New MySql.Data.MySqlClient.MySqlConnection
    ''' <summary>
    ''' Cleared and refilled by every search and every requery; its first table is what the grid
    ''' shows through _bindingSource.
    ''' </summary>
    Dim ds1 As New DataSet
    ''' <summary>
    ''' Its SelectCommand is rebuilt on each search text change, and RefreshResults(False) refills
    ''' using whichever command was set last.
    ''' </summary>
    Dim da1 As New MySql.Data.MySqlClient.MySqlDataAdapter

    ''' <summary>
    ''' Set when opening the connection or running a query fails; Shown reads it to close the form
    ''' before any search runs.
    ''' </summary>
    Public _closeRequested As Boolean

    ''' <summary>
    ''' The dtCUID value RefreshResults(False) looks up to reposition the grid; callers assign it
    ''' before asking for a requery.
    ''' </summary>
    Public _pendingRowKey As Integer
    ''' <summary>
    ''' Sits between ds1's first table and the grid so RefreshResults can move the current row with
    ''' Find.
    ''' </summary>
    Public _bindingSource As New BindingSource

    Private Sub RecordPickerForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = AppContext.Current.MainForm
    End Sub

    Private Sub RecordPickerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        'DISCONECTION OF USED CONNECTION
        If cn1.State = ConnectionState.Open Then
            cn1.Close()
        End If
        ' Disposes the form as soon as it is closed, so this instance cannot be shown again.
        MyBase.Dispose()
    End Sub

    Private Sub RecordPickerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' An apostrophe without Shift acts as Tab; suppressing the key press keeps the character
        ' out of the focused box.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
            e.SuppressKeyPress = True
            SendKeys.Send(vbTab)
        End If

        ' Passing Nothing as the event args is safe because the click handlers read only
        ' CurrentCell; Exit Sub stops the later Enter-to-Tab and other checks from also firing.
        If e.KeyCode = Keys.Space And ActiveControl Is ResultsGrid Then
            ResultsGrid_CellMouseClick(ResultsGrid, Nothing)
            Exit Sub
        End If

        ' This check must come before the general Enter check below, otherwise Enter in the grid
        ' would move focus instead of accepting the row.
        If e.KeyCode = Keys.Return And ActiveControl Is ResultsGrid Then
            ResultsGrid_CellMouseDoubleClick(ResultsGrid, Nothing)
            Exit Sub
        End If

        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            SendKeys.Send(vbTab)
        End If

        ' Each shortcut handler checks its own button's Enabled state, so a disabled button also
        ' disables its key.
        If e.KeyCode = Keys.Escape Then
            CloseButton_Click(CloseButton, Nothing)
        End If

        If e.KeyCode = Keys.F8 Then
            ConfirmButton_Click(ConfirmButton, Nothing)
        End If

        If e.KeyCode = Keys.F9 Then
            ClearSearchButton_Click(ClearSearchButton, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            SelectButton_Click(SelectButton, Nothing)
        End If

        ' Up and Down in the search box move focus into the grid and step the selection by one
        ' row.
        If e.KeyCode = Keys.Up And ActiveControl Is SearchBox Then
            GridUpButton_Click(GridUpButton, Nothing)
        End If

        If e.KeyCode = Keys.Down And ActiveControl Is SearchBox Then
            GridDownButton_Click(GridDownButton, Nothing)
        End If
    End Sub

    Private Sub RecordPickerForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            cn1 = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            cn1.Open()
        Catch ex As Exception
            Try
                _closeRequested = True
                ' Capture runs here to build the shown message and runs again in Finally whatever
                ' the message box does.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "bt_Load", "RecordPickerForm", 59, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error:" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "bt_Load", "RecordPickerForm", 61, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Sub RecordPickerForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Skips the first query when Load could not open the connection.
        If _closeRequested = True Then
            Me.Close()
            Exit Sub
        End If
        ' Setting the text raises TextChanged only if it was not already empty, so the handler is
        ' called directly to make sure the first query always runs.
        SearchBox.Text = String.Empty
        SearchBox_TextChanged(SearchBox, Nothing)
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        If CloseButton.Enabled = True Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' With skiprequery False, refills ds1 with the current SelectCommand and moves to the row
    ''' whose dtCUID equals _pendingRowKey. With True, it only updates button states. Example: zero
    ''' rows disables Up, Down, Select and Confirm; any row count above zero enables all four.
    ''' </summary>
    Public Sub RefreshResults(ByVal skiprequery As Boolean)
        Try

            If skiprequery = False Then
                ds1.Clear()
                da1.Fill(ds1)
                _bindingSource.Position = _bindingSource.Find("dtCUID", _pendingRowKey)
            End If

            If ResultsGrid.RowCount = 0 Then
                GridUpButton.Enabled = False
                GridDownButton.Enabled = False
                SelectButton.Enabled = False
                ConfirmButton.Enabled = False
            Else
                GridUpButton.Enabled = True
                GridDownButton.Enabled = True
                SelectButton.Enabled = True
                ConfirmButton.Enabled = True
            End If
        Catch ex As Exception
            Try
                _closeRequested = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "findTools", "RecordPickerForm", 108, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error:" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "findTools", "RecordPickerForm", 110, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Shared by double-click, Enter in the grid and the Select button. It copies the current row's
    ''' dtitmName to the main form's order, flags the lookup as accepted, and closes. The RowCount
    ''' guard prevents reading CurrentCell when the grid is empty.
    ''' </summary>
    Private Sub ResultsGrid_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles ResultsGrid.CellMouseDoubleClick
        If ResultsGrid.RowCount = 0 Then
            Exit Sub
        End If
        AppContext.Current.MainForm.Order.SelectedItemName = ResultsGrid("dtitmName", ResultsGrid.CurrentCell.RowIndex).Value
        AppContext.Current.MainForm.LookupAccepted = True
        Me.Close()

    End Sub

    Private Sub GridUpButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GridUpButton.Click
        If GridUpButton.Enabled = False Then
            Exit Sub
        End If
        ' Focus must move to the grid first, because SendKeys delivers the arrow key to the
        ' focused control.
        ResultsGrid.Focus()
        SendKeys.Send("{UP}")
    End Sub

    Private Sub GridDownButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GridDownButton.Click
        If GridDownButton.Enabled = False Then
            Exit Sub
        End If
        ResultsGrid.Focus()
        SendKeys.Send("{DOWN}")
    End Sub

    Private Sub SearchBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBox.GotFocus
        ' Selects the whole search text on entry so typing replaces it.
        sender.SelectAll()
    End Sub

    Private Sub SearchBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBox.TextChanged
        Try
            ' Runs on every text change, so each keystroke re-queries the database.
            ds1.Clear()
            ResultsGrid.DataSource = ds1
            ' Matches rows whose dtitmName or dtCUID equals the search text exactly, or whose
            ' dtCurGen equals AppConfig.SettingNumber05, in the table named by
            ' AppConfig.SettingText02. An empty search therefore still returns the dtCurGen
            ' matches.
            da1.SelectCommand = New MySql.Data.MySqlClient.MySqlCommand("" _
             + "SELECT " _
             + "sel," _
             + "dtitmName," _
             + "dtUoM," _
             + "dtCurGen," _
             + "dtUnPx," _
             + "dtDateUpdated," _
             + "dtdtUpdatedTick," _
             + "dtCUID" _
             + " FROM " + AppConfig.SettingText02 + "" _
             + " WHERE " _
             + "dtitmName=@search" _
             + " OR dtCUID=@search" _
             + " OR dtCurGen=" + AppConfig.SettingNumber05.ToString + "", cn1)
            da1.SelectCommand.Parameters.AddWithValue("@search", SearchBox.Text)

            da1.Fill(ds1)
            ' Tables(0) is the table created by the Fill just above.
            _bindingSource.DataSource = ds1.Tables(0)
            ' Keeps the grid's own columns, which the handlers index by the names sel, dtitmName
            ' and dtdtUpdatedTick.
            ResultsGrid.AutoGenerateColumns = False
            ResultsGrid.DataSource = _bindingSource
            ' True skips a second fill, since ds1 was just filled.
            RefreshResults(True)
        Catch ex As MySql.Data.MySqlClient.MySqlException
            Try
                _closeRequested = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TextBox1_TextChanged", "RecordPickerForm", 182, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error:" + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "TextBox1_TextChanged", "RecordPickerForm", 184, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub


    Private Sub SearchBox_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles SearchBox.Validated

    End Sub

    Private Sub ClearSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearSearchButton.Click
        If ClearSearchButton.Enabled = False Then
            Exit Sub
        End If
        ' Emptying the text raises TextChanged, which re-runs the search, unless the box was
        ' already empty.
        SearchBox.Text = String.Empty
        SearchBox.Focus()
    End Sub

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton.Click
        If SelectButton.Enabled = False Or ResultsGrid.RowCount = 0 Then
            Exit Sub
        End If
        ResultsGrid_CellMouseDoubleClick(ResultsGrid, Nothing)
    End Sub

    ''' <summary>
    ''' A row counts as ticked when sel is 1 or True. The first ticked row's dtdtUpdatedTick becomes
    ''' the reference, and later ticked rows with a different value are unticked with a message.
    ''' Example: A ticked with 'x', B ticked with 'y', C unticked gives A kept, B cleared, and C set
    ''' to 0.
    ''' </summary>
    Private Sub ConfirmButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConfirmButton.Click
        If ConfirmButton.Enabled = False Or ConfirmButton.Visible = False Or ResultsGrid.RowCount = 0 Then
            Exit Sub
        End If
        Dim x As Integer
        Dim anyTicked As Boolean
        Dim firstUpdatedTick As String = String.Empty

        For x = 0 To ResultsGrid.RowCount - 1
            If ResultsGrid("sel", x).Value = 1 Or ResultsGrid("sel", x).Value = True Then
                anyTicked = True

                ' If the reference row's value is empty, the next ticked row becomes the
                ' reference.
                If firstUpdatedTick = String.Empty Then
                    firstUpdatedTick = ResultsGrid("dtdtUpdatedTick", x).Value
                End If

                If firstUpdatedTick <> ResultsGrid("dtdtUpdatedTick", x).Value Then
                    ResultsGrid("sel", x).Value = 0
                    TimedMessageBox.ShowTimedMessageBox("'" + firstUpdatedTick + "' already Selected. 'Single Item Up Only' filterred.", "Item(s)" + ResultsGrid("dtitmName", x).Value, MessageBoxButtons.OK, MessageBoxIcon.Error, 0.0F)
                    ResultsGrid.Refresh()
                End If
            Else
                ResultsGrid("sel", x).Value = 0
            End If
        Next x

        If anyTicked = False Then
            TimedMessageBox.ShowTimedMessageBox("No Items are Selected!", "sel", MessageBoxButtons.OK, MessageBoxIcon.Error, 0.0F)
            Exit Sub
        End If

        ' Hides instead of closing, so FormClosed does not run and the connection and the ticked
        ' grid stay alive; disabling the form blocks further input.
        AppContext.Current.MainForm.LookupAccepted = True
        AppContext.Current.MainForm.Order.ItemsConfirmed = True
        Me.Enabled = False
        Me.Hide()

    End Sub

    Private Sub ResultsGrid_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles ResultsGrid.CellMouseClick
        If ResultsGrid.RowCount = 0 Then
            Exit Sub
        End If
        ' Toggles the current row's first column: 0 becomes 1, and any other value, including
        ' True, becomes 0.
        If ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value = 0 Then
            ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value = 1
            Exit Sub
        End If
        ResultsGrid(0, ResultsGrid.CurrentCell.RowIndex).Value = 0
    End Sub

End Class
