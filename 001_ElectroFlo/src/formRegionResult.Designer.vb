<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formRegionResult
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.XLabel = New System.Windows.Forms.Label
        Me.X1TextBox = New ElectroFlo.MyTextbox
        Me.X2TextBox = New ElectroFlo.MyTextbox
        Me.YLabel = New System.Windows.Forms.Label
        Me.Y1TextBox = New ElectroFlo.MyTextbox
        Me.Y2TextBox = New ElectroFlo.MyTextbox
        Me.ZLabel = New System.Windows.Forms.Label
        Me.Z1TextBox = New ElectroFlo.MyTextbox
        Me.Z2TextBox = New ElectroFlo.MyTextbox
        Me.CalculateButton = New System.Windows.Forms.Button
        Me.ResetButton = New System.Windows.Forms.Button
        Me.ResultsListBox = New System.Windows.Forms.ListBox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Min"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(150, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Max"
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(20, 37)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.TabIndex = 2
        Me.XLabel.Text = "X"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(50, 34)
        Me.X1TextBox.Name = "X1TextBox"
        Me.X1TextBox.Size = New System.Drawing.Size(84, 20)
        Me.X1TextBox.TabIndex = 3
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(140, 34)
        Me.X2TextBox.Name = "X2TextBox"
        Me.X2TextBox.Size = New System.Drawing.Size(84, 20)
        Me.X2TextBox.TabIndex = 4
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(20, 63)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.TabIndex = 5
        Me.YLabel.Text = "Y"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(50, 60)
        Me.Y1TextBox.Name = "Y1TextBox"
        Me.Y1TextBox.Size = New System.Drawing.Size(84, 20)
        Me.Y1TextBox.TabIndex = 6
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(140, 60)
        Me.Y2TextBox.Name = "Y2TextBox"
        Me.Y2TextBox.Size = New System.Drawing.Size(84, 20)
        Me.Y2TextBox.TabIndex = 7
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(20, 89)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.TabIndex = 8
        Me.ZLabel.Text = "Z"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(50, 86)
        Me.Z1TextBox.Name = "Z1TextBox"
        Me.Z1TextBox.Size = New System.Drawing.Size(84, 20)
        Me.Z1TextBox.TabIndex = 9
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(140, 86)
        Me.Z2TextBox.Name = "Z2TextBox"
        Me.Z2TextBox.Size = New System.Drawing.Size(84, 20)
        Me.Z2TextBox.TabIndex = 10
        '
        'CalculateButton
        '
        Me.CalculateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CalculateButton.Location = New System.Drawing.Point(20, 120)
        Me.CalculateButton.Name = "CalculateButton"
        Me.CalculateButton.Size = New System.Drawing.Size(105, 27)
        Me.CalculateButton.TabIndex = 11
        Me.CalculateButton.Text = "Calculate"
        Me.CalculateButton.UseVisualStyleBackColor = False
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(131, 120)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(93, 27)
        Me.ResetButton.TabIndex = 12
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = False
        '
        'ResultsListBox
        '
        Me.ResultsListBox.FormattingEnabled = True
        Me.ResultsListBox.Location = New System.Drawing.Point(20, 160)
        Me.ResultsListBox.Name = "ResultsListBox"
        Me.ResultsListBox.Size = New System.Drawing.Size(240, 95)
        Me.ResultsListBox.TabIndex = 13
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(98, 265)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formRegionResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ResultsListBox)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.CalculateButton)
        Me.Controls.Add(Me.Z2TextBox)
        Me.Controls.Add(Me.Z1TextBox)
        Me.Controls.Add(Me.ZLabel)
        Me.Controls.Add(Me.Y2TextBox)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.YLabel)
        Me.Controls.Add(Me.X2TextBox)
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.XLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formRegionResult"
        Me.Size = New System.Drawing.Size(290, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents X1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents X2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents Y1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Y2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents Z1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Z2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents CalculateButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents ResultsListBox As System.Windows.Forms.ListBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
