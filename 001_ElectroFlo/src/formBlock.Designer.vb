<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class formBlock
    Inherits ControlTemplate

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
        Me.Label46 = New System.Windows.Forms.Label()
        Me.SolidType = New System.Windows.Forms.ComboBox()
        Me.SolidListBox = New System.Windows.Forms.ListBox()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton()
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.HidePanel = New System.Windows.Forms.Panel()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.BlockListBox = New System.Windows.Forms.ListBox()
        Me.CutOutCheckBox = New System.Windows.Forms.CheckBox()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.MinPtLabel = New System.Windows.Forms.Label()
        Me.Z2TextBox = New ElectroFlo.MyTextbox()
        Me.MaxPtLabel = New System.Windows.Forms.Label()
        Me.Y2TextBox = New ElectroFlo.MyTextbox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.X2TextBox = New ElectroFlo.MyTextbox()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.SolX1TextBox = New ElectroFlo.MyTextbox()
        Me.SolZ2TextBox = New ElectroFlo.MyTextbox()
        Me.SolY2TextBox = New ElectroFlo.MyTextbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SolX2TextBox = New ElectroFlo.MyTextbox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SolZ1TextBox = New ElectroFlo.MyTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SolY1TextBox = New ElectroFlo.MyTextbox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CopyPanel = New System.Windows.Forms.Panel()
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dYTextBox = New ElectroFlo.MyTextbox()
        Me.dZTextBox = New ElectroFlo.MyTextbox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.dXTextBox = New ElectroFlo.MyTextbox()
        Me.DimensionRadioButton = New System.Windows.Forms.RadioButton()
        Me.DimPanel = New System.Windows.Forms.Panel()
        Me.MoveCopyPanel = New System.Windows.Forms.Panel()
        Me.TranslateRadioButton = New System.Windows.Forms.RadioButton()
        Me.CopyRadioButton = New System.Windows.Forms.RadioButton()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.chkIs2D = New System.Windows.Forms.CheckBox()
        Me.MoveToSolPanel = New System.Windows.Forms.Panel()
        Me.MoveSolidListBox = New System.Windows.Forms.ListBox()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ExistingSolidRadioButton = New System.Windows.Forms.RadioButton()
        Me.NewSolidRadioButton = New System.Windows.Forms.RadioButton()
        Me.MoveToSolidRadioButton = New System.Windows.Forms.RadioButton()
        Me.pnl2Ddim = New System.Windows.Forms.Panel()
        Me.txtThickness = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.txt2DZ2 = New ElectroFlo.MyTextbox()
        Me.txt2DY2 = New ElectroFlo.MyTextbox()
        Me.lblX2D = New System.Windows.Forms.Label()
        Me.txt2DX = New ElectroFlo.MyTextbox()
        Me.lblZ2D = New System.Windows.Forms.Label()
        Me.txt2DZ1 = New ElectroFlo.MyTextbox()
        Me.lblY2D = New System.Windows.Forms.Label()
        Me.txt2DY1 = New ElectroFlo.MyTextbox()
        Me.CreateModPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DimPanel.SuspendLayout()
        Me.MoveCopyPanel.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.MoveToSolPanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.pnl2Ddim.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(21, 12)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(57, 13)
        Me.Label46.TabIndex = 88
        Me.Label46.Text = "Solid Type"
        '
        'SolidType
        '
        Me.SolidType.FormattingEnabled = True
        Me.SolidType.Items.AddRange(New Object() {"All", "Cuboid", "Enclosure", "Imported", "Complex"})
        Me.SolidType.Location = New System.Drawing.Point(128, 9)
        Me.SolidType.Name = "SolidType"
        Me.SolidType.Size = New System.Drawing.Size(137, 21)
        Me.SolidType.TabIndex = 87
        Me.SolidType.TabStop = False
        Me.SolidType.Text = "All"
        '
        'SolidListBox
        '
        Me.SolidListBox.FormattingEnabled = True
        Me.SolidListBox.Location = New System.Drawing.Point(3, 41)
        Me.SolidListBox.Name = "SolidListBox"
        Me.SolidListBox.Size = New System.Drawing.Size(282, 43)
        Me.SolidListBox.Sorted = True
        Me.SolidListBox.TabIndex = 86
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(15, 173)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 98
        '
        'ModifyRadioButton
        '
        Me.ModifyRadioButton.AutoSize = True
        Me.ModifyRadioButton.Checked = True
        Me.ModifyRadioButton.Location = New System.Drawing.Point(133, 5)
        Me.ModifyRadioButton.Name = "ModifyRadioButton"
        Me.ModifyRadioButton.Size = New System.Drawing.Size(91, 17)
        Me.ModifyRadioButton.TabIndex = 74
        Me.ModifyRadioButton.TabStop = True
        Me.ModifyRadioButton.Text = "Modify / Copy"
        Me.ModifyRadioButton.UseVisualStyleBackColor = True
        '
        'CreateRadioButton
        '
        Me.CreateRadioButton.AutoSize = True
        Me.CreateRadioButton.Location = New System.Drawing.Point(17, 5)
        Me.CreateRadioButton.Name = "CreateRadioButton"
        Me.CreateRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.CreateRadioButton.TabIndex = 74
        Me.CreateRadioButton.Text = "Create"
        Me.CreateRadioButton.UseVisualStyleBackColor = True
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.BlockListBox)
        Me.ListPanel.Location = New System.Drawing.Point(3, 207)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 102)
        Me.ListPanel.TabIndex = 100
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Location = New System.Drawing.Point(3, 75)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(272, 24)
        Me.HidePanel.TabIndex = 78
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
        'BlockListBox
        '
        Me.BlockListBox.FormattingEnabled = True
        Me.BlockListBox.Location = New System.Drawing.Point(0, 3)
        Me.BlockListBox.Name = "BlockListBox"
        Me.BlockListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.BlockListBox.Size = New System.Drawing.Size(281, 69)
        Me.BlockListBox.Sorted = True
        Me.BlockListBox.TabIndex = 72
        '
        'CutOutCheckBox
        '
        Me.CutOutCheckBox.AutoSize = True
        Me.CutOutCheckBox.Location = New System.Drawing.Point(116, 5)
        Me.CutOutCheckBox.Name = "CutOutCheckBox"
        Me.CutOutCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.CutOutCheckBox.TabIndex = 101
        Me.CutOutCheckBox.Text = "Cut Out"
        Me.CutOutCheckBox.UseVisualStyleBackColor = True
        Me.CutOutCheckBox.Visible = False
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(7, 27)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 107
        Me.X1TextBox.Text = "0"
        '
        'MinPtLabel
        '
        Me.MinPtLabel.AutoSize = True
        Me.MinPtLabel.Location = New System.Drawing.Point(19, 8)
        Me.MinPtLabel.Name = "MinPtLabel"
        Me.MinPtLabel.Size = New System.Drawing.Size(51, 13)
        Me.MinPtLabel.TabIndex = 102
        Me.MinPtLabel.Text = "Min Point"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(132, 79)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 112
        Me.Z2TextBox.Text = "0"
        '
        'MaxPtLabel
        '
        Me.MaxPtLabel.AutoSize = True
        Me.MaxPtLabel.Location = New System.Drawing.Point(143, 8)
        Me.MaxPtLabel.Name = "MaxPtLabel"
        Me.MaxPtLabel.Size = New System.Drawing.Size(54, 13)
        Me.MaxPtLabel.TabIndex = 103
        Me.MaxPtLabel.Text = "Max Point"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(132, 53)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 111
        Me.Y2TextBox.Text = "0"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(105, 31)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 104
        Me.XLabel.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(132, 27)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 110
        Me.X2TextBox.Text = "0"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(105, 82)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 105
        Me.ZLabel.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(7, 79)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 109
        Me.Z1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(105, 56)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 106
        Me.YLabel.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(7, 53)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 108
        Me.Y1TextBox.Text = "0"
        '
        'SolX1TextBox
        '
        Me.SolX1TextBox.Enabled = False
        Me.SolX1TextBox.Location = New System.Drawing.Point(33, 90)
        Me.SolX1TextBox.Name = "SolX1TextBox"
        Me.SolX1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolX1TextBox.TabIndex = 116
        Me.SolX1TextBox.Text = "0"
        '
        'SolZ2TextBox
        '
        Me.SolZ2TextBox.Enabled = False
        Me.SolZ2TextBox.Location = New System.Drawing.Point(158, 142)
        Me.SolZ2TextBox.Name = "SolZ2TextBox"
        Me.SolZ2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolZ2TextBox.TabIndex = 121
        Me.SolZ2TextBox.Text = "0"
        '
        'SolY2TextBox
        '
        Me.SolY2TextBox.Enabled = False
        Me.SolY2TextBox.Location = New System.Drawing.Point(158, 116)
        Me.SolY2TextBox.Name = "SolY2TextBox"
        Me.SolY2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolY2TextBox.TabIndex = 120
        Me.SolY2TextBox.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(131, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "X"
        '
        'SolX2TextBox
        '
        Me.SolX2TextBox.Enabled = False
        Me.SolX2TextBox.Location = New System.Drawing.Point(158, 90)
        Me.SolX2TextBox.Name = "SolX2TextBox"
        Me.SolX2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolX2TextBox.TabIndex = 119
        Me.SolX2TextBox.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(131, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 114
        Me.Label2.Text = "Z"
        '
        'SolZ1TextBox
        '
        Me.SolZ1TextBox.Enabled = False
        Me.SolZ1TextBox.Location = New System.Drawing.Point(33, 142)
        Me.SolZ1TextBox.Name = "SolZ1TextBox"
        Me.SolZ1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolZ1TextBox.TabIndex = 118
        Me.SolZ1TextBox.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(131, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "Y"
        '
        'SolY1TextBox
        '
        Me.SolY1TextBox.Enabled = False
        Me.SolY1TextBox.Location = New System.Drawing.Point(33, 116)
        Me.SolY1TextBox.Name = "SolY1TextBox"
        Me.SolY1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.SolY1TextBox.TabIndex = 117
        Me.SolY1TextBox.Text = "0"
        '
        'BottomPanel
        '
        Me.BottomPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(2, 544)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(282, 45)
        Me.BottomPanel.TabIndex = 122
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 9)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 32
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 9)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 31
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label4)
        Me.CopyPanel.Location = New System.Drawing.Point(40, 80)
        Me.CopyPanel.Name = "CopyPanel"
        Me.CopyPanel.Size = New System.Drawing.Size(145, 30)
        Me.CopyPanel.TabIndex = 131
        '
        'CopiesNumericUpDown
        '
        Me.CopiesNumericUpDown.Location = New System.Drawing.Point(76, 5)
        Me.CopiesNumericUpDown.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.CopiesNumericUpDown.Name = "CopiesNumericUpDown"
        Me.CopiesNumericUpDown.Size = New System.Drawing.Size(53, 20)
        Me.CopiesNumericUpDown.TabIndex = 13
        Me.CopiesNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "# of Copies"
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(84, 33)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 128
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(84, 55)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 129
        Me.dZTextBox.Text = "0"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(49, 36)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 125
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(49, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(49, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 123
        Me.Label13.Text = "dX"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(84, 8)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 127
        Me.dXTextBox.Text = "0"
        '
        'DimensionRadioButton
        '
        Me.DimensionRadioButton.AutoSize = True
        Me.DimensionRadioButton.Checked = True
        Me.DimensionRadioButton.Location = New System.Drawing.Point(41, 53)
        Me.DimensionRadioButton.Name = "DimensionRadioButton"
        Me.DimensionRadioButton.Size = New System.Drawing.Size(74, 17)
        Me.DimensionRadioButton.TabIndex = 132
        Me.DimensionRadioButton.TabStop = True
        Me.DimensionRadioButton.Text = "Dimension"
        Me.DimensionRadioButton.UseVisualStyleBackColor = True
        '
        'DimPanel
        '
        Me.DimPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DimPanel.Controls.Add(Me.X1TextBox)
        Me.DimPanel.Controls.Add(Me.MinPtLabel)
        Me.DimPanel.Controls.Add(Me.Z2TextBox)
        Me.DimPanel.Controls.Add(Me.MaxPtLabel)
        Me.DimPanel.Controls.Add(Me.Y2TextBox)
        Me.DimPanel.Controls.Add(Me.XLabel)
        Me.DimPanel.Controls.Add(Me.X2TextBox)
        Me.DimPanel.Controls.Add(Me.ZLabel)
        Me.DimPanel.Controls.Add(Me.Z1TextBox)
        Me.DimPanel.Controls.Add(Me.YLabel)
        Me.DimPanel.Controls.Add(Me.Y1TextBox)
        Me.DimPanel.Location = New System.Drawing.Point(28, 104)
        Me.DimPanel.Name = "DimPanel"
        Me.DimPanel.Size = New System.Drawing.Size(225, 113)
        Me.DimPanel.TabIndex = 133
        '
        'MoveCopyPanel
        '
        Me.MoveCopyPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MoveCopyPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MoveCopyPanel.Controls.Add(Me.CopyPanel)
        Me.MoveCopyPanel.Controls.Add(Me.dYTextBox)
        Me.MoveCopyPanel.Controls.Add(Me.dZTextBox)
        Me.MoveCopyPanel.Controls.Add(Me.Label11)
        Me.MoveCopyPanel.Controls.Add(Me.Label12)
        Me.MoveCopyPanel.Controls.Add(Me.Label13)
        Me.MoveCopyPanel.Controls.Add(Me.dXTextBox)
        Me.MoveCopyPanel.Location = New System.Drawing.Point(313, 104)
        Me.MoveCopyPanel.Name = "MoveCopyPanel"
        Me.MoveCopyPanel.Size = New System.Drawing.Size(225, 113)
        Me.MoveCopyPanel.TabIndex = 134
        Me.MoveCopyPanel.Visible = False
        '
        'TranslateRadioButton
        '
        Me.TranslateRadioButton.AutoSize = True
        Me.TranslateRadioButton.Location = New System.Drawing.Point(153, 53)
        Me.TranslateRadioButton.Name = "TranslateRadioButton"
        Me.TranslateRadioButton.Size = New System.Drawing.Size(69, 17)
        Me.TranslateRadioButton.TabIndex = 132
        Me.TranslateRadioButton.Text = "Translate"
        Me.TranslateRadioButton.UseVisualStyleBackColor = True
        '
        'CopyRadioButton
        '
        Me.CopyRadioButton.AutoSize = True
        Me.CopyRadioButton.Location = New System.Drawing.Point(41, 76)
        Me.CopyRadioButton.Name = "CopyRadioButton"
        Me.CopyRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.CopyRadioButton.TabIndex = 132
        Me.CopyRadioButton.Text = "Copy"
        Me.CopyRadioButton.UseVisualStyleBackColor = True
        '
        'TopPanel
        '
        Me.TopPanel.AutoSize = True
        Me.TopPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TopPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TopPanel.Controls.Add(Me.chkIs2D)
        Me.TopPanel.Controls.Add(Me.MoveToSolPanel)
        Me.TopPanel.Controls.Add(Me.MoveToSolidRadioButton)
        Me.TopPanel.Controls.Add(Me.MoveCopyPanel)
        Me.TopPanel.Controls.Add(Me.pnl2Ddim)
        Me.TopPanel.Controls.Add(Me.DimPanel)
        Me.TopPanel.Controls.Add(Me.CopyRadioButton)
        Me.TopPanel.Controls.Add(Me.TranslateRadioButton)
        Me.TopPanel.Controls.Add(Me.DimensionRadioButton)
        Me.TopPanel.Controls.Add(Me.CutOutCheckBox)
        Me.TopPanel.Enabled = False
        Me.TopPanel.Location = New System.Drawing.Point(3, 316)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1193, 222)
        Me.TopPanel.TabIndex = 135
        '
        'chkIs2D
        '
        Me.chkIs2D.AutoSize = True
        Me.chkIs2D.Location = New System.Drawing.Point(116, 28)
        Me.chkIs2D.Name = "chkIs2D"
        Me.chkIs2D.Size = New System.Drawing.Size(70, 17)
        Me.chkIs2D.TabIndex = 137
        Me.chkIs2D.Text = "2D Block"
        Me.chkIs2D.UseVisualStyleBackColor = True
        '
        'MoveToSolPanel
        '
        Me.MoveToSolPanel.AutoSize = True
        Me.MoveToSolPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MoveToSolPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MoveToSolPanel.Controls.Add(Me.MoveSolidListBox)
        Me.MoveToSolPanel.Controls.Add(Me.NamePanel)
        Me.MoveToSolPanel.Controls.Add(Me.ExistingSolidRadioButton)
        Me.MoveToSolPanel.Controls.Add(Me.NewSolidRadioButton)
        Me.MoveToSolPanel.Location = New System.Drawing.Point(559, 104)
        Me.MoveToSolPanel.Name = "MoveToSolPanel"
        Me.MoveToSolPanel.Size = New System.Drawing.Size(398, 109)
        Me.MoveToSolPanel.TabIndex = 136
        Me.MoveToSolPanel.Visible = False
        '
        'MoveSolidListBox
        '
        Me.MoveSolidListBox.FormattingEnabled = True
        Me.MoveSolidListBox.Location = New System.Drawing.Point(201, 35)
        Me.MoveSolidListBox.Name = "MoveSolidListBox"
        Me.MoveSolidListBox.Size = New System.Drawing.Size(192, 69)
        Me.MoveSolidListBox.Sorted = True
        Me.MoveSolidListBox.TabIndex = 4
        Me.MoveSolidListBox.Visible = False
        '
        'NamePanel
        '
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Controls.Add(Me.Label5)
        Me.NamePanel.Location = New System.Drawing.Point(10, 35)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(185, 37)
        Me.NamePanel.TabIndex = 3
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(71, 7)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Name"
        '
        'ExistingSolidRadioButton
        '
        Me.ExistingSolidRadioButton.AutoSize = True
        Me.ExistingSolidRadioButton.Location = New System.Drawing.Point(120, 6)
        Me.ExistingSolidRadioButton.Name = "ExistingSolidRadioButton"
        Me.ExistingSolidRadioButton.Size = New System.Drawing.Size(61, 17)
        Me.ExistingSolidRadioButton.TabIndex = 0
        Me.ExistingSolidRadioButton.Text = "Existing"
        Me.ExistingSolidRadioButton.UseVisualStyleBackColor = True
        '
        'NewSolidRadioButton
        '
        Me.NewSolidRadioButton.AutoSize = True
        Me.NewSolidRadioButton.Checked = True
        Me.NewSolidRadioButton.Location = New System.Drawing.Point(30, 6)
        Me.NewSolidRadioButton.Name = "NewSolidRadioButton"
        Me.NewSolidRadioButton.Size = New System.Drawing.Size(47, 17)
        Me.NewSolidRadioButton.TabIndex = 0
        Me.NewSolidRadioButton.TabStop = True
        Me.NewSolidRadioButton.Text = "New"
        Me.NewSolidRadioButton.UseVisualStyleBackColor = True
        '
        'MoveToSolidRadioButton
        '
        Me.MoveToSolidRadioButton.AutoSize = True
        Me.MoveToSolidRadioButton.Location = New System.Drawing.Point(153, 76)
        Me.MoveToSolidRadioButton.Name = "MoveToSolidRadioButton"
        Me.MoveToSolidRadioButton.Size = New System.Drawing.Size(90, 17)
        Me.MoveToSolidRadioButton.TabIndex = 135
        Me.MoveToSolidRadioButton.TabStop = True
        Me.MoveToSolidRadioButton.Text = "Move to Solid"
        Me.MoveToSolidRadioButton.UseVisualStyleBackColor = True
        '
        'pnl2Ddim
        '
        Me.pnl2Ddim.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl2Ddim.Controls.Add(Me.txtThickness)
        Me.pnl2Ddim.Controls.Add(Me.Label6)
        Me.pnl2Ddim.Controls.Add(Me.cbodir)
        Me.pnl2Ddim.Controls.Add(Me.txt2DZ2)
        Me.pnl2Ddim.Controls.Add(Me.txt2DY2)
        Me.pnl2Ddim.Controls.Add(Me.lblX2D)
        Me.pnl2Ddim.Controls.Add(Me.txt2DX)
        Me.pnl2Ddim.Controls.Add(Me.lblZ2D)
        Me.pnl2Ddim.Controls.Add(Me.txt2DZ1)
        Me.pnl2Ddim.Controls.Add(Me.lblY2D)
        Me.pnl2Ddim.Controls.Add(Me.txt2DY1)
        Me.pnl2Ddim.Location = New System.Drawing.Point(963, 104)
        Me.pnl2Ddim.Name = "pnl2Ddim"
        Me.pnl2Ddim.Size = New System.Drawing.Size(225, 113)
        Me.pnl2Ddim.TabIndex = 133
        Me.pnl2Ddim.Visible = False
        '
        'txtThickness
        '
        Me.txtThickness.Location = New System.Drawing.Point(157, 29)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Size = New System.Drawing.Size(57, 20)
        Me.txtThickness.TabIndex = 115
        Me.txtThickness.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(95, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 114
        Me.Label6.Text = "Thickness"
        '
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"X Dir", "Y Dir", "Z Dir"})
        Me.cbodir.Location = New System.Drawing.Point(86, 3)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(66, 21)
        Me.cbodir.TabIndex = 113
        '
        'txt2DZ2
        '
        Me.txt2DZ2.Location = New System.Drawing.Point(132, 79)
        Me.txt2DZ2.Name = "txt2DZ2"
        Me.txt2DZ2.Size = New System.Drawing.Size(82, 20)
        Me.txt2DZ2.TabIndex = 112
        Me.txt2DZ2.Text = "0"
        '
        'txt2DY2
        '
        Me.txt2DY2.Location = New System.Drawing.Point(132, 53)
        Me.txt2DY2.Name = "txt2DY2"
        Me.txt2DY2.Size = New System.Drawing.Size(82, 20)
        Me.txt2DY2.TabIndex = 111
        Me.txt2DY2.Text = "0"
        '
        'lblX2D
        '
        Me.lblX2D.AutoSize = True
        Me.lblX2D.Location = New System.Drawing.Point(10, 32)
        Me.lblX2D.Name = "lblX2D"
        Me.lblX2D.Size = New System.Drawing.Size(14, 13)
        Me.lblX2D.TabIndex = 104
        Me.lblX2D.Text = "X"
        '
        'txt2DX
        '
        Me.txt2DX.Location = New System.Drawing.Point(30, 29)
        Me.txt2DX.Name = "txt2DX"
        Me.txt2DX.Size = New System.Drawing.Size(59, 20)
        Me.txt2DX.TabIndex = 110
        Me.txt2DX.Text = "0"
        '
        'lblZ2D
        '
        Me.lblZ2D.AutoSize = True
        Me.lblZ2D.Location = New System.Drawing.Point(105, 82)
        Me.lblZ2D.Name = "lblZ2D"
        Me.lblZ2D.Size = New System.Drawing.Size(14, 13)
        Me.lblZ2D.TabIndex = 105
        Me.lblZ2D.Text = "Z"
        '
        'txt2DZ1
        '
        Me.txt2DZ1.Location = New System.Drawing.Point(7, 79)
        Me.txt2DZ1.Name = "txt2DZ1"
        Me.txt2DZ1.Size = New System.Drawing.Size(82, 20)
        Me.txt2DZ1.TabIndex = 109
        Me.txt2DZ1.Text = "0"
        '
        'lblY2D
        '
        Me.lblY2D.AutoSize = True
        Me.lblY2D.Location = New System.Drawing.Point(105, 56)
        Me.lblY2D.Name = "lblY2D"
        Me.lblY2D.Size = New System.Drawing.Size(14, 13)
        Me.lblY2D.TabIndex = 106
        Me.lblY2D.Text = "Y"
        '
        'txt2DY1
        '
        Me.txt2DY1.Location = New System.Drawing.Point(7, 53)
        Me.txt2DY1.Name = "txt2DY1"
        Me.txt2DY1.Size = New System.Drawing.Size(82, 20)
        Me.txt2DY1.TabIndex = 108
        Me.txt2DY1.Text = "0"
        '
        'formBlock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.SolX1TextBox)
        Me.Controls.Add(Me.SolZ2TextBox)
        Me.Controls.Add(Me.SolY2TextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SolX2TextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SolZ1TextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SolY1TextBox)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Controls.Add(Me.Label46)
        Me.Controls.Add(Me.SolidType)
        Me.Controls.Add(Me.SolidListBox)
        Me.Name = "formBlock"
        Me.Size = New System.Drawing.Size(952, 639)
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DimPanel.ResumeLayout(False)
        Me.DimPanel.PerformLayout()
        Me.MoveCopyPanel.ResumeLayout(False)
        Me.MoveCopyPanel.PerformLayout()
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.MoveToSolPanel.ResumeLayout(False)
        Me.MoveToSolPanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.pnl2Ddim.ResumeLayout(False)
        Me.pnl2Ddim.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents SolidType As System.Windows.Forms.ComboBox
    Friend WithEvents SolidListBox As System.Windows.Forms.ListBox
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents BlockListBox As System.Windows.Forms.ListBox
    Friend WithEvents CutOutCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents MinPtLabel As System.Windows.Forms.Label
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents MaxPtLabel As System.Windows.Forms.Label
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As MyTextbox
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents SolX1TextBox As MyTextbox
    Friend WithEvents SolZ2TextBox As MyTextbox
    Friend WithEvents SolY2TextBox As MyTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SolX2TextBox As MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SolZ1TextBox As MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SolY1TextBox As MyTextbox
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CopyPanel As System.Windows.Forms.Panel
    Friend WithEvents CopiesNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dYTextBox As MyTextbox
    Friend WithEvents dZTextBox As MyTextbox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dXTextBox As MyTextbox
    Friend WithEvents DimensionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DimPanel As System.Windows.Forms.Panel
    Friend WithEvents MoveCopyPanel As System.Windows.Forms.Panel
    Friend WithEvents TranslateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CopyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents MoveToSolidRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MoveToSolPanel As System.Windows.Forms.Panel
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ExistingSolidRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NewSolidRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MoveSolidListBox As System.Windows.Forms.ListBox
    Friend WithEvents chkIs2D As System.Windows.Forms.CheckBox
    Friend WithEvents pnl2Ddim As System.Windows.Forms.Panel
    Friend WithEvents txt2DZ2 As MyTextbox
    Friend WithEvents txt2DY2 As MyTextbox
    Friend WithEvents lblZ2D As System.Windows.Forms.Label
    Friend WithEvents txt2DZ1 As MyTextbox
    Friend WithEvents lblY2D As System.Windows.Forms.Label
    Friend WithEvents txt2DY1 As MyTextbox
    Friend WithEvents txtThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents lblX2D As System.Windows.Forms.Label
    Friend WithEvents txt2DX As MyTextbox

End Class
