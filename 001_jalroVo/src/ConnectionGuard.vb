Option Strict Off

''' <summary>
''' Provides helper methods for safe database connection handling,
''' especially to recover from socket timeouts (SocketException 10060).
''' </summary>
Public NotInheritable Class ConnectionGuard

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Safely ensures a database connection is open.
    ''' If a socket timeout occurs, it will close and reopen the connection.
    ''' </summary>
    Public Shared Sub EnsureConnected(conn As System.Data.IDbConnection)
        ' Checked outside the Try so a null argument raises ArgumentNullException instead of being
        ' wrapped as an IOException.
        If conn Is Nothing Then Throw New ArgumentNullException(NameOf(conn))
        Try
            ' Reconnect if closed
            If conn.State = ConnectionState.Open Then
                ' Perform a quick lightweight ping to verify connection health
                Try
                    Ping(conn)
                    Return
                Catch ex As Exception When TypeOf ex Is Data.Common.DbException OrElse TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is System.Net.Sockets.SocketException OrElse TypeOf ex Is InvalidOperationException
                    ' ignore - we'll recreate
                End Try
            End If

            ' Reached when the ping failed or the state is anything but Open; closing first lets
            ' Open start from a clean Closed state.
            conn.Close()
            conn.Open()
            ' The reopened connection must also answer, or callers get the IOException.
            Ping(conn)

        Catch ex As Exception
            ' Socket timeout or closed connection
            Throw New System.IO.IOException("MySQL socket not responding, connection refresh required.", ex)
        End Try
    End Sub

    Private Shared Sub Ping(conn As System.Data.IDbConnection)
        Using cmd = conn.CreateCommand()
            cmd.CommandText = "SELECT 1"
            ' Seconds; a hung socket fails within five seconds.
            cmd.CommandTimeout = 5
            cmd.ExecuteScalar()
        End Using
    End Sub
End Class
