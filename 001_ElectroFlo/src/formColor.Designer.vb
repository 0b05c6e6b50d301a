<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formColor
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
        Me.ColorByGroupBox = New System.Windows.Forms.GroupBox()
        Me.SolidRadioButton = New System.Windows.Forms.RadioButton()
        Me.MaterialRadioButton = New System.Windows.Forms.RadioButton()
        Me.PartRadioButton = New System.Windows.Forms.RadioButton()
        Me.AssemblyRadioButton = New System.Windows.Forms.RadioButton()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ColorByGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorByGroupBox
        '
        Me.ColorByGroupBox.Controls.Add(Me.SolidRadioButton)
        Me.ColorByGroupBox.Controls.Add(Me.MaterialRadioButton)
        Me.ColorByGroupBox.Controls.Add(Me.PartRadioButton)
        Me.ColorByGroupBox.Controls.Add(Me.AssemblyRadioButton)
        Me.ColorByGroupBox.Location = New System.Drawing.Point(32, 12)
        Me.ColorByGroupBox.Name = "ColorByGroupBox"
        Me.ColorByGroupBox.Size = New System.Drawing.Size(227, 120)
        Me.ColorByGroupBox.TabIndex = 0
        Me.ColorByGroupBox.TabStop = False
        Me.ColorByGroupBox.Text = "Color by"
        '
        'SolidRadioButton
        '
        Me.SolidRadioButton.AutoSize = True
        Me.SolidRadioButton.Checked = True
        Me.SolidRadioButton.Location = New System.Drawing.Point(20, 20)
        Me.SolidRadioButton.Name = "SolidRadioButton"
        Me.SolidRadioButton.Size = New System.Drawing.Size(48, 17)
        Me.SolidRadioButton.TabIndex = 0
        Me.SolidRadioButton.TabStop = True
        Me.SolidRadioButton.Text = "Solid"
        Me.SolidRadioButton.UseVisualStyleBackColor = True
        '
        'MaterialRadioButton
        '
        Me.MaterialRadioButton.AutoSize = True
        Me.MaterialRadioButton.Location = New System.Drawing.Point(20, 44)
        Me.MaterialRadioButton.Name = "MaterialRadioButton"
        Me.MaterialRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.MaterialRadioButton.TabIndex = 1
        Me.MaterialRadioButton.Text = "Material"
        Me.MaterialRadioButton.UseVisualStyleBackColor = True
        '
        'PartRadioButton
        '
        Me.PartRadioButton.AutoSize = True
        Me.PartRadioButton.Location = New System.Drawing.Point(20, 68)
        Me.PartRadioButton.Name = "PartRadioButton"
        Me.PartRadioButton.Size = New System.Drawing.Size(44, 17)
        Me.PartRadioButton.TabIndex = 2
        Me.PartRadioButton.Text = "Part"
        Me.PartRadioButton.UseVisualStyleBackColor = True
        '
        'AssemblyRadioButton
        '
        Me.AssemblyRadioButton.AutoSize = True
        Me.AssemblyRadioButton.Location = New System.Drawing.Point(20, 92)
        Me.AssemblyRadioButton.Name = "AssemblyRadioButton"
        Me.AssemblyRadioButton.Size = New System.Drawing.Size(69, 17)
        Me.AssemblyRadioButton.TabIndex = 3
        Me.AssemblyRadioButton.Text = "Assembly"
        Me.AssemblyRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 142)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 1
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 142)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.ColorByGroupBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "formColor"
        Me.ColorByGroupBox.ResumeLayout(False)
        Me.ColorByGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorByGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SolidRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MaterialRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PartRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AssemblyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
