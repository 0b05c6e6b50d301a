<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formHtRg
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
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.HidePanel = New System.Windows.Forms.Panel
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
        Me.HideCheckBox = New System.Windows.Forms.CheckBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.NamePanel = New System.Windows.Forms.Panel
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.CopyPanel = New System.Windows.Forms.Panel
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox
        Me.dYTextBox = New ElectroFlo.MyTextbox
        Me.dZTextBox = New ElectroFlo.MyTextbox
        Me.CopyButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dXTextBox = New ElectroFlo.MyTextbox
        Me.CtrlTabFuns1 = New ElectroFlo.ctrlTabFuns
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel
        Me.TotalDistRadioButton = New System.Windows.Forms.RadioButton
        Me.VolumeRadioButton = New System.Windows.Forms.RadioButton
        Me.PerBlkSolRadioButton = New System.Windows.Forms.RadioButton
        Me.ApplyDataButton = New System.Windows.Forms.Button
        Me.ConstantPanel = New System.Windows.Forms.Panel
        Me.lblPerCubic = New System.Windows.Forms.Label
        Me.UnitLabelPerVolume = New GlbUtilityE.UnitLabel
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.HeatTextBox = New ElectroFlo.MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ConstantRadioButton = New System.Windows.Forms.RadioButton
        Me.VariableRadioButton = New System.Windows.Forms.RadioButton
        Me.AssocPanel = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SolidsRadioButton = New System.Windows.Forms.RadioButton
        Me.BlocksRadioButton = New System.Windows.Forms.RadioButton
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton
        Me.RegionPanel = New System.Windows.Forms.Panel
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel
        Me.X1TextBox = New ElectroFlo.MyTextbox
        Me.ResetButton = New System.Windows.Forms.Button
        Me.Z2TextBox = New ElectroFlo.MyTextbox
        Me.Y2TextBox = New ElectroFlo.MyTextbox
        Me.Label6 = New System.Windows.Forms.Label
        Me.X2TextBox = New ElectroFlo.MyTextbox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Z1TextBox = New ElectroFlo.MyTextbox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Y1TextBox = New ElectroFlo.MyTextbox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton
        Me.ApplyPlaneButton = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse
        Me.CtlCollapse3 = New ElectroFlo.ctlCollapse
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ConstantPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(309, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 77)
        Me.ListPanel.TabIndex = 89
        Me.ListPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.HideCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Location = New System.Drawing.Point(3, 50)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(272, 24)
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
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(206, 1)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(59, 20)
        Me.DeleteButton.TabIndex = 3
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(0, 3)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.NameListBox.Size = New System.Drawing.Size(281, 43)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 72
        '
        'NamePanel
        '
        Me.NamePanel.AutoSize = True
        Me.NamePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Controls.Add(Me.Label1)
        Me.NamePanel.Location = New System.Drawing.Point(3, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 88
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "HVol_1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(24, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 87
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
        'pnlBottom
        '
        Me.pnlBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBottom.Controls.Add(Me.CloseButton)
        Me.pnlBottom.Controls.Add(Me.ApplyButton)
        Me.pnlBottom.Controls.Add(Me.IncludeCheckBox)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Location = New System.Drawing.Point(0, 1010)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(801, 69)
        Me.pnlBottom.TabIndex = 86
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 31)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 32
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 31)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 31
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Checked = True
        Me.IncludeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckBox.Location = New System.Drawing.Point(84, 3)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 30
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(208, 87)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 52
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label2)
        Me.CopyPanel.Location = New System.Drawing.Point(72, 131)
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "# of Copies"
        '
        'CopyCheckBox
        '
        Me.CopyCheckBox.AutoSize = True
        Me.CopyCheckBox.Checked = True
        Me.CopyCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyCheckBox.Location = New System.Drawing.Point(113, 31)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(116, 84)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(116, 106)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(100, 161)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(81, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(81, 109)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(81, 62)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(116, 59)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'CtrlTabFuns1
        '
        Me.CtrlTabFuns1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFuns1.Location = New System.Drawing.Point(22, 173)
        Me.CtrlTabFuns1.Name = "CtrlTabFuns1"
        Me.CtrlTabFuns1.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFuns1.TabIndex = 90
        Me.CtrlTabFuns1.Visible = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.UnitLabel3)
        Me.Panel4.Controls.Add(Me.TotalDistRadioButton)
        Me.Panel4.Controls.Add(Me.VolumeRadioButton)
        Me.Panel4.Controls.Add(Me.PerBlkSolRadioButton)
        Me.Panel4.Location = New System.Drawing.Point(31, 65)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(224, 54)
        Me.Panel4.TabIndex = 83
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(141, 29)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 53
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'TotalDistRadioButton
        '
        Me.TotalDistRadioButton.AutoSize = True
        Me.TotalDistRadioButton.Location = New System.Drawing.Point(15, 3)
        Me.TotalDistRadioButton.Name = "TotalDistRadioButton"
        Me.TotalDistRadioButton.Size = New System.Drawing.Size(108, 17)
        Me.TotalDistRadioButton.TabIndex = 6
        Me.TotalDistRadioButton.TabStop = True
        Me.TotalDistRadioButton.Text = "Total (Distributed)"
        Me.TotalDistRadioButton.UseVisualStyleBackColor = True
        '
        'VolumeRadioButton
        '
        Me.VolumeRadioButton.AutoSize = True
        Me.VolumeRadioButton.Location = New System.Drawing.Point(15, 27)
        Me.VolumeRadioButton.Name = "VolumeRadioButton"
        Me.VolumeRadioButton.Size = New System.Drawing.Size(127, 17)
        Me.VolumeRadioButton.TabIndex = 5
        Me.VolumeRadioButton.Text = "Volumetric - per cubic"
        Me.VolumeRadioButton.UseVisualStyleBackColor = True
        '
        'PerBlkSolRadioButton
        '
        Me.PerBlkSolRadioButton.AutoSize = True
        Me.PerBlkSolRadioButton.Checked = True
        Me.PerBlkSolRadioButton.Location = New System.Drawing.Point(135, 3)
        Me.PerBlkSolRadioButton.Name = "PerBlkSolRadioButton"
        Me.PerBlkSolRadioButton.Size = New System.Drawing.Size(66, 17)
        Me.PerBlkSolRadioButton.TabIndex = 4
        Me.PerBlkSolRadioButton.TabStop = True
        Me.PerBlkSolRadioButton.Text = "per Solid"
        Me.PerBlkSolRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(105, 357)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.lblPerCubic)
        Me.ConstantPanel.Controls.Add(Me.UnitLabelPerVolume)
        Me.ConstantPanel.Controls.Add(Me.UnitLabel1)
        Me.ConstantPanel.Controls.Add(Me.HeatTextBox)
        Me.ConstantPanel.Controls.Add(Me.Label5)
        Me.ConstantPanel.Location = New System.Drawing.Point(22, 125)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(252, 42)
        Me.ConstantPanel.TabIndex = 14
        '
        'lblPerCubic
        '
        Me.lblPerCubic.AutoSize = True
        Me.lblPerCubic.Location = New System.Drawing.Point(151, 26)
        Me.lblPerCubic.Name = "lblPerCubic"
        Me.lblPerCubic.Size = New System.Drawing.Size(51, 13)
        Me.lblPerCubic.TabIndex = 55
        Me.lblPerCubic.Text = "per cubic"
        Me.lblPerCubic.Visible = False
        '
        'UnitLabelPerVolume
        '
        Me.UnitLabelPerVolume.AutoSize = True
        Me.UnitLabelPerVolume.Location = New System.Drawing.Point(199, 26)
        Me.UnitLabelPerVolume.Name = "UnitLabelPerVolume"
        Me.UnitLabelPerVolume.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabelPerVolume.TabIndex = 54
        Me.UnitLabelPerVolume.Text = "Meters"
        Me.UnitLabelPerVolume.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabelPerVolume.Visible = False
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(151, 11)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(28, 13)
        Me.UnitLabel1.TabIndex = 52
        Me.UnitLabel1.Text = "heat"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Power
        '
        'HeatTextBox
        '
        Me.HeatTextBox.Location = New System.Drawing.Point(35, 11)
        Me.HeatTextBox.Name = "HeatTextBox"
        Me.HeatTextBox.Size = New System.Drawing.Size(110, 20)
        Me.HeatTextBox.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Q"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ConstantRadioButton)
        Me.Panel2.Controls.Add(Me.VariableRadioButton)
        Me.Panel2.Location = New System.Drawing.Point(31, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(224, 28)
        Me.Panel2.TabIndex = 82
        '
        'ConstantRadioButton
        '
        Me.ConstantRadioButton.AutoSize = True
        Me.ConstantRadioButton.Checked = True
        Me.ConstantRadioButton.Location = New System.Drawing.Point(15, 7)
        Me.ConstantRadioButton.Name = "ConstantRadioButton"
        Me.ConstantRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.ConstantRadioButton.TabIndex = 12
        Me.ConstantRadioButton.TabStop = True
        Me.ConstantRadioButton.Text = "Constant"
        Me.ConstantRadioButton.UseVisualStyleBackColor = True
        '
        'VariableRadioButton
        '
        Me.VariableRadioButton.AutoSize = True
        Me.VariableRadioButton.Location = New System.Drawing.Point(139, 7)
        Me.VariableRadioButton.Name = "VariableRadioButton"
        Me.VariableRadioButton.Size = New System.Drawing.Size(63, 17)
        Me.VariableRadioButton.TabIndex = 13
        Me.VariableRadioButton.Text = "Variable"
        Me.VariableRadioButton.UseVisualStyleBackColor = True
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.Panel1)
        Me.AssocPanel.Controls.Add(Me.SurfSolTextBox)
        Me.AssocPanel.Location = New System.Drawing.Point(28, 62)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(221, 84)
        Me.AssocPanel.TabIndex = 77
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.SolidsRadioButton)
        Me.Panel1.Controls.Add(Me.BlocksRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(209, 25)
        Me.Panel1.TabIndex = 83
        '
        'SolidsRadioButton
        '
        Me.SolidsRadioButton.AutoSize = True
        Me.SolidsRadioButton.Checked = True
        Me.SolidsRadioButton.Location = New System.Drawing.Point(15, 3)
        Me.SolidsRadioButton.Name = "SolidsRadioButton"
        Me.SolidsRadioButton.Size = New System.Drawing.Size(53, 17)
        Me.SolidsRadioButton.TabIndex = 12
        Me.SolidsRadioButton.TabStop = True
        Me.SolidsRadioButton.Text = "Solids"
        Me.SolidsRadioButton.UseVisualStyleBackColor = True
        '
        'BlocksRadioButton
        '
        Me.BlocksRadioButton.AutoSize = True
        Me.BlocksRadioButton.Location = New System.Drawing.Point(112, 3)
        Me.BlocksRadioButton.Name = "BlocksRadioButton"
        Me.BlocksRadioButton.Size = New System.Drawing.Size(57, 17)
        Me.BlocksRadioButton.TabIndex = 13
        Me.BlocksRadioButton.Text = "Blocks"
        Me.BlocksRadioButton.UseVisualStyleBackColor = True
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(5, 34)
        Me.SurfSolTextBox.Multiline = True
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SurfSolTextBox.Size = New System.Drawing.Size(208, 50)
        Me.SurfSolTextBox.TabIndex = 71
        '
        'AssocRadioButton
        '
        Me.AssocRadioButton.AutoSize = True
        Me.AssocRadioButton.Checked = True
        Me.AssocRadioButton.Location = New System.Drawing.Point(33, 34)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 75
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'RegionPanel
        '
        Me.RegionPanel.Controls.Add(Me.UnitLabel4)
        Me.RegionPanel.Controls.Add(Me.X1TextBox)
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
        Me.RegionPanel.Location = New System.Drawing.Point(28, 152)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(221, 145)
        Me.RegionPanel.TabIndex = 76
        Me.RegionPanel.Visible = False
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(151, 119)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 52
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(7, 34)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 45
        Me.X1TextBox.Text = "0"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(85, 115)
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
        'RegionRadioButton
        '
        Me.RegionRadioButton.AutoSize = True
        Me.RegionRadioButton.Location = New System.Drawing.Point(139, 34)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(100, 300)
        Me.ApplyPlaneButton.Name = "ApplyPlaneButton"
        Me.ApplyPlaneButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyPlaneButton.TabIndex = 78
        Me.ApplyPlaneButton.Text = "Apply"
        Me.ApplyPlaneButton.UseVisualStyleBackColor = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.CreateModPanel)
        Me.pnlTop.Controls.Add(Me.ListPanel)
        Me.pnlTop.Controls.Add(Me.NamePanel)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(801, 117)
        Me.pnlTop.TabIndex = 90
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Region"
        Me.CtlCollapse1.Controls.Add(Me.AssocPanel)
        Me.CtlCollapse1.Controls.Add(Me.AssocRadioButton)
        Me.CtlCollapse1.Controls.Add(Me.ApplyPlaneButton)
        Me.CtlCollapse1.Controls.Add(Me.RegionPanel)
        Me.CtlCollapse1.Controls.Add(Me.RegionRadioButton)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(801, 325)
        Me.CtlCollapse1.TabIndex = 91
        Me.CtlCollapse1.UseAutoSize = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Data"
        Me.CtlCollapse2.Controls.Add(Me.CtrlTabFuns1)
        Me.CtlCollapse2.Controls.Add(Me.Panel2)
        Me.CtlCollapse2.Controls.Add(Me.Panel4)
        Me.CtlCollapse2.Controls.Add(Me.ConstantPanel)
        Me.CtlCollapse2.Controls.Add(Me.ApplyDataButton)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 442)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(801, 382)
        Me.CtlCollapse2.TabIndex = 92
        Me.CtlCollapse2.UseAutoSize = True
        '
        'CtlCollapse3
        '
        Me.CtlCollapse3.AllowDrop = True
        Me.CtlCollapse3.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse3.CaptionTitle = "Copy / Move"
        Me.CtlCollapse3.Controls.Add(Me.UnitLabel2)
        Me.CtlCollapse3.Controls.Add(Me.CopyCheckBox)
        Me.CtlCollapse3.Controls.Add(Me.CopyPanel)
        Me.CtlCollapse3.Controls.Add(Me.dXTextBox)
        Me.CtlCollapse3.Controls.Add(Me.Label13)
        Me.CtlCollapse3.Controls.Add(Me.dYTextBox)
        Me.CtlCollapse3.Controls.Add(Me.Label12)
        Me.CtlCollapse3.Controls.Add(Me.dZTextBox)
        Me.CtlCollapse3.Controls.Add(Me.Label11)
        Me.CtlCollapse3.Controls.Add(Me.CopyButton)
        Me.CtlCollapse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 824)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(801, 186)
        Me.CtlCollapse3.TabIndex = 93
        Me.CtlCollapse3.UseAutoSize = False
        Me.CtlCollapse3.Visible = False
        '
        'formHtRg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.HelpProvider1.SetHelpKeyword(Me, "heated volume")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formHtRg"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(801, 1170)
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.AssocPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse3.ResumeLayout(False)
        Me.CtlCollapse3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As MyTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CopyPanel As System.Windows.Forms.Panel
    Friend WithEvents CopiesNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CopyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents dYTextBox As MyTextbox
    Friend WithEvents dZTextBox As MyTextbox
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dXTextBox As MyTextbox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ConstantRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents VariableRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents ConstantPanel As System.Windows.Forms.Panel
    Friend WithEvents HeatTextBox As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AssocPanel As System.Windows.Forms.Panel
    Friend WithEvents SurfSolTextBox As MyTextbox
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents RegionRadioButton As System.Windows.Forms.RadioButton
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
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents VolumeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PerBlkSolRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CtrlTabFuns1 As ElectroFlo.ctrlTabFuns
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SolidsRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BlocksRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TotalDistRadioButton As System.Windows.Forms.RadioButton
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse3 As ElectroFlo.ctlCollapse
    Friend WithEvents lblPerCubic As System.Windows.Forms.Label
    Friend UnitLabelPerVolume As GlbUtilityE.UnitLabel
End Class
