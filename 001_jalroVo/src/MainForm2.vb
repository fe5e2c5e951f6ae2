''' <summary>
''' Runs once at startup. It stamps a fixed date into AppConfig and appends the version's major and
''' minor numbers and that date to the window title. It then reads up to three files from the
''' current working directory. An optional file's first line can set SettingFlag01. A required
''' file's first line becomes the connection string, with the working directory appended when the
''' flag is set. An optional third file's path is stored in SettingText23. If the required file is
''' missing, a timed error box is shown and the form closes; otherwise the login form opens modally.
''' </summary>
Public NotInheritable Class MainForm2

    Private Sub MainForm2_Load() Handles MyBase.Load
        AppConfig.SettingDate02 = DateSerial(2026, 11, 4)
        Me.Text = Me.Text & Space(10) + CallerInspector.GetString(-599123413) + AppContext.Application.Info.Version.Major.ToString + CallerInspector.GetString(-599101827) + AppContext.Application.Info.Version.Minor.ToString + Space(5) + CallerInspector.GetString(-599123430) + Format(AppConfig.SettingDate02, CallerInspector.GetString(-599115996)) + CallerInspector.GetString(-599104783)
        AppConfig.SettingText57 = System.IO.Directory.GetCurrentDirectory
        Dim filePath As String
        Dim firstLine As String = String.Empty
        ' The directory's final character decides which of two suffixes is joined to it. The same
        ' test is repeated before each of the three file paths below.
        If Microsoft.VisualBasic.Right$(AppConfig.SettingText57, 1) = CallerInspector.GetString(-599104342) Then
            filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123447)
        Else
            filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123207)
        End If
        If System.IO.File.Exists(filePath) Then
            Dim reader As System.IO.StreamReader = New System.IO.StreamReader(filePath)
            ' Only the first line is read; any later lines in the file are ignored.
            firstLine = reader.ReadLine()
            reader.Close()
            ' The flag is only ever set to True here, never cleared, so its earlier value stands
            ' when the file is absent or does not match.
            If UCase$(firstLine) = CallerInspector.GetString(-599123224) Then AppConfig.SettingFlag01 = True
        End If
        If Microsoft.VisualBasic.Right$(AppConfig.SettingText57, 1) = CallerInspector.GetString(-599104342) Then
            filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123227)
        Else
            filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123244)
        End If
        If Not (System.IO.File.Exists(filePath)) Then
            TimedMessageBox.ShowTimedMessageBox(filePath + CallerInspector.GetString(-599123258), CallerInspector.GetString(-599123588), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, 0)
            ' Closing from inside Load ends startup without ever showing the login form.
            Me.Close()
        Else
            Dim configReader As System.IO.StreamReader
            configReader = New System.IO.StreamReader(filePath)
            AppConfig.SettingText27 = configReader.ReadLine()
            configReader.Close()
            ' SettingText27 keeps the raw first line, while ConnectionString may be extended on
            ' the next step. Code that needs the unmodified text should read SettingText27.
            AppConfig.ConnectionString = AppConfig.SettingText27
            If AppConfig.SettingFlag01 Then
                AppConfig.ConnectionString = AppConfig.ConnectionString + CallerInspector.GetString(-599123614) + AppConfig.SettingText57 + CallerInspector.GetString(-599123685)
            End If
            If Microsoft.VisualBasic.Right$(AppConfig.SettingText57, 1) = CallerInspector.GetString(-599104342) Then
                filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123495)
            Else
                filePath = AppConfig.SettingText57 + CallerInspector.GetString(-599123505)
            End If
            ' SettingText23 is assigned only when this file exists, so otherwise it keeps whatever
            ' value it already held.
            If System.IO.File.Exists(filePath) Then AppConfig.SettingText23 = filePath
            ' ShowDialog blocks here, so this Load handler does not return until the login form
            ' closes.
            AppContext.Current.LoginForm.ShowDialog()
        End If
    End Sub


End Class
