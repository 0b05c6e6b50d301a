<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSplitModel
    Inherits ControlTemplate

    'Form overrides dispose to clean up the component list.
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.InternalAirRadioButton = New System.Windows.Forms.RadioButton()
        Me.AllAirRadioButton = New System.Windows.Forms.RadioButton()
        Me.NoAirRadioButton = New System.Windows.Forms.RadioButton()
        Me.SplitButton = New System.Windows.Forms.Button()
        Me.RegionPanel = New System.Windows.Forms.Panel()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.DrawRegButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.Z2TextBox = New ElectroFlo.MyTextbox()
        Me.Y2TextBox = New ElectroFlo.MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.X2TextBox = New ElectroFlo.MyTextbox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ParentTextBox = New ElectroFlo.MyTextbox()
        Me.ParentButton = New System.Windows.Forms.Button()
        Me.ChildButton = New System.Windows.Forms.Button()
        Me.ChildTextBox = New ElectroFlo.MyTextbox()
        Me.OverwriteButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.InternalAirRadioButton)
        Me.Panel1.Controls.Add(Me.AllAirRadioButton)
        Me.Panel1.Controls.Add(Me.NoAirRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(273, 48)
        Me.Panel1.TabIndex = 0
        '
        'InternalAirRadioButton
        '
        Me.InternalAirRadioButton.AutoSize = True
        Me.InternalAirRadioButton.Checked = True
        Me.InternalAirRadioButton.Location = New System.Drawing.Point(99, 14)
        Me.InternalAirRadioButton.Name = "InternalAirRadioButton"
        Me.InternalAirRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.InternalAirRadioButton.TabIndex = 0
        Me.InternalAirRadioButton.TabStop = True
        Me.InternalAirRadioButton.Text = "Internal Air"
        Me.InternalAirRadioButton.UseVisualStyleBackColor = True
        '
        'AllAirRadioButton
        '
        Me.AllAirRadioButton.AutoSize = True
        Me.AllAirRadioButton.Location = New System.Drawing.Point(18, 14)
        Me.AllAirRadioButton.Name = "AllAirRadioButton"
        Me.AllAirRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.AllAirRadioButton.TabIndex = 0
        Me.AllAirRadioButton.Text = "All Air"
        Me.AllAirRadioButton.UseVisualStyleBackColor = True
        '
        'NoAirRadioButton
        '
        Me.NoAirRadioButton.AutoSize = True
        Me.NoAirRadioButton.Location = New System.Drawing.Point(195, 14)
        Me.NoAirRadioButton.Name = "NoAirRadioButton"
        Me.NoAirRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.NoAirRadioButton.TabIndex = 0
        Me.NoAirRadioButton.Text = "No Air"
        Me.NoAirRadioButton.UseVisualStyleBackColor = True
        '
        'SplitButton
        '
        Me.SplitButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SplitButton.Location = New System.Drawing.Point(53, 353)
        Me.SplitButton.Name = "SplitButton"
        Me.SplitButton.Size = New System.Drawing.Size(78, 23)
        Me.SplitButton.TabIndex = 1
        Me.SplitButton.Text = "Split Model"
        Me.SplitButton.UseVisualStyleBackColor = False
        '
        'RegionPanel
        '
        Me.RegionPanel.Controls.Add(Me.X1TextBox)
        Me.RegionPanel.Controls.Add(Me.DrawRegButton)
        Me.RegionPanel.Controls.Add(Me.ResetButton)
        Me.RegionPanel.Controls.Add(Me.Z2TextBox)
        Me.RegionPanel.Controls.Add(Me.Y2TextBox)
        Me.RegionPanel.Controls.Add(Me.Label6)
        Me.RegionPanel.Controls.Add(Me.X2TextBox)
        Me.RegionPanel.Controls.Add(Me.Label7)
        Me.RegionPanel.Controls.Add(Me.Z1TextBox)
        Me.RegionPanel.Controls.Add(Me.Label15)
        Me.RegionPanel.Controls.Add(Me.Y1TextBox)
        Me.RegionPanel.Controls.Add(Me.Label16)
        Me.RegionPanel.Controls.Add(Me.Label17)
        Me.RegionPanel.Location = New System.Drawing.Point(31, 57)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(221, 145)
        Me.RegionPanel.TabIndex = 77
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(7, 34)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 45
        Me.X1TextBox.Text = "0"
        '
        'DrawRegButton
        '
        Me.DrawRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DrawRegButton.Location = New System.Drawing.Point(120, 115)
        Me.DrawRegButton.Name = "DrawRegButton"
        Me.DrawRegButton.Size = New System.Drawing.Size(77, 20)
        Me.DrawRegButton.TabIndex = 51
        Me.DrawRegButton.Text = "Draw Region"
        Me.DrawRegButton.UseVisualStyleBackColor = False
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(36, 115)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 51
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(132, 86)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 50
        Me.Z2TextBox.Text = "0"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(132, 60)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 49
        Me.Y2TextBox.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(105, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(132, 34)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 48
        Me.X2TextBox.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(105, 89)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(7, 86)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 47
        Me.Z1TextBox.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(105, 63)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 44
        Me.Label15.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(7, 60)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 46
        Me.Y1TextBox.Text = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(129, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 13)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Maximum Point"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(11, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "Minimum Point"
        '
        'ParentTextBox
        '
        Me.ParentTextBox.Location = New System.Drawing.Point(3, 253)
        Me.ParentTextBox.Name = "ParentTextBox"
        Me.ParentTextBox.ReadOnly = True
        Me.ParentTextBox.Size = New System.Drawing.Size(273, 20)
        Me.ParentTextBox.TabIndex = 78
        '
        'ParentButton
        '
        Me.ParentButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ParentButton.Location = New System.Drawing.Point(14, 228)
        Me.ParentButton.Name = "ParentButton"
        Me.ParentButton.Size = New System.Drawing.Size(136, 23)
        Me.ParentButton.TabIndex = 1
        Me.ParentButton.Text = "Parent Model Location..."
        Me.ParentButton.UseVisualStyleBackColor = False
        '
        'ChildButton
        '
        Me.ChildButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ChildButton.Location = New System.Drawing.Point(78, 279)
        Me.ChildButton.Name = "ChildButton"
        Me.ChildButton.Size = New System.Drawing.Size(136, 23)
        Me.ChildButton.TabIndex = 1
        Me.ChildButton.Text = "Child Model Location..."
        Me.ChildButton.UseVisualStyleBackColor = False
        '
        'ChildTextBox
        '
        Me.ChildTextBox.Location = New System.Drawing.Point(3, 303)
        Me.ChildTextBox.Name = "ChildTextBox"
        Me.ChildTextBox.ReadOnly = True
        Me.ChildTextBox.Size = New System.Drawing.Size(273, 20)
        Me.ChildTextBox.TabIndex = 78
        '
        'OverwriteButton
        '
        Me.OverwriteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OverwriteButton.Location = New System.Drawing.Point(163, 228)
        Me.OverwriteButton.Name = "OverwriteButton"
        Me.OverwriteButton.Size = New System.Drawing.Size(102, 23)
        Me.OverwriteButton.TabIndex = 51
        Me.OverwriteButton.Text = "Overwrite Original"
        Me.OverwriteButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(160, 353)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(78, 23)
        Me.CloseButton.TabIndex = 79
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formSplitModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OverwriteButton)
        Me.Controls.Add(Me.ChildTextBox)
        Me.Controls.Add(Me.ParentTextBox)
        Me.Controls.Add(Me.RegionPanel)
        Me.Controls.Add(Me.ChildButton)
        Me.Controls.Add(Me.ParentButton)
        Me.Controls.Add(Me.SplitButton)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "formSplitModel"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents InternalAirRadioButton As System.Windows.Forms.RadioButton
	Friend WithEvents AllAirRadioButton As System.Windows.Forms.RadioButton
	Friend WithEvents NoAirRadioButton As System.Windows.Forms.RadioButton
	Friend WithEvents SplitButton As System.Windows.Forms.Button
	Friend WithEvents RegionPanel As System.Windows.Forms.Panel
	Friend WithEvents X1TextBox As MyTextbox
	Friend WithEvents ResetButton As System.Windows.Forms.Button
	Friend WithEvents Z2TextBox As MyTextbox
	Friend WithEvents Y2TextBox As MyTextbox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents X2TextBox As MyTextbox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Z1TextBox As MyTextbox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents Y1TextBox As MyTextbox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ParentTextBox As MyTextbox
	Friend WithEvents ParentButton As System.Windows.Forms.Button
	Friend WithEvents ChildButton As System.Windows.Forms.Button
	Friend WithEvents ChildTextBox As MyTextbox
	Friend WithEvents OverwriteButton As System.Windows.Forms.Button
	Friend WithEvents CloseButton As System.Windows.Forms.Button
	Friend WithEvents DrawRegButton As System.Windows.Forms.Button
End Class
