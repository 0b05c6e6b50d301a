<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizBC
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
        Me.ValueTextBox = New ElectroFlo.MyTextbox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.BCListBox = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BCTypeLabel = New System.Windows.Forms.Label
        Me.UnitLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(47, 80)
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.ValueTextBox.Size = New System.Drawing.Size(84, 20)
        Me.ValueTextBox.TabIndex = 73
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(51, 64)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(34, 13)
        Me.ValueLabel.TabIndex = 72
        Me.ValueLabel.Text = "Value"
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(0, 0)
        Me.SurfSolTextBox.Multiline = True
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.Size = New System.Drawing.Size(208, 46)
        Me.SurfSolTextBox.TabIndex = 74
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(54, 135)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 75
        Me.ApplyButton.Text = "Create"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'BCListBox
        '
        Me.BCListBox.FormattingEnabled = True
        Me.BCListBox.Location = New System.Drawing.Point(240, 26)
        Me.BCListBox.Name = "BCListBox"
        Me.BCListBox.Size = New System.Drawing.Size(171, 134)
        Me.BCListBox.Sorted = True
        Me.BCListBox.TabIndex = 76
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(237, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 77
        Me.Label1.Text = "Created"
        '
        'BCTypeLabel
        '
        Me.BCTypeLabel.AutoSize = True
        Me.BCTypeLabel.Location = New System.Drawing.Point(287, 0)
        Me.BCTypeLabel.Name = "BCTypeLabel"
        Me.BCTypeLabel.Size = New System.Drawing.Size(26, 13)
        Me.BCTypeLabel.TabIndex = 78
        Me.BCTypeLabel.Text = "BCs"
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(137, 83)
        Me.UnitLabel.Name = "UnitLabel"
        Me.UnitLabel.Size = New System.Drawing.Size(31, 13)
        Me.UnitLabel.TabIndex = 79
        Me.UnitLabel.Text = "Units"
        '
        'wizBC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.UnitLabel)
        Me.Controls.Add(Me.BCTypeLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BCListBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.SurfSolTextBox)
        Me.Name = "wizBC"
        Me.Size = New System.Drawing.Size(414, 165)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ValueTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents BCListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BCTypeLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
End Class
