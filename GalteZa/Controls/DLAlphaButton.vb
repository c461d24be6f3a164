Imports System.Drawing.Imaging

Namespace Global.Ascend.Windows.Forms
    ''' <summary>
    ''' A gradient button that fades from AlphaMin to AlphaMax and takes its highlight colours while
    ''' the mouse is over it. Raises ButtonClick on a left click (and on Enter when
    ''' EnterActsLikeLeftClick), ButtonLongPress when the button is held.
    ''' </summary>
    <DefaultEvent("ButtonClick")>
    Public Class DLAlphaButton
        Inherits GradientPanel

        Public Event ButtonClick(sender As Object, e As MouseEventArgs)
        Public Event ButtonLongPress(sender As Object)

        Private Const LongPressMilliseconds As Integer = 800
        ''' <summary>
        ''' Moves Alpha toward the target held in this timer's Tag by at most 16 per 30 ms tick. For
        ''' example, going from 190 to 255 runs 206, 222, 238, 254 and then 255, so the fade takes
        ''' five ticks, about 150 ms.
        ''' </summary>
        Private WithEvents _animation As New Timer With {.Interval = 30}
        ''' <summary>
        ''' Its interval is FlashAlphaAnimationDelay before the first pulse and
        ''' FlashAlphaAnimationInterval after it, so a flashing button waits once and then pulses
        ''' evenly.
        ''' </summary>
        Private WithEvents _flash As New Timer
        ''' <summary>
        ''' Starts on a left mouse-down. It stops on mouse-up or when the mouse leaves the button.
        ''' If it fires first, the press counts as a long press and the release raises no click.
        ''' </summary>
        Private WithEvents _longPress As New Timer With {.Interval = LongPressMilliseconds}
        Private ReadOnly _toolTip As New ToolTip
        ''' <summary>
        ''' True between mouse enter and mouse leave. It picks the highlight gradient, image, text
        ''' colour and AlphaMax as the resting alpha.
        ''' </summary>
        Private _hover As Boolean
        ''' <summary>
        ''' Toggled by PerformClick when ActiveOnClick is set. The active gradient is drawn while it
        ''' is true, unless the hover gradient overrides it.
        ''' </summary>
        Private _active As Boolean
        ''' <summary>
        ''' Set by the long-press tick and cleared on every mouse-down. It only blocks the click of
        ''' the press that raised ButtonLongPress.
        ''' </summary>
        Private _longPressed As Boolean
        ''' <summary>
        ''' Direction of the next flash pulse. It starts False, so the first pulse fades up to
        ''' AlphaMax.
        ''' </summary>
        Private _flashUp As Boolean
        Private _image As Image

        ''' <summary>
        ''' Selectable and TabStop let the button take focus, so the Enter key and the focus
        ''' rectangle work. Alpha is set directly here, not animated, so the button appears at
        ''' AlphaMin at once.
        ''' </summary>
        Public Sub New()
            SetStyle(ControlStyles.Selectable, True)
            TabStop = True
            Alpha = AlphaMin
        End Sub

#Region "Appearance"
        Public Property AlphaMin As Byte = 190
        Public Property AlphaMax As Byte = 255
        Public Property HighlightGradientHighColor As Color = Color.White
        Public Property HighlightGradientLowColor As Color = Color.DodgerBlue
        Public Property ActiveGradientHighColor As Color = Color.White
        Public Property ActiveGradientLowColor As Color = Color.Silver
        ''' <summary>Brightness factors of the highlight gradient's colours.</summary>
        Public Property HighColorLumiance As Single = 1.0F
        Public Property LowColorLuminance As Single = 1.0F
        ''' <summary>
        ''' Maps onto the base panel's Border. Only its Top value decides whether a border is
        ''' painted.
        ''' </summary>
        Public Property ButtonBorder As Border
            Get
                Return Border
            End Get
            Set(value As Border)
                Border = value
            End Set
        End Property
        ''' <summary>
        ''' Forces the border on while hovered, even when ButtonBorder has no positive Top.
        ''' </summary>
        Public Property HighlightBorder As Boolean
        ''' <summary>
        ''' When set, a border with a positive Top is painted only while the mouse is over the
        ''' button.
        ''' </summary>
        Public Property ShowBorderOnHighlight As Boolean
        Public Property Caption As String = ""
        Public Property ButtonFont As Font
        Public Property ButtonForeColor As Color = Color.Black
        Public Property ButtonForeColorHigh As Color = Color.Black
        ''' <summary>Scales the caption's font with the button's height.</summary>
        Public Property dynamicFontSize As Boolean
        Public Property TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Image As Image
            Get
                ' An image set directly wins. Otherwise ImageList is used by ImageIndex when the
                ' index is in range, then by ImageKey. With the default index of -1, only the key
                ' is tried.
                If _image IsNot Nothing OrElse ImageList Is Nothing Then Return _image
                If ImageIndex >= 0 AndAlso ImageIndex < ImageList.Images.Count Then Return ImageList.Images(ImageIndex)
                Return If(ImageKey Is Nothing, Nothing, ImageList.Images(ImageKey))
            End Get
            Set(value As Image)
                _image = value
                Invalidate()
            End Set
        End Property
        ''' <summary>Shown instead of Image while highlighted.</summary>
        Public Property ImageHighlight As Image
        Public Property ImageAlign As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property ImageList As ImageList
        Public Property ImageIndex As Integer = -1
        Public Property ImageKey As String
        Public Property ImageMakeHighlightBright As Boolean
        Public Property ImageMakeHighlightRed As Boolean
        Public Property ImageMakeHighlightGreen As Boolean
        Public Property ImageMakeHighlightBlue As Boolean
        Public Property ImageMakeHighlightYellow As Boolean
        Public Property IsImageAnimationEnabled As Boolean = True
        Public Property IsTextColorAnimationEnabled As Boolean = True
        ''' <summary>Fades the alpha step by step; else it jumps.</summary>
        Public Property IsDynamicAnimationStep As Boolean = True
        Public Property debugReset As Boolean
#End Region

#Region "Behaviour"
        ''' <summary>A click toggles the active state, drawn with the active gradient.</summary>
        Public Property ActiveOnClick As Boolean
        Public Property EnterActsLikeLeftClick As Boolean = True
        Public Property DialogResult As DialogResult = DialogResult.None

        Public Property AlphaToolTip As String
            Get
                Return _toolTip.GetToolTip(Me)
            End Get
            Set(value As String)
                _toolTip.SetToolTip(Me, value)
            End Set
        End Property

        ''' <summary>Pulses the alpha between AlphaMin and AlphaMax, after FlashAlphaAnimationDelay, every FlashAlphaAnimationInterval.</summary>
        Public Property FlashAlphaAnimation As Boolean
            Get
                Return _flash.Enabled
            End Get
            Set(value As Boolean)
                ' Timer intervals must be at least 1, hence the Max. Enabling arms the first tick
                ' after the delay. Disabling settles the alpha back to the hover or resting level,
                ' since a pulse may have left it at the other end.
                _flash.Interval = Math.Max(1, If(value, FlashAlphaAnimationDelay, FlashAlphaAnimationInterval))
                _flash.Enabled = value
                If Not value Then SetAlpha(If(_hover, AlphaMax, AlphaMin))
            End Set
        End Property
        Public Property FlashAlphaAnimationDelay As Integer = 1000
        Public Property FlashAlphaAnimationInterval As Integer = 1500

        Public ReadOnly Property IsHighlighted As Boolean
            Get
                Return _hover
            End Get
        End Property

        ''' <summary>Opens the menu at location, else under the button (alignToButton) or at the mouse.</summary>
        Public Sub ShowContextMenu(menu As ContextMenuStrip, Optional location As Point? = Nothing, Optional alignToButton As Boolean = True)
            If location.HasValue Then
                menu.Show(Me, location.Value)
            ElseIf alignToButton Then
                ' Point (0, Height) in the button's coordinates is its lower-left corner, so the
                ' menu opens just under the button.
                menu.Show(Me, New Point(0, Height))
            Else
                ' With no control given, Cursor.Position is already in screen coordinates.
                menu.Show(Cursor.Position)
            End If
        End Sub

        ''' <summary>
        ''' Shared by mouse clicks and the Enter key. A disabled button does nothing. Setting the
        ''' form's DialogResult closes a form shown modally, and it does so before ButtonClick
        ''' handlers run.
        ''' </summary>
        Public Sub PerformClick(e As MouseEventArgs)
            If Not Enabled Then Return
            If ActiveOnClick Then _active = Not _active
            If DialogResult <> DialogResult.None AndAlso FindForm() IsNot Nothing Then FindForm().DialogResult = DialogResult
            Invalidate()
            RaiseEvent ButtonClick(Me, e)
        End Sub

        Private Sub SetAlpha(value As Integer)
            ' With the dynamic step, the target is only stored and the animation timer walks to
            ' it. A newer call replaces the target, so a fade reverses midway smoothly.
            If IsDynamicAnimationStep Then
                _animation.Tag = value
                _animation.Start()
            Else
                Alpha = value
            End If
        End Sub

        Private Sub _animation_Tick(sender As Object, e As EventArgs) Handles _animation.Tick
            ' Tag is an Object, so it is converted back to the Integer target that SetAlpha
            ' stored.
            Dim target As Integer = _animation.Tag
            Alpha += Math.Sign(target - Alpha) * Math.Min(Math.Abs(target - Alpha), 16)
            If Alpha = target Then _animation.Stop()
        End Sub

        Private Sub _flash_Tick(sender As Object, e As EventArgs) Handles _flash.Tick
            ' After the first tick the delay no longer applies, so the timer switches to the
            ' regular interval.
            _flash.Interval = Math.Max(1, FlashAlphaAnimationInterval)
            _flashUp = Not _flashUp
            SetAlpha(If(_flashUp, AlphaMax, AlphaMin))
        End Sub

        Private Sub _longPress_Tick(sender As Object, e As EventArgs) Handles _longPress.Tick
            ' Stopped at once so one press raises ButtonLongPress only once, however long the
            ' button is held.
            _longPress.Stop()
            _longPressed = True
            RaiseEvent ButtonLongPress(Me)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hover = True
            SetAlpha(AlphaMax)
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hover = False
            ' Leaving while the button is held cancels the pending long press, so dragging off the
            ' button raises neither event.
            _longPress.Stop()
            SetAlpha(AlphaMin)
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            ' Cleared on every press so a previous long press cannot suppress this click.
            _longPressed = False
            If e.Button = MouseButtons.Left Then _longPress.Start()
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _longPress.Stop()
            ' A click needs a left-button release inside the button and no long press during the
            ' hold. Releasing after dragging outside raises nothing.
            If e.Button = MouseButtons.Left AndAlso Not _longPressed AndAlso ClientRectangle.Contains(e.Location) Then PerformClick(e)
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>Enter, Left and Right reach the key handlers (and a form's key preview) instead of moving the focus.</summary>
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            ' Without this, Enter, Left and Right would be taken as navigation keys and never
            ' reach OnKeyDown.
            Return keyData = Keys.Enter OrElse keyData = Keys.Left OrElse keyData = Keys.Right OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' The base raises KeyDown first. A handler that sets Handled on Enter therefore stops
            ' the click below.
            MyBase.OnKeyDown(e)
            If EnterActsLikeLeftClick AndAlso e.KeyCode = Keys.Enter AndAlso Not e.Handled Then
                ' Synthesises a single left click at the button's centre, so ButtonClick handlers
                ' always get mouse arguments.
                PerformClick(New MouseEventArgs(MouseButtons.Left, 1, Width \ 2, Height \ 2, 0))
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            ' Repaints so OnPaint adds or removes the focus rectangle.
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

#Region "Painting"
        Private Shared Function Lighter(c As Color, factor As Single) As Color
            ' Scales R, G and B by factor, capped at 255, and keeps alpha. For example, DodgerBlue
            ' (30, 144, 255) at 1.5 becomes (45, 216, 255).
            Return Color.FromArgb(c.A, Math.Min(255, CInt(c.R * factor)), Math.Min(255, CInt(c.G * factor)), Math.Min(255, CInt(c.B * factor)))
        End Function

        ''' <summary>The image as shown while highlighted: brightened or tinted as the ImageMakeHighlight flags ask.</summary>
        Private Function HighlightImage(source As Image) As Image
            ' Brightening sets every channel to 1.3, and each colour flag adds 0.5 to its
            ' channels, yellow to red and green. Bright plus Red gives r 1.8, g 1.3, b 1.3.
            Dim r As Single = 1, g As Single = 1, b As Single = 1
            If ImageMakeHighlightBright Then
                r = 1.3F
                g = 1.3F
                b = 1.3F
            End If
            If ImageMakeHighlightRed Then r += 0.5F
            If ImageMakeHighlightGreen Then g += 0.5F
            If ImageMakeHighlightBlue Then b += 0.5F
            If ImageMakeHighlightYellow Then
                r += 0.5F
                g += 0.5F
            End If
            ' With no flag set the source is returned unchanged and no bitmap is made.
            If r = 1 AndAlso g = 1 AndAlso b = 1 Then Return source
            Dim result As New Bitmap(source.Width, source.Height)
            Using gr As Graphics = Graphics.FromImage(result), attributes As New ImageAttributes
                ' A diagonal colour matrix multiplies each pixel's R, G and B by its factor. Alpha
                ' is unchanged and channels saturate at full intensity.
                attributes.SetColorMatrix(New ColorMatrix(New Single()() {
                    New Single() {r, 0, 0, 0, 0}, New Single() {0, g, 0, 0, 0}, New Single() {0, 0, b, 0, 0},
                    New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}}))
                gr.DrawImage(source, New Rectangle(0, 0, source.Width, source.Height), 0, 0, source.Width, source.Height, GraphicsUnit.Pixel, attributes)
            End Using
            Return result
        End Function

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            ' A transparent button starts from its parent's colour, so a repaint leaves nothing of the last one.
            e.Graphics.Clear(If(BackColor.A > 0 OrElse Parent Is Nothing, BackColor, Parent.BackColor))
            ' Precedence is hover over active over the panel's own gradient, because the hover
            ' block runs last.
            Dim high As Color = GradientHighColor, low As Color = GradientLowColor
            If _active Then
                high = ActiveGradientHighColor
                low = ActiveGradientLowColor
            End If
            If _hover Then
                high = Lighter(HighlightGradientHighColor, HighColorLumiance)
                low = Lighter(HighlightGradientLowColor, LowColorLuminance)
            End If
            ' A border needs a positive Top width, and when ShowBorderOnHighlight is set it also
            ' needs the hover. HighlightBorder then forces it on while hovered.
            Dim showBorder As Boolean = ButtonBorder IsNot Nothing AndAlso ButtonBorder.Top > 0 AndAlso (Not ShowBorderOnHighlight OrElse _hover)
            If _hover AndAlso HighlightBorder Then showBorder = True
            ' When the border is off, Nothing is passed as its colour.
            PaintGradient(e.Graphics, high, low, Alpha, If(showBorder, BorderColor?.Top, Nothing))
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim img As Image = Image
            ' A supplied ImageHighlight replaces the generated tint. HighlightImage only runs when
            ' none is set.
            If _hover AndAlso IsImageAnimationEnabled AndAlso img IsNot Nothing Then img = If(ImageHighlight, HighlightImage(img))
            Dim textArea As Rectangle = ClientRectangle
            If img IsNot Nothing Then
                Dim size As Size = img.Size
                ' Images taller than the button less 4 pixels are scaled down with their aspect
                ' ratio kept. A 32 by 48 image on a 30 pixel button becomes 17 by 26.
                If size.Height > Height - 4 Then size = New Size(CInt(size.Width * (Height - 4) / size.Height), Height - 4)
                ' ContentAlignment names end in Left, Center or Right, so the suffix picks a 4
                ' pixel margin on either side or centring. The prefix picks Top, Middle or Bottom
                ' the same way for y.
                Dim x As Integer = If(ImageAlign.ToString.EndsWith("Left"), 4, If(ImageAlign.ToString.EndsWith("Right"), Width - size.Width - 4, (Width - size.Width) \ 2))
                Dim y As Integer = If(ImageAlign.ToString.StartsWith("Top"), 2, If(ImageAlign.ToString.StartsWith("Bottom"), Height - size.Height - 2, (Height - size.Height) \ 2))
                e.Graphics.DrawImage(img, New Rectangle(x, y, size.Width, size.Height))
                ' Only a left-aligned image moves the caption area to its right. With other
                ' alignments the caption may overlap the image.
                If ImageAlign.ToString.EndsWith("Left") Then textArea = New Rectangle(x + size.Width + 2, 0, Width - x - size.Width - 4, Height)
            End If
            If Caption <> "" Then
                Dim font As Font = If(ButtonFont, Me.Font)
                ' The font is sized in pixels to a third of the height, at least 6. A 45 pixel
                ' button gets a 15 pixel caption.
                If dynamicFontSize Then font = New Font(font.FontFamily, Math.Max(6.0F, Height / 3.0F), font.Style, GraphicsUnit.Pixel)
                Dim align As String = TextAlign.ToString
                ' The TextAlign name is split the same way as ImageAlign into horizontal and
                ' vertical flags. WordBreak wraps long captions.
                Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or
                    If(align.EndsWith("Left"), TextFormatFlags.Left, If(align.EndsWith("Right"), TextFormatFlags.Right, TextFormatFlags.HorizontalCenter)) Or
                    If(align.StartsWith("Top"), TextFormatFlags.Top, If(align.StartsWith("Bottom"), TextFormatFlags.Bottom, TextFormatFlags.VerticalCenter))
                ' A disabled button always draws its caption in the system grey, whatever the
                ' hover state.
                Dim color As Color = If(Enabled, If(_hover AndAlso IsTextColorAnimationEnabled, ButtonForeColorHigh, ButtonForeColor), SystemColors.GrayText)
                TextRenderer.DrawText(e.Graphics, Caption, font, textArea, color, flags)
            End If
            ' The focus rectangle is inset 2 pixels on each side.
            If Focused Then ControlPaint.DrawFocusRectangle(e.Graphics, New Rectangle(2, 2, Width - 4, Height - 4))
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The timers and the tooltip are owned here, so they are released with the button.
            If disposing Then
                _animation.Dispose()
                _flash.Dispose()
                _longPress.Dispose()
                _toolTip.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class
End Namespace
