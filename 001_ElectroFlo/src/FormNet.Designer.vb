<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formNet
    Inherits System.Windows.Forms.UserControl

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
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton()
        Me.NameListBox = New System.Windows.Forms.ListBox()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.HidePanel = New System.Windows.Forms.Panel()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.HideButton = New System.Windows.Forms.Button()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New MyTextbox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlCollapseBar = New System.Windows.Forms.Panel()
        Me.pnlCopyMove = New ctlCollapse()
        Me.btnCopyMove = New System.Windows.Forms.Button()
        Me.CtlCopyMove1 = New ctlCopyMove()
        Me.CtlCollapse3 = New ctlCollapse()
        Me.pnlCoordApply = New System.Windows.Forms.Panel()
        Me.ApplyCrdFrmButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboCrdFrm = New System.Windows.Forms.ComboBox()
        Me.pnlConnType = New ctlCollapse()
        Me.pnlConnTypeInner = New System.Windows.Forms.Panel()
        Me.pnlConnTypeApply = New System.Windows.Forms.Panel()
        Me.btnConnTypeApply = New System.Windows.Forms.Button()
        Me.pnlResParams = New System.Windows.Forms.Panel()
        Me.pnlCalcHeatI2R = New System.Windows.Forms.Panel()
        Me.pnlHeatDistrib = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtSide1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtSide2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCalcHeatI2R = New System.Windows.Forms.CheckBox()
        Me.pnlVariableElecRes = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsElecRes = New ctrlTabFuns()
        Me.pnlConstElecRes = New System.Windows.Forms.Panel()
        Me.UnitLabel6 = New GlbUtilityE.UnitLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ElecResTextBox = New MyTextbox()
        Me.pnlElecResDataSW = New System.Windows.Forms.Panel()
        Me.VariableElecResRadioButton = New System.Windows.Forms.RadioButton()
        Me.ConstElecResRadioButton = New System.Windows.Forms.RadioButton()
        Me.pnlVariableThermRes = New System.Windows.Forms.Panel()
        Me.CtrlTabFunsThermRes = New ctrlTabFuns()
        Me.pnlConstThermRes = New System.Windows.Forms.Panel()
        Me.UnitLabelThermCoef = New GlbUtilityE.UnitLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtThermCoef = New MyTextbox()
        Me.pnlThermResDataSW = New System.Windows.Forms.Panel()
        Me.VariableThermResRadioButton = New System.Windows.Forms.RadioButton()
        Me.ConstThermResRadioButton = New System.Windows.Forms.RadioButton()
        Me.pnlThermElectSW = New System.Windows.Forms.Panel()
        Me.ElectricalCheckBox = New System.Windows.Forms.CheckBox()
        Me.ThermalCheckBox = New System.Windows.Forms.CheckBox()
        Me.pnlMatParams = New System.Windows.Forms.Panel()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.txtArea = New System.Windows.Forms.TextBox()
        Me.txtLength = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbomat = New System.Windows.Forms.ComboBox()
        Me.pnlConnTypeSW = New System.Windows.Forms.Panel()
        Me.rdbUserDefined = New System.Windows.Forms.RadioButton()
        Me.rdbGeometric = New System.Windows.Forms.RadioButton()
        Me.pnlElectrical = New System.Windows.Forms.Panel()
        Me.pnlThermal = New System.Windows.Forms.Panel()
        Me.pnlAR2 = New ctlCollapse()
        Me.pnlAR2Inner = New System.Windows.Forms.Panel()
        Me.pnlAR2Apply = New System.Windows.Forms.Panel()
        Me.btnAR2Apply = New System.Windows.Forms.Button()
        Me.pnlBlock2 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtBlock2 = New MyTextbox()
        Me.Surface2Panel = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Surface2TextBox = New MyTextbox()
        Me.Node2Panel = New System.Windows.Forms.Panel()
        Me.Node2ComboBox = New System.Windows.Forms.ComboBox()
        Me.CreateNode2Button = New System.Windows.Forms.Button()
        Me.XYZ2Panel = New System.Windows.Forms.Panel()
        Me.X2TextBox = New MyTextbox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Z2TextBox = New MyTextbox()
        Me.Y2TextBox = New MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pnlAR2Type = New System.Windows.Forms.Panel()
        Me.cboAppReg2 = New System.Windows.Forms.ComboBox()
        Me.pnlAR1 = New ctlCollapse()
        Me.pnlAR1Inner = New System.Windows.Forms.Panel()
        Me.pnlAR1Apply = New System.Windows.Forms.Panel()
        Me.btnAR1Apply = New System.Windows.Forms.Button()
        Me.pnlBlocks1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBlock1 = New MyTextbox()
        Me.Surface1Panel = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Surface1TextBox = New MyTextbox()
        Me.Node1Panel = New System.Windows.Forms.Panel()
        Me.Node1ComboBox = New System.Windows.Forms.ComboBox()
        Me.CreateNode1Button = New System.Windows.Forms.Button()
        Me.XYZ1Panel = New System.Windows.Forms.Panel()
        Me.X1TextBox = New MyTextbox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.Z1TextBox = New MyTextbox()
        Me.Y1TextBox = New MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.pnlAR1Type = New System.Windows.Forms.Panel()
        Me.cboAppReg1 = New System.Windows.Forms.ComboBox()
        Me.BottomPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.pnlCollapseBar.SuspendLayout()
        Me.pnlCopyMove.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.pnlCoordApply.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlConnType.SuspendLayout()
        Me.pnlConnTypeInner.SuspendLayout()
        Me.pnlConnTypeApply.SuspendLayout()
        Me.pnlResParams.SuspendLayout()
        Me.pnlCalcHeatI2R.SuspendLayout()
        Me.pnlHeatDistrib.SuspendLayout()
        Me.pnlVariableElecRes.SuspendLayout()
        Me.pnlConstElecRes.SuspendLayout()
        Me.pnlElecResDataSW.SuspendLayout()
        Me.pnlVariableThermRes.SuspendLayout()
        Me.pnlConstThermRes.SuspendLayout()
        Me.pnlThermResDataSW.SuspendLayout()
        Me.pnlThermElectSW.SuspendLayout()
        Me.pnlMatParams.SuspendLayout()
        Me.pnlConnTypeSW.SuspendLayout()
        Me.pnlAR2.SuspendLayout()
        Me.pnlAR2Inner.SuspendLayout()
        Me.pnlAR2Apply.SuspendLayout()
        Me.pnlBlock2.SuspendLayout()
        Me.Surface2Panel.SuspendLayout()
        Me.Node2Panel.SuspendLayout()
        Me.XYZ2Panel.SuspendLayout()
        Me.pnlAR2Type.SuspendLayout()
        Me.pnlAR1.SuspendLayout()
        Me.pnlAR1Inner.SuspendLayout()
        Me.pnlAR1Apply.SuspendLayout()
        Me.pnlBlocks1.SuspendLayout()
        Me.Surface1Panel.SuspendLayout()
        Me.Node1Panel.SuspendLayout()
        Me.XYZ1Panel.SuspendLayout()
        Me.pnlAR1Type.SuspendLayout()
        Me.SuspendLayout()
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
        'HideAllCheckBox
        '
        Me.HideAllCheckBox.AutoSize = True
        Me.HideAllCheckBox.Location = New System.Drawing.Point(101, 5)
        Me.HideAllCheckBox.Name = "HideAllCheckBox"
        Me.HideAllCheckBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HideAllCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.HideAllCheckBox.TabIndex = 11
        Me.HideAllCheckBox.Text = "Hide/Show All"
        Me.HideAllCheckBox.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(54, 29)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(77, 25)
        Me.ApplyButton.TabIndex = 12
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(141, 29)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(77, 25)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1677)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(282, 60)
        Me.BottomPanel.TabIndex = 72
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Checked = True
        Me.IncludeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckBox.Location = New System.Drawing.Point(80, 6)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 31
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'CreateRadioButton
        '
        Me.CreateRadioButton.AutoSize = True
        Me.CreateRadioButton.Checked = True
        Me.CreateRadioButton.Location = New System.Drawing.Point(41, 5)
        Me.CreateRadioButton.Name = "CreateRadioButton"
        Me.CreateRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.CreateRadioButton.TabIndex = 74
        Me.CreateRadioButton.TabStop = True
        Me.CreateRadioButton.Text = "Create"
        Me.CreateRadioButton.UseVisualStyleBackColor = True
        '
        'ModifyRadioButton
        '
        Me.ModifyRadioButton.AutoSize = True
        Me.ModifyRadioButton.Location = New System.Drawing.Point(151, 5)
        Me.ModifyRadioButton.Name = "ModifyRadioButton"
        Me.ModifyRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.ModifyRadioButton.TabIndex = 74
        Me.ModifyRadioButton.Text = "Modify"
        Me.ModifyRadioButton.UseVisualStyleBackColor = True
        '
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(3, 2)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.NameListBox.Size = New System.Drawing.Size(272, 69)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 76
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(301, 45)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(280, 100)
        Me.ListPanel.TabIndex = 79
        Me.ListPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.ShowButton)
        Me.HidePanel.Controls.Add(Me.HideButton)
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Location = New System.Drawing.Point(5, 73)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(272, 24)
        Me.HidePanel.TabIndex = 77
        '
        'ShowButton
        '
        Me.ShowButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ShowButton.Location = New System.Drawing.Point(51, 1)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(44, 23)
        Me.ShowButton.TabIndex = 55
        Me.ShowButton.Text = "Show"
        Me.ShowButton.UseVisualStyleBackColor = False
        '
        'HideButton
        '
        Me.HideButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.HideButton.Location = New System.Drawing.Point(3, 1)
        Me.HideButton.Name = "HideButton"
        Me.HideButton.Size = New System.Drawing.Size(44, 23)
        Me.HideButton.TabIndex = 54
        Me.HideButton.Text = "Hide"
        Me.HideButton.UseVisualStyleBackColor = False
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(18, 10)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 81
        '
        'NamePanel
        '
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Location = New System.Drawing.Point(8, 42)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(233, 27)
        Me.NamePanel.TabIndex = 85
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(70, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 75
        Me.NameTextBox.Text = "Link_1"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'pnlCollapseBar
        '
        Me.pnlCollapseBar.AutoSize = True
        Me.pnlCollapseBar.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCollapseBar.Controls.Add(Me.BottomPanel)
        Me.pnlCollapseBar.Controls.Add(Me.pnlCopyMove)
        Me.pnlCollapseBar.Controls.Add(Me.CtlCollapse3)
        Me.pnlCollapseBar.Controls.Add(Me.pnlConnType)
        Me.pnlCollapseBar.Controls.Add(Me.pnlAR2)
        Me.pnlCollapseBar.Controls.Add(Me.pnlAR1)
        Me.pnlCollapseBar.Location = New System.Drawing.Point(8, 109)
        Me.pnlCollapseBar.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCollapseBar.Name = "pnlCollapseBar"
        Me.pnlCollapseBar.Size = New System.Drawing.Size(282, 1737)
        Me.pnlCollapseBar.TabIndex = 86
        '
        'pnlCopyMove
        '
        Me.pnlCopyMove.AllowDrop = True
        Me.pnlCopyMove.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlCopyMove.CaptionTitle = "Copy / Move"
        Me.pnlCopyMove.Controls.Add(Me.btnCopyMove)
        Me.pnlCopyMove.Controls.Add(Me.CtlCopyMove1)
        Me.pnlCopyMove.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCopyMove.Location = New System.Drawing.Point(0, 1486)
        Me.pnlCopyMove.Name = "pnlCopyMove"
        Me.pnlCopyMove.Size = New System.Drawing.Size(282, 191)
        Me.pnlCopyMove.TabIndex = 4
        Me.pnlCopyMove.UseAutoSize = False
        '
        'btnCopyMove
        '
        Me.btnCopyMove.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCopyMove.Location = New System.Drawing.Point(97, 162)
        Me.btnCopyMove.Name = "btnCopyMove"
        Me.btnCopyMove.Size = New System.Drawing.Size(99, 22)
        Me.btnCopyMove.TabIndex = 56
        Me.btnCopyMove.Text = "Copy/Move"
        Me.btnCopyMove.UseVisualStyleBackColor = False
        '
        'CtlCopyMove1
        '
        Me.CtlCopyMove1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCopyMove1.Location = New System.Drawing.Point(37, 24)
        Me.CtlCopyMove1.Name = "CtlCopyMove1"
        Me.CtlCopyMove1.Size = New System.Drawing.Size(219, 132)
        Me.CtlCopyMove1.TabIndex = 1
        '
        'CtlCollapse3
        '
        Me.CtlCollapse3.AllowDrop = True
        Me.CtlCollapse3.AutoSize = True
        Me.CtlCollapse3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse3.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse3.CaptionTitle = "Reference Coordinate Frame"
        Me.CtlCollapse3.Controls.Add(Me.pnlCoordApply)
        Me.CtlCollapse3.Controls.Add(Me.Panel1)
        Me.CtlCollapse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 1394)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(282, 92)
        Me.CtlCollapse3.TabIndex = 3
        Me.CtlCollapse3.UseAutoSize = True
        '
        'pnlCoordApply
        '
        Me.pnlCoordApply.Controls.Add(Me.ApplyCrdFrmButton)
        Me.pnlCoordApply.Location = New System.Drawing.Point(43, 60)
        Me.pnlCoordApply.Name = "pnlCoordApply"
        Me.pnlCoordApply.Size = New System.Drawing.Size(200, 29)
        Me.pnlCoordApply.TabIndex = 14
        '
        'ApplyCrdFrmButton
        '
        Me.ApplyCrdFrmButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyCrdFrmButton.Location = New System.Drawing.Point(59, 5)
        Me.ApplyCrdFrmButton.Name = "ApplyCrdFrmButton"
        Me.ApplyCrdFrmButton.Size = New System.Drawing.Size(76, 21)
        Me.ApplyCrdFrmButton.TabIndex = 13
        Me.ApplyCrdFrmButton.Text = "Apply"
        Me.ApplyCrdFrmButton.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboCrdFrm)
        Me.Panel1.Location = New System.Drawing.Point(45, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 35)
        Me.Panel1.TabIndex = 15
        '
        'cboCrdFrm
        '
        Me.cboCrdFrm.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCrdFrm.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCrdFrm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCrdFrm.FormattingEnabled = True
        Me.cboCrdFrm.Location = New System.Drawing.Point(34, 9)
        Me.cboCrdFrm.Name = "cboCrdFrm"
        Me.cboCrdFrm.Size = New System.Drawing.Size(121, 21)
        Me.cboCrdFrm.Sorted = True
        Me.cboCrdFrm.TabIndex = 1
        '
        'pnlConnType
        '
        Me.pnlConnType.AllowDrop = True
        Me.pnlConnType.AutoSize = True
        Me.pnlConnType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlConnType.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlConnType.CaptionTitle = "Parameters"
        Me.pnlConnType.Controls.Add(Me.pnlConnTypeInner)
        Me.pnlConnType.Controls.Add(Me.pnlElectrical)
        Me.pnlConnType.Controls.Add(Me.pnlThermal)
        Me.pnlConnType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConnType.Location = New System.Drawing.Point(0, 516)
        Me.pnlConnType.Name = "pnlConnType"
        Me.pnlConnType.Size = New System.Drawing.Size(282, 878)
        Me.pnlConnType.TabIndex = 2
        Me.pnlConnType.UseAutoSize = True
        '
        'pnlConnTypeInner
        '
        Me.pnlConnTypeInner.AutoSize = True
        Me.pnlConnTypeInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlConnTypeInner.Controls.Add(Me.pnlConnTypeApply)
        Me.pnlConnTypeInner.Controls.Add(Me.pnlResParams)
        Me.pnlConnTypeInner.Controls.Add(Me.pnlMatParams)
        Me.pnlConnTypeInner.Controls.Add(Me.pnlConnTypeSW)
        Me.pnlConnTypeInner.Location = New System.Drawing.Point(3, 24)
        Me.pnlConnTypeInner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlConnTypeInner.Name = "pnlConnTypeInner"
        Me.pnlConnTypeInner.Size = New System.Drawing.Size(282, 851)
        Me.pnlConnTypeInner.TabIndex = 87
        '
        'pnlConnTypeApply
        '
        Me.pnlConnTypeApply.Controls.Add(Me.btnConnTypeApply)
        Me.pnlConnTypeApply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConnTypeApply.Location = New System.Drawing.Point(0, 809)
        Me.pnlConnTypeApply.Name = "pnlConnTypeApply"
        Me.pnlConnTypeApply.Size = New System.Drawing.Size(282, 42)
        Me.pnlConnTypeApply.TabIndex = 101
        '
        'btnConnTypeApply
        '
        Me.btnConnTypeApply.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnConnTypeApply.Location = New System.Drawing.Point(103, 6)
        Me.btnConnTypeApply.Name = "btnConnTypeApply"
        Me.btnConnTypeApply.Size = New System.Drawing.Size(77, 25)
        Me.btnConnTypeApply.TabIndex = 88
        Me.btnConnTypeApply.Text = "Apply"
        Me.btnConnTypeApply.UseVisualStyleBackColor = False
        '
        'pnlResParams
        '
        Me.pnlResParams.AutoSize = True
        Me.pnlResParams.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlResParams.Controls.Add(Me.pnlCalcHeatI2R)
        Me.pnlResParams.Controls.Add(Me.pnlVariableElecRes)
        Me.pnlResParams.Controls.Add(Me.pnlConstElecRes)
        Me.pnlResParams.Controls.Add(Me.pnlElecResDataSW)
        Me.pnlResParams.Controls.Add(Me.pnlVariableThermRes)
        Me.pnlResParams.Controls.Add(Me.pnlConstThermRes)
        Me.pnlResParams.Controls.Add(Me.pnlThermResDataSW)
        Me.pnlResParams.Controls.Add(Me.pnlThermElectSW)
        Me.pnlResParams.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlResParams.Location = New System.Drawing.Point(0, 137)
        Me.pnlResParams.Name = "pnlResParams"
        Me.pnlResParams.Size = New System.Drawing.Size(282, 672)
        Me.pnlResParams.TabIndex = 89
        '
        'pnlCalcHeatI2R
        '
        Me.pnlCalcHeatI2R.AutoSize = True
        Me.pnlCalcHeatI2R.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCalcHeatI2R.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCalcHeatI2R.Controls.Add(Me.pnlHeatDistrib)
        Me.pnlCalcHeatI2R.Controls.Add(Me.chkCalcHeatI2R)
        Me.pnlCalcHeatI2R.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCalcHeatI2R.Location = New System.Drawing.Point(0, 556)
        Me.pnlCalcHeatI2R.Name = "pnlCalcHeatI2R"
        Me.pnlCalcHeatI2R.Size = New System.Drawing.Size(282, 116)
        Me.pnlCalcHeatI2R.TabIndex = 102
        '
        'pnlHeatDistrib
        '
        Me.pnlHeatDistrib.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeatDistrib.Controls.Add(Me.Label10)
        Me.pnlHeatDistrib.Controls.Add(Me.txtSide1)
        Me.pnlHeatDistrib.Controls.Add(Me.Label8)
        Me.pnlHeatDistrib.Controls.Add(Me.txtSide2)
        Me.pnlHeatDistrib.Controls.Add(Me.Label1)
        Me.pnlHeatDistrib.Location = New System.Drawing.Point(42, 29)
        Me.pnlHeatDistrib.Name = "pnlHeatDistrib"
        Me.pnlHeatDistrib.Size = New System.Drawing.Size(200, 82)
        Me.pnlHeatDistrib.TabIndex = 4
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(38, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(125, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Heat Distribution Percent"
        '
        'txtSide1
        '
        Me.txtSide1.Location = New System.Drawing.Point(67, 27)
        Me.txtSide1.Name = "txtSide1"
        Me.txtSide1.Size = New System.Drawing.Size(100, 20)
        Me.txtSide1.TabIndex = 1
        Me.txtSide1.Text = "50"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Side 2"
        '
        'txtSide2
        '
        Me.txtSide2.Location = New System.Drawing.Point(67, 53)
        Me.txtSide2.Name = "txtSide2"
        Me.txtSide2.Size = New System.Drawing.Size(100, 20)
        Me.txtSide2.TabIndex = 1
        Me.txtSide2.Text = "50"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Side 1"
        '
        'chkCalcHeatI2R
        '
        Me.chkCalcHeatI2R.AutoSize = True
        Me.chkCalcHeatI2R.Checked = True
        Me.chkCalcHeatI2R.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCalcHeatI2R.Location = New System.Drawing.Point(78, 6)
        Me.chkCalcHeatI2R.Name = "chkCalcHeatI2R"
        Me.chkCalcHeatI2R.Size = New System.Drawing.Size(144, 17)
        Me.chkCalcHeatI2R.TabIndex = 0
        Me.chkCalcHeatI2R.Text = "Calculate Heat using I2R"
        Me.chkCalcHeatI2R.UseVisualStyleBackColor = True
        '
        'pnlVariableElecRes
        '
        Me.pnlVariableElecRes.Controls.Add(Me.CtrlTabFunsElecRes)
        Me.pnlVariableElecRes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVariableElecRes.Location = New System.Drawing.Point(0, 342)
        Me.pnlVariableElecRes.Name = "pnlVariableElecRes"
        Me.pnlVariableElecRes.Size = New System.Drawing.Size(282, 214)
        Me.pnlVariableElecRes.TabIndex = 100
        '
        'CtrlTabFunsElecRes
        '
        Me.CtrlTabFunsElecRes.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsElecRes.Location = New System.Drawing.Point(13, 17)
        Me.CtrlTabFunsElecRes.Name = "CtrlTabFunsElecRes"
        Me.CtrlTabFunsElecRes.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsElecRes.TabIndex = 98
        '
        'pnlConstElecRes
        '
        Me.pnlConstElecRes.Controls.Add(Me.UnitLabel6)
        Me.pnlConstElecRes.Controls.Add(Me.Label5)
        Me.pnlConstElecRes.Controls.Add(Me.ElecResTextBox)
        Me.pnlConstElecRes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConstElecRes.Location = New System.Drawing.Point(0, 313)
        Me.pnlConstElecRes.Name = "pnlConstElecRes"
        Me.pnlConstElecRes.Size = New System.Drawing.Size(282, 29)
        Me.pnlConstElecRes.TabIndex = 99
        '
        'UnitLabel6
        '
        Me.UnitLabel6.AutoSize = True
        Me.UnitLabel6.Location = New System.Drawing.Point(196, 7)
        Me.UnitLabel6.Name = "UnitLabel6"
        Me.UnitLabel6.Size = New System.Drawing.Size(21, 13)
        Me.UnitLabel6.TabIndex = 91
        Me.UnitLabel6.Text = "res"
        Me.UnitLabel6.unitType = GlbUnitE.EnumUnitE.Electrical_Resistance
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 13)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "Electrical Resistance"
        '
        'ElecResTextBox
        '
        Me.ElecResTextBox.Location = New System.Drawing.Point(119, 4)
        Me.ElecResTextBox.Name = "ElecResTextBox"
        Me.ElecResTextBox.Size = New System.Drawing.Size(72, 20)
        Me.ElecResTextBox.TabIndex = 90
        '
        'pnlElecResDataSW
        '
        Me.pnlElecResDataSW.Controls.Add(Me.VariableElecResRadioButton)
        Me.pnlElecResDataSW.Controls.Add(Me.ConstElecResRadioButton)
        Me.pnlElecResDataSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlElecResDataSW.Location = New System.Drawing.Point(0, 285)
        Me.pnlElecResDataSW.Name = "pnlElecResDataSW"
        Me.pnlElecResDataSW.Size = New System.Drawing.Size(282, 28)
        Me.pnlElecResDataSW.TabIndex = 97
        '
        'VariableElecResRadioButton
        '
        Me.VariableElecResRadioButton.AutoSize = True
        Me.VariableElecResRadioButton.Location = New System.Drawing.Point(133, 6)
        Me.VariableElecResRadioButton.Name = "VariableElecResRadioButton"
        Me.VariableElecResRadioButton.Size = New System.Drawing.Size(109, 17)
        Me.VariableElecResRadioButton.TabIndex = 85
        Me.VariableElecResRadioButton.Text = "Variable Elec Res"
        Me.VariableElecResRadioButton.UseVisualStyleBackColor = True
        '
        'ConstElecResRadioButton
        '
        Me.ConstElecResRadioButton.AutoSize = True
        Me.ConstElecResRadioButton.Checked = True
        Me.ConstElecResRadioButton.Location = New System.Drawing.Point(8, 5)
        Me.ConstElecResRadioButton.Name = "ConstElecResRadioButton"
        Me.ConstElecResRadioButton.Size = New System.Drawing.Size(98, 17)
        Me.ConstElecResRadioButton.TabIndex = 84
        Me.ConstElecResRadioButton.TabStop = True
        Me.ConstElecResRadioButton.Text = "Const Elec Res"
        Me.ConstElecResRadioButton.UseVisualStyleBackColor = True
        '
        'pnlVariableThermRes
        '
        Me.pnlVariableThermRes.Controls.Add(Me.CtrlTabFunsThermRes)
        Me.pnlVariableThermRes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlVariableThermRes.Location = New System.Drawing.Point(0, 83)
        Me.pnlVariableThermRes.Name = "pnlVariableThermRes"
        Me.pnlVariableThermRes.Size = New System.Drawing.Size(282, 202)
        Me.pnlVariableThermRes.TabIndex = 97
        '
        'CtrlTabFunsThermRes
        '
        Me.CtrlTabFunsThermRes.BackColor = System.Drawing.Color.Transparent
        Me.CtrlTabFunsThermRes.Location = New System.Drawing.Point(14, 14)
        Me.CtrlTabFunsThermRes.Name = "CtrlTabFunsThermRes"
        Me.CtrlTabFunsThermRes.Size = New System.Drawing.Size(250, 178)
        Me.CtrlTabFunsThermRes.TabIndex = 95
        '
        'pnlConstThermRes
        '
        Me.pnlConstThermRes.Controls.Add(Me.UnitLabelThermCoef)
        Me.pnlConstThermRes.Controls.Add(Me.Label16)
        Me.pnlConstThermRes.Controls.Add(Me.txtThermCoef)
        Me.pnlConstThermRes.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConstThermRes.Location = New System.Drawing.Point(0, 54)
        Me.pnlConstThermRes.Name = "pnlConstThermRes"
        Me.pnlConstThermRes.Size = New System.Drawing.Size(282, 29)
        Me.pnlConstThermRes.TabIndex = 96
        '
        'UnitLabelThermCoef
        '
        Me.UnitLabelThermCoef.AutoSize = True
        Me.UnitLabelThermCoef.Location = New System.Drawing.Point(197, 7)
        Me.UnitLabelThermCoef.Name = "UnitLabelThermCoef"
        Me.UnitLabelThermCoef.Size = New System.Drawing.Size(21, 13)
        Me.UnitLabelThermCoef.TabIndex = 91
        Me.UnitLabelThermCoef.Text = "res"
        Me.UnitLabelThermCoef.unitType = GlbUnitE.EnumUnitE.Convection
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(98, 13)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "Thermal Coefficient"
        '
        'txtThermCoef
        '
        Me.txtThermCoef.Location = New System.Drawing.Point(114, 4)
        Me.txtThermCoef.Name = "txtThermCoef"
        Me.txtThermCoef.Size = New System.Drawing.Size(77, 20)
        Me.txtThermCoef.TabIndex = 90
        '
        'pnlThermResDataSW
        '
        Me.pnlThermResDataSW.Controls.Add(Me.VariableThermResRadioButton)
        Me.pnlThermResDataSW.Controls.Add(Me.ConstThermResRadioButton)
        Me.pnlThermResDataSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThermResDataSW.Location = New System.Drawing.Point(0, 26)
        Me.pnlThermResDataSW.Name = "pnlThermResDataSW"
        Me.pnlThermResDataSW.Size = New System.Drawing.Size(282, 28)
        Me.pnlThermResDataSW.TabIndex = 94
        '
        'VariableThermResRadioButton
        '
        Me.VariableThermResRadioButton.AutoSize = True
        Me.VariableThermResRadioButton.Location = New System.Drawing.Point(145, 6)
        Me.VariableThermResRadioButton.Name = "VariableThermResRadioButton"
        Me.VariableThermResRadioButton.Size = New System.Drawing.Size(121, 17)
        Me.VariableThermResRadioButton.TabIndex = 85
        Me.VariableThermResRadioButton.Text = "Variable Therm Coef"
        Me.VariableThermResRadioButton.UseVisualStyleBackColor = True
        '
        'ConstThermResRadioButton
        '
        Me.ConstThermResRadioButton.AutoSize = True
        Me.ConstThermResRadioButton.Checked = True
        Me.ConstThermResRadioButton.Location = New System.Drawing.Point(20, 5)
        Me.ConstThermResRadioButton.Name = "ConstThermResRadioButton"
        Me.ConstThermResRadioButton.Size = New System.Drawing.Size(110, 17)
        Me.ConstThermResRadioButton.TabIndex = 84
        Me.ConstThermResRadioButton.TabStop = True
        Me.ConstThermResRadioButton.Text = "Const Therm Coef"
        Me.ConstThermResRadioButton.UseVisualStyleBackColor = True
        '
        'pnlThermElectSW
        '
        Me.pnlThermElectSW.Controls.Add(Me.ElectricalCheckBox)
        Me.pnlThermElectSW.Controls.Add(Me.ThermalCheckBox)
        Me.pnlThermElectSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThermElectSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlThermElectSW.Name = "pnlThermElectSW"
        Me.pnlThermElectSW.Size = New System.Drawing.Size(282, 26)
        Me.pnlThermElectSW.TabIndex = 82
        '
        'ElectricalCheckBox
        '
        Me.ElectricalCheckBox.AutoSize = True
        Me.ElectricalCheckBox.Location = New System.Drawing.Point(171, 3)
        Me.ElectricalCheckBox.Name = "ElectricalCheckBox"
        Me.ElectricalCheckBox.Size = New System.Drawing.Size(69, 17)
        Me.ElectricalCheckBox.TabIndex = 1
        Me.ElectricalCheckBox.Text = "Electrical"
        Me.ElectricalCheckBox.UseVisualStyleBackColor = True
        '
        'ThermalCheckBox
        '
        Me.ThermalCheckBox.AutoSize = True
        Me.ThermalCheckBox.Checked = True
        Me.ThermalCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ThermalCheckBox.Location = New System.Drawing.Point(40, 4)
        Me.ThermalCheckBox.Name = "ThermalCheckBox"
        Me.ThermalCheckBox.Size = New System.Drawing.Size(64, 17)
        Me.ThermalCheckBox.TabIndex = 0
        Me.ThermalCheckBox.Text = "Thermal"
        Me.ThermalCheckBox.UseVisualStyleBackColor = True
        '
        'pnlMatParams
        '
        Me.pnlMatParams.Controls.Add(Me.UnitLabel1)
        Me.pnlMatParams.Controls.Add(Me.UnitLabel2)
        Me.pnlMatParams.Controls.Add(Me.txtArea)
        Me.pnlMatParams.Controls.Add(Me.txtLength)
        Me.pnlMatParams.Controls.Add(Me.Label14)
        Me.pnlMatParams.Controls.Add(Me.Label13)
        Me.pnlMatParams.Controls.Add(Me.Label12)
        Me.pnlMatParams.Controls.Add(Me.Label11)
        Me.pnlMatParams.Controls.Add(Me.cbomat)
        Me.pnlMatParams.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMatParams.Location = New System.Drawing.Point(0, 37)
        Me.pnlMatParams.Name = "pnlMatParams"
        Me.pnlMatParams.Size = New System.Drawing.Size(282, 100)
        Me.pnlMatParams.TabIndex = 88
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(200, 68)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 51
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(175, 42)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 50
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'txtArea
        '
        Me.txtArea.Location = New System.Drawing.Point(69, 65)
        Me.txtArea.Name = "txtArea"
        Me.txtArea.Size = New System.Drawing.Size(100, 20)
        Me.txtArea.TabIndex = 3
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(69, 39)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.Size = New System.Drawing.Size(100, 20)
        Me.txtLength.TabIndex = 3
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(175, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(21, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "sqr"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 68)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Area"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(17, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Length"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Material"
        '
        'cbomat
        '
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(72, 12)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(148, 21)
        Me.cbomat.Sorted = True
        Me.cbomat.TabIndex = 1
        Me.cbomat.Text = "Aluminum"
        '
        'pnlConnTypeSW
        '
        Me.pnlConnTypeSW.Controls.Add(Me.rdbUserDefined)
        Me.pnlConnTypeSW.Controls.Add(Me.rdbGeometric)
        Me.pnlConnTypeSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlConnTypeSW.Location = New System.Drawing.Point(0, 0)
        Me.pnlConnTypeSW.Name = "pnlConnTypeSW"
        Me.pnlConnTypeSW.Size = New System.Drawing.Size(282, 37)
        Me.pnlConnTypeSW.TabIndex = 87
        '
        'rdbUserDefined
        '
        Me.rdbUserDefined.AutoSize = True
        Me.rdbUserDefined.Location = New System.Drawing.Point(159, 9)
        Me.rdbUserDefined.Name = "rdbUserDefined"
        Me.rdbUserDefined.Size = New System.Drawing.Size(87, 17)
        Me.rdbUserDefined.TabIndex = 0
        Me.rdbUserDefined.Text = "User Defined"
        Me.rdbUserDefined.UseVisualStyleBackColor = True
        '
        'rdbGeometric
        '
        Me.rdbGeometric.AutoSize = True
        Me.rdbGeometric.Checked = True
        Me.rdbGeometric.Location = New System.Drawing.Point(49, 9)
        Me.rdbGeometric.Name = "rdbGeometric"
        Me.rdbGeometric.Size = New System.Drawing.Size(73, 17)
        Me.rdbGeometric.TabIndex = 0
        Me.rdbGeometric.TabStop = True
        Me.rdbGeometric.Text = "Geometric"
        Me.rdbGeometric.UseVisualStyleBackColor = True
        '
        'pnlElectrical
        '
        Me.pnlElectrical.AutoSize = True
        Me.pnlElectrical.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlElectrical.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlElectrical.Location = New System.Drawing.Point(0, 0)
        Me.pnlElectrical.Name = "pnlElectrical"
        Me.pnlElectrical.Size = New System.Drawing.Size(282, 0)
        Me.pnlElectrical.TabIndex = 84
        '
        'pnlThermal
        '
        Me.pnlThermal.AutoSize = True
        Me.pnlThermal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlThermal.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThermal.Location = New System.Drawing.Point(0, 0)
        Me.pnlThermal.Name = "pnlThermal"
        Me.pnlThermal.Size = New System.Drawing.Size(282, 0)
        Me.pnlThermal.TabIndex = 83
        '
        'pnlAR2
        '
        Me.pnlAR2.AllowDrop = True
        Me.pnlAR2.AutoSize = True
        Me.pnlAR2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAR2.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlAR2.CaptionTitle = "Application Region 2"
        Me.pnlAR2.Controls.Add(Me.pnlAR2Inner)
        Me.pnlAR2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR2.Location = New System.Drawing.Point(0, 274)
        Me.pnlAR2.Name = "pnlAR2"
        Me.pnlAR2.Size = New System.Drawing.Size(282, 242)
        Me.pnlAR2.TabIndex = 1
        Me.pnlAR2.UseAutoSize = True
        '
        'pnlAR2Inner
        '
        Me.pnlAR2Inner.AutoSize = True
        Me.pnlAR2Inner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAR2Inner.Controls.Add(Me.pnlAR2Apply)
        Me.pnlAR2Inner.Controls.Add(Me.pnlBlock2)
        Me.pnlAR2Inner.Controls.Add(Me.Surface2Panel)
        Me.pnlAR2Inner.Controls.Add(Me.Node2Panel)
        Me.pnlAR2Inner.Controls.Add(Me.XYZ2Panel)
        Me.pnlAR2Inner.Controls.Add(Me.pnlAR2Type)
        Me.pnlAR2Inner.Location = New System.Drawing.Point(3, 22)
        Me.pnlAR2Inner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlAR2Inner.Name = "pnlAR2Inner"
        Me.pnlAR2Inner.Size = New System.Drawing.Size(282, 217)
        Me.pnlAR2Inner.TabIndex = 1
        '
        'pnlAR2Apply
        '
        Me.pnlAR2Apply.Controls.Add(Me.btnAR2Apply)
        Me.pnlAR2Apply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR2Apply.Location = New System.Drawing.Point(0, 174)
        Me.pnlAR2Apply.Name = "pnlAR2Apply"
        Me.pnlAR2Apply.Size = New System.Drawing.Size(282, 43)
        Me.pnlAR2Apply.TabIndex = 14
        '
        'btnAR2Apply
        '
        Me.btnAR2Apply.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAR2Apply.Location = New System.Drawing.Point(103, 6)
        Me.btnAR2Apply.Name = "btnAR2Apply"
        Me.btnAR2Apply.Size = New System.Drawing.Size(77, 25)
        Me.btnAR2Apply.TabIndex = 13
        Me.btnAR2Apply.Text = "Apply"
        Me.btnAR2Apply.UseVisualStyleBackColor = False
        '
        'pnlBlock2
        '
        Me.pnlBlock2.AutoSize = True
        Me.pnlBlock2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBlock2.Controls.Add(Me.Label15)
        Me.pnlBlock2.Controls.Add(Me.txtBlock2)
        Me.pnlBlock2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBlock2.Location = New System.Drawing.Point(0, 142)
        Me.pnlBlock2.Name = "pnlBlock2"
        Me.pnlBlock2.Size = New System.Drawing.Size(282, 32)
        Me.pnlBlock2.TabIndex = 27
        Me.pnlBlock2.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(26, 9)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Block"
        '
        'txtBlock2
        '
        Me.txtBlock2.Location = New System.Drawing.Point(76, 6)
        Me.txtBlock2.Multiline = True
        Me.txtBlock2.Name = "txtBlock2"
        Me.txtBlock2.Size = New System.Drawing.Size(177, 23)
        Me.txtBlock2.TabIndex = 0
        '
        'Surface2Panel
        '
        Me.Surface2Panel.AutoSize = True
        Me.Surface2Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Surface2Panel.Controls.Add(Me.Label3)
        Me.Surface2Panel.Controls.Add(Me.Surface2TextBox)
        Me.Surface2Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Surface2Panel.Location = New System.Drawing.Point(0, 110)
        Me.Surface2Panel.Name = "Surface2Panel"
        Me.Surface2Panel.Size = New System.Drawing.Size(282, 32)
        Me.Surface2Panel.TabIndex = 27
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Surface"
        '
        'Surface2TextBox
        '
        Me.Surface2TextBox.Location = New System.Drawing.Point(76, 6)
        Me.Surface2TextBox.Multiline = True
        Me.Surface2TextBox.Name = "Surface2TextBox"
        Me.Surface2TextBox.Size = New System.Drawing.Size(177, 23)
        Me.Surface2TextBox.TabIndex = 0
        '
        'Node2Panel
        '
        Me.Node2Panel.Controls.Add(Me.Node2ComboBox)
        Me.Node2Panel.Controls.Add(Me.CreateNode2Button)
        Me.Node2Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Node2Panel.Location = New System.Drawing.Point(0, 79)
        Me.Node2Panel.Name = "Node2Panel"
        Me.Node2Panel.Size = New System.Drawing.Size(282, 31)
        Me.Node2Panel.TabIndex = 26
        '
        'Node2ComboBox
        '
        Me.Node2ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Node2ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Node2ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Node2ComboBox.FormattingEnabled = True
        Me.Node2ComboBox.Location = New System.Drawing.Point(113, 6)
        Me.Node2ComboBox.Name = "Node2ComboBox"
        Me.Node2ComboBox.Size = New System.Drawing.Size(137, 21)
        Me.Node2ComboBox.Sorted = True
        Me.Node2ComboBox.TabIndex = 19
        '
        'CreateNode2Button
        '
        Me.CreateNode2Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateNode2Button.Location = New System.Drawing.Point(5, 6)
        Me.CreateNode2Button.Name = "CreateNode2Button"
        Me.CreateNode2Button.Size = New System.Drawing.Size(75, 23)
        Me.CreateNode2Button.TabIndex = 18
        Me.CreateNode2Button.Text = "Create Node"
        Me.CreateNode2Button.UseVisualStyleBackColor = False
        '
        'XYZ2Panel
        '
        Me.XYZ2Panel.Controls.Add(Me.X2TextBox)
        Me.XYZ2Panel.Controls.Add(Me.Label4)
        Me.XYZ2Panel.Controls.Add(Me.Z2TextBox)
        Me.XYZ2Panel.Controls.Add(Me.Y2TextBox)
        Me.XYZ2Panel.Controls.Add(Me.Label6)
        Me.XYZ2Panel.Controls.Add(Me.Label7)
        Me.XYZ2Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.XYZ2Panel.Location = New System.Drawing.Point(0, 44)
        Me.XYZ2Panel.Name = "XYZ2Panel"
        Me.XYZ2Panel.Size = New System.Drawing.Size(282, 35)
        Me.XYZ2Panel.TabIndex = 25
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(24, 6)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(54, 20)
        Me.X2TextBox.TabIndex = 2
        Me.X2TextBox.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "X"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(199, 6)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(54, 20)
        Me.Z2TextBox.TabIndex = 7
        Me.Z2TextBox.Text = "0"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(113, 6)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(54, 20)
        Me.Y2TextBox.TabIndex = 6
        Me.Y2TextBox.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(93, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Y"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(179, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Z"
        '
        'pnlAR2Type
        '
        Me.pnlAR2Type.Controls.Add(Me.cboAppReg2)
        Me.pnlAR2Type.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR2Type.Location = New System.Drawing.Point(0, 0)
        Me.pnlAR2Type.Name = "pnlAR2Type"
        Me.pnlAR2Type.Size = New System.Drawing.Size(282, 44)
        Me.pnlAR2Type.TabIndex = 0
        '
        'cboAppReg2
        '
        Me.cboAppReg2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppReg2.FormattingEnabled = True
        Me.cboAppReg2.Items.AddRange(New Object() {"Node", "Surface Center", "XYZ", "Block Center"})
        Me.cboAppReg2.Location = New System.Drawing.Point(78, 8)
        Me.cboAppReg2.Name = "cboAppReg2"
        Me.cboAppReg2.Size = New System.Drawing.Size(121, 21)
        Me.cboAppReg2.TabIndex = 29
        '
        'pnlAR1
        '
        Me.pnlAR1.AllowDrop = True
        Me.pnlAR1.AutoSize = True
        Me.pnlAR1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAR1.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlAR1.CaptionTitle = "Application Region 1"
        Me.pnlAR1.Controls.Add(Me.pnlAR1Inner)
        Me.pnlAR1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR1.Location = New System.Drawing.Point(0, 0)
        Me.pnlAR1.Name = "pnlAR1"
        Me.pnlAR1.Size = New System.Drawing.Size(282, 274)
        Me.pnlAR1.TabIndex = 0
        Me.pnlAR1.UseAutoSize = True
        '
        'pnlAR1Inner
        '
        Me.pnlAR1Inner.AutoSize = True
        Me.pnlAR1Inner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlAR1Inner.Controls.Add(Me.pnlAR1Apply)
        Me.pnlAR1Inner.Controls.Add(Me.pnlBlocks1)
        Me.pnlAR1Inner.Controls.Add(Me.Surface1Panel)
        Me.pnlAR1Inner.Controls.Add(Me.Node1Panel)
        Me.pnlAR1Inner.Controls.Add(Me.XYZ1Panel)
        Me.pnlAR1Inner.Controls.Add(Me.pnlAR1Type)
        Me.pnlAR1Inner.Location = New System.Drawing.Point(3, 24)
        Me.pnlAR1Inner.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlAR1Inner.Name = "pnlAR1Inner"
        Me.pnlAR1Inner.Size = New System.Drawing.Size(282, 247)
        Me.pnlAR1Inner.TabIndex = 2
        '
        'pnlAR1Apply
        '
        Me.pnlAR1Apply.Controls.Add(Me.btnAR1Apply)
        Me.pnlAR1Apply.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR1Apply.Location = New System.Drawing.Point(0, 211)
        Me.pnlAR1Apply.Name = "pnlAR1Apply"
        Me.pnlAR1Apply.Size = New System.Drawing.Size(282, 36)
        Me.pnlAR1Apply.TabIndex = 14
        '
        'btnAR1Apply
        '
        Me.btnAR1Apply.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAR1Apply.Location = New System.Drawing.Point(103, 3)
        Me.btnAR1Apply.Name = "btnAR1Apply"
        Me.btnAR1Apply.Size = New System.Drawing.Size(77, 25)
        Me.btnAR1Apply.TabIndex = 13
        Me.btnAR1Apply.Text = "Apply"
        Me.btnAR1Apply.UseVisualStyleBackColor = False
        '
        'pnlBlocks1
        '
        Me.pnlBlocks1.AutoSize = True
        Me.pnlBlocks1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBlocks1.Controls.Add(Me.Label9)
        Me.pnlBlocks1.Controls.Add(Me.txtBlock1)
        Me.pnlBlocks1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBlocks1.Location = New System.Drawing.Point(0, 155)
        Me.pnlBlocks1.Name = "pnlBlocks1"
        Me.pnlBlocks1.Size = New System.Drawing.Size(282, 56)
        Me.pnlBlocks1.TabIndex = 21
        Me.pnlBlocks1.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Block(s)"
        '
        'txtBlock1
        '
        Me.txtBlock1.Location = New System.Drawing.Point(76, 6)
        Me.txtBlock1.Multiline = True
        Me.txtBlock1.Name = "txtBlock1"
        Me.txtBlock1.Size = New System.Drawing.Size(156, 47)
        Me.txtBlock1.TabIndex = 0
        '
        'Surface1Panel
        '
        Me.Surface1Panel.AutoSize = True
        Me.Surface1Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Surface1Panel.Controls.Add(Me.Label2)
        Me.Surface1Panel.Controls.Add(Me.Surface1TextBox)
        Me.Surface1Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Surface1Panel.Location = New System.Drawing.Point(0, 99)
        Me.Surface1Panel.Name = "Surface1Panel"
        Me.Surface1Panel.Size = New System.Drawing.Size(282, 56)
        Me.Surface1Panel.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Surface(s)"
        '
        'Surface1TextBox
        '
        Me.Surface1TextBox.Location = New System.Drawing.Point(76, 6)
        Me.Surface1TextBox.Multiline = True
        Me.Surface1TextBox.Name = "Surface1TextBox"
        Me.Surface1TextBox.Size = New System.Drawing.Size(156, 47)
        Me.Surface1TextBox.TabIndex = 0
        '
        'Node1Panel
        '
        Me.Node1Panel.Controls.Add(Me.Node1ComboBox)
        Me.Node1Panel.Controls.Add(Me.CreateNode1Button)
        Me.Node1Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Node1Panel.Location = New System.Drawing.Point(0, 68)
        Me.Node1Panel.Name = "Node1Panel"
        Me.Node1Panel.Size = New System.Drawing.Size(282, 31)
        Me.Node1Panel.TabIndex = 20
        '
        'Node1ComboBox
        '
        Me.Node1ComboBox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Node1ComboBox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Node1ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Node1ComboBox.FormattingEnabled = True
        Me.Node1ComboBox.Location = New System.Drawing.Point(113, 6)
        Me.Node1ComboBox.Name = "Node1ComboBox"
        Me.Node1ComboBox.Size = New System.Drawing.Size(137, 21)
        Me.Node1ComboBox.Sorted = True
        Me.Node1ComboBox.TabIndex = 19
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
        'XYZ1Panel
        '
        Me.XYZ1Panel.Controls.Add(Me.X1TextBox)
        Me.XYZ1Panel.Controls.Add(Me.XLabel)
        Me.XYZ1Panel.Controls.Add(Me.Z1TextBox)
        Me.XYZ1Panel.Controls.Add(Me.Y1TextBox)
        Me.XYZ1Panel.Controls.Add(Me.YLabel)
        Me.XYZ1Panel.Controls.Add(Me.ZLabel)
        Me.XYZ1Panel.Dock = System.Windows.Forms.DockStyle.Top
        Me.XYZ1Panel.Location = New System.Drawing.Point(0, 37)
        Me.XYZ1Panel.Name = "XYZ1Panel"
        Me.XYZ1Panel.Size = New System.Drawing.Size(282, 31)
        Me.XYZ1Panel.TabIndex = 17
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(24, 6)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(54, 20)
        Me.X1TextBox.TabIndex = 2
        Me.X1TextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(4, 9)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 3
        Me.XLabel.Text = "X"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(199, 6)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(54, 20)
        Me.Z1TextBox.TabIndex = 7
        Me.Z1TextBox.Text = "0"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(113, 6)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(54, 20)
        Me.Y1TextBox.TabIndex = 6
        Me.Y1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(93, 9)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 4
        Me.YLabel.Text = "Y"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(179, 9)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 5
        Me.ZLabel.Text = "Z"
        '
        'pnlAR1Type
        '
        Me.pnlAR1Type.Controls.Add(Me.cboAppReg1)
        Me.pnlAR1Type.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAR1Type.Location = New System.Drawing.Point(0, 0)
        Me.pnlAR1Type.Name = "pnlAR1Type"
        Me.pnlAR1Type.Size = New System.Drawing.Size(282, 37)
        Me.pnlAR1Type.TabIndex = 1
        '
        'cboAppReg1
        '
        Me.cboAppReg1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppReg1.FormattingEnabled = True
        Me.cboAppReg1.Items.AddRange(New Object() {"Node", "XYZ", "Surface Centers", "Block Centers", "Surface", "Block Surfaces", "Block"})
        Me.cboAppReg1.Location = New System.Drawing.Point(78, 8)
        Me.cboAppReg1.Name = "cboAppReg1"
        Me.cboAppReg1.Size = New System.Drawing.Size(121, 21)
        Me.cboAppReg1.TabIndex = 23
        '
        'formNet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Controls.Add(Me.pnlCollapseBar)
        Me.Controls.Add(Me.NamePanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Controls.Add(Me.ListPanel)
        Me.HelpProvider1.SetHelpKeyword(Me, "element links")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formNet"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(710, 2449)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.pnlCollapseBar.ResumeLayout(False)
        Me.pnlCollapseBar.PerformLayout()
        Me.pnlCopyMove.ResumeLayout(False)
        Me.CtlCollapse3.ResumeLayout(False)
        Me.pnlCoordApply.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlConnType.ResumeLayout(False)
        Me.pnlConnType.PerformLayout()
        Me.pnlConnTypeInner.ResumeLayout(False)
        Me.pnlConnTypeInner.PerformLayout()
        Me.pnlConnTypeApply.ResumeLayout(False)
        Me.pnlResParams.ResumeLayout(False)
        Me.pnlResParams.PerformLayout()
        Me.pnlCalcHeatI2R.ResumeLayout(False)
        Me.pnlCalcHeatI2R.PerformLayout()
        Me.pnlHeatDistrib.ResumeLayout(False)
        Me.pnlHeatDistrib.PerformLayout()
        Me.pnlVariableElecRes.ResumeLayout(False)
        Me.pnlConstElecRes.ResumeLayout(False)
        Me.pnlConstElecRes.PerformLayout()
        Me.pnlElecResDataSW.ResumeLayout(False)
        Me.pnlElecResDataSW.PerformLayout()
        Me.pnlVariableThermRes.ResumeLayout(False)
        Me.pnlConstThermRes.ResumeLayout(False)
        Me.pnlConstThermRes.PerformLayout()
        Me.pnlThermResDataSW.ResumeLayout(False)
        Me.pnlThermResDataSW.PerformLayout()
        Me.pnlThermElectSW.ResumeLayout(False)
        Me.pnlThermElectSW.PerformLayout()
        Me.pnlMatParams.ResumeLayout(False)
        Me.pnlMatParams.PerformLayout()
        Me.pnlConnTypeSW.ResumeLayout(False)
        Me.pnlConnTypeSW.PerformLayout()
        Me.pnlAR2.ResumeLayout(False)
        Me.pnlAR2.PerformLayout()
        Me.pnlAR2Inner.ResumeLayout(False)
        Me.pnlAR2Inner.PerformLayout()
        Me.pnlAR2Apply.ResumeLayout(False)
        Me.pnlBlock2.ResumeLayout(False)
        Me.pnlBlock2.PerformLayout()
        Me.Surface2Panel.ResumeLayout(False)
        Me.Surface2Panel.PerformLayout()
        Me.Node2Panel.ResumeLayout(False)
        Me.XYZ2Panel.ResumeLayout(False)
        Me.XYZ2Panel.PerformLayout()
        Me.pnlAR2Type.ResumeLayout(False)
        Me.pnlAR1.ResumeLayout(False)
        Me.pnlAR1.PerformLayout()
        Me.pnlAR1Inner.ResumeLayout(False)
        Me.pnlAR1Inner.PerformLayout()
        Me.pnlAR1Apply.ResumeLayout(False)
        Me.pnlBlocks1.ResumeLayout(False)
        Me.pnlBlocks1.PerformLayout()
        Me.Surface1Panel.ResumeLayout(False)
        Me.Surface1Panel.PerformLayout()
        Me.Node1Panel.ResumeLayout(False)
        Me.XYZ1Panel.ResumeLayout(False)
        Me.XYZ1Panel.PerformLayout()
        Me.pnlAR1Type.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NameTextBox As MyTextbox
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents cboCrdFrm As System.Windows.Forms.ComboBox
    Friend WithEvents ApplyCrdFrmButton As System.Windows.Forms.Button
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents XYZ1Panel As System.Windows.Forms.Panel
    Friend WithEvents Surface1Panel As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Surface1TextBox As MyTextbox
    Friend WithEvents Node1Panel As System.Windows.Forms.Panel
    Friend WithEvents Node1ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CreateNode1Button As System.Windows.Forms.Button
    Friend WithEvents Surface2Panel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Surface2TextBox As MyTextbox
    Friend WithEvents Node2Panel As System.Windows.Forms.Panel
    Friend WithEvents Node2ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CreateNode2Button As System.Windows.Forms.Button
    Friend WithEvents XYZ2Panel As System.Windows.Forms.Panel
    Friend WithEvents X2TextBox As MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlThermElectSW As System.Windows.Forms.Panel
    Friend WithEvents ElectricalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ThermalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pnlConstThermRes As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtThermCoef As MyTextbox
    Friend WithEvents CtrlTabFunsThermRes As ctrlTabFuns
    Friend WithEvents pnlThermResDataSW As System.Windows.Forms.Panel
    Friend WithEvents VariableThermResRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConstThermResRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents pnlConstElecRes As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ElecResTextBox As MyTextbox
    Friend WithEvents CtrlTabFunsElecRes As ctrlTabFuns
    Friend WithEvents pnlElecResDataSW As System.Windows.Forms.Panel
    Friend WithEvents VariableElecResRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConstElecResRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend UnitLabel6 As GlbUtilityE.UnitLabel
    Friend WithEvents ShowButton As System.Windows.Forms.Button
    Friend WithEvents HideButton As System.Windows.Forms.Button
    Friend WithEvents cboAppReg1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAppReg2 As System.Windows.Forms.ComboBox
    Friend WithEvents pnlBlocks1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBlock1 As MyTextbox
    Friend WithEvents pnlBlock2 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtBlock2 As MyTextbox
    Friend UnitLabelThermCoef As GlbUtilityE.UnitLabel
    Friend WithEvents pnlCollapseBar As System.Windows.Forms.Panel
    Friend WithEvents pnlAR1 As ctlCollapse
    Friend WithEvents pnlAR1Inner As System.Windows.Forms.Panel
    Friend WithEvents pnlAR1Type As System.Windows.Forms.Panel
    Friend WithEvents pnlAR2 As ctlCollapse
    Friend WithEvents pnlAR2Inner As System.Windows.Forms.Panel
    Friend WithEvents pnlAR2Type As System.Windows.Forms.Panel
    Friend WithEvents pnlConnType As ctlCollapse
    Friend WithEvents pnlThermal As System.Windows.Forms.Panel
    Friend WithEvents pnlVariableThermRes As System.Windows.Forms.Panel
    Friend WithEvents pnlElectrical As System.Windows.Forms.Panel
    Friend WithEvents pnlVariableElecRes As System.Windows.Forms.Panel
    Friend WithEvents pnlCopyMove As ctlCollapse
    Friend WithEvents CtlCopyMove1 As ctlCopyMove
    Friend WithEvents CtlCollapse3 As ctlCollapse
    Friend WithEvents btnCopyMove As System.Windows.Forms.Button
    Friend WithEvents pnlConnTypeInner As System.Windows.Forms.Panel
    Friend WithEvents pnlCoordApply As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAR1Apply As System.Windows.Forms.Button
    Friend WithEvents btnConnTypeApply As System.Windows.Forms.Button
    Friend WithEvents btnAR2Apply As System.Windows.Forms.Button
    Friend WithEvents pnlAR1Apply As System.Windows.Forms.Panel
    Friend WithEvents pnlAR2Apply As System.Windows.Forms.Panel
    Friend WithEvents pnlConnTypeApply As System.Windows.Forms.Panel
    Friend WithEvents pnlCalcHeatI2R As System.Windows.Forms.Panel
    Friend WithEvents txtSide2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSide1 As System.Windows.Forms.TextBox
    Friend WithEvents chkCalcHeatI2R As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlHeatDistrib As System.Windows.Forms.Panel
    Friend WithEvents pnlConnTypeSW As System.Windows.Forms.Panel
    Friend WithEvents rdbGeometric As System.Windows.Forms.RadioButton
    Friend WithEvents rdbUserDefined As System.Windows.Forms.RadioButton
    Friend WithEvents pnlMatParams As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents txtArea As System.Windows.Forms.TextBox
    Friend WithEvents txtLength As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlResParams As System.Windows.Forms.Panel

End Class
