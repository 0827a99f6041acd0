''' <summary>
''' Starts the SQL Server stand-in on the schema at a free loopback port for the tests, and stops it.
''' </summary>
Public Class StandIn
    Implements IDisposable
    Public ReadOnly ConnectionString As String
    Private ReadOnly server As Process

    Public Sub New()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        server = Process.Start(New ProcessStartInfo("mono", $"""{IO.Path.Combine(dir, "SqlServer.exe")}"" {port} ""{IO.Path.Combine(dir, "Schema.sql")}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()   ' "listening on ...", once the schema is in
        ConnectionString = $"Data Source=127.0.0.1,{port};User ID=sa;Password=x"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class
