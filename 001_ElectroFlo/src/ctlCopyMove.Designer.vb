<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCopyMove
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
        Me.CopyPanel = New System.Windows.Forms.Panel()
        Me.CopiesNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CopyCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.dYTextBox = New ElectroFlo.MyTextbox()
        Me.dZTextBox = New ElectroFlo.MyTextbox()
        Me.dXTextBox = New ElectroFlo.MyTextbox()
        Me.CopyPanel.SuspendLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CopyPanel
        '
        Me.CopyPanel.Controls.Add(Me.CopiesNumericUpDown)
        Me.CopyPanel.Controls.Add(Me.Label2)
        Me.CopyPanel.Location = New System.Drawing.Point(22, 103)
        Me.CopyPanel.Name = "CopyPanel"
        Me.CopyPanel.Size = New System.Drawing.Size(145, 30)
        Me.CopyPanel.TabIndex = 61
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "# of Copies"
        '
        'CopyCheckBox
        '
        Me.CopyCheckBox.AutoSize = True
        Me.CopyCheckBox.Checked = True
        Me.CopyCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CopyCheckBox.Location = New System.Drawing.Point(82, 3)
        Me.CopyCheckBox.Name = "CopyCheckBox"
        Me.CopyCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.CopyCheckBox.TabIndex = 60
        Me.CopyCheckBox.Text = "Copy"
        Me.CopyCheckBox.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(31, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "dY"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(31, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "dZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 34)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "dX"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(165, 59)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 62
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        '
        'dYTextBox
        '
        Me.dYTextBox.Location = New System.Drawing.Point(66, 56)
        Me.dYTextBox.Name = "dYTextBox"
        Me.dYTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dYTextBox.TabIndex = 58
        Me.dYTextBox.Text = "0"
        '
        'dZTextBox
        '
        Me.dZTextBox.Location = New System.Drawing.Point(66, 78)
        Me.dZTextBox.Name = "dZTextBox"
        Me.dZTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dZTextBox.TabIndex = 59
        Me.dZTextBox.Text = "0"
        '
        'dXTextBox
        '
        Me.dXTextBox.Location = New System.Drawing.Point(66, 31)
        Me.dXTextBox.Name = "dXTextBox"
        Me.dXTextBox.Size = New System.Drawing.Size(85, 20)
        Me.dXTextBox.TabIndex = 57
        Me.dXTextBox.Text = "0"
        '
        'ctlCopyMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.CopyPanel)
        Me.Controls.Add(Me.CopyCheckBox)
        Me.Controls.Add(Me.dYTextBox)
        Me.Controls.Add(Me.dZTextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.dXTextBox)
        Me.Name = "ctlCopyMove"
        Me.Size = New System.Drawing.Size(219, 162)
        Me.CopyPanel.ResumeLayout(False)
        Me.CopyPanel.PerformLayout()
        CType(Me.CopiesNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents CopyPanel As System.Windows.Forms.Panel
    Friend WithEvents CopiesNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CopyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents dYTextBox As ElectroFlo.MyTextbox
    Friend WithEvents dZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents dXTextBox As ElectroFlo.MyTextbox

End Class
