Namespace My
    ''' <summary>
    ''' The control's settings: the repository version this build deploys and its T-SQL deploy script
    ''' (batches split by GO lines).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public ReadOnly Property LatestRepositoryVersion() As Single
            Get
                Return CType(Me("LatestRepositoryVersion"), Single)
            End Get
        End Property

        <Global.System.Configuration.ApplicationScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute(
            "/* DLRepository: the servers and groups of the repository. Runs again unchanged to upgrade. */" & vbCrLf & _
            "IF OBJECT_ID('repositoryVersion') IS NULL CREATE TABLE repositoryVersion ([Version] float NOT NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('ServerTypes') IS NULL CREATE TABLE ServerTypes (ServerTypeEnum int NOT NULL PRIMARY KEY, ServerTypeValue nvarchar(50) NOT NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF NOT EXISTS (SELECT 1 FROM ServerTypes) INSERT INTO ServerTypes (ServerTypeEnum, ServerTypeValue) VALUES (0, N'SQL Server'), (1, N'MySQL'), (2, N'PostgreSQL')" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('AuthenticationTypes') IS NULL CREATE TABLE AuthenticationTypes (AuthenticationTypeEnum int NOT NULL PRIMARY KEY, AuthenticationTypeValue nvarchar(50) NOT NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF NOT EXISTS (SELECT 1 FROM AuthenticationTypes) INSERT INTO AuthenticationTypes (AuthenticationTypeEnum, AuthenticationTypeValue) VALUES (0, N'SQL_Authentication'), (1, N'Integrated_Security')" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('Protocols') IS NULL CREATE TABLE Protocols (ProtocolEnum int NOT NULL PRIMARY KEY, ProtocolValue nvarchar(50) NOT NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF NOT EXISTS (SELECT 1 FROM Protocols) INSERT INTO Protocols (ProtocolEnum, ProtocolValue) VALUES (0, N'native'), (1, N'TCPIP')" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('Servers') IS NULL CREATE TABLE Servers (" & vbCrLf & _
            "    ServerID int IDENTITY(1,1) NOT NULL PRIMARY KEY," & vbCrLf & _
            "    ServerGuid uniqueidentifier NOT NULL UNIQUE DEFAULT NEWID()," & vbCrLf & _
            "    ServerLogicalName nvarchar(255) NOT NULL UNIQUE," & vbCrLf & _
            "    ServerAddress nvarchar(255) NOT NULL," & vbCrLf & _
            "    Port bigint NULL," & vbCrLf & _
            "    ServerTypeEnum int NOT NULL DEFAULT 0," & vbCrLf & _
            "    AuthenticationTypeEnum int NOT NULL DEFAULT 0," & vbCrLf & _
            "    ServerUsername nvarchar(255) NULL," & vbCrLf & _
            "    ServerPassword nvarchar(255) NULL," & vbCrLf & _
            "    DefaultDatabase nvarchar(255) NULL," & vbCrLf & _
            "    ProtocolEnum int NOT NULL DEFAULT 0," & vbCrLf & _
            "    Encrypt bit NOT NULL DEFAULT 0," & vbCrLf & _
            "    ServerComments nvarchar(max) NULL," & vbCrLf & _
            "    LastConnectionAttempt datetime NULL," & vbCrLf & _
            "    LastConnectionStatus nvarchar(50) NULL," & vbCrLf & _
            "    dtInsert datetime NOT NULL DEFAULT GETDATE()," & vbCrLf & _
            "    dtUpdate datetime NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('Groups') IS NULL CREATE TABLE Groups (" & vbCrLf & _
            "    GroupID int IDENTITY(1,1) NOT NULL PRIMARY KEY," & vbCrLf & _
            "    GroupGuid uniqueidentifier NOT NULL UNIQUE DEFAULT NEWID()," & vbCrLf & _
            "    GroupName nvarchar(255) NOT NULL UNIQUE," & vbCrLf & _
            "    ParentGroupGuid uniqueidentifier NULL," & vbCrLf & _
            "    [level] int NOT NULL DEFAULT 0," & vbCrLf & _
            "    dtInsert datetime NOT NULL DEFAULT GETDATE()," & vbCrLf & _
            "    dtUpdate datetime NULL)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('ServersInGroup') IS NULL CREATE TABLE ServersInGroup (" & vbCrLf & _
            "    ServerGuid uniqueidentifier NOT NULL," & vbCrLf & _
            "    GroupGuid uniqueidentifier NOT NULL," & vbCrLf & _
            "    PRIMARY KEY (ServerGuid, GroupGuid))" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('RepositoryCacheData') IS NULL CREATE TABLE RepositoryCacheData (Repository_Object nvarchar(50) NOT NULL PRIMARY KEY, Numerator int NOT NULL DEFAULT 0)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF NOT EXISTS (SELECT 1 FROM RepositoryCacheData WHERE Repository_Object = N'Repository') INSERT INTO RepositoryCacheData (Repository_Object, Numerator) VALUES (N'Repository', 0)" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('ServerDetails') IS NOT NULL DROP VIEW ServerDetails" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE VIEW ServerDetails AS" & vbCrLf & _
            "SELECT s.ServerGuid, s.ServerLogicalName, s.ServerAddress, ISNULL(s.Port, 0) AS Port, t.ServerTypeValue, s.ServerTypeEnum," & vbCrLf & _
            "    a.AuthenticationTypeValue, s.ServerUsername, s.ServerPassword, ISNULL(s.DefaultDatabase, N'') AS DefaultDatabase," & vbCrLf & _
            "    p.ProtocolValue AS protocol, s.Encrypt, ISNULL(s.ServerComments, N'') AS ServerComments, s.LastConnectionAttempt, s.LastConnectionStatus" & vbCrLf & _
            "FROM Servers s" & vbCrLf & _
            "JOIN ServerTypes t ON t.ServerTypeEnum = s.ServerTypeEnum" & vbCrLf & _
            "JOIN AuthenticationTypes a ON a.AuthenticationTypeEnum = s.AuthenticationTypeEnum" & vbCrLf & _
            "JOIN Protocols p ON p.ProtocolEnum = s.ProtocolEnum" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverLoadAll') IS NOT NULL DROP PROCEDURE serverLoadAll" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverLoadAll" & vbCrLf & _
            "AS" & vbCrLf & _
            "SELECT * FROM ServerDetails ORDER BY ServerLogicalName" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverLoadAllForGroup') IS NOT NULL DROP PROCEDURE serverLoadAllForGroup" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverLoadAllForGroup @GroupName nvarchar(255)" & vbCrLf & _
            "AS" & vbCrLf & _
            "SELECT d.* FROM ServerDetails d" & vbCrLf & _
            "JOIN ServersInGroup sg ON sg.ServerGuid = d.ServerGuid" & vbCrLf & _
            "JOIN Groups g ON g.GroupGuid = sg.GroupGuid" & vbCrLf & _
            "WHERE g.GroupName = @GroupName" & vbCrLf & _
            "ORDER BY d.ServerLogicalName" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverLoad') IS NOT NULL DROP PROCEDURE serverLoad" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverLoad @ServerGuid uniqueidentifier = NULL, @serverAddress nvarchar(255) = NULL, @serverLogicalName nvarchar(255) = NULL" & vbCrLf & _
            "AS" & vbCrLf & _
            "/* Any of the values given finds the server; a match on the name comes first. */" & vbCrLf & _
            "SELECT TOP 1 * FROM ServerDetails" & vbCrLf & _
            "WHERE ServerGuid = @ServerGuid OR ServerAddress = @serverAddress OR ServerLogicalName = @serverLogicalName" & vbCrLf & _
            "ORDER BY CASE WHEN ServerLogicalName = @serverLogicalName THEN 0 ELSE 1 END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverSave') IS NOT NULL DROP PROCEDURE serverSave" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverSave" & vbCrLf & _
            "    @ServerLogicalName nvarchar(255) = NULL, @ServerAddress nvarchar(255), @ServerTypeEnum int = 0, @AuthenticationTypeEnum int = 0," & vbCrLf & _
            "    @ServerUsername nvarchar(255) = NULL, @ServerPassword nvarchar(255) = NULL, @enforceInsert bit = 0, @ServerGuid uniqueidentifier = NULL," & vbCrLf & _
            "    @ServerComments nvarchar(max) = NULL, @OverridePort bigint = NULL, @OverrideProtocolEnum int = 0, @OverrideDefaultDatabase nvarchar(255) = NULL," & vbCrLf & _
            "    @Encrypt bit = 0, @LastConnectionAttempt datetime = NULL, @LastConnectionStatus nvarchar(50) = NULL" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    IF @ServerLogicalName IS NULL" & vbCrLf & _
            "    BEGIN" & vbCrLf & _
            "        /* Only the outcome of the last connection to every server at this address. */" & vbCrLf & _
            "        UPDATE Servers SET LastConnectionAttempt = ISNULL(@LastConnectionAttempt, LastConnectionAttempt)," & vbCrLf & _
            "            LastConnectionStatus = ISNULL(@LastConnectionStatus, LastConnectionStatus)" & vbCrLf & _
            "        WHERE ServerAddress = @ServerAddress" & vbCrLf & _
            "        SELECT CAST(CASE WHEN @@ROWCOUNT > 0 THEN 1 ELSE 0 END AS bit)" & vbCrLf & _
            "        RETURN" & vbCrLf & _
            "    END" & vbCrLf & _
            "    IF @ServerGuid IS NULL AND @enforceInsert = 0" & vbCrLf & _
            "        SELECT @ServerGuid = ServerGuid FROM Servers WHERE ServerLogicalName = @ServerLogicalName" & vbCrLf & _
            "    IF @ServerGuid IS NOT NULL AND EXISTS (SELECT 1 FROM Servers WHERE ServerGuid = @ServerGuid)" & vbCrLf & _
            "    BEGIN" & vbCrLf & _
            "        UPDATE Servers SET ServerLogicalName = @ServerLogicalName, ServerAddress = @ServerAddress, Port = @OverridePort," & vbCrLf & _
            "            ServerTypeEnum = @ServerTypeEnum, AuthenticationTypeEnum = @AuthenticationTypeEnum, ServerUsername = @ServerUsername," & vbCrLf & _
            "            ServerPassword = @ServerPassword, DefaultDatabase = @OverrideDefaultDatabase, ProtocolEnum = @OverrideProtocolEnum," & vbCrLf & _
            "            Encrypt = @Encrypt, ServerComments = @ServerComments," & vbCrLf & _
            "            LastConnectionAttempt = ISNULL(@LastConnectionAttempt, LastConnectionAttempt)," & vbCrLf & _
            "            LastConnectionStatus = ISNULL(@LastConnectionStatus, LastConnectionStatus), dtUpdate = GETDATE()" & vbCrLf & _
            "        WHERE ServerGuid = @ServerGuid" & vbCrLf & _
            "        SELECT CAST(1 AS bit)" & vbCrLf & _
            "    END" & vbCrLf & _
            "    ELSE IF EXISTS (SELECT 1 FROM Servers WHERE ServerLogicalName = @ServerLogicalName)" & vbCrLf & _
            "        SELECT CAST(0 AS bit)" & vbCrLf & _
            "    ELSE" & vbCrLf & _
            "    BEGIN" & vbCrLf & _
            "        INSERT INTO Servers (ServerGuid, ServerLogicalName, ServerAddress, Port, ServerTypeEnum, AuthenticationTypeEnum, ServerUsername," & vbCrLf & _
            "            ServerPassword, DefaultDatabase, ProtocolEnum, Encrypt, ServerComments, LastConnectionAttempt, LastConnectionStatus)" & vbCrLf & _
            "        VALUES (ISNULL(@ServerGuid, NEWID()), @ServerLogicalName, @ServerAddress, @OverridePort, @ServerTypeEnum, @AuthenticationTypeEnum," & vbCrLf & _
            "            @ServerUsername, @ServerPassword, @OverrideDefaultDatabase, @OverrideProtocolEnum, @Encrypt, @ServerComments," & vbCrLf & _
            "            @LastConnectionAttempt, @LastConnectionStatus)" & vbCrLf & _
            "        SELECT CAST(1 AS bit)" & vbCrLf & _
            "    END" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverDelete') IS NOT NULL DROP PROCEDURE serverDelete" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverDelete @ServerLogicalName nvarchar(255)" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    DELETE FROM ServersInGroup WHERE ServerGuid IN (SELECT ServerGuid FROM Servers WHERE ServerLogicalName = @ServerLogicalName)" & vbCrLf & _
            "    DELETE FROM Servers WHERE ServerLogicalName = @ServerLogicalName" & vbCrLf & _
            "    SELECT CAST(CASE WHEN @@ROWCOUNT > 0 THEN 1 ELSE 0 END AS bit)" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('groupsLoadAll') IS NOT NULL DROP PROCEDURE groupsLoadAll" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE groupsLoadAll" & vbCrLf & _
            "AS" & vbCrLf & _
            "/* Parents come before their children. */" & vbCrLf & _
            "SELECT g.GroupGuid, g.GroupName, g.ParentGroupGuid AS parentGroupGuid, p.GroupName AS parentGroupName, g.[level], g.dtInsert, g.dtUpdate" & vbCrLf & _
            "FROM Groups g LEFT JOIN Groups p ON p.GroupGuid = g.ParentGroupGuid" & vbCrLf & _
            "ORDER BY g.[level], g.GroupName" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('groupLoad') IS NOT NULL DROP PROCEDURE groupLoad" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE groupLoad @groupGuid uniqueidentifier = NULL, @groupName nvarchar(255) = NULL, @ReturnServersInGroup bit = 0" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SELECT TOP 1 g.GroupGuid, g.GroupName, g.ParentGroupGuid AS parentGroupGuid, p.GroupName AS parentGroupName, g.[level], g.dtInsert, g.dtUpdate" & vbCrLf & _
            "    FROM Groups g LEFT JOIN Groups p ON p.GroupGuid = g.ParentGroupGuid" & vbCrLf & _
            "    WHERE (@groupGuid IS NULL OR g.GroupGuid = @groupGuid) AND (@groupName IS NULL OR g.GroupName = @groupName)" & vbCrLf & _
            "    IF @ReturnServersInGroup = 1" & vbCrLf & _
            "        SELECT d.* FROM ServerDetails d JOIN ServersInGroup sg ON sg.ServerGuid = d.ServerGuid JOIN Groups g ON g.GroupGuid = sg.GroupGuid" & vbCrLf & _
            "        WHERE (@groupGuid IS NULL OR g.GroupGuid = @groupGuid) AND (@groupName IS NULL OR g.GroupName = @groupName)" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('groupSave') IS NOT NULL DROP PROCEDURE groupSave" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE groupSave @groupName nvarchar(255), @GroupGuid uniqueidentifier = NULL, @parentGroupName nvarchar(255) = NULL, @level int = 0" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    DECLARE @parentGuid uniqueidentifier = NULL" & vbCrLf & _
            "    IF @parentGroupName IS NOT NULL AND @parentGroupName <> N''" & vbCrLf & _
            "        SELECT @parentGuid = GroupGuid, @level = [level] + 1 FROM Groups WHERE GroupName = @parentGroupName" & vbCrLf & _
            "    IF @GroupGuid IS NULL" & vbCrLf & _
            "        SELECT @GroupGuid = GroupGuid FROM Groups WHERE GroupName = @groupName" & vbCrLf & _
            "    IF @GroupGuid IS NOT NULL AND EXISTS (SELECT 1 FROM Groups WHERE GroupGuid = @GroupGuid)" & vbCrLf & _
            "        UPDATE Groups SET GroupName = @groupName, ParentGroupGuid = @parentGuid, [level] = @level, dtUpdate = GETDATE() WHERE GroupGuid = @GroupGuid" & vbCrLf & _
            "    ELSE" & vbCrLf & _
            "        INSERT INTO Groups (GroupGuid, GroupName, ParentGroupGuid, [level]) VALUES (ISNULL(@GroupGuid, NEWID()), @groupName, @parentGuid, @level)" & vbCrLf & _
            "    SELECT CAST(1 AS bit)" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('groupDelete') IS NOT NULL DROP PROCEDURE groupDelete" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE groupDelete @groupName nvarchar(255) = NULL, @GroupGuid uniqueidentifier = NULL" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    IF @GroupGuid IS NULL" & vbCrLf & _
            "        SELECT @GroupGuid = GroupGuid FROM Groups WHERE GroupName = @groupName" & vbCrLf & _
            "    DELETE FROM ServersInGroup WHERE GroupGuid = @GroupGuid" & vbCrLf & _
            "    /* Its subgroups move to the top. */" & vbCrLf & _
            "    UPDATE Groups SET ParentGroupGuid = NULL, [level] = 0 WHERE ParentGroupGuid = @GroupGuid" & vbCrLf & _
            "    DELETE FROM Groups WHERE GroupGuid = @GroupGuid" & vbCrLf & _
            "    SELECT CAST(CASE WHEN @@ROWCOUNT > 0 THEN 1 ELSE 0 END AS bit)" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverGroupAssign') IS NOT NULL DROP PROCEDURE serverGroupAssign" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverGroupAssign @ServerName nvarchar(255), @groupName nvarchar(255)" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    DECLARE @server uniqueidentifier, @group uniqueidentifier" & vbCrLf & _
            "    SELECT @server = ServerGuid FROM Servers WHERE ServerLogicalName = @ServerName" & vbCrLf & _
            "    SELECT @group = GroupGuid FROM Groups WHERE GroupName = @groupName" & vbCrLf & _
            "    IF @server IS NULL OR @group IS NULL OR EXISTS (SELECT 1 FROM ServersInGroup WHERE ServerGuid = @server AND GroupGuid = @group)" & vbCrLf & _
            "        SELECT CAST(0 AS bit)" & vbCrLf & _
            "    ELSE" & vbCrLf & _
            "    BEGIN" & vbCrLf & _
            "        INSERT INTO ServersInGroup (ServerGuid, GroupGuid) VALUES (@server, @group)" & vbCrLf & _
            "        SELECT CAST(1 AS bit)" & vbCrLf & _
            "    END" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF OBJECT_ID('serverGroupUnassign') IS NOT NULL DROP PROCEDURE serverGroupUnassign" & vbCrLf & _
            "GO" & vbCrLf & _
            "CREATE PROCEDURE serverGroupUnassign @ServerName nvarchar(255), @groupName nvarchar(255)" & vbCrLf & _
            "AS" & vbCrLf & _
            "BEGIN" & vbCrLf & _
            "    SET NOCOUNT ON" & vbCrLf & _
            "    DELETE FROM ServersInGroup" & vbCrLf & _
            "    WHERE ServerGuid IN (SELECT ServerGuid FROM Servers WHERE ServerLogicalName = @ServerName)" & vbCrLf & _
            "        AND GroupGuid IN (SELECT GroupGuid FROM Groups WHERE GroupName = @groupName)" & vbCrLf & _
            "    SELECT CAST(CASE WHEN @@ROWCOUNT > 0 THEN 1 ELSE 0 END AS bit)" & vbCrLf & _
            "END" & vbCrLf & _
            "GO" & vbCrLf & _
            "IF NOT EXISTS (SELECT 1 FROM repositoryVersion) INSERT INTO repositoryVersion ([Version]) VALUES (1.0)" & vbCrLf & _
            "ELSE UPDATE repositoryVersion SET [Version] = 1.0" & vbCrLf & _
            "GO" & vbCrLf)>
        Public ReadOnly Property RepositorySQL() As String
            Get
                Return CType(Me("RepositorySQL"), String)
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.UCRepository.My.MySettings
            Get
                Return Global.UCRepository.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
