' Keeps an in-memory copy of a SQL Server repository of servers and groups, and wraps the commands
' that read and change it. Load first checks that the shared SqlLib connection already reports
' Connected. It then upgrades the repository schema through validateRepositoryVersion and
' DeployRepositoryDatabase when the stored version is older than the configured latest, and fills
' the Servers and Groups tables that Data, Count and FindEntryByName read. The load, save, assign,
' unassign and delete helpers build SqlCommands from SQL text held in a
' DLRepositoryCollectionSettings object and run them on that same connection. Changes are
' announced through RepositoryChanged, and a StateChanged notice sent through
' RaiseRepositoryChangedEvent also runs RepositoryCacheDataRaise. Many methods catch errors and
' pass them to the project wrapper's logger, returning False, Nothing or a partly filled object
' instead of throwing.
Imports System.Data.SqlClient
Imports GalteZa

Namespace GalteZaRepository.Repository

    Public Class DLRepositoryCollection

        ''' <summary>
        ''' Holds the loaded Servers and Groups tables. It starts with no tables, which is how Load
        ''' tells a first load (StateLoaded) from a later one (StateReloaded).
        ''' </summary>
        Private _RepositoryDataset As New DataSet("Repository")
        ''' <summary>
        ''' Replaced by a fresh table on every successful Load; once added to the dataset, this same
        ''' object is what Clear empties and Data returns.
        ''' </summary>
        Private _DT_RepositoryServers As New DataTable("Servers")
        Private _DT_RepositoryGroups As New DataTable("Groups")

        ''' <summary>
        ''' The one connection every query and command in this class runs on; Load requires it to
        ''' already report Connected.
        ''' </summary>
        Private WithEvents _MyConnection As SqlLib = New SqlLib
        ''' <summary>
        ''' Points at whichever connection DeployRepositoryDatabase was last given. Because the
        ''' field is WithEvents, reassigning it moves the progress handler to that connection.
        ''' </summary>
        Private WithEvents _DeployRepositoryConnection As SqlLib = New SqlLib
        ''' <summary>
        ''' Supplies the SQL text for each operation through ToString. Some entries carry a
        ''' placeholder that is filled by string replacement rather than by command parameters.
        ''' </summary>
        Private _Settings As New DLRepositoryCollectionSettings

        Private _Source_Type As Repository_Source_Type_Enum
        Private _XMLFileLocation As String = ""
        Private _Common As New GalteZa.Common.DLCommonFunctions
        ''' <summary>
        ''' Set only by Load: cleared at its start and set once the connection is found connected,
        ''' so it stays False after a disconnected load.
        ''' </summary>
        Private _ConnectedToRepository As Boolean = False

        ''' <summary>
        ''' Created on first use by InitDefaultRepositorySQLConnection, which points it at the
        ''' "MainRepository" app name before reading values.
        ''' </summary>
        Private WithEvents Reg As GalteZa.DLRegistry

        Enum Repository_Source_Type_Enum
            Repository_Source_Type_Database = 1
            Repository_Source_Type_XMLFile = 2
        End Enum

        ''' <summary>
        ''' Raised by Load, Save, ServerSave and the group helpers. WhichObjects names the table the
        ''' change touched, with AllObjects meaning both.
        ''' </summary>
        Event RepositoryChanged(NewState As RepositoryState_Enum, WhichObjects As RepositoryType_Enum)

        Enum RepositoryState_Enum
            StateLoaded = 0
            StateReloaded = 1
            StateChanged = 2
        End Enum

        Enum RepositoryType_Enum
            Servers
            Groups
            AllObjects
        End Enum

        ''' <summary>
        ''' Forwarded from the deployment connection while a repository script runs, so callers can
        ''' follow progress without holding that connection.
        ''' </summary>
        Public Event SQLExecutionProgress(Item As Integer, OutOfItem As Integer, percent As Integer)
        Public Event RepositoryDeployStarted()
        Public Event RepositoryDeployCompleted()

        ''' <summary>
        ''' All logging goes through this wrapper; while it is Nothing, WriteDebug and ReportError
        ''' do nothing.
        ''' </summary>
        Public Property WR As Common.DLProjectWrapper

        ReadOnly Property ConnectedToRepository As Boolean
            Get
                Return _ConnectedToRepository
            End Get
        End Property

        ''' <summary>
        ''' Lives on WR, so the getter returns Nothing until a wrapper exists. The setter creates a
        ''' wrapper from the logger if needed and also hands the logger to the connection.
        ''' </summary>
        Property MyLogger As DLLogger
            Get
                If Not WR Is Nothing Then
                    Return WR.myLogger
                End If

            End Get
            Set(value As DLLogger)
                If WR Is Nothing Then
                    WR = New Common.DLProjectWrapper(value)
                Else
                    WR.myLogger = value
                End If
                _MyConnection.LoggerObject = value
            End Set
        End Property

        ReadOnly Property Connection As SqlLib
            Get
                Return _MyConnection
            End Get
        End Property


        ''' <summary>
        ''' Maps the enum to a table name in the dataset. Only Servers and Groups have tables, and
        ''' before the first successful Load the dataset holds neither, so the lookup returns
        ''' Nothing.
        ''' </summary>
        Default ReadOnly Property Data(RepositoryObjectType As RepositoryType_Enum) As DataTable
            Get
                Dim SetReference As String = ""
                If RepositoryObjectType = RepositoryType_Enum.Servers Then
                    SetReference = "Servers"
                ElseIf RepositoryObjectType = RepositoryType_Enum.Groups Then
                    SetReference = "Groups"
                End If

                Return _RepositoryDataset.Tables(SetReference)

            End Get
        End Property

        ''' <summary>
        ''' Reads the cache counter for one repository object. The name is wrapped as a T-SQL
        ''' literal with single quotes doubled, so Repository becomes 'Repository' and a'b becomes
        ''' 'a''b', and that text replaces {0} in the RepositoryCacheData SQL.
        ''' </summary>
        Public ReadOnly Property RepositoryCacheDataNumerator(Repository_Object As String) As Integer
            Get
                Dim Sql As String = _Settings.RepositoryCacheData.ToString.Replace("{0}", "'" & Replace(Repository_Object, "'", "''") & "'")
                Return _MyConnection.ExecuteCommand_GetSingleResult(Sql)
            End Get
        End Property

        ''' <summary>
        ''' Replaces the connection's whole settings object; InitStandaloneConnection does the same
        ''' using registry values.
        ''' </summary>
        Public Property ConnectionSettings As SQLLibConnectionSettings
            Get
                Return _MyConnection.Settings
            End Get
            Set(value As SQLLibConnectionSettings)
                _MyConnection.Settings = value
            End Set
        End Property

        ''' <summary>
        ''' Goes through Data, so it needs the matching table to have been loaded.
        ''' </summary>
        Public ReadOnly Property Count(RepositoryObjectType As RepositoryType_Enum) As Integer
            Get
                Return Data(RepositoryObjectType).Rows.Count
            End Get
        End Property

        Public Property Source_Type As Repository_Source_Type_Enum
            Get
                Return _Source_Type
            End Get
            Set(value As Repository_Source_Type_Enum)
                _Source_Type = value
            End Set
        End Property

        Public Property XMLFileLocation As String
            Get
                Return _XMLFileLocation
            End Get
            Set(value As String)
                _XMLFileLocation = value
            End Set
        End Property


        ''' <summary>
        ''' Only messages without an explicit source get the class-name prefix; with no wrapper
        ''' nothing is logged at all.
        ''' </summary>
        Private Sub WriteDebug(message As String, Optional messageSource As String = "", Optional severity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.Debug)

            If WR Is Nothing Then
                Exit Sub
            End If

            If messageSource = "" Then
                message = "DLRepositoryCollection: " & message
            End If

            WR.WriteDebug(message, messageSource, severity)

        End Sub

        ''' <summary>
        ''' Reports under the class name at Error severity; without a wrapper the exception is
        ''' dropped.
        ''' </summary>
        Private Sub ReportError(Ex As Exception, Optional ExtraString As String = "", Optional popupMsgbox As Boolean = False)
            If WR Is Nothing Then
                Exit Sub
            End If

            WR.ReportError(Ex, "DLRepositoryCollection", DLLogger.LogSeverity_Enum.Error, popupMsgbox)

        End Sub


        ''' <summary>
        ''' Paired with RepositoryCacheDataNumerator: it uses the same quoting but runs the
        ''' RepositoryCacheDataSet text. RaiseRepositoryChangedEvent calls it with "Repository" on
        ''' every StateChanged notice.
        ''' </summary>
        Public Sub RepositoryCacheDataRaise(Repository_Object As String)
            Dim Sql As String = _Settings.RepositoryCacheDataSet.ToString.Replace("{0}", "'" & Replace(Repository_Object, "'", "''") & "'")
            _MyConnection.ExecuteCommand(Sql)
        End Sub

        ''' <summary>
        ''' Builds repository connection settings from registry values under the "MainRepository"
        ''' app name. Each value falls back to the default given: local address, DLRepository
        ''' database, SQL authentication and user sa. If a registry read throws, the error is
        ''' reported and the settings filled so far are returned.
        ''' </summary>
        Private Function InitDefaultRepositorySQLConnection() As SQLLibConnectionSettings

            Dim _ConnSettings As New SQLLibConnectionSettings

            Try
                If Reg Is Nothing Then
                    Reg = New DLRegistry
                End If

                Reg.AppName = "MainRepository"
                With _ConnSettings
                    .Server_Address = Reg.GetValue("Server_Address", "127.0.0.1", True)
                    .Database = Reg.GetValue("Database", "DLRepository", True)
                    ' The registry value, or the default enum, is turned into text with CStr, so
                    ' either a member name or its number parses. On a failed parse, TryParse
                    ' writes the enum's zero value back into Authentication_Type.
                    [Enum].TryParse(CStr(Reg.GetValue("Authentication_Type", SQLLibConnectionSettings.Authentication_Type_Enum.SQL_Authentication, True)), .Authentication_Type)
                    .Username = Reg.GetValue("Username", "sa", True)
                    .Password = Reg.GetValue("Password", "", True)
                End With

            Catch ex As Exception
                ReportError(ex)

            End Try
            Return _ConnSettings
        End Function

        ''' <summary>
        ''' Only assigns settings and does not check the connection state, so Load still needs the
        ''' connection to report Connected.
        ''' </summary>
        Public Sub InitStandaloneConnection()

            Try
                If _MyConnection Is Nothing Then
                    _MyConnection = New SqlLib
                End If

                _MyConnection.Settings = InitDefaultRepositorySQLConnection()

            Catch ex As Exception
                ReportError(ex)

            End Try
        End Sub

        Public Function ServersInGroup(GroupName As String) As DataTable

            Dim SQL As String = ""
            Dim _Command As New SqlCommand

            If GroupName <> "<All>" Then
                SQL = _Settings.ServersInGroup.ToString
                _Command.CommandText = SQL
                ' Add returns the parameter it just added, so the trailing .Value assignment sets
                ' the same value a second time.
                _Command.Parameters.Add(New SqlParameter("@GroupName", GroupName)).Value = GroupName
            Else
                _Command.CommandText = _Settings.Servers.ToString
                SQL = _Settings.Servers.ToString
            End If

            Return _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

        End Function

        ''' <summary>
        ''' The Groups SQL takes no parameters; if the query throws, the error is reported and
        ''' Nothing is returned.
        ''' </summary>
        Public Function groupsLoadAll() As DataTable
            Dim _DT As DataTable = Nothing

            Try
                Dim SQL As String = _Settings.Groups.ToString
                Dim _Command As New SqlCommand(SQL)
                _DT = _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

            Catch ex As Exception
                ReportError(ex)

            End Try

            Return _DT
        End Function

        Public Function ServerLastConnectionSave(serverName As String, LastConnectionAttempt As Date, LastConnectionResult As String) As Boolean
            Dim _returnValue As Boolean = True
            Try

                Dim _Command As New SqlCommand
                Dim SQL As String = _Settings.serverSave.ToString
                _Command.CommandText = SQL

                With _Command.Parameters
                    .Add(New SqlParameter("@ServerAddress", serverName))
                    ' A Date compared with Nothing is compared with Date.MinValue, so an unset
                    ' attempt time is left out of the command rather than sent.
                    If LastConnectionAttempt <> Nothing Then
                        .Add(New SqlParameter("@LastConnectionAttempt", LastConnectionAttempt))
                    End If
                    If LastConnectionResult IsNot Nothing Then
                        .Add(New SqlParameter("@LastConnectionStatus", LastConnectionResult))
                    End If

                End With

                _returnValue = _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command)

            Catch ex As Exception
                ReportError(ex)
                _returnValue = False
            End Try

            Return _returnValue
        End Function

        ''' <summary>
        ''' Sends every connection field as a parameter to the serverSave SQL. Optional values are
        ''' left out when they equal their type's default, so an empty Guid or a MinValue date is
        ''' never sent. The scalar result becomes the return value, and only a True result raises
        ''' RepositoryChanged for Servers.
        ''' </summary>
        Public Function ServerSave(serverName As String, ServerDetails As SQLLibConnectionSettings, Optional serverComments As String = Nothing, Optional serverGuid As Guid = Nothing, Optional enforceInsert As Boolean = False, Optional LastConnectionAttempt As Date = Nothing, Optional LastConnectionStatus As String = Nothing) As Boolean

            Dim _Command As New SqlCommand
            Dim _returnValue As Boolean = True

            Try

                Dim SQL As String = _Settings.serverSave.ToString
                _Command.CommandText = SQL
                With _Command.Parameters
                    .Add(New SqlParameter("@ServerLogicalName", serverName))
                    .Add(New SqlParameter("@ServerAddress", ServerDetails.Server_Address))
                    .Add(New SqlParameter("@ServerTypeEnum", ServerDetails.Server_Type))
                    .Add(New SqlParameter("@AuthenticationTypeEnum", ServerDetails.Authentication_Type))
                    .Add(New SqlParameter("@ServerUsername", ServerDetails.Username))
                    .Add(New SqlParameter("@ServerPassword", ServerDetails.Password))
                    ' enforceInsert is always sent, as False when the caller doesn't give it.
                    .Add(New SqlParameter("@enforceInsert", enforceInsert))
                    If serverGuid <> Nothing Then
                        .Add(New SqlParameter("@ServerGuid", serverGuid))
                    End If
                    If serverComments IsNot Nothing Then
                        .Add(New SqlParameter("@ServerComments", serverComments))
                    End If
                    ' A port equal to Nothing, its type's default value, counts as no override. In
                    ' that case @OverridePort is added as a BigInt-typed parameter with no value
                    ' assigned.
                    If ServerDetails.Server_Port <> Nothing Then
                        .Add(New SqlParameter("@OverridePort", ServerDetails.Server_Port))
                    Else
                        .Add(New SqlParameter("@OverridePort", SqlDbType.BigInt))
                    End If
                    .Add(New SqlParameter("@OverrideProtocolEnum", ServerDetails.Server_Protocol))
                    .Add(New SqlParameter("@OverrideDefaultDatabase", ServerDetails.Database))
                    .Add(New SqlParameter("@Encrypt", ServerDetails.Encrypt))
                    If LastConnectionAttempt <> Nothing Then
                        .Add(New SqlParameter("@LastConnectionAttempt", LastConnectionAttempt))
                    End If

                    If LastConnectionStatus IsNot Nothing Then
                        .Add(New SqlParameter("@LastConnectionStatus", LastConnectionStatus))
                    End If
                End With

                _returnValue = _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command)

                ' The event is raised directly rather than through RaiseRepositoryChangedEvent, so
                ' a server save does not call RepositoryCacheDataRaise.
                If _returnValue = True Then
                    RaiseEvent RepositoryChanged(RepositoryState_Enum.StateChanged, RepositoryType_Enum.Servers)
                End If

            Catch ex As Exception
                ReportError(ex)
                _returnValue = False
            End Try

            Return _returnValue

        End Function

        ''' <summary>
        ''' Deletes by logical name only. It returns the scalar result as Boolean, or False on any
        ''' exception, and raises no change event.
        ''' </summary>
        Public Function serverDelete(serverName As String) As Boolean
            Dim returnValue As Boolean = True

            Dim _Command As New SqlCommand

            Try

                Dim SQL As String = _Settings.serverDelete.ToString

                _Command.CommandText = SQL
                _Command.Parameters.Add(New SqlParameter("@ServerLogicalName", serverName)).Value = serverName
                returnValue = _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command)

            Catch ex As Exception
                ReportError(ex)
                returnValue = False
            End Try

            Return returnValue
        End Function

        Public Function groupLoad(Optional groupGuid As Guid = Nothing, Optional groupName As String = Nothing) As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryGroup
            Dim _returnGroup As New GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryGroup

            Dim _Command As New SqlCommand

            Try
                Dim SQL As String = _Settings.groupLoad.ToString
                _Command.CommandText = SQL

                If groupGuid <> Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@groupGuid", groupGuid))
                End If

                If groupName IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@groupName", groupName))
                End If

                _Command.Parameters.Add(New SqlParameter("@ReturnServersInGroup", 0))
                Dim _DT As DataTable = _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

                ' Only the first row is read if the query returns several.
                If _DT.Rows.Count > 0 Then
                    With _DT.Rows(0)
                        _returnGroup.groupGuid = .Item("groupGuid")
                        _returnGroup.groupName = .Item("groupName")
                        ' A never-updated row has a null dtUpdate, so its insert time stands in as
                        ' the last update.
                        If IsDBNull(.Item("dtUpdate")) Then
                            _returnGroup.lastUpdated = .Item("dtInsert")
                        Else
                            _returnGroup.lastUpdated = .Item("dtUpdate")
                        End If


                        ' The column check lets this work with query results that don't include
                        ' parentGroupName.
                        If _DT.Columns.Contains("parentGroupName") Then
                            If Not IsDBNull(.Item("parentGroupName")) Then
                                _returnGroup.parentGroupName = .Item("parentGroupName")
                            End If
                        End If

                    End With

                Else
                    ' The message still builds when groupName is Nothing, because & treats Nothing
                    ' as an empty string.
                    WriteDebug("Group not Found: " & groupName & " / " & groupGuid.ToString, , DLLogger.LogSeverity_Enum.Information)

                End If

            Catch ex As Exception
                ReportError(ex)
            End Try

            Return _returnGroup
        End Function


        ''' <summary>
        ''' Uses the same optional-filter pattern as groupLoad, mapped onto a repository server
        ''' object. An unmatched lookup or any exception returns the object as filled so far.
        ''' </summary>
        Public Function serverLoad(Optional ServerGuid As Guid = Nothing, Optional serverAddress As String = Nothing, Optional serverLogicalName As String = Nothing) As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer
            Dim _returnServer As New GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer
            Dim _Command As New SqlCommand

            Try

                Dim SQL As String = _Settings.serverLoad.ToString()
                _Command.CommandText = SQL

                If ServerGuid <> Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@ServerGuid", ServerGuid))
                End If

                If serverAddress IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverAddress", serverAddress))
                End If

                If serverLogicalName IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverLogicalName", serverLogicalName))
                End If

                Dim _DT As DataTable = _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

                If _DT.Rows.Count > 0 Then
                    With _DT.Rows(0)

                        _returnServer.serverGuid = .Item("serverGuid")
                        _returnServer.serverAddress = .Item("serverAddress")
                        _returnServer.serverLogicalname = .Item("serverLogicalname")
                        _returnServer.serverComments = _MyConnection.IsNullDb(.Item("serverComments"), "")

                        ' The column is read as text and parsed with Enum.Parse, which accepts a
                        ' member name or a number. Unknown text throws into the Catch, leaving the
                        ' later fields unset.
                        _returnServer.AuthenticationType = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum), CStr(.Item("AuthenticationTypeValue"))), GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum)
                        _returnServer.username = _MyConnection.IsNullDb(.Item("serverUsername"), "")
                        _returnServer.password = _MyConnection.IsNullDb(.Item("serverPassword"), "")

                        If Not IsDBNull(.Item("DefaultDatabase")) Then
                            _returnServer.defaultDatabase = .Item("DefaultDatabase")
                        End If

                        If .Item("ServerTypeEnum") IsNot Nothing Then
                            _returnServer.serverType = .Item("ServerTypeEnum")
                        Else
                            _returnServer.serverType = GalteZa.SQLLibConnectionSettings.Server_Type_Enum.SQLServer
                        End If

                        If Not IsDBNull(.Item("Port")) Then
                            _returnServer.ServerPort = .Item("Port")
                        End If

                        ' Protocol follows the same parse rule, so an unrecognised value also
                        ' stops the mapping at this point.
                        _returnServer.protocol = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum), CStr(.Item("protocol"))), GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum)
                        _returnServer.Encrypt = .Item("Encrypt")

                    End With

                Else
                    WriteDebug("Server not found: " & ServerGuid.ToString & "/" & serverAddress & "/" & serverLogicalName, "DLRepositoryCollection.serverLoad", DLLogger.LogSeverity_Enum.Information)

                End If

            Catch ex As Exception
                ReportError(ex)
            End Try

            Return _returnServer

        End Function

        ''' <summary>
        ''' Same lookup as serverLoad, mapped straight into connection settings.
        ''' </summary>
        Public Function serverLoadSQLLibConnectionSettings(Optional ServerGuid As Guid = Nothing, Optional serverAddress As String = Nothing, Optional serverLogicalName As String = Nothing) As SQLLibConnectionSettings
            Dim _returnServer As New SQLLibConnectionSettings
            Dim _Command As New SqlCommand

            Try

                Dim SQL As String = _Settings.serverLoad.ToString()
                _Command.CommandText = SQL

                If ServerGuid <> Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@ServerGuid", ServerGuid))
                End If

                If serverAddress IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverAddress", serverAddress))
                End If

                If serverLogicalName IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverLogicalName", serverLogicalName))
                End If

                Dim _DT As DataTable = _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

                If _DT.Rows.Count > 0 Then
                    With _DT.Rows(0)
                        _returnServer.Server_Address = .Item("serverAddress")

                        _returnServer.Authentication_Type = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum), CStr(.Item("AuthenticationTypeValue"))), GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum)
                        _returnServer.Username = _MyConnection.IsNullDb(.Item("serverUsername"), "")
                        _returnServer.Password = _MyConnection.IsNullDb(.Item("serverPassword"), "")

                        If .Item("DefaultDatabase") IsNot Nothing Then
                            _returnServer.Database = .Item("DefaultDatabase")
                        End If

                        If .Item("ServerTypeEnum") IsNot Nothing Then
                            _returnServer.Server_Type = .Item("ServerTypeEnum")
                        End If

                        _returnServer.Server_Port = .Item("Port")
                        _returnServer.Server_Protocol = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum), CStr(.Item("protocol"))), GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum)
                        _returnServer.Encrypt = .Item("Encrypt")

                    End With

                Else
                    ' Logs under serverLoad's source name; the caller then gets the defaults of a
                    ' new settings object.
                    WriteDebug("Server not found: " & ServerGuid.ToString & "/" & serverAddress & "/" & serverLogicalName, "DLRepositoryCollection.serverLoad", DLLogger.LogSeverity_Enum.Information)

                End If

            Catch ex As Exception
                ReportError(ex)
            End Try

            Return _returnServer

        End Function

        ''' <summary>
        ''' Returns the raw first row, or Nothing when no row matches or the query fails.
        ''' </summary>
        Public Function serverLoadDr(Optional ServerGuid As Guid = Nothing, Optional serverAddress As String = Nothing, Optional serverLogicalName As String = Nothing) As DataRow
            Dim _Command As New SqlCommand
            Dim _DR As DataRow = Nothing

            Try

                Dim SQL As String = _Settings.serverLoad.ToString()
                _Command.CommandText = SQL

                If ServerGuid <> Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@ServerGuid", ServerGuid))
                End If

                If serverAddress IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverAddress", serverAddress))
                End If

                If serverLogicalName IsNot Nothing Then
                    _Command.Parameters.Add(New SqlParameter("@serverLogicalName", serverLogicalName))
                End If

                Dim _DT As DataTable = _MyConnection.ExecuteCommandWithParametersReturnDataTable(_Command)

                If _DT.Rows.Count > 0 Then
                    _DR = _DT.Rows(0)
                Else
                    WriteDebug("Server not found: " & ServerGuid.ToString & "/" & serverAddress & "/" & serverLogicalName, "DLRepositoryCollection.serverLoad", DLLogger.LogSeverity_Enum.Information)
                End If

            Catch ex As Exception
                ReportError(ex)
            End Try

            Return _DR

        End Function

        ''' <summary>
        ''' Copies the fields one to one, except the timeouts, which are fixed at 15 for queries and
        ''' 5 for connecting regardless of the stored server.
        ''' </summary>
        Public Function IRepositoryServerToSqlLibSettings(IRepositoryServer As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer) As SQLLibConnectionSettings

            Return New SQLLibConnectionSettings With {
                .Server_Address = IRepositoryServer.serverAddress,
                .Database = IRepositoryServer.defaultDatabase,
                .Authentication_Type = IRepositoryServer.AuthenticationType,
                .Username = IRepositoryServer.username,
                .Password = IRepositoryServer.password,
                .Server_Type = IRepositoryServer.serverType,
                .Server_Protocol = IRepositoryServer.protocol,
                .Encrypt = IRepositoryServer.Encrypt,
                .Server_Port = IRepositoryServer.ServerPort,
                .QueryTimeout = 15,
                .ConnectionTimeout = 5
            }
        End Function

        ''' <summary>
        ''' Maps a server row by column name. ServerTypeValue holds display text, and only "SQL
        ''' Server", "MySQL" and "PostgreSQL" are recognised; any other text leaves Server_Type at
        ''' the new object's default. Errors are reported and the partly filled settings returned.
        ''' </summary>
        Public Function serverDataRowToSqlLibSettings(dr As DataRow) As SQLLibConnectionSettings
            Dim _returnServerDetails As New SQLLibConnectionSettings

            Try
                With dr
                    If .Item("ServerTypeValue") IsNot Nothing Then
                        If .Item("ServerTypeValue") = "SQL Server" Then
                            _returnServerDetails.Server_Type = SQLLibConnectionSettings.Server_Type_Enum.SQLServer
                        ElseIf .Item("ServerTypeValue") = "MySQL" Then
                            _returnServerDetails.Server_Type = SQLLibConnectionSettings.Server_Type_Enum.MySQL
                        ElseIf .Item("ServerTypeValue") = "PostgreSQL" Then
                            _returnServerDetails.Server_Type = SQLLibConnectionSettings.Server_Type_Enum.Postgresql
                        End If
                    End If
                    _returnServerDetails.Server_Address = .Item("serverAddress")
                    _returnServerDetails.Server_Port = .Item("Port")

                    _returnServerDetails.Authentication_Type = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum), CStr(.Item("AuthenticationTypeValue"))), GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum)
                    _returnServerDetails.Username = _MyConnection.IsNullDb(.Item("serverUsername"), "")
                    _returnServerDetails.Password = _MyConnection.IsNullDb(.Item("serverPassword"), "")

                    If .Item("DefaultDatabase") IsNot Nothing Then
                        _returnServerDetails.Database = .Item("DefaultDatabase")
                    End If

                    _returnServerDetails.Server_Protocol = DirectCast([Enum].Parse(GetType(GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum), CStr(.Item("protocol"))), GalteZa.SQLLibConnectionSettings.Server_Protocol_Enum)
                    _returnServerDetails.Encrypt = .Item("Encrypt")
                End With

            Catch ex As Exception
                ReportError(ex)
            End Try

            Return _returnServerDetails

        End Function


        ''' <summary>
        ''' A Nothing name returns False without touching the database. Otherwise the result is True
        ''' unless an exception occurs. The scalar result only decides whether the Groups change
        ''' event, and with it RepositoryCacheDataRaise, fires.
        ''' </summary>
        Public Function groupSave(GroupName As String, Optional groupGuid As Guid = Nothing, Optional parentGroupName As String = Nothing, Optional level As Integer = Nothing) As Boolean

            Dim _returnValue As Boolean = True

            If Not IsNothing(GroupName) Then
                Try

                    Dim SQL As String = _Settings.groupSave.ToString
                    Dim _Command As New SqlCommand

                    _Command.CommandText = SQL

                    With _Command.Parameters
                        .Add(New SqlParameter("@groupName", GroupName))
                        If groupGuid <> Nothing Then
                            .Add(New SqlParameter("@GroupGuid", groupGuid))
                        End If

                        If Not IsNothing(parentGroupName) Then
                            .Add(New SqlParameter("@parentGroupName", parentGroupName))

                        End If

                        ' level is always sent; when omitted it is 0, since Nothing is the Integer
                        ' default.
                        .Add(New SqlParameter("@level", level))

                    End With

                    If _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command) Then
                        RaiseRepositoryChangedEvent(RepositoryState_Enum.StateChanged, RepositoryType_Enum.Groups)
                    End If

                Catch ex As Exception
                    ReportError(ex)
                    _returnValue = False
                End Try
            Else
                _returnValue = False

            End If

            Return _returnValue
        End Function

        ''' <summary>
        ''' Same contract as groupSave: it returns True unless an exception occurs, and the scalar
        ''' result only gates the Groups change event.
        ''' </summary>
        Public Function serverGroupAssign(ServerName As String, groupName As String) As Boolean

            Dim _returnValue As Boolean = True

            Try

                Dim SQL As String = _Settings.serverGroupAssign.ToString
                Dim _Command As New SqlCommand

                _Command.CommandText = SQL
                _Command.Parameters.Add(New SqlParameter("@ServerName", ServerName))
                _Command.Parameters.Add(New SqlParameter("@groupName", groupName))

                If _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command) Then
                    RaiseRepositoryChangedEvent(RepositoryState_Enum.StateChanged, RepositoryType_Enum.Groups)
                End If

            Catch ex As Exception
                ReportError(ex)
                _returnValue = False
            End Try

            Return _returnValue

        End Function

        ''' <summary>
        ''' Mirrors serverGroupAssign using the unassign SQL, with the same return and event rules.
        ''' </summary>
        Public Function serverGroupUnassign(ServerName As String, groupName As String) As Boolean

            Dim _returnValue As Boolean = True

            Try

                Dim SQL As String = _Settings.serverGroupUnassign.ToString
                Dim _Command As New SqlCommand

                _Command.CommandText = SQL
                _Command.Parameters.Add(New SqlParameter("@ServerName", ServerName))
                _Command.Parameters.Add(New SqlParameter("@groupName", groupName))

                If _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command) Then
                    RaiseRepositoryChangedEvent(RepositoryState_Enum.StateChanged, RepositoryType_Enum.Groups)
                End If

            Catch ex As Exception
                ReportError(ex)
                _returnValue = False
            End Try

            Return _returnValue

        End Function

        ''' <summary>
        ''' Needs a non-empty name, so a call with only a Guid returns False without running
        ''' anything. VB string comparison treats Nothing as "", so a Nothing name fails the check
        ''' without throwing, even though And evaluates both sides. The command text is the literal
        ''' "groupDelete" rather than settings text, and the scalar result is returned.
        ''' </summary>
        Public Function groupDelete(Optional GroupName As String = Nothing, Optional groupGuid As Guid = Nothing) As Boolean
            Dim returnValue As Boolean = True

            If Not GroupName Is Nothing And GroupName <> "" Then
                Try

                    Dim SQL As String = "groupDelete"
                    Dim _Command As New SqlCommand

                    _Command.CommandText = SQL
                    If GroupName IsNot Nothing Then
                        _Command.Parameters.Add(New SqlParameter("@groupName", GroupName))
                    End If
                    If groupGuid <> Nothing Then
                        _Command.Parameters.Add(New SqlParameter("@GroupGuid", groupGuid))
                    End If

                    Dim _returnBool As Boolean = _MyConnection.ExecuteCommandWithParametersReturnScalar(_Command)
                    If _returnBool = True Then
                        RaiseRepositoryChangedEvent(RepositoryState_Enum.StateChanged, RepositoryType_Enum.Groups)
                    End If

                    returnValue = _returnBool

                Catch ex As Exception
                    ReportError(ex)
                    returnValue = False
                End Try

            Else
                returnValue = False

            End If

            Return returnValue
        End Function

        ''' <summary>
        ''' Rows.Find matches against the primary key set in Load: GroupName for groups. Servers,
        ''' whose key is ServerAddress plus ServerLogicalName, are found by ServerLogicalName. Any
        ''' exception, including tables not yet loaded, returns Nothing.
        ''' </summary>
        Public Function FindEntryByName(ObjectType As RepositoryType_Enum, ObjectName As String) As DataRow
            Dim returnRow As DataRow = Nothing

            Try
                If ObjectType = RepositoryType_Enum.Servers Then
                    ' A linear scan that returns the first row whose ServerLogicalName matches.
                    ' The primary key also includes ServerAddress, so Rows.Find can't look up a
                    ' single name.
                    returnRow = _RepositoryDataset.Tables("Servers").Rows.Cast(Of DataRow).FirstOrDefault(Function(r) r("ServerLogicalName").ToString = ObjectName)
                ElseIf ObjectType = RepositoryType_Enum.Groups Then
                    returnRow = _RepositoryDataset.Tables("Groups").Rows.Find(ObjectName)
                End If

            Catch ex As Exception
                ReportError(ex, "RepositoryCollection.FindEntryByName")

            End Try
            Return returnRow
        End Function


        ''' <summary>
        ''' Fills %1 in the ServerVariables SQL with the server name as a quoted literal, with
        ''' single quotes doubled. It runs the query through OpenDataTable and returns Nothing on
        ''' failure.
        ''' </summary>
        Public Function GetVariablesForServer(ServerName As String) As DataTable
            Dim returnSet As DataTable

            Dim Sql As String = _Settings.ServerVariables.ToString.Replace("%1", "'" & Replace(ServerName, "'", "''") & "'")
            Dim _DT As New DataTable
            Try

                returnSet = _MyConnection.OpenDataTable(Sql)

            Catch ex As Exception
                ReportError(ex, "GetVariablesForServer")
                returnSet = Nothing
            End Try

            Return returnSet
        End Function

        ''' <summary>
        ''' Brings the repository schema up to My.Settings.LatestRepositoryVersion by reading
        ''' [Version] from repositoryVersion. A stored 1 against a latest of 2 triggers
        ''' DeployRepositoryDatabase on this same connection. A read of 0 or less only logs, and an
        ''' equal or newer version does nothing. Exceptions are not caught here, so they reach
        ''' Load's handler.
        ''' </summary>
        Private Sub validateRepositoryVersion()

            With _MyConnection
                If .Settings.Database = "master" Then
                    'Cannot validate repository connection if required database is not selected.
                    'Note: This function is primarily called after login success to 'master' db.
                    'Common usecase - validating repository version before running a deployment procedure
                    'against .Settings.Database = 'master'
                    _MyConnection.Settings = InitDefaultRepositorySQLConnection()
                    _MyConnection.ValidateConnectionStatus()

                End If
                ' The value is held as a Single, so versions such as 1.5 compare numerically with
                ' the configured latest.
                Dim CurrentVersion As Single = .ExecuteCommand_GetSingleResult("SELECT [Version] FROM repositoryVersion")
                If CurrentVersion < My.Settings.LatestRepositoryVersion Then
                    If CurrentVersion > 0 Then
                        MyLogger?.WriteToLog("Deploying updated repository. Found version: " & CurrentVersion & ", New version: " & My.Settings.LatestRepositoryVersion)
                        ' Deploying on _MyConnection leaves its Settings.Database set to
                        ' DLRepository afterwards.
                        DeployRepositoryDatabase(_MyConnection)
                        MyLogger?.WriteToLog("Deploying updated repository completed.")
                    Else

                        MyLogger?.WriteDebug("Repository version could not be read - deploy aborted.", "validateRepositoryVersion", DLLogger.LogSeverity_Enum.Information)
                    End If
                End If
            End With

        End Sub

        ''' <summary>
        ''' Loads both tables from the repository but doesn't open a connection: if the status isn't
        ''' already Connected, it returns False and leaves the dataset as it was. On success it
        ''' returns True and raises StateLoaded the first time, StateReloaded afterwards. On an
        ''' exception it reports and returns False.
        ''' </summary>
        Function Load() As Boolean
            Dim returnValue As Boolean = False
            Dim TablesAlreadyExist As Boolean = False
            WriteDebug("DLRepositoryCollection.Load Started")

            Try
                With _MyConnection
                    ' Applied to the current settings object; validateRepositoryVersion may swap
                    ' in a new settings object when the database is master.
                    .Settings.QueryTimeout = 10

                    _ConnectedToRepository = False

                    Dim selectCommand As New SqlCommand

                    If .CurrentConnectionStatus = SqlLib.Connection_Status_Enum.Connected Then
                        _ConnectedToRepository = True
                        ' Runs before the queries so the schema is upgraded before the tables are
                        ' read.
                        validateRepositoryVersion()

                        'Servers
                        _Settings.Servers.ToString()
                        Dim SQL As String = _Settings.Servers.ToString
                        selectCommand.CommandText = SQL

                        _DT_RepositoryServers = .ExecuteCommandWithParametersReturnDataTable(selectCommand, "Servers")
                        ' The key is ServerAddress plus ServerLogicalName, so the same logical
                        ' name may appear under different addresses, and Rows.Find needs both
                        ' values.
                        Dim _PK(1) As DataColumn
                        _PK(0) = _DT_RepositoryServers.Columns("ServerAddress")
                        _PK(1) = _DT_RepositoryServers.Columns("ServerLogicalName")
                        _DT_RepositoryServers.PrimaryKey = _PK

                        'Groups
                        selectCommand.CommandText = _Settings.Groups.ToString
                        _Settings.Groups.ToString()
                        _DT_RepositoryGroups = .ExecuteCommandWithParametersReturnDataTable(selectCommand, "Groups")
                        ' GroupName alone is the key, which FindEntryByName's Rows.Find relies on.
                        ' Duplicate group names in the result would make setting the key throw.
                        Dim _GroupPK(0) As DataColumn
                        _GroupPK(0) = _DT_RepositoryGroups.Columns("GroupName")
                        _DT_RepositoryGroups.PrimaryKey = _GroupPK

                        'Clear existing tables from the dataset object
                        If _RepositoryDataset.Tables.Count > 0 Then
                            ' The old tables must leave the dataset first, because adding a second
                            ' table with the same name would throw.
                            TablesAlreadyExist = True
                            _RepositoryDataset.Tables.Clear()
                        End If

                        If _RepositoryDataset.Tables.Count > 0 Then
                            TablesAlreadyExist = True
                            _RepositoryDataset.Tables.Clear()
                        End If

                        'Add the existing tables just loaded
                        With _RepositoryDataset.Tables
                            ' Adding these field objects makes them the tables that Data returns
                            ' and Clear empties.
                            .Add(_DT_RepositoryServers)
                            .Add(_DT_RepositoryGroups)
                        End With

                        returnValue = True

                        If TablesAlreadyExist = True Then
                            RaiseRepositoryChangedEvent(RepositoryState_Enum.StateReloaded, RepositoryType_Enum.AllObjects)
                        Else
                            RaiseRepositoryChangedEvent(RepositoryState_Enum.StateLoaded, RepositoryType_Enum.AllObjects)
                        End If

                    Else
                        returnValue = False

                    End If

                End With

            Catch ex As Exception
                returnValue = False
                ReportError(ex, "RepositoryCollection.Load")

            End Try

            WriteDebug("DLRepositoryCollection.Load Completed")

            Return returnValue

        End Function


        ''' <summary>
        ''' Commits pending in-memory row changes by calling AcceptChanges on each table; nothing is
        ''' written to the database here. It then raises StateChanged for all objects, which also
        ''' runs RepositoryCacheDataRaise.
        ''' </summary>
        Public Sub Save()

            Dim countVar As Integer = 0
            For countVar = 0 To _RepositoryDataset.Tables.Count - 1
                _RepositoryDataset.Tables(countVar).AcceptChanges()
            Next

            RaiseRepositoryChangedEvent(RepositoryState_Enum.StateChanged, RepositoryType_Enum.AllObjects)
        End Sub

        ''' <summary>
        ''' Every StateChanged notice first runs RepositoryCacheDataRaise("Repository") against the
        ''' database, before listeners hear the event; load and reload notices skip that step.
        ''' </summary>
        Private Sub RaiseRepositoryChangedEvent(NewState As RepositoryState_Enum, WhichObjects As RepositoryType_Enum)
            If NewState = RepositoryState_Enum.StateChanged Then
                RepositoryCacheDataRaise("Repository")
            End If

            RaiseEvent RepositoryChanged(NewState, WhichObjects)
        End Sub

        Public Sub New()
            ' Both constructors default the source type to the database.
            Source_Type = Repository_Source_Type_Enum.Repository_Source_Type_Database

            If Not WR Is Nothing Then
                If Not WR.myLogger Is Nothing Then
                    _MyConnection.LoggerObject = MyLogger
                End If
            End If

        End Sub

        Public Sub New(LoggerObject As DLLogger)
            Source_Type = Repository_Source_Type_Enum.Repository_Source_Type_Database

            If Not LoggerObject Is Nothing Then
                ' Setting MyLogger creates the wrapper that WriteDebug and ReportError need, so
                ' logging works from the first call.
                MyLogger = LoggerObject
                If Not _MyConnection Is Nothing Then
                    _MyConnection.LoggerObject = MyLogger
                End If
            End If

        End Sub

        ''' <summary>
        ''' Empties the rows but keeps the tables with their columns and keys. Before the first Load
        ''' these are the standalone field tables, not tables held in the dataset.
        ''' </summary>
        Public Sub Clear()
            _DT_RepositoryServers.Clear()
            _DT_RepositoryGroups.Clear()
        End Sub


        ''' <summary>
        ''' Creates the DLRepository database from master if it doesn't exist, then runs the schema
        ''' script against it. The script comes from DatabaseScript\DLRepository.sql under the
        ''' application base directory when that file exists, otherwise from
        ''' My.Settings.RepositorySQL. RepositoryDeployStarted is raised first, and
        ''' RepositoryDeployCompleted is raised on both the success and the exception path. The
        ''' result is the script call's result, or False on an exception, which is reported with
        ''' popupMsgbox set.
        ''' </summary>
        Friend Function DeployRepositoryDatabase(ConnLib As SqlLib) As Boolean
            Dim ExecuteSQLSuccess As Boolean
            Try

                RaiseEvent RepositoryDeployStarted()

                ' The passed connection takes this class's logger for the duration of the deploy
                ' and after it.
                ConnLib.LoggerObject = MyLogger

                ' Assigning the WithEvents field routes this connection's SQLExecutionProgress to
                ' the forwarding handler below.
                _DeployRepositoryConnection = ConnLib
                _DeployRepositoryConnection.Settings.Database = "DLRepository"
                ' Read right after being set, so the database restored after the CREATE step is
                ' always DLRepository, whatever the connection used before.
                Dim _DbBeforeRepositoryDeploy As String = _DeployRepositoryConnection.Settings.Database

                _DeployRepositoryConnection.Settings.Database = "master"
                ' Must run in master, since the target database may not exist yet; the DB_ID guard
                ' makes repeat deploys skip creation.
                _DeployRepositoryConnection.ExecuteCommand("IF DB_ID('DLRepository') IS NULL CREATE DATABASE DLRepository", False)

                _DeployRepositoryConnection.Settings.Database = _DbBeforeRepositoryDeploy

                _DeployRepositoryConnection.ValidateConnectionStatusAsync()

                'Use Database script file if Exists, else use default SQL from settings
                Dim sqlFilePath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\" & "DatabaseScript" & "\" & "DLRepository.sql"
                If System.IO.File.Exists(sqlFilePath) Then
                    ' Splitting on CRLF, GO, CRLF treats a GO standing alone on its own line as
                    ' the boundary between batches.
                    ExecuteSQLSuccess = _DeployRepositoryConnection.ExecuteCommandFromFile(sqlFilePath, vbCrLf & "GO" & vbCrLf, True, Nothing)
                Else
                    Dim SqlCommands As String = My.Settings.RepositorySQL
                    ExecuteSQLSuccess = _DeployRepositoryConnection.ExecuteBatchCommands(SqlCommands, vbCrLf & "GO" & vbCrLf, True, Nothing)
                End If

                RaiseEvent RepositoryDeployCompleted()


                Return ExecuteSQLSuccess

            Catch ex As Exception
                ReportError(ex, "DeployRepositoryDatabase", True)
                RaiseEvent RepositoryDeployCompleted()

                Return False
            End Try

        End Function

        Private Sub _DeployRepositoryConnection_SQLExecutionProgress(Item As Integer, OutOfItem As Integer, percent As Integer) Handles _DeployRepositoryConnection.SQLExecutionProgress
            RaiseEvent SQLExecutionProgress(Item, OutOfItem, percent)
        End Sub


    End Class

End Namespace
