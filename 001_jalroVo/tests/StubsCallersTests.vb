Imports DPUruNet

''' <summary>Jobs that run through the stand-ins in stubs/: the database backup (MySqlBackup), fingerprint log-in (DPUruNet).</summary>
Public Class StubsCallersTests
    ''' <summary>
    ''' Opens its own connection to the named database (mysql for statements that create or drop
    ''' other databases) and runs each statement as its own command.
    ''' </summary>
    Private Shared Sub Sql(db As String, ParamArray statements As String())
        Using c As New MySqlConnection(Server & ";database=" & db)
            c.Open()
            For Each s In statements
                Using cmd As New MySqlCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ' The last column of the first row.
    Private Shared Function Scalar(db As String, sql As String) As String
        Using c As New MySqlConnection(Server & ";database=" & db)
            c.Open()
            ' The result of Read is not checked, so a query with no rows throws on the next line;
            ' CHECKSUM TABLE returns the table name and then the checksum, hence the last column.
            Using r = New MySqlCommand(sql, c).ExecuteReader()
                r.Read()
                Return r(r.FieldCount - 1).ToString()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Pumps window messages up to 100 times with 50 ms sleeps, about five seconds, stopping early
    ''' once until is true; running out of time is not an error here, so callers assert on the state
    ''' afterwards.
    ''' </summary>
    Private Shared Sub Pump(until As Func(Of Boolean))
        For i = 1 To 100
            Application.DoEvents()
            If until() Then Exit For
            Threading.Thread.Sleep(50)
        Next
    End Sub

    <Fact>
    Public Sub BackupFormWritesAFileThatLoadsBackWithTheSameRows()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "stubs-backup")
        ' The folder is emptied first so that Single below finds only the dump this run wrote.
        If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        IO.Directory.CreateDirectory(dir)
        ' t_stubs_bk is backed up, and the dump is loaded into the empty t_stubs_bk2.
        Sql("mysql", "DROP DATABASE IF EXISTS t_stubs_bk", "CREATE DATABASE t_stubs_bk", "DROP DATABASE IF EXISTS t_stubs_bk2", "CREATE DATABASE t_stubs_bk2")
        ' The rows hold quotes, a backslash, binary bytes, NULLs, non-ASCII text, a zero date, and
        ' a semicolon, newline and NUL inside text; the dump has to write each of these so that it
        ' loads back unchanged.
        Sql("t_stubs_bk", "CREATE TABLE systemsettings (Id VARCHAR(30))", "CREATE TABLE location (Id VARCHAR(30))",
            "CREATE TABLE item (id INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(40), price DECIMAL(10,2), pic BLOB, sold DATETIME)",
            "INSERT INTO item (name, price, pic, sold) VALUES ('it''s \\ ""one""', 1.5, X'00FF275C', '2024-02-29 23:59:59'), ('ünï; €', NULL, '', NULL), (NULL, 0, NULL, '0000-00-00')",
            "CREATE TABLE note (t TEXT)", "INSERT INTO note VALUES ('a;b\nc\0d')")
        AppConfig.ConnectionString = Server & ";database=t_stubs_bk"
        AppConfig.SettingText01 = "1" : AppConfig.SettingText62 = "" : AppConfig.SettingText63 = dir : AppConfig.SettingText64 = "3306" : AppConfig.SettingText65 = "1"
        ' Answers Yes to each message box the backup raises; it is not in a Using, so it is
        ' stopped by hand once the click returns.
        Dim answer = Drive(New List(Of String), DialogResult.Yes, Nothing)
        Dim f As New BackupForm()
        f.Show()
        ' The form fills DatabaseTextBox while loading, so non-empty text shows it is ready for
        ' the click.
        Pump(Function() f.Controls.Find("DatabaseTextBox", True)(0).Text <> "")
        ' PerformClick runs the backup within this call; a box it opens is answered by the timer
        ' while that box's modal loop runs.
        CType(f.Controls.Find("BackupButton", True)(0), Button).PerformClick()
        answer.Stop()
        Dim dump = IO.Directory.GetFiles(dir, "*.sql").Single()
        ' The mariadb client sources the dump into the second database; exit code 0 means its
        ' statements ran without error.
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mariadb", "-h 127.0.0.1 -ujalrovo -pjalrovo t_stubs_bk2 -e ""source " & dump & """") With {.UseShellExecute = False})
        p.WaitForExit()
        Assert.Equal(0, p.ExitCode)
        Assert.Equal("3", Scalar("t_stubs_bk2", "SELECT COUNT(*) FROM item"))
        For Each t In {"item", "note", "systemsettings", "location"}
            Assert.Equal(Scalar("t_stubs_bk", "SELECT COUNT(*) FROM " & t), Scalar("t_stubs_bk2", "SELECT COUNT(*) FROM " & t))
            ' Equal counts and equal CHECKSUM TABLE values show each table's rows came back with
            ' the same content.
            Assert.Equal(Scalar("t_stubs_bk", "CHECKSUM TABLE " & t), Scalar("t_stubs_bk2", "CHECKSUM TABLE " & t))
        Next
    End Sub

    ' A 4x4 finger image; its template (the stand-in's Fmd) as the program stores it.
    Private Shared ReadOnly Finger As Byte() = {0, 9, 200, 30, 7, 7, 7, 7, 1, 2, 3, 4, 255, 0, 255, 0}
    ''' <summary>
    ''' Template matches the finger laid on the reader; Other, made from sixteen zero bytes, is
    ''' stored for the staff or member that must not match.
    ''' </summary>
    Private Shared ReadOnly Template As String = Fmd.SerializeXml(New Fmd With {.Bytes = Finger})
    Private Shared ReadOnly Other As String = Fmd.SerializeXml(New Fmd With {.Bytes = New Byte(15) {}})

    ' Shows the form with a reader attached and the finger laid on it, and waits until the form closes itself.
    Private Shared Sub Identify(f As Form, table As String)
        Sql("mysql", "DROP DATABASE IF EXISTS t_stubs_fp", "CREATE DATABASE t_stubs_fp")
        ' table is the rest of a CREATE TABLE statement: the columns plus an AS SELECT that fills
        ' them.
        Sql("t_stubs_fp", "CREATE TABLE " & table)
        AppConfig.ConnectionString = Server & ";database=t_stubs_fp"
        ' The reader holds the 16 bytes as a 4 by 4 image.
        ReaderCollection.Attached.Add(New Reader With {.Finger = New Fid(Finger, 4, 4)})
        Try
            f.Show()
            Pump(Function() f.IsDisposed)
        Finally
            ' Cleared in Finally so that later tests start with no reader attached, even when the
            ' form fails.
            ReaderCollection.Attached.Clear()
        End Try
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub FingerprintLoginGivesTheLoginFormTheMatchedStaffNumber()
        ' S1 stores Other and S2 stores Template in PrintPremium, so only S2 matches.
        Identify(New FingerprintCaptureForm2(), "tblemployees (Staff_No VARCHAR(30), PrintPremium MEDIUMTEXT, PrintFree MEDIUMTEXT, ClientType VARCHAR(20)) AS " &
                 "SELECT 'S1' Staff_No, '" & Other & "' PrintPremium, '' PrintFree, '' ClientType UNION ALL SELECT 'S2', '" & Template & "', NULL, ''")
        Dim login = AppContext.Current.LoginForm()
        ' After the match, the login form is expected to be in edit mode with S2 in its PinEntry
        ' box.
        Assert.True(login.IsEditMode)
        Assert.Equal("S2", login.GetType().GetProperty("PinEntry", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(login).Text)
    End Sub

    <Fact>
    Public Sub MemberFingerprintPutsTheEuroMemberNumberIntoTheVerifyForm()
        ' Only M1's FingerEuro holds Template, so the verify form is expected to get euro-M1.
        Identify(New FingerprintCaptureForm(), "fingerprints (MemberNo VARCHAR(30), FingerData MEDIUMTEXT, FingerEuro MEDIUMTEXT) AS " &
                 "SELECT 'M1' MemberNo, '" & Other & "' FingerData, '" & Template & "' FingerEuro")
        Dim verify As Form = MyForms.KioskForm
        Assert.Equal("euro-M1", Ctl(verify, "TbMemberIn").Text)
        Assert.Equal("no", CObj(verify).Finger)
    End Sub
End Class
