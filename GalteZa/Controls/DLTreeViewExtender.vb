Namespace Global.GalteZaUC.UserControls
    ''' <summary>
    ''' A TreeView that finds, highlights and navigates nodes by text or tag, removes nodes by name,
    ''' and checks children with their parent.
    ''' </summary>
    Public Class DLTreeViewExtender
        Inherits TreeView

        Public Event NodeSelectedInSearch(TheNode As TreeNode)

        Private Const Mark As String = "/hl/"
        Private ReadOnly _original As New Dictionary(Of TreeNode, (BackColor As Color, ForeColor As Color, Text As String))

        Public Property HighlightColor As Color = Color.Yellow
        ''' <summary>The nodes the last search highlighted; Nothing when it found none.</summary>
        Public Property HighlightedNodes As List(Of TreeNode)
        ''' <summary>Marks highlighted nodes with "/hl/" in their Tag; tag look-ups ignore the mark.</summary>
        Public Property HighlightUseTag As Boolean
        ''' <summary>Shows highlighted nodes' text between the left and right strings, in the wrapped-text colour.</summary>
        Public Property HighlightWrappedText As Boolean
        Public Property HighlightWrappedTextColor As Color = Color.DarkRed
        Public Property HighlightWrappedTextLeftString As String = "("
        Public Property HighlightWrappedTextRightString As String = ")"
        ''' <summary>Checking a node checks its children too.</summary>
        Public Property CheckAllChildren As Boolean
        Public Property CheckAllChildrenAutoExpand As Boolean
        ''' <summary>Ctrl+click adds nodes to SelectedNodes.</summary>
        Public Property ExMultipleSelection As Boolean
        Public ReadOnly Property SelectedNodes As New List(Of TreeNode)
        Public Property IsAnimating As Boolean
        Public Property LoggerObject As GalteZa.DLLogger
        Public Property WR As GalteZa.Common.DLProjectWrapper

        Public Shared Function TagText(node As TreeNode) As String
            Return If(node.Tag Is Nothing, "", node.Tag.ToString.Replace(Mark, ""))
        End Function

        ''' <summary>Every node below nodes (the whole tree for Nothing), depth first.</summary>
        Public Function AllNodes(Optional nodes As TreeNodeCollection = Nothing, Optional recursive As Boolean = True) As List(Of TreeNode)
            Dim list As New List(Of TreeNode)
            For Each n As TreeNode In If(nodes, Me.Nodes)
                list.Add(n)
                If recursive Then list.AddRange(AllNodes(n.Nodes))
            Next
            Return list
        End Function

        Public Function getNodesByTag(tag As Object) As List(Of TreeNode)
            Return AllNodes().Where(Function(n) TagText(n) = tag.ToString).ToList()
        End Function

        Public Function getNodeByTag(tag As Object) As TreeNode
            Return getNodesByTag(tag).FirstOrDefault()
        End Function

        ''' <summary>Removes every node of that name, wherever it is; returns how many.</summary>
        Public Function RemoveAllByName(name As String) As Integer
            Dim found As List(Of TreeNode) = AllNodes().Where(Function(n) n.Name = name).ToList()
            For Each n As TreeNode In found
                n.Remove()
            Next
            Return found.Count
        End Function

        Public Sub ClearHighlights()
            For Each entry In _original
                entry.Key.BackColor = entry.Value.BackColor
                entry.Key.ForeColor = entry.Value.ForeColor
                entry.Key.Text = entry.Value.Text
                If HighlightUseTag AndAlso entry.Key.Tag IsNot Nothing Then entry.Key.Tag = entry.Key.Tag.ToString.Replace(Mark, "")
            Next
            _original.Clear()
            HighlightedNodes = Nothing
        End Sub

        Private Sub HighlightNode(n As TreeNode)
            If Not _original.ContainsKey(n) Then _original(n) = (n.BackColor, n.ForeColor, n.Text)
            n.BackColor = HighlightColor
            If HighlightWrappedText Then
                n.Text = HighlightWrappedTextLeftString & _original(n).Text & HighlightWrappedTextRightString
                n.ForeColor = HighlightWrappedTextColor
            End If
            If HighlightUseTag Then n.Tag = TagText(n) & Mark
        End Sub

        ''' <summary>
        ''' Finds the nodes whose text (searchInText) or tag (searchInTag) is, or with partialMatch
        ''' contains, searchText; below startNodes, or in the whole tree. It can clear the previous
        ''' highlights, highlight and expand to what it finds, select the first (and focus the tree,
        ''' raising NodeSelectedInSearch), stop at the first, and stop after maxResults (0: all).
        ''' </summary>
        Public Function FindAll(searchText As String, partialMatch As Boolean, caseSensitive As Boolean, searchInText As Boolean, searchInTag As Boolean,
                                startNodes As TreeNodeCollection, highlight As Boolean, expandFound As Boolean, selectFirst As Boolean,
                                clearPreviousHighlights As Boolean, focusTree As Boolean, raiseSelectedEvent As Boolean, stopAtFirst As Boolean,
                                recursive As Boolean, maxResults As Integer) As List(Of TreeNode)
            If clearPreviousHighlights Then ClearHighlights()
            Dim comparison As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim matches As Func(Of String, Boolean) =
                Function(value) value IsNot Nothing AndAlso If(partialMatch, value.IndexOf(searchText, comparison) >= 0, String.Equals(value, searchText, comparison))
            Dim found As New List(Of TreeNode)
            For Each n As TreeNode In AllNodes(startNodes, recursive)
                Dim text As String = If(_original.ContainsKey(n), _original(n).Text, n.Text)
                If (searchInText AndAlso matches(text)) OrElse (searchInTag AndAlso matches(TagText(n))) Then
                    found.Add(n)
                    If stopAtFirst OrElse (maxResults > 0 AndAlso found.Count >= maxResults) Then Exit For
                End If
            Next
            For Each n As TreeNode In found
                If highlight Then HighlightNode(n)
                If expandFound Then n.EnsureVisible()
            Next
            If highlight Then HighlightedNodes = If(found.Count > 0, found, Nothing)
            If selectFirst AndAlso found.Count > 0 Then
                SelectedNode = found(0)
                If focusTree Then Focus()
                If raiseSelectedEvent Then RaiseEvent NodeSelectedInSearch(found(0))
            End If
            Return found
        End Function

        ''' <summary>Copies this tree's nodes, their expanded and checked state, check boxes and selection into target.</summary>
        Public Function Clone(target As DLTreeViewExtender) As DLTreeViewExtender
            target.Nodes.Clear()
            target.CheckBoxes = CheckBoxes
            For Each n As TreeNode In Nodes
                target.Nodes.Add(CType(n.Clone(), TreeNode))
            Next
            Dim copies As List(Of TreeNode) = target.AllNodes()
            Dim originals As List(Of TreeNode) = AllNodes()
            For i As Integer = 0 To originals.Count - 1
                copies(i).Checked = originals(i).Checked
                If originals(i).IsExpanded Then copies(i).Expand()
                If originals(i) Is SelectedNode Then target.SelectedNode = copies(i)
            Next
            Return target
        End Function

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            If CheckAllChildren AndAlso e.Action <> TreeViewAction.Unknown Then
                For Each child As TreeNode In AllNodes(e.Node.Nodes)
                    child.Checked = e.Node.Checked
                Next
                If CheckAllChildrenAutoExpand AndAlso e.Node.Checked Then e.Node.ExpandAll()
            End If
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            If ExMultipleSelection AndAlso ModifierKeys = Keys.Control Then
                If Not SelectedNodes.Remove(e.Node) Then SelectedNodes.Add(e.Node)
            Else
                SelectedNodes.Clear()
                SelectedNodes.Add(e.Node)
            End If
        End Sub

    End Class
End Namespace
