' Builds the repository tree of servers and groups from the repository data tables, and provides
' zoom, database-object expansion, deployment and server-focus helpers around it. FillTree checks
' the repository connection, loads the tables either in this call or on a background worker, and
' adds an "<All>" node with every server. It then adds each group, nested under its parent, with
' its own servers. It restores expansion and check state from a clone of the previous tree and
' starts the instant-group workers. ZoomIn and ZoomOut change the font and call FillTree again.
' FocusOnServer depends on the NodeSelectedInSearch handler setting SearchNodeGotFocus while
' FindAll runs.
Imports System.Data.SqlClient
Imports Ascend
Imports Ascend.Windows.Forms
Imports DLCoreEngine
Imports GalteZa.SqlLib
Imports GalteZa
Imports GalteZa.DLLogger
Imports GalteZa.Interfaces.DLGlobalInterfaces
Imports GalteZaUC.UserControls
Imports MRG.Controls.UI
Imports UCRepository.GalteZaRepository
Imports UCRepository.GalteZaRepository.Repository

Partial Public Class UCRepository
	Inherits UserControl

	Private Enum AnimationStyleEnum As Integer
		None = 0
		InFocus = 1
		OutFocus = 2
	End Enum

	Public Delegate Sub ClosedEventHandler()

	Public Structure FillDatabaseObjectsStruct
		Public DesiredTreeNode As TreeNode
		Public DesiredTreeNodeName As String
		Public RunStatus As Integer
		Public sqlObjects As DLSqlServerObjectList
	End Structure

	''' <summary>
	''' In FillTree only DisplayTextNumber changes the node text, appending the server count; group
	''' icons get the count embedded whatever this setting is.
	''' </summary>
	Public Enum GroupNumberDisplayEnum As Integer
		None = 0
		DisplayTextNumber = 1
		DisplayIconNumber = 2
	End Enum

	Public Delegate Sub RepositoryItemSelectedEventHandler(ItemType As DLRepositoryCollection.RepositoryType_Enum, ServerDetails As IRepositoryServer, GroupDetails As IRepositoryGroup)
	Public Delegate Sub RepositoryItemsSelectedEventHandler(ItemType As DLRepositoryCollection.RepositoryType_Enum, ServersDetails As List(Of IRepositoryServer))

#Region "Methods"
	''' <summary>
	''' Fill the Tree Control with the list of servers from the Repository database
	''' </summary>
	''' <remarks></remarks>
	Sub FillTree(Optional forceReload As Boolean = False, Optional showConfigIfNotConnected As Boolean = False)
		Dim GroupStartIndex As Integer
		Dim SrvIndex As Integer
		Dim GrpIndex As Integer
		Dim tNode As TreeNode
		Dim GroupName As String
		Dim ServerAddress As String
		Dim TempTreeview As DLTreeViewExtender
		Dim newFontSize As Single
		Dim maxFontSizeApplied As Single = 0

		Dim addedTreeItems As New List(Of String) ' this is used to hold a list of items that was added to the tree - to be used in the intelli-search function

		loadSettingsFromReg()

		' DoEvents lets handlers of the started event repaint before the tree is cleared.
		RaiseEvent RepositoryRefreshStarted()
		Application.DoEvents()

		' Check the connection to the repository-server
		If _RepositoryItems.Connection.ValidateConnectionStatus <> Connection_Status_Enum.Connected Then
			' On a failed connection the method returns here without raising
			' RepositoryRefreshCompleted, so listeners get a start with no completion.
			If showConfigIfNotConnected Then
				MsgBox("Could not establish connection to repository database" & vbCrLf & " Click OK to configure")
				_showConfig()
			End If
			Exit Sub
		End If

		' In async mode forceReload only clears DTIsReady, and a worker already running is not
		' started again. In sync mode a load failure throws outside the Try below, so the
		' exception reaches the caller.
		If AsyncLoad Then
			If forceReload Then
				DTIsReady = False
			End If

			If Not Thread_DTLoader.IsBusy Then
				Thread_DTLoader.RunWorkerAsync()
			End If

		Else
			If Not LoadDataTables(forceReload) Then
				Throw New Exception("Could not load Repository Tables")
			End If
		End If

		PW.WriteDebug("FillTree Started")

		setTreeFontSize()

		With gLoading
			.StylePreset = LoadingCircle.StylePresets.Custom
			.InnerCircleRadius = 10
			.OuterCircleRadius = 20
			.Active = True
			.Visible = True
			.Active = True
		End With
		Application.DoEvents()

		' Waiting for the Datatables to load
		If Not DTIsReady Then
			' There is no blocking wait here: the cursor is set and messages are pumped once, then
			' filling goes on with whatever tables are loaded.
			WriteToLog("Waiting for DataTables thread to load")
			Me.Cursor = Cursors.WaitCursor
			Me.Refresh()
			DoEvents()
		End If

		' Main part
		Try

			TempTreeview = Nothing

			' The old tree is cloned only when it has nodes, so it can restore selection,
			' expansion and checks afterwards; on a first fill the clone stays Nothing and
			' auto-expand applies instead.
			If TreeView1 IsNot Nothing AndAlso TreeView1.Nodes.Count > 0 Then
				TempTreeview = New DLTreeViewExtender
				TempTreeview = TreeView1.Clone(TempTreeview)
			End If

			With TreeView1
				.SuspendLayout()
				.Nodes.Clear()
				.Visible = False
				pSearchPanel.Visible = False

				GroupName = "<All>"

				DT = _RepositoryItems.ServersInGroup(GroupName)

				'Check if we need to add groups
				If TreeShowGroups Then
					' Add Node "all servers"
					tNode = .Nodes.Add(GroupName, GroupName)

					' For example, with 12 rows the node reads "<All> (12)".
					If GroupNumberDisplay = GroupNumberDisplayEnum.DisplayTextNumber Then
						tNode.Text = GroupName & " (" & DT.Rows.Count & ")"
					Else
						tNode.Text = GroupName
					End If

					tNode.ForeColor = Color.DarkRed
					If UseDynamicFonts Then
						tNode.NodeFont = New Font(TreeView1.Font.FontFamily, 14, style:=FontStyle.Bold)
					End If

					' The "Group_All" image is removed and added again on every fill so its
					' embedded count matches the current total.
					Dim newImage As Image = CType(TreeView1.ImageList.Images("Group_Yellow"), Bitmap)
					newImage = embedNumberInIcon(DT.Rows.Count, newImage)
					TreeView1.ImageList.Images.RemoveByKey("Group_All")
					TreeView1.ImageList.Images.Add("Group_All", newImage)

					With tNode
						.ImageKey = "Group_All"
						.SelectedImageKey = "Group_All"
					End With
				Else
					' An empty group name means servers are added straight at the root.
					GroupName = ""
				End If

				If _showLowerStats Then
					updateNumberOfServersLowerStats()
				End If

				GroupStartIndex = 0
				' Add the servers of the "<All>" list
				SrvIndex = GroupStartIndex
				' Each server node is named by its logical name, tagged with its address and given
				' an IP/port tooltip. It is also added to the autocomplete source and to
				' addedTreeItems.
				While SrvIndex < DT.Rows.Count
					ServerAddress = DT.Rows(SrvIndex)("ServerLogicalName").ToString
					If TreeShowGroups Then
						tNode = .Nodes(GroupName).Nodes.Add(ServerAddress)
					Else ' dont show groups - just show servers
						tNode = .Nodes.Add(ServerAddress)
					End If
					tNode.Name = ServerAddress
					TxtSuperSearch.AutoCompleteCustomSource.Add(tNode.Text)
					addedTreeItems.Add(tNode.Text)

					tNode.ImageKey = "Server"
					tNode.SelectedImageKey = "Server_Opened"
					ServerAddress = "IP: " & DT.Rows(SrvIndex)("ServerAddress").ToString &
									vbCrLf & "Port: " & DT.Rows(SrvIndex)("Port").ToString
					tNode.ToolTipText = ServerAddress
					tNode.Tag = DT.Rows(SrvIndex)("ServerAddress").ToString

					SrvIndex += 1
					Application.DoEvents()
				End While

				SrvIndex = 0
				If TreeShowGroups And DT_Groups IsNot Nothing Then
					'Add Groups
					For GrpIndex = 0 To DT_Groups.Rows.Count - 1
						Application.DoEvents()
						GroupName = DT_Groups.Rows(GrpIndex)("GroupName").ToString
						DT = Nothing
						DT = _RepositoryItems.ServersInGroup(GroupName)


						' Groups with a null parent GUID go at the root. Child groups are found
						' anywhere in the tree by parent name, so a parent must come before its
						' children in DT_Groups. If no parent is found, indexing the empty result
						' throws, the error is reported and the group is placed at the root.
						If IsDBNull(DT_Groups.Rows(GrpIndex)("parentGroupGuid")) Then
							tNode = .Nodes.Add(GroupName, GroupName)

						Else
							Try
								tNode = .Nodes.Find(DT_Groups.Rows(GrpIndex)("parentGroupName").ToString, True)(0)
								tNode = tNode.Nodes.Add(GroupName, GroupName)
							Catch ex As Exception
								ReportError(ex, "FillTree", LogSeverity_Enum.Errors)
								tNode = .Nodes.Add(GroupName, GroupName)
							End Try
						End If

						If GroupNumberDisplay = GroupNumberDisplayEnum.DisplayTextNumber Then
							tNode.Text = GroupName & " (" & DT.Rows.Count & ")"
						Else
							tNode.Text = GroupName
						End If

						With tNode
							.Tag = GroupName
							.ForeColor = Color.DarkBlue

							' Icons are cached by server count: every group with 5 servers shares
							' the "Group5" image, which is created only the first time.
							If Not TreeView1.ImageList.Images.ContainsKey("Group" & DT.Rows.Count) Then
								Dim newImage As Image = CType(TreeView1.ImageList.Images("Group"), Bitmap)
								newImage = embedNumberInIcon(DT.Rows.Count, newImage)
								TreeView1.ImageList.Images.Add("Group" & DT.Rows.Count, newImage)
							End If

							.ImageKey = "Group" & DT.Rows.Count
							.SelectedImageKey = "Group" & DT.Rows.Count
						End With

						TxtSuperSearch.AutoCompleteCustomSource.Add(GroupName)
						addedTreeItems.Add(GroupName)

						If UseDynamicFonts Then
							' Font size is 8 points plus 0.6 per server, capped at 16. For
							' example, 5 servers give 11, 13 give 15.8, and 14 give 16.4, which is
							' capped to 16.
							newFontSize = 8 + (0.6 * DT.Rows.Count)
							If newFontSize > 16.0 Then
								newFontSize = 16
							End If
							If newFontSize > maxFontSizeApplied Then
								maxFontSizeApplied = newFontSize
							End If

							tNode.NodeFont = New Font(TreeView1.Font.FontFamily, newFontSize, style:=FontStyle.Regular)
						End If

						If PW IsNot Nothing Then
							WriteToLog("Adding to group " & GroupName)
						End If

						SrvIndex = 0 ' Start with the first entry in the group
						' Top-level groups are found by key at the root; nested groups are only
						' reachable through the recursive Find.
						Dim ParentNode As TreeNode = .Nodes(GroupName)
						If ParentNode Is Nothing Then
							Try
								ParentNode = .Nodes.Find(GroupName, True)(0)
							Catch ex As Exception
								ReportError(ex, "FillTree", LogSeverity_Enum.Critical)

								PW.WriteDebug("Could not located parent-group: " & GroupName, "FillTree", LogSeverity_Enum.Errors)
							End Try
						End If
						While SrvIndex < DT.Rows.Count
							' Add the servers of the group
							ServerAddress = DT.Rows(SrvIndex)("ServerLogicalName").ToString
							tNode = ParentNode.Nodes.Add(ServerAddress)
							tNode.ImageKey = "Server"
							' Here the node name comes from the row's second column, whereas the
							' "<All>" loop uses ServerLogicalName.
							tNode.Name = DT.Rows(SrvIndex).Item(1).ToString
							tNode.Tag = DT.Rows(SrvIndex)("ServerAddress").ToString

							ServerAddress = "IP: " & DT.Rows(SrvIndex)("ServerAddress").ToString &
										vbCrLf & "Port: " & DT.Rows(SrvIndex)("Port").ToString
							tNode.ToolTipText = ServerAddress
							SrvIndex += 1
							Application.DoEvents()
						End While
					Next

					If UseDynamicFonts Then
						' Row height follows the largest group font. For example, 16 × 1.6 =
						' 25.6, which is converted to the Integer ItemHeight. With no group the
						' height is that of the fixed font.
						.ItemHeight = If(maxFontSizeApplied > 0, maxFontSizeApplied * 1.6, .Font.Size * 2)
					Else
						.ItemHeight = .Font.Size * 2
					End If
				End If

				With gLoading
					.Visible = False
					.Active = False
				End With

				' Connected servers are marked only after all nodes exist.
				MarkConnectedServers()

				Me.Cursor = Cursors.Default

				Application.DoEvents()

				pSearchPanel.Visible = True

				' The intellisense box gets every server and group name added during this pass,
				' and these replace its previous values.
				With DlIntellisenseBox1
					.Clear()
					.PopulateValuesBySimpleList(addedTreeItems)
				End With
				.Refresh()

				'Expand all nodes by default
				If TempTreeview Is Nothing Then
					' Auto-expand applies only on a first fill, and only when the total server
					' count is at most AutoExpandAllIgnoreAboveThisNumber.
					If AutoExpandAll And RepositoryItems.ServersInGroup("<All>").Rows.Count <= AutoExpandAllIgnoreAboveThisNumber Then
						.ExpandAll()
					End If
				End If

				' Only root-level nodes are matched by name against the clone, so expansion and
				' check state of nested groups is not carried over.
				If TempTreeview IsNot Nothing Then
					TreeView1.SelectedNode = TempTreeview.SelectedNode
					For Each MyNode In TreeView1.Nodes
						If TempTreeview.Nodes(MyNode.name) IsNot Nothing Then
							If TempTreeview.Nodes(MyNode.name).IsExpanded = True Then
								MyNode.Expand()
							End If
						End If
						If TempTreeview.Nodes(MyNode.name) IsNot Nothing AndAlso TempTreeview.CheckBoxes Then
							MyNode.Checked = TempTreeview.Nodes(MyNode.name).Checked
						End If
					Next

					TempTreeview = Nothing
				End If

				.ResumeLayout()
				.Visible = True
			End With

			If EnableInstantGroups Then
				_handleInstantGroups()
			End If

		Catch ex As Exception
			ReportError(ex, "Repository.FillTree")
			' The tree shows what was filled, and the loading circle and wait cursor stop.
			With gLoading
				.Visible = False
				.Active = False
			End With
			Me.Cursor = Cursors.Default
			pSearchPanel.Visible = True
			TreeView1.ResumeLayout()
			TreeView1.Visible = True

		End Try

		' This runs after the Try whether or not it failed, so RepositoryRefreshCompleted is
		' raised on that path too.
		fillGroupsSubMenu()
		PW.WriteDebug("FillTree Completed")
		RaiseEvent RepositoryRefreshCompleted()
	End Sub

	Private Sub _handleInstantGroups()
		Try
			' Runs only when both status workers are idle. Instant groups are first applied from
			' the tables already held. If either status table is still missing, both completion
			' flags are cleared and both workers are started, with the small loading circle shown
			' meanwhile.
			If _
				(Not BackgroundWorker1_OnlineStatus.IsBusy) And (Not BackgroundWorker2_VersionStatus.IsBusy) Then ' The background workers are not busy

				applyInstantGroupsToTree()


				If (DT_ServersByStatus Is Nothing) Or (DT_ServersByVersion Is Nothing) Then ' Check if atleast one of the datatables is nothing - meaning we have to get the datatable

					With LoadingCircle2
						.InnerCircleRadius = 5
						.OuterCircleRadius = 7
						.SpokeThickness = 2
						.RotationSpeed = 60
						.BackColor = Control.DefaultBackColor

						.Active = True
						.Visible = True

						.Active = True
					End With

					Background1Complete = False
					Background2Complete = False
					BackgroundWorker1_OnlineStatus.RunWorkerAsync()

					BackgroundWorker2_VersionStatus.RunWorkerAsync()

				End If
			Else ' Background worker is busy - exit
				PW.WriteDebug("Instant Groups worker is currently busy on previous request", "handleInstantGroups",
							  LogSeverity_Enum.Errors)
			End If

		Catch ex As Exception
			ReportError(ex)
		End Try

	End Sub


	Public Function selectedServerDetails(serverName As String) As IRepositoryServer
		' The server is looked up by name only; the first two arguments are passed as Nothing.
		Return _RepositoryItems.serverLoad(Nothing, Nothing, serverName)
	End Function

	Sub New()

		' Dette kald er påkrævet af designeren.
		InitializeComponent()

		' Tilføj evt. initialiseringer efter InitializeComponent(). 

	End Sub

	''' <summary>
	''' The logger and registry are taken only when supplied, and _InitReg runs only when a registry
	''' is given.
	''' </summary>
	Sub New(ExistingLogger As DLLogger, Registry As DLRegistry)
		' Dette kald er påkrævet af designeren.
		InitializeComponent()

		' Tilføj evt. initialiseringer efter InitializeComponent(). 
		Try
			If ExistingLogger IsNot Nothing Then
				Me.LoggerObject = ExistingLogger
			End If


			If Registry IsNot Nothing Then
				Reg = Registry
				_InitReg()
			End If
		Catch ex As Exception
			ReportError(ex)
		End Try
	End Sub

	Function DeployRepositoryDatabase(ConnLib As SqlLib) As Boolean
		' The result starts as True and becomes False only when the deployment call throws.
		DeployRepositoryDatabase = True
		Try
			pbProgress.Value = 0
			pProgressbarPanel.Visible = True
			LoadingCircle1.Active = True
			_RepositoryItems.DeployRepositoryDatabase(ConnLib)
			pProgressbarPanel.Visible = False
		Catch ex As Exception
			ReportError(ex)
			DeployRepositoryDatabase = False
		End Try
	End Function

	Sub ZoomIn()
		' The font grows one point at a time while the result stays below 24, and the tree is
		' rebuilt so item heights follow. For example, 23 would give 24, so nothing changes.
		Dim fontsize As Single = TreeView1.Font.Size + 1
		If fontsize < 24.0 Then
			setTreeFontSize(fontsize, True)
			FillTree()
		End If
	End Sub

	Sub ZoomOut()
		Dim MyFont As FontFamily = TreeView1.Font.FontFamily
		Dim fontsize As Single = TreeView1.Font.Size - 1
		' The font shrinks one point while the result stays above 7, followed by a full refresh.
		If fontsize > 7.0 Then
			setTreeFontSize(fontsize, True)
			FillTree()
		End If
	End Sub

	Sub ExpandDatabaseObjects()

		If _AllowExpandDatabases Then
			' Reads the objects of all databases on the selected server and adds them under the
			' selected node, using the tree's own image list.
			Dim ConnectionLib As SqlLib = getSelectedServerAsSqlLib()


			Dim SqlServerObjectList As New DLSQLServerObjectList(ConnectionLib)
			With SqlServerObjectList
				.AllDatabases = True
				.TreeImageList = TreeView1.ImageList
				If .FillObjectList() Then
					.PopulateTreeView(TreeView1, TreeView1.SelectedNode)
				End If
			End With
		Else
			MsgBox("Currently not allowed", MsgBoxStyle.Exclamation)
		End If
	End Sub

	Public Sub FocusOnServer(ServerName As String, Optional ExpandFoundNodes As Boolean = True)
		' The flag is cleared before FindAll, and the NodeSelectedInSearch handler sets it when a
		' match gets focus. If nothing was focused without expanding, the search repeats once with
		' expansion; that second call passes True, which ends the recursion.
		SearchNodeGotFocus = False
		TreeView1.FindAll(ServerName, False, True, True, True, Nothing, True, ExpandFoundNodes, True, True, True, True, False, True, 0)
		If Not SearchNodeGotFocus And Not ExpandFoundNodes Then
			FocusOnServer(ServerName, True)
		End If
	End Sub

	Private Sub TreeView1_NodeSelectedInSearch(TheNode As TreeNode) Handles TreeView1.NodeSelectedInSearch
		SearchNodeGotFocus = True
		' A node selected by search also resets the navigator position to 0.
		_NodeNavigator = 0
	End Sub
#End Region


End Class
