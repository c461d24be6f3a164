Namespace Global.GalteZaUC.UserControls
    ''' <summary>A suggestion list under a text box: Popup shows the values containing the text; picking one raises intellisenseItemSelected.</summary>
    Public Class DLIntellisenseBox
        Inherits UserControl

        Public Event intellisenseItemSelected(itemKey As String)

        ''' <summary>
        ''' IntegralHeight is off, so the list fills the control's full height instead of snapping
        ''' to whole rows.
        ''' </summary>
        Private WithEvents _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False, .BorderStyle = BorderStyle.FixedSingle}

        Public Sub New()
            Controls.Add(_list)
        End Sub

        Public Property intellisenseValues As List(Of String) = New List(Of String)
        Public Property lastSelectedValue As String
        Public Property showNoMoreThan As Integer = 100
        ''' <summary>The text box the list belongs to; Down in it moves into the list.</summary>
        Public Property TextBoxHost As TextBox
            Get
                Return _host
            End Get
            Set(value As TextBox)
                ' Unhooks the previous text box first, so only one host drives the list.
                If _host IsNot Nothing Then
                    RemoveHandler _host.KeyDown, AddressOf Host_KeyDown
                    RemoveHandler _host.LostFocus, AddressOf Host_LostFocus
                End If
                _host = value
                If _host IsNot Nothing Then
                    AddHandler _host.KeyDown, AddressOf Host_KeyDown
                    AddHandler _host.LostFocus, AddressOf Host_LostFocus
                End If
            End Set
        End Property
        Private _host As TextBox
        ''' <summary>
        ''' True while intellisenseItemSelected runs. If a handler writes into the host and that
        ''' leads to Popup, the call returns at once and the list stays closed.
        ''' </summary>
        Private _picking As Boolean

        Public Property IntellisenseBackColor As Color
            Get
                Return _list.BackColor
            End Get
            Set(value As Color)
                _list.BackColor = value
            End Set
        End Property

        Public Sub Clear()
            ' Replaces the list rather than clearing it, so a list passed in earlier is left
            ' untouched.
            intellisenseValues = New List(Of String)
            _list.Items.Clear()
        End Sub

        Public Sub PopulateValuesBySimpleList(values As IEnumerable(Of String))
            intellisenseValues = If(intellisenseValues, New List(Of String))
            ' Adds only values not yet present, using the default case-sensitive string
            ' comparison. Distinct drops repeats within the input itself.
            intellisenseValues.AddRange(values.Where(Function(v) Not intellisenseValues.Contains(v)).Distinct())
        End Sub

        ''' <summary>Shows the values that contain text at location; hides the list when there are none.</summary>
        Public Sub Popup(text As String, location As Point)
            If _picking Then Return
            ' Matches are case-insensitive substrings; "ord" finds both "Orders" and "Records".
            ' Empty text matches nothing. Showing at least one item guards against a zero or
            ' negative limit.
            Dim matches As String() = If(intellisenseValues, New List(Of String)).Where(Function(v) text <> "" AndAlso v.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0).Take(Math.Max(1, showNoMoreThan)).ToArray()
            _list.Items.Clear()
            _list.Items.AddRange(matches)
            Me.Location = location
            Visible = matches.Length > 0
            If Visible Then BringToFront()
        End Sub

        Private Sub Pick()
            If _list.SelectedItem Is Nothing Then Return
            lastSelectedValue = _list.SelectedItem.ToString
            ' Hidden before the event is raised, so a handler that moves focus or edits the host
            ' finds the list already closed.
            Visible = False
            _picking = True
            Try
                RaiseEvent intellisenseItemSelected(lastSelectedValue)
            Finally
                _picking = False
            End Try
        End Sub

        Private Sub Host_KeyDown(sender As Object, e As KeyEventArgs)
            If Visible AndAlso e.KeyCode = Keys.Down AndAlso _list.Items.Count > 0 Then
                ' Down moves the focus into the list and selects its first match, so typing flows
                ' straight into keyboard picking.
                _list.Focus()
                _list.SelectedIndex = 0
            ElseIf e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then
                Visible = False
            End If
        End Sub

        ''' <summary>Closes the list once the focus is in neither the text box nor the list.</summary>
        Private Sub Host_LostFocus(sender As Object, e As EventArgs) Handles _list.LostFocus
            ' Also handles the list's LostFocus. The check is posted for later because during
            ' LostFocus the control receiving focus is not yet focused.
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf CloseUnlessFocused))
        End Sub

        Private Sub CloseUnlessFocused()
            If Not (_list.Focused OrElse (_host IsNot Nothing AndAlso _host.Focused)) Then Visible = False
        End Sub

        Private Sub _list_MouseClick(sender As Object, e As MouseEventArgs) Handles _list.MouseClick
            Pick()
        End Sub

        Private Sub _list_KeyDown(sender As Object, e As KeyEventArgs) Handles _list.KeyDown
            If e.KeyCode = Keys.Enter Then
                Pick()
            ElseIf e.KeyCode = Keys.Escape Then
                ' Returns the focus to the text box so typing can go on.
                Visible = False
                _host?.Focus()
            End If
        End Sub
    End Class
End Namespace
