Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports System.Net
Imports System.Net.Sockets
Imports TelvoTra
Imports TelvoTra.Data

''' <summary>
''' The archive's test server: the SQL Server stand-in (stubs/SqlServer) started on a free port on a
''' fresh SQLite file that holds the given rows, and MsSQLData connected to it as a caller connects.
''' </summary>
Public NotInheritable Class ArchiveServer
    Implements IDisposable

    Public ReadOnly DatabaseFile As String = Path.GetTempFileName()
    Public ReadOnly Db As New MsSQLData()
    Private ReadOnly m_server As Process

    Public Sub New(ByVal ParamArray rows() As String)
        File.Delete(DatabaseFile)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer.exe")
        m_server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" ""{1}"" {2}", exe, DatabaseFile, port)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        m_server.StandardOutput.ReadLine() ' "Listening on ...", once the schema is made
        Execute(rows)
        Db.ServerName = "127.0.0.1," & port
        Db.DatabaseName = "archive"
        Db.UserName = "archivist"
        Db.Password = "secret"
        Assert.Equal(ConnectResultEnum.Connected, Db.Connect())
    End Sub

    ''' <summary>
    ''' Writes rows into the server's SQLite file directly, beside the server.
    ''' </summary>
    Public Sub Execute(ByVal ParamArray statements() As String)
        Using con As New SQLiteConnection("Data Source=" & DatabaseFile)
            con.Open()
            For Each sql As String In statements
                Using cmd As New SQLiteCommand(sql, con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Disconnect()
        SqlConnection.ClearAllPools()
        m_server.Kill()
        m_server.WaitForExit()
        SQLiteConnection.ClearAllPools()
        File.Delete(DatabaseFile)
    End Sub
End Class
