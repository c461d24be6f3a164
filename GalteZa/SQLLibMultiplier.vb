''' <summary>
''' Runs the same check on many servers at once, at most MaximumThreads at a time, and returns one
''' row a server: column 0 its address, column 2 the result.
''' </summary>
Public Class SQLLibMultiplier

    Public Event ServerQueryExecutionResult(QueryExecutionResult As SqlLib.QueryExecutionResultEnum, ServerDetails As SQLLibConnectionSettings, QueryText As String, ExtraInfo As String)

    Public Property SQLLibCollection As New List(Of SqlLib)
    Public Property MaximumThreads As Integer = 10
    ''' <summary>Set to stop before the servers not yet started.</summary>
    Public Property RequestCancel As Boolean
    Public Property LoggerObject As DLLogger

    Public Sub New()
    End Sub

    Public Sub New(logger As DLLogger)
        LoggerObject = logger
    End Sub

    Private Function ForEachServer(queryText As String, columns As String(), work As Func(Of SqlLib, Object())) As DataTable
        Dim t As New DataTable
        For Each c As String In columns
            t.Columns.Add(c, GetType(String))
        Next
        Dim options As New ParallelOptions With {.MaxDegreeOfParallelism = Math.Max(1, MaximumThreads)}
        Parallel.ForEach(SQLLibCollection, options,
            Sub(server As SqlLib)
                If RequestCancel Then Return
                RaiseEvent ServerQueryExecutionResult(SqlLib.QueryExecutionResultEnum.Executing, server.Settings, queryText, Nothing)
                Dim row As Object() = work(server)
                Dim connected As Boolean = server.CurrentConnectionStatus = SqlLib.Connection_Status_Enum.Connected
                RaiseEvent ServerQueryExecutionResult(If(connected, SqlLib.QueryExecutionResultEnum.ConnectSuccessful, SqlLib.QueryExecutionResultEnum.ConnectFail),
                                                      server.Settings, queryText, row(2))
                SyncLock t
                    t.Rows.Add(row)
                End SyncLock
            End Sub)
        Return t
    End Function

    ''' <summary>Status of each server: "Online", "Login Failed" or "Offline".</summary>
    Public Function ValidateConnectionStatus() As DataTable
        Return ForEachServer("ValidateConnectionStatus", {"ServerAddress", "Database", "Status"},
            Function(server As SqlLib)
                Dim status As String
                Select Case server.ValidateConnectionStatusAsync()
                    Case SqlLib.Connection_Status_Enum.Connected
                        status = "Online"
                    Case SqlLib.Connection_Status_Enum.LoginFailed
                        status = "Login Failed"
                    Case Else
                        status = "Offline"
                End Select
                Return New Object() {server.Settings.Server_Address, server.Settings.Database, status}
            End Function)
    End Function

    ''' <summary>
    ''' Version of each server: column 2 the product and its major version (e.g. "PostgreSQL 15.5"),
    ''' VersionString the whole version. Servers that cannot be reached have an empty version, and
    ''' are left out unless includeFailed is set.
    ''' </summary>
    Public Function getSQLServerVersion(Optional includeFailed As Boolean = False) As DataTable
        Dim t As DataTable = ForEachServer("SQLServerVersionString", {"ServerAddress", "Database", "VersionGroup", "VersionString"},
            Function(server As SqlLib)
                Dim version As String = ""
                If server.ValidateConnectionStatusAsync() = SqlLib.Connection_Status_Enum.Connected Then version = If(server.SQLServerVersionString, "")
                Dim group As String = Text.RegularExpressions.Regex.Match(version, "^.*?\d+(\.\d+)?").Value
                Return New Object() {server.Settings.Server_Address, server.Settings.Database, group, version}
            End Function)
        If Not includeFailed Then
            For Each r As DataRow In t.Select("VersionString = ''")
                t.Rows.Remove(r)
            Next
        End If
        Return t
    End Function

End Class
