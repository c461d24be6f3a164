Imports System.Reflection

Public Class ControlsTests

    ''' <summary>Runs a control's own OnMouseMove or OnMouseLeave, as a real mouse would.</summary>
    Private Shared Sub Mouse(target As Control, handler As String, e As EventArgs)
        ' GetMethod finds the protected Control method by name, and Invoke runs the target's own
        ' override, so the control reacts as it would to a real mouse message. A misspelt handler
        ' name makes GetMethod return Nothing, and Invoke then throws NullReferenceException.
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    <Fact>
    Public Sub GradientCaptionWrapper_ReportsEnteringAndLeavingItsImage()
        Dim w As New SelviTra.GradientCaptionWrapper With {.Size = New Size(200, 32), .Image = New Bitmap(16, 16), .ImageAlign = ContentAlignment.MiddleLeft}
        ' The wrapper's first child is the surface that gets the mouse events, so the moves below
        ' are sent to it and not to the wrapper.
        Dim caption As Control = w.Controls(0)
        Dim events As New List(Of String)
        AddHandler w.MouseImageEnter, Sub() events.Add("enter")
        AddHandler w.MouseImageLeave, Sub() events.Add("leave")
        AddHandler w.MouseOverImage, Sub(over) events.Add(over.ToString)
        ' The test expects a point at x 8, y 16 to fall on the 16x16 image in this 32-pixel-high
        ' caption, and a point at y 2 to fall outside it.
        Assert.True(w.IsMouseOnImage(New MouseEventArgs(MouseButtons.None, 0, 8, 16, 0)))
        Assert.False(w.IsMouseOnImage(New MouseEventArgs(MouseButtons.None, 0, 8, 2, 0)))
        Mouse(caption, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 8, 16, 0))
        Mouse(caption, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 10, 12, 0))
        Mouse(caption, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 100, 16, 0))
        Mouse(caption, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 8, 16, 0))
        Mouse(caption, "OnMouseLeave", EventArgs.Empty)
        ' Trace: the first move enters the image (enter, True), the second stays on it (True only,
        ' no second enter), x 100 leaves it (leave, False), the fourth enters again (enter, True),
        ' and OnMouseLeave gives a leave with no False.
        Assert.Equal("enter True True leave False enter True leave", String.Join(" ", events))
    End Sub

    <Fact>
    Public Sub ContactLinks_SetAllButtonsColoursAndAlpha()
        Dim links As New DLContactLinks
        Dim buttons As List(Of Ascend.Windows.Forms.DLAlphaButton) = links.Controls.OfType(Of Ascend.Windows.Forms.DLAlphaButton).ToList()
        Assert.Equal(4, buttons.Count)
        links.GradientHighColor = Color.Red
        links.GradientLowColor = Color.Blue
        links.MinimumAlpha = 100
        Assert.All(buttons, Sub(b) Assert.Equal(Color.Red, b.GradientHighColor))
        Assert.All(buttons, Sub(b) Assert.Equal(Color.Blue, b.GradientLowColor))
        Assert.All(buttons, Sub(b) Assert.Equal(100, CInt(b.AlphaMin)))
        ' 300 does not fit in a byte, so the setter throws, and the next assert shows that the
        ' earlier value of 100 is kept.
        Assert.Throws(Of OverflowException)(Sub() links.MinimumAlpha = 300)
        Assert.Equal(100, links.MinimumAlpha)
        Assert.Equal(links.wwwLink, buttons.First(Function(b) b.Name = "btnWWW").AlphaToolTip)
    End Sub

    <Fact>
    Public Sub AboutContainer_ShowsTitleAndVersion_AndServerInfoReportsNoWmi()
        Dim about As New DLAboutContainer With {.ProductTitle = "Back end", .ProductDisplayVersion = "1.2", .RegistrationVisible = True}
        Assert.Equal("Back end", about.ProductTitle)
        ' A "v" is added in front of the version, but a value that already starts with "v" is kept
        ' as it is.
        Assert.Equal("v1.2", about.ProductDisplayVersion)
        about.ProductDisplayVersion = "v2"
        Assert.Equal("v2", about.ProductDisplayVersion)
        Dim info As New ucServerInfo(New GalteZa.SqlLib With {.Settings = New GalteZa.SQLLibConnectionSettings With {.Server_Address = "127.0.0.1"}})
        Assert.False(info.IsWmiEnabled())
        Dim roundTrip As Integer = -1
        ' roundTrip starts at -1, so the last assert proves that PingResult wrote the time back
        ' through the ByRef argument.
        Assert.Equal(Net.NetworkInformation.IPStatus.Success, info.PingResult(roundTrip).Status)
        Assert.True(roundTrip >= 0)
        Assert.ThrowsAny(Of Exception)(Function() info.ExecuteWmiQuery("SELECT Name FROM Win32_Processor"))
    End Sub

End Class
