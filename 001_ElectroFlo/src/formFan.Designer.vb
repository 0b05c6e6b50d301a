<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFan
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
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CircularPanel = New System.Windows.Forms.Panel()
        Me.UnitLabel6 = New GlbUtilityE.UnitLabel()
        Me.blkctrLabel = New System.Windows.Forms.Label()
        Me.WidthPanel = New System.Windows.Forms.Panel()
        Me.Width1TextBox = New System.Windows.Forms.TextBox()
        Me.CirDepthTextBox = New System.Windows.Forms.TextBox()
        Me.lblWidth2 = New System.Windows.Forms.Label()
        Me.lblWidth1 = New System.Windows.Forms.Label()
        Me.DiameterTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Origin1TextBox = New System.Windows.Forms.TextBox()
        Me.Origin2TextBox = New System.Windows.Forms.TextBox()
        Me.lblOrigin2 = New System.Windows.Forms.Label()
        Me.lblOrigin1 = New System.Windows.Forms.Label()
        Me.ApplyPlaneButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CircRadioButton = New System.Windows.Forms.RadioButton()
        Me.RectRadioButton = New System.Windows.Forms.RadioButton()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AssocPanel = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SurfSolTextBox = New ElectroFlo.MyTextbox()
        Me.AssocRadioButton = New System.Windows.Forms.RadioButton()
        Me.RegionRadioButton = New System.Windows.Forms.RadioButton()
        Me.SpecRegPanel = New System.Windows.Forms.Panel()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.lblRectZ = New System.Windows.Forms.Label()
        Me.lblRectY = New System.Windows.Forms.Label()
        Me.lblRectX = New System.Windows.Forms.Label()
        Me.X1Textbox = New ElectroFlo.MyTextbox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtZDpt = New ElectroFlo.MyTextbox()
        Me.txtYHgt = New ElectroFlo.MyTextbox()
        Me.lblRectWidthX = New System.Windows.Forms.Label()
        Me.txtXWid = New ElectroFlo.MyTextbox()
        Me.lblDepthZ = New System.Windows.Forms.Label()
        Me.Z1Textbox = New ElectroFlo.MyTextbox()
        Me.lblRectHeightY = New System.Windows.Forms.Label()
        Me.Y1Textbox = New ElectroFlo.MyTextbox()
        Me.CtlCollapseFlow = New ElectroFlo.ctlCollapse()
        Me.rdbFanCurve = New System.Windows.Forms.RadioButton()
        Me.pnlFanFlow = New System.Windows.Forms.Panel()
        Me.pnlApplyFanFlow = New System.Windows.Forms.Panel()
        Me.ApplyDataButton = New System.Windows.Forms.Button()
        Me.pnlSwirl = New System.Windows.Forms.Panel()
        Me.pnlSwirlOptions = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboClockWise = New System.Windows.Forms.ComboBox()
        Me.pnlSlipFactor = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSlipFactor = New System.Windows.Forms.TextBox()
        Me.txtMagnitude = New System.Windows.Forms.TextBox()
        Me.txtRPM = New System.Windows.Forms.TextBox()
        Me.rdbMagnitude = New System.Windows.Forms.RadioButton()
        Me.rdbRPM = New System.Windows.Forms.RadioButton()
        Me.pnlIsModelSwirl = New System.Windows.Forms.Panel()
        Me.chkModelSwirl = New System.Windows.Forms.CheckBox()
        Me.pnlFanCurve = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.dgvProps = New System.Windows.Forms.DataGridView()
        Me.clmQ = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmDP = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlFixedFlow = New System.Windows.Forms.Panel()
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.txtMassFlowRate = New System.Windows.Forms.TextBox()
        Me.txtVolFlowRate = New System.Windows.Forms.TextBox()
        Me.rdbMassFlowRate = New System.Windows.Forms.RadioButton()
        Me.rdbVolFlowRate = New System.Windows.Forms.RadioButton()
        Me.rdbFixedFlow = New System.Windows.Forms.RadioButton()
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse()
        Me.pnlFanHub = New System.Windows.Forms.Panel()
        Me.pnlApplyHubChanges = New System.Windows.Forms.Panel()
        Me.btnApplyHub = New System.Windows.Forms.Button()
        Me.pnlHubOptions = New System.Windows.Forms.Panel()
        Me.pnlFanPower = New System.Windows.Forms.Panel()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.txtPower = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlHubDiam = New System.Windows.Forms.Panel()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.txtHubDiam = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pnlHubSizePct = New System.Windows.Forms.Panel()
        Me.txtHubSizePct = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkHub = New System.Windows.Forms.CheckBox()
        Me.cboExtrudeCircle = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.CircularPanel.SuspendLayout()
        Me.WidthPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.AssocPanel.SuspendLayout()
        Me.SpecRegPanel.SuspendLayout()
        Me.CtlCollapseFlow.SuspendLayout()
        Me.pnlFanFlow.SuspendLayout()
        Me.pnlApplyFanFlow.SuspendLayout()
        Me.pnlSwirl.SuspendLayout()
        Me.pnlSwirlOptions.SuspendLayout()
        Me.pnlSlipFactor.SuspendLayout()
        Me.pnlIsModelSwirl.SuspendLayout()
        Me.pnlFanCurve.SuspendLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFixedFlow.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.pnlFanHub.SuspendLayout()
        Me.pnlApplyHubChanges.SuspendLayout()
        Me.pnlHubOptions.SuspendLayout()
        Me.pnlFanPower.SuspendLayout()
        Me.pnlHubDiam.SuspendLayout()
        Me.pnlHubSizePct.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(317, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 77)
        Me.ListPanel.TabIndex = 106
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
        Me.NamePanel.Location = New System.Drawing.Point(11, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 105
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "Fan_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(32, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 104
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
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1226)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(615, 75)
        Me.BottomPanel.TabIndex = 108
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 37)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 32
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 37)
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
        Me.IncludeCheckBox.Location = New System.Drawing.Point(84, 9)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 30
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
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
        Me.pnlTop.Size = New System.Drawing.Size(615, 117)
        Me.pnlTop.TabIndex = 109
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Region"
        Me.CtlCollapse1.Controls.Add(Me.Panel2)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(615, 535)
        Me.CtlCollapse1.TabIndex = 110
        Me.CtlCollapse1.UseAutoSize = True
        '
        'Panel2
        '
        Me.Panel2.AutoSize = True
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.CircularPanel)
        Me.Panel2.Controls.Add(Me.ApplyPlaneButton)
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.cbodir)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.AssocPanel)
        Me.Panel2.Controls.Add(Me.AssocRadioButton)
        Me.Panel2.Controls.Add(Me.RegionRadioButton)
        Me.Panel2.Controls.Add(Me.SpecRegPanel)
        Me.Panel2.Location = New System.Drawing.Point(3, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(275, 506)
        Me.Panel2.TabIndex = 1
        '
        'CircularPanel
        '
        Me.CircularPanel.AutoSize = True
        Me.CircularPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CircularPanel.Controls.Add(Me.UnitLabel6)
        Me.CircularPanel.Controls.Add(Me.blkctrLabel)
        Me.CircularPanel.Controls.Add(Me.WidthPanel)
        Me.CircularPanel.Controls.Add(Me.DiameterTextBox)
        Me.CircularPanel.Controls.Add(Me.Label3)
        Me.CircularPanel.Controls.Add(Me.Origin1TextBox)
        Me.CircularPanel.Controls.Add(Me.Origin2TextBox)
        Me.CircularPanel.Controls.Add(Me.lblOrigin2)
        Me.CircularPanel.Controls.Add(Me.lblOrigin1)
        Me.CircularPanel.Location = New System.Drawing.Point(25, 306)
        Me.CircularPanel.Name = "CircularPanel"
        Me.CircularPanel.Size = New System.Drawing.Size(247, 172)
        Me.CircularPanel.TabIndex = 94
        Me.CircularPanel.Visible = False
        '
        'UnitLabel6
        '
        Me.UnitLabel6.AutoSize = True
        Me.UnitLabel6.Location = New System.Drawing.Point(173, 8)
        Me.UnitLabel6.Name = "UnitLabel6"
        Me.UnitLabel6.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel6.TabIndex = 83
        Me.UnitLabel6.Text = "Meters"
        Me.UnitLabel6.unitType = GlbUnitE.EnumUnitE.Length
        '
        'blkctrLabel
        '
        Me.blkctrLabel.AutoSize = True
        Me.blkctrLabel.Location = New System.Drawing.Point(167, 45)
        Me.blkctrLabel.Name = "blkctrLabel"
        Me.blkctrLabel.Size = New System.Drawing.Size(77, 13)
        Me.blkctrLabel.TabIndex = 82
        Me.blkctrLabel.Text = "from blk center"
        '
        'WidthPanel
        '
        Me.WidthPanel.Controls.Add(Me.cboExtrudeCircle)
        Me.WidthPanel.Controls.Add(Me.Label2)
        Me.WidthPanel.Controls.Add(Me.Width1TextBox)
        Me.WidthPanel.Controls.Add(Me.CirDepthTextBox)
        Me.WidthPanel.Controls.Add(Me.lblWidth2)
        Me.WidthPanel.Controls.Add(Me.lblWidth1)
        Me.WidthPanel.Location = New System.Drawing.Point(9, 80)
        Me.WidthPanel.Name = "WidthPanel"
        Me.WidthPanel.Size = New System.Drawing.Size(194, 89)
        Me.WidthPanel.TabIndex = 81
        '
        'Width1TextBox
        '
        Me.Width1TextBox.Location = New System.Drawing.Point(71, 3)
        Me.Width1TextBox.Name = "Width1TextBox"
        Me.Width1TextBox.Size = New System.Drawing.Size(87, 20)
        Me.Width1TextBox.TabIndex = 79
        '
        'CirDepthTextBox
        '
        Me.CirDepthTextBox.Location = New System.Drawing.Point(71, 29)
        Me.CirDepthTextBox.Name = "CirDepthTextBox"
        Me.CirDepthTextBox.Size = New System.Drawing.Size(87, 20)
        Me.CirDepthTextBox.TabIndex = 79
        '
        'lblWidth2
        '
        Me.lblWidth2.AutoSize = True
        Me.lblWidth2.Location = New System.Drawing.Point(13, 32)
        Me.lblWidth2.Name = "lblWidth2"
        Me.lblWidth2.Size = New System.Drawing.Size(52, 13)
        Me.lblWidth2.TabIndex = 80
        Me.lblWidth2.Text = "Depth (Z)"
        '
        'lblWidth1
        '
        Me.lblWidth1.AutoSize = True
        Me.lblWidth1.Location = New System.Drawing.Point(26, 6)
        Me.lblWidth1.Name = "lblWidth1"
        Me.lblWidth1.Size = New System.Drawing.Size(42, 13)
        Me.lblWidth1.TabIndex = 80
        Me.lblWidth1.Text = "Z origin"
        '
        'DiameterTextBox
        '
        Me.DiameterTextBox.Location = New System.Drawing.Point(80, 5)
        Me.DiameterTextBox.Name = "DiameterTextBox"
        Me.DiameterTextBox.Size = New System.Drawing.Size(87, 20)
        Me.DiameterTextBox.TabIndex = 79
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Diameter"
        '
        'Origin1TextBox
        '
        Me.Origin1TextBox.Location = New System.Drawing.Point(80, 31)
        Me.Origin1TextBox.Name = "Origin1TextBox"
        Me.Origin1TextBox.Size = New System.Drawing.Size(87, 20)
        Me.Origin1TextBox.TabIndex = 79
        '
        'Origin2TextBox
        '
        Me.Origin2TextBox.Location = New System.Drawing.Point(80, 57)
        Me.Origin2TextBox.Name = "Origin2TextBox"
        Me.Origin2TextBox.Size = New System.Drawing.Size(87, 20)
        Me.Origin2TextBox.TabIndex = 79
        '
        'lblOrigin2
        '
        Me.lblOrigin2.AutoSize = True
        Me.lblOrigin2.Location = New System.Drawing.Point(35, 60)
        Me.lblOrigin2.Name = "lblOrigin2"
        Me.lblOrigin2.Size = New System.Drawing.Size(44, 13)
        Me.lblOrigin2.TabIndex = 80
        Me.lblOrigin2.Text = "Ycenter"
        '
        'lblOrigin1
        '
        Me.lblOrigin1.AutoSize = True
        Me.lblOrigin1.Location = New System.Drawing.Point(35, 34)
        Me.lblOrigin1.Name = "lblOrigin1"
        Me.lblOrigin1.Size = New System.Drawing.Size(44, 13)
        Me.lblOrigin1.TabIndex = 80
        Me.lblOrigin1.Text = "Xcenter"
        '
        'ApplyPlaneButton
        '
        Me.ApplyPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyPlaneButton.Location = New System.Drawing.Point(68, 481)
        Me.ApplyPlaneButton.Name = "ApplyPlaneButton"
        Me.ApplyPlaneButton.Size = New System.Drawing.Size(138, 22)
        Me.ApplyPlaneButton.TabIndex = 90
        Me.ApplyPlaneButton.Text = "Apply Region Changes"
        Me.ApplyPlaneButton.UseVisualStyleBackColor = False
        Me.ApplyPlaneButton.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.CircRadioButton)
        Me.Panel1.Controls.Add(Me.RectRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(21, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(219, 29)
        Me.Panel1.TabIndex = 93
        '
        'CircRadioButton
        '
        Me.CircRadioButton.AutoSize = True
        Me.CircRadioButton.Location = New System.Drawing.Point(114, 6)
        Me.CircRadioButton.Name = "CircRadioButton"
        Me.CircRadioButton.Size = New System.Drawing.Size(60, 17)
        Me.CircRadioButton.TabIndex = 83
        Me.CircRadioButton.Text = "Circular"
        Me.CircRadioButton.UseVisualStyleBackColor = True
        '
        'RectRadioButton
        '
        Me.RectRadioButton.AutoSize = True
        Me.RectRadioButton.Checked = True
        Me.RectRadioButton.Location = New System.Drawing.Point(8, 6)
        Me.RectRadioButton.Name = "RectRadioButton"
        Me.RectRadioButton.Size = New System.Drawing.Size(83, 17)
        Me.RectRadioButton.TabIndex = 83
        Me.RectRadioButton.TabStop = True
        Me.RectRadioButton.Text = "Rectangular"
        Me.RectRadioButton.UseVisualStyleBackColor = True
        '
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"-X", "-Y", "-Z", "+X", "+Y", "+Z"})
        Me.cbodir.Location = New System.Drawing.Point(153, 11)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(46, 21)
        Me.cbodir.TabIndex = 92
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(73, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 13)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "Flow Direction"
        '
        'AssocPanel
        '
        Me.AssocPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.AssocPanel.Controls.Add(Me.Label4)
        Me.AssocPanel.Controls.Add(Me.SurfSolTextBox)
        Me.AssocPanel.Location = New System.Drawing.Point(24, 87)
        Me.AssocPanel.Name = "AssocPanel"
        Me.AssocPanel.Size = New System.Drawing.Size(221, 27)
        Me.AssocPanel.TabIndex = 89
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
        Me.AssocRadioButton.Location = New System.Drawing.Point(29, 65)
        Me.AssocRadioButton.Name = "AssocRadioButton"
        Me.AssocRadioButton.Size = New System.Drawing.Size(100, 17)
        Me.AssocRadioButton.TabIndex = 87
        Me.AssocRadioButton.TabStop = True
        Me.AssocRadioButton.Text = "Assoc. to Geom"
        Me.AssocRadioButton.UseVisualStyleBackColor = True
        '
        'RegionRadioButton
        '
        Me.RegionRadioButton.AutoSize = True
        Me.RegionRadioButton.Location = New System.Drawing.Point(135, 65)
        Me.RegionRadioButton.Name = "RegionRadioButton"
        Me.RegionRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.RegionRadioButton.TabIndex = 86
        Me.RegionRadioButton.Text = "Specified Region"
        Me.RegionRadioButton.UseVisualStyleBackColor = True
        '
        'SpecRegPanel
        '
        Me.SpecRegPanel.Controls.Add(Me.UnitLabel3)
        Me.SpecRegPanel.Controls.Add(Me.lblRectZ)
        Me.SpecRegPanel.Controls.Add(Me.lblRectY)
        Me.SpecRegPanel.Controls.Add(Me.lblRectX)
        Me.SpecRegPanel.Controls.Add(Me.X1Textbox)
        Me.SpecRegPanel.Controls.Add(Me.Button1)
        Me.SpecRegPanel.Controls.Add(Me.txtZDpt)
        Me.SpecRegPanel.Controls.Add(Me.txtYHgt)
        Me.SpecRegPanel.Controls.Add(Me.lblRectWidthX)
        Me.SpecRegPanel.Controls.Add(Me.txtXWid)
        Me.SpecRegPanel.Controls.Add(Me.lblDepthZ)
        Me.SpecRegPanel.Controls.Add(Me.Z1Textbox)
        Me.SpecRegPanel.Controls.Add(Me.lblRectHeightY)
        Me.SpecRegPanel.Controls.Add(Me.Y1Textbox)
        Me.SpecRegPanel.Location = New System.Drawing.Point(24, 120)
        Me.SpecRegPanel.Name = "SpecRegPanel"
        Me.SpecRegPanel.Size = New System.Drawing.Size(221, 118)
        Me.SpecRegPanel.TabIndex = 88
        Me.SpecRegPanel.Visible = False
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(151, 92)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 52
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'lblRectZ
        '
        Me.lblRectZ.AutoSize = True
        Me.lblRectZ.Location = New System.Drawing.Point(2, 62)
        Me.lblRectZ.Name = "lblRectZ"
        Me.lblRectZ.Size = New System.Drawing.Size(42, 13)
        Me.lblRectZ.TabIndex = 2
        Me.lblRectZ.Text = "Z origin"
        '
        'lblRectY
        '
        Me.lblRectY.AutoSize = True
        Me.lblRectY.Location = New System.Drawing.Point(3, 36)
        Me.lblRectY.Name = "lblRectY"
        Me.lblRectY.Size = New System.Drawing.Size(47, 13)
        Me.lblRectY.TabIndex = 2
        Me.lblRectY.Text = "Y center"
        '
        'lblRectX
        '
        Me.lblRectX.AutoSize = True
        Me.lblRectX.Location = New System.Drawing.Point(3, 10)
        Me.lblRectX.Name = "lblRectX"
        Me.lblRectX.Size = New System.Drawing.Size(47, 13)
        Me.lblRectX.TabIndex = 2
        Me.lblRectX.Text = "X center"
        '
        'X1Textbox
        '
        Me.X1Textbox.Location = New System.Drawing.Point(52, 8)
        Me.X1Textbox.Name = "X1Textbox"
        Me.X1Textbox.Size = New System.Drawing.Size(49, 20)
        Me.X1Textbox.TabIndex = 45
        Me.X1Textbox.Text = "0"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Location = New System.Drawing.Point(85, 88)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 20)
        Me.Button1.TabIndex = 51
        Me.Button1.Text = "Reset"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'txtZDpt
        '
        Me.txtZDpt.Location = New System.Drawing.Point(165, 59)
        Me.txtZDpt.Name = "txtZDpt"
        Me.txtZDpt.Size = New System.Drawing.Size(49, 20)
        Me.txtZDpt.TabIndex = 50
        Me.txtZDpt.Text = "0"
        '
        'txtYHgt
        '
        Me.txtYHgt.Location = New System.Drawing.Point(165, 33)
        Me.txtYHgt.Name = "txtYHgt"
        Me.txtYHgt.Size = New System.Drawing.Size(49, 20)
        Me.txtYHgt.TabIndex = 49
        Me.txtYHgt.Text = "0"
        '
        'lblRectWidthX
        '
        Me.lblRectWidthX.AutoSize = True
        Me.lblRectWidthX.Location = New System.Drawing.Point(105, 11)
        Me.lblRectWidthX.Name = "lblRectWidthX"
        Me.lblRectWidthX.Size = New System.Drawing.Size(51, 13)
        Me.lblRectWidthX.TabIndex = 42
        Me.lblRectWidthX.Text = "Width (X)"
        '
        'txtXWid
        '
        Me.txtXWid.Location = New System.Drawing.Point(165, 7)
        Me.txtXWid.Name = "txtXWid"
        Me.txtXWid.Size = New System.Drawing.Size(49, 20)
        Me.txtXWid.TabIndex = 48
        Me.txtXWid.Text = "0"
        '
        'lblDepthZ
        '
        Me.lblDepthZ.AutoSize = True
        Me.lblDepthZ.Location = New System.Drawing.Point(105, 62)
        Me.lblDepthZ.Name = "lblDepthZ"
        Me.lblDepthZ.Size = New System.Drawing.Size(52, 13)
        Me.lblDepthZ.TabIndex = 43
        Me.lblDepthZ.Text = "Depth (Z)"
        '
        'Z1Textbox
        '
        Me.Z1Textbox.Location = New System.Drawing.Point(52, 59)
        Me.Z1Textbox.Name = "Z1Textbox"
        Me.Z1Textbox.Size = New System.Drawing.Size(49, 20)
        Me.Z1Textbox.TabIndex = 47
        Me.Z1Textbox.Text = "0"
        '
        'lblRectHeightY
        '
        Me.lblRectHeightY.AutoSize = True
        Me.lblRectHeightY.Location = New System.Drawing.Point(105, 36)
        Me.lblRectHeightY.Name = "lblRectHeightY"
        Me.lblRectHeightY.Size = New System.Drawing.Size(54, 13)
        Me.lblRectHeightY.TabIndex = 44
        Me.lblRectHeightY.Text = "Height (Y)"
        '
        'Y1Textbox
        '
        Me.Y1Textbox.Location = New System.Drawing.Point(52, 33)
        Me.Y1Textbox.Name = "Y1Textbox"
        Me.Y1Textbox.Size = New System.Drawing.Size(49, 20)
        Me.Y1Textbox.TabIndex = 46
        Me.Y1Textbox.Text = "0"
        '
        'CtlCollapseFlow
        '
        Me.CtlCollapseFlow.AllowDrop = True
        Me.CtlCollapseFlow.AutoSize = True
        Me.CtlCollapseFlow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapseFlow.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapseFlow.CaptionTitle = "Fan Flow"
        Me.CtlCollapseFlow.Controls.Add(Me.rdbFanCurve)
        Me.CtlCollapseFlow.Controls.Add(Me.pnlFanFlow)
        Me.CtlCollapseFlow.Controls.Add(Me.rdbFixedFlow)
        Me.CtlCollapseFlow.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapseFlow.Location = New System.Drawing.Point(0, 652)
        Me.CtlCollapseFlow.Name = "CtlCollapseFlow"
        Me.CtlCollapseFlow.Size = New System.Drawing.Size(615, 383)
        Me.CtlCollapseFlow.TabIndex = 111
        Me.CtlCollapseFlow.UseAutoSize = True
        '
        'rdbFanCurve
        '
        Me.rdbFanCurve.AutoSize = True
        Me.rdbFanCurve.Checked = True
        Me.rdbFanCurve.Location = New System.Drawing.Point(45, 32)
        Me.rdbFanCurve.Name = "rdbFanCurve"
        Me.rdbFanCurve.Size = New System.Drawing.Size(74, 17)
        Me.rdbFanCurve.TabIndex = 3
        Me.rdbFanCurve.TabStop = True
        Me.rdbFanCurve.Text = "Fan Curve"
        Me.rdbFanCurve.UseVisualStyleBackColor = True
        '
        'pnlFanFlow
        '
        Me.pnlFanFlow.AutoSize = True
        Me.pnlFanFlow.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFanFlow.Controls.Add(Me.pnlApplyFanFlow)
        Me.pnlFanFlow.Controls.Add(Me.pnlSwirl)
        Me.pnlFanFlow.Controls.Add(Me.pnlFanCurve)
        Me.pnlFanFlow.Controls.Add(Me.pnlFixedFlow)
        Me.pnlFanFlow.Location = New System.Drawing.Point(4, 55)
        Me.pnlFanFlow.MinimumSize = New System.Drawing.Size(278, 0)
        Me.pnlFanFlow.Name = "pnlFanFlow"
        Me.pnlFanFlow.Size = New System.Drawing.Size(278, 325)
        Me.pnlFanFlow.TabIndex = 4
        '
        'pnlApplyFanFlow
        '
        Me.pnlApplyFanFlow.Controls.Add(Me.ApplyDataButton)
        Me.pnlApplyFanFlow.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyFanFlow.Location = New System.Drawing.Point(0, 286)
        Me.pnlApplyFanFlow.Name = "pnlApplyFanFlow"
        Me.pnlApplyFanFlow.Size = New System.Drawing.Size(278, 39)
        Me.pnlApplyFanFlow.TabIndex = 5
        Me.pnlApplyFanFlow.Visible = False
        '
        'ApplyDataButton
        '
        Me.ApplyDataButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyDataButton.Location = New System.Drawing.Point(75, 11)
        Me.ApplyDataButton.Name = "ApplyDataButton"
        Me.ApplyDataButton.Size = New System.Drawing.Size(129, 22)
        Me.ApplyDataButton.TabIndex = 84
        Me.ApplyDataButton.Text = "Apply Flow Changes"
        Me.ApplyDataButton.UseVisualStyleBackColor = False
        '
        'pnlSwirl
        '
        Me.pnlSwirl.AutoSize = True
        Me.pnlSwirl.Controls.Add(Me.pnlSwirlOptions)
        Me.pnlSwirl.Controls.Add(Me.pnlIsModelSwirl)
        Me.pnlSwirl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSwirl.Location = New System.Drawing.Point(0, 169)
        Me.pnlSwirl.Name = "pnlSwirl"
        Me.pnlSwirl.Size = New System.Drawing.Size(278, 117)
        Me.pnlSwirl.TabIndex = 5
        '
        'pnlSwirlOptions
        '
        Me.pnlSwirlOptions.Controls.Add(Me.Label9)
        Me.pnlSwirlOptions.Controls.Add(Me.cboClockWise)
        Me.pnlSwirlOptions.Controls.Add(Me.pnlSlipFactor)
        Me.pnlSwirlOptions.Controls.Add(Me.txtMagnitude)
        Me.pnlSwirlOptions.Controls.Add(Me.txtRPM)
        Me.pnlSwirlOptions.Controls.Add(Me.rdbMagnitude)
        Me.pnlSwirlOptions.Controls.Add(Me.rdbRPM)
        Me.pnlSwirlOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSwirlOptions.Location = New System.Drawing.Point(0, 36)
        Me.pnlSwirlOptions.Name = "pnlSwirlOptions"
        Me.pnlSwirlOptions.Size = New System.Drawing.Size(278, 81)
        Me.pnlSwirlOptions.TabIndex = 5
        Me.pnlSwirlOptions.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(171, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "looking into flow"
        '
        'cboClockWise
        '
        Me.cboClockWise.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClockWise.FormattingEnabled = True
        Me.cboClockWise.Items.AddRange(New Object() {"Clockwise", "Counter-Clockwise"})
        Me.cboClockWise.Location = New System.Drawing.Point(7, 53)
        Me.cboClockWise.Name = "cboClockWise"
        Me.cboClockWise.Size = New System.Drawing.Size(158, 21)
        Me.cboClockWise.TabIndex = 3
        '
        'pnlSlipFactor
        '
        Me.pnlSlipFactor.Controls.Add(Me.Label7)
        Me.pnlSlipFactor.Controls.Add(Me.Label6)
        Me.pnlSlipFactor.Controls.Add(Me.txtSlipFactor)
        Me.pnlSlipFactor.Location = New System.Drawing.Point(152, 3)
        Me.pnlSlipFactor.Name = "pnlSlipFactor"
        Me.pnlSlipFactor.Size = New System.Drawing.Size(123, 32)
        Me.pnlSlipFactor.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(102, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(15, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "%"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(57, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Slip Factor"
        '
        'txtSlipFactor
        '
        Me.txtSlipFactor.Location = New System.Drawing.Point(67, 3)
        Me.txtSlipFactor.Name = "txtSlipFactor"
        Me.txtSlipFactor.Size = New System.Drawing.Size(29, 20)
        Me.txtSlipFactor.TabIndex = 1
        Me.txtSlipFactor.Text = "5"
        '
        'txtMagnitude
        '
        Me.txtMagnitude.Enabled = False
        Me.txtMagnitude.Location = New System.Drawing.Point(89, 29)
        Me.txtMagnitude.Name = "txtMagnitude"
        Me.txtMagnitude.Size = New System.Drawing.Size(57, 20)
        Me.txtMagnitude.TabIndex = 1
        '
        'txtRPM
        '
        Me.txtRPM.Location = New System.Drawing.Point(89, 6)
        Me.txtRPM.Name = "txtRPM"
        Me.txtRPM.Size = New System.Drawing.Size(57, 20)
        Me.txtRPM.TabIndex = 1
        '
        'rdbMagnitude
        '
        Me.rdbMagnitude.AutoSize = True
        Me.rdbMagnitude.Location = New System.Drawing.Point(7, 30)
        Me.rdbMagnitude.Name = "rdbMagnitude"
        Me.rdbMagnitude.Size = New System.Drawing.Size(75, 17)
        Me.rdbMagnitude.TabIndex = 0
        Me.rdbMagnitude.Text = "Magnitude"
        Me.rdbMagnitude.UseVisualStyleBackColor = True
        '
        'rdbRPM
        '
        Me.rdbRPM.AutoSize = True
        Me.rdbRPM.Checked = True
        Me.rdbRPM.Location = New System.Drawing.Point(7, 7)
        Me.rdbRPM.Name = "rdbRPM"
        Me.rdbRPM.Size = New System.Drawing.Size(49, 17)
        Me.rdbRPM.TabIndex = 0
        Me.rdbRPM.TabStop = True
        Me.rdbRPM.Text = "RPM"
        Me.rdbRPM.UseVisualStyleBackColor = True
        '
        'pnlIsModelSwirl
        '
        Me.pnlIsModelSwirl.Controls.Add(Me.chkModelSwirl)
        Me.pnlIsModelSwirl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlIsModelSwirl.Location = New System.Drawing.Point(0, 0)
        Me.pnlIsModelSwirl.Name = "pnlIsModelSwirl"
        Me.pnlIsModelSwirl.Size = New System.Drawing.Size(278, 36)
        Me.pnlIsModelSwirl.TabIndex = 5
        '
        'chkModelSwirl
        '
        Me.chkModelSwirl.AutoSize = True
        Me.chkModelSwirl.Location = New System.Drawing.Point(8, 9)
        Me.chkModelSwirl.Name = "chkModelSwirl"
        Me.chkModelSwirl.Size = New System.Drawing.Size(80, 17)
        Me.chkModelSwirl.TabIndex = 0
        Me.chkModelSwirl.Text = "Model Swirl"
        Me.chkModelSwirl.UseVisualStyleBackColor = True
        '
        'pnlFanCurve
        '
        Me.pnlFanCurve.AutoSize = True
        Me.pnlFanCurve.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFanCurve.Controls.Add(Me.btnClear)
        Me.pnlFanCurve.Controls.Add(Me.btnPaste)
        Me.pnlFanCurve.Controls.Add(Me.dgvProps)
        Me.pnlFanCurve.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFanCurve.Location = New System.Drawing.Point(0, 61)
        Me.pnlFanCurve.Name = "pnlFanCurve"
        Me.pnlFanCurve.Size = New System.Drawing.Size(278, 108)
        Me.pnlFanCurve.TabIndex = 2
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(120, 6)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 87
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(188, 6)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 86
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'dgvProps
        '
        Me.dgvProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmQ, Me.clmDP})
        Me.dgvProps.Location = New System.Drawing.Point(8, 30)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 15
        Me.dgvProps.Size = New System.Drawing.Size(240, 75)
        Me.dgvProps.TabIndex = 85
        '
        'clmQ
        '
        Me.clmQ.HeaderText = "Q (m^3/s)"
        Me.clmQ.Name = "clmQ"
        '
        'clmDP
        '
        Me.clmDP.HeaderText = "Dp (Pascal)"
        Me.clmDP.Name = "clmDP"
        '
        'pnlFixedFlow
        '
        Me.pnlFixedFlow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFixedFlow.Controls.Add(Me.UnitLabel5)
        Me.pnlFixedFlow.Controls.Add(Me.UnitLabel2)
        Me.pnlFixedFlow.Controls.Add(Me.txtMassFlowRate)
        Me.pnlFixedFlow.Controls.Add(Me.txtVolFlowRate)
        Me.pnlFixedFlow.Controls.Add(Me.rdbMassFlowRate)
        Me.pnlFixedFlow.Controls.Add(Me.rdbVolFlowRate)
        Me.pnlFixedFlow.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFixedFlow.Location = New System.Drawing.Point(0, 0)
        Me.pnlFixedFlow.Name = "pnlFixedFlow"
        Me.pnlFixedFlow.Size = New System.Drawing.Size(278, 61)
        Me.pnlFixedFlow.TabIndex = 6
        Me.pnlFixedFlow.Visible = False
        '
        'UnitLabel5
        '
        Me.UnitLabel5.AutoSize = True
        Me.UnitLabel5.Location = New System.Drawing.Point(232, 8)
        Me.UnitLabel5.Name = "UnitLabel5"
        Me.UnitLabel5.Size = New System.Drawing.Size(43, 13)
        Me.UnitLabel5.TabIndex = 13
        Me.UnitLabel5.Text = "m^3 / s"
        Me.UnitLabel5.unitType = GlbUnitE.EnumUnitE.Volumetric_Flow_Rate
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(232, 31)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(35, 13)
        Me.UnitLabel2.TabIndex = 13
        Me.UnitLabel2.Text = "kg / s"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Mass_Flow_Rate
        '
        'txtMassFlowRate
        '
        Me.txtMassFlowRate.Enabled = False
        Me.txtMassFlowRate.Location = New System.Drawing.Point(138, 28)
        Me.txtMassFlowRate.Name = "txtMassFlowRate"
        Me.txtMassFlowRate.Size = New System.Drawing.Size(88, 20)
        Me.txtMassFlowRate.TabIndex = 1
        '
        'txtVolFlowRate
        '
        Me.txtVolFlowRate.Location = New System.Drawing.Point(138, 5)
        Me.txtVolFlowRate.Name = "txtVolFlowRate"
        Me.txtVolFlowRate.Size = New System.Drawing.Size(88, 20)
        Me.txtVolFlowRate.TabIndex = 1
        '
        'rdbMassFlowRate
        '
        Me.rdbMassFlowRate.AutoSize = True
        Me.rdbMassFlowRate.Location = New System.Drawing.Point(7, 29)
        Me.rdbMassFlowRate.Name = "rdbMassFlowRate"
        Me.rdbMassFlowRate.Size = New System.Drawing.Size(101, 17)
        Me.rdbMassFlowRate.TabIndex = 0
        Me.rdbMassFlowRate.TabStop = True
        Me.rdbMassFlowRate.Text = "Mass Flow Rate"
        Me.rdbMassFlowRate.UseVisualStyleBackColor = True
        '
        'rdbVolFlowRate
        '
        Me.rdbVolFlowRate.AutoSize = True
        Me.rdbVolFlowRate.Checked = True
        Me.rdbVolFlowRate.Location = New System.Drawing.Point(7, 6)
        Me.rdbVolFlowRate.Name = "rdbVolFlowRate"
        Me.rdbVolFlowRate.Size = New System.Drawing.Size(125, 17)
        Me.rdbVolFlowRate.TabIndex = 0
        Me.rdbVolFlowRate.TabStop = True
        Me.rdbVolFlowRate.Text = "Volumetric Flow Rate"
        Me.rdbVolFlowRate.UseVisualStyleBackColor = True
        '
        'rdbFixedFlow
        '
        Me.rdbFixedFlow.AutoSize = True
        Me.rdbFixedFlow.Location = New System.Drawing.Point(145, 32)
        Me.rdbFixedFlow.Name = "rdbFixedFlow"
        Me.rdbFixedFlow.Size = New System.Drawing.Size(75, 17)
        Me.rdbFixedFlow.TabIndex = 3
        Me.rdbFixedFlow.Text = "Fixed Flow"
        Me.rdbFixedFlow.UseVisualStyleBackColor = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Fan Hub / Power"
        Me.CtlCollapse2.Controls.Add(Me.pnlFanHub)
        Me.CtlCollapse2.Controls.Add(Me.chkHub)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 1035)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(615, 191)
        Me.CtlCollapse2.TabIndex = 112
        Me.CtlCollapse2.UseAutoSize = False
        '
        'pnlFanHub
        '
        Me.pnlFanHub.AutoSize = True
        Me.pnlFanHub.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlFanHub.Controls.Add(Me.pnlApplyHubChanges)
        Me.pnlFanHub.Controls.Add(Me.pnlHubOptions)
        Me.pnlFanHub.Location = New System.Drawing.Point(2, 50)
        Me.pnlFanHub.MinimumSize = New System.Drawing.Size(278, 0)
        Me.pnlFanHub.Name = "pnlFanHub"
        Me.pnlFanHub.Size = New System.Drawing.Size(278, 138)
        Me.pnlFanHub.TabIndex = 2
        '
        'pnlApplyHubChanges
        '
        Me.pnlApplyHubChanges.Controls.Add(Me.btnApplyHub)
        Me.pnlApplyHubChanges.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlApplyHubChanges.Location = New System.Drawing.Point(0, 102)
        Me.pnlApplyHubChanges.Name = "pnlApplyHubChanges"
        Me.pnlApplyHubChanges.Size = New System.Drawing.Size(278, 36)
        Me.pnlApplyHubChanges.TabIndex = 3
        Me.pnlApplyHubChanges.Visible = False
        '
        'btnApplyHub
        '
        Me.btnApplyHub.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnApplyHub.Location = New System.Drawing.Point(76, 7)
        Me.btnApplyHub.Name = "btnApplyHub"
        Me.btnApplyHub.Size = New System.Drawing.Size(128, 23)
        Me.btnApplyHub.TabIndex = 0
        Me.btnApplyHub.Text = "Apply Hub Changes"
        Me.btnApplyHub.UseVisualStyleBackColor = False
        '
        'pnlHubOptions
        '
        Me.pnlHubOptions.AutoSize = True
        Me.pnlHubOptions.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlHubOptions.Controls.Add(Me.pnlFanPower)
        Me.pnlHubOptions.Controls.Add(Me.pnlHubDiam)
        Me.pnlHubOptions.Controls.Add(Me.pnlHubSizePct)
        Me.pnlHubOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHubOptions.Location = New System.Drawing.Point(0, 0)
        Me.pnlHubOptions.Name = "pnlHubOptions"
        Me.pnlHubOptions.Size = New System.Drawing.Size(278, 102)
        Me.pnlHubOptions.TabIndex = 3
        Me.pnlHubOptions.Visible = False
        '
        'pnlFanPower
        '
        Me.pnlFanPower.Controls.Add(Me.UnitLabel1)
        Me.pnlFanPower.Controls.Add(Me.txtPower)
        Me.pnlFanPower.Controls.Add(Me.Label8)
        Me.pnlFanPower.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFanPower.Location = New System.Drawing.Point(0, 68)
        Me.pnlFanPower.Name = "pnlFanPower"
        Me.pnlFanPower.Size = New System.Drawing.Size(278, 34)
        Me.pnlFanPower.TabIndex = 3
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(167, 9)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(28, 13)
        Me.UnitLabel1.TabIndex = 53
        Me.UnitLabel1.Text = "heat"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Power
        '
        'txtPower
        '
        Me.txtPower.Location = New System.Drawing.Point(100, 6)
        Me.txtPower.Name = "txtPower"
        Me.txtPower.Size = New System.Drawing.Size(62, 20)
        Me.txtPower.TabIndex = 1
        Me.txtPower.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Power"
        '
        'pnlHubDiam
        '
        Me.pnlHubDiam.Controls.Add(Me.UnitLabel4)
        Me.pnlHubDiam.Controls.Add(Me.txtHubDiam)
        Me.pnlHubDiam.Controls.Add(Me.Label11)
        Me.pnlHubDiam.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHubDiam.Location = New System.Drawing.Point(0, 34)
        Me.pnlHubDiam.Name = "pnlHubDiam"
        Me.pnlHubDiam.Size = New System.Drawing.Size(278, 34)
        Me.pnlHubDiam.TabIndex = 3
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(168, 9)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 53
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'txtHubDiam
        '
        Me.txtHubDiam.Location = New System.Drawing.Point(100, 6)
        Me.txtHubDiam.Name = "txtHubDiam"
        Me.txtHubDiam.Size = New System.Drawing.Size(62, 20)
        Me.txtHubDiam.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Hub Diameter"
        '
        'pnlHubSizePct
        '
        Me.pnlHubSizePct.Controls.Add(Me.txtHubSizePct)
        Me.pnlHubSizePct.Controls.Add(Me.Label12)
        Me.pnlHubSizePct.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHubSizePct.Location = New System.Drawing.Point(0, 0)
        Me.pnlHubSizePct.Name = "pnlHubSizePct"
        Me.pnlHubSizePct.Size = New System.Drawing.Size(278, 34)
        Me.pnlHubSizePct.TabIndex = 3
        '
        'txtHubSizePct
        '
        Me.txtHubSizePct.Location = New System.Drawing.Point(100, 6)
        Me.txtHubSizePct.Name = "txtHubSizePct"
        Me.txtHubSizePct.Size = New System.Drawing.Size(62, 20)
        Me.txtHubSizePct.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(91, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Hub Size % of fan"
        '
        'chkHub
        '
        Me.chkHub.AutoSize = True
        Me.chkHub.Location = New System.Drawing.Point(8, 27)
        Me.chkHub.Name = "chkHub"
        Me.chkHub.Size = New System.Drawing.Size(46, 17)
        Me.chkHub.TabIndex = 1
        Me.chkHub.Text = "Hub"
        Me.chkHub.UseVisualStyleBackColor = True
        '
        'cboExtrudeCircle
        '
        Me.cboExtrudeCircle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtrudeCircle.FormattingEnabled = True
        Me.cboExtrudeCircle.Items.AddRange(New Object() {"Positive", "Negative"})
        Me.cboExtrudeCircle.Location = New System.Drawing.Point(71, 55)
        Me.cboExtrudeCircle.Name = "cboExtrudeCircle"
        Me.cboExtrudeCircle.Size = New System.Drawing.Size(87, 21)
        Me.cboExtrudeCircle.TabIndex = 81
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Extrude"
        '
        'formFan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapseFlow)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formFan"
        Me.Size = New System.Drawing.Size(615, 1324)
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.CircularPanel.ResumeLayout(False)
        Me.CircularPanel.PerformLayout()
        Me.WidthPanel.ResumeLayout(False)
        Me.WidthPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.AssocPanel.ResumeLayout(False)
        Me.AssocPanel.PerformLayout()
        Me.SpecRegPanel.ResumeLayout(False)
        Me.SpecRegPanel.PerformLayout()
        Me.CtlCollapseFlow.ResumeLayout(False)
        Me.CtlCollapseFlow.PerformLayout()
        Me.pnlFanFlow.ResumeLayout(False)
        Me.pnlFanFlow.PerformLayout()
        Me.pnlApplyFanFlow.ResumeLayout(False)
        Me.pnlSwirl.ResumeLayout(False)
        Me.pnlSwirlOptions.ResumeLayout(False)
        Me.pnlSwirlOptions.PerformLayout()
        Me.pnlSlipFactor.ResumeLayout(False)
        Me.pnlSlipFactor.PerformLayout()
        Me.pnlIsModelSwirl.ResumeLayout(False)
        Me.pnlIsModelSwirl.PerformLayout()
        Me.pnlFanCurve.ResumeLayout(False)
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFixedFlow.ResumeLayout(False)
        Me.pnlFixedFlow.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse2.PerformLayout()
        Me.pnlFanHub.ResumeLayout(False)
        Me.pnlFanHub.PerformLayout()
        Me.pnlApplyHubChanges.ResumeLayout(False)
        Me.pnlHubOptions.ResumeLayout(False)
        Me.pnlFanPower.ResumeLayout(False)
        Me.pnlFanPower.PerformLayout()
        Me.pnlHubDiam.ResumeLayout(False)
        Me.pnlHubDiam.PerformLayout()
        Me.pnlHubSizePct.ResumeLayout(False)
        Me.pnlHubSizePct.PerformLayout()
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
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapseFlow As ElectroFlo.ctlCollapse
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CircularPanel As System.Windows.Forms.Panel
    Friend WithEvents blkctrLabel As System.Windows.Forms.Label
    Friend WithEvents WidthPanel As System.Windows.Forms.Panel
    Friend WithEvents Width1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents CirDepthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblWidth2 As System.Windows.Forms.Label
    Friend WithEvents lblWidth1 As System.Windows.Forms.Label
    Friend WithEvents DiameterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Origin1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Origin2TextBox As System.Windows.Forms.TextBox
    Friend WithEvents lblOrigin2 As System.Windows.Forms.Label
    Friend WithEvents lblOrigin1 As System.Windows.Forms.Label
    Friend WithEvents ApplyPlaneButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CircRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RectRadioButton As System.Windows.Forms.RadioButton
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
    Friend WithEvents txtZDpt As ElectroFlo.MyTextbox
    Friend WithEvents txtYHgt As ElectroFlo.MyTextbox
    Friend WithEvents lblRectWidthX As System.Windows.Forms.Label
    Friend WithEvents txtXWid As ElectroFlo.MyTextbox
    Friend WithEvents lblDepthZ As System.Windows.Forms.Label
    Friend WithEvents Z1Textbox As ElectroFlo.MyTextbox
    Friend WithEvents lblRectHeightY As System.Windows.Forms.Label
    Friend WithEvents Y1Textbox As ElectroFlo.MyTextbox
    Friend WithEvents pnlFanCurve As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents ApplyDataButton As System.Windows.Forms.Button
    Friend WithEvents dgvProps As System.Windows.Forms.DataGridView
    Friend WithEvents clmQ As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rdbFanCurve As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFixedFlow As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSwirl As System.Windows.Forms.Panel
    Friend WithEvents pnlFanFlow As System.Windows.Forms.Panel
    Friend WithEvents pnlApplyFanFlow As System.Windows.Forms.Panel
    Friend WithEvents pnlFixedFlow As System.Windows.Forms.Panel
    Friend WithEvents txtMassFlowRate As System.Windows.Forms.TextBox
    Friend WithEvents txtVolFlowRate As System.Windows.Forms.TextBox
    Friend WithEvents rdbMassFlowRate As System.Windows.Forms.RadioButton
    Friend WithEvents rdbVolFlowRate As System.Windows.Forms.RadioButton
    Friend WithEvents pnlIsModelSwirl As System.Windows.Forms.Panel
    Friend WithEvents chkModelSwirl As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSwirlOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlSlipFactor As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSlipFactor As System.Windows.Forms.TextBox
    Friend WithEvents txtMagnitude As System.Windows.Forms.TextBox
    Friend WithEvents txtRPM As System.Windows.Forms.TextBox
    Friend WithEvents rdbMagnitude As System.Windows.Forms.RadioButton
    Friend WithEvents rdbRPM As System.Windows.Forms.RadioButton
    Friend WithEvents cboClockWise As System.Windows.Forms.ComboBox
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents chkHub As System.Windows.Forms.CheckBox
    Friend WithEvents pnlApplyHubChanges As System.Windows.Forms.Panel
    Friend WithEvents btnApplyHub As System.Windows.Forms.Button
    Friend WithEvents pnlFanHub As System.Windows.Forms.Panel
    Friend WithEvents pnlFanPower As System.Windows.Forms.Panel
    Friend WithEvents txtPower As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pnlHubDiam As System.Windows.Forms.Panel
    Friend WithEvents txtHubDiam As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pnlHubSizePct As System.Windows.Forms.Panel
    Friend WithEvents txtHubSizePct As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlHubOptions As System.Windows.Forms.Panel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents lblRectZ As System.Windows.Forms.Label
    Friend WithEvents lblRectY As System.Windows.Forms.Label
    Friend WithEvents lblRectX As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel6 As GlbUtilityE.UnitLabel
    Friend WithEvents cboExtrudeCircle As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
