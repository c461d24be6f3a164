''' <summary>
''' Contact links displayed as buttons. Includes a context menu for 'email' and 'twitter'.
''' </summary>
Public Class DLContactLinks
    ''' <summary>
    ''' A strip of four link buttons that share one look and open their links when clicked. Each
    ''' appearance property setter copies its value to all four buttons, while its getter reads back
    ''' from a single button. The web, Twitter and Google+ buttons pass their link to Exec directly.
    ''' The email button instead opens a context menu whose items call Exec.
    ''' </summary>
    Property twitterLink As String = "https://twitter.com/#!/sampleco"
    Property wwwLink As String = "http://www.sampleco.example"
    Property emailLink As String = "mailto:support@sampleco.example"
    Property googlePlusLink As String = "https://plus.google.com/+SampleCo/posts"

    Public Property GradientHighColor As Color
        Get
            ' Returns only btnEmail's color, which matches the others only while the colors are
            ' changed through this setter.
            Return btnEmail.GradientHighColor()
        End Get
        Set(ByVal value As Color)
            btnEmail.GradientHighColor = value
            btnGooglePlus.GradientHighColor = value
            btnTwitter.GradientHighColor = value
            btnWWW.GradientHighColor = value
        End Set
    End Property

    Public Property GradientLowColor As Color
        Get
            ' Reads from btnEmail alone, just like GradientHighColor.
            Return btnEmail.GradientLowColor()

        End Get
        Set(ByVal value As Color)
            btnEmail.GradientLowColor = value
            btnGooglePlus.GradientLowColor = value
            btnTwitter.GradientLowColor = value
            btnWWW.GradientLowColor = value

        End Set
    End Property

    Public Property MinimumAlpha As Integer
        Get
            ' Returns btnWWW's byte widened to Integer.
            Return btnWWW.AlphaMin()
        End Get
        Set(ByVal value As Integer)
            ' CByte raises an OverflowException outside 0–255, so a value such as 300 fails here,
            ' before any button is updated.
            btnWWW.AlphaMin = CByte(value)
            btnEmail.AlphaMin = CByte(value)
            btnGooglePlus.AlphaMin = CByte(value)
            btnTwitter.AlphaMin = CByte(value)
        End Set
    End Property

    ''' <summary>
    ''' Only btnWWW receives a tooltip.
    ''' </summary>
    Private Sub SetTooltips()
        btnWWW.AlphaToolTip = wwwLink
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        SetTooltips()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Shared Sub Exec(ByVal what As String)
        Try
            ' Disposing the Process object releases this process's handle to it.
            Using proc As New Process
                proc.StartInfo.FileName = what
                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proc.Start()
            End Using
        Catch ex As Exception
            ' Any start failure is only written to the console, so the user sees no error.
            Console.WriteLine("Exec failed: " & ex.Message)
        End Try
    End Sub

    Private Sub btnWWW_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnWWW.ButtonClick
        Exec(wwwLink)
    End Sub

    Private Sub btnTwitter_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnTwitter.ButtonClick
        Exec(twitterLink)
    End Sub

    Private Sub btnGooglePlus_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnGooglePlus.ButtonClick
        Exec(googlePlusLink)
    End Sub

    Private Sub btnEmail_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnEmail.ButtonClick
        ' A click and a long press open the same menu, differing only in the last argument.
        btnEmail.ShowContextMenu(ContextMenuStrip1, Nothing, True)
    End Sub


    Private Sub btnEmail_ButtonLongPress(sender As Object) Handles btnEmail.ButtonLongPress
        btnEmail.ShowContextMenu(ContextMenuStrip1, Nothing, False)

    End Sub
    ''' <summary>
    ''' Both menu items reuse Exec, so they share its error handling.
    ''' </summary>
    Private Sub EmailToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles EmailToolStripMenuItem2.Click
        Exec(emailLink)
    End Sub

    Private Sub TwitterToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles TwitterToolStripMenuItem2.Click
        Exec(twitterLink)
    End Sub
End Class
