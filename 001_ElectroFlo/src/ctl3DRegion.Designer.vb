<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctl3DRegion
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
        Me.X1TextBox = New MyTextbox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.Z2TextBox = New MyTextbox()
        Me.Y2TextBox = New MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.X2TextBox = New MyTextbox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Z1TextBox = New MyTextbox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Y1TextBox = New MyTextbox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(153, 116)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 65
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(9, 31)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.TabIndex = 58
        Me.X1TextBox.Text = "0"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(87, 112)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 64
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(134, 83)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.TabIndex = 63
        Me.Z2TextBox.Text = "0"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(134, 57)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.TabIndex = 62
        Me.Y2TextBox.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(107, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 55
        Me.Label6.Text = "X"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(134, 31)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.TabIndex = 61
        Me.X2TextBox.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(107, 86)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(14, 13)
        Me.Label7.TabIndex = 56
        Me.Label7.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(9, 83)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.TabIndex = 60
        Me.Z1TextBox.Text = "0"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(107, 60)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(14, 13)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(9, 57)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.TabIndex = 59
        Me.Y1TextBox.Text = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(131, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 13)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "Maximum Point"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(13, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 13)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Minimum Point"
        '
        'ctl3DRegion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UnitLabel4)
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.Z2TextBox)
        Me.Controls.Add(Me.Y2TextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.X2TextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Z1TextBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Name = "ctl3DRegion"
        Me.Size = New System.Drawing.Size(227, 138)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents X1TextBox As MyTextbox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents Z2TextBox As MyTextbox
    Friend WithEvents Y2TextBox As MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As MyTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Z1TextBox As MyTextbox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Y1TextBox As MyTextbox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label

End Class
