<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizVel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.VelButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'VelButton
        '
        Me.VelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.VelButton.Location = New System.Drawing.Point(0, 0)
        Me.VelButton.Name = "VelButton"
        Me.VelButton.Size = New System.Drawing.Size(150, 27)
        Me.VelButton.TabIndex = 0
        Me.VelButton.Text = "Define Velocities.."
        Me.VelButton.UseVisualStyleBackColor = False
        '
        'wizVel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.VelButton)
        Me.Name = "wizVel"
        Me.Size = New System.Drawing.Size(150, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VelButton As System.Windows.Forms.Button
End Class
