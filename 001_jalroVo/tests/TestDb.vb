Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' What the test classes share: a scratch database loaded from db/schema.sql (Cs), SQL on it, the
''' program's default form instances, its controls, and the message boxes it shows.
''' </summary>
Friend Module TestDb
    Friend Const Server As String = "server=127.0.0.1;port=3306;user id=jalrovo;password=jalrovo"
    ''' <summary>The connection string of the scratch database FreshDb made last.</summary>
    Friend Cs As String

    ''' <summary>Drops and creates the scratch database db, loads db/schema.sql into it and points Cs at it.</summary>
    Friend Sub FreshDb(db As String, <CallerFilePath> Optional src As String = "")
        Using c As New MySqlConnection(Server)
            c.Open()
            Call New MySqlCommand("DROP DATABASE IF EXISTS " & db & "; CREATE DATABASE " & db & "; USE " & db & "; " & File.ReadAllText(Path.Combine(Path.GetDirectoryName(src), "..", "db", "schema.sql")), c) With {.CommandTimeout = 600}.ExecuteNonQuery()
        End Using
        Cs = Server & ";database=" & db
    End Sub

    ''' <summary>Runs job as on a machine whose regional settings write a decimal comma (de-DE).</summary>
    Friend Sub OnACommaDecimalMachine(job As Action)
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            job()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Friend Sub Sql(ParamArray statements As String())
        Using c As New MySqlConnection(Cs)
            c.Open()
            For Each s In statements
                Call New MySqlCommand(s, c).ExecuteNonQuery()
            Next
        End Using
    End Sub

    Friend Function Scalar(query As String) As String
        Using c As New MySqlConnection(Cs)
            c.Open()
            Return Convert.ToString(New MySqlCommand(query, c).ExecuteScalar(), Globalization.CultureInfo.InvariantCulture)
        End Using
    End Function

    ''' <summary>The program's default form instances (My.Forms), late bound, as the program's own code reaches them.</summary>
    Friend ReadOnly Property MyForms As Object
        Get
            Return GetType(jalroVo.GlbConst).Assembly.GetType("jalroVo.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        End Get
    End Property

    Friend Function Ctl(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>The first button of the form, at any depth, whose text starts with text.</summary>
    Friend Function ButtonStartingWith(f As Form, text As String) As Button
        Dim all As New List(Of Button)
        Dim walk As Action(Of Control) = Sub(c)
                                             For Each x As Control In c.Controls
                                                 If TypeOf x Is Button Then all.Add(DirectCast(x, Button))
                                                 walk(x)
                                             Next
                                         End Sub
        walk(f)
        Return all.First(Function(b) b.Text.StartsWith(text))
    End Function

    Friend Sub Click(f As Form, name As String)
        DirectCast(Ctl(f, name), Button).PerformClick()
    End Sub

    ''' <summary>The texts a message box shows.</summary>
    Friend Function BoxText(box As Form) As String
        Return String.Join(" ", box.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(box)))
    End Function

    ''' <summary>
    ''' While the timer runs: answers every message box with answer, noting its caption and text in noted, and acts once
    ''' on each form of the program shown (but skip) with the next of steps once it has been seen enabled on two ticks (so
    ''' not while a dialog its Shown opened is up), after the current event, so a dialog a step opens is driven by the next
    ''' step; a step that throws is noted and its form closed.
    ''' </summary>
    Friend Function Drive(noted As List(Of String), answer As DialogResult, skip As Form, ParamArray steps As Action(Of Form)()) As Timer
        Dim done As New HashSet(Of Form), seen As New HashSet(Of Form), i As Integer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name.Contains("MessageBox") Then
                                       noted.Add(f.Text & ": " & BoxText(f))
                                       f.DialogResult = answer
                                   ElseIf i < steps.Length AndAlso f.Visible AndAlso f.Enabled AndAlso f IsNot skip AndAlso f.GetType().Assembly Is GetType(jalroVo.GlbConst).Assembly AndAlso Not seen.Add(f) AndAlso done.Add(f) Then
                                       Dim stp = steps(i), frm = f
                                       i += 1
                                       f.BeginInvoke(Sub()
                                                         Try
                                                             stp(frm)
                                                         Catch ex As Exception
                                                             noted.Add("EXCEPTION " & ex.ToString())
                                                             frm.Close()
                                                         End Try
                                                     End Sub)
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function
End Module
