<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddNewServerDialog
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UcRepositoryAddServer1 = New Global.UCRepository.UCRepositoryAddServer()
        Me.SuspendLayout()
        '
        'UcRepositoryAddServer1
        '
        Me.UcRepositoryAddServer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcRepositoryAddServer1.Name = "UcRepositoryAddServer1"
        Me.UcRepositoryAddServer1.TabIndex = 0
        '
        'frmAddNewServerDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(568, 426)
        Me.Controls.Add(Me.UcRepositoryAddServer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAddNewServerDialog"
        Me.Text = "Add/Modify Server"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcRepositoryAddServer1 As Global.UCRepository.UCRepositoryAddServer
End Class
