<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formResults
    Inherits ControlTemplate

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboOutputV = New System.Windows.Forms.ComboBox
        Me.PlaneGroupBox = New System.Windows.Forms.GroupBox
        Me.XRadioButton = New System.Windows.Forms.RadioButton
        Me.YRadioButton = New System.Windows.Forms.RadioButton
        Me.ZRadioButton = New System.Windows.Forms.RadioButton
        Me.PlaneTrackBar = New System.Windows.Forms.TrackBar
        Me.PlaneLabel = New System.Windows.Forms.Label
        Me.MaxPlaneButton = New System.Windows.Forms.Button
        Me.MinPlaneButton = New System.Windows.Forms.Button
        Me.VelocityVectorsCheckBox = New System.Windows.Forms.CheckBox
        Me.FluidCheckBox = New System.Windows.Forms.CheckBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.PlaneGroupBox.SuspendLayout()
        CType(Me.PlaneTrackBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Result"
        '
        'cboOutputV
        '
        Me.cboOutputV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutputV.FormattingEnabled = True
        Me.cboOutputV.Location = New System.Drawing.Point(80, 17)
        Me.cboOutputV.Name = "cboOutputV"
        Me.cboOutputV.Size = New System.Drawing.Size(173, 21)
        Me.cboOutputV.TabIndex = 1
        '
        'PlaneGroupBox
        '
        Me.PlaneGroupBox.Controls.Add(Me.XRadioButton)
        Me.PlaneGroupBox.Controls.Add(Me.YRadioButton)
        Me.PlaneGroupBox.Controls.Add(Me.ZRadioButton)
        Me.PlaneGroupBox.Controls.Add(Me.PlaneTrackBar)
        Me.PlaneGroupBox.Controls.Add(Me.PlaneLabel)
        Me.PlaneGroupBox.Controls.Add(Me.MaxPlaneButton)
        Me.PlaneGroupBox.Controls.Add(Me.MinPlaneButton)
        Me.PlaneGroupBox.Location = New System.Drawing.Point(16, 50)
        Me.PlaneGroupBox.Name = "PlaneGroupBox"
        Me.PlaneGroupBox.Size = New System.Drawing.Size(237, 165)
        Me.PlaneGroupBox.TabIndex = 2
        Me.PlaneGroupBox.TabStop = False
        Me.PlaneGroupBox.Text = "Section Plane Normal"
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Location = New System.Drawing.Point(20, 22)
        Me.XRadioButton.Name = "XRadioButton"
        Me.XRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRadioButton.TabIndex = 0
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(90, 22)
        Me.YRadioButton.Name = "YRadioButton"
        Me.YRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRadioButton.TabIndex = 1
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Checked = True
        Me.ZRadioButton.Location = New System.Drawing.Point(160, 22)
        Me.ZRadioButton.Name = "ZRadioButton"
        Me.ZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRadioButton.TabIndex = 2
        Me.ZRadioButton.TabStop = True
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        '
        'PlaneTrackBar
        '
        Me.PlaneTrackBar.Location = New System.Drawing.Point(10, 48)
        Me.PlaneTrackBar.Minimum = 1
        Me.PlaneTrackBar.Name = "PlaneTrackBar"
        Me.PlaneTrackBar.Size = New System.Drawing.Size(217, 45)
        Me.PlaneTrackBar.TabIndex = 3
        Me.PlaneTrackBar.Value = 1
        '
        'PlaneLabel
        '
        Me.PlaneLabel.AutoSize = True
        Me.PlaneLabel.Location = New System.Drawing.Point(17, 96)
        Me.PlaneLabel.Name = "PlaneLabel"
        Me.PlaneLabel.Size = New System.Drawing.Size(26, 13)
        Me.PlaneLabel.TabIndex = 4
        Me.PlaneLabel.Text = "Z = "
        '
        'MaxPlaneButton
        '
        Me.MaxPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MaxPlaneButton.Location = New System.Drawing.Point(10, 122)
        Me.MaxPlaneButton.Name = "MaxPlaneButton"
        Me.MaxPlaneButton.Size = New System.Drawing.Size(105, 27)
        Me.MaxPlaneButton.TabIndex = 5
        Me.MaxPlaneButton.Text = "Max. Temp Plane"
        Me.MaxPlaneButton.UseVisualStyleBackColor = False
        '
        'MinPlaneButton
        '
        Me.MinPlaneButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MinPlaneButton.Location = New System.Drawing.Point(122, 122)
        Me.MinPlaneButton.Name = "MinPlaneButton"
        Me.MinPlaneButton.Size = New System.Drawing.Size(105, 27)
        Me.MinPlaneButton.TabIndex = 6
        Me.MinPlaneButton.Text = "Min. Temp Plane"
        Me.MinPlaneButton.UseVisualStyleBackColor = False
        '
        'VelocityVectorsCheckBox
        '
        Me.VelocityVectorsCheckBox.AutoSize = True
        Me.VelocityVectorsCheckBox.Checked = True
        Me.VelocityVectorsCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VelocityVectorsCheckBox.Location = New System.Drawing.Point(26, 228)
        Me.VelocityVectorsCheckBox.Name = "VelocityVectorsCheckBox"
        Me.VelocityVectorsCheckBox.Size = New System.Drawing.Size(102, 17)
        Me.VelocityVectorsCheckBox.TabIndex = 3
        Me.VelocityVectorsCheckBox.Text = "Velocity Vectors"
        Me.VelocityVectorsCheckBox.UseVisualStyleBackColor = True
        '
        'FluidCheckBox
        '
        Me.FluidCheckBox.AutoSize = True
        Me.FluidCheckBox.Location = New System.Drawing.Point(26, 251)
        Me.FluidCheckBox.Name = "FluidCheckBox"
        Me.FluidCheckBox.Size = New System.Drawing.Size(118, 17)
        Me.FluidCheckBox.TabIndex = 4
        Me.FluidCheckBox.Text = "Fill Fluid Elements"
        Me.FluidCheckBox.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(98, 285)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.FluidCheckBox)
        Me.Controls.Add(Me.VelocityVectorsCheckBox)
        Me.Controls.Add(Me.PlaneGroupBox)
        Me.Controls.Add(Me.cboOutputV)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formResults"
        Me.Size = New System.Drawing.Size(290, 600)
        Me.PlaneGroupBox.ResumeLayout(False)
        Me.PlaneGroupBox.PerformLayout()
        CType(Me.PlaneTrackBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboOutputV As System.Windows.Forms.ComboBox
    Friend WithEvents PlaneGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PlaneTrackBar As System.Windows.Forms.TrackBar
    Friend WithEvents PlaneLabel As System.Windows.Forms.Label
    Friend WithEvents MaxPlaneButton As System.Windows.Forms.Button
    Friend WithEvents MinPlaneButton As System.Windows.Forms.Button
    Friend WithEvents VelocityVectorsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FluidCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
