<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formObjKey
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboDir = New System.Windows.Forms.ComboBox
        Me.FirstRadioButton = New System.Windows.Forms.RadioButton
        Me.Key1TextBox = New System.Windows.Forms.TextBox
        Me.SecondRadioButton = New System.Windows.Forms.RadioButton
        Me.Key2TextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboShift = New System.Windows.Forms.ComboBox
        Me.MergeButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pick two key planes in a view."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Direction"
        '
        'cboDir
        '
        Me.cboDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDir.FormattingEnabled = True
        Me.cboDir.Items.AddRange(New Object() {"X", "Y", "Z"})
        Me.cboDir.Location = New System.Drawing.Point(150, 35)
        Me.cboDir.Name = "cboDir"
        Me.cboDir.Size = New System.Drawing.Size(60, 21)
        Me.cboDir.TabIndex = 2
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Checked = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(12, 63)
        Me.FirstRadioButton.Name = "FirstRadioButton"
        Me.FirstRadioButton.Size = New System.Drawing.Size(86, 17)
        Me.FirstRadioButton.TabIndex = 3
        Me.FirstRadioButton.Text = "Key Index 1"
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'Key1TextBox
        '
        Me.Key1TextBox.Location = New System.Drawing.Point(150, 62)
        Me.Key1TextBox.Name = "Key1TextBox"
        Me.Key1TextBox.Size = New System.Drawing.Size(60, 20)
        Me.Key1TextBox.TabIndex = 4
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(12, 89)
        Me.SecondRadioButton.Name = "SecondRadioButton"
        Me.SecondRadioButton.Size = New System.Drawing.Size(86, 17)
        Me.SecondRadioButton.TabIndex = 5
        Me.SecondRadioButton.Text = "Key Index 2"
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'Key2TextBox
        '
        Me.Key2TextBox.Location = New System.Drawing.Point(150, 88)
        Me.Key2TextBox.Name = "Key2TextBox"
        Me.Key2TextBox.Size = New System.Drawing.Size(60, 20)
        Me.Key2TextBox.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 117)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Shift"
        '
        'cboShift
        '
        Me.cboShift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift.FormattingEnabled = True
        Me.cboShift.Items.AddRange(New Object() {"2nd key to 1st key", "Meet in the middle", "1st key to 2nd key"})
        Me.cboShift.Location = New System.Drawing.Point(100, 114)
        Me.cboShift.Name = "cboShift"
        Me.cboShift.Size = New System.Drawing.Size(175, 21)
        Me.cboShift.TabIndex = 8
        '
        'MergeButton
        '
        Me.MergeButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MergeButton.Location = New System.Drawing.Point(49, 150)
        Me.MergeButton.Name = "MergeButton"
        Me.MergeButton.Size = New System.Drawing.Size(93, 27)
        Me.MergeButton.TabIndex = 9
        Me.MergeButton.Text = "Merge"
        Me.MergeButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 150)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formObjKey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.MergeButton)
        Me.Controls.Add(Me.cboShift)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Key2TextBox)
        Me.Controls.Add(Me.SecondRadioButton)
        Me.Controls.Add(Me.Key1TextBox)
        Me.Controls.Add(Me.FirstRadioButton)
        Me.Controls.Add(Me.cboDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formObjKey"
        Me.Size = New System.Drawing.Size(290, 190)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDir As System.Windows.Forms.ComboBox
    Friend WithEvents FirstRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Key1TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SecondRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Key2TextBox As System.Windows.Forms.TextBox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents cboShift As System.Windows.Forms.ComboBox
    Friend WithEvents MergeButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
