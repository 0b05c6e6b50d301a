<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSolResist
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
        Me.CtlCollapse1 = New ElectroFlo.ctlCollapse()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnApplySolids = New System.Windows.Forms.Button()
        Me.pnlResistDirs = New System.Windows.Forms.Panel()
        Me.chkZNeg = New System.Windows.Forms.CheckBox()
        Me.chkZPos = New System.Windows.Forms.CheckBox()
        Me.chkYneg = New System.Windows.Forms.CheckBox()
        Me.chkYPos = New System.Windows.Forms.CheckBox()
        Me.chkXneg = New System.Windows.Forms.CheckBox()
        Me.chkXPos = New System.Windows.Forms.CheckBox()
        Me.pnlResSolids = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSolids = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtMainSolid = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkResistToAllSolids = New System.Windows.Forms.CheckBox()
        Me.CtlCollapse2 = New ElectroFlo.ctlCollapse()
        Me.chkResistToFluid = New System.Windows.Forms.CheckBox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.btnApplyProps = New System.Windows.Forms.Button()
        Me.txtThickness = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbomat = New System.Windows.Forms.ComboBox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnlResistDirs.SuspendLayout()
        Me.pnlResSolids.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(309, 37)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(284, 77)
        Me.ListPanel.TabIndex = 97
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
        Me.NamePanel.Location = New System.Drawing.Point(3, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 96
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "SolRes_1"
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
        Me.CreateModPanel.Location = New System.Drawing.Point(24, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 95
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
        Me.pnlTop.Controls.Add(Me.ListPanel)
        Me.pnlTop.Controls.Add(Me.NamePanel)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(615, 117)
        Me.pnlTop.TabIndex = 98
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.AutoSize = True
        Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Solids"
        Me.CtlCollapse1.Controls.Add(Me.Panel1)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(615, 239)
        Me.CtlCollapse1.TabIndex = 99
        Me.CtlCollapse1.UseAutoSize = False
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.pnlResistDirs)
        Me.Panel1.Controls.Add(Me.pnlResSolids)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(3, 24)
        Me.Panel1.MinimumSize = New System.Drawing.Size(290, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 212)
        Me.Panel1.TabIndex = 7
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.btnApplySolids)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 178)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(290, 34)
        Me.Panel5.TabIndex = 10
        '
        'btnApplySolids
        '
        Me.btnApplySolids.Location = New System.Drawing.Point(97, 6)
        Me.btnApplySolids.Name = "btnApplySolids"
        Me.btnApplySolids.Size = New System.Drawing.Size(75, 23)
        Me.btnApplySolids.TabIndex = 5
        Me.btnApplySolids.Text = "Apply"
        Me.btnApplySolids.UseVisualStyleBackColor = True
        Me.btnApplySolids.Visible = False
        '
        'pnlResistDirs
        '
        Me.pnlResistDirs.Controls.Add(Me.chkZNeg)
        Me.pnlResistDirs.Controls.Add(Me.chkZPos)
        Me.pnlResistDirs.Controls.Add(Me.chkYneg)
        Me.pnlResistDirs.Controls.Add(Me.chkYPos)
        Me.pnlResistDirs.Controls.Add(Me.chkXneg)
        Me.pnlResistDirs.Controls.Add(Me.chkXPos)
        Me.pnlResistDirs.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlResistDirs.Location = New System.Drawing.Point(0, 142)
        Me.pnlResistDirs.Name = "pnlResistDirs"
        Me.pnlResistDirs.Size = New System.Drawing.Size(290, 36)
        Me.pnlResistDirs.TabIndex = 9
        Me.pnlResistDirs.Visible = False
        '
        'chkZNeg
        '
        Me.chkZNeg.AutoSize = True
        Me.chkZNeg.Checked = True
        Me.chkZNeg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZNeg.Location = New System.Drawing.Point(250, 13)
        Me.chkZNeg.Name = "chkZNeg"
        Me.chkZNeg.Size = New System.Drawing.Size(36, 17)
        Me.chkZNeg.TabIndex = 0
        Me.chkZNeg.Text = "Z-"
        Me.chkZNeg.UseVisualStyleBackColor = True
        '
        'chkZPos
        '
        Me.chkZPos.AutoSize = True
        Me.chkZPos.Checked = True
        Me.chkZPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZPos.Location = New System.Drawing.Point(200, 13)
        Me.chkZPos.Name = "chkZPos"
        Me.chkZPos.Size = New System.Drawing.Size(39, 17)
        Me.chkZPos.TabIndex = 0
        Me.chkZPos.Text = "Z+"
        Me.chkZPos.UseVisualStyleBackColor = True
        '
        'chkYneg
        '
        Me.chkYneg.AutoSize = True
        Me.chkYneg.Checked = True
        Me.chkYneg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYneg.Location = New System.Drawing.Point(153, 13)
        Me.chkYneg.Name = "chkYneg"
        Me.chkYneg.Size = New System.Drawing.Size(36, 17)
        Me.chkYneg.TabIndex = 0
        Me.chkYneg.Text = "Y-"
        Me.chkYneg.UseVisualStyleBackColor = True
        '
        'chkYPos
        '
        Me.chkYPos.AutoSize = True
        Me.chkYPos.Checked = True
        Me.chkYPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkYPos.Location = New System.Drawing.Point(103, 13)
        Me.chkYPos.Name = "chkYPos"
        Me.chkYPos.Size = New System.Drawing.Size(39, 17)
        Me.chkYPos.TabIndex = 0
        Me.chkYPos.Text = "Y+"
        Me.chkYPos.UseVisualStyleBackColor = True
        '
        'chkXneg
        '
        Me.chkXneg.AutoSize = True
        Me.chkXneg.Checked = True
        Me.chkXneg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXneg.Location = New System.Drawing.Point(56, 13)
        Me.chkXneg.Name = "chkXneg"
        Me.chkXneg.Size = New System.Drawing.Size(36, 17)
        Me.chkXneg.TabIndex = 0
        Me.chkXneg.Text = "X-"
        Me.chkXneg.UseVisualStyleBackColor = True
        '
        'chkXPos
        '
        Me.chkXPos.AutoSize = True
        Me.chkXPos.Checked = True
        Me.chkXPos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXPos.Location = New System.Drawing.Point(6, 13)
        Me.chkXPos.Name = "chkXPos"
        Me.chkXPos.Size = New System.Drawing.Size(39, 17)
        Me.chkXPos.TabIndex = 0
        Me.chkXPos.Text = "X+"
        Me.chkXPos.UseVisualStyleBackColor = True
        '
        'pnlResSolids
        '
        Me.pnlResSolids.Controls.Add(Me.Label3)
        Me.pnlResSolids.Controls.Add(Me.txtSolids)
        Me.pnlResSolids.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlResSolids.Location = New System.Drawing.Point(0, 67)
        Me.pnlResSolids.Name = "pnlResSolids"
        Me.pnlResSolids.Size = New System.Drawing.Size(290, 75)
        Me.pnlResSolids.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Resistance Solids"
        '
        'txtSolids
        '
        Me.txtSolids.Location = New System.Drawing.Point(6, 20)
        Me.txtSolids.Multiline = True
        Me.txtSolids.Name = "txtSolids"
        Me.txtSolids.Size = New System.Drawing.Size(230, 45)
        Me.txtSolids.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtMainSolid)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.chkResistToAllSolids)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(290, 67)
        Me.Panel2.TabIndex = 7
        '
        'txtMainSolid
        '
        Me.txtMainSolid.Location = New System.Drawing.Point(30, 23)
        Me.txtMainSolid.Name = "txtMainSolid"
        Me.txtMainSolid.Size = New System.Drawing.Size(230, 20)
        Me.txtMainSolid.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Main Solid"
        '
        'chkResistToAllSolids
        '
        Me.chkResistToAllSolids.AutoSize = True
        Me.chkResistToAllSolids.Location = New System.Drawing.Point(7, 45)
        Me.chkResistToAllSolids.Name = "chkResistToAllSolids"
        Me.chkResistToAllSolids.Size = New System.Drawing.Size(136, 17)
        Me.chkResistToAllSolids.TabIndex = 6
        Me.chkResistToAllSolids.Text = "Resistance to All Solids"
        Me.chkResistToAllSolids.UseVisualStyleBackColor = True
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Interface Properties"
        Me.CtlCollapse2.Controls.Add(Me.chkResistToFluid)
        Me.CtlCollapse2.Controls.Add(Me.UnitLabel1)
        Me.CtlCollapse2.Controls.Add(Me.btnApplyProps)
        Me.CtlCollapse2.Controls.Add(Me.txtThickness)
        Me.CtlCollapse2.Controls.Add(Me.Label4)
        Me.CtlCollapse2.Controls.Add(Me.GroupBox2)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 356)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(615, 158)
        Me.CtlCollapse2.TabIndex = 100
        Me.CtlCollapse2.UseAutoSize = False
        '
        'chkResistToFluid
        '
        Me.chkResistToFluid.AutoSize = True
        Me.chkResistToFluid.Location = New System.Drawing.Point(13, 106)
        Me.chkResistToFluid.Name = "chkResistToFluid"
        Me.chkResistToFluid.Size = New System.Drawing.Size(116, 17)
        Me.chkResistToFluid.TabIndex = 49
        Me.chkResistToFluid.Text = "Resistance to Fluid"
        Me.chkResistToFluid.UseVisualStyleBackColor = True
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(166, 83)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 48
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        '
        'btnApplyProps
        '
        Me.btnApplyProps.Location = New System.Drawing.Point(100, 129)
        Me.btnApplyProps.Name = "btnApplyProps"
        Me.btnApplyProps.Size = New System.Drawing.Size(75, 23)
        Me.btnApplyProps.TabIndex = 5
        Me.btnApplyProps.Text = "Apply"
        Me.btnApplyProps.UseVisualStyleBackColor = True
        Me.btnApplyProps.Visible = False
        '
        'txtThickness
        '
        Me.txtThickness.Location = New System.Drawing.Point(72, 80)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Size = New System.Drawing.Size(84, 20)
        Me.txtThickness.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Thickness"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.cbomat)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(230, 48)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Interface Material"
        '
        'cbomat
        '
        Me.cbomat.FormattingEnabled = True
        Me.cbomat.Location = New System.Drawing.Point(12, 21)
        Me.cbomat.Name = "cbomat"
        Me.cbomat.Size = New System.Drawing.Size(203, 21)
        Me.cbomat.Sorted = True
        Me.cbomat.TabIndex = 0
        Me.cbomat.Text = "Aluminum"
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
        Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BottomPanel.Location = New System.Drawing.Point(0, 514)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(615, 70)
        Me.BottomPanel.TabIndex = 101
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(132, 34)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 35
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(33, 34)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 34
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Checked = True
        Me.IncludeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckBox.Location = New System.Drawing.Point(72, 6)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.IncludeCheckBox.TabIndex = 33
        Me.IncludeCheckBox.Text = "Include in Analysis"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'formSolResist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CtlCollapse2)
        Me.Controls.Add(Me.CtlCollapse1)
        Me.Controls.Add(Me.pnlTop)
        Me.Name = "formSolResist"
        Me.Size = New System.Drawing.Size(615, 599)
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnlResistDirs.ResumeLayout(False)
        Me.pnlResistDirs.PerformLayout()
        Me.pnlResSolids.ResumeLayout(False)
        Me.pnlResSolids.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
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
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
    Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSolids As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents txtThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents chkResistToFluid As System.Windows.Forms.CheckBox
    Friend WithEvents btnApplySolids As System.Windows.Forms.Button
    Friend WithEvents btnApplyProps As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlResSolids As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkResistToAllSolids As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlResistDirs As System.Windows.Forms.Panel
    Friend WithEvents chkZNeg As System.Windows.Forms.CheckBox
    Friend WithEvents chkZPos As System.Windows.Forms.CheckBox
    Friend WithEvents chkYneg As System.Windows.Forms.CheckBox
    Friend WithEvents chkYPos As System.Windows.Forms.CheckBox
    Friend WithEvents chkXneg As System.Windows.Forms.CheckBox
    Friend WithEvents chkXPos As System.Windows.Forms.CheckBox
    Friend WithEvents txtMainSolid As System.Windows.Forms.TextBox
End Class
