Imports GalteZa

Public Class MultiplierAndObjectListTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly _server As StandIn

    Public Sub New(server As StandIn)
        _server = server
    End Sub

    <Fact>
    Public Sub Multiplier_ChecksEveryServerAndRaisesItsResults()
        Dim m As New SQLLibMultiplier With {.MaximumThreads = 3}
        m.SQLLibCollection.Add(New SqlLib With {.Settings = _server.Settings()})
        Dim wrong As SQLLibConnectionSettings = _server.Settings("wrong")
        wrong.Server_Address = "localhost"
        m.SQLLibCollection.Add(New SqlLib With {.Settings = wrong})
        m.SQLLibCollection.Add(New SqlLib With {.Settings = New SQLLibConnectionSettings With {.Server_Address = "127.0.0.2", .Server_Port = 1, .ConnectionTimeout = 3}})
        Dim results As New List(Of SqlLib.QueryExecutionResultEnum)
        ' The handler may run on the multiplier's worker threads, and List.Add is not thread-safe,
        ' so each add is done under SyncLock.
        AddHandler m.ServerQueryExecutionResult, Sub(r, s, q, x)
                                                     SyncLock results
                                                         results.Add(r)
                                                     End SyncLock
                                                 End Sub
        Dim status As DataTable = m.ValidateConnectionStatus()
        ' Column 0 of the status table holds the server address and column 2 holds the status
        ' text.
        Dim byAddress As Dictionary(Of String, String) = status.AsEnumerable().ToDictionary(Function(r) r(0).ToString, Function(r) r(2).ToString)
        Assert.Equal("Online", byAddress("127.0.0.1"))
        Assert.Equal("Login Failed", byAddress("localhost"))
        Assert.Equal("Offline", byAddress("127.0.0.2"))
        ' Every server reports Executing once, and only the server with the good login reports
        ' ConnectSuccessful.
        Assert.Equal(3, results.Where(Function(r) r = SqlLib.QueryExecutionResultEnum.Executing).Count)
        Assert.Equal(1, results.Where(Function(r) r = SqlLib.QueryExecutionResultEnum.ConnectSuccessful).Count)

        ' Passing False returns rows only for servers that answered, while True returns a row for
        ' all three.
        Dim versions As DataTable = m.getSQLServerVersion(False)
        Assert.Equal(1, versions.Rows.Count)
        Assert.Equal("Microsoft SQL Server stand-in - 16.0", versions.Rows(0)(2))
        Assert.Equal(3, m.getSQLServerVersion(True).Rows.Count)
    End Sub

    <Fact>
    Public Sub ObjectList_AddsDatabasesWithTheirObjectsToTheTree()
        Dim sql As New SqlLib With {.Settings = _server.Settings()}
        ' The batch is split on the GO separator passed as the second argument. "USE Shop" has its
        ' own batch because SQL Server requires CREATE PROCEDURE to start its batch.
        sql.ExecuteBatchCommands("CREATE DATABASE Shop" & vbCrLf & "GO" & vbCrLf & "USE Shop CREATE TABLE Orders(Id int) CREATE VIEW BigOrders AS SELECT Id FROM Orders" &
                                 vbCrLf & "GO" & vbCrLf & "USE Shop" & vbCrLf & "GO" & vbCrLf & "CREATE PROCEDURE orderCount AS SELECT COUNT(*) FROM Orders", vbCrLf & "GO" & vbCrLf, True, Nothing)
        Dim list As New DLSqlServerObjectList(sql) With {.AllDatabases = True}
        Assert.True(list.FillObjectList())
        Dim tree As New TreeView
        Dim serverNode As TreeNode = tree.Nodes.Add("server")
        ' Under the given server node, each database gets Tables, Views and Programmability
        ' folders, and each object in them is named as schema.object.
        list.PopulateTreeView(tree, serverNode)
        Dim shop As TreeNode = serverNode.Nodes("Shop")
        Assert.Equal("database", shop.ImageKey)
        Assert.Equal("table", shop.Nodes("Tables").Nodes("dbo.Orders").ImageKey)
        Assert.Equal("dbo.BigOrders", shop.Nodes("Views").Nodes(0).Text)
        Assert.Equal("code", shop.Nodes("Programmability").Nodes("dbo.orderCount").ImageKey)
        Assert.True(serverNode.IsExpanded)

        ' In Schema style with no parent node, the database goes at the tree root with a node for
        ' each schema, and the objects are listed without their schema, sorted without regard to
        ' case.
        Dim bySchema As New DLSqlServerObjectList(New SqlLib With {.Settings = _server.Settings(database:="Shop")}) With {.TreeFillStyle = DLSqlServerObjectList.TreeFillStyleEnum.Schema}
        bySchema.FillObjectList()
        bySchema.PopulateTreeView(tree, Nothing, False)
        Assert.Equal({"BigOrders", "orderCount", "Orders"}, tree.Nodes("Shop").Nodes("dbo").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        ' A failed login makes FillObjectList return False rather than throw.
        Assert.False(New DLSqlServerObjectList(New SqlLib With {.Settings = _server.Settings("wrong")}).FillObjectList())
    End Sub

End Class
