<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizBCpnt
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
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.ValueTextBox = New ElectroFlo.MyTextbox
        Me.ValueLabel = New System.Windows.Forms.Label
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox
        Me.SurfRadioButton = New System.Windows.Forms.RadioButton
        Me.BlockRadioButton = New System.Windows.Forms.RadioButton
        Me.BCTypeLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BCListBox = New System.Windows.Forms.ListBox
        Me.UnitLabel = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(56, 161)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 79
        Me.ApplyButton.Text = "Create"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(49, 106)
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.ValueTextBox.Size = New System.Drawing.Size(79, 20)
        Me.ValueTextBox.TabIndex = 77
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(53, 90)
        Me.ValueLabel.Name = "ValueLabel"
        Me.ValueLabel.Size = New System.Drawing.Size(34, 13)
        Me.ValueLabel.TabIndex = 76
        Me.ValueLabel.Text = "Value"
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(2, 26)
        Me.SurfSolTextBox.Multiline = True
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.Size = New System.Drawing.Size(208, 46)
        Me.SurfSolTextBox.TabIndex = 78
        '
        'SurfRadioButton
        '
        Me.SurfRadioButton.AutoSize = True
        Me.SurfRadioButton.Checked = True
        Me.SurfRadioButton.Location = New System.Drawing.Point(14, 3)
        Me.SurfRadioButton.Name = "SurfRadioButton"
        Me.SurfRadioButton.Size = New System.Drawing.Size(73, 17)
        Me.SurfRadioButton.TabIndex = 80
        Me.SurfRadioButton.TabStop = True
        Me.SurfRadioButton.Text = "Surface(s)"
        Me.SurfRadioButton.UseVisualStyleBackColor = True
        '
        'BlockRadioButton
        '
        Me.BlockRadioButton.AutoSize = True
        Me.BlockRadioButton.Location = New System.Drawing.Point(120, 3)
        Me.BlockRadioButton.Name = "BlockRadioButton"
        Me.BlockRadioButton.Size = New System.Drawing.Size(63, 17)
        Me.BlockRadioButton.TabIndex = 80
        Me.BlockRadioButton.TabStop = True
        Me.BlockRadioButton.Text = "Block(s)"
        Me.BlockRadioButton.UseVisualStyleBackColor = True
        '
        'BCTypeLabel
        '
        Me.BCTypeLabel.AutoSize = True
        Me.BCTypeLabel.Location = New System.Drawing.Point(289, 0)
        Me.BCTypeLabel.Name = "BCTypeLabel"
        Me.BCTypeLabel.Size = New System.Drawing.Size(26, 13)
        Me.BCTypeLabel.TabIndex = 83
        Me.BCTypeLabel.Text = "BCs"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(239, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Created"
        '
        'BCListBox
        '
        Me.BCListBox.FormattingEnabled = True
        Me.BCListBox.Location = New System.Drawing.Point(242, 26)
        Me.BCListBox.Name = "BCListBox"
        Me.BCListBox.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.BCListBox.Size = New System.Drawing.Size(171, 134)
        Me.BCListBox.Sorted = True
        Me.BCListBox.TabIndex = 81
        '
        'UnitLabel
        '
        Me.UnitLabel.AutoSize = True
        Me.UnitLabel.Location = New System.Drawing.Point(134, 109)
        Me.UnitLabel.Name = "UnitLabel"
        Me.UnitLabel.Size = New System.Drawing.Size(31, 13)
        Me.UnitLabel.TabIndex = 84
        Me.UnitLabel.Text = "Units"
        '
        'wizBCpnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.UnitLabel)
        Me.Controls.Add(Me.BCTypeLabel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BCListBox)
        Me.Controls.Add(Me.BlockRadioButton)
        Me.Controls.Add(Me.SurfRadioButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.ValueTextBox)
        Me.Controls.Add(Me.ValueLabel)
        Me.Controls.Add(Me.SurfSolTextBox)
        Me.Name = "wizBCpnt"
        Me.Size = New System.Drawing.Size(416, 191)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents ValueTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As ElectroFlo.MyTextbox
    Friend WithEvents SurfRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BlockRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BCTypeLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BCListBox As System.Windows.Forms.ListBox
    Friend WithEvents UnitLabel As System.Windows.Forms.Label

End Class
