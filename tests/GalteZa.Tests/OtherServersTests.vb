Imports GalteZa

''' <summary>MySQL and PostgreSQL servers, started by tests/dbservers.sh.</summary>
Public Class OtherServersTests

    Private Shared Function Server(type As SQLLibConnectionSettings.Server_Type_Enum, port As String, Optional password As String = Nothing) As SqlLib
        Return New SqlLib With {.Settings = New SQLLibConnectionSettings With {
            .Server_Type = type, .Server_Address = "127.0.0.1", .Server_Port = CLng(Environment.GetEnvironmentVariable(port)),
            .Username = "tester", .Password = If(password, Environment.GetEnvironmentVariable("DBSERVERS_PASSWORD")),
            .Database = If(type = SQLLibConnectionSettings.Server_Type_Enum.MySQL, "mysql", "postgres")}}
    End Function

    <Fact>
    Public Sub MySql_StatusAndVersion()
        Dim sql As SqlLib = Server(SQLLibConnectionSettings.Server_Type_Enum.MySQL, "MARIADB_PORT")
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, sql.ValidateConnectionStatus())
        Assert.Matches("^MySQL \d+\.\d+.*MariaDB", sql.SQLServerVersionString)
        Assert.Equal(SqlLib.Connection_Status_Enum.LoginFailed, Server(SQLLibConnectionSettings.Server_Type_Enum.MySQL, "MARIADB_PORT", "wrong").ValidateConnectionStatus())
    End Sub

    <Fact>
    Public Sub PostgreSql_StatusAndVersion()
        Dim sql As SqlLib = Server(SQLLibConnectionSettings.Server_Type_Enum.Postgresql, "POSTGRES_PORT")
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, sql.ValidateConnectionStatusAsync())
        Assert.Matches("^PostgreSQL \d+\.\d+", sql.SQLServerVersionString)
        Assert.Equal(SqlLib.Connection_Status_Enum.LoginFailed, Server(SQLLibConnectionSettings.Server_Type_Enum.PostGrest, "POSTGRES_PORT", "wrong").ValidateConnectionStatus())
    End Sub

End Class
