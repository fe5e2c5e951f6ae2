Imports jalroVo
Namespace Global.PriraVik
Public Module modRptRecords

    Public integer_mdiChildFormCount As Short
    Public customPaper As Boolean
    Public _printerSet As Boolean
    Public billPrintDpi As Integer
    ''' <summary>The signed-in back-office user; the outlet and password forms record and look up these names.</summary>
    Public AuthenticatedUsername, AuthenticatedFullName As String
    Private _connection As MySql.Data.MySqlClient.MySqlConnection

    ''' <summary>The back-office forms' shared connection to the program's database, opened on first use and again after CloseConnections.</summary>
    Public ReadOnly Property Connection As MySql.Data.MySqlClient.MySqlConnection
        Get
            If _connection Is Nothing Then _connection = New MySql.Data.MySqlClient.MySqlConnection(AppConfig.ConnectionString)
            If _connection.State <> ConnectionState.Open Then _connection.Open()
            Return _connection
        End Get
    End Property

    Public Sub CloseConnections()
        If _connection IsNot Nothing Then _connection.Close()
    End Sub

    ''' <summary>True when the database server answers; otherwise shows why and returns False.</summary>
    Public Function CheckMySQLServerStatus() As Boolean
        Try
            Return Connection.Ping()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Server", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module
End Namespace
