' MainForm3 is the startup window. On its first Shown event it copies a few AppConfig values into
' labels. It then loads a large set of session values through the SalesJournal in Session, and
' closes at the first load that returns False. Next it shows NoticeForm in the Login state. When
' SessionText135 is "1", it also checks batch dates in MySQL and the licence date range, showing
' NoticeForm again for each condition found. Finally it loops, showing SalesForm2 modally while
' RepeatMenu is True, and ends the process. CurrentState is the one piece of state exposed under
' three names and is rewritten before each dialog.
Partial Public NotInheritable Class MainForm3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set on the first Shown event and never cleared, so the startup sequence runs once per
    ''' instance of the form.
    ''' </summary>
    Private _isShown As Boolean
    ''' <summary>
    ''' The single backing store behind both CurrentTransactionKind and MiscOptionsVal.
    ''' MainForm3_Shown sets it to Login, BatchOutOfDate, LicenceExpiring, LicenceExpired and
    ''' MainMenu in turn, each before a dialog is shown.
    ''' </summary>
    Public CurrentState As TransactionKind = Nothing
    ' Other files name CurrentState so.
    Public Property CurrentTransactionKind As TransactionKind
        Get
            Return CurrentState
        End Get
        Set(value As TransactionKind)
            CurrentState = value
        End Set
    End Property
    ''' <summary>
    ''' A second alias over CurrentState. Writing it also changes CurrentTransactionKind, since both
    ''' properties read and write the same field.
    ''' </summary>
    Public Property MiscOptionsVal As TransactionKind
        Get
            Return CurrentState
        End Get
        Set(value As TransactionKind)
            CurrentState = value
        End Set
    End Property
    Public ReadOnly OrderSettings As New OrderSettings
    Public DescriptionMode, UserRole, cwl, UserCode, StationName As String
    Public LookupAccepted, PosClosed As Boolean
    ''' <summary>
    ''' Shadows hides the inherited Leave event under this name. Code that reaches Leave through a
    ''' MainForm3 reference gets this Boolean, not the event.
    ''' </summary>
    Public Shadows Leave As Boolean
    Public CashDifference As Double
    ''' <summary>
    ''' Field initializers run while the form is constructed, so AppContext.Current must already
    ''' exist before the first MainForm3 is created. ReadOnly fixes the reference, not the state it
    ''' points to.
    ''' </summary>
    Public ReadOnly CurrentShift As ShiftState = AppContext.Current.ShiftState
    ''' <summary>
    ''' A small holder with two fields. The Order field below keeps one instance of it for the life
    ''' of the form.
    ''' </summary>
    Public Class LookupOrder : Public SelectedItemName As String, ItemsConfirmed As Boolean : End Class
    Public ReadOnly Order As New LookupOrder
    Public RepeatMenu As Boolean
    Public _showReports As Boolean

    ''' <summary>
    ''' One reader field is shared by both batch queries in MainForm3_Shown. Each query's reader is
    ''' closed before the next command runs, and the Finally block closes any reader an exception
    ''' left open.
    ''' </summary>
    Public _dataReader As MySql.Data.MySqlClient.MySqlDataReader
    Public _showStatistics As Boolean
    ''' <summary>
    ''' Read in the menu loop. While it is True, neither _showReports nor _showStatistics is set,
    ''' whatever SessionText133 holds.
    ''' </summary>
    Public _isDisabled As Boolean

    ''' <summary>
    ''' SessionText001 through SessionText013 are the targets of the single-value reads in
    ''' MainForm3_Shown. Twelve of them are reset to String.Empty just before those reads.
    ''' </summary>
    Public SessionText001 As String
    Public SessionText002 As String
    Public SessionText003 As String
    Public SessionText004 As String
    Public SessionText005 As String
    Public SessionText006 As String
    Public SessionText007 As String
    Public SessionText008 As String
    Public SessionText009 As String
    Public SessionText010 As String
    Public SessionText011 As String
    Public SessionText012 As String

    Public SessionText013 As String
    ''' <summary>
    ''' The SessionCode fields are Byte values placed among the text fields in the
    ''' LoadHeaderSettings argument list. Each one's position in that call, not its number, decides
    ''' which parameter it meets.
    ''' </summary>
    Public SessionCode001 As Byte
    Public SessionText014 As String
    Public SessionText015 As String
    Public SessionText016 As String

    Public SessionText017 As String
    Public SessionCount001 As Integer
    Public SessionText018 As String
    Public SessionCount002 As Integer
    Public SessionCount003 As Integer
    Public SessionRate001 As Single
    Public SessionText019 As String
    Public SessionText020 As String

    Public SessionText021 As String
    Public SessionCode002 As Byte
    Public SessionText022 As String
    Public SessionText023 As String
    Public SessionText024 As String
    Public SessionText025 As String
    Public SessionText026 As String
    Public SessionCode003 As Byte
    Public SessionText027 As String
    Public SessionText028 As String
    Public SessionText029 As String
    Public SessionText030 As String
    Public SessionText031 As String
    Public SessionCode004 As Byte
    Public SessionText032 As String
    Public SessionText033 As String
    Public SessionText034 As String
    Public SessionText035 As String
    Public SessionText036 As String
    Public SessionCode005 As Byte
    Public SessionText037 As String
    Public SessionText038 As String
    Public SessionText039 As String
    Public SessionText040 As String
    Public SessionText041 As String
    Public SessionCode006 As Byte
    Public SessionText042 As String
    Public SessionText043 As String
    Public SessionText044 As String
    Public SessionText045 As String
    Public SessionText046 As String
    Public SessionCode007 As Byte
    Public SessionText047 As String
    Public SessionText048 As String
    Public SessionText049 As String
    Public SessionText050 As String
    Public SessionText051 As String
    Public SessionCode008 As Byte
    Public SessionText052 As String
    Public SessionText053 As String
    Public SessionText054 As String
    Public SessionText055 As String
    Public SessionText056 As String
    Public SessionCode009 As Byte
    Public SessionText057 As String
    Public SessionText058 As String
    Public SessionText059 As String
    Public SessionText060 As String
    Public SessionText061 As String
    Public SessionCode010 As Byte
    Public SessionText062 As String
    Public SessionText063 As String
    Public SessionText064 As String
    Public SessionText065 As String
    Public SessionText066 As String
    Public SessionText067 As String
    ''' <summary>
    ''' SessionAmount001 to SessionAmount003 are passed to LoadRecord together with SessionText016,
    ''' SessionText017 and SessionCount001.
    ''' </summary>
    Public SessionAmount001 As Double
    Public SessionAmount002 As Double

    Public SessionAmount003 As Double
    Public SessionText068 As String
    Public SessionText069 As String
    Public SessionText070 As String
    Public SessionText071 As String
    Public SessionText072 As String
    Public SessionText073 As String

    Public SessionText074 As String
    Public SessionText075 As String
    Public SessionText076 As String
    Public SessionText077 As String
    Public SessionText078 As String

    Public SessionCode011 As Byte
    Public SessionText079 As String
    Public SessionText080 As String

    Public SessionText081 As String
    Public SessionText082 As String

    Public SessionAmount004 As Double

    Public SessionText083 As String

    Public SessionText084 As String
    Public SessionText085 As String
    Public SessionText086 As String
    Public SessionText087 As String
    Public SessionText088 As String
    Public SessionText089 As String
    Public SessionText090 As String
    Public SessionText091 As String
    Public SessionText092 As String
    Public SessionText093 As String
    Public SessionText094 As String

    ''' <summary>
    ''' The fields from here down are passed to LoadHeaderSettings out of numeric order. For
    ''' example, SessionText098 to SessionText113 follow SessionCode012, and SessionText134 comes
    ''' between SessionText113 and SessionText114.
    ''' </summary>
    Public SessionCode012 As Byte
    Public SessionText095 As String
    Public SessionText096 As String
    Public SessionText097 As String
    Public SessionText098 As String
    Public SessionText099 As String
    Public SessionText100 As String
    Public SessionText101 As String
    Public SessionText102 As String
    Public SessionText103 As String
    Public SessionText104 As String
    Public SessionText105 As String
    Public SessionText106 As String
    Public SessionText107 As String
    Public SessionText108 As String
    Public SessionText109 As String
    Public SessionText110 As String
    Public SessionText111 As String
    Public SessionText112 As String
    Public SessionText113 As String
    Public SessionText114 As String
    Public SessionText115 As String
    Public SessionText116 As String
    Public SessionText117 As String
    Public SessionText118 As String
    Public SessionText119 As String
    Public SessionText120 As String
    Public SessionText121 As String
    Public SessionText122 As String
    Public SessionText123 As String
    Public SessionText124 As String
    Public SessionText125 As String
    Public SessionText126 As String
    Public SessionText127 As String
    Public SessionText128 As String
    Public SessionText129 As String
    Public SessionText130 As String

    Public SessionText131 As String
    Public SessionText132 As String
    Public SessionText133 As String
    Public SessionText134 As String
    Public SessionText135 As String
    Public SessionText136 As String
    Public SessionText137 As String
    ''' <summary>
    ''' SessionRate002 is the only Single in the LoadHeaderSettings call. It sits between
    ''' SessionText137 and SessionText138.
    ''' </summary>
    Public SessionRate002 As Single
    Public SessionText138 As String
    Public SessionText139 As String
    Public SessionText140 As String
    Public SessionText141 As String
    Public SessionText142 As String
    Public SessionText143 As String
    Public SessionCode013 As Byte
    Public SessionText144 As String
    Public SessionText145 As String
    Public SessionText146 As String
    Public SessionText147 As String
    Public SessionText148 As String
    Public SessionCode014 As Byte
    Public SessionText149 As String
    Public SessionText150 As String
    Public SessionText151 As String
    Public SessionText152 As String
    Public SessionText153 As String
    Public SessionCode015 As Byte
    Public SessionText154 As String
    Public SessionText155 As String
    Public SessionText156 As String
    Public SessionText157 As String
    Public SessionText158 As String
    Public SessionCode016 As Byte
    Public SessionText159 As String
    Public SessionText160 As String
    Public SessionText161 As String
    Public SessionText162 As String
    Public SessionText163 As String
    Public SessionCode017 As Byte
    Public SessionText164 As String
    Public SessionText165 As String
    Public SessionText166 As String
    Public SessionText167 As String
    Public SessionText168 As String
    Public SessionCode018 As Byte
    Public SessionText169 As String
    Public SessionText170 As String
    Public SessionText171 As String
    Public SessionText172 As String
    Public SessionText173 As String
    Public SessionCode019 As Byte
    Public SessionText174 As String
    Public SessionText175 As String
    Public SessionText176 As String
    Public SessionText177 As String
    Public SessionText178 As String
    Public SessionCode020 As Byte
    Public SessionText179 As String
    Public SessionText180 As String
    Public SessionText181 As String
    Public SessionText182 As String
    Public SessionText183 As String
    Public SessionCode021 As Byte
    Public SessionText184 As String
    Public SessionText185 As String
    Public SessionText186 As String
    Public SessionText187 As String
    Public SessionText188 As String
    Public SessionCode022 As Byte
    Public SessionText189 As String
    Public SessionText190 As String

    Public SessionText191 As String
    Public SessionText192 As String
    Public SessionText193 As String
    Public SessionCode023 As Byte

    Public SessionText194 As String
    Public SessionText195 As String

    Public SessionText196 As String
    Public SessionText197 As String
    Public SessionText198 As String
    Public SessionCode024 As Byte
    Public SessionText199 As String
    Public SessionText200 As String
    Public SessionText201 As String
    Public SessionText202 As String
    Public SessionText203 As String

    Public SessionText204 As String
    Public SessionText205 As String

    Public SessionText206 As String
    Public SessionText207 As String
    Public SessionText208 As String
    Public SessionText209 As String
    Public SessionText210 As String

    Public SessionText211 As String
    Public SessionText212 As String
    Public SessionText213 As String

    Public SessionText214 As String

    Public SessionText215 As String
    Public SessionText216 As String

    Public SessionText217 As String

    Public SessionText218 As String
    Public SessionText219 As String
    Public SessionText220 As String

    ''' <summary>
    ''' Every SalesJournal call in MainForm3_Shown goes through this instance. Its StartDate and
    ''' EndDate are also handed to Licence.LoadDateRange before the remaining-days count is taken.
    ''' </summary>
    Public Session As SalesJournal = New SalesJournal

    ''' <summary>
    ''' Used only for LoadDateRange in the shown code. That call is made twice, once before each
    ''' licence check.
    ''' </summary>
    Public Licence As PosDatabase = New PosDatabase

    ''' <summary>
    ''' Whole calendar days from Today to Session.EndDate. If EndDate is five days ahead, this is 5,
    ''' which falls in the expiring range. If EndDate was yesterday, it is -1, which counts as
    ''' expired.
    ''' </summary>
    Public DaysRemaining As Integer
    Public _isTrialExpired As Boolean
    Public _isLicensed As Boolean


#Region "UI"

    ''' <summary>
    ''' The Handles clause binds this method to btnReports.Click. End stops the process at once,
    ''' without the normal form closing sequence.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReports.Click
        End
    End Sub

    ''' <summary>
    ''' Wired to the TRANSACTION button. It opens SalesForm2 modally, the same dialog the menu loop shows.
    ''' </summary>
    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSale.Click
        ' ShowDialog blocks here until SalesForm2 closes.
        AppContext.Current.SalesForm2.ShowDialog()
    End Sub

#End Region

    Private Sub MainForm3_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs after the form has closed, including the closes triggered by a failed load in
        ' MainForm3_Shown.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Each load step below returns False on failure. The form then closes and the method exits, so
    ''' later steps never see a partly loaded session.
    ''' </summary>
    Private Sub MainForm3_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' These instances are replaced inside the Try. Creating them here gives the Finally
        ' block's luConnection.Close a real object even if the connection-string constructor
        ' throws.
        Dim luCommand As New MySql.Data.MySqlClient.MySqlCommand
        Dim luConnection As New MySql.Data.MySqlClient.MySqlConnection


        If _isShown = False Then 'This is done so that the code is not ran each time the form is shown.
            _isShown = True 'Set variable to true so that if this function is called again it does not execute.
            Me.lblStationValue.Text = AppConfig.SettingText01
            Me.lblBatchValue.Text = AppConfig.SettingText18
            ' The same AppConfig.SettingNumber01 is passed later to TryUpdateStatus.
            Me.lblStartTime.Text = CStr(AppConfig.SettingNumber01)
            With Session
                .BusinessDate = Now  'Set datetime variable in class to current date and time
                ' The argument order is the contract with LoadHeaderSettings.
                ' AppConfig.SettingText02, SettingText17 and SettingText58 are mixed in among the
                ' session fields, so inserting or moving one field shifts every value after it.
                If .LoadHeaderSettings(AppConfig.SettingText02, AppConfig.SettingText17, SessionText014, SessionText015, SessionText024, SessionText021, SessionText023, SessionCode002, SessionText022, SessionText025, SessionText029, SessionText026, SessionText028, SessionCode003, SessionText027, SessionText030, SessionText034, SessionText031, SessionText033, SessionCode004, SessionText032, SessionText035, SessionText039, SessionText036, SessionText038, SessionCode005, SessionText037, SessionText040, SessionText044, SessionText041, SessionText043, SessionCode006, SessionText042, SessionText045, SessionText049, SessionText046, SessionText048, SessionCode007, SessionText047, SessionText050, SessionText054, SessionText051, SessionText053, SessionCode008, SessionText052, SessionText055, SessionText059, SessionText056, SessionText058, SessionCode009, SessionText057, SessionText060, SessionText064, SessionText061, SessionText063, SessionCode010, SessionText062, SessionText065, SessionText146, SessionText143, SessionText145, SessionCode013, SessionText144, SessionText147, SessionText151, SessionText148, SessionText150, SessionCode014, SessionText149, SessionText152, SessionText156, SessionText153, SessionText155, SessionCode015, SessionText154, SessionText157, SessionText161, SessionText158, SessionText160, SessionCode016, SessionText159, SessionText162, SessionText166, SessionText163, SessionText165, SessionCode017, SessionText164, SessionText167, SessionText171, SessionText168, SessionText170, SessionCode018, SessionText169, SessionText172, SessionText176, SessionText173, SessionText175, SessionCode019, SessionText174, SessionText177, SessionText181, SessionText178, SessionText180, SessionCode020, SessionText179, SessionText182, SessionText186, SessionText183, SessionText185, SessionCode021, SessionText184, SessionText187, SessionText191, SessionText188, SessionText190, SessionCode022, SessionText189, SessionText192, SessionText068, SessionText069, SessionText070, SessionText082, AppConfig.SettingText58, SessionText084, SessionText085, SessionText086, SessionText087, SessionText088, SessionText089, SessionText090, SessionText091, SessionText092, SessionText093, SessionText094, SessionText135, SessionText071, SessionText072, SessionText073, SessionText074, SessionText077, SessionText075, SessionText078, SessionCode011, SessionText083, SessionCode012, SessionText098, SessionText099, SessionText100, SessionText101, SessionText102, SessionText103, SessionText104, SessionText105, SessionText106, SessionText107, SessionText108, SessionText109, SessionText110, SessionText111, SessionText112, SessionText113, SessionText134, SessionText114, SessionText115, SessionText116, SessionText117, SessionText118, SessionText119, SessionText079, SessionText080, SessionText081, SessionText120, SessionText121, SessionText122, SessionText123, SessionText124, SessionText125, SessionText126, SessionText127, SessionText128, SessionText129, SessionText130, SessionText136, SessionText137, SessionRate002, SessionText138, SessionAmount004, SessionText209, SessionText210, SessionText211, SessionText217, SessionText212, SessionText213, SessionText214, SessionText215, SessionText216, SessionText202, SessionText203, SessionText204, SessionText205, SessionText206, SessionText207, SessionText208, SessionText218, SessionText219, SessionText220, SessionText131, SessionText132, SessionText133, SessionText019, SessionText076, SessionText139, SessionText196, SessionText193, SessionText195, SessionCode023, SessionText194, SessionText197, SessionText140, SessionText095, SessionText096, SessionText097, SessionText066, SessionText201, SessionText198, SessionText200, SessionCode024, SessionText199, SessionText141, SessionText142, SessionText067) = False Then Me.Close() : Exit Sub
                ' Clearing before the reads means a reader that leaves its argument unchanged
                ' gives an empty string, not a value from earlier. SessionText011 and
                ' SessionText012 are cleared but are not passed to any reader that follows.
                SessionText001 = String.Empty : SessionText002 = String.Empty : SessionText004 = String.Empty : SessionText005 = String.Empty : SessionText006 = String.Empty : SessionText007 = String.Empty : SessionText011 = String.Empty : SessionText012 = String.Empty : SessionText009 = String.Empty : SessionText010 = String.Empty : SessionText008 = String.Empty : SessionText013 = String.Empty
                ' Reads keyed by AppConfig.SettingText02 fill SessionText001 and SessionText002.
                ' The reads keyed by SettingText03 fill SessionText004 to SessionText010 and
                ' SessionText013. The first failure stops the chain.
                If .TryReadDatedValue1(AppConfig.SettingText02, SessionText001) = False Then Me.Close() : Exit Sub
                If .TryLoadNote(AppConfig.SettingText02, SessionText002) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue2(AppConfig.SettingText03, SessionText004) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue3(AppConfig.SettingText03, SessionText005) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue4(AppConfig.SettingText03, SessionText006) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue5(AppConfig.SettingText03, SessionText007) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue6(AppConfig.SettingText03, SessionText008) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue7(AppConfig.SettingText03, SessionText009) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue8(AppConfig.SettingText03, SessionText010) = False Then Me.Close() : Exit Sub
                If .TryReadDatedValue9(AppConfig.SettingText03, SessionText013) = False Then Me.Close() : Exit Sub
                ' LoadRecord uses the SettingText02 key, while TryReadRecord on the next line uses
                ' SettingText03.
                If .LoadRecord(AppConfig.SettingText02, SessionText016, SessionText017, SessionCount001, SessionAmount001, SessionAmount002, SessionAmount003) = False Then Me.Close() : Exit Sub
                If .TryReadRecord(AppConfig.SettingText03, SessionText018, SessionCount002, SessionCount003, SessionRate001, SessionText020) = False Then Me.Close() : Exit Sub

                ' Placed last so the status update happens only after every read above has
                ' succeeded.
                If .TryUpdateStatus(AppConfig.SettingText02, AppConfig.SettingNumber01) = False Then Me.Close() : Exit Sub
            End With

            ' NoticeForm is shown up to four times in this method, each time after CurrentState is set to
            ' a different value.
            CurrentState = TransactionKind.Login

            ' The first notice always runs in the Login state, before the SessionText135 test.
            AppContext.Current.NoticeForm.ShowDialog()

            ' SessionText135 is one of the values passed to LoadHeaderSettings. Unless it is
            ' exactly the text "1", the batch and licence checks are skipped and control goes
            ' straight to the menu loop.
            If SessionText135 = "1" Then

                Try
                    luConnection = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
                    luConnection.Open()   'open connection
                    ' The parameter is bound to AppConfig.SettingText01, the same value shown in
                    ' lblStationValue.
                    luCommand = New MySql.Data.MySqlClient.MySqlCommand("SELECT Date FROM tblbatch Where  date=@stationId order by id desc;", luConnection)
                    luCommand.Parameters.AddWithValue("@stationId", AppConfig.SettingText01)
                    _dataReader = luCommand.ExecuteReader

                    If _dataReader.HasRows Then
                        While _dataReader.Read
                            With _dataReader
                                ' A day difference above zero means the row's Date falls on an
                                ' earlier calendar day. Yesterday gives 1 and sets BatchOutOfDate,
                                ' while today gives 0 and leaves the state unchanged. Once set,
                                ' later rows do not reset it.
                                If DateDiff(DateInterval.Day, CDate(.Item("Date")), Today) > 0 Then
                                    CurrentState = TransactionKind.BatchOutOfDate
                                End If
                            End With
                        End While
                    End If
                    ' MySQL Connector/NET allows one open reader per connection, so this reader
                    ' must be closed before the second command runs on luConnection.
                    _dataReader.Close()
                    ' The second query returns at most one row, so NoticeForm is shown at most once in
                    ' the out-of-date state.
                    If CurrentState = TransactionKind.BatchOutOfDate Then
                        luCommand = New MySql.Data.MySqlClient.MySqlCommand("select Date from tblbatch where date = @stationId order by id desc limit 1 ;", luConnection)
                        luCommand.Parameters.AddWithValue("@stationId", AppConfig.SettingText01)
                        _dataReader = luCommand.ExecuteReader
                        If _dataReader.HasRows Then
                            While _dataReader.Read
                                With _dataReader
                                    AppContext.Current.NoticeForm.ShowDialog()
                                End With
                            End While
                        End If
                        _dataReader.Close()
                    End If

                    ' This closes on the success path. The outer Finally calls Close again, which
                    ' also covers the failure path.
                    luConnection.Close()

                Catch ex As Exception
                    ' The message shows the captured text with Err.Number and is passed an 8000.0F
                    ' timeout. The inner Finally calls Capture a second time, even if showing the
                    ' message throws. There is no Exit Sub after Me.Close, so execution goes on to
                    ' the licence checks.
                    Try
                        TimedMessageBox.ShowTimedMessageBox(jalroVo.AppErrorDiagnostics.Capture(ex, "MainForm3", "MainForm3_Shown", 192, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                        Me.Close()
                    Finally
                        jalroVo.AppErrorDiagnostics.Capture(ex, "MainForm3", "MainForm3_Shown", 195, String.Empty, String.Empty, String.Empty, -1L, False)
                    End Try
                Finally
                    ' Closes a reader left open when an exception interrupted either query.
                    If _dataReader IsNot Nothing AndAlso Not _dataReader.IsClosed Then _dataReader.Close()
                    luConnection.Close()
                End Try

                ' Both licence checks reload the range with SettingText02 and SettingText53. A
                ' False result closes the form before DaysRemaining is computed.
                If Licence.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53, Session.StartDate, Session.EndDate) = False Then Me.Close() : Exit Sub
                DaysRemaining = CInt(DateDiff(DateInterval.Day, Today, Session.EndDate))
                ' The range is inclusive. EndDate today gives 0 and EndDate ten days out gives 10,
                ' and both count as expiring, while 11 does not.
                If DaysRemaining >= 0 And DaysRemaining <= 10 Then
                    CurrentState = TransactionKind.LicenceExpiring
                    AppContext.Current.NoticeForm.ShowDialog()
                End If

                ' A negative count cannot also be in the 0 to 10 range, so at most one of the two
                ' licence notices appears in a run.
                If Licence.LoadDateRange(AppConfig.SettingText02, AppConfig.SettingText53, Session.StartDate, Session.EndDate) = False Then Me.Close() : Exit Sub
                DaysRemaining = CInt(DateDiff(DateInterval.Day, Today, Session.EndDate))
                If DaysRemaining < 0 Then
                    CurrentState = TransactionKind.LicenceExpired
                    AppContext.Current.NoticeForm.ShowDialog()
                End If

            End If

            ' The flag is cleared at the top of each pass, so another pass happens only if
            ' RepeatMenu is True again when SalesForm2 closes. When the loop ends, End stops the process.
            RepeatMenu = True
            ' Set before the loop and not reset inside it. Any change SalesForm2 makes to
            ' CurrentState carries into the next pass.
            CurrentState = TransactionKind.MainMenu
            Do While RepeatMenu = True
                RepeatMenu = False
                ' Each pass hides LoginForm and shows DnyForm without blocking, before the modal
                ' SalesForm2.
                AppContext.Current.LoginForm.Hide()

                AppContext.Current.DnyForm.Show()
                ' The text value is compared with the numbers 0, 1 and 2, so each Case converts it
                ' to a number. The flags are only ever set to True here, so once set they stay set
                ' on later passes.
                Select Case SessionText133
                    Case 0
                        'Nothing
                    Case 1
                        If _isDisabled = False Then
                            _showReports = True

                        End If
                    Case 2
                        If _isDisabled = False Then
                            _showStatistics = True
                        End If
                End Select
                ' Blocks until SalesForm2 closes. Whether RepeatMenu is True at that point decides
                ' whether another pass runs.
                AppContext.Current.SalesForm2.ShowDialog()
                Me.Hide()

            Loop

            End

        End If
    End Sub

    Private Sub tmrSysTime_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSysTime.Tick
        ' "hh" is the 12-hour field with no AM or PM marker, so 14:05:09 on 3 March 2024 shows as
        ' 03/03/2024 02:05:09.
        Me.lblTime.Text = Format(Now(), "dd/MM/yyyy hh:mm:ss")
    End Sub


End Class
