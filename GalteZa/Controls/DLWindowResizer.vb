Namespace Global.GalteZaUC.UserControls
    ''' <summary>A grip that resizes its parent form when dragged.</summary>
    Public Class DLWindowResizer
        Inherits UserControl

        ''' <summary>
        ''' Offset inside the grip where the left button went down. Nothing means no drag is in
        ''' progress, so OnMouseMove ignores plain hovering.
        ''' </summary>
        Private _dragFrom As Point?

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Cursor = Cursors.SizeNWSE
        End Sub

        ''' <summary>Keeps the grip in its parent's lower right corner.</summary>
        Public Property AnchorInParentWindow As Boolean
            Get
                Return Anchor = (AnchorStyles.Bottom Or AnchorStyles.Right)
            End Get
            Set(value As Boolean)
                ' Setting False leaves Anchor as it was.
                If value Then Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            End Set
        End Property
        ''' <summary>The number of grip dots a side.</summary>
        Public Property IconStyle As Integer = 3
        ''' <summary>Lets the application catch up after each step of the resize.</summary>
        Public Property MoveDoEvents As Boolean
        ''' <summary>Redraws the form after each step of the resize.</summary>
        Public Property MoveRefresh As Boolean = True

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then _dragFrom = e.Location
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim f As Form = FindForm()
            If Not _dragFrom.HasValue OrElse f Is Nothing Then Return
            ' The pointer position is relative to the grip, which moves with the form's corner, so
            ' each move adds only the drift from the grab point. For example, grabbed at (5,5) and
            ' now at (12,9), the form grows 7 wider and 4 taller, never below MinimumSize.
            f.Size = New Size(Math.Max(f.MinimumSize.Width, f.Width + e.X - _dragFrom.Value.X), Math.Max(f.MinimumSize.Height, f.Height + e.Y - _dragFrom.Value.Y))
            If MoveRefresh Then f.Refresh()
            If MoveDoEvents Then Application.DoEvents()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            ' A release of any button ends the drag, though only the left one starts it.
            _dragFrom = Nothing
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' Draws a right-aligned triangle of 2x2 dots on a 4-pixel pitch in the lower right
            ' corner, where row r holds r+1 dots. With n = 3 the rows hold 1, 2 and 3 dots, top to
            ' bottom, and values below 1 draw a single dot.
            Dim n As Integer = Math.Max(1, IconStyle)
            For row As Integer = 0 To n - 1
                For col As Integer = n - 1 - row To n - 1
                    e.Graphics.FillRectangle(Brushes.Gray, Width - (n - col) * 4, Height - (n - row) * 4, 2, 2)
                Next
            Next
        End Sub
    End Class
End Namespace
