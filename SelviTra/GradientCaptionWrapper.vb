' Wraps a single gradient caption control inside a user control, re-exposing its appearance
' settings as pass-through properties and re-raising its mouse events to the wrapper's own
' subscribers. On top of plain forwarding, it hit-tests the pointer against the caption's image.
' It turns successive mouse moves into one enter and one leave notification per visit, using two
' Boolean flags shared by the move and leave handlers. Option Strict Off is what lets the Click
' handler hand its plain EventArgs to IsMouseOnImage and MouseImageClick, which both take
' MouseEventArgs; that conversion is checked only at run time.
Option Strict Off

Public Class GradientCaptionWrapper

#Region "Events"

    Public Event MouseMove(sender As Object, e As MouseEventArgs)

    Public Event MouseUp(sender As Object, e As MouseEventArgs)

    Public Event MouseDown(sender As Object, e As MouseEventArgs)

    Public Event MouseLeave(sender As Object, e As EventArgs)

    Public Event MouseEnter(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Raised on every mouse move with the result of the image hit test, just before MouseMove is
    ''' re-raised.
    ''' </summary>
    Public Event MouseOverImage(isOverImage As Boolean)

    Public Event MouseImageClick(sender As Object, e As MouseEventArgs)

    Public Event MouseImageEnter()

    Public Event MouseImageLeave()

#End Region

#Region "Private Variables"

    ''' <summary>
    ''' True from the move that first lands on the image until either a move off it or the caption's
    ''' MouseLeave raises MouseImageLeave; this makes MouseImageEnter fire once per visit rather
    ''' than on every move.
    ''' </summary>
    Private _MouseImageEnterReported As Boolean = False

    ''' <summary>
    ''' True once a move off the image has been handled, so later off-image moves do nothing; it is
    ''' cleared again when the pointer enters the image. Both flags start False, so the first
    ''' off-image move only sets this one and raises nothing.
    ''' </summary>
    Private _MouseImageLeaveReported As Boolean = False

#End Region

#Region "Constructor"

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Each property in this region stores nothing itself and reads or writes the matching member
    ''' of GradientCaption1 directly, so a value set here takes effect on the inner control at once.
    ''' </summary>
    Public Property AntiAlias() As Boolean
        Get
            Return GradientCaption1.AntiAlias
        End Get
        Set(ByVal value As Boolean)
            GradientCaption1.AntiAlias = value
        End Set
    End Property

    ''' <summary>
    ''' TextFont and the Font overload below both map to the same GradientCaption1.Font, so setting
    ''' either one changes what the other returns.
    ''' </summary>
    Public Property TextFont() As System.Drawing.Font
        Get
            Return GradientCaption1.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            GradientCaption1.Font = value
        End Set
    End Property

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return GradientCaption1.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            GradientCaption1.Font = value
        End Set
    End Property

    Public Property GradientHighColor() As System.Drawing.Color
        Get
            Return GradientCaption1.GradientHighColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            GradientCaption1.GradientHighColor = value
        End Set
    End Property

    Public Property GradientLowColor() As System.Drawing.Color
        Get
            Return GradientCaption1.GradientLowColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            GradientCaption1.GradientLowColor = value
        End Set
    End Property

    ''' <summary>
    ''' Caption maps onto the inner control's Text, and TextColor further down maps onto its
    ''' ForeColor.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return GradientCaption1.Text
        End Get
        Set(ByVal value As String)
            GradientCaption1.Text = value
        End Set
    End Property

    Public Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return GradientCaption1.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            GradientCaption1.TextAlign = value
        End Set
    End Property

    Public Property RenderMode() As Ascend.Windows.Forms.RenderMode
        Get
            Return GradientCaption1.RenderMode
        End Get
        Set(ByVal value As Ascend.Windows.Forms.RenderMode)
            GradientCaption1.RenderMode = value
        End Set
    End Property

    Public Property GradientMode() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return GradientCaption1.GradientMode
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.LinearGradientMode)
            GradientCaption1.GradientMode = value
        End Set
    End Property

    Public Property Alpha() As Integer
        Get
            Return GradientCaption1.Alpha
        End Get
        Set(ByVal value As Integer)
            GradientCaption1.Alpha = value
        End Set
    End Property

    Public Property CornerRadius() As Ascend.CornerRadius
        Get
            Return GradientCaption1.CornerRadius
        End Get
        Set(ByVal value As Ascend.CornerRadius)
            GradientCaption1.CornerRadius = value
        End Set
    End Property

    Public Property Image() As System.Drawing.Image
        Get
            Return GradientCaption1.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            GradientCaption1.Image = value
        End Set
    End Property

    Public Property ImageAlign() As System.Drawing.ContentAlignment
        Get
            Return GradientCaption1.ImageAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            GradientCaption1.ImageAlign = value
        End Set
    End Property

    Public Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return GradientCaption1.ImageList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            GradientCaption1.ImageList = value
        End Set
    End Property

    Public Property ImageIndex() As Integer
        Get
            Return GradientCaption1.ImageIndex
        End Get
        Set(ByVal value As Integer)
            GradientCaption1.ImageIndex = value
        End Set
    End Property

    Public Property ImageKey() As String
        Get
            Return GradientCaption1.ImageKey
        End Get
        Set(ByVal value As String)
            GradientCaption1.ImageKey = value
        End Set
    End Property

    Public Property TextColor() As System.Drawing.Color
        Get
            Return GradientCaption1.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            GradientCaption1.ForeColor = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' A click surfaces as MouseImageClick only when its point lies inside the image's hit
    ''' rectangle; clicks elsewhere on the caption raise nothing from here.
    ''' </summary>
    Private Sub GradientCaption1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GradientCaption1.Click
        If IsMouseOnImage(e) Then
            RaiseEvent MouseImageClick(sender, e)
        End If
    End Sub

    Private Sub GradientCaption1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GradientCaption1.MouseDown
        RaiseEvent MouseDown(sender, e)
    End Sub

    Private Sub GradientCaption1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GradientCaption1.MouseEnter
        RaiseEvent MouseEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Leaving the caption while inside the image area produces no off-image move, so the pending
    ''' image leave is reported here first to keep enter and leave paired. The leave flag is left
    ''' unchanged.
    ''' </summary>
    Private Sub GradientCaption1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles GradientCaption1.MouseLeave
        If _MouseImageEnterReported Then
            _MouseImageEnterReported = False
            RaiseEvent MouseImageLeave()
        End If
        RaiseEvent MouseLeave(sender, e)
    End Sub

    ''' <summary>
    ''' Hit-tests the point in e against the image's own bounds from GetBounds, whose left edge is
    ''' used as r.Left whatever ImageAlign is; points on the edges count as inside. Returns False
    ''' when there is no image.
    ''' </summary>
    Public Function IsMouseOnImage(ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        Dim result As Boolean = False
        If GradientCaption1.Image IsNot Nothing Then
            Dim r As System.Drawing.RectangleF = GradientCaption1.Image.GetBounds(Nothing)
            Dim imageTop As Integer = CInt(r.Top)
            ' Only MiddleLeft centres the rectangle vertically, and it uses the wrapper's height.
            ' For example, with Height 30 and a 16-pixel-tall image at top 0, imageTop becomes 0 +
            ' (15 - 8) = 7, so Y values from 7 to 23 hit. Other alignments keep the raw top.
            If ImageAlign = Drawing.ContentAlignment.MiddleLeft Then
                imageTop = CInt(imageTop + (Me.Height / 2 - r.Height / 2))
            End If
            If e.X >= r.Left And e.X <= r.Left + r.Width And e.Y >= imageTop And e.Y <= imageTop + r.Height Then
                result = True
            Else
                result = False
            End If
        End If
        Return result
    End Function


    Private Sub GradientCaption1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GradientCaption1.MouseMove
        Dim isOverImage As Boolean = IsMouseOnImage(e)
        ' Enter fires only on the first on-image move of a visit; clearing the leave flag re-arms
        ' the off-image branch for when the pointer moves away.
        If isOverImage And Not _MouseImageEnterReported Then
            _MouseImageEnterReported = True
            _MouseImageLeaveReported = False
            RaiseEvent MouseImageEnter()
        End If
        ' The first off-image move after a visit raises MouseImageLeave, but only if an enter is
        ' still pending; the leave flag makes any repeated off-image moves do nothing.
        If Not isOverImage And Not _MouseImageLeaveReported Then
            _MouseImageLeaveReported = True
            If _MouseImageEnterReported Then
                _MouseImageEnterReported = False
                RaiseEvent MouseImageLeave()
            End If
        End If
        ' Both events fire on every move, after any enter or leave notification, so subscribers
        ' see the transition before the per-move state.
        RaiseEvent MouseOverImage(isOverImage)
        RaiseEvent MouseMove(sender, e)
    End Sub

    Private Sub GradientCaption1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GradientCaption1.MouseUp
        RaiseEvent MouseUp(sender, e)
    End Sub

#End Region

End Class
