<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlGeomSelect
    Inherits System.Windows.Forms.UserControl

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
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.ClearAddRemButton = New System.Windows.Forms.Button()
        Me.ClearRegButton = New System.Windows.Forms.Button()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SurfacePanel = New System.Windows.Forms.Panel()
        Me.Z2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Z1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Y2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Y1CheckBox = New System.Windows.Forms.CheckBox()
        Me.X2CheckBox = New System.Windows.Forms.CheckBox()
        Me.X1CheckBox = New System.Windows.Forms.CheckBox()
        Me.pnlExtraSelect = New System.Windows.Forms.Panel()
        Me.AddRemoveTextBox = New ElectroFlo.MyTextbox()
        Me.rdbSurfaces = New System.Windows.Forms.RadioButton()
        Me.rdbBlocks = New System.Windows.Forms.RadioButton()
        Me.rdbSolids = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblAdvSelect = New System.Windows.Forms.LinkLabel()
        Me.RegionTextBox = New ElectroFlo.MyTextbox()
        Me.pnlSelectCtl = New System.Windows.Forms.Panel()
        Me.lblSelectAll = New System.Windows.Forms.LinkLabel()
        Me.lblSelectNone = New System.Windows.Forms.LinkLabel()
        Me.SurfacePanel.SuspendLayout()
        Me.pnlExtraSelect.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlSelectCtl.SuspendLayout()
        Me.SuspendLayout()
        '
        'RemoveButton
        '
        Me.RemoveButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RemoveButton.Location = New System.Drawing.Point(117, 151)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(61, 23)
        Me.RemoveButton.TabIndex = 15
        Me.RemoveButton.Text = "Remove"
        Me.RemoveButton.UseVisualStyleBackColor = False
        '
        'ClearAddRemButton
        '
        Me.ClearAddRemButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClearAddRemButton.Location = New System.Drawing.Point(207, 3)
        Me.ClearAddRemButton.Name = "ClearAddRemButton"
        Me.ClearAddRemButton.Size = New System.Drawing.Size(61, 23)
        Me.ClearAddRemButton.TabIndex = 13
        Me.ClearAddRemButton.Text = "Clear"
        Me.ClearAddRemButton.UseVisualStyleBackColor = False
        '
        'ClearRegButton
        '
        Me.ClearRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClearRegButton.Location = New System.Drawing.Point(207, 151)
        Me.ClearRegButton.Name = "ClearRegButton"
        Me.ClearRegButton.Size = New System.Drawing.Size(61, 23)
        Me.ClearRegButton.TabIndex = 18
        Me.ClearRegButton.Text = "Clear"
        Me.ClearRegButton.UseVisualStyleBackColor = False
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddButton.Location = New System.Drawing.Point(18, 151)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(61, 23)
        Me.AddButton.TabIndex = 16
        Me.AddButton.Text = "Add"
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Region"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Add / Remove"
        '
        'SurfacePanel
        '
        Me.SurfacePanel.Controls.Add(Me.lblSelectNone)
        Me.SurfacePanel.Controls.Add(Me.lblSelectAll)
        Me.SurfacePanel.Controls.Add(Me.Z2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Z1CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Y2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Y1CheckBox)
        Me.SurfacePanel.Controls.Add(Me.X2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.X1CheckBox)
        Me.SurfacePanel.Location = New System.Drawing.Point(6, 101)
        Me.SurfacePanel.Name = "SurfacePanel"
        Me.SurfacePanel.Size = New System.Drawing.Size(273, 44)
        Me.SurfacePanel.TabIndex = 10
        '
        'Z2CheckBox
        '
        Me.Z2CheckBox.AutoSize = True
        Me.Z2CheckBox.Checked = True
        Me.Z2CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Z2CheckBox.Location = New System.Drawing.Point(221, 6)
        Me.Z2CheckBox.Name = "Z2CheckBox"
        Me.Z2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Z2CheckBox.TabIndex = 0
        Me.Z2CheckBox.Text = "Z2"
        Me.Z2CheckBox.UseVisualStyleBackColor = True
        '
        'Z1CheckBox
        '
        Me.Z1CheckBox.AutoSize = True
        Me.Z1CheckBox.Checked = True
        Me.Z1CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Z1CheckBox.Location = New System.Drawing.Point(180, 6)
        Me.Z1CheckBox.Name = "Z1CheckBox"
        Me.Z1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Z1CheckBox.TabIndex = 0
        Me.Z1CheckBox.Text = "Z1"
        Me.Z1CheckBox.UseVisualStyleBackColor = True
        '
        'Y2CheckBox
        '
        Me.Y2CheckBox.AutoSize = True
        Me.Y2CheckBox.Checked = True
        Me.Y2CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Y2CheckBox.Location = New System.Drawing.Point(139, 6)
        Me.Y2CheckBox.Name = "Y2CheckBox"
        Me.Y2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Y2CheckBox.TabIndex = 0
        Me.Y2CheckBox.Text = "Y2"
        Me.Y2CheckBox.UseVisualStyleBackColor = True
        '
        'Y1CheckBox
        '
        Me.Y1CheckBox.AutoSize = True
        Me.Y1CheckBox.Checked = True
        Me.Y1CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Y1CheckBox.Location = New System.Drawing.Point(94, 6)
        Me.Y1CheckBox.Name = "Y1CheckBox"
        Me.Y1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Y1CheckBox.TabIndex = 0
        Me.Y1CheckBox.Text = "Y1"
        Me.Y1CheckBox.UseVisualStyleBackColor = True
        '
        'X2CheckBox
        '
        Me.X2CheckBox.AutoSize = True
        Me.X2CheckBox.Checked = True
        Me.X2CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.X2CheckBox.Location = New System.Drawing.Point(53, 6)
        Me.X2CheckBox.Name = "X2CheckBox"
        Me.X2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.X2CheckBox.TabIndex = 0
        Me.X2CheckBox.Text = "X2"
        Me.X2CheckBox.UseVisualStyleBackColor = True
        '
        'X1CheckBox
        '
        Me.X1CheckBox.AutoSize = True
        Me.X1CheckBox.Checked = True
        Me.X1CheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.X1CheckBox.Location = New System.Drawing.Point(12, 6)
        Me.X1CheckBox.Name = "X1CheckBox"
        Me.X1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.X1CheckBox.TabIndex = 0
        Me.X1CheckBox.Text = "X1"
        Me.X1CheckBox.UseVisualStyleBackColor = True
        '
        'pnlExtraSelect
        '
        Me.pnlExtraSelect.Controls.Add(Me.Label1)
        Me.pnlExtraSelect.Controls.Add(Me.RemoveButton)
        Me.pnlExtraSelect.Controls.Add(Me.ClearAddRemButton)
        Me.pnlExtraSelect.Controls.Add(Me.ClearRegButton)
        Me.pnlExtraSelect.Controls.Add(Me.AddButton)
        Me.pnlExtraSelect.Controls.Add(Me.AddRemoveTextBox)
        Me.pnlExtraSelect.Controls.Add(Me.SurfacePanel)
        Me.pnlExtraSelect.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExtraSelect.Location = New System.Drawing.Point(0, 28)
        Me.pnlExtraSelect.Name = "pnlExtraSelect"
        Me.pnlExtraSelect.Size = New System.Drawing.Size(282, 180)
        Me.pnlExtraSelect.TabIndex = 19
        Me.pnlExtraSelect.Visible = False
        '
        'AddRemoveTextBox
        '
        Me.AddRemoveTextBox.Location = New System.Drawing.Point(6, 24)
        Me.AddRemoveTextBox.Multiline = True
        Me.AddRemoveTextBox.Name = "AddRemoveTextBox"
        Me.AddRemoveTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddRemoveTextBox.Size = New System.Drawing.Size(273, 70)
        Me.AddRemoveTextBox.TabIndex = 9
        '
        'rdbSurfaces
        '
        Me.rdbSurfaces.AutoSize = True
        Me.rdbSurfaces.Checked = True
        Me.rdbSurfaces.Location = New System.Drawing.Point(195, 5)
        Me.rdbSurfaces.Name = "rdbSurfaces"
        Me.rdbSurfaces.Size = New System.Drawing.Size(67, 17)
        Me.rdbSurfaces.TabIndex = 22
        Me.rdbSurfaces.TabStop = True
        Me.rdbSurfaces.Text = "Surfaces"
        Me.rdbSurfaces.UseVisualStyleBackColor = True
        '
        'rdbBlocks
        '
        Me.rdbBlocks.AutoSize = True
        Me.rdbBlocks.Location = New System.Drawing.Point(107, 5)
        Me.rdbBlocks.Name = "rdbBlocks"
        Me.rdbBlocks.Size = New System.Drawing.Size(57, 17)
        Me.rdbBlocks.TabIndex = 22
        Me.rdbBlocks.Text = "Blocks"
        Me.rdbBlocks.UseVisualStyleBackColor = True
        '
        'rdbSolids
        '
        Me.rdbSolids.AutoSize = True
        Me.rdbSolids.Location = New System.Drawing.Point(23, 5)
        Me.rdbSolids.Name = "rdbSolids"
        Me.rdbSolids.Size = New System.Drawing.Size(53, 17)
        Me.rdbSolids.TabIndex = 22
        Me.rdbSolids.Text = "Solids"
        Me.rdbSolids.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblAdvSelect)
        Me.Panel2.Controls.Add(Me.RegionTextBox)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 208)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(282, 100)
        Me.Panel2.TabIndex = 20
        '
        'lblAdvSelect
        '
        Me.lblAdvSelect.AutoSize = True
        Me.lblAdvSelect.Location = New System.Drawing.Point(79, 3)
        Me.lblAdvSelect.Name = "lblAdvSelect"
        Me.lblAdvSelect.Size = New System.Drawing.Size(117, 13)
        Me.lblAdvSelect.TabIndex = 13
        Me.lblAdvSelect.TabStop = True
        Me.lblAdvSelect.Text = "Show Extra Selection..."
        '
        'RegionTextBox
        '
        Me.RegionTextBox.Location = New System.Drawing.Point(5, 23)
        Me.RegionTextBox.Multiline = True
        Me.RegionTextBox.Name = "RegionTextBox"
        Me.RegionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RegionTextBox.Size = New System.Drawing.Size(274, 70)
        Me.RegionTextBox.TabIndex = 8
        '
        'pnlSelectCtl
        '
        Me.pnlSelectCtl.Controls.Add(Me.rdbSolids)
        Me.pnlSelectCtl.Controls.Add(Me.rdbSurfaces)
        Me.pnlSelectCtl.Controls.Add(Me.rdbBlocks)
        Me.pnlSelectCtl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelectCtl.Location = New System.Drawing.Point(0, 0)
        Me.pnlSelectCtl.Name = "pnlSelectCtl"
        Me.pnlSelectCtl.Size = New System.Drawing.Size(282, 28)
        Me.pnlSelectCtl.TabIndex = 23
        '
        'lblSelectAll
        '
        Me.lblSelectAll.AutoSize = True
        Me.lblSelectAll.Location = New System.Drawing.Point(150, 26)
        Me.lblSelectAll.Name = "lblSelectAll"
        Me.lblSelectAll.Size = New System.Drawing.Size(51, 13)
        Me.lblSelectAll.TabIndex = 1
        Me.lblSelectAll.TabStop = True
        Me.lblSelectAll.Text = "Select All"
        '
        'lblSelectNone
        '
        Me.lblSelectNone.AutoSize = True
        Me.lblSelectNone.Location = New System.Drawing.Point(206, 26)
        Me.lblSelectNone.Name = "lblSelectNone"
        Me.lblSelectNone.Size = New System.Drawing.Size(66, 13)
        Me.lblSelectNone.TabIndex = 1
        Me.lblSelectNone.TabStop = True
        Me.lblSelectNone.Text = "Select None"
        '
        'ctlGeomSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlExtraSelect)
        Me.Controls.Add(Me.pnlSelectCtl)
        Me.MinimumSize = New System.Drawing.Size(282, 0)
        Me.Name = "ctlGeomSelect"
        Me.Size = New System.Drawing.Size(282, 308)
        Me.SurfacePanel.ResumeLayout(False)
        Me.SurfacePanel.PerformLayout()
        Me.pnlExtraSelect.ResumeLayout(False)
        Me.pnlExtraSelect.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlSelectCtl.ResumeLayout(False)
        Me.pnlSelectCtl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents ClearAddRemButton As System.Windows.Forms.Button
    Friend WithEvents ClearRegButton As System.Windows.Forms.Button
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SurfacePanel As System.Windows.Forms.Panel
    Friend WithEvents Z2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Z1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Y2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Y1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents X2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents X1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RegionTextBox As ElectroFlo.MyTextbox
    Friend WithEvents AddRemoveTextBox As ElectroFlo.MyTextbox
    Friend WithEvents pnlExtraSelect As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblAdvSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents rdbSurfaces As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBlocks As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSolids As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSelectCtl As System.Windows.Forms.Panel
    Friend WithEvents lblSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSelectAll As System.Windows.Forms.LinkLabel

End Class
