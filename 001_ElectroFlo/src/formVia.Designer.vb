<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formVia
    Inherits ElectroFlo.ControlTemplate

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
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.HidePanel = New System.Windows.Forms.Panel()
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.HideCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NameListBox = New System.Windows.Forms.ListBox()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton()
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.CopyPanel = New System.Windows.Forms.Panel()
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox()
        Me.dYTextBox = New ElectroFlo.MyTextbox()
        Me.dZTextBox = New ElectroFlo.MyTextbox()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dXTextBox = New ElectroFlo.MyTextbox()
        Me.IsolatedCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ThermResTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.cbomat = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.UnitLabel6 = New GlbUtilityE.UnitLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ConstantPanel = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.CrossSectionAreaTextBox = New ElectroFlo.MyTextbox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ApplyDataButton = New System.Windows.Forms.Button()
        Me.ElecResTextBox = New ElectroFlo.MyTextbox()
        Me.Reg2GroupBox = New System.Windows.Forms.GroupBox()
        Me.Spec2Panel = New System.Windows.Forms.Panel()
        Me.C2Label = New System.Windows.Forms.Label()
        Me.Pt2TextBox = New ElectroFlo.MyTextbox()
        Me.Assoc2Panel = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Surf2TextBox = New ElectroFlo.MyTextbox()
        Me.Spec2RadioButton = New System.Windows.Forms.RadioButton()
        Me.Assoc2RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Spec1Panel = New System.Windows.Forms.Panel()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.ZTextBox = New ElectroFlo.MyTextbox()
        Me.YTextBox = New ElectroFlo.MyTextbox()
        Me.XTextBox = New ElectroFlo.MyTextbox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Assoc1Panel = New System.Windows.Forms.Panel()
        Me.OffsetPtsCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Surf1TextBox = New ElectroFlo.MyTextbox()
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton()
        Me.Spec1RadioButton = New System.Windows.Forms.RadioButton()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ApplyPlaneButton = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse()
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse()
        Me.CtlCollapse3 = New ElectroFlo.ctlCollapse()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConstantPanel.SuspendLayout()
        Me.Reg2GroupBox.SuspendLayout()
        Me.Spec2Panel.SuspendLayout()
        Me.Assoc2Panel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Spec1Panel.SuspendLayout()
        Me.Assoc1Panel.SuspendLayout()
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
        Me.ListPanel.Location = New System.Drawing.Point(312, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 77)
        Me.ListPanel.TabIndex = 104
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
        Me.NamePanel.Location = New System.Drawing.Point(6, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 103
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "Via_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(27, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 102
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
        Me.pnlBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(640, 69)
        Me.pnlBottom.TabIndex = 101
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
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label2)
        Me.CopyPanel.Location = New System.Drawing.Point(35, 128)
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
        Me.CopyCheckBox.Location = New System.Drawing.Point(76, 28)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(79, 81)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(79, 103)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(63, 158)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(44, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(44, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(44, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(79, 56)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'IsolatedCheckBox
        '
        Me.IsolatedCheckBox.AutoSize = True
        Me.IsolatedCheckBox.Enabled = False
        Me.IsolatedCheckBox.Location = New System.Drawing.Point(103, 101)
        Me.IsolatedCheckBox.Name = "IsolatedCheckBox"
        Me.IsolatedCheckBox.Size = New System.Drawing.Size(63, 17)
        Me.IsolatedCheckBox.TabIndex = 80
        Me.IsolatedCheckBox.Text = "Isolated"
        Me.IsolatedCheckBox.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 82
        Me.Label7.Text = "Elec Res"
        '
        'ThermResTextBox
        '
        Me.ThermResTextBox.Location = New System.Drawing.Point(74, 128)
        Me.ThermResTextBox.Name = "ThermResTextBox"
        Me.ThermResTextBox.Size = New System.Drawing.Size(78, 20)
        Me.ThermResTextBox.TabIndex = 81
        Me.ThermResTextBox.Text = "0"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(158, 131)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(21, 13)
        Me.UnitLabel1.TabIndex = 93
        Me.UnitLabel1.Text = "res"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Resistance
        '
        'cbomat
        '
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(76, 74)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(174, 21)
        Me.cbomat.Sorted = True
        Me.cbomat.TabIndex = 79
        Me.cbomat.Text = "Aluminum"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(9, 131)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(59, 13)
        Me.Label15.TabIndex = 82
        Me.Label15.Text = "Therm Res"
        '
        'UnitLabel6
        '
        Me.UnitLabel6.AutoSize = True
        Me.UnitLabel6.Location = New System.Drawing.Point(158, 160)
        Me.UnitLabel6.Name = "UnitLabel6"
        Me.UnitLabel6.Size = New System.Drawing.Size(21, 13)
        Me.UnitLabel6.TabIndex = 93
        Me.UnitLabel6.Text = "res"
        Me.UnitLabel6.unitType = GlbUnitE.EnumUnitE.Electrical_Resistance
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Material"
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.Label17)
        Me.ConstantPanel.Controls.Add(Me.UnitLabel4)
        Me.ConstantPanel.Controls.Add(Me.CrossSectionAreaTextBox)
        Me.ConstantPanel.Controls.Add(Me.Label8)
        Me.ConstantPanel.Location = New System.Drawing.Point(12, 30)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(246, 38)
        Me.ConstantPanel.TabIndex = 14
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(166, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 13)
        Me.Label17.TabIndex = 95
        Me.Label17.Text = "sqr"
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(193, 12)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 94
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'CrossSectionAreaTextBox
        '
        Me.CrossSectionAreaTextBox.Location = New System.Drawing.Point(111, 9)
        Me.CrossSectionAreaTextBox.Name = "CrossSectionAreaTextBox"
        Me.CrossSectionAreaTextBox.Size = New System.Drawing.Size(48, 20)
        Me.CrossSectionAreaTextBox.TabIndex = 5
        Me.CrossSectionAreaTextBox.Text = "1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(103, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Cross-sectional Area"
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(95, 188)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        Me.ApplyDataButton.Visible = False
        '
        'ElecResTextBox
        '
        Me.ElecResTextBox.Location = New System.Drawing.Point(74, 157)
        Me.ElecResTextBox.Name = "ElecResTextBox"
        Me.ElecResTextBox.Size = New System.Drawing.Size(78, 20)
        Me.ElecResTextBox.TabIndex = 81
        Me.ElecResTextBox.Text = "0"
        '
        'Reg2GroupBox
        '
        Me.Reg2GroupBox.AutoSize = True
        Me.Reg2GroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Reg2GroupBox.Controls.Add(Me.Spec2Panel)
        Me.Reg2GroupBox.Controls.Add(Me.Assoc2Panel)
        Me.Reg2GroupBox.Controls.Add(Me.Spec2RadioButton)
        Me.Reg2GroupBox.Controls.Add(Me.Assoc2RadioButton)
        Me.Reg2GroupBox.Location = New System.Drawing.Point(12, 211)
        Me.Reg2GroupBox.Name = "Reg2GroupBox"
        Me.Reg2GroupBox.Size = New System.Drawing.Size(240, 131)
        Me.Reg2GroupBox.TabIndex = 80
        Me.Reg2GroupBox.TabStop = False
        Me.Reg2GroupBox.Text = "Region 2"
        '
        'Spec2Panel
        '
        Me.Spec2Panel.Controls.Add(Me.C2Label)
        Me.Spec2Panel.Controls.Add(Me.Pt2TextBox)
        Me.Spec2Panel.Location = New System.Drawing.Point(13, 85)
        Me.Spec2Panel.Name = "Spec2Panel"
        Me.Spec2Panel.Size = New System.Drawing.Size(217, 27)
        Me.Spec2Panel.TabIndex = 78
        '
        'C2Label
        '
        Me.C2Label.AutoSize = True
        Me.C2Label.Location = New System.Drawing.Point(61, 6)
        Me.C2Label.Name = "C2Label"
        Me.C2Label.Size = New System.Drawing.Size(14, 13)
        Me.C2Label.TabIndex = 74
        Me.C2Label.Text = "Z"
        '
        'Pt2TextBox
        '
        Me.Pt2TextBox.Location = New System.Drawing.Point(81, 3)
        Me.Pt2TextBox.Name = "Pt2TextBox"
        Me.Pt2TextBox.Size = New System.Drawing.Size(65, 20)
        Me.Pt2TextBox.TabIndex = 76
        '
        'Assoc2Panel
        '
        Me.Assoc2Panel.Controls.Add(Me.Label9)
        Me.Assoc2Panel.Controls.Add(Me.Surf2TextBox)
        Me.Assoc2Panel.Location = New System.Drawing.Point(13, 47)
        Me.Assoc2Panel.Name = "Assoc2Panel"
        Me.Assoc2Panel.Size = New System.Drawing.Size(221, 32)
        Me.Assoc2Panel.TabIndex = 77
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 72
        Me.Label9.Text = "Surface"
        '
        'Surf2TextBox
        '
        Me.Surf2TextBox.Location = New System.Drawing.Point(54, 6)
        Me.Surf2TextBox.Name = "Surf2TextBox"
        Me.Surf2TextBox.Size = New System.Drawing.Size(163, 20)
        Me.Surf2TextBox.TabIndex = 71
        '
        'Spec2RadioButton
        '
        Me.Spec2RadioButton.AutoSize = True
        Me.Spec2RadioButton.Location = New System.Drawing.Point(124, 19)
        Me.Spec2RadioButton.Name = "Spec2RadioButton"
        Me.Spec2RadioButton.Size = New System.Drawing.Size(106, 17)
        Me.Spec2RadioButton.TabIndex = 74
        Me.Spec2RadioButton.Text = "Specified Region"
        Me.Spec2RadioButton.UseVisualStyleBackColor = True
        '
        'Assoc2RadioButton
        '
        Me.Assoc2RadioButton.AutoSize = True
        Me.Assoc2RadioButton.Checked = True
        Me.Assoc2RadioButton.Location = New System.Drawing.Point(18, 19)
        Me.Assoc2RadioButton.Name = "Assoc2RadioButton"
        Me.Assoc2RadioButton.Size = New System.Drawing.Size(100, 17)
        Me.Assoc2RadioButton.TabIndex = 75
        Me.Assoc2RadioButton.TabStop = True
        Me.Assoc2RadioButton.Text = "Assoc. to Geom"
        Me.Assoc2RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.Spec1Panel)
        Me.GroupBox1.Controls.Add(Me.Assoc1Panel)
        Me.GroupBox1.Controls.Add(Me.AssocRadioButton)
        Me.GroupBox1.Controls.Add(Me.Spec1RadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 176)
        Me.GroupBox1.TabIndex = 79
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Region 1"
        '
        'Spec1Panel
        '
        Me.Spec1Panel.Controls.Add(Me.ResetButton)
        Me.Spec1Panel.Controls.Add(Me.ZTextBox)
        Me.Spec1Panel.Controls.Add(Me.YTextBox)
        Me.Spec1Panel.Controls.Add(Me.XTextBox)
        Me.Spec1Panel.Controls.Add(Me.Label10)
        Me.Spec1Panel.Controls.Add(Me.Label5)
        Me.Spec1Panel.Controls.Add(Me.Label3)
        Me.Spec1Panel.Location = New System.Drawing.Point(13, 104)
        Me.Spec1Panel.Name = "Spec1Panel"
        Me.Spec1Panel.Size = New System.Drawing.Size(227, 53)
        Me.Spec1Panel.TabIndex = 78
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(87, 26)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 77
        Me.ResetButton.TabStop = False
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(171, 3)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(46, 20)
        Me.ZTextBox.TabIndex = 76
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(100, 3)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(46, 20)
        Me.YTextBox.TabIndex = 76
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(23, 3)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(46, 20)
        Me.XTextBox.TabIndex = 75
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(151, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 13)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "Z"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 73
        Me.Label5.Text = "X"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(80, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Y"
        '
        'Assoc1Panel
        '
        Me.Assoc1Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Assoc1Panel.Controls.Add(Me.OffsetPtsCheckBox)
        Me.Assoc1Panel.Controls.Add(Me.Label4)
        Me.Assoc1Panel.Controls.Add(Me.Surf1TextBox)
        Me.Assoc1Panel.Location = New System.Drawing.Point(13, 40)
        Me.Assoc1Panel.Name = "Assoc1Panel"
        Me.Assoc1Panel.Size = New System.Drawing.Size(221, 49)
        Me.Assoc1Panel.TabIndex = 77
        '
        'OffsetPtsCheckBox
        '
        Me.OffsetPtsCheckBox.AutoSize = True
        Me.OffsetPtsCheckBox.Enabled = False
        Me.OffsetPtsCheckBox.Location = New System.Drawing.Point(65, 29)
        Me.OffsetPtsCheckBox.Name = "OffsetPtsCheckBox"
        Me.OffsetPtsCheckBox.Size = New System.Drawing.Size(91, 17)
        Me.OffsetPtsCheckBox.TabIndex = 73
        Me.OffsetPtsCheckBox.Text = "Offset point(s)"
        Me.OffsetPtsCheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Surface"
        '
        'Surf1TextBox
        '
        Me.Surf1TextBox.Location = New System.Drawing.Point(51, 3)
        Me.Surf1TextBox.Name = "Surf1TextBox"
        Me.Surf1TextBox.Size = New System.Drawing.Size(163, 20)
        Me.Surf1TextBox.TabIndex = 71
        '
        'AssocRadioButton
        '
        Me.AssocRadioButton.AutoSize = True
        Me.AssocRadioButton.Checked = True
        Me.AssocRadioButton.Location = New System.Drawing.Point(18, 12)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 75
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'Spec1RadioButton
        '
        Me.Spec1RadioButton.AutoSize = True
        Me.Spec1RadioButton.Location = New System.Drawing.Point(124, 12)
        Me.Spec1RadioButton.Name = "Spec1RadioButton"
        Me.Spec1RadioButton.Size = New System.Drawing.Size(106, 17)
        Me.Spec1RadioButton.TabIndex = 74
        Me.Spec1RadioButton.Text = "Specified Region"
        Me.Spec1RadioButton.UseVisualStyleBackColor = True
        '
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"X", "Y", "Z"})
        Me.cbodir.Location = New System.Drawing.Point(128, 29)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(71, 21)
        Me.cbodir.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(73, 32)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Direction"
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Enabled = False
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(95, 348)
        Me.ApplyPlaneButton.Name = "ApplyPlaneButton"
        Me.ApplyPlaneButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyPlaneButton.TabIndex = 78
        Me.ApplyPlaneButton.Text = "Apply"
        Me.ApplyPlaneButton.UseVisualStyleBackColor = False
        Me.ApplyPlaneButton.Visible = False
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.CreateModPanel)
        Me.pnlTop.Controls.Add(Me.ListPanel)
        Me.pnlTop.Controls.Add(Me.NamePanel)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 69)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(640, 117)
        Me.pnlTop.TabIndex = 105
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Location"
        Me.CtlCollapse1.Controls.Add(Me.Reg2GroupBox)
        Me.CtlCollapse1.Controls.Add(Me.Label14)
        Me.CtlCollapse1.Controls.Add(Me.GroupBox1)
        Me.CtlCollapse1.Controls.Add(Me.ApplyPlaneButton)
        Me.CtlCollapse1.Controls.Add(Me.cbodir)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 186)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(640, 373)
        Me.CtlCollapse1.TabIndex = 106
        Me.CtlCollapse1.UseAutoSize = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Resistivity"
        Me.CtlCollapse2.Controls.Add(Me.IsolatedCheckBox)
        Me.CtlCollapse2.Controls.Add(Me.ConstantPanel)
        Me.CtlCollapse2.Controls.Add(Me.Label7)
        Me.CtlCollapse2.Controls.Add(Me.ElecResTextBox)
        Me.CtlCollapse2.Controls.Add(Me.ThermResTextBox)
        Me.CtlCollapse2.Controls.Add(Me.ApplyDataButton)
        Me.CtlCollapse2.Controls.Add(Me.UnitLabel1)
        Me.CtlCollapse2.Controls.Add(Me.Label6)
        Me.CtlCollapse2.Controls.Add(Me.cbomat)
        Me.CtlCollapse2.Controls.Add(Me.UnitLabel6)
        Me.CtlCollapse2.Controls.Add(Me.Label15)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 559)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(640, 213)
        Me.CtlCollapse2.TabIndex = 107
        Me.CtlCollapse2.UseAutoSize = True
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
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 772)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(640, 185)
        Me.CtlCollapse3.TabIndex = 108
        Me.CtlCollapse3.UseAutoSize = False
        '
        'formVia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formVia"
        Me.Size = New System.Drawing.Size(640, 1114)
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
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.Reg2GroupBox.ResumeLayout(False)
        Me.Reg2GroupBox.PerformLayout()
        Me.Spec2Panel.ResumeLayout(False)
        Me.Spec2Panel.PerformLayout()
        Me.Assoc2Panel.ResumeLayout(False)
        Me.Assoc2Panel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Spec1Panel.ResumeLayout(False)
        Me.Spec1Panel.PerformLayout()
        Me.Assoc1Panel.ResumeLayout(False)
        Me.Assoc1Panel.PerformLayout()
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
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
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
    Friend WithEvents dYTextBox As ElectroFlo.MyTextbox
    Friend WithEvents dZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dXTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents ConstantPanel As System.Windows.Forms.Panel
    Friend WithEvents CrossSectionAreaTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Assoc1Panel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Surf1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Spec1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YTextBox As ElectroFlo.MyTextbox
    Friend WithEvents XTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Reg2GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Spec2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Assoc2RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents IsolatedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Pt2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents C2Label As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Surf2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Spec1Panel As System.Windows.Forms.Panel
    Friend WithEvents ZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents OffsetPtsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Spec2Panel As System.Windows.Forms.Panel
    Friend WithEvents Assoc2Panel As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ThermResTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ElecResTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel6 As GlbUtilityE.UnitLabel
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse3 As ElectroFlo.ctlCollapse

End Class
