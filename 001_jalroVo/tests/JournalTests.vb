Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports jalroVo

''' <summary>
''' The error log of AppErrorDiagnostics, and PosDatabase on a fresh scratch database t_journal
''' loaded from db/schema.sql.
''' </summary>
Public Class JournalTests
    Private Const Cs As String = "server=127.0.0.1;port=3306;user id=jalrovo;password=jalrovo;database=t_journal"

    Public Sub New()
        Using c As New MySqlConnection("server=127.0.0.1;port=3306;user id=jalrovo;password=jalrovo")
            c.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS t_journal; CREATE DATABASE t_journal; USE t_journal; " & File.ReadAllText(SchemaFile()), c).ExecuteNonQuery()
        End Using
        AppConfig.ConnectionString = Cs
    End Sub

    Private Shared Function SchemaFile(<CallerFilePath> Optional src As String = "") As String
        Return Path.Combine(Path.GetDirectoryName(src), "..", "db", "schema.sql")
    End Function

    ''' <summary>Closes the message boxes the program shows while the code under test runs.</summary>
    Private Shared Function CloseBoxes() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                   f.DialogResult = DialogResult.OK
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub ErrorLogIsWrittenAndRotatedAt10MB()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "t_journal_log")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        GetType(AppErrorDiagnostics).GetField("LogDirectoryOverride", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, dir)
        Dim first = AppErrorDiagnostics.CaptureFailure("first failure", "journal test")
        Assert.True(first.Saved)
        Assert.Equal(Path.Combine(dir, "jalroVo_ErrorDiagnostics.log"), first.LogPath)
        Assert.Contains(first.Reference, File.ReadAllText(first.LogPath))

        File.AppendAllText(first.LogPath, New String("x"c, 10485760))
        Dim second = AppErrorDiagnostics.CaptureFailure("second failure", "journal test")
        Assert.Contains(first.Reference, File.ReadAllText(first.LogPath & ".1"))
        Dim live As String = File.ReadAllText(first.LogPath)
        Assert.DoesNotContain(first.Reference, live)
        Assert.Contains(second.Reference, live)
    End Sub

    <Fact>
    Public Sub MailSettingsComeFromTheTerminalRow()
        Using c As New MySqlConnection(Cs)
            c.Open()
            Call New MySqlCommand("INSERT INTO shift_tm VALUES ('B1','sender@shop.test','YES','mail.shop.test','mailer','secret',587,'SSL','')", c).ExecuteNonQuery()
        End Using
        AppConfig.SettingText06 = "Closing report"
        Dim sender, client, server, login, password, ssl, content As String
        Dim port As Single
        Assert.True(New PosDatabase().LoadMailSettings("B1", sender, client, server, login, password, port, ssl, content))
        Assert.Equal({"sender@shop.test", "YES", "mail.shop.test", "mailer", "secret", "SSL", "Closing report"}, {sender, client, server, login, password, ssl, content})
        Assert.Equal(587.0F, port)
    End Sub

    <Fact>
    Public Sub LicenceKeyCheckRefusesWithoutALicenceInTheDatabase()
        Dim devices As Single = 0
        Using CloseBoxes()
            Assert.False(New PosDatabase().LoadFloatByKey(devices, "B1"))
        End Using
        Assert.Equal(0.0F, devices)
    End Sub
End Class
