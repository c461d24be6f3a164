Imports GalteZa
Imports GalteZaUC.UserControls

Public Class ControlTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly _server As StandIn

    Public Sub New(server As StandIn)
        _server = server
    End Sub

    Private Shared Function Tree() As DLTreeViewExtender
        Dim t As New DLTreeViewExtender
        Dim all As TreeNode = t.Nodes.Add("<All>", "<All>")
        all.Nodes.Add("Sales", "Sales").Tag = "10.0.0.1"
        all.Nodes.Add("Stock", "Stock").Tag = "10.0.0.2"
        Dim group As TreeNode = t.Nodes.Add("Prod", "Prod")
        group.Nodes.Add("Sales", "Sales").Tag = "10.0.0.1"
        Return t
    End Function

    <Fact>
    Public Sub TreeSearch_HighlightsSelectsAndFindsByTag()
        Dim t As DLTreeViewExtender = Tree()
        t.HighlightUseTag = True
        Dim selected As TreeNode = Nothing
        AddHandler t.NodeSelectedInSearch, Sub(n) selected = n
        ' The test expects both Sales nodes to be found, the first one selected and reported
        ' through NodeSelectedInSearch, and every match highlighted in yellow.
        Dim found As List(Of TreeNode) = t.FindAll("sal", True, False, True, False, Nothing, True, True, True, True, True, True, False, True, 0)
        Assert.Equal(2, found.Count)
        Assert.Same(found(0), t.SelectedNode)
        Assert.Same(found(0), selected)
        Assert.Equal(found, t.HighlightedNodes)
        Assert.Equal(Color.Yellow, found(1).BackColor)
        ' The highlight mark in the tag does not hide the node from tag look-ups.
        Assert.Equal(2, t.getNodesByTag("10.0.0.1").Count)
        Assert.Same(t.Nodes(0).Nodes(1), t.getNodeByTag("10.0.0.2"))
        ' A search with these flags finds only Stock by its tag, and the highlighted set keeps its
        ' earlier two nodes.
        Dim byTag As List(Of TreeNode) = t.FindAll("10.0.0.2", False, True, True, True, Nothing, False, False, False, False, False, False, False, True, 0)
        Assert.Equal({"Stock"}, byTag.Select(Function(n) n.Text))
        Assert.Equal(2, t.HighlightedNodes.Count)
        ' The uppercase "SAL" with these flags finds nothing, and the earlier highlight colour is
        ' cleared to Color.Empty.
        Assert.Empty(t.FindAll("SAL", False, True, True, False, Nothing, True, False, False, True, False, False, False, True, 0))
        Assert.Equal(Color.Empty, found(1).BackColor)
    End Sub

    <Fact>
    Public Sub TreeRemoveAllByName_AndClone()
        Dim t As DLTreeViewExtender = Tree()
        t.CheckBoxes = True
        t.Nodes(1).Checked = True
        t.SelectedNode = t.Nodes(1).Nodes(0)
        ' Clone fills the tree it is passed, copying the CheckBoxes setting, the checked state and
        ' the selection, which it matches by full path.
        Dim copy As DLTreeViewExtender = t.Clone(New DLTreeViewExtender)
        Assert.True(copy.CheckBoxes)
        Assert.True(copy.Nodes("Prod").Checked)
        Assert.Equal("Prod\Sales", copy.SelectedNode.FullPath)
        ' RemoveAllByName returns how many nodes it removed. Both Sales nodes go, and the copy
        ' still holds its own Sales nodes afterwards.
        Assert.Equal(2, t.RemoveAllByName("Sales"))
        Assert.Equal({"Stock"}, t.AllNodes().Where(Function(n) n.Level = 1).Select(Function(n) n.Text))
        Assert.Equal(2, copy.getNodesByTag("10.0.0.1").Count)
    End Sub

    <Fact>
    Public Sub AuthDialog_EditsGoToTheSettings_AndTheTestRaisesItsStatus()
        Dim d As New DLSQLAuthDialog
        d.ConnectionSettings = _server.Settings("wrong")
        Dim names As New List(Of String)
        Dim statuses As New List(Of SqlLib.Connection_Status_Enum)
        AddHandler d.serverNameChanged, Sub(n) names.Add(n)
        AddHandler d.ConnectionTestStatusChanged, Sub(s) statuses.Add(s)
        Assert.Equal("127.0.0.1", d.cboServerName.Text)
        ' The settings built with "wrong" fail to log in, and ConnectionValidate returns the
        ' status instead of throwing.
        Assert.Equal(SqlLib.Connection_Status_Enum.LoginFailed, d.ConnectionValidate())
        Dim password As TextBox = d.Controls.OfType(Of TextBox).First(Function(t) t.UseSystemPasswordChar)
        ' Typing in the password box writes straight into ConnectionSettings and resets the status
        ' to NotConnected until the next validation.
        password.Text = StandIn.Password
        Assert.Equal(StandIn.Password, d.ConnectionSettings.Password)
        Assert.Equal(SqlLib.Connection_Status_Enum.NotConnected, d.ConnectionStatus)
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, d.ConnectionValidate())
        Assert.Equal("LoginFailed Connected", String.Join(" ", statuses))
        Assert.Equal(SqlLib.Connection_Status_Enum.Connected, d.SqllibConnection.CurrentConnectionStatus)
        d.ConnectionSettings.Server_Address = "localhost"
        d.ApplySettingsToUI()
        d.cboServerName.Text = "srv2"
        ' Only the typed name is recorded, so ApplySettingsToUI filled the combo without raising
        ' serverNameChanged.
        Assert.Equal({"srv2"}, names)
        Assert.Equal("srv2", d.ConnectionSettings.Server_Address)
    End Sub

    ''' <summary>
    ''' Subclassing gives the test access to the protected key and mouse handlers, so it can press
    ''' and click the button without a window message loop.
    ''' </summary>
    Private Class PressableButton
        Inherits Ascend.Windows.Forms.DLAlphaButton
        Public Sub Press(key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub
        Public Sub Click(button As MouseButtons)
            OnMouseDown(New MouseEventArgs(button, 1, 2, 2, 0))
            OnMouseUp(New MouseEventArgs(button, 1, 2, 2, 0))
        End Sub
    End Class

    <Fact>
    Public Sub AlphaButton_ClickAndEnterRaiseButtonClick_AndSetTheDialogResult()
        Using f As New Form
            Dim b As New PressableButton With {.Size = New Size(40, 20), .DialogResult = DialogResult.OK, .ActiveOnClick = True}
            f.Controls.Add(b)
            Dim clicks As New List(Of MouseButtons)
            AddHandler b.ButtonClick, Sub(s, e) clicks.Add(e.Button)
            b.Click(MouseButtons.Left)
            b.Click(MouseButtons.Right)
            b.Press(Keys.Enter)
            b.EnterActsLikeLeftClick = False
            b.Press(Keys.Enter)
            ' Only the left click and the first Enter count. The right click is ignored, and Enter
            ' stops acting as a click once EnterActsLikeLeftClick is False.
            Assert.Equal("Left Left", String.Join(" ", clicks))
            Assert.Equal(DialogResult.OK, f.DialogResult)
            b.Enabled = False
            b.Click(MouseButtons.Left)
            ' While the button is disabled, a click raises no ButtonClick.
            Assert.Equal(2, clicks.Count)
        End Using
    End Sub

    <Fact>
    Public Sub WindowTitle_CloseButtonRaisesCloseAndClosesTheFormUnlessOverridden()
        Using f As New Form, g As New Form
            Dim closing As New DLWindowTitle With {.Title = "x"}
            Dim kept As New DLWindowTitle With {.OverrideAutoEvent_Close = True}
            f.Controls.Add(closing)
            g.Controls.Add(kept)
            f.Show()
            g.Show()
            Dim raised As Integer = 0
            AddHandler closing.Close_MouseClick, Sub() raised += 1
            AddHandler kept.Close_MouseClick, Sub() raised += 1
            For Each t As DLWindowTitle In {closing, kept}
                ' The close button is the first child of the title's first child. Both titles
                ' raise Close_MouseClick, but only the one without OverrideAutoEvent_Close hides
                ' its form.
                CType(t.Controls(0).Controls(0), Ascend.Windows.Forms.DLAlphaButton).PerformClick(New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            Next
            Assert.Equal(2, raised)
            Assert.False(f.Visible)
            Assert.True(g.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub IntellisenseBox_ListsMatchesAndRaisesThePick()
        Dim box As New DLIntellisenseBox
        ' "Sales" is given twice, but the popup lists it once. Matching is by substring without
        ' regard to case, so "Presales" also matches "sal".
        box.PopulateValuesBySimpleList({"Sales", "Stock", "Presales", "Sales"})
        Dim picked As String = Nothing
        AddHandler box.intellisenseItemSelected, Sub(k) picked = k
        box.Popup("sal", New Point(5, 6))
        Dim list As ListBox = CType(box.Controls(0), ListBox)
        Assert.Equal({"Sales", "Presales"}, list.Items.Cast(Of String))
        Assert.Equal(New Point(5, 6), box.Location)
        list.SelectedIndex = 1
        ' Pick is private, so it is invoked by reflection after the second list item is selected.
        box.GetType().GetMethod("Pick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, Nothing)
        Assert.Equal("Presales", picked)
        Assert.Equal("Presales", box.lastSelectedValue)
        ' With no match, the popup stays hidden.
        box.Popup("zzz", Point.Empty)
        Assert.False(box.Visible)
        box.Clear()
        Assert.Empty(box.intellisenseValues)
    End Sub

End Class
