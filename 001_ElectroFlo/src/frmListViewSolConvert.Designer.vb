<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListViewSolConvert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.BlockResGroupBox = New System.Windows.Forms.GroupBox()
        Me.PercentPanel = New System.Windows.Forms.Panel()
        Me.PercentNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.LengthPanel = New System.Windows.Forms.Panel()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.LengthTolTextBox = New ElectroFlo.MyTextbox()
        Me.PercentRadioButton = New System.Windows.Forms.RadioButton()
        Me.LengthRadioButton = New System.Windows.Forms.RadioButton()
        Me.AdvancedOptionsCheckBox = New System.Windows.Forms.CheckBox()
        Me.AdvancedGroupBox = New System.Windows.Forms.GroupBox()
        Me.CloseDialogCheckBox = New System.Windows.Forms.CheckBox()
        Me.AdaptBlocksGroupBox = New System.Windows.Forms.GroupBox()
        Me.MaxPlnAdjNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.MinPlnAdjNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtPrecision = New System.Windows.Forms.TextBox()
        Me.BlockResGroupBox.SuspendLayout()
        Me.PercentPanel.SuspendLayout()
        CType(Me.PercentNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LengthPanel.SuspendLayout()
        Me.AdvancedGroupBox.SuspendLayout()
        Me.AdaptBlocksGroupBox.SuspendLayout()
        CType(Me.MaxPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(159, 390)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 21)
        Me.CloseButton.TabIndex = 89
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ApplyButton.Location = New System.Drawing.Point(52, 390)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(92, 21)
        Me.ApplyButton.TabIndex = 88
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'BlockResGroupBox
        '
        Me.BlockResGroupBox.Controls.Add(Me.PercentPanel)
        Me.BlockResGroupBox.Controls.Add(Me.LengthPanel)
        Me.BlockResGroupBox.Controls.Add(Me.PercentRadioButton)
        Me.BlockResGroupBox.Controls.Add(Me.LengthRadioButton)
        Me.BlockResGroupBox.Location = New System.Drawing.Point(12, 12)
        Me.BlockResGroupBox.Name = "BlockResGroupBox"
        Me.BlockResGroupBox.Size = New System.Drawing.Size(259, 81)
        Me.BlockResGroupBox.TabIndex = 90
        Me.BlockResGroupBox.TabStop = False
        Me.BlockResGroupBox.Text = "Block Resolution"
        '
        'PercentPanel
        '
        Me.PercentPanel.Controls.Add(Me.PercentNumericUpDown)
        Me.PercentPanel.Controls.Add(Me.Label4)
        Me.PercentPanel.Location = New System.Drawing.Point(77, 50)
        Me.PercentPanel.Name = "PercentPanel"
        Me.PercentPanel.Size = New System.Drawing.Size(163, 25)
        Me.PercentPanel.TabIndex = 55
        '
        'PercentNumericUpDown
        '
        Me.PercentNumericUpDown.DecimalPlaces = 2
        Me.PercentNumericUpDown.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.PercentNumericUpDown.Location = New System.Drawing.Point(2, 2)
        Me.PercentNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.PercentNumericUpDown.Name = "PercentNumericUpDown"
        Me.PercentNumericUpDown.Size = New System.Drawing.Size(63, 20)
        Me.PercentNumericUpDown.TabIndex = 53
        Me.PercentNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(75, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "% of size"
        '
        'LengthPanel
        '
        Me.LengthPanel.Controls.Add(Me.UnitLabel2)
        Me.LengthPanel.Controls.Add(Me.LengthTolTextBox)
        Me.LengthPanel.Enabled = False
        Me.LengthPanel.Location = New System.Drawing.Point(78, 19)
        Me.LengthPanel.Name = "LengthPanel"
        Me.LengthPanel.Size = New System.Drawing.Size(162, 27)
        Me.LengthPanel.TabIndex = 54
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(74, 6)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 50
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'LengthTolTextBox
        '
        Me.LengthTolTextBox.Location = New System.Drawing.Point(1, 3)
        Me.LengthTolTextBox.Name = "LengthTolTextBox"
        Me.LengthTolTextBox.Size = New System.Drawing.Size(63, 20)
        Me.LengthTolTextBox.TabIndex = 2
        Me.LengthTolTextBox.Text = "0.005"
        '
        'PercentRadioButton
        '
        Me.PercentRadioButton.AutoSize = True
        Me.PercentRadioButton.Checked = True
        Me.PercentRadioButton.Location = New System.Drawing.Point(15, 52)
        Me.PercentRadioButton.Name = "PercentRadioButton"
        Me.PercentRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.PercentRadioButton.TabIndex = 51
        Me.PercentRadioButton.TabStop = True
        Me.PercentRadioButton.Text = "Percent"
        Me.PercentRadioButton.UseVisualStyleBackColor = True
        '
        'LengthRadioButton
        '
        Me.LengthRadioButton.AutoSize = True
        Me.LengthRadioButton.Location = New System.Drawing.Point(15, 23)
        Me.LengthRadioButton.Name = "LengthRadioButton"
        Me.LengthRadioButton.Size = New System.Drawing.Size(58, 17)
        Me.LengthRadioButton.TabIndex = 51
        Me.LengthRadioButton.Text = "Length"
        Me.LengthRadioButton.UseVisualStyleBackColor = True
        '
        'AdvancedOptionsCheckBox
        '
        Me.AdvancedOptionsCheckBox.AutoSize = True
        Me.AdvancedOptionsCheckBox.Location = New System.Drawing.Point(12, 99)
        Me.AdvancedOptionsCheckBox.Name = "AdvancedOptionsCheckBox"
        Me.AdvancedOptionsCheckBox.Size = New System.Drawing.Size(114, 17)
        Me.AdvancedOptionsCheckBox.TabIndex = 92
        Me.AdvancedOptionsCheckBox.Text = "Advanced Options"
        Me.AdvancedOptionsCheckBox.UseVisualStyleBackColor = True
        '
        'AdvancedGroupBox
        '
        Me.AdvancedGroupBox.Controls.Add(Me.Label9)
        Me.AdvancedGroupBox.Controls.Add(Me.txtPrecision)
        Me.AdvancedGroupBox.Controls.Add(Me.CloseDialogCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.AdaptBlocksGroupBox)
        Me.AdvancedGroupBox.Enabled = False
        Me.AdvancedGroupBox.Location = New System.Drawing.Point(12, 122)
        Me.AdvancedGroupBox.Name = "AdvancedGroupBox"
        Me.AdvancedGroupBox.Size = New System.Drawing.Size(259, 157)
        Me.AdvancedGroupBox.TabIndex = 91
        Me.AdvancedGroupBox.TabStop = False
        '
        'CloseDialogCheckBox
        '
        Me.CloseDialogCheckBox.AutoSize = True
        Me.CloseDialogCheckBox.Location = New System.Drawing.Point(9, 99)
        Me.CloseDialogCheckBox.Name = "CloseDialogCheckBox"
        Me.CloseDialogCheckBox.Size = New System.Drawing.Size(190, 17)
        Me.CloseDialogCheckBox.TabIndex = 52
        Me.CloseDialogCheckBox.Text = "Keep Conversion Dialog Box Open"
        Me.CloseDialogCheckBox.UseVisualStyleBackColor = True
        '
        'AdaptBlocksGroupBox
        '
        Me.AdaptBlocksGroupBox.Controls.Add(Me.MaxPlnAdjNumericUpDown)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.MinPlnAdjNumericUpDown)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.Label7)
        Me.AdaptBlocksGroupBox.Controls.Add(Me.Label8)
        Me.AdaptBlocksGroupBox.Location = New System.Drawing.Point(9, 19)
        Me.AdaptBlocksGroupBox.Name = "AdaptBlocksGroupBox"
        Me.AdaptBlocksGroupBox.Size = New System.Drawing.Size(233, 74)
        Me.AdaptBlocksGroupBox.TabIndex = 8
        Me.AdaptBlocksGroupBox.TabStop = False
        Me.AdaptBlocksGroupBox.Text = "Adapt Blocks"
        '
        'MaxPlnAdjNumericUpDown
        '
        Me.MaxPlnAdjNumericUpDown.DecimalPlaces = 1
        Me.MaxPlnAdjNumericUpDown.Location = New System.Drawing.Point(151, 49)
        Me.MaxPlnAdjNumericUpDown.Name = "MaxPlnAdjNumericUpDown"
        Me.MaxPlnAdjNumericUpDown.Size = New System.Drawing.Size(58, 20)
        Me.MaxPlnAdjNumericUpDown.TabIndex = 7
        Me.MaxPlnAdjNumericUpDown.Value = New Decimal(New Integer() {75, 0, 0, 0})
        '
        'MinPlnAdjNumericUpDown
        '
        Me.MinPlnAdjNumericUpDown.DecimalPlaces = 1
        Me.MinPlnAdjNumericUpDown.Location = New System.Drawing.Point(151, 23)
        Me.MinPlnAdjNumericUpDown.Name = "MinPlnAdjNumericUpDown"
        Me.MinPlnAdjNumericUpDown.Size = New System.Drawing.Size(58, 20)
        Me.MinPlnAdjNumericUpDown.TabIndex = 7
        Me.MinPlnAdjNumericUpDown.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(22, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Max % Plane Adjustment"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Min % Plane Adjustment"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(31, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "Precision Factor"
        '
        'txtPrecision
        '
        Me.txtPrecision.Location = New System.Drawing.Point(120, 125)
        Me.txtPrecision.Name = "txtPrecision"
        Me.txtPrecision.Size = New System.Drawing.Size(100, 20)
        Me.txtPrecision.TabIndex = 57
        Me.txtPrecision.Text = "1"
        '
        'frmListViewSolConvert
        '
        Me.AcceptButton = Me.ApplyButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 423)
        Me.Controls.Add(Me.AdvancedOptionsCheckBox)
        Me.Controls.Add(Me.AdvancedGroupBox)
        Me.Controls.Add(Me.BlockResGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListViewSolConvert"
        Me.Text = "Convert Solids"
        Me.BlockResGroupBox.ResumeLayout(False)
        Me.BlockResGroupBox.PerformLayout()
        Me.PercentPanel.ResumeLayout(False)
        Me.PercentPanel.PerformLayout()
        CType(Me.PercentNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LengthPanel.ResumeLayout(False)
        Me.LengthPanel.PerformLayout()
        Me.AdvancedGroupBox.ResumeLayout(False)
        Me.AdvancedGroupBox.PerformLayout()
        Me.AdaptBlocksGroupBox.ResumeLayout(False)
        Me.AdaptBlocksGroupBox.PerformLayout()
        CType(Me.MaxPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinPlnAdjNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents BlockResGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PercentPanel As System.Windows.Forms.Panel
    Friend WithEvents PercentNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LengthPanel As System.Windows.Forms.Panel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents LengthTolTextBox As MyTextbox
    Friend WithEvents PercentRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LengthRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AdvancedOptionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AdvancedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents CloseDialogCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AdaptBlocksGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MaxPlnAdjNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinPlnAdjNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPrecision As System.Windows.Forms.TextBox
End Class
