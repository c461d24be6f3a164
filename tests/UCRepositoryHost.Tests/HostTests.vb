Imports System.Reflection
Imports GalteZaUC.UserControls
Imports UCRepository

''' <summary>A stand-in with a deployed repository holding one server, and the window's registry values pointing at it.</summary>
Public Class HostFixture
    Inherits StandIn

    ''' <summary>
    ''' One window is shown for every test in the class. Tests that change its tree or registry
    ''' values restore them in Finally blocks.
    ''' </summary>
    Public ReadOnly Window As frmRepositoryMain

    Public Sub New()
        mdlMain.InitLog()
        Dim control As New Global.UCRepository.UCRepository With {.LoggerObject = New DLLogger With {.LogType = DLLogger.Log_To.None}}
        control.RepositoryItems.ConnectionSettings = Settings()
        ' Deploys the repository on this StandIn. The registry values below then make the window
        ' read its repository from here, with instant groups off.
        control.DeployRepositoryDatabase(New SqlLib With {.Settings = Settings()})
        Dim reg As New DLRegistry With {.AppName = "MainRepository"}
        reg.SetValue("Server_Address", "127.0.0.1," & Port)
        reg.SetValue("Password", Password)
        reg.SetValue("InstantGroups", "False")
        Dim c As New GalteZaRepository.Repository.DLRepositoryCollection With {.ConnectionSettings = Settings(database:="DLRepository")}
        ' The only server, Local, points back at this StandIn's master database, so connection
        ' checks on it succeed.
        c.ServerSave("Local", New SQLLibConnectionSettings With {.Server_Address = "127.0.0.1", .Server_Port = Port, .Username = "sa", .Password = Password, .Database = "master"})
        Window = New frmRepositoryMain(New DLLogger With {.LogType = DLLogger.Log_To.None})
        Window.Show()
    End Sub

    Public Function Tree() As DLTreeViewExtender
        ' Find with True searches nested controls. Indexing (0) throws when no control has that
        ' name.
        Return CType(Window.UcRepository1.Controls.Find("TreeView1", True)(0), DLTreeViewExtender)
    End Function

    Public Function Control(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Calls a private handler of frmRepositoryMain by name through reflection, so tests can run
    ''' what the window does when the control raises that event.
    ''' </summary>
    Public Sub Raise(handler As String, ParamArray args() As Object)
        GetType(frmRepositoryMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Window, args)
    End Sub
End Class

Public Class HostTests
    Implements IClassFixture(Of HostFixture)

    Private ReadOnly _f As HostFixture

    Public Sub New(f As HostFixture)
        _f = f
    End Sub

    ''' <summary>
    ''' Selects Local under &lt;All&gt;; the tree's nodes are keyed by name.
    ''' </summary>
    Private Function SelectServer() As TreeNode
        Dim node As TreeNode = _f.Tree().Nodes("<All>").Nodes("Local")
        _f.Tree().SelectedNode = node
        Return node
    End Function

    <Fact>
    Public Sub Start_FillsTheTreeFromTheRepository()
        Assert.NotNull(SelectServer())
        ' A server node's Tag holds the server's address.
        Assert.Equal("127.0.0.1", SelectServer().Tag)
    End Sub

    <Fact>
    Public Sub EditServer_LoadsItsDetailsAndSavesChanges()
        SelectServer()
        ' Called with False and the name Local, the handler opens the add/edit dialog on the
        ' existing server, as the loaded port below shows.
        _f.Raise("UcRepository1_RepositoryRequestAddEditServerWindow", False, "Local", "Local", _f.Window.UcRepository1.RepositoryItems)
        Dim dialog As frmAddNewServerDialog = Application.OpenForms.OfType(Of frmAddNewServerDialog).Last()
        Dim auth As DLSQLAuthDialog = dialog.UcRepositoryAddServer1.Controls.OfType(Of DLSQLAuthDialog).First()
        Assert.Equal(CLng(_f.Port), auth.ConnectionSettings.Server_Port)
        _f.Control(Of TextBox)(dialog, "txtServerComments").Text = "edited"
        ' Save and close both writes the comment to the repository and disposes the dialog; the
        ' two asserts check each part.
        _f.Control(Of Ascend.Windows.Forms.DLAlphaButton)(dialog, "btnSaveAndClose").PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.True(dialog.IsDisposed)
        Assert.Equal("edited", _f.Window.UcRepository1.RepositoryItems.serverLoad(Nothing, Nothing, "Local").serverComments)
    End Sub

    <Fact>
    Public Sub ServerInfo_ShowsTheServersDetails()
        ' The info window opens on Local, so its version and CPU count come from the StandIn on
        ' this machine.
        _f.Raise("UcRepository1_RepositoryRequestServerInfo", "Local", _f.Window.UcRepository1.RepositoryItems)
        Dim info As frmRepositoryServerInfo = Application.OpenForms.OfType(Of frmRepositoryServerInfo).Last()
        Assert.StartsWith("Microsoft SQL Server", _f.Control(Of Label)(info, "lblSQLVersion").Text)
        Assert.Equal(Environment.ProcessorCount.ToString, _f.Control(Of Label)(info, "lblNumOfCPU").Text)
        ' Forms opened by the handlers stay open, so each test disposes them itself.
        info.Dispose()
    End Sub

    <Fact>
    Public Sub DatabaseInfo_ShowsTheDatabaseProperties()
        Dim sql As New SqlLib With {.Settings = _f.Settings()}
        _f.Raise("UcRepository1_RepositoryRequestDatabaseInfo", sql, "DLRepository", _f.Window.UcRepository1.RepositoryItems)
        Dim properties As DLDatabaseProperties = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) f.Controls.OfType(Of DLDatabaseProperties)).Last()
        Assert.Equal("DLRepository", _f.Control(Of Label)(properties, "lblDatabaseName").Text)
        Assert.Equal("SIMPLE", _f.Control(Of Label)(properties, "lblRecoveryModel").Text)
        properties.FindForm().Dispose()

        ' A new database with no tables gives the properties window nothing to count.
        sql.ExecuteCommand("CREATE DATABASE Empty")
        Dim boxes As Integer = 0
        ' A 200 ms timer clicks any OK button on an open form and counts each click. A modal
        ' message box would otherwise wait for the user, so a count of zero means no message was
        ' shown.
        Using answer As New Timer With {.Interval = 200, .Enabled = True}
            AddHandler answer.Tick, Sub()
                                        Dim ok As Button = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) f.Controls.OfType(Of Button)).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                                        If ok IsNot Nothing Then
                                            boxes += 1
                                            ok.PerformClick()
                                        End If
                                    End Sub
            _f.Raise("UcRepository1_RepositoryRequestDatabaseInfo", sql, "Empty", _f.Window.UcRepository1.RepositoryItems)
        End Using
        properties = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) f.Controls.OfType(Of DLDatabaseProperties)).Last()
        Assert.Equal(0, boxes)
        ' A database with no tables reports 0 tables.
        Assert.Equal("0", _f.Control(Of Label)(properties, "lblTotalTables").Text)
        properties.FindForm().Dispose()
    End Sub

    <Fact>
    Public Sub AddServer_TheDatabaseFollowsTheServerTypeUntilTheUserChoosesOne()
        _f.Raise("UcRepository1_RepositoryRequestAddEditServerWindow", True, Nothing, Nothing, _f.Window.UcRepository1.RepositoryItems)
        Dim dialog As frmAddNewServerDialog = Application.OpenForms.OfType(Of frmAddNewServerDialog).Last()
        Dim auth As DLSQLAuthDialog = dialog.UcRepositoryAddServer1.Controls.OfType(Of DLSQLAuthDialog).First()
        ' The type box is the combo that lists MySQL. Per the asserts, index 0 gives master, index
        ' 1 gives mysql and index 2 gives postgres.
        Dim serverType As ComboBox = auth.Controls.OfType(Of ComboBox).First(Function(c) c.Items.Contains("MySQL"))
        Assert.Equal("master", auth.ConnectionSettings.Database)
        serverType.SelectedIndex = 1
        Assert.Equal("mysql", auth.ConnectionSettings.Database)
        serverType.SelectedIndex = 2
        Assert.Equal("postgres", auth.ConnectionSettings.Database)
        ' Once the user types a database, changing the type no longer replaces it.
        auth.cboDatabase.Text = "shop"
        serverType.SelectedIndex = 0
        Assert.Equal("shop", auth.ConnectionSettings.Database)
        dialog.Dispose()
    End Sub

    <Fact>
    Public Sub RefreshInstantGroups_ChecksEveryServerAgain_InOneInstantGroupingNode()
        Dim reg As New DLRegistry With {.AppName = "MainRepository"}
        Dim items As GalteZaRepository.Repository.DLRepositoryCollection = _f.Window.UcRepository1.RepositoryItems
        Dim guid As Guid = items.serverLoad(Nothing, Nothing, "Local").serverGuid
        ' Returns every Instant Grouping root node, so the test can check that a refresh does not
        ' add a second one.
        Dim instantGroups As Func(Of List(Of TreeNode)) = Function() _f.Tree().Nodes.Cast(Of TreeNode).Where(Function(n) n.Text = "Instant Grouping").ToList()
        ' Goes from the last Instant Grouping node to its By Status child and returns the name of
        ' the status group holding Local, or Nothing if none holds it yet.
        Dim statusOfLocal As Func(Of String) = Function() instantGroups().LastOrDefault()?.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "By Status").Nodes.Cast(Of TreeNode).FirstOrDefault(Function(g) g.Nodes.ContainsKey("Local"))?.Name
        ' The status groups are not filled at once, so this polls up to 300 times, 100 ms apart
        ' (about 30 seconds). DoEvents lets the window process its pending messages between
        ' checks.
        Dim waitFor As Func(Of String, Boolean) = Function(status)
                                                       For i As Integer = 1 To 300
                                                           If statusOfLocal() = status Then Return True
                                                           Application.DoEvents()
                                                           Threading.Thread.Sleep(100)
                                                       Next
                                                       Return False
                                                   End Function
        Try
            reg.SetValue("InstantGroups", "True")
            _f.Window.UcRepository1.FillTree()
            Assert.True(waitFor("Online"))
            ' Saving Local under its guid with the wrong password makes the next check report
            ' Login Failed.
            items.ServerSave("Local", _f.Settings(password:="wrong"), Nothing, guid)
            ' Invokes the control's private refresh handler directly, as a menu click would.
            GetType(Global.UCRepository.UCRepository).GetMethod("mnuMain_RefreshInstantGroups_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_f.Window.UcRepository1, {Nothing, EventArgs.Empty})
            Assert.True(waitFor("Login Failed"))
            Assert.Single(instantGroups())
            Assert.Equal("Login Failed", items.serverLoadDr(guid)("LastConnectionStatus"))
        Finally
            ' Restores the right password, turns instant groups off and refills the tree, so later
            ' tests see the usual tree.
            items.ServerSave("Local", _f.Settings(), Nothing, guid)
            reg.SetValue("InstantGroups", "False")
            _f.Window.UcRepository1.FillTree()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectWith_LaunchesTheToolsWithTheServer()
        Dim log As String = Path.GetTempFileName()
        ' STUB_LOG names the file that the record program writes its command lines to. Both tools
        ' are pointed at that program: SSMS through App Paths and ClipTable through InitReg.
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Dim record As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "programs", "record"))
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\Ssms.exe")
            key.SetValue("", record)
        End Using
        Call New GalteZa.Common.DLProjectWrapper().InitReg("ClipTable", record)
        SelectServer()
        Dim items As List(Of ToolStripItem) = _f.Window.TreeContextMenu.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(i) i.DropDownItems.Cast(Of ToolStripItem)).ToList()
        items.First(Function(i) i.Name = "cMenu_Connect_SSMS").PerformClick()
        items.First(Function(i) i.Name = "cMenu_Connect_ClipTable").PerformClick()
        Dim guid As Guid = _f.Window.UcRepository1.RepositoryItems.serverLoad(Nothing, Nothing, "Local").serverGuid
        ' The tools run as separate processes, so this waits up to about 5 seconds for two lines
        ' in the log.
        For i As Integer = 1 To 50
            If File.ReadAllLines(log).Length >= 2 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' SSMS gets the server, user and database, while ClipTable gets only /connect: with the
        ' server's guid in braces.
        Assert.Equal({$"record -S 127.0.0.1,{_f.Port} -U sa -d master", $"record /connect:{{{guid}}}"}, File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub Search_StepsOnlyThroughTheLastSearchsResults_AndAPickLeavesTheSuggestionsClosed()
        For Each name As String In {"SearchA1", "SearchA2", "SearchB3"}
            ' Three servers whose names share the prefix Search; two of them also share SearchA.
            _f.Window.UcRepository1.RepositoryItems.ServerSave(name, New SQLLibConnectionSettings With {.Server_Address = name})
        Next
        _f.Window.UcRepository1.FillTree(True)
        Dim box As TextBox = _f.Control(Of TextBox)(_f.Window.UcRepository1, "txtSuperSearch")
        Dim nextButton As Ascend.Windows.Forms.DLAlphaButton = _f.Control(Of Ascend.Windows.Forms.DLAlphaButton)(_f.Window.UcRepository1, "btnSearchNavigateNext")
        Dim search As Action(Of String) = Sub(text)
                                              box.Text = text
                                              ' Runs the search as an Enter key-up would, through
                                              ' the private handler.
                                              GetType(Global.UCRepository.UCRepository).GetMethod("txtSuperSearch_KeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_f.Window.UcRepository1, {box, New KeyEventArgs(Keys.Enter)})
                                          End Sub
        search("zzz")
        Assert.Equal("0", _f.Control(Of Label)(_f.Window.UcRepository1, "lblNumSearchResults").Text)
        ' Next with zero results must not fail.
        nextButton.PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        search("Search")
        ' "Search" matches all three servers. Two Next clicks reach SearchB3, and Shift+comma
        ' steps back to SearchA2.
        nextButton.PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        nextButton.PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("SearchB3", _f.Tree().SelectedNode.Name)
        GetType(Global.UCRepository.UCRepository).GetMethod("UCRepository_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_f.Window.UcRepository1, {Nothing, New KeyEventArgs(Keys.Oemcomma Or Keys.Shift)})
        Assert.Equal("SearchA2", _f.Tree().SelectedNode.Name)
        ' "SearchA" matches only SearchA1 and SearchA2. One Next lands on SearchA2, the second of
        ' this search's results, not on a result of the previous search.
        search("SearchA")
        nextButton.PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal("SearchA2", _f.Tree().SelectedNode.Name)

        ' Setting the text alone opens the suggestion list.
        box.Text = "SearchA"
        Dim suggestions As DLIntellisenseBox = _f.Control(Of DLIntellisenseBox)(_f.Window.UcRepository1, "DlIntellisenseBox1")
        Assert.True(suggestions.Visible)
        Dim list As ListBox = suggestions.Controls.OfType(Of ListBox).Single()
        list.SelectedIndex = 1
        ' Enter on the second suggestion puts SearchA2 in the box, closes the list and selects
        ' that server in the tree.
        GetType(ListBox).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal("SearchA2", box.Text)
        Assert.False(suggestions.Visible)
        Assert.Equal("SearchA2", _f.Tree().SelectedNode.Name)
    End Sub

    <Fact>
    Public Sub DynamicFonts_WithNoGroup_StillShowTheTree()
        _f.Window.UcRepository1.UseDynamicFonts = True
        Try
            _f.Window.UcRepository1.FillTree()
            Assert.True(_f.Tree().Visible)
            ' With dynamic fonts the item height is twice the font size, rounded by CInt, so a
            ' 9-point font gives 18.
            Assert.Equal(CInt(_f.Tree().Font.Size * 2), _f.Tree().ItemHeight)
        Finally
            ' Dynamic fonts are switched off and the tree refilled, so other tests get the usual
            ' layout.
            _f.Window.UcRepository1.UseDynamicFonts = False
            _f.Window.UcRepository1.FillTree()
        End Try
    End Sub

    <Fact>
    Public Sub Configuration_SavesTheRepositoryDatabaseItFinds()
        Dim reg As New DLRegistry With {.AppName = "MainRepository"}
        ' A second StandIn holds a Catalogue database with a repositoryVersion table, which the
        ' config dialog must find and save as the repository.
        Using other As New StandIn()
            Dim sql As New SqlLib With {.Settings = other.Settings()}
            sql.ExecuteCommand("CREATE DATABASE Catalogue")
            sql.Settings = other.Settings(database:="Catalogue")
            sql.ExecuteCommand("CREATE TABLE repositoryVersion ([Version] float)")
            Dim config As New UCRepositoryConfig(New DLLogger With {.LogType = DLLogger.Log_To.None})
            ' Only the address with port, the user and the password are given. No database is
            ' named, so the saved Database value must come from the search.
            _f.Control(Of DLSQLAuthDialog)(config, "DlsqlAuthDialog1").ConnectionSettings = New SQLLibConnectionSettings With {.Server_Address = "127.0.0.1," & other.Port, .Username = "sa", .Password = StandIn.Password}
            Try
                GetType(UCRepositoryConfig).GetMethod("_SaveButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(config, Nothing)
                Assert.Equal("127.0.0.1," & other.Port, reg.GetValue("Server_Address", ""))
                Assert.Equal("Catalogue", reg.GetValue("Database", ""))
            Finally
                ' These registry values are shared with the fixture's window, so they are set back
                ' to the fixture's StandIn and DLRepository.
                reg.SetValue("Server_Address", "127.0.0.1," & _f.Port)
                reg.SetValue("Database", "DLRepository")
                reg.SetValue("InstantGroups", "False")
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CopyConnectionString_PutsTheSelectedServersOnTheClipboard()
        SelectServer()
        Dim items As List(Of ToolStripItem) = _f.Window.TreeContextMenu.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(i) i.DropDownItems.Cast(Of ToolStripItem)).ToList()
        items.OfType(Of ToolStripMenuItem).First(Function(i) i.Name = "CopyConnectionStringToClipboardToolStripMenuItem").PerformClick()
        ' The copied connection string must contain the selected server's address and port.
        Assert.Contains($"127.0.0.1,{_f.Port}", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub Zoom_ChangesTheTreeFontAndKeepsItInTheRegistry()
        Dim size As Single = _f.Tree().Font.Size
        Dim reg As New DLRegistry With {.AppName = "MainRepository"}
        _f.Control(Of Ascend.Windows.Forms.DLAlphaButton)(_f.Window.UcRepository1, "btnZoomIn").PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        ' Each zoom step changes the font by one point and stores the whole-number size in the
        ' registry as TreeFontSize.
        Assert.Equal(size + 1, _f.Tree().Font.Size)
        Assert.Equal(CInt(size + 1), CInt(reg.GetValue("TreeFontSize", 0)))
        _f.Control(Of Ascend.Windows.Forms.DLAlphaButton)(_f.Window.UcRepository1, "btnZoomOut").PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal(size, _f.Tree().Font.Size)
        Assert.Equal(CInt(size), CInt(reg.GetValue("TreeFontSize", 0)))
    End Sub

    <Fact>
    Public Sub Select_ReportsTheServer_OrInMultipleSelectionTheCheckedServers_AndOKCloses()
        ' A separate window is used, so closing it on OK leaves the fixture's window open.
        Dim window As New frmRepositoryMain(New DLLogger With {.LogType = DLLogger.Log_To.None})
        window.Show()
        Dim tree As DLTreeViewExtender = _f.Control(Of DLTreeViewExtender)(window, "TreeView1")
        Dim one As String = Nothing
        Dim many As List(Of String) = Nothing
        AddHandler window.RepositoryItemSelected, Sub(type, server, group) one = server.serverLogicalname
        AddHandler window.RepositoryItemsSelected, Sub(type, servers) many = servers.Select(Function(x) x.serverLogicalname).ToList()
        Dim local As TreeNode = tree.Nodes("<All>").Nodes("Local")
        tree.SelectedNode = local
        ' With multiple selection off, a double-click on a server node raises
        ' RepositoryItemSelected with that server.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {EventArgs.Empty})
        Assert.Equal("Local", one)

        window.MultipleSelection = True
        local.Checked = True
        ' With multiple selection on, checked nodes go through the after-check handler. OK then
        ' reports them through RepositoryItemsSelected and closes the window.
        GetType(TreeView).GetMethod("OnAfterCheck", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tree, {New TreeViewEventArgs(local, TreeViewAction.ByMouse)})
        _f.Control(Of Ascend.Windows.Forms.DLAlphaButton)(window, "btnSelectOK").PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
        Assert.Equal({"Local"}, many)
        Assert.True(window.IsDisposed)
    End Sub

    <Fact>
    Public Sub ControlCalls_ForOtherHosts()
        Dim control As Global.UCRepository.UCRepository = _f.Window.UcRepository1
        _f.Tree().SelectedNode = _f.Tree().Nodes("<All>")
        ' FocusOnServer moves the selection from <All> to the named server's node.
        control.FocusOnServer("Local")
        Assert.Equal("Local", _f.Tree().SelectedNode.Name)
        Dim guid As Guid = control.RepositoryItems.serverLoad(Nothing, Nothing, "Local").serverGuid
        ' A /connect:{guid} argument loads that server, and an unknown guid gives Nothing.
        Assert.Equal("Local", control.ServerLoadFromCommandLineArgs({$"/connect:{{{guid}}}"}).serverLogicalname)
        Assert.Null(control.ServerLoadFromCommandLineArgs({$"/connect:{{{Guid.NewGuid()}}}"}))
        control.selectedServers = New List(Of String) From {"Local"}
        Dim servers As SQLLibMultiplier = control.getSelectedServersAsSQLLibMultiplierObject(True, 5)
        ' Column 2 of the status table holds the state text, which is Online for the reachable
        ' Local server.
        Assert.Equal("Online", servers.ValidateConnectionStatus().Rows(0)(2))
        control.selectedServers = Nothing
        ' With no servers chosen, the databases are listed under the selected Local node, and they
        ' include master.
        control.ExpandDatabaseObjects()
        Assert.Contains("master", _f.Tree().SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' After RequestTermination, FillTree must still rebuild the tree with Local under <All>.
        control.RequestTermination()
        control.FillTree()
        Assert.NotNull(_f.Tree().Nodes("<All>").Nodes("Local"))
    End Sub

End Class
