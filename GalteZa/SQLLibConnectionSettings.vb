''' <summary>
''' Where and how SqlLib connects: server, type, authentication and timeouts, and the connection
''' string made from them for the server's type.
''' </summary>
Public Class SQLLibConnectionSettings

    ''' <summary>The names callers use for the same kind of server share its value.</summary>
    Public Enum Server_Type_Enum
        ''' <summary>
        ''' SQL Server is 0, so new settings, and any value outside the enum, take
        ''' ConnectionString's SqlClient branch.
        ''' </summary>
        SQLServer = 0
        SQL_Server = 0
        MSSQL = 0
        Standard = 0
        MySQL = 1
        Postgresql = 2
    End Enum

    Public Enum Authentication_Type_Enum
        ''' <summary>
        ''' The default, 0, signs in with Username and Password.
        ''' </summary>
        SQL_Authentication = 0
        SQLServer_Authentication = 0
        sa_Account = 0
        Authentication_Type_SA = 0
        Integrated_Security = 1
    End Enum

    Public Enum Server_Protocol_Enum
        ''' <summary>
        ''' native adds no prefix to the data source; TCPIP adds "tcp:".
        ''' </summary>
        native = 0
        TCPIP = 1
    End Enum

    Public Property Server_Address As String
    Public Property Server_Port As Long
    Public Property Server_Type As Server_Type_Enum
    Public Property Server_Protocol As Server_Protocol_Enum
    Public Property Database As String = "master"
    Public Property Authentication_Type As Authentication_Type_Enum
    Public Property Username As String = ""
    Public Property Password As String = ""
    Public Property Encrypt As Boolean
    Public Property Use_Mars As Boolean
    Public Property useDAC As Boolean
    Public Property AsyncConnection As Boolean = True
    ''' <summary>Seconds.</summary>
    Public Property ConnectionTimeout As Integer = 10
    ''' <summary>Seconds.</summary>
    Public Property QueryTimeout As Integer = 60
    ''' <summary>Set when the settings have changed since SqlLib last connected with them.</summary>
    Public Property IsDirty As Boolean = True

    Public ReadOnly Property ConnectionString As String
        Get
            Select Case Server_Type
                Case Server_Type_Enum.MySQL
                    ' Port 0 means MySQL's 3306. QueryTimeout goes into the string as the default
                    ' command timeout, and Encrypt selects SslMode Required or None.
                    Return $"Server={Server_Address};Port={If(Server_Port > 0, Server_Port, 3306)};Database={Database};User ID={Username};Password={Password};Connection Timeout={ConnectionTimeout};Default Command Timeout={QueryTimeout};SslMode={If(Encrypt, "Required", "None")}"
                Case Server_Type_Enum.Postgresql
                    ' Port 0 means PostgreSQL's 5432. Encrypt selects SSL Mode Require or Disable.
                    Return $"Host={Server_Address};Port={If(Server_Port > 0, Server_Port, 5432)};Database={Database};Username={Username};Password={Password};Timeout={ConnectionTimeout};Command Timeout={QueryTimeout};SSL Mode={If(Encrypt, "Require", "Disable")}"
                Case Else
                    ' The dedicated admin connection replaces any tcp prefix: with useDAC, address
                    ' "srv" and port 1433, the data source is "admin:srv,1433", while TCPIP with
                    ' no DAC and no port gives "tcp:srv". QueryTimeout is not part of this string;
                    ' SqlLib sets it on each command.
                    Dim b As New System.Data.SqlClient.SqlConnectionStringBuilder With {
                        .DataSource = If(useDAC, "admin:", If(Server_Protocol = Server_Protocol_Enum.TCPIP, "tcp:", "")) & Server_Address & If(Server_Port > 0, "," & Server_Port, ""),
                        .InitialCatalog = If(Database, ""),
                        .IntegratedSecurity = Authentication_Type = Authentication_Type_Enum.Integrated_Security,
                        .ConnectTimeout = ConnectionTimeout,
                        .Encrypt = Encrypt,
                        .MultipleActiveResultSets = Use_Mars,
                        .AsynchronousProcessing = AsyncConnection}
                    ' With Integrated Security the Windows account signs in, so no user or
                    ' password is written.
                    If Not b.IntegratedSecurity Then
                        b.UserID = Username
                        b.Password = Password
                    End If
                    Return b.ConnectionString
            End Select
        End Get
    End Property

End Class
