<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucServerInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucServerInfo))
        Me.ARGWrapper = New SelviTra.GradientPanelWrapper()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClose = New DLAlphaButton()
        Me.PanelCpuIo = New System.Windows.Forms.Panel()
        Me.lblIOWrite = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblIORead = New System.Windows.Forms.Label()
        Me.lblCPU = New System.Windows.Forms.Label()
        Me.lblIOTitle = New System.Windows.Forms.Label()
        Me.lblCPUTitle = New System.Windows.Forms.Label()
        Me.btnRefresh = New DLAlphaButton()
        Me.txtServerLogicalName = New DLAlphaButton()
        Me.lblNumOfCPU = New System.Windows.Forms.Label()
        Me.lblSQLServiceUptime = New System.Windows.Forms.Label()
        Me.lblActiveDatabases = New System.Windows.Forms.Label()
        Me.lblGMT = New System.Windows.Forms.Label()
        Me.lblLocalTime = New System.Windows.Forms.Label()
        Me.lblMemoryTotal = New System.Windows.Forms.Label()
        Me.lblRunningOS = New System.Windows.Forms.Label()
        Me.lblSQLVersion = New System.Windows.Forms.Label()
        Me.lblServerAddress = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TimerTimeTick = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCpuIOCheck = New System.Windows.Forms.Timer(Me.components)
        Me.RealTimeBackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.Panel1.SuspendLayout()
        Me.PanelCpuIo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ARGWrapper
        '
        Me.ARGWrapper.Alpha = 255
        Me.ARGWrapper.Caption = "My Server"
        Me.ARGWrapper.CornerRadius = New Ascend.CornerRadius(0)
        Me.ARGWrapper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ARGWrapper.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ARGWrapper.GradientHighColor = System.Drawing.SystemColors.Window
        Me.ARGWrapper.GradientLowColor = System.Drawing.Color.Silver
        Me.ARGWrapper.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.ARGWrapper.Location = New System.Drawing.Point(0, 0)
        Me.ARGWrapper.Margin = New System.Windows.Forms.Padding(0)
        Me.ARGWrapper.Name = "ARGWrapper"
        Me.ARGWrapper.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient
        Me.ARGWrapper.Size = New System.Drawing.Size(521, 392)
        Me.ARGWrapper.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.PanelCpuIo)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.txtServerLogicalName)
        Me.Panel1.Controls.Add(Me.lblNumOfCPU)
        Me.Panel1.Controls.Add(Me.lblSQLServiceUptime)
        Me.Panel1.Controls.Add(Me.lblActiveDatabases)
        Me.Panel1.Controls.Add(Me.lblGMT)
        Me.Panel1.Controls.Add(Me.lblLocalTime)
        Me.Panel1.Controls.Add(Me.lblMemoryTotal)
        Me.Panel1.Controls.Add(Me.lblRunningOS)
        Me.Panel1.Controls.Add(Me.lblSQLVersion)
        Me.Panel1.Controls.Add(Me.lblServerAddress)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(11, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(497, 347)
        Me.Panel1.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnClose.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnClose.ActiveOnClick = False
        Me.btnClose.AlphaMax = 255
        Me.btnClose.AlphaMin = 220
        Me.btnClose.AlphaToolTip = Nothing
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.AntiAlias = False
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnClose.ButtonBorder = New Ascend.Border(1)
        Me.btnClose.ButtonFont = New System.Drawing.Font("Segoe UI Light", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ButtonForeColor = System.Drawing.Color.Black
        Me.btnClose.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnClose.Caption = "OK"
        Me.btnClose.CornerRadius = New Ascend.CornerRadius(8)
        Me.btnClose.debugReset = True
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnClose.dynamicFontSize = False
        Me.btnClose.EnterActsLikeLeftClick = True
        Me.btnClose.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.GradientHighColor = System.Drawing.Color.White
        Me.btnClose.GradientLowColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnClose.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnClose.HighColorLumiance = 1.4!
        Me.btnClose.HighlightBorder = False
        Me.btnClose.HighlightGradientHighColor = System.Drawing.Color.White
        Me.btnClose.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue
        Me.btnClose.Image = Nothing
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.ImageHighlight = Nothing
        Me.btnClose.ImageMakeHighlightBright = False
        Me.btnClose.IsDynamicAnimationStep = True
        Me.btnClose.Location = New System.Drawing.Point(419, 304)
        Me.btnClose.LowColorLuminance = 1.3!
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RenderMode = Ascend.Windows.Forms.RenderMode.GradientNew
        Me.btnClose.ShowBorderOnHighlight = False
        Me.btnClose.Size = New System.Drawing.Size(70, 34)
        Me.btnClose.TabIndex = 20
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelCpuIo
        '
        Me.PanelCpuIo.Controls.Add(Me.lblIOWrite)
        Me.PanelCpuIo.Controls.Add(Me.Label11)
        Me.PanelCpuIo.Controls.Add(Me.lblIORead)
        Me.PanelCpuIo.Controls.Add(Me.lblCPU)
        Me.PanelCpuIo.Controls.Add(Me.lblIOTitle)
        Me.PanelCpuIo.Controls.Add(Me.lblCPUTitle)
        Me.PanelCpuIo.Location = New System.Drawing.Point(7, 254)
        Me.PanelCpuIo.Name = "PanelCpuIo"
        Me.PanelCpuIo.Size = New System.Drawing.Size(313, 80)
        Me.PanelCpuIo.TabIndex = 19
        '
        'lblIOWrite
        '
        Me.lblIOWrite.AutoSize = True
        Me.lblIOWrite.ForeColor = System.Drawing.Color.Blue
        Me.lblIOWrite.Location = New System.Drawing.Point(166, 48)
        Me.lblIOWrite.Name = "lblIOWrite"
        Me.lblIOWrite.Size = New System.Drawing.Size(76, 14)
        Me.lblIOWrite.TabIndex = 5
        Me.lblIOWrite.Text = "Calculating..."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 14)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "IO Write:"
        '
        'lblIORead
        '
        Me.lblIORead.AutoSize = True
        Me.lblIORead.ForeColor = System.Drawing.Color.Blue
        Me.lblIORead.Location = New System.Drawing.Point(166, 27)
        Me.lblIORead.Name = "lblIORead"
        Me.lblIORead.Size = New System.Drawing.Size(76, 14)
        Me.lblIORead.TabIndex = 3
        Me.lblIORead.Text = "Calculating..."
        '
        'lblCPU
        '
        Me.lblCPU.AutoSize = True
        Me.lblCPU.ForeColor = System.Drawing.Color.Blue
        Me.lblCPU.Location = New System.Drawing.Point(166, 5)
        Me.lblCPU.Name = "lblCPU"
        Me.lblCPU.Size = New System.Drawing.Size(76, 14)
        Me.lblCPU.TabIndex = 2
        Me.lblCPU.Text = "Calculating..."
        '
        'lblIOTitle
        '
        Me.lblIOTitle.AutoSize = True
        Me.lblIOTitle.Location = New System.Drawing.Point(4, 27)
        Me.lblIOTitle.Name = "lblIOTitle"
        Me.lblIOTitle.Size = New System.Drawing.Size(53, 14)
        Me.lblIOTitle.TabIndex = 1
        Me.lblIOTitle.Text = "IO Read:"
        '
        'lblCPUTitle
        '
        Me.lblCPUTitle.AutoSize = True
        Me.lblCPUTitle.Location = New System.Drawing.Point(4, 5)
        Me.lblCPUTitle.Name = "lblCPUTitle"
        Me.lblCPUTitle.Size = New System.Drawing.Size(67, 14)
        Me.lblCPUTitle.TabIndex = 0
        Me.lblCPUTitle.Text = "CPU Usage:"
        '
        'btnRefresh
        '
        Me.btnRefresh.ActiveGradientHighColor = System.Drawing.Color.White
        Me.btnRefresh.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.btnRefresh.ActiveOnClick = False
        Me.btnRefresh.AlphaMax = 255
        Me.btnRefresh.AlphaMin = 160
        Me.btnRefresh.AlphaToolTip = "Refresh"
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.BackColor = System.Drawing.Color.Transparent
        Me.btnRefresh.BorderColor = New Ascend.BorderColor(System.Drawing.SystemColors.ActiveCaption)
        Me.btnRefresh.ButtonBorder = New Ascend.Border(1)
        Me.btnRefresh.ButtonFont = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ButtonForeColor = System.Drawing.Color.Black
        Me.btnRefresh.ButtonForeColorHigh = System.Drawing.Color.Black
        Me.btnRefresh.Caption = ""
        Me.btnRefresh.CornerRadius = New Ascend.CornerRadius(2)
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
        Me.btnRefresh.ImageMakeHighlightBright = False
        Me.btnRefresh.IsDynamicAnimationStep = True
        Me.btnRefresh.Location = New System.Drawing.Point(432, 6)
        Me.btnRefresh.LowColorLuminance = 1.3!
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.RenderMode = Ascend.Windows.Forms.RenderMode.GradientNew
        Me.btnRefresh.ShowBorderOnHighlight = False
        Me.btnRefresh.Size = New System.Drawing.Size(43, 41)
        Me.btnRefresh.TabIndex = 18
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtServerLogicalName
        '
        Me.txtServerLogicalName.ActiveGradientHighColor = System.Drawing.Color.White
        Me.txtServerLogicalName.ActiveGradientLowColor = System.Drawing.Color.Silver
        Me.txtServerLogicalName.ActiveOnClick = False
        Me.txtServerLogicalName.AlphaMax = 255
        Me.txtServerLogicalName.AlphaMin = 244
        Me.txtServerLogicalName.AlphaToolTip = Nothing
        Me.txtServerLogicalName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtServerLogicalName.AntiAlias = False
        Me.txtServerLogicalName.BackColor = System.Drawing.Color.Transparent
        Me.txtServerLogicalName.BorderColor = New Ascend.BorderColor(System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer)))
        Me.txtServerLogicalName.ButtonBorder = New Ascend.Border(0)
        Me.txtServerLogicalName.ButtonFont = New System.Drawing.Font("Segoe UI Light", 15.75!)
        Me.txtServerLogicalName.ButtonForeColor = System.Drawing.Color.MidnightBlue
        Me.txtServerLogicalName.ButtonForeColorHigh = System.Drawing.Color.OrangeRed
        Me.txtServerLogicalName.Caption = "My Server"
        Me.txtServerLogicalName.CornerRadius = New Ascend.CornerRadius(16)
        Me.txtServerLogicalName.debugReset = True
        Me.txtServerLogicalName.DialogResult = System.Windows.Forms.DialogResult.None
        Me.txtServerLogicalName.dynamicFontSize = False
        Me.txtServerLogicalName.EnterActsLikeLeftClick = True
        Me.txtServerLogicalName.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServerLogicalName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtServerLogicalName.GradientHighColor = System.Drawing.Color.White
        Me.txtServerLogicalName.GradientLowColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtServerLogicalName.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.txtServerLogicalName.HighColorLumiance = 1.4!
        Me.txtServerLogicalName.HighlightBorder = False
        Me.txtServerLogicalName.HighlightGradientHighColor = System.Drawing.Color.White
        Me.txtServerLogicalName.HighlightGradientLowColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtServerLogicalName.Image = CType(resources.GetObject("txtServerLogicalName.Image"), System.Drawing.Image)
        Me.txtServerLogicalName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtServerLogicalName.ImageHighlight = CType(resources.GetObject("txtServerLogicalName.ImageHighlight"), System.Drawing.Image)
        Me.txtServerLogicalName.ImageMakeHighlightBright = False
        Me.txtServerLogicalName.IsDynamicAnimationStep = True
        Me.txtServerLogicalName.IsImageAnimationEnabled = True
        Me.txtServerLogicalName.IsTextColorAnimationEnabled = True
        Me.txtServerLogicalName.Location = New System.Drawing.Point(14, 3)
        Me.txtServerLogicalName.LowColorLuminance = 1.3!
        Me.txtServerLogicalName.Margin = New System.Windows.Forms.Padding(0)
        Me.txtServerLogicalName.Name = "txtServerLogicalName"
        Me.txtServerLogicalName.RenderMode = Ascend.Windows.Forms.RenderMode.GradientNew
        Me.txtServerLogicalName.ShowBorderOnHighlight = False
        Me.txtServerLogicalName.Size = New System.Drawing.Size(469, 50)
        Me.txtServerLogicalName.TabIndex = 6
        Me.txtServerLogicalName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNumOfCPU
        '
        Me.lblNumOfCPU.AutoSize = True
        Me.lblNumOfCPU.ForeColor = System.Drawing.Color.Blue
        Me.lblNumOfCPU.Location = New System.Drawing.Point(173, 131)
        Me.lblNumOfCPU.Name = "lblNumOfCPU"
        Me.lblNumOfCPU.Size = New System.Drawing.Size(27, 14)
        Me.lblNumOfCPU.TabIndex = 17
        Me.lblNumOfCPU.Text = "N/A"
        '
        'lblSQLServiceUptime
        '
        Me.lblSQLServiceUptime.AutoSize = True
        Me.lblSQLServiceUptime.ForeColor = System.Drawing.Color.Blue
        Me.lblSQLServiceUptime.Location = New System.Drawing.Point(173, 236)
        Me.lblSQLServiceUptime.Name = "lblSQLServiceUptime"
        Me.lblSQLServiceUptime.Size = New System.Drawing.Size(27, 14)
        Me.lblSQLServiceUptime.TabIndex = 16
        Me.lblSQLServiceUptime.Text = "N/A"
        '
        'lblActiveDatabases
        '
        Me.lblActiveDatabases.AutoSize = True
        Me.lblActiveDatabases.ForeColor = System.Drawing.Color.Blue
        Me.lblActiveDatabases.Location = New System.Drawing.Point(173, 215)
        Me.lblActiveDatabases.Name = "lblActiveDatabases"
        Me.lblActiveDatabases.Size = New System.Drawing.Size(27, 14)
        Me.lblActiveDatabases.TabIndex = 15
        Me.lblActiveDatabases.Text = "N/A"
        '
        'lblGMT
        '
        Me.lblGMT.AutoSize = True
        Me.lblGMT.ForeColor = System.Drawing.Color.Blue
        Me.lblGMT.Location = New System.Drawing.Point(173, 194)
        Me.lblGMT.Name = "lblGMT"
        Me.lblGMT.Size = New System.Drawing.Size(27, 14)
        Me.lblGMT.TabIndex = 14
        Me.lblGMT.Text = "N/A"
        '
        'lblLocalTime
        '
        Me.lblLocalTime.AutoSize = True
        Me.lblLocalTime.ForeColor = System.Drawing.Color.Blue
        Me.lblLocalTime.Location = New System.Drawing.Point(173, 173)
        Me.lblLocalTime.Name = "lblLocalTime"
        Me.lblLocalTime.Size = New System.Drawing.Size(27, 14)
        Me.lblLocalTime.TabIndex = 13
        Me.lblLocalTime.Text = "N/A"
        '
        'lblMemoryTotal
        '
        Me.lblMemoryTotal.AutoSize = True
        Me.lblMemoryTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblMemoryTotal.Location = New System.Drawing.Point(173, 152)
        Me.lblMemoryTotal.Name = "lblMemoryTotal"
        Me.lblMemoryTotal.Size = New System.Drawing.Size(27, 14)
        Me.lblMemoryTotal.TabIndex = 12
        Me.lblMemoryTotal.Text = "N/A"
        '
        'lblRunningOS
        '
        Me.lblRunningOS.AutoSize = True
        Me.lblRunningOS.ForeColor = System.Drawing.Color.Blue
        Me.lblRunningOS.Location = New System.Drawing.Point(173, 110)
        Me.lblRunningOS.Name = "lblRunningOS"
        Me.lblRunningOS.Size = New System.Drawing.Size(27, 14)
        Me.lblRunningOS.TabIndex = 11
        Me.lblRunningOS.Text = "N/A"
        '
        'lblSQLVersion
        '
        Me.lblSQLVersion.AutoSize = True
        Me.lblSQLVersion.ForeColor = System.Drawing.Color.Blue
        Me.lblSQLVersion.Location = New System.Drawing.Point(173, 89)
        Me.lblSQLVersion.Name = "lblSQLVersion"
        Me.lblSQLVersion.Size = New System.Drawing.Size(27, 14)
        Me.lblSQLVersion.TabIndex = 10
        Me.lblSQLVersion.Text = "N/A"
        '
        'lblServerAddress
        '
        Me.lblServerAddress.AutoSize = True
        Me.lblServerAddress.ForeColor = System.Drawing.Color.Blue
        Me.lblServerAddress.Location = New System.Drawing.Point(173, 68)
        Me.lblServerAddress.Name = "lblServerAddress"
        Me.lblServerAddress.Size = New System.Drawing.Size(27, 14)
        Me.lblServerAddress.TabIndex = 9
        Me.lblServerAddress.Text = "N/A"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 131)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 14)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Number of CPU Cores:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 236)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 14)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "SQL Service uptime:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 215)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 14)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Active Databases:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 194)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Timezone:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 173)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 14)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Local time:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Memory:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Operation System:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 14)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Running Version:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server Address:"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Silver
        Me.Panel2.Location = New System.Drawing.Point(16, 39)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(499, 339)
        Me.Panel2.TabIndex = 5
        '
        'TimerTimeTick
        '
        Me.TimerTimeTick.Interval = 1000
        '
        'TimerCpuIOCheck
        '
        Me.TimerCpuIOCheck.Interval = 1000
        '
        'RealTimeBackgroundWorker
        '
        Me.RealTimeBackgroundWorker.WorkerReportsProgress = True
        Me.RealTimeBackgroundWorker.WorkerSupportsCancellation = True
        '
        'ucServerInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ARGWrapper)
        Me.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ucServerInfo"
        Me.Size = New System.Drawing.Size(521, 392)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelCpuIo.ResumeLayout(False)
        Me.PanelCpuIo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ARGWrapper As SelviTra.GradientPanelWrapper
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblNumOfCPU As System.Windows.Forms.Label
    Friend WithEvents lblSQLServiceUptime As System.Windows.Forms.Label
    Friend WithEvents lblActiveDatabases As System.Windows.Forms.Label
    Friend WithEvents lblGMT As System.Windows.Forms.Label
    Friend WithEvents lblLocalTime As System.Windows.Forms.Label
    Friend WithEvents lblMemoryTotal As System.Windows.Forms.Label
    Friend WithEvents lblRunningOS As System.Windows.Forms.Label
    Friend WithEvents lblSQLVersion As System.Windows.Forms.Label
    Friend WithEvents lblServerAddress As System.Windows.Forms.Label
    Friend WithEvents txtServerLogicalName As DLAlphaButton
    Friend WithEvents btnRefresh As DLAlphaButton
    Friend WithEvents TimerTimeTick As Timer
    Friend WithEvents PanelCpuIo As Panel
    Friend WithEvents lblIOTitle As Label
    Friend WithEvents lblCPUTitle As Label
    Friend WithEvents lblIORead As Label
    Friend WithEvents lblCPU As Label
    Friend WithEvents TimerCpuIOCheck As Timer
    Friend WithEvents lblIOWrite As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents RealTimeBackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnClose As DLAlphaButton
End Class
