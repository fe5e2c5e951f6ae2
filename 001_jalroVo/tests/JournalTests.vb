Imports System.IO
Imports System.Reflection
Imports jalroVo

''' <summary>
''' The error log of AppErrorDiagnostics, and PosDatabase on a fresh scratch database t_journal
''' loaded from db/schema.sql.
''' </summary>
Public Class JournalTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so t_journal is recreated before every test.
    ''' </summary>
    Public Sub New()
        FreshDb("t_journal")
        AppConfig.ConnectionString = Cs
    End Sub

    <Fact>
    Public Sub ErrorLogIsWrittenAndRotatedAt10MB()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "t_journal_log")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        ' Sets the private static LogDirectoryOverride through reflection, so the log is written
        ' under dir, which was emptied just above.
        GetType(AppErrorDiagnostics).GetField("LogDirectoryOverride", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, dir)
        Dim first = AppErrorDiagnostics.CaptureFailure("first failure", "journal test")
        Assert.True(first.Saved)
        Assert.Equal(Path.Combine(dir, "jalroVo_ErrorDiagnostics.log"), first.LogPath)
        Assert.Contains(first.Reference, File.ReadAllText(first.LogPath))

        ' Appends 10485760 one-byte characters (10 MB) so the live log is past the limit before
        ' the second capture.
        File.AppendAllText(first.LogPath, New String("x"c, 10485760))
        Dim second = AppErrorDiagnostics.CaptureFailure("second failure", "journal test")
        ' Rotation moves the old content to ".1" and starts a live log that holds only the second
        ' reference.
        Assert.Contains(first.Reference, File.ReadAllText(first.LogPath & ".1"))
        Dim live As String = File.ReadAllText(first.LogPath)
        Assert.DoesNotContain(first.Reference, live)
        Assert.Contains(second.Reference, live)
    End Sub

    <Fact>
    Public Sub MailSettingsComeFromTheTerminalRow()
        ' Terminal B1 gets port 587 and SSL. The content value comes from AppConfig.SettingText06,
        ' not from this row.
        Sql("INSERT INTO shift_tm VALUES ('B1','sender@shop.test','YES','mail.shop.test','mailer','secret',587,'SSL','')")
        AppConfig.SettingText06 = "Closing report"
        Dim sender, client, server, login, password, ssl, content As String
        Dim port As Single
        ' The settings come back through ByRef arguments, and the port as a Single.
        Assert.True(New PosDatabase().LoadMailSettings("B1", sender, client, server, login, password, port, ssl, content))
        Assert.Equal({"sender@shop.test", "YES", "mail.shop.test", "mailer", "secret", "SSL", "Closing report"}, {sender, client, server, login, password, ssl, content})
        Assert.Equal(587.0F, port)
    End Sub

    <Fact>
    Public Sub LicenceKeyCheckRefusesWithoutALicenceInTheDatabase()
        Dim devices As Single = 0
        ' Message boxes raised meanwhile are answered OK, and their texts go to a list that is
        ' never read.
        Using Drive(New List(Of String), DialogResult.OK, Nothing)
            Assert.False(New PosDatabase().LoadFloatByKey(devices, "B1"))
        End Using
        ' devices is left at 0 when the check refuses.
        Assert.Equal(0.0F, devices)
    End Sub
End Class
