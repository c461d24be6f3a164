// ***
// Sql wrapper for .NET outside of Entity Framework 
// ***

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using GalteZa.Common;
using GalteZa.DLCoreEngineCs.Common;

namespace GalteZa.DLCoreEngineCs.Data
{
    public class SqlLibCs
    {
        public sqlSettings Settings = new sqlSettings();
        string _sqlServerVersion = null;
        private Dictionary<string, string> sqlScripts;

        public DLProjectWrapper PW { get; set; }

        /// <summary>
        /// After connection is attempted to be established SqlServerVersion is returned
        /// If ConnectionStatus==Unknown then will return string._Empty
        /// </summary>
        public string SqlServerVersion
        {
            get
            {
                // The version is filled lazily by a connection attempt. Any failed attempt stores
                // "Unknown", which is non-empty, so later reads do not retry.
                if (String.IsNullOrEmpty(_sqlServerVersion))
                {
                    // attempt to establish the version 
                    GetConnectionStatus();
                }
                return (_sqlServerVersion);
            }
        }

        #region Initialisation
        public SqlLibCs() { InitConfig(); }
        public SqlLibCs(string connectionString)
        {
            InitConfig();
            this.Settings.ConnectionString = connectionString;
        }

        private void ReportError(Exception ex)
        {
            System.Console.WriteLine(ex);
            // PW is optional. Without it, errors reach only the console.
            PW?.myLogger.ReportError(ex, "", false);
        }
        private void InitConfig()
        {
            // The script file is read during construction, so a missing or unreadable file makes
            // the constructor throw.
            var fileLoader = new ConfigHandler("SqlLibCsBlobConfig.txt");
            sqlScripts = fileLoader.ConfigDictionary;
        }
        #endregion Initialisation
        #region SQL Server connection and commands
        /// <summary>
        /// Used for connection or command execution error handling
        /// </summary>
        public enum ConnectionStatus
        {
            Unknown = 0,
            Online = 1,
            OfflineOrTimeout = 2,
            LoginFailed = 3
        }
        public bool ExecuteCommand(string commandText)
        {

            return ExecuteSqlCommand(new SqlCommand(commandText));
        }
        /// <summary>
        /// returns True if ok
        /// </summary>
        /// <param name="command"></param>
        /// <returns></returns>
        public bool ExecuteSqlCommand(SqlCommand command)
        {
            bool ret = true;

            try
            {
                // The command and its connection are disposed here, so callers must not reuse the
                // command after passing it in.
                using (command)
                using (command.Connection = OpenConnection())
                {
                    command.ExecuteScalar(); // No return value
                }
            }
            catch (SqlException ex)
            {
                ReportError(ex);
                ret = false;
            }
            return (ret);
        }


        /// <summary>
        /// No Await or Result! Beware of synchronization needs not managed in this method.
        /// </summary>
        /// <returns></returns>
        public ConnectionStatus GetConnectionStatus()
        {
            // This blocks on the async check. The worker catches its own exceptions, so this
            // returns a status rather than throwing.
            return (_getConnectionStatusAsync().Result);
        }

        /// <summary>
        /// Check if can connect with the settings in .ConnectionString with Settings.ConnectionTimeout... 
        /// </summary>
        /// <returns></returns>
        public SqlConnection OpenConnection()
        {
            // GetResult rethrows a failure as it is, not wrapped in an AggregateException.
            return _openConnectionAsync().GetAwaiter().GetResult();
        }

        public SqlDataReader OpenDataReader(string SqlCommandText)
        {
            SqlConnection conn = OpenConnection();
            SqlCommand cmd = new SqlCommand(SqlCommandText, conn);
            // Closing the reader closes its connection.
            return cmd.ExecuteReaderAsync(CommandBehavior.CloseConnection).Result;
        }

        public System.Data.DataTable OpenDataTable(string SqlCommandText)
        {
            SqlConnection conn = OpenConnection();
            try
            {
                return _openDataTableAsync(SqlCommandText, conn).Result;
            }
            finally
            {
                // Fill does not close a connection it found open, so it is closed here once the
                // table is filled or the query failed.
                conn.Close();
            }
        }

        public System.Data.DataTable GetServerMemoryLimits()
        {
            // An indexer lookup throws KeyNotFoundException if the config file lacks this key.
            return OpenDataTable(sqlScripts["GetServerMemoryLimits"]);
        }

        // This is a simple ConnectionString parser 
        public class sqlSettings
        {
            public string ConnectionString;

            /// <summary>
            /// -1 marks a timeout not yet read from the connection string.
            /// </summary>
            private int _connectionTimeout = -1;
            public int ConnectionTimeout
            {
                get
                {
                    // If the string has no Timeout pair, the value stays -1, so the parse reruns
                    // on every read and -1 is returned.
                    if (_connectionTimeout == -1)
                    {
                        _getTimeoutFromConnectionString();
                    }
                    return (_connectionTimeout);
                }
                set
                {
                    _connectionTimeout = value;
                    _setTimeoutInConnectionString();
                }
            }
            public int CommandTimeout = 60;

            /// <summary>
            /// n implicit Parse like the one built into the .net class SqlConnectionStringBuilder
            /// Little clumsy - but works well
            /// </summary>
            public string ConnectionStringValueGet(string key)
            {
                string ret = null;
                // Keys match exactly, including case and spaces. If a key appears more than once,
                // the last pair wins.
                foreach (string pair in ConnectionString.Split(';'))
                {
                    string[] a = pair.Split('=');
                    if (a[0] == key)
                    {
                        ret = a[1];
                    }
                }
                return (ret);
            }
            public void ConnectionStringValueSet(string key, string value)
            {

                bool pair_replaced = false;
                string cstring = "";
                // The string is rebuilt pair by pair, leaving out empty segments, and every pair
                // whose key matches gets the new value.
                foreach (string[] Pair in ConnectionString.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(s => s.Split('=')))
                {
                    if (Pair[0] == key)
                    {
                        Pair[1] = value;
                        pair_replaced = true;
                    }
                    cstring = cstring + (cstring.Length > 0 ? ";" : "") + Pair[0] + "=" + Pair[1];
                }
                if (!pair_replaced)
                {
                    // An absent key is appended as a new pair at the end.
                    cstring = cstring + ";" + key + "=" + value;
                }
                ConnectionString = cstring;
            }
            private void _getTimeoutFromConnectionString()
            {
                // Any pair containing "Timeout" counts, whatever its full key. TryParse writes 0
                // when the value is not a number.
                if (ConnectionString.Contains("Timeout"))
                {
                    foreach (string pair in ConnectionString.Split(';'))
                    {
                        if (pair.Contains("Timeout"))
                        {
                            Int32.TryParse(pair.Split('=')[1], out this._connectionTimeout);
                        }

                    }
                }
            }

            private void _setTimeoutInConnectionString()
            {
                // Negative values are kept in the field but not written into the string.
                if (_connectionTimeout >= 0)
                {
                    if (ConnectionString.Contains("Timeout"))
                    {
                        foreach (string pair in ConnectionString.Split(';'))
                        {
                            if (pair.Contains("Timeout"))
                            {
                                // Every matching pair is rewritten with the key "Connection
                                // Timeout".
                                string newpair = "Connection Timeout = " + _connectionTimeout;
                                ConnectionString = ConnectionString.Replace(pair, newpair);
                            }

                        }
                    }
                    else
                    {
                        // For example, "Server=x" with 15 becomes "Server=x; Connection
                        // Timeout=15".
                        ConnectionString = ConnectionString + "; Connection Timeout=" + _connectionTimeout;
                    }
                }
            }
        }


        #endregion SQL Server connection and commands

        #region Async Worker
        /// <summary>
        /// Simple check whether there is a SQL Server at the Connection.ServerName
        /// </summary>
        /// <returns></returns>
        private async Task<ConnectionStatus> _getConnectionStatusAsync()
        {
            ConnectionStatus cs = ConnectionStatus.Unknown;
            try
            {
                using (SqlConnection conn = new SqlConnection(Settings.ConnectionString))
                {
                    int to = Settings.ConnectionTimeout;
                    // The timeout is in seconds and is converted to milliseconds for the
                    // cancellation, e.g. 15 gives 15000.
                    if (to > 0) // When 0 slows thread and .cancel seems to have no effec at all
                    {
                        try
                        {
                            CancellationToken canceltoken = new CancellationTokenSource((1000 * to)).Token;
                            await conn.OpenAsync(canceltoken);
                        }
                        catch (Exception ex)
                        {
                            // Cancellation is rethrown as a wrapped exception, other open errors
                            // as they are, so that the status below tells them apart.
                            if (ex.Message.Contains("A task was canceled"))
                            {
                                throw new Exception("Internal Timeout Enforcement", ex);
                            }
                            throw;
                        }
                    }
                    else { await conn.OpenAsync(); }

                    if (conn.State == ConnectionState.Open)
                    {
                        cs = ConnectionStatus.Online;
                        _sqlServerVersion = conn.ServerVersion;
                    }
                }
            }
            catch (Exception ex)
            {
                // A login failure is recognised by its message text and is not reported.
                if (ex.Message.Contains("Login failed"))
                {
                    cs = ConnectionStatus.LoginFailed;
                }
                else
                {
                    ReportError(ex);
                    cs = ConnectionStatus.OfflineOrTimeout;
                }
                // After any failure the version becomes "Unknown", which stops SqlServerVersion
                // from retrying.
                _sqlServerVersion = "Unknown";
            }
            return cs;
        }

        private async Task<SqlConnection> _openConnectionAsync()
        {
            SqlConnection conn = new SqlConnection(Settings.ConnectionString);
            int to = Settings.ConnectionTimeout;
            if (to > 0) // When 0 slows thread and .cancel seems to have no effec at all
            {
                try
                {
                    CancellationToken canceltoken = new CancellationTokenSource((1000 * to)).Token;
                    await conn.OpenAsync(canceltoken);
                }
                catch (Exception ex)
                {
                    if (ex.Message.Contains("A task was canceled"))
                    {
                        throw new Exception("Internal Timeout Enforcement", ex);
                    }
                    throw;
                }
            }
            else
            {
                await conn.OpenAsync();
            }
            return conn;
        }


        private async Task<DataTable> _openDataTableAsync(String SqlCommandText, SqlConnection conn)
        {
            DataTable ret = null;

            using (SqlDataAdapter adapter = new SqlDataAdapter(SqlCommandText, conn))
            {
                ret = new DataTable();
                // Fill runs on a thread-pool thread, and the result is awaited.
                await Task.Run(() => { adapter.Fill(ret); });
            }

            return ret;
        }
        #endregion Async Worker
    }

}
