' Loads one set of stock rows from a MySQL database into a grid when the form is first shown, and
' offers keyboard and button shortcuts over that grid. The Shown handler opens a connection and
' reads a date and a number from contable for the row keyed by AppConfig.SettingText01. It then
' fills a DataSet through an adapter filtered by those values, and binds its first table to the
' grid through a BindingSource. After binding, UpdateButtonState sets the Delete and Find buttons
' from the grid's row count, and KeyDown routes Enter, F9, Escape and F11 to tabbing, search,
' cancel and exit.
Imports MySql.Data.MySqlClient

Public NotInheritable Class StockListForm
    ''' <summary>
    ''' Guards the one-time load in the Shown handler; it is set to True before loading starts, so
    ''' any later Shown event skips the database work.
    ''' </summary>
    Dim mfirstload As Boolean = False
    Dim mbusy As Boolean
    ''' <summary>
    ''' Re-entrancy flag for SearchByCode, cleared on both the match and no-match paths.
    ''' </summary>
    Dim isSearching As Boolean
    Dim conn As New MySqlConnection
    Dim da As New MySqlDataAdapter
    Dim dt1 As New DataSet
    Private lastActiveControl As Control
    Dim records As MySqlCommand = New MySqlCommand()
    Dim contime As Date
    Dim defmyid As Integer
    Dim updateFailed As Boolean
    ''' <summary>
    ''' Sits between the filled DataTable and the grid.
    ''' </summary>
    Private bs As New BindingSource

    Private Sub StockListForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Each time this form gains focus, AppConfig.ParentForm is pointed at the form returned by
        ' GetActiveForm.
        AppConfig.ParentForm = AppContext.Current.GetActiveForm()
    End Sub

    Private Sub StockListForm_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        ' Shown normally closes the connection after filling, so this closes it only when a failed
        ' load left it open.
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
        Me.Dispose()
    End Sub

    Private Sub StockListForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' An unshifted apostrophe keystroke is swallowed and never reaches the focused control;
        ' with Shift held it passes through.
        If e.KeyCode = Keys.OemQuotes And e.Shift = False Then
            e.SuppressKeyPress = True
            SendKeys.Send("")
        End If
        ' Enter on a non-empty, focused grid is swallowed; anywhere else Enter is turned into a
        ' Tab, moving focus to the next control.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is ItemsGrid And ItemsGrid.RowCount > 0 Then
            e.SuppressKeyPress = True
            Exit Sub
        Else
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                SendKeys.Send("{TAB}")
            End If
            If e.KeyCode = Keys.F9 Then
                SearchByCode()
            End If

            If e.KeyCode = Keys.Escape Then
                CancelButton_Click(CancelButton, Nothing)
            End If

            ' F11 goes through the same Yes/No confirmation as clicking Exit.
            If e.KeyCode = Keys.F11 Then
                ExitButton.Focus()
                ExitButton_Click(ExitButton, Nothing)
            End If
        End If
    End Sub

    Private Sub StockListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub StockListForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' updateFailed is set only when UpdateButtonState fails.
        If updateFailed = True Then
            Me.Close()
        End If
        If mfirstload = False Then
            mfirstload = True
            contime = DateSerial(2000, 1, 1)
            ' Showing the form and pumping messages lets it paint before the blocking database
            ' calls, and disabling it keeps input out while they run.
            Me.Show()
            Application.DoEvents()
            Try
                conn = New MySqlConnection(AppConfig.SettingText28)
                conn.Open()
                Me.Enabled = False
                Application.DoEvents()

                records = New MySqlCommand("select cont_date,cont_lastno from contable where row_guid='" & AppConfig.SettingText01 & "'", conn)
                Dim diskdr As MySqlDataReader = records.ExecuteReader()
                ' If several rows match, the values of the last row read win; if none match, the
                ' defaults set before the query remain.
                While diskdr.Read
                    With diskdr
                        ' A null cont_date or cont_lastno fails this cast and sends control to the
                        ' Catch block.
                        contime = CType(.Item("cont_date"), Date)
                        defmyid = CType(.Item("cont_lastno"), Integer)
                    End With
                End While
                diskdr.Close()


                ' The "MMMM" format shows only the month name, so a cont_date in March displays
                ' "Current Date : March".
                DateLabel.Text = "Current Date : " & Format(contime, "MMMM")
                dt1.Clear()
                ItemsGrid.DataSource = dt1

                da.SelectCommand = New MySqlCommand("Select * from where row_guid='" & AppConfig.SettingText01 & "'" & Format(contime, "yyyy-MM-dd") & "' and rel_myid=" & defmyid.ToString & " order by entryno desc", conn)
                da.Fill(dt1)

                bs.DataSource = dt1.Tables(0)
                ' With auto-generation off, only the grid's predefined columns are shown.
                ItemsGrid.AutoGenerateColumns = False
                ItemsGrid.DataSource = bs
                Me.Enabled = True
                conn.Close()
                UpdateButtonState(flag:=True)
                If ItemsGrid.RowCount > 0 Then
                    ' Selects the cell in column index 3 of the first row, so the grid needs at
                    ' least four columns.
                    ItemsGrid.CurrentCell = ItemsGrid.Item(3, 0)
                End If
            Catch ex As Exception
                Try
                    ' The captured message is shown for 8000 ms, then the form closes.
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "vche_frm_txt_tilldate_Shown", "StockListForm", 116, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error : " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    Me.Close()
                Finally
                    AppErrorDiagnostics.Capture(ex, "vche_frm_txt_tilldate_Shown", "StockListForm", 119, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub

    Private Sub ClockTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClockTimer.Tick
        ' The "dd-MMM-yyyy" format gives a two-digit day, a short month name and a four-digit
        ' year.
        TitleLabel.Text = Format(Now, "dd-MMM-yyyy")
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        ' Delete and Find do not act directly; they focus the grid and send F5 or F8, relying on
        ' the grid's own handling of those keys.
        If DeleteButton.Enabled = True Then
            ItemsGrid.Focus()
            SendKeys.Send("{F5}")
            Application.DoEvents()
        End If
    End Sub

    Private Sub ExitButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitButton.Click

        ' Answering No returns focus to the grid and keeps the form open.
        If TimedMessageBox.ShowTimedMessageBox("Exit this menu!", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No Then
            ItemsGrid.Focus()
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub FindButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindButton.Click
        ItemsGrid.Focus()
        SendKeys.Send("{F8}")
        Application.DoEvents()
    End Sub

    Public Sub UpdateButtonState(ByVal flag As Boolean)
        Try

            ' With zero rows, Delete and Find are disabled; with one or more rows, both are
            ' enabled.
            If ItemsGrid.RowCount = 0 Then
                DeleteButton.Enabled = False
                FindButton.Enabled = False

            Else
                DeleteButton.Enabled = True
                FindButton.Enabled = True

                If ItemsGrid.RowCount = 0 Then
                    ExitButton.Enabled = False
                End If
            End If
            ItemsGrid.Focus()

        Catch ex As Exception
            Try
                ' Setting this makes the Shown handler close the form.
                updateFailed = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UpdateButtonState", "StockListForm", 183, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error : " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UpdateButtonState", "StockListForm", 185, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub


    ''' <summary>
    ''' Escape in KeyDown calls this handler, so Escape has no effect while it stays empty.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
    End Sub


    Private Sub ItemsGrid_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ItemsGrid.Scroll
    End Sub

    ''' <summary>
    ''' Scans the rows in order and compares each row_guid cell with the trimmed SearchBox text,
    ''' stopping at the first match. For example, if the text matches row 1 of three rows, the
    ''' current cell becomes column 1 of row 1, the box is cleared and the grid is focused. With no
    ''' match, the text and the selection are left unchanged.
    ''' </summary>
    Private Sub SearchByCode()
        If isSearching = False Then
            isSearching = True
            Dim i As Integer = 0
            For i = 0 To ItemsGrid.RowCount - 1
                If ItemsGrid.Item("row_guid", i).Value = SearchBox.Text.Trim() Then
                    ItemsGrid.CurrentCell = ItemsGrid.Item(1, i)
                    SearchBox.Text = String.Empty
                    ItemsGrid.Focus()
                    isSearching = False
                    Exit Sub
                End If
            Next
            isSearching = False
        End If
    End Sub


End Class
