<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formHst
    Inherits ControlTemplate

    'Component overrides dispose to clean up the component list.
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
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OneDGroupBox = New System.Windows.Forms.GroupBox()
        Me.SurfCtrPanel = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RemoveSurfCtrButton = New System.Windows.Forms.Button()
        Me.AddSurfCtrButton = New System.Windows.Forms.Button()
        Me.SelSurfCtrListBox = New System.Windows.Forms.ListBox()
        Me.SurfCtrTextBox = New System.Windows.Forms.TextBox()
        Me.SurfCtrRadioButton = New System.Windows.Forms.RadioButton()
        Me.OneDObjsPanel = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Sel1DListBox = New System.Windows.Forms.ListBox()
        Me.UnSel1DListBox = New System.Windows.Forms.ListBox()
        Me.CreateNodeButton = New System.Windows.Forms.Button()
        Me.Remove1DObjButton = New System.Windows.Forms.Button()
        Me.Add1DObjButton = New System.Windows.Forms.Button()
        Me.NodeRadioButton = New System.Windows.Forms.RadioButton()
        Me.BlockRadioButton = New System.Windows.Forms.RadioButton()
        Me.PointRadioButton = New System.Windows.Forms.RadioButton()
        Me.PointPanel = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DelPtButton = New System.Windows.Forms.Button()
        Me.Name1TextBox = New ElectroFlo.MyTextbox()
        Me.SPtsListBox = New System.Windows.Forms.ListBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.XTextBox = New ElectroFlo.MyTextbox()
        Me.AddPtButton = New System.Windows.Forms.Button()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.X1Label = New System.Windows.Forms.Label()
        Me.Z1Label = New System.Windows.Forms.Label()
        Me.ZTextBox = New ElectroFlo.MyTextbox()
        Me.Y1Label = New System.Windows.Forms.Label()
        Me.YTextBox = New ElectroFlo.MyTextbox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.DeleteAllButton = New System.Windows.Forms.Button()
        Me.DrawAllButton = New System.Windows.Forms.Button()
        Me.OneDRadioButton = New System.Windows.Forms.RadioButton()
        Me.TwoDRadioButton = New System.Windows.Forms.RadioButton()
        Me.ThreeDRadioButton = New System.Windows.Forms.RadioButton()
        Me.TwoDGroupBox = New System.Windows.Forms.GroupBox()
        Me.SurfPanel = New System.Windows.Forms.Panel()
        Me.SurfsTextBox = New ElectroFlo.MyTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Sel2DListBox = New System.Windows.Forms.ListBox()
        Me.Remove2DObjButton = New System.Windows.Forms.Button()
        Me.Add2DObjButton = New System.Windows.Forms.Button()
        Me.SurfaceRadioButton = New System.Windows.Forms.RadioButton()
        Me.PlaneRadioButton = New System.Windows.Forms.RadioButton()
        Me.PlanePanel = New System.Windows.Forms.Panel()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ResetPlnButton = New System.Windows.Forms.Button()
        Me.Bot2TextBox = New ElectroFlo.MyTextbox()
        Me.Mid2TextBox = New ElectroFlo.MyTextbox()
        Me.Bot1TextBox = New ElectroFlo.MyTextbox()
        Me.Mid1TextBox = New ElectroFlo.MyTextbox()
        Me.TopTextBox = New ElectroFlo.MyTextbox()
        Me.MidLabel = New System.Windows.Forms.Label()
        Me.BotLabel = New System.Windows.Forms.Label()
        Me.TopLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.DelPlnButton = New System.Windows.Forms.Button()
        Me.Name2TextBox = New ElectroFlo.MyTextbox()
        Me.SPlnsListBox = New System.Windows.Forms.ListBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.AddPlnButton = New System.Windows.Forms.Button()
        Me.ThreeDGroupBox = New System.Windows.Forms.GroupBox()
        Me.ModelPanel = New System.Windows.Forms.Panel()
        Me.ModelCheckBox = New System.Windows.Forms.CheckBox()
        Me.cbo3DType = New System.Windows.Forms.ComboBox()
        Me.ThreeDObjsPanel = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Sel3DListBox = New System.Windows.Forms.ListBox()
        Me.UnSel3DListBox = New System.Windows.Forms.ListBox()
        Me.Remove3DObjButton = New System.Windows.Forms.Button()
        Me.Add3DObjButton = New System.Windows.Forms.Button()
        Me.RegionPanel = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.DelRegButton = New System.Windows.Forms.Button()
        Me.Name3TextBox = New ElectroFlo.MyTextbox()
        Me.SRegsListBox = New System.Windows.Forms.ListBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.X2TextBox = New ElectroFlo.MyTextbox()
        Me.AddRegButton = New System.Windows.Forms.Button()
        Me.ResetRegButton = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.Z2TextBox = New ElectroFlo.MyTextbox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.Y2TextBox = New ElectroFlo.MyTextbox()
        Me.OneDGroupBox.SuspendLayout()
        Me.SurfCtrPanel.SuspendLayout()
        Me.OneDObjsPanel.SuspendLayout()
        Me.PointPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.TwoDGroupBox.SuspendLayout()
        Me.SurfPanel.SuspendLayout()
        Me.PlanePanel.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ThreeDGroupBox.SuspendLayout()
        Me.ModelPanel.SuspendLayout()
        Me.ThreeDObjsPanel.SuspendLayout()
        Me.RegionPanel.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(176, 3)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(86, 27)
        Me.CloseButton.TabIndex = 68
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'OneDGroupBox
        '
        Me.OneDGroupBox.AutoSize = True
        Me.OneDGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OneDGroupBox.BackColor = System.Drawing.Color.White
        Me.OneDGroupBox.Controls.Add(Me.SurfCtrPanel)
        Me.OneDGroupBox.Controls.Add(Me.SurfCtrRadioButton)
        Me.OneDGroupBox.Controls.Add(Me.OneDObjsPanel)
        Me.OneDGroupBox.Controls.Add(Me.NodeRadioButton)
        Me.OneDGroupBox.Controls.Add(Me.BlockRadioButton)
        Me.OneDGroupBox.Controls.Add(Me.PointRadioButton)
        Me.OneDGroupBox.Controls.Add(Me.PointPanel)
        Me.OneDGroupBox.Location = New System.Drawing.Point(9, 36)
        Me.OneDGroupBox.Name = "OneDGroupBox"
        Me.OneDGroupBox.Size = New System.Drawing.Size(851, 355)
        Me.OneDGroupBox.TabIndex = 65
        Me.OneDGroupBox.TabStop = False
        Me.OneDGroupBox.Text = "1-D Location"
        '
        'SurfCtrPanel
        '
        Me.SurfCtrPanel.Controls.Add(Me.Label7)
        Me.SurfCtrPanel.Controls.Add(Me.Label6)
        Me.SurfCtrPanel.Controls.Add(Me.RemoveSurfCtrButton)
        Me.SurfCtrPanel.Controls.Add(Me.AddSurfCtrButton)
        Me.SurfCtrPanel.Controls.Add(Me.SelSurfCtrListBox)
        Me.SurfCtrPanel.Controls.Add(Me.SurfCtrTextBox)
        Me.SurfCtrPanel.Location = New System.Drawing.Point(588, 69)
        Me.SurfCtrPanel.Name = "SurfCtrPanel"
        Me.SurfCtrPanel.Size = New System.Drawing.Size(257, 264)
        Me.SurfCtrPanel.TabIndex = 34
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Unselected"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Selected"
        '
        'RemoveSurfCtrButton
        '
        Me.RemoveSurfCtrButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RemoveSurfCtrButton.Location = New System.Drawing.Point(144, 74)
        Me.RemoveSurfCtrButton.Name = "RemoveSurfCtrButton"
        Me.RemoveSurfCtrButton.Size = New System.Drawing.Size(62, 20)
        Me.RemoveSurfCtrButton.TabIndex = 31
        Me.RemoveSurfCtrButton.Text = "Remove"
        Me.RemoveSurfCtrButton.UseVisualStyleBackColor = False
        '
        'AddSurfCtrButton
        '
        Me.AddSurfCtrButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddSurfCtrButton.Location = New System.Drawing.Point(59, 74)
        Me.AddSurfCtrButton.Name = "AddSurfCtrButton"
        Me.AddSurfCtrButton.Size = New System.Drawing.Size(62, 20)
        Me.AddSurfCtrButton.TabIndex = 30
        Me.AddSurfCtrButton.Text = "Add"
        Me.AddSurfCtrButton.UseVisualStyleBackColor = False
        '
        'SelSurfCtrListBox
        '
        Me.SelSurfCtrListBox.FormattingEnabled = True
        Me.SelSurfCtrListBox.Location = New System.Drawing.Point(9, 104)
        Me.SelSurfCtrListBox.Name = "SelSurfCtrListBox"
        Me.SelSurfCtrListBox.Size = New System.Drawing.Size(242, 147)
        Me.SelSurfCtrListBox.Sorted = True
        Me.SelSurfCtrListBox.TabIndex = 1
        '
        'SurfCtrTextBox
        '
        Me.SurfCtrTextBox.Location = New System.Drawing.Point(9, 17)
        Me.SurfCtrTextBox.Multiline = True
        Me.SurfCtrTextBox.Name = "SurfCtrTextBox"
        Me.SurfCtrTextBox.Size = New System.Drawing.Size(242, 50)
        Me.SurfCtrTextBox.TabIndex = 0
        '
        'SurfCtrRadioButton
        '
        Me.SurfCtrRadioButton.AutoSize = True
        Me.SurfCtrRadioButton.Location = New System.Drawing.Point(35, 46)
        Me.SurfCtrRadioButton.Name = "SurfCtrRadioButton"
        Me.SurfCtrRadioButton.Size = New System.Drawing.Size(96, 17)
        Me.SurfCtrRadioButton.TabIndex = 33
        Me.SurfCtrRadioButton.TabStop = True
        Me.SurfCtrRadioButton.Text = "Surface Center"
        Me.SurfCtrRadioButton.UseVisualStyleBackColor = True
        '
        'OneDObjsPanel
        '
        Me.OneDObjsPanel.Controls.Add(Me.Label2)
        Me.OneDObjsPanel.Controls.Add(Me.Label1)
        Me.OneDObjsPanel.Controls.Add(Me.Sel1DListBox)
        Me.OneDObjsPanel.Controls.Add(Me.UnSel1DListBox)
        Me.OneDObjsPanel.Controls.Add(Me.CreateNodeButton)
        Me.OneDObjsPanel.Controls.Add(Me.Remove1DObjButton)
        Me.OneDObjsPanel.Controls.Add(Me.Add1DObjButton)
        Me.OneDObjsPanel.Location = New System.Drawing.Point(312, 69)
        Me.OneDObjsPanel.Name = "OneDObjsPanel"
        Me.OneDObjsPanel.Size = New System.Drawing.Size(270, 264)
        Me.OneDObjsPanel.TabIndex = 32
        Me.OneDObjsPanel.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 141)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Selected"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Unselected"
        '
        'Sel1DListBox
        '
        Me.Sel1DListBox.FormattingEnabled = True
        Me.Sel1DListBox.Location = New System.Drawing.Point(14, 157)
        Me.Sel1DListBox.Name = "Sel1DListBox"
        Me.Sel1DListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.Sel1DListBox.Size = New System.Drawing.Size(242, 95)
        Me.Sel1DListBox.Sorted = True
        Me.Sel1DListBox.TabIndex = 55
        '
        'UnSel1DListBox
        '
        Me.UnSel1DListBox.FormattingEnabled = True
        Me.UnSel1DListBox.Location = New System.Drawing.Point(14, 23)
        Me.UnSel1DListBox.Name = "UnSel1DListBox"
        Me.UnSel1DListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.UnSel1DListBox.Size = New System.Drawing.Size(242, 95)
        Me.UnSel1DListBox.Sorted = True
        Me.UnSel1DListBox.TabIndex = 55
        '
        'CreateNodeButton
        '
        Me.CreateNodeButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateNodeButton.Location = New System.Drawing.Point(138, 2)
        Me.CreateNodeButton.Name = "CreateNodeButton"
        Me.CreateNodeButton.Size = New System.Drawing.Size(75, 23)
        Me.CreateNodeButton.TabIndex = 20
        Me.CreateNodeButton.Text = "Create Node"
        Me.CreateNodeButton.UseVisualStyleBackColor = False
        '
        'Remove1DObjButton
        '
        Me.Remove1DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Remove1DObjButton.Location = New System.Drawing.Point(151, 124)
        Me.Remove1DObjButton.Name = "Remove1DObjButton"
        Me.Remove1DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Remove1DObjButton.TabIndex = 29
        Me.Remove1DObjButton.Text = "Remove"
        Me.Remove1DObjButton.UseVisualStyleBackColor = False
        '
        'Add1DObjButton
        '
        Me.Add1DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Add1DObjButton.Location = New System.Drawing.Point(66, 124)
        Me.Add1DObjButton.Name = "Add1DObjButton"
        Me.Add1DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Add1DObjButton.TabIndex = 29
        Me.Add1DObjButton.Text = "Add"
        Me.Add1DObjButton.UseVisualStyleBackColor = False
        '
        'NodeRadioButton
        '
        Me.NodeRadioButton.AutoSize = True
        Me.NodeRadioButton.Enabled = False
        Me.NodeRadioButton.Location = New System.Drawing.Point(158, 46)
        Me.NodeRadioButton.Name = "NodeRadioButton"
        Me.NodeRadioButton.Size = New System.Drawing.Size(51, 17)
        Me.NodeRadioButton.TabIndex = 31
        Me.NodeRadioButton.Text = "Node"
        Me.NodeRadioButton.UseVisualStyleBackColor = True
        '
        'BlockRadioButton
        '
        Me.BlockRadioButton.AutoSize = True
        Me.BlockRadioButton.Location = New System.Drawing.Point(158, 19)
        Me.BlockRadioButton.Name = "BlockRadioButton"
        Me.BlockRadioButton.Size = New System.Drawing.Size(86, 17)
        Me.BlockRadioButton.TabIndex = 31
        Me.BlockRadioButton.Text = "Block Center"
        Me.BlockRadioButton.UseVisualStyleBackColor = True
        '
        'PointRadioButton
        '
        Me.PointRadioButton.AutoSize = True
        Me.PointRadioButton.Checked = True
        Me.PointRadioButton.Location = New System.Drawing.Point(35, 19)
        Me.PointRadioButton.Name = "PointRadioButton"
        Me.PointRadioButton.Size = New System.Drawing.Size(49, 17)
        Me.PointRadioButton.TabIndex = 31
        Me.PointRadioButton.TabStop = True
        Me.PointRadioButton.Text = "Point"
        Me.PointRadioButton.UseVisualStyleBackColor = True
        '
        'PointPanel
        '
        Me.PointPanel.Controls.Add(Me.Panel1)
        Me.PointPanel.Controls.Add(Me.Name1TextBox)
        Me.PointPanel.Controls.Add(Me.SPtsListBox)
        Me.PointPanel.Controls.Add(Me.NameLabel)
        Me.PointPanel.Controls.Add(Me.XTextBox)
        Me.PointPanel.Controls.Add(Me.AddPtButton)
        Me.PointPanel.Controls.Add(Me.ResetButton)
        Me.PointPanel.Controls.Add(Me.X1Label)
        Me.PointPanel.Controls.Add(Me.Z1Label)
        Me.PointPanel.Controls.Add(Me.ZTextBox)
        Me.PointPanel.Controls.Add(Me.Y1Label)
        Me.PointPanel.Controls.Add(Me.YTextBox)
        Me.PointPanel.Location = New System.Drawing.Point(7, 69)
        Me.PointPanel.Name = "PointPanel"
        Me.PointPanel.Size = New System.Drawing.Size(267, 267)
        Me.PointPanel.TabIndex = 30
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.DelPtButton)
        Me.Panel1.Location = New System.Drawing.Point(3, 240)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(249, 24)
        Me.Panel1.TabIndex = 78
        '
        'DelPtButton
        '
        Me.DelPtButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DelPtButton.Location = New System.Drawing.Point(187, 3)
        Me.DelPtButton.Name = "DelPtButton"
        Me.DelPtButton.Size = New System.Drawing.Size(59, 20)
        Me.DelPtButton.TabIndex = 66
        Me.DelPtButton.Text = "Delete"
        Me.DelPtButton.UseVisualStyleBackColor = False
        '
        'Name1TextBox
        '
        Me.Name1TextBox.Location = New System.Drawing.Point(67, 7)
        Me.Name1TextBox.Name = "Name1TextBox"
        Me.Name1TextBox.Size = New System.Drawing.Size(197, 20)
        Me.Name1TextBox.TabIndex = 67
        Me.Name1TextBox.Text = "SPt_1"
        '
        'SPtsListBox
        '
        Me.SPtsListBox.FormattingEnabled = True
        Me.SPtsListBox.Location = New System.Drawing.Point(10, 141)
        Me.SPtsListBox.Name = "SPtsListBox"
        Me.SPtsListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SPtsListBox.Size = New System.Drawing.Size(242, 95)
        Me.SPtsListBox.Sorted = True
        Me.SPtsListBox.TabIndex = 55
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(23, 11)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(35, 13)
        Me.NameLabel.TabIndex = 65
        Me.NameLabel.Text = "Name"
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(102, 33)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(82, 20)
        Me.XTextBox.TabIndex = 23
        Me.XTextBox.Text = "0"
        '
        'AddPtButton
        '
        Me.AddPtButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddPtButton.Location = New System.Drawing.Point(117, 115)
        Me.AddPtButton.Name = "AddPtButton"
        Me.AddPtButton.Size = New System.Drawing.Size(53, 20)
        Me.AddPtButton.TabIndex = 29
        Me.AddPtButton.Text = "Add"
        Me.AddPtButton.UseVisualStyleBackColor = False
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(199, 61)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 29
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'X1Label
        '
        Me.X1Label.AutoSize = True
        Me.X1Label.Location = New System.Drawing.Point(82, 36)
        Me.X1Label.Name = "X1Label"
        Me.X1Label.Size = New System.Drawing.Size(14, 13)
        Me.X1Label.TabIndex = 20
        Me.X1Label.Text = "X"
        '
        'Z1Label
        '
        Me.Z1Label.AutoSize = True
        Me.Z1Label.Location = New System.Drawing.Point(82, 89)
        Me.Z1Label.Name = "Z1Label"
        Me.Z1Label.Size = New System.Drawing.Size(14, 13)
        Me.Z1Label.TabIndex = 21
        Me.Z1Label.Text = "Z"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(102, 86)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ZTextBox.TabIndex = 25
        Me.ZTextBox.Text = "0"
        '
        'Y1Label
        '
        Me.Y1Label.AutoSize = True
        Me.Y1Label.Location = New System.Drawing.Point(82, 65)
        Me.Y1Label.Name = "Y1Label"
        Me.Y1Label.Size = New System.Drawing.Size(14, 13)
        Me.Y1Label.TabIndex = 22
        Me.Y1Label.Text = "Y"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(102, 62)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(82, 20)
        Me.YTextBox.TabIndex = 24
        Me.YTextBox.Text = "0"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.DeleteAllButton)
        Me.BottomPanel.Controls.Add(Me.DrawAllButton)
        Me.BottomPanel.Location = New System.Drawing.Point(9, 1135)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(281, 36)
        Me.BottomPanel.TabIndex = 86
        '
        'DeleteAllButton
        '
        Me.DeleteAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteAllButton.Location = New System.Drawing.Point(17, 3)
        Me.DeleteAllButton.Name = "DeleteAllButton"
        Me.DeleteAllButton.Size = New System.Drawing.Size(72, 27)
        Me.DeleteAllButton.TabIndex = 67
        Me.DeleteAllButton.Text = "Delete All"
        Me.DeleteAllButton.UseVisualStyleBackColor = False
        '
        'DrawAllButton
        '
        Me.DrawAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DrawAllButton.Location = New System.Drawing.Point(98, 3)
        Me.DrawAllButton.Name = "DrawAllButton"
        Me.DrawAllButton.Size = New System.Drawing.Size(72, 27)
        Me.DrawAllButton.TabIndex = 67
        Me.DrawAllButton.Text = "Draw All"
        Me.DrawAllButton.UseVisualStyleBackColor = False
        '
        'OneDRadioButton
        '
        Me.OneDRadioButton.AutoSize = True
        Me.OneDRadioButton.Checked = True
        Me.OneDRadioButton.Location = New System.Drawing.Point(63, 13)
        Me.OneDRadioButton.Name = "OneDRadioButton"
        Me.OneDRadioButton.Size = New System.Drawing.Size(42, 17)
        Me.OneDRadioButton.TabIndex = 87
        Me.OneDRadioButton.TabStop = True
        Me.OneDRadioButton.Text = "1-D"
        Me.OneDRadioButton.UseVisualStyleBackColor = True
        '
        'TwoDRadioButton
        '
        Me.TwoDRadioButton.AutoSize = True
        Me.TwoDRadioButton.Enabled = False
        Me.TwoDRadioButton.Location = New System.Drawing.Point(125, 13)
        Me.TwoDRadioButton.Name = "TwoDRadioButton"
        Me.TwoDRadioButton.Size = New System.Drawing.Size(42, 17)
        Me.TwoDRadioButton.TabIndex = 87
        Me.TwoDRadioButton.TabStop = True
        Me.TwoDRadioButton.Text = "2-D"
        Me.TwoDRadioButton.UseVisualStyleBackColor = True
        '
        'ThreeDRadioButton
        '
        Me.ThreeDRadioButton.AutoSize = True
        Me.ThreeDRadioButton.Enabled = False
        Me.ThreeDRadioButton.Location = New System.Drawing.Point(185, 13)
        Me.ThreeDRadioButton.Name = "ThreeDRadioButton"
        Me.ThreeDRadioButton.Size = New System.Drawing.Size(42, 17)
        Me.ThreeDRadioButton.TabIndex = 87
        Me.ThreeDRadioButton.TabStop = True
        Me.ThreeDRadioButton.Text = "3-D"
        Me.ThreeDRadioButton.UseVisualStyleBackColor = True
        '
        'TwoDGroupBox
        '
        Me.TwoDGroupBox.AutoSize = True
        Me.TwoDGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TwoDGroupBox.BackColor = System.Drawing.Color.White
        Me.TwoDGroupBox.Controls.Add(Me.SurfPanel)
        Me.TwoDGroupBox.Controls.Add(Me.SurfaceRadioButton)
        Me.TwoDGroupBox.Controls.Add(Me.PlaneRadioButton)
        Me.TwoDGroupBox.Controls.Add(Me.PlanePanel)
        Me.TwoDGroupBox.Location = New System.Drawing.Point(9, 397)
        Me.TwoDGroupBox.Name = "TwoDGroupBox"
        Me.TwoDGroupBox.Size = New System.Drawing.Size(588, 425)
        Me.TwoDGroupBox.TabIndex = 65
        Me.TwoDGroupBox.TabStop = False
        Me.TwoDGroupBox.Text = "2-D Location"
        Me.TwoDGroupBox.Visible = False
        '
        'SurfPanel
        '
        Me.SurfPanel.Controls.Add(Me.SurfsTextBox)
        Me.SurfPanel.Controls.Add(Me.Label3)
        Me.SurfPanel.Controls.Add(Me.Label4)
        Me.SurfPanel.Controls.Add(Me.Sel2DListBox)
        Me.SurfPanel.Controls.Add(Me.Remove2DObjButton)
        Me.SurfPanel.Controls.Add(Me.Add2DObjButton)
        Me.SurfPanel.Location = New System.Drawing.Point(312, 42)
        Me.SurfPanel.Name = "SurfPanel"
        Me.SurfPanel.Size = New System.Drawing.Size(270, 264)
        Me.SurfPanel.TabIndex = 32
        Me.SurfPanel.Visible = False
        '
        'SurfsTextBox
        '
        Me.SurfsTextBox.Location = New System.Drawing.Point(14, 29)
        Me.SurfsTextBox.Multiline = True
        Me.SurfsTextBox.Name = "SurfsTextBox"
        Me.SurfsTextBox.Size = New System.Drawing.Size(242, 66)
        Me.SurfsTextBox.TabIndex = 57
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "Selected"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "Surfaces to Add"
        '
        'Sel2DListBox
        '
        Me.Sel2DListBox.FormattingEnabled = True
        Me.Sel2DListBox.Location = New System.Drawing.Point(14, 138)
        Me.Sel2DListBox.Name = "Sel2DListBox"
        Me.Sel2DListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.Sel2DListBox.Size = New System.Drawing.Size(242, 121)
        Me.Sel2DListBox.Sorted = True
        Me.Sel2DListBox.TabIndex = 55
        '
        'Remove2DObjButton
        '
        Me.Remove2DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Remove2DObjButton.Location = New System.Drawing.Point(151, 105)
        Me.Remove2DObjButton.Name = "Remove2DObjButton"
        Me.Remove2DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Remove2DObjButton.TabIndex = 29
        Me.Remove2DObjButton.Text = "Remove"
        Me.Remove2DObjButton.UseVisualStyleBackColor = False
        '
        'Add2DObjButton
        '
        Me.Add2DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Add2DObjButton.Location = New System.Drawing.Point(66, 105)
        Me.Add2DObjButton.Name = "Add2DObjButton"
        Me.Add2DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Add2DObjButton.TabIndex = 29
        Me.Add2DObjButton.Text = "Add"
        Me.Add2DObjButton.UseVisualStyleBackColor = False
        '
        'SurfaceRadioButton
        '
        Me.SurfaceRadioButton.AutoSize = True
        Me.SurfaceRadioButton.Location = New System.Drawing.Point(156, 19)
        Me.SurfaceRadioButton.Name = "SurfaceRadioButton"
        Me.SurfaceRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.SurfaceRadioButton.TabIndex = 31
        Me.SurfaceRadioButton.Text = "Surface"
        Me.SurfaceRadioButton.UseVisualStyleBackColor = True
        '
        'PlaneRadioButton
        '
        Me.PlaneRadioButton.AutoSize = True
        Me.PlaneRadioButton.Checked = True
        Me.PlaneRadioButton.Location = New System.Drawing.Point(79, 19)
        Me.PlaneRadioButton.Name = "PlaneRadioButton"
        Me.PlaneRadioButton.Size = New System.Drawing.Size(52, 17)
        Me.PlaneRadioButton.TabIndex = 31
        Me.PlaneRadioButton.TabStop = True
        Me.PlaneRadioButton.Text = "Plane"
        Me.PlaneRadioButton.UseVisualStyleBackColor = True
        '
        'PlanePanel
        '
        Me.PlanePanel.Controls.Add(Me.cbodir)
        Me.PlanePanel.Controls.Add(Me.Label14)
        Me.PlanePanel.Controls.Add(Me.ResetPlnButton)
        Me.PlanePanel.Controls.Add(Me.Bot2TextBox)
        Me.PlanePanel.Controls.Add(Me.Mid2TextBox)
        Me.PlanePanel.Controls.Add(Me.Bot1TextBox)
        Me.PlanePanel.Controls.Add(Me.Mid1TextBox)
        Me.PlanePanel.Controls.Add(Me.TopTextBox)
        Me.PlanePanel.Controls.Add(Me.MidLabel)
        Me.PlanePanel.Controls.Add(Me.BotLabel)
        Me.PlanePanel.Controls.Add(Me.TopLabel)
        Me.PlanePanel.Controls.Add(Me.Label9)
        Me.PlanePanel.Controls.Add(Me.Label10)
        Me.PlanePanel.Controls.Add(Me.Panel4)
        Me.PlanePanel.Controls.Add(Me.Name2TextBox)
        Me.PlanePanel.Controls.Add(Me.SPlnsListBox)
        Me.PlanePanel.Controls.Add(Me.Label5)
        Me.PlanePanel.Controls.Add(Me.AddPlnButton)
        Me.PlanePanel.Location = New System.Drawing.Point(7, 42)
        Me.PlanePanel.Name = "PlanePanel"
        Me.PlanePanel.Size = New System.Drawing.Size(267, 364)
        Me.PlanePanel.TabIndex = 30
        '
        'cbodir
        '
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"X", "Y", "Z"})
        Me.cbodir.Location = New System.Drawing.Point(153, 34)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(71, 21)
        Me.cbodir.TabIndex = 91
        Me.cbodir.Text = "X"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(65, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 90
        Me.Label14.Text = "Normal Direction"
        '
        'ResetPlnButton
        '
        Me.ResetPlnButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetPlnButton.Location = New System.Drawing.Point(116, 171)
        Me.ResetPlnButton.Name = "ResetPlnButton"
        Me.ResetPlnButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetPlnButton.TabIndex = 89
        Me.ResetPlnButton.Text = "Reset"
        Me.ResetPlnButton.UseVisualStyleBackColor = False
        '
        'Bot2TextBox
        '
        Me.Bot2TextBox.Location = New System.Drawing.Point(163, 142)
        Me.Bot2TextBox.Name = "Bot2TextBox"
        Me.Bot2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Bot2TextBox.TabIndex = 88
        Me.Bot2TextBox.Text = "0"
        '
        'Mid2TextBox
        '
        Me.Mid2TextBox.Location = New System.Drawing.Point(163, 116)
        Me.Mid2TextBox.Name = "Mid2TextBox"
        Me.Mid2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Mid2TextBox.TabIndex = 87
        Me.Mid2TextBox.Text = "0"
        '
        'Bot1TextBox
        '
        Me.Bot1TextBox.Location = New System.Drawing.Point(38, 142)
        Me.Bot1TextBox.Name = "Bot1TextBox"
        Me.Bot1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Bot1TextBox.TabIndex = 86
        Me.Bot1TextBox.Text = "0"
        '
        'Mid1TextBox
        '
        Me.Mid1TextBox.Location = New System.Drawing.Point(38, 116)
        Me.Mid1TextBox.Name = "Mid1TextBox"
        Me.Mid1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Mid1TextBox.TabIndex = 85
        Me.Mid1TextBox.Text = "0"
        '
        'TopTextBox
        '
        Me.TopTextBox.Location = New System.Drawing.Point(111, 65)
        Me.TopTextBox.Name = "TopTextBox"
        Me.TopTextBox.Size = New System.Drawing.Size(82, 20)
        Me.TopTextBox.TabIndex = 84
        Me.TopTextBox.Text = "0"
        '
        'MidLabel
        '
        Me.MidLabel.AutoSize = True
        Me.MidLabel.Location = New System.Drawing.Point(136, 119)
        Me.MidLabel.Name = "MidLabel"
        Me.MidLabel.Size = New System.Drawing.Size(14, 13)
        Me.MidLabel.TabIndex = 83
        Me.MidLabel.Text = "Y"
        '
        'BotLabel
        '
        Me.BotLabel.AutoSize = True
        Me.BotLabel.Location = New System.Drawing.Point(136, 145)
        Me.BotLabel.Name = "BotLabel"
        Me.BotLabel.Size = New System.Drawing.Size(14, 13)
        Me.BotLabel.TabIndex = 82
        Me.BotLabel.Text = "Z"
        '
        'TopLabel
        '
        Me.TopLabel.AutoSize = True
        Me.TopLabel.Location = New System.Drawing.Point(91, 68)
        Me.TopLabel.Name = "TopLabel"
        Me.TopLabel.Size = New System.Drawing.Size(14, 13)
        Me.TopLabel.TabIndex = 81
        Me.TopLabel.Text = "X"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(160, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 80
        Me.Label9.Text = "Maximum Point"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(43, 95)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 79
        Me.Label10.Text = "Minimum Point"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.DelPlnButton)
        Me.Panel4.Location = New System.Drawing.Point(3, 333)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(249, 24)
        Me.Panel4.TabIndex = 78
        '
        'DelPlnButton
        '
        Me.DelPlnButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DelPlnButton.Location = New System.Drawing.Point(187, 3)
        Me.DelPlnButton.Name = "DelPlnButton"
        Me.DelPlnButton.Size = New System.Drawing.Size(59, 20)
        Me.DelPlnButton.TabIndex = 66
        Me.DelPlnButton.Text = "Delete"
        Me.DelPlnButton.UseVisualStyleBackColor = False
        '
        'Name2TextBox
        '
        Me.Name2TextBox.Location = New System.Drawing.Point(67, 7)
        Me.Name2TextBox.Name = "Name2TextBox"
        Me.Name2TextBox.Size = New System.Drawing.Size(197, 20)
        Me.Name2TextBox.TabIndex = 67
        Me.Name2TextBox.Text = "SensorPlane_1"
        '
        'SPlnsListBox
        '
        Me.SPlnsListBox.FormattingEnabled = True
        Me.SPlnsListBox.Location = New System.Drawing.Point(10, 234)
        Me.SPlnsListBox.Name = "SPlnsListBox"
        Me.SPlnsListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SPlnsListBox.Size = New System.Drawing.Size(242, 95)
        Me.SPlnsListBox.Sorted = True
        Me.SPlnsListBox.TabIndex = 55
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Name"
        '
        'AddPlnButton
        '
        Me.AddPlnButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddPlnButton.Location = New System.Drawing.Point(117, 208)
        Me.AddPlnButton.Name = "AddPlnButton"
        Me.AddPlnButton.Size = New System.Drawing.Size(53, 20)
        Me.AddPlnButton.TabIndex = 29
        Me.AddPlnButton.Text = "Add"
        Me.AddPlnButton.UseVisualStyleBackColor = False
        '
        'ThreeDGroupBox
        '
        Me.ThreeDGroupBox.AutoSize = True
        Me.ThreeDGroupBox.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ThreeDGroupBox.BackColor = System.Drawing.Color.White
        Me.ThreeDGroupBox.Controls.Add(Me.ModelPanel)
        Me.ThreeDGroupBox.Controls.Add(Me.cbo3DType)
        Me.ThreeDGroupBox.Controls.Add(Me.ThreeDObjsPanel)
        Me.ThreeDGroupBox.Controls.Add(Me.RegionPanel)
        Me.ThreeDGroupBox.Location = New System.Drawing.Point(9, 828)
        Me.ThreeDGroupBox.Name = "ThreeDGroupBox"
        Me.ThreeDGroupBox.Size = New System.Drawing.Size(873, 328)
        Me.ThreeDGroupBox.TabIndex = 65
        Me.ThreeDGroupBox.TabStop = False
        Me.ThreeDGroupBox.Text = "3-D Location"
        Me.ThreeDGroupBox.Visible = False
        '
        'ModelPanel
        '
        Me.ModelPanel.Controls.Add(Me.ModelCheckBox)
        Me.ModelPanel.Location = New System.Drawing.Point(597, 42)
        Me.ModelPanel.Name = "ModelPanel"
        Me.ModelPanel.Size = New System.Drawing.Size(270, 69)
        Me.ModelPanel.TabIndex = 34
        '
        'ModelCheckBox
        '
        Me.ModelCheckBox.AutoSize = True
        Me.ModelCheckBox.Location = New System.Drawing.Point(18, 26)
        Me.ModelCheckBox.Name = "ModelCheckBox"
        Me.ModelCheckBox.Size = New System.Drawing.Size(124, 17)
        Me.ModelCheckBox.TabIndex = 0
        Me.ModelCheckBox.Text = "Sensor for this model"
        Me.ModelCheckBox.UseVisualStyleBackColor = True
        '
        'cbo3DType
        '
        Me.cbo3DType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3DType.FormattingEnabled = True
        Me.cbo3DType.Items.AddRange(New Object() {"Region", "Block", "Solid", "Part", "Assembly", "Model"})
        Me.cbo3DType.Location = New System.Drawing.Point(79, 15)
        Me.cbo3DType.Name = "cbo3DType"
        Me.cbo3DType.Size = New System.Drawing.Size(121, 21)
        Me.cbo3DType.TabIndex = 33
        '
        'ThreeDObjsPanel
        '
        Me.ThreeDObjsPanel.Controls.Add(Me.Label11)
        Me.ThreeDObjsPanel.Controls.Add(Me.Label12)
        Me.ThreeDObjsPanel.Controls.Add(Me.Sel3DListBox)
        Me.ThreeDObjsPanel.Controls.Add(Me.UnSel3DListBox)
        Me.ThreeDObjsPanel.Controls.Add(Me.Remove3DObjButton)
        Me.ThreeDObjsPanel.Controls.Add(Me.Add3DObjButton)
        Me.ThreeDObjsPanel.Location = New System.Drawing.Point(312, 42)
        Me.ThreeDObjsPanel.Name = "ThreeDObjsPanel"
        Me.ThreeDObjsPanel.Size = New System.Drawing.Size(270, 267)
        Me.ThreeDObjsPanel.TabIndex = 32
        Me.ThreeDObjsPanel.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 153)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "Selected"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(11, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Unselected"
        '
        'Sel3DListBox
        '
        Me.Sel3DListBox.FormattingEnabled = True
        Me.Sel3DListBox.Location = New System.Drawing.Point(14, 169)
        Me.Sel3DListBox.Name = "Sel3DListBox"
        Me.Sel3DListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.Sel3DListBox.Size = New System.Drawing.Size(242, 95)
        Me.Sel3DListBox.Sorted = True
        Me.Sel3DListBox.TabIndex = 55
        '
        'UnSel3DListBox
        '
        Me.UnSel3DListBox.FormattingEnabled = True
        Me.UnSel3DListBox.Location = New System.Drawing.Point(14, 33)
        Me.UnSel3DListBox.Name = "UnSel3DListBox"
        Me.UnSel3DListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.UnSel3DListBox.Size = New System.Drawing.Size(242, 95)
        Me.UnSel3DListBox.Sorted = True
        Me.UnSel3DListBox.TabIndex = 55
        '
        'Remove3DObjButton
        '
        Me.Remove3DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Remove3DObjButton.Location = New System.Drawing.Point(151, 136)
        Me.Remove3DObjButton.Name = "Remove3DObjButton"
        Me.Remove3DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Remove3DObjButton.TabIndex = 29
        Me.Remove3DObjButton.Text = "Remove"
        Me.Remove3DObjButton.UseVisualStyleBackColor = False
        '
        'Add3DObjButton
        '
        Me.Add3DObjButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Add3DObjButton.Location = New System.Drawing.Point(66, 136)
        Me.Add3DObjButton.Name = "Add3DObjButton"
        Me.Add3DObjButton.Size = New System.Drawing.Size(62, 20)
        Me.Add3DObjButton.TabIndex = 29
        Me.Add3DObjButton.Text = "Add"
        Me.Add3DObjButton.UseVisualStyleBackColor = False
        '
        'RegionPanel
        '
        Me.RegionPanel.Controls.Add(Me.Panel7)
        Me.RegionPanel.Controls.Add(Me.Name3TextBox)
        Me.RegionPanel.Controls.Add(Me.SRegsListBox)
        Me.RegionPanel.Controls.Add(Me.Label13)
        Me.RegionPanel.Controls.Add(Me.X1TextBox)
        Me.RegionPanel.Controls.Add(Me.X2TextBox)
        Me.RegionPanel.Controls.Add(Me.AddRegButton)
        Me.RegionPanel.Controls.Add(Me.ResetRegButton)
        Me.RegionPanel.Controls.Add(Me.Label15)
        Me.RegionPanel.Controls.Add(Me.Label16)
        Me.RegionPanel.Controls.Add(Me.Z1TextBox)
        Me.RegionPanel.Controls.Add(Me.Z2TextBox)
        Me.RegionPanel.Controls.Add(Me.Label17)
        Me.RegionPanel.Controls.Add(Me.Y1TextBox)
        Me.RegionPanel.Controls.Add(Me.Y2TextBox)
        Me.RegionPanel.Location = New System.Drawing.Point(7, 42)
        Me.RegionPanel.Name = "RegionPanel"
        Me.RegionPanel.Size = New System.Drawing.Size(267, 267)
        Me.RegionPanel.TabIndex = 30
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.DelRegButton)
        Me.Panel7.Location = New System.Drawing.Point(3, 240)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(249, 24)
        Me.Panel7.TabIndex = 78
        '
        'DelRegButton
        '
        Me.DelRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DelRegButton.Location = New System.Drawing.Point(187, 2)
        Me.DelRegButton.Name = "DelRegButton"
        Me.DelRegButton.Size = New System.Drawing.Size(59, 20)
        Me.DelRegButton.TabIndex = 66
        Me.DelRegButton.Text = "Delete"
        Me.DelRegButton.UseVisualStyleBackColor = False
        '
        'Name3TextBox
        '
        Me.Name3TextBox.Location = New System.Drawing.Point(67, 7)
        Me.Name3TextBox.Name = "Name3TextBox"
        Me.Name3TextBox.Size = New System.Drawing.Size(197, 20)
        Me.Name3TextBox.TabIndex = 67
        Me.Name3TextBox.Text = "SensorRegion_1"
        '
        'SRegsListBox
        '
        Me.SRegsListBox.FormattingEnabled = True
        Me.SRegsListBox.Location = New System.Drawing.Point(10, 141)
        Me.SRegsListBox.Name = "SRegsListBox"
        Me.SRegsListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SRegsListBox.Size = New System.Drawing.Size(242, 95)
        Me.SRegsListBox.Sorted = True
        Me.SRegsListBox.TabIndex = 55
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(23, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Name"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(37, 33)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 23
        Me.X1TextBox.Text = "0"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(142, 33)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 23
        Me.X2TextBox.Text = "0"
        '
        'AddRegButton
        '
        Me.AddRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddRegButton.Location = New System.Drawing.Point(149, 115)
        Me.AddRegButton.Name = "AddRegButton"
        Me.AddRegButton.Size = New System.Drawing.Size(53, 20)
        Me.AddRegButton.TabIndex = 29
        Me.AddRegButton.Text = "Add"
        Me.AddRegButton.UseVisualStyleBackColor = False
        '
        'ResetRegButton
        '
        Me.ResetRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetRegButton.Location = New System.Drawing.Point(65, 115)
        Me.ResetRegButton.Name = "ResetRegButton"
        Me.ResetRegButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetRegButton.TabIndex = 29
        Me.ResetRegButton.Text = "Reset"
        Me.ResetRegButton.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(122, 36)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "X"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(122, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(14, 13)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(37, 86)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 25
        Me.Z1TextBox.Text = "0"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(142, 86)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 25
        Me.Z2TextBox.Text = "0"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(122, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(37, 62)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 24
        Me.Y1TextBox.Text = "0"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(142, 62)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 24
        Me.Y2TextBox.Text = "0"
        '
        'formHst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ThreeDRadioButton)
        Me.Controls.Add(Me.TwoDRadioButton)
        Me.Controls.Add(Me.OneDRadioButton)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.TwoDGroupBox)
        Me.Controls.Add(Me.ThreeDGroupBox)
        Me.Controls.Add(Me.OneDGroupBox)
        Me.Name = "formHst"
        Me.Size = New System.Drawing.Size(905, 1188)
        Me.OneDGroupBox.ResumeLayout(False)
        Me.OneDGroupBox.PerformLayout()
        Me.SurfCtrPanel.ResumeLayout(False)
        Me.SurfCtrPanel.PerformLayout()
        Me.OneDObjsPanel.ResumeLayout(False)
        Me.OneDObjsPanel.PerformLayout()
        Me.PointPanel.ResumeLayout(False)
        Me.PointPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.TwoDGroupBox.ResumeLayout(False)
        Me.TwoDGroupBox.PerformLayout()
        Me.SurfPanel.ResumeLayout(False)
        Me.SurfPanel.PerformLayout()
        Me.PlanePanel.ResumeLayout(False)
        Me.PlanePanel.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.ThreeDGroupBox.ResumeLayout(False)
        Me.ModelPanel.ResumeLayout(False)
        Me.ModelPanel.PerformLayout()
        Me.ThreeDObjsPanel.ResumeLayout(False)
        Me.ThreeDObjsPanel.PerformLayout()
        Me.RegionPanel.ResumeLayout(False)
        Me.RegionPanel.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OneDGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents XTextBox As MyTextbox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents X1Label As System.Windows.Forms.Label
    Friend WithEvents Z1Label As System.Windows.Forms.Label
    Friend WithEvents ZTextBox As MyTextbox
    Friend WithEvents Y1Label As System.Windows.Forms.Label
    Friend WithEvents YTextBox As MyTextbox
    Friend WithEvents Name1TextBox As MyTextbox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents PointPanel As System.Windows.Forms.Panel
    Friend WithEvents NodeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BlockRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PointRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateNodeButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents DrawAllButton As System.Windows.Forms.Button
    Friend WithEvents OneDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TwoDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ThreeDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AddPtButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DelPtButton As System.Windows.Forms.Button
    Friend WithEvents SPtsListBox As System.Windows.Forms.ListBox
    Friend WithEvents OneDObjsPanel As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Sel1DListBox As System.Windows.Forms.ListBox
    Friend WithEvents UnSel1DListBox As System.Windows.Forms.ListBox
    Friend WithEvents Remove1DObjButton As System.Windows.Forms.Button
    Friend WithEvents Add1DObjButton As System.Windows.Forms.Button
    Friend WithEvents TwoDGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SurfPanel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Sel2DListBox As System.Windows.Forms.ListBox
    Friend WithEvents Remove2DObjButton As System.Windows.Forms.Button
    Friend WithEvents Add2DObjButton As System.Windows.Forms.Button
    Friend WithEvents SurfaceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PlaneRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PlanePanel As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents DelPlnButton As System.Windows.Forms.Button
    Friend WithEvents Name2TextBox As MyTextbox
    Friend WithEvents SPlnsListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents AddPlnButton As System.Windows.Forms.Button
    Friend WithEvents SurfsTextBox As MyTextbox
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ResetPlnButton As System.Windows.Forms.Button
    Friend WithEvents Bot2TextBox As MyTextbox
    Friend WithEvents Mid2TextBox As MyTextbox
    Friend WithEvents Bot1TextBox As MyTextbox
    Friend WithEvents Mid1TextBox As MyTextbox
    Friend WithEvents TopTextBox As MyTextbox
    Friend WithEvents MidLabel As System.Windows.Forms.Label
    Friend WithEvents BotLabel As System.Windows.Forms.Label
    Friend WithEvents TopLabel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ThreeDGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cbo3DType As System.Windows.Forms.ComboBox
    Friend WithEvents ThreeDObjsPanel As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Sel3DListBox As System.Windows.Forms.ListBox
    Friend WithEvents UnSel3DListBox As System.Windows.Forms.ListBox
    Friend WithEvents Remove3DObjButton As System.Windows.Forms.Button
    Friend WithEvents Add3DObjButton As System.Windows.Forms.Button
    Friend WithEvents RegionPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents DelRegButton As System.Windows.Forms.Button
    Friend WithEvents Name3TextBox As MyTextbox
    Friend WithEvents SRegsListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As MyTextbox
    Friend WithEvents AddRegButton As System.Windows.Forms.Button
    Friend WithEvents ResetRegButton As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents ModelPanel As System.Windows.Forms.Panel
    Friend WithEvents ModelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteAllButton As System.Windows.Forms.Button
    Friend WithEvents SurfCtrRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SurfCtrPanel As System.Windows.Forms.Panel
    Friend WithEvents RemoveSurfCtrButton As System.Windows.Forms.Button
    Friend WithEvents AddSurfCtrButton As System.Windows.Forms.Button
    Friend WithEvents SelSurfCtrListBox As System.Windows.Forms.ListBox
    Friend WithEvents SurfCtrTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
