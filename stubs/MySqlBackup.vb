' Stands for MySqlBackup.NET, a database dump library built on MySql.Data (NuGet serves it only built on another
' MySQL client, whose types do not fit). ExportToFile writes, for every table of the database of the command's open
' connection, DROP TABLE, the CREATE TABLE the server gives (SHOW CREATE TABLE) and INSERTs of its rows, each value
' escaped by the server itself (QUOTE, or hex for binary columns), so that the mysql/mariadb client loads the file back.
Namespace MySql.Data.MySqlClient
    Public Class MySqlBackup
        Private ReadOnly _cmd As MySqlCommand

        Public Sub New(cmd As MySqlCommand)
            _cmd = cmd
        End Sub

        Private Function Rows(sql As String, ParamArray values As Object()) As List(Of Object())
            _cmd.CommandText = sql
            _cmd.Parameters.Clear()
            For i As Integer = 0 To values.Length - 1
                _cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim result As New List(Of Object())
            Using r = _cmd.ExecuteReader()
                While r.Read()
                    Dim row(r.FieldCount - 1) As Object
                    r.GetValues(row)
                    result.Add(row)
                End While
            End Using
            Return result
        End Function

        Public Sub ExportToFile(filePath As String)
            Dim db As String = _cmd.Connection.Database
            Using w As New StreamWriter(filePath, False, New Text.UTF8Encoding(False))
                w.NewLine = vbLf
                w.WriteLine("-- Dump of database `" & db & "`, " & Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                w.WriteLine("SET NAMES utf8mb4;" & vbLf & "SET FOREIGN_KEY_CHECKS=0;" & vbLf & "SET SQL_MODE='NO_AUTO_VALUE_ON_ZERO';")
                ' Only base tables are dumped here. Views, stored procedures, functions, triggers
                ' and events are left out of the file. MySqlBackup.NET's ExportToFile writes these
                ' too under its default export settings.
                For Each t In Rows("SELECT TABLE_NAME FROM information_schema.TABLES WHERE TABLE_SCHEMA=@p0 AND TABLE_TYPE='BASE TABLE' ORDER BY TABLE_NAME", db)
                    Dim name As String = "`" & CStr(t(0)).Replace("`", "``") & "`"
                    w.WriteLine(vbLf & "DROP TABLE IF EXISTS " & name & ";")
                    w.WriteLine(CStr(Rows("SHOW CREATE TABLE " & name)(0)(1)) & ";")
                    Dim cols As New List(Of String), exprs As New List(Of String)
                    For Each c In Rows("SELECT COLUMN_NAME, DATA_TYPE FROM information_schema.COLUMNS WHERE TABLE_SCHEMA=@p0 AND TABLE_NAME=@p1 AND EXTRA NOT LIKE '%GENERATED%' ORDER BY ORDINAL_POSITION", db, t(0))
                        Dim col As String = "`" & CStr(c(0)).Replace("`", "``") & "`", type As String = CStr(c(1)).ToLowerInvariant()
                        cols.Add(col)
                        If type = "bit" Then
                            exprs.Add("IF(" & col & " IS NULL,'NULL'," & col & "+0)")
                        ElseIf type Like "*binary" OrElse type Like "*blob" Then
                            exprs.Add("IF(" & col & " IS NULL,'NULL',CONCAT('X''',HEX(" & col & "),''''))")
                        Else
                            exprs.Add("QUOTE(" & col & ")")
                        End If
                    Next
                    Dim head As String = "INSERT INTO " & name & " (" & String.Join(",", cols) & ") VALUES" & vbLf
                    Dim sb As New Text.StringBuilder
                    _cmd.CommandText = "SELECT " & String.Join(",", exprs) & " FROM " & name
                    Using r = _cmd.ExecuteReader()
                        While r.Read()
                            sb.Append(If(sb.Length = 0, head, "," & vbLf)).Append("(")
                            For i As Integer = 0 To r.FieldCount - 1
                                Dim v As Object = r.GetValue(i)
                                sb.Append(If(i = 0, "", ",")).Append(If(TypeOf v Is Byte(), Text.Encoding.UTF8.GetString(CType(v, Byte())), CStr(v)))
                            Next
                            sb.Append(")")
                            If sb.Length > 500000 Then w.WriteLine(sb.Append(";").ToString()) : sb.Clear()
                        End While
                    End Using
                    If sb.Length > 0 Then w.WriteLine(sb.Append(";").ToString())
                Next
                w.WriteLine(vbLf & "SET FOREIGN_KEY_CHECKS=1;")
            End Using
        End Sub
    End Class
End Namespace
