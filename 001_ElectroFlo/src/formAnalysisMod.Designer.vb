<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formAnalysisMod
    Inherits ControlTemplate

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        'CODEGEN: This method is required by the Windows Form Designer
        'Do not modify it using the code editor.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.JobButton = New System.Windows.Forms.Button
        Me.JobLocTextBox = New System.Windows.Forms.TextBox
        Me.ThermTimeStepGroupBox = New System.Windows.Forms.GroupBox
        Me.ThermalRelaxationTextBox = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.FrozenCFDRadioButton = New System.Windows.Forms.RadioButton
        Me.NonCFDRadioButton = New System.Windows.Forms.RadioButton
        Me.FullCFDRadioButton = New System.Windows.Forms.RadioButton
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.QuitButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.chkModifyThermalRelax = New System.Windows.Forms.CheckBox
        Me.ThermTimeStepGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'JobButton
        '
        Me.JobButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.JobButton.Location = New System.Drawing.Point(94, 35)
        Me.JobButton.Name = "JobButton"
        Me.JobButton.Size = New System.Drawing.Size(103, 23)
        Me.JobButton.TabIndex = 0
        Me.JobButton.Text = "Job Location..."
        Me.JobButton.UseVisualStyleBackColor = False
        '
        'JobLocTextBox
        '
        Me.JobLocTextBox.Enabled = False
        Me.JobLocTextBox.Location = New System.Drawing.Point(15, 64)
        Me.JobLocTextBox.Name = "JobLocTextBox"
        Me.JobLocTextBox.Size = New System.Drawing.Size(261, 20)
        Me.JobLocTextBox.TabIndex = 1
        '
        'ThermTimeStepGroupBox
        '
        Me.ThermTimeStepGroupBox.BackColor = System.Drawing.Color.White
        Me.ThermTimeStepGroupBox.Controls.Add(Me.chkModifyThermalRelax)
        Me.ThermTimeStepGroupBox.Controls.Add(Me.ThermalRelaxationTextBox)
        Me.ThermTimeStepGroupBox.Location = New System.Drawing.Point(15, 105)
        Me.ThermTimeStepGroupBox.Name = "ThermTimeStepGroupBox"
        Me.ThermTimeStepGroupBox.Size = New System.Drawing.Size(261, 70)
        Me.ThermTimeStepGroupBox.TabIndex = 2
        Me.ThermTimeStepGroupBox.TabStop = False
        Me.ThermTimeStepGroupBox.Text = "Thermal Relaxation Factor"
        '
        'ThermalRelaxationTextBox
        '
        Me.ThermalRelaxationTextBox.Enabled = False
        Me.ThermalRelaxationTextBox.Location = New System.Drawing.Point(35, 44)
        Me.ThermalRelaxationTextBox.Name = "ThermalRelaxationTextBox"
        Me.ThermalRelaxationTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ThermalRelaxationTextBox.TabIndex = 0
        Me.ThermalRelaxationTextBox.Text = "1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.FrozenCFDRadioButton)
        Me.GroupBox1.Controls.Add(Me.NonCFDRadioButton)
        Me.GroupBox1.Controls.Add(Me.FullCFDRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 181)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 135)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Solution Type"
        '
        'FrozenCFDRadioButton
        '
        Me.FrozenCFDRadioButton.AutoSize = True
        Me.FrozenCFDRadioButton.Location = New System.Drawing.Point(29, 99)
        Me.FrozenCFDRadioButton.Name = "FrozenCFDRadioButton"
        Me.FrozenCFDRadioButton.Size = New System.Drawing.Size(122, 17)
        Me.FrozenCFDRadioButton.TabIndex = 0
        Me.FrozenCFDRadioButton.Text = "Frozen CFD Solution"
        Me.FrozenCFDRadioButton.UseVisualStyleBackColor = True
        '
        'NonCFDRadioButton
        '
        Me.NonCFDRadioButton.AutoSize = True
        Me.NonCFDRadioButton.Location = New System.Drawing.Point(29, 58)
        Me.NonCFDRadioButton.Name = "NonCFDRadioButton"
        Me.NonCFDRadioButton.Size = New System.Drawing.Size(227, 17)
        Me.NonCFDRadioButton.TabIndex = 0
        Me.NonCFDRadioButton.Text = "Non-CFD Solution   (Energy Equation Only)"
        Me.NonCFDRadioButton.UseVisualStyleBackColor = True
        '
        'FullCFDRadioButton
        '
        Me.FullCFDRadioButton.AutoSize = True
        Me.FullCFDRadioButton.Checked = True
        Me.FullCFDRadioButton.Location = New System.Drawing.Point(29, 19)
        Me.FullCFDRadioButton.Name = "FullCFDRadioButton"
        Me.FullCFDRadioButton.Size = New System.Drawing.Size(106, 17)
        Me.FullCFDRadioButton.TabIndex = 0
        Me.FullCFDRadioButton.TabStop = True
        Me.FullCFDRadioButton.Text = "Full CFD Solution"
        Me.FullCFDRadioButton.UseVisualStyleBackColor = True
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.QuitButton)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(19, 322)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(252, 98)
        Me.BottomPanel.TabIndex = 47
        '
        'QuitButton
        '
        Me.QuitButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.QuitButton.Location = New System.Drawing.Point(27, 59)
        Me.QuitButton.Name = "QuitButton"
        Me.QuitButton.Size = New System.Drawing.Size(201, 23)
        Me.QuitButton.TabIndex = 44
        Me.QuitButton.Text = "Output Results and Quit Job"
        Me.QuitButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(135, 13)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 43
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(27, 13)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 43
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'chkModifyThermalRelax
        '
        Me.chkModifyThermalRelax.AutoSize = True
        Me.chkModifyThermalRelax.Location = New System.Drawing.Point(35, 21)
        Me.chkModifyThermalRelax.Name = "chkModifyThermalRelax"
        Me.chkModifyThermalRelax.Size = New System.Drawing.Size(57, 17)
        Me.chkModifyThermalRelax.TabIndex = 1
        Me.chkModifyThermalRelax.Text = "Modify"
        Me.chkModifyThermalRelax.UseVisualStyleBackColor = True
        '
        'formAnalysisMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ThermTimeStepGroupBox)
        Me.Controls.Add(Me.JobLocTextBox)
        Me.Controls.Add(Me.JobButton)
        Me.Name = "formAnalysisMod"
        Me.ThermTimeStepGroupBox.ResumeLayout(False)
        Me.ThermTimeStepGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents JobButton As System.Windows.Forms.Button
    Friend WithEvents JobLocTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ThermTimeStepGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ThermalRelaxationTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FrozenCFDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NonCFDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FullCFDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents QuitButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkModifyThermalRelax As System.Windows.Forms.CheckBox
End Class
