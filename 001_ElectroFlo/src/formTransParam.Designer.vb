<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formTransParam
    Inherits ControlTemplate

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TimeStartTextBox = New MyTextbox
        Me.TimeEndTextBox = New MyTextbox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.btnPattern = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNumRepeats = New System.Windows.Forms.NumericUpDown
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlDGV = New System.Windows.Forms.Panel
        Me.btnClear = New System.Windows.Forms.Button
        Me.dgvProps = New System.Windows.Forms.DataGridView
        Me.clmt1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmt2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmSteps = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnPaste = New System.Windows.Forms.Button
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.txtNumRepeats, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.pnlDGV.SuspendLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(174, 415)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 53
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(32, 415)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 52
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "Time Start"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(168, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Time End"
        '
        'TimeStartTextBox
        '
        Me.TimeStartTextBox.Location = New System.Drawing.Point(26, 40)
        Me.TimeStartTextBox.Name = "TimeStartTextBox"
        Me.TimeStartTextBox.Size = New System.Drawing.Size(97, 20)
        Me.TimeStartTextBox.TabIndex = 55
        '
        'TimeEndTextBox
        '
        Me.TimeEndTextBox.Location = New System.Drawing.Point(168, 40)
        Me.TimeEndTextBox.Name = "TimeEndTextBox"
        Me.TimeEndTextBox.Size = New System.Drawing.Size(97, 20)
        Me.TimeEndTextBox.TabIndex = 55
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 26)
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'btnPattern
        '
        Me.btnPattern.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPattern.Location = New System.Drawing.Point(6, 29)
        Me.btnPattern.Name = "btnPattern"
        Me.btnPattern.Size = New System.Drawing.Size(125, 23)
        Me.btnPattern.TabIndex = 76
        Me.btnPattern.Text = "Repeat Selected Rows"
        Me.btnPattern.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "# Repeats"
        '
        'txtNumRepeats
        '
        Me.txtNumRepeats.Location = New System.Drawing.Point(137, 32)
        Me.txtNumRepeats.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.txtNumRepeats.Name = "txtNumRepeats"
        Me.txtNumRepeats.Size = New System.Drawing.Size(65, 20)
        Me.txtNumRepeats.TabIndex = 79
        Me.txtNumRepeats.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.btnPattern)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txtNumRepeats)
        Me.Panel2.Location = New System.Drawing.Point(32, 341)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(233, 68)
        Me.Panel2.TabIndex = 80
        '
        'pnlDGV
        '
        Me.pnlDGV.Controls.Add(Me.btnClear)
        Me.pnlDGV.Controls.Add(Me.dgvProps)
        Me.pnlDGV.Controls.Add(Me.btnPaste)
        Me.pnlDGV.Location = New System.Drawing.Point(3, 66)
        Me.pnlDGV.Name = "pnlDGV"
        Me.pnlDGV.Size = New System.Drawing.Size(284, 270)
        Me.pnlDGV.TabIndex = 81
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClear.Location = New System.Drawing.Point(156, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 100
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'dgvProps
        '
        Me.dgvProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmt1, Me.clmt2, Me.clmSteps})
        Me.dgvProps.Location = New System.Drawing.Point(4, 27)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 10
        Me.dgvProps.Size = New System.Drawing.Size(279, 240)
        Me.dgvProps.TabIndex = 98
        '
        'clmt1
        '
        Me.clmt1.HeaderText = "t1 (s)"
        Me.clmt1.Name = "clmt1"
        Me.clmt1.Width = 80
        '
        'clmt2
        '
        Me.clmt2.HeaderText = "t2 (s)"
        Me.clmt2.Name = "clmt2"
        Me.clmt2.Width = 65
        '
        'clmSteps
        '
        Me.clmSteps.HeaderText = "steps"
        Me.clmSteps.Name = "clmSteps"
        Me.clmSteps.Width = 80
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPaste.Location = New System.Drawing.Point(224, 3)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 99
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'formTransParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.pnlDGV)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TimeEndTextBox)
        Me.Controls.Add(Me.TimeStartTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.HelpProvider1.SetHelpKeyword(Me, "transient parameters")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formTransParam"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.txtNumRepeats, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlDGV.ResumeLayout(False)
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TimeStartTextBox As MyTextbox
    Friend WithEvents TimeEndTextBox As MyTextbox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents btnPattern As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumRepeats As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlDGV As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dgvProps As System.Windows.Forms.DataGridView
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents clmt1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmt2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmSteps As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
