Partial Class formGeom
    Inherits ControlTemplate

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DimBox = New System.Windows.Forms.GroupBox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.EncLabel = New System.Windows.Forms.Label()
        Me.EncThickMinTextBox = New MyTextbox()
        Me.X1TextBox = New MyTextbox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.MinPtLabel = New System.Windows.Forms.Label()
        Me.Z2TextBox = New MyTextbox()
        Me.MaxPtLabel = New System.Windows.Forms.Label()
        Me.Y2TextBox = New MyTextbox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.X2TextBox = New MyTextbox()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.Z1TextBox = New MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.Y1TextBox = New MyTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Coord_CB = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.cboSolidType = New System.Windows.Forms.ComboBox()
        Me.SolidName = New MyTextbox()
        Me.ObjectName = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_Dimension = New System.Windows.Forms.ComboBox()
        Me.Label_DimType = New System.Windows.Forms.Label()
        Me.GroupBoxLoc = New System.Windows.Forms.GroupBox()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.EncLabel2 = New System.Windows.Forms.Label()
        Me.EncThickLocTextBox = New MyTextbox()
        Me.XTextBox = New MyTextbox()
        Me.btnResetWidHghDpt = New System.Windows.Forms.Button()
        Me.HeightZTextBox = New MyTextbox()
        Me.DepthYTextBox = New MyTextbox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.WidthXTextBox = New MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ZTextBox = New MyTextbox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.YTextBox = New MyTextbox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbomat = New System.Windows.Forms.ComboBox()
        Me.GroupBox_IRSolid = New System.Windows.Forms.GroupBox()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToleranceTB = New MyTextbox()
        Me.FastRadioButton = New System.Windows.Forms.RadioButton()
        Me.BestRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ExDistTextBox = New MyTextbox()
        Me.ComBox_Cross = New System.Windows.Forms.ComboBox()
        Me.cboExtrAxis = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Ir_X = New MyTextbox()
        Me.btnResetComplexXYZ = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Ir_Z = New MyTextbox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Ir_Y = New MyTextbox()
        Me.UserDGroupBox = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.dgvProps = New System.Windows.Forms.DataGridView()
        Me.clmX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmY = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me._Picture1_4 = New System.Windows.Forms.PictureBox()
        Me.TriGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_3 = New System.Windows.Forms.PictureBox()
        Me.Tri_TB_Sc2 = New MyTextbox()
        Me.Tri_TB_L1 = New MyTextbox()
        Me.Tri_TB_L2 = New MyTextbox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Tri_TB_Sc1 = New MyTextbox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.OvalGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_2 = New System.Windows.Forms.PictureBox()
        Me.Oval_TB_Sc = New MyTextbox()
        Me.Oval_TB_L2 = New MyTextbox()
        Me.Oval_TB_L1 = New MyTextbox()
        Me._Label1_16 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me._Label1_13 = New System.Windows.Forms.Label()
        Me.CircGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_1 = New System.Windows.Forms.PictureBox()
        Me.Sph_TB_Out = New MyTextbox()
        Me.Sph_TB_Sc = New MyTextbox()
        Me.Sph_TB_In = New MyTextbox()
        Me._Label1_12 = New System.Windows.Forms.Label()
        Me._Label1_11 = New System.Windows.Forms.Label()
        Me._Label1_10 = New System.Windows.Forms.Label()
        Me.RectGroupBox = New System.Windows.Forms.GroupBox()
        Me._Picture1_0 = New System.Windows.Forms.PictureBox()
        Me.Rect_txtSO_Sc2 = New MyTextbox()
        Me.Rect_txtSO_L2 = New MyTextbox()
        Me.Rect_txtSO_Sc1 = New MyTextbox()
        Me.Rect_txtSO_L1 = New MyTextbox()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me._Label1_4 = New System.Windows.Forms.Label()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.LayersButton = New System.Windows.Forms.Button()
        Me.ModifySolidsButton = New System.Windows.Forms.Button()
        Me.HideCheckBox = New System.Windows.Forms.CheckBox()
        Me.OverWrite_CB = New System.Windows.Forms.CheckBox()
        Me.BlockEncPanel = New System.Windows.Forms.Panel()
        Me.pnlDimType = New System.Windows.Forms.Panel()
        Me.grp2DDim = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboThickDir = New System.Windows.Forms.ComboBox()
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel()
        Me.txt2DX = New MyTextbox()
        Me.btn2DReset = New System.Windows.Forms.Button()
        Me.txt2DZ2 = New MyTextbox()
        Me.txt2DY2 = New MyTextbox()
        Me.lbl2DX = New System.Windows.Forms.Label()
        Me.txt2DThick = New MyTextbox()
        Me.lbl2DZ = New System.Windows.Forms.Label()
        Me.txt2DZ1 = New MyTextbox()
        Me.lbl2DY = New System.Windows.Forms.Label()
        Me.txt2DY1 = New MyTextbox()
        Me.GeomPanel = New System.Windows.Forms.Panel()
        Me.CylinderGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCylinderRadius = New System.Windows.Forms.TextBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkIs2D = New System.Windows.Forms.CheckBox()
        Me.DimBox.SuspendLayout()
        Me.GroupBoxLoc.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox_IRSolid.SuspendLayout()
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
        Me.BottomPanel.SuspendLayout()
        Me.BlockEncPanel.SuspendLayout()
        Me.pnlDimType.SuspendLayout()
        Me.grp2DDim.SuspendLayout()
        Me.GeomPanel.SuspendLayout()
        Me.CylinderGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'DimBox
        '
        Me.DimBox.BackColor = System.Drawing.Color.White
        Me.DimBox.Controls.Add(Me.UnitLabel1)
        Me.DimBox.Controls.Add(Me.EncLabel)
        Me.DimBox.Controls.Add(Me.EncThickMinTextBox)
        Me.DimBox.Controls.Add(Me.X1TextBox)
        Me.DimBox.Controls.Add(Me.ResetButton)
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
        Me.DimBox.Location = New System.Drawing.Point(10, 35)
        Me.DimBox.Name = "DimBox"
        Me.DimBox.Size = New System.Drawing.Size(278, 168)
        Me.DimBox.TabIndex = 1
        Me.DimBox.TabStop = False
        Me.DimBox.Text = "External Min / Max Dimensions"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(191, 121)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 47
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        '
        'EncLabel
        '
        Me.EncLabel.AutoSize = True
        Me.EncLabel.Location = New System.Drawing.Point(35, 146)
        Me.EncLabel.Name = "EncLabel"
        Me.EncLabel.Size = New System.Drawing.Size(106, 13)
        Me.EncLabel.TabIndex = 46
        Me.EncLabel.Text = "Enclosure Thickness"
        Me.EncLabel.Visible = False
        '
        'EncThickMinTextBox
        '
        Me.EncThickMinTextBox.Location = New System.Drawing.Point(155, 143)
        Me.EncThickMinTextBox.Name = "EncThickMinTextBox"
        Me.EncThickMinTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EncThickMinTextBox.TabIndex = 6
        Me.EncThickMinTextBox.Text = "0"
        Me.EncThickMinTextBox.Visible = False
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(40, 38)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 0
        Me.X1TextBox.Text = "0"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(118, 117)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 41
        Me.ResetButton.TabStop = False
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'MinPtLabel
        '
        Me.MinPtLabel.AutoSize = True
        Me.MinPtLabel.Location = New System.Drawing.Point(52, 19)
        Me.MinPtLabel.Name = "MinPtLabel"
        Me.MinPtLabel.Size = New System.Drawing.Size(51, 13)
        Me.MinPtLabel.TabIndex = 30
        Me.MinPtLabel.Text = "Min Point"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(165, 90)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 5
        Me.Z2TextBox.Text = "0"
        '
        'MaxPtLabel
        '
        Me.MaxPtLabel.AutoSize = True
        Me.MaxPtLabel.Location = New System.Drawing.Point(176, 19)
        Me.MaxPtLabel.Name = "MaxPtLabel"
        Me.MaxPtLabel.Size = New System.Drawing.Size(54, 13)
        Me.MaxPtLabel.TabIndex = 1
        Me.MaxPtLabel.Text = "Max Point"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(165, 64)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 4
        Me.Y2TextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(138, 42)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 32
        Me.XLabel.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(165, 38)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 3
        Me.X2TextBox.Text = "0"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(138, 93)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 33
        Me.ZLabel.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(40, 90)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 2
        Me.Z1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(138, 67)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 34
        Me.YLabel.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(40, 64)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 1
        Me.Y1TextBox.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Ref Coord. Frm"
        '
        'Coord_CB
        '
        Me.Coord_CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Coord_CB.FormattingEnabled = True
        Me.Coord_CB.Location = New System.Drawing.Point(127, 59)
        Me.Coord_CB.Name = "Coord_CB"
        Me.Coord_CB.Size = New System.Drawing.Size(137, 21)
        Me.Coord_CB.Sorted = True
        Me.Coord_CB.TabIndex = 42
        Me.Coord_CB.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(154, 90)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(112, 27)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(23, 90)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(112, 27)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'cboSolidType
        '
        Me.cboSolidType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSolidType.FormattingEnabled = True
        Me.cboSolidType.Items.AddRange(New Object() {"Cuboid", "Enclosure", "Complex"})
        Me.cboSolidType.Location = New System.Drawing.Point(127, 7)
        Me.cboSolidType.Name = "cboSolidType"
        Me.cboSolidType.Size = New System.Drawing.Size(137, 21)
        Me.cboSolidType.TabIndex = 42
        Me.cboSolidType.TabStop = False
        '
        'SolidName
        '
        Me.SolidName.Location = New System.Drawing.Point(127, 35)
        Me.SolidName.Name = "SolidName"
        Me.SolidName.Size = New System.Drawing.Size(119, 20)
        Me.SolidName.TabIndex = 0
        Me.SolidName.Text = "Solid_1"
        '
        'ObjectName
        '
        Me.ObjectName.AutoSize = True
        Me.ObjectName.Location = New System.Drawing.Point(20, 38)
        Me.ObjectName.Name = "ObjectName"
        Me.ObjectName.Size = New System.Drawing.Size(61, 13)
        Me.ObjectName.TabIndex = 44
        Me.ObjectName.Text = "Solid Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Solid Type"
        '
        'ComboBox_Dimension
        '
        Me.ComboBox_Dimension.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBox_Dimension.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox_Dimension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_Dimension.FormattingEnabled = True
        Me.ComboBox_Dimension.Items.AddRange(New Object() {"Min / Max Dimension", "Origin and Size", "Center and Size"})
        Me.ComboBox_Dimension.Location = New System.Drawing.Point(125, 3)
        Me.ComboBox_Dimension.Name = "ComboBox_Dimension"
        Me.ComboBox_Dimension.Size = New System.Drawing.Size(138, 21)
        Me.ComboBox_Dimension.TabIndex = 42
        Me.ComboBox_Dimension.TabStop = False
        '
        'Label_DimType
        '
        Me.Label_DimType.AutoSize = True
        Me.Label_DimType.Location = New System.Drawing.Point(18, 7)
        Me.Label_DimType.Name = "Label_DimType"
        Me.Label_DimType.Size = New System.Drawing.Size(83, 13)
        Me.Label_DimType.TabIndex = 44
        Me.Label_DimType.Text = "Dimension Type"
        '
        'GroupBoxLoc
        '
        Me.GroupBoxLoc.BackColor = System.Drawing.Color.White
        Me.GroupBoxLoc.Controls.Add(Me.UnitLabel2)
        Me.GroupBoxLoc.Controls.Add(Me.EncLabel2)
        Me.GroupBoxLoc.Controls.Add(Me.EncThickLocTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.XTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.btnResetWidHghDpt)
        Me.GroupBoxLoc.Controls.Add(Me.HeightZTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.DepthYTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label10)
        Me.GroupBoxLoc.Controls.Add(Me.Label7)
        Me.GroupBoxLoc.Controls.Add(Me.WidthXTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label6)
        Me.GroupBoxLoc.Controls.Add(Me.Label8)
        Me.GroupBoxLoc.Controls.Add(Me.Label5)
        Me.GroupBoxLoc.Controls.Add(Me.ZTextBox)
        Me.GroupBoxLoc.Controls.Add(Me.Label9)
        Me.GroupBoxLoc.Controls.Add(Me.YTextBox)
        Me.GroupBoxLoc.Location = New System.Drawing.Point(294, 35)
        Me.GroupBoxLoc.Name = "GroupBoxLoc"
        Me.GroupBoxLoc.Size = New System.Drawing.Size(278, 168)
        Me.GroupBoxLoc.TabIndex = 0
        Me.GroupBoxLoc.TabStop = False
        Me.GroupBoxLoc.Text = "Location and Dimensions"
        Me.GroupBoxLoc.Visible = False
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(195, 121)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 49
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'EncLabel2
        '
        Me.EncLabel2.AutoSize = True
        Me.EncLabel2.Location = New System.Drawing.Point(33, 146)
        Me.EncLabel2.Name = "EncLabel2"
        Me.EncLabel2.Size = New System.Drawing.Size(106, 13)
        Me.EncLabel2.TabIndex = 48
        Me.EncLabel2.Text = "Enclosure Thickness"
        Me.EncLabel2.Visible = False
        '
        'EncThickLocTextBox
        '
        Me.EncThickLocTextBox.Location = New System.Drawing.Point(153, 143)
        Me.EncThickLocTextBox.Name = "EncThickLocTextBox"
        Me.EncThickLocTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EncThickLocTextBox.TabIndex = 47
        Me.EncThickLocTextBox.Text = "0"
        Me.EncThickLocTextBox.Visible = False
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(11, 38)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(64, 20)
        Me.XTextBox.TabIndex = 35
        Me.XTextBox.Text = "0"
        '
        'btnResetWidHghDpt
        '
        Me.btnResetWidHghDpt.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnResetWidHghDpt.Location = New System.Drawing.Point(114, 117)
        Me.btnResetWidHghDpt.Name = "btnResetWidHghDpt"
        Me.btnResetWidHghDpt.Size = New System.Drawing.Size(53, 20)
        Me.btnResetWidHghDpt.TabIndex = 41
        Me.btnResetWidHghDpt.Text = "Reset"
        Me.btnResetWidHghDpt.UseVisualStyleBackColor = False
        '
        'HeightZTextBox
        '
        Me.HeightZTextBox.Location = New System.Drawing.Point(198, 85)
        Me.HeightZTextBox.Name = "HeightZTextBox"
        Me.HeightZTextBox.Size = New System.Drawing.Size(70, 20)
        Me.HeightZTextBox.TabIndex = 40
        Me.HeightZTextBox.Text = "0"
        '
        'DepthYTextBox
        '
        Me.DepthYTextBox.Location = New System.Drawing.Point(104, 85)
        Me.DepthYTextBox.Name = "DepthYTextBox"
        Me.DepthYTextBox.Size = New System.Drawing.Size(72, 20)
        Me.DepthYTextBox.TabIndex = 39
        Me.DepthYTextBox.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 66)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "Width (X)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(33, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "X"
        '
        'WidthXTextBox
        '
        Me.WidthXTextBox.Location = New System.Drawing.Point(11, 85)
        Me.WidthXTextBox.Name = "WidthXTextBox"
        Me.WidthXTextBox.Size = New System.Drawing.Size(64, 20)
        Me.WidthXTextBox.TabIndex = 38
        Me.WidthXTextBox.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(209, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Height (Z)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(225, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 33
        Me.Label8.Text = "Z"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(116, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Depth (Y)"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(198, 38)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(70, 20)
        Me.ZTextBox.TabIndex = 37
        Me.ZTextBox.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(134, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 13)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Y"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(104, 38)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(72, 20)
        Me.YTextBox.TabIndex = 36
        Me.YTextBox.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.cbomat)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(276, 59)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Solid Material"
        '
        'cbomat
        '
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(12, 21)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(253, 21)
        Me.cbomat.Sorted = True
        Me.cbomat.TabIndex = 0
        Me.cbomat.Text = "Aluminum"
        '
        'GroupBox_IRSolid
        '
        Me.GroupBox_IRSolid.BackColor = System.Drawing.Color.White
        Me.GroupBox_IRSolid.Controls.Add(Me.UnitLabel3)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label4)
        Me.GroupBox_IRSolid.Controls.Add(Me.ToleranceTB)
        Me.GroupBox_IRSolid.Controls.Add(Me.FastRadioButton)
        Me.GroupBox_IRSolid.Controls.Add(Me.BestRadioButton)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label15)
        Me.GroupBox_IRSolid.Controls.Add(Me.ExDistTextBox)
        Me.GroupBox_IRSolid.Controls.Add(Me.ComBox_Cross)
        Me.GroupBox_IRSolid.Controls.Add(Me.cboExtrAxis)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label17)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label13)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_X)
        Me.GroupBox_IRSolid.Controls.Add(Me.btnResetComplexXYZ)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label16)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label18)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_Z)
        Me.GroupBox_IRSolid.Controls.Add(Me.Label20)
        Me.GroupBox_IRSolid.Controls.Add(Me.Ir_Y)
        Me.GroupBox_IRSolid.Location = New System.Drawing.Point(876, 111)
        Me.GroupBox_IRSolid.Name = "GroupBox_IRSolid"
        Me.GroupBox_IRSolid.Size = New System.Drawing.Size(278, 206)
        Me.GroupBox_IRSolid.TabIndex = 0
        Me.GroupBox_IRSolid.TabStop = False
        Me.GroupBox_IRSolid.Text = "Complex Solid Dimensions"
        Me.GroupBox_IRSolid.Visible = False
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(177, 62)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 54
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Translation Tolerance"
        '
        'ToleranceTB
        '
        Me.ToleranceTB.Location = New System.Drawing.Point(141, 180)
        Me.ToleranceTB.Name = "ToleranceTB"
        Me.ToleranceTB.Size = New System.Drawing.Size(114, 20)
        Me.ToleranceTB.TabIndex = 52
        Me.ToleranceTB.Text = "0.1"
        '
        'FastRadioButton
        '
        Me.FastRadioButton.AutoSize = True
        Me.FastRadioButton.Location = New System.Drawing.Point(165, 157)
        Me.FastRadioButton.Name = "FastRadioButton"
        Me.FastRadioButton.Size = New System.Drawing.Size(94, 17)
        Me.FastRadioButton.TabIndex = 51
        Me.FastRadioButton.Text = "Fast Approach"
        Me.FastRadioButton.UseVisualStyleBackColor = True
        '
        'BestRadioButton
        '
        Me.BestRadioButton.AutoSize = True
        Me.BestRadioButton.Checked = True
        Me.BestRadioButton.Location = New System.Drawing.Point(18, 157)
        Me.BestRadioButton.Name = "BestRadioButton"
        Me.BestRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.BestRadioButton.TabIndex = 50
        Me.BestRadioButton.TabStop = True
        Me.BestRadioButton.Text = "Best Approximation"
        Me.BestRadioButton.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 13)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "Cross-Section Type"
        '
        'ExDistTextBox
        '
        Me.ExDistTextBox.Location = New System.Drawing.Point(154, 100)
        Me.ExDistTextBox.Name = "ExDistTextBox"
        Me.ExDistTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ExDistTextBox.TabIndex = 47
        Me.ExDistTextBox.Text = "0"
        '
        'ComBox_Cross
        '
        Me.ComBox_Cross.FormattingEnabled = True
        Me.ComBox_Cross.Items.AddRange(New Object() {"User_Defined", "Cylinder"})
        Me.ComBox_Cross.Location = New System.Drawing.Point(122, 129)
        Me.ComBox_Cross.Name = "ComBox_Cross"
        Me.ComBox_Cross.Size = New System.Drawing.Size(133, 21)
        Me.ComBox_Cross.TabIndex = 48
        Me.ComBox_Cross.Text = "User_Defined"
        '
        'cboExtrAxis
        '
        Me.cboExtrAxis.BackColor = System.Drawing.SystemColors.Window
        Me.cboExtrAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboExtrAxis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtrAxis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboExtrAxis.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboExtrAxis.Items.AddRange(New Object() {"X_Axis", "Y_Axis", "Z_Axis"})
        Me.cboExtrAxis.Location = New System.Drawing.Point(16, 98)
        Me.cboExtrAxis.Name = "cboExtrAxis"
        Me.cboExtrAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboExtrAxis.Size = New System.Drawing.Size(117, 22)
        Me.cboExtrAxis.TabIndex = 46
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(139, 82)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(108, 22)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Extrude Distance:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(8, 82)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(108, 22)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "Extrude Along:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Ir_X
        '
        Me.Ir_X.Location = New System.Drawing.Point(10, 34)
        Me.Ir_X.Name = "Ir_X"
        Me.Ir_X.Size = New System.Drawing.Size(64, 20)
        Me.Ir_X.TabIndex = 35
        Me.Ir_X.Text = "0"
        '
        'btnResetComplexXYZ
        '
        Me.btnResetComplexXYZ.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnResetComplexXYZ.Location = New System.Drawing.Point(113, 58)
        Me.btnResetComplexXYZ.Name = "btnResetComplexXYZ"
        Me.btnResetComplexXYZ.Size = New System.Drawing.Size(53, 20)
        Me.btnResetComplexXYZ.TabIndex = 41
        Me.btnResetComplexXYZ.Text = "Reset"
        Me.btnResetComplexXYZ.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(22, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 13)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "X origin"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(212, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(42, 13)
        Me.Label18.TabIndex = 33
        Me.Label18.Text = "Z origin"
        '
        'Ir_Z
        '
        Me.Ir_Z.Location = New System.Drawing.Point(197, 34)
        Me.Ir_Z.Name = "Ir_Z"
        Me.Ir_Z.Size = New System.Drawing.Size(70, 20)
        Me.Ir_Z.TabIndex = 37
        Me.Ir_Z.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(118, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(42, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Y origin"
        '
        'Ir_Y
        '
        Me.Ir_Y.Location = New System.Drawing.Point(103, 34)
        Me.Ir_Y.Name = "Ir_Y"
        Me.Ir_Y.Size = New System.Drawing.Size(72, 20)
        Me.Ir_Y.TabIndex = 36
        Me.Ir_Y.Text = "0"
        '
        'UserDGroupBox
        '
        Me.UserDGroupBox.BackColor = System.Drawing.Color.White
        Me.UserDGroupBox.Controls.Add(Me.btnClear)
        Me.UserDGroupBox.Controls.Add(Me.btnPaste)
        Me.UserDGroupBox.Controls.Add(Me.dgvProps)
        Me.UserDGroupBox.Controls.Add(Me.UnitLabel4)
        Me.UserDGroupBox.Controls.Add(Me._Picture1_4)
        Me.UserDGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserDGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UserDGroupBox.Location = New System.Drawing.Point(863, 3)
        Me.UserDGroupBox.Name = "UserDGroupBox"
        Me.UserDGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UserDGroupBox.Size = New System.Drawing.Size(277, 289)
        Me.UserDGroupBox.TabIndex = 67
        Me.UserDGroupBox.TabStop = False
        Me.UserDGroupBox.Text = "Geometric Data (relative to origin)"
        Me.UserDGroupBox.Visible = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClear.Location = New System.Drawing.Point(201, 33)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 102
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPaste.Location = New System.Drawing.Point(201, 57)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 101
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'dgvProps
        '
        Me.dgvProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmX, Me.clmY})
        Me.dgvProps.Location = New System.Drawing.Point(0, 117)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 20
        Me.dgvProps.Size = New System.Drawing.Size(277, 172)
        Me.dgvProps.TabIndex = 99
        '
        'clmX
        '
        Me.clmX.HeaderText = "X"
        Me.clmX.Name = "clmX"
        Me.clmX.Width = 110
        '
        'clmY
        '
        Me.clmY.HeaderText = "Y"
        Me.clmY.Name = "clmY"
        Me.clmY.Width = 110
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(198, 87)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(47, 14)
        Me.UnitLabel4.TabIndex = 75
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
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
        Me._Picture1_4.TabIndex = 70
        Me._Picture1_4.TabStop = False
        '
        'TriGroupBox
        '
        Me.TriGroupBox.BackColor = System.Drawing.Color.White
        Me.TriGroupBox.Controls.Add(Me._Picture1_3)
        Me.TriGroupBox.Controls.Add(Me.Tri_TB_Sc2)
        Me.TriGroupBox.Controls.Add(Me.Tri_TB_L1)
        Me.TriGroupBox.Controls.Add(Me.Tri_TB_L2)
        Me.TriGroupBox.Controls.Add(Me.Label19)
        Me.TriGroupBox.Controls.Add(Me.Tri_TB_Sc1)
        Me.TriGroupBox.Controls.Add(Me.Label21)
        Me.TriGroupBox.Controls.Add(Me.Label22)
        Me.TriGroupBox.Controls.Add(Me.Label23)
        Me.TriGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TriGroupBox.Location = New System.Drawing.Point(303, 3)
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
        Me._Picture1_3.TabIndex = 69
        Me._Picture1_3.TabStop = False
        '
        'Tri_TB_Sc2
        '
        Me.Tri_TB_Sc2.AcceptsReturn = True
        Me.Tri_TB_Sc2.BackColor = System.Drawing.SystemColors.Window
        Me.Tri_TB_Sc2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Tri_TB_Sc2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tri_TB_Sc2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tri_TB_Sc2.Location = New System.Drawing.Point(215, 95)
        Me.Tri_TB_Sc2.MaxLength = 0
        Me.Tri_TB_Sc2.Name = "Tri_TB_Sc2"
        Me.Tri_TB_Sc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tri_TB_Sc2.Size = New System.Drawing.Size(49, 20)
        Me.Tri_TB_Sc2.TabIndex = 19
        Me.Tri_TB_Sc2.Text = "1.0"
        '
        'Tri_TB_L1
        '
        Me.Tri_TB_L1.AcceptsReturn = True
        Me.Tri_TB_L1.BackColor = System.Drawing.SystemColors.Window
        Me.Tri_TB_L1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Tri_TB_L1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tri_TB_L1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tri_TB_L1.Location = New System.Drawing.Point(215, 19)
        Me.Tri_TB_L1.MaxLength = 0
        Me.Tri_TB_L1.Name = "Tri_TB_L1"
        Me.Tri_TB_L1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tri_TB_L1.Size = New System.Drawing.Size(49, 20)
        Me.Tri_TB_L1.TabIndex = 16
        '
        'Tri_TB_L2
        '
        Me.Tri_TB_L2.AcceptsReturn = True
        Me.Tri_TB_L2.BackColor = System.Drawing.SystemColors.Window
        Me.Tri_TB_L2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Tri_TB_L2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tri_TB_L2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tri_TB_L2.Location = New System.Drawing.Point(215, 71)
        Me.Tri_TB_L2.MaxLength = 0
        Me.Tri_TB_L2.Name = "Tri_TB_L2"
        Me.Tri_TB_L2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tri_TB_L2.Size = New System.Drawing.Size(49, 20)
        Me.Tri_TB_L2.TabIndex = 18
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
        'Tri_TB_Sc1
        '
        Me.Tri_TB_Sc1.AcceptsReturn = True
        Me.Tri_TB_Sc1.BackColor = System.Drawing.SystemColors.Window
        Me.Tri_TB_Sc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Tri_TB_Sc1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tri_TB_Sc1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Tri_TB_Sc1.Location = New System.Drawing.Point(215, 45)
        Me.Tri_TB_Sc1.MaxLength = 0
        Me.Tri_TB_Sc1.Name = "Tri_TB_Sc1"
        Me.Tri_TB_Sc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tri_TB_Sc1.Size = New System.Drawing.Size(49, 20)
        Me.Tri_TB_Sc1.TabIndex = 17
        Me.Tri_TB_Sc1.Text = "1.0"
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
        Me.OvalGroupBox.Controls.Add(Me.Oval_TB_Sc)
        Me.OvalGroupBox.Controls.Add(Me.Oval_TB_L2)
        Me.OvalGroupBox.Controls.Add(Me.Oval_TB_L1)
        Me.OvalGroupBox.Controls.Add(Me._Label1_16)
        Me.OvalGroupBox.Controls.Add(Me.Label2)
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
        Me._Picture1_2.TabIndex = 66
        Me._Picture1_2.TabStop = False
        '
        'Oval_TB_Sc
        '
        Me.Oval_TB_Sc.AcceptsReturn = True
        Me.Oval_TB_Sc.BackColor = System.Drawing.SystemColors.Window
        Me.Oval_TB_Sc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Oval_TB_Sc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Oval_TB_Sc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Oval_TB_Sc.Location = New System.Drawing.Point(184, 160)
        Me.Oval_TB_Sc.MaxLength = 0
        Me.Oval_TB_Sc.Name = "Oval_TB_Sc"
        Me.Oval_TB_Sc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Oval_TB_Sc.Size = New System.Drawing.Size(73, 20)
        Me.Oval_TB_Sc.TabIndex = 11
        Me.Oval_TB_Sc.Text = "1.0"
        '
        'Oval_TB_L2
        '
        Me.Oval_TB_L2.AcceptsReturn = True
        Me.Oval_TB_L2.BackColor = System.Drawing.SystemColors.Window
        Me.Oval_TB_L2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Oval_TB_L2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Oval_TB_L2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Oval_TB_L2.Location = New System.Drawing.Point(94, 160)
        Me.Oval_TB_L2.MaxLength = 0
        Me.Oval_TB_L2.Name = "Oval_TB_L2"
        Me.Oval_TB_L2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Oval_TB_L2.Size = New System.Drawing.Size(72, 20)
        Me.Oval_TB_L2.TabIndex = 18
        '
        'Oval_TB_L1
        '
        Me.Oval_TB_L1.AcceptsReturn = True
        Me.Oval_TB_L1.BackColor = System.Drawing.SystemColors.Window
        Me.Oval_TB_L1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Oval_TB_L1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Oval_TB_L1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Oval_TB_L1.Location = New System.Drawing.Point(16, 160)
        Me.Oval_TB_L1.MaxLength = 0
        Me.Oval_TB_L1.Name = "Oval_TB_L1"
        Me.Oval_TB_L1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Oval_TB_L1.Size = New System.Drawing.Size(57, 20)
        Me.Oval_TB_L1.TabIndex = 8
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
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(121, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 17)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "L2"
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
        Me.CircGroupBox.Controls.Add(Me.Sph_TB_Out)
        Me.CircGroupBox.Controls.Add(Me.Sph_TB_Sc)
        Me.CircGroupBox.Controls.Add(Me.Sph_TB_In)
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
        Me._Picture1_1.TabIndex = 67
        Me._Picture1_1.TabStop = False
        '
        'Sph_TB_Out
        '
        Me.Sph_TB_Out.AcceptsReturn = True
        Me.Sph_TB_Out.BackColor = System.Drawing.SystemColors.Window
        Me.Sph_TB_Out.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Sph_TB_Out.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sph_TB_Out.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sph_TB_Out.Location = New System.Drawing.Point(180, 33)
        Me.Sph_TB_Out.MaxLength = 0
        Me.Sph_TB_Out.Name = "Sph_TB_Out"
        Me.Sph_TB_Out.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sph_TB_Out.Size = New System.Drawing.Size(73, 20)
        Me.Sph_TB_Out.TabIndex = 12
        '
        'Sph_TB_Sc
        '
        Me.Sph_TB_Sc.AcceptsReturn = True
        Me.Sph_TB_Sc.BackColor = System.Drawing.SystemColors.Window
        Me.Sph_TB_Sc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Sph_TB_Sc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sph_TB_Sc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sph_TB_Sc.Location = New System.Drawing.Point(180, 123)
        Me.Sph_TB_Sc.MaxLength = 0
        Me.Sph_TB_Sc.Name = "Sph_TB_Sc"
        Me.Sph_TB_Sc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sph_TB_Sc.Size = New System.Drawing.Size(73, 20)
        Me.Sph_TB_Sc.TabIndex = 15
        Me.Sph_TB_Sc.Text = "1.0"
        '
        'Sph_TB_In
        '
        Me.Sph_TB_In.AcceptsReturn = True
        Me.Sph_TB_In.BackColor = System.Drawing.SystemColors.Window
        Me.Sph_TB_In.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Sph_TB_In.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sph_TB_In.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Sph_TB_In.Location = New System.Drawing.Point(180, 78)
        Me.Sph_TB_In.MaxLength = 0
        Me.Sph_TB_In.Name = "Sph_TB_In"
        Me.Sph_TB_In.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Sph_TB_In.Size = New System.Drawing.Size(73, 20)
        Me.Sph_TB_In.TabIndex = 13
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
        Me.RectGroupBox.Controls.Add(Me.Rect_txtSO_Sc2)
        Me.RectGroupBox.Controls.Add(Me.Rect_txtSO_L2)
        Me.RectGroupBox.Controls.Add(Me.Rect_txtSO_Sc1)
        Me.RectGroupBox.Controls.Add(Me.Rect_txtSO_L1)
        Me.RectGroupBox.Controls.Add(Me._Label1_6)
        Me.RectGroupBox.Controls.Add(Me._Label1_5)
        Me.RectGroupBox.Controls.Add(Me._Label1_4)
        Me.RectGroupBox.Controls.Add(Me._Label1_3)
        Me.RectGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RectGroupBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RectGroupBox.Location = New System.Drawing.Point(20, 3)
        Me.RectGroupBox.Name = "RectGroupBox"
        Me.RectGroupBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RectGroupBox.Size = New System.Drawing.Size(277, 134)
        Me.RectGroupBox.TabIndex = 63
        Me.RectGroupBox.TabStop = False
        Me.RectGroupBox.Text = "Geometric Data"
        Me.RectGroupBox.Visible = False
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
        Me._Picture1_0.TabIndex = 68
        Me._Picture1_0.TabStop = False
        '
        'Rect_txtSO_Sc2
        '
        Me.Rect_txtSO_Sc2.AcceptsReturn = True
        Me.Rect_txtSO_Sc2.BackColor = System.Drawing.SystemColors.Window
        Me.Rect_txtSO_Sc2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Rect_txtSO_Sc2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rect_txtSO_Sc2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rect_txtSO_Sc2.Location = New System.Drawing.Point(214, 101)
        Me.Rect_txtSO_Sc2.MaxLength = 0
        Me.Rect_txtSO_Sc2.Name = "Rect_txtSO_Sc2"
        Me.Rect_txtSO_Sc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rect_txtSO_Sc2.Size = New System.Drawing.Size(49, 20)
        Me.Rect_txtSO_Sc2.TabIndex = 19
        Me.Rect_txtSO_Sc2.Text = "1.0"
        '
        'Rect_txtSO_L2
        '
        Me.Rect_txtSO_L2.AcceptsReturn = True
        Me.Rect_txtSO_L2.BackColor = System.Drawing.SystemColors.Window
        Me.Rect_txtSO_L2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Rect_txtSO_L2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rect_txtSO_L2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rect_txtSO_L2.Location = New System.Drawing.Point(214, 77)
        Me.Rect_txtSO_L2.MaxLength = 0
        Me.Rect_txtSO_L2.Name = "Rect_txtSO_L2"
        Me.Rect_txtSO_L2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rect_txtSO_L2.Size = New System.Drawing.Size(49, 20)
        Me.Rect_txtSO_L2.TabIndex = 18
        '
        'Rect_txtSO_Sc1
        '
        Me.Rect_txtSO_Sc1.AcceptsReturn = True
        Me.Rect_txtSO_Sc1.BackColor = System.Drawing.SystemColors.Window
        Me.Rect_txtSO_Sc1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Rect_txtSO_Sc1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rect_txtSO_Sc1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rect_txtSO_Sc1.Location = New System.Drawing.Point(214, 51)
        Me.Rect_txtSO_Sc1.MaxLength = 0
        Me.Rect_txtSO_Sc1.Name = "Rect_txtSO_Sc1"
        Me.Rect_txtSO_Sc1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rect_txtSO_Sc1.Size = New System.Drawing.Size(49, 20)
        Me.Rect_txtSO_Sc1.TabIndex = 17
        Me.Rect_txtSO_Sc1.Text = "1.0"
        '
        'Rect_txtSO_L1
        '
        Me.Rect_txtSO_L1.AcceptsReturn = True
        Me.Rect_txtSO_L1.BackColor = System.Drawing.SystemColors.Window
        Me.Rect_txtSO_L1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Rect_txtSO_L1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rect_txtSO_L1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rect_txtSO_L1.Location = New System.Drawing.Point(214, 25)
        Me.Rect_txtSO_L1.MaxLength = 0
        Me.Rect_txtSO_L1.Name = "Rect_txtSO_L1"
        Me.Rect_txtSO_L1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rect_txtSO_L1.Size = New System.Drawing.Size(49, 20)
        Me.Rect_txtSO_L1.TabIndex = 16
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
        'BottomPanel
        '
        Me.BottomPanel.AutoSize = True
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.LayersButton)
        Me.BottomPanel.Controls.Add(Me.ModifySolidsButton)
        Me.BottomPanel.Controls.Add(Me.HideCheckBox)
        Me.BottomPanel.Controls.Add(Me.OverWrite_CB)
        Me.BottomPanel.Controls.Add(Me.GroupBox2)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(0, 323)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(293, 156)
        Me.BottomPanel.TabIndex = 2
        '
        'LayersButton
        '
        Me.LayersButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LayersButton.Location = New System.Drawing.Point(154, 126)
        Me.LayersButton.Name = "LayersButton"
        Me.LayersButton.Size = New System.Drawing.Size(112, 27)
        Me.LayersButton.TabIndex = 71
        Me.LayersButton.Text = "Add Layers"
        Me.LayersButton.UseVisualStyleBackColor = False
        Me.LayersButton.Visible = False
        '
        'ModifySolidsButton
        '
        Me.ModifySolidsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ModifySolidsButton.Location = New System.Drawing.Point(23, 126)
        Me.ModifySolidsButton.Name = "ModifySolidsButton"
        Me.ModifySolidsButton.Size = New System.Drawing.Size(112, 27)
        Me.ModifySolidsButton.TabIndex = 71
        Me.ModifySolidsButton.Text = "Modify Solids"
        Me.ModifySolidsButton.UseVisualStyleBackColor = False
        '
        'HideCheckBox
        '
        Me.HideCheckBox.AutoSize = True
        Me.HideCheckBox.Location = New System.Drawing.Point(23, 65)
        Me.HideCheckBox.Name = "HideCheckBox"
        Me.HideCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.HideCheckBox.TabIndex = 47
        Me.HideCheckBox.TabStop = False
        Me.HideCheckBox.Text = "Hide"
        Me.HideCheckBox.UseVisualStyleBackColor = True
        '
        'OverWrite_CB
        '
        Me.OverWrite_CB.AutoSize = True
        Me.OverWrite_CB.Location = New System.Drawing.Point(168, 65)
        Me.OverWrite_CB.Name = "OverWrite_CB"
        Me.OverWrite_CB.Size = New System.Drawing.Size(82, 17)
        Me.OverWrite_CB.TabIndex = 46
        Me.OverWrite_CB.TabStop = False
        Me.OverWrite_CB.Text = "Give Priority"
        Me.OverWrite_CB.UseVisualStyleBackColor = True
        '
        'BlockEncPanel
        '
        Me.BlockEncPanel.AutoSize = True
        Me.BlockEncPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BlockEncPanel.Controls.Add(Me.pnlDimType)
        Me.BlockEncPanel.Controls.Add(Me.GroupBoxLoc)
        Me.BlockEncPanel.Controls.Add(Me.grp2DDim)
        Me.BlockEncPanel.Controls.Add(Me.DimBox)
        Me.BlockEncPanel.Location = New System.Drawing.Point(3, 111)
        Me.BlockEncPanel.Name = "BlockEncPanel"
        Me.BlockEncPanel.Size = New System.Drawing.Size(859, 206)
        Me.BlockEncPanel.TabIndex = 1
        '
        'pnlDimType
        '
        Me.pnlDimType.Controls.Add(Me.Label_DimType)
        Me.pnlDimType.Controls.Add(Me.ComboBox_Dimension)
        Me.pnlDimType.Location = New System.Drawing.Point(11, 4)
        Me.pnlDimType.Name = "pnlDimType"
        Me.pnlDimType.Size = New System.Drawing.Size(276, 28)
        Me.pnlDimType.TabIndex = 45
        '
        'grp2DDim
        '
        Me.grp2DDim.BackColor = System.Drawing.Color.White
        Me.grp2DDim.Controls.Add(Me.Label14)
        Me.grp2DDim.Controls.Add(Me.Label12)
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
        Me.grp2DDim.Location = New System.Drawing.Point(578, 35)
        Me.grp2DDim.Name = "grp2DDim"
        Me.grp2DDim.Size = New System.Drawing.Size(278, 168)
        Me.grp2DDim.TabIndex = 1
        Me.grp2DDim.TabStop = False
        Me.grp2DDim.Text = "2D Min / Max Dimensions"
        Me.grp2DDim.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(129, 62)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(56, 13)
        Me.Label14.TabIndex = 50
        Me.Label14.Text = "Thickness"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(25, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Thickness Direction"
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
        Me.GeomPanel.Location = New System.Drawing.Point(581, 323)
        Me.GeomPanel.Name = "GeomPanel"
        Me.GeomPanel.Size = New System.Drawing.Size(1711, 295)
        Me.GeomPanel.TabIndex = 70
        '
        'CylinderGroupBox
        '
        Me.CylinderGroupBox.BackColor = System.Drawing.Color.White
        Me.CylinderGroupBox.Controls.Add(Me.Label11)
        Me.CylinderGroupBox.Controls.Add(Me.txtCylinderRadius)
        Me.CylinderGroupBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CylinderGroupBox.Location = New System.Drawing.Point(1430, 3)
        Me.CylinderGroupBox.Name = "CylinderGroupBox"
        Me.CylinderGroupBox.Size = New System.Drawing.Size(278, 55)
        Me.CylinderGroupBox.TabIndex = 68
        Me.CylinderGroupBox.TabStop = False
        Me.CylinderGroupBox.Text = "Cylinder Data"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(54, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 14)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Radius"
        '
        'txtCylinderRadius
        '
        Me.txtCylinderRadius.Location = New System.Drawing.Point(129, 19)
        Me.txtCylinderRadius.Name = "txtCylinderRadius"
        Me.txtCylinderRadius.Size = New System.Drawing.Size(100, 20)
        Me.txtCylinderRadius.TabIndex = 0
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\Vendor\EFLOV4\Help\EFlo.chm"
        '
        'chkIs2D
        '
        Me.chkIs2D.AutoSize = True
        Me.chkIs2D.Location = New System.Drawing.Point(125, 86)
        Me.chkIs2D.Name = "chkIs2D"
        Me.chkIs2D.Size = New System.Drawing.Size(40, 17)
        Me.chkIs2D.TabIndex = 71
        Me.chkIs2D.Text = "2D"
        Me.chkIs2D.UseVisualStyleBackColor = True
        '
        'formGeom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.chkIs2D)
        Me.Controls.Add(Me.GeomPanel)
        Me.Controls.Add(Me.BlockEncPanel)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ObjectName)
        Me.Controls.Add(Me.SolidName)
        Me.Controls.Add(Me.Coord_CB)
        Me.Controls.Add(Me.cboSolidType)
        Me.Controls.Add(Me.GroupBox_IRSolid)
        Me.HelpProvider1.SetHelpKeyword(Me, "create geometry")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formGeom"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(2270, 575)
        Me.DimBox.ResumeLayout(False)
        Me.DimBox.PerformLayout()
        Me.GroupBoxLoc.ResumeLayout(False)
        Me.GroupBoxLoc.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox_IRSolid.ResumeLayout(False)
        Me.GroupBox_IRSolid.PerformLayout()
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
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.BlockEncPanel.ResumeLayout(False)
        Me.pnlDimType.ResumeLayout(False)
        Me.pnlDimType.PerformLayout()
        Me.grp2DDim.ResumeLayout(False)
        Me.grp2DDim.PerformLayout()
        Me.GeomPanel.ResumeLayout(False)
        Me.CylinderGroupBox.ResumeLayout(False)
        Me.CylinderGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
