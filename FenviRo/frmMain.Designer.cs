namespace FenviRo
{
    partial class frmMain
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private DLWindowTitle dlWindowTitle1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelInstalled;
        private System.Windows.Forms.Label labelInstalled;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanelNotInstalled;
        private System.Windows.Forms.Label labelNotInstalled;
        private System.Windows.Forms.Timer timer1;
        private DLAlphaButton dlAlphaButtonClipTable;
        private DLAlphaButton dlAlphaButtonSqlTableZip;
        private DLAlphaButton dlAlphaButtonDbFileExplorer;
        private DLAlphaButton dlAlphaButtonLogTableViewer;
        private DLAlphaButton dlAlphaButtonSqlStripes;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip1;
        private System.Windows.Forms.ToolStripMenuItem ContextMenuLauncherVersion;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem pinToTaskbarToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem unpinFromTaskbarToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem visitGaltezacomToolStripMenuItem;
        private DLAlphaButton dlAlphaButtonSSMS;
        private DLAlphaButton dlAlphaButtonSuperBulkCopy;
        private DLAlphaButton dlAlphaButtonLoggerConsole;
        private DLAlphaButton dlAlphaButtonDCC;

        /// <summary>
        /// Required method for Designer support.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.ContextMenuLauncherVersion = new System.Windows.Forms.ToolStripMenuItem();
            this.pinToTaskbarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.unpinFromTaskbarToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.visitGaltezacomToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripSeparator();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.flowLayoutPanelInstalled = new System.Windows.Forms.FlowLayoutPanel();
            this.dlAlphaButtonClipTable = new DLAlphaButton();
            this.dlAlphaButtonDbFileExplorer = new DLAlphaButton();
            this.dlAlphaButtonSqlTableZip = new DLAlphaButton();
            this.dlAlphaButtonSuperBulkCopy = new DLAlphaButton();
            this.dlAlphaButtonLogTableViewer = new DLAlphaButton();
            this.dlAlphaButtonSqlStripes = new DLAlphaButton();
            this.dlAlphaButtonDCC = new DLAlphaButton();
            this.dlAlphaButtonSSMS = new DLAlphaButton();
            this.dlAlphaButtonLoggerConsole = new DLAlphaButton();
            this.labelInstalled = new System.Windows.Forms.Label();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.labelNotInstalled = new System.Windows.Forms.Label();
            this.flowLayoutPanelNotInstalled = new System.Windows.Forms.FlowLayoutPanel();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.dlWindowTitle1 = new DLWindowTitle();
            this.contextMenuStrip1.SuspendLayout();
            this.flowLayoutPanelInstalled.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Font = new System.Drawing.Font("Segoe UI Light", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.contextMenuStrip1.ImageScalingSize = new System.Drawing.Size(24, 24);
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.ContextMenuLauncherVersion,
            this.pinToTaskbarToolStripMenuItem,
            this.unpinFromTaskbarToolStripMenuItem,
            this.visitGaltezacomToolStripMenuItem,
            this.toolStripMenuItem1,
            this.exitToolStripMenuItem});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.contextMenuStrip1.Size = new System.Drawing.Size(237, 158);
            // 
            // ContextMenuLauncherVersion
            // 
            this.ContextMenuLauncherVersion.BackColor = System.Drawing.Color.Gray;
            this.ContextMenuLauncherVersion.Font = new System.Drawing.Font("Segoe UI Light", 9.25F);
            this.ContextMenuLauncherVersion.ForeColor = System.Drawing.Color.White;
            this.ContextMenuLauncherVersion.Name = "ContextMenuLauncherVersion";
            this.ContextMenuLauncherVersion.Padding = new System.Windows.Forms.Padding(0);
            this.ContextMenuLauncherVersion.Size = new System.Drawing.Size(236, 28);
            this.ContextMenuLauncherVersion.Text = "Launcher v1.0";
            // 
            // pinToTaskbarToolStripMenuItem
            // 
            this.pinToTaskbarToolStripMenuItem.Name = "pinToTaskbarToolStripMenuItem";
            this.pinToTaskbarToolStripMenuItem.Size = new System.Drawing.Size(236, 30);
            this.pinToTaskbarToolStripMenuItem.Text = "Pin to Taskbar";
            this.pinToTaskbarToolStripMenuItem.Click += new System.EventHandler(this.pinToTaskbarToolStripMenuItem_Click);
            // 
            // unpinFromTaskbarToolStripMenuItem
            // 
            this.unpinFromTaskbarToolStripMenuItem.Name = "unpinFromTaskbarToolStripMenuItem";
            this.unpinFromTaskbarToolStripMenuItem.Size = new System.Drawing.Size(236, 30);
            this.unpinFromTaskbarToolStripMenuItem.Text = "Unpin from Taskbar";
            this.unpinFromTaskbarToolStripMenuItem.Click += new System.EventHandler(this.unpinFromTaskbarToolStripMenuItem_Click);
            // 
            // visitGaltezacomToolStripMenuItem
            // 
            this.visitGaltezacomToolStripMenuItem.Font = new System.Drawing.Font("Segoe UI Light", 14.25F, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.visitGaltezacomToolStripMenuItem.ForeColor = System.Drawing.Color.Blue;
            this.visitGaltezacomToolStripMenuItem.Name = "visitGaltezacomToolStripMenuItem";
            this.visitGaltezacomToolStripMenuItem.Size = new System.Drawing.Size(236, 30);
            this.visitGaltezacomToolStripMenuItem.Text = "galteza.com";
            this.visitGaltezacomToolStripMenuItem.Click += new System.EventHandler(this.visitGaltezacomToolStripMenuItem_Click);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(233, 6);
            // 
            // exitToolStripMenuItem
            // 
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(236, 30);
            this.exitToolStripMenuItem.Text = "Exit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.exitToolStripMenuItem_Click);
            // 
            // flowLayoutPanelInstalled
            // 
            this.flowLayoutPanelInstalled.AutoScroll = true;
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonClipTable);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonDbFileExplorer);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonSqlTableZip);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonSuperBulkCopy);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonLogTableViewer);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonSqlStripes);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonDCC);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonSSMS);
            this.flowLayoutPanelInstalled.Controls.Add(this.dlAlphaButtonLoggerConsole);
            this.flowLayoutPanelInstalled.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanelInstalled.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanelInstalled.Name = "flowLayoutPanelInstalled";
            this.flowLayoutPanelInstalled.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.flowLayoutPanelInstalled.Size = new System.Drawing.Size(460, 296);
            this.flowLayoutPanelInstalled.TabIndex = 1;
            this.flowLayoutPanelInstalled.PreviewKeyDown += new System.Windows.Forms.PreviewKeyDownEventHandler(this.flowLayoutPanelInstalled_PreviewKeyDown);
            // 
            // dlAlphaButtonClipTable
            // 
            this.dlAlphaButtonClipTable.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonClipTable.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonClipTable.ActiveOnClick = false;
            this.dlAlphaButtonClipTable.AlphaMax = ((byte)(255));
            this.dlAlphaButtonClipTable.AlphaMin = ((byte)(222));
            this.dlAlphaButtonClipTable.AlphaToolTip = null;
            this.dlAlphaButtonClipTable.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonClipTable.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonClipTable.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonClipTable.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonClipTable.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonClipTable.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonClipTable.Caption = "ClipTable";
            this.dlAlphaButtonClipTable.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonClipTable.debugReset = true;
            this.dlAlphaButtonClipTable.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonClipTable.dynamicFontSize = false;
            this.dlAlphaButtonClipTable.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonClipTable.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonClipTable.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonClipTable.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonClipTable.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonClipTable.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonClipTable.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonClipTable.HighColorLumiance = 1.4F;
            this.dlAlphaButtonClipTable.HighlightBorder = false;
            this.dlAlphaButtonClipTable.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonClipTable.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonClipTable.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonClipTable.Image")));
            this.dlAlphaButtonClipTable.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonClipTable.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonClipTable.ImageHighlight")));
            this.dlAlphaButtonClipTable.ImageIndex = -1;
            this.dlAlphaButtonClipTable.ImageKey = "";
            this.dlAlphaButtonClipTable.ImageList = null;
            this.dlAlphaButtonClipTable.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonClipTable.ImageMakeHighlightBright = false;
            this.dlAlphaButtonClipTable.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonClipTable.ImageMakeHighlightRed = false;
            this.dlAlphaButtonClipTable.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonClipTable.IsDynamicAnimationStep = true;
            this.dlAlphaButtonClipTable.IsImageAnimationEnabled = true;
            this.dlAlphaButtonClipTable.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonClipTable.Location = new System.Drawing.Point(0, 10);
            this.dlAlphaButtonClipTable.LowColorLuminance = 1.3F;
            this.dlAlphaButtonClipTable.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonClipTable.Name = "dlAlphaButtonClipTable";
            this.dlAlphaButtonClipTable.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonClipTable.ShowBorderOnHighlight = false;
            this.dlAlphaButtonClipTable.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonClipTable.TabIndex = 0;
            this.dlAlphaButtonClipTable.Tag = "DL:ProductEnumClipTable";
            this.dlAlphaButtonClipTable.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonClipTable.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonClipTable_ButtonClick);
            // 
            // dlAlphaButtonDbFileExplorer
            // 
            this.dlAlphaButtonDbFileExplorer.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDbFileExplorer.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonDbFileExplorer.ActiveOnClick = false;
            this.dlAlphaButtonDbFileExplorer.AlphaMax = ((byte)(255));
            this.dlAlphaButtonDbFileExplorer.AlphaMin = ((byte)(222));
            this.dlAlphaButtonDbFileExplorer.AlphaToolTip = null;
            this.dlAlphaButtonDbFileExplorer.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonDbFileExplorer.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonDbFileExplorer.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonDbFileExplorer.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonDbFileExplorer.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonDbFileExplorer.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonDbFileExplorer.Caption = "Database Space Explorer";
            this.dlAlphaButtonDbFileExplorer.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonDbFileExplorer.debugReset = true;
            this.dlAlphaButtonDbFileExplorer.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonDbFileExplorer.dynamicFontSize = false;
            this.dlAlphaButtonDbFileExplorer.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonDbFileExplorer.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonDbFileExplorer.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonDbFileExplorer.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonDbFileExplorer.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDbFileExplorer.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonDbFileExplorer.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonDbFileExplorer.HighColorLumiance = 1.4F;
            this.dlAlphaButtonDbFileExplorer.HighlightBorder = false;
            this.dlAlphaButtonDbFileExplorer.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDbFileExplorer.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonDbFileExplorer.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonDbFileExplorer.Image")));
            this.dlAlphaButtonDbFileExplorer.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonDbFileExplorer.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonDbFileExplorer.ImageHighlight")));
            this.dlAlphaButtonDbFileExplorer.ImageIndex = -1;
            this.dlAlphaButtonDbFileExplorer.ImageKey = "";
            this.dlAlphaButtonDbFileExplorer.ImageList = null;
            this.dlAlphaButtonDbFileExplorer.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonDbFileExplorer.ImageMakeHighlightBright = false;
            this.dlAlphaButtonDbFileExplorer.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonDbFileExplorer.ImageMakeHighlightRed = false;
            this.dlAlphaButtonDbFileExplorer.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonDbFileExplorer.IsDynamicAnimationStep = true;
            this.dlAlphaButtonDbFileExplorer.IsImageAnimationEnabled = true;
            this.dlAlphaButtonDbFileExplorer.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonDbFileExplorer.Location = new System.Drawing.Point(151, 10);
            this.dlAlphaButtonDbFileExplorer.LowColorLuminance = 1.3F;
            this.dlAlphaButtonDbFileExplorer.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonDbFileExplorer.Name = "dlAlphaButtonDbFileExplorer";
            this.dlAlphaButtonDbFileExplorer.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonDbFileExplorer.ShowBorderOnHighlight = false;
            this.dlAlphaButtonDbFileExplorer.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonDbFileExplorer.TabIndex = 1;
            this.dlAlphaButtonDbFileExplorer.Tag = "DL:ProductEnumDbFileExplorer";
            this.dlAlphaButtonDbFileExplorer.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonDbFileExplorer.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonDbFileExplorer_ButtonClick);
            // 
            // dlAlphaButtonSqlTableZip
            // 
            this.dlAlphaButtonSqlTableZip.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlTableZip.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonSqlTableZip.ActiveOnClick = false;
            this.dlAlphaButtonSqlTableZip.AlphaMax = ((byte)(255));
            this.dlAlphaButtonSqlTableZip.AlphaMin = ((byte)(222));
            this.dlAlphaButtonSqlTableZip.AlphaToolTip = null;
            this.dlAlphaButtonSqlTableZip.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonSqlTableZip.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonSqlTableZip.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonSqlTableZip.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSqlTableZip.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonSqlTableZip.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonSqlTableZip.Caption = "SQL Query Zipper";
            this.dlAlphaButtonSqlTableZip.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonSqlTableZip.debugReset = true;
            this.dlAlphaButtonSqlTableZip.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonSqlTableZip.dynamicFontSize = false;
            this.dlAlphaButtonSqlTableZip.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonSqlTableZip.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonSqlTableZip.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonSqlTableZip.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSqlTableZip.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlTableZip.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlTableZip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonSqlTableZip.HighColorLumiance = 1.4F;
            this.dlAlphaButtonSqlTableZip.HighlightBorder = false;
            this.dlAlphaButtonSqlTableZip.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlTableZip.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonSqlTableZip.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSqlTableZip.Image")));
            this.dlAlphaButtonSqlTableZip.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonSqlTableZip.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSqlTableZip.ImageHighlight")));
            this.dlAlphaButtonSqlTableZip.ImageIndex = -1;
            this.dlAlphaButtonSqlTableZip.ImageKey = "";
            this.dlAlphaButtonSqlTableZip.ImageList = null;
            this.dlAlphaButtonSqlTableZip.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonSqlTableZip.ImageMakeHighlightBright = false;
            this.dlAlphaButtonSqlTableZip.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonSqlTableZip.ImageMakeHighlightRed = false;
            this.dlAlphaButtonSqlTableZip.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonSqlTableZip.IsDynamicAnimationStep = true;
            this.dlAlphaButtonSqlTableZip.IsImageAnimationEnabled = true;
            this.dlAlphaButtonSqlTableZip.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonSqlTableZip.Location = new System.Drawing.Point(302, 10);
            this.dlAlphaButtonSqlTableZip.LowColorLuminance = 1.3F;
            this.dlAlphaButtonSqlTableZip.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonSqlTableZip.Name = "dlAlphaButtonSqlTableZip";
            this.dlAlphaButtonSqlTableZip.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonSqlTableZip.ShowBorderOnHighlight = false;
            this.dlAlphaButtonSqlTableZip.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonSqlTableZip.TabIndex = 2;
            this.dlAlphaButtonSqlTableZip.Tag = "DL:ProductEnumSqlTableZip";
            this.dlAlphaButtonSqlTableZip.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonSqlTableZip.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonSqlTableZip_ButtonClick);
            // 
            // dlAlphaButtonSuperBulkCopy
            // 
            this.dlAlphaButtonSuperBulkCopy.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSuperBulkCopy.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonSuperBulkCopy.ActiveOnClick = false;
            this.dlAlphaButtonSuperBulkCopy.AlphaMax = ((byte)(255));
            this.dlAlphaButtonSuperBulkCopy.AlphaMin = ((byte)(222));
            this.dlAlphaButtonSuperBulkCopy.AlphaToolTip = null;
            this.dlAlphaButtonSuperBulkCopy.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonSuperBulkCopy.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonSuperBulkCopy.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonSuperBulkCopy.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSuperBulkCopy.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonSuperBulkCopy.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonSuperBulkCopy.Caption = "SuperBulkCopy";
            this.dlAlphaButtonSuperBulkCopy.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonSuperBulkCopy.debugReset = true;
            this.dlAlphaButtonSuperBulkCopy.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonSuperBulkCopy.dynamicFontSize = false;
            this.dlAlphaButtonSuperBulkCopy.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonSuperBulkCopy.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonSuperBulkCopy.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonSuperBulkCopy.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSuperBulkCopy.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSuperBulkCopy.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonSuperBulkCopy.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonSuperBulkCopy.HighColorLumiance = 1.4F;
            this.dlAlphaButtonSuperBulkCopy.HighlightBorder = false;
            this.dlAlphaButtonSuperBulkCopy.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSuperBulkCopy.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonSuperBulkCopy.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSuperBulkCopy.Image")));
            this.dlAlphaButtonSuperBulkCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonSuperBulkCopy.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSuperBulkCopy.ImageHighlight")));
            this.dlAlphaButtonSuperBulkCopy.ImageIndex = -1;
            this.dlAlphaButtonSuperBulkCopy.ImageKey = "";
            this.dlAlphaButtonSuperBulkCopy.ImageList = null;
            this.dlAlphaButtonSuperBulkCopy.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonSuperBulkCopy.ImageMakeHighlightBright = false;
            this.dlAlphaButtonSuperBulkCopy.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonSuperBulkCopy.ImageMakeHighlightRed = false;
            this.dlAlphaButtonSuperBulkCopy.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonSuperBulkCopy.IsDynamicAnimationStep = true;
            this.dlAlphaButtonSuperBulkCopy.IsImageAnimationEnabled = true;
            this.dlAlphaButtonSuperBulkCopy.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonSuperBulkCopy.Location = new System.Drawing.Point(0, 100);
            this.dlAlphaButtonSuperBulkCopy.LowColorLuminance = 1.3F;
            this.dlAlphaButtonSuperBulkCopy.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonSuperBulkCopy.Name = "dlAlphaButtonSuperBulkCopy";
            this.dlAlphaButtonSuperBulkCopy.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonSuperBulkCopy.ShowBorderOnHighlight = false;
            this.dlAlphaButtonSuperBulkCopy.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonSuperBulkCopy.TabIndex = 6;
            this.dlAlphaButtonSuperBulkCopy.Tag = "DL:ProductEnumSuperBulkCopy";
            this.dlAlphaButtonSuperBulkCopy.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonSuperBulkCopy.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonSuperBulkCopy_ButtonClick);
            // 
            // dlAlphaButtonLogTableViewer
            // 
            this.dlAlphaButtonLogTableViewer.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLogTableViewer.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonLogTableViewer.ActiveOnClick = false;
            this.dlAlphaButtonLogTableViewer.AlphaMax = ((byte)(255));
            this.dlAlphaButtonLogTableViewer.AlphaMin = ((byte)(222));
            this.dlAlphaButtonLogTableViewer.AlphaToolTip = null;
            this.dlAlphaButtonLogTableViewer.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonLogTableViewer.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonLogTableViewer.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonLogTableViewer.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonLogTableViewer.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonLogTableViewer.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonLogTableViewer.Caption = "Log Table Viewer";
            this.dlAlphaButtonLogTableViewer.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonLogTableViewer.debugReset = true;
            this.dlAlphaButtonLogTableViewer.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonLogTableViewer.dynamicFontSize = false;
            this.dlAlphaButtonLogTableViewer.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonLogTableViewer.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonLogTableViewer.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonLogTableViewer.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonLogTableViewer.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLogTableViewer.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonLogTableViewer.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonLogTableViewer.HighColorLumiance = 1.4F;
            this.dlAlphaButtonLogTableViewer.HighlightBorder = false;
            this.dlAlphaButtonLogTableViewer.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLogTableViewer.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonLogTableViewer.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonLogTableViewer.Image")));
            this.dlAlphaButtonLogTableViewer.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonLogTableViewer.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonLogTableViewer.ImageHighlight")));
            this.dlAlphaButtonLogTableViewer.ImageIndex = -1;
            this.dlAlphaButtonLogTableViewer.ImageKey = "";
            this.dlAlphaButtonLogTableViewer.ImageList = null;
            this.dlAlphaButtonLogTableViewer.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonLogTableViewer.ImageMakeHighlightBright = false;
            this.dlAlphaButtonLogTableViewer.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonLogTableViewer.ImageMakeHighlightRed = false;
            this.dlAlphaButtonLogTableViewer.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonLogTableViewer.IsDynamicAnimationStep = true;
            this.dlAlphaButtonLogTableViewer.IsImageAnimationEnabled = true;
            this.dlAlphaButtonLogTableViewer.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonLogTableViewer.Location = new System.Drawing.Point(151, 100);
            this.dlAlphaButtonLogTableViewer.LowColorLuminance = 1.3F;
            this.dlAlphaButtonLogTableViewer.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonLogTableViewer.Name = "dlAlphaButtonLogTableViewer";
            this.dlAlphaButtonLogTableViewer.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonLogTableViewer.ShowBorderOnHighlight = false;
            this.dlAlphaButtonLogTableViewer.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonLogTableViewer.TabIndex = 3;
            this.dlAlphaButtonLogTableViewer.Tag = "DL:ProductEnumLogTableViewer";
            this.dlAlphaButtonLogTableViewer.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonLogTableViewer.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonLogTableViewer_ButtonClick);
            // 
            // dlAlphaButtonSqlStripes
            // 
            this.dlAlphaButtonSqlStripes.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlStripes.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonSqlStripes.ActiveOnClick = false;
            this.dlAlphaButtonSqlStripes.AlphaMax = ((byte)(255));
            this.dlAlphaButtonSqlStripes.AlphaMin = ((byte)(222));
            this.dlAlphaButtonSqlStripes.AlphaToolTip = null;
            this.dlAlphaButtonSqlStripes.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonSqlStripes.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonSqlStripes.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonSqlStripes.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSqlStripes.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonSqlStripes.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonSqlStripes.Caption = "SQL Stripes";
            this.dlAlphaButtonSqlStripes.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonSqlStripes.debugReset = true;
            this.dlAlphaButtonSqlStripes.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonSqlStripes.dynamicFontSize = false;
            this.dlAlphaButtonSqlStripes.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonSqlStripes.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonSqlStripes.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonSqlStripes.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSqlStripes.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlStripes.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlStripes.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonSqlStripes.HighColorLumiance = 1.4F;
            this.dlAlphaButtonSqlStripes.HighlightBorder = false;
            this.dlAlphaButtonSqlStripes.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSqlStripes.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonSqlStripes.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSqlStripes.Image")));
            this.dlAlphaButtonSqlStripes.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonSqlStripes.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSqlStripes.ImageHighlight")));
            this.dlAlphaButtonSqlStripes.ImageIndex = -1;
            this.dlAlphaButtonSqlStripes.ImageKey = "";
            this.dlAlphaButtonSqlStripes.ImageList = null;
            this.dlAlphaButtonSqlStripes.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonSqlStripes.ImageMakeHighlightBright = false;
            this.dlAlphaButtonSqlStripes.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonSqlStripes.ImageMakeHighlightRed = false;
            this.dlAlphaButtonSqlStripes.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonSqlStripes.IsDynamicAnimationStep = true;
            this.dlAlphaButtonSqlStripes.IsImageAnimationEnabled = true;
            this.dlAlphaButtonSqlStripes.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonSqlStripes.Location = new System.Drawing.Point(302, 100);
            this.dlAlphaButtonSqlStripes.LowColorLuminance = 1.3F;
            this.dlAlphaButtonSqlStripes.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonSqlStripes.Name = "dlAlphaButtonSqlStripes";
            this.dlAlphaButtonSqlStripes.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonSqlStripes.ShowBorderOnHighlight = false;
            this.dlAlphaButtonSqlStripes.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonSqlStripes.TabIndex = 4;
            this.dlAlphaButtonSqlStripes.Tag = "DL:ProductEnumSqlStripes";
            this.dlAlphaButtonSqlStripes.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonSqlStripes.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonSqlStripes_ButtonClick);
            // 
            // dlAlphaButtonDCC
            // 
            this.dlAlphaButtonDCC.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDCC.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonDCC.ActiveOnClick = false;
            this.dlAlphaButtonDCC.AlphaMax = ((byte)(255));
            this.dlAlphaButtonDCC.AlphaMin = ((byte)(222));
            this.dlAlphaButtonDCC.AlphaToolTip = null;
            this.dlAlphaButtonDCC.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonDCC.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonDCC.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonDCC.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonDCC.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonDCC.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonDCC.Caption = "DCC";
            this.dlAlphaButtonDCC.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonDCC.debugReset = true;
            this.dlAlphaButtonDCC.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonDCC.dynamicFontSize = false;
            this.dlAlphaButtonDCC.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonDCC.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonDCC.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonDCC.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonDCC.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDCC.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonDCC.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonDCC.HighColorLumiance = 1.4F;
            this.dlAlphaButtonDCC.HighlightBorder = false;
            this.dlAlphaButtonDCC.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonDCC.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonDCC.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonDCC.Image")));
            this.dlAlphaButtonDCC.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonDCC.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonDCC.ImageHighlight")));
            this.dlAlphaButtonDCC.ImageIndex = -1;
            this.dlAlphaButtonDCC.ImageKey = "";
            this.dlAlphaButtonDCC.ImageList = null;
            this.dlAlphaButtonDCC.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonDCC.ImageMakeHighlightBright = false;
            this.dlAlphaButtonDCC.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonDCC.ImageMakeHighlightRed = false;
            this.dlAlphaButtonDCC.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonDCC.IsDynamicAnimationStep = true;
            this.dlAlphaButtonDCC.IsImageAnimationEnabled = true;
            this.dlAlphaButtonDCC.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonDCC.Location = new System.Drawing.Point(0, 190);
            this.dlAlphaButtonDCC.LowColorLuminance = 1.3F;
            this.dlAlphaButtonDCC.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonDCC.Name = "dlAlphaButtonDCC";
            this.dlAlphaButtonDCC.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonDCC.ShowBorderOnHighlight = false;
            this.dlAlphaButtonDCC.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonDCC.TabIndex = 8;
            this.dlAlphaButtonDCC.Tag = "DL:ProductEnumDCC";
            this.dlAlphaButtonDCC.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonDCC.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonDCC_ButtonClick);
            // 
            // dlAlphaButtonSSMS
            // 
            this.dlAlphaButtonSSMS.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSSMS.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonSSMS.ActiveOnClick = false;
            this.dlAlphaButtonSSMS.AlphaMax = ((byte)(255));
            this.dlAlphaButtonSSMS.AlphaMin = ((byte)(222));
            this.dlAlphaButtonSSMS.AlphaToolTip = null;
            this.dlAlphaButtonSSMS.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonSSMS.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonSSMS.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonSSMS.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSSMS.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonSSMS.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonSSMS.Caption = "SSMS";
            this.dlAlphaButtonSSMS.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonSSMS.debugReset = true;
            this.dlAlphaButtonSSMS.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonSSMS.dynamicFontSize = false;
            this.dlAlphaButtonSSMS.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonSSMS.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonSSMS.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonSSMS.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonSSMS.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSSMS.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonSSMS.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonSSMS.HighColorLumiance = 1.4F;
            this.dlAlphaButtonSSMS.HighlightBorder = false;
            this.dlAlphaButtonSSMS.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonSSMS.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonSSMS.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSSMS.Image")));
            this.dlAlphaButtonSSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonSSMS.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonSSMS.ImageHighlight")));
            this.dlAlphaButtonSSMS.ImageIndex = -1;
            this.dlAlphaButtonSSMS.ImageKey = "";
            this.dlAlphaButtonSSMS.ImageList = null;
            this.dlAlphaButtonSSMS.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonSSMS.ImageMakeHighlightBright = false;
            this.dlAlphaButtonSSMS.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonSSMS.ImageMakeHighlightRed = false;
            this.dlAlphaButtonSSMS.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonSSMS.IsDynamicAnimationStep = true;
            this.dlAlphaButtonSSMS.IsImageAnimationEnabled = true;
            this.dlAlphaButtonSSMS.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonSSMS.Location = new System.Drawing.Point(151, 190);
            this.dlAlphaButtonSSMS.LowColorLuminance = 1.3F;
            this.dlAlphaButtonSSMS.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonSSMS.Name = "dlAlphaButtonSSMS";
            this.dlAlphaButtonSSMS.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonSSMS.ShowBorderOnHighlight = false;
            this.dlAlphaButtonSSMS.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonSSMS.TabIndex = 5;
            this.dlAlphaButtonSSMS.Tag = "SSMS";
            this.dlAlphaButtonSSMS.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonSSMS.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonSSMS_ButtonClick);
            // 
            // dlAlphaButtonLoggerConsole
            // 
            this.dlAlphaButtonLoggerConsole.ActiveGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLoggerConsole.ActiveGradientLowColor = System.Drawing.Color.WhiteSmoke;
            this.dlAlphaButtonLoggerConsole.ActiveOnClick = false;
            this.dlAlphaButtonLoggerConsole.AlphaMax = ((byte)(255));
            this.dlAlphaButtonLoggerConsole.AlphaMin = ((byte)(222));
            this.dlAlphaButtonLoggerConsole.AlphaToolTip = null;
            this.dlAlphaButtonLoggerConsole.BackColor = System.Drawing.Color.Transparent;
            this.dlAlphaButtonLoggerConsole.BorderColor = new Ascend.BorderColor(System.Drawing.SystemColors.ButtonShadow);
            this.dlAlphaButtonLoggerConsole.ButtonBorder = new Ascend.Border(0);
            this.dlAlphaButtonLoggerConsole.ButtonFont = new System.Drawing.Font("Calibri", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonLoggerConsole.ButtonForeColor = System.Drawing.Color.Black;
            this.dlAlphaButtonLoggerConsole.ButtonForeColorHigh = System.Drawing.Color.Black;
            this.dlAlphaButtonLoggerConsole.Caption = "Logger";
            this.dlAlphaButtonLoggerConsole.CornerRadius = new Ascend.CornerRadius(8);
            this.dlAlphaButtonLoggerConsole.debugReset = true;
            this.dlAlphaButtonLoggerConsole.DialogResult = System.Windows.Forms.DialogResult.None;
            this.dlAlphaButtonLoggerConsole.dynamicFontSize = false;
            this.dlAlphaButtonLoggerConsole.EnterActsLikeLeftClick = true;
            this.dlAlphaButtonLoggerConsole.FlashAlphaAnimationDelay = 1000;
            this.dlAlphaButtonLoggerConsole.FlashAlphaAnimationInterval = 1500;
            this.dlAlphaButtonLoggerConsole.Font = new System.Drawing.Font("Calibri", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlAlphaButtonLoggerConsole.GradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLoggerConsole.GradientLowColor = System.Drawing.Color.White;
            this.dlAlphaButtonLoggerConsole.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.dlAlphaButtonLoggerConsole.HighColorLumiance = 1.4F;
            this.dlAlphaButtonLoggerConsole.HighlightBorder = false;
            this.dlAlphaButtonLoggerConsole.HighlightGradientHighColor = System.Drawing.Color.White;
            this.dlAlphaButtonLoggerConsole.HighlightGradientLowColor = System.Drawing.Color.DodgerBlue;
            this.dlAlphaButtonLoggerConsole.Image = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonLoggerConsole.Image")));
            this.dlAlphaButtonLoggerConsole.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.dlAlphaButtonLoggerConsole.ImageHighlight = ((System.Drawing.Image)(resources.GetObject("dlAlphaButtonLoggerConsole.ImageHighlight")));
            this.dlAlphaButtonLoggerConsole.ImageIndex = -1;
            this.dlAlphaButtonLoggerConsole.ImageKey = "";
            this.dlAlphaButtonLoggerConsole.ImageList = null;
            this.dlAlphaButtonLoggerConsole.ImageMakeHighlightBlue = false;
            this.dlAlphaButtonLoggerConsole.ImageMakeHighlightBright = false;
            this.dlAlphaButtonLoggerConsole.ImageMakeHighlightGreen = false;
            this.dlAlphaButtonLoggerConsole.ImageMakeHighlightRed = false;
            this.dlAlphaButtonLoggerConsole.ImageMakeHighlightYellow = false;
            this.dlAlphaButtonLoggerConsole.IsDynamicAnimationStep = true;
            this.dlAlphaButtonLoggerConsole.IsImageAnimationEnabled = true;
            this.dlAlphaButtonLoggerConsole.IsTextColorAnimationEnabled = true;
            this.dlAlphaButtonLoggerConsole.Location = new System.Drawing.Point(302, 190);
            this.dlAlphaButtonLoggerConsole.LowColorLuminance = 1.3F;
            this.dlAlphaButtonLoggerConsole.Margin = new System.Windows.Forms.Padding(0);
            this.dlAlphaButtonLoggerConsole.Name = "dlAlphaButtonLoggerConsole";
            this.dlAlphaButtonLoggerConsole.RenderMode = Ascend.Windows.Forms.RenderMode.Gradient;
            this.dlAlphaButtonLoggerConsole.ShowBorderOnHighlight = false;
            this.dlAlphaButtonLoggerConsole.Size = new System.Drawing.Size(151, 90);
            this.dlAlphaButtonLoggerConsole.TabIndex = 7;
            this.dlAlphaButtonLoggerConsole.Tag = "DL:ProductEnumLoggerConsole";
            this.dlAlphaButtonLoggerConsole.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.dlAlphaButtonLoggerConsole.ButtonClick += new DLAlphaButton.ButtonClickEventHandler(this.dlAlphaButtonLoggerConsole_ButtonClick);
            // 
            // labelInstalled
            // 
            this.labelInstalled.AutoSize = true;
            this.labelInstalled.Font = new System.Drawing.Font("Calibri Light", 9.25F);
            this.labelInstalled.ForeColor = System.Drawing.Color.Gray;
            this.labelInstalled.Location = new System.Drawing.Point(3, 0);
            this.labelInstalled.Name = "labelInstalled";
            this.labelInstalled.Size = new System.Drawing.Size(51, 15);
            this.labelInstalled.TabIndex = 0;
            this.labelInstalled.Text = "Installed";
            // 
            // splitContainer1
            // 
            this.splitContainer1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.splitContainer1.Location = new System.Drawing.Point(12, 36);
            this.splitContainer1.Name = "splitContainer1";
            this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.labelInstalled);
            this.splitContainer1.Panel1.Controls.Add(this.flowLayoutPanelInstalled);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.labelNotInstalled);
            this.splitContainer1.Panel2.Controls.Add(this.flowLayoutPanelNotInstalled);
            this.splitContainer1.Size = new System.Drawing.Size(460, 426);
            this.splitContainer1.SplitterDistance = 296;
            this.splitContainer1.TabIndex = 2;
            // 
            // labelNotInstalled
            // 
            this.labelNotInstalled.AutoSize = true;
            this.labelNotInstalled.Font = new System.Drawing.Font("Calibri Light", 9.25F);
            this.labelNotInstalled.ForeColor = System.Drawing.Color.Gray;
            this.labelNotInstalled.Location = new System.Drawing.Point(3, 0);
            this.labelNotInstalled.Name = "labelNotInstalled";
            this.labelNotInstalled.Size = new System.Drawing.Size(73, 15);
            this.labelNotInstalled.TabIndex = 0;
            this.labelNotInstalled.Text = "Not Installed";
            this.labelNotInstalled.Click += new System.EventHandler(this.labelNotInstalled_Click);
            // 
            // flowLayoutPanelNotInstalled
            // 
            this.flowLayoutPanelNotInstalled.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanelNotInstalled.Location = new System.Drawing.Point(0, 0);
            this.flowLayoutPanelNotInstalled.Name = "flowLayoutPanelNotInstalled";
            this.flowLayoutPanelNotInstalled.Padding = new System.Windows.Forms.Padding(0, 10, 0, 0);
            this.flowLayoutPanelNotInstalled.Size = new System.Drawing.Size(460, 126);
            this.flowLayoutPanelNotInstalled.TabIndex = 2;
            // 
            // timer1
            // 
            this.timer1.Enabled = true;
            this.timer1.Interval = 1;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // dlWindowTitle1
            // 
            this.dlWindowTitle1.AlphaAnimation = true;
            this.dlWindowTitle1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dlWindowTitle1.AnchorInParentWindow = true;
            this.dlWindowTitle1.AntiAlias = false;
            this.dlWindowTitle1.BackColor = System.Drawing.Color.Transparent;
            this.dlWindowTitle1.ButtonsHighlightGradientHighColor = System.Drawing.Color.White;
            this.dlWindowTitle1.ButtonsHighlightGradientLowColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(165)))), ((int)(((byte)(78)))));
            this.dlWindowTitle1.CloseButtonColorOverride = false;
            this.dlWindowTitle1.CloseButtonColorOverrideGradientHighColor = System.Drawing.Color.Gainsboro;
            this.dlWindowTitle1.CloseButtonColorOverrideGradientLowColor = System.Drawing.Color.White;
            this.dlWindowTitle1.CloseButtonColorOverrideHighlightGradientHighColor = System.Drawing.Color.White;
            this.dlWindowTitle1.CloseButtonColorOverrideHighlightGradientLowColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(165)))), ((int)(((byte)(78)))));
            this.dlWindowTitle1.CloseButtonVisible = true;
            this.dlWindowTitle1.ControlButtonsWidth = 18;
            this.dlWindowTitle1.ControlsAlphaLevel = 255;
            this.dlWindowTitle1.Curve = 0;
            this.dlWindowTitle1.debugReset = true;
            this.dlWindowTitle1.DynamicIconSize = true;
            this.dlWindowTitle1.DynamicTitleSize = true;
            this.dlWindowTitle1.Font = new System.Drawing.Font("Calibri", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.dlWindowTitle1.GradientHighColor = System.Drawing.Color.Gainsboro;
            this.dlWindowTitle1.GradientLowColor = System.Drawing.Color.White;
            this.dlWindowTitle1.Icon = ((System.Drawing.Icon)(resources.GetObject("dlWindowTitle1.Icon")));
            this.dlWindowTitle1.IconMouseOver = ((System.Drawing.Icon)(resources.GetObject("dlWindowTitle1.IconMouseOver")));
            this.dlWindowTitle1.Icons3D = false;
            this.dlWindowTitle1.Image = ((System.Drawing.Image)(resources.GetObject("dlWindowTitle1.Image")));
            this.dlWindowTitle1.IsDockingWindow = false;
            this.dlWindowTitle1.Location = new System.Drawing.Point(0, 0);
            this.dlWindowTitle1.Margin = new System.Windows.Forms.Padding(0);
            this.dlWindowTitle1.MaxButtonEnabled = true;
            this.dlWindowTitle1.MaxButtonVisible = false;
            this.dlWindowTitle1.MinButtonVisible = false;
            this.dlWindowTitle1.Moveable = true;
            this.dlWindowTitle1.Name = "dlWindowTitle1";
            this.dlWindowTitle1.OverrideAutoEvent_Close = true;
            this.dlWindowTitle1.PanelAlphaLevel = 255;
            this.dlWindowTitle1.RenderMode = Ascend.Windows.Forms.RenderMode.Glass;
            this.dlWindowTitle1.ShadeButtonVisible = false;
            this.dlWindowTitle1.ShowBorder = false;
            this.dlWindowTitle1.Size = new System.Drawing.Size(484, 33);
            this.dlWindowTitle1.TabIndex = 0;
            this.dlWindowTitle1.Title = "FenviRo";
            this.dlWindowTitle1.TitleFont = new System.Drawing.Font("Calibri Light", 14F);
            this.dlWindowTitle1.TitleForeColor = System.Drawing.Color.DimGray;
            this.dlWindowTitle1.TopMostPreview = false;
            this.dlWindowTitle1.WindowMenu = this.contextMenuStrip1;
            this.dlWindowTitle1.WindowMenuButtonVisible = false;
            this.dlWindowTitle1.WindowState = System.Windows.Forms.FormWindowState.Normal;
            this.dlWindowTitle1.Close_MouseClick += new System.EventHandler(this.dlWindowTitle1_Close_MouseClick);
            this.dlWindowTitle1.Load += new System.EventHandler(this.dlWindowTitle1_Load);
            this.dlWindowTitle1.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dlWindowTitle1_KeyDown);
            // 
            // frmMain
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.Window;
            this.ClientSize = new System.Drawing.Size(484, 474);
            this.ControlBox = false;
            this.Controls.Add(this.splitContainer1);
            this.Controls.Add(this.dlWindowTitle1);
            this.Font = new System.Drawing.Font("Calibri Light", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.Margin = new System.Windows.Forms.Padding(3, 4, 3, 4);
            this.MinimumSize = new System.Drawing.Size(0, 25);
            this.Name = "frmMain";
            this.Opacity = 0D;
            this.Deactivate += new System.EventHandler(this.frmMain_Deactivate);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmMain_KeyDown);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmMain_KeyUp);
            this.contextMenuStrip1.ResumeLayout(false);
            this.flowLayoutPanelInstalled.ResumeLayout(false);
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel1.PerformLayout();
            this.splitContainer1.Panel2.ResumeLayout(false);
            this.splitContainer1.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
