<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formIni
    Inherits ControlTemplate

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
        Me.Dim3DCheckBox = New System.Windows.Forms.CheckBox
        Me.TransientCheckBox = New System.Windows.Forms.CheckBox
        Me.TurbulentCheckBox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TempTextBox = New ElectroFlo.MyTextbox
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.GravityCheckBox = New System.Windows.Forms.CheckBox
        Me.GravityTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GravXTextBox = New ElectroFlo.MyTextbox
        Me.GravYTextBox = New ElectroFlo.MyTextbox
        Me.GravZTextBox = New ElectroFlo.MyTextbox
        Me.ElectricalCheckBox = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.VoltageTextBox = New ElectroFlo.MyTextbox
        Me.RadiationCheckBox = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.RadMinTextBox = New ElectroFlo.MyTextbox
        Me.RadMaxTextBox = New ElectroFlo.MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboUnit = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ToleranceTextBox = New ElectroFlo.MyTextbox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Dim3DCheckBox
        '
        Me.Dim3DCheckBox.AutoSize = True
        Me.Dim3DCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.Dim3DCheckBox.Name = "Dim3DCheckBox"
        Me.Dim3DCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.Dim3DCheckBox.TabIndex = 0
        Me.Dim3DCheckBox.Text = "3D Model"
        Me.Dim3DCheckBox.UseVisualStyleBackColor = True
        '
        'TransientCheckBox
        '
        Me.TransientCheckBox.AutoSize = True
        Me.TransientCheckBox.Location = New System.Drawing.Point(150, 12)
        Me.TransientCheckBox.Name = "TransientCheckBox"
        Me.TransientCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.TransientCheckBox.TabIndex = 1
        Me.TransientCheckBox.Text = "Transient"
        Me.TransientCheckBox.UseVisualStyleBackColor = True
        '
        'TurbulentCheckBox
        '
        Me.TurbulentCheckBox.AutoSize = True
        Me.TurbulentCheckBox.Location = New System.Drawing.Point(12, 35)
        Me.TurbulentCheckBox.Name = "TurbulentCheckBox"
        Me.TurbulentCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.TurbulentCheckBox.TabIndex = 2
        Me.TurbulentCheckBox.Text = "Turbulent"
        Me.TurbulentCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Initial Temperature"
        '
        'TempTextBox
        '
        Me.TempTextBox.Location = New System.Drawing.Point(150, 62)
        Me.TempTextBox.Name = "TempTextBox"
        Me.TempTextBox.Size = New System.Drawing.Size(80, 20)
        Me.TempTextBox.TabIndex = 4
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(235, 65)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(46, 13)
        Me.UnitLabel1.TabIndex = 5
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'GravityCheckBox
        '
        Me.GravityCheckBox.AutoSize = True
        Me.GravityCheckBox.Location = New System.Drawing.Point(12, 91)
        Me.GravityCheckBox.Name = "GravityCheckBox"
        Me.GravityCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.GravityCheckBox.TabIndex = 6
        Me.GravityCheckBox.Text = "Gravity"
        Me.GravityCheckBox.UseVisualStyleBackColor = True
        '
        'GravityTextBox
        '
        Me.GravityTextBox.Location = New System.Drawing.Point(150, 90)
        Me.GravityTextBox.Name = "GravityTextBox"
        Me.GravityTextBox.Size = New System.Drawing.Size(80, 20)
        Me.GravityTextBox.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Vector X, Y, Z"
        '
        'GravXTextBox
        '
        Me.GravXTextBox.Location = New System.Drawing.Point(100, 116)
        Me.GravXTextBox.Name = "GravXTextBox"
        Me.GravXTextBox.Size = New System.Drawing.Size(55, 20)
        Me.GravXTextBox.TabIndex = 9
        '
        'GravYTextBox
        '
        Me.GravYTextBox.Location = New System.Drawing.Point(160, 116)
        Me.GravYTextBox.Name = "GravYTextBox"
        Me.GravYTextBox.Size = New System.Drawing.Size(55, 20)
        Me.GravYTextBox.TabIndex = 10
        '
        'GravZTextBox
        '
        Me.GravZTextBox.Location = New System.Drawing.Point(220, 116)
        Me.GravZTextBox.Name = "GravZTextBox"
        Me.GravZTextBox.Size = New System.Drawing.Size(55, 20)
        Me.GravZTextBox.TabIndex = 11
        '
        'ElectricalCheckBox
        '
        Me.ElectricalCheckBox.AutoSize = True
        Me.ElectricalCheckBox.Location = New System.Drawing.Point(12, 147)
        Me.ElectricalCheckBox.Name = "ElectricalCheckBox"
        Me.ElectricalCheckBox.Size = New System.Drawing.Size(80, 17)
        Me.ElectricalCheckBox.TabIndex = 12
        Me.ElectricalCheckBox.Text = "Electrical"
        Me.ElectricalCheckBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(100, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Voltage"
        '
        'VoltageTextBox
        '
        Me.VoltageTextBox.Location = New System.Drawing.Point(150, 146)
        Me.VoltageTextBox.Name = "VoltageTextBox"
        Me.VoltageTextBox.Size = New System.Drawing.Size(80, 20)
        Me.VoltageTextBox.TabIndex = 14
        '
        'RadiationCheckBox
        '
        Me.RadiationCheckBox.AutoSize = True
        Me.RadiationCheckBox.Location = New System.Drawing.Point(12, 175)
        Me.RadiationCheckBox.Name = "RadiationCheckBox"
        Me.RadiationCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.RadiationCheckBox.TabIndex = 15
        Me.RadiationCheckBox.Text = "Radiation"
        Me.RadiationCheckBox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 203)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Radiation Min / Max"
        '
        'RadMinTextBox
        '
        Me.RadMinTextBox.Location = New System.Drawing.Point(150, 200)
        Me.RadMinTextBox.Name = "RadMinTextBox"
        Me.RadMinTextBox.Size = New System.Drawing.Size(60, 20)
        Me.RadMinTextBox.TabIndex = 17
        '
        'RadMaxTextBox
        '
        Me.RadMaxTextBox.Location = New System.Drawing.Point(215, 200)
        Me.RadMaxTextBox.Name = "RadMaxTextBox"
        Me.RadMaxTextBox.Size = New System.Drawing.Size(60, 20)
        Me.RadMaxTextBox.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 233)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Length Unit"
        '
        'cboUnit
        '
        Me.cboUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnit.FormattingEnabled = True
        Me.cboUnit.Location = New System.Drawing.Point(150, 230)
        Me.cboUnit.Name = "cboUnit"
        Me.cboUnit.Size = New System.Drawing.Size(100, 21)
        Me.cboUnit.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Tolerance"
        '
        'ToleranceTextBox
        '
        Me.ToleranceTextBox.Location = New System.Drawing.Point(150, 258)
        Me.ToleranceTextBox.Name = "ToleranceTextBox"
        Me.ToleranceTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ToleranceTextBox.TabIndex = 22
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(49, 295)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 23
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 295)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 24
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formIni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.ToleranceTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboUnit)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RadMaxTextBox)
        Me.Controls.Add(Me.RadMinTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RadiationCheckBox)
        Me.Controls.Add(Me.VoltageTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ElectricalCheckBox)
        Me.Controls.Add(Me.GravZTextBox)
        Me.Controls.Add(Me.GravYTextBox)
        Me.Controls.Add(Me.GravXTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GravityTextBox)
        Me.Controls.Add(Me.GravityCheckBox)
        Me.Controls.Add(Me.UnitLabel1)
        Me.Controls.Add(Me.TempTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TurbulentCheckBox)
        Me.Controls.Add(Me.TransientCheckBox)
        Me.Controls.Add(Me.Dim3DCheckBox)
        Me.Name = "formIni"
        Me.Size = New System.Drawing.Size(290, 340)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dim3DCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TransientCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TurbulentCheckBox As System.Windows.Forms.CheckBox
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents TempTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents GravityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GravityTextBox As ElectroFlo.MyTextbox
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents GravXTextBox As ElectroFlo.MyTextbox
    Friend WithEvents GravYTextBox As ElectroFlo.MyTextbox
    Friend WithEvents GravZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ElectricalCheckBox As System.Windows.Forms.CheckBox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents VoltageTextBox As ElectroFlo.MyTextbox
    Friend WithEvents RadiationCheckBox As System.Windows.Forms.CheckBox
    Friend Label4 As System.Windows.Forms.Label
    Friend WithEvents RadMinTextBox As ElectroFlo.MyTextbox
    Friend WithEvents RadMaxTextBox As ElectroFlo.MyTextbox
    Friend Label5 As System.Windows.Forms.Label
    Friend WithEvents cboUnit As System.Windows.Forms.ComboBox
    Friend Label6 As System.Windows.Forms.Label
    Friend WithEvents ToleranceTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
