<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFlowBars
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CtlCollapse2 = New ElectroFloControlTemplateLibrary.ctlCollapse
        Me.pnlSegmentsInner = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblPtID = New System.Windows.Forms.Label
        Me.btnClearPoints = New System.Windows.Forms.Button
        Me.btnChangeZ = New System.Windows.Forms.Button
        Me.btnChangeY = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.btnChangeX = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtChangeZ = New System.Windows.Forms.TextBox
        Me.btnClearSegs = New System.Windows.Forms.Button
        Me.txtChangeY = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtChangeX = New System.Windows.Forms.TextBox
        Me.lboxPts = New System.Windows.Forms.ListBox
        Me.dgvSegments = New System.Windows.Forms.DataGridView
        Me.clmDirection = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmDistance = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmAreaMult = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmHeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRect = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmRough = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCreateSegment = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CtlFlowBarPoint2 = New ElectroFloControlTemplateLibrary.ctlFlowBarPoint
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CtlFlowBarPoint1 = New ElectroFloControlTemplateLibrary.ctlFlowBarPoint
        Me.CtlCollapse1 = New ElectroFloControlTemplateLibrary.ctlCollapse
        Me.Label9 = New System.Windows.Forms.Label
        Me.Coord_CB = New System.Windows.Forms.ComboBox
        Me.cboShape = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRoughness = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.HidePanel = New System.Windows.Forms.Panel
        Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
        Me.HideCheckBox = New System.Windows.Forms.CheckBox
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.NamePanel = New System.Windows.Forms.Panel
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.Panel1.SuspendLayout()
        Me.CtlCollapse2.SuspendLayout()
        Me.pnlSegmentsInner.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dgvSegments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.CtlCollapse1.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.HidePanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.Controls.Add(Me.CtlCollapse2)
        Me.Panel1.Controls.Add(Me.CtlCollapse1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 110)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(510, 897)
        Me.Panel1.TabIndex = 0
        '
        'CtlCollapse2
        '
        Me.CtlCollapse2.AllowDrop = True
        Me.CtlCollapse2.AutoSize = True
        Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse2.CaptionTitle = "Segments"
        Me.CtlCollapse2.Controls.Add(Me.pnlSegmentsInner)
        Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse2.Location = New System.Drawing.Point(0, 179)
        Me.CtlCollapse2.Name = "CtlCollapse2"
        Me.CtlCollapse2.Size = New System.Drawing.Size(510, 718)
        Me.CtlCollapse2.TabIndex = 1
        Me.CtlCollapse2.UseAutoSize = True
        '
        'pnlSegmentsInner
        '
        Me.pnlSegmentsInner.AutoSize = True
        Me.pnlSegmentsInner.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlSegmentsInner.Controls.Add(Me.Panel3)
        Me.pnlSegmentsInner.Controls.Add(Me.lboxPts)
        Me.pnlSegmentsInner.Controls.Add(Me.dgvSegments)
        Me.pnlSegmentsInner.Controls.Add(Me.Panel2)
        Me.pnlSegmentsInner.Controls.Add(Me.GroupBox2)
        Me.pnlSegmentsInner.Controls.Add(Me.GroupBox1)
        Me.pnlSegmentsInner.Location = New System.Drawing.Point(7, 24)
        Me.pnlSegmentsInner.MinimumSize = New System.Drawing.Size(274, 0)
        Me.pnlSegmentsInner.Name = "pnlSegmentsInner"
        Me.pnlSegmentsInner.Size = New System.Drawing.Size(274, 691)
        Me.pnlSegmentsInner.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblPtID)
        Me.Panel3.Controls.Add(Me.btnClearPoints)
        Me.Panel3.Controls.Add(Me.btnChangeZ)
        Me.Panel3.Controls.Add(Me.btnChangeY)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.btnChangeX)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtChangeZ)
        Me.Panel3.Controls.Add(Me.btnClearSegs)
        Me.Panel3.Controls.Add(Me.txtChangeY)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtChangeX)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 578)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(274, 113)
        Me.Panel3.TabIndex = 10
        '
        'lblPtID
        '
        Me.lblPtID.AutoSize = True
        Me.lblPtID.Location = New System.Drawing.Point(186, 8)
        Me.lblPtID.Name = "lblPtID"
        Me.lblPtID.Size = New System.Drawing.Size(0, 13)
        Me.lblPtID.TabIndex = 10
        '
        'btnClearPoints
        '
        Me.btnClearPoints.Location = New System.Drawing.Point(6, 3)
        Me.btnClearPoints.Name = "btnClearPoints"
        Me.btnClearPoints.Size = New System.Drawing.Size(75, 23)
        Me.btnClearPoints.TabIndex = 5
        Me.btnClearPoints.Text = "Clear Points"
        Me.btnClearPoints.UseVisualStyleBackColor = True
        '
        'btnChangeZ
        '
        Me.btnChangeZ.Location = New System.Drawing.Point(105, 80)
        Me.btnChangeZ.Name = "btnChangeZ"
        Me.btnChangeZ.Size = New System.Drawing.Size(75, 23)
        Me.btnChangeZ.TabIndex = 9
        Me.btnChangeZ.Text = "Change Z"
        Me.btnChangeZ.UseVisualStyleBackColor = True
        '
        'btnChangeY
        '
        Me.btnChangeY.Location = New System.Drawing.Point(105, 55)
        Me.btnChangeY.Name = "btnChangeY"
        Me.btnChangeY.Size = New System.Drawing.Size(75, 23)
        Me.btnChangeY.TabIndex = 9
        Me.btnChangeY.Text = "Change Y"
        Me.btnChangeY.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Z"
        '
        'btnChangeX
        '
        Me.btnChangeX.Location = New System.Drawing.Point(105, 29)
        Me.btnChangeX.Name = "btnChangeX"
        Me.btnChangeX.Size = New System.Drawing.Size(75, 23)
        Me.btnChangeX.TabIndex = 9
        Me.btnChangeX.Text = "Change X"
        Me.btnChangeX.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Y"
        '
        'txtChangeZ
        '
        Me.txtChangeZ.Location = New System.Drawing.Point(34, 82)
        Me.txtChangeZ.Name = "txtChangeZ"
        Me.txtChangeZ.Size = New System.Drawing.Size(66, 20)
        Me.txtChangeZ.TabIndex = 7
        '
        'btnClearSegs
        '
        Me.btnClearSegs.Location = New System.Drawing.Point(90, 3)
        Me.btnClearSegs.Name = "btnClearSegs"
        Me.btnClearSegs.Size = New System.Drawing.Size(90, 23)
        Me.btnClearSegs.TabIndex = 6
        Me.btnClearSegs.Text = "Clear Segments"
        Me.btnClearSegs.UseVisualStyleBackColor = True
        '
        'txtChangeY
        '
        Me.txtChangeY.Location = New System.Drawing.Point(34, 57)
        Me.txtChangeY.Name = "txtChangeY"
        Me.txtChangeY.Size = New System.Drawing.Size(66, 20)
        Me.txtChangeY.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "X"
        '
        'txtChangeX
        '
        Me.txtChangeX.Location = New System.Drawing.Point(34, 31)
        Me.txtChangeX.Name = "txtChangeX"
        Me.txtChangeX.Size = New System.Drawing.Size(66, 20)
        Me.txtChangeX.TabIndex = 7
        '
        'lboxPts
        '
        Me.lboxPts.Dock = System.Windows.Forms.DockStyle.Top
        Me.lboxPts.FormattingEnabled = True
        Me.lboxPts.Location = New System.Drawing.Point(0, 470)
        Me.lboxPts.Name = "lboxPts"
        Me.lboxPts.Size = New System.Drawing.Size(274, 108)
        Me.lboxPts.TabIndex = 2
        '
        'dgvSegments
        '
        Me.dgvSegments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSegments.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmDirection, Me.clmDistance, Me.clmAreaMult, Me.clmHeight, Me.clmRect, Me.clmRough})
        Me.dgvSegments.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvSegments.Location = New System.Drawing.Point(0, 320)
        Me.dgvSegments.Name = "dgvSegments"
        Me.dgvSegments.RowHeadersWidth = 15
        Me.dgvSegments.Size = New System.Drawing.Size(274, 150)
        Me.dgvSegments.TabIndex = 1
        '
        'clmDirection
        '
        Me.clmDirection.HeaderText = "Pt 1"
        Me.clmDirection.Name = "clmDirection"
        Me.clmDirection.Width = 40
        '
        'clmDistance
        '
        Me.clmDistance.HeaderText = "Pt 2"
        Me.clmDistance.Name = "clmDistance"
        Me.clmDistance.Width = 40
        '
        'clmAreaMult
        '
        Me.clmAreaMult.HeaderText = "Width"
        Me.clmAreaMult.Name = "clmAreaMult"
        Me.clmAreaMult.Width = 50
        '
        'clmHeight
        '
        Me.clmHeight.HeaderText = "Height"
        Me.clmHeight.Name = "clmHeight"
        Me.clmHeight.Width = 50
        '
        'clmRect
        '
        Me.clmRect.HeaderText = "Oval"
        Me.clmRect.Name = "clmRect"
        Me.clmRect.Width = 40
        '
        'clmRough
        '
        Me.clmRough.HeaderText = "Roughness"
        Me.clmRough.Name = "clmRough"
        Me.clmRough.Width = 50
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCreateSegment)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 284)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(274, 36)
        Me.Panel2.TabIndex = 4
        '
        'btnCreateSegment
        '
        Me.btnCreateSegment.Location = New System.Drawing.Point(77, 6)
        Me.btnCreateSegment.Name = "btnCreateSegment"
        Me.btnCreateSegment.Size = New System.Drawing.Size(128, 23)
        Me.btnCreateSegment.TabIndex = 0
        Me.btnCreateSegment.Text = "Create Segment"
        Me.btnCreateSegment.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.AutoSize = True
        Me.GroupBox2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox2.Controls.Add(Me.CtlFlowBarPoint2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 142)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(274, 142)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Next Point"
        '
        'CtlFlowBarPoint2
        '
        Me.CtlFlowBarPoint2.AutoSize = True
        Me.CtlFlowBarPoint2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlFlowBarPoint2.Location = New System.Drawing.Point(16, 19)
        Me.CtlFlowBarPoint2.MinimumSize = New System.Drawing.Size(236, 0)
        Me.CtlFlowBarPoint2.Name = "CtlFlowBarPoint2"
        Me.CtlFlowBarPoint2.Size = New System.Drawing.Size(236, 104)
        Me.CtlFlowBarPoint2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSize = True
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.CtlFlowBarPoint1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(274, 142)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Starting Point"
        '
        'CtlFlowBarPoint1
        '
        Me.CtlFlowBarPoint1.AutoSize = True
        Me.CtlFlowBarPoint1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CtlFlowBarPoint1.Location = New System.Drawing.Point(16, 19)
        Me.CtlFlowBarPoint1.MinimumSize = New System.Drawing.Size(236, 0)
        Me.CtlFlowBarPoint1.Name = "CtlFlowBarPoint1"
        Me.CtlFlowBarPoint1.Size = New System.Drawing.Size(236, 104)
        Me.CtlFlowBarPoint1.TabIndex = 0
        '
        'CtlCollapse1
        '
        Me.CtlCollapse1.AllowDrop = True
        Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
        Me.CtlCollapse1.CaptionTitle = "Base Geometry Info"
        Me.CtlCollapse1.Controls.Add(Me.UnitLabel2)
        Me.CtlCollapse1.Controls.Add(Me.UnitLabel1)
        Me.CtlCollapse1.Controls.Add(Me.UnitLabel3)
        Me.CtlCollapse1.Controls.Add(Me.Label9)
        Me.CtlCollapse1.Controls.Add(Me.Coord_CB)
        Me.CtlCollapse1.Controls.Add(Me.cboShape)
        Me.CtlCollapse1.Controls.Add(Me.Label2)
        Me.CtlCollapse1.Controls.Add(Me.Label3)
        Me.CtlCollapse1.Controls.Add(Me.txtWidth)
        Me.CtlCollapse1.Controls.Add(Me.txtHeight)
        Me.CtlCollapse1.Controls.Add(Me.Label5)
        Me.CtlCollapse1.Controls.Add(Me.txtRoughness)
        Me.CtlCollapse1.Controls.Add(Me.Label1)
        Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
        Me.CtlCollapse1.Location = New System.Drawing.Point(0, 0)
        Me.CtlCollapse1.Name = "CtlCollapse1"
        Me.CtlCollapse1.Size = New System.Drawing.Size(510, 179)
        Me.CtlCollapse1.TabIndex = 0
        Me.CtlCollapse1.UseAutoSize = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 143)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 13)
        Me.Label9.TabIndex = 46
        Me.Label9.Text = "Ref Coord. Frm"
        '
        'Coord_CB
        '
        Me.Coord_CB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Coord_CB.FormattingEnabled = True
        Me.Coord_CB.Location = New System.Drawing.Point(107, 140)
        Me.Coord_CB.Name = "Coord_CB"
        Me.Coord_CB.Size = New System.Drawing.Size(137, 21)
        Me.Coord_CB.Sorted = True
        Me.Coord_CB.TabIndex = 45
        Me.Coord_CB.TabStop = False
        '
        'cboShape
        '
        Me.cboShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShape.FormattingEnabled = True
        Me.cboShape.Items.AddRange(New Object() {"Rectangular", "Oval"})
        Me.cboShape.Location = New System.Drawing.Point(107, 35)
        Me.cboShape.Name = "cboShape"
        Me.cboShape.Size = New System.Drawing.Size(137, 21)
        Me.cboShape.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(62, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Width"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(62, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Height"
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(107, 62)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(100, 20)
        Me.txtWidth.TabIndex = 3
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(107, 88)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(100, 20)
        Me.txtHeight.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Roughness"
        '
        'txtRoughness
        '
        Me.txtRoughness.Location = New System.Drawing.Point(107, 114)
        Me.txtRoughness.Name = "txtRoughness"
        Me.txtRoughness.Size = New System.Drawing.Size(100, 20)
        Me.txtRoughness.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(63, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Shape"
        '
        'ListPanel
        '
        Me.ListPanel.AutoSize = True
        Me.ListPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ListPanel.Controls.Add(Me.HidePanel)
        Me.ListPanel.Controls.Add(Me.NameListBox)
        Me.ListPanel.Location = New System.Drawing.Point(275, 37)
        Me.ListPanel.MinimumSize = New System.Drawing.Size(278, 70)
        Me.ListPanel.Name = "ListPanel"
        Me.ListPanel.Size = New System.Drawing.Size(278, 70)
        Me.ListPanel.TabIndex = 92
        Me.ListPanel.Visible = False
        '
        'HidePanel
        '
        Me.HidePanel.Controls.Add(Me.HideAllCheckBox)
        Me.HidePanel.Controls.Add(Me.HideCheckBox)
        Me.HidePanel.Controls.Add(Me.DeleteButton)
        Me.HidePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HidePanel.Location = New System.Drawing.Point(0, 43)
        Me.HidePanel.Name = "HidePanel"
        Me.HidePanel.Size = New System.Drawing.Size(278, 24)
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
        Me.NamePanel.Controls.Add(Me.Label4)
        Me.NamePanel.Location = New System.Drawing.Point(4, 37)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 91
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "FlowBar_1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(46, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Name"
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(21, 3)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 90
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
        Me.BottomPanel.Location = New System.Drawing.Point(0, 1007)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(510, 69)
        Me.BottomPanel.TabIndex = 93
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
        'Panel4
        '
        Me.Panel4.AutoSize = True
        Me.Panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel4.Controls.Add(Me.CreateModPanel)
        Me.Panel4.Controls.Add(Me.NamePanel)
        Me.Panel4.Controls.Add(Me.ListPanel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(510, 110)
        Me.Panel4.TabIndex = 94
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(213, 65)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.TabIndex = 53
        Me.UnitLabel3.Text = "Meters"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Length
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(213, 91)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 54
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(213, 117)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 55
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'formFlowBars
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Name = "formFlowBars"
        Me.Size = New System.Drawing.Size(510, 1106)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CtlCollapse2.ResumeLayout(False)
        Me.CtlCollapse2.PerformLayout()
        Me.pnlSegmentsInner.ResumeLayout(False)
        Me.pnlSegmentsInner.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.dgvSegments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.CtlCollapse1.ResumeLayout(False)
        Me.CtlCollapse1.PerformLayout()
        Me.ListPanel.ResumeLayout(False)
        Me.HidePanel.ResumeLayout(False)
        Me.HidePanel.PerformLayout()
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CtlCollapse2 As ElectroFloControlTemplateLibrary.ctlCollapse
    Friend WithEvents CtlCollapse1 As ElectroFloControlTemplateLibrary.ctlCollapse
    Friend WithEvents cboShape As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents HidePanel As System.Windows.Forms.Panel
    Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvSegments As System.Windows.Forms.DataGridView
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSegmentsInner As System.Windows.Forms.Panel
    Friend WithEvents CtlFlowBarPoint1 As ElectroFloControlTemplateLibrary.ctlFlowBarPoint
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CtlFlowBarPoint2 As ElectroFloControlTemplateLibrary.ctlFlowBarPoint
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCreateSegment As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRoughness As System.Windows.Forms.TextBox
    Friend WithEvents lboxPts As System.Windows.Forms.ListBox
    Friend WithEvents clmDirection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDistance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmAreaMult As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmHeight As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRect As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmRough As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnClearPoints As System.Windows.Forms.Button
    Friend WithEvents btnClearSegs As System.Windows.Forms.Button
    Friend WithEvents txtChangeX As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeX As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnChangeZ As System.Windows.Forms.Button
    Friend WithEvents btnChangeY As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtChangeZ As System.Windows.Forms.TextBox
    Friend WithEvents txtChangeY As System.Windows.Forms.TextBox
    Friend WithEvents lblPtID As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Coord_CB As System.Windows.Forms.ComboBox

    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
End Class
