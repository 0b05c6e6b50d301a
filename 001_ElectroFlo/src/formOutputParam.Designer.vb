<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formOutputParam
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
        Me.SteadyGroupBox = New System.Windows.Forms.GroupBox
        Me.TransientGroupBox = New System.Windows.Forms.GroupBox
        Me.TempCheckBox = New System.Windows.Forms.CheckBox
        Me.VelCheckBox = New System.Windows.Forms.CheckBox
        Me.PressCheckBox = New System.Windows.Forms.CheckBox
        Me.PowerCheckBox = New System.Windows.Forms.CheckBox
        Me.KCheckBox = New System.Windows.Forms.CheckBox
        Me.EpsCheckBox = New System.Windows.Forms.CheckBox
        Me.MuTCheckBox = New System.Windows.Forms.CheckBox
        Me.VoltCheckBox = New System.Windows.Forms.CheckBox
        Me.TrTempCheckBox = New System.Windows.Forms.CheckBox
        Me.TrVelCheckBox = New System.Windows.Forms.CheckBox
        Me.TrPressCheckBox = New System.Windows.Forms.CheckBox
        Me.TrPowerCheckBox = New System.Windows.Forms.CheckBox
        Me.TrKCheckBox = New System.Windows.Forms.CheckBox
        Me.TrEpsCheckBox = New System.Windows.Forms.CheckBox
        Me.TrMuTCheckBox = New System.Windows.Forms.CheckBox
        Me.TrVoltCheckBox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.IntervalsTextBox = New System.Windows.Forms.TextBox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SteadyGroupBox.SuspendLayout()
        Me.TransientGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'SteadyGroupBox
        '
        Me.SteadyGroupBox.BackColor = System.Drawing.Color.White
        Me.SteadyGroupBox.Controls.Add(Me.TempCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.VelCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.PressCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.PowerCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.KCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.EpsCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.MuTCheckBox)
        Me.SteadyGroupBox.Controls.Add(Me.VoltCheckBox)
        Me.SteadyGroupBox.Location = New System.Drawing.Point(8, 8)
        Me.SteadyGroupBox.Name = "SteadyGroupBox"
        Me.SteadyGroupBox.Size = New System.Drawing.Size(135, 220)
        Me.SteadyGroupBox.TabIndex = 0
        Me.SteadyGroupBox.TabStop = False
        Me.SteadyGroupBox.Text = "Steady State"
        '
        'TransientGroupBox
        '
        Me.TransientGroupBox.BackColor = System.Drawing.Color.White
        Me.TransientGroupBox.Controls.Add(Me.TrTempCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrVelCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrPressCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrPowerCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrKCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrEpsCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrMuTCheckBox)
        Me.TransientGroupBox.Controls.Add(Me.TrVoltCheckBox)
        Me.TransientGroupBox.Location = New System.Drawing.Point(148, 8)
        Me.TransientGroupBox.Name = "TransientGroupBox"
        Me.TransientGroupBox.Size = New System.Drawing.Size(135, 220)
        Me.TransientGroupBox.TabIndex = 1
        Me.TransientGroupBox.TabStop = False
        Me.TransientGroupBox.Text = "Transient"
        '
        'TempCheckBox
        '
        Me.TempCheckBox.AutoSize = True
        Me.TempCheckBox.Location = New System.Drawing.Point(12, 22)
        Me.TempCheckBox.Name = "TempCheckBox"
        Me.TempCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.TempCheckBox.TabIndex = 0
        Me.TempCheckBox.Text = "Temperature"
        Me.TempCheckBox.UseVisualStyleBackColor = True
        '
        'VelCheckBox
        '
        Me.VelCheckBox.AutoSize = True
        Me.VelCheckBox.Location = New System.Drawing.Point(12, 46)
        Me.VelCheckBox.Name = "VelCheckBox"
        Me.VelCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.VelCheckBox.TabIndex = 1
        Me.VelCheckBox.Text = "Velocity"
        Me.VelCheckBox.UseVisualStyleBackColor = True
        '
        'PressCheckBox
        '
        Me.PressCheckBox.AutoSize = True
        Me.PressCheckBox.Location = New System.Drawing.Point(12, 70)
        Me.PressCheckBox.Name = "PressCheckBox"
        Me.PressCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.PressCheckBox.TabIndex = 2
        Me.PressCheckBox.Text = "Pressure"
        Me.PressCheckBox.UseVisualStyleBackColor = True
        '
        'PowerCheckBox
        '
        Me.PowerCheckBox.AutoSize = True
        Me.PowerCheckBox.Location = New System.Drawing.Point(12, 94)
        Me.PowerCheckBox.Name = "PowerCheckBox"
        Me.PowerCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.PowerCheckBox.TabIndex = 3
        Me.PowerCheckBox.Text = "Power"
        Me.PowerCheckBox.UseVisualStyleBackColor = True
        '
        'KCheckBox
        '
        Me.KCheckBox.AutoSize = True
        Me.KCheckBox.Location = New System.Drawing.Point(12, 118)
        Me.KCheckBox.Name = "KCheckBox"
        Me.KCheckBox.Size = New System.Drawing.Size(98, 17)
        Me.KCheckBox.TabIndex = 4
        Me.KCheckBox.Text = "K (turbulent)"
        Me.KCheckBox.UseVisualStyleBackColor = True
        '
        'EpsCheckBox
        '
        Me.EpsCheckBox.AutoSize = True
        Me.EpsCheckBox.Location = New System.Drawing.Point(12, 142)
        Me.EpsCheckBox.Name = "EpsCheckBox"
        Me.EpsCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.EpsCheckBox.TabIndex = 5
        Me.EpsCheckBox.Text = "Epsilon"
        Me.EpsCheckBox.UseVisualStyleBackColor = True
        '
        'MuTCheckBox
        '
        Me.MuTCheckBox.AutoSize = True
        Me.MuTCheckBox.Location = New System.Drawing.Point(12, 166)
        Me.MuTCheckBox.Name = "MuTCheckBox"
        Me.MuTCheckBox.Size = New System.Drawing.Size(104, 17)
        Me.MuTCheckBox.TabIndex = 6
        Me.MuTCheckBox.Text = "Mu (turbulent)"
        Me.MuTCheckBox.UseVisualStyleBackColor = True
        '
        'VoltCheckBox
        '
        Me.VoltCheckBox.AutoSize = True
        Me.VoltCheckBox.Location = New System.Drawing.Point(12, 190)
        Me.VoltCheckBox.Name = "VoltCheckBox"
        Me.VoltCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.VoltCheckBox.TabIndex = 7
        Me.VoltCheckBox.Text = "Voltage"
        Me.VoltCheckBox.UseVisualStyleBackColor = True
        '
        'TrTempCheckBox
        '
        Me.TrTempCheckBox.AutoSize = True
        Me.TrTempCheckBox.Location = New System.Drawing.Point(12, 22)
        Me.TrTempCheckBox.Name = "TrTempCheckBox"
        Me.TrTempCheckBox.Size = New System.Drawing.Size(86, 17)
        Me.TrTempCheckBox.TabIndex = 0
        Me.TrTempCheckBox.Text = "Temperature"
        Me.TrTempCheckBox.UseVisualStyleBackColor = True
        '
        'TrVelCheckBox
        '
        Me.TrVelCheckBox.AutoSize = True
        Me.TrVelCheckBox.Location = New System.Drawing.Point(12, 46)
        Me.TrVelCheckBox.Name = "TrVelCheckBox"
        Me.TrVelCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.TrVelCheckBox.TabIndex = 1
        Me.TrVelCheckBox.Text = "Velocity"
        Me.TrVelCheckBox.UseVisualStyleBackColor = True
        '
        'TrPressCheckBox
        '
        Me.TrPressCheckBox.AutoSize = True
        Me.TrPressCheckBox.Location = New System.Drawing.Point(12, 70)
        Me.TrPressCheckBox.Name = "TrPressCheckBox"
        Me.TrPressCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.TrPressCheckBox.TabIndex = 2
        Me.TrPressCheckBox.Text = "Pressure"
        Me.TrPressCheckBox.UseVisualStyleBackColor = True
        '
        'TrPowerCheckBox
        '
        Me.TrPowerCheckBox.AutoSize = True
        Me.TrPowerCheckBox.Location = New System.Drawing.Point(12, 94)
        Me.TrPowerCheckBox.Name = "TrPowerCheckBox"
        Me.TrPowerCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.TrPowerCheckBox.TabIndex = 3
        Me.TrPowerCheckBox.Text = "Power"
        Me.TrPowerCheckBox.UseVisualStyleBackColor = True
        '
        'TrKCheckBox
        '
        Me.TrKCheckBox.AutoSize = True
        Me.TrKCheckBox.Location = New System.Drawing.Point(12, 118)
        Me.TrKCheckBox.Name = "TrKCheckBox"
        Me.TrKCheckBox.Size = New System.Drawing.Size(98, 17)
        Me.TrKCheckBox.TabIndex = 4
        Me.TrKCheckBox.Text = "K (turbulent)"
        Me.TrKCheckBox.UseVisualStyleBackColor = True
        '
        'TrEpsCheckBox
        '
        Me.TrEpsCheckBox.AutoSize = True
        Me.TrEpsCheckBox.Location = New System.Drawing.Point(12, 142)
        Me.TrEpsCheckBox.Name = "TrEpsCheckBox"
        Me.TrEpsCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.TrEpsCheckBox.TabIndex = 5
        Me.TrEpsCheckBox.Text = "Epsilon"
        Me.TrEpsCheckBox.UseVisualStyleBackColor = True
        '
        'TrMuTCheckBox
        '
        Me.TrMuTCheckBox.AutoSize = True
        Me.TrMuTCheckBox.Location = New System.Drawing.Point(12, 166)
        Me.TrMuTCheckBox.Name = "TrMuTCheckBox"
        Me.TrMuTCheckBox.Size = New System.Drawing.Size(104, 17)
        Me.TrMuTCheckBox.TabIndex = 6
        Me.TrMuTCheckBox.Text = "Mu (turbulent)"
        Me.TrMuTCheckBox.UseVisualStyleBackColor = True
        '
        'TrVoltCheckBox
        '
        Me.TrVoltCheckBox.AutoSize = True
        Me.TrVoltCheckBox.Location = New System.Drawing.Point(12, 190)
        Me.TrVoltCheckBox.Name = "TrVoltCheckBox"
        Me.TrVoltCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.TrVoltCheckBox.TabIndex = 7
        Me.TrVoltCheckBox.Text = "Voltage"
        Me.TrVoltCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Print Intervals [t1 t2 dt]"
        '
        'IntervalsTextBox
        '
        Me.IntervalsTextBox.Location = New System.Drawing.Point(12, 256)
        Me.IntervalsTextBox.Name = "IntervalsTextBox"
        Me.IntervalsTextBox.Size = New System.Drawing.Size(270, 20)
        Me.IntervalsTextBox.TabIndex = 3
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(49, 290)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 4
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 290)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formOutputParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.IntervalsTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TransientGroupBox)
        Me.Controls.Add(Me.SteadyGroupBox)
        Me.Name = "formOutputParam"
        Me.Size = New System.Drawing.Size(290, 330)
        Me.SteadyGroupBox.ResumeLayout(False)
        Me.SteadyGroupBox.PerformLayout()
        Me.TransientGroupBox.ResumeLayout(False)
        Me.TransientGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend SteadyGroupBox As System.Windows.Forms.GroupBox
    Friend TransientGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PressCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PowerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EpsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MuTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VoltCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrTempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrVelCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrPressCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrPowerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrKCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrEpsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrMuTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrVoltCheckBox As System.Windows.Forms.CheckBox
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents IntervalsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
