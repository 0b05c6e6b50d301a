<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSolverParam
    Inherits ControlTemplate

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Control Designer
    'It can be modified using the Windows Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.ExtentGroupBox = New System.Windows.Forms.GroupBox
        Me.MaxFlowTextBox = New MyTextbox
        Me.MaxFieldTextBox = New MyTextbox
        Me.MaxOverTextBox = New MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.ConvergenceCtlsGroupBox = New System.Windows.Forms.GroupBox
        Me.FlowTextBox = New MyTextbox
        Me.OverallTextBox = New MyTextbox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TolerancesGroupBox = New System.Windows.Forms.GroupBox
        Me.VelocityTextBox = New MyTextbox
        Me.PressureTextBox = New MyTextbox
        Me.TemperatureTextBox = New MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ThermalRelaxationTextBox = New MyTextbox
        Me.FlowRelaxationTextBox = New MyTextbox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ExtentGroupBox.SuspendLayout()
        Me.ConvergenceCtlsGroupBox.SuspendLayout()
        Me.TolerancesGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(49, 481)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 45
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'ExtentGroupBox
        '
        Me.ExtentGroupBox.BackColor = System.Drawing.Color.White
        Me.ExtentGroupBox.Controls.Add(Me.MaxFlowTextBox)
        Me.ExtentGroupBox.Controls.Add(Me.MaxFieldTextBox)
        Me.ExtentGroupBox.Controls.Add(Me.MaxOverTextBox)
        Me.ExtentGroupBox.Controls.Add(Me.Label2)
        Me.ExtentGroupBox.Controls.Add(Me.Label3)
        Me.ExtentGroupBox.Controls.Add(Me.Label1)
        Me.ExtentGroupBox.Location = New System.Drawing.Point(8, 48)
        Me.ExtentGroupBox.Name = "ExtentGroupBox"
        Me.ExtentGroupBox.Size = New System.Drawing.Size(282, 115)
        Me.ExtentGroupBox.TabIndex = 44
        Me.ExtentGroupBox.TabStop = False
        Me.ExtentGroupBox.Text = "Iteration Controls"
        '
        'MaxFlowTextBox
        '
        Me.MaxFlowTextBox.Location = New System.Drawing.Point(179, 50)
        Me.MaxFlowTextBox.Name = "MaxFlowTextBox"
        Me.MaxFlowTextBox.Size = New System.Drawing.Size(71, 20)
        Me.MaxFlowTextBox.TabIndex = 1
        '
        'MaxFieldTextBox
        '
        Me.MaxFieldTextBox.Location = New System.Drawing.Point(179, 77)
        Me.MaxFieldTextBox.Name = "MaxFieldTextBox"
        Me.MaxFieldTextBox.Size = New System.Drawing.Size(71, 20)
        Me.MaxFieldTextBox.TabIndex = 1
        '
        'MaxOverTextBox
        '
        Me.MaxOverTextBox.Location = New System.Drawing.Point(179, 22)
        Me.MaxOverTextBox.Name = "MaxOverTextBox"
        Me.MaxOverTextBox.Size = New System.Drawing.Size(71, 20)
        Me.MaxOverTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Max. Field Solver"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Max. Flow"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Max. Overall"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(187, 17)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(93, 20)
        Me.ResetButton.TabIndex = 46
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'ConvergenceCtlsGroupBox
        '
        Me.ConvergenceCtlsGroupBox.BackColor = System.Drawing.Color.White
        Me.ConvergenceCtlsGroupBox.Controls.Add(Me.FlowTextBox)
        Me.ConvergenceCtlsGroupBox.Controls.Add(Me.OverallTextBox)
        Me.ConvergenceCtlsGroupBox.Controls.Add(Me.Label5)
        Me.ConvergenceCtlsGroupBox.Controls.Add(Me.Label6)
        Me.ConvergenceCtlsGroupBox.Location = New System.Drawing.Point(8, 169)
        Me.ConvergenceCtlsGroupBox.Name = "ConvergenceCtlsGroupBox"
        Me.ConvergenceCtlsGroupBox.Size = New System.Drawing.Size(282, 87)
        Me.ConvergenceCtlsGroupBox.TabIndex = 44
        Me.ConvergenceCtlsGroupBox.TabStop = False
        Me.ConvergenceCtlsGroupBox.Text = "Convergence Controls"
        '
        'FlowTextBox
        '
        Me.FlowTextBox.Location = New System.Drawing.Point(135, 50)
        Me.FlowTextBox.Name = "FlowTextBox"
        Me.FlowTextBox.Size = New System.Drawing.Size(115, 20)
        Me.FlowTextBox.TabIndex = 1
        '
        'OverallTextBox
        '
        Me.OverallTextBox.Location = New System.Drawing.Point(135, 22)
        Me.OverallTextBox.Name = "OverallTextBox"
        Me.OverallTextBox.Size = New System.Drawing.Size(115, 20)
        Me.OverallTextBox.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(38, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Flow"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Overall"
        '
        'TolerancesGroupBox
        '
        Me.TolerancesGroupBox.BackColor = System.Drawing.Color.White
        Me.TolerancesGroupBox.Controls.Add(Me.VelocityTextBox)
        Me.TolerancesGroupBox.Controls.Add(Me.PressureTextBox)
        Me.TolerancesGroupBox.Controls.Add(Me.TemperatureTextBox)
        Me.TolerancesGroupBox.Controls.Add(Me.Label4)
        Me.TolerancesGroupBox.Controls.Add(Me.Label7)
        Me.TolerancesGroupBox.Controls.Add(Me.Label8)
        Me.TolerancesGroupBox.Location = New System.Drawing.Point(8, 262)
        Me.TolerancesGroupBox.Name = "TolerancesGroupBox"
        Me.TolerancesGroupBox.Size = New System.Drawing.Size(282, 115)
        Me.TolerancesGroupBox.TabIndex = 44
        Me.TolerancesGroupBox.TabStop = False
        Me.TolerancesGroupBox.Text = "Tolerances"
        '
        'VelocityTextBox
        '
        Me.VelocityTextBox.Location = New System.Drawing.Point(135, 50)
        Me.VelocityTextBox.Name = "VelocityTextBox"
        Me.VelocityTextBox.Size = New System.Drawing.Size(115, 20)
        Me.VelocityTextBox.TabIndex = 1
        '
        'PressureTextBox
        '
        Me.PressureTextBox.Location = New System.Drawing.Point(135, 77)
        Me.PressureTextBox.Name = "PressureTextBox"
        Me.PressureTextBox.Size = New System.Drawing.Size(115, 20)
        Me.PressureTextBox.TabIndex = 1
        '
        'TemperatureTextBox
        '
        Me.TemperatureTextBox.Location = New System.Drawing.Point(135, 22)
        Me.TemperatureTextBox.Name = "TemperatureTextBox"
        Me.TemperatureTextBox.Size = New System.Drawing.Size(115, 20)
        Me.TemperatureTextBox.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Pressure"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(38, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Velocity"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(38, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Temperature"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(140, 390)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Relaxation Factors"
        '
        'ThermalRelaxationTextBox
        '
        Me.ThermalRelaxationTextBox.Location = New System.Drawing.Point(143, 418)
        Me.ThermalRelaxationTextBox.Name = "ThermalRelaxationTextBox"
        Me.ThermalRelaxationTextBox.Size = New System.Drawing.Size(115, 20)
        Me.ThermalRelaxationTextBox.TabIndex = 1
        '
        'FlowRelaxationTextBox
        '
        Me.FlowRelaxationTextBox.Location = New System.Drawing.Point(143, 444)
        Me.FlowRelaxationTextBox.Name = "FlowRelaxationTextBox"
        Me.FlowRelaxationTextBox.Size = New System.Drawing.Size(115, 20)
        Me.FlowRelaxationTextBox.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(39, 421)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(98, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Thermal Relaxation"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(55, 447)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Flow Relaxation"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 481)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 69
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formSolverParam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.FlowRelaxationTextBox)
        Me.Controls.Add(Me.ThermalRelaxationTextBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ConvergenceCtlsGroupBox)
        Me.Controls.Add(Me.TolerancesGroupBox)
        Me.Controls.Add(Me.ExtentGroupBox)
        Me.HelpProvider1.SetHelpKeyword(Me, "solver parameters")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formSolverParam"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ExtentGroupBox.ResumeLayout(False)
        Me.ExtentGroupBox.PerformLayout()
        Me.ConvergenceCtlsGroupBox.ResumeLayout(False)
        Me.ConvergenceCtlsGroupBox.PerformLayout()
        Me.TolerancesGroupBox.ResumeLayout(False)
        Me.TolerancesGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents ExtentGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MaxFieldTextBox As ElectroFlo.MyTextbox
    Friend WithEvents MaxOverTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MaxFlowTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ConvergenceCtlsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents FlowTextBox As ElectroFlo.MyTextbox
    Friend WithEvents OverallTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TolerancesGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents VelocityTextBox As ElectroFlo.MyTextbox
    Friend WithEvents PressureTextBox As ElectroFlo.MyTextbox
    Friend WithEvents TemperatureTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ThermalRelaxationTextBox As ElectroFlo.MyTextbox
    Friend WithEvents FlowRelaxationTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
