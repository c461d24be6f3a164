' Wires the repository tree's search, keyboard shortcuts, context menus and ribbon buttons to
' actions on the current selection, and turns repository collection events into tree reloads and
' progress-bar updates. Most actions read the shared selectedServer and selectedGroup state. They
' then either raise an event so the host opens an add/edit or configuration window, or call
' _RepositoryItems directly. Search runs through TreeView1.FindAll, and _SearchResultsTagNext
' steps through the tree's highlighted nodes with the _NodeNavigator index. The public getters
' turn the selected servers or the whole repository into SqlLib or SQLLibMultiplier objects, which
' the version and status sweeps reuse to fill DT_ServersByVersion and DT_ServersByStatus.
Imports Ascend
Imports GalteZa.SQLLibConnectionSettings
Imports System.Data.SqlClient
Imports GalteZa.Effects
Imports GalteZa
Imports UCRepository.GalteZaRepository
Imports GalteZa.DLLogger
Imports GalteZa.DlgQueryResultViewer
Imports GalteZa.Imaging
Imports GalteZa.Interfaces.DLGlobalInterfaces

Partial Public Class UCRepository
    Inherits UserControl

    ''' <summary>
    ''' Exact mode highlights every node at any depth whose key equals NodeName and clears nothing.
    ''' Contains mode scans a single level of nodes: it colours the matches and resets the colours
    ''' and marker on every other node at that level.
    ''' </summary>
    <Obsolete>
    Private Sub FindAndHighlight(bSearchContains As Boolean, NodeName As String, HLColor As Color, Optional selectFirstItem As Boolean = True)
        Try
            ' FX is created on the first call and reused on later calls, because it is needed to
            ' derive the highlight text colour.
            If FX Is Nothing Then
                FX = New DLEffects(PW)
            End If

            Dim ThisNodeColl As TreeNodeCollection
            ' TopNode is the first visible node, so in grouped mode only its direct children are
            ' scanned, not the whole tree.
            If TreeShowGroups Then
                ThisNodeColl = TreeView1.TopNode.Nodes
            Else
                ThisNodeColl = TreeView1.Nodes
            End If

            If Not bSearchContains Then
                ' FindAndHighlight- Deprecated. Since TreeViewExtensions changed to isFound field
                'Try to locate and highlight this name
                Dim tNodes() As TreeNode = TreeView1.Nodes.Find(NodeName, True)
                ' Find with searchAllChildren True matches on node Name (the key), not on the
                ' displayed Text.
                For Each tn As TreeNode In tNodes
                    tn.BackColor = HLColor
                    tn.EnsureVisible()
                Next
            Else
                ' Search Contains
                Dim bMarkedFirst As Boolean = False 'track if we've already marked & highlighted the first item

                Dim tn As TreeNode
                For Each tn In ThisNodeColl
                    ' Both sides are lowered for a case-insensitive match; an empty NodeName
                    ' matches every node, because Contains("") is True.
                    If LCase(tn.Text).Contains(LCase(NodeName)) Then
                        tn.BackColor = HLColor
                        ' Each colour channel is derived separately from the highlight channel and
                        ' black's channel (0) with the factor 50, then recombined as an opaque
                        ' colour, so the text follows the highlight.
                        Dim DiffR As Byte = FX.CalcColorDiff(HLColor.R, Color.Black.R, 50)
                        Dim DiffG As Byte = FX.CalcColorDiff(HLColor.G, Color.Black.G, 50)
                        Dim DiffB As Byte = FX.CalcColorDiff(HLColor.B, Color.Black.B, 50)

                        tn.ForeColor = Color.FromArgb(255, DiffR, DiffG, DiffB)
                        ' Tag It
                        With tn
                            ' The marker is appended without checking, so a node matched by
                            ' repeated searches collects several copies; the Replace below strips
                            ' all of them at once.
                            .Tag += "/hl/"
                            'Select first item
                            If selectFirstItem And bMarkedFirst = False Then
                                ' Only the first match is selected, so focus lands on one result
                                ' even when many are highlighted.
                                TreeView1.SelectedNode = tn
                                bMarkedFirst = True
                            End If

                            .EnsureVisible()
                        End With
                    Else
                        ' Non-matches get the tree's own colours and lose the marker, which clears
                        ' the results of an earlier search at this level.
                        tn.BackColor = TreeView1.BackColor
                        tn.ForeColor = TreeView1.ForeColor
                        tn.Tag = Replace(tn.Tag, "/hl/", "")
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors are logged without being rethrown, so a failed search leaves whatever partial
            ' highlighting was already applied.
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try
    End Sub

#Region "DL Custom Search Highlight"

    ''' <summary>
    ''' Mark connected servers for quicker access
    ''' </summary>

    Private Sub MarkConnectedServers()
        ' The root node uses "Connected Servers" as both key and text; Tree_AddServerToOpened and
        ' Tree_RemoveServerFromOpened look it up by that key, so it must exist before they run.
        If TreeShowConnectedGroup Then
            With TreeView1.Nodes.Add("Connected Servers", "Connected Servers")
                .ImageKey = "Group_Green"
                .SelectedImageKey = "Group_Green"
                .ForeColor = Color.DarkGreen
                If UseDynamicFonts Then
                    ' Dynamic fonts use a fixed 12 pt here, independent of the tree's current font
                    ' size.
                    .NodeFont = New Font(TreeView1.Font.FontFamily, 12, FontStyle.Regular)
                End If
            End With
        End If

    End Sub

    Private Sub Tree_RemoveServerFromOpened(ByVal StripeName As String)
        ' Requires both the Connected Servers node and a child keyed StripeName; indexing by a
        ' missing key yields Nothing, and calling Remove on it throws.
        TreeView1.Nodes("Connected Servers").Nodes(StripeName).Remove()
    End Sub

    Private Sub Tree_AddServerToOpened(ByVal StripeName As String)

        ' An empty name is skipped. The name serves as both key and text, so removal by the same
        ' string finds the node; adding a name twice creates two nodes with one key.
        If StripeName <> "" Then
            TreeView1.Nodes("Connected Servers").Nodes.Add(StripeName, StripeName)
        End If

    End Sub

    ''' <summary>
    ''' Change fonts in the treeview
    ''' </summary>
    ''' <param name="NodeName">The nodename for which to change the font</param>
    Private Sub ChangeNodeFont(ByVal NodeName As String)
        Dim FoundNodes() As TreeNode

        FoundNodes = TreeView1.Nodes.Find(NodeName, True)
    End Sub


    Private Sub cMenu_Tree_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cMenu_Tree.Opening
        Try

            ' Menu visibility is recomputed from the current selection every time the menu opens.
            EnableDisableMenuByContext()

        Catch ex As Exception
            ReportError(ex, "cMenu_Tree_Opening", LogSeverity_Enum.Error, False, Nothing)
        End Try
    End Sub


    Private Sub cMenu_Server_Click(sender As Object, e As System.EventArgs) Handles cMenu_Server.Click, cMenu_Group.Click
        ' Both the server and group entries connect with False; the Enter key in TreeView1_KeyUp
        ' passes True instead.
        ConnectToSelectedItems(sender, e, False)
    End Sub

    ''' <summary>
    ''' Focus to treeview
    ''' </summary>
    Private Sub txtSuperSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSuperSearch.KeyDown
        ' Shift with period or comma moves focus to the tree and suppresses the keystroke, so the
        ' character is not typed into the search box; Global_Control_KeyDown also receives this
        ' key and steps through results.
        If (e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Oemcomma) And e.Shift = True Then
            e.SuppressKeyPress = True
            TreeView1.Focus()
        End If
    End Sub


    Private Sub mnuMain_Reload_Click(sender As Object, e As System.EventArgs) Handles mnuMain_Reload.Click
        ' Passing False, False requests a full reload, as the refresh button does.
        FillTree(False, False)
    End Sub


#Region "TreeView Drag and Drop"
    Private Sub TreeView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseDown


    End Sub

#End Region


#End Region

    Private Sub _AddNewServerWindow(enforceInsert As Boolean)
        Try
            ' No server names are passed, so the host treats the request as a new server;
            ' enforceInsert is forwarded unchanged.
            RaiseEvent RepositoryRequestAddEditServerWindow(enforceInsert, Nothing, Nothing, _RepositoryItems)
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' EditServerWindow
    ''' </summary>
    ''' <param name="serverName"></param>
    Private Sub _doEditExistingServer(serverName As String)
        Try

            ' The same server name fills both name arguments, and False marks an edit rather than
            ' an insert.
            RaiseEvent RepositoryRequestAddEditServerWindow(False, serverName, serverName, _RepositoryItems)

        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub

    Private Sub _DoAddNewGroup(Optional ParentGroup As String = Nothing)
        ' Nothing as the group asks the host for a new group; _DoEditExistingGroup passes
        ' selectedGroup instead.
        RaiseEvent RepositoryRequestAddEditGroupWindow(Nothing, _RepositoryItems)
    End Sub
    Private Sub _DoEditExistingGroup()
        RaiseEvent RepositoryRequestAddEditGroupWindow(selectedGroup, _RepositoryItems)
    End Sub

    ''' <summary>
    ''' A selected server takes precedence over a selected group; with neither selected, nothing
    ''' happens.
    ''' </summary>
    Private Sub getItemProperties()
        'Config Servers
        If selectedServer <> "" Then
            _doEditExistingServer(selectedServer)
            Exit Sub
        End If
        If selectedGroup <> "" Then
            _DoEditExistingGroup()
            Exit Sub
        End If

    End Sub


    Private Sub btnAddServer_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnAddServer.ButtonClick
        _AddNewServerWindow(True)
    End Sub

    Private Sub DoEvents()
        Try
            ' Wrapped so the progress handlers can pump messages while long repository work runs;
            ' any exception is logged.
            Application.DoEvents()
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Global_Control_KeyDown also handles this control's KeyDown, so a change to these bindings
    ''' should be checked against that handler too.
    ''' </summary>
    Private Sub UCRepository_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            'Delete
            If e.KeyCode = Keys.Delete Then
                _confirmDeleteServer()
            End If

            If e.KeyCode = Keys.OemPeriod And e.Shift Then _SearchResultsTagNext(True)
            If e.KeyCode = Keys.Oemcomma And e.Shift Then _SearchResultsTagNext(False)
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try


    End Sub

    Private Sub UCRepository_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' A registry-init failure is logged and Load continues to the lines below.
            _InitReg()
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

        mnuMain_Version_Disabled.Text = "Shared Repository v" & My.Settings.LatestRepositoryVersion

        ' Defaults to the tree's current size; CInt rounds, so for example 8.25 becomes 8, which
        ' later selects the 16x16 image list. False avoids writing the value straight back.
        Dim RegTreeSize As Integer = CInt(Reg.GetValue("TreeFontSize", TreeView1.Font.Size, False))
        setTreeFontSize(RegTreeSize, False)

        ' Focus plus Select leaves the search box ready for typing as soon as the control appears.
        txtSuperSearch.Focus()
        txtSuperSearch.Select()
    End Sub

    Private Sub btnRefresh_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnRefresh.ButtonClick
        FillTree(False, False)
    End Sub
#Region "Ribbon Button Actions"
    Private Sub _showConfig()
        RaiseEvent RepositoryRequestConfig()
    End Sub
    Private Sub btnMore_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnMore.ButtonClick

        _showConfig()

    End Sub
    Private Sub ServerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ServerToolStripMenuItem.Click
        'Add New Server
        _AddNewServerWindow(True)

    End Sub

    Private Sub DeleteServerToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteServerToolStripMenuItem.Click, btnDelete.ButtonClick
        ' The menu item and the ribbon Delete button share one path.
        _DoDeleteSelectedObject()
    End Sub

    Private Sub _DoDeleteSelectedObject()
        Try
            ' Nothing and "" both count as no selection here, and a selected server wins over a
            ' group.
            If selectedServer IsNot Nothing And selectedServer <> "" Then
                _confirmDeleteServer()
                Exit Sub
            End If

            If selectedGroup IsNot Nothing And selectedGroup <> "" Then
                _confirmDeleteGroup()
            End If
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Stepping is clamped, not wrapped. With 3 highlighted nodes the index stops at 2 going
    ''' forward and at 0 going back. A search starts the index again at its first result.
    ''' </summary>
    Private Sub _SearchResultsTagNext(Optional bMoveForward As Boolean = True)
        If TreeView1.HighlightedNodes IsNot Nothing Then
            Dim lHlNodes As List(Of TreeNode) = TreeView1.HighlightedNodes
            If bMoveForward Then
                If _NodeNavigator < lHlNodes.Count - 1 Then _NodeNavigator += 1
            Else
                If _NodeNavigator > 0 Then _NodeNavigator -= 1
            End If
            ' The selected node comes from the tree's highlight list; EnsureVisible expands
            ' parents and scrolls so the result is on screen.
            TreeView1.SelectedNode = lHlNodes(_NodeNavigator)
            TreeView1.SelectedNode.EnsureVisible()

            ' Only the local reference is cleared; the list itself stays with the tree.
            lHlNodes = Nothing
        End If
        'Find all entries with tag next
    End Sub

    Private Sub btnSearchNavigateNext_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnSearchNavigateNext.ButtonClick
        _SearchResultsTagNext()
    End Sub

    Private Sub btnSearchNavigatePrev_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnSearchNavigatePrev.ButtonClick
        _SearchResultsTagNext(False)
    End Sub

    Private Sub Global_Control_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, TreeView1.KeyDown, txtSuperSearch.KeyDown
        Try
            ' Delete acts only while the tree has focus, so Delete in the search box still edits
            ' the text.
            If e.KeyCode = Keys.Delete And TreeView1.Focused Then
                _DoDeleteSelectedObject()
            End If
            If e.KeyCode = Keys.OemPeriod And e.Shift Then _SearchResultsTagNext(True)
            If e.KeyCode = Keys.Oemcomma And e.Shift Then _SearchResultsTagNext(False)


            ' Alt+A opens a new server, Alt+G a new group and Alt+S focuses the search box,
            ' whichever of the three controls has focus.
            If e.KeyCode = Keys.A And e.Alt Then
                _AddNewServerWindow(True)
            End If
            If e.KeyCode = Keys.G And e.Alt Then
                _DoAddNewGroup(Nothing)
            End If

            If e.KeyCode = Keys.S And e.Alt Then
                txtSuperSearch.Focus()
            End If
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub

    Private Sub TreeView1_QueryContinueDrag(sender As System.Object, e As System.Windows.Forms.QueryContinueDragEventArgs) Handles TreeView1.QueryContinueDrag

    End Sub


    Private Sub TreeView1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseMove
        ' Pointer coordinates are shown as "X.Y", for example "120.45".
        txtMouseXY.Text = e.X & "." & e.Y
    End Sub

    Private Sub _RepositoryItems_RepositoryChanged(NewState As Repository.DLRepositoryCollection.RepositoryState_Enum, WhichObjects As Repository.DLRepositoryCollection.RepositoryType_Enum) Handles _RepositoryItems.RepositoryChanged
        ' Only StateChanged triggers a reload: a group change reloads groups only (True), any
        ' other object type reloads the whole tree, and other states are ignored.
        Select Case NewState
            Case Repository.DLRepositoryCollection.RepositoryState_Enum.StateChanged

                Select Case WhichObjects
                    Case Repository.DLRepositoryCollection.RepositoryType_Enum.Groups
                        FillTree(True, False)   'Reload only groups
                    Case Else
                        'Reload Entire Tree
                        FillTree(False, False)

                End Select
            Case Else
        End Select
    End Sub

    Private Sub btnEditServer_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnEditServer.ButtonClick
        getItemProperties()
    End Sub


    Private Sub mnuEditObjectDetails_Click(sender As System.Object, e As System.EventArgs) Handles mnuEditObjectDetails.Click
        getItemProperties()
    End Sub


    Private Sub txtSuperSearch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSuperSearch.KeyUp
        ' Enter with non-empty text runs the search, shows the hit count and moves focus to the
        ' tree so the Shift-period and Shift-comma keys can step through results.
        If e.KeyCode = Keys.Enter And txtSuperSearch.Text <> "" Then
#Region "Find All"
            Dim Found As List(Of TreeNode)
            Found = TreeView1.FindAll(txtSuperSearch.Text, True, False, True, False, Nothing, True, True, True, True, True, True, False, True, 0)
            lblNumSearchResults.Text = Found.Count
            TreeView1.Select()
#End Region
        End If
    End Sub

    Private Sub txtSuperSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSuperSearch.TextChanged
        _searchSuggestionsPopup()

    End Sub

    Private Sub _searchSuggestionsPopup()
        Dim loc As Point
        ' The popup sits 14 px right of the box's left edge and 14 px below the search panel. For
        ' example, Left 10, Top 0 and Height 30 give (24, 44).
        loc.X = txtSuperSearch.Left + 14

        loc.Y = pSearchPanel.Top + pSearchPanel.Height + 14

        DlIntellisenseBox1.Popup(txtSuperSearch.Text, loc)
    End Sub

    Private Sub DlIntellisenseBox1_intellisenseItemSelected(itemKey As String) Handles DlIntellisenseBox1.intellisenseItemSelected
        ' The caret moves to the end and the search reruns with the Enter arguments, but the hit
        ' count and focus are left unchanged.
        txtSuperSearch.Text = itemKey
        txtSuperSearch.SelectionStart = txtSuperSearch.TextLength
        TreeView1.FindAll(txtSuperSearch.Text, True, False, True, False, Nothing, True, True, True, True, True, True, False, True, 0)
    End Sub


    Private Sub mnuRepositoryConfiguration_Click(sender As System.Object, e As System.EventArgs) Handles mnuRepositoryConfiguration.Click, mnuMain_Configuration.Click
        _showConfig()
    End Sub

    Private Sub GroupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GroupToolStripMenuItem.Click
        ' The current group is passed, though _DoAddNewGroup raises its event with Nothing as the
        ' group either way.
        _DoAddNewGroup(selectedGroup)
    End Sub

    Private Sub btnAddGroup_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnAddGroup.ButtonClick
        _DoAddNewGroup(selectedGroup)

    End Sub

    Public Sub AssignServerToGroup_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub fillGroupsSubMenu()
        Dim x As Integer


        ' The submenu is rebuilt from DT_Groups on each call; Clear drops the old items before new
        ' ones are added from the GroupName column.
        If DT_Groups IsNot Nothing Then
            mnuAssignServerToGroup.DropDownItems.Clear()
            For x = 0 To DT_Groups.Rows.Count - 1

                Dim subitm As ToolStripItem = mnuAssignServerToGroup.DropDownItems.Add(CStr(DT_Groups.Rows(x).Item("GroupName")))
                ' Each new item gets the shared click handler, which reads the group name from the
                ' item's text.
                AddHandler subitm.Click, AddressOf mnuAssignServerToGroup_Click

            Next
        Else
            ReportError(New Exception("Oops! DT_Groups is still empty"), "", LogSeverity_Enum.Error, False, Nothing)
        End If

    End Sub

    Private Sub DlWindowTitle1_Close_MouseClick(sender As System.Object, e As System.EventArgs) Handles DlWindowTitle1.Close_MouseClick
        RaiseEvent Closed()
    End Sub

    Private Sub mnuAssignServerToGroup_Click(sender As Object, e As EventArgs)
        Dim sGroup As String

        ' The DirectCast requires the sender to be a ToolStripMenuItem; the item's text is the
        ' group name passed to the repository.
        sGroup = DirectCast(sender, ToolStripMenuItem).Text
        _RepositoryItems.serverGroupAssign(selectedServer, sGroup)

    End Sub

    Private Sub mnuUnassignServerFromGroup_Click(sender As System.Object, e As System.EventArgs) Handles mnuUnassignServerFromGroup.Click
        ' The parent node's Tag is used as the group name; a server node with no parent is left as
        ' it is.
        If TreeView1.SelectedNode.Parent IsNot Nothing Then
            Dim sGroup As String

            sGroup = TreeView1.SelectedNode.Parent.Tag
            _RepositoryItems.serverGroupUnassign(selectedServer, sGroup)
        End If
    End Sub

    Private Sub EnableDisableMenuByContext()
        Dim sImageName As String
        ' Server-only items show whenever selectedServer is not Nothing; an empty string counts as
        ' selected here, unlike in the delete and edit paths.
        If selectedServer IsNot Nothing Then
            mnuAssignServerToGroup.Visible = True
            mnuUnassignServerFromGroup.Visible = True
            ServerInfoToolStripMenuItem.Visible = True
        Else
            mnuAssignServerToGroup.Visible = False
            mnuUnassignServerFromGroup.Visible = False
            ServerInfoToolStripMenuItem.Visible = False
        End If


        If TreeView1.SelectedNode IsNot Nothing Then
            sImageName = TreeView1.SelectedNode.ImageKey
            ' The node's image key decides which connect entry is shown; any other key leaves both
            ' entries as they were.
            Select Case sImageName
                Case "Server", "Server_Opened"
                    cMenu_Server.Visible = True
                    cMenu_Group.Visible = False
                    Exit Sub
                Case "Group"
                    cMenu_Server.Visible = False
                    cMenu_Group.Visible = True
                    Exit Sub
                Case Else
            End Select
        End If
    End Sub

    Private Sub _RepositoryItems_RepositoryDeployCompleted() Handles _RepositoryItems.RepositoryDeployCompleted
        ' Events may arrive on a worker thread, so the handler queues itself onto the UI thread
        ' with BeginInvoke and returns at once.
        If pbProgress.InvokeRequired Then
            pbProgress.BeginInvoke(Sub()
                                       _RepositoryItems_RepositoryDeployCompleted()
                                   End Sub)
            Exit Sub
        End If

        Try
            pProgressbarPanel.Visible = False

        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub

    Private Sub _RepositoryItems_RepositoryDeployStarted() Handles _RepositoryItems.RepositoryDeployStarted
        If pbProgress.InvokeRequired Then
            pbProgress.BeginInvoke(Sub()
                                       _RepositoryItems_RepositoryDeployStarted()
                                   End Sub)
            Exit Sub
        End If

        Try
            pProgressbarPanel.Visible = True

        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' percent must lie within pbProgress's Minimum..Maximum, because the Value setter rejects
    ''' anything outside that range.
    ''' </summary>
    Private Sub _RepositoryItems_SQLExecutionProgress(Item As Integer, OutOfItem As Integer, percent As Integer) Handles _RepositoryItems.SQLExecutionProgress
        If pbProgress.InvokeRequired Then
            pbProgress.BeginInvoke(Sub()
                                       pbProgress.Value = percent
                                       pbProgress.Refresh()
                                       DoEvents()
                                   End Sub)
            Exit Sub
        End If

        pbProgress.Value = percent
        pbProgress.Refresh()
        DoEvents()
    End Sub


    Private Sub setTreeFontSize(Optional newsize As Integer = 0, Optional SaveToRegistry As Boolean = True)

        Try
            ' Zero means "use the stored size", read with a default of 12 and never saved back; an
            ' explicit size is saved only when SaveToRegistry is True.
            If newsize = 0 Then
                newsize = CInt(Reg.GetValue("TreeFontSize", 12, True))
            Else
                If newsize = 0 Then newsize = 12
                If SaveToRegistry Then Reg.SetValue("TreeFontSize", newsize, Microsoft.Win32.RegistryValueKind.DWord)
            End If

            Dim myFFamily As FontFamily = TreeView1.Font.FontFamily

            ' Sizes below 11 use the 16x16 icons, so 10 gets small icons and 11 gets ImageList1.
            If newsize < 11 Then
                TreeView1.ImageList = ImageList1_16x16
            Else
                TreeView1.ImageList = ImageList1
            End If

            ' The new font keeps the family but uses the default style, so bold or italic on the
            ' old font is not carried over.
            TreeView1.Font = New Font(myFFamily, newsize)
        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try


    End Sub

    Private Sub btnZoomIn_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnZoomIn.ButtonClick
        ZoomIn()
    End Sub

    Private Sub btnZoomOut_ButtonClick(sender As System.Object, e As System.EventArgs) Handles btnZoomOut.ButtonClick
        ZoomOut()
    End Sub

    Private Sub TreeView1_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeView1.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter connects only when the setting allows it and a server is selected, passing
            ' True where the menu path passes False.
            If EnterActsAsDoubleClick Then
                If selectedServer <> "" Then
                    ConnectToSelectedItems(sender, e, True)
                End If
            End If
        End If
    End Sub

    'Gets Selected Servers
    Public Function getSelectedServersAsSQLLibMultiplierObject(Optional ignoreDefaultDatabase As Boolean = False, Optional forceTimeoutSec As Integer = -1) As SQLLibMultiplier
        ' One SqlLib is built per name in selectedServers, with settings loaded by name. If one
        ' load fails, the loop stops but the servers added so far are still returned.
        Dim selectedServersMultiplier As New SQLLibMultiplier(PW.myLogger)
        Try

            For Each SerVal In selectedServers
                Dim tSqlLibTemp As New SqlLib(PW.myLogger)
                tSqlLibTemp.Settings = RepositoryItems.IRepositoryServerToSqlLibSettings(RepositoryItems.serverLoad(Guid.Empty, Nothing, SerVal))


                ' Zero or more overrides QueryTimeout, so 0 is applied. ConnectionTimeout changes
                ' only when it is above 0 and ignoreDefaultDatabase is set: (True, 5) gives both
                ' timeouts 5.
                If forceTimeoutSec >= 0 Then
                    tSqlLibTemp.Settings.QueryTimeout = forceTimeoutSec
                End If

                If ignoreDefaultDatabase Then
                    ' Each known engine is pointed at its standard system database; other server
                    ' types keep their configured database.
                    If tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.MSSQL Then
                        tSqlLibTemp.Settings.Database = "master"
                    ElseIf tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.MYSQL Then
                        tSqlLibTemp.Settings.Database = "mysql"
                    ElseIf tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.Postgresql Then
                        tSqlLibTemp.Settings.Database = "postgres"
                    End If

                    If forceTimeoutSec > 0 Then
                        tSqlLibTemp.Settings.ConnectionTimeout = forceTimeoutSec
                    End If

                End If

                selectedServersMultiplier.SQLLibCollection.Add(tSqlLibTemp)
            Next


        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try
        Return selectedServersMultiplier

    End Function

    Public Function getRepositoryAsSQLLibMultiplierObject(Optional ignoreDefaultDatabase As Boolean = False, Optional forceTimeoutSec As Integer = -1) As SQLLibMultiplier
        Dim myRepositoryServersSqlLibMultiplier As New SQLLibMultiplier(PW.myLogger)

        Try
            ' "<All>" fetches every repository server as rows. Unlike the selected-servers getter,
            ' the query timeout is never overridden here.
            Dim MyRepositoryServersDataTable = _RepositoryItems.ServersInGroup("<All>")

            'Add all servers from dt
            For Each SerVal In MyRepositoryServersDataTable.Rows
                Dim tSqlLibTemp As New SqlLib(PW.myLogger)
                tSqlLibTemp.Settings = RepositoryItems.serverDataRowToSqlLibSettings(SerVal)

                If ignoreDefaultDatabase Then
                    If tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.MSSQL Then
                        tSqlLibTemp.Settings.Database = "master"
                    ElseIf tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.MYSQL Then
                        tSqlLibTemp.Settings.Database = "mysql"
                    ElseIf tSqlLibTemp.Settings.Server_Type = Server_Type_Enum.Postgresql Then
                        tSqlLibTemp.Settings.Database = "postgres"
                    End If

                    If forceTimeoutSec > 0 Then
                        tSqlLibTemp.Settings.ConnectionTimeout = forceTimeoutSec
                    End If

                End If

                myRepositoryServersSqlLibMultiplier.SQLLibCollection.Add(tSqlLibTemp)
            Next


        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

        Return myRepositoryServersSqlLibMultiplier
    End Function


    Public Function getSelectedServerAsSqlLib() As SqlLib
        Dim myRepositoryServerSqlLib As New SqlLib(PW.myLogger)
        Try
            ' If loading fails, the SqlLib is still returned, with whatever settings it had before
            ' the assignment.
            myRepositoryServerSqlLib.Settings = RepositoryItems.serverLoadSQLLibConnectionSettings(Nothing, Nothing, selectedServer)

        Catch ex As Exception
            ReportError(ex, "", LogSeverity_Enum.Error, False, Nothing)
        End Try

        Return myRepositoryServerSqlLib
    End Function


    Public Function getSelectedServerId() As Guid
        Dim myRepoServer As IRepositoryServer
        Try
            ' Guid.Empty is returned both when no server matches the name and when the load
            ' throws; the throw is logged as a warning.
            myRepoServer = RepositoryItems.serverLoad(Nothing, Nothing, selectedServer)
        Catch ex As Exception
            ReportError(ex, "getSelectedServerId", LogSeverity_Enum.Warning, False, Nothing)
            myRepoServer = Nothing
        End Try

        If myRepoServer Is Nothing Then Return Guid.Empty

        Return myRepoServer.serverGuid
    End Function

    Private Sub getAllServerVersions()
        Try
            ' Runs only with instant groups enabled; otherwise DT_ServersByVersion keeps its
            ' earlier value, as it also does on any exception.
            If EnableInstantGroups Then
                mAllServerVersions = New SQLLibMultiplier(PW.myLogger)
                ' Every repository server is queried against its system database with a 5 second
                ' connect timeout, with at most 15 running at once.
                mAllServerVersions = getRepositoryAsSQLLibMultiplierObject(True, 5) 'This is faster than querying each repository item
                mAllServerVersions.MaximumThreads = 15

                'Get Version
                Dim VersionDT As DataTable = mAllServerVersions.getSQLServerVersion(True)

                PW.WriteDebug("getAllServerVersions completed with " & VersionDT.Rows.Count.ToString & " Row/s", "", LogSeverity_Enum.Debug)
                DT_ServersByVersion = VersionDT
            End If
        Catch ex As Exception
            ReportError(ex, "getAllServerVersions", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub
    Private Sub getAllServerStatuses()
        Try
            ' Mirrors getAllServerVersions but validates connectivity, storing the result in
            ' DT_ServersByStatus.
            If EnableInstantGroups Then
                mAllServerStatus = New SQLLibMultiplier(PW.myLogger)
                mAllServerStatus = getRepositoryAsSQLLibMultiplierObject(True, 5) 'This is faster than querying each repository item
                mAllServerStatus.MaximumThreads = 15

                Dim _DT As DataTable = mAllServerStatus.ValidateConnectionStatus()

                PW.WriteDebug("getAllServerStatuses completed with " & _DT.Rows.Count.ToString & " Row/s", "", LogSeverity_Enum.Debug)
                DT_ServersByStatus = _DT
            End If
        Catch ex As Exception
            ReportError(ex, "getAllServerStatuses", LogSeverity_Enum.Error, False, Nothing)
        End Try

    End Sub


End Class
