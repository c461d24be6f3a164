/*
 * Reads settings from the arguments and from an XML file named by /configfile, then prints them
 * and a preview built from a table of the given argument keys. It then connects through SqlLibCs
 * and prints the status and server version, and the memory limits when the server is online.
 */
using System;
using System.Data;
using GalteZa.DLCoreEngineCs.Common;
using GalteZa.DLCoreEngineCs.Data;

namespace CoreEngineExample
{
    /// <summary>Settings taken from the arguments and from the XML file that /configfile names.</summary>
    public class Settings
    {
        public string Server { get; set; }
        public string ServerUser { get; set; }
        public string ServerPassword { get; set; }
        /// <summary>
        /// These are seconds: SqlLibCs reads them back from Connection Timeout and cancels the open
        /// after 1000 times as many milliseconds, so 15 gives 15000.
        /// </summary>
        public int Timeout { get; set; } = 15;
    }

    /// <summary>
    /// usage: CoreEngineExample.exe /server=127.0.0.1,14330 /configfile=settings.xml, where settings.xml is
    /// &lt;settings&gt;&lt;server&gt;&lt;user&gt;sa&lt;/user&gt;&lt;password&gt;…&lt;/password&gt;&lt;/server&gt;&lt;timeout&gt;5&lt;/timeout&gt;&lt;/settings&gt;
    /// </summary>
    static class Program
    {
        static void Main(string[] args)
        {
            var arguments = new DLArgumentHandler(args);
            var configFile = arguments.GetXmlConfigFileFromArgs();
            if (configFile != null) arguments.AddArgsFromXmlFile(configFile);
            var settings = (Settings)arguments.TrySetArgumentsInClass(new Settings());
            Console.WriteLine($"Server {settings.Server}, user {settings.ServerUser}, timeout {settings.Timeout}s");

            var table = new DataTable();
            table.Columns.Add("Setting");
            table.Columns.Add("Given", typeof(bool));
            foreach (var a in arguments.ToKeyValueList()) table.Rows.Add(a.Key, true);
            Console.WriteLine(new DLDataPreviewGenerator { DataTableSampleSet = table }.CreateBalsamiqSampleDataSet());

            var sql = new SqlLibCs($"Server={settings.Server};User ID={settings.ServerUser};Password={settings.ServerPassword};Connection Timeout={settings.Timeout}");
            // Interpolation runs left to right, so the status check fills SqlServerVersion before
            // it is read, with "Unknown" after a failure.
            Console.WriteLine($"Status: {sql.GetConnectionStatus()}, version: {sql.SqlServerVersion}");
            // Each status call opens a fresh connection. The memory query runs only when this
            // second check is Online, because OpenConnection would throw against an unreachable
            // server.
            if (sql.GetConnectionStatus() == SqlLibCs.ConnectionStatus.Online)
                foreach (DataRow r in sql.GetServerMemoryLimits().Rows) Console.WriteLine($"{r[0]}: {r[1]}");
        }
    }
}
