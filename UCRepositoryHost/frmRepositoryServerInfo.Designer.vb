<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepositoryServerInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepositoryServerInfo))
        Me.UcServerInfo1 = New Global.ucServerInfo()
        Me.SuspendLayout()
        '
        'UcServerInfo1
        '
        Me.UcServerInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcServerInfo1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcServerInfo1.Location = New System.Drawing.Point(0, 0)
        Me.UcServerInfo1.logicalServerName = Nothing
        Me.UcServerInfo1.Name = "UcServerInfo1"
        Me.UcServerInfo1.Size = New System.Drawing.Size(511, 411)
        Me.UcServerInfo1.sqlControl = Nothing
        Me.UcServerInfo1.TabIndex = 0
        '
        'frmRepositoryServerInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 411)
        Me.Controls.Add(Me.UcServerInfo1)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRepositoryServerInfo"
        Me.Text = "Server Info"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcServerInfo1 As Global.ucServerInfo
End Class
