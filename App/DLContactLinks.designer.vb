<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DLContactLinks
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DLContactLinks))
        Me.SendUsFeedbackThoughToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContactUsThroughToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmailToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwitterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContactUsThroughToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmailToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwitterToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnGooglePlus = New DLAlphaButton()
        Me.btnEmail = New DLAlphaButton()
        Me.btnTwitter = New DLAlphaButton()
        Me.btnWWW = New DLAlphaButton()
        Me.EmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TwitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SendUsFeedbackThoughToolStripMenuItem
        '
        Me.SendUsFeedbackThoughToolStripMenuItem.BackColor = System.Drawing.Color.Gainsboro
        Me.SendUsFeedbackThoughToolStripMenuItem.Enabled = False
        Me.SendUsFeedbackThoughToolStripMenuItem.Name = "SendUsFeedbackThoughToolStripMenuItem"
        Me.SendUsFeedbackThoughToolStripMenuItem.Size = New System.Drawing.Size(319, 34)
        Me.SendUsFeedbackThoughToolStripMenuItem.Text = "Send us Feedback though:"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(210, 6)
        '
        'ContactUsThroughToolStripMenuItem
        '
        Me.ContactUsThroughToolStripMenuItem.Name = "ContactUsThroughToolStripMenuItem"
        Me.ContactUsThroughToolStripMenuItem.Size = New System.Drawing.Size(264, 34)
        Me.ContactUsThroughToolStripMenuItem.Text = "Contact us Through:"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(261, 6)
        '
        'EmailToolStripMenuItem1
        '
        Me.EmailToolStripMenuItem1.Name = "EmailToolStripMenuItem1"
        Me.EmailToolStripMenuItem1.Size = New System.Drawing.Size(264, 34)
        Me.EmailToolStripMenuItem1.Text = "Email"
        '
        'TwitterToolStripMenuItem1
        '
        Me.TwitterToolStripMenuItem1.Name = "TwitterToolStripMenuItem1"
        Me.TwitterToolStripMenuItem1.Size = New System.Drawing.Size(264, 34)
        Me.TwitterToolStripMenuItem1.Text = "Twitter"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI Light", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContactUsThroughToolStripMenuItem1, Me.ToolStripMenuItem3, Me.EmailToolStripMenuItem2, Me.TwitterToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(332, 158)
        '
        'ContactUsThroughToolStripMenuItem1
        '
        Me.ContactUsThroughToolStripMenuItem1.BackColor = System.Drawing.Color.LightGray
        Me.ContactUsThroughToolStripMenuItem1.Enabled = False
        Me.ContactUsThroughToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI Light", 20.75!)
        Me.ContactUsThroughToolStripMenuItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ContactUsThroughToolStripMenuItem1.Name = "ContactUsThroughToolStripMenuItem1"
        Me.ContactUsThroughToolStripMenuItem1.Size = New System.Drawing.Size(331, 42)
        Me.ContactUsThroughToolStripMenuItem1.Text = "Contact Us Through:"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(328, 6)
        '
        'EmailToolStripMenuItem2
        '
        Me.EmailToolStripMenuItem2.Name = "EmailToolStripMenuItem2"
        Me.EmailToolStripMenuItem2.Size = New System.Drawing.Size(331, 42)
        Me.EmailToolStripMenuItem2.Text = "Email"
        '
        'TwitterToolStripMenuItem2
        '
        Me.TwitterToolStripMenuItem2.Name = "TwitterToolStripMenuItem2"
        Me.TwitterToolStripMenuItem2.Size = New System.Drawing.Size(331, 42)
        Me.TwitterToolStripMenuItem2.Text = "Twitter"
        '
        'btnGooglePlus
        '
        Me.btnGooglePlus.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnGooglePlus.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnGooglePlus.ActiveOnClick = False
        Me.btnGooglePlus.AlphaMax = CType(255, Byte)
        Me.btnGooglePlus.AlphaMin = CType(190, Byte)
        Me.btnGooglePlus.AlphaToolTip = "Follow us on Google+"
        Me.btnGooglePlus.BackColor = System.Drawing.Color.Transparent
        Me.btnGooglePlus.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnGooglePlus.ButtonBorder = New Ascend.Border(1)
        Me.btnGooglePlus.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGooglePlus.ButtonForeColor = System.Drawing.Color.Black
        Me.btnGooglePlus.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnGooglePlus.Caption = ""
        Me.btnGooglePlus.CornerRadius = New Ascend.CornerRadius(0)
        Me.btnGooglePlus.debugReset = True
        Me.btnGooglePlus.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnGooglePlus.dynamicFontSize = False
        Me.btnGooglePlus.EnterActsLikeLeftClick = True
        Me.btnGooglePlus.FlashAlphaAnimationDelay = 1000
        Me.btnGooglePlus.FlashAlphaAnimationInterval = 1500
        Me.btnGooglePlus.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGooglePlus.GradientHighColor = System.Drawing.Color.White
        Me.btnGooglePlus.GradientLowColor = System.Drawing.Color.Silver
        Me.btnGooglePlus.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnGooglePlus.HighColorLumiance = 1.4!
        Me.btnGooglePlus.HighlightBorder = False
        Me.btnGooglePlus.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnGooglePlus.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnGooglePlus.Image = CType(resources.GetObject("btnGooglePlus.Image"), System.Drawing.Image)
        Me.btnGooglePlus.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnGooglePlus.ImageHighlight = Nothing
        Me.btnGooglePlus.ImageMakeHighlightBlue = False
        Me.btnGooglePlus.ImageMakeHighlightBright = False
        Me.btnGooglePlus.ImageMakeHighlightGreen = False
        Me.btnGooglePlus.ImageMakeHighlightRed = False
        Me.btnGooglePlus.ImageMakeHighlightYellow = False
        Me.btnGooglePlus.IsDynamicAnimationStep = True
        Me.btnGooglePlus.Location = New System.Drawing.Point(114, 0)
        Me.btnGooglePlus.LowColorLuminance = 1.3!
        Me.btnGooglePlus.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGooglePlus.Name = "btnGooglePlus"
        Me.btnGooglePlus.RenderMode = Ascend.Windows.Forms.RenderMode.Modern
        Me.btnGooglePlus.ShowBorderOnHighlight = False
        Me.btnGooglePlus.Size = New System.Drawing.Size(57, 52)
        Me.btnGooglePlus.TabIndex = 2
        Me.btnGooglePlus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnEmail
        '
        Me.btnEmail.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnEmail.ActiveGradientLowColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnEmail.ActiveOnClick = False
        Me.btnEmail.AlphaMax = CType(255, Byte)
        Me.btnEmail.AlphaMin = CType(190, Byte)
        Me.btnEmail.AlphaToolTip = "Send us Feedback!"
        Me.btnEmail.BackColor = System.Drawing.Color.Transparent
        Me.btnEmail.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnEmail.ButtonBorder = New Ascend.Border(1)
        Me.btnEmail.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.ButtonForeColor = System.Drawing.Color.Black
        Me.btnEmail.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnEmail.Caption = ""
        Me.btnEmail.CornerRadius = New Ascend.CornerRadius(0, 10, 0, 10)
        Me.btnEmail.debugReset = True
        Me.btnEmail.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnEmail.dynamicFontSize = False
        Me.btnEmail.EnterActsLikeLeftClick = True
        Me.btnEmail.FlashAlphaAnimationDelay = 1000
        Me.btnEmail.FlashAlphaAnimationInterval = 1500
        Me.btnEmail.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmail.GradientHighColor = System.Drawing.Color.White
        Me.btnEmail.GradientLowColor = System.Drawing.Color.Silver
        Me.btnEmail.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnEmail.HighColorLumiance = 1.4!
        Me.btnEmail.HighlightBorder = False
        Me.btnEmail.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnEmail.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnEmail.Image = CType(resources.GetObject("btnEmail.Image"), System.Drawing.Image)
        Me.btnEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnEmail.ImageHighlight = Nothing
        Me.btnEmail.ImageMakeHighlightBlue = False
        Me.btnEmail.ImageMakeHighlightBright = False
        Me.btnEmail.ImageMakeHighlightGreen = False
        Me.btnEmail.ImageMakeHighlightRed = False
        Me.btnEmail.ImageMakeHighlightYellow = False
        Me.btnEmail.IsDynamicAnimationStep = True
        Me.btnEmail.Location = New System.Drawing.Point(170, 0)
        Me.btnEmail.LowColorLuminance = 1.3!
        Me.btnEmail.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.RenderMode = Ascend.Windows.Forms.RenderMode.Modern
        Me.btnEmail.ShowBorderOnHighlight = False
        Me.btnEmail.Size = New System.Drawing.Size(57, 52)
        Me.btnEmail.TabIndex = 3
        Me.btnEmail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnTwitter
        '
        Me.btnTwitter.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnTwitter.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnTwitter.ActiveOnClick = False
        Me.btnTwitter.AlphaMax = CType(255, Byte)
        Me.btnTwitter.AlphaMin = CType(190, Byte)
        Me.btnTwitter.AlphaToolTip = "Follow us on Twitter"
        Me.btnTwitter.BackColor = System.Drawing.Color.Transparent
        Me.btnTwitter.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnTwitter.ButtonBorder = New Ascend.Border(1)
        Me.btnTwitter.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTwitter.ButtonForeColor = System.Drawing.Color.Black
        Me.btnTwitter.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnTwitter.Caption = ""
        Me.btnTwitter.CornerRadius = New Ascend.CornerRadius(0)
        Me.btnTwitter.debugReset = True
        Me.btnTwitter.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnTwitter.dynamicFontSize = False
        Me.btnTwitter.EnterActsLikeLeftClick = True
        Me.btnTwitter.FlashAlphaAnimationDelay = 1000
        Me.btnTwitter.FlashAlphaAnimationInterval = 1500
        Me.btnTwitter.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTwitter.GradientHighColor = System.Drawing.Color.White
        Me.btnTwitter.GradientLowColor = System.Drawing.Color.Silver
        Me.btnTwitter.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnTwitter.HighColorLumiance = 1.4!
        Me.btnTwitter.HighlightBorder = False
        Me.btnTwitter.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnTwitter.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnTwitter.Image = CType(resources.GetObject("btnTwitter.Image"), System.Drawing.Image)
        Me.btnTwitter.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnTwitter.ImageHighlight = Nothing
        Me.btnTwitter.ImageMakeHighlightBlue = False
        Me.btnTwitter.ImageMakeHighlightBright = False
        Me.btnTwitter.ImageMakeHighlightGreen = False
        Me.btnTwitter.ImageMakeHighlightRed = False
        Me.btnTwitter.ImageMakeHighlightYellow = False
        Me.btnTwitter.IsDynamicAnimationStep = True
        Me.btnTwitter.Location = New System.Drawing.Point(57, 0)
        Me.btnTwitter.LowColorLuminance = 1.3!
        Me.btnTwitter.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTwitter.Name = "btnTwitter"
        Me.btnTwitter.RenderMode = Ascend.Windows.Forms.RenderMode.Modern
        Me.btnTwitter.ShowBorderOnHighlight = False
        Me.btnTwitter.Size = New System.Drawing.Size(57, 52)
        Me.btnTwitter.TabIndex = 1
        Me.btnTwitter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnWWW
        '
        Me.btnWWW.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnWWW.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnWWW.ActiveOnClick = False
        Me.btnWWW.AlphaMax = CType(255, Byte)
        Me.btnWWW.AlphaMin = CType(190, Byte)
        Me.btnWWW.AlphaToolTip = Nothing
        Me.btnWWW.BackColor = System.Drawing.Color.Transparent
        Me.btnWWW.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnWWW.ButtonBorder = New Ascend.Border(1)
        Me.btnWWW.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWWW.ButtonForeColor = System.Drawing.Color.Black
        Me.btnWWW.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnWWW.Caption = ""
        Me.btnWWW.CornerRadius = New Ascend.CornerRadius(10, 0, 10, 0)
        Me.btnWWW.debugReset = True
        Me.btnWWW.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnWWW.dynamicFontSize = False
        Me.btnWWW.EnterActsLikeLeftClick = True
        Me.btnWWW.FlashAlphaAnimationDelay = 1000
        Me.btnWWW.FlashAlphaAnimationInterval = 1500
        Me.btnWWW.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWWW.GradientHighColor = System.Drawing.Color.White
        Me.btnWWW.GradientLowColor = System.Drawing.Color.Silver
        Me.btnWWW.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnWWW.HighColorLumiance = 1.4!
        Me.btnWWW.HighlightBorder = False
        Me.btnWWW.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnWWW.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnWWW.Image = CType(resources.GetObject("btnWWW.Image"), System.Drawing.Image)
        Me.btnWWW.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnWWW.ImageHighlight = Nothing
        Me.btnWWW.ImageMakeHighlightBlue = False
        Me.btnWWW.ImageMakeHighlightBright = False
        Me.btnWWW.ImageMakeHighlightGreen = False
        Me.btnWWW.ImageMakeHighlightRed = False
        Me.btnWWW.ImageMakeHighlightYellow = False
        Me.btnWWW.IsDynamicAnimationStep = True
        Me.btnWWW.Location = New System.Drawing.Point(0, 0)
        Me.btnWWW.LowColorLuminance = 1.3!
        Me.btnWWW.Margin = New System.Windows.Forms.Padding(0)
        Me.btnWWW.Name = "btnWWW"
        Me.btnWWW.RenderMode = Ascend.Windows.Forms.RenderMode.Modern
        Me.btnWWW.ShowBorderOnHighlight = False
        Me.btnWWW.Size = New System.Drawing.Size(57, 52)
        Me.btnWWW.TabIndex = 0
        Me.btnWWW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EmailToolStripMenuItem
        '
        Me.EmailToolStripMenuItem.Image = CType(resources.GetObject("EmailToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmailToolStripMenuItem.Name = "EmailToolStripMenuItem"
        Me.EmailToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.EmailToolStripMenuItem.Text = "Email"
        '
        'TwitterToolStripMenuItem
        '
        Me.TwitterToolStripMenuItem.Image = CType(resources.GetObject("TwitterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TwitterToolStripMenuItem.Name = "TwitterToolStripMenuItem"
        Me.TwitterToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.TwitterToolStripMenuItem.Text = "Twitter"
        '
        'DLContactLinks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.btnGooglePlus)
        Me.Controls.Add(Me.btnEmail)
        Me.Controls.Add(Me.btnTwitter)
        Me.Controls.Add(Me.btnWWW)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "DLContactLinks"
        Me.Size = New System.Drawing.Size(233, 52)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnWWW As DLAlphaButton
    Friend WithEvents btnTwitter As DLAlphaButton
    Friend WithEvents btnEmail As DLAlphaButton
    Friend WithEvents btnGooglePlus As DLAlphaButton
    Friend WithEvents SendUsFeedbackThoughToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents EmailToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TwitterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContactUsThroughToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents EmailToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TwitterToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ContactUsThroughToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents EmailToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents TwitterToolStripMenuItem2 As ToolStripMenuItem
End Class
