<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizCnvReg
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.XCheckBox = New System.Windows.Forms.CheckBox
        Me.YCheckBox = New System.Windows.Forms.CheckBox
        Me.ZCheckBox = New System.Windows.Forms.CheckBox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.ValueTextBox = New ElectroFlo.MyTextbox
        Me.CreateButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Surfaces facing"
        '
        'XCheckBox
        '
        Me.XCheckBox.AutoSize = True
        Me.XCheckBox.Checked = True
        Me.XCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XCheckBox.Location = New System.Drawing.Point(90, 2)
        Me.XCheckBox.Name = "XCheckBox"
        Me.XCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.XCheckBox.TabIndex = 1
        Me.XCheckBox.Text = "X"
        Me.XCheckBox.UseVisualStyleBackColor = True
        '
        'YCheckBox
        '
        Me.YCheckBox.AutoSize = True
        Me.YCheckBox.Checked = True
        Me.YCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.YCheckBox.Location = New System.Drawing.Point(130, 2)
        Me.YCheckBox.Name = "YCheckBox"
        Me.YCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.YCheckBox.TabIndex = 2
        Me.YCheckBox.Text = "Y"
        Me.YCheckBox.UseVisualStyleBackColor = True
        '
        'ZCheckBox
        '
        Me.ZCheckBox.AutoSize = True
        Me.ZCheckBox.Checked = True
        Me.ZCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZCheckBox.Location = New System.Drawing.Point(170, 2)
        Me.ZCheckBox.Name = "ZCheckBox"
        Me.ZCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.ZCheckBox.TabIndex = 3
        Me.ZCheckBox.Text = "Z"
        Me.ZCheckBox.UseVisualStyleBackColor = True
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(0, 33)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(44, 13)
        Me.ValueLabel.TabIndex = 4
        Me.ValueLabel.Text = "h value"
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(90, 30)
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.ValueTextBox.Size = New System.Drawing.Size(84, 20)
        Me.ValueTextBox.TabIndex = 5
        Me.ValueTextBox.Text = "10"
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(45, 62)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(93, 27)
        Me.CreateButton.TabIndex = 6
        Me.CreateButton.Text = "Create"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'wizCnvReg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.ZCheckBox)
        Me.Controls.Add(Me.YCheckBox)
        Me.Controls.Add(Me.XCheckBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "wizCnvReg"
        Me.Size = New System.Drawing.Size(210, 89)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents XCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ValueTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CreateButton As System.Windows.Forms.Button
End Class
