<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formGrpAsmPrt
    Inherits ElectroFlo.ControlTemplate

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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PartRadioButton = New System.Windows.Forms.RadioButton
        Me.AssemblyRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupListBox = New System.Windows.Forms.ListBox
        Me.cboAction = New System.Windows.Forms.ComboBox
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.ModifyPanel = New System.Windows.Forms.Panel
        Me.RotatePanel = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ZCTextBox = New ElectroFlo.MyTextbox
        Me.Label32 = New System.Windows.Forms.Label
        Me.YCTextBox = New ElectroFlo.MyTextbox
        Me.Label33 = New System.Windows.Forms.Label
        Me.XCTextBox = New ElectroFlo.MyTextbox
        Me.Label34 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TwoSeventyRadioButton = New System.Windows.Forms.RadioButton
        Me.OneEightyRadioButton = New System.Windows.Forms.RadioButton
        Me.NinetyRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.ZCRadioButton = New System.Windows.Forms.RadioButton
        Me.YCRadioButton = New System.Windows.Forms.RadioButton
        Me.XCRadioButton = New System.Windows.Forms.RadioButton
        Me.MoveGroupBox = New System.Windows.Forms.GroupBox
        Me.ZMTextBox = New ElectroFlo.MyTextbox
        Me.Label35 = New System.Windows.Forms.Label
        Me.YMTextBox = New ElectroFlo.MyTextbox
        Me.Label36 = New System.Windows.Forms.Label
        Me.XMTextBox = New ElectroFlo.MyTextbox
        Me.Label37 = New System.Windows.Forms.Label
        Me.DeleteGroupBox = New System.Windows.Forms.GroupBox
        Me.chkDeleteMembers = New System.Windows.Forms.CheckBox
        Me.MirrorPanel = New System.Windows.Forms.Panel
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.MirZRadioButton = New System.Windows.Forms.RadioButton
        Me.MirYRadioButton = New System.Windows.Forms.RadioButton
        Me.MirXRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.MirVTextBox = New ElectroFlo.MyTextbox
        Me.lblMirrorDir = New System.Windows.Forms.Label
        Me.ScaleGroupBox = New System.Windows.Forms.GroupBox
        Me.XYZScaleTextBox = New ElectroFlo.MyTextbox
        Me.Label41 = New System.Windows.Forms.Label
        Me.ActionPanel = New System.Windows.Forms.Panel
        Me.CopyPanel = New System.Windows.Forms.Panel
        Me.cboCoord = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CopyBCsCheckBox = New System.Windows.Forms.CheckBox
        Me.CopiesTextBox = New ElectroFlo.MyTextbox
        Me.Label31 = New System.Windows.Forms.Label
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox
        Me.Label48 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel1.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.ModifyPanel.SuspendLayout()
        Me.RotatePanel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.MoveGroupBox.SuspendLayout()
        Me.DeleteGroupBox.SuspendLayout()
        Me.MirrorPanel.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.ScaleGroupBox.SuspendLayout()
        Me.ActionPanel.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PartRadioButton)
        Me.Panel1.Controls.Add(Me.AssemblyRadioButton)
        Me.Panel1.Controls.Add(Me.GroupRadioButton)
        Me.Panel1.Location = New System.Drawing.Point(20, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(246, 33)
        Me.Panel1.TabIndex = 0
        '
        'PartRadioButton
        '
        Me.PartRadioButton.AutoSize = True
        Me.PartRadioButton.Checked = True
        Me.PartRadioButton.Location = New System.Drawing.Point(179, 7)
        Me.PartRadioButton.Name = "PartRadioButton"
        Me.PartRadioButton.Size = New System.Drawing.Size(44, 17)
        Me.PartRadioButton.TabIndex = 0
        Me.PartRadioButton.TabStop = True
        Me.PartRadioButton.Text = "Part"
        Me.PartRadioButton.UseVisualStyleBackColor = True
        '
        'AssemblyRadioButton
        '
        Me.AssemblyRadioButton.AutoSize = True
        Me.AssemblyRadioButton.Location = New System.Drawing.Point(90, 7)
        Me.AssemblyRadioButton.Name = "AssemblyRadioButton"
        Me.AssemblyRadioButton.Size = New System.Drawing.Size(69, 17)
        Me.AssemblyRadioButton.TabIndex = 0
        Me.AssemblyRadioButton.Text = "Assembly"
        Me.AssemblyRadioButton.UseVisualStyleBackColor = True
        '
        'GroupRadioButton
        '
        Me.GroupRadioButton.AutoSize = True
        Me.GroupRadioButton.Location = New System.Drawing.Point(16, 7)
        Me.GroupRadioButton.Name = "GroupRadioButton"
        Me.GroupRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.GroupRadioButton.TabIndex = 0
        Me.GroupRadioButton.Text = "Group"
        Me.GroupRadioButton.UseVisualStyleBackColor = True
        '
        'GroupListBox
        '
        Me.GroupListBox.FormattingEnabled = True
        Me.GroupListBox.Location = New System.Drawing.Point(50, 51)
        Me.GroupListBox.Name = "GroupListBox"
        Me.GroupListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.GroupListBox.Size = New System.Drawing.Size(184, 69)
        Me.GroupListBox.Sorted = True
        Me.GroupListBox.TabIndex = 1
        '
        'cboAction
        '
        Me.cboAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAction.FormattingEnabled = True
        Me.cboAction.Items.AddRange(New Object() {"Translate", "Rotate", "Mirror", "Scale", "Delete"})
        Me.cboAction.Location = New System.Drawing.Point(69, 11)
        Me.cboAction.Name = "cboAction"
        Me.cboAction.Size = New System.Drawing.Size(121, 21)
        Me.cboAction.TabIndex = 2
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(5, 502)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(282, 50)
        Me.BottomPanel.TabIndex = 97
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 17)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 32
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 17)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 31
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'ModifyPanel
        '
        Me.ModifyPanel.AutoSize = True
        Me.ModifyPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ModifyPanel.Controls.Add(Me.RotatePanel)
        Me.ModifyPanel.Controls.Add(Me.MoveGroupBox)
        Me.ModifyPanel.Controls.Add(Me.DeleteGroupBox)
        Me.ModifyPanel.Controls.Add(Me.MirrorPanel)
        Me.ModifyPanel.Controls.Add(Me.ScaleGroupBox)
        Me.ModifyPanel.Location = New System.Drawing.Point(5, 283)
        Me.ModifyPanel.Name = "ModifyPanel"
        Me.ModifyPanel.Size = New System.Drawing.Size(1316, 213)
        Me.ModifyPanel.TabIndex = 98
        '
        'RotatePanel
        '
        Me.RotatePanel.AutoSize = True
        Me.RotatePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RotatePanel.Controls.Add(Me.GroupBox3)
        Me.RotatePanel.Controls.Add(Me.GroupBox4)
        Me.RotatePanel.Controls.Add(Me.GroupBox9)
        Me.RotatePanel.Location = New System.Drawing.Point(275, 8)
        Me.RotatePanel.Name = "RotatePanel"
        Me.RotatePanel.Size = New System.Drawing.Size(264, 202)
        Me.RotatePanel.TabIndex = 76
        Me.RotatePanel.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.ZCTextBox)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.YCTextBox)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.XCTextBox)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 58)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(261, 86)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Center"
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
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(69, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(14, 13)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "Z"
        '
        'YCTextBox
        '
        Me.YCTextBox.Location = New System.Drawing.Point(124, 35)
        Me.YCTextBox.Name = "YCTextBox"
        Me.YCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.YCTextBox.TabIndex = 1
        Me.YCTextBox.Text = "0"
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
        'XCTextBox
        '
        Me.XCTextBox.Location = New System.Drawing.Point(124, 13)
        Me.XCTextBox.Name = "XCTextBox"
        Me.XCTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XCTextBox.TabIndex = 1
        Me.XCTextBox.Text = "0"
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
        Me.GroupBox4.Controls.Add(Me.TwoSeventyRadioButton)
        Me.GroupBox4.Controls.Add(Me.OneEightyRadioButton)
        Me.GroupBox4.Controls.Add(Me.NinetyRadioButton)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 150)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox4.TabIndex = 59
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "R-Angle in Degrees"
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
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.White
        Me.GroupBox9.Controls.Add(Me.ZCRadioButton)
        Me.GroupBox9.Controls.Add(Me.YCRadioButton)
        Me.GroupBox9.Controls.Add(Me.XCRadioButton)
        Me.GroupBox9.Location = New System.Drawing.Point(0, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(261, 49)
        Me.GroupBox9.TabIndex = 59
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "R-Center Axis"
        '
        'ZCRadioButton
        '
        Me.ZCRadioButton.AutoSize = True
        Me.ZCRadioButton.Checked = True
        Me.ZCRadioButton.Location = New System.Drawing.Point(204, 22)
        Me.ZCRadioButton.Name = "ZCRadioButton"
        Me.ZCRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZCRadioButton.TabIndex = 0
        Me.ZCRadioButton.TabStop = True
        Me.ZCRadioButton.Text = "Z"
        Me.ZCRadioButton.UseVisualStyleBackColor = True
        '
        'YCRadioButton
        '
        Me.YCRadioButton.AutoSize = True
        Me.YCRadioButton.Location = New System.Drawing.Point(114, 22)
        Me.YCRadioButton.Name = "YCRadioButton"
        Me.YCRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YCRadioButton.TabIndex = 0
        Me.YCRadioButton.Text = "Y"
        Me.YCRadioButton.UseVisualStyleBackColor = True
        '
        'XCRadioButton
        '
        Me.XCRadioButton.AutoSize = True
        Me.XCRadioButton.Location = New System.Drawing.Point(22, 22)
        Me.XCRadioButton.Name = "XCRadioButton"
        Me.XCRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XCRadioButton.TabIndex = 0
        Me.XCRadioButton.Text = "X"
        Me.XCRadioButton.UseVisualStyleBackColor = True
        '
        'MoveGroupBox
        '
        Me.MoveGroupBox.BackColor = System.Drawing.Color.White
        Me.MoveGroupBox.Controls.Add(Me.ZMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label35)
        Me.MoveGroupBox.Controls.Add(Me.YMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label36)
        Me.MoveGroupBox.Controls.Add(Me.XMTextBox)
        Me.MoveGroupBox.Controls.Add(Me.Label37)
        Me.MoveGroupBox.Location = New System.Drawing.Point(7, 8)
        Me.MoveGroupBox.Name = "MoveGroupBox"
        Me.MoveGroupBox.Size = New System.Drawing.Size(251, 97)
        Me.MoveGroupBox.TabIndex = 74
        Me.MoveGroupBox.TabStop = False
        Me.MoveGroupBox.Text = "Move"
        '
        'ZMTextBox
        '
        Me.ZMTextBox.Location = New System.Drawing.Point(102, 62)
        Me.ZMTextBox.Name = "ZMTextBox"
        Me.ZMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZMTextBox.TabIndex = 1
        Me.ZMTextBox.Text = "0"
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
        'YMTextBox
        '
        Me.YMTextBox.Location = New System.Drawing.Point(102, 40)
        Me.YMTextBox.Name = "YMTextBox"
        Me.YMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.YMTextBox.TabIndex = 1
        Me.YMTextBox.Text = "0"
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
        'XMTextBox
        '
        Me.XMTextBox.Location = New System.Drawing.Point(102, 18)
        Me.XMTextBox.Name = "XMTextBox"
        Me.XMTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XMTextBox.TabIndex = 1
        Me.XMTextBox.Text = "0"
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
        'DeleteGroupBox
        '
        Me.DeleteGroupBox.BackColor = System.Drawing.Color.White
        Me.DeleteGroupBox.Controls.Add(Me.chkDeleteMembers)
        Me.DeleteGroupBox.Location = New System.Drawing.Point(1065, 8)
        Me.DeleteGroupBox.Name = "DeleteGroupBox"
        Me.DeleteGroupBox.Size = New System.Drawing.Size(248, 91)
        Me.DeleteGroupBox.TabIndex = 73
        Me.DeleteGroupBox.TabStop = False
        Me.DeleteGroupBox.Text = "Delete Options"
        Me.DeleteGroupBox.Visible = False
        '
        'chkDeleteMembers
        '
        Me.chkDeleteMembers.AutoSize = True
        Me.chkDeleteMembers.Location = New System.Drawing.Point(57, 41)
        Me.chkDeleteMembers.Name = "chkDeleteMembers"
        Me.chkDeleteMembers.Size = New System.Drawing.Size(135, 17)
        Me.chkDeleteMembers.TabIndex = 0
        Me.chkDeleteMembers.Text = "Delete Group Members"
        Me.chkDeleteMembers.UseVisualStyleBackColor = True
        '
        'MirrorPanel
        '
        Me.MirrorPanel.AutoSize = True
        Me.MirrorPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MirrorPanel.Controls.Add(Me.GroupBox11)
        Me.MirrorPanel.Controls.Add(Me.GroupBox12)
        Me.MirrorPanel.Location = New System.Drawing.Point(545, 9)
        Me.MirrorPanel.Name = "MirrorPanel"
        Me.MirrorPanel.Size = New System.Drawing.Size(260, 111)
        Me.MirrorPanel.TabIndex = 77
        Me.MirrorPanel.Visible = False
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
        Me.GroupBox12.Controls.Add(Me.lblMirrorDir)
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
        'lblMirrorDir
        '
        Me.lblMirrorDir.AutoSize = True
        Me.lblMirrorDir.Location = New System.Drawing.Point(82, 22)
        Me.lblMirrorDir.Name = "lblMirrorDir"
        Me.lblMirrorDir.Size = New System.Drawing.Size(29, 13)
        Me.lblMirrorDir.TabIndex = 1
        Me.lblMirrorDir.Text = "X  = "
        '
        'ScaleGroupBox
        '
        Me.ScaleGroupBox.BackColor = System.Drawing.Color.White
        Me.ScaleGroupBox.Controls.Add(Me.XYZScaleTextBox)
        Me.ScaleGroupBox.Controls.Add(Me.Label41)
        Me.ScaleGroupBox.Location = New System.Drawing.Point(811, 8)
        Me.ScaleGroupBox.Name = "ScaleGroupBox"
        Me.ScaleGroupBox.Size = New System.Drawing.Size(248, 91)
        Me.ScaleGroupBox.TabIndex = 73
        Me.ScaleGroupBox.TabStop = False
        Me.ScaleGroupBox.Text = "Scale"
        Me.ScaleGroupBox.Visible = False
        '
        'XYZScaleTextBox
        '
        Me.XYZScaleTextBox.Location = New System.Drawing.Point(111, 36)
        Me.XYZScaleTextBox.Name = "XYZScaleTextBox"
        Me.XYZScaleTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XYZScaleTextBox.TabIndex = 1
        Me.XYZScaleTextBox.Text = "1"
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
        'ActionPanel
        '
        Me.ActionPanel.AutoSize = True
        Me.ActionPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ActionPanel.Controls.Add(Me.CopyPanel)
        Me.ActionPanel.Controls.Add(Me.GroupBox1)
        Me.ActionPanel.Location = New System.Drawing.Point(16, 126)
        Me.ActionPanel.Name = "ActionPanel"
        Me.ActionPanel.Size = New System.Drawing.Size(249, 146)
        Me.ActionPanel.TabIndex = 75
        '
        'CopyPanel
        '
        Me.CopyPanel.AutoSize = True
        Me.CopyPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CopyPanel.Controls.Add(Me.cboCoord)
        Me.CopyPanel.Controls.Add(Me.GroupBox2)
        Me.CopyPanel.Controls.Add(Me.Label48)
        Me.CopyPanel.Location = New System.Drawing.Point(-3, 42)
        Me.CopyPanel.Name = "CopyPanel"
        Me.CopyPanel.Size = New System.Drawing.Size(249, 101)
        Me.CopyPanel.TabIndex = 99
        '
        'cboCoord
        '
        Me.cboCoord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCoord.FormattingEnabled = True
        Me.cboCoord.Location = New System.Drawing.Point(146, 77)
        Me.cboCoord.Name = "cboCoord"
        Me.cboCoord.Size = New System.Drawing.Size(100, 21)
        Me.cboCoord.Sorted = True
        Me.cboCoord.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.CopyBCsCheckBox)
        Me.GroupBox2.Controls.Add(Me.CopiesTextBox)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.CopyCheckBox)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 71)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        '
        'CopyBCsCheckBox
        '
        Me.CopyBCsCheckBox.AutoSize = True
        Me.CopyBCsCheckBox.Checked = True
        Me.CopyBCsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyBCsCheckBox.Enabled = False
        Me.CopyBCsCheckBox.Location = New System.Drawing.Point(154, 43)
        Me.CopyBCsCheckBox.Name = "CopyBCsCheckBox"
        Me.CopyBCsCheckBox.Size = New System.Drawing.Size(72, 17)
        Me.CopyBCsCheckBox.TabIndex = 3
        Me.CopyBCsCheckBox.Text = "Copy BCs"
        Me.CopyBCsCheckBox.UseVisualStyleBackColor = True
        '
        'CopiesTextBox
        '
        Me.CopiesTextBox.Enabled = False
        Me.CopiesTextBox.Location = New System.Drawing.Point(81, 40)
        Me.CopiesTextBox.Name = "CopiesTextBox"
        Me.CopiesTextBox.Size = New System.Drawing.Size(47, 20)
        Me.CopiesTextBox.TabIndex = 2
        Me.CopiesTextBox.Text = "1"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(14, 43)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(61, 13)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "# of Copies"
        '
        'CopyCheckBox
        '
        Me.CopyCheckBox.AutoSize = True
        Me.CopyCheckBox.Location = New System.Drawing.Point(96, 13)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 0
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(3, 80)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(142, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "with respect to Coord Frame:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.cboAction)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(243, 38)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        '
        'formGrpAsmPrt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ActionPanel)
        Me.Controls.Add(Me.ModifyPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.GroupListBox)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "formGrpAsmPrt"
        Me.Size = New System.Drawing.Size(1331, 578)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.ModifyPanel.ResumeLayout(False)
        Me.ModifyPanel.PerformLayout()
        Me.RotatePanel.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.MoveGroupBox.ResumeLayout(False)
        Me.MoveGroupBox.PerformLayout()
        Me.DeleteGroupBox.ResumeLayout(False)
        Me.DeleteGroupBox.PerformLayout()
        Me.MirrorPanel.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.ScaleGroupBox.ResumeLayout(False)
        Me.ScaleGroupBox.PerformLayout()
        Me.ActionPanel.ResumeLayout(False)
        Me.ActionPanel.PerformLayout()
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PartRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AssemblyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupListBox As System.Windows.Forms.ListBox
    Friend WithEvents cboAction As System.Windows.Forms.ComboBox
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents ModifyPanel As System.Windows.Forms.Panel
    Friend WithEvents ActionPanel As System.Windows.Forms.Panel
    Friend WithEvents cboCoord As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CopiesTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents CopyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RotatePanel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ZCTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents YCTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents XCTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TwoSeventyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents OneEightyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NinetyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ZCRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YCRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XCRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MoveGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ZMTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents YMTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents XMTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents MirrorPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents MirZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MirYRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MirXRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents MirVTextBox As ElectroFlo.MyTextbox
    Friend WithEvents lblMirrorDir As System.Windows.Forms.Label
    Friend WithEvents ScaleGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents XYZScaleTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents CopyBCsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CopyPanel As Panel
    Friend WithEvents DeleteGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents chkDeleteMembers As CheckBox
End Class
