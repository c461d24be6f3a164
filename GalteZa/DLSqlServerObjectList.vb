''' <summary>
''' The databases of a server and their tables, views and code objects, read once by
''' FillObjectList and then added to a tree as nodes with the tree's image keys.
''' </summary>
Public Class DLSqlServerObjectList

    Public Enum TreeFillStyleEnum
        ''' <summary>Objects under "Tables", "Views" and "Programmability", named schema.object.</summary>
        CommonCategory = 0
        ''' <summary>Objects under their schema.</summary>
        Schema = 1
    End Enum

    Public Property TreeFillStyle As TreeFillStyleEnum
    ''' <summary>Every online database of the server, else only the connection's own.</summary>
    Public Property AllDatabases As Boolean
    Public Property TreeImageList As ImageList

    Private ReadOnly _sql As SqlLib
    Private ReadOnly _objects As New Dictionary(Of String, DataTable)

    Public Sub New(connection As SqlLib)
        _sql = connection
    End Sub

    ''' <summary>Reads the objects; False when the server could not be read.</summary>
    Public Function FillObjectList() As Boolean
        Try
            _objects.Clear()
            Dim databases As New List(Of String)
            If AllDatabases Then
                For Each r As DataRow In _sql.OpenDataTable("SELECT name FROM sys.databases WHERE state_desc = 'ONLINE' ORDER BY name").Rows
                    databases.Add(r("name"))
                Next
            Else
                databases.Add(_sql.Settings.Database)
            End If
            For Each db As String In databases
                Dim q As String = "[" & db.Replace("]", "]]") & "]"
                _objects(db) = _sql.OpenDataTable(
                    "SELECT s.name AS schema_name, o.name, o.type FROM " & q & ".sys.objects o JOIN " & q & ".sys.schemas s ON s.schema_id = o.schema_id " &
                    "WHERE o.type IN ('U', 'V', 'P', 'FN', 'IF', 'TF', 'PC', 'FS', 'FT') AND o.is_ms_shipped = 0 ORDER BY s.name, o.name")
            Next
            Return True
        Catch ex As Exception
            _sql.LoggerObject?.ReportError(ex, "DLSqlServerObjectList.FillObjectList")
            Return False
        End Try
    End Function

    Private Shared Function AddNode(parent As TreeNodeCollection, text As String, imageKey As String) As TreeNode
        Dim n As TreeNode = parent.Add(text, text)
        n.ImageKey = imageKey
        n.SelectedImageKey = imageKey
        Return n
    End Function

    ''' <summary>Adds a node a database under node (or the tree's root), and expands node when expandNode is set.</summary>
    Public Sub PopulateTreeView(tree As TreeView, node As TreeNode, Optional expandNode As Boolean = True)
        If TreeImageList IsNot Nothing Then tree.ImageList = TreeImageList
        tree.BeginUpdate()
        Dim target As TreeNodeCollection = If(node Is Nothing, tree.Nodes, node.Nodes)
        For Each db As KeyValuePair(Of String, DataTable) In _objects
            Dim dbNode As TreeNode = AddNode(target, db.Key, "database")
            For Each r As DataRow In db.Value.Rows
                Dim type As String = r("type").ToString.Trim
                Dim objectKey As String = If(type = "U" OrElse type = "V", "table", If(type = "PC" OrElse type = "FS" OrElse type = "FT", "clrcode", "code"))
                Dim parent As TreeNode
                Dim text As String
                If TreeFillStyle = TreeFillStyleEnum.Schema Then
                    parent = If(dbNode.Nodes(r("schema_name")), AddNode(dbNode.Nodes, r("schema_name"), "schema"))
                    text = r("name")
                Else
                    Dim category As String = If(type = "U", "Tables", If(type = "V", "Views", "Programmability"))
                    parent = If(dbNode.Nodes(category), AddNode(dbNode.Nodes, category, If(type = "U" OrElse type = "V", "tables", "schema")))
                    text = r("schema_name") & "." & r("name")
                End If
                AddNode(parent.Nodes, text, objectKey)
            Next
        Next
        If expandNode AndAlso node IsNot Nothing Then node.Expand()
        tree.EndUpdate()
    End Sub

End Class
