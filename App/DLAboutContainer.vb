''' <summary>
''' An about panel that stores no state of its own: each property reads and writes a child control,
''' mostly the title control DlWindowTitle1, plus a version label and a picture box. Clicking the
''' register button tries to start a registration program, or warns if it is absent. Either way it
''' then raises RegistrationClicked so the host can react. Version text is made to start with "v".
''' </summary>
Public Class DLAboutContainer


#Region " EVENTS "
    ''' <summary>
    ''' Raised after every register-button click, once the launch attempt or the warning is done.
    ''' </summary>
    Event RegistrationClicked()
#End Region


#Region " PROPERTIES "

    ''' <summary>
    ''' The relative path resolves against the current working directory, not the executable's
    ''' folder. Wait is False, so the handler does not block on the launched program.
    ''' </summary>
    Private Sub btnRegister_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnRegister.ButtonClick
        If System.IO.File.Exists(".\Register.exe") Then
            Shell(".\Register.exe", AppWinStyle.NormalFocus, False)
        Else
            MsgBox("Registration component is missing", MsgBoxStyle.Exclamation)
        End If

        RaiseEvent RegistrationClicked()

    End Sub
    ''' <summary>
    ''' The getter returns the button's Visible flag, which WinForms reports as False while this
    ''' control itself is hidden.
    ''' </summary>
    Property RegistrationVisible() As Boolean
        Get
            Return btnRegister.Visible
        End Get
        Set(value As Boolean)
            btnRegister.Visible = value
        End Set
    End Property
    Property TitleBackColor As Color
        Get
            Return DlWindowTitle1.BackColor
        End Get
        Set(value As Color)
            DlWindowTitle1.BackColor = value
        End Set
    End Property
    Property ProductTitle As String
        Get
            Return DlWindowTitle1.Title
        End Get
        Set(value As String)
            DlWindowTitle1.Title = value
        End Set
    End Property
    Property PanelAlphaLevel As Integer
        Get
            Return DlWindowTitle1.PanelAlphaLevel
        End Get
        Set(value As Integer)
            DlWindowTitle1.PanelAlphaLevel = value
        End Set
    End Property
    Property ControlsAlphaLevel As Integer
        Get
            Return DlWindowTitle1.ControlsAlphaLevel
        End Get
        Set(value As Integer)
            DlWindowTitle1.ControlsAlphaLevel = value
        End Set
    End Property
    Property ProductDisplayVersion As String
        Get
            Return lblVersion.Text
        End Get
        Set(value As String)
            ' The check is ordinal and case-sensitive: "1.2" becomes "v1.2", "v1.2" is kept, and
            ' "V1.2" becomes "vV1.2". The value must not be Nothing.
            If Not value.StartsWith("v", StringComparison.Ordinal) Then
                value = "v" & value
            End If

            lblVersion.Text = value

        End Set
    End Property
    Property MainImage As Bitmap
        Get
            Return PictureBox1.Image
        End Get
        Set(value As Bitmap)
            PictureBox1.Image = value
        End Set
    End Property
    Property IconRegular As Icon
        Get
            Return DlWindowTitle1.Icon
        End Get
        Set(value As Icon)
            DlWindowTitle1.Icon = value
        End Set
    End Property
    Property IconMouseOver As Icon
        Get
            Return DlWindowTitle1.IconMouseOver
        End Get
        Set(value As Icon)
            DlWindowTitle1.IconMouseOver = value
        End Set
    End Property

    Property TitleFont As Font
        Get
            Return DlWindowTitle1.TitleFont
        End Get
        Set(value As Font)
            DlWindowTitle1.TitleFont = value
        End Set
    End Property

#End Region

End Class
