' Handles the repository tree's menu commands, check-box selection, server status icons and
' settings loading. To expand database objects, up to five background workers share the
' FillDatabaseObjects list with the completion handler, and every touch of that list is under its
' lock. Each worker claims pending items and fills them, and the completion handler moves filled
' items into the tree and drops them from the list. Check events go through _HandleTreeClick,
' which keeps selectedServers in step with the checked server nodes, recursing through groups, and
' then sets the OK button's state. Settings come from the registry after _InitReg, and
' LoadDataTables keeps the server and group tables until a reload is forced.
Imports GalteZa
Imports GalteZa.Interfaces
Imports UCRepository.GalteZaRepository.xRepository
Imports GalteZaUC.UserControls
Imports Ascend
Imports MRG.Controls.UI
Imports GalteZa.Common
Imports System.Data.SqlClient

Partial Public Class UCRepository
    Inherits UserControl

    Private WithEvents mAllServerStatus As SQLLibMultiplier
    Private WithEvents mAllServerVersions As SQLLibMultiplier

#Region "Repository Root Details"

    Private Sub CopyConnectionStringToClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyConnectionStringToClipboardToolStripMenuItem.Click
        ' An empty string is skipped, so the clipboard keeps its old content; Clipboard.SetText
        ' rejects an empty string.
        Dim CS As String = getServerConnectionString()
        If CS <> "" Then Clipboard.SetText(CS)
    End Sub

#End Region

    Private Sub mnuMain_RefreshInstantGroups_Click(sender As Object, e As EventArgs) Handles mnuMain_RefreshInstantGroups.Click
        ' Dropping the tables makes the rebuilt tree check every server again.
        DT_ServersByStatus = Nothing
        DT_ServersByVersion = Nothing
        ' The tree is rebuilt while both status tables are Nothing.
        FillTree()
    End Sub

    Private Sub ExpandToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpandToolStripMenuItem.Click
        ExpandDatabaseObjectsAsync()
    End Sub

    ''' <summary>
    ''' Each pass walks the pool in order, pumping messages and sleeping 20 ms for every busy worker
    ''' and returning as soon as it reaches an idle one. The outer loop makes at most maxLoops + 1
    ''' passes because 0 To maxLoops includes both ends.
    ''' </summary>
    Private Sub WaitForWorkerToFinish(workerPool As Global.System.ComponentModel.BackgroundWorker(), Optional maxLoops As Long = 1000000)
        For i As Long = 0 To maxLoops
            For Each oWorker In workerPool
                ' A Nothing slot counts as busy, so the wait goes on. With five busy workers, one
                ' pass sleeps about 100 ms in total.
                If oWorker IsNot Nothing AndAlso oWorker.IsBusy = False Then Exit Sub
                ' Pumping messages keeps the UI thread responsive while this method blocks it.
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Next
        Next
    End Sub

    Private Sub bgGetDatabaseObjects_DoWork(sender As Object, e As Global.System.ComponentModel.DoWorkEventArgs) Handles bgGetDatabaseObjects.DoWork, bgGetDatabaseObjects2.DoWork, bgGetDatabaseObjects3.DoWork, bgGetDatabaseObjects4.DoWork, bgGetDatabaseObjects5.DoWork

        ' With expansion switched off, no item is claimed, so every pending item stays pending for
        ' a later run.
        If _AllowExpandDatabases = False Then
            Exit Sub
        End If

        ' Each index is visited once per run. An exception for one item is logged and the loop
        ' moves on to the next index.
        For i = 0 To FillDatabaseObjects.Count - 1
            Try
                Dim fillItem As FillDatabaseObjectsStruct
                Dim taken As Boolean = False
                ' RunStatus 0 means pending, 1 means filled, 2 means failed and 3 means taken by a
                ' worker. Only pending items are filled, so a failed item is never retried here. A
                ' worker takes an item under the list's lock, so that no two workers fill it.
                SyncLock FillDatabaseObjects
                    fillItem = FillDatabaseObjects(i)
                    If fillItem.RunStatus = 0 Then
                        fillItem.RunStatus = 3
                        ' fillItem is a copy, so the claim only counts once it is stored back into
                        ' the list under the lock.
                        FillDatabaseObjects(i) = fillItem
                        taken = True
                    End If
                End SyncLock
                If taken Then
                    ' The fill runs outside the lock, so other workers can claim other items while
                    ' this query is in progress.
                    With fillItem.sqlObjects
                        .TreeFillStyle = DatabaseObjectsTreeFillStyle
                        .AllDatabases = True
                        .TreeImageList = TreeView1.ImageList
                        ' The result decides the final status: True gives 1 (filled), False gives
                        ' 2 (failed).
                        If .FillObjectList() = True Then
                            fillItem.RunStatus = 1
                        Else
                            fillItem.RunStatus = 2
                        End If
                    End With
                    ' The copy is written back where the item stands now (the completion handler may
                    ' have removed items before it), so the new RunStatus is kept in the list.
                    SyncLock FillDatabaseObjects
                        ' The item is found by reference identity of its sqlObjects instance, not
                        ' by its old index.
                        FillDatabaseObjects(FillDatabaseObjects.FindIndex(Function(x) x.sqlObjects Is fillItem.sqlObjects)) = fillItem
                    End SyncLock
                End If
            Catch ex As Exception
                ' Failures here are logged as debug warnings, below the default error severity
                ' ReportError uses.
                ReportError(ex, NameOf(bgGetDatabaseObjects_DoWork), DLLogger.LogSeverity_Enum.DebugWarning)
            End Try
        Next
    End Sub

    Private Sub bgGetDatabaseObjects_RunWorkerCompleted(
                  sender As Object,
                  e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgGetDatabaseObjects.RunWorkerCompleted, bgGetDatabaseObjects2.RunWorkerCompleted, bgGetDatabaseObjects3.RunWorkerCompleted, bgGetDatabaseObjects4.RunWorkerCompleted, bgGetDatabaseObjects5.RunWorkerCompleted

        ' The For bound is worked out once, before the list shrinks. That is why the index is
        ' checked against the current Count below. The workers take and write back items under
        ' the same lock.
        SyncLock FillDatabaseObjects
            For iCount = 0 To FillDatabaseObjects.Count - 1
                If iCount < FillDatabaseObjects.Count Then
                    With FillDatabaseObjects(iCount)
                        If .RunStatus = 1 Then
                            ' Only filled items reach the tree. Failed (2) and claimed (3) items
                            ' stay in the list untouched.
                            .sqlObjects.PopulateTreeView(TreeView1, .DesiredTreeNode, False)
                            FillDatabaseObjects.Remove(FillDatabaseObjects(iCount))
                            ' Stepping back one makes the next pass read the same index, which now
                            ' holds the following item. For example, with [filled A, filled B,
                            ' pending C], A is removed at 0, B is removed at 0, and C stays at 0.
                            ' Index 1 is then past Count 1 and is skipped.
                            iCount -= 1
                        End If
                    End With
                End If
            Next
        End SyncLock

    End Sub

#Region "Properties"

    ''' <summary>
    ''' SetSelectedItemPath runs first so that _SelectedObject and the selected names match the
    ''' clicked node. Then one info event is raised for the node's type: server and group events
    ''' carry only names, while database, table and code events also carry a connection from
    ''' getSelectedServerAsSqlLib. Any other type raises nothing.
    ''' </summary>
    Private Sub _handlePropertiesClick()
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        SetSelectedItemPath(TreeView1.SelectedNode)
        If _SelectedObject.SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeServer Then
            RaiseEvent RepositoryRequestServerInfo(selectedServer, RepositoryItems)
        ElseIf _SelectedObject.SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeDatabase Then
            RaiseEvent RepositoryRequestDatabaseInfo(getSelectedServerAsSqlLib, selectedDatabase, RepositoryItems)
        ElseIf _SelectedObject.SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeGroup Then
            RaiseEvent RepositoryRequestGroupInfo(selectedGroup, RepositoryItems)
        ElseIf _SelectedObject.SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeTable Then
            RaiseEvent RepositoryRequestTableInfo(getSelectedServerAsSqlLib, selectedDatabase, selectedTable, RepositoryItems)
        ElseIf _SelectedObject.SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeCode Then
            RaiseEvent RepositoryRequestStoredProcFuncInfo(getSelectedServerAsSqlLib, selectedDatabase, selectedStoredProcedureOrFunction, RepositoryItems)
        End If
    End Sub

    Private Sub mnuObjectProperties_Click(sender As Object, e As EventArgs) Handles mnuObjectProperties.Click
        _handlePropertiesClick()
    End Sub

#End Region

#Region "Connect to Server"
    ''' <summary>
    ''' These connect menu items differ only in the product value they pass.
    ''' </summary>
    Private Sub cMenu_Connect_SqlTableZip_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_SqlTableZip.Click
        ConnectSelectedServer_GalteZaProduct(DLProductInfo.ProductsEnum.SqlTableZip, Nothing)
    End Sub

#End Region

#Region "Select"

    Private Sub _okEnableDisable()
        ' A Nothing list is replaced by an empty one so that Count can be read, because And/Or
        ' below evaluate both sides.
        If selectedServers Is Nothing Then selectedServers = New List(Of String)
        ' For example, in multiple mode with no checked servers the button stays disabled, even
        ' when selectedServer is set.
        If (MultipleSelection = True And selectedServers.Count > 0) Or (MultipleSelection = False And selectedServer IsNot Nothing) Then
            btnSelectOK.Enabled = True
        Else
            btnSelectOK.Enabled = False
        End If
    End Sub

#End Region

#Region "TreeView"

    ''' <summary>
    ''' Pushes the group's Checked state down to every child. Server nodes are added to
    ''' selectedServers (never twice) or removed from it, and group nodes recurse. Classification
    ''' uses substrings of ImageKey, so status keys such as Server_Online still count as servers.
    ''' Nodes matching neither pattern are left alone. The caller must have created selectedServers.
    ''' </summary>
    Private Sub _markAllServersUnderGroup(GroupNode As TreeNode)
        Try
            With GroupNode
                For Each n In GroupNode.Nodes
                    If n.ImageKey.Contains("Server") Then
                        ' Setting Checked from code raises AfterCheck with an Unknown action,
                        ' which TreeView1_AfterCheck ignores, so this does not re-enter
                        ' _HandleTreeClick.
                        n.Checked = .Checked
                        If .Checked = True Then
                            If selectedServers.Exists(Function(x) x = n.Text) = False Then
                                selectedServers.Add(n.Text)
                            End If
                        Else
                            selectedServers.Remove(n.Text)
                        End If
                    ElseIf n.ImageKey.Contains("Group") Then
                        n.Checked = .Checked
                        _markAllServersUnderGroup(n)
                    End If
                Next
            End With
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub _HandleTreeClick(eNode As TreeNode)
        Try
            ' The list is only maintained in multiple-selection mode. The instant report and the
            ' OK button update below run in either mode.
            If MultipleSelection = True Then
                If selectedServers Is Nothing Then selectedServers = New List(Of String)
                If eNode.ImageKey.Contains("Server") Then
                    If eNode.Checked = True Then
                        If selectedServers.Exists(Function(x) x = eNode.Text) = False Then
                            selectedServers.Add(eNode.Text)
                        End If
                    Else
                        selectedServers.Remove(eNode.Text)
                    End If
                ElseIf eNode.ImageKey.Contains("Group") Then
                    _markAllServersUnderGroup(eNode)
                    If AutoExpandAfterGroupCheck = True Then
                        ' The null-conditional call covers a group with no child nodes.
                        If eNode.Checked = True Then eNode.FirstNode?.EnsureVisible()
                    End If
                End If
            End If

            If InstantServerSelection = True Then
                ReportBackSelectedServers()
            End If

            _okEnableDisable()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Places the buttons right to left, each shifted by btnMore's width, and keeps btnMore's Y for
    ''' all of them. For example, with Width 400 and btnMore.Width 30, the X positions are More 360,
    ''' Refresh 330, Delete 300 and EditServer 270.
    ''' </summary>
    Private Sub _setSize()
        Try
            Dim xy As Point = btnMore.Location
            xy.X = Me.Width - btnMore.Width - 10
            btnMore.Location = xy
            xy.X = xy.X - btnMore.Width
            btnRefresh.Location = xy
            xy.X = xy.X - btnMore.Width
            btnDelete.Location = xy
            xy.X = xy.X - btnMore.Width
            btnEditServer.Location = xy
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        _okEnableDisable()
    End Sub

#End Region

#Region "Script"

    Private Sub btnSelectOK_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnSelectOK.ButtonClick
        ' IsDoubleClick is False, so in multiple mode the checked list is reported before Closed
        ' is raised.
        ConnectToSelectedItems(sender, e, False)
        RaiseEvent Closed()
    End Sub


#End Region

#Region "Control"

    Private Sub SwitchToMultipleSelectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SwitchToMultipleSelectionToolStripMenuItem.Click
        MultipleSelection = Not MultipleSelection
    End Sub

    Private Sub UCRepository_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        _setSize()
    End Sub

#End Region

#Region "QuickNav"

    Private Sub cMenu_Connect_ClipTable_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_ClipTable.Click
        ConnectSelectedServer_GalteZaProduct(DLProductInfo.ProductsEnum.ClipTable, Nothing)
    End Sub

    Private Sub cMenu_Connect_DatabaseFileExplorer_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_DatabaseFileExplorer.Click
        ConnectSelectedServer_GalteZaProduct(DLProductInfo.ProductsEnum.DatabaseFileExplorer, Nothing)
    End Sub

    Private Sub cMenu_Connect_LogTableViewer_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_LogTableViewer.Click
        ConnectSelectedServer_GalteZaProduct(DLProductInfo.ProductsEnum.LogTableViewer, Nothing)
    End Sub

#End Region

#Region "SQLListener"

    Private Sub _SqlMultiListener_ServerQueryExecutionResult(QueryExecutionResult As SqlLib.QueryExecutionResultEnum, ServerDetails As SQLLibConnectionSettings, QueryText As String, ExtraInfo As String) Handles _SqlMultiListener.ServerQueryExecutionResult
        Try
            'Update the TreeView icons here...

            If TreeView1.InvokeRequired = True Then
                ' BeginInvoke queues the same call on the tree's UI thread and returns at once, so
                ' the listener's thread is not held up.
                TreeView1.BeginInvoke(Sub() _SqlMultiListener_ServerQueryExecutionResult(QueryExecutionResult, ServerDetails, QueryText, ExtraInfo))
                Exit Sub
            End If

            'Mark all connects with the same server name
            Dim newImageKey As String = ""
            If QueryExecutionResult = SqlLib.QueryExecutionResultEnum.Executing Then
                newImageKey = "Server_Executing"
            ElseIf QueryExecutionResult = SqlLib.QueryExecutionResultEnum.ConnectSuccessful Then
                newImageKey = "Server_Online"
            ElseIf QueryExecutionResult = SqlLib.QueryExecutionResultEnum.ConnectFail Then
                newImageKey = "Server_Offline"
            Else
                ' Any other result resets the icon to plain "Server".
                newImageKey = "Server"
            End If


            Dim foundTreeNodes As List(Of TreeNode) = TreeView1.FindAll(ServerDetails.Server_Address, False, True, True, True, Nothing, False, False, False, False, False, False, False, True, 0)
            For Each n In foundTreeNodes
                ' Only server nodes are changed, so a group node that matches the address keeps
                ' its icon. Every new key still contains "Server", so later results find the node
                ' again.
                If n.ImageKey.Contains("Server") = True Then
                    n.ImageKey = newImageKey
                    n.SelectedImageKey = newImageKey
                End If
            Next

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

#End Region

    Private Sub ApplyThemeColors()
        ' The title and the main panel take the two theme colours in opposite gradient order.
        DlWindowTitle1.GradientLowColor = _ThemeColor2
        DlWindowTitle1.GradientHighColor = _ThemeColor1
        gMainPanel.GradientLowColor = _ThemeColor1
        gMainPanel.GradientHighColor = _ThemeColor2
        btnZoomIn.BackColor = _ThemeColor1
        btnZoomOut.BackColor = _ThemeColor1
        pLowerStats.BackColor = _ThemeColor1
        btnAddGroup.BackColor = _ThemeColor2
        btnAddServer.BackColor = _ThemeColor2
    End Sub

#Region "Support Code"

    Private Sub WriteToLog(sText As String, _
                           Optional Severity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.DebugInfo, _
                           Optional MessageSource As String = "")
        ' Nothing is logged when PW has no logger.
        If PW.myLogger Is Nothing = False Then
            PW.WriteDebug(sText, MessageSource, Severity)
        End If
    End Sub

    Private Sub ReportError(ex As System.Exception, _
                            Optional sName As String = "", _
                            Optional overrideDefaultSeverity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.DebugError_Level_1, _
                            Optional includeMsgBox As Boolean = False, _
                            Optional extraInfo As String = Nothing)
        ' Without PW, errors are dropped silently.
        If PW IsNot Nothing Then
            PW.ReportError(ex, sName, overrideDefaultSeverity, includeMsgBox, extraInfo, False)
        End If
    End Sub

    Private Sub _InitReg()
        Try
            ' The helper is created once and reused. The logger and AppName are set again on every
            ' call.
            If Reg Is Nothing Then Reg = New DLRegistry()
            With Reg
                If PW IsNot Nothing Then
                    If PW.myLogger IsNot Nothing Then
                        .LoggerObject = PW.myLogger
                    End If
                End If
                .AppName = "MainRepository"
            End With
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Function loadSettingsFromReg() As SQLLibConnectionSettings
        _InitReg()

        ' Defaults are loaded first, so the With block below has a connection to fill.
        If _RepositoryItems Is Nothing Then ConnectionSettings = InitDefaultRepositorySQLConnection() 'Load default connection settings

        With _RepositoryItems.Connection.Settings
            Try
                ' Each value is read with its own fallback. An exception partway leaves the fields
                ' already read in place, and the settings are still returned.
                .Server_Address = Reg.GetValue("Server_Address", Nothing, False)
                Dim sAuthentication_Type As String = Reg.GetValue("Authentication_Type", SQLLibConnectionSettings.Authentication_Type_Enum.SQLServer_Authentication, True)
                Dim tempAuth_Type As SQLLibConnectionSettings.Authentication_Type_Enum = .Authentication_Type
                ' The authentication type is stored as text and turned back into the enum here.
                [Enum].TryParse(sAuthentication_Type, tempAuth_Type)
                .Authentication_Type = tempAuth_Type
                .Username = Reg.GetValue("Username", "sa", True)
                .Password = Reg.GetValue("Password", "", True)
                .Database = Reg.GetValue("Database", "DLRepository", True)
                EnableInstantGroups = Reg.GetValue("InstantGroups", "True", True)

            Catch ex As Exception
                ReportError(ex)
            End Try
        End With
        Return _RepositoryItems.Connection.Settings
    End Function

    Private Function LoadDataTables(Optional forceReload As Boolean = False) As Boolean
        Dim Status As Boolean = True
        Try
            ' While DTIsReady is True and no reload is forced, nothing is read, and Status stays
            ' True.
            If DTIsReady = False Or forceReload = True Then
                Status = _RepositoryItems.Load()
                DT = _RepositoryItems(GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum.Servers)
                DT_Groups = _RepositoryItems(GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum.Groups)
            End If
            ' A failed load leaves DTIsReady False, so the next call tries again.
            DTIsReady = Status
        Catch ex As Exception
            ReportError(ex, NameOf(LoadDataTables))
            Status = False
        End Try
        Return Status
    End Function

#End Region

    Private Sub UCRepository_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    Private Sub _confirmDeleteServer()
        Dim tempServerName As String = selectedServer
        ' The name is captured before the dialog so the same server is deleted and removed from
        ' the tree. An empty name does nothing.
        If tempServerName = "" Then Exit Sub
        If MsgBox("Delete " & tempServerName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The tree and the count change only after the repository delete succeeds.
            If _RepositoryItems.serverDelete(tempServerName) = True Then
                TreeView1.RemoveAllByName(tempServerName)
                updateNumberOfServersLowerStats()
            End If
        End If
    End Sub

    Private Sub updateNumberOfServersLowerStats()
        lblStatsNumOfServers.Text = RepositoryItems.ServersInGroup("<All>").Rows.Count
        ' With no servers at all, the add-server button flashes.
        If RepositoryItems.ServersInGroup("<All>").Rows.Count = 0 Then btnAddServer.FlashAlphaAnimation = True
    End Sub

    Private Sub _confirmDeleteGroup()
        Dim tempGroupName As String = selectedGroup
        If tempGroupName = "" Then Exit Sub
        If MsgBox("Delete " & tempGroupName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' Same steps as a server delete, but the server count is not refreshed.
            If _RepositoryItems.groupDelete(tempGroupName, Nothing) = True Then
                TreeView1.RemoveAllByName(tempGroupName)
            End If
        End If
    End Sub

    Private Sub ReportBackSelectedServers()
        Dim mSelectedServers As New List(Of DLGlobalInterfaces.IRepositoryServer)
        ' Every checked name is resolved to its details, and the whole list goes out in one event.
        ' An empty selection raises the event with an empty list.
        For Each ssvr In selectedServers
            mSelectedServers.Add(selectedServerDetails(ssvr))
        Next
        RaiseEvent RepositoryItemsSelected(GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum.Servers, mSelectedServers)
    End Sub

    Private Sub ConnectToSelectedItems(sender As Object, e As EventArgs, IsDoubleClick As Boolean)
        If MultipleSelection = False Then
            RaiseEvent RepositoryItemSelected(GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum.Servers, selectedServerDetails(selectedServer), Nothing)
        Else
            ' A double-click in multiple mode raises nothing, because the checked list is only
            ' sent from the OK button or by instant selection.
            If IsDoubleClick = False Then
                ReportBackSelectedServers()
            End If
        End If
    End Sub

    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' Only user check changes are handled. Checks made from code (action Unknown) are skipped.
        If e.Action = TreeViewAction.ByKeyboard Or e.Action = TreeViewAction.ByMouse Then _HandleTreeClick(e.Node)
    End Sub

    Private Sub TreeView1_DoubleClick(sender As Object, e As EventArgs) Handles TreeView1.DoubleClick
        ' A double-click with no server selected, or only whitespace, is ignored.
        If String.IsNullOrWhiteSpace(selectedServer) = False Then
            ConnectToSelectedItems(sender, e, True)
        End If
    End Sub

    Private Sub Thread_DTLoader_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles Thread_DTLoader.DoWork
        ' Runs on the worker's thread, and only when AsyncLoad is set.
        If AsyncLoad = True Then LoadDataTables()
    End Sub

    Private Sub FindAndMark(NodeName As String, NodeImageKey As String)
        If Me.InvokeRequired = True Then
            ' Invoke runs the same call synchronously on the UI thread before returning.
            Me.Invoke(New _FindAndMarkDelegate(AddressOf FindAndMark), NodeName, NodeImageKey)
            Exit Sub
        End If
        Try
            ' Nodes.Find matches node keys through all levels. Unlike the listener handler, every
            ' match gets the new key whatever its current icon.
            Dim foundNodes() = TreeView1.Nodes.Find(NodeName, True)
            For Each xNode In foundNodes
                xNode.ImageKey = NodeImageKey
                xNode.SelectedImageKey = NodeImageKey
            Next
        Catch ex As Exception
            ReportError(ex, NameOf(FindAndMark))
        End Try
    End Sub

End Class
