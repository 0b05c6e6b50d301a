<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCorr
    Inherits System.Windows.Forms.Form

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
        Me.CreateButton = New System.Windows.Forms.Button
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CancelButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ForcedCheckBox = New System.Windows.Forms.CheckBox
        Me.NaturalCheckBox = New System.Windows.Forms.CheckBox
        Me.GeneralRadioButton = New System.Windows.Forms.RadioButton
        Me.ForcedRadioButton = New System.Windows.Forms.RadioButton
        Me.NaturalRadioButton = New System.Windows.Forms.RadioButton
        Me.cbocorrel = New System.Windows.Forms.ComboBox
        Me.AddButton = New System.Windows.Forms.Button
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.EquatPanel = New System.Windows.Forms.Panel
        Me.nPanel = New System.Windows.Forms.Panel
        Me.nTextBox = New ElectroFlo.MyTextbox
        Me.nLabel = New System.Windows.Forms.Label
        Me.LabelNatFor = New System.Windows.Forms.Label
        Me.GenLabel = New System.Windows.Forms.Label
        Me.ForLabel = New System.Windows.Forms.Label
        Me.NatLabel = New System.Windows.Forms.Label
        Me.ConstantsPanel = New System.Windows.Forms.Panel
        Me.ForcedGroupBox = New System.Windows.Forms.GroupBox
        Me.ForPanel = New System.Windows.Forms.Panel
        Me.forc5TextBox = New ElectroFlo.MyTextbox
        Me.Label10 = New System.Windows.Forms.Label
        Me.forc3TextBox = New ElectroFlo.MyTextbox
        Me.Label11 = New System.Windows.Forms.Label
        Me.forc6TextBox = New ElectroFlo.MyTextbox
        Me.Label13 = New System.Windows.Forms.Label
        Me.forc4TextBox = New ElectroFlo.MyTextbox
        Me.Label14 = New System.Windows.Forms.Label
        Me.forc1TextBox = New ElectroFlo.MyTextbox
        Me.Label12 = New System.Windows.Forms.Label
        Me.forc2TextBox = New ElectroFlo.MyTextbox
        Me.Label15 = New System.Windows.Forms.Label
        Me.forc0TextBox = New ElectroFlo.MyTextbox
        Me.Label16 = New System.Windows.Forms.Label
        Me.NatruralGroupBox = New System.Windows.Forms.GroupBox
        Me.NatPanel = New System.Windows.Forms.Panel
        Me.natc5TextBox = New ElectroFlo.MyTextbox
        Me.Label8 = New System.Windows.Forms.Label
        Me.natc3TextBox = New ElectroFlo.MyTextbox
        Me.Label6 = New System.Windows.Forms.Label
        Me.natc6TextBox = New ElectroFlo.MyTextbox
        Me.Label9 = New System.Windows.Forms.Label
        Me.natc4TextBox = New ElectroFlo.MyTextbox
        Me.Label7 = New System.Windows.Forms.Label
        Me.natc2TextBox = New ElectroFlo.MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.natc1TextBox = New ElectroFlo.MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.natC0TextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.EquatPanel.SuspendLayout()
        Me.nPanel.SuspendLayout()
        Me.ConstantsPanel.SuspendLayout()
        Me.ForcedGroupBox.SuspendLayout()
        Me.ForPanel.SuspendLayout()
        Me.NatruralGroupBox.SuspendLayout()
        Me.NatPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(87, 5)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(125, 23)
        Me.CreateButton.TabIndex = 88
        Me.CreateButton.Text = "Create New Correlation"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(80, 70)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 87
        Me.NameTextBox.Text = "Correl_1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(37, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 84
        Me.Label1.Text = "Correlation Name"
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CancelButton.Location = New System.Drawing.Point(158, 35)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(93, 27)
        Me.CancelButton.TabIndex = 82
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(9, 35)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 81
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(193, 70)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(76, 20)
        Me.DeleteButton.TabIndex = 80
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.ForcedCheckBox)
        Me.GroupBox1.Controls.Add(Me.NaturalCheckBox)
        Me.GroupBox1.Controls.Add(Me.GeneralRadioButton)
        Me.GroupBox1.Controls.Add(Me.ForcedRadioButton)
        Me.GroupBox1.Controls.Add(Me.NaturalRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 113)
        Me.GroupBox1.TabIndex = 79
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Correlation Type"
        '
        'ForcedCheckBox
        '
        Me.ForcedCheckBox.AutoSize = True
        Me.ForcedCheckBox.Enabled = False
        Me.ForcedCheckBox.Location = New System.Drawing.Point(156, 88)
        Me.ForcedCheckBox.Name = "ForcedCheckBox"
        Me.ForcedCheckBox.Size = New System.Drawing.Size(59, 17)
        Me.ForcedCheckBox.TabIndex = 1
        Me.ForcedCheckBox.Text = "Forced"
        Me.ForcedCheckBox.UseVisualStyleBackColor = True
        '
        'NaturalCheckBox
        '
        Me.NaturalCheckBox.AutoSize = True
        Me.NaturalCheckBox.Enabled = False
        Me.NaturalCheckBox.Location = New System.Drawing.Point(72, 88)
        Me.NaturalCheckBox.Name = "NaturalCheckBox"
        Me.NaturalCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.NaturalCheckBox.TabIndex = 1
        Me.NaturalCheckBox.Text = "Natural"
        Me.NaturalCheckBox.UseVisualStyleBackColor = True
        '
        'GeneralRadioButton
        '
        Me.GeneralRadioButton.AutoSize = True
        Me.GeneralRadioButton.Location = New System.Drawing.Point(52, 65)
        Me.GeneralRadioButton.Name = "GeneralRadioButton"
        Me.GeneralRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.GeneralRadioButton.TabIndex = 0
        Me.GeneralRadioButton.Text = "General"
        Me.GeneralRadioButton.UseVisualStyleBackColor = True
        '
        'ForcedRadioButton
        '
        Me.ForcedRadioButton.AutoSize = True
        Me.ForcedRadioButton.Location = New System.Drawing.Point(52, 42)
        Me.ForcedRadioButton.Name = "ForcedRadioButton"
        Me.ForcedRadioButton.Size = New System.Drawing.Size(115, 17)
        Me.ForcedRadioButton.TabIndex = 0
        Me.ForcedRadioButton.Text = "Forced Convection"
        Me.ForcedRadioButton.UseVisualStyleBackColor = True
        '
        'NaturalRadioButton
        '
        Me.NaturalRadioButton.AutoSize = True
        Me.NaturalRadioButton.Checked = True
        Me.NaturalRadioButton.Location = New System.Drawing.Point(52, 19)
        Me.NaturalRadioButton.Name = "NaturalRadioButton"
        Me.NaturalRadioButton.Size = New System.Drawing.Size(116, 17)
        Me.NaturalRadioButton.TabIndex = 0
        Me.NaturalRadioButton.TabStop = True
        Me.NaturalRadioButton.Text = "Natural Convection"
        Me.NaturalRadioButton.UseVisualStyleBackColor = True
        '
        'cbocorrel
        '
        Me.cbocorrel.FormattingEnabled = True
        Me.cbocorrel.Location = New System.Drawing.Point(109, 37)
        Me.cbocorrel.Name = "cbocorrel"
        Me.cbocorrel.Size = New System.Drawing.Size(170, 21)
        Me.cbocorrel.Sorted = True
        Me.cbocorrel.TabIndex = 78
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddButton.Location = New System.Drawing.Point(9, 6)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(242, 23)
        Me.AddButton.TabIndex = 89
        Me.AddButton.Text = "Add Correlation to User Library"
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSize = True
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.AddButton)
        Me.BottomPanel.Controls.Add(Me.CancelButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(18, 565)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(254, 65)
        Me.BottomPanel.TabIndex = 90
        '
        'EquatPanel
        '
        Me.EquatPanel.AutoSize = True
        Me.EquatPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.EquatPanel.Controls.Add(Me.nPanel)
        Me.EquatPanel.Controls.Add(Me.GenLabel)
        Me.EquatPanel.Controls.Add(Me.ForLabel)
        Me.EquatPanel.Controls.Add(Me.NatLabel)
        Me.EquatPanel.Location = New System.Drawing.Point(27, 219)
        Me.EquatPanel.Name = "EquatPanel"
        Me.EquatPanel.Size = New System.Drawing.Size(240, 72)
        Me.EquatPanel.TabIndex = 91
        '
        'nPanel
        '
        Me.nPanel.Controls.Add(Me.nTextBox)
        Me.nPanel.Controls.Add(Me.nLabel)
        Me.nPanel.Controls.Add(Me.LabelNatFor)
        Me.nPanel.Location = New System.Drawing.Point(28, 22)
        Me.nPanel.Name = "nPanel"
        Me.nPanel.Size = New System.Drawing.Size(186, 47)
        Me.nPanel.TabIndex = 3
        Me.nPanel.Visible = False
        '
        'nTextBox
        '
        Me.nTextBox.Location = New System.Drawing.Point(53, 25)
        Me.nTextBox.Name = "nTextBox"
        Me.nTextBox.Size = New System.Drawing.Size(100, 20)
        Me.nTextBox.TabIndex = 2
        '
        'nLabel
        '
        Me.nLabel.AutoSize = True
        Me.nLabel.Location = New System.Drawing.Point(34, 28)
        Me.nLabel.Name = "nLabel"
        Me.nLabel.Size = New System.Drawing.Size(13, 13)
        Me.nLabel.TabIndex = 1
        Me.nLabel.Text = "n"
        '
        'LabelNatFor
        '
        Me.LabelNatFor.AutoSize = True
        Me.LabelNatFor.Location = New System.Drawing.Point(7, 5)
        Me.LabelNatFor.Name = "LabelNatFor"
        Me.LabelNatFor.Size = New System.Drawing.Size(172, 13)
        Me.LabelNatFor.TabIndex = 0
        Me.LabelNatFor.Text = "Nu ^ n = Nu_nat ^ n + Nu_forc ^ n"
        '
        'GenLabel
        '
        Me.GenLabel.AutoSize = True
        Me.GenLabel.Location = New System.Drawing.Point(6, 6)
        Me.GenLabel.Name = "GenLabel"
        Me.GenLabel.Size = New System.Drawing.Size(231, 13)
        Me.GenLabel.TabIndex = 0
        Me.GenLabel.Text = "Nu = C0 + C1 * R ^ C2 (C3 + C4 * Pr ^ C5) ^ C6"
        Me.GenLabel.Visible = False
        '
        'ForLabel
        '
        Me.ForLabel.AutoSize = True
        Me.ForLabel.Location = New System.Drawing.Point(45, 6)
        Me.ForLabel.Name = "ForLabel"
        Me.ForLabel.Size = New System.Drawing.Size(140, 13)
        Me.ForLabel.TabIndex = 0
        Me.ForLabel.Text = "Nu = C0 * Re ^ C1 * Pr ^ C2"
        Me.ForLabel.Visible = False
        '
        'NatLabel
        '
        Me.NatLabel.AutoSize = True
        Me.NatLabel.Location = New System.Drawing.Point(74, 6)
        Me.NatLabel.Name = "NatLabel"
        Me.NatLabel.Size = New System.Drawing.Size(95, 13)
        Me.NatLabel.TabIndex = 0
        Me.NatLabel.Text = "Nu = C0 * Ra ^ C1"
        '
        'ConstantsPanel
        '
        Me.ConstantsPanel.AutoSize = True
        Me.ConstantsPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ConstantsPanel.Controls.Add(Me.ForcedGroupBox)
        Me.ConstantsPanel.Controls.Add(Me.NatruralGroupBox)
        Me.ConstantsPanel.Location = New System.Drawing.Point(8, 300)
        Me.ConstantsPanel.Name = "ConstantsPanel"
        Me.ConstantsPanel.Size = New System.Drawing.Size(277, 256)
        Me.ConstantsPanel.TabIndex = 92
        '
        'ForcedGroupBox
        '
        Me.ForcedGroupBox.BackColor = System.Drawing.Color.White
        Me.ForcedGroupBox.Controls.Add(Me.ForPanel)
        Me.ForcedGroupBox.Controls.Add(Me.forc1TextBox)
        Me.ForcedGroupBox.Controls.Add(Me.Label12)
        Me.ForcedGroupBox.Controls.Add(Me.forc2TextBox)
        Me.ForcedGroupBox.Controls.Add(Me.Label15)
        Me.ForcedGroupBox.Controls.Add(Me.forc0TextBox)
        Me.ForcedGroupBox.Controls.Add(Me.Label16)
        Me.ForcedGroupBox.Location = New System.Drawing.Point(3, 132)
        Me.ForcedGroupBox.Name = "ForcedGroupBox"
        Me.ForcedGroupBox.Size = New System.Drawing.Size(271, 121)
        Me.ForcedGroupBox.TabIndex = 79
        Me.ForcedGroupBox.TabStop = False
        Me.ForcedGroupBox.Text = "Forced Convection Correlation Constants"
        Me.ForcedGroupBox.Visible = False
        '
        'ForPanel
        '
        Me.ForPanel.Controls.Add(Me.forc5TextBox)
        Me.ForPanel.Controls.Add(Me.Label10)
        Me.ForPanel.Controls.Add(Me.forc3TextBox)
        Me.ForPanel.Controls.Add(Me.Label11)
        Me.ForPanel.Controls.Add(Me.forc6TextBox)
        Me.ForPanel.Controls.Add(Me.Label13)
        Me.ForPanel.Controls.Add(Me.forc4TextBox)
        Me.ForPanel.Controls.Add(Me.Label14)
        Me.ForPanel.Location = New System.Drawing.Point(7, 65)
        Me.ForPanel.Name = "ForPanel"
        Me.ForPanel.Size = New System.Drawing.Size(257, 55)
        Me.ForPanel.TabIndex = 17
        '
        'forc5TextBox
        '
        Me.forc5TextBox.Location = New System.Drawing.Point(31, 29)
        Me.forc5TextBox.Name = "forc5TextBox"
        Me.forc5TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc5TextBox.TabIndex = 11
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "C5"
        '
        'forc3TextBox
        '
        Me.forc3TextBox.Location = New System.Drawing.Point(31, 3)
        Me.forc3TextBox.Name = "forc3TextBox"
        Me.forc3TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc3TextBox.TabIndex = 15
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "C3"
        '
        'forc6TextBox
        '
        Me.forc6TextBox.Location = New System.Drawing.Point(163, 29)
        Me.forc6TextBox.Name = "forc6TextBox"
        Me.forc6TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc6TextBox.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(137, 32)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "C6"
        '
        'forc4TextBox
        '
        Me.forc4TextBox.Location = New System.Drawing.Point(163, 3)
        Me.forc4TextBox.Name = "forc4TextBox"
        Me.forc4TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc4TextBox.TabIndex = 16
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(137, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "C4"
        '
        'forc1TextBox
        '
        Me.forc1TextBox.Location = New System.Drawing.Point(170, 16)
        Me.forc1TextBox.Name = "forc1TextBox"
        Me.forc1TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc1TextBox.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(144, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "C1"
        '
        'forc2TextBox
        '
        Me.forc2TextBox.Location = New System.Drawing.Point(104, 42)
        Me.forc2TextBox.Name = "forc2TextBox"
        Me.forc2TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc2TextBox.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(78, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(20, 13)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "C2"
        '
        'forc0TextBox
        '
        Me.forc0TextBox.Location = New System.Drawing.Point(38, 16)
        Me.forc0TextBox.Name = "forc0TextBox"
        Me.forc0TextBox.Size = New System.Drawing.Size(88, 20)
        Me.forc0TextBox.TabIndex = 12
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(12, 19)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "C0"
        '
        'NatruralGroupBox
        '
        Me.NatruralGroupBox.BackColor = System.Drawing.Color.White
        Me.NatruralGroupBox.Controls.Add(Me.NatPanel)
        Me.NatruralGroupBox.Controls.Add(Me.natc1TextBox)
        Me.NatruralGroupBox.Controls.Add(Me.Label4)
        Me.NatruralGroupBox.Controls.Add(Me.natC0TextBox)
        Me.NatruralGroupBox.Controls.Add(Me.Label2)
        Me.NatruralGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.NatruralGroupBox.Name = "NatruralGroupBox"
        Me.NatruralGroupBox.Size = New System.Drawing.Size(271, 123)
        Me.NatruralGroupBox.TabIndex = 79
        Me.NatruralGroupBox.TabStop = False
        Me.NatruralGroupBox.Text = "Natural Convection Correlation Constants"
        '
        'NatPanel
        '
        Me.NatPanel.Controls.Add(Me.natc5TextBox)
        Me.NatPanel.Controls.Add(Me.Label8)
        Me.NatPanel.Controls.Add(Me.natc3TextBox)
        Me.NatPanel.Controls.Add(Me.Label6)
        Me.NatPanel.Controls.Add(Me.natc6TextBox)
        Me.NatPanel.Controls.Add(Me.Label9)
        Me.NatPanel.Controls.Add(Me.natc4TextBox)
        Me.NatPanel.Controls.Add(Me.Label7)
        Me.NatPanel.Controls.Add(Me.natc2TextBox)
        Me.NatPanel.Controls.Add(Me.Label5)
        Me.NatPanel.Location = New System.Drawing.Point(7, 43)
        Me.NatPanel.Name = "NatPanel"
        Me.NatPanel.Size = New System.Drawing.Size(257, 79)
        Me.NatPanel.TabIndex = 3
        '
        'natc5TextBox
        '
        Me.natc5TextBox.Location = New System.Drawing.Point(163, 28)
        Me.natc5TextBox.Name = "natc5TextBox"
        Me.natc5TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc5TextBox.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(137, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "C5"
        '
        'natc3TextBox
        '
        Me.natc3TextBox.Location = New System.Drawing.Point(163, 2)
        Me.natc3TextBox.Name = "natc3TextBox"
        Me.natc3TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc3TextBox.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(137, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "C3"
        '
        'natc6TextBox
        '
        Me.natc6TextBox.Location = New System.Drawing.Point(97, 54)
        Me.natc6TextBox.Name = "natc6TextBox"
        Me.natc6TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc6TextBox.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(71, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "C6"
        '
        'natc4TextBox
        '
        Me.natc4TextBox.Location = New System.Drawing.Point(31, 28)
        Me.natc4TextBox.Name = "natc4TextBox"
        Me.natc4TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc4TextBox.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "C4"
        '
        'natc2TextBox
        '
        Me.natc2TextBox.Location = New System.Drawing.Point(31, 2)
        Me.natc2TextBox.Name = "natc2TextBox"
        Me.natc2TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc2TextBox.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "C2"
        '
        'natc1TextBox
        '
        Me.natc1TextBox.Location = New System.Drawing.Point(170, 19)
        Me.natc1TextBox.Name = "natc1TextBox"
        Me.natc1TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natc1TextBox.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "C1"
        '
        'natC0TextBox
        '
        Me.natC0TextBox.Location = New System.Drawing.Point(38, 19)
        Me.natC0TextBox.Name = "natC0TextBox"
        Me.natC0TextBox.Size = New System.Drawing.Size(88, 20)
        Me.natC0TextBox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "C0"
        '
        'formCorr
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(282, 724)
        Me.Controls.Add(Me.ConstantsPanel)
        Me.Controls.Add(Me.EquatPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbocorrel)
        Me.Name = "formCorr"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.EquatPanel.ResumeLayout(False)
        Me.EquatPanel.PerformLayout()
        Me.nPanel.ResumeLayout(False)
        Me.nPanel.PerformLayout()
        Me.ConstantsPanel.ResumeLayout(False)
        Me.ForcedGroupBox.ResumeLayout(False)
        Me.ForcedGroupBox.PerformLayout()
        Me.ForPanel.ResumeLayout(False)
        Me.ForPanel.PerformLayout()
        Me.NatruralGroupBox.ResumeLayout(False)
        Me.NatruralGroupBox.PerformLayout()
        Me.NatPanel.ResumeLayout(False)
        Me.NatPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbocorrel As System.Windows.Forms.ComboBox
    Friend WithEvents ForcedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NaturalCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GeneralRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ForcedRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NaturalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents EquatPanel As System.Windows.Forms.Panel
    Friend WithEvents NatLabel As System.Windows.Forms.Label
    Friend WithEvents LabelNatFor As System.Windows.Forms.Label
    Friend WithEvents GenLabel As System.Windows.Forms.Label
    Friend WithEvents ForLabel As System.Windows.Forms.Label
    Friend WithEvents nPanel As System.Windows.Forms.Panel
    Friend WithEvents nTextBox As MyTextbox
    Friend WithEvents nLabel As System.Windows.Forms.Label
    Friend WithEvents ConstantsPanel As System.Windows.Forms.Panel
    Friend WithEvents ForcedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents NatruralGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents natc5TextBox As MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents natc3TextBox As MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents natc1TextBox As MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents natc4TextBox As MyTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents natc2TextBox As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents natC0TextBox As MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents forc5TextBox As MyTextbox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents forc3TextBox As MyTextbox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents forc1TextBox As MyTextbox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents forc6TextBox As MyTextbox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents forc4TextBox As MyTextbox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents forc2TextBox As MyTextbox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents forc0TextBox As MyTextbox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents natc6TextBox As MyTextbox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ForPanel As System.Windows.Forms.Panel
    Friend WithEvents NatPanel As System.Windows.Forms.Panel
End Class
