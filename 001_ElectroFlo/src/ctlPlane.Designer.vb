<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlPlane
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
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.cbodir = New System.Windows.Forms.ComboBox()
        Me.DirLabel = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.Z2TextBox = New MyTextbox()
        Me.Y2TextBox = New MyTextbox()
        Me.Z1TextBox = New MyTextbox()
        Me.Y1TextBox = New MyTextbox()
        Me.X1TextBox = New MyTextbox()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(153, 152)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 52
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'cbodir
        '
        Me.cbodir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodir.FormattingEnabled = True
        Me.cbodir.Items.AddRange(New Object() {"-X", "-Y", "-Z", "+X", "+Y", "+Z"})
        Me.cbodir.Location = New System.Drawing.Point(119, 11)
        Me.cbodir.Name = "cbodir"
        Me.cbodir.Size = New System.Drawing.Size(71, 21)
        Me.cbodir.TabIndex = 28
        '
        'DirLabel
        '
        Me.DirLabel.AutoSize = True
        Me.DirLabel.Location = New System.Drawing.Point(21, 14)
        Me.DirLabel.Name = "DirLabel"
        Me.DirLabel.Size = New System.Drawing.Size(95, 13)
        Me.DirLabel.TabIndex = 27
        Me.DirLabel.Text = "Direction into Solid"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(82, 148)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 26
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(129, 119)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 25
        Me.Z2TextBox.Text = "0"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(129, 93)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 24
        Me.Y2TextBox.Text = "0"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(4, 119)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 22
        Me.Z1TextBox.Text = "0"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(4, 93)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 21
        Me.Y1TextBox.Text = "0"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(77, 42)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 20
        Me.X1TextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(102, 96)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 19
        Me.YLabel.Text = "Y"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(102, 122)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 18
        Me.ZLabel.Text = "Z"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(57, 45)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 17
        Me.XLabel.Text = "X"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(126, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Maximum Point"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Minimum Point"
        '
        'ctlPlane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UnitLabel4)
        Me.Controls.Add(Me.cbodir)
        Me.Controls.Add(Me.DirLabel)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.Z2TextBox)
        Me.Controls.Add(Me.Y2TextBox)
        Me.Controls.Add(Me.Z1TextBox)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.YLabel)
        Me.Controls.Add(Me.ZLabel)
        Me.Controls.Add(Me.XLabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Name = "ctlPlane"
        Me.Size = New System.Drawing.Size(236, 178)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents cbodir As System.Windows.Forms.ComboBox
    Friend WithEvents DirLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
