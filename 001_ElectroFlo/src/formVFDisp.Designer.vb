<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formVFDisp
    Inherits ElectroFlo.ControlTemplate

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
        Me.ReloadButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.FromNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ValueTextBox = New MyTextbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.GoButton = New System.Windows.Forms.Button()
        Me.LeftPtLabel = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ToNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReloadButton
        '
        Me.ReloadButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ReloadButton.Location = New System.Drawing.Point(37, 15)
        Me.ReloadButton.Name = "ReloadButton"
        Me.ReloadButton.Size = New System.Drawing.Size(204, 23)
        Me.ReloadButton.TabIndex = 0
        Me.ReloadButton.Text = "ReLoad ViewFactors"
        Me.ReloadButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(101, 257)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 67
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.ToNumericUpDown)
        Me.GroupBox1.Controls.Add(Me.FromNumericUpDown)
        Me.GroupBox1.Controls.Add(Me.ValueTextBox)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ResetButton)
        Me.GroupBox1.Controls.Add(Me.GoButton)
        Me.GroupBox1.Controls.Add(Me.LeftPtLabel)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 59)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(282, 165)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parameters"
        '
        'ToNumericUpDown
        '
        Me.ToNumericUpDown.Location = New System.Drawing.Point(163, 46)
        Me.ToNumericUpDown.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ToNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ToNumericUpDown.Name = "ToNumericUpDown"
        Me.ToNumericUpDown.Size = New System.Drawing.Size(66, 20)
        Me.ToNumericUpDown.TabIndex = 77
        Me.ToNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'FromNumericUpDown
        '
        Me.FromNumericUpDown.Location = New System.Drawing.Point(52, 46)
        Me.FromNumericUpDown.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FromNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FromNumericUpDown.Name = "FromNumericUpDown"
        Me.FromNumericUpDown.Size = New System.Drawing.Size(66, 20)
        Me.FromNumericUpDown.TabIndex = 77
        Me.FromNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ValueTextBox
        '
        Me.ValueTextBox.Location = New System.Drawing.Point(140, 87)
        Me.ValueTextBox.Name = "ValueTextBox"
        Me.ValueTextBox.Size = New System.Drawing.Size(97, 20)
        Me.ValueTextBox.TabIndex = 76
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(83, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 75
        Me.Label5.Text = "Value = "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(185, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "To"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(22, 131)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(96, 20)
        Me.ResetButton.TabIndex = 64
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'GoButton
        '
        Me.GoButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.GoButton.Location = New System.Drawing.Point(163, 131)
        Me.GoButton.Name = "GoButton"
        Me.GoButton.Size = New System.Drawing.Size(96, 20)
        Me.GoButton.TabIndex = 63
        Me.GoButton.Text = "Go"
        Me.GoButton.UseVisualStyleBackColor = False
        '
        'LeftPtLabel
        '
        Me.LeftPtLabel.AutoSize = True
        Me.LeftPtLabel.Location = New System.Drawing.Point(70, 30)
        Me.LeftPtLabel.Name = "LeftPtLabel"
        Me.LeftPtLabel.Size = New System.Drawing.Size(30, 13)
        Me.LeftPtLabel.TabIndex = 18
        Me.LeftPtLabel.Text = "From"
        '
        'formVFDisp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ReloadButton)
        Me.Name = "formVFDisp"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ToNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ReloadButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ValueTextBox As MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents GoButton As System.Windows.Forms.Button
    Friend WithEvents LeftPtLabel As System.Windows.Forms.Label
    Friend WithEvents ToNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents FromNumericUpDown As System.Windows.Forms.NumericUpDown

End Class
