' Staff lookups and clock-record deletion against MySQL. Most methods open their own connection
' and keep the connection, command and reader in the shared class fields _connection, _command and
' _reader, closing them before returning. Because those fields are shared, two of these calls must
' not overlap on the same instance. Each method returns True only on its success path and False
' (the Boolean default) when it exits early or fails. Every failure is shown in a timed message
' box and passed to AppErrorDiagnostics.Capture.
Imports MySql.Data.MySqlClient

Partial Public NotInheritable Class SalesJournal
    ''' <summary>
    ''' Looks up the StaffID for a staff name into the ByRef staffId. It returns False with staffId
    ''' unchanged when no row matches, and True after reading every matching row, so when several
    ''' rows share a name the last row read wins.
    ''' </summary>
    Public Function TryReadSingleValue(ByVal staffName As String, ByRef staffId As String) As Boolean
        Try
            ' This connection string comes from AppConfig.SettingText28, while the other methods
            ' here use AppConfig.ConnectionString.
            _connection = New MySqlConnection(AppConfig.SettingText28)
            _connection.Open()
            _command = New MySqlCommand("SELECT * FROM _xStaff WHERE StaffName=@StaffName", _connection)
            _command.Parameters.AddWithValue("@StaffName", staffName)
            _reader = _command.ExecuteReader
            ' On no match the warning names the missing staff member, and Exit Function leaves the
            ' return value at its False default.
            If Not _reader.HasRows Then
                TimedMessageBox.ShowTimedMessageBox("Staff Name '" & staffName & "' Not Found", "Environment Staff Setup/Com", MessageBoxButtons.OK, MessageBoxIcon.Warning, 8000.0F)
                _reader.Close()
                _connection.Close()
                Exit Function
            Else
                ' Each row overwrites staffId, so only the final row's StaffID survives.
                While _reader.Read
                    With _reader
                        ' Item returns Object and is converted implicitly to String, so a NULL
                        ' StaffID fails the conversion and lands in the Catch.
                        staffId = .Item("StaffID")
                    End With
                End While
            End If
            _reader.Close()
            _connection.Close()
            TryReadSingleValue = True
        Catch ex As Exception
            ' Resources are released before the message box blocks, so no reader or connection
            ' stays open while the user reads the error.
            CloseReaderAndConnection()
            Try
                ' The shown text is the Message of the object returned by Capture, and the title
                ' appends Err.Number. _hasError is set so other code in the class can see the
                ' failure.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Staff ID", "Sub ", 924, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                ' Capture runs again in the Finally after the message box, so each failure reaches
                ' Capture twice, and the function still returns False.
                AppErrorDiagnostics.Capture(ex, "Set Staff ID", "Sub ", 927, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Loads a staff record by StaffID into five ByRef outputs. When no row matches it returns True
    ''' with staffName set to "No Access Level" and the other outputs untouched. Callers must
    ''' therefore check that text rather than the return value to detect a missing record.
    ''' </summary>
    Public Function TryReadRecord(ByVal staffId As String, ByRef staffName As String, ByRef userCode As Integer, ByRef accessLevel As Integer, ByRef hourlyRate As Single, ByRef altPin As String) As Boolean
        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' IntentID is selected but never read below.
            _command = New MySqlCommand("SELECT StaffName,IntentID,UserCode,AccessLevel,HourlyRate_WD,AltPIN FROM _xStaff WHERE StaffID=@StaffID", _connection)
            _command.Parameters.AddWithValue("@StaffID", staffId)
            _reader = _command.ExecuteReader
            If Not _reader.HasRows Then
                staffName = "No Access Level"
                _reader.Close()
                _connection.Close()
                ' This is a success result even though nothing was found; only staffName was
                ' changed.
                Return True
            Else
                While _reader.Read
                    With _reader
                        ' Assignments run in column order, so if a later column such as a NULL
                        ' AltPIN fails to convert, the earlier outputs are already overwritten
                        ' when the Catch runs.
                        staffName = .Item("StaffName")
                        userCode = .Item("UserCode")
                        accessLevel = .Item("AccessLevel")
                        ' HourlyRate_WD is narrowed to Single by implicit conversion.
                        hourlyRate = .Item("HourlyRate_WD")
                        altPin = .Item("AltPIN")
                    End With
                End While
            End If
            _reader.Close()
            _connection.Close()
            ' Reached after all rows are read; as in TryReadSingleValue, duplicate StaffID rows
            ' leave the last row's values.
            TryReadRecord = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' The reporting matches TryReadSingleValue, including setting _hasError.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Staff Name", "Sub ", 975, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Staff Name", "Sub ", 978, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Reads AccessName from a caller-named table for rows whose StartDate to EndDate range covers
    ''' BusinessDate. A NULL EndDate is treated as 9999-12-31, meaning open-ended. The ByRef
    ''' accessName ends as the first "No Access Level" row if one exists, otherwise the last row
    ''' read. With no rows it is left unchanged and the function still returns True.
    ''' </summary>
    Public Function TryReadDatedValue1(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            ' found starts False and latches True at the first "No Access Level" row, freezing
            ' accessName from then on.
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' tableName is inserted into the SQL text as given. BusinessDate is formatted
            ' yyyy-MM-dd so the string compares in date order against the date columns, and both
            ' bounds are inclusive.
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    ' Worked example: rows A, B, "No Access Level", C give A, then B, then "No
                    ' Access Level", after which C is skipped. Rows A and B alone leave B.
                    If Not found Then accessName = .Item("AccessName")
                    ' The test runs after the assignment, so the matching row itself is still
                    ' copied into accessName before the latch closes.
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue1 = True
        Catch ex As Exception
            ' Unlike the staff record lookups, this handler leaves _hasError unchanged.
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Access Level Name", "Sub ", 1024, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Access Level Name", "Sub ", 1026, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same query and selection rule as TryReadDatedValue1. Only the context text given to
    ''' AppErrorDiagnostics.Capture differs.
    ''' </summary>
    Public Function TryReadDatedValue2(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    ' Assignment happens before the latch test, so the first "No Access Level" row
                    ' is kept.
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue2 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Location Access Level Name", "Sub ", 1072, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Location Access Level Name", "Sub ", 1074, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Identical logic to TryReadDatedValue1 with its own Capture context text. An empty result
    ''' still returns True and leaves accessName unchanged.
    ''' </summary>
    Public Function TryReadDatedValue3(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    ' Without a "No Access Level" row, every row overwrites accessName and the
                    ' last one read remains.
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue3 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Staff Register Access Level Name", "Sub ", 1120, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Staff Register Access Level Name", "Sub ", 1122, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same dated AccessName lookup as TryReadDatedValue1, differing only in the Capture context
    ''' text.
    ''' </summary>
    Public Function TryReadDatedValue4(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' The range test uses BusinessDate as read at query time.
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue4 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Staff Safe Access Level Name", "Sub ", 1168, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Staff Safe Access Level Name", "Sub ", 1170, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same dated lookup and "No Access Level" latch as TryReadDatedValue1, with its own Capture
    ''' context text.
    ''' </summary>
    Public Function TryReadDatedValue5(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    ' Rows are read in whatever order MySQL returns them, since the query has no
                    ' ORDER BY. Without a latch row, the order decides which name is kept.
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue5 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Tips Access Level Name", "Sub ", 1216, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Tips Access Level Name", "Sub ", 1218, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same dated AccessName lookup as TryReadDatedValue1 under a different Capture context text.
    ''' </summary>
    Public Function TryReadDatedValue6(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue6 = True
        Catch ex As Exception
            ' This cleanup runs before the message box, and _hasError is not set here.
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Takeout Access Level Name", "Sub ", 1264, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Takeout Access Level Name", "Sub ", 1266, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same dated lookup as TryReadDatedValue1, reporting failures under its own Capture context
    ''' text.
    ''' </summary>
    Public Function TryReadDatedValue7(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue7 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Expenses Register Access Level Name", "Sub ", 1312, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Expenses Register Access Level Name", "Sub ", 1314, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same dated lookup as TryReadDatedValue1 with its own Capture context text. No rows means
    ''' True with accessName untouched.
    ''' </summary>
    Public Function TryReadDatedValue8(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            TryReadDatedValue8 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Covers Access Level Name", "Sub ", 1360, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Covers Access Level Name", "Sub ", 1362, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' The last of the identical dated lookups; it differs from TryReadDatedValue1 only in its
    ''' Capture context text.
    ''' </summary>
    Public Function TryReadDatedValue9(ByVal tableName As String, ByRef accessName As String) As Boolean
        Try
            Dim found As Boolean
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("SELECT AccessName FROM " & tableName & " WHERE StartDate<='" & Format(BusinessDate, "yyyy-MM-dd") & "' AND IFNULL(EndDate,'9999-12-31')>='" & Format(BusinessDate, "yyyy-MM-dd") & "';", _connection)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    If Not found Then accessName = .Item("AccessName")
                    If .Item("AccessName") = "No Access Level" Then found = True
                End With
            End While
            _reader.Close()
            _connection.Close()
            ' Success is reported whether zero, one or many rows were read.
            TryReadDatedValue9 = True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Safe Till Access Level Name", "Sub ", 1408, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Safe Till Access Level Name", "Sub ", 1410, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Looks up StaffID by name in a caller-named table using a connection the caller has already
    ''' opened. The method neither opens nor closes that connection and does not store it in
    ''' _connection. It returns True only if at least one row is read, and the last row read sets
    ''' staffId.
    ''' </summary>
    Public Function TryReadWithConnection(ByVal tableName As String, ByVal staffName As String, ByVal connection As MySqlConnection, ByRef staffId As String) As Boolean
        ' Apostrophes are stripped before the parameter is bound, so O'Neil is searched as ONeil
        ' and only matches a stored name without the apostrophe.
        staffName = Replace(staffName, "'", String.Empty)
        Try
            ' The connection must already be open when ExecuteReader runs; otherwise the call
            ' throws and the Catch reports it.
            _command = New MySqlCommand("SELECT StaffID FROM " & tableName & " WHERE StaffName=@StaffName;", connection)
            _command.Parameters.AddWithValue("@StaffName", staffName)
            _reader = _command.ExecuteReader
            While _reader.Read
                With _reader
                    staffId = .Item("StaffID")
                    ' Setting the result inside the loop means no match leaves the default False.
                    TryReadWithConnection = True
                End With
            End While
            _reader.Close()
        Catch ex As Exception
            ' Only the reader is closed here, because the connection belongs to the caller.
            If _reader IsNot Nothing Then _reader.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Set Staff ID From Name", "Sub ", 1446, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "Set Staff ID From Name", "Sub ", 1448, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Deletes the rows in a caller-named table whose ClocksID equals clocksId. It returns True
    ''' when at least one row is removed, and False when none are removed or the delete throws.
    ''' </summary>
    Public Function TryApplyChangeById(ByVal tableName As String, ByVal clocksId As Integer) As Boolean
        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            ' The integer is written into the SQL as a quoted literal, for example 42 becomes
            ' ClocksID='42', and MySQL compares that value against the ClocksID column.
            _command = New MySqlCommand("DELETE FROM " & tableName & " WHERE ClocksID='" & clocksId.ToString & "';", _connection)
            ' ExecuteNonQuery returns the affected row count. Zero means no matching row, which is
            ' reported through CaptureFailure and leaves the result False.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Unable to delete record", "Delete Sign In ID", "TryApplyChangeById", "Sub ", 1465).Message, "Delete Sign In ID", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _connection.Close()
                Exit Function
            End If
            _connection.Close()
            ' A count above zero, including several deleted rows, counts as success.
            TryApplyChangeById = True
        Catch ex As Exception
            ' Only a connection is closed here, since this method opens no reader.
            If _connection IsNot Nothing Then _connection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TryApplyChangeById", "Sub ", 1477, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "TryApplyChangeById", "Sub ", 1479, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Same delete-by-ClocksID as TryApplyChangeById, including returning False on zero affected
    ''' rows. Only the name passed to CaptureFailure and Capture differs.
    ''' </summary>
    Public Function TryApplyChangeByIdAlt(ByVal tableName As String, ByVal clocksId As Integer) As Boolean
        Try
            _connection = New MySqlConnection(AppConfig.ConnectionString)
            _connection.Open()
            _command = New MySqlCommand("DELETE FROM " & tableName & " WHERE ClocksID='" & clocksId.ToString & "';", _connection)
            ' A zero count is treated like a failure and reported under the "Delete Sign In ID"
            ' title.
            If _command.ExecuteNonQuery = 0 Then
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.CaptureFailure("Unable to delete record", "Delete Sign In ID", "TryApplyChangeByIdAlt", "Sub ", 1496).Message, "Delete Sign In ID", MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
                _connection.Close()
                Exit Function
            End If
            _connection.Close()
            TryApplyChangeByIdAlt = True
        Catch ex As Exception
            ' The connection is closed before the error is reported, as in TryApplyChangeById.
            If _connection IsNot Nothing Then _connection.Close()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TryApplyChangeByIdAlt", "Sub ", 1508, String.Empty, String.Empty, String.Empty, -1L, False).Message, "Critical System Error" & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand, 8000.0F)
            Finally
                AppErrorDiagnostics.Capture(ex, "TryApplyChangeByIdAlt", "Sub ", 1510, String.Empty, String.Empty, String.Empty, -1L, False)
            End Try
        End Try
    End Function
End Class
