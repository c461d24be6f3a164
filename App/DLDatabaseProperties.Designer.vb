<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DLDatabaseProperties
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DLDatabaseProperties))
        Me.DlWindowTitle2 = New DLWindowTitle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenWithToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManagementStudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfilerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblIndexSpacePr = New System.Windows.Forms.Label()
        Me.lblTableSpacePr = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblIndexSpace = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblTableSpace = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLogFilesNumber = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblLogFileSize = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDataFilesNumber = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSizeDataFiles = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTotalRows = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTotalTables = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.btnRefresh = New DLAlphaButton()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblFreeSpace = New System.Windows.Forms.Label()
        Me.lblDefaultCollation = New System.Windows.Forms.Label()
        Me.lblRecoveryModel = New System.Windows.Forms.Label()
        Me.lblCreatedOn = New System.Windows.Forms.Label()
        Me.lblId = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DlWindowTitle2
        '
        Me.DlWindowTitle2.AlphaAnimation = True
        Me.DlWindowTitle2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DlWindowTitle2.AnchorInParentWindow = True
        Me.DlWindowTitle2.AntiAlias = False
        Me.DlWindowTitle2.BackColor = System.Drawing.Color.Transparent
        Me.DlWindowTitle2.ButtonsHighlightGradientHighColor = System.Drawing.Color.White
        Me.DlWindowTitle2.ButtonsHighlightGradientLowColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DlWindowTitle2.CloseButtonColorOverride = False
        Me.DlWindowTitle2.CloseButtonColorOverrideGradientHighColor = System.Drawing.Color.LightSteelBlue
        Me.DlWindowTitle2.CloseButtonColorOverrideGradientLowColor = System.Drawing.Color.Azure
        Me.DlWindowTitle2.CloseButtonColorOverrideHighlightGradientHighColor = System.Drawing.Color.White
        Me.DlWindowTitle2.CloseButtonColorOverrideHighlightGradientLowColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(78, Byte), Integer))
        Me.DlWindowTitle2.CloseButtonVisible = True
        Me.DlWindowTitle2.ControlsAlphaLevel = 222
        Me.DlWindowTitle2.Curve = 8
        Me.DlWindowTitle2.debugReset = True
        Me.DlWindowTitle2.DynamicIconSize = True
        Me.DlWindowTitle2.DynamicTitleSize = True
        Me.DlWindowTitle2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DlWindowTitle2.GradientHighColor = System.Drawing.Color.LightSteelBlue
        Me.DlWindowTitle2.GradientLowColor = System.Drawing.Color.Azure
        Me.DlWindowTitle2.Icon = CType(resources.GetObject("DlWindowTitle2.Icon"), System.Drawing.Icon)
        Me.DlWindowTitle2.IconMouseOver = CType(resources.GetObject("DlWindowTitle2.IconMouseOver"), System.Drawing.Icon)
        Me.DlWindowTitle2.Icons3D = True
        Me.DlWindowTitle2.Image = CType(resources.GetObject("DlWindowTitle2.Image"), System.Drawing.Image)
        Me.DlWindowTitle2.IsDockingWindow = False
        Me.DlWindowTitle2.Location = New System.Drawing.Point(0, 0)
        Me.DlWindowTitle2.Margin = New System.Windows.Forms.Padding(0)
        Me.DlWindowTitle2.MaxButtonEnabled = True
        Me.DlWindowTitle2.MaxButtonVisible = True
        Me.DlWindowTitle2.MinButtonVisible = True
        Me.DlWindowTitle2.Moveable = True
        Me.DlWindowTitle2.Name = "DlWindowTitle2"
        Me.DlWindowTitle2.OverrideAutoEvent_Close = False
        Me.DlWindowTitle2.PanelAlphaLevel = 255
        Me.DlWindowTitle2.RenderMode = Ascend.Windows.Forms.RenderMode.SoftCurve
        Me.DlWindowTitle2.ShadeButtonVisible = False
        Me.DlWindowTitle2.ShowBorder = False
        Me.DlWindowTitle2.Size = New System.Drawing.Size(436, 44)
        Me.DlWindowTitle2.TabIndex = 2
        Me.DlWindowTitle2.Title = "Database Properties"
        Me.DlWindowTitle2.TitleFont = New System.Drawing.Font("Segoe UI Light", 14.0!)
        Me.DlWindowTitle2.TitleForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DlWindowTitle2.TopMostPreview = False
        Me.DlWindowTitle2.WindowMenu = Me.ContextMenuStrip1
        Me.DlWindowTitle2.WindowMenuButtonVisible = False
        Me.DlWindowTitle2.WindowState = System.Windows.Forms.FormWindowState.Normal
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("Segoe UI Light", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenWithToolStripMenuItem, Me.RefreshToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(163, 56)
        '
        'OpenWithToolStripMenuItem
        '
        Me.OpenWithToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManagementStudioToolStripMenuItem, Me.ProfilerToolStripMenuItem})
        Me.OpenWithToolStripMenuItem.Name = "OpenWithToolStripMenuItem"
        Me.OpenWithToolStripMenuItem.Size = New System.Drawing.Size(162, 26)
        Me.OpenWithToolStripMenuItem.Text = "Open with..."
        '
        'ManagementStudioToolStripMenuItem
        '
        Me.ManagementStudioToolStripMenuItem.Image = CType(resources.GetObject("ManagementStudioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManagementStudioToolStripMenuItem.Name = "ManagementStudioToolStripMenuItem"
        Me.ManagementStudioToolStripMenuItem.Size = New System.Drawing.Size(217, 26)
        Me.ManagementStudioToolStripMenuItem.Text = "Management Studio"
        '
        'ProfilerToolStripMenuItem
        '
        Me.ProfilerToolStripMenuItem.Image = CType(resources.GetObject("ProfilerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProfilerToolStripMenuItem.Name = "ProfilerToolStripMenuItem"
        Me.ProfilerToolStripMenuItem.Size = New System.Drawing.Size(217, 26)
        Me.ProfilerToolStripMenuItem.Text = "Profiler"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = CType(resources.GetObject("RefreshToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(162, 26)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lblIndexSpacePr)
        Me.Panel1.Controls.Add(Me.lblTableSpacePr)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.lblIndexSpace)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.lblTableSpace)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel3)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.lblDatabaseName)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblFreeSpace)
        Me.Panel1.Controls.Add(Me.lblDefaultCollation)
        Me.Panel1.Controls.Add(Me.lblRecoveryModel)
        Me.Panel1.Controls.Add(Me.lblCreatedOn)
        Me.Panel1.Controls.Add(Me.lblId)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 47)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(431, 404)
        Me.Panel1.TabIndex = 35
        '
        'lblIndexSpacePr
        '
        Me.lblIndexSpacePr.AutoSize = True
        Me.lblIndexSpacePr.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblIndexSpacePr.Location = New System.Drawing.Point(333, 265)
        Me.lblIndexSpacePr.Name = "lblIndexSpacePr"
        Me.lblIndexSpacePr.Size = New System.Drawing.Size(33, 17)
        Me.lblIndexSpacePr.TabIndex = 58
        Me.lblIndexSpacePr.Text = "(0%)"
        '
        'lblTableSpacePr
        '
        Me.lblTableSpacePr.AutoSize = True
        Me.lblTableSpacePr.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblTableSpacePr.Location = New System.Drawing.Point(333, 241)
        Me.lblTableSpacePr.Name = "lblTableSpacePr"
        Me.lblTableSpacePr.Size = New System.Drawing.Size(33, 17)
        Me.lblTableSpacePr.TabIndex = 57
        Me.lblTableSpacePr.Text = "(0%)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label13.Location = New System.Drawing.Point(40, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(112, 17)
        Me.Label13.TabIndex = 56
        Me.Label13.Text = "Data Storage Facts:"
        '
        'lblIndexSpace
        '
        Me.lblIndexSpace.AutoSize = True
        Me.lblIndexSpace.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblIndexSpace.Location = New System.Drawing.Point(240, 265)
        Me.lblIndexSpace.Name = "lblIndexSpace"
        Me.lblIndexSpace.Size = New System.Drawing.Size(28, 17)
        Me.lblIndexSpace.TabIndex = 55
        Me.lblIndexSpace.Text = "0kb"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(77, 265)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(107, 17)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Used Index Space:"
        '
        'lblTableSpace
        '
        Me.lblTableSpace.AutoSize = True
        Me.lblTableSpace.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblTableSpace.Location = New System.Drawing.Point(240, 241)
        Me.lblTableSpace.Name = "lblTableSpace"
        Me.lblTableSpace.Size = New System.Drawing.Size(28, 17)
        Me.lblTableSpace.TabIndex = 53
        Me.lblTableSpace.Text = "0kb"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(77, 241)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(108, 17)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "Used Table Space:"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Controls.Add(Me.lblLogFilesNumber)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label14)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblLogFileSize)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(43, 319)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(350, 24)
        Me.FlowLayoutPanel3.TabIndex = 51
        '
        'lblLogFilesNumber
        '
        Me.lblLogFilesNumber.AutoSize = True
        Me.lblLogFilesNumber.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblLogFilesNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblLogFilesNumber.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblLogFilesNumber.Name = "lblLogFilesNumber"
        Me.lblLogFilesNumber.Size = New System.Drawing.Size(15, 17)
        Me.lblLogFilesNumber.TabIndex = 15
        Me.lblLogFilesNumber.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 0)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(164, 17)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Log file/s, with Total Size of:"
        '
        'lblLogFileSize
        '
        Me.lblLogFileSize.AutoSize = True
        Me.lblLogFileSize.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblLogFileSize.Location = New System.Drawing.Point(182, 0)
        Me.lblLogFileSize.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLogFileSize.Name = "lblLogFileSize"
        Me.lblLogFileSize.Size = New System.Drawing.Size(28, 17)
        Me.lblLogFileSize.TabIndex = 14
        Me.lblLogFileSize.Text = "0kb"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.lblDataFilesNumber)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label5)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblSizeDataFiles)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(42, 212)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(350, 24)
        Me.FlowLayoutPanel2.TabIndex = 50
        '
        'lblDataFilesNumber
        '
        Me.lblDataFilesNumber.AutoSize = True
        Me.lblDataFilesNumber.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblDataFilesNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblDataFilesNumber.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDataFilesNumber.Name = "lblDataFilesNumber"
        Me.lblDataFilesNumber.Size = New System.Drawing.Size(15, 17)
        Me.lblDataFilesNumber.TabIndex = 15
        Me.lblDataFilesNumber.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(169, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Data file/s, with Total Size of:"
        '
        'lblSizeDataFiles
        '
        Me.lblSizeDataFiles.AutoSize = True
        Me.lblSizeDataFiles.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblSizeDataFiles.Location = New System.Drawing.Point(187, 0)
        Me.lblSizeDataFiles.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblSizeDataFiles.Name = "lblSizeDataFiles"
        Me.lblSizeDataFiles.Size = New System.Drawing.Size(28, 17)
        Me.lblSizeDataFiles.TabIndex = 14
        Me.lblSizeDataFiles.Text = "0kb"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTotalRows)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label9)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTotalTables)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label11)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(43, 349)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(350, 23)
        Me.FlowLayoutPanel1.TabIndex = 49
        '
        'lblTotalRows
        '
        Me.lblTotalRows.AutoSize = True
        Me.lblTotalRows.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblTotalRows.Location = New System.Drawing.Point(3, 0)
        Me.lblTotalRows.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblTotalRows.Name = "lblTotalRows"
        Me.lblTotalRows.Size = New System.Drawing.Size(15, 17)
        Me.lblTotalRows.TabIndex = 16
        Me.lblTotalRows.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Rows in"
        '
        'lblTotalTables
        '
        Me.lblTotalTables.AutoSize = True
        Me.lblTotalTables.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblTotalTables.Location = New System.Drawing.Point(68, 0)
        Me.lblTotalTables.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTotalTables.Name = "lblTotalTables"
        Me.lblTotalTables.Size = New System.Drawing.Size(15, 17)
        Me.lblTotalTables.TabIndex = 18
        Me.lblTotalTables.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(83, 0)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 17)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Tables"
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.AutoSize = True
        Me.lblDatabaseName.Font = New System.Drawing.Font("Segoe UI Light", 16.75!)
        Me.lblDatabaseName.ForeColor = System.Drawing.Color.Chocolate
        Me.lblDatabaseName.Location = New System.Drawing.Point(58, 14)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.Size = New System.Drawing.Size(182, 31)
        Me.lblDatabaseName.TabIndex = 48
        Me.lblDatabaseName.Text = "Database Name..."
        '
        'btnRefresh
        '
        Me.btnRefresh.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnRefresh.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnRefresh.ActiveOnClick = False
        Me.btnRefresh.AlphaMax = 255
        Me.btnRefresh.AlphaMin = 160
        Me.btnRefresh.AlphaToolTip = "Refresh"
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnRefresh.ButtonBorder = New Ascend.Border(1)
        Me.btnRefresh.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ButtonForeColor = System.Drawing.Color.Black
        Me.btnRefresh.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnRefresh.Caption = ""
        Me.btnRefresh.CornerRadius = New Ascend.CornerRadius(16)
        Me.btnRefresh.debugReset = True
        Me.btnRefresh.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnRefresh.dynamicFontSize = False
        Me.btnRefresh.EnterActsLikeLeftClick = True
        Me.btnRefresh.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.GradientHighColor = System.Drawing.Color.White
        Me.btnRefresh.GradientLowColor = System.Drawing.Color.Silver
        Me.btnRefresh.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnRefresh.HighColorLumiance = 1.4!
        Me.btnRefresh.HighlightBorder = False
        Me.btnRefresh.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnRefresh.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnRefresh.ImageHighlight = Nothing
        Me.btnRefresh.ImageMakeHighlightBlue = False
        Me.btnRefresh.ImageMakeHighlightBright = False
        Me.btnRefresh.ImageMakeHighlightGreen = False
        Me.btnRefresh.ImageMakeHighlightRed = False
        Me.btnRefresh.ImageMakeHighlightYellow = False
        Me.btnRefresh.IsDynamicAnimationStep = True
        Me.btnRefresh.Location = New System.Drawing.Point(13, 13)
        Me.btnRefresh.LowColorLuminance = 1.3!
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.RenderMode = Ascend.Windows.Forms.RenderMode.SoftCurve
        Me.btnRefresh.ShowBorderOnHighlight = False
        Me.btnRefresh.Size = New System.Drawing.Size(38, 36)
        Me.btnRefresh.TabIndex = 47
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.SlateGray
        Me.lblStatus.Location = New System.Drawing.Point(203, 156)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(30, 17)
        Me.lblStatus.TabIndex = 46
        Me.lblStatus.Text = "N/A"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(40, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 17)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Status:"
        '
        'lblFreeSpace
        '
        Me.lblFreeSpace.AutoSize = True
        Me.lblFreeSpace.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblFreeSpace.Location = New System.Drawing.Point(240, 288)
        Me.lblFreeSpace.Name = "lblFreeSpace"
        Me.lblFreeSpace.Size = New System.Drawing.Size(28, 17)
        Me.lblFreeSpace.TabIndex = 44
        Me.lblFreeSpace.Text = "0kb"
        '
        'lblDefaultCollation
        '
        Me.lblDefaultCollation.AutoSize = True
        Me.lblDefaultCollation.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblDefaultCollation.Location = New System.Drawing.Point(203, 132)
        Me.lblDefaultCollation.Name = "lblDefaultCollation"
        Me.lblDefaultCollation.Size = New System.Drawing.Size(103, 17)
        Me.lblDefaultCollation.TabIndex = 43
        Me.lblDefaultCollation.Text = "Default Collation:"
        '
        'lblRecoveryModel
        '
        Me.lblRecoveryModel.AutoSize = True
        Me.lblRecoveryModel.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblRecoveryModel.Location = New System.Drawing.Point(203, 108)
        Me.lblRecoveryModel.Name = "lblRecoveryModel"
        Me.lblRecoveryModel.Size = New System.Drawing.Size(100, 17)
        Me.lblRecoveryModel.TabIndex = 42
        Me.lblRecoveryModel.Text = "Recovery Model:"
        '
        'lblCreatedOn
        '
        Me.lblCreatedOn.AutoSize = True
        Me.lblCreatedOn.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblCreatedOn.Location = New System.Drawing.Point(203, 83)
        Me.lblCreatedOn.Name = "lblCreatedOn"
        Me.lblCreatedOn.Size = New System.Drawing.Size(76, 17)
        Me.lblCreatedOn.TabIndex = 41
        Me.lblCreatedOn.Text = "Created on: "
        '
        'lblId
        '
        Me.lblId.AutoSize = True
        Me.lblId.ForeColor = System.Drawing.Color.MediumBlue
        Me.lblId.Location = New System.Drawing.Point(203, 60)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(21, 17)
        Me.lblId.TabIndex = 40
        Me.lblId.Text = "Id:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(79, 288)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 17)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Free Space:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(40, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(103, 17)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Default Collation:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 17)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Recovery Model:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(40, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 17)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Created on: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 17)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Id:"
        '
        'DLDatabaseProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DlWindowTitle2)
        Me.Font = New System.Drawing.Font("Segoe UI Light", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "DLDatabaseProperties"
        Me.Size = New System.Drawing.Size(436, 453)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DlWindowTitle2 As DLWindowTitle
    Friend WithEvents ContextMenuStrip1 As Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenWithToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManagementStudioToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProfilerToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents lblIndexSpacePr As Windows.Forms.Label
    Friend WithEvents lblTableSpacePr As Windows.Forms.Label
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents lblIndexSpace As Windows.Forms.Label
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents lblTableSpace As Windows.Forms.Label
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel3 As Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblLogFilesNumber As Windows.Forms.Label
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents lblLogFileSize As Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDataFilesNumber As Windows.Forms.Label
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents lblSizeDataFiles As Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTotalRows As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents lblTotalTables As Windows.Forms.Label
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents lblDatabaseName As Windows.Forms.Label
    Friend WithEvents btnRefresh As DLAlphaButton
    Friend WithEvents lblStatus As Windows.Forms.Label
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents lblFreeSpace As Windows.Forms.Label
    Friend WithEvents lblDefaultCollation As Windows.Forms.Label
    Friend WithEvents lblRecoveryModel As Windows.Forms.Label
    Friend WithEvents lblCreatedOn As Windows.Forms.Label
    Friend WithEvents lblId As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
End Class
