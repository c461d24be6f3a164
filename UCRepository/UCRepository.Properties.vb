' Holds the control's configurable settings and its selection queries over the server tree. Most
' properties only store a value in a field or pass it to a child control such as the tree, title
' bar, resizer, OK button or a menu. A few also act when set: theme colors repaint, selection mode
' rechecks the OK button, and the logger is passed to the repository collection. That collection
' is created lazily with whatever logger is set at that moment, so setting LoggerObject first
' gives it a logger from the start. The selection queries and SetSelectedItemPath start at the
' tree's selected node and climb its parents, classifying nodes by their ImageKey.
Imports GalteZa
Imports GalteZa.Common
Imports GalteZa.DLSqlServerObjectList
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Public Class UCRepository
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts as Nothing and is created on demand by the ConnectionSettings setter or the
    ''' RepositoryItems getter, each passing the current LoggerObject to the constructor.
    ''' </summary>
    Private WithEvents _RepositoryItems As GalteZaRepository.Repository.DLRepositoryCollection


    Public Property AutoExpandAfterGroupCheck() As Boolean
        Get
            Return _AutoExpandAfterGroupCheck
        End Get
        Set(value As Boolean)
            _AutoExpandAfterGroupCheck = value
        End Set
    End Property
    Public Property EmbedNumberForeColor() As Color
        Get
            Return _EmbedNumberForeColor
        End Get
        Set(value As Color)
            _EmbedNumberForeColor = value
        End Set
    End Property
    Public Property EmbedNumberBackColor() As Color
        Get
            Return _EmbedNumberBackColor
        End Get
        Set(value As Color)
            _EmbedNumberBackColor = value
        End Set
    End Property
    Public Property DatabaseObjectsTreeFillStyle() As DLSqlServerObjectList.TreeFillStyleEnum
        Get
            Return _DatabaseObjectsTreeFillStyle
        End Get
        Set(value As DLSqlServerObjectList.TreeFillStyleEnum)
            _DatabaseObjectsTreeFillStyle = value
        End Set
    End Property

    Public Property SelectedObject() As SelectedObjectStruct
        Get
            Return _SelectedObject
        End Get
        Set(value As SelectedObjectStruct)
            _SelectedObject = value
        End Set
    End Property

    Public Property ResizeVisible() As Boolean
        Get
            ' Reads the child control's own Visible, which in Windows Forms reads False while its
            ' parent is hidden, so the getter can differ from the last value set.
            Return DlWindowResizer1.Visible
        End Get
        Set(ByVal value As Boolean)
            DlWindowResizer1.Visible = value
        End Set
    End Property
    Public Property AllowExpandDatabases() As Boolean
        Get
            Return _AllowExpandDatabases
        End Get
        Set(ByVal value As Boolean)
            _AllowExpandDatabases = value
            ' Keeps the expand menu command in step with the flag so the command is hidden when
            ' expanding is not allowed; the getter reports the field, not the menu item.
            ExpandToolStripMenuItem.Visible = value
        End Set
    End Property


    Private WithEvents _SqlMultiListener As SQLLibMultiplier
    Public Property SqlMultiListener() As SQLLibMultiplier
        Get
            Return _SqlMultiListener
        End Get
        Set(value As SQLLibMultiplier)
            _SqlMultiListener = value
        End Set
    End Property

    Public Property OKButtonVisible() As Boolean
        Get
            Return btnSelectOK.Visible
        End Get
        Set(ByVal value As Boolean)
            btnSelectOK.Visible = value
        End Set
    End Property

    Public Property InstantServerSelection() As Boolean
        Get
            Return _InstantServerSelection
        End Get
        Set(ByVal value As Boolean)
            _InstantServerSelection = value
        End Set
    End Property
    Private WithEvents PW As GalteZa.Common.DLProjectWrapper
    Public Property LoggerObject() As DLLogger
        Get
            ' PW is only created by this property's setter, so the getter returns Nothing until a
            ' logger has been assigned at least once.
            If PW IsNot Nothing Then
                Return PW.myLogger
            Else
                Return Nothing
            End If
        End Get
        Set(value As DLLogger)
            ' The wrapper is created on first use and reused afterwards; only its logger is
            ' replaced on later sets.
            If PW Is Nothing Then PW = New GalteZa.Common.DLProjectWrapper()
            PW.myLogger = value
            ' A collection that already exists gets the new logger here; one created later
            ' receives it through its constructor instead.
            If Me._RepositoryItems IsNot Nothing Then
                Me._RepositoryItems.MyLogger = value
            End If


        End Set
    End Property

    Public Property MultipleSelection() As Boolean
        Get
            Return TreeView1.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            TreeView1.CheckBoxes = value
            ' Recomputes the OK button state right after switching between single selection and
            ' checkbox selection.
            _okEnableDisable()
        End Set
    End Property

    Public Property GroupNumberDisplay() As GroupNumberDisplayEnum
        Get
            Return _GroupNumberDisplay
        End Get
        Set(ByVal value As GroupNumberDisplayEnum)
            _GroupNumberDisplay = value
        End Set
    End Property
    Public Property AutoExpandAll() As Boolean
        Get
            Return _AutoExpandAll
        End Get
        Set(ByVal value As Boolean)
            _AutoExpandAll = value
        End Set

    End Property

    Public Property AutoExpandAllIgnoreAboveThisNumber() As Integer
        Get
            Return _AutoExpandAllIgnoreAboveThisNumber
        End Get
        Set(ByVal value As Integer)
            _AutoExpandAllIgnoreAboveThisNumber = value
        End Set
    End Property

    Public Property EnterActsAsDoubleClick() As Boolean
        Get
            Return _EnterActsAsDoubleClick
        End Get
        Set(ByVal value As Boolean)
            _EnterActsAsDoubleClick = value
        End Set
    End Property

    Public Property EnableInstantGroups() As Boolean
        Get
            Return _EnableInstantGroups
        End Get
        Set(ByVal value As Boolean)
            _EnableInstantGroups = value
        End Set
    End Property

    Public Property ShowDatabases() As Boolean
        Get
            Return _ShowDatabases
        End Get
        Set(ByVal value As Boolean)
            _ShowDatabases = value
        End Set
    End Property

    Public Property AllowSelectGroup() As Boolean
        Get
            ' A ToolStripItem's Visible getter reports whether the item is actually shown, so this
            ' can read False while the menu is closed even after being set to True.
            Return cMenu_Group.Visible
        End Get
        Set(ByVal value As Boolean)
            cMenu_Group.Visible = value
        End Set
    End Property


    Public Property ThemeColor1() As Color
        Get
            Return _ThemeColor1
        End Get
        Set(ByVal value As Color)
            _ThemeColor1 = value
            ' Repaints on each color change, so setting both theme colors applies the theme twice.
            ApplyThemeColors()
        End Set
    End Property
    Public Property ThemeColor2() As Color
        Get
            Return _ThemeColor2
        End Get
        Set(ByVal value As Color)
            _ThemeColor2 = value
            ApplyThemeColors()
        End Set
    End Property

    Public Property treeBackColor() As Color
        Get
            Return TreeView1.BackColor
        End Get
        Set(ByVal value As Color)
            TreeView1.BackColor = value
        End Set
    End Property

    Public Property debugShowMouseXY() As Boolean
        Get
            Return Me.txtMouseXY.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.txtMouseXY.Visible = value
        End Set
    End Property

    'basic window functions
    Public Property AnchorInParentWindow() As Boolean
        Get
            ' Window behaviour lives in the title bar control; nothing is stored in this control.
            Return DlWindowTitle1.AnchorInParentWindow
        End Get
        Set(ByVal value As Boolean)
            DlWindowTitle1.AnchorInParentWindow = value
        End Set
    End Property
    Public Property Moveable() As Boolean
        Get
            Return DlWindowTitle1.Moveable
        End Get
        Set(ByVal value As Boolean)
            DlWindowTitle1.Moveable = value
        End Set
    End Property

    Public Property IsDockingWindow() As Boolean
        Get
            Return DlWindowTitle1.IsDockingWindow
        End Get
        Set(ByVal value As Boolean)
            DlWindowTitle1.IsDockingWindow = value
        End Set
    End Property

    Public Property TreeShowGroups() As Boolean
        Get
            Return _TreeShowGroups
        End Get
        Set(ByVal value As Boolean)
            _TreeShowGroups = value
        End Set
    End Property
    Public Property TreeShowConnectedGroup() As Boolean
        Get
            Return _TreeShowConnectedGroup
        End Get
        Set(ByVal value As Boolean)
            _TreeShowConnectedGroup = value
        End Set
    End Property
    Public Property AutoLoad() As Boolean
        Get
            Return _AutoLoad
        End Get
        Set(ByVal value As Boolean)
            _AutoLoad = value
        End Set
    End Property
    Public Property AsyncLoad() As Boolean
        Get
            Return _AsyncLoad
        End Get
        Set(ByVal value As Boolean)
            _AsyncLoad = value
        End Set
    End Property

    Public Property closeButtonVisible() As Boolean
        Get
            Return Me.DlWindowTitle1.CloseButtonVisible
        End Get
        Set(ByVal value As Boolean)
            DlWindowTitle1.CloseButtonVisible = value
        End Set
    End Property


    Public Property showLowerStats() As Boolean
        Get
            Return _showLowerStats
        End Get
        Set(ByVal value As Boolean)
            _showLowerStats = value
            ' The field and the panel are set together; the getter returns the field, so it is
            ' unaffected by the panel's parent being hidden.
            pLowerStats.Visible = value
        End Set
    End Property

    Public Property ConnectionSettings As SQLLibConnectionSettings
        Get
            ' Returns Nothing while no collection exists, unlike RepositoryItems, whose getter
            ' creates one.
            If _RepositoryItems IsNot Nothing Then
                Return _RepositoryItems.ConnectionSettings
            Else
                Return Nothing
            End If
        End Get
        Set(value As SQLLibConnectionSettings)
            If _RepositoryItems Is Nothing Then
                ' The collection is built with the current LoggerObject, which is Nothing if no
                ' logger has been set yet.
                _RepositoryItems = New GalteZaRepository.Repository.DLRepositoryCollection(Me.LoggerObject)
            End If
            _RepositoryItems.ConnectionSettings = value
        End Set
    End Property


    Public Property RepositoryItems() As GalteZaRepository.Repository.DLRepositoryCollection
        Get

            ' Lazy creation means this getter returns a collection unless Nothing was assigned
            ' through the setter.
            If _RepositoryItems Is Nothing Then
                _RepositoryItems = New GalteZaRepository.Repository.DLRepositoryCollection(Me.LoggerObject)
            End If

            Return _RepositoryItems
        End Get

        Set(value As GalteZaRepository.Repository.DLRepositoryCollection)
            ' A collection assigned here is used as given; the current logger and connection
            ' settings are not copied onto it.
            _RepositoryItems = value
        End Set
    End Property


    Public Property UseDynamicFonts() As Boolean
        Get

            Return _UseDynamicFonts
        End Get
        Set(ByVal value As Boolean)
            _UseDynamicFonts = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the Text of the nearest node at or above the selected node whose image key names a
    ''' server, or "" when nothing is selected or no such node exists.
    ''' </summary>
    Public ReadOnly Property selectedServer() As String
        Get
            ' The key is matched in any case, as findFirstKnownImageType matches it.
            Return GetSelectedItemByImageKeyRecursive(TreeView1.SelectedNode, "Server")

        End Get
    End Property
    ''' <summary>
    ''' Walks from eNode up through its parents and returns the Text of the first node whose
    ''' ImageKey contains DesiredImageKey. The test is a substring match in any case. Returns ""
    ''' when eNode is Nothing or no node on the path matches. For example, with a node under a table
    ''' node "Orders" selected, the key "table" gives "Orders".
    ''' </summary>
    Private Function GetSelectedItemByImageKeyRecursive(eNode As TreeNode, DesiredImageKey As String) As String
        ' The loop body returns on its first pass either way; the climb up the tree is done by
        ' recursion, not by looping.
        Dim ReturnText = ""
        Do While eNode IsNot Nothing And ReturnText = ""
            ' Example: ImageKey "Server_Online" searched for "Server" gives index 0, a match; a
            ' node with an empty ImageKey gives -1 and the search moves to the parent.
            If eNode.ImageKey.IndexOf(DesiredImageKey, StringComparison.OrdinalIgnoreCase) >= 0 Then
                ReturnText = eNode.Text
                Return ReturnText
            End If
            ' At the root, Parent is Nothing, so the next call skips the loop and returns "".
            ReturnText = GetSelectedItemByImageKeyRecursive(eNode.Parent, DesiredImageKey)
            Return ReturnText
        Loop
        Return ReturnText
    End Function


    ''' <summary>
    ''' Classifies the node, then fills _SelectedObject's type and name. The name comes from the
    ''' selected* properties, which read TreeView1.SelectedNode rather than SelectedItem, so the
    ''' caller must pass the tree's selected node for type and name to describe the same item.
    ''' </summary>
    Private Sub SetSelectedItemPath(ByVal SelectedItem As TreeNode)
        Try
            Dim SelectedObjectType = findFirstKnownImageType(SelectedItem)
            ' When no node on the path has a known image type, _SelectedObject keeps its previous
            ' contents.
            If SelectedObjectType IsNot Nothing Then
                With _SelectedObject
                    If SelectedObjectType = "table" Then
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeTable
                        ' Classification uses a prefix test and the name lookup a substring test,
                        ' so both must land on the same ancestor for the name to fit the type.
                        .SelectedObjectName = Me.selectedTable
                    ElseIf SelectedObjectType = "database" Then
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeDatabase
                        .SelectedObjectName = Me.selectedDatabase
                    ElseIf SelectedObjectType = "group" Then
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeGroup
                        .SelectedObjectName = Me.selectedGroup
                    ElseIf SelectedObjectType = "server" Then
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeServer
                        .SelectedObjectName = Me.selectedServer
                    ElseIf SelectedObjectType = "code" Then
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeCode
                        .SelectedObjectName = Me.selectedStoredProcedureOrFunction
                    Else
                        .SelectedObjectType = RepositoryObjectType.RepositoryObjectTypeUnknown
                        .SelectedObjectName = SelectedItem.Text
                    End If
                End With
            End If
        Catch ex As Exception
            ' Any exception is reported at error severity and swallowed, so _SelectedObject may be
            ' left unchanged or with only its type updated.
            ReportError(ex, "", DLLogger.LogSeverity_Enum.LogError, False, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Unlike GetSelectedItemByImageKeyRecursive, this needs the ImageKey to start with one of the five
    ''' names, in any case ("Server_Online" is a server, "Group3" a group). It climbs the parents until
    ''' one matches. Returns Nothing when no node on the path matches.
    ''' </summary>
    Private Function findFirstKnownImageType(ByVal SelectedItem As TreeNode) As String
        Dim retval As String = Nothing
        ' Order matters: the first entry that is a prefix wins. Example: "Group3" fails table,
        ' code, database and server, then matches group at index 4, giving "group".
        Dim aryImageTypes() As String = {"table", "code", "database", "server", "group"}


        ' SelectedItem must not be Nothing, since its ImageKey is read before any check; the
        ' recursion only passes a parent after confirming it exists.
        Dim typeIndex As Integer = Array.FindIndex(aryImageTypes, Function(x) SelectedItem.ImageKey.StartsWith(x, StringComparison.OrdinalIgnoreCase))
        If typeIndex >= 0 Then
            retval = aryImageTypes(typeIndex)
        ElseIf SelectedItem.Parent IsNot Nothing Then
            retval = findFirstKnownImageType(SelectedItem.Parent)
        End If
        Return retval
    End Function

    Public Property selectedServers() As List(Of String)
        Get
            ' The list is held by reference, so changes made by the caller to the assigned list
            ' are seen here.
            Return _selectedServers
        End Get
        Set(value As List(Of String))
            _selectedServers = value
        End Set
    End Property
    Public ReadOnly Property selectedTable() As String
        Get
            Return GetSelectedItemByImageKeyRecursive(TreeView1.SelectedNode, "table")
        End Get
    End Property
    Public ReadOnly Property selectedStoredProcedureOrFunction() As String
        Get
            Return GetSelectedItemByImageKeyRecursive(TreeView1.SelectedNode, "code")
        End Get
    End Property
    Public ReadOnly Property selectedDatabase() As String
        Get
            Return GetSelectedItemByImageKeyRecursive(TreeView1.SelectedNode, "database")
        End Get
    End Property
    Public ReadOnly Property selectedGroup() As String
        Get
            ' Same substring rule: the image key must contain "Group" in any case.
            Return GetSelectedItemByImageKeyRecursive(TreeView1.SelectedNode, "Group")
        End Get
    End Property

    Public Property TreeContextMenu() As ContextMenuStrip
        Get
            Return cMenu_Tree
        End Get
        Set(value As ContextMenuStrip)
            ' Only the field is replaced; this setter does not attach the new menu to TreeView1.
            cMenu_Tree = value
        End Set
    End Property

End Class
