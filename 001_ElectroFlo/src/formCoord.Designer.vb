<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCoord
    Inherits ElectroFlo.ControlTemplate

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
        Me.XorigTextBox = New ElectroFlo.MyTextbox
        Me.XLabel = New System.Windows.Forms.Label
        Me.ZLabel = New System.Windows.Forms.Label
        Me.ZorigTextBox = New ElectroFlo.MyTextbox
        Me.YLabel = New System.Windows.Forms.Label
        Me.YorigTextBox = New ElectroFlo.MyTextbox
        Me.YprimeComboBox = New System.Windows.Forms.ComboBox
        Me.XprimeComboBox = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NameLabel = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.ModifyPanel = New System.Windows.Forms.Panel
        Me.HidePanel = New System.Windows.Forms.Panel
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
        Me.HideCheckBox = New System.Windows.Forms.CheckBox
        Me.CreatePanel = New System.Windows.Forms.Panel
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.CopyPanel = New System.Windows.Forms.Panel
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox
        Me.dYTextBox = New ElectroFlo.MyTextbox
        Me.dZTextBox = New ElectroFlo.MyTextbox
        Me.CopyButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dXTextBox = New ElectroFlo.MyTextbox
        Me.ApplyDirButton = New System.Windows.Forms.Button
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel
        Me.ApplyOrigButton = New System.Windows.Forms.Button
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse
        Me.CtlCollapse3 = New ElectroFlo.ctlCollapse
        Me.pnlBottom.SuspendLayout()
        Me.ModifyPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.CreatePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.SuspendLayout()
        '
        'XorigTextBox
        '
        Me.XorigTextBox.Location = New System.Drawing.Point(16, 45)
        Me.XorigTextBox.Name = "XorigTextBox"
        Me.XorigTextBox.Size = New System.Drawing.Size(74, 20)
        Me.XorigTextBox.TabIndex = 23
        Me.XorigTextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(47, 29)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 20
        Me.XLabel.Text = "X"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(205, 29)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 21
        Me.ZLabel.Text = "Z"
        '
        'ZorigTextBox
        '
        Me.ZorigTextBox.Location = New System.Drawing.Point(176, 45)
        Me.ZorigTextBox.Name = "ZorigTextBox"
        Me.ZorigTextBox.Size = New System.Drawing.Size(74, 20)
        Me.ZorigTextBox.TabIndex = 25
        Me.ZorigTextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(126, 29)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 22
        Me.YLabel.Text = "Y"
        '
        'YorigTextBox
        '
        Me.YorigTextBox.Location = New System.Drawing.Point(96, 45)
        Me.YorigTextBox.Name = "YorigTextBox"
        Me.YorigTextBox.Size = New System.Drawing.Size(74, 20)
        Me.YorigTextBox.TabIndex = 24
        Me.YorigTextBox.Text = "0"
        '
        'YprimeComboBox
        '
        Me.YprimeComboBox.FormattingEnabled = True
        Me.YprimeComboBox.Items.AddRange(New Object() {"X+", "X-", "Y+", "Y-", "Z+", "Z-"})
        Me.YprimeComboBox.Location = New System.Drawing.Point(142, 47)
        Me.YprimeComboBox.Name = "YprimeComboBox"
        Me.YprimeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.YprimeComboBox.TabIndex = 23
        Me.YprimeComboBox.Text = "Y+"
        '
        'XprimeComboBox
        '
        Me.XprimeComboBox.FormattingEnabled = True
        Me.XprimeComboBox.Items.AddRange(New Object() {"X+", "X-", "Y+", "Y-", "Z+", "Z-"})
        Me.XprimeComboBox.Location = New System.Drawing.Point(7, 47)
        Me.XprimeComboBox.Name = "XprimeComboBox"
        Me.XprimeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.XprimeComboBox.TabIndex = 23
        Me.XprimeComboBox.Text = "X+"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(59, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "X'"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Y'"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(145, 21)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 53
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(46, 21)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 52
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(2, 3)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.NameListBox.Size = New System.Drawing.Size(282, 147)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 55
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(219, 1)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(59, 20)
        Me.DeleteButton.TabIndex = 67
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(21, 7)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(35, 13)
        Me.NameLabel.TabIndex = 65
        Me.NameLabel.Text = "Name"
        '
        'pnlBottom
        '
        Me.pnlBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBottom.Controls.Add(Me.CloseButton)
        Me.pnlBottom.Controls.Add(Me.ApplyButton)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Location = New System.Drawing.Point(0, 600)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(866, 51)
        Me.pnlBottom.TabIndex = 70
        '
        'ModifyPanel
        '
        Me.ModifyPanel.AutoSize = True
        Me.ModifyPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ModifyPanel.Controls.Add(Me.HidePanel)
        Me.ModifyPanel.Controls.Add(Me.NameListBox)
        Me.ModifyPanel.Location = New System.Drawing.Point(317, 34)
        Me.ModifyPanel.Name = "ModifyPanel"
        Me.ModifyPanel.Size = New System.Drawing.Size(287, 181)
        Me.ModifyPanel.TabIndex = 71
        Me.ModifyPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Controls.Add(Me.HideCheckBox)
        Me.HidePanel.Location = New System.Drawing.Point(3, 154)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(281, 24)
        Me.HidePanel.TabIndex = 78
        '
        'HideAllCheckBox
        '
        Me.HideAllCheckBox.AutoSize = True
        Me.HideAllCheckBox.Location = New System.Drawing.Point(84, 4)
        Me.HideAllCheckBox.Name = "HideAllCheckBox"
        Me.HideAllCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HideAllCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.HideAllCheckBox.TabIndex = 11
        Me.HideAllCheckBox.Text = "Hide/Show All"
        Me.HideAllCheckBox.UseVisualStyleBackColor = True
        '
        'HideCheckBox
        '
        Me.HideCheckBox.AutoSize = True
        Me.HideCheckBox.Location = New System.Drawing.Point(6, 4)
        Me.HideCheckBox.Name = "HideCheckBox"
        Me.HideCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.HideCheckBox.TabIndex = 10
        Me.HideCheckBox.Text = "Hide"
        Me.HideCheckBox.UseVisualStyleBackColor = True
        '
        'CreatePanel
        '
        Me.CreatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CreatePanel.Controls.Add(Me.NameTextBox)
        Me.CreatePanel.Controls.Add(Me.NameLabel)
        Me.CreatePanel.Location = New System.Drawing.Point(8, 34)
        Me.CreatePanel.Name = "CreatePanel"
        Me.CreatePanel.Size = New System.Drawing.Size(265, 41)
        Me.CreatePanel.TabIndex = 72
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(65, 3)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(197, 20)
        Me.NameTextBox.TabIndex = 67
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(32, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 82
        '
        'ModifyRadioButton
        '
        Me.ModifyRadioButton.AutoSize = True
        Me.ModifyRadioButton.Location = New System.Drawing.Point(144, 5)
        Me.ModifyRadioButton.Name = "ModifyRadioButton"
        Me.ModifyRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.ModifyRadioButton.TabIndex = 74
        Me.ModifyRadioButton.Text = "Modify"
        Me.ModifyRadioButton.UseVisualStyleBackColor = True
        '
        'CreateRadioButton
        '
        Me.CreateRadioButton.AutoSize = True
        Me.CreateRadioButton.Checked = True
        Me.CreateRadioButton.Location = New System.Drawing.Point(17, 5)
        Me.CreateRadioButton.Name = "CreateRadioButton"
        Me.CreateRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.CreateRadioButton.TabIndex = 74
        Me.CreateRadioButton.TabStop = True
        Me.CreateRadioButton.Text = "Create"
        Me.CreateRadioButton.UseVisualStyleBackColor = True
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label10)
        Me.CopyPanel.Enabled = False
        Me.CopyPanel.Location = New System.Drawing.Point(60, 128)
        Me.CopyPanel.Name = "CopyPanel"
        Me.CopyPanel.Size = New System.Drawing.Size(145, 30)
        Me.CopyPanel.TabIndex = 14
        '
        'CopiesNumericUpDown
        '
        Me.CopiesNumericUpDown.Location = New System.Drawing.Point(76, 5)
        Me.CopiesNumericUpDown.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.CopiesNumericUpDown.Name = "CopiesNumericUpDown"
        Me.CopiesNumericUpDown.Size = New System.Drawing.Size(53, 20)
        Me.CopiesNumericUpDown.TabIndex = 13
        Me.CopiesNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "# of Copies"
        '
        'CopyCheckBox
        '
        Me.CopyCheckBox.AutoSize = True
        Me.CopyCheckBox.Location = New System.Drawing.Point(101, 28)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(104, 81)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(104, 103)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(88, 158)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Move"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(69, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(69, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(69, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(104, 56)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'ApplyDirButton
        '
        Me.ApplyDirButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDirButton.Location = New System.Drawing.Point(111, 74)
        Me.ApplyDirButton.Name = "ApplyDirButton"
        Me.ApplyDirButton.Size = New System.Drawing.Size(49, 22)
        Me.ApplyDirButton.TabIndex = 52
        Me.ApplyDirButton.Text = "Apply"
        Me.ApplyDirButton.UseVisualStyleBackColor = False
        Me.ApplyDirButton.Visible = False
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(173, 76)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 53
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'ApplyOrigButton
        '
        Me.ApplyOrigButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyOrigButton.Location = New System.Drawing.Point(109, 71)
        Me.ApplyOrigButton.Name = "ApplyOrigButton"
        Me.ApplyOrigButton.Size = New System.Drawing.Size(49, 22)
        Me.ApplyOrigButton.TabIndex = 52
        Me.ApplyOrigButton.Text = "Apply"
        Me.ApplyOrigButton.UseVisualStyleBackColor = False
        Me.ApplyOrigButton.Visible = False
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.CreateModPanel)
        Me.pnlTop.Controls.Add(Me.ModifyPanel)
        Me.pnlTop.Controls.Add(Me.CreatePanel)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(866, 218)
        Me.pnlTop.TabIndex = 84
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Origin"
        Me.CtlCollapse1.Controls.Add(Me.UnitLabel4)
        Me.CtlCollapse1.Controls.Add(Me.XLabel)
        Me.CtlCollapse1.Controls.Add(Me.XorigTextBox)
        Me.CtlCollapse1.Controls.Add(Me.ZorigTextBox)
        Me.CtlCollapse1.Controls.Add(Me.ApplyOrigButton)
        Me.CtlCollapse1.Controls.Add(Me.YLabel)
        Me.CtlCollapse1.Controls.Add(Me.ZLabel)
        Me.CtlCollapse1.Controls.Add(Me.YorigTextBox)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 218)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(866, 97)
        Me.CtlCollapse1.TabIndex = 85
        Me.CtlCollapse1.UseAutoSize = False
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Direction Relative to Global"
        Me.CtlCollapse2.Controls.Add(Me.YprimeComboBox)
        Me.CtlCollapse2.Controls.Add(Me.Label1)
        Me.CtlCollapse2.Controls.Add(Me.ApplyDirButton)
        Me.CtlCollapse2.Controls.Add(Me.Label3)
        Me.CtlCollapse2.Controls.Add(Me.XprimeComboBox)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 315)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(866, 100)
        Me.CtlCollapse2.TabIndex = 86
        Me.CtlCollapse2.UseAutoSize = False
        '
        'CtlCollapse3
        '
        Me.CtlCollapse3.AllowDrop = True
        Me.CtlCollapse3.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse3.CaptionTitle = "Copy / Move"
        Me.CtlCollapse3.Controls.Add(Me.CopyPanel)
        Me.CtlCollapse3.Controls.Add(Me.CopyCheckBox)
        Me.CtlCollapse3.Controls.Add(Me.dXTextBox)
        Me.CtlCollapse3.Controls.Add(Me.dYTextBox)
        Me.CtlCollapse3.Controls.Add(Me.Label13)
        Me.CtlCollapse3.Controls.Add(Me.dZTextBox)
        Me.CtlCollapse3.Controls.Add(Me.Label12)
        Me.CtlCollapse3.Controls.Add(Me.CopyButton)
        Me.CtlCollapse3.Controls.Add(Me.Label11)
        Me.CtlCollapse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 415)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(866, 185)
        Me.CtlCollapse3.TabIndex = 87
        Me.CtlCollapse3.UseAutoSize = False
        '
        'formCoord
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formCoord"
        Me.Size = New System.Drawing.Size(866, 799)
        Me.pnlBottom.ResumeLayout(False)
        Me.ModifyPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.CreatePanel.ResumeLayout(False)
        Me.CreatePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse2.PerformLayout()
        Me.CtlCollapse3.ResumeLayout(False)
        Me.CtlCollapse3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents XorigTextBox As ElectroFlo.MyTextbox
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents ZorigTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents YorigTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents YprimeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents XprimeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents ModifyPanel As System.Windows.Forms.Panel
    Friend WithEvents CreatePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyDirButton As System.Windows.Forms.Button
    Friend WithEvents ApplyOrigButton As System.Windows.Forms.Button
    Friend WithEvents CopyPanel As System.Windows.Forms.Panel
    Friend WithEvents CopiesNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CopyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents dYTextBox As ElectroFlo.MyTextbox
    Friend WithEvents dZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dXTextBox As ElectroFlo.MyTextbox
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse3 As ElectroFlo.ctlCollapse

End Class
