Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

''' <summary>
''' Every public method opens its own MySqlConnection, calls one or more stored procedures, and
''' reports success through its Boolean result. Data comes back through ByRef arguments or is added
''' to the control passed in. On failure the error text is shown in a timed message box, passed to
''' AppErrorDiagnostics.Capture, and the function falls through to return False, the Boolean
''' default. The connection, command and reader fields are shared by all methods. One instance must
''' therefore not run two methods at once, and a method that calls another must finish with its own
''' reader first.
''' </summary>
Public NotInheritable Class PosDatabase

    ''' <summary>
    ''' Each method replaces this field with a new connection before opening it.
    ''' </summary>
    Private connection As New MySqlConnection
    ''' <summary>
    ''' Holds the reader of whichever method ran last. CloseReaderAndConnection tests it for Nothing
    ''' because a call can fail before any method has assigned a reader, for example when the very
    ''' first call cannot open its connection.
    ''' </summary>
    Private reader As MySqlDataReader

    ''' <summary>Closes the reader, when one is open, and the connection after a failed call.</summary>
    Private Sub CloseReaderAndConnection()
        ' The IsClosed test skips a reader that the failing method already closed itself. That
        ' happens when the failure comes from a later step, such as the second query, after the
        ' first result was read and closed.
        If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
        ' Close can be called on a connection that never opened or is already closed. Every Catch
        ' can therefore call this helper without tracking which step failed.
        connection.Close()
    End Sub

    ''' <summary>
    ''' Each query replaces this field with a new command, so parameters added through AddWithValue
    ''' for an earlier call never carry over into the next CALL.
    ''' </summary>
    Private command As New MySqlCommand
    ''' <summary>
    ''' Some Catch blocks set this to True. Nothing in this class sets it back to False.
    ''' </summary>
    Private hasError As Boolean

    Public Function ReserveNextNumber(ByVal tableName As String, ByRef nextId As String) As Boolean

        ' prefix is local and stays empty until the loop reads @Code, so nothing from an earlier
        ' call can leak into the id built here.
        Dim prefix As String = String.Empty
        Try
            ' Each call builds a new connection from AppConfig.ConnectionString and stores it in
            ' the shared field. That is why two methods of one instance must not overlap.
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            ' The one @Key parameter fills both the first and third arguments. The 1 between them
            ' is literal SQL text.
            command = New MySqlCommand("CALL PROC_RECORD_SHIFTS_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            ' ExecuteReader runs the CALL and exposes the procedure's result set, so HasRows can
            ' be tested before any Read.
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' The message names tableName so the user can see which counter row is missing. On
                ' this path the loop never runs, so nextId keeps the caller's value.
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                ' Exit Try skips Return True, so the function returns False, its default value.
                Exit Try
            End If
            ' When the procedure returns several rows, each one overwrites nextId and prefix, so
            ' the last row read decides the id.
            Do While reader.Read
                With reader
                    ' The column value is converted to String on assignment. A NULL @ID cannot be
                    ' converted and raises into the Catch, and so does a result with no column of
                    ' that name.
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            ' The reader is closed before the increment and before the connection, because it
            ' holds the connection until it is closed.
            reader.Close()
            ' nextId is a String, so with Option Strict Off, adding 1 is numeric addition rather
            ' than concatenation: "41" becomes "42". Leading zeros are lost ("0041" gives "42"),
            ' and an @ID that is not numeric raises into the Catch.
            nextId += 1
            ' The increment ran before this close. If it raised, the connection is closed instead
            ' by CloseReaderAndConnection in the Catch.
            connection.Close()
            ' The prefix is added only after the increment, so the addition never sees letters.
            ' For example, @Code "SH" and @ID 41 give "SH42".
            nextId = prefix + nextId
            ' Only this path returns True. The empty-result Exit Try and the Catch both reach End
            ' Function and return the default False. In the Catch case nextId may already hold the
            ' raw @ID read by the loop.
            Return True
        Catch ex As Exception
            ' Runs first, so the reader and connection are closed before the message box waits for
            ' the user or its timeout, whichever step raised.
            CloseReaderAndConnection()
            ' Capture produces the text shown in the box. The Finally calls it again so the
            ' failure is still recorded if showing the box throws.
            Try
                ' Visual Basic fills the Err object from the caught exception when the Catch is
                ' entered, so Err.Number in the box title reflects that exception.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveId", "AppComponents", 92, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveId", "AppComponents", 94, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForPrefix(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            ' Only the procedure name differs from ReserveNextNumber. The literal 1 and the
            ' repeated @Key are built the same way, so this procedure also receives tableName as
            ' its first and third argument.
            command = New MySqlCommand("CALL PROC_RECORD_SHIFTS_SaveTy(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            ' The text "9" becomes the number 10 and is stored back as "10". The addition is done
            ' in Double, so a counter with more than about fifteen significant digits can lose
            ' precision before it is turned back into text.
            nextId += 1
            connection.Close()
            ' The prefix is read from the same row as the number, so each table's counter row
            ' supplies its own letters.
            nextId = prefix + nextId
            Return True
        Catch ex As Exception
            ' As in ReserveNextNumber, the Catch starts with CloseReaderAndConnection, so a
            ' failure at any step leaves no open reader or connection in the shared fields.
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdTy", "AppComponents", 154, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdTy", "AppComponents", 156, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForSeries(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_RECEIPT_NOTES_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @RecordID is the counter column for this procedure. If the result set has no
                    ' column of that name, the Item lookup raises into the Catch.
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            ' The digit count can grow. @RecordID 99 with @Code "RN" gives 100 and then "RN100",
            ' so callers must not assume a fixed width for the id.
            nextId += 1
            nextId = prefix + nextId
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdNt", "AppComponents", 225, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdNt", "AppComponents", 227, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForBatch(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_RECEIPT_NOTES_SaveHd(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            ' For example, @Code "HD" and @RecordID 0 give 1 and then "HD1". A zero counter is not
            ' treated as a special case.
            nextId = prefix + nextId
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' The name passed to Capture differs per method, RowSaveIdNtHd here, so recorded
                ' errors can be traced to the method that raised them.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdNtHd", "AppComponents", 296, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdNtHd", "AppComponents", 298, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Reserves a number like ReserveNextNumberForSeries, from PROC_TEMP_INVOICE_NOTES_Save, then
    ''' asks PROC_TEMP_INVOICE_NOTES_HD_Save whether the prefixed id already exists. True means the
    ''' first query found the counter row and the second returned no rows.
    ''' </summary>
    Public Function ReserveNextNumberAndSave(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TEMP_INVOICE_NOTES_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            ' This first check uses the usual sense: no rows means the counter row for tableName
            ' is missing. The second check below uses the opposite sense.
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            ' The prefix is joined before the second query, so the existence check receives the
            ' full text, for example "TI15", rather than the bare number.
            nextId = prefix + nextId
            ' This query reuses the open connection. The first reader must be closed before it,
            ' because the connection allows only one open reader.
            command = New MySqlCommand("CALL PROC_TEMP_INVOICE_NOTES_HD_Save(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            ' AddWithValue with a String sends nextId as text, in the same prefixed form the
            ' caller receives.
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            ' For this check, rows mean the id is taken. An empty result is the success case.
            If reader.HasRows = True Then
                ' On this branch nextId has already been set to the rejected id. The caller's
                ' variable therefore changes even though the function returns False.
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            ' Reached only when the second result is empty. Both closes run before True, so
            ' nothing stays open on success.
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdNtTiHd", "AppComponents", 367, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdNtTiHd", "AppComponents", 369, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Same steps as ReserveNextNumberForSeries, against PROC_EXPENSES_Save. There is no second
    ''' existence check, so the id is returned without asking whether it is already taken.
    ''' </summary>
    Public Function ReserveNextNumberForRegister(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_EXPENSES_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @RecordID and @Code from the last row read become the base number and the
                    ' prefix.
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdEx", "AppComponents", 438, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdEx", "AppComponents", 440, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForOrder(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_NUM_RANGE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@NRID")
                    ' prefix is set inside the loop. HasRows above means at least one Read
                    ' succeeds, so "NR" is in place whenever the code reaches the join below.
                    prefix = "NR"
                End With
            Loop
            reader.Close()
            nextId += 1
            connection.Close()
            nextId = prefix + nextId
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdN", "AppComponents", 500, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdN", "AppComponents", 502, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForInvoice(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            ' PROC_OS_Save supplies both the counter and the prefix. The check further down goes
            ' to PROC_OS_Ask with the id built from them.
            command = New MySqlCommand("CALL PROC_OS_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @BRID supplies the number here, where the other reservation methods read
                    ' @ID, @RecordID or @NRID.
                    nextId = .Item("@BRID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            ' PROC_OS_Ask receives tableName and the candidate id. Any row it returns counts as a
            ' clash, whatever its columns hold.
            command = New MySqlCommand("CALL PROC_OS_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdO", "AppComponents", 571, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                ' hasError is set after the message box call inside the inner Try, so it stays
                ' unchanged if showing the box throws. The Finally still records the error either
                ' way.
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdO", "AppComponents", 574, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForReceipt(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_ASSORTMENTS_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_ASSORTMENTS_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            ' Any row counts as a clash. The message title ends with the candidate id, so the user
            ' sees which value was rejected.
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdAs", "AppComponents", 643, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdAs", "AppComponents", 646, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    Public Function ReserveNextNumberForRefund(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_REQ_NO_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            ' For example, @Code "RQ" and @ID 7 give 8 here and "RQ8" on the next line.
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_REQ_NO_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdR", "AppComponents", 715, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdR", "AppComponents", 718, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    Public Function ReserveNextNumberForTransfer(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CONS_NOTE_NO_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_CONS_NOTE_NO_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdCn", "AppComponents", 787, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdCn", "AppComponents", 790, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    Public Function ReserveNextNumberForAdjustment(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_PURCHASE_INVOICE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_PURCHASE_INVOICE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdPch", "AppComponents", 859, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdPch", "AppComponents", 862, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function ReserveNextNumberForCustomer(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_JV_NO_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_JV_NO_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdJV", "AppComponents", 931, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdJV", "AppComponents", 934, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    Public Function ReserveNextNumberForSupplier(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            ' This connection string is not AppConfig.ConnectionString. The counters read here and
            ' in the three methods after it come through whatever database that setting names.
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CREDIT_NOTE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_CREDIT_NOTE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' This Catch does not set hasError, unlike the Catch blocks of
                ' ReserveNextNumberForInvoice through ReserveNextNumberForCustomer.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdF1", "AppComponents", 1003, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdF1", "AppComponents", 1005, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Calls the same PROC_CREDIT_NOTE_Save and PROC_CREDIT_NOTE_Ask as
    ''' ReserveNextNumberForSupplier, so for the same tableName both read the same counter.
    ''' </summary>
    Public Function ReserveNextNumberForStock(ByVal tableName As String, ByRef nextId As String) As Boolean

        ' The flow matches ReserveNextNumberForSupplier step for step. Only the Capture name
        ' RowSaveIdF2 tells the two apart in recorded errors.
        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CREDIT_NOTE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_CREDIT_NOTE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdF2", "AppComponents", 1074, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdF2", "AppComponents", 1076, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    Public Function ReserveNextNumberForPayment(ByVal tableName As String, ByRef nextId As String) As Boolean

        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DEBIT_NOTE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_DEBIT_NOTE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdD1", "AppComponents", 1145, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdD1", "AppComponents", 1147, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Calls the same PROC_DEBIT_NOTE_Save and PROC_DEBIT_NOTE_Ask as ReserveNextNumberForPayment,
    ''' so for the same tableName both read the same counter.
    ''' </summary>
    Public Function ReserveNextNumberForShift(ByVal tableName As String, ByRef nextId As String) As Boolean

        ' The flow matches ReserveNextNumberForPayment step for step. Recorded errors carry
        ' RowSaveIdD2 instead of RowSaveIdD1.
        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DEBIT_NOTE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@ID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            nextId = prefix + nextId
            command = New MySqlCommand("CALL PROC_DEBIT_NOTE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            command.Parameters.AddWithValue("@Value", nextId)
            reader = command.ExecuteReader
            If reader.HasRows = True Then
                TimedMessageBox.ShowTimedMessageBox("There is already a record with this id! create new record or change record Id to something else." & vbNewLine, "Data Dublication Error " & nextId, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdD2", "AppComponents", 1216, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdD2", "AppComponents", 1218, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Appends every installed printer name in the order Windows lists them. The combo is not
    ''' cleared first, so a second call lists each printer twice. Returns True even when no printers
    ''' are installed.
    ''' </summary>
    Public Function FillPrinterList(ByRef printerCombo As ComboBox) As Boolean
        ' No database connection is opened here, so the Catch below does not call
        ' CloseReaderAndConnection.
        Try
            For index As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
                ' Each InstalledPrinters entry is a String, so the combo holds the plain printer
                ' names as the printing settings report them.
                printerCombo.Items.Add(PrinterSettings.InstalledPrinters(index))
            Next
            Return True
        Catch ex As Exception
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "PrintersLoadData", "AppComponents", 1239, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "PrintersLoadData", "AppComponents", 1241, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillItemComboBox(ByRef itemCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users found, pleases register users!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Math.Max keeps the pad width at zero or more, so a long code cannot raise
                    ' here as it can in the other padded lists. A code of one character or more
                    ' gets no padding, and only an empty code gets a single space.
                    itemCombo.Items.Add(.Item("@Code") + Space(Math.Max(0, 1 - .Item("@Code").ToString.Length)) + "::" + Format(.Item("@US"), "yyyy-MM-dd"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UsersLoadData", "AppComponents", 1284, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UsersLoadData", "AppComponents", 1286, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the bank deposits for key as the code padded to ten characters, "||", then the name.
    ''' Items are appended.
    ''' </summary>
    Public Function FillComboByKey(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_BANK_DEPOSIT_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            ' The empty-result message shows key in brackets. No item is added, so the combo keeps
            ' whatever it held before.
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Bank Deposists for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Padding @Code to ten characters keeps the "||" at the same column: "AB12"
                    ' gets six spaces, giving "AB12      ||" followed by the name. A code longer
                    ' than ten characters gives Space a negative count, which raises and ends in
                    ' the Catch. The other padded lists in this class follow the same rule with
                    ' their own widths.
                    targetCombo.Items.Add(.Item("@Code") + Space(10 - .Item("@Code").ToString.Length) + "||" + .Item("@Name"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "BankDepositLoadData", "AppComponents", 1329, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "BankDepositLoadData", "AppComponents", 1331, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the customers for key from PROC_CUSTOMER_Ask, with the code padded to five characters
    ''' before "||" and the name.
    ''' </summary>
    Public Function FillComboByCategory(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CUSTOMER_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No customer for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Width 5: "C01" gets two spaces, giving "C01  ||" and then the name. A code
                    ' of six characters or more raises.
                    targetCombo.Items.Add(.Item("@Code") + Space(5 - .Item("@Code").ToString.Length) + "||" + .Item("@Name"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CustomersLoadData", "AppComponents", 1375, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CustomersLoadData", "AppComponents", 1377, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the customers from PROC_CUSTOMER_BID for key and filter. The empty-result message
    ''' names filter, not key.
    ''' </summary>
    Public Function FillComboByKeyAndFilter(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CUSTOMER_BID(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            ' filter goes to the procedure as the second argument, @Value, and key stays first as
            ' @Key. The order must match the procedure's parameters.
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No customer for [" & filter & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @CUID is turned into text first, because + between a numeric value and a
                    ' string would otherwise attempt numeric addition.
                    targetCombo.Items.Add(.Item("@CUID").ToString() + Space(10 - .Item("@CUID").ToString.Length) + "||" + .Item("@CUName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CustomersLoadDataBid", "AppComponents", 1421, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CustomersLoadDataBid", "AppComponents", 1423, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Calls the same procedure with the same arguments and builds the same entries as
    ''' FillComboByKeyAndFilter.
    ''' </summary>
    Public Function FillComboByKeyAndGroup(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_CUSTOMER_BID(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No customer for [" & filter & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    targetCombo.Items.Add(.Item("@CUID").ToString() + Space(10 - .Item("@CUID").ToString.Length) + "||" + .Item("@CUName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' Apart from the method name, only this Capture name, CustomersLoadDataBi, differs
                ' from FillComboByKeyAndFilter, so recorded errors still show which of the two was
                ' called.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CustomersLoadDataBi", "AppComponents", 1467, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CustomersLoadDataBi", "AppComponents", 1469, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByBranch(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_Active_LED_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Men's Attendant for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' "Manager" has seven characters and gets three spaces, so the "||" starts at
                    ' the eleventh column.
                    targetCombo.Items.Add(.Item("@RankName") + Space(10 - .Item("@RankName").ToString.Length) + "||" + .Item("@ProfileName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' CboRoleLoadData is also the Capture name in FillComboByRegion,
                ' FillComboByStatus, FillComboByType and FillComboByClass, so recorded errors from
                ' these five do not say which one raised.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1513, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1515, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Same layout as FillComboByBranch, but from PROC_ROLES_Ask through AppConfig.SettingText28.
    ''' </summary>
    Public Function FillComboByRegion(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_ROLES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Men's Attendant for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    targetCombo.Items.Add(.Item("@RankName") + Space(10 - .Item("@RankName").ToString.Length) + "||" + .Item("@ProfileName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1559, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1561, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByStatus(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ROLES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Drawer Roles for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The public name comes first here. FillDepartmentComboBox does the reverse,
                    ' putting @PrivateName first with a width of five.
                    targetCombo.Items.Add(.Item("@PublicName") + Space(10 - .Item("@PublicName").ToString.Length) + "||" + .Item("@PrivateName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1605, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1607, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the user roles for key in the same public/private layout as FillComboByStatus.
    ''' </summary>
    Public Function FillComboByType(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USER_ROLES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No User Role for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The layout matches FillComboByStatus, so code that splits either list on
                    ' "||" gets the public name first.
                    targetCombo.Items.Add(.Item("@PublicName") + Space(10 - .Item("@PublicName").ToString.Length) + "||" + .Item("@PrivateName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1651, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1653, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByClass(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TILL_INDEXES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Tills for [" & key & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Each row adds one item, so two rows with the same description and private
                    ' name appear as identical entries.
                    targetCombo.Items.Add(.Item("@TillDescr") + Space(10 - .Item("@TillDescr").ToString.Length) + "||" + .Item("@PrivateName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1697, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboRoleLoadData", "AppComponents", 1699, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Fills a ListBox with every user as the code padded to ten, then name and group, separated by
    ''' "||". Items are appended.
    ''' </summary>
    Public Function FillListWithItems(ByRef targetList As ListBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask_All()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users Found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Only the code is padded. The first "||" sits at the same column for codes up
                    ' to ten characters, while the second moves with the length of the name.
                    targetList.Items.Add(.Item("@Code") + Space(10 - .Item("@Code").ToString.Length) + "||" + .Item("@Name") + "||" + .Item("@Group"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UsersAllDataLoad", "AppComponents", 1743, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UsersAllDataLoad", "AppComponents", 1745, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillListWithEntries(ByRef targetList As ListBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users Found in record, pleases register users!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    targetList.Items.Add(.Item("@Code") + Space(10 - .Item("@Code").ToString.Length) + "||" + .Item("@US") + "||" + .Item("@PrivateName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' Shares the Capture name UsersAllDataLoad with FillListWithItems, so recorded
                ' errors from the two lists look alike.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UsersAllDataLoad", "AppComponents", 1788, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UsersAllDataLoad", "AppComponents", 1790, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadSingleValue(ByVal tableName As String, ByRef value As String) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_BDATE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The column value is converted to String here, and the addition below then
                    ' needs that text to be numeric.
                    value = .Item("@BusStartDate")
                End With
            Loop
            reader.Close()
            ' value is a String, so with Option Strict Off this addition converts it to a number
            ' and the result is stored back as text.
            value += 1
            ' Reached only when the addition succeeded. If it raised, value keeps the text read
            ' from the row and the Catch makes the method return False.
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveDT", "AppComponents", 1844, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveDT", "AppComponents", 1846, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Selects the shift for key by setting only the combo's Text. Rows are not added to Items, and
    ''' when several come back the last one wins. With no rows, a "NO SHIFTS FOUND!" item is added
    ''' and selected, and True is still returned. Callers must therefore check the text, not the
    ''' result. The other methods in this class that set only Text follow the same pattern.
    ''' </summary>
    Public Function FillComboByCode(ByVal key As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", key)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' The placeholder is added to Items as well as set as Text, so each call with no
                ' rows adds one more copy of it.
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        targetCombo.Text = .Item("@ID") + Space(1 - .Item("@ID").ToString.Length) + "||" + Format(.Item("@US"), "yyyy-MM-dd")
                    End With
                Loop
            End If
            ' The reader is closed here on both branches, because the empty branch does not exit
            ' early as the list methods do.
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadData", "AppComponents", 1889, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadData", "AppComponents", 1891, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByKeyAndLabel(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_CUSTOMER_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' @CUID is joined with + and no ToString, so this line expects the column
                        ' to come back as text. FillComboByTwoKeys converts the same column first.
                        targetCombo.Text = .Item("@CUID") + Space(10 - .Item("@CUID").ToString.Length) + "||" + .Item("@CUName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataC", "AppComponents", 1935, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataC", "AppComponents", 1937, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByKeyAndCode(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_EMPLOYEE_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' When several rows come back, each assignment replaces Text, so only the
                        ' last employee shows.
                        targetCombo.Text = .Item("@SPID") + Space(10 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataE", "AppComponents", 1981, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataE", "AppComponents", 1983, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Same flow as FillComboByKeyAndCode, against PROC_SHIFTS_SUPPLIER_Ask, but the supplier id is
    ''' padded to five characters instead of ten.
    ''' </summary>
    Public Function FillComboByKeyAndTag(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_SUPPLIER_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' Width 5: "S1" gets three spaces, giving "S1   ||" and the name. This
                        ' text lines up with the five-character lists rather than the
                        ' ten-character ones.
                        targetCombo.Text = .Item("@SPID") + Space(5 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataS", "AppComponents", 2027, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataS", "AppComponents", 2029, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByTwoKeys(ByVal key As String, ByVal filter As String, ByVal extra As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_CUSTOMER_PDR(@Key,@Value,@Extra)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            command.Parameters.AddWithValue("@Extra", extra)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' ToString turns @CUID into text first, so a numeric id joins the padding
                        ' as a string. "1234" gets six spaces before "||".
                        targetCombo.Text = .Item("@CUID").ToString() + Space(10 - .Item("@CUID").ToString.Length) + "||" + .Item("@CUName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataCPD", "AppComponents", 2073, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataCPD", "AppComponents", 2075, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByTwoKeysAndDate(ByVal key As String, ByVal filter As String, ByVal extra As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_EMPLOYEE_PDR(@Key,@Value,@Extra)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            command.Parameters.AddWithValue("@Extra", extra)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        targetCombo.Text = .Item("@SPID").ToString() + Space(10 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataEPD", "AppComponents", 2119, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataEPD", "AppComponents", 2121, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to the supplier from PROC_SHIFTS_SUPPLIER_PDR for key and filter.
    ''' </summary>
    Public Function FillComboByKeyAndName(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            ' FillComboByKeyAndTag reads suppliers through AppConfig.SettingText28. This method
            ' connects through AppConfig.ConnectionString instead, and it pads @SPID to ten
            ' characters rather than five.
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_SUPPLIER_PDR(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        targetCombo.Text = .Item("@SPID") + Space(10 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSPD", "AppComponents", 2165, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSPD", "AppComponents", 2167, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to the salesman from PROC_SHIFTS_SALESMAN_PDR for key and filter.
    ''' </summary>
    Public Function FillComboByKeyAndSize(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_SALESMAN_PDR(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' Salesman entries use the same ten-character @SPID layout as the supplier
                        ' and employee text, so only the procedure tells them apart.
                        targetCombo.Text = .Item("@SPID") + Space(10 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSHPD", "AppComponents", 2211, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSHPD", "AppComponents", 2213, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to the saleslady from PROC_SHIFTS_SALESLADY_PDR for key and filter.
    ''' </summary>
    Public Function FillComboByKeyAndColor(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_SALESLADY_PDR(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        targetCombo.Text = .Item("@SPID") + Space(10 - .Item("@SPID").ToString.Length) + "||" + .Item("@SPName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' Shares the Capture name CboShiftLoadDataSPD with FillComboByKeyAndName, so a
                ' recorded error does not show which of the two raised.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSPD", "AppComponents", 2257, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataSPD", "AppComponents", 2259, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByKeyAndUnit(ByVal key As String, ByVal filter As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.SettingText28)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_WAITRON_PDR(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", key)
            command.Parameters.AddWithValue("@Value", filter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        targetCombo.Text = .Item("@WDID") + Space(10 - .Item("@WDID").ToString.Length) + "||" + .Item("@WDName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataWDPD", "AppComponents", 2303, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboShiftLoadDataWDPD", "AppComponents", 2305, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadNumericValue(ByVal shiftKey As String, ByRef shiftValue As Double) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", shiftKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Shift for [" & shiftKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @US must convert to Double. A NULL or non-numeric value raises into the
                    ' Catch and leaves shiftValue unchanged.
                    shiftValue = .Item("@US")
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoad", "AppComponents", 2348, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoad", "AppComponents", 2350, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Loads a shift in three steps: the main row from PROC_SHIFTS_Ask, optional details from
    ''' PROC_SHIFTS_Ask_Temp, then the ShiftTT entry through LoadValueByCode. Outputs that a step
    ''' does not find keep whatever value the caller passed in. If the main query returns no rows,
    ''' the method shows a message and returns False before the other steps run.
    ''' </summary>
    Public Function LoadStoreSettings(ByVal shiftKey As String, ByRef employeeName As String, ByRef shiftValue As Double, ByRef branchAnalysis As String, ByRef analysis As String, ByRef shiftNote As String, ByRef owner As String, ByRef shiftClosed As String, ByRef employeeExists As Byte, ByRef customerExists As Byte, ByRef supplierExists As Byte, ByRef salesmanExists As Byte, ByRef saleslady As String, ByRef waitron As String, ByRef shiftUser As String, ByRef shiftOther As String, ByRef personalAccount As String, ByRef drawer As String, ByRef msos As Integer, ByRef tlos As Byte, ByRef password As String, ByRef discountRate As Double, ByRef till As String, ByRef customerName As String, ByRef customerId As String, ByRef salesPersonCode As String, ByRef creditCardTip As Double, ByRef salesPersonName As String, ByRef salesPersonId As String, ByRef shiftName As String, ByRef tillEmployee As String, ByRef shiftTime As String, ByRef telephone As String, ByRef cellPhone As String, ByRef workstationIndex As String) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", shiftKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Shift for [" & shiftKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Each column is converted to the type of its ByRef argument. A NULL or
                    ' unconvertible value raises and ends in the Catch. If several rows come back,
                    ' the last one wins.
                    employeeName = .Item("@employeename")
                    ' shiftValue is a Double, so @US goes through the same numeric conversion as
                    ' in LoadNumericValue.
                    shiftValue = .Item("@US")
                    branchAnalysis = .Item("@BRAnalysis")
                    analysis = .Item("@Analysis")
                    shiftNote = .Item("@ShiftNote")
                    owner = .Item("@Owner")
                    shiftUser = .Item("@ShiftUser")
                    shiftClosed = .Item("@ShiftClosed")
                    ' The four exists flags are Byte outputs, so their columns must hold whole
                    ' values from 0 to 255. Anything else raises on conversion.
                    employeeExists = .Item("@ShiftEmployeeExists")
                    customerExists = .Item("@ShiftCustomerExists")
                    supplierExists = .Item("@ShiftSupplierExists")
                    salesmanExists = .Item("@ShiftSalesmanExists")
                    saleslady = .Item("@ShiftSaleslady")
                    waitron = .Item("@ShiftWaitron")
                    shiftOther = .Item("@ShiftOther")
                    personalAccount = .Item("@PersonalAccount")
                    drawer = .Item("@Drawer")
                    ' msos converts to Integer and tlos to Byte, so a @TLOS above 255 raises even
                    ' when @MSOS is in range.
                    msos = .Item("@MSOS")
                    tlos = .Item("@TLOS")
                    password = .Item("@Password")
                    ' discountRate here and creditCardTip below are Double outputs and take their
                    ' column values as numbers.
                    discountRate = .Item("@DiscountRate")
                    till = .Item("@Till")
                    creditCardTip = .Item("@CreditCardTip")
                    tillEmployee = .Item("@TillEmployee")
                    telephone = .Item("@Tel")
                    cellPhone = .Item("@CPhone")
                    workstationIndex = .Item("@BRWorkstationIndex")
                End With
            Loop
            reader.Close()
            ' The second query reuses the same connection after the first reader has been closed.
            command = New MySqlCommand("CALL PROC_SHIFTS_Ask_Temp(@Key)", connection)
            command.Parameters.AddWithValue("@Key", shiftKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' With no detail rows, GoTo skips only the read loop. The customer and salesperson
                ' outputs stay unchanged, and the close calls below still run.
                GoTo CheckDone
            End If
            Do While reader.Read
                With reader
                    ' When several detail rows come back, each one overwrites the customer and
                    ' salesperson outputs, so the last detail row decides them.
                    customerName = .Item("@CUName")
                    customerId = .Item("@CUID")
                    salesPersonCode = .Item("@SPCode")
                    salesPersonName = .Item("@SPName")
                    salesPersonId = .Item("@SPID")
                    ' The id "Drawer-01" is replaced with "Restaurant" before it reaches the
                    ' caller.
                    If salesPersonId = "Drawer-01" Then
                        salesPersonId = "Restaurant"
                    End If
                    shiftName = .Item("@ShName")
                End With
            Loop
CheckDone:
            ' The connection is closed before LoadValueByCode runs, because that call replaces the
            ' shared connection, command and reader fields.
            reader.Close()
            connection.Close()
            ' LoadValueByCode returns True even when it finds no row, so only an error there makes
            ' this method return False.
            If LoadValueByCode(shiftKey, "ShiftTT", shiftTime) = False Then
                ' LoadValueByCode catches its own exceptions and shows its own message. Reaching
                ' this line therefore means that message has already appeared, and the function
                ' then returns False.
                Exit Try
            End If
            ' True needs the main row, no exception in either query, and a successful
            ' LoadValueByCode. An empty detail result does not affect it.
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoad", "AppComponents", 2472, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoad", "AppComponents", 2474, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Reads PROC_TILL_INDEXES_Ask for recordKey into the outputs, and the last row wins when
    ''' several come back. With no row it shows a message, leaves the outputs unchanged and returns
    ''' False. After an exception's message box it also sets hasError.
    ''' </summary>
    Public Function LoadFullCustomerRecord(ByVal recordKey As String, ByRef tillCode As String, ByRef indexName As String, ByRef shortcutKey As String, ByRef numericValue As String, ByRef numericType As String, ByRef actionName As String, ByRef continueSale As String, ByRef ipAddress As String, ByRef description As String, ByRef setupDate As DateTime, ByRef category As String, ByRef subCategory As String, ByRef marker As String, ByRef attribute As String, ByRef printingIp As String, ByRef cloudLink As String, ByRef outOfStock As Integer, ByRef others As String) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TILL_INDEXES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", recordKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Record for [" & recordKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Each column converts to the type of its output on assignment. A NULL in any
                    ' of them raises into the Catch, and the outputs already written from that row
                    ' keep their new values.
                    tillCode = .Item("@TillCode")
                    indexName = .Item("@IndexName")
                    shortcutKey = .Item("@ShortcutKey")
                    numericValue = .Item("@Numeric")
                    numericType = .Item("@NumericType")
                    actionName = .Item("@Action")
                    continueSale = .Item("@ContinueSale")
                    category = .Item("@Category")
                    ipAddress = .Item("@IPAddress")
                    subCategory = .Item("@SubCategory")
                    description = .Item("@Descr")
                    ' setupDate is a DateTime, so @SetupDate must convert to a date.
                    setupDate = .Item("@SetupDate")
                    marker = .Item("@Marker")
                    attribute = .Item("@Attribute")
                    printingIp = .Item("@PrintingIP")
                    cloudLink = .Item("@CloudLink")
                    ' @OOS converts to the Integer outOfStock.
                    outOfStock = .Item("@OOS")
                    others = .Item("@Others")
                    ' A blank or whitespace-only @Others is replaced by this row's till code.
                    If others.Trim = String.Empty Then
                        ' For example, a row with @TillCode "T05" and an @Others of three spaces
                        ' returns "T05" in both tillCode and others.
                        others = tillCode
                    End If
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadT", "AppComponents", 2540, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadT", "AppComponents", 2543, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadValueByCode(ByVal recordKey As String, ByVal code As String, ByRef indexName As String) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TILL_INDEXES_Ask_TL(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", recordKey)
            command.Parameters.AddWithValue("@Value", code)
            reader = command.ExecuteReader
            ' When several rows match, the last row read decides indexName.
            Do While reader.Read
                With reader
                    indexName = .Item("@IndexName")
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadTL", "AppComponents", 2579, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadTL", "AppComponents", 2581, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets default outputs before the query, so callers get them when no row matches. With no row
    ''' the method still returns True. It returns False only when an exception occurs, and then the
    ''' outputs may hold a mix of defaults and read values.
    ''' </summary>
    Public Function LoadMailSettings(ByVal terminalKey As String, ByRef terminalCode As String, ByRef terminalId As String, ByRef ipAddress As String, ByRef userName As String, ByRef password As String, ByRef status As Single, ByRef jobId As String, ByRef lastLogin As String) As Boolean
        ' These defaults are written to the ByRef arguments before the Try, so they reach the
        ' caller even when the connection cannot be opened.
        terminalCode = String.Empty
        terminalId = "0000000"
        ipAddress = String.Empty
        userName = String.Empty
        password = String.Empty
        status = 0
        jobId = "0000000"
        lastLogin = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_SHIFTS_AskTM(@Key)", connection)
            command.Parameters.AddWithValue("@Key", terminalKey)
            reader = command.ExecuteReader
            ' With several rows, each one overwrites all outputs, including the fallbacks below,
            ' so the last row decides them.
            Do While reader.Read
                With reader
                    terminalCode = .Item("@TMCode")
                    terminalId = .Item("@TMID")
                    ipAddress = .Item("@IPAddress")
                    userName = .Item("@UserName")
                    password = .Item("@Password")
                    ' status is a Single output, so @Status must convert to a number. A NULL
                    ' raises into the Catch.
                    status = .Item("@Status")
                    jobId = .Item("@JobID")
                    ' An empty @TMID or an empty @IPAddress sets the id to "0000000", the same
                    ' value used when no row is found.
                    If terminalId = "" Or ipAddress = String.Empty Then
                        terminalId = "0000000"
                    End If
                    ' An empty @LastLogin is replaced with AppConfig.SettingText06.
                    lastLogin = .Item("@LastLogin")
                    If lastLogin = String.Empty Then
                        lastLogin = AppConfig.SettingText06
                    End If
                End With
            Loop
            reader.Close()
            ' There is no Return here. The normal path falls through to the Return True after End
            ' Try.
            connection.Close()
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadTM", "AppComponents", 2641, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
                ' Exit Function returns False. The Finally still runs first, so the error is
                ' recorded.
                Exit Function
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadTM", "AppComponents", 2645, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
        ' Reached only when no exception occurred, including the case where no row matched.
        Return True
    End Function

    Public Function FillDepartmentComboBox(ByRef drawerCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ROLES_Ask()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Drawers Registered found in record, pleases register Drawers!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Width 5: "D1" gets three spaces, giving "D1   ||" and the public name. A
                    ' private name of six characters or more raises.
                    drawerCombo.Items.Add(.Item("@PrivateName") + Space(5 - .Item("@PrivateName").ToString.Length) + "||" + .Item("@PublicName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "DrawersForTills", "AppComponents", 2690, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "DrawersForTills", "AppComponents", 2692, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the menu access roles assigned to drawerKey as private name, "::", role name, padding,
    ''' "||" and public name.
    ''' </summary>
    Public Function FillComboByOwner(ByVal drawerKey As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ASSIGNED_ROLES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", drawerKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Menu Access Roles Found in record for [" & drawerKey & "]  found in record, pleases register Menu Access Roles!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The padding counts both names but not the "::", so the "||" lands at column
                    ' 112. For example, "D1" and "Sales" get 103 spaces after "D1::Sales". Names
                    ' longer than 110 characters combined give Space a negative count, which
                    ' raises.
                    targetCombo.Items.Add(.Item("@PrivateName") + "::" + .Item("@RoleName") + Space(110 - .Item("@PrivateName").ToString.Length - .Item("@RoleName").ToString.Length) + "||" + .Item("@PublicName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "AssignedDrawerRoles", "AppComponents", 2737, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "AssignedDrawerRoles", "AppComponents", 2739, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Sets the combo's Text to the drawer assigned for drawerKey, with the private name padded to
    ''' five characters. With no rows, the placeholder "NO SHIFTS FOUND!" is used.
    ''' </summary>
    Public Function FillComboByGroup(ByVal drawerKey As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ASSIGNED_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", drawerKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                targetCombo.Items.Add("NO SHIFTS FOUND!")
                targetCombo.Text = "NO SHIFTS FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' The width is 5, as in FillDepartmentComboBox, so the text set here has
                        ' the same form as that method's items, for example "D1   ||" and the
                        ' public name.
                        targetCombo.Text = .Item("@PrivateName") + Space(5 - .Item("@PrivateName").ToString.Length) + "||" + .Item("@PublicName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboDrawerUserLoadData", "AppComponents", 2782, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboDrawerUserLoadData", "AppComponents", 2784, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to the role for drawerKey and roleKey as the public name padded to ten
    ''' characters, then "||", private name, "::" and role name.
    ''' </summary>
    Public Function FillComboByGroupAndLabel(ByVal drawerKey As String, ByVal roleKey As String, ByRef targetCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ASSIGNED_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", drawerKey)
            command.Parameters.AddWithValue("@Value", roleKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' This placeholder is "NO ROLES FOUND!" rather than the shift placeholder, so
                ' callers checking for an empty result must test for this text.
                targetCombo.Items.Add("NO ROLES FOUND!")
                targetCombo.Text = "NO ROLES FOUND!"
            Else
                Do While reader.Read
                    With reader
                        ' The entry starts with the public name, unlike FillComboByGroup, which
                        ' starts with the private one. Only the public name is padded.
                        targetCombo.Text = .Item("@PublicName") + Space(10 - .Item("@PublicName").ToString.Length) + "||" + .Item("@PrivateName") + "::" + .Item("@RoleName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboDrawerUserLoadDataP", "AppComponents", 2828, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboDrawerUserLoadDataP", "AppComponents", 2830, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByLocation(ByVal branchKey As String, ByRef workstationCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TERMINALS_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", branchKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Workstations Defined found in record for Branch [" & branchKey & "]  found in record, pleases define Workstations!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Width 3: @WSCode 7 becomes "7" and gets two spaces, giving "7  ||" and the
                    ' name. A code of four characters or more raises. ToString lets a numeric code
                    ' join as text.
                    workstationCombo.Items.Add(.Item("@WSCode").ToString() + Space(3 - .Item("@WSCode").ToString.Length) + "||" + .Item("@WSName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillWorkstations", "AppComponents", 2873, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillWorkstations", "AppComponents", 2875, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to one workstation for branchKey and workstationKey. With no rows, the
    ''' whole setup message is added and selected as the item text.
    ''' </summary>
    Public Function FillComboByLocationAndLabel(ByVal branchKey As String, ByVal workstationKey As String, ByRef workstationCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_TERMINALS_Ask(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", branchKey)
            command.Parameters.AddWithValue("@Value", workstationKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' The message text itself becomes an item, so it can later be selected like a
                ' workstation, and each call with no rows adds another copy.
                workstationCombo.Items.Add("NO Workstations Defined found in record, pleases define Workstations!")
                workstationCombo.Text = "NO Workstations Defined found in record, pleases define Workstations!"
            Else
                Do While reader.Read
                    With reader
                        ' Same three-character layout as FillComboByLocation, so the text set here
                        ' can equal one of that method's items.
                        workstationCombo.Text = .Item("@WSCode").ToString() + Space(3 - .Item("@WSCode").ToString.Length) + "||" + .Item("@WSName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "TillWorkstationsD", "AppComponents", 2918, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "TillWorkstationsD", "AppComponents", 2920, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Selects itemText when an existing item's text equals it. Otherwise it adds and selects
    ''' "Workstation-01", whatever itemText was. It never touches the database and always returns
    ''' True.
    ''' </summary>
    Public Function FillComboByIndex(ByVal itemText As String, ByRef targetCombo As ComboBox) As Boolean
        Dim index As Integer
        For index = 0 To targetCombo.Items.Count - 1
            ' Items are compared through ToString with =, which follows the project's Option
            ' Compare setting. The first match selects itemText and ends the method.
            If itemText = targetCombo.Items(index).ToString() Then
                targetCombo.Text = itemText
                Return True
            End If
        Next
        ' The search looked only for itemText. A call without a match therefore adds
        ' "Workstation-01" again, even when the combo already holds it.
        targetCombo.Items.Add("Workstation-01")
        targetCombo.Text = "Workstation-01"
        Return True
    End Function
    ''' <summary>
    ''' Lists the counters from PROC_USERS_Ask_Counters. There is no empty-result check, so with no
    ''' rows the combo is unchanged and True is returned.
    ''' </summary>
    Public Function FillUserComboBox(ByRef userCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask_Counters()", connection)
            reader = command.ExecuteReader
            Do While reader.Read
                With reader
                    ' @Count is turned into text before the padding is added, so + joins strings
                    ' instead of attempting numeric addition.
                    userCombo.Items.Add((.Item("@Count")).ToString() + Space(10 - (.Item("@Count")).ToString.Length) + "||" + .Item("@US"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CounterUsersLoadData", "AppComponents", 2976, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CounterUsersLoadData", "AppComponents", 2978, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadValueByColumnIndex(ByVal userKey As String, ByRef userValue As String, ByVal columnIndex As Byte, ByRef userCode As String) As Boolean
        ' The caller's value is saved before the loop overwrites userValue, because columnIndex 2
        ' sends this original text to PROC_USERS_FINDMeUP instead of the stored one.
        Dim enteredValue As String = userValue
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", userKey)
            reader = command.ExecuteReader
            ' With no user the message names userKey, and both userValue and userCode keep the
            ' caller's values.
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users for [" & userKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' A columnIndex outside 1 to 3 leaves userValue as passed in. That value is
                    ' then sent to PROC_USERS_FINDMeUP, and no column is checked in the second
                    ' loop.
                    Select Case columnIndex
                        Case 1
                            userValue = .Item("@US")
                        Case 2
                            userValue = .Item("@P")
                        Case 3
                            userValue = .Item("@Group")
                    End Select
                    ' userCode is taken from the last row returned.
                    userCode = .Item("@Code")
                End With
            Loop
            reader.Close()
            ' The first reader is closed before this, so the same connection can be reused for the
            ' lookup.
            command = New MySqlCommand("CALL PROC_USERS_FINDMeUP(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", userKey)
            ' For example, with columnIndex 2 and "abc" passed in, @Value is "abc", although
            ' userValue now holds the stored @P. With 1 or 3, @Value is the value just read from
            ' the chosen column.
            command.Parameters.AddWithValue("@Value", If(columnIndex = 2, enteredValue, userValue))
            reader = command.ExecuteReader
            ' An empty second result returns False while userValue and userCode already hold what
            ' the first query read.
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No User [" & userKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            ' Only the chosen column is compared with "NOK". Any other text lets the loop go on to
            ' the next row, and a single "NOK" row is enough to return False.
            Do While reader.Read
                With reader
                    Select Case columnIndex
                        Case 1
                            ' "NOK" in the chosen column means the user exists but the value did
                            ' not match. The method shows the message and returns False.
                            If .Item("@US") = "NOK" Then
                                TimedMessageBox.ShowTimedMessageBox("Use found but password text does not match!, pleases re-enter!", "Wrong Crediential", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                reader.Close()
                                connection.Close()
                                Exit Try
                            End If
                        Case 2
                            If .Item("@P") = "NOK" Then
                                TimedMessageBox.ShowTimedMessageBox("Use found but password text does not match!, pleases re-enter!", "Wrong Crediential", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                reader.Close()
                                connection.Close()
                                Exit Try
                            End If
                        Case 3
                            If .Item("@Group") = "NOK" Then
                                TimedMessageBox.ShowTimedMessageBox("Use found but password text does not match!, pleases re-enter!", "Wrong Crediential", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                                reader.Close()
                                connection.Close()
                                Exit Try
                            End If
                    End Select
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UserRowCrediential", "AppComponents", 3088, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UserRowCrediential", "AppComponents", 3090, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadDateRange(ByVal rangeKey As String, ByVal rangeFilter As String, ByRef fromDate As DateTime, ByRef toDate As DateTime) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DATES_FIXED_TO_BL(@Key,@Value)", connection)
            command.Parameters.AddWithValue("@Key", rangeKey)
            command.Parameters.AddWithValue("@Value", rangeFilter)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users for [" & rangeKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Both columns must convert to DateTime. If @ToDate fails, fromDate already
                    ' holds the new value while toDate keeps the old one.
                    fromDate = .Item("@FromDate")
                    toDate = .Item("@ToDate")
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "FixedDatesBillDateRange", "AppComponents", 3137, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "FixedDatesBillDateRange", "AppComponents", 3139, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function LoadSequenceValue(ByVal tableName As String, ByRef nextId As String) As Boolean
        Dim prefix As String = String.Empty
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_PURCHASE_INVOICE_Save(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    nextId = .Item("@RecordID")
                    prefix = .Item("@Code")
                End With
            Loop
            reader.Close()
            nextId += 1
            connection.Close()
            ' For example, @Code "PI" and @RecordID 314 give "PI315".
            nextId = prefix + nextId
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdPI", "AppComponents", 3199, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdPI", "AppComponents", 3201, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function

    Public Function FillCategoryComboBox(ByRef branchCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_BRANCHES_Ask_For_All()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Data Found in record, pleases register!", "Setup", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Width 12: "BR001" gets seven spaces before "||". An id of thirteen
                    ' characters or more raises.
                    branchCombo.Items.Add(.Item("@BRID") + Space(12 - .Item("@BRID").ToString.Length) + "||" + .Item("@BRName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "Brancheses", "AppComponents", 3244, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "Brancheses", "AppComponents", 3246, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Sets the combo's Text to the branch for branchKey in the same twelve-character layout. With
    ''' no rows, a placeholder is added and selected, and True is returned.
    ''' </summary>
    Public Function FillComboByVendor(ByVal branchKey As String, ByRef branchCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_BRANCHES_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", branchKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                ' This placeholder differs from the shift methods, so callers checking for an
                ' empty result must test for this text.
                branchCombo.Items.Add("NO BRANCHES FOUND NOR DEFINED!")
                branchCombo.Text = "NO BRANCHES FOUND NOR DEFINED!"
            Else
                Do While reader.Read
                    With reader
                        ' Same twelve-character layout as FillCategoryComboBox, so the text set
                        ' here can equal one of that method's items.
                        branchCombo.Text = .Item("@BRID") + Space(12 - .Item("@BRID").ToString.Length) + "||" + .Item("@BRName")
                    End With
                Loop
            End If
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboBranchesLoadData", "AppComponents", 3289, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboBranchesLoadData", "AppComponents", 3291, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Same query and entries as FillDepartmentComboBox, but added to a ListBox.
    ''' </summary>
    Public Function FillListWithSummary(ByRef drawerList As ListBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_DRAWER_ROLES_Ask()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Drawers Registered found in record, pleases register Drawers!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    drawerList.Items.Add(.Item("@PrivateName") + Space(5 - .Item("@PrivateName").ToString.Length) + "||" + .Item("@PublicName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                ' The Capture name DrawersForTillsList keeps errors from this method apart from
                ' FillDepartmentComboBox, which records DrawersForTills.
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "DrawersForTillsList", "AppComponents", 3334, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "DrawersForTillsList", "AppComponents", 3336, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function CheckFlagByColumn(ByVal recordKey As String, ByVal recordName As String, ByVal flagIndex As Byte, ByVal useNumberRange As Boolean, ByRef flagValue As Boolean) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            If useNumberRange = True Then
                command = New MySqlCommand("CALL PROC_NUM_RANGE_FLAGS_Ask(@Key,@Value)", connection)
            Else
                command = New MySqlCommand("CALL PROC_BRANCHES_FLAGS_Ask(@Key,@Value)", connection)
            End If
            command.Parameters.AddWithValue("@Key", recordKey)
            command.Parameters.AddWithValue("@Value", recordName)
            reader = command.ExecuteReader
            ' With no rows flagValue keeps the caller's value and False is returned.
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Data was found in record, pleases register!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                ' flagIndex is 1-based for Mid. Mid raises on 0, which ends in the Catch. An index
                ' past the end reads "", which gives True.
                If Mid(reader.Item("@Flags"), flagIndex, 1) = "1" Then
                    ' For example, @Flags "0110" gives False with flagIndex 2 and True with
                    ' flagIndex 1. When several rows come back, the last one decides flagValue.
                    flagValue = False
                Else
                    flagValue = True
                End If
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadNRF", "AppComponents", 3385, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadNRF", "AppComponents", 3387, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Lists the user details as the code padded to ten characters, "||", name, "::", role, "||"
    ''' and private name.
    ''' </summary>
    Public Function FillListWithDetails(ByRef userList As ListBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_USERS_Ask_Details()", connection)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users Found in record, pleases register users!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' Only @UserCode is padded: "U7" gets eight spaces before "||", followed by
                    ' the name, "::", role, "||" and private name.
                    userList.Items.Add(.Item("@UserCode") + Space(10 - .Item("@UserCode").ToString.Length) + "||" + .Item("@UserName") + "::" + .Item("@Role") + "||" + .Item("@PrivateName"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "UsersDetailsDataLoad", "AppComponents", 3431, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "UsersDetailsDataLoad", "AppComponents", 3433, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    Public Function FillComboByDepartment(ByVal branchKey As String, ByRef branchCombo As ComboBox) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_BRANCHES_RANGE_Ask(@Key)", connection)
            command.Parameters.AddWithValue("@Key", branchKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Users for [" & branchKey & "]  found in record, pleases register!", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The separator after the padded id is "::". Splitting an entry on "||"
                    ' therefore gives the id and @BRFrom together in the first part and @BRTo in
                    ' the second.
                    branchCombo.Items.Add(.Item("@BRID") + Space(6 - .Item("@BRID").ToString.Length) + "::" + .Item("@BRFrom") + "||" + .Item("@BRTo"))
                End With
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "CboBranchesRangeLoadData", "AppComponents", 3476, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "CboBranchesRangeLoadData", "AppComponents", 3478, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' Checks every row from PROC_VAT_Ask against two values derived from the row itself and
    ''' returns False at the first row that fails either check. vatRate is written from every row,
    ''' so on success it holds the value computed from the last row read. An empty result shows a
    ''' setup message and returns False through the Boolean default.
    ''' </summary>
    Public Function LoadFloatByKey(ByRef vatRate As Single, ByVal branchKey As String) As Boolean
        Dim index As Integer
        ' codeCheck and dateCheck are Int64, so each Double result assigned to them below is
        ' rounded to a whole number before the next step uses it.
        Dim codeCheck, dateCheck As Int64
        Dim vatValue, vatCodeTotal, vatCodeSTotal, mixValue, vatCodePTotal, vatCodeLTotal, vatCodeMTotal As Integer
        Dim dateText As String
        ' This first checkConnection is replaced before use. Each row that passes the first check
        ' opens a new one below and closes it after its query.
        Dim checkConnection As New MySqlConnection
        Dim vatCode As String
        Dim dateDigitSum As Integer
        Dim vatKey As Int64
        ' checkReader is local, so the second query never replaces the shared reader field that
        ' the outer loop is still reading.
        Dim checkReader As MySqlDataReader
        Dim vatCodeS, vatCodeP, vatCodeL, vatCodeM, dateDigits, recordId As String
        Dim codeBase As Integer
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_VAT_Ask()", connection)
            ' reader stays open for the whole loop. Each row's second query runs on
            ' checkConnection instead.
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Vat found in record, pleases register Vat!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' The totals are reset for each row, so each VAT row is checked only against
                    ' its own characters.
                    dateCheck = 0
                    dateDigitSum = 0
                    vatCodeTotal = 0
                    vatCodeSTotal = 0
                    vatCodePTotal = 0
                    vatCodeLTotal = 0
                    vatCodeMTotal = 0
                    codeCheck = 0
                    vatValue = 0
                    ' @XC must convert to an Int64. A non-numeric or too-long value raises and
                    ' ends in the Catch.
                    vatKey = .Item("@XC")
                    vatCode = .Item("@VatCode")
                    ' The code columns convert to String. A NULL in any of them raises into the
                    ' Catch.
                    vatCodeS = .Item("@VatCodeS")
                    vatCodeP = .Item("@VatCodeP")
                    vatCodeL = .Item("@VatCodeL")
                    vatCodeM = .Item("@VatCodeM")
                    ' dateText is the ten-character date with dashes. The dashes count toward the
                    ' character-code sum below, and dateDigits holds the same date as eight bare
                    ' digits.
                    dateText = Format(.Item("@US"), "yyyy-MM-dd")
                    dateText = Replace(dateText, "||", "")
                    dateDigits = Format(.Item("@US"), "yyyyMMdd")
                    ' dateCheck starts as the sum of the character codes of dateText.
                    For index = 1 To Len(dateText)
                        ' In the ten-character dateText, each digit adds 48 to 57 and each dash
                        ' adds 45, so after this loop dateCheck lies between 474 and 546.
                        dateCheck = dateCheck + Asc(Mid(dateText, index, 1))
                    Next index
                    ' dateDigitSum adds the eight date digits as numbers. Year, month and day are
                    ' each at least 1, so the sum is never zero and the later division by
                    ' dateDigitSum always has a nonzero divisor.
                    For index = 1 To Len(dateDigits)
                        ' CType turns each one-character digit into its value. For example, the
                        ' digits 1, 9, 0 and 5 add up to 15.
                        dateDigitSum = dateDigitSum + CType(Mid(dateDigits, index, 1), Integer)
                    Next index
                    ' Asc uses the system ANSI code page, so characters outside ASCII can give
                    ' different totals on machines set to other code pages. The same holds for the
                    ' four loops that follow.
                    For index = 1 To Len(vatCode)
                        ' Each of these loops adds the Asc values of its code's characters. "AB"
                        ' gives 65 + 66 = 131, and an empty code leaves its total at 0.
                        vatCodeTotal = vatCodeTotal + Asc(Mid(vatCode, index, 1))
                    Next index
                    For index = 1 To Len(vatCodeS)
                        vatCodeSTotal = vatCodeSTotal + Asc(Mid(vatCodeS, index, 1))
                    Next index
                    For index = 1 To Len(vatCodeP)
                        vatCodePTotal = vatCodePTotal + Asc(Mid(vatCodeP, index, 1))
                    Next index
                    For index = 1 To Len(vatCodeL)
                        vatCodeLTotal = vatCodeLTotal + Asc(Mid(vatCodeL, index, 1))
                    Next index
                    For index = 1 To Len(vatCodeM)
                        vatCodeMTotal = vatCodeMTotal + Asc(Mid(vatCodeM, index, 1))
                    Next index
                    ' At this point codeCheck is the plain sum of the five code totals. It feeds
                    ' vatValue first and is then rebuilt below as the derived key.
                    codeCheck = vatCodeTotal + vatCodeSTotal + vatCodePTotal + vatCodeLTotal + vatCodeMTotal
                    ' Takes the last five digits of vatKey. For example, vatKey 1234567890 gives
                    ' 67890, and with a codeCheck of 500 the next two lines give |67890 - (9786 +
                    ' 500)| = 57604. A key with fewer than five digits is used whole.
                    vatValue = CInt(Right(CStr(vatKey), 5))
                    vatValue = vatValue - (9786 + codeCheck)
                    ' The absolute value keeps vatValue non-negative. With last five digits 10000
                    ' and codeCheck 500, 10000 - 10286 = -286 becomes 286.
                    vatValue = System.Math.Abs(vatValue)
                    ' Every row overwrites vatRate, whether or not its @BRID matches branchKey.
                    vatRate = vatValue
                    If branchKey = .Item("@BRID") Then
                        vatRate = vatValue
                    End If
                    ' mixValue is an Integer, so each multiplication is rounded to a whole number
                    ' before the next step. It is used only to adjust dateCheck.
                    mixValue = codeCheck
                    ' For example, codeCheck 500 gives 500 * 1.786 = 893, and with vatValue 57604
                    ' the next line gives 893 * 57604 = 51440372.
                    mixValue = mixValue * 1.786
                    mixValue = mixValue * vatValue
                    ' The Double result is rounded when it is assigned to the Int64 codeCheck, so
                    ' the order of these operations changes the final digits.
                    codeCheck = (codeCheck * vatCodeTotal / 2.786 * 2.3 + (vatCodeSTotal + 7.855459544383346) + 1786) * 3.9
                    ' Len(vatCode) is the divisor. An empty @VatCode makes the result infinite or
                    ' NaN, the conversion to Int64 raises, and the method ends in the Catch.
                    codeCheck = codeCheck * 7.5 / (Len(vatCode))
                    ' codeBase keeps the rounded value before the key's digits are appended,
                    ' because dateCheck needs that shorter number.
                    codeBase = codeCheck
                    ' Appends the last five digits of vatKey as text and converts the result back
                    ' to Int64. For example, 12345 and a key ending in 67890 give 1234567890. A
                    ' derived part long enough to push the joined digits past the Int64 range
                    ' raises instead.
                    codeCheck = codeCheck & Right(CStr(vatKey), 5)
                    ' dateCheck still holds the character-code sum of dateText here. It goes
                    ' through the same shape of formula as codeCheck with different factors, and
                    ' the Int64 assignment rounds the result.
                    dateCheck = (dateCheck * vatCodeTotal / 4.786 * 3.2 + (vatCodeSTotal + 7.855459544383346) + 1786) * 4.9
                    ' The day and month of @US enter here as numbers. dateCheck stays an Int64, so
                    ' each assignment rounds.
                    dateCheck = dateCheck * 5.7 + (codeBase - CDbl(Format(.Item("@US"), "dd")) - CDbl(Format(.Item("@US"), "MM")) * 0.932) / (dateDigitSum * 0.786)
                    ' mixValue carries vatValue into dateCheck, so a change in the key's last five
                    ' digits or in the code columns changes the record asked for in the second
                    ' check.
                    dateCheck = dateCheck + mixValue
                    ' First check: the stored key must equal the derived part followed by its own
                    ' last five digits.
                    If vatKey <> codeCheck Then
                        ' MsgBox waits for the user, unlike the timed message boxes used elsewhere
                        ' in this class.
                        MsgBox("Invalid Vat Record!", MsgBoxStyle.Critical, "Vat Error")
                        Return False
                    Else
                        ' recordId is reset for each row. An empty PROC_VAT_XcV result then
                        ' compares the row's @Code with an empty string rather than with the
                        ' previous row's id.
                        recordId = String.Empty
                        ' A second connection is needed because the main reader is still open on
                        ' connection, and a MySqlConnection allows only one open reader at a time.
                        checkConnection = New MySqlConnection(AppConfig.ConnectionString)
                        checkConnection.Open()
                        ' Second check: PROC_VAT_XcV is asked for the record matching dateCheck,
                        ' and the last @ID it returns must equal this row's @Code.
                        command = New MySqlCommand("CALL PROC_VAT_XcV('" & dateCheck.ToString() & "')", checkConnection)
                        ' The shared command field now holds this check command. The outer reader
                        ' was created earlier and keeps returning rows from the first result.
                        checkReader = command.ExecuteReader
                        ' Only the last @ID read is kept, so when several records match dateCheck,
                        ' the last one decides the comparison.
                        Do While checkReader.Read
                            recordId = checkReader.Item("@ID")
                        Loop
                        checkReader.Close()
                        checkConnection.Close()
                        ' A row passes only when both checks succeed. The loop then goes on to the
                        ' next VAT row.
                        If .Item("@Code") <> recordId Then
                            MsgBox("Invalid Vat Record!", MsgBoxStyle.Critical, "Vat Error")
                            Return False
                        End If
                    End If
                End With
            Loop
            reader.Close()
            connection.Close()
            ' True means each row read passed both checks.
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadV", "AppComponents", 3656, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
                hasError = True
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadV", "AppComponents", 3659, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the chosen procedure returns at least one row. It uses
    ''' PROC_NUM_RANGE_ASK when useNumberRange is True, otherwise PROC_BRANCHES_Ask. With no rows it
    ''' shows a setup message and returns False.
    ''' </summary>
    Public Function CheckRecordExists(ByVal recordKey As String, ByVal recordName As String, ByVal useNumberRange As Boolean) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            ' useNumberRange picks the procedure. Both procedures receive recordKey and recordName
            ' in the same order.
            If useNumberRange = True Then
                command = New MySqlCommand("CALL PROC_NUM_RANGE_ASK(@Key,@Value)", connection)
            Else
                command = New MySqlCommand("CALL PROC_BRANCHES_Ask(@Key,@Value)", connection)
            End If
            command.Parameters.AddWithValue("@Key", recordKey)
            command.Parameters.AddWithValue("@Value", recordName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Data was found in record, pleases register!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            ' The empty loop reads through the remaining rows before the reader is closed. No
            ' values are taken from them.
            Do While reader.Read
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadNRB", "AppComponents", 3722, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadNRB", "AppComponents", 3724, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function
    ''' <summary>
    ''' columnName is both sent to PROC_BRANCHES_Number_Range_Ask and used to pick the result
    ''' column, so the procedure must return a column with exactly that name. In that column, "1" at
    ''' flagIndex gives flagSet True and anything else gives False.
    ''' </summary>
    Public Function CheckFlagForKey(ByVal branchKey As String, ByVal columnName As String, ByVal flagIndex As Byte, ByRef flagSet As Boolean) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            ' columnName reaches the procedure as a bound value through @Column, not as part of
            ' the SQL text. The reader lookup below then uses the same string as a column name.
            command = New MySqlCommand("CALL PROC_BRANCHES_Number_Range_Ask(@Column,@Key)", connection)
            command.Parameters.AddWithValue("@Column", columnName)
            command.Parameters.AddWithValue("@Key", branchKey)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("No Data was found in record, pleases register!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                ' Mid is 1-based. A flagIndex of 0 raises, and an index past the end of the text
                ' reads "", which counts as not set.
                If Mid(reader.Item(columnName), flagIndex, 1) = "1" Then
                    ' For example, the flags text "101" gives True with flagIndex 3 and False with
                    ' flagIndex 2. When several rows come back, the last one decides flagSet.
                    flagSet = True
                Else
                    flagSet = False
                End If
            Loop
            reader.Close()
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowDataLoadNRC", "AppComponents", 3769, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowDataLoadNRC", "AppComponents", 3771, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try

    End Function

    Public Function LoadIntegerValue(ByVal tableName As String, ByRef recordCount As Integer) As Boolean
        Try
            connection = New MySqlConnection(AppConfig.ConnectionString)
            connection.Open()
            command = New MySqlCommand("CALL PROC_RECORDS_COUNT_Ask(@Key," & 1.ToString() & ",@Key)", connection)
            command.Parameters.AddWithValue("@Key", tableName)
            reader = command.ExecuteReader
            If reader.HasRows = False Then
                TimedMessageBox.ShowTimedMessageBox("Table record for " & tableName & " does not exist, please register data and try again!", "Setup Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, 8000)
                reader.Close()
                connection.Close()
                Exit Try
            End If
            Do While reader.Read
                With reader
                    ' @IDCount converts to the Integer recordCount. A stored count of 41 comes
                    ' back as 42, and a NULL raises into the Catch.
                    recordCount = .Item("@IDCount")
                End With
            Loop
            reader.Close()
            ' Adding 1 here means the caller receives the next count, not the stored one.
            recordCount += 1
            connection.Close()
            Return True
        Catch ex As Exception
            CloseReaderAndConnection()
            Try
                TimedMessageBox.ShowTimedMessageBox(AppErrorDiagnostics.Capture(ex, "RowSaveIdC", "AppComponents", 3840, String.Empty, String.Empty, String.Empty, -1, False).Message, "Error " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, 8000)
            Finally
                AppErrorDiagnostics.Capture(ex, "RowSaveIdC", "AppComponents", 3842, String.Empty, String.Empty, String.Empty, -1, False)
            End Try
        End Try
    End Function

End Class
