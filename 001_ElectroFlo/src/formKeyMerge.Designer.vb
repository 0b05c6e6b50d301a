<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formKeyMerge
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
        Me.DirLabel = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Key1TextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Key2TextBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboShift = New System.Windows.Forms.ComboBox
        Me.MergeButton = New System.Windows.Forms.Button
        Me.SkipButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Direction"
        '
        'DirLabel
        '
        Me.DirLabel.AutoSize = True
        Me.DirLabel.Location = New System.Drawing.Point(150, 15)
        Me.DirLabel.Name = "DirLabel"
        Me.DirLabel.Size = New System.Drawing.Size(10, 13)
        Me.DirLabel.TabIndex = 1
        Me.DirLabel.Text = "X"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Key Plane 1"
        '
        'Key1TextBox
        '
        Me.Key1TextBox.Location = New System.Drawing.Point(150, 38)
        Me.Key1TextBox.Name = "Key1TextBox"
        Me.Key1TextBox.Size = New System.Drawing.Size(100, 20)
        Me.Key1TextBox.TabIndex = 3
        Me.Key1TextBox.ReadOnly = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Key Plane 2"
        '
        'Key2TextBox
        '
        Me.Key2TextBox.Location = New System.Drawing.Point(150, 64)
        Me.Key2TextBox.Name = "Key2TextBox"
        Me.Key2TextBox.Size = New System.Drawing.Size(100, 20)
        Me.Key2TextBox.TabIndex = 5
        Me.Key2TextBox.ReadOnly = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Shift"
        '
        'cboShift
        '
        Me.cboShift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift.FormattingEnabled = True
        Me.cboShift.Items.AddRange(New Object() {"2nd key to 1st key", "Meet in the middle", "1st key to 2nd key"})
        Me.cboShift.Location = New System.Drawing.Point(100, 90)
        Me.cboShift.Name = "cboShift"
        Me.cboShift.Size = New System.Drawing.Size(175, 21)
        Me.cboShift.TabIndex = 7
        '
        'MergeButton
        '
        Me.MergeButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MergeButton.Location = New System.Drawing.Point(12, 125)
        Me.MergeButton.Name = "MergeButton"
        Me.MergeButton.Size = New System.Drawing.Size(85, 27)
        Me.MergeButton.TabIndex = 8
        Me.MergeButton.Text = "Merge"
        Me.MergeButton.UseVisualStyleBackColor = False
        '
        'SkipButton
        '
        Me.SkipButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SkipButton.Location = New System.Drawing.Point(102, 125)
        Me.SkipButton.Name = "SkipButton"
        Me.SkipButton.Size = New System.Drawing.Size(85, 27)
        Me.SkipButton.TabIndex = 9
        Me.SkipButton.Text = "Skip"
        Me.SkipButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(192, 125)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(85, 27)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formKeyMerge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SkipButton)
        Me.Controls.Add(Me.MergeButton)
        Me.Controls.Add(Me.cboShift)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Key2TextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Key1TextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DirLabel)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formKeyMerge"
        Me.Size = New System.Drawing.Size(290, 165)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend DirLabel As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents Key1TextBox As System.Windows.Forms.TextBox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents Key2TextBox As System.Windows.Forms.TextBox
    Friend Label4 As System.Windows.Forms.Label
    Friend WithEvents cboShift As System.Windows.Forms.ComboBox
    Friend WithEvents MergeButton As System.Windows.Forms.Button
    Friend WithEvents SkipButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
