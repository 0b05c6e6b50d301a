Partial Class formGeomMod
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MoveCopyBasicButton = New System.Windows.Forms.Button()
        Me.ActionBasicComboBox = New System.Windows.Forms.ComboBox()
        Me.NameListBox = New System.Windows.Forms.ListBox()
        Me.MoveGroupBox = New System.Windows.Forms.GroupBox()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.ZMTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.YMTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.XMTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboCoordAction1 = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.ActionPanel = New System.Windows.Forms.Panel()
        Me.ActionGroupBox = New System.Windows.Forms.GroupBox()
        Me.CopyGroupBox = New System.Windows.Forms.GroupBox()
        Me.CopyBCsCheckBox = New System.Windows.Forms.CheckBox()
        Me.OverWrite_CB = New System.Windows.Forms.CheckBox()
        Me.CopiesTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Copy1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbomat1 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cboCoord1 = New System.Windows.Forms.ComboBox()
        Me.SolidName1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.GeomPanel = New System.Windows.Forms.Panel()
        Me.CylinderGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtCylinderRadius = New System.Windows.Forms.TextBox()
        Me.UserDGroupBox = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.dgvProps = New System.Windows.Forms.DataGridView()
        Me.clmX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me._Picture1_4 = New System.Windows.Forms.PictureBox()
        Me.TriGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_3 = New System.Windows.Forms.PictureBox()
        Me.TriL2ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.TriL1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.TriL2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TriL1ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.OvalGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_2 = New System.Windows.Forms.PictureBox()
        Me.OvalL1ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.OvalL2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.OvalL1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me._Label1_16 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me._Label1_13 = New System.Windows.Forms.Label()
        Me.CircGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_1 = New System.Windows.Forms.PictureBox()
        Me.CircL2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.CircL1ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.CircL1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me._Label1_12 = New System.Windows.Forms.Label()
        Me._Label1_11 = New System.Windows.Forms.Label()
        Me._Label1_10 = New System.Windows.Forms.Label()
        Me.RectGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_0 = New System.Windows.Forms.PictureBox()
        Me.RectL2ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.RectL2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.RectL1ScaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.RectL1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me._Label1_4 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me.BlockEncPanel = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ModDim = New System.Windows.Forms.Button()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.EncPanel = New System.Windows.Forms.Panel()
        Me.EncLabel = New System.Windows.Forms.Label()
        Me.EncThickMinTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.DimPanel = New System.Windows.Forms.Panel()
        Me.grp2DDim = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cboThickDir = New System.Windows.Forms.ComboBox()
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel()
        Me.txt2DX = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.btn2DReset = New System.Windows.Forms.Button()
        Me.txt2DZ2 = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.txt2DY2 = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.lbl2DX = New System.Windows.Forms.Label()
        Me.txt2DThick = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.lbl2DZ = New System.Windows.Forms.Label()
        Me.txt2DZ1 = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.lbl2DY = New System.Windows.Forms.Label()
        Me.txt2DY1 = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label_DimType = New System.Windows.Forms.Label()
        Me.ComboBox_Dimension = New System.Windows.Forms.ComboBox()
        Me.DimBox = New System.Windows.Forms.GroupBox()
        Me.X1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.MinPtLabel = New System.Windows.Forms.Label()
        Me.Z2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.MaxPtLabel = New System.Windows.Forms.Label()
        Me.Y2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.X2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.Z1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.Y1TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.GroupBoxLoc = New System.Windows.Forms.GroupBox()
        Me.XTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.HeightZTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.DepthYTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.WidthXTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ZTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.YTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkIs2D = New System.Windows.Forms.CheckBox()
        Me.GroupBox_IRSolid = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToleranceTB = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.FastRadioButton = New System.Windows.Forms.RadioButton()
        Me.BestRadioButton = New System.Windows.Forms.RadioButton()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ExtDistTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.cboCrossType = New System.Windows.Forms.ComboBox()
        Me.cboExtrAxis = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Ir_X = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.btnResetComplexOrigin = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Ir_Z = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Ir_Y = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.ModMat = New System.Windows.Forms.Button()
        Me.DelButton = New System.Windows.Forms.Button()
        Me.DelPanel = New System.Windows.Forms.Panel()
        Me.ShowButton = New System.Windows.Forms.Button()
        Me.HideButton = New System.Windows.Forms.Button()
        Me.BlockButton = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Action2Panel = New System.Windows.Forms.Panel()
        Me.cboCoordAction2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ActionComplexComboBox = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CopyBCsCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Overwrite_CB_IR = New System.Windows.Forms.CheckBox()
        Me.Copies2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Copy2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Rotate2Panel = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ZC2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.YC2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.XC2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TwoSeventy2RadioButton = New System.Windows.Forms.RadioButton()
        Me.OneEighty2RadioButton = New System.Windows.Forms.RadioButton()
        Me.Ninety2RadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ZC2RadioButton = New System.Windows.Forms.RadioButton()
        Me.YC2RadioButton = New System.Windows.Forms.RadioButton()
        Me.XC2RadioButton = New System.Windows.Forms.RadioButton()
        Me.Mirror2Panel = New System.Windows.Forms.Panel()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.MirZRadioButton = New System.Windows.Forms.RadioButton()
        Me.MirYRadioButton = New System.Windows.Forms.RadioButton()
        Me.MirXRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.MirVTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.MirrorPlnCmpLabel = New System.Windows.Forms.Label()
        Me.Bottom2Panel = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.MoveCopyIrregularButton = New System.Windows.Forms.Button()
        Me.Move2GroupBox = New System.Windows.Forms.GroupBox()
        Me.ZM2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.YM2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.XM2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Scale2GroupBox = New System.Windows.Forms.GroupBox()
        Me.XScale2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.ModifyIrrMatButton = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.cbomat2 = New System.Windows.Forms.ComboBox()
        Me.ModIrregular = New System.Windows.Forms.Button()
        Me.SolidName2TextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.cboCoord2 = New System.Windows.Forms.ComboBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.SolidType = New System.Windows.Forms.ComboBox()
        Me.CloseButton2 = New System.Windows.Forms.Button()
        Me.pnlMainBasic = New System.Windows.Forms.Panel()
        Me.CtlCollapseCopyMove1 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.RotatePanel = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ZCTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.YCTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.XCTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TwoSeventyRadioButton = New System.Windows.Forms.RadioButton()
        Me.OneEightyRadioButton = New System.Windows.Forms.RadioButton()
        Me.NinetyRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.ZRRadioButton = New System.Windows.Forms.RadioButton()
        Me.YRRadioButton = New System.Windows.Forms.RadioButton()
        Me.XRRadioButton = New System.Windows.Forms.RadioButton()
        Me.ScaleGroupBox = New System.Windows.Forms.GroupBox()
        Me.XscaleTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.MirrorPanel = New System.Windows.Forms.Panel()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ZMRadioButton = New System.Windows.Forms.RadioButton()
        Me.YMRadioButton = New System.Windows.Forms.RadioButton()
        Me.XMRadioButton = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.MirrorValueTextBox = New ElectroFloControlTemplateLibrary.MyTextbox()
        Me.MirrorPlaneLabel = New System.Windows.Forms.Label()
        Me.CtlCollapse2 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.CtlCollapseDim1 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.pnlMainComplex = New System.Windows.Forms.Panel()
        Me.CtlCollapse5 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.CtlCollapseCopyMove2 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.CtlCollapse3 = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.CtlCollapseDimComplex = New ElectroFloControlTemplateLibrary.ctlCollapse()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pnlMiddle = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.chkIs2DUserDefined = New System.Windows.Forms.CheckBox()
        Me.MoveGroupBox.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.ActionGroupBox.SuspendLayout()
        Me.CopyGroupBox.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.GeomPanel.SuspendLayout()
        Me.CylinderGroupBox.SuspendLayout()
        Me.UserDGroupBox.SuspendLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Picture1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TriGroupBox.SuspendLayout()
        CType(Me._Picture1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OvalGroupBox.SuspendLayout()
        CType(Me._Picture1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CircGroupBox.SuspendLayout()
        CType(Me._Picture1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RectGroupBox.SuspendLayout()
        CType(Me._Picture1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BlockEncPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.EncPanel.SuspendLayout()
        Me.DimPanel.SuspendLayout()
        Me.grp2DDim.SuspendLayout()
        Me.DimBox.SuspendLayout()
        Me.GroupBoxLoc.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox_IRSolid.SuspendLayout()
        Me.DelPanel.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Action2Panel.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Rotate2Panel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Mirror2Panel.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.Bottom2Panel.SuspendLayout()
        Me.Move2GroupBox.SuspendLayout()
        Me.Scale2GroupBox.SuspendLayout()
        Me.pnlMainBasic.SuspendLayout()
        Me.CtlCollapseCopyMove1.SuspendLayout()
        Me.RotatePanel.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox.SuspendLayout()
        Me.ScaleGroupBox.SuspendLayout()
        Me.MirrorPanel.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.CtlCollapseDim1.SuspendLayout()
        Me.pnlMainComplex.SuspendLayout()
        Me.CtlCollapse5.SuspendLayout()
        Me.CtlCollapseCopyMove2.SuspendLayout()
        Me.CtlCollapse3.SuspendLayout()
        Me.CtlCollapseDimComplex.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlMiddle.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'MoveCopyBasicButton
        '
        Me.MoveCopyBasicButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MoveCopyBasicButton.Location = New System.Drawing.Point(19, 3)
        Me.MoveCopyBasicButton.Name = "MoveCopyBasicButton"
        Me.MoveCopyBasicButton.Size = New System.Drawing.Size(92, 21)
        Me.MoveCopyBasicButton.TabIndex = 53
        Me.MoveCopyBasicButton.Text = "Apply"
        Me.MoveCopyBasicButton.UseVisualStyleBackColor = False
        '
        'ActionBasicComboBox
        '
        Me.ActionBasicComboBox.FormattingEnabled = True
        Me.ActionBasicComboBox.Items.AddRange(New Object() {"Translate", "Rotate", "Mirror", "Scale"})
        Me.ActionBasicComboBox.Location = New System.Drawing.Point(67, 11)
        Me.ActionBasicComboBox.Name = "ActionBasicComboBox"
        Me.ActionBasicComboBox.Size = New System.Drawing.Size(121, 21)
        Me.ActionBasicComboBox.TabIndex = 55
        Me.ActionBasicComboBox.Text = "Translate"
        '
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(5, 39)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.NameListBox.Size = New System.Drawing.Size(282, 134)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 0
        '
        'MoveGroupBox
        '
        Me.MoveGroupBox.BackColor = System.Drawing.Color.White
        Me.MoveGroupBox.Controls.Add(Me.UnitLabel2)
        Me.MoveGroupBox.Controls.Add(Me.ZMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label5)
        Me.MoveGroupBox.Controls.Add(Me.YMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label6)
        Me.MoveGroupBox.Controls.Add(Me.XMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label7)
        Me.MoveGroupBox.Location = New System.Drawing.Point(11, 182)
        Me.MoveGroupBox.Name = "MoveGroupBox"
        Me.MoveGroupBox.Size = New System.Drawing.Size(251, 90)
        Me.MoveGroupBox.TabIndex = 69
        Me.MoveGroupBox.TabStop = False
        Me.MoveGroupBox.Text = "Move"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(173, 43)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 30
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'ZMTextBox
        '
        Me.ZMTextBox.Location = New System.Drawing.Point(67, 62)
        Me.ZMTextBox.Name = "ZMTextBox"
        Me.ZMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZMTextBox.TabIndex = 1
        Me.ZMTextBox.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(47, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Z"
        '
        'YMTextBox
        '
        Me.YMTextBox.Location = New System.Drawing.Point(67, 40)
        Me.YMTextBox.Name = "YMTextBox"
        Me.YMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.YMTextBox.TabIndex = 1
        Me.YMTextBox.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(47, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Y"
        '
        'XMTextBox
        '
        Me.XMTextBox.Location = New System.Drawing.Point(67, 18)
        Me.XMTextBox.Name = "XMTextBox"
        Me.XMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XMTextBox.TabIndex = 1
        Me.XMTextBox.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(47, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "X"
        '
        'cboCoordAction1
        '
        Me.cboCoordAction1.FormattingEnabled = True
        Me.cboCoordAction1.Location = New System.Drawing.Point(146, 126)
        Me.cboCoordAction1.Name = "cboCoordAction1"
        Me.cboCoordAction1.Size = New System.Drawing.Size(100, 21)
        Me.cboCoordAction1.TabIndex = 2
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(3, 129)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(142, 13)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "with respect to Coord Frame:"
        '
        'ActionPanel
        '
        Me.ActionPanel.AutoSize = True
        Me.ActionPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionPanel.Controls.Add(Me.cboCoordAction1)
        Me.ActionPanel.Controls.Add(Me.ActionGroupBox)
        Me.ActionPanel.Controls.Add(Me.CopyGroupBox)
        Me.ActionPanel.Controls.Add(Me.Label47)
        Me.ActionPanel.Location = New System.Drawing.Point(16, 29)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Size = New System.Drawing.Size(249, 150)
        Me.ActionPanel.TabIndex = 70
        '
        'ActionGroupBox
        '
        Me.ActionGroupBox.BackColor = System.Drawing.Color.White
        Me.ActionGroupBox.Controls.Add(Me.ActionBasicComboBox)
        Me.ActionGroupBox.Location = New System.Drawing.Point(0, 2)
        Me.ActionGroupBox.Name = "ActionGroupBox"
        Me.ActionGroupBox.Size = New System.Drawing.Size(243, 38)
        Me.ActionGroupBox.TabIndex = 59
        Me.ActionGroupBox.TabStop = False
        '
        'CopyGroupBox
        '
        Me.CopyGroupBox.BackColor = System.Drawing.Color.White
        Me.CopyGroupBox.Controls.Add(Me.CopyBCsCheckBox)
        Me.CopyGroupBox.Controls.Add(Me.OverWrite_CB)
        Me.CopyGroupBox.Controls.Add(Me.CopiesTextBox)
        Me.CopyGroupBox.Controls.Add(Me.Label1)
        Me.CopyGroupBox.Controls.Add(Me.Copy1CheckBox)
        Me.CopyGroupBox.Location = New System.Drawing.Point(0, 46)
        Me.CopyGroupBox.Name = "CopyGroupBox"
        Me.CopyGroupBox.Size = New System.Drawing.Size(243, 74)
        Me.CopyGroupBox.TabIndex = 58
        Me.CopyGroupBox.TabStop = False
        '
        'CopyBCsCheckBox
        '
        Me.CopyBCsCheckBox.AutoSize = True
        Me.CopyBCsCheckBox.Checked = True
        Me.CopyBCsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyBCsCheckBox.Enabled = False
        Me.CopyBCsCheckBox.Location = New System.Drawing.Point(138, 33)
        Me.CopyBCsCheckBox.Name = "CopyBCsCheckBox"
        Me.CopyBCsCheckBox.Size = New System.Drawing.Size(104, 17)
        Me.CopyBCsCheckBox.TabIndex = 4
        Me.CopyBCsCheckBox.Text = "Copy Assoc BCs"
        Me.CopyBCsCheckBox.UseVisualStyleBackColor = True
        '
        'OverWrite_CB
        '
        Me.OverWrite_CB.AutoSize = True
        Me.OverWrite_CB.Enabled = False
        Me.OverWrite_CB.Location = New System.Drawing.Point(138, 51)
        Me.OverWrite_CB.Name = "OverWrite_CB"
        Me.OverWrite_CB.Size = New System.Drawing.Size(71, 17)
        Me.OverWrite_CB.TabIndex = 84
        Me.OverWrite_CB.Text = "Overwrite"
        Me.OverWrite_CB.UseVisualStyleBackColor = True
        '
        'CopiesTextBox
        '
        Me.CopiesTextBox.Location = New System.Drawing.Point(76, 37)
        Me.CopiesTextBox.Name = "CopiesTextBox"
        Me.CopiesTextBox.Size = New System.Drawing.Size(47, 20)
        Me.CopiesTextBox.TabIndex = 2
        Me.CopiesTextBox.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "# of Copies"
        '
        'Copy1CheckBox
        '
        Me.Copy1CheckBox.AutoSize = True
        Me.Copy1CheckBox.Location = New System.Drawing.Point(74, 10)
        Me.Copy1CheckBox.Name = "Copy1CheckBox"
        Me.Copy1CheckBox.Size = New System.Drawing.Size(94, 17)
        Me.Copy1CheckBox.TabIndex = 0
        Me.Copy1CheckBox.Text = "Copy the Solid"
        Me.Copy1CheckBox.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(36, 31)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(49, 13)
        Me.Label30.TabIndex = 80
        Me.Label30.Text = "ReName"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(20, 31)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(44, 13)
        Me.Label29.TabIndex = 79
        Me.Label29.Text = "Material"
        '
        'cbomat1
        '
        Me.cbomat1.FormattingEnabled = True
        Me.cbomat1.Location = New System.Drawing.Point(70, 28)
        Me.cbomat1.Name = "cbomat1"
        Me.cbomat1.Size = New System.Drawing.Size(199, 21)
        Me.cbomat1.Sorted = True
        Me.cbomat1.TabIndex = 0
        Me.cbomat1.Text = "FR4"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 56)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(78, 13)
        Me.Label18.TabIndex = 78
        Me.Label18.Text = "Ref Coord. Frm"
        '
        'cboCoord1
        '
        Me.cboCoord1.FormattingEnabled = True
        Me.cboCoord1.Location = New System.Drawing.Point(111, 53)
        Me.cboCoord1.Name = "cboCoord1"
        Me.cboCoord1.Size = New System.Drawing.Size(138, 21)
        Me.cboCoord1.TabIndex = 75
        '
        'SolidName1TextBox
        '
        Me.SolidName1TextBox.Location = New System.Drawing.Point(112, 28)
        Me.SolidName1TextBox.Name = "SolidName1TextBox"
        Me.SolidName1TextBox.Size = New System.Drawing.Size(137, 20)
        Me.SolidName1TextBox.TabIndex = 76
        Me.SolidName1TextBox.Text = "Solid_1"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.MoveCopyBasicButton)
        Me.BottomPanel.Location = New System.Drawing.Point(14, 278)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(248, 31)
        Me.BottomPanel.TabIndex = 73
        '
        'GeomPanel
        '
        Me.GeomPanel.AutoSize = True
        Me.GeomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GeomPanel.Controls.Add(Me.CylinderGroupBox)
        Me.GeomPanel.Controls.Add(Me.UserDGroupBox)
        Me.GeomPanel.Controls.Add(Me.TriGroupBox)
        Me.GeomPanel.Controls.Add(Me.OvalGroupBox)
        Me.GeomPanel.Controls.Add(Me.CircGroupBox)
        Me.GeomPanel.Controls.Add(Me.RectGroupBox)
        Me.GeomPanel.Location = New System.Drawing.Point(9, 349)
        Me.GeomPanel.Name = "GeomPanel"
        Me.GeomPanel.Size = New System.Drawing.Size(1711, 295)
        Me.GeomPanel.TabIndex = 81
        '
        'CylinderGroupBox
        '
        Me.CylinderGroupBox.BackColor = System.Drawing.Color.White
        Me.CylinderGroupBox.Controls.Add(Me.Label10)
        Me.CylinderGroupBox.Controls.Add(Me.txtCylinderRadius)
        Me.CylinderGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CylinderGroupBox.Location = New System.Drawing.Point(1430, 3)
        Me.CylinderGroupBox.Name = "CylinderGroupBox"
        Me.CylinderGroupBox.Size = New System.Drawing.Size(278, 55)
        Me.CylinderGroupBox.TabIndex = 69
        Me.CylinderGroupBox.TabStop = False
        Me.CylinderGroupBox.Text = "Cylinder Data"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(54, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 14)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Radius"
        '
        'txtCylinderRadius
        '
        Me.txtCylinderRadius.Location = New System.Drawing.Point(129, 19)
        Me.txtCylinderRadius.Name = "txtCylinderRadius"
        Me.txtCylinderRadius.Size = New System.Drawing.Size(100, 20)
        Me.txtCylinderRadius.TabIndex = 0
        '
        'UserDGroupBox
        '
        Me.UserDGroupBox.BackColor = System.Drawing.Color.White
        Me.UserDGroupBox.Controls.Add(Me.btnClear)
        Me.UserDGroupBox.Controls.Add(Me.btnPaste)
        Me.UserDGroupBox.Controls.Add(Me.dgvProps)
        Me.UserDGroupBox.Controls.Add(Me.UnitLabel3)
        Me.UserDGroupBox.Controls.Add(Me._Picture1_4)
        Me.UserDGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserDGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserDGroupBox.Location = New System.Drawing.Point(863, 3)
        Me.UserDGroupBox.Name = "UserDGroupBox"
        Me.UserDGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserDGroupBox.Size = New System.Drawing.Size(267, 289)
        Me.UserDGroupBox.TabIndex = 67
        Me.UserDGroupBox.TabStop = False
        Me.UserDGroupBox.Text = "Geometric Data"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClear.Location = New System.Drawing.Point(191, 36)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 104
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPaste.Location = New System.Drawing.Point(191, 60)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 103
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'dgvProps
        '
        Me.dgvProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmX, Me.clmY})
        Me.dgvProps.Location = New System.Drawing.Point(2, 117)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 20
        Me.dgvProps.Size = New System.Drawing.Size(245, 164)
        Me.dgvProps.TabIndex = 100
        '
        'clmX
        '
        Me.clmX.HeaderText = "X"
        Me.clmX.Name = "clmX"
        '
        'clmY
        '
        Me.clmY.HeaderText = "Y"
        Me.clmY.Name = "clmY"
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(188, 92)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(47, 14)
        Me.UnitLabel3.TabIndex = 75
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        '_Picture1_4
        '
        Me._Picture1_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Picture1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Picture1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Picture1_4.Image = My.Resources.Resources.geom_poly
        Me._Picture1_4.Location = New System.Drawing.Point(16, 16)
        Me._Picture1_4.Name = "_Picture1_4"
        Me._Picture1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_4.Size = New System.Drawing.Size(161, 97)
        Me._Picture1_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Picture1_4.TabIndex = 70
        Me._Picture1_4.TabStop = False
        '
        'TriGroupBox
        '
        Me.TriGroupBox.BackColor = System.Drawing.Color.White
        Me.TriGroupBox.Controls.Add(Me._Picture1_3)
        Me.TriGroupBox.Controls.Add(Me.TriL2ScaleTextBox)
        Me.TriGroupBox.Controls.Add(Me.TriL1TextBox)
        Me.TriGroupBox.Controls.Add(Me.TriL2TextBox)
        Me.TriGroupBox.Controls.Add(Me.Label19)
        Me.TriGroupBox.Controls.Add(Me.TriL1ScaleTextBox)
        Me.TriGroupBox.Controls.Add(Me.Label21)
        Me.TriGroupBox.Controls.Add(Me.Label22)
        Me.TriGroupBox.Controls.Add(Me.Label23)
        Me.TriGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TriGroupBox.Location = New System.Drawing.Point(298, 3)
        Me.TriGroupBox.Name = "TriGroupBox"
        Me.TriGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TriGroupBox.Size = New System.Drawing.Size(274, 137)
        Me.TriGroupBox.TabIndex = 66
        Me.TriGroupBox.TabStop = False
        Me.TriGroupBox.Text = "Geometric Data"
        Me.TriGroupBox.Visible = False
        '
        '_Picture1_3
        '
        Me._Picture1_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Picture1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Picture1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Picture1_3.Image = My.Resources.Resources.geom_tri
        Me._Picture1_3.Location = New System.Drawing.Point(16, 19)
        Me._Picture1_3.Name = "_Picture1_3"
        Me._Picture1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_3.Size = New System.Drawing.Size(113, 102)
        Me._Picture1_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Picture1_3.TabIndex = 69
        Me._Picture1_3.TabStop = False
        '
        'TriL2ScaleTextBox
        '
        Me.TriL2ScaleTextBox.AcceptsReturn = True
        Me.TriL2ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TriL2ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TriL2ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriL2ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TriL2ScaleTextBox.Location = New System.Drawing.Point(215, 95)
        Me.TriL2ScaleTextBox.MaxLength = 0
        Me.TriL2ScaleTextBox.Name = "TriL2ScaleTextBox"
        Me.TriL2ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TriL2ScaleTextBox.Size = New System.Drawing.Size(49, 20)
        Me.TriL2ScaleTextBox.TabIndex = 19
        Me.TriL2ScaleTextBox.Text = "1.0"
        '
        'TriL1TextBox
        '
        Me.TriL1TextBox.AcceptsReturn = True
        Me.TriL1TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TriL1TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TriL1TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriL1TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TriL1TextBox.Location = New System.Drawing.Point(215, 19)
        Me.TriL1TextBox.MaxLength = 0
        Me.TriL1TextBox.Name = "TriL1TextBox"
        Me.TriL1TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TriL1TextBox.Size = New System.Drawing.Size(49, 20)
        Me.TriL1TextBox.TabIndex = 16
        '
        'TriL2TextBox
        '
        Me.TriL2TextBox.AcceptsReturn = True
        Me.TriL2TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TriL2TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TriL2TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriL2TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TriL2TextBox.Location = New System.Drawing.Point(215, 71)
        Me.TriL2TextBox.MaxLength = 0
        Me.TriL2TextBox.Name = "TriL2TextBox"
        Me.TriL2TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TriL2TextBox.Size = New System.Drawing.Size(49, 20)
        Me.TriL2TextBox.TabIndex = 18
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label19.Location = New System.Drawing.Point(158, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(41, 17)
        Me.Label19.TabIndex = 34
        Me.Label19.Text = "L1"
        '
        'TriL1ScaleTextBox
        '
        Me.TriL1ScaleTextBox.AcceptsReturn = True
        Me.TriL1ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.TriL1ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TriL1ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriL1ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TriL1ScaleTextBox.Location = New System.Drawing.Point(215, 45)
        Me.TriL1ScaleTextBox.MaxLength = 0
        Me.TriL1ScaleTextBox.Name = "TriL1ScaleTextBox"
        Me.TriL1ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TriL1ScaleTextBox.Size = New System.Drawing.Size(49, 20)
        Me.TriL1ScaleTextBox.TabIndex = 17
        Me.TriL1ScaleTextBox.Text = "1.0"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(135, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(81, 17)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Scale Factor"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label22.Location = New System.Drawing.Point(158, 71)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(41, 17)
        Me.Label22.TabIndex = 36
        Me.Label22.Text = "L2"
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label23.Location = New System.Drawing.Point(135, 95)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(81, 17)
        Me.Label23.TabIndex = 37
        Me.Label23.Text = "Scale Factor"
        '
        'OvalGroupBox
        '
        Me.OvalGroupBox.BackColor = System.Drawing.Color.White
        Me.OvalGroupBox.Controls.Add(Me._Picture1_2)
        Me.OvalGroupBox.Controls.Add(Me.OvalL1ScaleTextBox)
        Me.OvalGroupBox.Controls.Add(Me.OvalL2TextBox)
        Me.OvalGroupBox.Controls.Add(Me.OvalL1TextBox)
        Me.OvalGroupBox.Controls.Add(Me._Label1_16)
        Me.OvalGroupBox.Controls.Add(Me.Label8)
        Me.OvalGroupBox.Controls.Add(Me._Label1_13)
        Me.OvalGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OvalGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OvalGroupBox.Location = New System.Drawing.Point(583, 3)
        Me.OvalGroupBox.Name = "OvalGroupBox"
        Me.OvalGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OvalGroupBox.Size = New System.Drawing.Size(274, 198)
        Me.OvalGroupBox.TabIndex = 65
        Me.OvalGroupBox.TabStop = False
        Me.OvalGroupBox.Text = "Geometric Data"
        Me.OvalGroupBox.Visible = False
        '
        '_Picture1_2
        '
        Me._Picture1_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Picture1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Picture1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Picture1_2.Image = My.Resources.Resources.geom_oval
        Me._Picture1_2.Location = New System.Drawing.Point(59, 16)
        Me._Picture1_2.Name = "_Picture1_2"
        Me._Picture1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_2.Size = New System.Drawing.Size(153, 113)
        Me._Picture1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Picture1_2.TabIndex = 66
        Me._Picture1_2.TabStop = False
        '
        'OvalL1ScaleTextBox
        '
        Me.OvalL1ScaleTextBox.AcceptsReturn = True
        Me.OvalL1ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OvalL1ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OvalL1ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OvalL1ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OvalL1ScaleTextBox.Location = New System.Drawing.Point(184, 160)
        Me.OvalL1ScaleTextBox.MaxLength = 0
        Me.OvalL1ScaleTextBox.Name = "OvalL1ScaleTextBox"
        Me.OvalL1ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OvalL1ScaleTextBox.Size = New System.Drawing.Size(73, 20)
        Me.OvalL1ScaleTextBox.TabIndex = 11
        Me.OvalL1ScaleTextBox.Text = "1.0"
        '
        'OvalL2TextBox
        '
        Me.OvalL2TextBox.AcceptsReturn = True
        Me.OvalL2TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OvalL2TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OvalL2TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OvalL2TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OvalL2TextBox.Location = New System.Drawing.Point(94, 160)
        Me.OvalL2TextBox.MaxLength = 0
        Me.OvalL2TextBox.Name = "OvalL2TextBox"
        Me.OvalL2TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OvalL2TextBox.Size = New System.Drawing.Size(72, 20)
        Me.OvalL2TextBox.TabIndex = 18
        '
        'OvalL1TextBox
        '
        Me.OvalL1TextBox.AcceptsReturn = True
        Me.OvalL1TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.OvalL1TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.OvalL1TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OvalL1TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.OvalL1TextBox.Location = New System.Drawing.Point(16, 160)
        Me.OvalL1TextBox.MaxLength = 0
        Me.OvalL1TextBox.Name = "OvalL1TextBox"
        Me.OvalL1TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OvalL1TextBox.Size = New System.Drawing.Size(57, 20)
        Me.OvalL1TextBox.TabIndex = 8
        '
        '_Label1_16
        '
        Me._Label1_16.BackColor = System.Drawing.Color.Transparent
        Me._Label1_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_16.Location = New System.Drawing.Point(184, 136)
        Me._Label1_16.Name = "_Label1_16"
        Me._Label1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_16.Size = New System.Drawing.Size(81, 17)
        Me._Label1_16.TabIndex = 51
        Me._Label1_16.Text = "Scale Factor"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(121, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(41, 17)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "L2"
        '
        '_Label1_13
        '
        Me._Label1_13.BackColor = System.Drawing.Color.Transparent
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_13.Location = New System.Drawing.Point(29, 136)
        Me._Label1_13.Name = "_Label1_13"
        Me._Label1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_13.Size = New System.Drawing.Size(36, 17)
        Me._Label1_13.TabIndex = 49
        Me._Label1_13.Text = "L1"
        '
        'CircGroupBox
        '
        Me.CircGroupBox.BackColor = System.Drawing.Color.White
        Me.CircGroupBox.Controls.Add(Me._Picture1_1)
        Me.CircGroupBox.Controls.Add(Me.CircL2TextBox)
        Me.CircGroupBox.Controls.Add(Me.CircL1ScaleTextBox)
        Me.CircGroupBox.Controls.Add(Me.CircL1TextBox)
        Me.CircGroupBox.Controls.Add(Me._Label1_12)
        Me.CircGroupBox.Controls.Add(Me._Label1_11)
        Me.CircGroupBox.Controls.Add(Me._Label1_10)
        Me.CircGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CircGroupBox.Location = New System.Drawing.Point(1146, 3)
        Me.CircGroupBox.Name = "CircGroupBox"
        Me.CircGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CircGroupBox.Size = New System.Drawing.Size(278, 159)
        Me.CircGroupBox.TabIndex = 64
        Me.CircGroupBox.TabStop = False
        Me.CircGroupBox.Text = "Geometric Data"
        Me.CircGroupBox.Visible = False
        '
        '_Picture1_1
        '
        Me._Picture1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Picture1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Picture1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Picture1_1.Image = My.Resources.Resources.geom_circ
        Me._Picture1_1.Location = New System.Drawing.Point(27, 16)
        Me._Picture1_1.Name = "_Picture1_1"
        Me._Picture1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_1.Size = New System.Drawing.Size(134, 127)
        Me._Picture1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Picture1_1.TabIndex = 67
        Me._Picture1_1.TabStop = False
        '
        'CircL2TextBox
        '
        Me.CircL2TextBox.AcceptsReturn = True
        Me.CircL2TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CircL2TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CircL2TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircL2TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CircL2TextBox.Location = New System.Drawing.Point(180, 33)
        Me.CircL2TextBox.MaxLength = 0
        Me.CircL2TextBox.Name = "CircL2TextBox"
        Me.CircL2TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CircL2TextBox.Size = New System.Drawing.Size(73, 20)
        Me.CircL2TextBox.TabIndex = 12
        '
        'CircL1ScaleTextBox
        '
        Me.CircL1ScaleTextBox.AcceptsReturn = True
        Me.CircL1ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CircL1ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CircL1ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircL1ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CircL1ScaleTextBox.Location = New System.Drawing.Point(180, 123)
        Me.CircL1ScaleTextBox.MaxLength = 0
        Me.CircL1ScaleTextBox.Name = "CircL1ScaleTextBox"
        Me.CircL1ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CircL1ScaleTextBox.Size = New System.Drawing.Size(73, 20)
        Me.CircL1ScaleTextBox.TabIndex = 15
        Me.CircL1ScaleTextBox.Text = "1.0"
        '
        'CircL1TextBox
        '
        Me.CircL1TextBox.AcceptsReturn = True
        Me.CircL1TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.CircL1TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CircL1TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircL1TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CircL1TextBox.Location = New System.Drawing.Point(180, 78)
        Me.CircL1TextBox.MaxLength = 0
        Me.CircL1TextBox.Name = "CircL1TextBox"
        Me.CircL1TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CircL1TextBox.Size = New System.Drawing.Size(73, 20)
        Me.CircL1TextBox.TabIndex = 13
        '
        '_Label1_12
        '
        Me._Label1_12.BackColor = System.Drawing.Color.Transparent
        Me._Label1_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_12.Location = New System.Drawing.Point(177, 16)
        Me._Label1_12.Name = "_Label1_12"
        Me._Label1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_12.Size = New System.Drawing.Size(81, 17)
        Me._Label1_12.TabIndex = 47
        Me._Label1_12.Text = "Outer Radius"
        '
        '_Label1_11
        '
        Me._Label1_11.BackColor = System.Drawing.Color.Transparent
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_11.Location = New System.Drawing.Point(177, 106)
        Me._Label1_11.Name = "_Label1_11"
        Me._Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_11.Size = New System.Drawing.Size(81, 17)
        Me._Label1_11.TabIndex = 46
        Me._Label1_11.Text = "Scale Factor"
        '
        '_Label1_10
        '
        Me._Label1_10.BackColor = System.Drawing.Color.Transparent
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_10.Location = New System.Drawing.Point(177, 60)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(81, 17)
        Me._Label1_10.TabIndex = 45
        Me._Label1_10.Text = "Inner Radius"
        '
        'RectGroupBox
        '
        Me.RectGroupBox.BackColor = System.Drawing.Color.White
        Me.RectGroupBox.Controls.Add(Me._Picture1_0)
        Me.RectGroupBox.Controls.Add(Me.RectL2ScaleTextBox)
        Me.RectGroupBox.Controls.Add(Me.RectL2TextBox)
        Me.RectGroupBox.Controls.Add(Me.RectL1ScaleTextBox)
        Me.RectGroupBox.Controls.Add(Me.RectL1TextBox)
        Me.RectGroupBox.Controls.Add(Me._Label1_6)
        Me.RectGroupBox.Controls.Add(Me._Label1_5)
        Me.RectGroupBox.Controls.Add(Me._Label1_4)
        Me.RectGroupBox.Controls.Add(Me._Label1_3)
        Me.RectGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RectGroupBox.Location = New System.Drawing.Point(5, 3)
        Me.RectGroupBox.Name = "RectGroupBox"
        Me.RectGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectGroupBox.Size = New System.Drawing.Size(263, 134)
        Me.RectGroupBox.TabIndex = 63
        Me.RectGroupBox.TabStop = False
        Me.RectGroupBox.Text = "Geometric Data"
        '
        '_Picture1_0
        '
        Me._Picture1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Picture1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Picture1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Picture1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Picture1_0.Image = My.Resources.Resources.geom_rect
        Me._Picture1_0.Location = New System.Drawing.Point(8, 24)
        Me._Picture1_0.Name = "_Picture1_0"
        Me._Picture1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Picture1_0.Size = New System.Drawing.Size(128, 97)
        Me._Picture1_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Picture1_0.TabIndex = 68
        Me._Picture1_0.TabStop = False
        '
        'RectL2ScaleTextBox
        '
        Me.RectL2ScaleTextBox.AcceptsReturn = True
        Me.RectL2ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RectL2ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RectL2ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectL2ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RectL2ScaleTextBox.Location = New System.Drawing.Point(209, 101)
        Me.RectL2ScaleTextBox.MaxLength = 0
        Me.RectL2ScaleTextBox.Name = "RectL2ScaleTextBox"
        Me.RectL2ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectL2ScaleTextBox.Size = New System.Drawing.Size(49, 20)
        Me.RectL2ScaleTextBox.TabIndex = 19
        Me.RectL2ScaleTextBox.Text = "1.0"
        '
        'RectL2TextBox
        '
        Me.RectL2TextBox.AcceptsReturn = True
        Me.RectL2TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RectL2TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RectL2TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectL2TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RectL2TextBox.Location = New System.Drawing.Point(209, 77)
        Me.RectL2TextBox.MaxLength = 0
        Me.RectL2TextBox.Name = "RectL2TextBox"
        Me.RectL2TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectL2TextBox.Size = New System.Drawing.Size(49, 20)
        Me.RectL2TextBox.TabIndex = 18
        '
        'RectL1ScaleTextBox
        '
        Me.RectL1ScaleTextBox.AcceptsReturn = True
        Me.RectL1ScaleTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RectL1ScaleTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RectL1ScaleTextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectL1ScaleTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RectL1ScaleTextBox.Location = New System.Drawing.Point(209, 51)
        Me.RectL1ScaleTextBox.MaxLength = 0
        Me.RectL1ScaleTextBox.Name = "RectL1ScaleTextBox"
        Me.RectL1ScaleTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectL1ScaleTextBox.Size = New System.Drawing.Size(49, 20)
        Me.RectL1ScaleTextBox.TabIndex = 17
        Me.RectL1ScaleTextBox.Text = "1.0"
        '
        'RectL1TextBox
        '
        Me.RectL1TextBox.AcceptsReturn = True
        Me.RectL1TextBox.BackColor = System.Drawing.SystemColors.Window
        Me.RectL1TextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.RectL1TextBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectL1TextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.RectL1TextBox.Location = New System.Drawing.Point(209, 25)
        Me.RectL1TextBox.MaxLength = 0
        Me.RectL1TextBox.Name = "RectL1TextBox"
        Me.RectL1TextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectL1TextBox.Size = New System.Drawing.Size(49, 20)
        Me.RectL1TextBox.TabIndex = 16
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.Color.Transparent
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_6.Location = New System.Drawing.Point(134, 101)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(81, 17)
        Me._Label1_6.TabIndex = 37
        Me._Label1_6.Text = "Scale Factor"
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.Color.Transparent
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_5.Location = New System.Drawing.Point(157, 77)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(41, 17)
        Me._Label1_5.TabIndex = 36
        Me._Label1_5.Text = "L2"
        '
        '_Label1_4
        '
        Me._Label1_4.BackColor = System.Drawing.Color.Transparent
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_4.Location = New System.Drawing.Point(134, 52)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(81, 17)
        Me._Label1_4.TabIndex = 35
        Me._Label1_4.Text = "Scale Factor"
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.Color.Transparent
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label1_3.Location = New System.Drawing.Point(157, 25)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(41, 17)
        Me._Label1_3.TabIndex = 34
        Me._Label1_3.Text = "L1"
        '
        'BlockEncPanel
        '
        Me.BlockEncPanel.AutoSize = True
        Me.BlockEncPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BlockEncPanel.Controls.Add(Me.Panel2)
        Me.BlockEncPanel.Controls.Add(Me.EncPanel)
        Me.BlockEncPanel.Controls.Add(Me.DimPanel)
        Me.BlockEncPanel.Controls.Add(Me.Panel1)
        Me.BlockEncPanel.Location = New System.Drawing.Point(3, 22)
        Me.BlockEncPanel.MinimumSize = New System.Drawing.Size(282, 0)
        Me.BlockEncPanel.Name = "BlockEncPanel"
        Me.BlockEncPanel.Size = New System.Drawing.Size(282, 317)
        Me.BlockEncPanel.TabIndex = 80
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ModDim)
        Me.Panel2.Controls.Add(Me.UnitLabel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 285)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(282, 32)
        Me.Panel2.TabIndex = 84
        '
        'ModDim
        '
        Me.ModDim.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ModDim.Location = New System.Drawing.Point(21, 3)
        Me.ModDim.Name = "ModDim"
        Me.ModDim.Size = New System.Drawing.Size(92, 22)
        Me.ModDim.TabIndex = 45
        Me.ModDim.Text = "Modify"
        Me.ModDim.UseVisualStyleBackColor = False
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(119, 8)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 82
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        '
        'EncPanel
        '
        Me.EncPanel.Controls.Add(Me.EncLabel)
        Me.EncPanel.Controls.Add(Me.EncThickMinTextBox)
        Me.EncPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.EncPanel.Location = New System.Drawing.Point(0, 256)
        Me.EncPanel.Name = "EncPanel"
        Me.EncPanel.Size = New System.Drawing.Size(282, 29)
        Me.EncPanel.TabIndex = 48
        Me.EncPanel.Visible = False
        '
        'EncLabel
        '
        Me.EncLabel.AutoSize = True
        Me.EncLabel.Location = New System.Drawing.Point(4, 8)
        Me.EncLabel.Name = "EncLabel"
        Me.EncLabel.Size = New System.Drawing.Size(106, 13)
        Me.EncLabel.TabIndex = 46
        Me.EncLabel.Text = "Enclosure Thickness"
        '
        'EncThickMinTextBox
        '
        Me.EncThickMinTextBox.Location = New System.Drawing.Point(124, 5)
        Me.EncThickMinTextBox.Name = "EncThickMinTextBox"
        Me.EncThickMinTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EncThickMinTextBox.TabIndex = 45
        Me.EncThickMinTextBox.Text = "0"
        '
        'DimPanel
        '
        Me.DimPanel.AutoSize = True
        Me.DimPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DimPanel.Controls.Add(Me.grp2DDim)
        Me.DimPanel.Controls.Add(Me.Label_DimType)
        Me.DimPanel.Controls.Add(Me.ComboBox_Dimension)
        Me.DimPanel.Controls.Add(Me.DimBox)
        Me.DimPanel.Controls.Add(Me.GroupBoxLoc)
        Me.DimPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DimPanel.Location = New System.Drawing.Point(0, 81)
        Me.DimPanel.Name = "DimPanel"
        Me.DimPanel.Size = New System.Drawing.Size(282, 175)
        Me.DimPanel.TabIndex = 81
        '
        'grp2DDim
        '
        Me.grp2DDim.BackColor = System.Drawing.Color.White
        Me.grp2DDim.Controls.Add(Me.Label38)
        Me.grp2DDim.Controls.Add(Me.Label39)
        Me.grp2DDim.Controls.Add(Me.cboThickDir)
        Me.grp2DDim.Controls.Add(Me.UnitLabel5)
        Me.grp2DDim.Controls.Add(Me.txt2DX)
        Me.grp2DDim.Controls.Add(Me.btn2DReset)
        Me.grp2DDim.Controls.Add(Me.txt2DZ2)
        Me.grp2DDim.Controls.Add(Me.txt2DY2)
        Me.grp2DDim.Controls.Add(Me.lbl2DX)
        Me.grp2DDim.Controls.Add(Me.txt2DThick)
        Me.grp2DDim.Controls.Add(Me.lbl2DZ)
        Me.grp2DDim.Controls.Add(Me.txt2DZ1)
        Me.grp2DDim.Controls.Add(Me.lbl2DY)
        Me.grp2DDim.Controls.Add(Me.txt2DY1)
        Me.grp2DDim.Location = New System.Drawing.Point(543, 4)
        Me.grp2DDim.Name = "grp2DDim"
        Me.grp2DDim.Size = New System.Drawing.Size(278, 168)
        Me.grp2DDim.TabIndex = 45
        Me.grp2DDim.TabStop = False
        Me.grp2DDim.Text = "2D Min / Max Dimensions"
        Me.grp2DDim.Visible = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(129, 62)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(56, 13)
        Me.Label38.TabIndex = 50
        Me.Label38.Text = "Thickness"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(25, 26)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(101, 13)
        Me.Label39.TabIndex = 49
        Me.Label39.Text = "Thickness Direction"
        '
        'cboThickDir
        '
        Me.cboThickDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThickDir.FormattingEnabled = True
        Me.cboThickDir.Items.AddRange(New Object() {"X Direction", "Y Direction", "Z Direction"})
        Me.cboThickDir.Location = New System.Drawing.Point(132, 23)
        Me.cboThickDir.Name = "cboThickDir"
        Me.cboThickDir.Size = New System.Drawing.Size(115, 21)
        Me.cboThickDir.TabIndex = 48
        '
        'UnitLabel5
        '
        Me.UnitLabel5.AutoSize = True
        Me.UnitLabel5.Location = New System.Drawing.Point(191, 141)
        Me.UnitLabel5.Name = "UnitLabel5"
        Me.UnitLabel5.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel5.TabIndex = 47
        Me.UnitLabel5.Text = "Meters"
        Me.UnitLabel5.unitType = GlbUnitE.EnumUnitE.Length
        '
        'txt2DX
        '
        Me.txt2DX.Location = New System.Drawing.Point(60, 59)
        Me.txt2DX.Name = "txt2DX"
        Me.txt2DX.Size = New System.Drawing.Size(62, 20)
        Me.txt2DX.TabIndex = 0
        Me.txt2DX.Text = "0"
        '
        'btn2DReset
        '
        Me.btn2DReset.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn2DReset.Location = New System.Drawing.Point(118, 137)
        Me.btn2DReset.Name = "btn2DReset"
        Me.btn2DReset.Size = New System.Drawing.Size(53, 20)
        Me.btn2DReset.TabIndex = 41
        Me.btn2DReset.TabStop = False
        Me.btn2DReset.Text = "Reset"
        Me.btn2DReset.UseVisualStyleBackColor = False
        '
        'txt2DZ2
        '
        Me.txt2DZ2.Location = New System.Drawing.Point(165, 110)
        Me.txt2DZ2.Name = "txt2DZ2"
        Me.txt2DZ2.Size = New System.Drawing.Size(82, 20)
        Me.txt2DZ2.TabIndex = 5
        Me.txt2DZ2.Text = "0"
        '
        'txt2DY2
        '
        Me.txt2DY2.Location = New System.Drawing.Point(165, 84)
        Me.txt2DY2.Name = "txt2DY2"
        Me.txt2DY2.Size = New System.Drawing.Size(82, 20)
        Me.txt2DY2.TabIndex = 4
        Me.txt2DY2.Text = "0"
        '
        'lbl2DX
        '
        Me.lbl2DX.AutoSize = True
        Me.lbl2DX.Location = New System.Drawing.Point(40, 62)
        Me.lbl2DX.Name = "lbl2DX"
        Me.lbl2DX.Size = New System.Drawing.Size(14, 13)
        Me.lbl2DX.TabIndex = 32
        Me.lbl2DX.Text = "X"
        '
        'txt2DThick
        '
        Me.txt2DThick.Location = New System.Drawing.Point(191, 58)
        Me.txt2DThick.Name = "txt2DThick"
        Me.txt2DThick.Size = New System.Drawing.Size(56, 20)
        Me.txt2DThick.TabIndex = 3
        Me.txt2DThick.Text = "0"
        '
        'lbl2DZ
        '
        Me.lbl2DZ.AutoSize = True
        Me.lbl2DZ.Location = New System.Drawing.Point(138, 113)
        Me.lbl2DZ.Name = "lbl2DZ"
        Me.lbl2DZ.Size = New System.Drawing.Size(14, 13)
        Me.lbl2DZ.TabIndex = 33
        Me.lbl2DZ.Text = "Z"
        '
        'txt2DZ1
        '
        Me.txt2DZ1.Location = New System.Drawing.Point(40, 110)
        Me.txt2DZ1.Name = "txt2DZ1"
        Me.txt2DZ1.Size = New System.Drawing.Size(82, 20)
        Me.txt2DZ1.TabIndex = 2
        Me.txt2DZ1.Text = "0"
        '
        'lbl2DY
        '
        Me.lbl2DY.AutoSize = True
        Me.lbl2DY.Location = New System.Drawing.Point(138, 87)
        Me.lbl2DY.Name = "lbl2DY"
        Me.lbl2DY.Size = New System.Drawing.Size(14, 13)
        Me.lbl2DY.TabIndex = 34
        Me.lbl2DY.Text = "Y"
        '
        'txt2DY1
        '
        Me.txt2DY1.Location = New System.Drawing.Point(40, 84)
        Me.txt2DY1.Name = "txt2DY1"
        Me.txt2DY1.Size = New System.Drawing.Size(82, 20)
        Me.txt2DY1.TabIndex = 1
        Me.txt2DY1.Text = "0"
        '
        'Label_DimType
        '
        Me.Label_DimType.AutoSize = True
        Me.Label_DimType.Location = New System.Drawing.Point(7, 8)
        Me.Label_DimType.Name = "Label_DimType"
        Me.Label_DimType.Size = New System.Drawing.Size(83, 13)
        Me.Label_DimType.TabIndex = 44
        Me.Label_DimType.Text = "Dimension Type"
        '
        'ComboBox_Dimension
        '
        Me.ComboBox_Dimension.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBox_Dimension.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox_Dimension.FormattingEnabled = True
        Me.ComboBox_Dimension.Items.AddRange(New Object() {"Min / Max Dimension", "Origin and Size", "Center and Size"})
        Me.ComboBox_Dimension.Location = New System.Drawing.Point(114, 4)
        Me.ComboBox_Dimension.Name = "ComboBox_Dimension"
        Me.ComboBox_Dimension.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox_Dimension.TabIndex = 42
        Me.ComboBox_Dimension.Text = "Min / Max Dimension"
        '
        'DimBox
        '
        Me.DimBox.BackColor = System.Drawing.Color.White
        Me.DimBox.Controls.Add(Me.X1TextBox)
        Me.DimBox.Controls.Add(Me.MinPtLabel)
        Me.DimBox.Controls.Add(Me.Z2TextBox)
        Me.DimBox.Controls.Add(Me.MaxPtLabel)
        Me.DimBox.Controls.Add(Me.Y2TextBox)
        Me.DimBox.Controls.Add(Me.XLabel)
        Me.DimBox.Controls.Add(Me.X2TextBox)
        Me.DimBox.Controls.Add(Me.ZLabel)
        Me.DimBox.Controls.Add(Me.Z1TextBox)
        Me.DimBox.Controls.Add(Me.YLabel)
        Me.DimBox.Controls.Add(Me.Y1TextBox)
        Me.DimBox.Location = New System.Drawing.Point(4, 30)
        Me.DimBox.Name = "DimBox"
        Me.DimBox.Size = New System.Drawing.Size(246, 113)
        Me.DimBox.TabIndex = 0
        Me.DimBox.TabStop = False
        Me.DimBox.Text = "External Min / Max Dimensions"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(27, 38)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 35
        Me.X1TextBox.Text = "0"
        '
        'MinPtLabel
        '
        Me.MinPtLabel.AutoSize = True
        Me.MinPtLabel.Location = New System.Drawing.Point(39, 19)
        Me.MinPtLabel.Name = "MinPtLabel"
        Me.MinPtLabel.Size = New System.Drawing.Size(51, 13)
        Me.MinPtLabel.TabIndex = 30
        Me.MinPtLabel.Text = "Min Point"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(152, 90)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 40
        Me.Z2TextBox.Text = "0"
        '
        'MaxPtLabel
        '
        Me.MaxPtLabel.AutoSize = True
        Me.MaxPtLabel.Location = New System.Drawing.Point(163, 19)
        Me.MaxPtLabel.Name = "MaxPtLabel"
        Me.MaxPtLabel.Size = New System.Drawing.Size(54, 13)
        Me.MaxPtLabel.TabIndex = 31
        Me.MaxPtLabel.Text = "Max Point"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(152, 64)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 39
        Me.Y2TextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(125, 42)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 32
        Me.XLabel.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(152, 38)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 38
        Me.X2TextBox.Text = "0"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(125, 93)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 33
        Me.ZLabel.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(27, 90)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 37
        Me.Z1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(125, 67)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 34
        Me.YLabel.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(27, 64)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 36
        Me.Y1TextBox.Text = "0"
        '
        'GroupBoxLoc
        '
        Me.GroupBoxLoc.BackColor = System.Drawing.Color.White
        Me.GroupBoxLoc.Controls.Add(Me.XTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.HeightZTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.DepthYTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label12)
        Me.GroupBoxLoc.Controls.Add(Me.Label13)
        Me.GroupBoxLoc.Controls.Add(Me.WidthXTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label14)
        Me.GroupBoxLoc.Controls.Add(Me.Label15)
        Me.GroupBoxLoc.Controls.Add(Me.Label16)
        Me.GroupBoxLoc.Controls.Add(Me.ZTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label17)
        Me.GroupBoxLoc.Controls.Add(Me.YTextBox)
        Me.GroupBoxLoc.Location = New System.Drawing.Point(286, 30)
        Me.GroupBoxLoc.Name = "GroupBoxLoc"
        Me.GroupBoxLoc.Size = New System.Drawing.Size(246, 113)
        Me.GroupBoxLoc.TabIndex = 0
        Me.GroupBoxLoc.TabStop = False
        Me.GroupBoxLoc.Text = "Location and Dimensions"
        Me.GroupBoxLoc.Visible = False
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(11, 38)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(64, 20)
        Me.XTextBox.TabIndex = 35
        Me.XTextBox.Text = "0"
        '
        'HeightZTextBox
        '
        Me.HeightZTextBox.Location = New System.Drawing.Point(168, 85)
        Me.HeightZTextBox.Name = "HeightZTextBox"
        Me.HeightZTextBox.Size = New System.Drawing.Size(70, 20)
        Me.HeightZTextBox.TabIndex = 40
        Me.HeightZTextBox.Text = "0"
        '
        'DepthYTextBox
        '
        Me.DepthYTextBox.Location = New System.Drawing.Point(86, 85)
        Me.DepthYTextBox.Name = "DepthYTextBox"
        Me.DepthYTextBox.Size = New System.Drawing.Size(72, 20)
        Me.DepthYTextBox.TabIndex = 39
        Me.DepthYTextBox.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Width (X)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(33, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 13)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "X"
        '
        'WidthXTextBox
        '
        Me.WidthXTextBox.Location = New System.Drawing.Point(11, 85)
        Me.WidthXTextBox.Name = "WidthXTextBox"
        Me.WidthXTextBox.Size = New System.Drawing.Size(64, 20)
        Me.WidthXTextBox.TabIndex = 38
        Me.WidthXTextBox.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(179, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Height (Z)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(193, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Z"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(98, 67)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(52, 13)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Depth (Y)"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(168, 38)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(70, 20)
        Me.ZTextBox.TabIndex = 37
        Me.ZTextBox.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(112, 19)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 13)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "Y"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(86, 38)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(72, 20)
        Me.YTextBox.TabIndex = 36
        Me.YTextBox.Text = "0"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkIs2D)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.SolidName1TextBox)
        Me.Panel1.Controls.Add(Me.cboCoord1)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(282, 81)
        Me.Panel1.TabIndex = 83
        '
        'chkIs2D
        '
        Me.chkIs2D.AutoSize = True
        Me.chkIs2D.Location = New System.Drawing.Point(112, 5)
        Me.chkIs2D.Name = "chkIs2D"
        Me.chkIs2D.Size = New System.Drawing.Size(40, 17)
        Me.chkIs2D.TabIndex = 81
        Me.chkIs2D.Text = "2D"
        Me.chkIs2D.UseVisualStyleBackColor = True
        '
        'GroupBox_IRSolid
        '
        Me.GroupBox_IRSolid.BackColor = System.Drawing.Color.White
        Me.GroupBox_IRSolid.Controls.Add(Me.Label9)
        Me.GroupBox_IRSolid.Controls.Add(Me.ToleranceTB)
        Me.GroupBox_IRSolid.Controls.Add(Me.FastRadioButton)
        Me.GroupBox_IRSolid.Controls.Add(Me.BestRadioButton)
        Me.GroupBox_IRSolid.Controls.Add(Me.UnitLabel4)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label20)
        Me.GroupBox_IRSolid.Controls.Add(Me.ExtDistTextBox)
        Me.GroupBox_IRSolid.Controls.Add(Me.cboCrossType)
        Me.GroupBox_IRSolid.Controls.Add(Me.cboExtrAxis)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label24)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label25)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_X)
        Me.GroupBox_IRSolid.Controls.Add(Me.btnResetComplexOrigin)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label26)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label27)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_Z)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label28)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_Y)
        Me.GroupBox_IRSolid.Location = New System.Drawing.Point(9, 114)
        Me.GroupBox_IRSolid.Name = "GroupBox_IRSolid"
        Me.GroupBox_IRSolid.Size = New System.Drawing.Size(263, 222)
        Me.GroupBox_IRSolid.TabIndex = 74
        Me.GroupBox_IRSolid.TabStop = False
        Me.GroupBox_IRSolid.Text = "Complex Solid Dimensions"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(13, 199)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(110, 13)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Translation Tolerance"
        '
        'ToleranceTB
        '
        Me.ToleranceTB.Location = New System.Drawing.Point(137, 196)
        Me.ToleranceTB.Name = "ToleranceTB"
        Me.ToleranceTB.Size = New System.Drawing.Size(114, 20)
        Me.ToleranceTB.TabIndex = 56
        Me.ToleranceTB.Text = "0.1"
        '
        'FastRadioButton
        '
        Me.FastRadioButton.AutoSize = True
        Me.FastRadioButton.Location = New System.Drawing.Point(161, 173)
        Me.FastRadioButton.Name = "FastRadioButton"
        Me.FastRadioButton.Size = New System.Drawing.Size(94, 17)
        Me.FastRadioButton.TabIndex = 55
        Me.FastRadioButton.Text = "Fast Approach"
        Me.FastRadioButton.UseVisualStyleBackColor = True
        Me.FastRadioButton.Visible = False
        '
        'BestRadioButton
        '
        Me.BestRadioButton.AutoSize = True
        Me.BestRadioButton.Checked = True
        Me.BestRadioButton.Location = New System.Drawing.Point(14, 173)
        Me.BestRadioButton.Name = "BestRadioButton"
        Me.BestRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.BestRadioButton.TabIndex = 54
        Me.BestRadioButton.TabStop = True
        Me.BestRadioButton.Text = "Best Approximation"
        Me.BestRadioButton.UseVisualStyleBackColor = True
        Me.BestRadioButton.Visible = False
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(182, 70)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 50
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(20, 145)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 13)
        Me.Label20.TabIndex = 49
        Me.Label20.Text = "Cross-Section Type"
        '
        'ExtDistTextBox
        '
        Me.ExtDistTextBox.Location = New System.Drawing.Point(157, 113)
        Me.ExtDistTextBox.Name = "ExtDistTextBox"
        Me.ExtDistTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ExtDistTextBox.TabIndex = 47
        Me.ExtDistTextBox.Text = "0"
        '
        'cboCrossType
        '
        Me.cboCrossType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboCrossType.Enabled = False
        Me.cboCrossType.FormattingEnabled = True
        Me.cboCrossType.Items.AddRange(New Object() {"User_Defined", "Cylinder"})
        Me.cboCrossType.Location = New System.Drawing.Point(125, 142)
        Me.cboCrossType.Name = "cboCrossType"
        Me.cboCrossType.Size = New System.Drawing.Size(133, 21)
        Me.cboCrossType.TabIndex = 48
        Me.cboCrossType.Text = "User_Defined"
        '
        'cboExtrAxis
        '
        Me.cboExtrAxis.BackColor = System.Drawing.SystemColors.Window
        Me.cboExtrAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboExtrAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtrAxis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExtrAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExtrAxis.Items.AddRange(New Object() {"X_Axis", "Y_Axis", "Z_Axis"})
        Me.cboExtrAxis.Location = New System.Drawing.Point(19, 111)
        Me.cboExtrAxis.Name = "cboExtrAxis"
        Me.cboExtrAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboExtrAxis.Size = New System.Drawing.Size(117, 22)
        Me.cboExtrAxis.TabIndex = 46
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(142, 95)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(108, 22)
        Me.Label24.TabIndex = 47
        Me.Label24.Text = "Extrude Distance:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(11, 95)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(108, 22)
        Me.Label25.TabIndex = 47
        Me.Label25.Text = "Extrude Along:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Ir_X
        '
        Me.Ir_X.Location = New System.Drawing.Point(11, 38)
        Me.Ir_X.Name = "Ir_X"
        Me.Ir_X.Size = New System.Drawing.Size(64, 20)
        Me.Ir_X.TabIndex = 35
        Me.Ir_X.Text = "0"
        '
        'btnResetComplexOrigin
        '
        Me.btnResetComplexOrigin.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnResetComplexOrigin.Location = New System.Drawing.Point(114, 66)
        Me.btnResetComplexOrigin.Name = "btnResetComplexOrigin"
        Me.btnResetComplexOrigin.Size = New System.Drawing.Size(53, 20)
        Me.btnResetComplexOrigin.TabIndex = 41
        Me.btnResetComplexOrigin.Text = "Reset"
        Me.btnResetComplexOrigin.UseVisualStyleBackColor = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(33, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(14, 13)
        Me.Label26.TabIndex = 32
        Me.Label26.Text = "X"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(207, 19)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(14, 13)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Z"
        '
        'Ir_Z
        '
        Me.Ir_Z.Location = New System.Drawing.Point(180, 38)
        Me.Ir_Z.Name = "Ir_Z"
        Me.Ir_Z.Size = New System.Drawing.Size(70, 20)
        Me.Ir_Z.TabIndex = 37
        Me.Ir_Z.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(125, 19)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(14, 13)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "Y"
        '
        'Ir_Y
        '
        Me.Ir_Y.Location = New System.Drawing.Point(95, 38)
        Me.Ir_Y.Name = "Ir_Y"
        Me.Ir_Y.Size = New System.Drawing.Size(72, 20)
        Me.Ir_Y.TabIndex = 36
        Me.Ir_Y.Text = "0"
        '
        'ModMat
        '
        Me.ModMat.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ModMat.Location = New System.Drawing.Point(88, 55)
        Me.ModMat.Name = "ModMat"
        Me.ModMat.Size = New System.Drawing.Size(93, 21)
        Me.ModMat.TabIndex = 53
        Me.ModMat.Text = "Modify"
        Me.ModMat.UseVisualStyleBackColor = False
        '
        'DelButton
        '
        Me.DelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DelButton.Location = New System.Drawing.Point(218, 3)
        Me.DelButton.Name = "DelButton"
        Me.DelButton.Size = New System.Drawing.Size(64, 23)
        Me.DelButton.TabIndex = 53
        Me.DelButton.Text = "Delete"
        Me.DelButton.UseVisualStyleBackColor = False
        '
        'DelPanel
        '
        Me.DelPanel.Controls.Add(Me.ShowButton)
        Me.DelPanel.Controls.Add(Me.HideButton)
        Me.DelPanel.Controls.Add(Me.BlockButton)
        Me.DelPanel.Controls.Add(Me.DelButton)
        Me.DelPanel.Location = New System.Drawing.Point(5, 177)
        Me.DelPanel.Name = "DelPanel"
        Me.DelPanel.Size = New System.Drawing.Size(282, 29)
        Me.DelPanel.TabIndex = 83
        '
        'ShowButton
        '
        Me.ShowButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ShowButton.Location = New System.Drawing.Point(142, 3)
        Me.ShowButton.Name = "ShowButton"
        Me.ShowButton.Size = New System.Drawing.Size(44, 23)
        Me.ShowButton.TabIndex = 53
        Me.ShowButton.Text = "Show"
        Me.ShowButton.UseVisualStyleBackColor = False
        '
        'HideButton
        '
        Me.HideButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.HideButton.Location = New System.Drawing.Point(94, 3)
        Me.HideButton.Name = "HideButton"
        Me.HideButton.Size = New System.Drawing.Size(44, 23)
        Me.HideButton.TabIndex = 53
        Me.HideButton.Text = "Hide"
        Me.HideButton.UseVisualStyleBackColor = False
        '
        'BlockButton
        '
        Me.BlockButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BlockButton.Location = New System.Drawing.Point(0, 3)
        Me.BlockButton.Name = "BlockButton"
        Me.BlockButton.Size = New System.Drawing.Size(74, 23)
        Me.BlockButton.TabIndex = 53
        Me.BlockButton.Text = "Blocks..."
        Me.BlockButton.UseVisualStyleBackColor = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(53, 33)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(116, 13)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "Create a Complex Solid"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Button6)
        Me.Panel8.Location = New System.Drawing.Point(19, 68)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(248, 35)
        Me.Panel8.TabIndex = 74
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button6.Location = New System.Drawing.Point(19, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(92, 21)
        Me.Button6.TabIndex = 53
        Me.Button6.Text = "Apply"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Action2Panel
        '
        Me.Action2Panel.AutoSize = True
        Me.Action2Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Action2Panel.Controls.Add(Me.cboCoordAction2)
        Me.Action2Panel.Controls.Add(Me.GroupBox1)
        Me.Action2Panel.Controls.Add(Me.Label48)
        Me.Action2Panel.Controls.Add(Me.GroupBox2)
        Me.Action2Panel.Location = New System.Drawing.Point(17, 29)
        Me.Action2Panel.Name = "Action2Panel"
        Me.Action2Panel.Size = New System.Drawing.Size(247, 152)
        Me.Action2Panel.TabIndex = 70
        '
        'cboCoordAction2
        '
        Me.cboCoordAction2.FormattingEnabled = True
        Me.cboCoordAction2.Location = New System.Drawing.Point(144, 128)
        Me.cboCoordAction2.Name = "cboCoordAction2"
        Me.cboCoordAction2.Size = New System.Drawing.Size(100, 21)
        Me.cboCoordAction2.TabIndex = 4
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.ActionComplexComboBox)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(243, 38)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        '
        'ActionComplexComboBox
        '
        Me.ActionComplexComboBox.FormattingEnabled = True
        Me.ActionComplexComboBox.Items.AddRange(New Object() {"Translate", "Rotate", "Mirror", "Scale"})
        Me.ActionComplexComboBox.Location = New System.Drawing.Point(67, 11)
        Me.ActionComplexComboBox.Name = "ActionComplexComboBox"
        Me.ActionComplexComboBox.Size = New System.Drawing.Size(121, 21)
        Me.ActionComplexComboBox.TabIndex = 55
        Me.ActionComplexComboBox.Text = "Translate"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(1, 131)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(142, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "with respect to Coord Frame:"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.CopyBCsCheckBox2)
        Me.GroupBox2.Controls.Add(Me.Overwrite_CB_IR)
        Me.GroupBox2.Controls.Add(Me.Copies2TextBox)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Copy2CheckBox)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 46)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 76)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        '
        'CopyBCsCheckBox2
        '
        Me.CopyBCsCheckBox2.AutoSize = True
        Me.CopyBCsCheckBox2.Checked = True
        Me.CopyBCsCheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyBCsCheckBox2.Enabled = False
        Me.CopyBCsCheckBox2.Location = New System.Drawing.Point(135, 32)
        Me.CopyBCsCheckBox2.Name = "CopyBCsCheckBox2"
        Me.CopyBCsCheckBox2.Size = New System.Drawing.Size(104, 17)
        Me.CopyBCsCheckBox2.TabIndex = 5
        Me.CopyBCsCheckBox2.Text = "Copy Assoc BCs"
        Me.CopyBCsCheckBox2.UseVisualStyleBackColor = True
        '
        'Overwrite_CB_IR
        '
        Me.Overwrite_CB_IR.AutoSize = True
        Me.Overwrite_CB_IR.Enabled = False
        Me.Overwrite_CB_IR.Location = New System.Drawing.Point(135, 50)
        Me.Overwrite_CB_IR.Name = "Overwrite_CB_IR"
        Me.Overwrite_CB_IR.Size = New System.Drawing.Size(71, 17)
        Me.Overwrite_CB_IR.TabIndex = 85
        Me.Overwrite_CB_IR.Text = "Overwrite"
        Me.Overwrite_CB_IR.UseVisualStyleBackColor = True
        '
        'Copies2TextBox
        '
        Me.Copies2TextBox.Location = New System.Drawing.Point(70, 39)
        Me.Copies2TextBox.Name = "Copies2TextBox"
        Me.Copies2TextBox.Size = New System.Drawing.Size(47, 20)
        Me.Copies2TextBox.TabIndex = 2
        Me.Copies2TextBox.Text = "1"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(61, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "# of Copies"
        '
        'Copy2CheckBox
        '
        Me.Copy2CheckBox.AutoSize = True
        Me.Copy2CheckBox.Location = New System.Drawing.Point(74, 10)
        Me.Copy2CheckBox.Name = "Copy2CheckBox"
        Me.Copy2CheckBox.Size = New System.Drawing.Size(94, 17)
        Me.Copy2CheckBox.TabIndex = 0
        Me.Copy2CheckBox.Text = "Copy the Solid"
        Me.Copy2CheckBox.UseVisualStyleBackColor = True
        '
        'Rotate2Panel
        '
        Me.Rotate2Panel.AutoSize = True
        Me.Rotate2Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Rotate2Panel.Controls.Add(Me.GroupBox3)
        Me.Rotate2Panel.Controls.Add(Me.GroupBox4)
        Me.Rotate2Panel.Controls.Add(Me.GroupBox9)
        Me.Rotate2Panel.Location = New System.Drawing.Point(324, 135)
        Me.Rotate2Panel.Name = "Rotate2Panel"
        Me.Rotate2Panel.Size = New System.Drawing.Size(264, 202)
        Me.Rotate2Panel.TabIndex = 71
        Me.Rotate2Panel.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.ZC2TextBox)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.YC2TextBox)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.XC2TextBox)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(261, 86)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Center"
        '
        'ZC2TextBox
        '
        Me.ZC2TextBox.Enabled = False
        Me.ZC2TextBox.Location = New System.Drawing.Point(124, 57)
        Me.ZC2TextBox.Name = "ZC2TextBox"
        Me.ZC2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZC2TextBox.TabIndex = 1
        Me.ZC2TextBox.Text = "0"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(69, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Z"
        '
        'YC2TextBox
        '
        Me.YC2TextBox.Location = New System.Drawing.Point(124, 35)
        Me.YC2TextBox.Name = "YC2TextBox"
        Me.YC2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.YC2TextBox.TabIndex = 1
        Me.YC2TextBox.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(69, 38)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(14, 13)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Y"
        '
        'XC2TextBox
        '
        Me.XC2TextBox.Location = New System.Drawing.Point(124, 13)
        Me.XC2TextBox.Name = "XC2TextBox"
        Me.XC2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.XC2TextBox.TabIndex = 1
        Me.XC2TextBox.Text = "0"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(69, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(14, 13)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "X"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.TwoSeventy2RadioButton)
        Me.GroupBox4.Controls.Add(Me.OneEighty2RadioButton)
        Me.GroupBox4.Controls.Add(Me.Ninety2RadioButton)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox4.TabIndex = 59
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "R-Angle in Degrees"
        '
        'TwoSeventy2RadioButton
        '
        Me.TwoSeventy2RadioButton.AutoSize = True
        Me.TwoSeventy2RadioButton.Location = New System.Drawing.Point(204, 22)
        Me.TwoSeventy2RadioButton.Name = "TwoSeventy2RadioButton"
        Me.TwoSeventy2RadioButton.Size = New System.Drawing.Size(43, 17)
        Me.TwoSeventy2RadioButton.TabIndex = 0
        Me.TwoSeventy2RadioButton.Text = "270"
        Me.TwoSeventy2RadioButton.UseVisualStyleBackColor = True
        '
        'OneEighty2RadioButton
        '
        Me.OneEighty2RadioButton.AutoSize = True
        Me.OneEighty2RadioButton.Location = New System.Drawing.Point(114, 22)
        Me.OneEighty2RadioButton.Name = "OneEighty2RadioButton"
        Me.OneEighty2RadioButton.Size = New System.Drawing.Size(43, 17)
        Me.OneEighty2RadioButton.TabIndex = 0
        Me.OneEighty2RadioButton.Text = "180"
        Me.OneEighty2RadioButton.UseVisualStyleBackColor = True
        '
        'Ninety2RadioButton
        '
        Me.Ninety2RadioButton.AutoSize = True
        Me.Ninety2RadioButton.Checked = True
        Me.Ninety2RadioButton.Location = New System.Drawing.Point(22, 22)
        Me.Ninety2RadioButton.Name = "Ninety2RadioButton"
        Me.Ninety2RadioButton.Size = New System.Drawing.Size(37, 17)
        Me.Ninety2RadioButton.TabIndex = 0
        Me.Ninety2RadioButton.TabStop = True
        Me.Ninety2RadioButton.Text = "90"
        Me.Ninety2RadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.White
        Me.GroupBox9.Controls.Add(Me.ZC2RadioButton)
        Me.GroupBox9.Controls.Add(Me.YC2RadioButton)
        Me.GroupBox9.Controls.Add(Me.XC2RadioButton)
        Me.GroupBox9.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox9.TabIndex = 59
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "R-Center Axis"
        '
        'ZC2RadioButton
        '
        Me.ZC2RadioButton.AutoSize = True
        Me.ZC2RadioButton.Checked = True
        Me.ZC2RadioButton.Location = New System.Drawing.Point(204, 22)
        Me.ZC2RadioButton.Name = "ZC2RadioButton"
        Me.ZC2RadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZC2RadioButton.TabIndex = 0
        Me.ZC2RadioButton.TabStop = True
        Me.ZC2RadioButton.Text = "Z"
        Me.ZC2RadioButton.UseVisualStyleBackColor = True
        '
        'YC2RadioButton
        '
        Me.YC2RadioButton.AutoSize = True
        Me.YC2RadioButton.Location = New System.Drawing.Point(114, 22)
        Me.YC2RadioButton.Name = "YC2RadioButton"
        Me.YC2RadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YC2RadioButton.TabIndex = 0
        Me.YC2RadioButton.Text = "Y"
        Me.YC2RadioButton.UseVisualStyleBackColor = True
        '
        'XC2RadioButton
        '
        Me.XC2RadioButton.AutoSize = True
        Me.XC2RadioButton.Location = New System.Drawing.Point(22, 22)
        Me.XC2RadioButton.Name = "XC2RadioButton"
        Me.XC2RadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XC2RadioButton.TabIndex = 0
        Me.XC2RadioButton.Text = "X"
        Me.XC2RadioButton.UseVisualStyleBackColor = True
        '
        'Mirror2Panel
        '
        Me.Mirror2Panel.AutoSize = True
        Me.Mirror2Panel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Mirror2Panel.Controls.Add(Me.GroupBox11)
        Me.Mirror2Panel.Controls.Add(Me.GroupBox12)
        Me.Mirror2Panel.Location = New System.Drawing.Point(643, 135)
        Me.Mirror2Panel.Name = "Mirror2Panel"
        Me.Mirror2Panel.Size = New System.Drawing.Size(260, 111)
        Me.Mirror2Panel.TabIndex = 72
        Me.Mirror2Panel.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.White
        Me.GroupBox11.Controls.Add(Me.MirZRadioButton)
        Me.GroupBox11.Controls.Add(Me.MirYRadioButton)
        Me.GroupBox11.Controls.Add(Me.MirXRadioButton)
        Me.GroupBox11.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(257, 49)
        Me.GroupBox11.TabIndex = 60
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Mirror Plane"
        '
        'MirZRadioButton
        '
        Me.MirZRadioButton.AutoSize = True
        Me.MirZRadioButton.Location = New System.Drawing.Point(204, 22)
        Me.MirZRadioButton.Name = "MirZRadioButton"
        Me.MirZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.MirZRadioButton.TabIndex = 0
        Me.MirZRadioButton.Text = "Z"
        Me.MirZRadioButton.UseVisualStyleBackColor = True
        '
        'MirYRadioButton
        '
        Me.MirYRadioButton.AutoSize = True
        Me.MirYRadioButton.Location = New System.Drawing.Point(114, 22)
        Me.MirYRadioButton.Name = "MirYRadioButton"
        Me.MirYRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.MirYRadioButton.TabIndex = 0
        Me.MirYRadioButton.Text = "Y"
        Me.MirYRadioButton.UseVisualStyleBackColor = True
        '
        'MirXRadioButton
        '
        Me.MirXRadioButton.AutoSize = True
        Me.MirXRadioButton.Checked = True
        Me.MirXRadioButton.Location = New System.Drawing.Point(22, 22)
        Me.MirXRadioButton.Name = "MirXRadioButton"
        Me.MirXRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.MirXRadioButton.TabIndex = 0
        Me.MirXRadioButton.TabStop = True
        Me.MirXRadioButton.Text = "X"
        Me.MirXRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.Color.White
        Me.GroupBox12.Controls.Add(Me.MirVTextBox)
        Me.GroupBox12.Controls.Add(Me.MirrorPlnCmpLabel)
        Me.GroupBox12.Location = New System.Drawing.Point(0, 52)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(257, 56)
        Me.GroupBox12.TabIndex = 59
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Mirror Plane Location"
        '
        'MirVTextBox
        '
        Me.MirVTextBox.Location = New System.Drawing.Point(114, 19)
        Me.MirVTextBox.Name = "MirVTextBox"
        Me.MirVTextBox.Size = New System.Drawing.Size(68, 20)
        Me.MirVTextBox.TabIndex = 2
        '
        'MirrorPlnCmpLabel
        '
        Me.MirrorPlnCmpLabel.AutoSize = True
        Me.MirrorPlnCmpLabel.Location = New System.Drawing.Point(82, 22)
        Me.MirrorPlnCmpLabel.Name = "MirrorPlnCmpLabel"
        Me.MirrorPlnCmpLabel.Size = New System.Drawing.Size(29, 13)
        Me.MirrorPlnCmpLabel.TabIndex = 1
        Me.MirrorPlnCmpLabel.Text = "X  = "
        '
        'Bottom2Panel
        '
        Me.Bottom2Panel.Controls.Add(Me.Button3)
        Me.Bottom2Panel.Controls.Add(Me.MoveCopyIrregularButton)
        Me.Bottom2Panel.Location = New System.Drawing.Point(15, 290)
        Me.Bottom2Panel.Name = "Bottom2Panel"
        Me.Bottom2Panel.Size = New System.Drawing.Size(248, 33)
        Me.Bottom2Panel.TabIndex = 73
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button3.Location = New System.Drawing.Point(128, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(93, 21)
        Me.Button3.TabIndex = 86
        Me.Button3.Text = "Close"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'MoveCopyIrregularButton
        '
        Me.MoveCopyIrregularButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MoveCopyIrregularButton.Location = New System.Drawing.Point(19, 3)
        Me.MoveCopyIrregularButton.Name = "MoveCopyIrregularButton"
        Me.MoveCopyIrregularButton.Size = New System.Drawing.Size(92, 21)
        Me.MoveCopyIrregularButton.TabIndex = 53
        Me.MoveCopyIrregularButton.Text = "Apply"
        Me.MoveCopyIrregularButton.UseVisualStyleBackColor = False
        '
        'Move2GroupBox
        '
        Me.Move2GroupBox.BackColor = System.Drawing.Color.White
        Me.Move2GroupBox.Controls.Add(Me.ZM2TextBox)
        Me.Move2GroupBox.Controls.Add(Me.Label35)
        Me.Move2GroupBox.Controls.Add(Me.YM2TextBox)
        Me.Move2GroupBox.Controls.Add(Me.Label36)
        Me.Move2GroupBox.Controls.Add(Me.XM2TextBox)
        Me.Move2GroupBox.Controls.Add(Me.Label37)
        Me.Move2GroupBox.Location = New System.Drawing.Point(13, 187)
        Me.Move2GroupBox.Name = "Move2GroupBox"
        Me.Move2GroupBox.Size = New System.Drawing.Size(251, 97)
        Me.Move2GroupBox.TabIndex = 69
        Me.Move2GroupBox.TabStop = False
        Me.Move2GroupBox.Text = "Move"
        '
        'ZM2TextBox
        '
        Me.ZM2TextBox.Location = New System.Drawing.Point(102, 62)
        Me.ZM2TextBox.Name = "ZM2TextBox"
        Me.ZM2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZM2TextBox.TabIndex = 1
        Me.ZM2TextBox.Text = "0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(47, 65)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(14, 13)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Z"
        '
        'YM2TextBox
        '
        Me.YM2TextBox.Location = New System.Drawing.Point(102, 40)
        Me.YM2TextBox.Name = "YM2TextBox"
        Me.YM2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.YM2TextBox.TabIndex = 1
        Me.YM2TextBox.Text = "0"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(47, 43)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(14, 13)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Y"
        '
        'XM2TextBox
        '
        Me.XM2TextBox.Location = New System.Drawing.Point(102, 18)
        Me.XM2TextBox.Name = "XM2TextBox"
        Me.XM2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.XM2TextBox.TabIndex = 1
        Me.XM2TextBox.Text = "0"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(47, 21)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(14, 13)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "X"
        '
        'Scale2GroupBox
        '
        Me.Scale2GroupBox.BackColor = System.Drawing.Color.White
        Me.Scale2GroupBox.Controls.Add(Me.XScale2TextBox)
        Me.Scale2GroupBox.Controls.Add(Me.Label41)
        Me.Scale2GroupBox.Location = New System.Drawing.Point(934, 135)
        Me.Scale2GroupBox.Name = "Scale2GroupBox"
        Me.Scale2GroupBox.Size = New System.Drawing.Size(248, 91)
        Me.Scale2GroupBox.TabIndex = 59
        Me.Scale2GroupBox.TabStop = False
        Me.Scale2GroupBox.Text = "Scale"
        '
        'XScale2TextBox
        '
        Me.XScale2TextBox.Location = New System.Drawing.Point(111, 36)
        Me.XScale2TextBox.Name = "XScale2TextBox"
        Me.XScale2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.XScale2TextBox.TabIndex = 1
        Me.XScale2TextBox.Text = "1"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(41, 39)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(64, 13)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "XYZ - factor"
        '
        'ModifyIrrMatButton
        '
        Me.ModifyIrrMatButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ModifyIrrMatButton.Location = New System.Drawing.Point(92, 58)
        Me.ModifyIrrMatButton.Name = "ModifyIrrMatButton"
        Me.ModifyIrrMatButton.Size = New System.Drawing.Size(93, 21)
        Me.ModifyIrrMatButton.TabIndex = 53
        Me.ModifyIrrMatButton.Text = "Modify"
        Me.ModifyIrrMatButton.UseVisualStyleBackColor = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(30, 34)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(44, 13)
        Me.Label43.TabIndex = 79
        Me.Label43.Text = "Material"
        '
        'cbomat2
        '
        Me.cbomat2.FormattingEnabled = True
        Me.cbomat2.Location = New System.Drawing.Point(116, 31)
        Me.cbomat2.Name = "cbomat2"
        Me.cbomat2.Size = New System.Drawing.Size(148, 21)
        Me.cbomat2.TabIndex = 0
        Me.cbomat2.Text = "FR4"
        '
        'ModIrregular
        '
        Me.ModIrregular.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ModIrregular.Location = New System.Drawing.Point(77, 652)
        Me.ModIrregular.Name = "ModIrregular"
        Me.ModIrregular.Size = New System.Drawing.Size(92, 22)
        Me.ModIrregular.TabIndex = 45
        Me.ModIrregular.Text = "Modify"
        Me.ModIrregular.UseVisualStyleBackColor = False
        '
        'SolidName2TextBox
        '
        Me.SolidName2TextBox.Location = New System.Drawing.Point(114, 52)
        Me.SolidName2TextBox.Name = "SolidName2TextBox"
        Me.SolidName2TextBox.Size = New System.Drawing.Size(148, 20)
        Me.SolidName2TextBox.TabIndex = 76
        Me.SolidName2TextBox.Text = "Solid_1"
        '
        'cboCoord2
        '
        Me.cboCoord2.FormattingEnabled = True
        Me.cboCoord2.Location = New System.Drawing.Point(114, 78)
        Me.cboCoord2.Name = "cboCoord2"
        Me.cboCoord2.Size = New System.Drawing.Size(148, 21)
        Me.cboCoord2.TabIndex = 75
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(42, 55)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(49, 13)
        Me.Label42.TabIndex = 80
        Me.Label42.Text = "ReName"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(14, 81)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(78, 13)
        Me.Label44.TabIndex = 78
        Me.Label44.Text = "Ref Coord. Frm"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(23, 10)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(57, 13)
        Me.Label46.TabIndex = 85
        Me.Label46.Text = "Solid Type"
        '
        'SolidType
        '
        Me.SolidType.FormattingEnabled = True
        Me.SolidType.Items.AddRange(New Object() {"Cuboid", "Enclosure", "Complex", "Imported"})
        Me.SolidType.Location = New System.Drawing.Point(130, 7)
        Me.SolidType.Name = "SolidType"
        Me.SolidType.Size = New System.Drawing.Size(137, 21)
        Me.SolidType.TabIndex = 84
        Me.SolidType.TabStop = False
        Me.SolidType.Text = "Cuboid"
        '
        'CloseButton2
        '
        Me.CloseButton2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton2.Location = New System.Drawing.Point(82, 15)
        Me.CloseButton2.Name = "CloseButton2"
        Me.CloseButton2.Size = New System.Drawing.Size(93, 21)
        Me.CloseButton2.TabIndex = 85
        Me.CloseButton2.Text = "Close"
        Me.CloseButton2.UseVisualStyleBackColor = False
        '
        'pnlMainBasic
        '
        Me.pnlMainBasic.AutoSize = True
        Me.pnlMainBasic.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMainBasic.Controls.Add(Me.CtlCollapseCopyMove1)
        Me.pnlMainBasic.Controls.Add(Me.CtlCollapse2)
        Me.pnlMainBasic.Controls.Add(Me.CtlCollapseDim1)
        Me.pnlMainBasic.Location = New System.Drawing.Point(4, 3)
        Me.pnlMainBasic.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlMainBasic.Name = "pnlMainBasic"
        Me.pnlMainBasic.Size = New System.Drawing.Size(282, 768)
        Me.pnlMainBasic.TabIndex = 86
        '
        'CtlCollapseCopyMove1
        '
        Me.CtlCollapseCopyMove1.AllowDrop = True
        Me.CtlCollapseCopyMove1.AutoSize = True
        Me.CtlCollapseCopyMove1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapseCopyMove1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapseCopyMove1.CaptionTitle = "Move / Copy Solids"
        Me.CtlCollapseCopyMove1.Controls.Add(Me.ActionPanel)
        Me.CtlCollapseCopyMove1.Controls.Add(Me.RotatePanel)
        Me.CtlCollapseCopyMove1.Controls.Add(Me.ScaleGroupBox)
        Me.CtlCollapseCopyMove1.Controls.Add(Me.BottomPanel)
        Me.CtlCollapseCopyMove1.Controls.Add(Me.MoveGroupBox)
        Me.CtlCollapseCopyMove1.Controls.Add(Me.MirrorPanel)
        Me.CtlCollapseCopyMove1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapseCopyMove1.Location = New System.Drawing.Point(0, 428)
        Me.CtlCollapseCopyMove1.Name = "CtlCollapseCopyMove1"
        Me.CtlCollapseCopyMove1.Size = New System.Drawing.Size(282, 340)
        Me.CtlCollapseCopyMove1.TabIndex = 2
        Me.CtlCollapseCopyMove1.UseAutoSize = True
        '
        'RotatePanel
        '
        Me.RotatePanel.AutoSize = True
        Me.RotatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RotatePanel.Controls.Add(Me.GroupBox5)
        Me.RotatePanel.Controls.Add(Me.GroupBox6)
        Me.RotatePanel.Controls.Add(Me.GroupBox)
        Me.RotatePanel.Location = New System.Drawing.Point(323, 135)
        Me.RotatePanel.Name = "RotatePanel"
        Me.RotatePanel.Size = New System.Drawing.Size(264, 202)
        Me.RotatePanel.TabIndex = 71
        Me.RotatePanel.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.ZCTextBox)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.YCTextBox)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.XCTextBox)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Location = New System.Drawing.Point(0, 58)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(261, 86)
        Me.GroupBox5.TabIndex = 59
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Center"
        '
        'ZCTextBox
        '
        Me.ZCTextBox.Enabled = False
        Me.ZCTextBox.Location = New System.Drawing.Point(124, 57)
        Me.ZCTextBox.Name = "ZCTextBox"
        Me.ZCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZCTextBox.TabIndex = 1
        Me.ZCTextBox.Text = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(69, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Z"
        '
        'YCTextBox
        '
        Me.YCTextBox.Location = New System.Drawing.Point(124, 35)
        Me.YCTextBox.Name = "YCTextBox"
        Me.YCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.YCTextBox.TabIndex = 1
        Me.YCTextBox.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(69, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Y"
        '
        'XCTextBox
        '
        Me.XCTextBox.Location = New System.Drawing.Point(124, 13)
        Me.XCTextBox.Name = "XCTextBox"
        Me.XCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XCTextBox.TabIndex = 1
        Me.XCTextBox.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(69, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "X"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.White
        Me.GroupBox6.Controls.Add(Me.TwoSeventyRadioButton)
        Me.GroupBox6.Controls.Add(Me.OneEightyRadioButton)
        Me.GroupBox6.Controls.Add(Me.NinetyRadioButton)
        Me.GroupBox6.Location = New System.Drawing.Point(0, 150)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox6.TabIndex = 59
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "R-Angle in Degrees"
        '
        'TwoSeventyRadioButton
        '
        Me.TwoSeventyRadioButton.AutoSize = True
        Me.TwoSeventyRadioButton.Location = New System.Drawing.Point(204, 22)
        Me.TwoSeventyRadioButton.Name = "TwoSeventyRadioButton"
        Me.TwoSeventyRadioButton.Size = New System.Drawing.Size(43, 17)
        Me.TwoSeventyRadioButton.TabIndex = 0
        Me.TwoSeventyRadioButton.Text = "270"
        Me.TwoSeventyRadioButton.UseVisualStyleBackColor = True
        '
        'OneEightyRadioButton
        '
        Me.OneEightyRadioButton.AutoSize = True
        Me.OneEightyRadioButton.Location = New System.Drawing.Point(114, 22)
        Me.OneEightyRadioButton.Name = "OneEightyRadioButton"
        Me.OneEightyRadioButton.Size = New System.Drawing.Size(43, 17)
        Me.OneEightyRadioButton.TabIndex = 0
        Me.OneEightyRadioButton.Text = "180"
        Me.OneEightyRadioButton.UseVisualStyleBackColor = True
        '
        'NinetyRadioButton
        '
        Me.NinetyRadioButton.AutoSize = True
        Me.NinetyRadioButton.Checked = True
        Me.NinetyRadioButton.Location = New System.Drawing.Point(22, 22)
        Me.NinetyRadioButton.Name = "NinetyRadioButton"
        Me.NinetyRadioButton.Size = New System.Drawing.Size(37, 17)
        Me.NinetyRadioButton.TabIndex = 0
        Me.NinetyRadioButton.TabStop = True
        Me.NinetyRadioButton.Text = "90"
        Me.NinetyRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox
        '
        Me.GroupBox.BackColor = System.Drawing.Color.White
        Me.GroupBox.Controls.Add(Me.ZRRadioButton)
        Me.GroupBox.Controls.Add(Me.YRRadioButton)
        Me.GroupBox.Controls.Add(Me.XRRadioButton)
        Me.GroupBox.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox.TabIndex = 59
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "R-Center Axis"
        '
        'ZRRadioButton
        '
        Me.ZRRadioButton.AutoSize = True
        Me.ZRRadioButton.Checked = True
        Me.ZRRadioButton.Location = New System.Drawing.Point(204, 22)
        Me.ZRRadioButton.Name = "ZRRadioButton"
        Me.ZRRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRRadioButton.TabIndex = 0
        Me.ZRRadioButton.TabStop = True
        Me.ZRRadioButton.Text = "Z"
        Me.ZRRadioButton.UseVisualStyleBackColor = True
        '
        'YRRadioButton
        '
        Me.YRRadioButton.AutoSize = True
        Me.YRRadioButton.Location = New System.Drawing.Point(114, 22)
        Me.YRRadioButton.Name = "YRRadioButton"
        Me.YRRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRRadioButton.TabIndex = 0
        Me.YRRadioButton.Text = "Y"
        Me.YRRadioButton.UseVisualStyleBackColor = True
        '
        'XRRadioButton
        '
        Me.XRRadioButton.AutoSize = True
        Me.XRRadioButton.Location = New System.Drawing.Point(22, 22)
        Me.XRRadioButton.Name = "XRRadioButton"
        Me.XRRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRRadioButton.TabIndex = 0
        Me.XRRadioButton.Text = "X"
        Me.XRRadioButton.UseVisualStyleBackColor = True
        '
        'ScaleGroupBox
        '
        Me.ScaleGroupBox.BackColor = System.Drawing.Color.White
        Me.ScaleGroupBox.Controls.Add(Me.XscaleTextBox)
        Me.ScaleGroupBox.Controls.Add(Me.Label11)
        Me.ScaleGroupBox.Location = New System.Drawing.Point(933, 135)
        Me.ScaleGroupBox.Name = "ScaleGroupBox"
        Me.ScaleGroupBox.Size = New System.Drawing.Size(248, 91)
        Me.ScaleGroupBox.TabIndex = 59
        Me.ScaleGroupBox.TabStop = False
        Me.ScaleGroupBox.Text = "Scale"
        '
        'XscaleTextBox
        '
        Me.XscaleTextBox.Location = New System.Drawing.Point(108, 37)
        Me.XscaleTextBox.Name = "XscaleTextBox"
        Me.XscaleTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XscaleTextBox.TabIndex = 1
        Me.XscaleTextBox.Text = "1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(38, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "XYZ - factor"
        '
        'MirrorPanel
        '
        Me.MirrorPanel.AutoSize = True
        Me.MirrorPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MirrorPanel.Controls.Add(Me.GroupBox7)
        Me.MirrorPanel.Controls.Add(Me.GroupBox8)
        Me.MirrorPanel.Location = New System.Drawing.Point(642, 135)
        Me.MirrorPanel.Name = "MirrorPanel"
        Me.MirrorPanel.Size = New System.Drawing.Size(260, 111)
        Me.MirrorPanel.TabIndex = 72
        Me.MirrorPanel.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.White
        Me.GroupBox7.Controls.Add(Me.ZMRadioButton)
        Me.GroupBox7.Controls.Add(Me.YMRadioButton)
        Me.GroupBox7.Controls.Add(Me.XMRadioButton)
        Me.GroupBox7.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(257, 49)
        Me.GroupBox7.TabIndex = 60
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Mirror Plane"
        '
        'ZMRadioButton
        '
        Me.ZMRadioButton.AutoSize = True
        Me.ZMRadioButton.Location = New System.Drawing.Point(204, 22)
        Me.ZMRadioButton.Name = "ZMRadioButton"
        Me.ZMRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZMRadioButton.TabIndex = 0
        Me.ZMRadioButton.Text = "Z"
        Me.ZMRadioButton.UseVisualStyleBackColor = True
        '
        'YMRadioButton
        '
        Me.YMRadioButton.AutoSize = True
        Me.YMRadioButton.Location = New System.Drawing.Point(114, 22)
        Me.YMRadioButton.Name = "YMRadioButton"
        Me.YMRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YMRadioButton.TabIndex = 0
        Me.YMRadioButton.Text = "Y"
        Me.YMRadioButton.UseVisualStyleBackColor = True
        '
        'XMRadioButton
        '
        Me.XMRadioButton.AutoSize = True
        Me.XMRadioButton.Checked = True
        Me.XMRadioButton.Location = New System.Drawing.Point(22, 22)
        Me.XMRadioButton.Name = "XMRadioButton"
        Me.XMRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XMRadioButton.TabIndex = 0
        Me.XMRadioButton.TabStop = True
        Me.XMRadioButton.Text = "X"
        Me.XMRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.White
        Me.GroupBox8.Controls.Add(Me.MirrorValueTextBox)
        Me.GroupBox8.Controls.Add(Me.MirrorPlaneLabel)
        Me.GroupBox8.Location = New System.Drawing.Point(0, 52)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(257, 56)
        Me.GroupBox8.TabIndex = 59
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Mirror Plane Location"
        '
        'MirrorValueTextBox
        '
        Me.MirrorValueTextBox.Location = New System.Drawing.Point(114, 19)
        Me.MirrorValueTextBox.Name = "MirrorValueTextBox"
        Me.MirrorValueTextBox.Size = New System.Drawing.Size(68, 20)
        Me.MirrorValueTextBox.TabIndex = 2
        '
        'MirrorPlaneLabel
        '
        Me.MirrorPlaneLabel.AutoSize = True
        Me.MirrorPlaneLabel.Location = New System.Drawing.Point(82, 22)
        Me.MirrorPlaneLabel.Name = "MirrorPlaneLabel"
        Me.MirrorPlaneLabel.Size = New System.Drawing.Size(29, 13)
        Me.MirrorPlaneLabel.TabIndex = 1
        Me.MirrorPlaneLabel.Text = "X  = "
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Material"
        Me.CtlCollapse2.Controls.Add(Me.Label29)
        Me.CtlCollapse2.Controls.Add(Me.ModMat)
        Me.CtlCollapse2.Controls.Add(Me.cbomat1)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 342)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(282, 86)
        Me.CtlCollapse2.TabIndex = 1
        Me.CtlCollapse2.UseAutoSize = False
        '
        'CtlCollapseDim1
        '
        Me.CtlCollapseDim1.AllowDrop = True
        Me.CtlCollapseDim1.AutoSize = True
        Me.CtlCollapseDim1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapseDim1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapseDim1.CaptionTitle = "Location"
        Me.CtlCollapseDim1.Controls.Add(Me.BlockEncPanel)
        Me.CtlCollapseDim1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapseDim1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCollapseDim1.Name = "CtlCollapseDim1"
        Me.CtlCollapseDim1.Size = New System.Drawing.Size(282, 342)
        Me.CtlCollapseDim1.TabIndex = 0
        Me.CtlCollapseDim1.UseAutoSize = True
        '
        'pnlMainComplex
        '
        Me.pnlMainComplex.AutoSize = True
        Me.pnlMainComplex.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMainComplex.Controls.Add(Me.CtlCollapse5)
        Me.pnlMainComplex.Controls.Add(Me.CtlCollapseCopyMove2)
        Me.pnlMainComplex.Controls.Add(Me.CtlCollapse3)
        Me.pnlMainComplex.Controls.Add(Me.CtlCollapseDimComplex)
        Me.pnlMainComplex.Location = New System.Drawing.Point(846, 3)
        Me.pnlMainComplex.MinimumSize = New System.Drawing.Size(282, 0)
        Me.pnlMainComplex.Name = "pnlMainComplex"
        Me.pnlMainComplex.Size = New System.Drawing.Size(282, 1224)
        Me.pnlMainComplex.TabIndex = 87
        '
        'CtlCollapse5
        '
        Me.CtlCollapse5.AllowDrop = True
        Me.CtlCollapse5.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse5.CaptionTitle = "Retranslate / Create Constant Solid"
        Me.CtlCollapse5.Controls.Add(Me.Label45)
        Me.CtlCollapse5.Controls.Add(Me.Panel8)
        Me.CtlCollapse5.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse5.Location = New System.Drawing.Point(0, 1108)
        Me.CtlCollapse5.Name = "CtlCollapse5"
        Me.CtlCollapse5.Size = New System.Drawing.Size(282, 116)
        Me.CtlCollapse5.TabIndex = 3
        Me.CtlCollapse5.UseAutoSize = False
        '
        'CtlCollapseCopyMove2
        '
        Me.CtlCollapseCopyMove2.AllowDrop = True
        Me.CtlCollapseCopyMove2.AutoSize = True
        Me.CtlCollapseCopyMove2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapseCopyMove2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapseCopyMove2.CaptionTitle = "Move / Copy Solids"
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Action2Panel)
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Rotate2Panel)
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Scale2GroupBox)
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Mirror2Panel)
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Move2GroupBox)
        Me.CtlCollapseCopyMove2.Controls.Add(Me.Bottom2Panel)
        Me.CtlCollapseCopyMove2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapseCopyMove2.Location = New System.Drawing.Point(0, 768)
        Me.CtlCollapseCopyMove2.Name = "CtlCollapseCopyMove2"
        Me.CtlCollapseCopyMove2.Size = New System.Drawing.Size(282, 340)
        Me.CtlCollapseCopyMove2.TabIndex = 2
        Me.CtlCollapseCopyMove2.UseAutoSize = True
        '
        'CtlCollapse3
        '
        Me.CtlCollapse3.AllowDrop = True
        Me.CtlCollapse3.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse3.CaptionTitle = "Material"
        Me.CtlCollapse3.Controls.Add(Me.Label43)
        Me.CtlCollapse3.Controls.Add(Me.ModifyIrrMatButton)
        Me.CtlCollapse3.Controls.Add(Me.cbomat2)
        Me.CtlCollapse3.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse3.Location = New System.Drawing.Point(0, 677)
        Me.CtlCollapse3.Name = "CtlCollapse3"
        Me.CtlCollapse3.Size = New System.Drawing.Size(282, 91)
        Me.CtlCollapse3.TabIndex = 1
        Me.CtlCollapse3.UseAutoSize = False
        '
        'CtlCollapseDimComplex
        '
        Me.CtlCollapseDimComplex.AllowDrop = True
        Me.CtlCollapseDimComplex.AutoSize = True
        Me.CtlCollapseDimComplex.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapseDimComplex.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapseDimComplex.CaptionTitle = "Location"
        Me.CtlCollapseDimComplex.Controls.Add(Me.chkIs2DUserDefined)
        Me.CtlCollapseDimComplex.Controls.Add(Me.Label42)
        Me.CtlCollapseDimComplex.Controls.Add(Me.GroupBox_IRSolid)
        Me.CtlCollapseDimComplex.Controls.Add(Me.Label44)
        Me.CtlCollapseDimComplex.Controls.Add(Me.ModIrregular)
        Me.CtlCollapseDimComplex.Controls.Add(Me.cboCoord2)
        Me.CtlCollapseDimComplex.Controls.Add(Me.GeomPanel)
        Me.CtlCollapseDimComplex.Controls.Add(Me.SolidName2TextBox)
        Me.CtlCollapseDimComplex.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapseDimComplex.Location = New System.Drawing.Point(0, 0)
        Me.CtlCollapseDimComplex.Name = "CtlCollapseDimComplex"
        Me.CtlCollapseDimComplex.Size = New System.Drawing.Size(282, 677)
        Me.CtlCollapseDimComplex.TabIndex = 0
        Me.CtlCollapseDimComplex.UseAutoSize = True
        '
        'pnlTop
        '
        Me.pnlTop.AutoSize = True
        Me.pnlTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlTop.Controls.Add(Me.Label46)
        Me.pnlTop.Controls.Add(Me.NameListBox)
        Me.pnlTop.Controls.Add(Me.DelPanel)
        Me.pnlTop.Controls.Add(Me.SolidType)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1113, 209)
        Me.pnlTop.TabIndex = 88
        '
        'pnlMiddle
        '
        Me.pnlMiddle.AutoSize = True
        Me.pnlMiddle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMiddle.Controls.Add(Me.pnlMainBasic)
        Me.pnlMiddle.Controls.Add(Me.pnlMainComplex)
        Me.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMiddle.Location = New System.Drawing.Point(0, 209)
        Me.pnlMiddle.Name = "pnlMiddle"
        Me.pnlMiddle.Size = New System.Drawing.Size(1113, 1230)
        Me.pnlMiddle.TabIndex = 89
        '
        'pnlBottom
        '
        Me.pnlBottom.AutoSize = True
        Me.pnlBottom.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBottom.Controls.Add(Me.CloseButton2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBottom.Location = New System.Drawing.Point(0, 1439)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(1113, 39)
        Me.pnlBottom.TabIndex = 90
        '
        'chkIs2DUserDefined
        '
        Me.chkIs2DUserDefined.AutoSize = True
        Me.chkIs2DUserDefined.Enabled = False
        Me.chkIs2DUserDefined.Location = New System.Drawing.Point(114, 27)
        Me.chkIs2DUserDefined.Name = "chkIs2DUserDefined"
        Me.chkIs2DUserDefined.Size = New System.Drawing.Size(40, 17)
        Me.chkIs2DUserDefined.TabIndex = 82
        Me.chkIs2DUserDefined.Text = "2D"
        Me.chkIs2DUserDefined.UseVisualStyleBackColor = True
        '
        'formGeomMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlMiddle)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formGeomMod"
        Me.Size = New System.Drawing.Size(1113, 1552)
        Me.MoveGroupBox.ResumeLayout(False)
        Me.MoveGroupBox.PerformLayout()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.ActionGroupBox.ResumeLayout(False)
        Me.CopyGroupBox.ResumeLayout(False)
        Me.CopyGroupBox.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.GeomPanel.ResumeLayout(False)
        Me.CylinderGroupBox.ResumeLayout(False)
        Me.CylinderGroupBox.PerformLayout()
        Me.UserDGroupBox.ResumeLayout(False)
        Me.UserDGroupBox.PerformLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Picture1_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TriGroupBox.ResumeLayout(False)
        Me.TriGroupBox.PerformLayout()
        CType(Me._Picture1_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OvalGroupBox.ResumeLayout(False)
        Me.OvalGroupBox.PerformLayout()
        CType(Me._Picture1_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CircGroupBox.ResumeLayout(False)
        Me.CircGroupBox.PerformLayout()
        CType(Me._Picture1_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RectGroupBox.ResumeLayout(False)
        Me.RectGroupBox.PerformLayout()
        CType(Me._Picture1_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BlockEncPanel.ResumeLayout(False)
        Me.BlockEncPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.EncPanel.ResumeLayout(False)
        Me.EncPanel.PerformLayout()
        Me.DimPanel.ResumeLayout(False)
        Me.DimPanel.PerformLayout()
        Me.grp2DDim.ResumeLayout(False)
        Me.grp2DDim.PerformLayout()
        Me.DimBox.ResumeLayout(False)
        Me.DimBox.PerformLayout()
        Me.GroupBoxLoc.ResumeLayout(False)
        Me.GroupBoxLoc.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox_IRSolid.ResumeLayout(False)
        Me.GroupBox_IRSolid.PerformLayout()
        Me.DelPanel.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Action2Panel.ResumeLayout(False)
        Me.Action2Panel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Rotate2Panel.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Mirror2Panel.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.Bottom2Panel.ResumeLayout(False)
        Me.Move2GroupBox.ResumeLayout(False)
        Me.Move2GroupBox.PerformLayout()
        Me.Scale2GroupBox.ResumeLayout(False)
        Me.Scale2GroupBox.PerformLayout()
        Me.pnlMainBasic.ResumeLayout(False)
        Me.pnlMainBasic.PerformLayout()
        Me.CtlCollapseCopyMove1.ResumeLayout(False)
        Me.CtlCollapseCopyMove1.PerformLayout()
        Me.RotatePanel.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.ScaleGroupBox.ResumeLayout(False)
        Me.ScaleGroupBox.PerformLayout()
        Me.MirrorPanel.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse2.PerformLayout()
        Me.CtlCollapseDim1.ResumeLayout(False)
        Me.CtlCollapseDim1.PerformLayout()
        Me.pnlMainComplex.ResumeLayout(False)
        Me.pnlMainComplex.PerformLayout()
        Me.CtlCollapse5.ResumeLayout(False)
        Me.CtlCollapse5.PerformLayout()
        Me.CtlCollapseCopyMove2.ResumeLayout(False)
        Me.CtlCollapseCopyMove2.PerformLayout()
        Me.CtlCollapse3.ResumeLayout(False)
        Me.CtlCollapse3.PerformLayout()
        Me.CtlCollapseDimComplex.ResumeLayout(False)
        Me.CtlCollapseDimComplex.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlMiddle.ResumeLayout(False)
        Me.pnlMiddle.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
