<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFncThr
    Inherits System.Windows.Forms.Form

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
        Me.OKButton = New System.Windows.Forms.Button
        Me.DataCGroupBox = New System.Windows.Forms.GroupBox
        Me.THighTextBox = New ElectroFlo.MyTextbox
        Me.TLowTextBox = New ElectroFlo.MyTextbox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.YTextBox = New ElectroFlo.MyTextbox
        Me.YLabel = New System.Windows.Forms.Label
        Me.ZTextBox = New ElectroFlo.MyTextbox
        Me.ZLabel = New System.Windows.Forms.Label
        Me.XLabel = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.XTextBox = New ElectroFlo.MyTextbox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel
        Me.DataCGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OKButton.Location = New System.Drawing.Point(21, 243)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(93, 27)
        Me.OKButton.TabIndex = 54
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'DataCGroupBox
        '
        Me.DataCGroupBox.BackColor = System.Drawing.Color.White
        Me.DataCGroupBox.Controls.Add(Me.UnitLabel2)
        Me.DataCGroupBox.Controls.Add(Me.UnitLabel1)
        Me.DataCGroupBox.Controls.Add(Me.THighTextBox)
        Me.DataCGroupBox.Controls.Add(Me.TLowTextBox)
        Me.DataCGroupBox.Controls.Add(Me.Label1)
        Me.DataCGroupBox.Controls.Add(Me.Label8)
        Me.DataCGroupBox.Location = New System.Drawing.Point(12, 149)
        Me.DataCGroupBox.Name = "DataCGroupBox"
        Me.DataCGroupBox.Size = New System.Drawing.Size(221, 76)
        Me.DataCGroupBox.TabIndex = 53
        Me.DataCGroupBox.TabStop = False
        Me.DataCGroupBox.Text = "Temperature Controls"
        '
        'THighTextBox
        '
        Me.THighTextBox.Location = New System.Drawing.Point(54, 46)
        Me.THighTextBox.Name = "THighTextBox"
        Me.THighTextBox.Size = New System.Drawing.Size(110, 20)
        Me.THighTextBox.TabIndex = 5
        '
        'TLowTextBox
        '
        Me.TLowTextBox.Location = New System.Drawing.Point(54, 22)
        Me.TLowTextBox.Name = "TLowTextBox"
        Me.TLowTextBox.Size = New System.Drawing.Size(110, 20)
        Me.TLowTextBox.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "T_High"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "T_Low"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(80, 44)
        Me.YTextBox.Name = "YTextBox"
        Me.YTextBox.Size = New System.Drawing.Size(91, 20)
        Me.YTextBox.TabIndex = 24
        Me.YTextBox.Text = "0"
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(48, 47)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 22
        Me.YLabel.Text = "Y"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(80, 70)
        Me.ZTextBox.Name = "ZTextBox"
        Me.ZTextBox.Size = New System.Drawing.Size(91, 20)
        Me.ZTextBox.TabIndex = 25
        Me.ZTextBox.Text = "0"
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(48, 73)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 21
        Me.ZLabel.Text = "Z"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(48, 22)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 20
        Me.XLabel.Text = "X"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(80, 100)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(53, 20)
        Me.ResetButton.TabIndex = 29
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(80, 18)
        Me.XTextBox.Name = "XTextBox"
        Me.XTextBox.Size = New System.Drawing.Size(91, 20)
        Me.XTextBox.TabIndex = 23
        Me.XTextBox.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.UnitLabel4)
        Me.GroupBox1.Controls.Add(Me.XTextBox)
        Me.GroupBox1.Controls.Add(Me.ResetButton)
        Me.GroupBox1.Controls.Add(Me.XLabel)
        Me.GroupBox1.Controls.Add(Me.ZLabel)
        Me.GroupBox1.Controls.Add(Me.ZTextBox)
        Me.GroupBox1.Controls.Add(Me.YLabel)
        Me.GroupBox1.Controls.Add(Me.YTextBox)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(221, 131)
        Me.GroupBox1.TabIndex = 52
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sensor Coordinates"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(130, 243)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 54
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(172, 25)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 52
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(172, 49)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 52
        Me.UnitLabel2.Text = "celsius"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(177, 47)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.TabIndex = 52
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        '
        'formFncThr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(245, 280)
        Me.ControlBox = False
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.DataCGroupBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "formFncThr"
        Me.Text = "Thermostat Control"
        Me.DataCGroupBox.ResumeLayout(False)
        Me.DataCGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents DataCGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TLowTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents YTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents XTextBox As ElectroFlo.MyTextbox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents THighTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
End Class
