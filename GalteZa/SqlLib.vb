Imports System.Data.Common
Imports System.Data.SqlClient

''' <summary>
''' Runs queries on the server its Settings name: SQL Server through System.Data.SqlClient, MySQL
''' and PostgreSQL through their ADO.NET providers. Keeps the last connection status it found.
''' </summary>
Public Class SqlLib

    ''' <summary>
    ''' LoginFailed is kept apart from Failure so callers can tell a server that refused the login
    ''' from one that could not be reached.
    ''' </summary>
    Public Enum Connection_Status_Enum
        NotConnected = 0
        Connected = 1
        Failure = 2
        LoginFailed = 3
    End Enum

    ''' <summary>
    ''' SQLLibMultiplier raises Executing before each server's check and ConnectSuccessful or
    ''' ConnectFail after it.
    ''' </summary>
    Public Enum QueryExecutionResultEnum
        Executing
        ConnectSuccessful
        ConnectFail
    End Enum

    ''' <summary>Raised after each batch of ExecuteBatchCommands.</summary>
    Public Event SQLExecutionProgress(Item As Integer, OutOfItem As Integer, percent As Integer)

    ''' <summary>
    ''' Each instance has its own settings. Changing them changes ConnectionString, which resets
    ''' CurrentConnectionStatus.
    ''' </summary>
    Public Property Settings As New SQLLibConnectionSettings
    Public Property LoggerObject As DLLogger

    ''' <summary>
    ''' The last status found, kept together with the connection string it was found with; the two
    ''' are always written as a pair.
    ''' </summary>
    Private _status As Connection_Status_Enum
    Private _statusFor As String

    Public Sub New()
    End Sub

    Public Sub New(logger As DLLogger)
        LoggerObject = logger
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return Settings.ConnectionString
        End Get
    End Property

    ''' <summary>The status the last validation found, NotConnected once the settings have changed since.</summary>
    Public ReadOnly Property CurrentConnectionStatus As Connection_Status_Enum
        Get
            ' Any change that alters the connection string, even to a timeout or a password, makes
            ' the status NotConnected until the next validation. Before the first validation
            ' _statusFor is Nothing and never matches.
            Return If(_statusFor = Settings.ConnectionString, _status, Connection_Status_Enum.NotConnected)
        End Get
    End Property

    Private Sub ReportError(ex As Exception, source As String)
        ' The source is prefixed, so "ExecuteCommand" is logged as "SqlLib.ExecuteCommand".
        LoggerObject?.ReportError(ex, "SqlLib." & source)
    End Sub

#Region "Connections"

    ''' <summary>
    ''' Returns the connection unopened; the caller owns it and must dispose it. Any server type
    ''' other than MySQL and PostgreSQL gets SqlClient.
    ''' </summary>
    Public Function CreateConnection() As DbConnection
        Select Case Settings.Server_Type
            Case SQLLibConnectionSettings.Server_Type_Enum.MySQL
                Return New MySqlConnector.MySqlConnection(Settings.ConnectionString)
            Case SQLLibConnectionSettings.Server_Type_Enum.Postgresql
                Return New Npgsql.NpgsqlConnection(Settings.ConnectionString)
            Case Else
                Return New SqlConnection(Settings.ConnectionString)
        End Select
    End Function

    ''' <summary>
    ''' A connection that fails to open is disposed before the original exception is rethrown, so
    ''' only an open connection reaches the caller, who must dispose it.
    ''' </summary>
    Public Function OpenConnection() As DbConnection
        Dim c As DbConnection = CreateConnection()
        Try
            c.Open()
        Catch
            c.Dispose()
            Throw
        End Try
        Return c
    End Function

    ''' <summary>
    ''' Matches the English wording of the SQL Server, MySQL and PostgreSQL login errors. Any other
    ''' message, including a translated one, counts as a plain Failure.
    ''' </summary>
    Private Shared Function IsLoginFailure(ex As Exception) As Boolean
        Return ex.Message.Contains("Login failed") OrElse ex.Message.Contains("Access denied") OrElse
            ex.Message.Contains("password authentication failed")
    End Function

    ''' <summary>Opens a connection outside the pool, so a server stopped since the last use is found.</summary>
    Public Function ValidateConnectionStatus() As Connection_Status_Enum
        ' Captured before connecting, so the status is recorded against the settings it was
        ' checked with, even if they change in the meantime.
        Dim connectionString As String = Settings.ConnectionString
        Dim status As Connection_Status_Enum
        Try
            Using c As DbConnection = CreateConnection()
                ' In a connection string a later key wins, so this forces a fresh physical
                ' connection instead of one from the pool.
                c.ConnectionString &= ";Pooling=False"
                c.Open()
            End Using
            ' Opening the connection and closing it at once is the whole test; no query is run.
            status = Connection_Status_Enum.Connected
        Catch ex As Exception
            ' Only failures other than a refused login are logged, as a Warning that names the
            ' server.
            If IsLoginFailure(ex) Then
                status = Connection_Status_Enum.LoginFailed
            Else
                status = Connection_Status_Enum.Failure
                LoggerObject?.WriteToLog("No connection to " & Settings.Server_Address & ": " & ex.Message, DLLogger.LogSeverity_Enum.Warning, "SqlLib")
            End If
        End Try
        _status = status
        _statusFor = connectionString
        Return status
    End Function

    ''' <summary>
    ''' The same check on a worker thread, given up as Failure once the connection timeout has passed.
    ''' </summary>
    Public Function ValidateConnectionStatusAsync() As Connection_Status_Enum
        ' ValidateConnectionStatus catches every exception, so Result does not throw. The wait
        ' allows one second more than the connection timeout, for example 11 seconds for the
        ' default 10.
        Dim check As Task(Of Connection_Status_Enum) = Task.Run(AddressOf ValidateConnectionStatus)
        If check.Wait(TimeSpan.FromSeconds(Settings.ConnectionTimeout + 1)) Then Return check.Result
        ' The worker is not stopped. If it finishes later, it still records its own result over
        ' this one.
        _status = Connection_Status_Enum.Failure
        _statusFor = Settings.ConnectionString
        Return _status
    End Function

#End Region

#Region "Commands"

    Private Function NewCommand(c As DbConnection, commandText As String) As DbCommand
        Dim cmd As DbCommand = c.CreateCommand()
        cmd.CommandText = commandText
        ' Seconds; in ADO.NET a value of 0 means no limit.
        cmd.CommandTimeout = Settings.QueryTimeout
        Return cmd
    End Function

    ''' <summary>Returns False when the command fails; the error is logged unless reportErrors is off.</summary>
    Public Function ExecuteCommand(commandText As String, Optional reportErrors As Boolean = True) As Boolean
        Try
            ' Each call opens its own connection and closes it on leaving the Using block; the
            ' provider may pool it.
            Using c As DbConnection = OpenConnection(), cmd As DbCommand = NewCommand(c, commandText)
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            If reportErrors Then ReportError(ex, "ExecuteCommand")
            Return False
        End Try
    End Function

    ''' <summary>The first column of the first row; Nothing when there is none or the query fails.</summary>
    Public Function ExecuteCommand_GetSingleResult(commandText As String) As Object
        Try
            Using c As DbConnection = OpenConnection(), cmd As DbCommand = NewCommand(c, commandText)
                ' A DBNull value and an empty result (ExecuteScalar's Nothing) both come back as
                ' Nothing.
                Return IsNullDb(cmd.ExecuteScalar(), Nothing)
            End Using
        Catch ex As Exception
            ReportError(ex, "ExecuteCommand_GetSingleResult")
            Return Nothing
        End Try
    End Function

    ''' <summary>Runs a SQL Server command on a new connection; a bare name is run as a stored procedure.</summary>
    Private Function Prepare(command As SqlCommand) As SqlConnection
        ' Always uses SqlClient, whatever Server_Type says. Open failures are not caught, so both
        ' callers below throw on them; the caller owns the returned connection.
        Dim c As New SqlConnection(Settings.ConnectionString)
        c.Open()
        command.Connection = c
        command.CommandTimeout = Settings.QueryTimeout
        ' Text with no spaces after trimming and no line feeds is taken as a procedure name:
        ' "dbo.GetUsers" or " sp_who2 " run as procedures, while "SELECT 1" runs as text.
        If Not command.CommandText.Trim.Contains(" ") AndAlso Not command.CommandText.Contains(vbLf) Then
            command.CommandType = CommandType.StoredProcedure
        End If
        Return command.Connection
    End Function

    Public Function ExecuteCommandWithParametersReturnDataTable(command As SqlCommand, Optional tableName As String = "") As DataTable
        ' Fill leaves an already open connection open; the Using block closes it, also when Fill
        ' throws.
        Using c As SqlConnection = Prepare(command), a As New SqlDataAdapter(command)
            Dim t As New DataTable(tableName)
            a.Fill(t)
            Return t
        End Using
    End Function

    Public Function ExecuteCommandWithParametersReturnScalar(command As SqlCommand) As Object
        Using c As SqlConnection = Prepare(command)
            Return IsNullDb(command.ExecuteScalar(), Nothing)
        End Using
    End Function

    Public Function OpenDataTable(commandText As String) As DataTable
        ' Plain text with no parameters. Errors are not caught here and reach the caller.
        Return Query(commandText)
    End Function

    ''' <summary>Runs a query with its values as parameters (@p0, @p1, …).</summary>
    Private Function Query(commandText As String, ParamArray values() As Object) As DataTable
        Using c As DbConnection = OpenConnection(), cmd As DbCommand = NewCommand(c, commandText)
            For i As Integer = 0 To values.Length - 1
                Dim p As DbParameter = cmd.CreateParameter()
                ' Values bind by position: values(0) is @p0, values(1) is @p1, and so on.
                p.ParameterName = "@p" & i
                p.Value = values(i)
                cmd.Parameters.Add(p)
            Next
            Dim t As New DataTable
            Using r As DbDataReader = cmd.ExecuteReader()
                ' DataTable.Load takes only the first result set of the reader.
                t.Load(r)
            End Using
            Return t
        End Using
    End Function

    ''' <summary>
    ''' Runs the batches of a script, split on separator, one after another on one connection (in
    ''' databaseName when given). Stops at the first failing batch when stopOnError is set.
    ''' </summary>
    Public Function ExecuteBatchCommands(commands As String, separator As String, Optional stopOnError As Boolean = True, Optional databaseName As String = Nothing) As Boolean
        ' Splitting is plain text matching. The added line break lets a separator that ends in a
        ' line break also match after the last batch: with separator "GO" & vbCrLf, "A" & vbCrLf &
        ' "GO" & vbCrLf & "B" & vbCrLf & "GO" gives "A" and "B". Batches that are empty or only
        ' white space are dropped, so an empty script runs nothing and returns True.
        Dim batches As List(Of String) = (commands & vbCrLf).Split({separator}, StringSplitOptions.None) _
            .Select(Function(b) b.Trim()).Where(Function(b) b <> "").ToList()
        Dim success As Boolean = True
        Try
            Using c As DbConnection = OpenConnection()
                ' Every batch then runs in that database on the same connection. A failure here is
                ' caught by the outer handler.
                If databaseName IsNot Nothing Then c.ChangeDatabase(databaseName)
                For i As Integer = 0 To batches.Count - 1
                    Try
                        Using cmd As DbCommand = NewCommand(c, batches(i))
                            cmd.ExecuteNonQuery()
                        End Using
                    Catch ex As Exception
                        ReportError(ex, "ExecuteBatchCommands")
                        success = False
                        ' Returning here disposes the connection and raises no progress event for
                        ' the failed batch. Without stopOnError, the failure is only remembered in
                        ' success and the loop goes on.
                        If stopOnError Then Return False
                    End Try
                    ' Raised synchronously on the calling thread after each batch, failed or not.
                    ' With 3 batches, percent is 33, 67 and 100.
                    RaiseEvent SQLExecutionProgress(i + 1, batches.Count, CInt((i + 1) * 100 / batches.Count))
                Next
            End Using
        Catch ex As Exception
            ' Reached when the connection cannot be opened or the database cannot be changed.
            ReportError(ex, "ExecuteBatchCommands")
            Return False
        End Try
        Return success
    End Function

    Public Function ExecuteCommandFromFile(fileName As String, separator As String, Optional stopOnError As Boolean = True, Optional databaseName As String = Nothing) As Boolean
        ' The file is read before ExecuteBatchCommands is called, so a missing or unreadable file
        ' throws to the caller instead of returning False.
        Return ExecuteBatchCommands(IO.File.ReadAllText(fileName), separator, stopOnError, databaseName)
    End Function

    Public Function IsNullDb(value As Object, defaultValue As Object) As Object
        ' Treats Nothing and DBNull alike.
        If value Is Nothing OrElse IsDBNull(value) Then Return defaultValue
        Return value
    End Function

#End Region

#Region "Server information"

    ''' <summary>Product and version, e.g. "PostgreSQL 15.5 (Debian 15.5-0+deb12u1)".</summary>
    Public ReadOnly Property SQLServerVersionString As String
        Get
            Select Case Settings.Server_Type
                Case SQLLibConnectionSettings.Server_Type_Enum.MySQL
                    ' When the query fails it gives Nothing, so the result is "MySQL " with no
                    ' version; this branch never returns Nothing.
                    Return "MySQL " & ExecuteCommand_GetSingleResult("SELECT VERSION()")
                Case SQLLibConnectionSettings.Server_Type_Enum.Postgresql
                    Dim v As String = ExecuteCommand_GetSingleResult("SELECT version()")
                    ' Keeps the text before " on ", dropping the platform and compiler part that
                    ' follows in PostgreSQL's version().
                    Return If(v Is Nothing, Nothing, v.Split({" on "}, StringSplitOptions.None)(0))
                Case Else
                    Dim v As String = ExecuteCommand_GetSingleResult("SELECT @@VERSION")
                    ' Keeps the first line of @@VERSION, trimmed, or Nothing when the query
                    ' failed.
                    Return If(v Is Nothing, Nothing, v.Split({vbLf}, StringSplitOptions.None)(0).Trim())
            End Select
        End Get
    End Property

    Public Function GetOsInfo() As String
        ' SQL Server only; gives Nothing when the query fails.
        Return ExecuteCommand_GetSingleResult("SELECT host_distribution + ' ' + host_release FROM sys.dm_os_host_info")
    End Function

    Public Function GetNumberOfCpu() As Integer
        ' Gives 0 when the query fails or returns NULL.
        Return CInt(IsNullDb(ExecuteCommand_GetSingleResult("SELECT cpu_count FROM sys.dm_os_sys_info"), 0))
    End Function

    Public Function GetMemoryInfo() As DataTable
        Return Query("SELECT total_physical_memory_kb / 1024 AS OS_physical_memory_in_mb, available_physical_memory_kb / 1024 AS OS_free_physical_memory_in_mb FROM sys.dm_os_sys_memory")
    End Function

    Public Function GetServerTime() As Date
        Return CDate(ExecuteCommand_GetSingleResult("SELECT GETDATE()"))
    End Function

    ''' <summary>The server's offset from UTC, e.g. "GMT+02:00".</summary>
    Public Function GetServerGMT() As String
        ' DATEDIFF gives local time minus UTC in minutes: 120 gives "GMT+02:00" and -330 gives
        ' "GMT-05:30". A failed query gives "GMT+00:00", because CInt(Nothing) is 0.
        Dim minutes As Integer = CInt(ExecuteCommand_GetSingleResult("SELECT DATEDIFF(MINUTE, GETUTCDATE(), GETDATE())"))
        Return "GMT" & If(minutes < 0, "-", "+") & TimeSpan.FromMinutes(Math.Abs(minutes)).ToString("hh\:mm")
    End Function

    ''' <summary>The databases by name; top 0 lists them all.</summary>
    Public Function GetDatabasesList(includeSystemDatabases As Boolean, onlyOnline As Boolean, top As Integer) As DataTable
        ' top is joined into the text as a number, and the two flags go in as parameters.
        ' database_id 1 to 4 are SQL Server's system databases (master, tempdb, model, msdb), so
        ' @p0 = 1 brings them back in, and @p1 = 0 lifts the online filter.
        Return Query("SELECT " & If(top > 0, "TOP " & top & " ", "") & "name, database_id, state_desc FROM sys.databases " &
                     "WHERE (database_id > 4 OR @p0 = 1) AND (state_desc = 'ONLINE' OR @p1 = 0) ORDER BY name", includeSystemDatabases, onlyOnline)
    End Function

    Public Function getSqlServiceRunningTime() As DataTable
        ' DATEDIFF(DAY) counts midnights crossed, not full 24-hour periods.
        Return Query("SELECT sqlserver_start_time, DATEDIFF(DAY, sqlserver_start_time, GETDATE()) AS running_days FROM sys.dm_os_sys_info")
    End Function

    ''' <summary>The server's CPU use in percent over one second.</summary>
    Public Function GetCpuUsage() As Double
        ' @@CPU_BUSY and @@IDLE are tick counts that accumulate from server start. They are cast
        ' to float so the differences and the ratio keep their fractions. The call blocks for
        ' about a second.
        Const sql As String = "SELECT CAST(@@CPU_BUSY AS float) AS busy, CAST(@@IDLE AS float) AS idle"
        Dim a As DataRow = Query(sql).Rows(0)
        Threading.Thread.Sleep(1000)
        Dim b As DataRow = Query(sql).Rows(0)
        Dim busy As Double = b("busy") - a("busy"), idle As Double = b("idle") - a("idle")
        ' If busy rises by 30 ticks and idle by 270, the result is 10. If no ticks pass in
        ' between, the result is 0 rather than a division by zero.
        Return If(busy + idle > 0, busy * 100 / (busy + idle), 0)
    End Function

    ''' <summary>Bytes read and written per second over one second, in all database files.</summary>
    Public Function GetIOActivityHighLevel() As DataTable
        ' These totals accumulate from server start, so their rise over the sleep approximates one
        ' second's traffic. Each of the two Query calls opens its own connection, so the interval
        ' is slightly longer than a second.
        Const sql As String = "SELECT SUM(num_of_bytes_read) AS bytes_read, SUM(num_of_bytes_written) AS bytes_written FROM sys.dm_io_virtual_file_stats(NULL, NULL)"
        Dim a As DataRow = Query(sql).Rows(0)
        Threading.Thread.Sleep(1000)
        Dim b As DataRow = Query(sql).Rows(0)
        Dim t As New DataTable
        t.Columns.Add("bytes_read_per_second", GetType(Long))
        t.Columns.Add("bytes_written_per_second", GetType(Long))
        t.Rows.Add(b("bytes_read") - a("bytes_read"), b("bytes_written") - a("bytes_written"))
        Return t
    End Function

    Public Function GetDatabaseProperties() As DataTable
        ' DB_NAME() is the connection's current database, the one Settings.Database names unless
        ' that is empty.
        Return Query("SELECT database_id, recovery_model_desc AS RecoveryModel, collation_name AS Collation, state_desc AS OnlineStatus, create_date " &
                     "FROM sys.databases WHERE name = DB_NAME()")
    End Function

    ''' <summary>Files, space and rows of the current database, 0 where it has no tables; system tables count when includeSystemObjects is set.</summary>
    Public Function getCurrentDatabaseSizeDetailed(includeSystemObjects As Boolean) As DataTable
        ' Sizes are counted in 8 KB pages, so multiplying by 8 gives kilobytes (1280 pages is
        ' 10240 KB). Heaps (index_id 0) and clustered indexes (1) count as data and supply the row
        ' count, so each row is counted once; higher index ids count as index. Available space is
        ' the data files' size less the pages reserved by tables, and ISNULL turns a database with
        ' no tables into zeros.
        Return Query(
            "SELECT (SELECT COUNT(*) FROM sys.database_files WHERE type = 0) AS data_files, " &
            "(SELECT SUM(CAST(size AS bigint)) * 8 FROM sys.database_files WHERE type = 0) AS total_files_size_kb, " &
            "(SELECT COUNT(*) FROM sys.database_files WHERE type = 1) AS log_files, " &
            "(SELECT SUM(CAST(size AS bigint)) * 8 FROM sys.database_files WHERE type = 1) AS total_log_files_size_kb, " &
            "ISNULL(SUM(CASE WHEN ps.index_id < 2 THEN ps.used_page_count ELSE 0 END), 0) * 8 AS data_size_kb, " &
            "ISNULL(SUM(CASE WHEN ps.index_id >= 2 THEN ps.used_page_count ELSE 0 END), 0) * 8 AS index_size_kb, " &
            "ISNULL(SUM(ps.reserved_page_count), 0) * 8 AS total_table_data_size_kb, " &
            "(SELECT SUM(CAST(size AS bigint)) * 8 FROM sys.database_files WHERE type = 0) - ISNULL(SUM(ps.reserved_page_count), 0) * 8 AS available_space_kb, " &
            "ISNULL(SUM(CASE WHEN ps.index_id < 2 THEN ps.row_count ELSE 0 END), 0) AS total_row_count, " &
            "COUNT(DISTINCT ps.object_id) AS total_tables " &
            "FROM sys.dm_db_partition_stats ps JOIN sys.objects o ON o.object_id = ps.object_id " &
            "WHERE o.is_ms_shipped = 0 OR @p0 = 1", includeSystemObjects)
    End Function

#End Region

#Region "Tools"

    ''' <summary>The installed program of that name, from the per-user or machine App Paths registry; "" when missing.</summary>
    Private Shared Function FindTool(exeName As String) As String
        Const appPaths As String = "Software\Microsoft\Windows\CurrentVersion\App Paths\"
        ' The current user's registration is tried first, so it wins over the machine's.
        For Each hive As Microsoft.Win32.RegistryKey In {Microsoft.Win32.Registry.CurrentUser, Microsoft.Win32.Registry.LocalMachine}
            Try
                Using key As Microsoft.Win32.RegistryKey = hive.OpenSubKey(appPaths & exeName)
                    ' The key's default value holds the program's full path. A missing key
                    ' (Nothing), or a path to a file no longer on disk, moves on to the next hive.
                    Dim path As String = key?.GetValue("")
                    If path IsNot Nothing AndAlso IO.File.Exists(path) Then Return path
                End Using
            Catch ex As Exception
            End Try
        Next
        Return ""
    End Function

    Private Function ToolArguments(prefix As String) As String
        ' prefix is "-" for SSMS and "/" for Profiler. With "-", address "srv" and port 1433 this
        ' gives ' -S "srv,1433"', then " -E" for Integrated Security or ' -U "name"' otherwise. No
        ' password is passed.
        Dim args As String = $" {prefix}S ""{Settings.Server_Address}{If(Settings.Server_Port > 0, "," & Settings.Server_Port, "")}"""
        If Settings.Authentication_Type = SQLLibConnectionSettings.Authentication_Type_Enum.Integrated_Security Then Return args & $" {prefix}E"
        Return args & $" {prefix}U ""{Settings.Username}"""
    End Function

    ''' <summary>
    ''' SQL Server Management Studio's command line for this server (its bare path when no server is
    ''' set); "" when it is not installed.
    ''' </summary>
    Public Function getSSMSLaunchString() As String
        Dim ssms As String = FindTool("Ssms.exe")
        ' With no server set, only the path is returned; when SSMS is not found the result stays
        ' "".
        If ssms = "" OrElse Settings.Server_Address Is Nothing Then Return ssms
        Return $"""{ssms}""" & ToolArguments("-") & $" -d ""{Settings.Database}"""
    End Function

    ''' <summary>SQL Server Profiler's command line for this server; "" when it is not installed.</summary>
    Public Function getProfilerLaunchString() As String
        Dim profiler As String = FindTool("Profiler.exe")
        If profiler = "" Then Return ""
        ' With no server set, the bare quoted path opens Profiler without a connection.
        Return $"""{profiler}""" & If(Settings.Server_Address Is Nothing, "", ToolArguments("/"))
    End Function

#End Region

End Class
