''' <summary>
''' One form with a gradient caption and panel (SelviTra), an about box and contact links (App). The
''' register button runs .\Register.exe from the current folder.
''' </summary>
Module Example
    Sub Main()
        Dim form As New Form With {.Text = "Controls example"}
        Dim caption As New SelviTra.GradientCaptionWrapper With {.Caption = "GradientCaptionWrapper", .Image = New Bitmap(16, 16),
            .Location = New Point(10, 10), .Size = New Size(300, 32), .GradientHighColor = Color.White, .GradientLowColor = Color.SteelBlue}
        AddHandler caption.MouseImageClick, Sub() caption.Caption = "Image clicked"
        Dim panel As New SelviTra.GradientPanelWrapper With {.Location = New Point(10, 50), .Size = New Size(300, 80),
            .GradientHighColor = Color.White, .GradientLowColor = Color.Orange, .Alpha = 200}
        Dim about As New DLAboutContainer With {.Location = New Point(320, 10), .ProductTitle = "Back end", .ProductDisplayVersion = "1.0", .RegistrationVisible = True}
        AddHandler about.RegistrationClicked, Sub() Console.WriteLine("Registration clicked")
        Dim links As New DLContactLinks With {.Location = New Point(10, 140), .GradientHighColor = Color.White, .GradientLowColor = Color.LightBlue}
        form.Controls.AddRange({caption, panel, about, links})
        form.ClientSize = New Size(about.Right + 10, Math.Max(about.Bottom, links.Bottom) + 10)
        Application.Run(form)
    End Sub
End Module
