<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formVent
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
        Me.components = New System.ComponentModel.Container()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AssocPanel = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox()
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton()
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton()
        Me.SpecRegPanel = New System.Windows.Forms.Panel()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.X1Textbox = New ElectroFlo.MyTextbox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Z2Textbox = New ElectroFlo.MyTextbox()
        Me.Y2Textbox = New ElectroFlo.MyTextbox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.X2TextBox = New ElectroFlo.MyTextbox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Z1Textbox = New ElectroFlo.MyTextbox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Y1Textbox = New ElectroFlo.MyTextbox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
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
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlRegion = New ElectroFlo.ctlCollapse()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnApplyRegion = New System.Windows.Forms.Button()
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnApplyData = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLossCoef = New System.Windows.Forms.TextBox()
        Me.txtOpenRatio = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BottomPanel.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.SpecRegPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlRegion.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 527)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(615, 63)
        Me.BottomPanel.TabIndex = 113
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
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"X", "Y", "Z"})
        Me.cbodir.Location = New System.Drawing.Point(135, 3)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(46, 21)
        Me.cbodir.TabIndex = 82
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(55, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 81
        Me.Label14.Text = "Flow Direction"
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.Label4)
        Me.AssocPanel.Controls.Add(Me.SurfSolTextBox)
        Me.AssocPanel.Location = New System.Drawing.Point(6, 60)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(221, 27)
        Me.AssocPanel.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Block"
        '
        'SurfSolTextBox
        '
        Me.SurfSolTextBox.Location = New System.Drawing.Point(46, 3)
        Me.SurfSolTextBox.Name = "SurfSolTextBox"
        Me.SurfSolTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SurfSolTextBox.Size = New System.Drawing.Size(172, 20)
        Me.SurfSolTextBox.TabIndex = 71
        '
        'AssocRadioButton
        '
        Me.AssocRadioButton.AutoSize = True
        Me.AssocRadioButton.Checked = True
        Me.AssocRadioButton.Location = New System.Drawing.Point(11, 35)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 75
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'RegionRadioButton
        '
        Me.RegionRadioButton.AutoSize = True
        Me.RegionRadioButton.Location = New System.Drawing.Point(117, 35)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 74
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'SpecRegPanel
        '
        Me.SpecRegPanel.Controls.Add(Me.UnitLabel3)
        Me.SpecRegPanel.Controls.Add(Me.X1Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Button1)
        Me.SpecRegPanel.Controls.Add(Me.Z2Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Y2Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Label9)
        Me.SpecRegPanel.Controls.Add(Me.X2TextBox)
        Me.SpecRegPanel.Controls.Add(Me.Label10)
        Me.SpecRegPanel.Controls.Add(Me.Z1Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Label15)
        Me.SpecRegPanel.Controls.Add(Me.Y1Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Label16)
        Me.SpecRegPanel.Controls.Add(Me.Label17)
        Me.SpecRegPanel.Location = New System.Drawing.Point(6, 93)
        Me.SpecRegPanel.Name = "SpecRegPanel"
        Me.SpecRegPanel.Size = New System.Drawing.Size(221, 145)
        Me.SpecRegPanel.TabIndex = 76
        Me.SpecRegPanel.Visible = False
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(151, 119)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 52
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'X1Textbox
        '
        Me.X1Textbox.Location = New System.Drawing.Point(7, 34)
        Me.X1Textbox.Name = "X1Textbox"
        Me.X1Textbox.Size = New System.Drawing.Size(82, 20)
        Me.X1Textbox.TabIndex = 45
        Me.X1Textbox.Text = "0"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Location = New System.Drawing.Point(85, 115)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 20)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "Reset"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Z2Textbox
        '
        Me.Z2Textbox.Location = New System.Drawing.Point(132, 86)
        Me.Z2Textbox.Name = "Z2Textbox"
        Me.Z2Textbox.Size = New System.Drawing.Size(82, 20)
        Me.Z2Textbox.TabIndex = 50
        Me.Z2Textbox.Text = "0"
        '
        'Y2Textbox
        '
        Me.Y2Textbox.Location = New System.Drawing.Point(132, 60)
        Me.Y2Textbox.Name = "Y2Textbox"
        Me.Y2Textbox.Size = New System.Drawing.Size(82, 20)
        Me.Y2Textbox.TabIndex = 49
        Me.Y2Textbox.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(105, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 42
        Me.Label9.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(132, 34)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 48
        Me.X2TextBox.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(105, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 13)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Z"
        '
        'Z1Textbox
        '
        Me.Z1Textbox.Location = New System.Drawing.Point(7, 86)
        Me.Z1Textbox.Name = "Z1Textbox"
        Me.Z1Textbox.Size = New System.Drawing.Size(82, 20)
        Me.Z1Textbox.TabIndex = 47
        Me.Z1Textbox.Text = "0"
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
        'Y1Textbox
        '
        Me.Y1Textbox.Location = New System.Drawing.Point(7, 60)
        Me.Y1Textbox.Name = "Y1Textbox"
        Me.Y1Textbox.Size = New System.Drawing.Size(82, 20)
        Me.Y1Textbox.TabIndex = 46
        Me.Y1Textbox.Text = "0"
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
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(308, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(278, 76)
        Me.ListPanel.TabIndex = 111
        Me.ListPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.HideCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Location = New System.Drawing.Point(3, 49)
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
        Me.NameListBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(0, 0)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.NameListBox.Size = New System.Drawing.Size(278, 43)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 72
        '
        'NamePanel
        '
        Me.NamePanel.AutoSize = True
        Me.NamePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Controls.Add(Me.Label1)
        Me.NamePanel.Location = New System.Drawing.Point(2, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 110
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "Vent_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(23, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 109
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
        Me.pnlTop.Size = New System.Drawing.Size(615, 116)
        Me.pnlTop.TabIndex = 114
        '
        'pnlRegion
        '
        Me.pnlRegion.AllowDrop = True
        Me.pnlRegion.AutoSize = True
        Me.pnlRegion.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRegion.BackColor = System.Drawing.Color.AliceBlue
        Me.pnlRegion.CaptionTitle = "Region"
        Me.pnlRegion.Controls.Add(Me.Panel1)
        Me.pnlRegion.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRegion.Location = New System.Drawing.Point(0, 116)
        Me.pnlRegion.Name = "pnlRegion"
        Me.pnlRegion.Size = New System.Drawing.Size(615, 297)
        Me.pnlRegion.TabIndex = 115
        Me.pnlRegion.UseAutoSize = True
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.btnApplyRegion)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.AssocPanel)
        Me.Panel1.Controls.Add(Me.RegionRadioButton)
        Me.Panel1.Controls.Add(Me.AssocRadioButton)
        Me.Panel1.Controls.Add(Me.SpecRegPanel)
        Me.Panel1.Controls.Add(Me.cbodir)
        Me.Panel1.Location = New System.Drawing.Point(6, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(230, 270)
        Me.Panel1.TabIndex = 83
        '
        'btnApplyRegion
        '
        Me.btnApplyRegion.Location = New System.Drawing.Point(78, 244)
        Me.btnApplyRegion.Name = "btnApplyRegion"
        Me.btnApplyRegion.Size = New System.Drawing.Size(75, 23)
        Me.btnApplyRegion.TabIndex = 83
        Me.btnApplyRegion.Text = "Apply"
        Me.btnApplyRegion.UseVisualStyleBackColor = True
        Me.btnApplyRegion.Visible = False
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Vent Parameters"
        Me.CtlCollapse1.Controls.Add(Me.Panel2)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 413)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(615, 114)
        Me.CtlCollapse1.TabIndex = 116
        Me.CtlCollapse1.UseAutoSize = False
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.btnApplyData)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtLossCoef)
        Me.Panel2.Controls.Add(Me.txtOpenRatio)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(5, 24)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(228, 87)
        Me.Panel2.TabIndex = 4
        '
        'btnApplyData
        '
        Me.btnApplyData.Location = New System.Drawing.Point(79, 61)
        Me.btnApplyData.Name = "btnApplyData"
        Me.btnApplyData.Size = New System.Drawing.Size(75, 23)
        Me.btnApplyData.TabIndex = 84
        Me.btnApplyData.Text = "Apply"
        Me.btnApplyData.UseVisualStyleBackColor = True
        Me.btnApplyData.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Open Ratio"
        Me.ToolTip1.SetToolTip(Me.Label2, "Between 0 and 1 (0 = completely obstructed, 1 = no obstruction)")
        '
        'txtLossCoef
        '
        Me.txtLossCoef.Location = New System.Drawing.Point(138, 29)
        Me.txtLossCoef.Name = "txtLossCoef"
        Me.txtLossCoef.Size = New System.Drawing.Size(87, 20)
        Me.txtLossCoef.TabIndex = 1
        '
        'txtOpenRatio
        '
        Me.txtOpenRatio.Location = New System.Drawing.Point(138, 3)
        Me.txtOpenRatio.Name = "txtOpenRatio"
        Me.txtOpenRatio.Size = New System.Drawing.Size(86, 20)
        Me.txtOpenRatio.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Pressure Loss Coefficient"
        '
        'formVent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlRegion)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formVent"
        Me.Size = New System.Drawing.Size(615, 697)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.AssocPanel.PerformLayout()
        Me.SpecRegPanel.ResumeLayout(False)
        Me.SpecRegPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlRegion.ResumeLayout(False)
        Me.pnlRegion.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents AssocPanel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents SurfSolTextBox As ElectroFlo.MyTextbox
    Friend WithEvents AssocRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RegionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SpecRegPanel As System.Windows.Forms.Panel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend WithEvents X1Textbox As ElectroFlo.MyTextbox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Z2Textbox As ElectroFlo.MyTextbox
    Friend WithEvents Y2Textbox As ElectroFlo.MyTextbox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Z1Textbox As ElectroFlo.MyTextbox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Y1Textbox As ElectroFlo.MyTextbox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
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
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlRegion As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents txtOpenRatio As System.Windows.Forms.TextBox
    Friend WithEvents txtLossCoef As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnApplyRegion As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnApplyData As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
