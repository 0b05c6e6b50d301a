<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSolid2D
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
    Me.pnlTop = New System.Windows.Forms.Panel
    Me.CreateModPanel = New System.Windows.Forms.Panel
    Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
    Me.CreateRadioButton = New System.Windows.Forms.RadioButton
    Me.ListPanel = New System.Windows.Forms.Panel
    Me.HidePanel = New System.Windows.Forms.Panel
    Me.HideAllCheckBox = New System.Windows.Forms.CheckBox
    Me.HideCheckBox = New System.Windows.Forms.CheckBox
    Me.DeleteButton = New System.Windows.Forms.Button
    Me.NameListBox = New System.Windows.Forms.ListBox
    Me.NamePanel = New System.Windows.Forms.Panel
    Me.NameTextBox = New ElectroFlo.MyTextbox
    Me.Label1 = New System.Windows.Forms.Label
    Me.BottomPanel = New System.Windows.Forms.Panel
    Me.CloseButton = New System.Windows.Forms.Button
    Me.ApplyButton = New System.Windows.Forms.Button
    Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
    Me.CtlCollapse2 = New ElectroFlo.ctlCollapse
    Me.UnitLabel1 = New GlbUtility.UnitLabel
    Me.txtThickness = New System.Windows.Forms.TextBox
    Me.btnApplyProps = New System.Windows.Forms.Button
    Me.Label4 = New System.Windows.Forms.Label
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.cbomat = New System.Windows.Forms.ComboBox
    Me.CtlCollapse1 = New ElectroFlo.ctlCollapse
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.pnlSurfApply = New System.Windows.Forms.Panel
    Me.btnApplySolids = New System.Windows.Forms.Button
    Me.CtlGeomSelect1 = New ElectroFlo.ctlGeomSelect
    Me.pnlTop.SuspendLayout()
    Me.CreateModPanel.SuspendLayout()
    Me.ListPanel.SuspendLayout()
    Me.HidePanel.SuspendLayout()
    Me.NamePanel.SuspendLayout()
    Me.BottomPanel.SuspendLayout()
    Me.CtlCollapse2.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.CtlCollapse1.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.pnlSurfApply.SuspendLayout()
    Me.SuspendLayout()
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
    Me.pnlTop.Size = New System.Drawing.Size(613, 117)
    Me.pnlTop.TabIndex = 99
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
    Me.NameTextBox.Text = "Sol2D_1"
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
    'BottomPanel
    '
    Me.BottomPanel.Controls.Add(Me.CloseButton)
    Me.BottomPanel.Controls.Add(Me.ApplyButton)
    Me.BottomPanel.Controls.Add(Me.IncludeCheckBox)
    Me.BottomPanel.Dock = System.Windows.Forms.DockStyle.Top
    Me.BottomPanel.Location = New System.Drawing.Point(0, 442)
    Me.BottomPanel.Name = "BottomPanel"
    Me.BottomPanel.Size = New System.Drawing.Size(613, 70)
    Me.BottomPanel.TabIndex = 104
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
    'CtlCollapse2
    '
    Me.CtlCollapse2.AllowDrop = True
    Me.CtlCollapse2.BackColor = System.Drawing.Color.AliceBlue
    Me.CtlCollapse2.CaptionTitle = "Properties"
    Me.CtlCollapse2.Controls.Add(Me.UnitLabel1)
    Me.CtlCollapse2.Controls.Add(Me.txtThickness)
    Me.CtlCollapse2.Controls.Add(Me.btnApplyProps)
    Me.CtlCollapse2.Controls.Add(Me.Label4)
    Me.CtlCollapse2.Controls.Add(Me.GroupBox2)
    Me.CtlCollapse2.Dock = System.Windows.Forms.DockStyle.Top
    Me.CtlCollapse2.Location = New System.Drawing.Point(0, 306)
    Me.CtlCollapse2.Name = "CtlCollapse2"
    Me.CtlCollapse2.Size = New System.Drawing.Size(613, 136)
    Me.CtlCollapse2.TabIndex = 103
    Me.CtlCollapse2.UseAutoSize = False
    '
    'UnitLabel1
    '
    Me.UnitLabel1.AutoSize = True
    Me.UnitLabel1.Location = New System.Drawing.Point(166, 83)
    Me.UnitLabel1.Name = "UnitLabel1"
    Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
    Me.UnitLabel1.TabIndex = 48
    Me.UnitLabel1.Text = "Meters"
    Me.UnitLabel1.unitType = GlbUnit.EnumUnit.Length
    '
    'txtThickness
    '
    Me.txtThickness.Location = New System.Drawing.Point(72, 80)
    Me.txtThickness.Name = "txtThickness"
    Me.txtThickness.Size = New System.Drawing.Size(84, 20)
    Me.txtThickness.TabIndex = 3
    '
    'btnApplyProps
    '
    Me.btnApplyProps.Location = New System.Drawing.Point(100, 106)
    Me.btnApplyProps.Name = "btnApplyProps"
    Me.btnApplyProps.Size = New System.Drawing.Size(75, 23)
    Me.btnApplyProps.TabIndex = 5
    Me.btnApplyProps.Text = "Apply"
    Me.btnApplyProps.UseVisualStyleBackColor = True
    Me.btnApplyProps.Visible = False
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
    Me.GroupBox2.Text = "Material"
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
    'CtlCollapse1
    '
    Me.CtlCollapse1.AllowDrop = True
    Me.CtlCollapse1.AutoSize = True
    Me.CtlCollapse1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.CtlCollapse1.BackColor = System.Drawing.Color.AliceBlue
    Me.CtlCollapse1.CaptionTitle = "Surfaces"
    Me.CtlCollapse1.Controls.Add(Me.Panel1)
    Me.CtlCollapse1.Dock = System.Windows.Forms.DockStyle.Top
    Me.CtlCollapse1.Location = New System.Drawing.Point(0, 117)
    Me.CtlCollapse1.Name = "CtlCollapse1"
    Me.CtlCollapse1.Size = New System.Drawing.Size(613, 189)
    Me.CtlCollapse1.TabIndex = 102
    Me.CtlCollapse1.UseAutoSize = False
    '
    'Panel1
    '
    Me.Panel1.AutoSize = True
    Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.Panel1.Controls.Add(Me.pnlSurfApply)
    Me.Panel1.Controls.Add(Me.CtlGeomSelect1)
    Me.Panel1.Location = New System.Drawing.Point(3, 24)
    Me.Panel1.MinimumSize = New System.Drawing.Size(290, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(290, 162)
    Me.Panel1.TabIndex = 7
    '
    'pnlSurfApply
    '
    Me.pnlSurfApply.Controls.Add(Me.btnApplySolids)
    Me.pnlSurfApply.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnlSurfApply.Location = New System.Drawing.Point(0, 128)
    Me.pnlSurfApply.Name = "pnlSurfApply"
    Me.pnlSurfApply.Size = New System.Drawing.Size(290, 34)
    Me.pnlSurfApply.TabIndex = 10
    Me.pnlSurfApply.Visible = False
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
    'CtlGeomSelect1
    '
    Me.CtlGeomSelect1.AutoSize = True
    Me.CtlGeomSelect1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
    Me.CtlGeomSelect1.Dock = System.Windows.Forms.DockStyle.Top
    Me.CtlGeomSelect1.Location = New System.Drawing.Point(0, 0)
    Me.CtlGeomSelect1.MinimumSize = New System.Drawing.Size(282, 0)
    Me.CtlGeomSelect1.Name = "CtlGeomSelect1"
    Me.CtlGeomSelect1.Size = New System.Drawing.Size(290, 128)
    Me.CtlGeomSelect1.TabIndex = 11
    '
    'formSolid2D
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.Controls.Add(Me.BottomPanel)
    Me.Controls.Add(Me.CtlCollapse2)
    Me.Controls.Add(Me.CtlCollapse1)
    Me.Controls.Add(Me.pnlTop)
    Me.Name = "formSolid2D"
    Me.Size = New System.Drawing.Size(613, 600)
    Me.pnlTop.ResumeLayout(False)
    Me.pnlTop.PerformLayout()
    Me.CreateModPanel.ResumeLayout(False)
    Me.CreateModPanel.PerformLayout()
    Me.ListPanel.ResumeLayout(False)
    Me.HidePanel.ResumeLayout(False)
    Me.HidePanel.PerformLayout()
    Me.NamePanel.ResumeLayout(False)
    Me.NamePanel.PerformLayout()
    Me.BottomPanel.ResumeLayout(False)
    Me.BottomPanel.PerformLayout()
    Me.CtlCollapse2.ResumeLayout(False)
    Me.CtlCollapse2.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.CtlCollapse1.ResumeLayout(False)
    Me.CtlCollapse1.PerformLayout()
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.pnlSurfApply.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents pnlTop As System.Windows.Forms.Panel
  Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
  Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
  Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
  Friend WithEvents ListPanel As System.Windows.Forms.Panel
  Friend WithEvents HidePanel As System.Windows.Forms.Panel
  Friend WithEvents HideAllCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents HideCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents DeleteButton As System.Windows.Forms.Button
  Friend WithEvents NameListBox As System.Windows.Forms.ListBox
  Friend WithEvents NamePanel As System.Windows.Forms.Panel
  Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents BottomPanel As System.Windows.Forms.Panel
  Friend WithEvents CloseButton As System.Windows.Forms.Button
  Friend WithEvents ApplyButton As System.Windows.Forms.Button
  Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
  Friend WithEvents CtlCollapse2 As ElectroFlo.ctlCollapse
  Friend UnitLabel1 As GlbUtility.UnitLabel
  Friend WithEvents btnApplyProps As System.Windows.Forms.Button
  Friend WithEvents txtThickness As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents cbomat As System.Windows.Forms.ComboBox
  Friend WithEvents CtlCollapse1 As ElectroFlo.ctlCollapse
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents pnlSurfApply As System.Windows.Forms.Panel
  Friend WithEvents btnApplySolids As System.Windows.Forms.Button
  Friend WithEvents CtlGeomSelect1 As ElectroFlo.ctlGeomSelect
End Class
