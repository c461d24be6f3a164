Imports GalteZa

''' <summary>MySQL and PostgreSQL servers, started by tests/dbservers.sh.</summary>
Public Class OtherServersTests

    ''' <summary>
    ''' Builds a client for a local server whose port is read from the named environment variable.
    ''' With no password given it uses DBSERVERS_PASSWORD, and the database is mysql for MySQL and
    ''' postgres for any other type.
    ''' </summary>
    Private Shared Function Server(type As SQLLibConnectionSettings.Server_Type_Enum, port As String, Optional password As String = Nothing) As SqlLib
        Return New SqlLib With {.Settings = New SQLLibConnectionSettings With {
            .Server_Type = type, .Server_Address = "127.0.0.1", .Server_Port = CLng(Environment.GetEnvironmentVariable(port)),
            .Username = "tester", .Password = If(password, Environment.GetEnvironmentVariable("DBSERVERS_PASSWORD")),
            .Database = If(type = SQLLibConnectionSettings.Server_Type_Enum.MySQL, "mysql", "postgres")}}
    End Function

    <Theory>
    <InlineData(SQLLibConnectionSettings.Server_Type_Enum.MySQL, "MARIADB_PORT", "^MySQL \d+\.\d+.*MariaDB")>
    <InlineData(SQLLibConnectionSettings.Server_Type_Enum.Postgresql, "POSTGRES_PORT", "^PostgreSQL \d+\.\d+")>
    Public Sub StatusVersionAndLoginFailure(type As SQLLibConnectionSettings.Server_Type_Enum, port As String, version As String)
        Dim sql As SqlLib = Server(type, port)
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, sql.ValidateConnectionStatusAsync())
        Assert.Matches(version, sql.SQLServerVersionString)
        ' A second client for the same server with the password "wrong" must report LoginFailed,
        ' not Failure, so the server is reached but refuses the login.
        Assert.Equal(SqlLib.Connection_Status_Enum.LoginFailed, Server(type, port, "wrong").ValidateConnectionStatus())
    End Sub

End Class
