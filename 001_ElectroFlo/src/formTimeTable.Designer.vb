<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formTimeTable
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
        Me.components = New System.ComponentModel.Container()
        Me.CancelButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.IVGroupBox = New System.Windows.Forms.GroupBox()
        Me.TempCheckBox = New System.Windows.Forms.CheckBox()
        Me.TimeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ZCheckBox = New System.Windows.Forms.CheckBox()
        Me.YCheckBox = New System.Windows.Forms.CheckBox()
        Me.XCheckBox = New System.Windows.Forms.CheckBox()
        Me.cbotable = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PeriodicTableCheckBox = New System.Windows.Forms.CheckBox()
        Me.CreateButton = New System.Windows.Forms.Button()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TimePanel = New System.Windows.Forms.Panel()
        Me.StepRadio = New System.Windows.Forms.RadioButton()
        Me.BestFitRadio = New System.Windows.Forms.RadioButton()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.dgvTableProps = New System.Windows.Forms.DataGridView()
        Me.clmIV1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clm2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clm3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CtlOWCinstall1 = New ElectroFlo.ctlOWCinstall()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.IVGroupBox.SuspendLayout()
        Me.TimePanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        CType(Me.dgvTableProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelButton
        '
        Me.CancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CancelButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.Location = New System.Drawing.Point(168, 320)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(93, 27)
        Me.CancelButton.TabIndex = 70
        Me.CancelButton.Text = "Cancel"
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ApplyButton.Location = New System.Drawing.Point(19, 320)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 69
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(193, 72)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(76, 20)
        Me.DeleteButton.TabIndex = 68
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'IVGroupBox
        '
        Me.IVGroupBox.BackColor = System.Drawing.Color.White
        Me.IVGroupBox.Controls.Add(Me.TempCheckBox)
        Me.IVGroupBox.Controls.Add(Me.TimeCheckBox)
        Me.IVGroupBox.Controls.Add(Me.ZCheckBox)
        Me.IVGroupBox.Controls.Add(Me.YCheckBox)
        Me.IVGroupBox.Controls.Add(Me.XCheckBox)
        Me.IVGroupBox.Location = New System.Drawing.Point(8, 110)
        Me.IVGroupBox.Name = "IVGroupBox"
        Me.IVGroupBox.Size = New System.Drawing.Size(271, 91)
        Me.IVGroupBox.TabIndex = 67
        Me.IVGroupBox.TabStop = False
        Me.IVGroupBox.Text = "Independent Variable"
        '
        'TempCheckBox
        '
        Me.TempCheckBox.AutoSize = True
        Me.TempCheckBox.Checked = True
        Me.TempCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TempCheckBox.Location = New System.Drawing.Point(143, 62)
        Me.TempCheckBox.Name = "TempCheckBox"
        Me.TempCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.TempCheckBox.TabIndex = 0
        Me.TempCheckBox.Text = "Temperature"
        Me.TempCheckBox.UseVisualStyleBackColor = True
        '
        'TimeCheckBox
        '
        Me.TimeCheckBox.AutoSize = True
        Me.TimeCheckBox.Enabled = False
        Me.TimeCheckBox.Location = New System.Drawing.Point(54, 62)
        Me.TimeCheckBox.Name = "TimeCheckBox"
        Me.TimeCheckBox.Size = New System.Drawing.Size(49, 17)
        Me.TimeCheckBox.TabIndex = 0
        Me.TimeCheckBox.Text = "Time"
        Me.TimeCheckBox.UseVisualStyleBackColor = True
        '
        'ZCheckBox
        '
        Me.ZCheckBox.AutoSize = True
        Me.ZCheckBox.Location = New System.Drawing.Point(211, 29)
        Me.ZCheckBox.Name = "ZCheckBox"
        Me.ZCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.ZCheckBox.TabIndex = 0
        Me.ZCheckBox.Text = "Z"
        Me.ZCheckBox.UseVisualStyleBackColor = True
        '
        'YCheckBox
        '
        Me.YCheckBox.AutoSize = True
        Me.YCheckBox.Location = New System.Drawing.Point(125, 29)
        Me.YCheckBox.Name = "YCheckBox"
        Me.YCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.YCheckBox.TabIndex = 0
        Me.YCheckBox.Text = "Y"
        Me.YCheckBox.UseVisualStyleBackColor = True
        '
        'XCheckBox
        '
        Me.XCheckBox.AutoSize = True
        Me.XCheckBox.Location = New System.Drawing.Point(39, 29)
        Me.XCheckBox.Name = "XCheckBox"
        Me.XCheckBox.Size = New System.Drawing.Size(33, 17)
        Me.XCheckBox.TabIndex = 0
        Me.XCheckBox.Text = "X"
        Me.XCheckBox.UseVisualStyleBackColor = True
        '
        'cbotable
        '
        Me.cbotable.FormattingEnabled = True
        Me.cbotable.Location = New System.Drawing.Point(109, 39)
        Me.cbotable.Name = "cbotable"
        Me.cbotable.Size = New System.Drawing.Size(170, 21)
        Me.cbotable.TabIndex = 66
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(36, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 72
        Me.Label2.Text = "Tabular Data"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Table Name"
        '
        'PeriodicTableCheckBox
        '
        Me.PeriodicTableCheckBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PeriodicTableCheckBox.AutoSize = True
        Me.PeriodicTableCheckBox.Enabled = False
        Me.PeriodicTableCheckBox.Location = New System.Drawing.Point(19, 294)
        Me.PeriodicTableCheckBox.Name = "PeriodicTableCheckBox"
        Me.PeriodicTableCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.PeriodicTableCheckBox.TabIndex = 0
        Me.PeriodicTableCheckBox.Text = "Periodic Table"
        Me.PeriodicTableCheckBox.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(87, 7)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(118, 23)
        Me.CreateButton.TabIndex = 76
        Me.CreateButton.Text = "Create New Table"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(80, 72)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 75
        Me.NameTextBox.Text = "Table_1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(37, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Name"
        '
        'TimePanel
        '
        Me.TimePanel.Controls.Add(Me.StepRadio)
        Me.TimePanel.Controls.Add(Me.BestFitRadio)
        Me.TimePanel.Location = New System.Drawing.Point(8, 207)
        Me.TimePanel.Name = "TimePanel"
        Me.TimePanel.Size = New System.Drawing.Size(271, 38)
        Me.TimePanel.TabIndex = 78
        Me.TimePanel.Visible = False
        '
        'StepRadio
        '
        Me.StepRadio.AutoSize = True
        Me.StepRadio.Location = New System.Drawing.Point(173, 8)
        Me.StepRadio.Name = "StepRadio"
        Me.StepRadio.Size = New System.Drawing.Size(91, 17)
        Me.StepRadio.TabIndex = 1
        Me.StepRadio.Text = "Step Function"
        Me.StepRadio.UseVisualStyleBackColor = True
        '
        'BestFitRadio
        '
        Me.BestFitRadio.AutoSize = True
        Me.BestFitRadio.Checked = True
        Me.BestFitRadio.Location = New System.Drawing.Point(9, 8)
        Me.BestFitRadio.Name = "BestFitRadio"
        Me.BestFitRadio.Size = New System.Drawing.Size(149, 17)
        Me.BestFitRadio.TabIndex = 0
        Me.BestFitRadio.TabStop = True
        Me.BestFitRadio.Text = "Best Fit Curve-Interpolates"
        Me.BestFitRadio.UseVisualStyleBackColor = True
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.btnClear)
        Me.BottomPanel.Controls.Add(Me.btnPaste)
        Me.BottomPanel.Controls.Add(Me.dgvTableProps)
        Me.BottomPanel.Controls.Add(Me.CtlOWCinstall1)
        Me.BottomPanel.Controls.Add(Me.PeriodicTableCheckBox)
        Me.BottomPanel.Controls.Add(Me.Label2)
        Me.BottomPanel.Controls.Add(Me.CancelButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(8, 250)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(275, 355)
        Me.BottomPanel.TabIndex = 79
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(211, -1)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 80
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'dgvTableProps
        '
        Me.dgvTableProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTableProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmIV1, Me.clm2, Me.clm3})
        Me.dgvTableProps.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvTableProps.Location = New System.Drawing.Point(3, 20)
        Me.dgvTableProps.Name = "dgvTableProps"
        Me.dgvTableProps.RowHeadersWidth = 20
        Me.dgvTableProps.Size = New System.Drawing.Size(269, 268)
        Me.dgvTableProps.TabIndex = 79
        '
        'clmIV1
        '
        Me.clmIV1.HeaderText = "Temp"
        Me.clmIV1.Name = "clmIV1"
        Me.clmIV1.Width = 80
        '
        'clm2
        '
        Me.clm2.HeaderText = "Value"
        Me.clm2.Name = "clm2"
        Me.clm2.Width = 80
        '
        'clm3
        '
        Me.clm3.HeaderText = ""
        Me.clm3.Name = "clm3"
        Me.clm3.Width = 80
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteToolStripMenuItem, Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 48)
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'CtlOWCinstall1
        '
        Me.CtlOWCinstall1.BackColor = System.Drawing.Color.Transparent
        Me.CtlOWCinstall1.Location = New System.Drawing.Point(19, 114)
        Me.CtlOWCinstall1.Name = "CtlOWCinstall1"
        Me.CtlOWCinstall1.Size = New System.Drawing.Size(238, 39)
        Me.CtlOWCinstall1.TabIndex = 78
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(143, -1)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 81
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'formTimeTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.TimePanel)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.IVGroupBox)
        Me.Controls.Add(Me.cbotable)
        Me.HelpProvider1.SetHelpKeyword(Me, "tables")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formTimeTable"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(290, 606)
        Me.IVGroupBox.ResumeLayout(False)
        Me.IVGroupBox.PerformLayout()
        Me.TimePanel.ResumeLayout(False)
        Me.TimePanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.BottomPanel.PerformLayout()
        CType(Me.dgvTableProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents IVGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cbotable As System.Windows.Forms.ComboBox
    Friend WithEvents XCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TimeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PeriodicTableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TimePanel As System.Windows.Forms.Panel
    Friend WithEvents StepRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BestFitRadio As System.Windows.Forms.RadioButton
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CtlOWCinstall1 As ElectroFlo.ctlOWCinstall
    Friend WithEvents dgvTableProps As System.Windows.Forms.DataGridView
    Friend WithEvents clmIV1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clm3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClear As System.Windows.Forms.Button

End Class
