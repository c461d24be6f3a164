using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace GalteZaDLCoreEngineCs.Tests
{
    /// <summary>Starts the SQL Server stand-in (stubs/sqlserver) on a free loopback port for the tests that need a server.</summary>
    public sealed class StandIn : IDisposable
    {
        public const string Password = "Stand1n!";
        public readonly int Port;
        readonly Process _process;

        public StandIn()
        {
            // Binding port 0 lets the system choose a free port, which is read and released for
            // the child to bind.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            Port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            var root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."));
            var data = Path.Combine(Path.GetTempPath(), "standin-" + Guid.NewGuid());
            _process = Process.Start(new ProcessStartInfo("dotnet",
                $"\"{Path.Combine(root, "stubs", "sqlserver", "bin", "Debug", "net10.0", "SqlServerStandIn.dll")}\" --port {Port} --data \"{data}\" --user sa --password {Password}")
                { UseShellExecute = false, RedirectStandardOutput = true });
            // Tries to connect every 100 ms, up to 200 times (about 20 s), before giving up.
            for (var i = 0; i < 200; i++)
            {
                try { using (new TcpClient("127.0.0.1", Port)) return; }
                catch (SocketException) { Thread.Sleep(100); }
            }
            throw new TimeoutException("The SQL Server stand-in did not start.");
        }

        public string ConnectionString(string password = Password) =>
            $"Server=127.0.0.1,{Port};User ID=sa;Password={password};Connection Timeout=10";

        public void Dispose() { if (!_process.HasExited) _process.Kill(); }
    }
}
