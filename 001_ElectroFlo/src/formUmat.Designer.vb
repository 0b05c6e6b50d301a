<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formUmat
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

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
        Me.Cbomat = New System.Windows.Forms.ComboBox
        Me.RhoTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.CpTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.KxTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label10 = New System.Windows.Forms.Label
        Me.KyTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label9 = New System.Windows.Forms.Label
        Me.KxLabel = New System.Windows.Forms.Label
        Me.KzTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ThermalGroupBox = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TransientGroupBox = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.OrthoPanel = New System.Windows.Forms.Panel
        Me.AlphaTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.ElecRhoTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.TrefTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ElectricGroupBox = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MatGroupBox = New System.Windows.Forms.GroupBox
        Me.CreateButton = New System.Windows.Forms.Button
        Me.NameTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.OrthoRadioButton = New System.Windows.Forms.RadioButton
        Me.IsoRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.VariableRadioButton = New System.Windows.Forms.RadioButton
        Me.ConstantRadioButton = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.ColorGroupBox = New System.Windows.Forms.GroupBox
        Me.EmissivityTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ColorPicBox = New System.Windows.Forms.PictureBox
        Me.PermCheckBox = New System.Windows.Forms.CheckBox
        Me.DensityGroupBox = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.DensityTextBox = New ElectroFloControlTemplateLibrary.MyTextbox
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.pnlDGV = New System.Windows.Forms.Panel
        Me.btnClear = New System.Windows.Forms.Button
        Me.dgvProps = New System.Windows.Forms.DataGridView
        Me.clmTemp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmCp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmKx = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmKy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmKz = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnPaste = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ThermalGroupBox.SuspendLayout()
        Me.TransientGroupBox.SuspendLayout()
        Me.OrthoPanel.SuspendLayout()
        Me.ElectricGroupBox.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MatGroupBox.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.ColorGroupBox.SuspendLayout()
        CType(Me.ColorPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DensityGroupBox.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.pnlDGV.SuspendLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cbomat
        '
        Me.Cbomat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Cbomat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Cbomat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbomat.FormattingEnabled = True
        Me.Cbomat.Location = New System.Drawing.Point(19, 72)
        Me.Cbomat.Name = "Cbomat"
        Me.Cbomat.Size = New System.Drawing.Size(241, 21)
        Me.Cbomat.Sorted = True
        Me.Cbomat.TabIndex = 7
        Me.Cbomat.TabStop = False
        '
        'RhoTextBox
        '
        Me.RhoTextBox.Location = New System.Drawing.Point(62, 18)
        Me.RhoTextBox.Name = "RhoTextBox"
        Me.RhoTextBox.Size = New System.Drawing.Size(92, 20)
        Me.RhoTextBox.TabIndex = 0
        Me.RhoTextBox.Text = "1"
        '
        'CpTextBox
        '
        Me.CpTextBox.Location = New System.Drawing.Point(62, 44)
        Me.CpTextBox.Name = "CpTextBox"
        Me.CpTextBox.Size = New System.Drawing.Size(92, 20)
        Me.CpTextBox.TabIndex = 1
        Me.CpTextBox.Text = "1"
        '
        'KxTextBox
        '
        Me.KxTextBox.Location = New System.Drawing.Point(72, 94)
        Me.KxTextBox.Name = "KxTextBox"
        Me.KxTextBox.Size = New System.Drawing.Size(137, 20)
        Me.KxTextBox.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Kz"
        '
        'KyTextBox
        '
        Me.KyTextBox.Location = New System.Drawing.Point(43, 3)
        Me.KyTextBox.Name = "KyTextBox"
        Me.KyTextBox.Size = New System.Drawing.Size(137, 20)
        Me.KyTextBox.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Ky"
        '
        'KxLabel
        '
        Me.KxLabel.AutoSize = True
        Me.KxLabel.Location = New System.Drawing.Point(41, 97)
        Me.KxLabel.Name = "KxLabel"
        Me.KxLabel.Size = New System.Drawing.Size(14, 13)
        Me.KxLabel.TabIndex = 5
        Me.KxLabel.Text = "K"
        '
        'KzTextBox
        '
        Me.KzTextBox.Location = New System.Drawing.Point(43, 29)
        Me.KzTextBox.Name = "KzTextBox"
        Me.KzTextBox.Size = New System.Drawing.Size(137, 20)
        Me.KzTextBox.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Cp"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Rho"
        '
        'ThermalGroupBox
        '
        Me.ThermalGroupBox.BackColor = System.Drawing.Color.White
        Me.ThermalGroupBox.Controls.Add(Me.Label8)
        Me.ThermalGroupBox.Controls.Add(Me.TransientGroupBox)
        Me.ThermalGroupBox.Controls.Add(Me.OrthoPanel)
        Me.ThermalGroupBox.Controls.Add(Me.KxLabel)
        Me.ThermalGroupBox.Controls.Add(Me.KxTextBox)
        Me.ThermalGroupBox.Location = New System.Drawing.Point(2, 4)
        Me.ThermalGroupBox.Name = "ThermalGroupBox"
        Me.ThermalGroupBox.Size = New System.Drawing.Size(282, 188)
        Me.ThermalGroupBox.TabIndex = 0
        Me.ThermalGroupBox.TabStop = False
        Me.ThermalGroupBox.Text = "Thermal Properties"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(215, 97)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "W/m-K"
        '
        'TransientGroupBox
        '
        Me.TransientGroupBox.Controls.Add(Me.Label15)
        Me.TransientGroupBox.Controls.Add(Me.Label11)
        Me.TransientGroupBox.Controls.Add(Me.Label5)
        Me.TransientGroupBox.Controls.Add(Me.Label7)
        Me.TransientGroupBox.Controls.Add(Me.CpTextBox)
        Me.TransientGroupBox.Controls.Add(Me.RhoTextBox)
        Me.TransientGroupBox.Location = New System.Drawing.Point(10, 19)
        Me.TransientGroupBox.Name = "TransientGroupBox"
        Me.TransientGroupBox.Size = New System.Drawing.Size(266, 69)
        Me.TransientGroupBox.TabIndex = 0
        Me.TransientGroupBox.TabStop = False
        Me.TransientGroupBox.Text = "Transient Properties (not used in steady state)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(160, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(38, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "kg/m3"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(160, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "J/kg-C"
        '
        'OrthoPanel
        '
        Me.OrthoPanel.Controls.Add(Me.KzTextBox)
        Me.OrthoPanel.Controls.Add(Me.Label9)
        Me.OrthoPanel.Controls.Add(Me.KyTextBox)
        Me.OrthoPanel.Controls.Add(Me.Label10)
        Me.OrthoPanel.Enabled = False
        Me.OrthoPanel.Location = New System.Drawing.Point(29, 117)
        Me.OrthoPanel.Name = "OrthoPanel"
        Me.OrthoPanel.Size = New System.Drawing.Size(194, 58)
        Me.OrthoPanel.TabIndex = 2
        '
        'AlphaTextBox
        '
        Me.AlphaTextBox.Location = New System.Drawing.Point(54, 80)
        Me.AlphaTextBox.Name = "AlphaTextBox"
        Me.AlphaTextBox.Size = New System.Drawing.Size(109, 20)
        Me.AlphaTextBox.TabIndex = 1
        '
        'ElecRhoTextBox
        '
        Me.ElecRhoTextBox.Location = New System.Drawing.Point(54, 54)
        Me.ElecRhoTextBox.Name = "ElecRhoTextBox"
        Me.ElecRhoTextBox.Size = New System.Drawing.Size(109, 20)
        Me.ElecRhoTextBox.TabIndex = 0
        Me.ElecRhoTextBox.Text = "1"
        '
        'TrefTextBox
        '
        Me.TrefTextBox.Location = New System.Drawing.Point(54, 106)
        Me.TrefTextBox.Name = "TrefTextBox"
        Me.TrefTextBox.Size = New System.Drawing.Size(109, 20)
        Me.TrefTextBox.TabIndex = 2
        Me.TrefTextBox.Text = "20"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(22, 109)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Tref"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 13)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "rho"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Symbol", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Label13.Location = New System.Drawing.Point(32, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "a"
        '
        'ElectricGroupBox
        '
        Me.ElectricGroupBox.BackColor = System.Drawing.Color.White
        Me.ElectricGroupBox.Controls.Add(Me.Label18)
        Me.ElectricGroupBox.Controls.Add(Me.Label17)
        Me.ElectricGroupBox.Controls.Add(Me.PictureBox1)
        Me.ElectricGroupBox.Controls.Add(Me.Label13)
        Me.ElectricGroupBox.Controls.Add(Me.Label12)
        Me.ElectricGroupBox.Controls.Add(Me.Label14)
        Me.ElectricGroupBox.Controls.Add(Me.TrefTextBox)
        Me.ElectricGroupBox.Controls.Add(Me.ElecRhoTextBox)
        Me.ElectricGroupBox.Controls.Add(Me.AlphaTextBox)
        Me.ElectricGroupBox.Location = New System.Drawing.Point(3, 198)
        Me.ElectricGroupBox.Name = "ElectricGroupBox"
        Me.ElectricGroupBox.Size = New System.Drawing.Size(282, 142)
        Me.ElectricGroupBox.TabIndex = 1
        Me.ElectricGroupBox.TabStop = False
        Me.ElectricGroupBox.Text = "Electrical Properties"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(169, 109)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(40, 13)
        Me.Label18.TabIndex = 54
        Me.Label18.Text = "Celsius"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(169, 57)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "ohm-m"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = My.Resources.Resources.FncElec
        Me.PictureBox1.Location = New System.Drawing.Point(40, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(203, 29)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'MatGroupBox
        '
        Me.MatGroupBox.BackColor = System.Drawing.Color.White
        Me.MatGroupBox.Controls.Add(Me.CreateButton)
        Me.MatGroupBox.Controls.Add(Me.NameTextBox)
        Me.MatGroupBox.Controls.Add(Me.Label2)
        Me.MatGroupBox.Controls.Add(Me.GroupBox5)
        Me.MatGroupBox.Controls.Add(Me.GroupBox4)
        Me.MatGroupBox.Controls.Add(Me.Cbomat)
        Me.MatGroupBox.Controls.Add(Me.Label1)
        Me.MatGroupBox.Location = New System.Drawing.Point(8, 4)
        Me.MatGroupBox.Name = "MatGroupBox"
        Me.MatGroupBox.Size = New System.Drawing.Size(282, 259)
        Me.MatGroupBox.TabIndex = 0
        Me.MatGroupBox.TabStop = False
        Me.MatGroupBox.Text = "Material Identification"
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(82, 19)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(118, 23)
        Me.CreateButton.TabIndex = 73
        Me.CreateButton.TabStop = False
        Me.CreateButton.Text = "Go to Create Mode"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(57, 104)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(203, 20)
        Me.NameTextBox.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(16, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Name"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.White
        Me.GroupBox5.Controls.Add(Me.OrthoRadioButton)
        Me.GroupBox5.Controls.Add(Me.IsoRadioButton)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 200)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(254, 52)
        Me.GroupBox5.TabIndex = 66
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Dir. Dependence"
        '
        'OrthoRadioButton
        '
        Me.OrthoRadioButton.AutoSize = True
        Me.OrthoRadioButton.Location = New System.Drawing.Point(161, 21)
        Me.OrthoRadioButton.Name = "OrthoRadioButton"
        Me.OrthoRadioButton.Size = New System.Drawing.Size(77, 17)
        Me.OrthoRadioButton.TabIndex = 1
        Me.OrthoRadioButton.Text = "Orthotropic"
        Me.OrthoRadioButton.UseVisualStyleBackColor = True
        '
        'IsoRadioButton
        '
        Me.IsoRadioButton.AutoSize = True
        Me.IsoRadioButton.Checked = True
        Me.IsoRadioButton.Location = New System.Drawing.Point(36, 21)
        Me.IsoRadioButton.Name = "IsoRadioButton"
        Me.IsoRadioButton.Size = New System.Drawing.Size(65, 17)
        Me.IsoRadioButton.TabIndex = 0
        Me.IsoRadioButton.TabStop = True
        Me.IsoRadioButton.Text = "Isotropic"
        Me.IsoRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.White
        Me.GroupBox4.Controls.Add(Me.VariableRadioButton)
        Me.GroupBox4.Controls.Add(Me.ConstantRadioButton)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 142)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(254, 52)
        Me.GroupBox4.TabIndex = 66
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Temp Dependence"
        '
        'VariableRadioButton
        '
        Me.VariableRadioButton.AutoSize = True
        Me.VariableRadioButton.Location = New System.Drawing.Point(161, 21)
        Me.VariableRadioButton.Name = "VariableRadioButton"
        Me.VariableRadioButton.Size = New System.Drawing.Size(63, 17)
        Me.VariableRadioButton.TabIndex = 1
        Me.VariableRadioButton.Text = "Variable"
        Me.VariableRadioButton.UseVisualStyleBackColor = True
        '
        'ConstantRadioButton
        '
        Me.ConstantRadioButton.AutoSize = True
        Me.ConstantRadioButton.Checked = True
        Me.ConstantRadioButton.Location = New System.Drawing.Point(36, 21)
        Me.ConstantRadioButton.Name = "ConstantRadioButton"
        Me.ConstantRadioButton.Size = New System.Drawing.Size(67, 17)
        Me.ConstantRadioButton.TabIndex = 0
        Me.ConstantRadioButton.TabStop = True
        Me.ConstantRadioButton.Text = "Constant"
        Me.ConstantRadioButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(18, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 65
        Me.Label1.Text = "Material Name"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(169, 104)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 68
        Me.CloseButton.TabStop = False
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(20, 104)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(107, 27)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.TabStop = False
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(59, 137)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(173, 27)
        Me.DeleteButton.TabIndex = 67
        Me.DeleteButton.TabStop = False
        Me.DeleteButton.Text = "Delete Unused Materials"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSize = True
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.ColorGroupBox)
        Me.BottomPanel.Controls.Add(Me.PermCheckBox)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.DeleteButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(6, 619)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(286, 167)
        Me.BottomPanel.TabIndex = 2
        '
        'ColorGroupBox
        '
        Me.ColorGroupBox.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox.Controls.Add(Me.EmissivityTextBox)
        Me.ColorGroupBox.Controls.Add(Me.Label6)
        Me.ColorGroupBox.Controls.Add(Me.Label4)
        Me.ColorGroupBox.Controls.Add(Me.ColorPicBox)
        Me.ColorGroupBox.Location = New System.Drawing.Point(2, 3)
        Me.ColorGroupBox.Name = "ColorGroupBox"
        Me.ColorGroupBox.Size = New System.Drawing.Size(281, 72)
        Me.ColorGroupBox.TabIndex = 0
        Me.ColorGroupBox.TabStop = False
        Me.ColorGroupBox.Text = "Emissivity / Color"
        '
        'EmissivityTextBox
        '
        Me.EmissivityTextBox.Location = New System.Drawing.Point(99, 16)
        Me.EmissivityTextBox.Name = "EmissivityTextBox"
        Me.EmissivityTextBox.Size = New System.Drawing.Size(106, 20)
        Me.EmissivityTextBox.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(41, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Emissivity"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(52, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Color"
        '
        'ColorPicBox
        '
        Me.ColorPicBox.BackColor = System.Drawing.Color.Silver
        Me.ColorPicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorPicBox.Location = New System.Drawing.Point(100, 44)
        Me.ColorPicBox.Name = "ColorPicBox"
        Me.ColorPicBox.Size = New System.Drawing.Size(101, 18)
        Me.ColorPicBox.TabIndex = 2
        Me.ColorPicBox.TabStop = False
        '
        'PermCheckBox
        '
        Me.PermCheckBox.AutoSize = True
        Me.PermCheckBox.Location = New System.Drawing.Point(20, 81)
        Me.PermCheckBox.Name = "PermCheckBox"
        Me.PermCheckBox.Size = New System.Drawing.Size(107, 17)
        Me.PermCheckBox.TabIndex = 73
        Me.PermCheckBox.TabStop = False
        Me.PermCheckBox.Text = "Make Permanent"
        Me.PermCheckBox.UseVisualStyleBackColor = True
        '
        'DensityGroupBox
        '
        Me.DensityGroupBox.BackColor = System.Drawing.Color.White
        Me.DensityGroupBox.Controls.Add(Me.Label16)
        Me.DensityGroupBox.Controls.Add(Me.Label3)
        Me.DensityGroupBox.Controls.Add(Me.DensityTextBox)
        Me.DensityGroupBox.Location = New System.Drawing.Point(307, 183)
        Me.DensityGroupBox.Name = "DensityGroupBox"
        Me.DensityGroupBox.Size = New System.Drawing.Size(282, 50)
        Me.DensityGroupBox.TabIndex = 46
        Me.DensityGroupBox.TabStop = False
        Me.DensityGroupBox.Text = "Density"
        Me.DensityGroupBox.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(169, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 55
        Me.Label16.Text = "kg/m3"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Rho"
        '
        'DensityTextBox
        '
        Me.DensityTextBox.Location = New System.Drawing.Point(74, 19)
        Me.DensityTextBox.Name = "DensityTextBox"
        Me.DensityTextBox.Size = New System.Drawing.Size(89, 20)
        Me.DensityTextBox.TabIndex = 6
        Me.DensityTextBox.TabStop = False
        '
        'TopPanel
        '
        Me.TopPanel.AutoSize = True
        Me.TopPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TopPanel.Controls.Add(Me.pnlDGV)
        Me.TopPanel.Controls.Add(Me.DensityGroupBox)
        Me.TopPanel.Controls.Add(Me.ThermalGroupBox)
        Me.TopPanel.Controls.Add(Me.ElectricGroupBox)
        Me.TopPanel.Location = New System.Drawing.Point(5, 269)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(592, 343)
        Me.TopPanel.TabIndex = 1
        '
        'pnlDGV
        '
        Me.pnlDGV.Controls.Add(Me.btnClear)
        Me.pnlDGV.Controls.Add(Me.dgvProps)
        Me.pnlDGV.Controls.Add(Me.btnPaste)
        Me.pnlDGV.Location = New System.Drawing.Point(302, 4)
        Me.pnlDGV.Name = "pnlDGV"
        Me.pnlDGV.Size = New System.Drawing.Size(287, 182)
        Me.pnlDGV.TabIndex = 90
        Me.pnlDGV.Visible = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClear.Location = New System.Drawing.Point(156, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 100
        Me.btnClear.TabStop = False
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'dgvProps
        '
        Me.dgvProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTemp, Me.clmCp, Me.clmKx, Me.clmKy, Me.clmKz})
        Me.dgvProps.Location = New System.Drawing.Point(4, 27)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 10
        Me.dgvProps.Size = New System.Drawing.Size(279, 150)
        Me.dgvProps.TabIndex = 98
        '
        'clmTemp
        '
        Me.clmTemp.HeaderText = "Temp"
        Me.clmTemp.Name = "clmTemp"
        Me.clmTemp.Width = 80
        '
        'clmCp
        '
        Me.clmCp.HeaderText = "Cp"
        Me.clmCp.Name = "clmCp"
        Me.clmCp.Width = 65
        '
        'clmKx
        '
        Me.clmKx.HeaderText = "Kx"
        Me.clmKx.Name = "clmKx"
        Me.clmKx.Width = 60
        '
        'clmKy
        '
        Me.clmKy.HeaderText = "Ky"
        Me.clmKy.Name = "clmKy"
        Me.clmKy.Width = 60
        '
        'clmKz
        '
        Me.clmKz.HeaderText = "Kz"
        Me.clmKz.Name = "clmKz"
        Me.clmKz.Width = 60
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPaste.Location = New System.Drawing.Point(224, 3)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 99
        Me.btnPaste.TabStop = False
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'formUmat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.MatGroupBox)
        Me.HelpProvider1.SetHelpKeyword(Me, "user-defined materials")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formUmat"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(658, 790)
        Me.ThermalGroupBox.ResumeLayout(False)
        Me.ThermalGroupBox.PerformLayout()
        Me.TransientGroupBox.ResumeLayout(False)
        Me.TransientGroupBox.PerformLayout()
        Me.OrthoPanel.ResumeLayout(False)
        Me.OrthoPanel.PerformLayout()
        Me.ElectricGroupBox.ResumeLayout(False)
        Me.ElectricGroupBox.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MatGroupBox.ResumeLayout(False)
        Me.MatGroupBox.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.ColorGroupBox.ResumeLayout(False)
        Me.ColorGroupBox.PerformLayout()
        CType(Me.ColorPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DensityGroupBox.ResumeLayout(False)
        Me.DensityGroupBox.PerformLayout()
        Me.TopPanel.ResumeLayout(False)
        Me.pnlDGV.ResumeLayout(False)
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents RhoTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents CpTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents KxTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents KyTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents KxLabel As System.Windows.Forms.Label
    Friend WithEvents KzTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ThermalGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AlphaTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents ElecRhoTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents TrefTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ElectricGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MatGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents VariableRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ConstantRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents OrthoRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents IsoRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents DensityGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DensityTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OrthoPanel As System.Windows.Forms.Panel
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents PermCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NameTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents TransientGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ColorGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColorPicBox As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents EmissivityTextBox As ElectroFloControlTemplateLibrary.MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents pnlDGV As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dgvProps As System.Windows.Forms.DataGridView
    Friend WithEvents clmTemp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmCp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmKz As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPaste As System.Windows.Forms.Button

End Class
