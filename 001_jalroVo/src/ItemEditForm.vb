#Region " Imports "

Imports MySql.Data.MySqlClient

#End Region

''' <summary>
''' Dialog that reads one row of the configured table to pick its mode, checks the inputs, and
''' inserts the entered values as a new row of that table.
''' </summary>
Public NotInheritable Class ItemEditForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Class Members Declarations "

    ''' <summary>
    ''' Set when loading, the duplicate check or saving fails. Shown closes the form when it is set,
    ''' and Closing then closes without asking to discard changes.
    ''' </summary>
    Public HasFatalError As Boolean
    ''' <summary>
    ''' Makes LoadDefaultValues run only on the first Shown event.
    ''' </summary>
    Public Loaded As Boolean
    Public FocusedControl As Control
    Public Validator As New PosDatabase

    ''' <summary>
    ''' Comes from the GroupType column of the loaded row. The value "Add" enables CodeInput and
    ''' makes save require a new, unused code. Any other value disables CodeInput and uses
    ''' Validator.ReserveNextNumber instead.
    ''' </summary>
    Private GroupType As String
    ''' <summary>
    ''' Shared by every database method. Each one replaces it with a new connection and closes it in
    ''' Finally, so these methods must not run at the same time.
    ''' </summary>
    Private mySqlConn As New MySqlConnection
    ''' <summary>
    ''' Set only at the end of the insert path, so Closing lets the form close without the discard
    ''' prompt.
    ''' </summary>
    Private IsSaved As Boolean

#End Region

#Region " Class Members Properties "

    ''' <summary>
    ''' Both values come from the Status_ and System_ columns of the loaded row. They are written
    ''' unchanged as the last two values of the INSERT.
    ''' </summary>
    Private dbAdminUser As String
    Private dbAdminPass As String

#End Region

#Region " Form Events "

    Private Sub ItemEditForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' CodeInput validation is turned off first, so leaving the box while closing does not raise
    ''' its required or duplicate prompts.
    ''' </summary>
    Private Sub ItemEditForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        CodeInput.CausesValidation = False

        If (IsSaved) Then Exit Sub

        If Not (HasFatalError) Then
            ' Only a No answer cancels the close. Either way, focus goes back to an input and
            ' CodeInput validation is turned back on.
            If (TimedMessageBox.ShowTimedMessageBox("Discard data changes ?", "Exit Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No) Then
                e.Cancel = True
            End If
            If ((CodeInput.Enabled)) Then
                CodeInput.Focus()
            Else
                NameInput.Focus()
            End If
            CodeInput.CausesValidation = True
        End If

    End Sub

    ''' <summary>
    ''' Keyboard navigation. SuppressKeyPress keeps the original key from reaching the focused
    ''' control, and SendKeys posts a replacement. The unshifted quote key and Up move to the
    ''' previous field, while Down and Enter move to the next field.
    ''' </summary>
    Private Sub ItemEditForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If (e.KeyCode = Keys.OemQuotes) And (Not e.Shift) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{UP}")
        End If

        If (e.KeyCode = Keys.Down) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If (e.KeyCode = Keys.Up) Then
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")
        End If

        If (e.KeyCode = Keys.Return) Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If (e.KeyCode = Keys.Escape) Then
            cmdEditCancel_Click(CancelButton, Nothing)
        End If

        ' SaveButton gets focus first, so the control being edited loses focus before the save
        ' handler runs.
        If (e.KeyCode = Keys.F11) Then
            SaveButton.Focus()
            Me.cmdEditSave_Click(SaveButton, Nothing)
        End If

    End Sub

    Private Sub ItemEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub ItemEditForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' A fatal error from an earlier step closes the form as soon as it is shown.
        If (HasFatalError) Then
            Me.Close()
        End If

        If Not (Loaded) Then

            Loaded = True

            LoadDefaultValues()

        End If

    End Sub

#End Region

#Region " Button Events "

    Private Sub cmdEditCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click

        ' Escape also routes here, and this check stops a disabled Cancel button from closing the
        ' form.
        If (CancelButton.Enabled) Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Save runs in this order: confirm, require Name, require Field3 or Field4, then the mode
    ''' check, then insert. Any failed step exits without saving.
    ''' </summary>
    Private Sub cmdEditSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        If (TimedMessageBox.ShowTimedMessageBox("Save Food Court data ?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) = Windows.Forms.DialogResult.No) Then Exit Sub

        If (NameInput.Text.Trim = String.Empty) Then
            TimedMessageBox.ShowTimedMessageBox("Full Name is required.", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Stop, 0)
            NameInput.Focus()
            Exit Sub
        End If

        ' Either field alone is enough. For example, Field3 empty and Field4 "A1" passes, but both
        ' empty stops the save.
        If (Field3Input.Text.Trim = String.Empty) And (Field4Input.Text.Trim = String.Empty) Then
            TimedMessageBox.ShowTimedMessageBox("Access ID is required.", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Stop, 0)
            Field3Input.Focus()
            Exit Sub
        End If

        If (GroupType = "Add") Then

            If (CodeInput.Text.Trim = String.Empty) Then
                TimedMessageBox.ShowTimedMessageBox("Court ID is required.", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Stop, 0)
                CodeInput.Focus()
                Exit Sub
            Else

                ' A duplicate code re-enables CodeInput, because CodeInput_Validated disables it
                ' once it accepts a code.
                If (ValidateDuplicateUsername(CodeInput.Text.Trim) = True) Then

                    CodeInput.Enabled = True
                    CodeInput.Focus()

                    Exit Sub

                End If

            End If

        Else

            ' If ReserveNextNumber returns False, the save stops here with no message from this
            ' method. On success, CodeInput is redrawn before its trimmed text is checked for
            ' duplicates.
            If Validator.ReserveNextNumber(AppContext.Current.Config.OrderSettings.TableName, CodeInput.Text) Then
                CodeInput.Refresh()
                If (ValidateDuplicateUsername(CodeInput.Text.Trim) = True) Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

        End If

        UpdateMerchantInformation()

    End Sub

#End Region

#Region " TextBox Events "

    Private Sub Textbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    CodeInput.GotFocus, _
    NameInput.GotFocus, _
    Field3Input.GotFocus, _
    Field4Input.GotFocus, _
    Field6Input.GotFocus, _
    Field7Input.GotFocus, _
    Field8Input.GotFocus, _
    Field9Input.GotFocus, _
    Field5Input.GotFocus

        ' Sender is typed as Object, so SelectAll is resolved at run time. Selecting all text on
        ' entry lets typing replace the old value.
        sender.Selectall()

    End Sub

#End Region

#Region " Form Methods "

    ''' <summary>
    ''' Reads one row (LIMIT 1 with no ORDER BY, so the server chooses which row). It takes the mode
    ''' and the two extra insert values from that row, then sets CodeInput for the mode. An empty
    ''' table shows a message, marks a fatal error and closes the form.
    ''' </summary>
    Private Sub LoadDefaultValues()

        Dim myDataReader As MySqlDataReader
        Dim mySqlCmd As New MySqlCommand

        Try

            mySqlConn = New MySqlConnection(AppConfig.ConnectionString)
            mySqlConn.Open()

            myDataReader = New MySqlCommand("SELECT * FROM " & AppContext.Current.Config.OrderSettings.TableName & " LIMIT 1", mySqlConn).ExecuteReader()

            If Not myDataReader.HasRows Then
                Call TimedMessageBox.ShowTimedMessageBox("No records found in the [" & AppContext.Current.Config.OrderSettings.TableName & "] table. Please add a record first before editing", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                myDataReader.Close()
                mySqlConn.Close()
                HasFatalError = True
                Me.Close()
                Exit Sub
            End If

            ' With LIMIT 1 this loop runs at most once. A NULL in any of the three columns cannot
            ' be converted to String and ends up in Catch.
            While myDataReader.Read

                With myDataReader

                    GroupType = .Item("GroupType")
                    dbAdminUser = .Item("Status_")
                    dbAdminPass = .Item("System_")

                End With

            End While

            myDataReader.Close()
            mySqlConn.Close()

        Catch ex As Exception

            ' Shows the captured error message, marks a fatal error and closes the form. Return
            ' skips the mode setup below. The inner Finally captures the same exception again.
            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 158, String.Empty, String.Empty, String.Empty, -1L, False).Message, "System Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                HasFatalError = True
                Me.Close()
                Return
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 163, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        Finally
            ' Runs on every path, including the early Exit Sub and the Return. The reader is
            ' Nothing if opening the connection failed.
            If myDataReader IsNot Nothing AndAlso Not myDataReader.IsClosed Then myDataReader.Close()
            mySqlConn.Close()
        End Try

        ' Reached only when loading succeeded. In non-Add mode the code box is cleared and
        ' disabled, so the code comes from ReserveNextNumber during save.
        If (GroupType = "Add") Then
            CodeInput.Enabled = True
            CodeInput.Focus()
        Else
            CodeInput.Enabled = False
            CodeInput.Text = ""
            NameInput.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Uses a parameterized query to find rows whose Username equals the given code. Returns True
    ''' and shows "already exists" if any row matches. Any exception also returns True, marks a
    ''' fatal error and closes the form, so every caller stops.
    ''' </summary>
    Private Function ValidateDuplicateUsername(ByVal username As String) As Boolean

        Dim mySqlCmd As New MySqlCommand
        Dim isDuplicate As Boolean
        Dim myDataReader As MySqlDataReader

        Try

            mySqlConn = New MySqlConnection(AppConfig.ConnectionString)
            mySqlConn.Open()

            mySqlCmd = New MySqlCommand("SELECT * FROM " & AppContext.Current.Config.OrderSettings.TableName & " WHERE Username = @username;", mySqlConn)
            mySqlCmd.Parameters.AddWithValue("@username", username)
            myDataReader = mySqlCmd.ExecuteReader

            If myDataReader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox("Court ID already exists", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                isDuplicate = True
            End If

            myDataReader.Close()
            mySqlConn.Close()

        Catch ex As Exception

            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 204, String.Empty, String.Empty, String.Empty, -1L, False).Message, "System Error Message [" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                isDuplicate = True

                HasFatalError = True
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 208, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        Finally
            mySqlConn.Close()
        End Try

        Return isDuplicate

    End Function

    ''' <summary>
    ''' Positional INSERT, so the value order must match the table's column order. The order is:
    ''' code and name in upper case, Field6 to Field9, Field4, Field3, Field5, the configured user
    ''' id, the current time with milliseconds, then the two loaded values. Whether or not a row was
    ''' inserted, the form is then marked saved and closed.
    ''' </summary>
    Private Sub UpdateMerchantInformation()

        Dim mySqlCmd As New MySqlCommand

        Try
            mySqlConn = New MySqlConnection(AppConfig.ConnectionString)
            mySqlConn.Open()

            If (New MySqlCommand("INSERT INTO " & AppContext.Current.Config.OrderSettings.TableName & " VALUES ('" _
            & MySqlHelper.EscapeString(CodeInput.Text.Trim.ToUpper) & "', '" _
            & MySqlHelper.EscapeString(NameInput.Text.Trim.ToUpper) & "', '" _
            & MySqlHelper.EscapeString(Field6Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field7Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field8Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field9Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field4Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field3Input.Text.Trim) & "', '" _
            & MySqlHelper.EscapeString(Field5Input.Text.Trim) & "', '" _
            & AppContext.Current.Config.OrderSettings.UserId & "', '" _
            & Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & "', '" _
            & dbAdminUser & "', '" _
            & dbAdminPass & "');", mySqlConn).ExecuteNonQuery() = 0) Then

                TimedMessageBox.ShowTimedMessageBox("Error adding records to table", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

            Else

                ' Reads the new row back by Username and copies its ID into the shared counter
                ' (the last matching row wins). It also shows the entered name on the merchant
                ' form.
                mySqlCmd = New MySqlCommand("SELECT * FROM " & AppContext.Current.Config.OrderSettings.TableName & " WHERE Username = @username;", mySqlConn)
                mySqlCmd.Parameters.AddWithValue("@username", CodeInput.Text.Trim)
                Dim MyDataReader As MySqlDataReader = mySqlCmd.ExecuteReader
                While MyDataReader.Read
                    AppContext.Current.Counter.CurrentValue = CInt(MyDataReader.Item("ID"))
                End While
                MyDataReader.Close()
                AppContext.Current.MerchantForm.MerchantInput.Text = NameInput.Text.Trim

            End If

            mySqlConn.Close()
            IsSaved = True

            Me.Close()

        Catch ex As Exception

            Try
                TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 253, String.Empty, String.Empty, String.Empty, -1L, False).Message, "System Error Message [" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)

                HasFatalError = True
                Me.Close()
            Finally
                jalroVo.AppErrorDiagnostics.Capture(ex, "[Program Generated Error] - Error encountered in [frmEditMerchant.vb]", "Error Information", 257, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try

        Finally
            mySqlConn.Close()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' When Escape is pressed in CodeInput, or Cancel is the active control, CodeInput validation
    ''' is turned off. This lets the user leave the box to cancel without the required or duplicate
    ''' prompts.
    ''' </summary>
    Private Sub CodeInput_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles CodeInput.PreviewKeyDown
        If (e.KeyCode = Keys.Escape) Or (Me.ActiveControl Is CancelButton) Then
            CodeInput.CausesValidation = False
        End If
    End Sub

    ''' <summary>
    ''' Runs after focus leaves CodeInput. An empty or duplicate code puts focus back in the box. An
    ''' accepted code disables the box, so it cannot be edited again before save.
    ''' </summary>
    Private Sub CodeInput_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeInput.Validated

        If (CodeInput.Text.Trim = String.Empty) Then
            TimedMessageBox.ShowTimedMessageBox("Court ID is required.", "Prompt", MessageBoxButtons.OK, MessageBoxIcon.Stop, 0)
            CodeInput.Focus()
            Exit Sub
        Else
            If (ValidateDuplicateUsername(CodeInput.Text.Trim)) Then
                CodeInput.Focus()
                Exit Sub
            End If
        End If

        CodeInput.Enabled = False

    End Sub
End Class
