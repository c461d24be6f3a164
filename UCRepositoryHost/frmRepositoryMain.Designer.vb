<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepositoryMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepositoryMain))
        Dim DlRepositoryCollection2 As GalteZaRepository.Repository.DLRepositoryCollection = New GalteZaRepository.Repository.DLRepositoryCollection()
        Me.UcRepository1 = New UCRepository()
        Me.SuspendLayout()
        '
        'UcRepository1
        '
        Me.UcRepository1.AllowExpandDatabases = True
        Me.UcRepository1.AllowSelectGroup = False
        Me.UcRepository1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.UcRepository1.AnchorInParentWindow = True
        Me.UcRepository1.AsyncLoad = False
        Me.UcRepository1.AutoExpandAfterGroupCheck = True
        Me.UcRepository1.AutoExpandAll = True
        Me.UcRepository1.AutoExpandAllIgnoreAboveThisNumber = 50
        Me.UcRepository1.AutoLoad = True
        Me.UcRepository1.BackColor = System.Drawing.Color.Transparent
        Me.UcRepository1.closeButtonVisible = True
        Me.UcRepository1.ConnectionSettings = CType(resources.GetObject("UcRepository1.ConnectionSettings"), GalteZa.SQLLibConnectionSettings)
        Me.UcRepository1.DatabaseObjectsTreeFillStyle = GalteZa.DLSqlServerObjectList.TreeFillStyleEnum.CommonCategory
        Me.UcRepository1.debugShowMouseXY = False
        Me.UcRepository1.EmbedNumberBackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.UcRepository1.EmbedNumberForeColor = System.Drawing.Color.White
        Me.UcRepository1.EnableInstantGroups = True
        Me.UcRepository1.EnterActsAsDoubleClick = True
        Me.UcRepository1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcRepository1.GroupNumberDisplay = UCRepository.GroupNumberDisplayEnum.DisplayIconNumber
        Me.UcRepository1.InstantServerSelection = False
        Me.UcRepository1.IsDockingWindow = False
        Me.UcRepository1.Location = New System.Drawing.Point(0, 0)
        Me.UcRepository1.LoggerObject = Nothing
        Me.UcRepository1.Moveable = True
        Me.UcRepository1.MultipleSelection = False
        Me.UcRepository1.Name = "UcRepository1"
        Me.UcRepository1.OKButtonVisible = True
        DlRepositoryCollection2.ConnectionSettings = CType(resources.GetObject("DlRepositoryCollection2.ConnectionSettings"), GalteZa.SQLLibConnectionSettings)
        DlRepositoryCollection2.MyLogger = Nothing
        DlRepositoryCollection2.Source_Type = GalteZaRepository.Repository.DLRepositoryCollection.Repository_Source_Type_Enum.Repository_Source_Type_Database
        DlRepositoryCollection2.WR = CType(Nothing, GalteZa.Common.DLProjectWrapper)
        DlRepositoryCollection2.XMLFileLocation = ""
        Me.UcRepository1.RepositoryItems = DlRepositoryCollection2
        Me.UcRepository1.ResizeVisible = False
        Me.UcRepository1.selectedServers = Nothing
        Me.UcRepository1.ShowDatabases = True
        Me.UcRepository1.showLowerStats = True
        Me.UcRepository1.Size = New System.Drawing.Size(420, 622)
        Me.UcRepository1.SqlMultiListener = Nothing
        Me.UcRepository1.TabIndex = 0
        Me.UcRepository1.ThemeColor1 = System.Drawing.Color.Transparent
        Me.UcRepository1.ThemeColor2 = System.Drawing.Color.Gainsboro
        Me.UcRepository1.treeBackColor = System.Drawing.SystemColors.Control
        Me.UcRepository1.TreeShowConnectedGroup = False
        Me.UcRepository1.TreeShowGroups = True
        Me.UcRepository1.UseDynamicFonts = False
        '
        'frmRepositoryMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 621)
        Me.Controls.Add(Me.UcRepository1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(69, 38)
        Me.Name = "frmRepositoryMain"
        Me.Text = "Reposirory Host Window"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcRepository1 As UCRepository
End Class
