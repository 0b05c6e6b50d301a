<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formRX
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
        Me.ViewFactorTextBox = New ElectroFlo.MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.EmissivityTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TambientTextBox = New ElectroFlo.MyTextbox
        Me.ConvCoefLabel = New System.Windows.Forms.Label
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox
        Me.dYTextBox = New ElectroFlo.MyTextbox
        Me.dZTextBox = New ElectroFlo.MyTextbox
        Me.CopyButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.dXTextBox = New ElectroFlo.MyTextbox
        Me.VFPanel = New System.Windows.Forms.Panel
        Me.ConstantVPanel = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ConstantVRadioButton = New System.Windows.Forms.RadioButton
        Me.VariableVRadioButton = New System.Windows.Forms.RadioButton
        Me.CtrlTabFunsVF = New ElectroFlo.ctrlTabFuns
        Me.TambPanel = New System.Windows.Forms.Panel
        Me.ConstantPanel = New System.Windows.Forms.Panel
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.VariableRadioButton = New System.Windows.Forms.RadioButton
        Me.ConstantRadioButton = New System.Windows.Forms.RadioButton
        Me.CtrlTabFuns1 = New ElectroFlo.ctrlTabFuns
        Me.ApplyDataButton = New System.Windows.Forms.Button
        Me.AssocPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox
        Me.ApplyPlaneButton = New System.Windows.Forms.Button
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton
        Me.RegionPanel = New System.Windows.Forms.Panel
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel
        Me.cbodir = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.Z2TextBox = New ElectroFlo.MyTextbox
        Me.Y2TextBox = New ElectroFlo.MyTextbox
        Me.Z1TextBox = New ElectroFlo.MyTextbox
        Me.Y1TextBox = New ElectroFlo.MyTextbox
        Me.X1TextBox = New ElectroFlo.MyTextbox
        Me.YLabel = New System.Windows.Forms.Label
        Me.ZLabel = New System.Windows.Forms.Label
        Me.XLabel = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton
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
        Me.VFPanel.SuspendLayout()
        Me.ConstantVPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TambPanel.SuspendLayout()
        Me.ConstantPanel.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.SuspendLayout()
        '
        'ViewFactorTextBox
        '
        Me.ViewFactorTextBox.Location = New System.Drawing.Point(76, 3)
        Me.ViewFactorTextBox.Name = "ViewFactorTextBox"
        Me.ViewFactorTextBox.Size = New System.Drawing.Size(106, 20)
        Me.ViewFactorTextBox.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "ViewFactor"
        '
        'EmissivityTextBox
        '
        Me.EmissivityTextBox.Location = New System.Drawing.Point(114, 29)
        Me.EmissivityTextBox.Name = "EmissivityTextBox"
        Me.EmissivityTextBox.Size = New System.Drawing.Size(106, 20)
        Me.EmissivityTextBox.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Emissivity"
        '
        'TambientTextBox
        '
        Me.TambientTextBox.Location = New System.Drawing.Point(66, 7)
        Me.TambientTextBox.Name = "TambientTextBox"
        Me.TambientTextBox.Size = New System.Drawing.Size(88, 20)
        Me.TambientTextBox.TabIndex = 6
        '
        'ConvCoefLabel
        '
        Me.ConvCoefLabel.AutoSize = True
        Me.ConvCoefLabel.Location = New System.Drawing.Point(9, 10)
        Me.ConvCoefLabel.Name = "ConvCoefLabel"
        Me.ConvCoefLabel.Size = New System.Drawing.Size(51, 13)
        Me.ConvCoefLabel.TabIndex = 5
        Me.ConvCoefLabel.Text = "Tambient"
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
        Me.ListPanel.TabIndex = 94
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
        Me.NamePanel.TabIndex = 93
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "Rad_1"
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
        Me.CreateModPanel.TabIndex = 92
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
        Me.pnlBottom.Location = New System.Drawing.Point(0, 1233)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(806, 69)
        Me.pnlBottom.TabIndex = 91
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
        Me.UnitLabel2.Location = New System.Drawing.Point(192, 85)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 52
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label4)
        Me.CopyPanel.Location = New System.Drawing.Point(56, 129)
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "# of Copies"
        '
        'CopyCheckBox
        '
        Me.CopyCheckBox.AutoSize = True
        Me.CopyCheckBox.Checked = True
        Me.CopyCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyCheckBox.Location = New System.Drawing.Point(97, 29)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(100, 82)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(100, 104)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(84, 159)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(65, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(65, 107)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(65, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(100, 57)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'VFPanel
        '
        Me.VFPanel.AutoSize = True
        Me.VFPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.VFPanel.Controls.Add(Me.ConstantVPanel)
        Me.VFPanel.Controls.Add(Me.Panel2)
        Me.VFPanel.Controls.Add(Me.CtrlTabFunsVF)
        Me.VFPanel.Location = New System.Drawing.Point(9, 306)
        Me.VFPanel.Name = "VFPanel"
        Me.VFPanel.Size = New System.Drawing.Size(258, 241)
        Me.VFPanel.TabIndex = 82
        '
        'ConstantVPanel
        '
        Me.ConstantVPanel.AutoSize = True
        Me.ConstantVPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConstantVPanel.Controls.Add(Me.ViewFactorTextBox)
        Me.ConstantVPanel.Controls.Add(Me.Label3)
        Me.ConstantVPanel.Location = New System.Drawing.Point(37, 27)
        Me.ConstantVPanel.Name = "ConstantVPanel"
        Me.ConstantVPanel.Size = New System.Drawing.Size(185, 26)
        Me.ConstantVPanel.TabIndex = 80
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.ConstantVRadioButton)
        Me.Panel2.Controls.Add(Me.VariableVRadioButton)
        Me.Panel2.Location = New System.Drawing.Point(13, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(233, 25)
        Me.Panel2.TabIndex = 79
        '
        'ConstantVRadioButton
        '
        Me.ConstantVRadioButton.AutoSize = True
        Me.ConstantVRadioButton.Checked = True
        Me.ConstantVRadioButton.Location = New System.Drawing.Point(4, 5)
        Me.ConstantVRadioButton.Name = "ConstantVRadioButton"
        Me.ConstantVRadioButton.Size = New System.Drawing.Size(105, 17)
        Me.ConstantVRadioButton.TabIndex = 12
        Me.ConstantVRadioButton.TabStop = True
        Me.ConstantVRadioButton.Text = "Constant (ViewF)"
        Me.ConstantVRadioButton.UseVisualStyleBackColor = True
        '
        'VariableVRadioButton
        '
        Me.VariableVRadioButton.AutoSize = True
        Me.VariableVRadioButton.Location = New System.Drawing.Point(129, 3)
        Me.VariableVRadioButton.Name = "VariableVRadioButton"
        Me.VariableVRadioButton.Size = New System.Drawing.Size(101, 17)
        Me.VariableVRadioButton.TabIndex = 13
        Me.VariableVRadioButton.Text = "Variable (ViewF)"
        Me.VariableVRadioButton.UseVisualStyleBackColor = True
        '
        'CtrlTabFunsVF
        '
        Me.CtrlTabFunsVF.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsVF.Location = New System.Drawing.Point(5, 60)
        Me.CtrlTabFunsVF.Name = "CtrlTabFunsVF"
        Me.CtrlTabFunsVF.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsVF.TabIndex = 95
        Me.CtrlTabFunsVF.Visible = False
        '
        'TambPanel
        '
        Me.TambPanel.AutoSize = True
        Me.TambPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TambPanel.Controls.Add(Me.ConstantPanel)
        Me.TambPanel.Controls.Add(Me.VariableRadioButton)
        Me.TambPanel.Controls.Add(Me.ConstantRadioButton)
        Me.TambPanel.Controls.Add(Me.CtrlTabFuns1)
        Me.TambPanel.Location = New System.Drawing.Point(5, 54)
        Me.TambPanel.Name = "TambPanel"
        Me.TambPanel.Size = New System.Drawing.Size(260, 243)
        Me.TambPanel.TabIndex = 81
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.UnitLabel1)
        Me.ConstantPanel.Controls.Add(Me.ConvCoefLabel)
        Me.ConstantPanel.Controls.Add(Me.TambientTextBox)
        Me.ConstantPanel.Location = New System.Drawing.Point(12, 27)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(238, 30)
        Me.ConstantPanel.TabIndex = 14
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(160, 10)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 52
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'VariableRadioButton
        '
        Me.VariableRadioButton.AutoSize = True
        Me.VariableRadioButton.Location = New System.Drawing.Point(146, 5)
        Me.VariableRadioButton.Name = "VariableRadioButton"
        Me.VariableRadioButton.Size = New System.Drawing.Size(99, 17)
        Me.VariableRadioButton.TabIndex = 13
        Me.VariableRadioButton.Text = "Variable (Tamb)"
        Me.VariableRadioButton.UseVisualStyleBackColor = True
        '
        'ConstantRadioButton
        '
        Me.ConstantRadioButton.AutoSize = True
        Me.ConstantRadioButton.Checked = True
        Me.ConstantRadioButton.Location = New System.Drawing.Point(21, 5)
        Me.ConstantRadioButton.Name = "ConstantRadioButton"
        Me.ConstantRadioButton.Size = New System.Drawing.Size(103, 17)
        Me.ConstantRadioButton.TabIndex = 12
        Me.ConstantRadioButton.TabStop = True
        Me.ConstantRadioButton.Text = "Constant (Tamb)"
        Me.ConstantRadioButton.UseVisualStyleBackColor = True
        '
        'CtrlTabFuns1
        '
        Me.CtrlTabFuns1.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFuns1.Location = New System.Drawing.Point(7, 62)
        Me.CtrlTabFuns1.Name = "CtrlTabFuns1"
        Me.CtrlTabFuns1.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFuns1.TabIndex = 95
        Me.CtrlTabFuns1.Visible = False
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(100, 553)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.Label5)
        Me.AssocPanel.Controls.Add(Me.SurfSolTextBox)
        Me.AssocPanel.Location = New System.Drawing.Point(37, 56)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(221, 77)
        Me.AssocPanel.TabIndex = 77
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(86, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Surfaces"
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
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(109, 322)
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
        Me.AssocRadioButton.Location = New System.Drawing.Point(42, 28)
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
        Me.RegionPanel.Location = New System.Drawing.Point(37, 139)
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
        Me.RegionRadioButton.Location = New System.Drawing.Point(148, 28)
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
        Me.pnlTop.Size = New System.Drawing.Size(806, 117)
        Me.pnlTop.TabIndex = 95
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Plane"
        Me.CtlCollapse1.Controls.Add(Me.AssocPanel)
        Me.CtlCollapse1.Controls.Add(Me.AssocRadioButton)
        Me.CtlCollapse1.Controls.Add(Me.ApplyPlaneButton)
        Me.CtlCollapse1.Controls.Add(Me.RegionRadioButton)
        Me.CtlCollapse1.Controls.Add(Me.RegionPanel)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(806, 347)
        Me.CtlCollapse1.TabIndex = 96
        Me.CtlCollapse1.UseAutoSize = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Data"
        Me.CtlCollapse2.Controls.Add(Me.VFPanel)
        Me.CtlCollapse2.Controls.Add(Me.Label2)
        Me.CtlCollapse2.Controls.Add(Me.TambPanel)
        Me.CtlCollapse2.Controls.Add(Me.ApplyDataButton)
        Me.CtlCollapse2.Controls.Add(Me.EmissivityTextBox)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 464)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(806, 578)
        Me.CtlCollapse2.TabIndex = 97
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
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 1042)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(806, 191)
        Me.CtlCollapse3.TabIndex = 98
        Me.CtlCollapse3.UseAutoSize = False
        '
        'formRX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.HelpProvider1.SetHelpKeyword(Me, "radiation")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formRX"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(806, 1434)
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
        Me.VFPanel.ResumeLayout(False)
        Me.VFPanel.PerformLayout()
        Me.ConstantVPanel.ResumeLayout(False)
        Me.ConstantVPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TambPanel.ResumeLayout(False)
        Me.TambPanel.PerformLayout()
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.AssocPanel.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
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
    Friend WithEvents TambientTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ConvCoefLabel As System.Windows.Forms.Label
    Friend WithEvents ViewFactorTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EmissivityTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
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
    Friend WithEvents VariableRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConstantRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AssocPanel As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Z2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Y2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Z1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Y1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents X1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RegionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConstantVPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ConstantVRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents VariableVRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TambPanel As System.Windows.Forms.Panel
    Friend WithEvents VFPanel As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CtrlTabFuns1 As ElectroFlo.ctrlTabFuns
    Friend WithEvents CtrlTabFunsVF As ElectroFlo.ctrlTabFuns
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse3 As ElectroFlo.ctlCollapse

End Class
