<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRepositoryAddGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucRepositoryAddGroup))
        Me.btnCancel = New Ascend.Windows.Forms.DLAlphaButton()
        Me.btnSaveAndClose = New Ascend.Windows.Forms.DLAlphaButton()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboGroups = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnCancel.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnCancel.ActiveOnClick = False
        Me.btnCancel.AlphaMax = CType(255, Byte)
        Me.btnCancel.AlphaMin = CType(150, Byte)
        Me.btnCancel.AlphaToolTip = Nothing
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnCancel.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnCancel.ButtonBorder = New Ascend.Border(1)
        Me.btnCancel.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ButtonForeColor = System.Drawing.Color.Black
        Me.btnCancel.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnCancel.Caption = "C&ancel"
        Me.btnCancel.CornerRadius = New Ascend.CornerRadius(8)
        Me.btnCancel.debugReset = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnCancel.dynamicFontSize = False
        Me.btnCancel.EnterActsLikeLeftClick = True
        Me.btnCancel.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.GradientHighColor = System.Drawing.Color.White
        Me.btnCancel.GradientLowColor = System.Drawing.Color.Silver
        Me.btnCancel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnCancel.HighColorLumiance = 1.4!
        Me.btnCancel.HighlightBorder = False
        Me.btnCancel.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnCancel.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImageHighlight = Nothing
        Me.btnCancel.ImageMakeHighlightBlue = False
        Me.btnCancel.ImageMakeHighlightBright = False
        Me.btnCancel.ImageMakeHighlightGreen = False
        Me.btnCancel.ImageMakeHighlightRed = False
        Me.btnCancel.ImageMakeHighlightYellow = False
        Me.btnCancel.IsDynamicAnimationStep = True
        Me.btnCancel.Location = New System.Drawing.Point(239, 101)
        Me.btnCancel.LowColorLuminance = 1.3!
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RenderMode = CType(2, Ascend.Windows.Forms.RenderMode)
        Me.btnCancel.ShowBorderOnHighlight = False
        Me.btnCancel.Size = New System.Drawing.Size(118, 48)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSaveAndClose
        '
        Me.btnSaveAndClose.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnSaveAndClose.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnSaveAndClose.ActiveOnClick = False
        Me.btnSaveAndClose.AlphaMax = CType(255, Byte)
        Me.btnSaveAndClose.AlphaMin = CType(180, Byte)
        Me.btnSaveAndClose.AlphaToolTip = Nothing
        Me.btnSaveAndClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAndClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnSaveAndClose.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnSaveAndClose.ButtonBorder = New Ascend.Border(1)
        Me.btnSaveAndClose.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveAndClose.ButtonForeColor = System.Drawing.Color.Black
        Me.btnSaveAndClose.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnSaveAndClose.Caption = "&Save && Close"
        Me.btnSaveAndClose.CornerRadius = New Ascend.CornerRadius(8)
        Me.btnSaveAndClose.debugReset = True
        Me.btnSaveAndClose.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnSaveAndClose.dynamicFontSize = False
        Me.btnSaveAndClose.EnterActsLikeLeftClick = True
        Me.btnSaveAndClose.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveAndClose.GradientHighColor = System.Drawing.Color.White
        Me.btnSaveAndClose.GradientLowColor = System.Drawing.Color.Silver
        Me.btnSaveAndClose.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnSaveAndClose.HighColorLumiance = 1.4!
        Me.btnSaveAndClose.HighlightBorder = False
        Me.btnSaveAndClose.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnSaveAndClose.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnSaveAndClose.Image = CType(resources.GetObject("btnSaveAndClose.Image"), System.Drawing.Image)
        Me.btnSaveAndClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveAndClose.ImageHighlight = Nothing
        Me.btnSaveAndClose.ImageMakeHighlightBlue = False
        Me.btnSaveAndClose.ImageMakeHighlightBright = False
        Me.btnSaveAndClose.ImageMakeHighlightGreen = False
        Me.btnSaveAndClose.ImageMakeHighlightRed = False
        Me.btnSaveAndClose.ImageMakeHighlightYellow = False
        Me.btnSaveAndClose.IsDynamicAnimationStep = True
        Me.btnSaveAndClose.Location = New System.Drawing.Point(5, 101)
        Me.btnSaveAndClose.LowColorLuminance = 1.3!
        Me.btnSaveAndClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSaveAndClose.Name = "btnSaveAndClose"
        Me.btnSaveAndClose.RenderMode = CType(2, Ascend.Windows.Forms.RenderMode)
        Me.btnSaveAndClose.ShowBorderOnHighlight = False
        Me.btnSaveAndClose.Size = New System.Drawing.Size(131, 48)
        Me.btnSaveAndClose.TabIndex = 1
        Me.btnSaveAndClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGroupName
        '
        Me.txtGroupName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGroupName.Font = New System.Drawing.Font("Calibri Light", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupName.Location = New System.Drawing.Point(11, 6)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(344, 33)
        Me.txtGroupName.TabIndex = 0
        Me.txtGroupName.Text = "New Group"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Create under:"
        '
        'cboGroups
        '
        Me.cboGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroups.FormattingEnabled = True
        Me.cboGroups.Location = New System.Drawing.Point(21, 71)
        Me.cboGroups.MinimumSize = New System.Drawing.Size(86, 0)
        Me.cboGroups.Name = "cboGroups"
        Me.cboGroups.Size = New System.Drawing.Size(305, 23)
        Me.cboGroups.TabIndex = 4
        '
        'ucRepositoryAddGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cboGroups)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGroupName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSaveAndClose)
        Me.Font = New System.Drawing.Font("Calibri Light", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(86, 0)
        Me.Name = "ucRepositoryAddGroup"
        Me.Size = New System.Drawing.Size(363, 153)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As Ascend.Windows.Forms.DLAlphaButton
    Friend WithEvents btnSaveAndClose As Ascend.Windows.Forms.DLAlphaButton
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGroups As System.Windows.Forms.ComboBox
End Class
