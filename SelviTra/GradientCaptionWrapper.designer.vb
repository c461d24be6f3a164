<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GradientCaptionWrapper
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
        Me.GradientCaption1 = New Ascend.Windows.Forms.GradientCaption()
        Me.SuspendLayout()
        '
        'GradientCaption1
        '
        Me.GradientCaption1.Border = New Ascend.Border(0)
        Me.GradientCaption1.BorderColor = New Ascend.BorderColor(System.Drawing.Color.Lime)
        Me.GradientCaption1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GradientCaption1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GradientCaption1.GradientHighColor = System.Drawing.Color.White
        Me.GradientCaption1.GradientLowColor = System.Drawing.Color.Silver
        Me.GradientCaption1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GradientCaption1.Location = New System.Drawing.Point(0, 0)
        Me.GradientCaption1.Margin = New System.Windows.Forms.Padding(0)
        Me.GradientCaption1.Name = "GradientCaption1"
        Me.GradientCaption1.RenderMode = Ascend.Windows.Forms.RenderMode.FaceGradient
        Me.GradientCaption1.Size = New System.Drawing.Size(250, 32)
        Me.GradientCaption1.TabIndex = 0
        Me.GradientCaption1.Text = "Text"
        '
        'GradientCaptionWrapper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GradientCaption1)
        Me.Font = New System.Drawing.Font("Calibri", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "GradientCaptionWrapper"
        Me.Size = New System.Drawing.Size(250, 32)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GradientCaption1 As Ascend.Windows.Forms.GradientCaption
End Class
