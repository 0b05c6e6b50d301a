<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formMsh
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
        Me.AutoCheckBox = New System.Windows.Forms.CheckBox
        Me.cboResolution = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.DxloTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.DxhiTextBox = New ElectroFlo.MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.DxmxTextBox = New ElectroFlo.MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GradeTextBox = New ElectroFlo.MyTextbox
        Me.AllModelsCheckBox = New System.Windows.Forms.CheckBox
        Me.ShowMeshCheckBox = New System.Windows.Forms.CheckBox
        Me.CreateButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'AutoCheckBox
        '
        Me.AutoCheckBox.AutoSize = True
        Me.AutoCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.AutoCheckBox.Name = "AutoCheckBox"
        Me.AutoCheckBox.Size = New System.Drawing.Size(110, 17)
        Me.AutoCheckBox.TabIndex = 0
        Me.AutoCheckBox.Text = "Automatic Sizes"
        Me.AutoCheckBox.UseVisualStyleBackColor = True
        '
        'cboResolution
        '
        Me.cboResolution.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResolution.FormattingEnabled = True
        Me.cboResolution.Items.AddRange(New Object() {"Medium", "Fine", "Coarse"})
        Me.cboResolution.Location = New System.Drawing.Point(150, 10)
        Me.cboResolution.Name = "cboResolution"
        Me.cboResolution.Size = New System.Drawing.Size(100, 21)
        Me.cboResolution.TabIndex = 1
        Me.cboResolution.Enabled = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Dx Low"
        '
        'DxloTextBox
        '
        Me.DxloTextBox.Location = New System.Drawing.Point(150, 40)
        Me.DxloTextBox.Name = "DxloTextBox"
        Me.DxloTextBox.Size = New System.Drawing.Size(80, 20)
        Me.DxloTextBox.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Dx High"
        '
        'DxhiTextBox
        '
        Me.DxhiTextBox.Location = New System.Drawing.Point(150, 66)
        Me.DxhiTextBox.Name = "DxhiTextBox"
        Me.DxhiTextBox.Size = New System.Drawing.Size(80, 20)
        Me.DxhiTextBox.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 95)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Dx Max"
        '
        'DxmxTextBox
        '
        Me.DxmxTextBox.Location = New System.Drawing.Point(150, 92)
        Me.DxmxTextBox.Name = "DxmxTextBox"
        Me.DxmxTextBox.Size = New System.Drawing.Size(80, 20)
        Me.DxmxTextBox.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 121)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Grade"
        '
        'GradeTextBox
        '
        Me.GradeTextBox.Location = New System.Drawing.Point(150, 118)
        Me.GradeTextBox.Name = "GradeTextBox"
        Me.GradeTextBox.Size = New System.Drawing.Size(80, 20)
        Me.GradeTextBox.TabIndex = 9
        '
        'AllModelsCheckBox
        '
        Me.AllModelsCheckBox.AutoSize = True
        Me.AllModelsCheckBox.Location = New System.Drawing.Point(12, 146)
        Me.AllModelsCheckBox.Name = "AllModelsCheckBox"
        Me.AllModelsCheckBox.Size = New System.Drawing.Size(80, 17)
        Me.AllModelsCheckBox.TabIndex = 10
        Me.AllModelsCheckBox.Text = "All Models"
        Me.AllModelsCheckBox.UseVisualStyleBackColor = True
        '
        'ShowMeshCheckBox
        '
        Me.ShowMeshCheckBox.AutoSize = True
        Me.ShowMeshCheckBox.Location = New System.Drawing.Point(12, 170)
        Me.ShowMeshCheckBox.Name = "ShowMeshCheckBox"
        Me.ShowMeshCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.ShowMeshCheckBox.TabIndex = 11
        Me.ShowMeshCheckBox.Text = "Show Mesh"
        Me.ShowMeshCheckBox.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(49, 200)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(93, 27)
        Me.CreateButton.TabIndex = 12
        Me.CreateButton.Text = "Create Mesh"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 200)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formMsh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.ShowMeshCheckBox)
        Me.Controls.Add(Me.AllModelsCheckBox)
        Me.Controls.Add(Me.GradeTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DxmxTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DxhiTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DxloTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboResolution)
        Me.Controls.Add(Me.AutoCheckBox)
        Me.Name = "formMsh"
        Me.Size = New System.Drawing.Size(290, 240)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AutoCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents cboResolution As System.Windows.Forms.ComboBox
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents DxloTextBox As ElectroFlo.MyTextbox
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents DxhiTextBox As ElectroFlo.MyTextbox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents DxmxTextBox As ElectroFlo.MyTextbox
    Friend Label4 As System.Windows.Forms.Label
    Friend WithEvents GradeTextBox As ElectroFlo.MyTextbox
    Friend WithEvents AllModelsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ShowMeshCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
