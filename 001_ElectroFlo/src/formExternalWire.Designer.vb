<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formExternalWire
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

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton
        Me.RegionPanel = New System.Windows.Forms.Panel
        Me.pnlReg3DReg = New System.Windows.Forms.Panel
        Me.Ctl3DRegion1 = New ElectroFlo.ctl3DRegion
        Me.pnlRegPoint = New System.Windows.Forms.Panel
        Me.CtlPoint1 = New ElectroFlo.ctlPoint
        Me.pnlRegPlane = New System.Windows.Forms.Panel
        Me.CtlPlane1 = New ElectroFlo.ctlPlane
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.NamePanel = New System.Windows.Forms.Panel
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.HidePanel = New System.Windows.Forms.Panel
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
        Me.HideCheckBox = New System.Windows.Forms.CheckBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
        Me.ApplyPlaneButton = New System.Windows.Forms.Button
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.ApplyDataButton = New System.Windows.Forms.Button
        Me.ContactPanel = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ResistanceTextBox = New System.Windows.Forms.TextBox
        Me.CurrentTextBox = New ElectroFlo.MyTextbox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.pnlCollapseBar = New System.Windows.Forms.Panel
        Me.pnlCopyMove = New ElectroFlo.ctlCollapse
        Me.CopyButton = New System.Windows.Forms.Button
        Me.CtlCopyMove1 = New ElectroFlo.ctlCopyMove
        Me.pnlData = New ElectroFlo.ctlCollapse
        Me.Label9 = New System.Windows.Forms.Label
        Me.WiresComboBox = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.CheckBoxCrimp = New System.Windows.Forms.CheckBox
        Me.TemperatureTextbox = New ElectroFlo.MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlDataInner = New System.Windows.Forms.Panel
        Me.pnlApplyData = New System.Windows.Forms.Panel
        Me.SizePanel = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.TermSizeTextbox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TerminalPanel = New System.Windows.Forms.Panel
        Me.GroupBoxTerm = New System.Windows.Forms.GroupBox
        Me.RadioButtonUser = New System.Windows.Forms.RadioButton
        Me.RadioButton280 = New System.Windows.Forms.RadioButton
        Me.RadioButton800 = New System.Windows.Forms.RadioButton
        Me.CheckBoxCurrent = New System.Windows.Forms.CheckBox
        Me.pnlPlane = New ElectroFlo.ctlCollapse
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rdb3DRegion = New System.Windows.Forms.RadioButton
        Me.rdb2DRegion = New System.Windows.Forms.RadioButton
        Me.rdbPoint = New System.Windows.Forms.RadioButton
        Me.pnlRegions = New System.Windows.Forms.Panel
        Me.pnlApplyGeom = New System.Windows.Forms.Panel
        Me.CtlGeomSelect1 = New ElectroFlo.ctlGeomSelect
        Me.RegionPanel.SuspendLayout()
        Me.pnlReg3DReg.SuspendLayout()
        Me.pnlRegPoint.SuspendLayout()
        Me.pnlRegPlane.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.ContactPanel.SuspendLayout()
        Me.pnlCollapseBar.SuspendLayout()
        Me.pnlCopyMove.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.pnlDataInner.SuspendLayout()
        Me.pnlApplyData.SuspendLayout()
        Me.SizePanel.SuspendLayout()
        Me.TerminalPanel.SuspendLayout()
        Me.GroupBoxTerm.SuspendLayout()
        Me.pnlPlane.SuspendLayout()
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
        Me.AssocRadioButton.Location = New System.Drawing.Point(37, 31)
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
        Me.CtlPlane1.IsDirectional = True
        Me.CtlPlane1.Location = New System.Drawing.Point(23, 6)
        Me.CtlPlane1.Name = "CtlPlane1"
        Me.CtlPlane1.Size = New System.Drawing.Size(236, 178)
        Me.CtlPlane1.TabIndex = 0
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(196, 70)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 51
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Current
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
        Me.NameTextBox.Text = "ExW_1"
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
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1197)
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
        Me.RegionRadioButton.Location = New System.Drawing.Point(143, 31)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(52, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Current"
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(113, 6)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(76, 22)
        Me.ApplyDataButton.TabIndex = 78
        Me.ApplyDataButton.Text = "Apply"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'ContactPanel
        '
        Me.ContactPanel.Controls.Add(Me.Label5)
        Me.ContactPanel.Controls.Add(Me.Label4)
        Me.ContactPanel.Controls.Add(Me.ResistanceTextBox)
        Me.ContactPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ContactPanel.Location = New System.Drawing.Point(0, 0)
        Me.ContactPanel.Name = "ContactPanel"
        Me.ContactPanel.Size = New System.Drawing.Size(278, 26)
        Me.ContactPanel.TabIndex = 14
        Me.ContactPanel.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(215, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "mOhms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Contact Resistance"
        '
        'ResistanceTextBox
        '
        Me.ResistanceTextBox.Location = New System.Drawing.Point(108, 3)
        Me.ResistanceTextBox.Name = "ResistanceTextBox"
        Me.ResistanceTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ResistanceTextBox.TabIndex = 0
        Me.ResistanceTextBox.Text = "0.6"
        '
        'CurrentTextBox
        '
        Me.CurrentTextBox.Location = New System.Drawing.Point(106, 67)
        Me.CurrentTextBox.Name = "CurrentTextBox"
        Me.CurrentTextBox.Size = New System.Drawing.Size(86, 20)
        Me.CurrentTextBox.TabIndex = 5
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
        Me.pnlCollapseBar.Location = New System.Drawing.Point(3, 96)
        Me.pnlCollapseBar.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlCollapseBar.Name = "pnlCollapseBar"
        Me.pnlCollapseBar.Size = New System.Drawing.Size(282, 1266)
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
        Me.pnlCopyMove.Location = New System.Drawing.Point(0, 1009)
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
        Me.pnlData.Controls.Add(Me.Label9)
        Me.pnlData.Controls.Add(Me.WiresComboBox)
        Me.pnlData.Controls.Add(Me.Label6)
        Me.pnlData.Controls.Add(Me.CheckBoxCrimp)
        Me.pnlData.Controls.Add(Me.TemperatureTextbox)
        Me.pnlData.Controls.Add(Me.Label3)
        Me.pnlData.Controls.Add(Me.UnitLabel1)
        Me.pnlData.Controls.Add(Me.pnlDataInner)
        Me.pnlData.Controls.Add(Me.CheckBoxCurrent)
        Me.pnlData.Controls.Add(Me.CurrentTextBox)
        Me.pnlData.Controls.Add(Me.Label8)
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlData.Location = New System.Drawing.Point(0, 706)
        Me.pnlData.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(282, 303)
        Me.pnlData.TabIndex = 1
        Me.pnlData.UseAutoSize = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(209, 118)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 95
        Me.Label9.Text = "Celsius"
        '
        'WiresComboBox
        '
        Me.WiresComboBox.FormattingEnabled = True
        Me.WiresComboBox.Location = New System.Drawing.Point(77, 31)
        Me.WiresComboBox.Name = "WiresComboBox"
        Me.WiresComboBox.Size = New System.Drawing.Size(192, 21)
        Me.WiresComboBox.TabIndex = 93
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Cable Type"
        '
        'CheckBoxCrimp
        '
        Me.CheckBoxCrimp.AutoSize = True
        Me.CheckBoxCrimp.Location = New System.Drawing.Point(98, 142)
        Me.CheckBoxCrimp.Name = "CheckBoxCrimp"
        Me.CheckBoxCrimp.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxCrimp.TabIndex = 92
        Me.CheckBoxCrimp.Text = "Include Crimp Heating"
        Me.CheckBoxCrimp.UseVisualStyleBackColor = True
        '
        'TemperatureTextbox
        '
        Me.TemperatureTextbox.Location = New System.Drawing.Point(106, 115)
        Me.TemperatureTextbox.Name = "TemperatureTextbox"
        Me.TemperatureTextbox.Size = New System.Drawing.Size(86, 20)
        Me.TemperatureTextbox.TabIndex = 90
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Ambient Temp"
        '
        'pnlDataInner
        '
        Me.pnlDataInner.AutoSize = True
        Me.pnlDataInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDataInner.Controls.Add(Me.pnlApplyData)
        Me.pnlDataInner.Controls.Add(Me.SizePanel)
        Me.pnlDataInner.Controls.Add(Me.TerminalPanel)
        Me.pnlDataInner.Controls.Add(Me.ContactPanel)
        Me.pnlDataInner.Location = New System.Drawing.Point(1, 166)
        Me.pnlDataInner.MinimumSize = New System.Drawing.Size(278, 0)
        Me.pnlDataInner.Name = "pnlDataInner"
        Me.pnlDataInner.Size = New System.Drawing.Size(278, 134)
        Me.pnlDataInner.TabIndex = 87
        '
        'pnlApplyData
        '
        Me.pnlApplyData.Controls.Add(Me.ApplyDataButton)
        Me.pnlApplyData.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyData.Location = New System.Drawing.Point(0, 102)
        Me.pnlApplyData.Name = "pnlApplyData"
        Me.pnlApplyData.Size = New System.Drawing.Size(278, 32)
        Me.pnlApplyData.TabIndex = 79
        Me.pnlApplyData.Visible = False
        '
        'SizePanel
        '
        Me.SizePanel.Controls.Add(Me.Label7)
        Me.SizePanel.Controls.Add(Me.TermSizeTextbox)
        Me.SizePanel.Controls.Add(Me.Label2)
        Me.SizePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SizePanel.Location = New System.Drawing.Point(0, 70)
        Me.SizePanel.Name = "SizePanel"
        Me.SizePanel.Size = New System.Drawing.Size(278, 32)
        Me.SizePanel.TabIndex = 81
        Me.SizePanel.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(233, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 13)
        Me.Label7.TabIndex = 90
        Me.Label7.Text = "mm"
        '
        'TermSizeTextbox
        '
        Me.TermSizeTextbox.Location = New System.Drawing.Point(102, 6)
        Me.TermSizeTextbox.Name = "TermSizeTextbox"
        Me.TermSizeTextbox.Size = New System.Drawing.Size(108, 20)
        Me.TermSizeTextbox.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "Terminal Size"
        '
        'TerminalPanel
        '
        Me.TerminalPanel.Controls.Add(Me.GroupBoxTerm)
        Me.TerminalPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TerminalPanel.Location = New System.Drawing.Point(0, 26)
        Me.TerminalPanel.Name = "TerminalPanel"
        Me.TerminalPanel.Size = New System.Drawing.Size(278, 44)
        Me.TerminalPanel.TabIndex = 80
        Me.TerminalPanel.Visible = False
        '
        'GroupBoxTerm
        '
        Me.GroupBoxTerm.Controls.Add(Me.RadioButtonUser)
        Me.GroupBoxTerm.Controls.Add(Me.RadioButton280)
        Me.GroupBoxTerm.Controls.Add(Me.RadioButton800)
        Me.GroupBoxTerm.Location = New System.Drawing.Point(2, 0)
        Me.GroupBoxTerm.Name = "GroupBoxTerm"
        Me.GroupBoxTerm.Size = New System.Drawing.Size(272, 43)
        Me.GroupBoxTerm.TabIndex = 89
        Me.GroupBoxTerm.TabStop = False
        Me.GroupBoxTerm.Text = "Terminal Type"
        Me.GroupBoxTerm.Visible = False
        '
        'RadioButtonUser
        '
        Me.RadioButtonUser.AutoSize = True
        Me.RadioButtonUser.Location = New System.Drawing.Point(171, 22)
        Me.RadioButtonUser.Name = "RadioButtonUser"
        Me.RadioButtonUser.Size = New System.Drawing.Size(87, 17)
        Me.RadioButtonUser.TabIndex = 0
        Me.RadioButtonUser.Text = "User Defined"
        Me.RadioButtonUser.UseVisualStyleBackColor = True
        '
        'RadioButton280
        '
        Me.RadioButton280.AutoSize = True
        Me.RadioButton280.Location = New System.Drawing.Point(107, 22)
        Me.RadioButton280.Name = "RadioButton280"
        Me.RadioButton280.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton280.TabIndex = 0
        Me.RadioButton280.Text = "280"
        Me.RadioButton280.UseVisualStyleBackColor = True
        '
        'RadioButton800
        '
        Me.RadioButton800.AutoSize = True
        Me.RadioButton800.Checked = True
        Me.RadioButton800.Location = New System.Drawing.Point(22, 22)
        Me.RadioButton800.Name = "RadioButton800"
        Me.RadioButton800.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton800.TabIndex = 0
        Me.RadioButton800.TabStop = True
        Me.RadioButton800.Text = "800"
        Me.RadioButton800.UseVisualStyleBackColor = True
        '
        'CheckBoxCurrent
        '
        Me.CheckBoxCurrent.AutoSize = True
        Me.CheckBoxCurrent.Location = New System.Drawing.Point(98, 93)
        Me.CheckBoxCurrent.Name = "CheckBoxCurrent"
        Me.CheckBoxCurrent.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxCurrent.TabIndex = 88
        Me.CheckBoxCurrent.Text = "Create Current BC"
        Me.CheckBoxCurrent.UseVisualStyleBackColor = True
        '
        'pnlPlane
        '
        Me.pnlPlane.AllowDrop = True
        Me.pnlPlane.AutoSize = True
        Me.pnlPlane.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlPlane.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlPlane.CaptionTitle = "Geometry Region"
        Me.pnlPlane.Controls.Add(Me.RegionRadioButton)
        Me.pnlPlane.Controls.Add(Me.Panel3)
        Me.pnlPlane.Controls.Add(Me.AssocRadioButton)
        Me.pnlPlane.Controls.Add(Me.pnlRegions)
        Me.pnlPlane.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPlane.Location = New System.Drawing.Point(0, 0)
        Me.pnlPlane.Name = "pnlPlane"
        Me.pnlPlane.Size = New System.Drawing.Size(282, 706)
        Me.pnlPlane.TabIndex = 0
        Me.pnlPlane.UseAutoSize = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.rdb3DRegion)
        Me.Panel3.Controls.Add(Me.rdb2DRegion)
        Me.Panel3.Controls.Add(Me.rdbPoint)
        Me.Panel3.Location = New System.Drawing.Point(19, 54)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(250, 28)
        Me.Panel3.TabIndex = 79
        '
        'rdb3DRegion
        '
        Me.rdb3DRegion.AutoSize = True
        Me.rdb3DRegion.Location = New System.Drawing.Point(203, 4)
        Me.rdb3DRegion.Name = "rdb3DRegion"
        Me.rdb3DRegion.Size = New System.Drawing.Size(39, 17)
        Me.rdb3DRegion.TabIndex = 1
        Me.rdb3DRegion.TabStop = True
        Me.rdb3DRegion.Text = "3D"
        Me.rdb3DRegion.UseVisualStyleBackColor = True
        Me.rdb3DRegion.Visible = False
        '
        'rdb2DRegion
        '
        Me.rdb2DRegion.AutoSize = True
        Me.rdb2DRegion.Checked = True
        Me.rdb2DRegion.Location = New System.Drawing.Point(152, 4)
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
        Me.rdbPoint.Location = New System.Drawing.Point(68, 4)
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
        Me.pnlRegions.Location = New System.Drawing.Point(0, 84)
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
        'formExternalWire
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlCollapseBar)
        Me.Controls.Add(Me.NamePanel)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Name = "formExternalWire"
        Me.Size = New System.Drawing.Size(519, 440)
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
        Me.ContactPanel.ResumeLayout(False)
        Me.ContactPanel.PerformLayout()
        Me.pnlCollapseBar.ResumeLayout(False)
        Me.pnlCollapseBar.PerformLayout()
        Me.pnlCopyMove.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        Me.pnlDataInner.ResumeLayout(False)
        Me.pnlApplyData.ResumeLayout(False)
        Me.SizePanel.ResumeLayout(False)
        Me.SizePanel.PerformLayout()
        Me.TerminalPanel.ResumeLayout(False)
        Me.GroupBoxTerm.ResumeLayout(False)
        Me.GroupBoxTerm.PerformLayout()
        Me.pnlPlane.ResumeLayout(False)
        Me.pnlPlane.PerformLayout()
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
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As MyTextbox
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
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents ContactPanel As System.Windows.Forms.Panel
    Friend WithEvents CurrentTextBox As MyTextbox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents pnlCollapseBar As System.Windows.Forms.Panel
    Friend WithEvents pnlData As ctlCollapse
    Friend WithEvents pnlPlane As ctlCollapse
    Friend WithEvents pnlCopyMove As ctlCollapse
    Friend WithEvents CtlCopyMove1 As ctlCopyMove
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rdbPoint As System.Windows.Forms.RadioButton
    Friend WithEvents rdb3DRegion As System.Windows.Forms.RadioButton
    Friend WithEvents rdb2DRegion As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRegions As System.Windows.Forms.Panel
    Friend WithEvents CtlGeomSelect1 As ctlGeomSelect
    Friend WithEvents pnlApplyGeom As System.Windows.Forms.Panel
    Friend WithEvents CtlPlane1 As ctlPlane
    Friend WithEvents CtlPoint1 As ctlPoint
    Friend WithEvents Ctl3DRegion1 As ctl3DRegion
    Friend WithEvents pnlDataInner As System.Windows.Forms.Panel
    Friend WithEvents pnlApplyData As System.Windows.Forms.Panel
    Friend WithEvents pnlReg3DReg As System.Windows.Forms.Panel
    Friend WithEvents pnlRegPoint As System.Windows.Forms.Panel
    Friend WithEvents pnlRegPlane As System.Windows.Forms.Panel
    Friend WithEvents TerminalPanel As System.Windows.Forms.Panel
    Friend WithEvents SizePanel As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxTerm As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonUser As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton280 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton800 As System.Windows.Forms.RadioButton
    Friend WithEvents TermSizeTextbox As MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCurrent As System.Windows.Forms.CheckBox
    Friend WithEvents TemperatureTextbox As MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ResistanceTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxCrimp As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents WiresComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
