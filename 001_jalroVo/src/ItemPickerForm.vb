' Shows a searchable grid of account rows read from MySQL and writes the chosen row back to the
' shared settings object. Load opens the connections, adjusts the columns and picks the search
' mode. Shown runs the first query. After that, each change to the search text rebuilds a
' parameterized command for the current mode and SQL variant, refills the shared DataSet and
' rebinds the grid through ItemBindings. Shortcut keys call the button handlers, and each handler
' checks its own button's Enabled state. If Load fails, _hasError is set and Shown closes the form
' before any query runs.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class ItemPickerForm
    ''' <summary>
    ''' This DataSet is reused by every search. It is cleared before each fill so rows from an
    ''' earlier search do not pile up, and its Tables(0) feeds ItemBindings.
    ''' </summary>
    Private _dataSet As DataSet = New DataSet
    ''' <summary>
    ''' Its SelectCommand is replaced on each text change. RefreshGrid(False) runs the last command
    ''' again.
    ''' </summary>
    Private _dataAdapter As MySqlDataAdapter = New MySqlDataAdapter
    ''' <summary>
    ''' Placed straight after "SELECT ". Each search appends conditions that begin with " and ", so
    ''' the finished SQL depends on this text.
    ''' </summary>
    Private _selectQuery As String
    ''' <summary>
    ''' Values 0 to 2 choose which column the typed text is matched against. Value 3 is a one-shot
    ''' mode started by Shown, and the mode is restored from UserRole once that query has run.
    ''' </summary>
    Private _searchMode As Byte
    ''' <summary>
    ''' Set only in Load: acName for modes 0 and 1, acId for mode 2. The mode buttons do not change
    ''' it, so mode 3 keeps the column chosen at load time.
    ''' </summary>
    Private _findColumn As String
    Private _selectionText As String
    ''' <summary>
    ''' Marks that the form has just sent an apostrophe itself, so KeyDown lets that key through
    ''' instead of catching it again.
    ''' </summary>
    Private _quoteSent As Boolean

    ''' <summary>
    ''' Set by the catch blocks in Load, RefreshGrid and SearchBox_TextChanged. Shown closes the
    ''' form when it is set.
    ''' </summary>
    Public _hasError As Boolean
    ''' <summary>
    ''' After RefreshGrid(False) refills the data, the current row moves to the one whose IdSupplier
    ''' equals this value.
    ''' </summary>
    Public _selectedId As Integer
    ''' <summary>
    ''' Sits between the DataSet table and the grid. Its Position sets the grid's current row, which
    ''' SelectButton_Click reads through CurrentCell.
    ''' </summary>
    Public ItemBindings As BindingSource = New BindingSource

    Private Sub ItemPickerForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        AppConfig.ParentForm = AppContext.Current.InvPOSSettingObject()
    End Sub

    Private Sub ItemPickerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The form disposes itself as soon as it closes, so the same instance cannot be shown
        ' again.
        MyBase.Dispose()
    End Sub

    Private Sub ItemPickerForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' An unshifted quote key is suppressed and an apostrophe is sent in its place. The sent
        ' key raises KeyDown again while the flag is True, so the ElseIf clears the flag and that
        ' key goes through.
        If e.KeyCode = Keys.OemQuotes And Not e.Shift And Not _quoteSent Then
            e.SuppressKeyPress = True
            _quoteSent = True
            SendKeys.Send("'")
        ElseIf _quoteSent Then
            _quoteSent = False
        End If

        ' Return skips the checks below, so Enter on the grid only selects.
        If e.KeyCode = Keys.Enter And Me.ActiveControl Is ItemsGrid Then
            SelectButton_Click(SelectButton, Nothing)
            Return
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Escape Then
            CloseButton_Click(CloseButton, Nothing)
        End If

        ' F7 gives mode 2, F8 mode 1 and F9 mode 0.
        If e.KeyCode = Keys.F7 Then
            ModeTwoButton_Click(ModeTwoButton, Nothing)
        End If

        If e.KeyCode = Keys.F8 Then
            ModeOneButton_Click(ModeOneButton, Nothing)
        End If

        If e.KeyCode = Keys.F9 Then
            _searchMode = 0
            ModeZeroButton_Click(ModeZeroButton, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Focus moves to Select first, so the selection starts from the button just as a click
            ' would.
            SelectButton.Focus()
            SelectButton_Click(SelectButton, Nothing)
        End If

        ' Up and Down in the search box page the grid, so the user can move through results
        ' without leaving the text.
        If e.KeyCode = Keys.Up And Me.ActiveControl Is SearchBox Then
            MoveUpButton_Click(MoveUpButton, Nothing)
        End If

        If e.KeyCode = Keys.Down And Me.ActiveControl Is SearchBox Then
            MoveDownButton_Click(MoveDownButton, Nothing)
        End If

    End Sub

    Private Sub ItemPickerForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' Both connections are opened if needed before Shown runs a query. CreateSearchCommand
            ' uses LocalConnection.
            If AppContext.Current.InvPOSSettingObject().LocalConnection.State <> ConnectionState.Open Then
                AppContext.Current.InvPOSSettingObject().LocalConnection.Open()
            End If

            If AppContext.Current.InvPOSSettingObject().ReaderConnection.State <> ConnectionState.Open Then
                AppContext.Current.InvPOSSettingObject().ReaderConnection.Open()
            End If

            ' SettingText40 also chooses between the two SQL variants in SearchBox_TextChanged.
            If AppConfig.SettingText40 = "mySQL" Then
                ItemsGrid.Columns("CreditLimit").HeaderText = "Item Code"
            End If

            _selectQuery = "GetClCompanyInfo"

            ' If the session registration number is either of the two strings, the Balance column
            ' is headed "Address".
            If AppContext.Current.InvPOSSettingObject().Session.Company_registration_number = _
                 "Register Card" Or AppContext.Current.InvPOSSettingObject().Session.Company_registration_number = _
                 "FixOpening-Ticket" Then

                ItemsGrid.Columns("Balance").HeaderText = "Address"
                _selectQuery = "GetClCompanyInfo"
            End If

            If AppContext.Current.CompanyInfo().starting_Card_Values = "NoLimit" Then
                ItemsGrid.Columns("CreditLimit").Visible = False
            End If

            ' CByte throws on text that is not a number or is outside 0 to 255, which sends
            ' control to the catch below.
            _searchMode = CByte(AppConfig.SettingText48)

            With AppContext.Current.InvPOSSettingObject()
                ' If a name is already held, the stored UserRole sets the mode. Otherwise the
                ' setting is copied into UserRole, so SelectButton_Click and the reset after mode
                ' 3 read the same value.
                If .UserName <> String.Empty Then
                    _searchMode = CByte(.UserRole)
                Else
                    .UserRole = AppConfig.SettingText48
                End If
            End With

            ' A mode outside 0 to 2 leaves the title and _findColumn unset.
            Select Case _searchMode
                Case 0
                    TitleLabel.Text = "00 Accounts Search By ID"
                    _findColumn = "acName"
                    _selectionText = "What is the Code of the customer"
                Case 1
                    TitleLabel.Text = "11 Accounts Search By Name"
                    _findColumn = "acName"
                    _selectionText = "What is the Code of the customer"
                Case 2
                    TitleLabel.Text = "22 Accounts Search By Address"
                    _findColumn = "acId"
                    _selectionText = "What is the Address of Customer"
            End Select

        Catch ex As Exception
            ' Capture runs once to build the message shown for 8000 ms, and again in Finally, so
            ' each failure here is captured twice.
            Try
                _hasError = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                                   NameOf(ItemPickerForm_Load),
                                   NameOf(ItemPickerForm),
                                   90, String.Empty, String.Empty, String.Empty, -1L, False).Message, "From Error : Err.No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, NameOf(ItemPickerForm_Load), NameOf(ItemPickerForm), 92, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub

    Private Sub ItemPickerForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Closes before any query runs when Load failed.
        If _hasError Then
            Me.Close()
            Return
        End If

        ' With a name already held, run one query in mode 3: prefix-match _findColumn on UserName and
        ' place the cursor on the row whose _findColumn equals UserName. The search box text is
        ' not used.
        If AppContext.Current.InvPOSSettingObject().UserName <> String.Empty Then
            _searchMode = 3
            SearchBox_TextChanged(SearchBox, Nothing)
            Return
        End If
        ' With empty search text, CONCAT('%', '', '%') gives '%', which matches any non-NULL
        ' value, so the first fill lists every row that passes the prefix and branch filters.
        SearchBox_TextChanged(SearchBox, Nothing)

    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' The shortcut keys call this handler directly, so it checks Enabled itself.
        If Not CloseButton.Enabled Then Return
        Me.Close()
    End Sub

    ''' <summary>
    ''' True means the data has just been filled, so only the button states are updated. False
    ''' clears the data, refills it with the last SelectCommand and returns to the _selectedId row.
    ''' </summary>
    Public Sub RefreshGrid(ByVal blnRepopulated As Boolean)

        Try

            If blnRepopulated = False Then
                _dataSet.Clear()
                _dataAdapter.Fill(_dataSet)
                ItemBindings.Position = ItemBindings.Find(
                    "IdSupplier",
                    _selectedId)
            End If

            ' With an empty grid the Select and paging buttons are disabled, and their handlers
            ' then do nothing.
            If ItemsGrid.RowCount = 0 Then
                SelectButton.Enabled = False
                MoveUpButton.Enabled = False
                MoveDownButton.Enabled = False

            Else
                SelectButton.Enabled = True
                MoveUpButton.Enabled = True
                MoveDownButton.Enabled = True

            End If

        Catch ex As Exception
            Try
                _hasError = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                                          NameOf(RefreshGrid),
                                          NameOf(ItemPickerForm),
                                          149, String.Empty, String.Empty, String.Empty, -1L, False).Message, "From Error : Err.No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex,
                                   NameOf(RefreshGrid),
                                   NameOf(ItemPickerForm),
                                   151, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

    End Sub

    Private Sub SelectButton_Click(sender As Object, e As EventArgs) Handles SelectButton.Click

        If SelectButton.Enabled Then
            If ItemsGrid.RowCount <> 0 Then
                With AppContext.Current.InvPOSSettingObject()

                    ' In role 2, UserName takes grid column 0; in any other role it takes column
                    ' 1. Category always takes column 0. Shown later prefix-matches on the
                    ' UserName written here when the form is opened again.
                    If CDbl(.UserRole) = 2 Then
                        .UserName = ItemsGrid.Item(0, ItemsGrid.CurrentCell.RowIndex).Value.ToString
                    Else
                        .UserName = ItemsGrid.Item(1, ItemsGrid.CurrentCell.RowIndex).Value.ToString
                    End If
                    .Category = CStr(ItemsGrid.Item(0, ItemsGrid.CurrentCell.RowIndex).Value)
                    .Mode2 = OrderMode.ItemLookup
                End With

                Me.Close()
            End If
        End If
    End Sub

    Private Sub ItemsGrid_CellMouseDoubleClick(ByVal sender As Object, e As DataGridViewCellMouseEventArgs) Handles ItemsGrid.CellMouseDoubleClick
        If ItemsGrid.RowCount <> 0 Then
            SelectButton_Click(SelectButton, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Focus must move to the grid before PGUP is sent, so the grid's own paging moves the current
    ''' row.
    ''' </summary>
    Private Sub MoveUpButton_Click(sender As Object, e As EventArgs) Handles MoveUpButton.Click
        If Not MoveUpButton.Enabled Then Return
        ItemsGrid.Focus()
        SendKeys.Send("{PGUP}")
    End Sub

    Private Sub MoveDownButton_Click(sender As Object, e As EventArgs) Handles MoveDownButton.Click
        If Not MoveDownButton.Enabled Then Return
        ItemsGrid.Focus()
        SendKeys.Send("{PGDN}")
    End Sub

    Private Sub SearchBox_GotFocus(sender As Object, e As EventArgs) Handles SearchBox.GotFocus
        ' Selecting all the text means the next keystroke replaces the previous search.
        SearchBox.SelectAll()
    End Sub

    ''' <summary>
    ''' Each change to the text runs a new query. The grid is pointed at the cleared DataSet while
    ''' the command is rebuilt, then bound back to ItemBindings. If SettingText40 matches neither
    ''' variant, the command set earlier stays in use.
    ''' </summary>
    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged

        Try

            _dataSet.Clear()
            ItemsGrid.DataSource = _dataSet

            Dim findText As String = SearchBox.Text

            Select Case _searchMode
                ' The six OR terms all test the same column, because MySQL column names ignore
                ' case. A row matches when acname contains the text anywhere.
                Case 0
                    Select Case AppConfig.SettingText40
                        Case "mySQL"
                            _dataAdapter.SelectCommand = _
                            CreateSearchCommand(
                                "SELECT " & _selectQuery & _
                                " and DBID  like CONCAT('%', @prefix, '%')" _
                                & " and (acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%'))" _
                                & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                        ' This variant filters on the partial column instead of DBID. The prefix
                        ' and branch filters are otherwise the same.
                        Case "BkOffice;MySQL;Bakery"
                            _dataAdapter.SelectCommand = _
                            CreateSearchCommand(
                                "SELECT " & _selectQuery & _
                                " and partial  like CONCAT('%', @prefix, '%')" _
                                & " and (acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR acname LIKE CONCAT('%', @findText, '%')" _
                                & " OR Acname LIKE CONCAT('%', @findText, '%'))" _
                                & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                    End Select

                ' Mode 1 matches acName containing the text.
                Case 1
                    Select Case AppConfig.SettingText40
                        Case "mySQL"
                            _dataAdapter.SelectCommand = _
                                CreateSearchCommand(
                                    "SELECT " & _selectQuery & _
                                    " and DBID  like CONCAT('%', @prefix, '%')" _
                                    & " and acName LIKE CONCAT('%', @findText, '%')" _
                                    & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                        Case "BkOffice;MySQL;Bakery"
                            _dataAdapter.SelectCommand = _
                                CreateSearchCommand(
                                    "SELECT " & _selectQuery & _
                                    " and partial  like CONCAT('%', @prefix, '%')" _
                                    & " and acName LIKE CONCAT('%', @findText, '%')" _
                                    & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                    End Select

                ' Mode 2 matches NAME2NDLINE containing the text.
                Case 2
                    Select Case AppConfig.SettingText40
                        Case "mySQL"
                            _dataAdapter.SelectCommand = _
                                CreateSearchCommand(
                                    "SELECT " & _selectQuery & _
                                    " and DBID  like CONCAT('%', @prefix, '%')" _
                                    & " and NAME2NDLINE LIKE CONCAT('%', @findText, '%')" _
                                    & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                        Case "BkOffice;MySQL;Bakery"
                            _dataAdapter.SelectCommand = _
                                CreateSearchCommand(
                                    "SELECT " & _selectQuery & _
                                    " and partial  like CONCAT('%', @prefix, '%')" _
                                    & " and NAME2NDLINE LIKE CONCAT('%', @findText, '%')" _
                                    & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", findText)
                    End Select

                ' There is no leading %, so this is a prefix match on the held UserName, and the
                ' search box is ignored. For example, "AB" matches "ABC" but not "XAB".
                Case 3
                    Select Case AppConfig.SettingText40
                        Case "mySQL"
                            _dataAdapter.SelectCommand = _
                            CreateSearchCommand(
                                "SELECT " & _selectQuery & _
                                " and DBID  like CONCAT('%', @prefix, '%')" _
                                & " and " & _findColumn & " Like  CONCAT(@findText, '%')" _
                                & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", AppContext.Current.InvPOSSettingObject().UserName)
                        Case "BkOffice;MySQL;Bakery"
                            _dataAdapter.SelectCommand = _
                                CreateSearchCommand(
                                    "SELECT " & _selectQuery & _
                                    " and partial  like CONCAT('%', @prefix, '%')" _
                                    & " and " & _findColumn & " Like  CONCAT(@findText, '%')" _
                                    & "  AND comp_branch= " & AppConfig.SettingNumber05.ToString & "", AppContext.Current.InvPOSSettingObject().UserName)
                    End Select

            End Select

            ' The first fill creates Tables(0). Later fills reuse it after Clear.
            _dataAdapter.Fill(_dataSet)

            ItemBindings.DataSource = _dataSet.Tables(0)

            ' The cursor moves to the row whose _findColumn exactly equals UserName. The mode is
            ' then restored so the next keystroke searches normally.
            If _searchMode = 3 Then
                ItemBindings.Position = ItemBindings.Find(_findColumn,
                                               AppContext.Current.InvPOSSettingObject().UserName)
                _searchMode = CByte(AppContext.Current.InvPOSSettingObject().UserRole)
            End If

            ' Turned off before binding, so only the grid's designed columns appear.
            ItemsGrid.AutoGenerateColumns = False
            ItemsGrid.DataSource = ItemBindings

            RefreshGrid(True)

        Catch ex As MySqlException
            Try
                _hasError = True
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                                     NameOf(SearchBox_TextChanged),
                                     NameOf(ItemPickerForm),
                                     287, String.Empty, String.Empty, String.Empty, -1L, False).Message, "From Error : Err.No " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex,
                                           NameOf(SearchBox_TextChanged),
                                           NameOf(ItemPickerForm),
                                           289, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Sub

    Private Function CreateSearchCommand(ByVal commandText As String, ByVal findText As String) As MySqlCommand
        ' Both values are bound as parameters. They sit inside CONCAT with %, so a % or _ in the
        ' typed text still acts as a LIKE wildcard; typing "%" matches every row.
        Dim command As New MySqlCommand(commandText, AppContext.Current.InvPOSSettingObject().LocalConnection)
        command.Parameters.AddWithValue("@prefix", AppContext.Current.InvPOSSettingObject().Session.s_Database_prefix)
        command.Parameters.AddWithValue("@findText", findText)
        Return command
    End Function

    Private Sub ModeZeroButton_Click(sender As Object, e As EventArgs) Handles ModeZeroButton.Click
        _searchMode = 0
        ' The mode is saved to UserRole, so it carries over to the next load and to the column
        ' choice in SelectButton_Click.
        AppContext.Current.InvPOSSettingObject().UserRole = CStr(0)
        TitleLabel.Text = "00 Accounts Search By ID"

        If ModeZeroButton.Enabled Then

            ' Clearing the text raises TextChanged and runs the query in the new mode, but only if
            ' the box was not already empty.
            SearchBox.Text = String.Empty
            SearchBox.Focus()

        End If

    End Sub

    Private Sub ModeOneButton_Click(sender As Object, e As EventArgs) Handles ModeOneButton.Click
        _searchMode = 1
        ' As in mode 0, the mode is saved to UserRole for the next load and for the selection.
        AppContext.Current.InvPOSSettingObject().UserRole = CStr(1)
        TitleLabel.Text = "11 Accounts Search By Name"

        If ModeZeroButton.Enabled Then
            SearchBox.Text = String.Empty
            SearchBox.Focus()

        End If
    End Sub

    Private Sub ModeTwoButton_Click(sender As Object, e As EventArgs) Handles ModeTwoButton.Click
        _searchMode = 2
        ' Mode 2 saved in UserRole makes SelectButton_Click take UserName from grid column 0.
        AppContext.Current.InvPOSSettingObject().UserRole = CStr(2)
        TitleLabel.Text = "22 Accounts Search By Address"

        If ModeZeroButton.Enabled Then
            SearchBox.Text = String.Empty
            SearchBox.Focus()

        End If

    End Sub
End Class
