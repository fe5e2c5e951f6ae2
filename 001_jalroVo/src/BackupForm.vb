' A dialog that exports the configured MySQL database to an .sql file. On first show it reads the
' connection's database name, server and port, builds a default timestamped file name and folder,
' and fills three status labels from settings and location rows. The backup button, or F11,
' confirms the export, checks the name and folder, and strips path characters from the name. It
' then runs either the in-process MySqlBackup exporter or an external mysqldump.exe, as selected
' by SettingText65. Keyboard handling makes Enter, Down, Up and the unshifted quote key move focus
' like Tab.
Imports MySql
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Public NotInheritable Class BackupForm

    ''' <summary>
    ''' Set on the first Shown event so the connection reads and default fill run once per form
    ''' instance.
    ''' </summary>
    Dim blnRan As Boolean
    Dim oCastings As New PosDatabase()
    Dim blnListOpen As Boolean
    Dim bHadError As Boolean

    ''' <summary>
    ''' Connection, reader and command shared by the three sequential queries in the Shown handler,
    ''' each replaced before reuse.
    ''' </summary>
    Dim ConnCat As New MySqlConnection
    Dim DRCat As MySqlDataReader
    Dim SQLcmd As New MySqlCommand

    Dim MyActiveControl As Control

    Private Sub BackupForm_Activated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub BackupForm_Closed(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub BackupForm_Closing(ByVal Sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub BackupForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Captured before the checks below so the arrow-key rules test the control that had focus
        ' when the key went down.
        MyActiveControl = Me.ActiveControl

        If e.KeyCode = Keys.OemQuotes And Not e.Shift Then
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If

        If e.KeyCode = Keys.Enter Then 'Enter =13
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")

        End If

        If e.KeyCode = Keys.Escape Then
            ' Routed through the cancel handler, so Escape closes the form only while CancelButton
            ' is enabled.
            CancelButton_Click(CancelButton, Nothing)
        End If

        If e.KeyCode = Keys.F11 Then
            ' Moving focus to the button first fires Leave on the field being edited, such as the
            ' port check that resets bad text to 3306, before the backup reads the values.
            BackupButton.Focus()
            OKButton_Click(BackupButton, Nothing)
        End If

        ' Down acts as Tab unless the focused control is a ComboBox and blnListOpen is set, so an
        ' open drop-down list keeps its own arrow navigation.
        If e.KeyCode = Keys.Down And (Not TypeOf (MyActiveControl) Is ComboBox Or (TypeOf (MyActiveControl) Is ComboBox And Not blnListOpen)) Then 'Down Arrow =40
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")

        End If

        If e.KeyCode = Keys.Up And (Not TypeOf (MyActiveControl) Is ComboBox Or (TypeOf (MyActiveControl) Is ComboBox And Not blnListOpen)) Then 'Up Arrow =38
            e.SuppressKeyPress = True
            SendKeys.Send("+{TAB}")

        End If

    End Sub

    ''' <summary>
    ''' Server host taken from the open connection and port read from the spinner at backup time;
    ''' both are used only on the mysqldump command line.
    ''' </summary>
    Private strServer As String
    Private intPort As Integer

    Private Sub BackupForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        If Not blnRan Then
            blnRan = True
            Try

                ConnCat = New MySqlConnection(AppConfig.ConnectionString)

                ConnCat.Open()
                DatabaseTextBox.Text = ConnCat.Database.ToString


                strServer = ConnCat.DataSource

                ' A non-numeric port setting leaves the spinner at its designer value.
                If IsNumeric(AppConfig.SettingText64) Then
                    PortNumericUpDown.Value = CInt(AppConfig.SettingText64)
                End If

                ConnCat.Close()

                ' Builds a default name from the SettingText62 folder plus a "dd-MM-yyyy_HH-mm"
                ' timestamp, so backups taken in different minutes get distinct names.
                OutputPathTextBox.Text = AppConfig.SettingText62 & "\" & "FoodCourt" & "Backup-" & System.DateTime.Now.ToString("dd-MM-yyyy_HH-mm") & ".sql"

                If AppConfig.SettingText63 <> String.Empty Then
                    FolderTextBox.Text = AppConfig.SettingText63
                End If


                Try
                    ConnCat = New MySqlConnection(AppConfig.ConnectionString)
                    ConnCat.Open()

                    SQLcmd = New MySqlCommand("Select * from systemsettings where Id = @Id;", ConnCat)
                    SQLcmd.Parameters.AddWithValue("@Id", AppConfig.SettingText01)
                    DRCat = SQLcmd.ExecuteReader()

                    ' No matching settings row exits the whole Shown handler here, so the two
                    ' location labels below are never filled.
                    If DRCat.HasRows = False Then
                        DRCat.Close()
                        ConnCat.Close()
                        Return
                    End If

                    While DRCat.Read
                        With DRCat
                            ' Each row overwrites the label, so with several rows only the last
                            ' shows. The text joins the RMS value as a date with the values at
                            ' column ordinals 4 and 11.
                            Me.FirstStatusLabel.Text = "" + Format(.Item("RMS"), "dd/MM/yyyy") + " : " + .Item(4).ToString + " : " + .Item(11)
                        End With
                    End While

                    DRCat.Close()
                    ConnCat.Close()
                Catch exSQL As Exception
                    If DRCat IsNot Nothing AndAlso Not DRCat.IsClosed Then DRCat.Close()
                    ConnCat.Close()
                    Try
                        ' Any read failure closes the dialog. The Finally records the exception
                        ' with AppErrorDiagnostics even if showing the message box throws.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(exSQL).Message, My.Resources.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                    Finally
                        AppErrorDiagnostics.Capture(exSQL)
                    End Try
                End Try

                Try
                    ConnCat = New MySqlConnection(AppConfig.ConnectionString)
                    ConnCat.Open()

                    SQLcmd = New MySqlCommand("Select * from location where Id = @Id;", ConnCat)
                    SQLcmd.Parameters.AddWithValue("@Id", AppConfig.SettingText01)
                    DRCat = SQLcmd.ExecuteReader()

                    If DRCat.HasRows = False Then
                        DRCat.Close()
                        ConnCat.Close()
                        Return
                    End If

                    While DRCat.Read
                        With DRCat
                            Me.SecondStatusLabel.Text = "" + Format(.Item("RMS"), "dd/MM/yyyy") + " : " + .Item(4).ToString + " : " + .Item(11)
                        End With
                    End While

                    DRCat.Close()
                    ConnCat.Close()
                Catch exSQL As Exception
                    If DRCat IsNot Nothing AndAlso Not DRCat.IsClosed Then DRCat.Close()
                    ConnCat.Close()
                    Try
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(exSQL).Message, My.Resources.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                    Finally
                        AppErrorDiagnostics.Capture(exSQL)
                    End Try
                End Try

                Try
                    ConnCat = New MySqlConnection(AppConfig.ConnectionString)
                    ConnCat.Open()

                    ' Runs the same location query as the block above, feeding ThirdStatusLabel
                    ' instead of SecondStatusLabel.
                    SQLcmd = New MySqlCommand("Select * from location where Id = @Id;", ConnCat)
                    SQLcmd.Parameters.AddWithValue("@Id", AppConfig.SettingText01)
                    DRCat = SQLcmd.ExecuteReader()

                    If DRCat.HasRows = False Then
                        DRCat.Close()
                        ConnCat.Close()
                        Return
                    End If

                    While DRCat.Read
                        With DRCat
                            Me.ThirdStatusLabel.Text = "" + Format(.Item("RMS"), "dd/MM/yyyy") + " : " + .Item(4).ToString + " : " + .Item(11)
                        End With
                    End While

                    DRCat.Close()
                    ConnCat.Close()
                Catch exSQL As Exception
                    If DRCat IsNot Nothing AndAlso Not DRCat.IsClosed Then DRCat.Close()
                    ConnCat.Close()
                    Try
                        ' Err.Number is appended to the title, tying the box to the Visual Basic
                        ' error state raised with the caught exception.
                        TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(exSQL).Message, My.Resources.AppTitle & " Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        Me.Close()
                    Finally
                        AppErrorDiagnostics.Capture(exSQL)
                    End Try
                End Try


            Catch ex As Exception
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex).Message, My.Resources.AppTitle & " Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    bHadError = True
                    Me.Close()
                Finally
                    AppErrorDiagnostics.Capture(ex)
                End Try
            End Try

        End If

    End Sub

    Private Sub OKButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles BackupButton.Click
        Dim backupFileName As String = String.Empty
        ' Every answer except No goes on to validation, and No exits through the Else branch.
        If TimedMessageBox.ShowTimedMessageBox("Are you sure you want to take a backup?", My.Resources.AppTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, 0) <> Windows.Forms.DialogResult.No Then

            If OutputPathTextBox.Text.Trim = String.Empty Then
                TimedMessageBox.ShowTimedMessageBox("Specifiy the backup name.", "Backup", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                OutputPathTextBox.Focus()
                Return
            End If

            If FolderTextBox.Text.Trim = String.Empty Then
                TimedMessageBox.ShowTimedMessageBox("Select the backup location.", "Backup", MessageBoxButtons.OK, MessageBoxIcon.Error, 0)
                BrowseButton.Focus()
                Return
            End If
            ' A trailing backslash is added so the folder and the cleaned file name can be joined
            ' directly when the export path is built.
            FolderTextBox.Text = FolderTextBox.Text & "\"

            backupFileName = OutputPathTextBox.Text.Trim
            intPort = Convert.ToInt32(PortNumericUpDown.Value)

            ' Characters not allowed in Windows file names become dashes. Because the default name
            ' carries its folder, "C:\Bk\FoodCourtBackup-x.sql" turns into
            ' "C--Bk-FoodCourtBackup-x.sql" inside the chosen folder.
            backupFileName = Replace(backupFileName.Trim, "\", "-")
            backupFileName = Replace(backupFileName.Trim, ":", "-")
            backupFileName = Replace(backupFileName.Trim, "/", "-")
            backupFileName = Replace(backupFileName.Trim, "?", "-")
            backupFileName = Replace(backupFileName.Trim, "*", "-")
            backupFileName = Replace(backupFileName.Trim, "<", "-")
            backupFileName = Replace(backupFileName.Trim, ">", "-")
            backupFileName = Replace(backupFileName.Trim, "|", "-")
            backupFileName = Replace(backupFileName.Trim, """", "-")

        Else
            Exit Sub

        End If

        Try
            ' The whole form is disabled while the export runs. It is re-enabled only on success,
            ' because the error path closes the form.
            Enabled = False

            ' A value of 1 runs the in-process exporter and 2 runs the external tool. Any other
            ' value skips both and goes straight to the completion message.
            Select Case AppConfig.SettingText65

                Case 1

                    Dim conn As New MySqlConnection
                    Dim cmd As New MySqlCommand

                    ' Adds a long connection timeout for large exports, and allows user variables
                    ' so @ names in the exported SQL are not treated as command parameters.
                    Dim connectionString As String = AppConfig.ConnectionString & ";Connection Timeout=2000;Allow User Variables=TRUE;"

                    conn = New MySqlConnection(connectionString)
                    Try
                        conn.Open()

                        cmd.Connection = conn
                        Dim mb As New MySqlBackup(cmd)
                        mb.ExportToFile(FolderTextBox.Text.Trim & backupFileName)

                    Finally
                        conn.Close()
                        cmd.Dispose()
                    End Try

                Case 2


                    ' Empty credential settings are filled in on the shared AppConfig, so the
                    ' values persist for later readers of these settings in this session.
                    If AppConfig.SettingText25 = String.Empty Then
                        AppConfig.SettingText25 = "YOUR_DB_PASSWORD"
                    End If

                    If AppConfig.SettingText26 = String.Empty Then
                        AppConfig.SettingText26 = "root"
                    End If

                    Dim oProcessP As New Diagnostics.Process
                    oProcessP.StartInfo.FileName = AppConfig.SettingText57 & "mysqldump.exe"
                    oProcessP.StartInfo.UseShellExecute = False
                    oProcessP.StartInfo.WorkingDirectory = AppConfig.SettingText57
                    oProcessP.StartInfo.RedirectStandardInput = True
                    oProcessP.StartInfo.RedirectStandardOutput = True

                    oProcessP.Start()

                    ' The dump is done by this second process, with host, user, password, port and
                    ' database as arguments. WaitForExit blocks the UI thread until the tool
                    ' finishes, so the completion message follows the finished file.
                    Diagnostics.Process.Start(AppConfig.SettingText57 & "mysqldump.exe", "-h" & strServer & " -u" & AppConfig.SettingText26 & " -p" & AppConfig.SettingText25 & " -P" & intPort.ToString & " " & DatabaseTextBox.Text.Trim & " --result-file=""" & FolderTextBox.Text.Trim & backupFileName & """").WaitForExit()

                    oProcessP.Close()

            End Select

            Enabled = True

            TimedMessageBox.ShowTimedMessageBox("Data base backup completed.", My.Resources.AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Information, 0)
            Close()
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex).Message, My.Resources.AppTitle & " Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                bHadError = True
                Close()
            Finally
                AppErrorDiagnostics.Capture(ex)
            End Try
        End Try

    End Sub

    Private Sub CancelButton_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        ' The Enabled check lets code that disables the button also block Escape from closing the
        ' dialog.
        If Me.CancelButton.Enabled Then Me.Close()
    End Sub

    Private Sub ButtonBackupLocation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BrowseButton.Click
        ' Only an OK result copies the chosen path. Cancelling leaves the folder box as it was.
        If FolderBrowser.ShowDialog <> Windows.Forms.DialogResult.OK Then
        Else
            Try
                FolderTextBox.Text = FolderBrowser.SelectedPath
            Catch ex As Exception
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex).Message, My.Resources.AppTitle & " Error - " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    bHadError = True
                Finally
                    AppErrorDiagnostics.Capture(ex)
                End Try
            End Try
        End If
    End Sub

    Private Sub DatabasePort_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles PortNumericUpDown.GotFocus
        ' Selects the whole value on focus so typing replaces the port instead of adding to it.
        ' This relies on late binding of sender.
        sender.Select(0, Len(sender.Text))
    End Sub

    Private Sub TexBoxPort_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles PortNumericUpDown.Leave
        ' Any non-numeric entry falls back to 3306, the standard MySQL port.
        If Not IsNumeric(sender.Text) Then sender.Text = 3306
    End Sub


End Class
