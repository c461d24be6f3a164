<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepositoryAddGroupHost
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRepositoryAddGroupHost))
        Me.UcRepositoryAddGroup1 = New Global.UCRepository.ucRepositoryAddGroup()
        Me.SuspendLayout()
        '
        'UcRepositoryAddGroup1
        '
        Me.UcRepositoryAddGroup1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcRepositoryAddGroup1.BackColor = System.Drawing.SystemColors.Control
        Me.UcRepositoryAddGroup1.ExistingGroupGuid = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.UcRepositoryAddGroup1.ExistingGroupname = Nothing
        Me.UcRepositoryAddGroup1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcRepositoryAddGroup1.Location = New System.Drawing.Point(12, 12)
        Me.UcRepositoryAddGroup1.MinimumSize = New System.Drawing.Size(100, 0)
        Me.UcRepositoryAddGroup1.Name = "UcRepositoryAddGroup1"
        Me.UcRepositoryAddGroup1.ParentGroup = Nothing
        Me.UcRepositoryAddGroup1.ProjectWrapper = Nothing
        Me.UcRepositoryAddGroup1.RepositoryCollection = Nothing
        Me.UcRepositoryAddGroup1.Size = New System.Drawing.Size(376, 166)
        Me.UcRepositoryAddGroup1.TabIndex = 0
        '
        'frmRepositoryAddGroupHost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 185)
        Me.Controls.Add(Me.UcRepositoryAddGroup1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRepositoryAddGroupHost"
        Me.Text = "Add/Modify Group"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcRepositoryAddGroup1 As Global.UCRepository.ucRepositoryAddGroup
End Class
