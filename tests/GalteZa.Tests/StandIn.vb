Imports System.Net
Imports System.Net.Sockets

''' <summary>Starts the SQL Server stand-in (stubs/sqlserver) on a free loopback port for the tests that need a server.</summary>
Public Class StandIn
    Implements IDisposable

    Public Const Password As String = "Stand1n!"
    Public ReadOnly Port As Integer
    Private ReadOnly _process As Process

    Public Sub New()
        ' Port 0 lets the system choose a free loopback port. The listener is stopped at once so
        ' that the server process can bind to that port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' Five folders above the test output folder is taken as the repository root, where the
        ' server DLL is built.
        Dim root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
        ' A new data folder for each instance keeps the databases of separate StandIn objects
        ' apart.
        Dim data As String = Path.Combine(Path.GetTempPath(), "standin-" & Guid.NewGuid().ToString)
        Dim dll As String = Path.Combine(root, "stubs", "sqlserver", "bin", "Debug", "net10.0", "SqlServerStandIn.dll")
        _process = Process.Start(New ProcessStartInfo("dotnet", $"""{dll}"" --port {Port} --data ""{data}"" --user sa --password {Password}") With
                                 {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Tries to connect up to 200 times, 100 ms apart (about 20 seconds). A refused connect
        ' raises SocketException and waits; the first success returns.
        For i As Integer = 1 To 200
            Try
                Using c As New TcpClient("127.0.0.1", Port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException("The SQL Server stand-in did not start.")
    End Sub

    ''' <summary>Settings for this server; the password given, or the right one.</summary>
    Public Function Settings(Optional password As String = StandIn.Password, Optional database As String = "master") As GalteZa.SQLLibConnectionSettings
        Return New GalteZa.SQLLibConnectionSettings With {.Server_Address = "127.0.0.1", .Server_Port = Port, .Username = "sa",
                                                         .Password = password, .Database = database, .ConnectionTimeout = 10}
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kills the process only if it has not already exited.
        If Not _process.HasExited Then _process.Kill()
    End Sub
End Class
