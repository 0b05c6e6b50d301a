<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSpectrumControl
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
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.SpectrumColorsGroupBox = New System.Windows.Forms.GroupBox
        Me.ColorSchemeComboBox = New System.Windows.Forms.ComboBox
        Me.ResetColorsButton = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumberColorsTextBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.BottomPanel.SuspendLayout()
        Me.SpectrumColorsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(13, 187)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(263, 31)
        Me.BottomPanel.TabIndex = 74
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(138, 3)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 21)
        Me.CloseButton.TabIndex = 85
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(31, 3)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(92, 21)
        Me.ApplyButton.TabIndex = 53
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'SpectrumColorsGroupBox
        '
        Me.SpectrumColorsGroupBox.BackColor = System.Drawing.Color.White
        Me.SpectrumColorsGroupBox.Controls.Add(Me.ColorSchemeComboBox)
        Me.SpectrumColorsGroupBox.Controls.Add(Me.ResetColorsButton)
        Me.SpectrumColorsGroupBox.Controls.Add(Me.Label5)
        Me.SpectrumColorsGroupBox.Controls.Add(Me.NumberColorsTextBox)
        Me.SpectrumColorsGroupBox.Controls.Add(Me.Label4)
        Me.SpectrumColorsGroupBox.Controls.Add(Me.Label3)
        Me.SpectrumColorsGroupBox.Location = New System.Drawing.Point(13, 3)
        Me.SpectrumColorsGroupBox.Name = "SpectrumColorsGroupBox"
        Me.SpectrumColorsGroupBox.Size = New System.Drawing.Size(263, 150)
        Me.SpectrumColorsGroupBox.TabIndex = 75
        Me.SpectrumColorsGroupBox.TabStop = False
        Me.SpectrumColorsGroupBox.Text = "Spectrum Colors"
        '
        'ColorSchemeComboBox
        '
        Me.ColorSchemeComboBox.FormattingEnabled = True
        Me.ColorSchemeComboBox.Items.AddRange(New Object() {"Blue to Red", "Purple to Red"})
        Me.ColorSchemeComboBox.Location = New System.Drawing.Point(116, 82)
        Me.ColorSchemeComboBox.Name = "ColorSchemeComboBox"
        Me.ColorSchemeComboBox.Size = New System.Drawing.Size(121, 21)
        Me.ColorSchemeComboBox.TabIndex = 43
        '
        'ResetColorsButton
        '
        Me.ResetColorsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetColorsButton.Location = New System.Drawing.Point(147, 45)
        Me.ResetColorsButton.Name = "ResetColorsButton"
        Me.ResetColorsButton.Size = New System.Drawing.Size(90, 22)
        Me.ResetColorsButton.TabIndex = 42
        Me.ResetColorsButton.TabStop = False
        Me.ResetColorsButton.Text = "Reset"
        Me.ResetColorsButton.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Min Fringe"
        Me.Label5.Visible = False
        '
        'NumberColorsTextBox
        '
        Me.NumberColorsTextBox.Location = New System.Drawing.Point(137, 19)
        Me.NumberColorsTextBox.Name = "NumberColorsTextBox"
        Me.NumberColorsTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NumberColorsTextBox.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(113, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Max Fringe"
        Me.Label4.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "# of Colors"
        '
        'formSpectrumControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.SpectrumColorsGroupBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.Name = "formSpectrumControl"
        Me.BottomPanel.ResumeLayout(False)
        Me.SpectrumColorsGroupBox.ResumeLayout(False)
        Me.SpectrumColorsGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents SpectrumColorsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ResetColorsButton As System.Windows.Forms.Button
    Friend WithEvents NumberColorsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ColorSchemeComboBox As System.Windows.Forms.ComboBox

End Class
