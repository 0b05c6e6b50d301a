<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formNode
    Inherits ElectroFlo.ControlTemplate

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton()
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.HidePanel = New System.Windows.Forms.Panel()
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.HideCheckBox = New System.Windows.Forms.CheckBox()
        Me.NameListBox = New System.Windows.Forms.ListBox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.cboCrdFrm = New System.Windows.Forms.ComboBox()
        Me.ApplyCrdFrmButton = New System.Windows.Forms.Button()
        Me.pnlTemp = New System.Windows.Forms.Panel()
        Me.pnlVariableTemp = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsTemp = New ElectroFlo.ctrlTabFuns()
        Me.pnlConstTemp = New System.Windows.Forms.Panel()
        Me.txtTemperature = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.pnlTempDataSW = New System.Windows.Forms.Panel()
        Me.rdbVariableTemp = New System.Windows.Forms.RadioButton()
        Me.rdbConstTemp = New System.Windows.Forms.RadioButton()
        Me.pnlVariableHeat = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsHeat = New ElectroFlo.ctrlTabFuns()
        Me.pnlConstHeat = New System.Windows.Forms.Panel()
        Me.txtHeat = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.pnlHeatSW = New System.Windows.Forms.Panel()
        Me.rdbVariableHeat = New System.Windows.Forms.RadioButton()
        Me.rdbConstHeat = New System.Windows.Forms.RadioButton()
        Me.pnlFixedTempSW = New System.Windows.Forms.Panel()
        Me.chkFixedTemp = New System.Windows.Forms.CheckBox()
        Me.pnlCapMassOrVol = New System.Windows.Forms.Panel()
        Me.MassSpHeatRadioButton = New System.Windows.Forms.RadioButton()
        Me.VolMatRadioButton = New System.Windows.Forms.RadioButton()
        Me.VolMatPanel = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VolumeTextBox = New ElectroFlo.MyTextbox()
        Me.pnlMassSpHeat = New System.Windows.Forms.Panel()
        Me.UnitLabelMass = New GlbUtilityE.UnitLabel()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SpecificHeatTextBox = New ElectroFlo.MyTextbox()
        Me.MassTextBox = New ElectroFlo.MyTextbox()
        Me.chkCapacitance = New System.Windows.Forms.CheckBox()
        Me.ApplyCapButton = New System.Windows.Forms.Button()
        Me.ApplyLocationButton = New System.Windows.Forms.Button()
        Me.XTextBox = New ElectroFlo.MyTextbox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.ZTextBox = New ElectroFlo.MyTextbox()
        Me.YTextBox = New ElectroFlo.MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.pnlCollapseBar = New System.Windows.Forms.Panel()
        Me.pnlCopyMove = New ElectroFlo.ctlCollapse()
        Me.btnCopyMove = New System.Windows.Forms.Button()
        Me.CtlCopyMove1 = New ElectroFlo.ctlCopyMove()
        Me.pnlRefCoord = New ElectroFlo.ctlCollapse()
        Me.pnlCrdInner = New System.Windows.Forms.Panel()
        Me.pnlCrdApply = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlElectricalBC = New ElectroFlo.ctlCollapse()
        Me.pnlElecBCInner = New System.Windows.Forms.Panel()
        Me.pnlApplyElecBC = New System.Windows.Forms.Panel()
        Me.btnApplyElecBC = New System.Windows.Forms.Button()
        Me.pnlVoltage = New System.Windows.Forms.Panel()
        Me.pnlVoltageVar = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsVoltage = New ElectroFlo.ctrlTabFuns()
        Me.pnlVoltageConst = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVoltage = New System.Windows.Forms.TextBox()
        Me.pnlVoltageSW = New System.Windows.Forms.Panel()
        Me.rdbVarVolt = New System.Windows.Forms.RadioButton()
        Me.rdbConstVolt = New System.Windows.Forms.RadioButton()
        Me.pnlCurrent = New System.Windows.Forms.Panel()
        Me.pnlCurrentVar = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsCurrent = New ElectroFlo.ctrlTabFuns()
        Me.pnlCurrentConst = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCurrent = New System.Windows.Forms.TextBox()
        Me.pnlCurrentSW = New System.Windows.Forms.Panel()
        Me.rdbVarCurrent = New System.Windows.Forms.RadioButton()
        Me.rdbConstCur = New System.Windows.Forms.RadioButton()
        Me.pnlCurrVolt = New System.Windows.Forms.Panel()
        Me.rdbVoltage = New System.Windows.Forms.RadioButton()
        Me.rdbCurrent = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSetElectricalBC = New System.Windows.Forms.CheckBox()
        Me.pnlCapacitance = New ElectroFlo.ctlCollapse()
        Me.pnlCapInner = New System.Windows.Forms.Panel()
        Me.pnlCapApply = New System.Windows.Forms.Panel()
        Me.pnlHeat = New System.Windows.Forms.Panel()
        Me.pnlCapSW = New System.Windows.Forms.Panel()
        Me.pnlGraphicalLoc = New ElectroFlo.ctlCollapse()
        Me.pnlGraphInner = New System.Windows.Forms.Panel()
        Me.pnlGraphApply = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkExternal = New System.Windows.Forms.CheckBox()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.pnlTemp.SuspendLayout()
        Me.pnlVariableTemp.SuspendLayout()
        Me.pnlConstTemp.SuspendLayout()
        Me.pnlTempDataSW.SuspendLayout()
        Me.pnlVariableHeat.SuspendLayout()
        Me.pnlConstHeat.SuspendLayout()
        Me.pnlHeatSW.SuspendLayout()
        Me.pnlFixedTempSW.SuspendLayout()
        Me.pnlCapMassOrVol.SuspendLayout()
        Me.VolMatPanel.SuspendLayout()
        Me.pnlMassSpHeat.SuspendLayout()
        Me.pnlCollapseBar.SuspendLayout()
        Me.pnlCopyMove.SuspendLayout()
        Me.pnlRefCoord.SuspendLayout()
        Me.pnlCrdInner.SuspendLayout()
        Me.pnlCrdApply.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlElectricalBC.SuspendLayout()
        Me.pnlElecBCInner.SuspendLayout()
        Me.pnlApplyElecBC.SuspendLayout()
        Me.pnlVoltage.SuspendLayout()
        Me.pnlVoltageVar.SuspendLayout()
        Me.pnlVoltageConst.SuspendLayout()
        Me.pnlVoltageSW.SuspendLayout()
        Me.pnlCurrent.SuspendLayout()
        Me.pnlCurrentVar.SuspendLayout()
        Me.pnlCurrentConst.SuspendLayout()
        Me.pnlCurrentSW.SuspendLayout()
        Me.pnlCurrVolt.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlCapacitance.SuspendLayout()
        Me.pnlCapInner.SuspendLayout()
        Me.pnlCapApply.SuspendLayout()
        Me.pnlHeat.SuspendLayout()
        Me.pnlCapSW.SuspendLayout()
        Me.pnlGraphicalLoc.SuspendLayout()
        Me.pnlGraphInner.SuspendLayout()
        Me.pnlGraphApply.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NamePanel
        '
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Location = New System.Drawing.Point(9, 39)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(233, 27)
        Me.NamePanel.TabIndex = 89
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(83, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 75
        Me.NameTextBox.Text = "Node_1"
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(24, 5)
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
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(299, 39)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(280, 100)
        Me.ListPanel.TabIndex = 86
        Me.ListPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Controls.Add(Me.HideCheckBox)
        Me.HidePanel.Location = New System.Drawing.Point(5, 73)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(272, 24)
        Me.HidePanel.TabIndex = 77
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
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(201, 0)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(61, 22)
        Me.DeleteButton.TabIndex = 4
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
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
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(3, 2)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.Size = New System.Drawing.Size(272, 69)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 76
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1880)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(282, 39)
        Me.BottomPanel.TabIndex = 90
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(141, 7)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(77, 25)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(54, 7)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(77, 25)
        Me.ApplyButton.TabIndex = 12
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'cboCrdFrm
        '
        Me.cboCrdFrm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCrdFrm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCrdFrm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCrdFrm.FormattingEnabled = True
        Me.cboCrdFrm.Location = New System.Drawing.Point(81, 3)
        Me.cboCrdFrm.Name = "cboCrdFrm"
        Me.cboCrdFrm.Size = New System.Drawing.Size(121, 21)
        Me.cboCrdFrm.Sorted = True
        Me.cboCrdFrm.TabIndex = 1
        '
        'ApplyCrdFrmButton
        '
        Me.ApplyCrdFrmButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyCrdFrmButton.Location = New System.Drawing.Point(103, 3)
        Me.ApplyCrdFrmButton.Name = "ApplyCrdFrmButton"
        Me.ApplyCrdFrmButton.Size = New System.Drawing.Size(76, 21)
        Me.ApplyCrdFrmButton.TabIndex = 13
        Me.ApplyCrdFrmButton.Text = "Apply"
        Me.ApplyCrdFrmButton.UseVisualStyleBackColor = False
        '
        'pnlTemp
        '
        Me.pnlTemp.AutoSize = True
        Me.pnlTemp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTemp.Controls.Add(Me.pnlVariableTemp)
        Me.pnlTemp.Controls.Add(Me.pnlConstTemp)
        Me.pnlTemp.Controls.Add(Me.pnlTempDataSW)
        Me.pnlTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTemp.Location = New System.Drawing.Point(0, 211)
        Me.pnlTemp.Name = "pnlTemp"
        Me.pnlTemp.Size = New System.Drawing.Size(282, 251)
        Me.pnlTemp.TabIndex = 93
        Me.pnlTemp.Visible = False
        '
        'pnlVariableTemp
        '
        Me.pnlVariableTemp.Controls.Add(Me.CtrlTabFunsTemp)
        Me.pnlVariableTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVariableTemp.Location = New System.Drawing.Point(0, 57)
        Me.pnlVariableTemp.Name = "pnlVariableTemp"
        Me.pnlVariableTemp.Size = New System.Drawing.Size(282, 194)
        Me.pnlVariableTemp.TabIndex = 98
        Me.pnlVariableTemp.Visible = False
        '
        'CtrlTabFunsTemp
        '
        Me.CtrlTabFunsTemp.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsTemp.Location = New System.Drawing.Point(14, 14)
        Me.CtrlTabFunsTemp.Name = "CtrlTabFunsTemp"
        Me.CtrlTabFunsTemp.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsTemp.TabIndex = 95
        '
        'pnlConstTemp
        '
        Me.pnlConstTemp.Controls.Add(Me.txtTemperature)
        Me.pnlConstTemp.Controls.Add(Me.Label5)
        Me.pnlConstTemp.Controls.Add(Me.UnitLabel1)
        Me.pnlConstTemp.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConstTemp.Location = New System.Drawing.Point(0, 28)
        Me.pnlConstTemp.Name = "pnlConstTemp"
        Me.pnlConstTemp.Size = New System.Drawing.Size(282, 29)
        Me.pnlConstTemp.TabIndex = 97
        '
        'txtTemperature
        '
        Me.txtTemperature.Location = New System.Drawing.Point(113, 3)
        Me.txtTemperature.Name = "txtTemperature"
        Me.txtTemperature.Size = New System.Drawing.Size(86, 20)
        Me.txtTemperature.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Temperature"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(205, 6)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(40, 13)
        Me.UnitLabel1.TabIndex = 92
        Me.UnitLabel1.Text = "Celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'pnlTempDataSW
        '
        Me.pnlTempDataSW.Controls.Add(Me.rdbVariableTemp)
        Me.pnlTempDataSW.Controls.Add(Me.rdbConstTemp)
        Me.pnlTempDataSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTempDataSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlTempDataSW.Name = "pnlTempDataSW"
        Me.pnlTempDataSW.Size = New System.Drawing.Size(282, 28)
        Me.pnlTempDataSW.TabIndex = 95
        '
        'rdbVariableTemp
        '
        Me.rdbVariableTemp.AutoSize = True
        Me.rdbVariableTemp.Location = New System.Drawing.Point(145, 6)
        Me.rdbVariableTemp.Name = "rdbVariableTemp"
        Me.rdbVariableTemp.Size = New System.Drawing.Size(93, 17)
        Me.rdbVariableTemp.TabIndex = 85
        Me.rdbVariableTemp.Text = "Variable Temp"
        Me.rdbVariableTemp.UseVisualStyleBackColor = True
        '
        'rdbConstTemp
        '
        Me.rdbConstTemp.AutoSize = True
        Me.rdbConstTemp.Checked = True
        Me.rdbConstTemp.Location = New System.Drawing.Point(20, 5)
        Me.rdbConstTemp.Name = "rdbConstTemp"
        Me.rdbConstTemp.Size = New System.Drawing.Size(82, 17)
        Me.rdbConstTemp.TabIndex = 84
        Me.rdbConstTemp.TabStop = True
        Me.rdbConstTemp.Text = "Const Temp"
        Me.rdbConstTemp.UseVisualStyleBackColor = True
        '
        'pnlVariableHeat
        '
        Me.pnlVariableHeat.Controls.Add(Me.CtrlTabFunsHeat)
        Me.pnlVariableHeat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVariableHeat.Location = New System.Drawing.Point(0, 55)
        Me.pnlVariableHeat.Name = "pnlVariableHeat"
        Me.pnlVariableHeat.Size = New System.Drawing.Size(282, 196)
        Me.pnlVariableHeat.TabIndex = 98
        Me.pnlVariableHeat.Visible = False
        '
        'CtrlTabFunsHeat
        '
        Me.CtrlTabFunsHeat.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsHeat.Location = New System.Drawing.Point(14, 14)
        Me.CtrlTabFunsHeat.Name = "CtrlTabFunsHeat"
        Me.CtrlTabFunsHeat.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsHeat.TabIndex = 95
        '
        'pnlConstHeat
        '
        Me.pnlConstHeat.Controls.Add(Me.txtHeat)
        Me.pnlConstHeat.Controls.Add(Me.Label6)
        Me.pnlConstHeat.Controls.Add(Me.UnitLabel2)
        Me.pnlConstHeat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConstHeat.Location = New System.Drawing.Point(0, 28)
        Me.pnlConstHeat.Name = "pnlConstHeat"
        Me.pnlConstHeat.Size = New System.Drawing.Size(282, 27)
        Me.pnlConstHeat.TabIndex = 97
        '
        'txtHeat
        '
        Me.txtHeat.Location = New System.Drawing.Point(113, 4)
        Me.txtHeat.Name = "txtHeat"
        Me.txtHeat.Size = New System.Drawing.Size(86, 20)
        Me.txtHeat.TabIndex = 1
        Me.txtHeat.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Heat"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(205, 7)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(40, 13)
        Me.UnitLabel2.TabIndex = 92
        Me.UnitLabel2.Text = "Celsius"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Power
        '
        'pnlHeatSW
        '
        Me.pnlHeatSW.Controls.Add(Me.rdbVariableHeat)
        Me.pnlHeatSW.Controls.Add(Me.rdbConstHeat)
        Me.pnlHeatSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeatSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeatSW.Name = "pnlHeatSW"
        Me.pnlHeatSW.Size = New System.Drawing.Size(282, 28)
        Me.pnlHeatSW.TabIndex = 95
        '
        'rdbVariableHeat
        '
        Me.rdbVariableHeat.AutoSize = True
        Me.rdbVariableHeat.Location = New System.Drawing.Point(159, 6)
        Me.rdbVariableHeat.Name = "rdbVariableHeat"
        Me.rdbVariableHeat.Size = New System.Drawing.Size(89, 17)
        Me.rdbVariableHeat.TabIndex = 85
        Me.rdbVariableHeat.Text = "Variable Heat"
        Me.rdbVariableHeat.UseVisualStyleBackColor = True
        '
        'rdbConstHeat
        '
        Me.rdbConstHeat.AutoSize = True
        Me.rdbConstHeat.Checked = True
        Me.rdbConstHeat.Location = New System.Drawing.Point(34, 5)
        Me.rdbConstHeat.Name = "rdbConstHeat"
        Me.rdbConstHeat.Size = New System.Drawing.Size(78, 17)
        Me.rdbConstHeat.TabIndex = 84
        Me.rdbConstHeat.TabStop = True
        Me.rdbConstHeat.Text = "Const Heat"
        Me.rdbConstHeat.UseVisualStyleBackColor = True
        '
        'pnlFixedTempSW
        '
        Me.pnlFixedTempSW.Controls.Add(Me.chkFixedTemp)
        Me.pnlFixedTempSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFixedTempSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlFixedTempSW.Name = "pnlFixedTempSW"
        Me.pnlFixedTempSW.Size = New System.Drawing.Size(282, 28)
        Me.pnlFixedTempSW.TabIndex = 96
        '
        'chkFixedTemp
        '
        Me.chkFixedTemp.AutoSize = True
        Me.chkFixedTemp.Location = New System.Drawing.Point(84, 7)
        Me.chkFixedTemp.Name = "chkFixedTemp"
        Me.chkFixedTemp.Size = New System.Drawing.Size(114, 17)
        Me.chkFixedTemp.TabIndex = 0
        Me.chkFixedTemp.Text = "Fixed Temperature"
        Me.chkFixedTemp.UseVisualStyleBackColor = True
        '
        'pnlCapMassOrVol
        '
        Me.pnlCapMassOrVol.AutoSize = True
        Me.pnlCapMassOrVol.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCapMassOrVol.Controls.Add(Me.MassSpHeatRadioButton)
        Me.pnlCapMassOrVol.Controls.Add(Me.VolMatRadioButton)
        Me.pnlCapMassOrVol.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCapMassOrVol.Location = New System.Drawing.Point(0, 71)
        Me.pnlCapMassOrVol.Name = "pnlCapMassOrVol"
        Me.pnlCapMassOrVol.Size = New System.Drawing.Size(282, 24)
        Me.pnlCapMassOrVol.TabIndex = 15
        Me.pnlCapMassOrVol.Visible = False
        '
        'MassSpHeatRadioButton
        '
        Me.MassSpHeatRadioButton.AutoSize = True
        Me.MassSpHeatRadioButton.Checked = True
        Me.MassSpHeatRadioButton.Location = New System.Drawing.Point(22, 4)
        Me.MassSpHeatRadioButton.Name = "MassSpHeatRadioButton"
        Me.MassSpHeatRadioButton.Size = New System.Drawing.Size(120, 17)
        Me.MassSpHeatRadioButton.TabIndex = 9
        Me.MassSpHeatRadioButton.TabStop = True
        Me.MassSpHeatRadioButton.Text = "Mass, Specific Heat"
        Me.MassSpHeatRadioButton.UseVisualStyleBackColor = True
        Me.MassSpHeatRadioButton.Visible = False
        '
        'VolMatRadioButton
        '
        Me.VolMatRadioButton.AutoSize = True
        Me.VolMatRadioButton.Location = New System.Drawing.Point(157, 4)
        Me.VolMatRadioButton.Name = "VolMatRadioButton"
        Me.VolMatRadioButton.Size = New System.Drawing.Size(103, 17)
        Me.VolMatRadioButton.TabIndex = 10
        Me.VolMatRadioButton.Text = "Volume, Material"
        Me.VolMatRadioButton.UseVisualStyleBackColor = True
        Me.VolMatRadioButton.Visible = False
        '
        'VolMatPanel
        '
        Me.VolMatPanel.Controls.Add(Me.Label7)
        Me.VolMatPanel.Controls.Add(Me.UnitLabel3)
        Me.VolMatPanel.Controls.Add(Me.cboMat)
        Me.VolMatPanel.Controls.Add(Me.Label3)
        Me.VolMatPanel.Controls.Add(Me.Label4)
        Me.VolMatPanel.Controls.Add(Me.VolumeTextBox)
        Me.VolMatPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.VolMatPanel.Location = New System.Drawing.Point(0, 153)
        Me.VolMatPanel.Name = "VolMatPanel"
        Me.VolMatPanel.Size = New System.Drawing.Size(282, 58)
        Me.VolMatPanel.TabIndex = 12
        Me.VolMatPanel.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(188, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 13)
        Me.Label7.TabIndex = 93
        Me.Label7.Text = "cub"
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(218, 9)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(40, 13)
        Me.UnitLabel3.TabIndex = 92
        Me.UnitLabel3.Text = "Celsius"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'cboMat
        '
        Me.cboMat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboMat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(97, 32)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(108, 21)
        Me.cboMat.Sorted = True
        Me.cboMat.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Material"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Volume"
        '
        'VolumeTextBox
        '
        Me.VolumeTextBox.Location = New System.Drawing.Point(97, 6)
        Me.VolumeTextBox.Name = "VolumeTextBox"
        Me.VolumeTextBox.Size = New System.Drawing.Size(86, 20)
        Me.VolumeTextBox.TabIndex = 0
        '
        'pnlMassSpHeat
        '
        Me.pnlMassSpHeat.Controls.Add(Me.UnitLabelMass)
        Me.pnlMassSpHeat.Controls.Add(Me.UnitLabel4)
        Me.pnlMassSpHeat.Controls.Add(Me.Label2)
        Me.pnlMassSpHeat.Controls.Add(Me.Label1)
        Me.pnlMassSpHeat.Controls.Add(Me.SpecificHeatTextBox)
        Me.pnlMassSpHeat.Controls.Add(Me.MassTextBox)
        Me.pnlMassSpHeat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMassSpHeat.Location = New System.Drawing.Point(0, 95)
        Me.pnlMassSpHeat.Name = "pnlMassSpHeat"
        Me.pnlMassSpHeat.Size = New System.Drawing.Size(282, 58)
        Me.pnlMassSpHeat.TabIndex = 11
        Me.pnlMassSpHeat.Visible = False
        '
        'UnitLabelMass
        '
        Me.UnitLabelMass.AutoSize = True
        Me.UnitLabelMass.Location = New System.Drawing.Point(203, 9)
        Me.UnitLabelMass.Name = "UnitLabelMass"
        Me.UnitLabelMass.Size = New System.Drawing.Size(19, 13)
        Me.UnitLabelMass.TabIndex = 92
        Me.UnitLabelMass.Text = "kg"
        Me.UnitLabelMass.unitType = GlbUnitE.EnumUnitE.Mass
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(203, 35)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(40, 13)
        Me.UnitLabel4.TabIndex = 92
        Me.UnitLabel4.Text = "Celsius"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Specific_Heat
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Specific Heat"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Mass"
        '
        'SpecificHeatTextBox
        '
        Me.SpecificHeatTextBox.Location = New System.Drawing.Point(111, 32)
        Me.SpecificHeatTextBox.Name = "SpecificHeatTextBox"
        Me.SpecificHeatTextBox.Size = New System.Drawing.Size(86, 20)
        Me.SpecificHeatTextBox.TabIndex = 0
        '
        'MassTextBox
        '
        Me.MassTextBox.Location = New System.Drawing.Point(111, 6)
        Me.MassTextBox.Name = "MassTextBox"
        Me.MassTextBox.Size = New System.Drawing.Size(86, 20)
        Me.MassTextBox.TabIndex = 0
        '
        'chkCapacitance
        '
        Me.chkCapacitance.AutoSize = True
        Me.chkCapacitance.Location = New System.Drawing.Point(98, 12)
        Me.chkCapacitance.Name = "chkCapacitance"
        Me.chkCapacitance.Size = New System.Drawing.Size(86, 17)
        Me.chkCapacitance.TabIndex = 8
        Me.chkCapacitance.Text = "Capacitance"
        Me.chkCapacitance.UseVisualStyleBackColor = True
        '
        'ApplyCapButton
        '
        Me.ApplyCapButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyCapButton.Location = New System.Drawing.Point(103, 13)
        Me.ApplyCapButton.Name = "ApplyCapButton"
        Me.ApplyCapButton.Size = New System.Drawing.Size(76, 21)
        Me.ApplyCapButton.TabIndex = 14
        Me.ApplyCapButton.Text = "Apply"
        Me.ApplyCapButton.UseVisualStyleBackColor = False
        '
        'ApplyLocationButton
        '
        Me.ApplyLocationButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyLocationButton.Location = New System.Drawing.Point(99, 7)
        Me.ApplyLocationButton.Name = "ApplyLocationButton"
        Me.ApplyLocationButton.Size = New System.Drawing.Size(76, 21)
        Me.ApplyLocationButton.TabIndex = 14
        Me.ApplyLocationButton.Text = "Apply"
        Me.ApplyLocationButton.UseVisualStyleBackColor = False
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(33, 4)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(51, 20)
        Me.XTextBox.TabIndex = 8
        Me.XTextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(13, 7)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 9
        Me.XLabel.Text = "X"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(203, 4)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(51, 20)
        Me.ZTextBox.TabIndex = 13
        Me.ZTextBox.Text = "0"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(118, 4)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(51, 20)
        Me.YTextBox.TabIndex = 12
        Me.YTextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(98, 7)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 10
        Me.YLabel.Text = "Y"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(183, 7)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 11
        Me.ZLabel.Text = "Z"
        '
        'pnlCollapseBar
        '
        Me.pnlCollapseBar.AutoSize = True
        Me.pnlCollapseBar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCollapseBar.Controls.Add(Me.BottomPanel)
        Me.pnlCollapseBar.Controls.Add(Me.pnlCopyMove)
        Me.pnlCollapseBar.Controls.Add(Me.pnlRefCoord)
        Me.pnlCollapseBar.Controls.Add(Me.pnlElectricalBC)
        Me.pnlCollapseBar.Controls.Add(Me.pnlCapacitance)
        Me.pnlCollapseBar.Controls.Add(Me.pnlGraphicalLoc)
        Me.pnlCollapseBar.Location = New System.Drawing.Point(9, 73)
        Me.pnlCollapseBar.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCollapseBar.Name = "pnlCollapseBar"
        Me.pnlCollapseBar.Size = New System.Drawing.Size(282, 1919)
        Me.pnlCollapseBar.TabIndex = 93
        '
        'pnlCopyMove
        '
        Me.pnlCopyMove.AllowDrop = True
        Me.pnlCopyMove.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlCopyMove.CaptionTitle = "Copy / Move"
        Me.pnlCopyMove.Controls.Add(Me.btnCopyMove)
        Me.pnlCopyMove.Controls.Add(Me.CtlCopyMove1)
        Me.pnlCopyMove.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCopyMove.Location = New System.Drawing.Point(0, 1685)
        Me.pnlCopyMove.Name = "pnlCopyMove"
        Me.pnlCopyMove.Size = New System.Drawing.Size(282, 195)
        Me.pnlCopyMove.TabIndex = 3
        Me.pnlCopyMove.UseAutoSize = False
        Me.pnlCopyMove.Visible = False
        '
        'btnCopyMove
        '
        Me.btnCopyMove.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCopyMove.Location = New System.Drawing.Point(93, 166)
        Me.btnCopyMove.Name = "btnCopyMove"
        Me.btnCopyMove.Size = New System.Drawing.Size(99, 22)
        Me.btnCopyMove.TabIndex = 58
        Me.btnCopyMove.Text = "Copy/Move"
        Me.btnCopyMove.UseVisualStyleBackColor = False
        '
        'CtlCopyMove1
        '
        Me.CtlCopyMove1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCopyMove1.Location = New System.Drawing.Point(33, 28)
        Me.CtlCopyMove1.Name = "CtlCopyMove1"
        Me.CtlCopyMove1.Size = New System.Drawing.Size(219, 132)
        Me.CtlCopyMove1.TabIndex = 57
        '
        'pnlRefCoord
        '
        Me.pnlRefCoord.AllowDrop = True
        Me.pnlRefCoord.AutoSize = True
        Me.pnlRefCoord.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRefCoord.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlRefCoord.CaptionTitle = "Reference Coordinate Frame"
        Me.pnlRefCoord.Controls.Add(Me.pnlCrdInner)
        Me.pnlRefCoord.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRefCoord.Location = New System.Drawing.Point(0, 1592)
        Me.pnlRefCoord.Name = "pnlRefCoord"
        Me.pnlRefCoord.Size = New System.Drawing.Size(282, 93)
        Me.pnlRefCoord.TabIndex = 2
        Me.pnlRefCoord.UseAutoSize = True
        '
        'pnlCrdInner
        '
        Me.pnlCrdInner.AutoSize = True
        Me.pnlCrdInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCrdInner.Controls.Add(Me.pnlCrdApply)
        Me.pnlCrdInner.Controls.Add(Me.Panel2)
        Me.pnlCrdInner.Location = New System.Drawing.Point(3, 22)
        Me.pnlCrdInner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCrdInner.Name = "pnlCrdInner"
        Me.pnlCrdInner.Size = New System.Drawing.Size(282, 68)
        Me.pnlCrdInner.TabIndex = 1
        '
        'pnlCrdApply
        '
        Me.pnlCrdApply.Controls.Add(Me.ApplyCrdFrmButton)
        Me.pnlCrdApply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCrdApply.Location = New System.Drawing.Point(0, 38)
        Me.pnlCrdApply.Name = "pnlCrdApply"
        Me.pnlCrdApply.Size = New System.Drawing.Size(282, 30)
        Me.pnlCrdApply.TabIndex = 1
        Me.pnlCrdApply.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cboCrdFrm)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(282, 38)
        Me.Panel2.TabIndex = 0
        '
        'pnlElectricalBC
        '
        Me.pnlElectricalBC.AllowDrop = True
        Me.pnlElectricalBC.AutoSize = True
        Me.pnlElectricalBC.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlElectricalBC.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlElectricalBC.CaptionTitle = "Electrical Boundary Condition"
        Me.pnlElectricalBC.Controls.Add(Me.pnlElecBCInner)
        Me.pnlElectricalBC.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlElectricalBC.Location = New System.Drawing.Point(0, 908)
        Me.pnlElectricalBC.Name = "pnlElectricalBC"
        Me.pnlElectricalBC.Size = New System.Drawing.Size(282, 684)
        Me.pnlElectricalBC.TabIndex = 94
        Me.pnlElectricalBC.UseAutoSize = False
        '
        'pnlElecBCInner
        '
        Me.pnlElecBCInner.AutoSize = True
        Me.pnlElecBCInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlElecBCInner.Controls.Add(Me.pnlApplyElecBC)
        Me.pnlElecBCInner.Controls.Add(Me.pnlVoltage)
        Me.pnlElecBCInner.Controls.Add(Me.pnlCurrent)
        Me.pnlElecBCInner.Controls.Add(Me.pnlCurrVolt)
        Me.pnlElecBCInner.Controls.Add(Me.Panel3)
        Me.pnlElecBCInner.Location = New System.Drawing.Point(3, 22)
        Me.pnlElecBCInner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlElecBCInner.Name = "pnlElecBCInner"
        Me.pnlElecBCInner.Size = New System.Drawing.Size(282, 659)
        Me.pnlElecBCInner.TabIndex = 2
        '
        'pnlApplyElecBC
        '
        Me.pnlApplyElecBC.Controls.Add(Me.btnApplyElecBC)
        Me.pnlApplyElecBC.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyElecBC.Location = New System.Drawing.Point(0, 625)
        Me.pnlApplyElecBC.Name = "pnlApplyElecBC"
        Me.pnlApplyElecBC.Size = New System.Drawing.Size(282, 34)
        Me.pnlApplyElecBC.TabIndex = 5
        Me.pnlApplyElecBC.Visible = False
        '
        'btnApplyElecBC
        '
        Me.btnApplyElecBC.Location = New System.Drawing.Point(104, 3)
        Me.btnApplyElecBC.Name = "btnApplyElecBC"
        Me.btnApplyElecBC.Size = New System.Drawing.Size(75, 23)
        Me.btnApplyElecBC.TabIndex = 0
        Me.btnApplyElecBC.Text = "Apply"
        Me.btnApplyElecBC.UseVisualStyleBackColor = True
        '
        'pnlVoltage
        '
        Me.pnlVoltage.AutoSize = True
        Me.pnlVoltage.Controls.Add(Me.pnlVoltageVar)
        Me.pnlVoltage.Controls.Add(Me.pnlVoltageConst)
        Me.pnlVoltage.Controls.Add(Me.pnlVoltageSW)
        Me.pnlVoltage.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVoltage.Location = New System.Drawing.Point(0, 344)
        Me.pnlVoltage.Name = "pnlVoltage"
        Me.pnlVoltage.Size = New System.Drawing.Size(282, 281)
        Me.pnlVoltage.TabIndex = 5
        '
        'pnlVoltageVar
        '
        Me.pnlVoltageVar.Controls.Add(Me.CtrlTabFunsVoltage)
        Me.pnlVoltageVar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVoltageVar.Location = New System.Drawing.Point(0, 64)
        Me.pnlVoltageVar.Name = "pnlVoltageVar"
        Me.pnlVoltageVar.Size = New System.Drawing.Size(282, 217)
        Me.pnlVoltageVar.TabIndex = 2
        Me.pnlVoltageVar.Visible = False
        '
        'CtrlTabFunsVoltage
        '
        Me.CtrlTabFunsVoltage.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsVoltage.Location = New System.Drawing.Point(14, 16)
        Me.CtrlTabFunsVoltage.Name = "CtrlTabFunsVoltage"
        Me.CtrlTabFunsVoltage.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsVoltage.TabIndex = 5
        '
        'pnlVoltageConst
        '
        Me.pnlVoltageConst.Controls.Add(Me.Label9)
        Me.pnlVoltageConst.Controls.Add(Me.txtVoltage)
        Me.pnlVoltageConst.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVoltageConst.Location = New System.Drawing.Point(0, 31)
        Me.pnlVoltageConst.Name = "pnlVoltageConst"
        Me.pnlVoltageConst.Size = New System.Drawing.Size(282, 33)
        Me.pnlVoltageConst.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(66, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Voltage"
        '
        'txtVoltage
        '
        Me.txtVoltage.Location = New System.Drawing.Point(119, 6)
        Me.txtVoltage.Name = "txtVoltage"
        Me.txtVoltage.Size = New System.Drawing.Size(100, 20)
        Me.txtVoltage.TabIndex = 0
        Me.txtVoltage.Text = "0"
        '
        'pnlVoltageSW
        '
        Me.pnlVoltageSW.Controls.Add(Me.rdbVarVolt)
        Me.pnlVoltageSW.Controls.Add(Me.rdbConstVolt)
        Me.pnlVoltageSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVoltageSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlVoltageSW.Name = "pnlVoltageSW"
        Me.pnlVoltageSW.Size = New System.Drawing.Size(282, 31)
        Me.pnlVoltageSW.TabIndex = 0
        '
        'rdbVarVolt
        '
        Me.rdbVarVolt.AutoSize = True
        Me.rdbVarVolt.Location = New System.Drawing.Point(144, 6)
        Me.rdbVarVolt.Name = "rdbVarVolt"
        Me.rdbVarVolt.Size = New System.Drawing.Size(102, 17)
        Me.rdbVarVolt.TabIndex = 0
        Me.rdbVarVolt.Text = "Variable Voltage"
        Me.rdbVarVolt.UseVisualStyleBackColor = True
        '
        'rdbConstVolt
        '
        Me.rdbConstVolt.AutoSize = True
        Me.rdbConstVolt.Checked = True
        Me.rdbConstVolt.Location = New System.Drawing.Point(22, 6)
        Me.rdbConstVolt.Name = "rdbConstVolt"
        Me.rdbConstVolt.Size = New System.Drawing.Size(106, 17)
        Me.rdbConstVolt.TabIndex = 0
        Me.rdbConstVolt.TabStop = True
        Me.rdbConstVolt.Text = "Constant Voltage"
        Me.rdbConstVolt.UseVisualStyleBackColor = True
        '
        'pnlCurrent
        '
        Me.pnlCurrent.AutoSize = True
        Me.pnlCurrent.Controls.Add(Me.pnlCurrentVar)
        Me.pnlCurrent.Controls.Add(Me.pnlCurrentConst)
        Me.pnlCurrent.Controls.Add(Me.pnlCurrentSW)
        Me.pnlCurrent.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrent.Location = New System.Drawing.Point(0, 63)
        Me.pnlCurrent.Name = "pnlCurrent"
        Me.pnlCurrent.Size = New System.Drawing.Size(282, 281)
        Me.pnlCurrent.TabIndex = 4
        '
        'pnlCurrentVar
        '
        Me.pnlCurrentVar.Controls.Add(Me.CtrlTabFunsCurrent)
        Me.pnlCurrentVar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrentVar.Location = New System.Drawing.Point(0, 64)
        Me.pnlCurrentVar.Name = "pnlCurrentVar"
        Me.pnlCurrentVar.Size = New System.Drawing.Size(282, 217)
        Me.pnlCurrentVar.TabIndex = 2
        Me.pnlCurrentVar.Visible = False
        '
        'CtrlTabFunsCurrent
        '
        Me.CtrlTabFunsCurrent.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsCurrent.Location = New System.Drawing.Point(14, 15)
        Me.CtrlTabFunsCurrent.Name = "CtrlTabFunsCurrent"
        Me.CtrlTabFunsCurrent.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsCurrent.TabIndex = 5
        '
        'pnlCurrentConst
        '
        Me.pnlCurrentConst.Controls.Add(Me.Label8)
        Me.pnlCurrentConst.Controls.Add(Me.txtCurrent)
        Me.pnlCurrentConst.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrentConst.Location = New System.Drawing.Point(0, 31)
        Me.pnlCurrentConst.Name = "pnlCurrentConst"
        Me.pnlCurrentConst.Size = New System.Drawing.Size(282, 33)
        Me.pnlCurrentConst.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(71, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Current"
        '
        'txtCurrent
        '
        Me.txtCurrent.Location = New System.Drawing.Point(119, 6)
        Me.txtCurrent.Name = "txtCurrent"
        Me.txtCurrent.Size = New System.Drawing.Size(100, 20)
        Me.txtCurrent.TabIndex = 0
        Me.txtCurrent.Text = "0"
        '
        'pnlCurrentSW
        '
        Me.pnlCurrentSW.Controls.Add(Me.rdbVarCurrent)
        Me.pnlCurrentSW.Controls.Add(Me.rdbConstCur)
        Me.pnlCurrentSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrentSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlCurrentSW.Name = "pnlCurrentSW"
        Me.pnlCurrentSW.Size = New System.Drawing.Size(282, 31)
        Me.pnlCurrentSW.TabIndex = 0
        '
        'rdbVarCurrent
        '
        Me.rdbVarCurrent.AutoSize = True
        Me.rdbVarCurrent.Location = New System.Drawing.Point(144, 6)
        Me.rdbVarCurrent.Name = "rdbVarCurrent"
        Me.rdbVarCurrent.Size = New System.Drawing.Size(100, 17)
        Me.rdbVarCurrent.TabIndex = 0
        Me.rdbVarCurrent.Text = "Variable Current"
        Me.rdbVarCurrent.UseVisualStyleBackColor = True
        '
        'rdbConstCur
        '
        Me.rdbConstCur.AutoSize = True
        Me.rdbConstCur.Checked = True
        Me.rdbConstCur.Location = New System.Drawing.Point(22, 6)
        Me.rdbConstCur.Name = "rdbConstCur"
        Me.rdbConstCur.Size = New System.Drawing.Size(104, 17)
        Me.rdbConstCur.TabIndex = 0
        Me.rdbConstCur.TabStop = True
        Me.rdbConstCur.Text = "Constant Current"
        Me.rdbConstCur.UseVisualStyleBackColor = True
        '
        'pnlCurrVolt
        '
        Me.pnlCurrVolt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCurrVolt.Controls.Add(Me.rdbVoltage)
        Me.pnlCurrVolt.Controls.Add(Me.rdbCurrent)
        Me.pnlCurrVolt.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrVolt.Location = New System.Drawing.Point(0, 32)
        Me.pnlCurrVolt.Name = "pnlCurrVolt"
        Me.pnlCurrVolt.Size = New System.Drawing.Size(282, 31)
        Me.pnlCurrVolt.TabIndex = 3
        '
        'rdbVoltage
        '
        Me.rdbVoltage.AutoSize = True
        Me.rdbVoltage.Checked = True
        Me.rdbVoltage.Location = New System.Drawing.Point(158, 6)
        Me.rdbVoltage.Name = "rdbVoltage"
        Me.rdbVoltage.Size = New System.Drawing.Size(61, 17)
        Me.rdbVoltage.TabIndex = 0
        Me.rdbVoltage.TabStop = True
        Me.rdbVoltage.Text = "Voltage"
        Me.rdbVoltage.UseVisualStyleBackColor = True
        '
        'rdbCurrent
        '
        Me.rdbCurrent.AutoSize = True
        Me.rdbCurrent.Location = New System.Drawing.Point(33, 6)
        Me.rdbCurrent.Name = "rdbCurrent"
        Me.rdbCurrent.Size = New System.Drawing.Size(59, 17)
        Me.rdbCurrent.TabIndex = 0
        Me.rdbCurrent.Text = "Current"
        Me.rdbCurrent.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkSetElectricalBC)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(282, 32)
        Me.Panel3.TabIndex = 2
        '
        'chkSetElectricalBC
        '
        Me.chkSetElectricalBC.AutoSize = True
        Me.chkSetElectricalBC.Location = New System.Drawing.Point(51, 6)
        Me.chkSetElectricalBC.Name = "chkSetElectricalBC"
        Me.chkSetElectricalBC.Size = New System.Drawing.Size(183, 17)
        Me.chkSetElectricalBC.TabIndex = 1
        Me.chkSetElectricalBC.Text = "Set Electrical Boundary Condition"
        Me.chkSetElectricalBC.UseVisualStyleBackColor = True
        '
        'pnlCapacitance
        '
        Me.pnlCapacitance.AllowDrop = True
        Me.pnlCapacitance.AutoSize = True
        Me.pnlCapacitance.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCapacitance.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlCapacitance.CaptionTitle = "Thermal Properties"
        Me.pnlCapacitance.Controls.Add(Me.pnlCapInner)
        Me.pnlCapacitance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCapacitance.Location = New System.Drawing.Point(0, 122)
        Me.pnlCapacitance.Name = "pnlCapacitance"
        Me.pnlCapacitance.Size = New System.Drawing.Size(282, 786)
        Me.pnlCapacitance.TabIndex = 1
        Me.pnlCapacitance.UseAutoSize = True
        '
        'pnlCapInner
        '
        Me.pnlCapInner.AutoSize = True
        Me.pnlCapInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCapInner.Controls.Add(Me.pnlCapApply)
        Me.pnlCapInner.Controls.Add(Me.pnlHeat)
        Me.pnlCapInner.Controls.Add(Me.pnlTemp)
        Me.pnlCapInner.Controls.Add(Me.VolMatPanel)
        Me.pnlCapInner.Controls.Add(Me.pnlMassSpHeat)
        Me.pnlCapInner.Controls.Add(Me.pnlCapMassOrVol)
        Me.pnlCapInner.Controls.Add(Me.pnlCapSW)
        Me.pnlCapInner.Controls.Add(Me.pnlFixedTempSW)
        Me.pnlCapInner.Location = New System.Drawing.Point(3, 24)
        Me.pnlCapInner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCapInner.Name = "pnlCapInner"
        Me.pnlCapInner.Size = New System.Drawing.Size(282, 759)
        Me.pnlCapInner.TabIndex = 2
        '
        'pnlCapApply
        '
        Me.pnlCapApply.Controls.Add(Me.ApplyCapButton)
        Me.pnlCapApply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCapApply.Location = New System.Drawing.Point(0, 713)
        Me.pnlCapApply.Name = "pnlCapApply"
        Me.pnlCapApply.Size = New System.Drawing.Size(282, 46)
        Me.pnlCapApply.TabIndex = 94
        Me.pnlCapApply.Visible = False
        '
        'pnlHeat
        '
        Me.pnlHeat.AutoSize = True
        Me.pnlHeat.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlHeat.Controls.Add(Me.pnlVariableHeat)
        Me.pnlHeat.Controls.Add(Me.pnlConstHeat)
        Me.pnlHeat.Controls.Add(Me.pnlHeatSW)
        Me.pnlHeat.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeat.Location = New System.Drawing.Point(0, 462)
        Me.pnlHeat.Name = "pnlHeat"
        Me.pnlHeat.Size = New System.Drawing.Size(282, 251)
        Me.pnlHeat.TabIndex = 97
        '
        'pnlCapSW
        '
        Me.pnlCapSW.Controls.Add(Me.chkCapacitance)
        Me.pnlCapSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCapSW.Location = New System.Drawing.Point(0, 28)
        Me.pnlCapSW.Name = "pnlCapSW"
        Me.pnlCapSW.Size = New System.Drawing.Size(282, 43)
        Me.pnlCapSW.TabIndex = 1
        '
        'pnlGraphicalLoc
        '
        Me.pnlGraphicalLoc.AllowDrop = True
        Me.pnlGraphicalLoc.AutoSize = True
        Me.pnlGraphicalLoc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlGraphicalLoc.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlGraphicalLoc.CaptionTitle = "Graphical Location"
        Me.pnlGraphicalLoc.Controls.Add(Me.pnlGraphInner)
        Me.pnlGraphicalLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGraphicalLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnlGraphicalLoc.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlGraphicalLoc.Name = "pnlGraphicalLoc"
        Me.pnlGraphicalLoc.Size = New System.Drawing.Size(282, 122)
        Me.pnlGraphicalLoc.TabIndex = 0
        Me.pnlGraphicalLoc.UseAutoSize = True
        '
        'pnlGraphInner
        '
        Me.pnlGraphInner.AutoSize = True
        Me.pnlGraphInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlGraphInner.Controls.Add(Me.pnlGraphApply)
        Me.pnlGraphInner.Controls.Add(Me.Panel1)
        Me.pnlGraphInner.Location = New System.Drawing.Point(3, 24)
        Me.pnlGraphInner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlGraphInner.Name = "pnlGraphInner"
        Me.pnlGraphInner.Size = New System.Drawing.Size(282, 95)
        Me.pnlGraphInner.TabIndex = 17
        '
        'pnlGraphApply
        '
        Me.pnlGraphApply.Controls.Add(Me.ApplyLocationButton)
        Me.pnlGraphApply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlGraphApply.Location = New System.Drawing.Point(0, 61)
        Me.pnlGraphApply.Name = "pnlGraphApply"
        Me.pnlGraphApply.Size = New System.Drawing.Size(282, 34)
        Me.pnlGraphApply.TabIndex = 15
        Me.pnlGraphApply.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkExternal)
        Me.Panel1.Controls.Add(Me.XLabel)
        Me.Panel1.Controls.Add(Me.YTextBox)
        Me.Panel1.Controls.Add(Me.XTextBox)
        Me.Panel1.Controls.Add(Me.ZTextBox)
        Me.Panel1.Controls.Add(Me.YLabel)
        Me.Panel1.Controls.Add(Me.ZLabel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 61)
        Me.Panel1.TabIndex = 16
        '
        'chkExternal
        '
        Me.chkExternal.AutoSize = True
        Me.chkExternal.Location = New System.Drawing.Point(10, 30)
        Me.chkExternal.Name = "chkExternal"
        Me.chkExternal.Size = New System.Drawing.Size(99, 17)
        Me.chkExternal.TabIndex = 14
        Me.chkExternal.Text = "Link to External"
        Me.chkExternal.UseVisualStyleBackColor = True
        '
        'formNode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlCollapseBar)
        Me.Controls.Add(Me.NamePanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Controls.Add(Me.ListPanel)
        Me.Name = "formNode"
        Me.Size = New System.Drawing.Size(341, 1253)
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.pnlTemp.ResumeLayout(False)
        Me.pnlVariableTemp.ResumeLayout(False)
        Me.pnlConstTemp.ResumeLayout(False)
        Me.pnlConstTemp.PerformLayout()
        Me.pnlTempDataSW.ResumeLayout(False)
        Me.pnlTempDataSW.PerformLayout()
        Me.pnlVariableHeat.ResumeLayout(False)
        Me.pnlConstHeat.ResumeLayout(False)
        Me.pnlConstHeat.PerformLayout()
        Me.pnlHeatSW.ResumeLayout(False)
        Me.pnlHeatSW.PerformLayout()
        Me.pnlFixedTempSW.ResumeLayout(False)
        Me.pnlFixedTempSW.PerformLayout()
        Me.pnlCapMassOrVol.ResumeLayout(False)
        Me.pnlCapMassOrVol.PerformLayout()
        Me.VolMatPanel.ResumeLayout(False)
        Me.VolMatPanel.PerformLayout()
        Me.pnlMassSpHeat.ResumeLayout(False)
        Me.pnlMassSpHeat.PerformLayout()
        Me.pnlCollapseBar.ResumeLayout(False)
        Me.pnlCollapseBar.PerformLayout()
        Me.pnlCopyMove.ResumeLayout(False)
        Me.pnlRefCoord.ResumeLayout(False)
        Me.pnlRefCoord.PerformLayout()
        Me.pnlCrdInner.ResumeLayout(False)
        Me.pnlCrdApply.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlElectricalBC.ResumeLayout(False)
        Me.pnlElectricalBC.PerformLayout()
        Me.pnlElecBCInner.ResumeLayout(False)
        Me.pnlElecBCInner.PerformLayout()
        Me.pnlApplyElecBC.ResumeLayout(False)
        Me.pnlVoltage.ResumeLayout(False)
        Me.pnlVoltageVar.ResumeLayout(False)
        Me.pnlVoltageConst.ResumeLayout(False)
        Me.pnlVoltageConst.PerformLayout()
        Me.pnlVoltageSW.ResumeLayout(False)
        Me.pnlVoltageSW.PerformLayout()
        Me.pnlCurrent.ResumeLayout(False)
        Me.pnlCurrentVar.ResumeLayout(False)
        Me.pnlCurrentConst.ResumeLayout(False)
        Me.pnlCurrentConst.PerformLayout()
        Me.pnlCurrentSW.ResumeLayout(False)
        Me.pnlCurrentSW.PerformLayout()
        Me.pnlCurrVolt.ResumeLayout(False)
        Me.pnlCurrVolt.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlCapacitance.ResumeLayout(False)
        Me.pnlCapacitance.PerformLayout()
        Me.pnlCapInner.ResumeLayout(False)
        Me.pnlCapInner.PerformLayout()
        Me.pnlCapApply.ResumeLayout(False)
        Me.pnlHeat.ResumeLayout(False)
        Me.pnlCapSW.ResumeLayout(False)
        Me.pnlCapSW.PerformLayout()
        Me.pnlGraphicalLoc.ResumeLayout(False)
        Me.pnlGraphicalLoc.PerformLayout()
        Me.pnlGraphInner.ResumeLayout(False)
        Me.pnlGraphApply.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents cboCrdFrm As System.Windows.Forms.ComboBox
    Friend WithEvents ApplyCrdFrmButton As System.Windows.Forms.Button
    Friend WithEvents VolMatPanel As System.Windows.Forms.Panel
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents VolumeTextBox As ElectroFlo.MyTextbox
    Friend WithEvents pnlMassSpHeat As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SpecificHeatTextBox As ElectroFlo.MyTextbox
    Friend WithEvents MassTextBox As ElectroFlo.MyTextbox
    Friend WithEvents MassSpHeatRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents VolMatRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents chkCapacitance As System.Windows.Forms.CheckBox
    Friend WithEvents XTextBox As ElectroFlo.MyTextbox
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents ZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents ApplyCapButton As System.Windows.Forms.Button
    Friend WithEvents ApplyLocationButton As System.Windows.Forms.Button
    Friend WithEvents pnlCapMassOrVol As System.Windows.Forms.Panel
    Friend WithEvents pnlTemp As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHeat As System.Windows.Forms.TextBox
    Friend WithEvents txtTemperature As System.Windows.Forms.TextBox
    Friend WithEvents chkFixedTemp As System.Windows.Forms.CheckBox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabelMass As GlbUtilityE.UnitLabel
    Friend WithEvents pnlCollapseBar As System.Windows.Forms.Panel
    Friend WithEvents pnlCopyMove As ElectroFlo.ctlCollapse
    Friend WithEvents pnlRefCoord As ElectroFlo.ctlCollapse
    Friend WithEvents pnlCapacitance As ElectroFlo.ctlCollapse
    Friend WithEvents pnlGraphicalLoc As ElectroFlo.ctlCollapse
    Friend WithEvents pnlCapInner As System.Windows.Forms.Panel
    Friend WithEvents pnlCapSW As System.Windows.Forms.Panel
    Friend WithEvents pnlCapApply As System.Windows.Forms.Panel
    Friend WithEvents pnlCrdInner As System.Windows.Forms.Panel
    Friend WithEvents pnlCrdApply As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCopyMove As System.Windows.Forms.Button
    Friend WithEvents CtlCopyMove1 As ElectroFlo.ctlCopyMove
    Friend WithEvents pnlGraphApply As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlGraphInner As System.Windows.Forms.Panel
    Friend WithEvents pnlTempDataSW As System.Windows.Forms.Panel
    Friend WithEvents rdbVariableTemp As System.Windows.Forms.RadioButton
    Friend WithEvents rdbConstTemp As System.Windows.Forms.RadioButton
    Friend WithEvents pnlConstHeat As System.Windows.Forms.Panel
    Friend WithEvents pnlConstTemp As System.Windows.Forms.Panel
    Friend WithEvents pnlFixedTempSW As System.Windows.Forms.Panel
    Friend WithEvents pnlHeatSW As System.Windows.Forms.Panel
    Friend WithEvents rdbVariableHeat As System.Windows.Forms.RadioButton
    Friend WithEvents rdbConstHeat As System.Windows.Forms.RadioButton
    Friend WithEvents pnlVariableHeat As System.Windows.Forms.Panel
    Friend WithEvents CtrlTabFunsHeat As ElectroFlo.ctrlTabFuns
    Friend WithEvents pnlVariableTemp As System.Windows.Forms.Panel
    Friend WithEvents CtrlTabFunsTemp As ElectroFlo.ctrlTabFuns
    Friend WithEvents pnlHeat As System.Windows.Forms.Panel
    Friend WithEvents pnlElectricalBC As ElectroFlo.ctlCollapse
    Friend WithEvents chkSetElectricalBC As System.Windows.Forms.CheckBox
    Friend WithEvents pnlElecBCInner As System.Windows.Forms.Panel
    Friend WithEvents pnlCurrVolt As System.Windows.Forms.Panel
    Friend WithEvents rdbVoltage As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlCurrent As System.Windows.Forms.Panel
    Friend WithEvents pnlCurrentVar As System.Windows.Forms.Panel
    Friend WithEvents pnlCurrentConst As System.Windows.Forms.Panel
    Friend WithEvents txtCurrent As System.Windows.Forms.TextBox
    Friend WithEvents pnlCurrentSW As System.Windows.Forms.Panel
    Friend WithEvents rdbVarCurrent As System.Windows.Forms.RadioButton
    Friend WithEvents rdbConstCur As System.Windows.Forms.RadioButton
    Friend WithEvents CtrlTabFunsCurrent As ElectroFlo.ctrlTabFuns
    Friend WithEvents pnlVoltage As System.Windows.Forms.Panel
    Friend WithEvents pnlVoltageVar As System.Windows.Forms.Panel
    Friend WithEvents pnlVoltageConst As System.Windows.Forms.Panel
    Friend WithEvents txtVoltage As System.Windows.Forms.TextBox
    Friend WithEvents pnlVoltageSW As System.Windows.Forms.Panel
    Friend WithEvents rdbVarVolt As System.Windows.Forms.RadioButton
    Friend WithEvents rdbConstVolt As System.Windows.Forms.RadioButton
    Friend WithEvents CtrlTabFunsVoltage As ElectroFlo.ctrlTabFuns
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlApplyElecBC As System.Windows.Forms.Panel
    Friend WithEvents btnApplyElecBC As System.Windows.Forms.Button
    Friend WithEvents chkExternal As System.Windows.Forms.CheckBox
End Class
