<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPoint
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
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(36, 63)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 28
        Me.Z1TextBox.Text = "0"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(36, 37)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 27
        Me.Y1TextBox.Text = "0"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(36, 12)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 26
        Me.X1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(16, 40)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 25
        Me.YLabel.Text = "Y"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(16, 66)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 24
        Me.ZLabel.Text = "Z"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(16, 15)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 23
        Me.XLabel.Text = "X"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(50, 89)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 40
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'ctlPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.Z1TextBox)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.YLabel)
        Me.Controls.Add(Me.ZLabel)
        Me.Controls.Add(Me.XLabel)
        Me.Name = "ctlPoint"
        Me.Size = New System.Drawing.Size(142, 121)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button

End Class
