<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSoluParam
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
    Me.ApplyButton = New System.Windows.Forms.Button
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.FrozenCFDRadioButton = New System.Windows.Forms.RadioButton
    Me.NonCFDRadioButton = New System.Windows.Forms.RadioButton
    Me.FullCFDRadioButton = New System.Windows.Forms.RadioButton
    Me.RestartGroupBox = New System.Windows.Forms.GroupBox
    Me.RestartCheckBox = New System.Windows.Forms.CheckBox
    Me.VoltGroupBox = New System.Windows.Forms.GroupBox
    Me.DegreesChangeTextBox = New ElectroFlo.MyTextbox
    Me.IterationsTextBox = New ElectroFlo.MyTextbox
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.GenerateResultCheckBox = New System.Windows.Forms.CheckBox
    Me.RestartSolnButton = New System.Windows.Forms.Button
    Me.RestartPanel = New System.Windows.Forms.Panel
    Me.CloseButton = New System.Windows.Forms.Button
    Me.BottomPanel = New System.Windows.Forms.Panel
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
    Me.chkSplitAirSolid = New System.Windows.Forms.CheckBox
    Me.GroupBox1.SuspendLayout()
    Me.RestartGroupBox.SuspendLayout()
    Me.VoltGroupBox.SuspendLayout()
    Me.RestartPanel.SuspendLayout()
    Me.BottomPanel.SuspendLayout()
    Me.SuspendLayout()
    '
    'ApplyButton
    '
    Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.ApplyButton.Location = New System.Drawing.Point(27, 13)
    Me.ApplyButton.Name = "ApplyButton"
    Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
    Me.ApplyButton.TabIndex = 43
    Me.ApplyButton.Text = "Apply"
    Me.ApplyButton.UseVisualStyleBackColor = False
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.White
    Me.GroupBox1.Controls.Add(Me.chkSplitAirSolid)
    Me.GroupBox1.Controls.Add(Me.FrozenCFDRadioButton)
    Me.GroupBox1.Controls.Add(Me.NonCFDRadioButton)
    Me.GroupBox1.Controls.Add(Me.FullCFDRadioButton)
    Me.GroupBox1.Location = New System.Drawing.Point(8, 13)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(282, 135)
    Me.GroupBox1.TabIndex = 42
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Solution Type"
    '
    'FrozenCFDRadioButton
    '
    Me.FrozenCFDRadioButton.AutoSize = True
    Me.FrozenCFDRadioButton.Location = New System.Drawing.Point(29, 99)
    Me.FrozenCFDRadioButton.Name = "FrozenCFDRadioButton"
    Me.FrozenCFDRadioButton.Size = New System.Drawing.Size(122, 17)
    Me.FrozenCFDRadioButton.TabIndex = 0
    Me.FrozenCFDRadioButton.Text = "Frozen CFD Solution"
    Me.FrozenCFDRadioButton.UseVisualStyleBackColor = True
    '
    'NonCFDRadioButton
    '
    Me.NonCFDRadioButton.AutoSize = True
    Me.NonCFDRadioButton.Location = New System.Drawing.Point(29, 58)
    Me.NonCFDRadioButton.Name = "NonCFDRadioButton"
    Me.NonCFDRadioButton.Size = New System.Drawing.Size(227, 17)
    Me.NonCFDRadioButton.TabIndex = 0
    Me.NonCFDRadioButton.Text = "Non-CFD Solution   (Energy Equation Only)"
    Me.NonCFDRadioButton.UseVisualStyleBackColor = True
    '
    'FullCFDRadioButton
    '
    Me.FullCFDRadioButton.AutoSize = True
    Me.FullCFDRadioButton.Checked = True
    Me.FullCFDRadioButton.Location = New System.Drawing.Point(29, 19)
    Me.FullCFDRadioButton.Name = "FullCFDRadioButton"
    Me.FullCFDRadioButton.Size = New System.Drawing.Size(106, 17)
    Me.FullCFDRadioButton.TabIndex = 0
    Me.FullCFDRadioButton.TabStop = True
    Me.FullCFDRadioButton.Text = "Full CFD Solution"
    Me.FullCFDRadioButton.UseVisualStyleBackColor = True
    '
    'RestartGroupBox
    '
    Me.RestartGroupBox.BackColor = System.Drawing.Color.White
    Me.RestartGroupBox.Controls.Add(Me.RestartCheckBox)
    Me.RestartGroupBox.Location = New System.Drawing.Point(8, 154)
    Me.RestartGroupBox.Name = "RestartGroupBox"
    Me.RestartGroupBox.Size = New System.Drawing.Size(282, 61)
    Me.RestartGroupBox.TabIndex = 42
    Me.RestartGroupBox.TabStop = False
    Me.RestartGroupBox.Text = "Restart Options"
    '
    'RestartCheckBox
    '
    Me.RestartCheckBox.AutoSize = True
    Me.RestartCheckBox.Location = New System.Drawing.Point(45, 28)
    Me.RestartCheckBox.Name = "RestartCheckBox"
    Me.RestartCheckBox.Size = New System.Drawing.Size(163, 17)
    Me.RestartCheckBox.TabIndex = 0
    Me.RestartCheckBox.Text = "Restart from Existing Solution"
    Me.RestartCheckBox.UseVisualStyleBackColor = True
    '
    'VoltGroupBox
    '
    Me.VoltGroupBox.BackColor = System.Drawing.Color.White
    Me.VoltGroupBox.Controls.Add(Me.DegreesChangeTextBox)
    Me.VoltGroupBox.Controls.Add(Me.IterationsTextBox)
    Me.VoltGroupBox.Controls.Add(Me.Label4)
    Me.VoltGroupBox.Controls.Add(Me.Label2)
    Me.VoltGroupBox.Controls.Add(Me.Label3)
    Me.VoltGroupBox.Controls.Add(Me.Label1)
    Me.VoltGroupBox.Location = New System.Drawing.Point(8, 221)
    Me.VoltGroupBox.Name = "VoltGroupBox"
    Me.VoltGroupBox.Size = New System.Drawing.Size(282, 88)
    Me.VoltGroupBox.TabIndex = 42
    Me.VoltGroupBox.TabStop = False
    Me.VoltGroupBox.Text = "Voltage"
    '
    'DegreesChangeTextBox
    '
    Me.DegreesChangeTextBox.Location = New System.Drawing.Point(90, 48)
    Me.DegreesChangeTextBox.Name = "DegreesChangeTextBox"
    Me.DegreesChangeTextBox.Size = New System.Drawing.Size(50, 20)
    Me.DegreesChangeTextBox.TabIndex = 1
    '
    'IterationsTextBox
    '
    Me.IterationsTextBox.Location = New System.Drawing.Point(90, 19)
    Me.IterationsTextBox.Name = "IterationsTextBox"
    Me.IterationsTextBox.Size = New System.Drawing.Size(50, 20)
    Me.IterationsTextBox.TabIndex = 1
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(146, 51)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(127, 13)
    Me.Label4.TabIndex = 0
    Me.Label4.Text = "Degrees Change in Tmax"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(146, 22)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(50, 13)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "Iterations"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(38, 51)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(46, 13)
    Me.Label3.TabIndex = 0
    Me.Label3.Text = "or Every"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(20, 22)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(64, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Solve Every"
    '
    'GenerateResultCheckBox
    '
    Me.GenerateResultCheckBox.AutoSize = True
    Me.GenerateResultCheckBox.BackColor = System.Drawing.Color.White
    Me.GenerateResultCheckBox.Location = New System.Drawing.Point(9, 8)
    Me.GenerateResultCheckBox.Name = "GenerateResultCheckBox"
    Me.GenerateResultCheckBox.Size = New System.Drawing.Size(165, 17)
    Me.GenerateResultCheckBox.TabIndex = 0
    Me.GenerateResultCheckBox.Text = "Generate Result File and Quit"
    Me.GenerateResultCheckBox.UseVisualStyleBackColor = False
    '
    'RestartSolnButton
    '
    Me.RestartSolnButton.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.RestartSolnButton.Location = New System.Drawing.Point(24, 36)
    Me.RestartSolnButton.Name = "RestartSolnButton"
    Me.RestartSolnButton.Size = New System.Drawing.Size(139, 25)
    Me.RestartSolnButton.TabIndex = 44
    Me.RestartSolnButton.Text = "Restart Solution File..."
    Me.RestartSolnButton.UseVisualStyleBackColor = False
    '
    'RestartPanel
    '
    Me.RestartPanel.BackColor = System.Drawing.Color.White
    Me.RestartPanel.Controls.Add(Me.RestartSolnButton)
    Me.RestartPanel.Controls.Add(Me.GenerateResultCheckBox)
    Me.RestartPanel.Location = New System.Drawing.Point(330, 211)
    Me.RestartPanel.Name = "RestartPanel"
    Me.RestartPanel.Size = New System.Drawing.Size(187, 72)
    Me.RestartPanel.TabIndex = 45
    Me.RestartPanel.Visible = False
    '
    'CloseButton
    '
    Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
    Me.CloseButton.Location = New System.Drawing.Point(135, 13)
    Me.CloseButton.Name = "CloseButton"
    Me.CloseButton.Size = New System.Drawing.Size(93, 27)
    Me.CloseButton.TabIndex = 43
    Me.CloseButton.Text = "Close"
    Me.CloseButton.UseVisualStyleBackColor = False
    '
    'BottomPanel
    '
    Me.BottomPanel.Controls.Add(Me.CloseButton)
    Me.BottomPanel.Controls.Add(Me.ApplyButton)
    Me.BottomPanel.Location = New System.Drawing.Point(29, 315)
    Me.BottomPanel.Name = "BottomPanel"
    Me.BottomPanel.Size = New System.Drawing.Size(252, 52)
    Me.BottomPanel.TabIndex = 46
    '
    'HelpProvider1
    '
    Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
    '
    'OpenFileDialog1
    '
    Me.OpenFileDialog1.FileName = "OpenFileDialog1"
    '
    'chkSplitAirSolid
    '
    Me.chkSplitAirSolid.AutoSize = True
    Me.chkSplitAirSolid.Location = New System.Drawing.Point(60, 38)
    Me.chkSplitAirSolid.Name = "chkSplitAirSolid"
    Me.chkSplitAirSolid.Size = New System.Drawing.Size(108, 17)
    Me.chkSplitAirSolid.TabIndex = 1
    Me.chkSplitAirSolid.Text = "Split Air and Solid"
    Me.chkSplitAirSolid.UseVisualStyleBackColor = True
    '
    'formSoluParam
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Controls.Add(Me.BottomPanel)
    Me.Controls.Add(Me.RestartPanel)
    Me.Controls.Add(Me.VoltGroupBox)
    Me.Controls.Add(Me.RestartGroupBox)
    Me.Controls.Add(Me.GroupBox1)
    Me.HelpProvider1.SetHelpKeyword(Me, "solution parameters")
    Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
    Me.Name = "formSoluParam"
    Me.HelpProvider1.SetShowHelp(Me, True)
    Me.Size = New System.Drawing.Size(626, 600)
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.RestartGroupBox.ResumeLayout(False)
    Me.RestartGroupBox.PerformLayout()
    Me.VoltGroupBox.ResumeLayout(False)
    Me.VoltGroupBox.PerformLayout()
    Me.RestartPanel.ResumeLayout(False)
    Me.RestartPanel.PerformLayout()
    Me.BottomPanel.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents ApplyButton As System.Windows.Forms.Button
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents FrozenCFDRadioButton As System.Windows.Forms.RadioButton
  Friend WithEvents NonCFDRadioButton As System.Windows.Forms.RadioButton
  Friend WithEvents FullCFDRadioButton As System.Windows.Forms.RadioButton
  Friend WithEvents RestartGroupBox As System.Windows.Forms.GroupBox
  Friend WithEvents VoltGroupBox As System.Windows.Forms.GroupBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents DegreesChangeTextBox As ElectroFlo.MyTextbox
  Friend WithEvents IterationsTextBox As ElectroFlo.MyTextbox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents RestartCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents GenerateResultCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents RestartSolnButton As System.Windows.Forms.Button
  Friend WithEvents RestartPanel As System.Windows.Forms.Panel
  Friend WithEvents CloseButton As System.Windows.Forms.Button
  Friend WithEvents BottomPanel As System.Windows.Forms.Panel
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents chkSplitAirSolid As System.Windows.Forms.CheckBox
End Class
