Imports Ascend


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DLAboutContainer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DLAboutContainer))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.DlContactLinks1 = New DLContactLinks()
        Me.DlWindowTitle1 = New DLWindowTitle()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnRegister = New DLAlphaButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 55)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(776, 271)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'DlContactLinks1
        '
        Me.DlContactLinks1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DlContactLinks1.BackColor = System.Drawing.Color.Transparent
        Me.DlContactLinks1.emailLink = "mailto:support@galteza.com"
        Me.DlContactLinks1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DlContactLinks1.googlePlusLink = "https://plus.google.com/+Galteza/posts"
        Me.DlContactLinks1.GradientHighColor = System.Drawing.Color.White
        Me.DlContactLinks1.GradientLowColor = System.Drawing.Color.WhiteSmoke
        Me.DlContactLinks1.Location = New System.Drawing.Point(3, 314)
        Me.DlContactLinks1.MinimumAlpha = 222
        Me.DlContactLinks1.Name = "DlContactLinks1"
        Me.DlContactLinks1.Size = New System.Drawing.Size(236, 52)
        Me.DlContactLinks1.TabIndex = 9
        Me.DlContactLinks1.twitterLink = "https://twitter.com/#!/galteza"
        Me.DlContactLinks1.wwwLink = "http://www.galteza.com"
        '
        'DlWindowTitle1
        '
        Me.DlWindowTitle1.AlphaAnimation = True
        Me.DlWindowTitle1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DlWindowTitle1.AnchorInParentWindow = True
        Me.DlWindowTitle1.AntiAlias = False
        Me.DlWindowTitle1.BackColor = System.Drawing.Color.Transparent
        Me.DlWindowTitle1.ButtonsHighlightGradientHighColor = System.Drawing.Color.White
        Me.DlWindowTitle1.ButtonsHighlightGradientLowColor = System.Drawing.Color.PaleTurquoise
        Me.DlWindowTitle1.CloseButtonColorOverride = False
        Me.DlWindowTitle1.CloseButtonColorOverrideGradientHighColor = System.Drawing.Color.Silver
        Me.DlWindowTitle1.CloseButtonColorOverrideGradientLowColor = System.Drawing.Color.White
        Me.DlWindowTitle1.CloseButtonColorOverrideHighlightGradientHighColor = System.Drawing.Color.White
        Me.DlWindowTitle1.CloseButtonColorOverrideHighlightGradientLowColor = System.Drawing.Color.PaleTurquoise
        Me.DlWindowTitle1.CloseButtonVisible = True
        Me.DlWindowTitle1.ControlButtonsWidth = 30
        Me.DlWindowTitle1.ControlsAlphaLevel = 255
        Me.DlWindowTitle1.Curve = 8
        Me.DlWindowTitle1.debugReset = True
        Me.DlWindowTitle1.DynamicIconSize = True
        Me.DlWindowTitle1.DynamicTitleSize = True
        Me.DlWindowTitle1.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DlWindowTitle1.GradientHighColor = System.Drawing.Color.Silver
        Me.DlWindowTitle1.GradientLowColor = System.Drawing.Color.White
        Me.DlWindowTitle1.Icon = CType(resources.GetObject("DlWindowTitle1.Icon"), System.Drawing.Icon)
        Me.DlWindowTitle1.IconMouseOver = CType(resources.GetObject("DlWindowTitle1.IconMouseOver"), System.Drawing.Icon)
        Me.DlWindowTitle1.Icons3D = True
        Me.DlWindowTitle1.Image = CType(resources.GetObject("DlWindowTitle1.Image"), System.Drawing.Image)
        Me.DlWindowTitle1.IsDockingWindow = False
        Me.DlWindowTitle1.Location = New System.Drawing.Point(0, 0)
        Me.DlWindowTitle1.Margin = New System.Windows.Forms.Padding(0)
        Me.DlWindowTitle1.MaxButtonEnabled = True
        Me.DlWindowTitle1.MaxButtonVisible = False
        Me.DlWindowTitle1.MinButtonVisible = False
        Me.DlWindowTitle1.Moveable = True
        Me.DlWindowTitle1.Name = "DlWindowTitle1"
        Me.DlWindowTitle1.OverrideAutoEvent_Close = False
        Me.DlWindowTitle1.PanelAlphaLevel = 255
        Me.DlWindowTitle1.RenderMode = Ascend.Windows.Forms.RenderMode.System
        Me.DlWindowTitle1.ShadeButtonVisible = False
        Me.DlWindowTitle1.ShowBorder = False
        Me.DlWindowTitle1.Size = New System.Drawing.Size(776, 63)
        Me.DlWindowTitle1.TabIndex = 8
        Me.DlWindowTitle1.Title = "My Product"
        Me.DlWindowTitle1.TitleFont = New System.Drawing.Font("Segoe UI Light", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DlWindowTitle1.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DlWindowTitle1.TopMostPreview = False
        Me.DlWindowTitle1.WindowMenu = Nothing
        Me.DlWindowTitle1.WindowMenuButtonVisible = False
        Me.DlWindowTitle1.WindowState = System.Windows.Forms.FormWindowState.Normal
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.AutoSize = True
        Me.lblVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblVersion.Location = New System.Drawing.Point(254, 340)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(13, 15)
        Me.lblVersion.TabIndex = 11
        Me.lblVersion.Text = "v"
        '
        'btnRegister
        '
        Me.btnRegister.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnRegister.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnRegister.ActiveOnClick = False
        Me.btnRegister.AlphaMax = 255
        Me.btnRegister.AlphaMin = 100
        Me.btnRegister.AlphaToolTip = Nothing
        Me.btnRegister.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRegister.BackColor = System.Drawing.Color.Transparent
        Me.btnRegister.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow)
        Me.btnRegister.ButtonBorder = New Ascend.Border(1)
        Me.btnRegister.ButtonFont = New System.Drawing.Font("Calibri Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.ButtonForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRegister.ButtonForeColorHigh = System.Drawing.Color.DeepSkyBlue
        Me.btnRegister.Caption = "REGISTER"
        Me.btnRegister.CornerRadius = New Ascend.CornerRadius(0)
        Me.btnRegister.debugReset = True
        Me.btnRegister.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnRegister.dynamicFontSize = False
        Me.btnRegister.EnterActsLikeLeftClick = True
        Me.btnRegister.FlashAlphaAnimationDelay = 1000
        Me.btnRegister.FlashAlphaAnimationInterval = 1500
        Me.btnRegister.Font = New System.Drawing.Font("Calibri Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRegister.GradientHighColor = System.Drawing.Color.White
        Me.btnRegister.GradientLowColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnRegister.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnRegister.HighColorLumiance = 1.4!
        Me.btnRegister.HighlightBorder = False
        Me.btnRegister.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnRegister.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnRegister.Image = Nothing
        Me.btnRegister.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRegister.ImageHighlight = Nothing
        Me.btnRegister.ImageIndex = -1
        Me.btnRegister.ImageKey = ""
        Me.btnRegister.ImageList = Nothing
        Me.btnRegister.ImageMakeHighlightBlue = False
        Me.btnRegister.ImageMakeHighlightBright = False
        Me.btnRegister.ImageMakeHighlightGreen = False
        Me.btnRegister.ImageMakeHighlightRed = False
        Me.btnRegister.ImageMakeHighlightYellow = False
        Me.btnRegister.IsDynamicAnimationStep = True
        Me.btnRegister.IsTextColorAnimationEnabled = True
        Me.btnRegister.Location = New System.Drawing.Point(603, 6)
        Me.btnRegister.LowColorLuminance = 1.3!
        Me.btnRegister.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRegister.Name = "btnRegister"
        Me.btnRegister.RenderMode = Ascend.Windows.Forms.RenderMode.System
        Me.btnRegister.ShowBorderOnHighlight = False
        Me.btnRegister.Size = New System.Drawing.Size(122, 46)
        Me.btnRegister.TabIndex = 12
        Me.btnRegister.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRegister.Visible = False
        '
        'DLAboutContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.DlContactLinks1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.DlWindowTitle1)
        Me.Font = New System.Drawing.Font("Calibri Light", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DLAboutContainer"
        Me.Size = New System.Drawing.Size(776, 369)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DlWindowTitle1 As DLWindowTitle
    Friend WithEvents DlContactLinks1 As DLContactLinks
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnRegister As DLAlphaButton
End Class
