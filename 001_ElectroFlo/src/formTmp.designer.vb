<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formTmp
    Inherits ControlTemplate

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton()
        Me.RegionPanel = New System.Windows.Forms.Panel()
        Me.pnlReg3DReg = New System.Windows.Forms.Panel()
        Me.Ctl3DRegion1 = New ElectroFlo.ctl3DRegion()
        Me.pnlRegPoint = New System.Windows.Forms.Panel()
        Me.CtlPoint1 = New ElectroFlo.ctlPoint()
        Me.pnlRegPlane = New System.Windows.Forms.Panel()
        Me.CtlPlane1 = New ElectroFlo.ctlPlane()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.HidePanel = New System.Windows.Forms.Panel()
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox()
        Me.HideCheckBox = New System.Windows.Forms.CheckBox()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.NameListBox = New System.Windows.Forms.ListBox()
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplyPlaneButton = New System.Windows.Forms.Button()
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ctlTabFunTemp = New ElectroFlo.ctrlTabFuns()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rdbTempConst = New System.Windows.Forms.RadioButton()
        Me.rdbTempVariable = New System.Windows.Forms.RadioButton()
        Me.ApplyDataButton = New System.Windows.Forms.Button()
        Me.ConstantPanel = New System.Windows.Forms.Panel()
        Me.TemperatureTextBox = New ElectroFlo.MyTextbox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.pnlCollapseBar = New System.Windows.Forms.Panel()
        Me.pnlCopyMove = New ElectroFlo.ctlCollapse()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.CtlCopyMove1 = New ElectroFlo.ctlCopyMove()
        Me.pnlData = New ElectroFlo.ctlCollapse()
        Me.pnlDataInner = New System.Windows.Forms.Panel()
        Me.pnlApplyData = New System.Windows.Forms.Panel()
        Me.pnlCoef = New System.Windows.Forms.Panel()
        Me.pnlThCoefVariable = New System.Windows.Forms.Panel()
        Me.ctlCondFunsTabs = New ElectroFlo.ctrlTabFuns()
        Me.pnlThCoefConst = New System.Windows.Forms.Panel()
        Me.UnitLabelThermCoef = New GlbUtilityE.UnitLabel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtThermCoef = New ElectroFlo.MyTextbox()
        Me.pnlThermCoefDataSW = New System.Windows.Forms.Panel()
        Me.rdbThCoefConstant = New System.Windows.Forms.RadioButton()
        Me.rdbThCoefVariable = New System.Windows.Forms.RadioButton()
        Me.pnlSetConductance = New System.Windows.Forms.Panel()
        Me.chkResSW = New System.Windows.Forms.CheckBox()
        Me.pnlTempVariable = New System.Windows.Forms.Panel()
        Me.pnlPlane = New ElectroFlo.ctlCollapse()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.rdb3DRegion = New System.Windows.Forms.RadioButton()
        Me.rdb2DRegion = New System.Windows.Forms.RadioButton()
        Me.rdbPoint = New System.Windows.Forms.RadioButton()
        Me.pnlRegions = New System.Windows.Forms.Panel()
        Me.pnlApplyGeom = New System.Windows.Forms.Panel()
        Me.CtlGeomSelect1 = New ElectroFlo.ctlGeomSelect()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.RegionPanel.SuspendLayout()
        Me.pnlReg3DReg.SuspendLayout()
        Me.pnlRegPoint.SuspendLayout()
        Me.pnlRegPlane.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ConstantPanel.SuspendLayout()
        Me.pnlCollapseBar.SuspendLayout()
        Me.pnlCopyMove.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlDataInner.SuspendLayout()
        Me.pnlApplyData.SuspendLayout()
        Me.pnlCoef.SuspendLayout()
        Me.pnlThCoefVariable.SuspendLayout()
        Me.pnlThCoefConst.SuspendLayout()
        Me.pnlThermCoefDataSW.SuspendLayout()
        Me.pnlSetConductance.SuspendLayout()
        Me.pnlTempVariable.SuspendLayout()
        Me.pnlPlane.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlRegions.SuspendLayout()
        Me.pnlApplyGeom.SuspendLayout()
        Me.SuspendLayout()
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
        'AssocRadioButton
        '
        Me.AssocRadioButton.AutoSize = True
        Me.AssocRadioButton.Checked = True
        Me.AssocRadioButton.Location = New System.Drawing.Point(13, 5)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 75
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'RegionPanel
        '
        Me.RegionPanel.AutoSize = True
        Me.RegionPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RegionPanel.Controls.Add(Me.pnlReg3DReg)
        Me.RegionPanel.Controls.Add(Me.pnlRegPoint)
        Me.RegionPanel.Controls.Add(Me.pnlRegPlane)
        Me.RegionPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RegionPanel.Location = New System.Drawing.Point(0, 0)
        Me.RegionPanel.MinimumSize = New System.Drawing.Size(282, 0)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(282, 464)
        Me.RegionPanel.TabIndex = 76
        Me.RegionPanel.Visible = False
        '
        'pnlReg3DReg
        '
        Me.pnlReg3DReg.AutoSize = True
        Me.pnlReg3DReg.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlReg3DReg.Controls.Add(Me.Ctl3DRegion1)
        Me.pnlReg3DReg.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReg3DReg.Location = New System.Drawing.Point(0, 317)
        Me.pnlReg3DReg.Name = "pnlReg3DReg"
        Me.pnlReg3DReg.Size = New System.Drawing.Size(282, 147)
        Me.pnlReg3DReg.TabIndex = 3
        '
        'Ctl3DRegion1
        '
        Me.Ctl3DRegion1.Location = New System.Drawing.Point(28, 6)
        Me.Ctl3DRegion1.Name = "Ctl3DRegion1"
        Me.Ctl3DRegion1.Size = New System.Drawing.Size(226, 138)
        Me.Ctl3DRegion1.TabIndex = 2
        Me.Ctl3DRegion1.Visible = False
        '
        'pnlRegPoint
        '
        Me.pnlRegPoint.AutoSize = True
        Me.pnlRegPoint.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRegPoint.Controls.Add(Me.CtlPoint1)
        Me.pnlRegPoint.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRegPoint.Location = New System.Drawing.Point(0, 187)
        Me.pnlRegPoint.Name = "pnlRegPoint"
        Me.pnlRegPoint.Size = New System.Drawing.Size(282, 130)
        Me.pnlRegPoint.TabIndex = 3
        '
        'CtlPoint1
        '
        Me.CtlPoint1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPoint1.Location = New System.Drawing.Point(74, 6)
        Me.CtlPoint1.Name = "CtlPoint1"
        Me.CtlPoint1.Size = New System.Drawing.Size(134, 121)
        Me.CtlPoint1.TabIndex = 1
        Me.CtlPoint1.Visible = False
        '
        'pnlRegPlane
        '
        Me.pnlRegPlane.AutoSize = True
        Me.pnlRegPlane.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRegPlane.Controls.Add(Me.CtlPlane1)
        Me.pnlRegPlane.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRegPlane.Location = New System.Drawing.Point(0, 0)
        Me.pnlRegPlane.Name = "pnlRegPlane"
        Me.pnlRegPlane.Size = New System.Drawing.Size(282, 187)
        Me.pnlRegPlane.TabIndex = 3
        '
        'CtlPlane1
        '
        Me.CtlPlane1.BackColor = System.Drawing.Color.Transparent
        Me.CtlPlane1.Location = New System.Drawing.Point(23, 6)
        Me.CtlPlane1.Name = "CtlPlane1"
        Me.CtlPlane1.Size = New System.Drawing.Size(236, 178)
        Me.CtlPlane1.TabIndex = 0
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(200, 7)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 51
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'NamePanel
        '
        Me.NamePanel.AutoSize = True
        Me.NamePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Controls.Add(Me.Label1)
        Me.NamePanel.Location = New System.Drawing.Point(1, 40)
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
        Me.NameTextBox.Text = "T1"
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(307, 40)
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
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(22, 6)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 87
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1521)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(282, 69)
        Me.BottomPanel.TabIndex = 86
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
        Me.IncludeCheckBox.Location = New System.Drawing.Point(84, 8)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 30
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(111, 2)
        Me.ApplyPlaneButton.Name = "ApplyPlaneButton"
        Me.ApplyPlaneButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyPlaneButton.TabIndex = 78
        Me.ApplyPlaneButton.Text = "Apply"
        Me.ApplyPlaneButton.UseVisualStyleBackColor = False
        '
        'RegionRadioButton
        '
        Me.RegionRadioButton.AutoSize = True
        Me.RegionRadioButton.Location = New System.Drawing.Point(130, 5)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(39, 7)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Temperature"
        '
        'ctlTabFunTemp
        '
        Me.ctlTabFunTemp.BackColor = System.Drawing.Color.Transparent
        Me.ctlTabFunTemp.Location = New System.Drawing.Point(11, 14)
        Me.ctlTabFunTemp.Name = "ctlTabFunTemp"
        Me.ctlTabFunTemp.Size = New System.Drawing.Size(250, 178)
        Me.ctlTabFunTemp.TabIndex = 86
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.rdbTempConst)
        Me.Panel2.Controls.Add(Me.rdbTempVariable)
        Me.Panel2.Location = New System.Drawing.Point(28, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(224, 28)
        Me.Panel2.TabIndex = 82
        '
        'rdbTempConst
        '
        Me.rdbTempConst.AutoSize = True
        Me.rdbTempConst.Checked = True
        Me.rdbTempConst.Location = New System.Drawing.Point(15, 7)
        Me.rdbTempConst.Name = "rdbTempConst"
        Me.rdbTempConst.Size = New System.Drawing.Size(97, 17)
        Me.rdbTempConst.TabIndex = 12
        Me.rdbTempConst.TabStop = True
        Me.rdbTempConst.Text = "Constant Temp"
        Me.rdbTempConst.UseVisualStyleBackColor = True
        '
        'rdbTempVariable
        '
        Me.rdbTempVariable.AutoSize = True
        Me.rdbTempVariable.Location = New System.Drawing.Point(139, 7)
        Me.rdbTempVariable.Name = "rdbTempVariable"
        Me.rdbTempVariable.Size = New System.Drawing.Size(63, 17)
        Me.rdbTempVariable.TabIndex = 13
        Me.rdbTempVariable.Text = "Variable"
        Me.rdbTempVariable.UseVisualStyleBackColor = True
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(99, 6)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.UnitLabel1)
        Me.ConstantPanel.Controls.Add(Me.TemperatureTextBox)
        Me.ConstantPanel.Controls.Add(Me.Label8)
        Me.ConstantPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConstantPanel.Location = New System.Drawing.Point(0, 0)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(278, 26)
        Me.ConstantPanel.TabIndex = 14
        '
        'TemperatureTextBox
        '
        Me.TemperatureTextBox.Location = New System.Drawing.Point(110, 4)
        Me.TemperatureTextBox.Name = "TemperatureTextBox"
        Me.TemperatureTextBox.Size = New System.Drawing.Size(86, 20)
        Me.TemperatureTextBox.TabIndex = 5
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
        Me.pnlCollapseBar.Controls.Add(Me.pnlData)
        Me.pnlCollapseBar.Controls.Add(Me.pnlPlane)
        Me.pnlCollapseBar.Location = New System.Drawing.Point(3, 74)
        Me.pnlCollapseBar.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCollapseBar.Name = "pnlCollapseBar"
        Me.pnlCollapseBar.Size = New System.Drawing.Size(282, 1590)
        Me.pnlCollapseBar.TabIndex = 90
        '
        'pnlCopyMove
        '
        Me.pnlCopyMove.AllowDrop = True
        Me.pnlCopyMove.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlCopyMove.CaptionTitle = "Copy / Move"
        Me.pnlCopyMove.Controls.Add(Me.CopyButton)
        Me.pnlCopyMove.Controls.Add(Me.CtlCopyMove1)
        Me.pnlCopyMove.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCopyMove.Location = New System.Drawing.Point(0, 1333)
        Me.pnlCopyMove.Name = "pnlCopyMove"
        Me.pnlCopyMove.Size = New System.Drawing.Size(282, 188)
        Me.pnlCopyMove.TabIndex = 2
        Me.pnlCopyMove.UseAutoSize = False
        Me.pnlCopyMove.Visible = False
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(95, 163)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(99, 22)
        Me.CopyButton.TabIndex = 55
        Me.CopyButton.Text = "Copy/Move"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'CtlCopyMove1
        '
        Me.CtlCopyMove1.BackColor = System.Drawing.Color.Transparent
        Me.CtlCopyMove1.Location = New System.Drawing.Point(32, 29)
        Me.CtlCopyMove1.Name = "CtlCopyMove1"
        Me.CtlCopyMove1.Size = New System.Drawing.Size(219, 136)
        Me.CtlCopyMove1.TabIndex = 1
        '
        'pnlData
        '
        Me.pnlData.AllowDrop = True
        Me.pnlData.AutoSize = True
        Me.pnlData.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlData.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlData.CaptionTitle = "Data"
        Me.pnlData.Controls.Add(Me.pnlDataInner)
        Me.pnlData.Controls.Add(Me.Panel2)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 706)
        Me.pnlData.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(282, 627)
        Me.pnlData.TabIndex = 1
        Me.pnlData.UseAutoSize = True
        '
        'pnlDataInner
        '
        Me.pnlDataInner.AutoSize = True
        Me.pnlDataInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDataInner.Controls.Add(Me.pnlApplyData)
        Me.pnlDataInner.Controls.Add(Me.pnlCoef)
        Me.pnlDataInner.Controls.Add(Me.pnlTempVariable)
        Me.pnlDataInner.Controls.Add(Me.ConstantPanel)
        Me.pnlDataInner.Location = New System.Drawing.Point(3, 64)
        Me.pnlDataInner.MinimumSize = New System.Drawing.Size(278, 0)
        Me.pnlDataInner.Name = "pnlDataInner"
        Me.pnlDataInner.Size = New System.Drawing.Size(278, 560)
        Me.pnlDataInner.TabIndex = 87
        '
        'pnlApplyData
        '
        Me.pnlApplyData.Controls.Add(Me.ApplyDataButton)
        Me.pnlApplyData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyData.Location = New System.Drawing.Point(0, 525)
        Me.pnlApplyData.Name = "pnlApplyData"
        Me.pnlApplyData.Size = New System.Drawing.Size(278, 35)
        Me.pnlApplyData.TabIndex = 79
        Me.pnlApplyData.Visible = False
        '
        'pnlCoef
        '
        Me.pnlCoef.AutoSize = True
        Me.pnlCoef.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlCoef.Controls.Add(Me.pnlThCoefVariable)
        Me.pnlCoef.Controls.Add(Me.pnlThCoefConst)
        Me.pnlCoef.Controls.Add(Me.pnlThermCoefDataSW)
        Me.pnlCoef.Controls.Add(Me.pnlSetConductance)
        Me.pnlCoef.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCoef.Location = New System.Drawing.Point(0, 221)
        Me.pnlCoef.Name = "pnlCoef"
        Me.pnlCoef.Size = New System.Drawing.Size(278, 304)
        Me.pnlCoef.TabIndex = 84
        '
        'pnlThCoefVariable
        '
        Me.pnlThCoefVariable.Controls.Add(Me.ctlCondFunsTabs)
        Me.pnlThCoefVariable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThCoefVariable.Location = New System.Drawing.Point(0, 99)
        Me.pnlThCoefVariable.Name = "pnlThCoefVariable"
        Me.pnlThCoefVariable.Size = New System.Drawing.Size(278, 205)
        Me.pnlThCoefVariable.TabIndex = 83
        '
        'ctlCondFunsTabs
        '
        Me.ctlCondFunsTabs.BackColor = System.Drawing.Color.Transparent
        Me.ctlCondFunsTabs.Location = New System.Drawing.Point(14, 24)
        Me.ctlCondFunsTabs.Name = "ctlCondFunsTabs"
        Me.ctlCondFunsTabs.Size = New System.Drawing.Size(250, 178)
        Me.ctlCondFunsTabs.TabIndex = 87
        '
        'pnlThCoefConst
        '
        Me.pnlThCoefConst.Controls.Add(Me.UnitLabelThermCoef)
        Me.pnlThCoefConst.Controls.Add(Me.Label16)
        Me.pnlThCoefConst.Controls.Add(Me.txtThermCoef)
        Me.pnlThCoefConst.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThCoefConst.Location = New System.Drawing.Point(0, 63)
        Me.pnlThCoefConst.Name = "pnlThCoefConst"
        Me.pnlThCoefConst.Size = New System.Drawing.Size(278, 36)
        Me.pnlThCoefConst.TabIndex = 80
        Me.pnlThCoefConst.Visible = False
        '
        'UnitLabelThermCoef
        '
        Me.UnitLabelThermCoef.AutoSize = True
        Me.UnitLabelThermCoef.Location = New System.Drawing.Point(224, 11)
        Me.UnitLabelThermCoef.Name = "UnitLabelThermCoef"
        Me.UnitLabelThermCoef.Size = New System.Drawing.Size(21, 13)
        Me.UnitLabelThermCoef.TabIndex = 94
        Me.UnitLabelThermCoef.Text = "res"
        Me.UnitLabelThermCoef.unitType = GlbUnitE.EnumUnitE.Convection
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(23, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 13)
        Me.Label16.TabIndex = 92
        Me.Label16.Text = "Thermal Conductance"
        '
        'txtThermCoef
        '
        Me.txtThermCoef.Location = New System.Drawing.Point(141, 8)
        Me.txtThermCoef.Name = "txtThermCoef"
        Me.txtThermCoef.Size = New System.Drawing.Size(77, 20)
        Me.txtThermCoef.TabIndex = 93
        '
        'pnlThermCoefDataSW
        '
        Me.pnlThermCoefDataSW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlThermCoefDataSW.Controls.Add(Me.rdbThCoefConstant)
        Me.pnlThermCoefDataSW.Controls.Add(Me.rdbThCoefVariable)
        Me.pnlThermCoefDataSW.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlThermCoefDataSW.Location = New System.Drawing.Point(0, 31)
        Me.pnlThermCoefDataSW.Name = "pnlThermCoefDataSW"
        Me.pnlThermCoefDataSW.Size = New System.Drawing.Size(278, 32)
        Me.pnlThermCoefDataSW.TabIndex = 82
        Me.pnlThermCoefDataSW.Visible = False
        '
        'rdbThCoefConstant
        '
        Me.rdbThCoefConstant.AutoSize = True
        Me.rdbThCoefConstant.Checked = True
        Me.rdbThCoefConstant.Location = New System.Drawing.Point(45, 6)
        Me.rdbThCoefConstant.Name = "rdbThCoefConstant"
        Me.rdbThCoefConstant.Size = New System.Drawing.Size(92, 17)
        Me.rdbThCoefConstant.TabIndex = 14
        Me.rdbThCoefConstant.TabStop = True
        Me.rdbThCoefConstant.Text = "Constant Coef"
        Me.rdbThCoefConstant.UseVisualStyleBackColor = True
        '
        'rdbThCoefVariable
        '
        Me.rdbThCoefVariable.AutoSize = True
        Me.rdbThCoefVariable.Location = New System.Drawing.Point(169, 6)
        Me.rdbThCoefVariable.Name = "rdbThCoefVariable"
        Me.rdbThCoefVariable.Size = New System.Drawing.Size(63, 17)
        Me.rdbThCoefVariable.TabIndex = 15
        Me.rdbThCoefVariable.Text = "Variable"
        Me.rdbThCoefVariable.UseVisualStyleBackColor = True
        '
        'pnlSetConductance
        '
        Me.pnlSetConductance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSetConductance.Controls.Add(Me.chkResSW)
        Me.pnlSetConductance.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSetConductance.Location = New System.Drawing.Point(0, 0)
        Me.pnlSetConductance.Name = "pnlSetConductance"
        Me.pnlSetConductance.Size = New System.Drawing.Size(278, 31)
        Me.pnlSetConductance.TabIndex = 81
        '
        'chkResSW
        '
        Me.chkResSW.AutoSize = True
        Me.chkResSW.Location = New System.Drawing.Point(84, 7)
        Me.chkResSW.Name = "chkResSW"
        Me.chkResSW.Size = New System.Drawing.Size(109, 17)
        Me.chkResSW.TabIndex = 0
        Me.chkResSW.Text = "Set Conductance"
        Me.ToolTip1.SetToolTip(Me.chkResSW, "Assumes perfect connection if Conductance is not set")
        Me.chkResSW.UseVisualStyleBackColor = True
        '
        'pnlTempVariable
        '
        Me.pnlTempVariable.AutoSize = True
        Me.pnlTempVariable.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTempVariable.Controls.Add(Me.ctlTabFunTemp)
        Me.pnlTempVariable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTempVariable.Location = New System.Drawing.Point(0, 26)
        Me.pnlTempVariable.Name = "pnlTempVariable"
        Me.pnlTempVariable.Size = New System.Drawing.Size(278, 195)
        Me.pnlTempVariable.TabIndex = 15
        Me.pnlTempVariable.Visible = False
        '
        'pnlPlane
        '
        Me.pnlPlane.AllowDrop = True
        Me.pnlPlane.AutoSize = True
        Me.pnlPlane.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlPlane.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlPlane.CaptionTitle = "Geometry Region"
        Me.pnlPlane.Controls.Add(Me.Panel1)
        Me.pnlPlane.Controls.Add(Me.Panel3)
        Me.pnlPlane.Controls.Add(Me.pnlRegions)
        Me.pnlPlane.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPlane.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlane.Name = "pnlPlane"
        Me.pnlPlane.Size = New System.Drawing.Size(282, 706)
        Me.pnlPlane.TabIndex = 0
        Me.pnlPlane.UseAutoSize = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.AssocRadioButton)
        Me.Panel1.Controls.Add(Me.RegionRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(19, 55)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 28)
        Me.Panel1.TabIndex = 81
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.rdb3DRegion)
        Me.Panel3.Controls.Add(Me.rdb2DRegion)
        Me.Panel3.Controls.Add(Me.rdbPoint)
        Me.Panel3.Location = New System.Drawing.Point(19, 23)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(250, 28)
        Me.Panel3.TabIndex = 79
        '
        'rdb3DRegion
        '
        Me.rdb3DRegion.AutoSize = True
        Me.rdb3DRegion.Location = New System.Drawing.Point(178, 4)
        Me.rdb3DRegion.Name = "rdb3DRegion"
        Me.rdb3DRegion.Size = New System.Drawing.Size(39, 17)
        Me.rdb3DRegion.TabIndex = 1
        Me.rdb3DRegion.TabStop = True
        Me.rdb3DRegion.Text = "3D"
        Me.rdb3DRegion.UseVisualStyleBackColor = True
        '
        'rdb2DRegion
        '
        Me.rdb2DRegion.AutoSize = True
        Me.rdb2DRegion.Checked = True
        Me.rdb2DRegion.Location = New System.Drawing.Point(104, 4)
        Me.rdb2DRegion.Name = "rdb2DRegion"
        Me.rdb2DRegion.Size = New System.Drawing.Size(39, 17)
        Me.rdb2DRegion.TabIndex = 1
        Me.rdb2DRegion.TabStop = True
        Me.rdb2DRegion.Text = "2D"
        Me.rdb2DRegion.UseVisualStyleBackColor = True
        '
        'rdbPoint
        '
        Me.rdbPoint.AutoSize = True
        Me.rdbPoint.Location = New System.Drawing.Point(23, 4)
        Me.rdbPoint.Name = "rdbPoint"
        Me.rdbPoint.Size = New System.Drawing.Size(49, 17)
        Me.rdbPoint.TabIndex = 0
        Me.rdbPoint.TabStop = True
        Me.rdbPoint.Text = "Point"
        Me.rdbPoint.UseVisualStyleBackColor = True
        '
        'pnlRegions
        '
        Me.pnlRegions.AutoSize = True
        Me.pnlRegions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRegions.Controls.Add(Me.pnlApplyGeom)
        Me.pnlRegions.Controls.Add(Me.CtlGeomSelect1)
        Me.pnlRegions.Controls.Add(Me.RegionPanel)
        Me.pnlRegions.Location = New System.Drawing.Point(3, 84)
        Me.pnlRegions.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlRegions.Name = "pnlRegions"
        Me.pnlRegions.Size = New System.Drawing.Size(282, 619)
        Me.pnlRegions.TabIndex = 80
        '
        'pnlApplyGeom
        '
        Me.pnlApplyGeom.Controls.Add(Me.ApplyPlaneButton)
        Me.pnlApplyGeom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyGeom.Location = New System.Drawing.Point(0, 592)
        Me.pnlApplyGeom.Name = "pnlApplyGeom"
        Me.pnlApplyGeom.Size = New System.Drawing.Size(282, 27)
        Me.pnlApplyGeom.TabIndex = 80
        Me.pnlApplyGeom.Visible = False
        '
        'CtlGeomSelect1
        '
        Me.CtlGeomSelect1.AutoSize = True
        Me.CtlGeomSelect1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlGeomSelect1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlGeomSelect1.Location = New System.Drawing.Point(0, 464)
        Me.CtlGeomSelect1.MinimumSize = New System.Drawing.Size(293, 0)
        Me.CtlGeomSelect1.Name = "CtlGeomSelect1"
        Me.CtlGeomSelect1.Size = New System.Drawing.Size(293, 128)
        Me.CtlGeomSelect1.TabIndex = 79
        '
        'formTmp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlCollapseBar)
        Me.Controls.Add(Me.NamePanel)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Name = "formTmp"
        Me.Size = New System.Drawing.Size(490, 515)
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.pnlReg3DReg.ResumeLayout(False)
        Me.pnlRegPoint.ResumeLayout(False)
        Me.pnlRegPlane.ResumeLayout(False)
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.pnlCollapseBar.ResumeLayout(False)
        Me.pnlCollapseBar.PerformLayout()
        Me.pnlCopyMove.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlDataInner.ResumeLayout(False)
        Me.pnlDataInner.PerformLayout()
        Me.pnlApplyData.ResumeLayout(False)
        Me.pnlCoef.ResumeLayout(False)
        Me.pnlThCoefVariable.ResumeLayout(False)
        Me.pnlThCoefConst.ResumeLayout(False)
        Me.pnlThCoefConst.PerformLayout()
        Me.pnlThermCoefDataSW.ResumeLayout(False)
        Me.pnlThermCoefDataSW.PerformLayout()
        Me.pnlSetConductance.ResumeLayout(False)
        Me.pnlSetConductance.PerformLayout()
        Me.pnlTempVariable.ResumeLayout(False)
        Me.pnlPlane.ResumeLayout(False)
        Me.pnlPlane.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlRegions.ResumeLayout(False)
        Me.pnlRegions.PerformLayout()
        Me.pnlApplyGeom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents RegionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ctlTabFunTemp As ElectroFlo.ctrlTabFuns
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rdbTempConst As System.Windows.Forms.RadioButton
    Friend WithEvents rdbTempVariable As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents ConstantPanel As System.Windows.Forms.Panel
    Friend WithEvents TemperatureTextBox As ElectroFlo.MyTextbox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents pnlCollapseBar As System.Windows.Forms.Panel
    Friend WithEvents pnlData As ElectroFlo.ctlCollapse
    Friend WithEvents pnlPlane As ElectroFlo.ctlCollapse
    Friend WithEvents pnlCopyMove As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCopyMove1 As ElectroFlo.ctlCopyMove
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdbPoint As System.Windows.Forms.RadioButton
    Friend WithEvents rdb3DRegion As System.Windows.Forms.RadioButton
    Friend WithEvents rdb2DRegion As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRegions As System.Windows.Forms.Panel
    Friend WithEvents CtlGeomSelect1 As ElectroFlo.ctlGeomSelect
    Friend WithEvents pnlApplyGeom As System.Windows.Forms.Panel
    Friend WithEvents CtlPlane1 As ElectroFlo.ctlPlane
    Friend WithEvents CtlPoint1 As ElectroFlo.ctlPoint
    Friend WithEvents Ctl3DRegion1 As ElectroFlo.ctl3DRegion
    Friend WithEvents pnlDataInner As System.Windows.Forms.Panel
    Friend WithEvents pnlTempVariable As System.Windows.Forms.Panel
    Friend WithEvents pnlApplyData As System.Windows.Forms.Panel
    Friend WithEvents pnlReg3DReg As System.Windows.Forms.Panel
    Friend WithEvents pnlRegPoint As System.Windows.Forms.Panel
    Friend WithEvents pnlRegPlane As System.Windows.Forms.Panel
    Friend WithEvents pnlThCoefConst As System.Windows.Forms.Panel
    Friend UnitLabelThermCoef As GlbUtilityE.UnitLabel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtThermCoef As ElectroFlo.MyTextbox
    Friend WithEvents pnlSetConductance As System.Windows.Forms.Panel
    Friend WithEvents pnlThermCoefDataSW As System.Windows.Forms.Panel
    Friend WithEvents rdbThCoefConstant As System.Windows.Forms.RadioButton
    Friend WithEvents rdbThCoefVariable As System.Windows.Forms.RadioButton
    Friend WithEvents pnlThCoefVariable As System.Windows.Forms.Panel
    Friend WithEvents ctlCondFunsTabs As ElectroFlo.ctrlTabFuns
    Friend WithEvents pnlCoef As System.Windows.Forms.Panel
    Friend WithEvents chkResSW As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

End Class
