Imports UCRepository.GalteZaRepository.Repository
Imports GalteZaUC.UserControls

''' <summary>The repository, deployed once on a stand-in, through the control's own classes.</summary>
Public Class RepositoryFixture
    Inherits StandIn

    ''' <summary>
    ''' This shared logger is passed to the control and to every collection made by Collection().
    ''' </summary>
    Public ReadOnly Logger As New DLLogger With {.LogType = DLLogger.Log_To.None}
    ''' <summary>
    ''' The deploy result is stored for the first test to assert, rather than failing the
    ''' constructor.
    ''' </summary>
    Public ReadOnly Deployed As Boolean

    Public Sub New()
        Dim control As New Global.UCRepository.UCRepository With {.LoggerObject = Logger}
        ' The control's collection and the SqlLib given to DeployRepositoryDatabase both use
        ' master on this StandIn. The repository is read afterwards from the DLRepository
        ' database.
        control.RepositoryItems.ConnectionSettings = Settings()
        Deployed = control.DeployRepositoryDatabase(New SqlLib With {.Settings = Settings()})
    End Sub

    Public Function Collection() As DLRepositoryCollection
        ' Each call makes a new collection on DLRepository and validates its connection before
        ' returning it, so every test starts with a connected collection.
        Dim c As New DLRepositoryCollection(Logger) With {.ConnectionSettings = Settings(database:="DLRepository")}
        c.Connection.ValidateConnectionStatus()
        Return c
    End Function
End Class

Public Class RepositoryTests
    Implements IClassFixture(Of RepositoryFixture)

    Private ReadOnly _f As RepositoryFixture

    Public Sub New(f As RepositoryFixture)
        _f = f
    End Sub

    ''' <summary>
    ''' These settings are only stored in the repository and read back, so the address, port 1433
    ''' and PostgreSQL type serve just as known values to compare.
    ''' </summary>
    Private Function Target(address As String) As SQLLibConnectionSettings
        Return New SQLLibConnectionSettings With {.Server_Address = address, .Server_Port = 1433, .Username = "u", .Password = "p", .Database = "shop",
                                                  .Server_Type = SQLLibConnectionSettings.Server_Type_Enum.Postgresql, .Server_Protocol = SQLLibConnectionSettings.Server_Protocol_Enum.TCPIP}
    End Function

    <Fact>
    Public Sub Deploy_CreatesTheRepositoryAtTheLatestVersion_AndUpgradesALowerOne()
        Assert.True(_f.Deployed)
        Dim c As DLRepositoryCollection = _f.Collection()
        ' Deploy leaves version 1.0. Setting it to 0.5 and calling Load must bring it back to 1.0,
        ' so Load upgrades a lower version.
        Assert.Equal(1.0, CDbl(c.Connection.ExecuteCommand_GetSingleResult("SELECT [Version] FROM repositoryVersion")))
        c.Connection.ExecuteCommand("UPDATE repositoryVersion SET [Version] = 0.5")
        Assert.True(c.Load())
        Assert.Equal(1.0, CDbl(c.Connection.ExecuteCommand_GetSingleResult("SELECT [Version] FROM repositoryVersion")))
        ' Also without a logger.
        c.Connection.ExecuteCommand("UPDATE repositoryVersion SET [Version] = 0.5")
        ' A collection built without a logger must upgrade in the same way.
        Dim bare As New DLRepositoryCollection With {.ConnectionSettings = _f.Settings(database:="DLRepository")}
        bare.Connection.ValidateConnectionStatus()
        Assert.True(bare.Load())
        Assert.Equal(1.0, CDbl(c.Connection.ExecuteCommand_GetSingleResult("SELECT [Version] FROM repositoryVersion")))
    End Sub

    <Fact>
    Public Sub Servers_SaveLoadEditAndDelete()
        Dim c As DLRepositoryCollection = _f.Collection()
        Assert.True(c.ServerSave("Sales", Target("10.1.1.1"), "main shop"))
        ' The logical name is passed as the third argument, with the first two left Nothing.
        Dim s As Interfaces.DLGlobalInterfaces.IRepositoryServer = c.serverLoad(Nothing, Nothing, "Sales")
        Assert.Equal("10.1.1.1", s.serverAddress)
        Assert.Equal("main shop", s.serverComments)
        Assert.Equal(SQLLibConnectionSettings.Server_Type_Enum.Postgresql, s.serverType)
        Assert.Equal(SQLLibConnectionSettings.Server_Protocol_Enum.TCPIP, s.protocol)
        Assert.Equal(1433L, s.ServerPort)
        Assert.Equal("shop", c.serverLoadSQLLibConnectionSettings(s.serverGuid).Database)
        ' With the fifth argument True, a save under the existing name Sales is refused.
        Assert.False(c.ServerSave("Sales", Target("10.1.1.9"), Nothing, Nothing, True))
        ' Passing the existing guid edits that entry in place, renaming it to Sales2 with a new
        ' address.
        Assert.True(c.ServerSave("Sales2", Target("10.1.1.2"), Nothing, s.serverGuid))
        Assert.Equal("10.1.1.2", c.serverLoad(s.serverGuid).serverAddress)
        ' The status is saved by server address and read back from the row loaded by guid.
        Assert.True(c.ServerLastConnectionSave("10.1.1.2", Now, "Login Failed"))
        Assert.Equal("Login Failed", c.serverLoadDr(s.serverGuid)("LastConnectionStatus"))
        Assert.True(c.serverDelete("Sales2"))
        ' After a delete, serverLoad still returns an object, but its address is Nothing. A second
        ' delete of the same name returns False.
        Assert.Null(c.serverLoad(s.serverGuid).serverAddress)
        Assert.False(c.serverDelete("Sales2"))
        Dim integrated As SQLLibConnectionSettings = Target("10.1.1.3")
        ' A server using integrated security, with no user name or password, must still save and
        ' load back its database and protocol.
        integrated.Authentication_Type = SQLLibConnectionSettings.Authentication_Type_Enum.Integrated_Security
        integrated.Username = Nothing
        integrated.Password = Nothing
        Assert.True(c.ServerSave("Integrated", integrated))
        Dim loaded As SQLLibConnectionSettings = c.serverLoadSQLLibConnectionSettings(Nothing, Nothing, "Integrated")
        Assert.Equal("shop", loaded.Database)
        Assert.Equal(SQLLibConnectionSettings.Server_Protocol_Enum.TCPIP, loaded.Server_Protocol)
    End Sub

    <Fact>
    Public Sub Groups_WithParents_AssignAndUnassign_AndTheCacheMarker()
        Dim c As DLRepositoryCollection = _f.Collection()
        ' The Repository numerator counts changes, so the three successful group saves below must
        ' raise it by exactly 3.
        Dim marker As Integer = c.RepositoryCacheDataNumerator("Repository")
        c.ServerSave("Stock", Target("10.2.2.2"))
        ' Web is saved with parent Prod before Prod exists and again after it does; the later
        ' check shows the parent is then Prod.
        Assert.True(c.groupSave("Web", Nothing, "Prod"))
        Assert.True(c.groupSave("Prod"))
        Assert.True(c.groupSave("Web", Nothing, "Prod"))
        Assert.Equal(marker + 3, c.RepositoryCacheDataNumerator("Repository"))
        Assert.Equal("Prod", c.groupLoad(Nothing, "Web").parentGroupName)
        Assert.Equal({"Prod", "Web"}, c.groupsLoadAll().AsEnumerable().Select(Function(r) r("GroupName").ToString).Where(Function(n) n = "Prod" OrElse n = "Web"))
        c.serverGroupAssign("Stock", "Web")
        Assert.Equal({"Stock"}, c.ServersInGroup("Web").AsEnumerable().Select(Function(r) r("ServerLogicalName").ToString))
        c.serverGroupUnassign("Stock", "Web")
        Assert.Equal(0, c.ServersInGroup("Web").Rows.Count)
        Assert.True(c.groupDelete("Prod"))
        ' Deleting the parent keeps Web but leaves it with no parent. Deleting an unknown guid
        ' returns False.
        Assert.Null(c.groupLoad(Nothing, "Web").parentGroupName)
        Assert.False(c.groupDelete(Nothing, Guid.NewGuid()))
        Assert.True(c.Load())
        Assert.NotNull(c.FindEntryByName(DLRepositoryCollection.RepositoryType_Enum.Groups, "Web"))
        Assert.Equal("10.2.2.2", c.FindEntryByName(DLRepositoryCollection.RepositoryType_Enum.Servers, "Stock")("ServerAddress"))
        ' A save or delete that fails is reported as failed.
        Dim lost As New DLRepositoryCollection(_f.Logger) With {.ConnectionSettings = _f.Settings(password:="wrong", database:="DLRepository")}
        Assert.False(lost.groupSave("Lost"))
        Assert.False(lost.groupDelete("Web"))
        ' <All> lists every server, so its row count equals the collection's server count.
        Assert.Equal(c.ServersInGroup("<All>").Rows.Count, c.Count(DLRepositoryCollection.RepositoryType_Enum.Servers))
    End Sub

    <Fact>
    Public Sub FillTree_ShowsAllServersAndTheGroupsWithTheirServers()
        Dim c As DLRepositoryCollection = _f.Collection()
        c.ServerSave("Alpha", Target("10.3.3.1"))
        c.ServerSave("Beta", Target("10.3.3.2"))
        c.groupSave("Team")
        c.groupSave("Night", Nothing, "Team")
        c.serverGroupAssign("Beta", "Night")
        ' The control reads its repository address, password and instant-group switch from the
        ' MainRepository registry values, so these are set before FillTree.
        Dim reg As New DLRegistry With {.AppName = "MainRepository"}
        reg.SetValue("Server_Address", "127.0.0.1," & _f.Port)
        reg.SetValue("Password", StandIn.Password)
        reg.SetValue("InstantGroups", "False")
        Dim control As New Global.UCRepository.UCRepository With {.LoggerObject = _f.Logger, .TreeShowGroups = True,
            .GroupNumberDisplay = Global.UCRepository.UCRepository.GroupNumberDisplayEnum.DisplayTextNumber}
        control.FillTree()
        Dim tree As DLTreeViewExtender = FindTree(control)
        Dim all As TreeNode = tree.Nodes("<All>")
        ' With DisplayTextNumber a group node shows its name and its server count in parentheses;
        ' with five servers this would be "<All> (5)".
        Assert.Equal($"<All> ({c.ServersInGroup("<All>").Rows.Count})", all.Text)
        Assert.Contains("Alpha", all.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' Nested groups are child nodes keyed by name, and a server node carries its address in
        ' Tag.
        Assert.Equal("10.3.3.2", tree.Nodes("Team").Nodes("Night").Nodes("Beta").Tag)
        Assert.Equal("Night (1)", tree.Nodes("Team").Nodes("Night").Text)
    End Sub

    ''' <summary>
    ''' Searches nested child controls depth first and returns the first DLTreeViewExtender, or
    ''' Nothing if there is none.
    ''' </summary>
    Private Shared Function FindTree(parent As Control) As DLTreeViewExtender
        For Each child As Control In parent.Controls
            If TypeOf child Is DLTreeViewExtender Then Return CType(child, DLTreeViewExtender)
            Dim found As DLTreeViewExtender = FindTree(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

End Class
