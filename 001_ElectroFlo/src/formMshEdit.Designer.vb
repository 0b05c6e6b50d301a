<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formMshEdit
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.IndexTextBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboMethod = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ThickLTextBox = New ElectroFlo.MyTextbox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ThickRTextBox = New ElectroFlo.MyTextbox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GradeLTextBox = New ElectroFlo.MyTextbox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GradeRTextBox = New ElectroFlo.MyTextbox
        Me.Label9 = New System.Windows.Forms.Label
        Me.DxMaxTextBox = New ElectroFlo.MyTextbox
        Me.Label10 = New System.Windows.Forms.Label
        Me.RatioTextBox = New ElectroFlo.MyTextbox
        Me.Label11 = New System.Windows.Forms.Label
        Me.CellsTextBox = New ElectroFlo.MyTextbox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pick a key interval in a view or enter its index."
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
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Key Index"
        '
        'IndexTextBox
        '
        Me.IndexTextBox.Location = New System.Drawing.Point(150, 61)
        Me.IndexTextBox.Name = "IndexTextBox"
        Me.IndexTextBox.Size = New System.Drawing.Size(60, 20)
        Me.IndexTextBox.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 90)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Method"
        '
        'cboMethod
        '
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.cboMethod.Items.AddRange(New Object() {"1 - Size and Grade", "2 - Even", "3 - Sinusoidal"})
        Me.cboMethod.Location = New System.Drawing.Point(100, 87)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(175, 21)
        Me.cboMethod.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Left Size"
        '
        'ThickLTextBox
        '
        Me.ThickLTextBox.Location = New System.Drawing.Point(150, 116)
        Me.ThickLTextBox.Name = "ThickLTextBox"
        Me.ThickLTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ThickLTextBox.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Right Size"
        '
        'ThickRTextBox
        '
        Me.ThickRTextBox.Location = New System.Drawing.Point(150, 142)
        Me.ThickRTextBox.Name = "ThickRTextBox"
        Me.ThickRTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ThickRTextBox.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Left Grade"
        '
        'GradeLTextBox
        '
        Me.GradeLTextBox.Location = New System.Drawing.Point(150, 168)
        Me.GradeLTextBox.Name = "GradeLTextBox"
        Me.GradeLTextBox.Size = New System.Drawing.Size(80, 20)
        Me.GradeLTextBox.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 197)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Right Grade"
        '
        'GradeRTextBox
        '
        Me.GradeRTextBox.Location = New System.Drawing.Point(150, 194)
        Me.GradeRTextBox.Name = "GradeRTextBox"
        Me.GradeRTextBox.Size = New System.Drawing.Size(80, 20)
        Me.GradeRTextBox.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 223)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Max Size"
        '
        'DxMaxTextBox
        '
        Me.DxMaxTextBox.Location = New System.Drawing.Point(150, 220)
        Me.DxMaxTextBox.Name = "DxMaxTextBox"
        Me.DxMaxTextBox.Size = New System.Drawing.Size(80, 20)
        Me.DxMaxTextBox.TabIndex = 16
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 249)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Ratio"
        '
        'RatioTextBox
        '
        Me.RatioTextBox.Location = New System.Drawing.Point(150, 246)
        Me.RatioTextBox.Name = "RatioTextBox"
        Me.RatioTextBox.Size = New System.Drawing.Size(80, 20)
        Me.RatioTextBox.TabIndex = 18
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 275)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Elements"
        '
        'CellsTextBox
        '
        Me.CellsTextBox.Location = New System.Drawing.Point(150, 272)
        Me.CellsTextBox.Name = "CellsTextBox"
        Me.CellsTextBox.Size = New System.Drawing.Size(80, 20)
        Me.CellsTextBox.TabIndex = 20
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(49, 305)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 21
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 305)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 22
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formMshEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CellsTextBox)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.RatioTextBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.DxMaxTextBox)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GradeRTextBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GradeLTextBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ThickRTextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ThickLTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboMethod)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.IndexTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formMshEdit"
        Me.Size = New System.Drawing.Size(290, 345)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDir As System.Windows.Forms.ComboBox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents IndexTextBox As System.Windows.Forms.TextBox
    Friend Label4 As System.Windows.Forms.Label
    Friend WithEvents cboMethod As System.Windows.Forms.ComboBox
    Friend Label5 As System.Windows.Forms.Label
    Friend WithEvents ThickLTextBox As ElectroFlo.MyTextbox
    Friend Label6 As System.Windows.Forms.Label
    Friend WithEvents ThickRTextBox As ElectroFlo.MyTextbox
    Friend Label7 As System.Windows.Forms.Label
    Friend WithEvents GradeLTextBox As ElectroFlo.MyTextbox
    Friend Label8 As System.Windows.Forms.Label
    Friend WithEvents GradeRTextBox As ElectroFlo.MyTextbox
    Friend Label9 As System.Windows.Forms.Label
    Friend WithEvents DxMaxTextBox As ElectroFlo.MyTextbox
    Friend Label10 As System.Windows.Forms.Label
    Friend WithEvents RatioTextBox As ElectroFlo.MyTextbox
    Friend Label11 As System.Windows.Forms.Label
    Friend WithEvents CellsTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
