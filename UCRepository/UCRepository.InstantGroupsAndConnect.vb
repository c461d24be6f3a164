' Builds the "Instant Grouping" branch of the repository tree and launches external tools against
' the selected server. Two background workers each set a completion flag when they finish. Only
' when both flags are set does ShowInstantGroupsWhenBackgroundIsDone call
' applyInstantGroupsToTree. That method reads DT_ServersByStatus and DT_ServersByVersion and files
' clones of the existing server nodes under group nodes. Each group icon then gets its child count
' drawn in by embedNumberInTreenode and embedNumberInIcon, and the numbered images are cached in
' the tree's ImageList. The rest reads connection defaults from the registry, resolves a /connect
' GUID, queues object-list loads onto five workers and cancels running work.
Imports System.ComponentModel
Imports GalteZa.DLLogger
Imports GalteZa.DLLogger.LogSeverity_Enum
Imports GalteZa.SqlLib.Connection_Status_Enum


Partial Public Class UCRepository
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Color is a structure, so comparing it with Nothing tests for the empty default colour. An
    ''' explicit Color.Empty therefore also falls back to the control's EmbedNumber colours.
    ''' </summary>
    Private Function embedNumberInIcon(ByVal thenumber As Integer, ByVal theImage As Bitmap, Optional ByVal BackColor As Color = Nothing, Optional ByVal ForeColor As Color = Nothing) As Bitmap
        If BackColor = Nothing Then
            BackColor = Me.EmbedNumberBackColor
        End If
        If ForeColor = Nothing Then
            ForeColor = Me.EmbedNumberForeColor
        End If

        ' The copy is what gets returned when GroupNumberDisplay is not DisplayIconNumber or when
        ' FX throws, so the fallback is a copy rather than theImage itself.
        Dim numberedImage As Bitmap = theImage.Clone
        Try
            ' FX is created on first use and kept in its field, so later calls reuse the same
            ' effects object.
            If FX Is Nothing Then
                FX = New GalteZa.Effects.DLEffects(PW)
            End If
            If Me.GroupNumberDisplay = GroupNumberDisplayEnum.DisplayIconNumber Then
                numberedImage = FX.embedNumberInIcon(thenumber, theImage, BackColor, ForeColor)
            End If
        Catch ex As Exception
            Me.ReportError(ex)
        End Try
        Return numberedImage
    End Function

    ''' <summary>
    ''' Each setting is read from Reg with a default, so a missing value still yields usable
    ''' settings. An exception is reported, and the partly filled settings object is returned
    ''' anyway.
    ''' </summary>
    Private Function InitDefaultRepositorySQLConnection() As GalteZa.SQLLibConnectionSettings
        Dim tc As New GalteZa.SQLLibConnectionSettings
        Try
            With tc
                .Server_Address = Reg.GetValue("Server_Address", "127.0.0.1")
                .Database = Reg.GetValue("Database", "DLRepository")
                Dim ets As String = Reg.GetValue("Authentication_Type", GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum.Authentication_Type_SA)
                ' Enum.TryParse accepts either a member name or its numeric text, which covers
                ' both forms the stored authentication type might take.
                System.Enum.TryParse(ets, tc.Authentication_Type)

                .Username = Reg.GetValue("Username", "sa")
                .Password = Reg.GetValue("Password", "")
            End With
        Catch ex As Exception
            ReportError(ex)
        End Try
        Return tc
    End Function




    ''' <summary>
    ''' Strips the enum prefix before saving, so a member named Connection_Status_X is recorded as
    ''' "X".
    ''' </summary>
    Private Sub UpdateLastServerConnectionStatus(ByVal ServerName As String, ByVal ConnectionStatus As GalteZa.SqlLib.Connection_Status_Enum)
        If _RepositoryItems IsNot Nothing Then
            _RepositoryItems.ServerLastConnectionSave(ServerName, Now, ConnectionStatus.ToString.Replace("Connection_Status_", ""))
        End If
    End Sub

    ''' <summary>
    ''' Runs only when both data tables exist and the tree already has nodes. Each call adds a fresh
    ''' "Instant Grouping" root with two branches, one by version and one by status.
    ''' </summary>
    Private Sub applyInstantGroupsToTree()
        Dim tn As TreeNode
        Try
            If (Me.DT_ServersByVersion IsNot Nothing) And (Me.DT_ServersByStatus IsNot Nothing) AndAlso TreeView1.Nodes.Count > 0 Then
                tn = TreeView1.Nodes.Add("Instant Grouping")
                tn.StateImageKey = "Group_Auto"
                tn.SelectedImageKey = "Group_Auto"
                tn.ImageKey = "Group_Auto"
                Dim gByVersion As TreeNode = tn.Nodes.Add("By Version/Edition")
                Dim gByStatus As TreeNode = tn.Nodes.Add("By Status")
                Dim fNode As TreeNode = Nothing
                gByVersion.ImageKey = "Group"
                gByVersion.SelectedImageKey = "Group"
                gByStatus.ImageKey = "Group"
                gByStatus.SelectedImageKey = "Group"
                If (Me.DT_ServersByStatus IsNot Nothing) AndAlso Me.DT_ServersByStatus.Rows.Count > 0 Then
                    Dim i_GroupName As String = ""
                    Dim ListOfGroups As New List(Of TreeNode)

                    Dim gOnlineNode As TreeNode
                    Dim gOfflineNode As TreeNode
                    Dim gUnknownNode As TreeNode

                    gOnlineNode = Nothing
                    gOfflineNode = Nothing
                    gUnknownNode = Nothing

                    ' Column 0 holds the key matched against node tags and column 2 the status
                    ' text. The status is saved as the server's last connection result before the
                    ' row is grouped.
                    For Each dbe As DataRow In Me.DT_ServersByStatus.Rows


                        If _RepositoryItems IsNot Nothing Then
                            _RepositoryItems.ServerLastConnectionSave(dbe.Item(0), Now, dbe.Item(2))
                        End If

                        ' Only an exact "Online" counts as online. Any text containing "Login",
                        ' such as "Login failed for user", goes to "Login Failed", and everything
                        ' else to "Offline".
                        If dbe.Item(2) = "Online" Then
                            i_GroupName = "Online"
                        ElseIf dbe.Item(2).ToString.Contains("Login") Then
                            i_GroupName = "Login Failed"
                        Else
                            i_GroupName = "Offline"
                        End If


                        ' ListOfGroups makes sure each group node is created only once.
                        ' Nodes.Add(key, text) sets Name to the group name, so later rows find the
                        ' same node through gByStatus.Nodes(i_GroupName).
                        If Not ListOfGroups.Exists(Function(x As TreeNode) x.Name = i_GroupName) Then
                            tn = gByStatus.Nodes.Add(i_GroupName, i_GroupName)
                            Select Case i_GroupName
                                Case "Online"
                                    tn.ImageKey = "Group_Green"
                                    tn.SelectedImageKey = "Group_Green"
                                    gOnlineNode = tn
                                Case "Offline"
                                    tn.ImageKey = "Group_Red"
                                    tn.SelectedImageKey = "Group_Red"
                                    gOfflineNode = tn
                                ' Only "Login Failed" reaches this branch, and it is tracked as
                                ' gUnknownNode with the yellow icon.
                                Case Else
                                    tn.ImageKey = "Group_Yellow"
                                    tn.SelectedImageKey = "Group_Yellow"
                                    gUnknownNode = tn
                            End Select
                            ListOfGroups.Add(tn)
                        Else
                            tn = gByStatus.Nodes(i_GroupName)
                        End If

                        fNode = New TreeNode

                        Dim nList As List(Of TreeNode) = TreeView1.getNodesByTag(dbe.Item(0))

                        ' Only servers in the Online group have their existing node image
                        ' switched; other servers keep their current image.
                        For Each Item As TreeNode In nList
                            If i_GroupName = "Online" Then
                                Item.ImageKey = "Server_Online"
                            End If
                        Next

                        If nList IsNot Nothing Then
                            If nList.Count > 0 Then
                                ' A clone of the first matching node is added, so the original
                                ' server node stays where it is and the group shows a copy with
                                ' its subtree.
                                fNode = CType(nList(0).Clone, TreeNode)
                                tn.Nodes.Add(fNode)
                            Else
                                WriteToLog("Empty Group Error", GalteZa.DLLogger.LogSeverity_Enum.Warning)
                            End If
                        End If

                    Next
                    ' Numbering waits until every row has been placed, so each icon shows the
                    ' final child count of its group.
                    If gOnlineNode IsNot Nothing Then
                        embedNumberInTreenode(gOnlineNode, "Group_Green", TreeView1.ImageList)
                    End If
                    If gOfflineNode IsNot Nothing Then
                        embedNumberInTreenode(gOfflineNode, "Group_Red", TreeView1.ImageList)
                    End If
                    If gUnknownNode IsNot Nothing Then
                        embedNumberInTreenode(gUnknownNode, "Group_Yellow", TreeView1.ImageList)
                    End If
                End If

                If (Me.DT_ServersByVersion IsNot Nothing) AndAlso Me.DT_ServersByVersion.Rows.Count > 0 Then
                    Dim i_GroupName As String = ""
                    Dim ListOfGroups As New List(Of TreeNode)


                    ' Replacing the table with the sorted view makes groups appear in the order
                    ' their first row takes by ascending VersionString. The group name itself
                    ' comes from column 2.
                    Me.DT_ServersByVersion.DefaultView.Sort = "VersionString ASC"
                    Me.DT_ServersByVersion = Me.DT_ServersByVersion.DefaultView.ToTable
                    Dim Groups As New List(Of TreeNode)
                    For Each dbe As DataRow In Me.DT_ServersByVersion.Rows
                        i_GroupName = dbe.Item(2).ToString
                        ' Rows with blank version text are collected under "Unknown" instead of a
                        ' nameless group.
                        If i_GroupName = "" Then i_GroupName = "Unknown"

                        If Not ListOfGroups.Exists(Function(x As TreeNode) x.Name = i_GroupName) Then
                            tn = gByVersion.Nodes.Add(i_GroupName, i_GroupName)
                            ListOfGroups.Add(tn)
                            tn.ImageKey = "Group"
                            tn.SelectedImageKey = "Group"
                            Groups.Add(tn)
                        Else
                            tn = gByVersion.Nodes(i_GroupName)
                        End If

                        fNode = New TreeNode

                        ' Every row needs a node whose tag matches column 0. The matching node is
                        ' cloned so that it can sit in both its original place and the version
                        ' group.
                        fNode = CType(TreeView1.getNodeByTag(dbe.Item(0)).Clone, TreeNode)
                        tn.Nodes.Add(fNode)


                    Next


                    ' Groups holds the same nodes as ListOfGroups, and numbering runs after all
                    ' rows are placed.
                    For Each BaseGroupNode As TreeNode In Groups
                        embedNumberInTreenode(BaseGroupNode, "Group", TreeView1.ImageList)
                    Next
                End If


            End If

        Catch ex As Exception
            ReportError(ex, "applyInstantGroupsToTree")
        End Try
    End Sub

    ''' <summary>
    ''' The cache key joins the base key and the direct child count. For example, "Group_Green" with
    ''' 3 children gives "Group_Green3". The numbered bitmap is built only when that key is missing,
    ''' and later groups with the same base and count reuse it. The result is always True.
    ''' </summary>
    Private Function embedNumberInTreenode(ByVal tn As TreeNode, ByVal imageListKey As String, ByVal theImageList As ImageList) As Boolean
        Dim Result As Boolean = True
        Dim ObjKey As String = ""

        ' GetNodeCount(False) counts direct children only, so the servers inside a group are
        ' counted, not their subnodes.
        ObjKey = imageListKey & tn.GetNodeCount(False)
        If Not theImageList.Images.ContainsKey(ObjKey) Then
            Dim i As Image
            i = theImageList.Images(imageListKey)
            i = embedNumberInIcon(tn.GetNodeCount(False), CType(i, Bitmap))
            theImageList.Images.Add(ObjKey, i)
        End If
        tn.ImageKey = ObjKey
        tn.SelectedImageKey = ObjKey

        Return Result
    End Function

    Private Sub BackgroundWorker1_OnlineStatus_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1_OnlineStatus.DoWork
        Try
            ' Exceptions are reported here, so the completed handler still runs and sets its flag
            ' normally.
            getAllServerStatuses()
        Catch ex As Exception
            ReportError(ex, "BackgroundWorker1_OnlineStatus")
        End Try
    End Sub

    ''' <summary>
    ''' Whichever worker finishes second triggers the tree build. The flags must both be set before
    ''' the version and status tables are read.
    ''' </summary>
    Private Sub ShowInstantGroupsWhenBackgroundIsDone()
        If Me.Background1Complete And Me.Background2Complete Then
            applyInstantGroupsToTree()
            Me.LoadingCircle2.Visible = False
        End If
    End Sub


    Private Sub BackgroundWorker1_OnlineStatus_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1_OnlineStatus.ProgressChanged

    End Sub


    Private Sub BackgroundWorker1_OnlineStatus_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1_OnlineStatus.RunWorkerCompleted
        ' The flag is set before the check, so a status worker that finishes second sees both
        ' flags true.
        Me.Background1Complete = True
        WriteToLog("BackgroundWorker1_RunWorkerCompleted")
        Me.ShowInstantGroupsWhenBackgroundIsDone()
    End Sub

    Private Sub BackgroundWorker2_VersionStatus_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker2_VersionStatus.DoWork
        Try
            getAllServerVersions()
        Catch ex As Exception
            ReportError(ex, "BackgroundWorker2_VersionStatus_DoWork")
        End Try
    End Sub

    Private Sub BackgroundWorker2_VersionStatus_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker2_VersionStatus.ProgressChanged

    End Sub

    Private Sub BackgroundWorker2_VersionStatus_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker2_VersionStatus.RunWorkerCompleted
        Me.Background2Complete = True
        WriteToLog("BackgroundWorker2_RunWorkerCompleted")
        Me.ShowInstantGroupsWhenBackgroundIsDone()


    End Sub


    Private Sub ServerInfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ServerInfoToolStripMenuItem.Click
        ' Passes the current selection and repository to whoever handles the event; this control
        ' shows nothing itself.
        RaiseEvent RepositoryRequestServerInfo(Me.selectedServer, Me.RepositoryItems)
    End Sub

    Private Sub ConnectSelectedServer_RDP()
        Try
            Dim p As String = Me.selectedServerDetails(Me.selectedServer).serverAddress
            ' Drops a named instance suffix, because Remote Desktop needs only the host. For
            ' example, "sqlhost\INST1" becomes "sqlhost".
            If p.Contains("\") Then
                p = p.Remove(p.IndexOf("\"))
            End If
            Shell("mstsc /v:" & p)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


    Private Sub ConnectSelectedServer_SSMS()
        Try
            Dim myServer As GalteZa.SqlLib = getSelectedServerAsSqlLib()
            If myServer IsNot Nothing Then
                Dim sl As String = myServer.getSSMSLaunchString
                ' An empty launch string means there is nothing to start, so no process is
                ' launched.
                If sl <> "" Then
                    Shell(sl, AppWinStyle.NormalFocus)
                End If
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub ConnectSelectedServer_Profiler()
        Try
            Dim myServer As GalteZa.SqlLib = getSelectedServerAsSqlLib()
            If myServer IsNot Nothing Then
                Dim sl As String = myServer.getProfilerLaunchString()
                If sl <> "" Then
                    Shell(sl, AppWinStyle.NormalFocus)
                End If
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the command line in this order: executable, /connect with the selected server's GUID
    ''' in braces, the data-loader arguments, then AdditionalArguments. Nothing runs when no
    ''' executable path is found.
    ''' </summary>
    Private Sub ConnectSelectedServer_GalteZaProduct(ByVal WhichProduct As GalteZa.Common.DLProductInfo.ProductsEnum, Optional ByVal AdditionalArguments As String = Nothing)
        Dim sl As String = New GalteZa.Common.DLProductInfo(PW).GetProductExecutable(WhichProduct)
        If sl <> "" Then
            If getSelectedServerId.ToString IsNot Nothing Then
                sl &= " /connect:{" & getSelectedServerId.ToString() & "}"
            End If
            If WhichProduct = GalteZa.Common.DLProductInfo.ProductsEnum.DLDataLoader Then

                Dim TableName As String = ""

                ' For example, database "Sales" and table "dbo.Orders" give /query:"SELECT * FROM
                ' Sales.dbo.Orders" and /backupfile:"Orders.sqz". The /query and /backupfile
                ' arguments are added only when a table is selected.
                If selectedDatabase <> "" Then
                    TableName = selectedDatabase & "."
                End If

                If selectedTable <> "" Then
                    TableName = TableName & selectedTable
                    sl &= " /query:" & QuoteCommandLineValue("SELECT * FROM " & TableName)
                    ' VB Replace compares case-sensitively by default and removes every "dbo."
                    ' occurrence, not only a leading one.
                    sl &= " /backupfile:" & QuoteCommandLineValue(Replace(selectedTable, "dbo.", "") & ".sqz")

                End If
            End If
            If AdditionalArguments IsNot Nothing Then
                sl &= " " & AdditionalArguments
            End If

            PW.WriteDebug(sl, "", GalteZa.DLLogger.LogSeverity_Enum.Debug)
            Shell(sl, AppWinStyle.NormalFocus)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a value in quotes by the usual Windows argument-parsing rules. Backslashes are literal
    ''' unless they precede a quote. Before a quote, n backslashes become 2n+1 so that the quote
    ''' stays literal; for example, a\"b becomes "a\\\"b". Trailing backslashes are doubled so they
    ''' do not escape the closing quote; for example, C:\dir\ becomes "C:\dir\\". Nothing is treated
    ''' as empty and yields a bare pair of quotes.
    ''' </summary>
    Private Shared Function QuoteCommandLineValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder("""")
        Dim slashes As Integer = 0
        For Each c As Char In If(value, "")
            If c = "\"c Then
                slashes += 1
            ElseIf c = """"c Then
                sb.Append("\"c, slashes * 2 + 1)
                sb.Append(c)
                slashes = 0
            Else
                If slashes > 0 Then sb.Append("\"c, slashes)
                sb.Append(c)
                slashes = 0
            End If
        Next
        If slashes > 0 Then sb.Append("\"c, slashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    Private Sub cMenu_Connect_RDP_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_RDP.Click
        ConnectSelectedServer_RDP()
    End Sub

    Private Sub cMenu_Connect_SSMS_Click(sender As Object, e As EventArgs) Handles cMenu_Connect_SSMS.Click
        Me.ConnectSelectedServer_SSMS()
    End Sub

    Private Sub cMenu_Connect_Profiler_Click(sender As Object, e As EventArgs) _
        Handles cMenu_Connect_Profiler.Click


        ConnectSelectedServer_Profiler()

    End Sub


    ''' <summary>
    ''' Reads the same /connect:{guid} form that ConnectSelectedServer_GalteZaProduct writes. The
    ''' braces are removed and the value must parse as a GUID. A server is returned only when its
    ''' address is set; otherwise, and on any exception, the function ends without a Return and
    ''' yields Nothing.
    ''' </summary>
    Function ServerLoadFromCommandLineArgs(ByVal CommandLineArgs As String()) As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer
        Try
            Dim cf As New GalteZa.Common.DLCommonFunctions
            If cf.ParseCommandLineArgs(CommandLineArgs, "/connect") IsNot Nothing Then
                Dim co As String = cf.ParseCommandLineValues(CommandLineArgs, "/connect")
                co = co.Replace("{", "")
                co = co.Replace("}", "")
                If cf.IsGuid(co) Then
                    Dim ag As New Guid(co)

                    Dim server As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer = RepositoryItems.serverLoad(ag)
                    If server.serverAddress IsNot Nothing Then
                        Return server
                    Else
                        PW.WriteDebug("Invalid auto-connect guid sent: " & co, GalteZa.DLLogger.LogSeverity_Enum.Warning, GalteZa.DLLogger.LogSeverity_Enum.Debug)
                    End If
                End If
            End If
        Catch ex As Exception
            ReportError(ex, "ServerLoadFromCommandLineArgs")
        End Try

    End Function

    ''' <summary>
    ''' Requires a selected tree node. The request records that node and its name with RunStatus 0,
    ''' and is queued in FillDatabaseObjects before a worker is started. The first idle worker of
    ''' the five is then started.
    ''' </summary>
    Public Sub ExpandDatabaseObjectsAsync()
        Dim sqlInfo As GalteZa.SqlLib = getSelectedServerAsSqlLib()
        Dim d As New GalteZa.DLSqlServerObjectList(sqlInfo)

        Dim FillDatabaseObject As New FillDatabaseObjectsStruct
        FillDatabaseObject.DesiredTreeNode = Me.TreeView1.SelectedNode
        FillDatabaseObject.DesiredTreeNodeName = Me.TreeView1.SelectedNode.Name
        FillDatabaseObject.RunStatus = 0
        FillDatabaseObject.sqlObjects = d
        Me.FillDatabaseObjects.Add(FillDatabaseObject)


        If bgGetDatabaseObjects.IsBusy = False Then
            bgGetDatabaseObjects.RunWorkerAsync()
        ElseIf bgGetDatabaseObjects2.IsBusy = False Then
            bgGetDatabaseObjects2.RunWorkerAsync()
        ElseIf bgGetDatabaseObjects3.IsBusy = False Then
            bgGetDatabaseObjects3.RunWorkerAsync()
        ElseIf bgGetDatabaseObjects4.IsBusy = False Then
            bgGetDatabaseObjects4.RunWorkerAsync()
        ElseIf bgGetDatabaseObjects5.IsBusy = False Then
            bgGetDatabaseObjects5.RunWorkerAsync()
        Else
            ' When all five workers are busy, the calling thread blocks until one finishes or the
            ' wait limit passes. No worker is started here after the wait.
            WriteToLog("All DB-Object Workers are currently busy. Please hold...", GalteZa.DLLogger.LogSeverity_Enum.Warning)
            ' An upper bound of 4 gives five slots, indices 0 to 4, one per worker.
            Dim workerList(4) As BackgroundWorker
            workerList(0) = bgGetDatabaseObjects
            workerList(1) = bgGetDatabaseObjects2
            workerList(2) = bgGetDatabaseObjects3
            workerList(3) = bgGetDatabaseObjects4
            workerList(4) = bgGetDatabaseObjects5
            WaitForWorkerToFinish(workerList, 1000000L)
            WriteToLog("OK, Let's go!")
        End If
    End Sub

    ''' <summary>
    ''' Sets the cancel flags first and then pauses half a second so running loops can see them
    ''' before the references are dropped.
    ''' </summary>
    Public Sub RequestTermination()
        If Me.mAllServerStatus IsNot Nothing Then
            Me.mAllServerStatus.RequestCancel = True
        End If
        If Me.mAllServerVersions IsNot Nothing Then
            Me.mAllServerVersions.RequestCancel = True
        End If

        Threading.Thread.Sleep(500)

        Me.mAllServerStatus = Nothing
        Me.mAllServerVersions = Nothing

        If Me.Thread_DTLoader IsNot Nothing Then
            Try
                ' A failing CancelAsync, for example on a worker that does not support
                ' cancellation, is ignored so termination always continues.
                Me.Thread_DTLoader.CancelAsync()

            Catch ex As Exception

            End Try
        End If
        Me.Thread_DTLoader = Nothing

    End Sub

    ''' <summary>
    ''' Returns an empty string when no server is selected or no SqlLib can be built for it.
    ''' </summary>
    Public Function getServerConnectionString() As String
        Dim tv As String = ""
        If Me.selectedServer IsNot Nothing Then
            Dim ts As GalteZa.SqlLib = getSelectedServerAsSqlLib()

            If ts IsNot Nothing Then
                tv = ts.ConnectionString
            End If
        End If
        Return tv
    End Function

End Class
