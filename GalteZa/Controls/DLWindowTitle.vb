Namespace Global.GalteZaUC.UserControls
    ''' <summary>
    ''' A title bar for borderless windows: gradient, icon, title, and close, minimise, maximise,
    ''' shade and window-menu buttons. Dragging it moves the parent form when Moveable; a right click
    ''' opens the window menu.
    ''' </summary>
    <DefaultEvent("Close_MouseClick")>
    Public Class DLWindowTitle
        Inherits UserControl

        ''' <summary>Raised by the close button; the parent form is then closed unless OverrideAutoEvent_Close.</summary>
        Public Event Close_MouseClick As EventHandler

        ''' <summary>
        ''' The panel is docked right and flows right to left, so the first button added sits
        ''' rightmost and hidden buttons take no space. Its width is what OnPaint keeps clear of the
        ''' title.
        ''' </summary>
        Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Right, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .WrapContents = False, .BackColor = Color.Transparent, .Margin = New Padding(0)}
        Private ReadOnly _close As DLAlphaButton = NewButton("X", "Close")
        Private ReadOnly _max As DLAlphaButton = NewButton("[]", "Maximise")
        Private ReadOnly _min As DLAlphaButton = NewButton("_", "Minimise")
        Private ReadOnly _shade As DLAlphaButton = NewButton("^", "Shade")
        Private ReadOnly _menu As DLAlphaButton = NewButton("=", "Window menu")
        ''' <summary>
        ''' Grab point inside the bar while the left button drags the form; Nothing when no drag is
        ''' in progress.
        ''' </summary>
        Private _dragFrom As Point?
        ''' <summary>
        ''' True while the mouse is over the bar, so OnPaint can draw IconMouseOver in place of
        ''' Icon.
        ''' </summary>
        Private _hover As Boolean
        ''' <summary>
        ''' Form height saved while shaded. Zero means not shaded, and Shade uses this to pick which
        ''' way to go.
        ''' </summary>
        Private _shadedHeight As Integer
        Private _title As String = ""

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            ' The order of adding fixes the right-to-left order on screen: close, maximise,
            ' minimise, shade, window menu.
            _buttons.Controls.AddRange({_close, _max, _min, _shade, _menu})
            Controls.Add(_buttons)
            AddHandler _close.ButtonClick, AddressOf CloseClicked
            AddHandler _min.ButtonClick, Sub() If ParentForm IsNot Nothing Then ParentForm.WindowState = FormWindowState.Minimized
            ' Goes through the WindowState property, so it toggles the parent form between
            ' maximised and normal. MaxButtonEnabled is read on each click, so a visible button
            ' can be made to do nothing.
            AddHandler _max.ButtonClick, Sub() If MaxButtonEnabled Then WindowState = If(WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
            AddHandler _shade.ButtonClick, AddressOf Shade
            ' Opens the menu at the button's lower left corner; nothing happens while WindowMenu
            ' is Nothing.
            AddHandler _menu.ButtonClick, Sub() WindowMenu?.Show(_menu, New Point(0, _menu.Height))
            ' After construction only the close button is visible.
            MaxButtonVisible = False
            MinButtonVisible = False
            ShadeButtonVisible = False
            WindowMenuButtonVisible = False
        End Sub

        Private Shared Function NewButton(caption As String, tip As String) As DLAlphaButton
            ' Every button starts 18 wide, with no border and a white-to-gainsboro gradient.
            ' ControlButtonsWidth and the colour properties change these later.
            Return New DLAlphaButton With {.Caption = caption, .AlphaToolTip = tip, .Width = 18, .Margin = New Padding(1),
                .ButtonBorder = New Border(0), .GradientHighColor = Color.White, .GradientLowColor = Color.Gainsboro, .TabStop = False}
        End Function

#Region "Appearance"
        Public Property Title As String
            Get
                ' With InheritParentTitle the caption follows the parent form's Text on every
                ' paint. A value assigned here is kept, but it shows only while the flag is off or
                ' there is no parent form.
                Return If(InheritParentTitle AndAlso ParentForm IsNot Nothing, ParentForm.Text, _title)
            End Get
            Set(value As String)
                _title = value
                Invalidate()
            End Set
        End Property
        Public Property InheritParentTitle As Boolean
        Public Property TitleFont As Font = New Font("Calibri", 12.0F)
        Public Property TitleForeColor As Color = Color.DimGray
        ''' <summary>Scales the title's font with the bar's height.</summary>
        Public Property DynamicTitleSize As Boolean
        Public Property Icon As Icon
        ''' <summary>Shown instead of Icon while the mouse is over the bar.</summary>
        Public Property IconMouseOver As Icon
        Public Property DynamicIconSize As Boolean = True
        Public Property Icons3D As Boolean
        ''' <summary>Drawn over the gradient, behind the title.</summary>
        Public Property Image As Image
        Public Property GradientHighColor As Color = Color.Gainsboro
        Public Property GradientLowColor As Color = Color.White
        Public Property RenderMode As RenderMode
        Public Property AntiAlias As Boolean
        ''' <summary>Corner radius.</summary>
        Public Property Curve As Integer
        Public Property ShowBorder As Boolean
        ''' <summary>Alpha of the bar's gradient, 0 to 255.</summary>
        Public Property PanelAlphaLevel As Integer = 255
        ''' <summary>Alpha of the buttons, 0 to 255.</summary>
        Public Property ControlsAlphaLevel As Integer
            Get
                ' The getter reports the close button alone. The setter writes all five buttons,
                ' so they agree unless one was changed directly.
                Return _close.AlphaMax
            End Get
            Set(value As Integer)
                For Each b As DLAlphaButton In _buttons.Controls
                    ' Values outside 0 to 255 make CByte throw before any alpha is stored.
                    b.AlphaMax = CByte(value)
                    ' The dimmed level is three quarters of the full one with integer division, so
                    ' 200 gives 150.
                    b.AlphaMin = CByte(value * 3 \ 4)
                Next
            End Set
        End Property
        ''' <summary>Fades the buttons in and out as the mouse passes.</summary>
        Public Property AlphaAnimation As Boolean
            Get
                Return _close.IsDynamicAnimationStep
            End Get
            Set(value As Boolean)
                For Each b As DLAlphaButton In _buttons.Controls
                    b.IsDynamicAnimationStep = value
                Next
            End Set
        End Property
        Public Property ControlButtonsWidth As Integer
            Get
                Return _close.Width
            End Get
            Set(value As Integer)
                For Each b As DLAlphaButton In _buttons.Controls
                    b.Width = value
                Next
            End Set
        End Property
        Public Property ButtonsHighlightGradientHighColor As Color
            Get
                Return _min.HighlightGradientHighColor
            End Get
            Set(value As Color)
                For Each b As DLAlphaButton In _buttons.Controls
                    ' While CloseButtonColorOverride is set, the close button keeps its own
                    ' highlight colours; otherwise all five take the value. The flag is read at
                    ' the moment of the set, so setting it later does not restore anything.
                    If b IsNot _close OrElse Not CloseButtonColorOverride Then b.HighlightGradientHighColor = value
                Next
            End Set
        End Property
        Public Property ButtonsHighlightGradientLowColor As Color
            Get
                Return _min.HighlightGradientLowColor
            End Get
            Set(value As Color)
                For Each b As DLAlphaButton In _buttons.Controls
                    If b IsNot _close OrElse Not CloseButtonColorOverride Then b.HighlightGradientLowColor = value
                Next
            End Set
        End Property
        ''' <summary>The close button takes the CloseButtonColorOverride colours instead of the other buttons'.</summary>
        Public Property CloseButtonColorOverride As Boolean
        Public Property CloseButtonColorOverrideGradientHighColor As Color
            Get
                ' The getter returns the close button's colour whether or not the override is on.
                Return _close.GradientHighColor
            End Get
            Set(value As Color)
                ' Ignored while CloseButtonColorOverride is off, so that flag must be set first.
                ' The same holds for the three properties below.
                If CloseButtonColorOverride Then _close.GradientHighColor = value
            End Set
        End Property
        Public Property CloseButtonColorOverrideGradientLowColor As Color
            Get
                Return _close.GradientLowColor
            End Get
            Set(value As Color)
                If CloseButtonColorOverride Then _close.GradientLowColor = value
            End Set
        End Property
        Public Property CloseButtonColorOverrideHighlightGradientHighColor As Color
            Get
                Return _close.HighlightGradientHighColor
            End Get
            Set(value As Color)
                If CloseButtonColorOverride Then _close.HighlightGradientHighColor = value
            End Set
        End Property
        Public Property CloseButtonColorOverrideHighlightGradientLowColor As Color
            Get
                Return _close.HighlightGradientLowColor
            End Get
            Set(value As Color)
                If CloseButtonColorOverride Then _close.HighlightGradientLowColor = value
            End Set
        End Property
        Public Property debugReset As Boolean
#End Region

#Region "Buttons and window"
        Public Property CloseButtonVisible As Boolean
            Get
                Return _close.Visible
            End Get
            Set(value As Boolean)
                _close.Visible = value
            End Set
        End Property
        Public Property MaxButtonVisible As Boolean
            Get
                Return _max.Visible
            End Get
            Set(value As Boolean)
                _max.Visible = value
            End Set
        End Property
        ''' <summary>
        ''' Read on every button click and double-click, separately from MaxButtonVisible.
        ''' </summary>
        Public Property MaxButtonEnabled As Boolean = True
        Public Property MinButtonVisible As Boolean
            Get
                Return _min.Visible
            End Get
            Set(value As Boolean)
                _min.Visible = value
            End Set
        End Property
        Public Property ShadeButtonVisible As Boolean
            Get
                Return _shade.Visible
            End Get
            Set(value As Boolean)
                _shade.Visible = value
            End Set
        End Property
        Public Property WindowMenu As ContextMenuStrip
        Public Property WindowMenuButtonVisible As Boolean
            Get
                Return _menu.Visible
            End Get
            Set(value As Boolean)
                _menu.Visible = value
            End Set
        End Property
        ''' <summary>Dragging the bar moves the parent form (not for a docking window, which its host places).</summary>
        Public Property Moveable As Boolean = True
        ''' <summary>
        ''' A docking window never starts a drag, whatever Moveable says.
        ''' </summary>
        Public Property IsDockingWindow As Boolean
        ''' <summary>The parent form stays on top while it is dragged.</summary>
        Public Property TopMostPreview As Boolean
        ''' <summary>Stretches with its parent's width.</summary>
        Public Property AnchorInParentWindow As Boolean
            Get
                ' True only when Anchor is exactly Top, Left and Right. Setting False leaves
                ' Anchor as it was.
                Return Anchor = (AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right)
            End Get
            Set(value As Boolean)
                If value Then Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            End Set
        End Property
        ''' <summary>When set, the close button only raises Close_MouseClick.</summary>
        Public Property OverrideAutoEvent_Close As Boolean

        Public Property WindowState As FormWindowState
            Get
                ' Without a parent form the bar reports Normal and ignores assignments.
                Return If(ParentForm Is Nothing, FormWindowState.Normal, ParentForm.WindowState)
            End Get
            Set(value As FormWindowState)
                If ParentForm IsNot Nothing Then ParentForm.WindowState = value
            End Set
        End Property

        Private Sub CloseClicked(sender As Object, e As MouseEventArgs)
            RaiseEvent Close_MouseClick(Me, e)
            ' The event is raised before the form closes, so handlers still see an open form.
            If Not OverrideAutoEvent_Close Then ParentForm?.Close()
        End Sub

        Private Sub Shade(sender As Object, e As MouseEventArgs)
            If ParentForm Is Nothing Then Return
            ' Shading shrinks the form to the bar's Bottom, in its parent's coordinates, plus the
            ' non-client height. For example, a 600-high form with a 560-high client area and the
            ' bar ending at 30 becomes 70 high. The next call restores the saved height.
            If _shadedHeight = 0 Then
                _shadedHeight = ParentForm.Height
                ParentForm.Height = Bottom + (ParentForm.Height - ParentForm.ClientSize.Height)
            Else
                ParentForm.Height = _shadedHeight
                _shadedHeight = 0
            End If
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            For Each b As DLAlphaButton In _buttons.Controls
                ' Buttons are two pixels shorter than the bar, at least 1, which with their
                ' 1-pixel margins fills the bar's height.
                b.Height = Math.Max(1, Height - 2)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' Only a left press starts a drag; a right press falls through to OnMouseUp, which
            ' shows the window menu.
            If e.Button = MouseButtons.Left AndAlso Moveable AndAlso Not IsDockingWindow AndAlso ParentForm IsNot Nothing Then
                _dragFrom = e.Location
                ' TopMost is set only for the length of the drag, and OnMouseUp clears it.
                If TopMostPreview Then ParentForm.TopMost = True
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' The pointer is relative to the bar, which moves with the form, so adding its drift
            ' from the grab point keeps that point under the cursor. For example, grabbed at
            ' (50,10) and now at (58,7), the form moves 8 right and 3 up.
            If _dragFrom.HasValue Then ParentForm.Location += New Size(e.X - _dragFrom.Value.X, e.Y - _dragFrom.Value.Y)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            ' Checked before _dragFrom is cleared, so TopMost is reset only when a drag had
            ' started.
            If _dragFrom.HasValue AndAlso TopMostPreview Then ParentForm.TopMost = False
            _dragFrom = Nothing
            ' A right release opens the window menu at the pointer. The right button never starts
            ' a drag, so the menu never appears mid-move.
            If e.Button = MouseButtons.Right Then WindowMenu?.Show(Me, e.Location)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            ' Double-click toggles only when the maximise button is both visible and enabled.
            If MaxButtonVisible AndAlso MaxButtonEnabled Then WindowState = If(WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            _hover = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _hover = False
            Invalidate()
        End Sub
#End Region

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = If(AntiAlias, Drawing2D.SmoothingMode.AntiAlias, Drawing2D.SmoothingMode.Default)
            ' One pixel narrower and shorter, so the border path lies inside the control. A bar of
            ' 1 pixel or less in either direction paints nothing, not even the icon or the title.
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            ' Clamped so Color.FromArgb always gets an alpha from 0 to 255.
            Dim alpha As Integer = Math.Max(0, Math.Min(255, PanelAlphaLevel))
            Using path As New Drawing2D.GraphicsPath, brush As New Drawing2D.LinearGradientBrush(r, Color.FromArgb(alpha, GradientHighColor), Color.FromArgb(alpha, GradientLowColor), Drawing2D.LinearGradientMode.Vertical)
                ' The radius is capped at half the height, and only the top corners are rounded;
                ' the bottom edge is a straight line. For example, Curve 20 on a 30-high bar gives
                ' r.Height 29 and a radius of 14.
                Dim c As Integer = Math.Max(0, Math.Min(Curve, r.Height \ 2))
                If c > 0 Then
                    path.AddArc(r.Left, r.Top, c * 2, c * 2, 180, 90)
                    path.AddArc(r.Right - c * 2, r.Top, c * 2, c * 2, 270, 90)
                    path.AddLine(r.Right, r.Bottom, r.Left, r.Bottom)
                    path.CloseFigure()
                Else
                    path.AddRectangle(r)
                End If
                g.FillPath(brush, path)
                If ShowBorder Then g.DrawPath(Pens.Gray, path)
            End Using
            ' Scaled to the bar's height, keeping its aspect ratio: a 100x50 image on a 30-high
            ' bar is drawn 60 wide at the left. The icon and title are drawn over it.
            If Image IsNot Nothing Then g.DrawImage(Image, 0, 0, Image.Width * Height \ Math.Max(1, Image.Height), Height)
            Dim x As Integer = 4
            Dim ic As Icon = If(_hover AndAlso IconMouseOver IsNot Nothing, IconMouseOver, Icon)
            If ic IsNot Nothing Then
                ' With DynamicIconSize the icon leaves 3 pixels above and below; otherwise it is
                ' its own height, capped at the bar's. Either way it is centred vertically.
                Dim size As Integer = If(DynamicIconSize, Height - 6, Math.Min(ic.Height, Height))
                g.DrawIcon(ic, New Rectangle(x, (Height - size) \ 2, size, size))
                x += size + 4
            End If
            ' A dynamic title uses a pixel size of 45% of the bar's height, at least 6, so a
            ' 30-high bar gives 13.5 pixels.
            Dim font As Font = If(DynamicTitleSize, New Font(TitleFont.FontFamily, Math.Max(6.0F, Height * 0.45F), TitleFont.Style, GraphicsUnit.Pixel), TitleFont)
            ' The text area runs from after the icon to the button panel's left edge, on one line,
            ' and is cut with an ellipsis when too long.
            TextRenderer.DrawText(g, Title, font, New Rectangle(x, 0, Width - x - _buttons.Width, Height), TitleForeColor,
                                  TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine)
        End Sub

    End Class
End Namespace
