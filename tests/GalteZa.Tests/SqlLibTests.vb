Imports System.Data.SqlClient
Imports GalteZa

Public Class SqlLibTests
    Implements IClassFixture(Of StandIn)

    ''' <summary>
    ''' One StandIn process is shared by every test in this class through the xUnit class fixture,
    ''' so databases created by one test stay on the server for the others.
    ''' </summary>
    Private ReadOnly _server As StandIn

    Public Sub New(server As StandIn)
        _server = server
    End Sub

    ''' <summary>
    ''' Each call makes a new SqlLib with a new settings object from StandIn.Settings, so changing
    ''' Settings.Database in one test does not touch another client.
    ''' </summary>
    Private Function Connect(Optional password As String = StandIn.Password, Optional database As String = "master") As SqlLib
        Return New SqlLib With {.Settings = _server.Settings(password, database)}
    End Function

    <Fact>
    Public Sub ConnectionStatus_TellsConnectedLoginFailedAndFailure()
        Dim good As SqlLib = Connect()
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, good.ValidateConnectionStatus())
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, good.CurrentConnectionStatus)
        ' CurrentConnectionStatus holds the last validation only while the settings are unchanged;
        ' switching the database turns it back to NotConnected without a new validation call.
        good.Settings.Database = "msdb"
        Assert.Equal(SqlLib.Connection_Status_Enum.NotConnected, good.CurrentConnectionStatus)
        Assert.Equal(SqlLib.Connection_Status_Enum.LoginFailed, Connect("wrong").ValidateConnectionStatusAsync())
        ' Port 1 on loopback is expected to refuse the connection. The 3-second timeout keeps the
        ' test short, and the outcome must be Failure, not LoginFailed.
        Dim closed As New SqlLib With {.Settings = New SQLLibConnectionSettings With {.Server_Address = "127.0.0.1", .Server_Port = 1, .ConnectionTimeout = 3}}
        Assert.Equal(SqlLib.Connection_Status_Enum.Failure, closed.ValidateConnectionStatus())
        Assert.StartsWith("Microsoft SQL Server", good.SQLServerVersionString)
        Dim stopped As SqlLib
        ' A private StandIn is started here and disposed at End Using, which kills its process, so
        ' the same client must then report Failure.
        Using own As New StandIn
            stopped = New SqlLib With {.Settings = own.Settings()}
            Assert.Equal(SqlLib.Connection_Status_Enum.Connected, stopped.ValidateConnectionStatus())
            Assert.Equal(1, CInt(stopped.ExecuteCommand_GetSingleResult("SELECT 1")))
        End Using
        Assert.Equal(SqlLib.Connection_Status_Enum.Failure, stopped.ValidateConnectionStatus())
    End Sub

    <Fact>
    Public Sub Commands_RunTextAndStoredProceduresWithParameters()
        Dim sql As SqlLib = Connect()
        Assert.True(sql.ExecuteCommand("CREATE DATABASE CommandsDb"))
        sql.Settings.Database = "CommandsDb"
        Assert.True(sql.ExecuteCommand("CREATE TABLE Items(Id int IDENTITY(1,1) PRIMARY KEY, Name nvarchar(50), Added datetime)"))
        ' The procedure ends by selecting a bit, which gives
        ' ExecuteCommandWithParametersReturnScalar a single value to return.
        Assert.True(sql.ExecuteCommand("CREATE PROCEDURE itemAdd @Name nvarchar(50), @Added datetime = NULL AS BEGIN INSERT INTO Items(Name, Added) VALUES (@Name, @Added) SELECT CAST(1 AS bit) END"))
        Dim add As New SqlCommand("itemAdd")
        add.Parameters.AddWithValue("@Name", "first")
        add.Parameters.AddWithValue("@Added", New Date(2020, 1, 2))
        Assert.True(CBool(sql.ExecuteCommandWithParametersReturnScalar(add)))
        Dim query As New SqlCommand("SELECT Id, Name, Added FROM Items WHERE Name = @Name")
        ' The row was stored as "first", so this lookup with "FIRST" must match without regard to
        ' case.
        query.Parameters.AddWithValue("@Name", "FIRST")
        Dim t As DataTable = sql.ExecuteCommandWithParametersReturnDataTable(query, "Items")
        Assert.Equal("Items", t.TableName)
        Assert.Equal(New Date(2020, 1, 2), t.Rows(0)("Added"))
        Assert.Equal(1, sql.ExecuteCommand_GetSingleResult("SELECT COUNT(*) FROM Items"))
        ' A query that returns no row gives Nothing rather than DBNull.
        Assert.Null(sql.ExecuteCommand_GetSingleResult("SELECT Name FROM Items WHERE Id = 99"))
        ' A failing statement is reported by a False return, not by an exception.
        Assert.False(sql.ExecuteCommand("INSERT INTO Missing VALUES (1)"))
        Assert.Equal("x", sql.IsNullDb(DBNull.Value, "x"))
    End Sub

    <Fact>
    Public Sub BatchCommands_RunEachBatchAndReportProgress_StoppingAtAnError()
        Dim sql As SqlLib = Connect()
        Dim progress As New List(Of Integer)
        AddHandler sql.SQLExecutionProgress, Sub(item, outOf, percent) progress.Add(percent)
        Dim script As String = "CREATE DATABASE BatchDb" & vbCrLf & "GO" & vbCrLf & "USE BatchDb" & vbCrLf & "GO" & vbCrLf &
            "CREATE TABLE T(a int)" & vbCrLf & "GO" & vbCrLf & "INSERT INTO T VALUES (1)" & vbCrLf & "GO" & vbCrLf
        ' The script holds four batches between the separators, so the expected percentages are
        ' 1/4, 2/4, 3/4 and 4/4 of 100.
        Assert.True(sql.ExecuteBatchCommands(script, vbCrLf & "GO" & vbCrLf))
        Assert.Equal({25, 50, 75, 100}, progress)
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "INSERT INTO T VALUES (2)" & vbCrLf & "GO" & vbCrLf & "INSERT INTO Nope VALUES (1)" & vbCrLf & "GO" & vbCrLf & "INSERT INTO T VALUES (3)")
        ' The second batch in the file fails, so the call returns False. The sum of 3 below is the
        ' earlier 1 plus the first batch's 2, so the third batch, which inserts 3, did not run.
        Assert.False(sql.ExecuteCommandFromFile(file, vbCrLf & "GO" & vbCrLf, True, "BatchDb"))
        sql.Settings.Database = "BatchDb"
        Assert.Equal(3, sql.ExecuteCommand_GetSingleResult("SELECT SUM(a) FROM T"))
    End Sub

    <Fact>
    Public Sub ServerInformation_ComesFromTheServersMachine()
        Dim sql As SqlLib = Connect()
        ' The StandIn runs on this machine, so its CPU count, clock and time zone must match the
        ' test process.
        Assert.Equal(Environment.ProcessorCount, sql.GetNumberOfCpu())
        Assert.False(String.IsNullOrEmpty(sql.GetOsInfo()))
        Assert.True(sql.GetMemoryInfo().Rows(0)("OS_physical_memory_in_mb") > sql.GetMemoryInfo().Rows(0)("OS_free_physical_memory_in_mb"))
        Assert.InRange(sql.GetServerTime(), Now.AddMinutes(-1), Now.AddMinutes(1))
        Dim offset As TimeSpan = TimeZoneInfo.Local.GetUtcOffset(Now)
        ' The expected text is GMT, a sign and the absolute offset as hh:mm. For UTC−5 that is
        ' "GMT-05:00", and a zero offset gives "GMT+00:00".
        Assert.Equal("GMT" & If(offset < TimeSpan.Zero, "-", "+") & offset.Duration.ToString("hh\:mm"), sql.GetServerGMT())
        Assert.Equal({"master", "model", "msdb", "tempdb"}, sql.GetDatabasesList(True, True, 0).AsEnumerable().Select(Function(r) r("name").ToString).Where(Function(n) n.Length < 7).ToArray())
        ' running_days is 0 because the server process started with this test class.
        Assert.Equal(0, sql.getSqlServiceRunningTime().Rows(0)("running_days"))
        Assert.InRange(sql.GetCpuUsage(), 0.0, 100.0)
        Assert.True(sql.GetIOActivityHighLevel().Rows(0)("bytes_read_per_second") >= 0)
    End Sub

    <Fact>
    Public Sub DatabaseProperties_AndSizes_OfTheCurrentDatabase()
        Dim sql As SqlLib = Connect()
        ' The second batch begins with USE SizeDb, so the table, the index and the two rows are
        ' created in the new database.
        sql.ExecuteBatchCommands("CREATE DATABASE SizeDb" & vbCrLf & "GO" & vbCrLf & "USE SizeDb CREATE TABLE A(x nvarchar(100)) CREATE INDEX IX_A ON A(x) INSERT INTO A VALUES ('one') INSERT INTO A VALUES ('two')", vbCrLf & "GO" & vbCrLf)
        sql.Settings.Database = "SizeDb"
        Dim p As DataRow = sql.GetDatabaseProperties().Rows(0)
        Assert.Equal("ONLINE", p("OnlineStatus"))
        Assert.Equal("SIMPLE", p("RecoveryModel"))
        ' The expected figures follow from the script: one table, two rows, one data file, and a
        ' non-zero index size from IX_A.
        Dim size As DataRow = sql.getCurrentDatabaseSizeDetailed(False).Rows(0)
        Assert.Equal(1, size("total_tables"))
        Assert.Equal(2, size("total_row_count"))
        Assert.Equal(1, size("data_files"))
        Assert.True(size("total_files_size_kb") > 0 AndAlso size("index_size_kb") > 0)
    End Sub

    <Fact>
    Public Sub ToolLaunchStrings_NeedTheToolRegistered()
        Dim sql As SqlLib = Connect()
        ' With no Ssms.exe entry under App Paths in the current user's registry, the launch string
        ' is empty.
        Assert.Equal("", sql.getSSMSLaunchString())
        Dim exe As String = Path.GetTempFileName()
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\Ssms.exe")
            key.SetValue("", exe)
        End Using
        ' Once the entry points at a file, the string quotes that path and passes "address,port",
        ' user sa and database master from the settings.
        Assert.Equal($"""{exe}"" -S ""127.0.0.1,{_server.Port}"" -U ""sa"" -d ""master""", sql.getSSMSLaunchString())
        Assert.Equal("", sql.getProfilerLaunchString())
    End Sub

End Class
