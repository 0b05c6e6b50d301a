<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class formHeatEx
    Inherits ControlTemplate

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the control designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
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
        Me.ApplyDataButton = New System.Windows.Forms.Button()
        Me.InletCondGroupBox = New System.Windows.Forms.GroupBox()
        Me.FromHXPanel = New System.Windows.Forms.Panel()
        Me.cboHeatEx = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TempPanel = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel()
        Me.TempMyTextbox = New ElectroFlo.MyTextbox()
        Me.FromOtherRadioButton = New System.Windows.Forms.RadioButton()
        Me.OpenRadioButton = New System.Windows.Forms.RadioButton()
        Me.FlowDirGroupBox = New System.Windows.Forms.GroupBox()
        Me.ZRadioButton = New System.Windows.Forms.RadioButton()
        Me.YRadioButton = New System.Windows.Forms.RadioButton()
        Me.XRadioButton = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowNegRadioButton = New System.Windows.Forms.RadioButton()
        Me.FlowPosRadioButton = New System.Windows.Forms.RadioButton()
        Me.PropertyGroupBox = New System.Windows.Forms.GroupBox()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.HeatTransMyTextbox = New ElectroFlo.MyTextbox()
        Me.SpHeatMyTextbox = New ElectroFlo.MyTextbox()
        Me.MassFlowRateMyTextbox = New ElectroFlo.MyTextbox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AssocPanel = New System.Windows.Forms.Panel()
        Me.BlockPanel = New System.Windows.Forms.Panel()
        Me.BlockMyTextbox = New ElectroFlo.MyTextbox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SurfPanel = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EffNegRadioButton = New System.Windows.Forms.RadioButton()
        Me.EffPosRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox()
        Me.pnlSurfBlockSW = New System.Windows.Forms.Panel()
        Me.BlockRadioButton = New System.Windows.Forms.RadioButton()
        Me.SurfaceRadioButton = New System.Windows.Forms.RadioButton()
        Me.ApplyPlaneButton = New System.Windows.Forms.Button()
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton()
        Me.RegionPanel = New System.Windows.Forms.Panel()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.Z2TextBox = New ElectroFlo.MyTextbox()
        Me.Y2TextBox = New ElectroFlo.MyTextbox()
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse()
        Me.pnlPlaneInner = New System.Windows.Forms.Panel()
        Me.pnlApplyPlane = New System.Windows.Forms.Panel()
        Me.pnlPlaneSW = New System.Windows.Forms.Panel()
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse()
        Me.CtlCollapse3 = New ElectroFlo.ctlCollapse()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InletCondGroupBox.SuspendLayout()
        Me.FromHXPanel.SuspendLayout()
        Me.TempPanel.SuspendLayout()
        Me.FlowDirGroupBox.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PropertyGroupBox.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.BlockPanel.SuspendLayout()
        Me.SurfPanel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlSurfBlockSW.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.pnlPlaneInner.SuspendLayout()
        Me.pnlApplyPlane.SuspendLayout()
        Me.pnlPlaneSW.SuspendLayout()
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
        Me.ListPanel.Location = New System.Drawing.Point(314, 38)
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
        Me.NamePanel.Location = New System.Drawing.Point(8, 38)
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
        Me.NameTextBox.Text = "HeatEx_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(29, 4)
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
        Me.pnlBottom.Location = New System.Drawing.Point(0, 1038)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(743, 69)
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
        Me.CopyPanel.Location = New System.Drawing.Point(49, 129)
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
        Me.CopyCheckBox.Location = New System.Drawing.Point(90, 29)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 13
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(93, 82)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 9
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(93, 104)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 10
        Me.dZTextBox.Text = "0"
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(77, 159)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(76, 22)
        Me.CopyButton.TabIndex = 3
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(58, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(58, 107)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(58, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(93, 57)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 8
        Me.dXTextBox.Text = "0"
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(96, 288)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'InletCondGroupBox
        '
        Me.InletCondGroupBox.Controls.Add(Me.FromHXPanel)
        Me.InletCondGroupBox.Controls.Add(Me.TempPanel)
        Me.InletCondGroupBox.Controls.Add(Me.FromOtherRadioButton)
        Me.InletCondGroupBox.Controls.Add(Me.OpenRadioButton)
        Me.InletCondGroupBox.Location = New System.Drawing.Point(13, 211)
        Me.InletCondGroupBox.Name = "InletCondGroupBox"
        Me.InletCondGroupBox.Size = New System.Drawing.Size(238, 71)
        Me.InletCondGroupBox.TabIndex = 79
        Me.InletCondGroupBox.TabStop = False
        Me.InletCondGroupBox.Text = "Inlet Condition"
        '
        'FromHXPanel
        '
        Me.FromHXPanel.Controls.Add(Me.cboHeatEx)
        Me.FromHXPanel.Controls.Add(Me.Label10)
        Me.FromHXPanel.Location = New System.Drawing.Point(245, 42)
        Me.FromHXPanel.Name = "FromHXPanel"
        Me.FromHXPanel.Size = New System.Drawing.Size(231, 23)
        Me.FromHXPanel.TabIndex = 105
        Me.FromHXPanel.Visible = False
        '
        'cboHeatEx
        '
        Me.cboHeatEx.FormattingEnabled = True
        Me.cboHeatEx.Location = New System.Drawing.Point(93, 1)
        Me.cboHeatEx.Name = "cboHeatEx"
        Me.cboHeatEx.Size = New System.Drawing.Size(135, 21)
        Me.cboHeatEx.Sorted = True
        Me.cboHeatEx.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Heat Exchanger"
        '
        'TempPanel
        '
        Me.TempPanel.Controls.Add(Me.Label9)
        Me.TempPanel.Controls.Add(Me.UnitLabel5)
        Me.TempPanel.Controls.Add(Me.TempMyTextbox)
        Me.TempPanel.Location = New System.Drawing.Point(6, 42)
        Me.TempPanel.Name = "TempPanel"
        Me.TempPanel.Size = New System.Drawing.Size(231, 23)
        Me.TempPanel.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Temperature"
        '
        'UnitLabel5
        '
        Me.UnitLabel5.AutoSize = True
        Me.UnitLabel5.Location = New System.Drawing.Point(169, 5)
        Me.UnitLabel5.Name = "UnitLabel5"
        Me.UnitLabel5.Size = New System.Drawing.Size(13, 13)
        Me.UnitLabel5.TabIndex = 12
        Me.UnitLabel5.Text = "c"
        Me.UnitLabel5.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'TempMyTextbox
        '
        Me.TempMyTextbox.Location = New System.Drawing.Point(81, 2)
        Me.TempMyTextbox.Name = "TempMyTextbox"
        Me.TempMyTextbox.Size = New System.Drawing.Size(82, 20)
        Me.TempMyTextbox.TabIndex = 25
        '
        'FromOtherRadioButton
        '
        Me.FromOtherRadioButton.AutoSize = True
        Me.FromOtherRadioButton.Location = New System.Drawing.Point(122, 19)
        Me.FromOtherRadioButton.Name = "FromOtherRadioButton"
        Me.FromOtherRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.FromOtherRadioButton.TabIndex = 1
        Me.FromOtherRadioButton.Text = "From Other HeatEx"
        Me.FromOtherRadioButton.UseVisualStyleBackColor = True
        '
        'OpenRadioButton
        '
        Me.OpenRadioButton.AutoSize = True
        Me.OpenRadioButton.Checked = True
        Me.OpenRadioButton.Location = New System.Drawing.Point(43, 19)
        Me.OpenRadioButton.Name = "OpenRadioButton"
        Me.OpenRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.OpenRadioButton.TabIndex = 1
        Me.OpenRadioButton.TabStop = True
        Me.OpenRadioButton.Text = "Open"
        Me.OpenRadioButton.UseVisualStyleBackColor = True
        '
        'FlowDirGroupBox
        '
        Me.FlowDirGroupBox.Controls.Add(Me.ZRadioButton)
        Me.FlowDirGroupBox.Controls.Add(Me.YRadioButton)
        Me.FlowDirGroupBox.Controls.Add(Me.XRadioButton)
        Me.FlowDirGroupBox.Controls.Add(Me.Panel1)
        Me.FlowDirGroupBox.Location = New System.Drawing.Point(13, 134)
        Me.FlowDirGroupBox.Name = "FlowDirGroupBox"
        Me.FlowDirGroupBox.Size = New System.Drawing.Size(238, 71)
        Me.FlowDirGroupBox.TabIndex = 79
        Me.FlowDirGroupBox.TabStop = False
        Me.FlowDirGroupBox.Text = "Flow Direction"
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Location = New System.Drawing.Point(182, 19)
        Me.ZRadioButton.Name = "ZRadioButton"
        Me.ZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRadioButton.TabIndex = 1
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(114, 19)
        Me.YRadioButton.Name = "YRadioButton"
        Me.YRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRadioButton.TabIndex = 1
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Checked = True
        Me.XRadioButton.Location = New System.Drawing.Point(37, 19)
        Me.XRadioButton.Name = "XRadioButton"
        Me.XRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRadioButton.TabIndex = 1
        Me.XRadioButton.TabStop = True
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.FlowNegRadioButton)
        Me.Panel1.Controls.Add(Me.FlowPosRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(0, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(237, 28)
        Me.Panel1.TabIndex = 0
        '
        'FlowNegRadioButton
        '
        Me.FlowNegRadioButton.AutoSize = True
        Me.FlowNegRadioButton.Location = New System.Drawing.Point(126, 5)
        Me.FlowNegRadioButton.Name = "FlowNegRadioButton"
        Me.FlowNegRadioButton.Size = New System.Drawing.Size(68, 17)
        Me.FlowNegRadioButton.TabIndex = 1
        Me.FlowNegRadioButton.Text = "Negative"
        Me.FlowNegRadioButton.UseVisualStyleBackColor = True
        '
        'FlowPosRadioButton
        '
        Me.FlowPosRadioButton.AutoSize = True
        Me.FlowPosRadioButton.Checked = True
        Me.FlowPosRadioButton.Location = New System.Drawing.Point(40, 5)
        Me.FlowPosRadioButton.Name = "FlowPosRadioButton"
        Me.FlowPosRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.FlowPosRadioButton.TabIndex = 1
        Me.FlowPosRadioButton.TabStop = True
        Me.FlowPosRadioButton.Text = "Positive"
        Me.FlowPosRadioButton.UseVisualStyleBackColor = True
        '
        'PropertyGroupBox
        '
        Me.PropertyGroupBox.Controls.Add(Me.UnitLabel4)
        Me.PropertyGroupBox.Controls.Add(Me.UnitLabel3)
        Me.PropertyGroupBox.Controls.Add(Me.UnitLabel2)
        Me.PropertyGroupBox.Controls.Add(Me.HeatTransMyTextbox)
        Me.PropertyGroupBox.Controls.Add(Me.SpHeatMyTextbox)
        Me.PropertyGroupBox.Controls.Add(Me.MassFlowRateMyTextbox)
        Me.PropertyGroupBox.Controls.Add(Me.Label8)
        Me.PropertyGroupBox.Controls.Add(Me.Label5)
        Me.PropertyGroupBox.Controls.Add(Me.Label3)
        Me.PropertyGroupBox.Location = New System.Drawing.Point(13, 30)
        Me.PropertyGroupBox.Name = "PropertyGroupBox"
        Me.PropertyGroupBox.Size = New System.Drawing.Size(238, 98)
        Me.PropertyGroupBox.TabIndex = 79
        Me.PropertyGroupBox.TabStop = False
        Me.PropertyGroupBox.Text = "Property"
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(183, 74)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(33, 13)
        Me.UnitLabel4.TabIndex = 12
        Me.UnitLabel4.Text = "h unit"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Convection
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(183, 48)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(33, 13)
        Me.UnitLabel3.TabIndex = 12
        Me.UnitLabel3.Text = "sp. ht"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Specific_Heat
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(183, 22)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(35, 13)
        Me.UnitLabel2.TabIndex = 12
        Me.UnitLabel2.Text = "kg / s"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Mass_Flow_Rate
        '
        'HeatTransMyTextbox
        '
        Me.HeatTransMyTextbox.Location = New System.Drawing.Point(91, 72)
        Me.HeatTransMyTextbox.Name = "HeatTransMyTextbox"
        Me.HeatTransMyTextbox.Size = New System.Drawing.Size(82, 20)
        Me.HeatTransMyTextbox.TabIndex = 25
        '
        'SpHeatMyTextbox
        '
        Me.SpHeatMyTextbox.Location = New System.Drawing.Point(91, 45)
        Me.SpHeatMyTextbox.Name = "SpHeatMyTextbox"
        Me.SpHeatMyTextbox.Size = New System.Drawing.Size(82, 20)
        Me.SpHeatMyTextbox.TabIndex = 25
        '
        'MassFlowRateMyTextbox
        '
        Me.MassFlowRateMyTextbox.Location = New System.Drawing.Point(91, 19)
        Me.MassFlowRateMyTextbox.Name = "MassFlowRateMyTextbox"
        Me.MassFlowRateMyTextbox.Size = New System.Drawing.Size(82, 20)
        Me.MassFlowRateMyTextbox.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Heat Trans. Coef"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Specific Heat"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Mass Flow Rate"
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSize = True
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.BlockPanel)
        Me.AssocPanel.Controls.Add(Me.SurfPanel)
        Me.AssocPanel.Controls.Add(Me.pnlSurfBlockSW)
        Me.AssocPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.AssocPanel.Location = New System.Drawing.Point(0, 210)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(270, 139)
        Me.AssocPanel.TabIndex = 77
        '
        'BlockPanel
        '
        Me.BlockPanel.Controls.Add(Me.BlockMyTextbox)
        Me.BlockPanel.Controls.Add(Me.Label15)
        Me.BlockPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlockPanel.Location = New System.Drawing.Point(0, 108)
        Me.BlockPanel.Name = "BlockPanel"
        Me.BlockPanel.Size = New System.Drawing.Size(270, 31)
        Me.BlockPanel.TabIndex = 75
        Me.BlockPanel.Visible = False
        '
        'BlockMyTextbox
        '
        Me.BlockMyTextbox.Location = New System.Drawing.Point(58, 3)
        Me.BlockMyTextbox.Name = "BlockMyTextbox"
        Me.BlockMyTextbox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.BlockMyTextbox.Size = New System.Drawing.Size(162, 20)
        Me.BlockMyTextbox.TabIndex = 71
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 72
        Me.Label15.Text = "Block"
        '
        'SurfPanel
        '
        Me.SurfPanel.Controls.Add(Me.GroupBox1)
        Me.SurfPanel.Controls.Add(Me.Label4)
        Me.SurfPanel.Controls.Add(Me.SurfSolTextBox)
        Me.SurfPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SurfPanel.Location = New System.Drawing.Point(0, 31)
        Me.SurfPanel.Name = "SurfPanel"
        Me.SurfPanel.Size = New System.Drawing.Size(270, 77)
        Me.SurfPanel.TabIndex = 74
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.EffNegRadioButton)
        Me.GroupBox1.Controls.Add(Me.EffPosRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 30)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 43)
        Me.GroupBox1.TabIndex = 73
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Effective Side"
        '
        'EffNegRadioButton
        '
        Me.EffNegRadioButton.AutoSize = True
        Me.EffNegRadioButton.Location = New System.Drawing.Point(114, 19)
        Me.EffNegRadioButton.Name = "EffNegRadioButton"
        Me.EffNegRadioButton.Size = New System.Drawing.Size(68, 17)
        Me.EffNegRadioButton.TabIndex = 1
        Me.EffNegRadioButton.Text = "Negative"
        Me.EffNegRadioButton.UseVisualStyleBackColor = True
        '
        'EffPosRadioButton
        '
        Me.EffPosRadioButton.AutoSize = True
        Me.EffPosRadioButton.Checked = True
        Me.EffPosRadioButton.Location = New System.Drawing.Point(28, 19)
        Me.EffPosRadioButton.Name = "EffPosRadioButton"
        Me.EffPosRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.EffPosRadioButton.TabIndex = 1
        Me.EffPosRadioButton.TabStop = True
        Me.EffPosRadioButton.Text = "Positive"
        Me.EffPosRadioButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 13)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Surface"
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(55, 4)
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SurfSolTextBox.Size = New System.Drawing.Size(162, 20)
        Me.SurfSolTextBox.TabIndex = 71
        '
        'pnlSurfBlockSW
        '
        Me.pnlSurfBlockSW.Controls.Add(Me.BlockRadioButton)
        Me.pnlSurfBlockSW.Controls.Add(Me.SurfaceRadioButton)
        Me.pnlSurfBlockSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSurfBlockSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlSurfBlockSW.Name = "pnlSurfBlockSW"
        Me.pnlSurfBlockSW.Size = New System.Drawing.Size(270, 31)
        Me.pnlSurfBlockSW.TabIndex = 78
        '
        'BlockRadioButton
        '
        Me.BlockRadioButton.AutoSize = True
        Me.BlockRadioButton.Location = New System.Drawing.Point(159, 7)
        Me.BlockRadioButton.Name = "BlockRadioButton"
        Me.BlockRadioButton.Size = New System.Drawing.Size(52, 17)
        Me.BlockRadioButton.TabIndex = 76
        Me.BlockRadioButton.Text = "Block"
        Me.BlockRadioButton.UseVisualStyleBackColor = True
        '
        'SurfaceRadioButton
        '
        Me.SurfaceRadioButton.AutoSize = True
        Me.SurfaceRadioButton.Checked = True
        Me.SurfaceRadioButton.Location = New System.Drawing.Point(60, 7)
        Me.SurfaceRadioButton.Name = "SurfaceRadioButton"
        Me.SurfaceRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.SurfaceRadioButton.TabIndex = 76
        Me.SurfaceRadioButton.TabStop = True
        Me.SurfaceRadioButton.Text = "Surface"
        Me.SurfaceRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(96, 6)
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
        Me.AssocRadioButton.Location = New System.Drawing.Point(12, 7)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 75
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'RegionPanel
        '
        Me.RegionPanel.Controls.Add(Me.UnitLabel1)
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
        Me.RegionPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RegionPanel.Location = New System.Drawing.Point(0, 33)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(270, 177)
        Me.RegionPanel.TabIndex = 76
        Me.RegionPanel.Visible = False
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(164, 45)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 29
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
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
        Me.Label14.Size = New System.Drawing.Size(73, 13)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Effective Side"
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
        Me.RegionRadioButton.Location = New System.Drawing.Point(118, 7)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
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
        Me.pnlTop.Size = New System.Drawing.Size(743, 118)
        Me.pnlTop.TabIndex = 105
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Plane"
        Me.CtlCollapse1.Controls.Add(Me.pnlPlaneInner)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 118)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(743, 412)
        Me.CtlCollapse1.TabIndex = 106
        Me.CtlCollapse1.UseAutoSize = True
        '
        'pnlPlaneInner
        '
        Me.pnlPlaneInner.AutoSize = True
        Me.pnlPlaneInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlPlaneInner.Controls.Add(Me.pnlApplyPlane)
        Me.pnlPlaneInner.Controls.Add(Me.AssocPanel)
        Me.pnlPlaneInner.Controls.Add(Me.RegionPanel)
        Me.pnlPlaneInner.Controls.Add(Me.pnlPlaneSW)
        Me.pnlPlaneInner.Location = New System.Drawing.Point(9, 23)
        Me.pnlPlaneInner.MinimumSize = New System.Drawing.Size(270, 0)
        Me.pnlPlaneInner.Name = "pnlPlaneInner"
        Me.pnlPlaneInner.Size = New System.Drawing.Size(270, 386)
        Me.pnlPlaneInner.TabIndex = 79
        '
        'pnlApplyPlane
        '
        Me.pnlApplyPlane.Controls.Add(Me.ApplyPlaneButton)
        Me.pnlApplyPlane.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyPlane.Location = New System.Drawing.Point(0, 349)
        Me.pnlApplyPlane.Name = "pnlApplyPlane"
        Me.pnlApplyPlane.Size = New System.Drawing.Size(270, 37)
        Me.pnlApplyPlane.TabIndex = 78
        '
        'pnlPlaneSW
        '
        Me.pnlPlaneSW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPlaneSW.Controls.Add(Me.AssocRadioButton)
        Me.pnlPlaneSW.Controls.Add(Me.RegionRadioButton)
        Me.pnlPlaneSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPlaneSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlaneSW.Name = "pnlPlaneSW"
        Me.pnlPlaneSW.Size = New System.Drawing.Size(270, 33)
        Me.pnlPlaneSW.TabIndex = 0
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Data"
        Me.CtlCollapse2.Controls.Add(Me.ApplyDataButton)
        Me.CtlCollapse2.Controls.Add(Me.PropertyGroupBox)
        Me.CtlCollapse2.Controls.Add(Me.InletCondGroupBox)
        Me.CtlCollapse2.Controls.Add(Me.FlowDirGroupBox)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 530)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(743, 313)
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
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 843)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(743, 195)
        Me.CtlCollapse3.TabIndex = 108
        Me.CtlCollapse3.UseAutoSize = False
        '
        'formHeatEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.CtlCollapse3)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formHeatEx"
        Me.Size = New System.Drawing.Size(743, 1119)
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
        Me.InletCondGroupBox.ResumeLayout(False)
        Me.InletCondGroupBox.PerformLayout()
        Me.FromHXPanel.ResumeLayout(False)
        Me.FromHXPanel.PerformLayout()
        Me.TempPanel.ResumeLayout(False)
        Me.TempPanel.PerformLayout()
        Me.FlowDirGroupBox.ResumeLayout(False)
        Me.FlowDirGroupBox.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PropertyGroupBox.ResumeLayout(False)
        Me.PropertyGroupBox.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.BlockPanel.ResumeLayout(False)
        Me.BlockPanel.PerformLayout()
        Me.SurfPanel.ResumeLayout(False)
        Me.SurfPanel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlSurfBlockSW.ResumeLayout(False)
        Me.pnlSurfBlockSW.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.pnlPlaneInner.ResumeLayout(False)
        Me.pnlPlaneInner.PerformLayout()
        Me.pnlApplyPlane.ResumeLayout(False)
        Me.pnlPlaneSW.ResumeLayout(False)
        Me.pnlPlaneSW.PerformLayout()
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
    Friend WithEvents AssocPanel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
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
    Friend WithEvents InletCondGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FlowDirGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PropertyGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents SpHeatMyTextbox As ElectroFlo.MyTextbox
    Friend WithEvents MassFlowRateMyTextbox As ElectroFlo.MyTextbox
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend WithEvents HeatTransMyTextbox As ElectroFlo.MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FlowNegRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FlowPosRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FromOtherRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OpenRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TempPanel As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    Friend WithEvents TempMyTextbox As ElectroFlo.MyTextbox
    Friend WithEvents FromHXPanel As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboHeatEx As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EffNegRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents EffPosRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BlockPanel As System.Windows.Forms.Panel
    Friend WithEvents SurfPanel As System.Windows.Forms.Panel
    Friend WithEvents BlockMyTextbox As ElectroFlo.MyTextbox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents BlockRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SurfaceRadioButton As System.Windows.Forms.RadioButton

#Region "   FRM HEAT EXCHANGER"

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse3 As ElectroFlo.ctlCollapse
    Friend WithEvents pnlSurfBlockSW As System.Windows.Forms.Panel
    Friend WithEvents pnlPlaneInner As System.Windows.Forms.Panel
    Friend WithEvents pnlApplyPlane As System.Windows.Forms.Panel
    Friend WithEvents pnlPlaneSW As System.Windows.Forms.Panel


#End Region


End Class
