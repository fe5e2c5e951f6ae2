Imports MySql.Data.MySqlClient

''' <summary>
''' Runs a PIN login screen and gates entry to the rest of the application behind it. The user fills
''' two text boxes from the keyboard or an on-screen keypad. ButtonConfirm_Click then calls
''' ValidateLogin, which runs a chain of database and licensing checks and loads many AppConfig
''' values. The form's fields carry state between handlers: FocusedControl tells the keypad and
''' backspace buttons which box to edit, AttemptCount gathers failed attempts, and IsEditMode picks
''' between query variants and enables the lookup shortcut. Many failure paths end the whole process
''' with End instead of returning to the form.
''' </summary>
Public NotInheritable Class PinEntryForm2

    Inherits Form

    ''' <summary>
    ''' Replaced with a new connection before each open in ValidateLogin and ButtonLookup_Click, so
    ''' each validation works on its own connection.
    ''' </summary>
    Dim mysqlconn As MySqlConnection = New MySqlConnection
    ''' <summary>
    ''' Raised only when the credential query in ValidateLogin returns no rows. The confirm handler
    ''' ends the program when this count equals 3.
    ''' </summary>
    Public AttemptCount As Byte
    ''' <summary>
    ''' Helper whose Boolean results gate each loading and checking step in ValidateLogin and the
    ''' post-login flag check.
    ''' </summary>
    Dim mb_fingerPrint As New PosDatabase
    ''' <summary>
    ''' Filled by CheckFlagForKey after login, then read to decide whether the admin override dialog
    ''' opens.
    ''' </summary>
    Dim vl_adminOverride As Boolean

    ''' <summary>
    ''' Whole days from today to the expiry date, set near the end of ValidateLogin and compared
    ''' against the warning window.
    ''' </summary>
    Public DaysRemaining As Integer

    ''' <summary>
    ''' The text box the keypad and backspace buttons edit. It is set on Shown and whenever either
    ''' PIN box gets focus.
    ''' </summary>
    Public FocusedControl As Control

    ''' <summary>
    ''' Selects the alternative query fragments in ValidateLogin, is passed to the later flag
    ''' checks, and enables the lookup path in ButtonLookup_Click.
    ''' </summary>
    Public IsEditMode As Boolean

    Private Sub ButtonConfirm_Click(sender As Object, e As EventArgs) Handles ButtonConfirm.Click

        ' A failure that returns False through one of the helper checks leaves AttemptCount
        ' unchanged. Only failed credential queries move it toward 3. For example, three wrong
        ' PINs give counts 1, 2, 3, and the third ends the program after an 8-second message.
        If Not ValidateLogin() Then
            If AttemptCount = 3 Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599125359), CallerInspector.GetString(-599125670), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                End
            End If
        Else
            ' On success the welcome dialog opens first. The flag check after it uses
            ' SettingText17, which ValidateLogin copied from the credential row, so this order is
            ' required.
            AppContext.Current.WelcomeForm.ShowDialog()

            ' The process ends when the flag check fails. Otherwise vl_adminOverride holds its
            ' result.
            If Not mb_fingerPrint.CheckFlagForKey(AppConfig.SettingText17, CallerInspector.GetString(-599125682), 126, vl_adminOverride) Then End

            If vl_adminOverride Then AppContext.Current.AdminOverrideForm.ShowDialog()

            ' The main menu opens modally last, so this handler does not return until it closes.
            AppContext.Current.MainMenuForm.ShowDialog()
        End If

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' The guard keeps a disabled Cancel button from ending the program when the handler is
        ' reached anyway.
        If ButtonCancel.Enabled Then End
    End Sub

    ''' <summary>
    ''' Returns True only when every step passes. bl_outV stays False on any early Exit Function or
    ''' exception. Some failures return False to the caller, while others call End directly. The
    ''' steps run in this order: the credential query, per-row status and date checks, optional
    ''' adapter-address binding, a device count against the licensed limit, store and customer
    ''' loading, the expiry check, further flag checks, and recording the printer name.
    ''' </summary>
    Private Function ValidateLogin() As Boolean

        Dim bl_outV As Boolean
        Dim bl_allowed As Boolean
        Dim dt_expiryDate As Date
        Dim mc_pwd As New MySqlCommand
        Dim mr_pwdReader As MySqlDataReader
        Dim mysqlconnMac As New MySqlConnection
        Dim pdx As Printing.PrintDocument = New Printing.PrintDocument
        Dim n As Byte
        Dim str_macID As String
        Dim b_macIDFound As Boolean
        Dim dr_macID As MySqlDataReader
        Dim sa_macIDS As String(,)
        Dim int_readValue As Integer
        ' A trimmed copy of the confirm text passed to the later flag checks. The credential query
        ' itself uses the untrimmed box text.
        Dim str_userPwd As String = PinConfirm.Text.Trim

        Try

            mysqlconn = New MySqlConnection(AppConfig.ConnectionString)
            mysqlconn.Open()

            ' The two variants share the leading fragment and the escaped PinEntry text. Only the
            ' middle and trailing fragments differ. Both box values go through
            ' MySqlHelper.EscapeString before concatenation.
            If IsEditMode Then
                mc_pwd = New MySqlCommand(CallerInspector.GetString(-599125698) & MySqlHelper.EscapeString(PinEntry.Text) & CallerInspector.GetString(-599125585) & MySqlHelper.EscapeString(PinConfirm.Text) & CallerInspector.GetString(-599100291), mysqlconn)
            Else
                mc_pwd = New MySqlCommand(CallerInspector.GetString(-599125698) & MySqlHelper.EscapeString(PinEntry.Text) & CallerInspector.GetString(-599125612) & MySqlHelper.EscapeString(PinConfirm.Text) & CallerInspector.GetString(-599125904), mysqlconn)
            End If

            mr_pwdReader = mc_pwd.ExecuteReader

            ' No rows means the credentials were rejected. The code counts the attempt, beeps
            ' three times, shows a timed message, refocuses the first box, closes the reader and
            ' connection, and returns False.
            If Not mr_pwdReader.HasRows Then

                AttemptCount += 1

                Beep()
                Beep()
                Beep()

                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599125909), CallerInspector.GetString(-599125954), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                PinEntry.Focus()
                mr_pwdReader.Close()
                mysqlconn.Close()
                Exit Function
            End If

            Do While mr_pwdReader.Read()
                With mr_pwdReader
                    ' A row whose column matches this encoded constant ends the program
                    ' immediately.
                    If mr_pwdReader.Item(CallerInspector.GetString(-599125974)) = CallerInspector.GetString(-599116748) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599125991), CallerInspector.GetString(-599125785), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mr_pwdReader.Close()
                        mysqlconn.Close()
                        End
                    End If
                    ' Both sides are formatted to text with the same pattern, so this is a string
                    ' comparison. It orders dates only as far as that text sorts chronologically.
                    If Format(mr_pwdReader.Item(CallerInspector.GetString(-599125813)), CallerInspector.GetString(-599125818)) < Format(Today(), CallerInspector.GetString(-599125818)) Then
                        TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599125847), CallerInspector.GetString(-599122057), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                        mr_pwdReader.Close()
                        mysqlconn.Close()
                        End
                    End If
                    ' Copies row values into shared AppConfig settings that later steps use.
                    ' SettingText01 becomes the key for most of the following lookups, and the
                    ' same column fills five settings.
                    AppConfig.SettingText17 = mr_pwdReader.Item(CallerInspector.GetString(-599116477))
                    AppConfig.SettingText18 = mr_pwdReader.Item(CallerInspector.GetString(-599116531))
                    AppConfig.SettingText01 = mr_pwdReader.Item(CallerInspector.GetString(-599122096))
                    AppConfig.SettingText02 = mr_pwdReader.Item(CallerInspector.GetString(-599122096))
                    AppConfig.SettingText05 = mr_pwdReader.Item(CallerInspector.GetString(-599122096))
                    AppConfig.SettingText04 = mr_pwdReader.Item(CallerInspector.GetString(-599122096))
                    AppConfig.SettingText03 = mr_pwdReader.Item(CallerInspector.GetString(-599122096))
                    AppConfig.SettingNumber05 = mr_pwdReader.Item(CallerInspector.GetString(-599122100))
                    AppConfig.SettingText63 = String.Empty
                    ' SettingText63 is cleared first so a NULL column leaves it empty instead of
                    ' keeping an earlier value.
                    If Not IsDBNull(mr_pwdReader.Item(CallerInspector.GetString(-599122114))) Then
                        AppConfig.SettingText63 = mr_pwdReader.Item(CallerInspector.GetString(-599122114))
                    End If
                    AppConfig.SettingText28 = mr_pwdReader.Item(CallerInspector.GetString(-599122141))
                    ' A blank value falls back to the main connection string.
                    If AppConfig.SettingText28.Trim = String.Empty Then AppConfig.SettingText28 = AppConfig.ConnectionString
                    int_readValue = mr_pwdReader.Item(CallerInspector.GetString(-599122159))
                    ' When this column matches the constant, the login is bound to this machine's
                    ' network adapters and SettingNumber01 comes from a matching address row.
                    ' Otherwise it comes straight from the credential row.
                    If mr_pwdReader.Item(CallerInspector.GetString(-599122164)) = CallerInspector.GetString(-599109261) Then
                        Dim nic As Net.NetworkInformation.NetworkInterface = Nothing
                        ' The array has rows 0 to 6 and one column, room for seven addresses.
                        ' Unfilled slots stay Nothing, which VB treats as equal to String.Empty in
                        ' the search below.
                        sa_macIDS = New String(6, 0) {}
                        ' Only adapters that are up and are Ethernet or Wi-Fi are collected.
                        ' PhysicalAddress.ToString gives the hex digits without separators.
                        For Each adapter In Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
                            If adapter.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up AndAlso
                               (adapter.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Ethernet _
                               Or adapter.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Wireless80211) Then
                                nic = adapter
                                sa_macIDS(n, 0) = nic.GetPhysicalAddress.ToString.Trim
                                n += 1
                            End If
                        Next

                        ' A second connection is needed because the credential reader still holds
                        ' the first one open, and a MySQL connection allows only one open reader.
                        mysqlconnMac = New MySqlConnection(AppConfig.ConnectionString)
                        mysqlconnMac.Open()
                        ' The query is keyed on SettingText01, which was just copied from the
                        ' credential row.
                        mc_pwd = New MySqlCommand(CallerInspector.GetString(-599121923) & AppConfig.SettingText01 & CallerInspector.GetString(-599121970), mysqlconnMac)
                        dr_macID = mc_pwd.ExecuteReader
                        If Not dr_macID.HasRows Then
                            TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122008), CallerInspector.GetString(-599122329), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            dr_macID.Close()
                            mysqlconnMac.Close()
                            mr_pwdReader.Close()
                            mysqlconn.Close()
                            End
                        End If

                        Do While dr_macID.Read
                            ' Calls the method named by an encoded string on the column value,
                            ' with one encoded argument, and walks each string in the result.
                            For Each str_macID In CallByName(dr_macID.Item(CallerInspector.GetString(-599122348)), CallerInspector.GetString(-599122366), CallType.Method, CallerInspector.GetString(-599122370))
                                str_macID = str_macID.Trim
                                n = 0
                                ' Compares the trimmed stored value with each collected address
                                ' and stops at the first empty slot. A match records
                                ' SettingNumber01, sets the flag, and jumps out of all three loops
                                ' at once.
                                For n = 0 To sa_macIDS.GetUpperBound(0)
                                    If sa_macIDS(n, 0) = String.Empty Then Exit For
                                    If str_macID = sa_macIDS(n, 0).Trim Then
                                        AppConfig.SettingNumber01 = dr_macID.Item(CallerInspector.GetString(-599119168))
                                        b_macIDFound = True
                                        GoTo macIDFound
                                    End If
                                Next
                            Next
                        Loop

' Reached both after a match and after the reader runs out of rows. b_macIDFound tells the two
' apart.
macIDFound:
                        dr_macID.Close()
                        mysqlconnMac.Close()

                        If Not b_macIDFound Then
                            TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122391), CallerInspector.GetString(-599122217), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                            mr_pwdReader.Close()
                            mysqlconn.Close()
                            End
                        End If

                    Else
                        AppConfig.SettingNumber01 = mr_pwdReader.Item(CallerInspector.GetString(-599119168))
                    End If
                End With
            Loop

            ' The reader is closed before the next command runs on the same connection.
            mr_pwdReader.Close()

            ' Loads the licensed device limit into SettingFactor01, which the count below is
            ' checked against. A failure here ends the process.
            If Not mb_fingerPrint.LoadFloatByKey(AppConfig.SettingFactor01, AppConfig.SettingText01) Then End

            Dim int_licensedDevicesL As Integer = 0
            Dim str_dbName As String = mysqlconn.Database
            Dim str_lastDevice As String = String.Empty
            ' The query is built from the connected database's name.
            mc_pwd = New MySqlCommand(CallerInspector.GetString(-599122257) & str_dbName & CallerInspector.GetString(-599122619), mysqlconn)
            mr_pwdReader = mc_pwd.ExecuteReader

            If Not mr_pwdReader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122645), CallerInspector.GetString(-599122446) & AppConfig.SettingFactor01.ToString & CallerInspector.GetString(-599122465), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mr_pwdReader.Close()
                mysqlconn.Close()
                End
            End If

            ' Counts changes of value between consecutive rows, so this gives distinct devices
            ' only when rows come grouped by that column. For example, A, A, B gives 2, but A, B,
            ' A gives 3.
            Do While mr_pwdReader.Read
                With mr_pwdReader
                    If str_lastDevice <> .Item(CallerInspector.GetString(-599122497)) Then
                        str_lastDevice = .Item(CallerInspector.GetString(-599122497))
                        int_licensedDevicesL += 1
                    End If
                End With
            Loop

            mr_pwdReader.Close()

            ' Equal to the limit still passes. With a limit of 3, a count of 3 continues and a
            ' count of 4 ends the program.
            If int_licensedDevicesL > AppConfig.SettingFactor01 Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122518), CallerInspector.GetString(-599122446) & AppConfig.SettingFactor01.ToString & CallerInspector.GetString(-599122465), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mysqlconn.Close()
                End
            End If

            mysqlconn.Close()

            ' Store and customer settings load next. A failure here returns False without a
            ' message from this method and without raising AttemptCount.
            If Not mb_fingerPrint.LoadStoreSettings(AppConfig.SettingText01, AppConfig.SettingText29, AppConfig.SettingRatio01, AppConfig.SettingText30, AppConfig.SettingText31, AppConfig.SettingText32, AppConfig.SettingText33, AppConfig.SettingText59, AppConfig.SettingByte01, AppConfig.SettingByte02, AppConfig.SettingByte03, AppConfig.SettingByte04, AppConfig.SettingText60, AppConfig.SettingText34, AppConfig.SettingText35, AppConfig.SettingText36, AppConfig.SettingText37, AppConfig.SettingText38, AppConfig.SettingNumber06, AppConfig.SettingByte05, AppConfig.SettingText39, AppConfig.SettingRatio02, AppConfig.SettingText40, AppConfig.SettingText41, AppConfig.SettingText42, AppConfig.SettingText43, AppConfig.SettingNumber02, AppConfig.SettingText44, AppConfig.SettingText45, AppConfig.SettingText46, AppConfig.SettingText47, AppConfig.SettingText49, AppConfig.SettingText48, AppConfig.SettingText65, AppConfig.SettingText66) Then Exit Function

            If Not mb_fingerPrint.LoadFullCustomerRecord(AppConfig.SettingText01, AppConfig.SettingText06, AppConfig.SettingText07, AppConfig.SettingText08, AppConfig.SettingText09, AppConfig.SettingText10, AppConfig.SettingText11, AppConfig.SettingText12, AppConfig.SettingText14, AppConfig.SettingText15, dt_expiryDate, AppConfig.SettingText13, AppConfig.SettingText16, AppConfig.SettingText19, AppConfig.SettingText20, AppConfig.SettingText21, AppConfig.SettingText22, AppConfig.SettingNumber04, AppConfig.SettingText62) Then Exit Function

            AppConfig.SettingDate01 = dt_expiryDate

            ' Another string comparison of formatted dates. Today being later than the loaded
            ' expiry ends the program with a message that names SettingText06.
            If Format(Today(), CallerInspector.GetString(-599122830)) > Format(AppConfig.SettingDate01, CallerInspector.GetString(-599122830)) Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122843) & AppConfig.SettingText06 & CallerInspector.GetString(-599122849), CallerInspector.GetString(-599122927), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mr_pwdReader.Close()
                mysqlconn.Close()
                End
            End If

            ' For example, an expiry 5 days ahead gives 5, and an expiry of today gives 0. Both
            ' fall inside a SettingNumber04 window of 7 and show the warning dialog with a
            ' 20-second countdown.
            DaysRemaining = DateDiff(DateInterval.Day, Today, dt_expiryDate)

            If DaysRemaining >= 0 And DaysRemaining <= AppConfig.SettingNumber04 Then
                AppContext.Current.ExpiryWarningForm.CountdownSeconds = 20
                AppContext.Current.ExpiryWarningForm.ShowDialog()
            End If

            If Not mb_fingerPrint.LoadValueByColumnIndex(AppConfig.SettingText01, AppConfig.SettingText53, 1, AppConfig.SettingText56) Then Exit Function

            ' When the flag that comes back is True, the program shows a message and ends. A
            ' failed check returns False.
            If Not mb_fingerPrint.CheckFlagByColumn(PinEntry.Text, str_userPwd, 2, IsEditMode, bl_allowed) Then Exit Function

            If bl_allowed Then
                TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122694), CallerInspector.GetString(-599122746), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                mr_pwdReader.Close()
                mysqlconn.Close()
                End
            End If

            If Not mb_fingerPrint.CheckRecordExists(PinEntry.Text, str_userPwd, IsEditMode) Then Exit Function

            ' Records the default printer name, taken from a freshly created PrintDocument's
            ' settings.
            AppConfig.SettingText61 = pdx.PrinterSettings.PrinterName

            ' Reached only after every earlier check has passed.
            bl_outV = True

        Catch ex As Exception
            ' Any exception returns False. AppErrorDiagnostics.Capture runs once to build the
            ' message text, tagged 335, and again in the Finally block, tagged 337. Err.Number is
            ' appended to the caption.
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                 CallerInspector.GetString(-599122783),
                 CallerInspector.GetString(-599122799),
                 335, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                 CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex,
                 CallerInspector.GetString(-599122783),
                 CallerInspector.GetString(-599122799),
                 337, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try

        Return bl_outV

    End Function

    ''' <summary>
    ''' Rewrites certain keys into SendKeys input with encoded text. The unshifted quote key is
    ''' replaced. Enter in the confirm box focuses the confirm button and runs its handler directly.
    ''' Enter elsewhere, Down and Up each send their own encoded keystrokes instead of their default
    ''' behaviour.
    ''' </summary>
    Private Sub PinEntryForm2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.OemQuotes And Not e.Shift Then
            e.SuppressKeyPress = True
            SendKeys.Send(CallerInspector.GetString(-599123120))
        End If

        If e.KeyCode = Keys.Enter And ActiveControl Is PinConfirm Then
            e.SuppressKeyPress = True
            SendKeys.Send(CallerInspector.GetString(-599123128))
            ButtonConfirm.Focus()
            ButtonConfirm_Click(ButtonConfirm, Nothing)
        Else
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                SendKeys.Send(CallerInspector.GetString(-599123128))
            End If
            If e.KeyCode = Keys.Down Then
                e.SuppressKeyPress = True
                SendKeys.Send(CallerInspector.GetString(-599123128))
            End If
            If e.KeyCode = Keys.Up Then
                e.SuppressKeyPress = True
                SendKeys.Send(CallerInspector.GetString(-599123132))
            End If
        End If

    End Sub

    Private Sub PinBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles PinEntry.GotFocus, PinConfirm.GotFocus
        ' Records the box so keypad input goes to whichever PIN box was last focused, then invokes
        ' a method on it by an encoded name.
        FocusedControl = sender
        CallByName(sender, CallerInspector.GetString(-599123149), CallType.Method)
    End Sub

    Private Sub KeypadButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KeypadBottomLeft.Click, KeypadTopRight.Click, KeypadTopMiddle.Click, KeypadTopLeft.Click, KeypadMiddleRight.Click, KeypadMiddleCenter.Click, KeypadMiddleLeft.Click, KeypadLowerRight.Click, KeypadLowerCenter.Click, KeypadLowerLeft.Click
        ' The ten keypad buttons share this handler. Each appends a property value of the clicked
        ' button, read by an encoded name, to the focused box.
        FocusedControl.Text += CallByName(sender, CallerInspector.GetString(-599123165), CallType.Get)
    End Sub

    Private Sub ButtonBackspace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBackspace.Click
        ' Drops the last character. The length guard keeps an empty box from throwing.
        If FocusedControl.Text.Length > 0 Then FocusedControl.Text = FocusedControl.Text.Substring(0, FocusedControl.Text.Length - 1)
    End Sub

    Private Sub PinEntryForm2_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' Defaults the keypad target to the first box, so keypad input works before either box has
        ' been focused.
        FocusedControl = PinEntry
        If AppConfig.SettingText23 <> String.Empty Then ImagePreview.ImageLocation = AppConfig.SettingText23
    End Sub

    Private Sub ButtonLookup_Click(sender As Object, e As EventArgs) Handles ButtonLookup.Click
        ' The handler exits at once while the button is disabled or hidden.
        If ButtonLookup.Enabled = False Or ButtonLookup.Visible = False Then Exit Sub

        AppContext.Current.FingerprintForm.ShowDialog()

        ' Only in edit mode does the lookup fill the PIN boxes and attempt a login. Otherwise the
        ' fingerprint dialog is the only effect.
        If IsEditMode Then

            Dim mc_pwd As New MySqlCommand
            Dim mr_pwdReader As MySqlDataReader = Nothing

            Try
                mysqlconn = New MySqlConnection(AppConfig.ConnectionString)
                mysqlconn.Open()

                ' Looks up rows by the escaped, trimmed PinEntry text.
                mc_pwd = New MySqlCommand(CallerInspector.GetString(-599123172) & MySqlHelper.EscapeString(PinEntry.Text.Trim) & CallerInspector.GetString(-599098608), mysqlconn)
                mr_pwdReader = mc_pwd.ExecuteReader

                If Not mr_pwdReader.HasRows Then
                    Beep()
                    Beep()
                    Beep()
                    TimedMessageBox.ShowTimedMessageBox(CallerInspector.GetString(-599122973), CallerInspector.GetString(-599123040), MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                    PinEntry.Focus()
                    mr_pwdReader.Close()
                    mysqlconn.Close()
                    Exit Sub
                End If

                ' Copies two columns into the boxes. With several rows, the last row's values
                ' remain.
                Do While mr_pwdReader.Read()
                    With mr_pwdReader
                        PinEntry.Text = .Item(CallerInspector.GetString(-599116477))
                        PinConfirm.Text = .Item(CallerInspector.GetString(-599123057))
                    End With
                Loop

                mr_pwdReader.Close()
                mysqlconn.Close()

                ' Goes through the normal confirm path, so ValidateLogin and the AttemptCount
                ' handling apply as they do for a typed PIN.
                ButtonConfirm_Click(ButtonConfirm, Nothing)

            Catch ex As Exception
                ' The reader and connection are closed only if they were created before the
                ' exception.
                If mr_pwdReader IsNot Nothing Then mr_pwdReader.Close()
                If mysqlconn IsNot Nothing Then mysqlconn.Close()
                Try
                    TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex,
                     CallerInspector.GetString(-599123334),
                     CallerInspector.GetString(-599122799),
                     440, String.Empty, String.Empty, String.Empty, -1L, False).Message,
                     CallerInspector.GetString(-599108233) & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                Finally
                    AppErrorDiagnostics.Capture(ex,
                     CallerInspector.GetString(-599123334),
                     CallerInspector.GetString(-599122799),
                     442, String.Empty, String.Empty, String.Empty, -1L, False)
                End Try
            End Try
        End If
    End Sub

End Class
