<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formImportGeom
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NameTextBox = New MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbomat = New System.Windows.Forms.ComboBox
        Me.ConvertButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.MemoryMyTextbox = New MyTextbox
        Me.LengthTolTextBox = New MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ConvertPanel = New System.Windows.Forms.Panel
        Me.DoneButton = New System.Windows.Forms.Button
        Me.ConfirmPanel = New System.Windows.Forms.Panel
        Me.DiscardButton = New System.Windows.Forms.Button
        Me.RetryButton = New System.Windows.Forms.Button
        Me.AcceptButton = New System.Windows.Forms.Button
        Me.AdvancedGroupBox = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPrecision = New System.Windows.Forms.TextBox
        Me.OneSolidAtATimeCheckBox = New System.Windows.Forms.CheckBox
        Me.MergeKeyPlanesCheckBox = New System.Windows.Forms.CheckBox
        Me.MemoryGroupBox = New System.Windows.Forms.GroupBox
        Me.lblTotalMem = New System.Windows.Forms.Label
        Me.DialogStayCheckBox = New System.Windows.Forms.CheckBox
        Me.AdaptBlocksGroupBox = New System.Windows.Forms.GroupBox
        Me.MaxPlnAdjNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.MinPlnAdjNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.AdvancedOptionsCheckBox = New System.Windows.Forms.CheckBox
        Me.BlockResGroupBox = New System.Windows.Forms.GroupBox
        Me.PercentPanel = New System.Windows.Forms.Panel
        Me.PercentNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.LengthPanel = New System.Windows.Forms.Panel
        Me.PercentRadioButton = New System.Windows.Forms.RadioButton
        Me.LengthRadioButton = New System.Windows.Forms.RadioButton
        Me.rdbNormalPrec = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ConvertPanel.SuspendLayout()
        Me.ConfirmPanel.SuspendLayout()
        Me.AdvancedGroupBox.SuspendLayout()
        Me.MemoryGroupBox.SuspendLayout()
        Me.AdaptBlocksGroupBox.SuspendLayout()
        CType(Me.MaxPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BlockResGroupBox.SuspendLayout()
        Me.PercentPanel.SuspendLayout()
        CType(Me.PercentNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LengthPanel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(241, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select solid(s) and then set the name and material"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Name"
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(64, 17)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(177, 20)
        Me.NameTextBox.TabIndex = 2
        Me.NameTextBox.Text = "Solid"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Material"
        '
        'cbomat
        '
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(64, 43)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(177, 21)
        Me.cbomat.Sorted = True
        Me.cbomat.TabIndex = 3
        '
        'ConvertButton
        '
        Me.ConvertButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ConvertButton.Location = New System.Drawing.Point(22, 3)
        Me.ConvertButton.Name = "ConvertButton"
        Me.ConvertButton.Size = New System.Drawing.Size(75, 23)
        Me.ConvertButton.TabIndex = 4
        Me.ConvertButton.Text = "Convert"
        Me.ConvertButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cbomat)
        Me.GroupBox1.Controls.Add(Me.NameTextBox)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(259, 75)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Selected Solid(s) Info"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 13)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "GB"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(74, 6)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 50
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'MemoryMyTextbox
        '
        Me.MemoryMyTextbox.Location = New System.Drawing.Point(62, 19)
        Me.MemoryMyTextbox.Name = "MemoryMyTextbox"
        Me.MemoryMyTextbox.Size = New System.Drawing.Size(52, 20)
        Me.MemoryMyTextbox.TabIndex = 2
        Me.MemoryMyTextbox.Text = "2.0"
        '
        'LengthTolTextBox
        '
        Me.LengthTolTextBox.Location = New System.Drawing.Point(1, 3)
        Me.LengthTolTextBox.Name = "LengthTolTextBox"
        Me.LengthTolTextBox.Size = New System.Drawing.Size(63, 20)
        Me.LengthTolTextBox.TabIndex = 2
        Me.LengthTolTextBox.Text = "0.005"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Memory"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ConvertPanel)
        Me.GroupBox2.Controls.Add(Me.ConfirmPanel)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 526)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(259, 89)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Conversion"
        '
        'ConvertPanel
        '
        Me.ConvertPanel.AutoSize = True
        Me.ConvertPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConvertPanel.Controls.Add(Me.DoneButton)
        Me.ConvertPanel.Controls.Add(Me.ConvertButton)
        Me.ConvertPanel.Location = New System.Drawing.Point(26, 16)
        Me.ConvertPanel.Name = "ConvertPanel"
        Me.ConvertPanel.Size = New System.Drawing.Size(198, 29)
        Me.ConvertPanel.TabIndex = 8
        '
        'DoneButton
        '
        Me.DoneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DoneButton.Location = New System.Drawing.Point(120, 3)
        Me.DoneButton.Name = "DoneButton"
        Me.DoneButton.Size = New System.Drawing.Size(75, 23)
        Me.DoneButton.TabIndex = 7
        Me.DoneButton.Text = "Cancel"
        Me.DoneButton.UseVisualStyleBackColor = False
        '
        'ConfirmPanel
        '
        Me.ConfirmPanel.AutoSize = True
        Me.ConfirmPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConfirmPanel.Controls.Add(Me.DiscardButton)
        Me.ConfirmPanel.Controls.Add(Me.RetryButton)
        Me.ConfirmPanel.Controls.Add(Me.AcceptButton)
        Me.ConfirmPanel.Location = New System.Drawing.Point(3, 48)
        Me.ConfirmPanel.Name = "ConfirmPanel"
        Me.ConfirmPanel.Size = New System.Drawing.Size(251, 27)
        Me.ConfirmPanel.TabIndex = 5
        Me.ConfirmPanel.Visible = False
        '
        'DiscardButton
        '
        Me.DiscardButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DiscardButton.Location = New System.Drawing.Point(3, 1)
        Me.DiscardButton.Name = "DiscardButton"
        Me.DiscardButton.Size = New System.Drawing.Size(75, 23)
        Me.DiscardButton.TabIndex = 4
        Me.DiscardButton.Text = "Discard"
        Me.DiscardButton.UseVisualStyleBackColor = False
        '
        'RetryButton
        '
        Me.RetryButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RetryButton.Location = New System.Drawing.Point(87, 1)
        Me.RetryButton.Name = "RetryButton"
        Me.RetryButton.Size = New System.Drawing.Size(75, 23)
        Me.RetryButton.TabIndex = 4
        Me.RetryButton.Text = "Retry"
        Me.RetryButton.UseVisualStyleBackColor = False
        '
        'AcceptButton
        '
        Me.AcceptButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AcceptButton.Location = New System.Drawing.Point(173, 1)
        Me.AcceptButton.Name = "AcceptButton"
        Me.AcceptButton.Size = New System.Drawing.Size(75, 23)
        Me.AcceptButton.TabIndex = 4
        Me.AcceptButton.Text = "Accept"
        Me.AcceptButton.UseVisualStyleBackColor = False
        '
        'AdvancedGroupBox
        '
        Me.AdvancedGroupBox.Controls.Add(Me.Label9)
        Me.AdvancedGroupBox.Controls.Add(Me.txtPrecision)
        Me.AdvancedGroupBox.Controls.Add(Me.OneSolidAtATimeCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.MergeKeyPlanesCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.MemoryGroupBox)
        Me.AdvancedGroupBox.Controls.Add(Me.DialogStayCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.AdaptBlocksGroupBox)
        Me.AdvancedGroupBox.Enabled = False
        Me.AdvancedGroupBox.Location = New System.Drawing.Point(0, 275)
        Me.AdvancedGroupBox.Name = "AdvancedGroupBox"
        Me.AdvancedGroupBox.Size = New System.Drawing.Size(259, 245)
        Me.AdvancedGroupBox.TabIndex = 7
        Me.AdvancedGroupBox.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 222)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 56
        Me.Label9.Text = "Precision Factor"
        '
        'txtPrecision
        '
        Me.txtPrecision.Location = New System.Drawing.Point(99, 219)
        Me.txtPrecision.Name = "txtPrecision"
        Me.txtPrecision.Size = New System.Drawing.Size(100, 20)
        Me.txtPrecision.TabIndex = 55
        Me.txtPrecision.Text = "1"
        '
        'OneSolidAtATimeCheckBox
        '
        Me.OneSolidAtATimeCheckBox.AutoSize = True
        Me.OneSolidAtATimeCheckBox.Checked = False
        Me.OneSolidAtATimeCheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.OneSolidAtATimeCheckBox.Location = New System.Drawing.Point(9, 150)
        Me.OneSolidAtATimeCheckBox.Name = "OneSolidAtATimeCheckBox"
        Me.OneSolidAtATimeCheckBox.Size = New System.Drawing.Size(136, 17)
        Me.OneSolidAtATimeCheckBox.TabIndex = 9
        Me.OneSolidAtATimeCheckBox.Text = "Split into Multiple Solids"
        Me.OneSolidAtATimeCheckBox.UseVisualStyleBackColor = True
        '
        'MergeKeyPlanesCheckBox
        '
        Me.MergeKeyPlanesCheckBox.AutoSize = True
        Me.MergeKeyPlanesCheckBox.Location = New System.Drawing.Point(9, 173)
        Me.MergeKeyPlanesCheckBox.Name = "MergeKeyPlanesCheckBox"
        Me.MergeKeyPlanesCheckBox.Size = New System.Drawing.Size(173, 17)
        Me.MergeKeyPlanesCheckBox.TabIndex = 54
        Me.MergeKeyPlanesCheckBox.Text = "Automatically Merge Keyplanes"
        Me.MergeKeyPlanesCheckBox.UseVisualStyleBackColor = True
        '
        'MemoryGroupBox
        '
        Me.MemoryGroupBox.Controls.Add(Me.lblTotalMem)
        Me.MemoryGroupBox.Controls.Add(Me.Label5)
        Me.MemoryGroupBox.Controls.Add(Me.MemoryMyTextbox)
        Me.MemoryGroupBox.Controls.Add(Me.Label6)
        Me.MemoryGroupBox.Location = New System.Drawing.Point(9, 19)
        Me.MemoryGroupBox.Name = "MemoryGroupBox"
        Me.MemoryGroupBox.Size = New System.Drawing.Size(233, 45)
        Me.MemoryGroupBox.TabIndex = 53
        Me.MemoryGroupBox.TabStop = False
        Me.MemoryGroupBox.Text = "Limit Max. Memory Usage"
        '
        'lblTotalMem
        '
        Me.lblTotalMem.AutoSize = True
        Me.lblTotalMem.Location = New System.Drawing.Point(149, 22)
        Me.lblTotalMem.Name = "lblTotalMem"
        Me.lblTotalMem.Size = New System.Drawing.Size(0, 13)
        Me.lblTotalMem.TabIndex = 52
        '
        'DialogStayCheckBox
        '
        Me.DialogStayCheckBox.AutoSize = True
        Me.DialogStayCheckBox.Location = New System.Drawing.Point(9, 196)
        Me.DialogStayCheckBox.Name = "DialogStayCheckBox"
        Me.DialogStayCheckBox.Size = New System.Drawing.Size(190, 17)
        Me.DialogStayCheckBox.TabIndex = 52
        Me.DialogStayCheckBox.Text = "Keep Conversion Dialog Box Open"
        Me.DialogStayCheckBox.UseVisualStyleBackColor = True
        '
        'AdaptBlocksGroupBox
        '
        Me.AdaptBlocksGroupBox.Controls.Add(Me.MaxPlnAdjNumericUpDown)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.MinPlnAdjNumericUpDown)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.Label7)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.Label8)
        Me.AdaptBlocksGroupBox.Location = New System.Drawing.Point(9, 70)
        Me.AdaptBlocksGroupBox.Name = "AdaptBlocksGroupBox"
        Me.AdaptBlocksGroupBox.Size = New System.Drawing.Size(233, 74)
        Me.AdaptBlocksGroupBox.TabIndex = 8
        Me.AdaptBlocksGroupBox.TabStop = False
        Me.AdaptBlocksGroupBox.Text = "Adapt Blocks"
        '
        'MaxPlnAdjNumericUpDown
        '
        Me.MaxPlnAdjNumericUpDown.DecimalPlaces = 1
        Me.MaxPlnAdjNumericUpDown.Location = New System.Drawing.Point(151, 49)
        Me.MaxPlnAdjNumericUpDown.Name = "MaxPlnAdjNumericUpDown"
        Me.MaxPlnAdjNumericUpDown.Size = New System.Drawing.Size(58, 20)
        Me.MaxPlnAdjNumericUpDown.TabIndex = 7
        Me.MaxPlnAdjNumericUpDown.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'MinPlnAdjNumericUpDown
        '
        Me.MinPlnAdjNumericUpDown.DecimalPlaces = 1
        Me.MinPlnAdjNumericUpDown.Location = New System.Drawing.Point(151, 23)
        Me.MinPlnAdjNumericUpDown.Name = "MinPlnAdjNumericUpDown"
        Me.MinPlnAdjNumericUpDown.Size = New System.Drawing.Size(58, 20)
        Me.MinPlnAdjNumericUpDown.TabIndex = 7
        Me.MinPlnAdjNumericUpDown.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Max % Plane Adjustment"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Min % Plane Adjustment"
        '
        'AdvancedOptionsCheckBox
        '
        Me.AdvancedOptionsCheckBox.AutoSize = True
        Me.AdvancedOptionsCheckBox.Location = New System.Drawing.Point(3, 262)
        Me.AdvancedOptionsCheckBox.Name = "AdvancedOptionsCheckBox"
        Me.AdvancedOptionsCheckBox.Size = New System.Drawing.Size(114, 17)
        Me.AdvancedOptionsCheckBox.TabIndex = 9
        Me.AdvancedOptionsCheckBox.Text = "Advanced Options"
        Me.AdvancedOptionsCheckBox.UseVisualStyleBackColor = True
        '
        'BlockResGroupBox
        '
        Me.BlockResGroupBox.Controls.Add(Me.PercentPanel)
        Me.BlockResGroupBox.Controls.Add(Me.LengthPanel)
        Me.BlockResGroupBox.Controls.Add(Me.PercentRadioButton)
        Me.BlockResGroupBox.Controls.Add(Me.LengthRadioButton)
        Me.BlockResGroupBox.Location = New System.Drawing.Point(3, 123)
        Me.BlockResGroupBox.Name = "BlockResGroupBox"
        Me.BlockResGroupBox.Size = New System.Drawing.Size(259, 82)
        Me.BlockResGroupBox.TabIndex = 8
        Me.BlockResGroupBox.TabStop = False
        Me.BlockResGroupBox.Text = "Block Resolution"
        '
        'PercentPanel
        '
        Me.PercentPanel.Controls.Add(Me.PercentNumericUpDown)
        Me.PercentPanel.Controls.Add(Me.Label4)
        Me.PercentPanel.Enabled = False
        Me.PercentPanel.Location = New System.Drawing.Point(77, 50)
        Me.PercentPanel.Name = "PercentPanel"
        Me.PercentPanel.Size = New System.Drawing.Size(163, 25)
        Me.PercentPanel.TabIndex = 55
        '
        'PercentNumericUpDown
        '
        Me.PercentNumericUpDown.DecimalPlaces = 2
        Me.PercentNumericUpDown.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.PercentNumericUpDown.Location = New System.Drawing.Point(2, 2)
        Me.PercentNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.PercentNumericUpDown.Name = "PercentNumericUpDown"
        Me.PercentNumericUpDown.Size = New System.Drawing.Size(63, 20)
        Me.PercentNumericUpDown.TabIndex = 53
        Me.PercentNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(75, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "% of size"
        '
        'LengthPanel
        '
        Me.LengthPanel.Controls.Add(Me.UnitLabel2)
        Me.LengthPanel.Controls.Add(Me.LengthTolTextBox)
        Me.LengthPanel.Location = New System.Drawing.Point(78, 19)
        Me.LengthPanel.Name = "LengthPanel"
        Me.LengthPanel.Size = New System.Drawing.Size(162, 27)
        Me.LengthPanel.TabIndex = 54
        '
        'PercentRadioButton
        '
        Me.PercentRadioButton.AutoSize = True
        Me.PercentRadioButton.Checked = True
        Me.PercentRadioButton.Location = New System.Drawing.Point(15, 52)
        Me.PercentRadioButton.Name = "PercentRadioButton"
        Me.PercentRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.PercentRadioButton.TabIndex = 51
        Me.PercentRadioButton.TabStop = True
        Me.PercentRadioButton.Text = "Percent"
        Me.PercentRadioButton.UseVisualStyleBackColor = True
        '
        'LengthRadioButton
        '
        Me.LengthRadioButton.AutoSize = True
        Me.LengthRadioButton.Location = New System.Drawing.Point(15, 23)
        Me.LengthRadioButton.Name = "LengthRadioButton"
        Me.LengthRadioButton.Size = New System.Drawing.Size(58, 17)
        Me.LengthRadioButton.TabIndex = 51
        Me.LengthRadioButton.Text = "Length"
        Me.LengthRadioButton.UseVisualStyleBackColor = True
        '
        'rdbNormalPrec
        '
        Me.rdbNormalPrec.AutoSize = True
        Me.rdbNormalPrec.Checked = True
        Me.rdbNormalPrec.Location = New System.Drawing.Point(21, 15)
        Me.rdbNormalPrec.Name = "rdbNormalPrec"
        Me.rdbNormalPrec.Size = New System.Drawing.Size(58, 17)
        Me.rdbNormalPrec.TabIndex = 57
        Me.rdbNormalPrec.TabStop = True
        Me.rdbNormalPrec.Text = "Normal"
        Me.rdbNormalPrec.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.rdbNormalPrec)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 211)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(259, 45)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Precision"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(170, 15)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(74, 17)
        Me.RadioButton2.TabIndex = 58
        Me.RadioButton2.Text = "Extra High"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(85, 15)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton1.TabIndex = 58
        Me.RadioButton1.Text = "High (Slow)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'formImportGeom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.AdvancedOptionsCheckBox)
        Me.Controls.Add(Me.BlockResGroupBox)
        Me.Controls.Add(Me.AdvancedGroupBox)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formImportGeom"
        Me.Size = New System.Drawing.Size(290, 633)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ConvertPanel.ResumeLayout(False)
        Me.ConfirmPanel.ResumeLayout(False)
        Me.AdvancedGroupBox.ResumeLayout(False)
        Me.AdvancedGroupBox.PerformLayout()
        Me.MemoryGroupBox.ResumeLayout(False)
        Me.MemoryGroupBox.PerformLayout()
        Me.AdaptBlocksGroupBox.ResumeLayout(False)
        Me.AdaptBlocksGroupBox.PerformLayout()
        CType(Me.MaxPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BlockResGroupBox.ResumeLayout(False)
        Me.BlockResGroupBox.PerformLayout()
        Me.PercentPanel.ResumeLayout(False)
        Me.PercentPanel.PerformLayout()
        CType(Me.PercentNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LengthPanel.ResumeLayout(False)
        Me.LengthPanel.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents ConvertButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LengthTolTextBox As MyTextbox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AcceptButton As System.Windows.Forms.Button
    Friend WithEvents DiscardButton As System.Windows.Forms.Button
    Friend WithEvents RetryButton As System.Windows.Forms.Button
    Friend WithEvents DoneButton As System.Windows.Forms.Button
    Friend WithEvents ConfirmPanel As System.Windows.Forms.Panel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents ConvertPanel As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MemoryMyTextbox As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AdvancedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MaxPlnAdjNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinPlnAdjNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents AdaptBlocksGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents BlockResGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LengthRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PercentNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PercentRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OneSolidAtATimeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DialogStayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MemoryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PercentPanel As System.Windows.Forms.Panel
    Friend WithEvents LengthPanel As System.Windows.Forms.Panel
    Friend WithEvents MergeKeyPlanesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AdvancedOptionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPrecision As System.Windows.Forms.TextBox
    Friend WithEvents rdbNormalPrec As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblTotalMem As System.Windows.Forms.Label
End Class
