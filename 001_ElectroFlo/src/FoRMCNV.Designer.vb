<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMCNV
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
        Me.DefineButton = New System.Windows.Forms.Button
        Me.CorrelButton = New System.Windows.Forms.Button
        Me.CorrelationLabel = New System.Windows.Forms.Label
        Me.CharLengthLabel = New System.Windows.Forms.Label
        Me.CorrelationComboBox = New System.Windows.Forms.ComboBox
        Me.CharLengthTextBox = New MyTextbox
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.HidePanel = New System.Windows.Forms.Panel
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
        Me.HideCheckBox = New System.Windows.Forms.CheckBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.NamePanel = New System.Windows.Forms.Panel
        Me.NameTextBox = New MyTextbox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
        Me.CopyPanel = New System.Windows.Forms.Panel
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox
        Me.dYTextBox = New MyTextbox
        Me.dZTextBox = New MyTextbox
        Me.CopyButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dXTextBox = New MyTextbox
        Me.UserRadioButton = New System.Windows.Forms.RadioButton
        Me.PanelCorrelation = New System.Windows.Forms.Panel
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel
        Me.VelocityPanel = New System.Windows.Forms.Panel
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.VelocityTextBox = New MyTextbox
        Me.VelocityLabel = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ConstantRadioButton = New System.Windows.Forms.RadioButton
        Me.ckbConvMult = New System.Windows.Forms.CheckBox
        Me.LibraryRadioButton = New System.Windows.Forms.RadioButton
        Me.CtrlTabFunsCnvMult = New ctrlTabFuns
        Me.ConstantPanel = New System.Windows.Forms.Panel
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.ResistanceTextBox = New MyTextbox
        Me.TambGroupBox = New System.Windows.Forms.GroupBox
        Me.NodePanel = New System.Windows.Forms.Panel
        Me.NodeComboBox = New System.Windows.Forms.ComboBox
        Me.CreateNode1Button = New System.Windows.Forms.Button
        Me.ConstTempPanel = New System.Windows.Forms.Panel
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.TambientTB = New MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.CtrlTabFunsTamb = New ctrlTabFuns
        Me.ConstAmbRadioButton = New System.Windows.Forms.RadioButton
        Me.VarAmbRadioButton = New System.Windows.Forms.RadioButton
        Me.ApplyDataButton = New System.Windows.Forms.Button
        Me.AssocPanel = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.SurfSolTextBox = New MyTextbox
        Me.ApplyPlaneButton = New System.Windows.Forms.Button
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton
        Me.RegionPanel = New System.Windows.Forms.Panel
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel
        Me.cbodir = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.Z2TextBox = New MyTextbox
        Me.Y2TextBox = New MyTextbox
        Me.Z1TextBox = New MyTextbox
        Me.Y1TextBox = New MyTextbox
        Me.X1TextBox = New MyTextbox
        Me.YLabel = New System.Windows.Forms.Label
        Me.ZLabel = New System.Windows.Forms.Label
        Me.XLabel = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.CtlCollapse1 = New ctlCollapse
        Me.CtlCollapse2 = New ctlCollapse
        Me.CtlCollapse3 = New ctlCollapse
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCorrelation.SuspendLayout()
        Me.VelocityPanel.SuspendLayout()
        Me.ConstantPanel.SuspendLayout()
        Me.TambGroupBox.SuspendLayout()
        Me.NodePanel.SuspendLayout()
        Me.ConstTempPanel.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.SuspendLayout()
        '
        'DefineButton
        '
        Me.DefineButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DefineButton.Location = New System.Drawing.Point(138, 106)
        Me.DefineButton.Name = "DefineButton"
        Me.DefineButton.Size = New System.Drawing.Size(113, 21)
        Me.DefineButton.TabIndex = 8
        Me.DefineButton.Text = "Define New..."
        Me.DefineButton.UseVisualStyleBackColor = False
        '
        'CorrelButton
        '
        Me.CorrelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CorrelButton.Location = New System.Drawing.Point(5, 106)
        Me.CorrelButton.Name = "CorrelButton"
        Me.CorrelButton.Size = New System.Drawing.Size(113, 21)
        Me.CorrelButton.TabIndex = 7
        Me.CorrelButton.Text = "Correl. Info..."
        Me.CorrelButton.UseVisualStyleBackColor = False
        '
        'CorrelationLabel
        '
        Me.CorrelationLabel.AutoSize = True
        Me.CorrelationLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.CorrelationLabel.Location = New System.Drawing.Point(20, 32)
        Me.CorrelationLabel.Name = "CorrelationLabel"
        Me.CorrelationLabel.Size = New System.Drawing.Size(57, 13)
        Me.CorrelationLabel.TabIndex = 62
        Me.CorrelationLabel.Text = "Correlation"
        '
        'CharLengthLabel
        '
        Me.CharLengthLabel.AutoSize = True
        Me.CharLengthLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.CharLengthLabel.Location = New System.Drawing.Point(7, 59)
        Me.CharLengthLabel.Name = "CharLengthLabel"
        Me.CharLengthLabel.Size = New System.Drawing.Size(68, 13)
        Me.CharLengthLabel.TabIndex = 63
        Me.CharLengthLabel.Text = "Char. Length"
        '
        'CorrelationComboBox
        '
        Me.CorrelationComboBox.FormattingEnabled = True
        Me.CorrelationComboBox.Location = New System.Drawing.Point(116, 29)
        Me.CorrelationComboBox.Name = "CorrelationComboBox"
        Me.CorrelationComboBox.Size = New System.Drawing.Size(135, 21)
        Me.CorrelationComboBox.TabIndex = 64
        '
        'CharLengthTextBox
        '
        Me.CharLengthTextBox.Location = New System.Drawing.Point(78, 56)
        Me.CharLengthTextBox.Name = "CharLengthTextBox"
        Me.CharLengthTextBox.Size = New System.Drawing.Size(52, 20)
        Me.CharLengthTextBox.TabIndex = 65
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(310, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 77)
        Me.ListPanel.TabIndex = 99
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
        Me.NamePanel.Location = New System.Drawing.Point(4, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 98
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "Cnv_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(25, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 97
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
        'BottomPanel
        '
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1404)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(1033, 69)
        Me.BottomPanel.TabIndex = 96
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
        Me.IncludeCheckBox.Location = New System.Drawing.Point(86, 8)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 30
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label2)
        Me.CopyPanel.Location = New System.Drawing.Point(53, 103)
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
        Me.CopyCheckBox.Location = New System.Drawing.Point(94, 3)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(97, 56)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(97, 78)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(81, 133)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(62, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(62, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(62, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(97, 31)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'UserRadioButton
        '
        Me.UserRadioButton.AutoSize = True
        Me.UserRadioButton.Location = New System.Drawing.Point(174, 12)
        Me.UserRadioButton.Name = "UserRadioButton"
        Me.UserRadioButton.Size = New System.Drawing.Size(87, 17)
        Me.UserRadioButton.TabIndex = 80
        Me.UserRadioButton.TabStop = True
        Me.UserRadioButton.Text = "User Defined"
        Me.UserRadioButton.UseVisualStyleBackColor = True
        '
        'PanelCorrelation
        '
        Me.PanelCorrelation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelCorrelation.Controls.Add(Me.UnitLabel3)
        Me.PanelCorrelation.Controls.Add(Me.VelocityPanel)
        Me.PanelCorrelation.Controls.Add(Me.DefineButton)
        Me.PanelCorrelation.Controls.Add(Me.Label15)
        Me.PanelCorrelation.Controls.Add(Me.CorrelButton)
        Me.PanelCorrelation.Controls.Add(Me.CorrelationComboBox)
        Me.PanelCorrelation.Controls.Add(Me.CorrelationLabel)
        Me.PanelCorrelation.Controls.Add(Me.CharLengthTextBox)
        Me.PanelCorrelation.Controls.Add(Me.CharLengthLabel)
        Me.PanelCorrelation.Location = New System.Drawing.Point(13, 35)
        Me.PanelCorrelation.Name = "PanelCorrelation"
        Me.PanelCorrelation.Size = New System.Drawing.Size(259, 129)
        Me.PanelCorrelation.TabIndex = 82
        Me.PanelCorrelation.Visible = False
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(136, 59)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 67
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'VelocityPanel
        '
        Me.VelocityPanel.Controls.Add(Me.UnitLabel2)
        Me.VelocityPanel.Controls.Add(Me.VelocityTextBox)
        Me.VelocityPanel.Controls.Add(Me.VelocityLabel)
        Me.VelocityPanel.Location = New System.Drawing.Point(18, 75)
        Me.VelocityPanel.Name = "VelocityPanel"
        Me.VelocityPanel.Size = New System.Drawing.Size(184, 25)
        Me.VelocityPanel.TabIndex = 66
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(110, 5)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(25, 13)
        Me.UnitLabel2.TabIndex = 66
        Me.UnitLabel2.Text = "m/s"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Velocity
        '
        'VelocityTextBox
        '
        Me.VelocityTextBox.Location = New System.Drawing.Point(51, 2)
        Me.VelocityTextBox.Name = "VelocityTextBox"
        Me.VelocityTextBox.Size = New System.Drawing.Size(52, 20)
        Me.VelocityTextBox.TabIndex = 65
        '
        'VelocityLabel
        '
        Me.VelocityLabel.AutoSize = True
        Me.VelocityLabel.BackColor = System.Drawing.Color.AliceBlue
        Me.VelocityLabel.Location = New System.Drawing.Point(1, 8)
        Me.VelocityLabel.Name = "VelocityLabel"
        Me.VelocityLabel.Size = New System.Drawing.Size(44, 13)
        Me.VelocityLabel.TabIndex = 63
        Me.VelocityLabel.Text = "Velocity"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Convection Correlation"
        '
        'ConstantRadioButton
        '
        Me.ConstantRadioButton.AutoSize = True
        Me.ConstantRadioButton.Checked = True
        Me.ConstantRadioButton.Location = New System.Drawing.Point(24, 12)
        Me.ConstantRadioButton.Name = "ConstantRadioButton"
        Me.ConstantRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.ConstantRadioButton.TabIndex = 12
        Me.ConstantRadioButton.TabStop = True
        Me.ConstantRadioButton.Text = "Constant"
        Me.ConstantRadioButton.UseVisualStyleBackColor = True
        '
        'ckbConvMult
        '
        Me.ckbConvMult.AutoSize = True
        Me.ckbConvMult.Location = New System.Drawing.Point(19, 170)
        Me.ckbConvMult.Name = "ckbConvMult"
        Me.ckbConvMult.Size = New System.Drawing.Size(124, 17)
        Me.ckbConvMult.TabIndex = 11
        Me.ckbConvMult.Text = "Convection Multiplier"
        Me.ckbConvMult.UseVisualStyleBackColor = True
        '
        'LibraryRadioButton
        '
        Me.LibraryRadioButton.AutoSize = True
        Me.LibraryRadioButton.Location = New System.Drawing.Point(102, 12)
        Me.LibraryRadioButton.Name = "LibraryRadioButton"
        Me.LibraryRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.LibraryRadioButton.TabIndex = 79
        Me.LibraryRadioButton.TabStop = True
        Me.LibraryRadioButton.Text = "Library"
        Me.LibraryRadioButton.UseVisualStyleBackColor = True
        '
        'CtrlTabFunsCnvMult
        '
        Me.CtrlTabFunsCnvMult.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsCnvMult.Enabled = False
        Me.CtrlTabFunsCnvMult.Location = New System.Drawing.Point(22, 193)
        Me.CtrlTabFunsCnvMult.Name = "CtrlTabFunsCnvMult"
        Me.CtrlTabFunsCnvMult.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsCnvMult.TabIndex = 83
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.UnitLabel5)
        Me.ConstantPanel.Controls.Add(Me.Label3)
        Me.ConstantPanel.Controls.Add(Me.ResistanceTextBox)
        Me.ConstantPanel.Location = New System.Drawing.Point(284, 35)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(257, 111)
        Me.ConstantPanel.TabIndex = 14
        '
        'UnitLabel5
        '
        Me.UnitLabel5.AutoSize = True
        Me.UnitLabel5.Location = New System.Drawing.Point(150, 56)
        Me.UnitLabel5.Name = "UnitLabel5"
        Me.UnitLabel5.Size = New System.Drawing.Size(53, 13)
        Me.UnitLabel5.TabIndex = 52
        Me.UnitLabel5.Text = "awbrwbar"
        Me.UnitLabel5.unitType = GlbUnitE.EnumUnitE.Convection
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Convection Value (h)"
        '
        'ResistanceTextBox
        '
        Me.ResistanceTextBox.Location = New System.Drawing.Point(18, 53)
        Me.ResistanceTextBox.Name = "ResistanceTextBox"
        Me.ResistanceTextBox.Size = New System.Drawing.Size(126, 20)
        Me.ResistanceTextBox.TabIndex = 3
        Me.ResistanceTextBox.Text = "0"
        '
        'TambGroupBox
        '
        Me.TambGroupBox.AutoSize = True
        Me.TambGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TambGroupBox.Controls.Add(Me.NodePanel)
        Me.TambGroupBox.Controls.Add(Me.ConstTempPanel)
        Me.TambGroupBox.Controls.Add(Me.CtrlTabFunsTamb)
        Me.TambGroupBox.Controls.Add(Me.ConstAmbRadioButton)
        Me.TambGroupBox.Controls.Add(Me.VarAmbRadioButton)
        Me.TambGroupBox.Location = New System.Drawing.Point(13, 374)
        Me.TambGroupBox.Name = "TambGroupBox"
        Me.TambGroupBox.Size = New System.Drawing.Size(266, 317)
        Me.TambGroupBox.TabIndex = 81
        Me.TambGroupBox.TabStop = False
        Me.TambGroupBox.Text = "Ambient Temperature"
        '
        'NodePanel
        '
        Me.NodePanel.Controls.Add(Me.NodeComboBox)
        Me.NodePanel.Controls.Add(Me.CreateNode1Button)
        Me.NodePanel.Location = New System.Drawing.Point(6, 267)
        Me.NodePanel.Name = "NodePanel"
        Me.NodePanel.Size = New System.Drawing.Size(254, 31)
        Me.NodePanel.TabIndex = 85
        Me.NodePanel.Visible = False
        '
        'NodeComboBox
        '
        Me.NodeComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.NodeComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.NodeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NodeComboBox.FormattingEnabled = True
        Me.NodeComboBox.Location = New System.Drawing.Point(113, 6)
        Me.NodeComboBox.Name = "NodeComboBox"
        Me.NodeComboBox.Size = New System.Drawing.Size(137, 21)
        Me.NodeComboBox.TabIndex = 19
        '
        'CreateNode1Button
        '
        Me.CreateNode1Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateNode1Button.Location = New System.Drawing.Point(5, 6)
        Me.CreateNode1Button.Name = "CreateNode1Button"
        Me.CreateNode1Button.Size = New System.Drawing.Size(75, 23)
        Me.CreateNode1Button.TabIndex = 18
        Me.CreateNode1Button.Text = "Create Node"
        Me.CreateNode1Button.UseVisualStyleBackColor = False
        '
        'ConstTempPanel
        '
        Me.ConstTempPanel.Controls.Add(Me.UnitLabel1)
        Me.ConstTempPanel.Controls.Add(Me.TambientTB)
        Me.ConstTempPanel.Controls.Add(Me.Label5)
        Me.ConstTempPanel.Location = New System.Drawing.Point(26, 39)
        Me.ConstTempPanel.Name = "ConstTempPanel"
        Me.ConstTempPanel.Size = New System.Drawing.Size(212, 38)
        Me.ConstTempPanel.TabIndex = 84
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(130, 11)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 52
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'TambientTB
        '
        Me.TambientTB.Location = New System.Drawing.Point(59, 8)
        Me.TambientTB.Name = "TambientTB"
        Me.TambientTB.Size = New System.Drawing.Size(65, 20)
        Me.TambientTB.TabIndex = 8
        Me.TambientTB.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "T ambient"
        '
        'CtrlTabFunsTamb
        '
        Me.CtrlTabFunsTamb.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsTamb.Location = New System.Drawing.Point(6, 83)
        Me.CtrlTabFunsTamb.Name = "CtrlTabFunsTamb"
        Me.CtrlTabFunsTamb.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsTamb.TabIndex = 86
        Me.CtrlTabFunsTamb.Visible = False
        '
        'ConstAmbRadioButton
        '
        Me.ConstAmbRadioButton.AutoSize = True
        Me.ConstAmbRadioButton.Checked = True
        Me.ConstAmbRadioButton.Location = New System.Drawing.Point(15, 19)
        Me.ConstAmbRadioButton.Name = "ConstAmbRadioButton"
        Me.ConstAmbRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.ConstAmbRadioButton.TabIndex = 2
        Me.ConstAmbRadioButton.TabStop = True
        Me.ConstAmbRadioButton.Text = "Constant"
        Me.ConstAmbRadioButton.UseVisualStyleBackColor = True
        '
        'VarAmbRadioButton
        '
        Me.VarAmbRadioButton.AutoSize = True
        Me.VarAmbRadioButton.Location = New System.Drawing.Point(147, 19)
        Me.VarAmbRadioButton.Name = "VarAmbRadioButton"
        Me.VarAmbRadioButton.Size = New System.Drawing.Size(63, 17)
        Me.VarAmbRadioButton.TabIndex = 1
        Me.VarAmbRadioButton.Text = "Variable"
        Me.VarAmbRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(97, 693)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.Label4)
        Me.AssocPanel.Controls.Add(Me.SurfSolTextBox)
        Me.AssocPanel.Location = New System.Drawing.Point(20, 31)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(221, 77)
        Me.AssocPanel.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(86, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Surfaces"
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(6, 24)
        Me.SurfSolTextBox.Multiline = True
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SurfSolTextBox.Size = New System.Drawing.Size(208, 46)
        Me.SurfSolTextBox.TabIndex = 71
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(92, 297)
        Me.ApplyPlaneButton.Name = "ApplyPlaneButton"
        Me.ApplyPlaneButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyPlaneButton.TabIndex = 78
        Me.ApplyPlaneButton.Text = "Apply"
        Me.ApplyPlaneButton.UseVisualStyleBackColor = False
        '
        'AssocRadioButton
        '
        Me.AssocRadioButton.AutoSize = True
        Me.AssocRadioButton.Checked = True
        Me.AssocRadioButton.Location = New System.Drawing.Point(25, 3)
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
        Me.RegionPanel.Controls.Add(Me.cbodir)
        Me.RegionPanel.Controls.Add(Me.Label14)
        Me.RegionPanel.Controls.Add(Me.ResetButton)
        Me.RegionPanel.Controls.Add(Me.Z2TextBox)
        Me.RegionPanel.Controls.Add(Me.Y2TextBox)
        Me.RegionPanel.Controls.Add(Me.Z1TextBox)
        Me.RegionPanel.Controls.Add(Me.Y1TextBox)
        Me.RegionPanel.Controls.Add(Me.X1TextBox)
        Me.RegionPanel.Controls.Add(Me.YLabel)
        Me.RegionPanel.Controls.Add(Me.ZLabel)
        Me.RegionPanel.Controls.Add(Me.XLabel)
        Me.RegionPanel.Controls.Add(Me.Label6)
        Me.RegionPanel.Controls.Add(Me.Label7)
        Me.RegionPanel.Location = New System.Drawing.Point(20, 114)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(221, 177)
        Me.RegionPanel.TabIndex = 76
        Me.RegionPanel.Visible = False
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(151, 152)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 52
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"-X", "-Y", "-Z", "+X", "+Y", "+Z"})
        Me.cbodir.Location = New System.Drawing.Point(119, 11)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(71, 21)
        Me.cbodir.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(31, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Normal Direction"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(82, 148)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 26
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(129, 119)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 25
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(129, 93)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 24
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(4, 119)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 22
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(4, 93)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 21
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(77, 42)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 20
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(102, 96)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 19
        Me.YLabel.Text = "Y"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(102, 122)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 18
        Me.ZLabel.Text = "Z"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(57, 45)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 17
        Me.XLabel.Text = "X"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(126, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Maximum Point"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Minimum Point"
        '
        'RegionRadioButton
        '
        Me.RegionRadioButton.AutoSize = True
        Me.RegionRadioButton.Location = New System.Drawing.Point(131, 3)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.AssocRadioButton)
        Me.Panel1.Controls.Add(Me.AssocPanel)
        Me.Panel1.Controls.Add(Me.RegionRadioButton)
        Me.Panel1.Controls.Add(Me.ApplyPlaneButton)
        Me.Panel1.Controls.Add(Me.RegionPanel)
        Me.Panel1.Location = New System.Drawing.Point(15, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(244, 322)
        Me.Panel1.TabIndex = 100
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.ConstantRadioButton)
        Me.Panel2.Controls.Add(Me.UserRadioButton)
        Me.Panel2.Controls.Add(Me.ApplyDataButton)
        Me.Panel2.Controls.Add(Me.PanelCorrelation)
        Me.Panel2.Controls.Add(Me.TambGroupBox)
        Me.Panel2.Controls.Add(Me.ConstantPanel)
        Me.Panel2.Controls.Add(Me.ckbConvMult)
        Me.Panel2.Controls.Add(Me.CtrlTabFunsCnvMult)
        Me.Panel2.Controls.Add(Me.LibraryRadioButton)
        Me.Panel2.Location = New System.Drawing.Point(15, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(544, 718)
        Me.Panel2.TabIndex = 100
        '
        'Panel3
        '
        Me.Panel3.AutoSize = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.Controls.Add(Me.CopyCheckBox)
        Me.Panel3.Controls.Add(Me.CopyPanel)
        Me.Panel3.Controls.Add(Me.dXTextBox)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Controls.Add(Me.dYTextBox)
        Me.Panel3.Controls.Add(Me.Label12)
        Me.Panel3.Controls.Add(Me.dZTextBox)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.CopyButton)
        Me.Panel3.Location = New System.Drawing.Point(22, 29)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(201, 158)
        Me.Panel3.TabIndex = 100
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.CreateModPanel)
        Me.pnlTop.Controls.Add(Me.NamePanel)
        Me.pnlTop.Controls.Add(Me.ListPanel)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1033, 117)
        Me.pnlTop.TabIndex = 101
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Plane"
        Me.CtlCollapse1.Controls.Add(Me.Panel1)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(1033, 350)
        Me.CtlCollapse1.TabIndex = 102
        Me.CtlCollapse1.UseAutoSize = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Data"
        Me.CtlCollapse2.Controls.Add(Me.Panel2)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 467)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(1033, 747)
        Me.CtlCollapse2.TabIndex = 103
        Me.CtlCollapse2.UseAutoSize = True
        '
        'CtlCollapse3
        '
        Me.CtlCollapse3.AllowDrop = True
        Me.CtlCollapse3.AutoSize = True
        Me.CtlCollapse3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse3.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse3.CaptionTitle = "Copy / Move"
        Me.CtlCollapse3.Controls.Add(Me.Panel3)
        Me.CtlCollapse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 1214)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(1033, 190)
        Me.CtlCollapse3.TabIndex = 104
        Me.CtlCollapse3.UseAutoSize = True
        '
        'FoRMCNV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.HelpProvider1.SetHelpKeyword(Me, "convection")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "FoRMCNV"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(1033, 1540)
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCorrelation.ResumeLayout(False)
        Me.PanelCorrelation.PerformLayout()
        Me.VelocityPanel.ResumeLayout(False)
        Me.VelocityPanel.PerformLayout()
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.TambGroupBox.ResumeLayout(False)
        Me.TambGroupBox.PerformLayout()
        Me.NodePanel.ResumeLayout(False)
        Me.ConstTempPanel.ResumeLayout(False)
        Me.ConstTempPanel.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.AssocPanel.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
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
    Friend WithEvents DefineButton As System.Windows.Forms.Button
    Friend WithEvents CorrelButton As System.Windows.Forms.Button
    Friend WithEvents CorrelationLabel As System.Windows.Forms.Label
    Friend WithEvents CharLengthLabel As System.Windows.Forms.Label
    Friend WithEvents CorrelationComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CharLengthTextBox As MyTextbox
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
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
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
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents ConstantPanel As System.Windows.Forms.Panel
    Friend WithEvents ResistanceTextBox As MyTextbox
    Friend WithEvents ConstantRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AssocPanel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As MyTextbox
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RegionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UserRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LibraryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TambGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TambientTB As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ConstAmbRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents VarAmbRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PanelCorrelation As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckbConvMult As System.Windows.Forms.CheckBox
    Friend WithEvents ConstTempPanel As System.Windows.Forms.Panel
    Friend WithEvents VelocityTextBox As MyTextbox
    Friend WithEvents VelocityLabel As System.Windows.Forms.Label
    Friend WithEvents VelocityPanel As System.Windows.Forms.Panel
    Friend WithEvents NodePanel As System.Windows.Forms.Panel
    Friend WithEvents NodeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CreateNode1Button As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CtrlTabFunsCnvMult As ctrlTabFuns
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    Friend WithEvents CtrlTabFunsTamb As ctrlTabFuns
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ctlCollapse
    Friend WithEvents CtlCollapse2 As ctlCollapse
    Friend WithEvents CtlCollapse3 As ctlCollapse

End Class
