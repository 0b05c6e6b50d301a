<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formUnit
    Inherits ElectroFlo.ControlTemplate

    'ControlTemplate overrides dispose to clean up the component list.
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
        Me.cboUnitType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SIUnitLabel = New System.Windows.Forms.Label
        Me.UnitNameTextBox = New ElectroFlo.MyTextbox
        Me.NameLabel = New System.Windows.Forms.Label
        Me.ConvConstTextBox = New ElectroFlo.MyTextbox
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CreateButton = New System.Windows.Forms.Button
        Me.cboUnitName = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CommentTextBox = New ElectroFlo.MyTextbox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ConstantPanel = New System.Windows.Forms.Panel
        Me.ConvMultTextBox = New ElectroFlo.MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ConstantPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboUnitType
        '
        Me.cboUnitType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUnitType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnitType.FormattingEnabled = True
        Me.cboUnitType.Items.AddRange(New Object() {"Heat_Transfer_Coef", "Current", "Heat_Flux", "Length", "Resistance", "Temperature", "Velocity", "Voltage", "Power", "Density", "Conductivity", "Electrical_Resistivity", "Specific_Heat", "Electrical_Resistance", "Viscosity", "Thermal_Expansion_Coef", "Area_Therm_Resist", "Mass_Flow_Rate", "Area_Elec_Resist", "Conductance", "Mass", "Volumetric_Flow_Rate"})
        Me.cboUnitType.Location = New System.Drawing.Point(93, 11)
        Me.cboUnitType.Name = "cboUnitType"
        Me.cboUnitType.Size = New System.Drawing.Size(121, 21)
        Me.cboUnitType.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(31, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "+"
        '
        'SIUnitLabel
        '
        Me.SIUnitLabel.AutoSize = True
        Me.SIUnitLabel.Location = New System.Drawing.Point(167, 32)
        Me.SIUnitLabel.Name = "SIUnitLabel"
        Me.SIUnitLabel.Size = New System.Drawing.Size(44, 13)
        Me.SIUnitLabel.TabIndex = 2
        Me.SIUnitLabel.Text = "SI Units"
        '
        'UnitNameTextBox
        '
        Me.UnitNameTextBox.Location = New System.Drawing.Point(134, 126)
        Me.UnitNameTextBox.Name = "UnitNameTextBox"
        Me.UnitNameTextBox.Size = New System.Drawing.Size(80, 20)
        Me.UnitNameTextBox.TabIndex = 3
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(46, 129)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(69, 13)
        Me.NameLabel.TabIndex = 4
        Me.NameLabel.Text = "Rename Unit"
        '
        'ConvConstTextBox
        '
        Me.ConvConstTextBox.Location = New System.Drawing.Point(0, 6)
        Me.ConvConstTextBox.Name = "ConvConstTextBox"
        Me.ConvConstTextBox.Size = New System.Drawing.Size(26, 20)
        Me.ConvConstTextBox.TabIndex = 3
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(138, 323)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 34
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(39, 323)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 33
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(84, 47)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(118, 23)
        Me.CreateButton.TabIndex = 74
        Me.CreateButton.Text = "Create New Unit"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'cboUnitName
        '
        Me.cboUnitName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboUnitName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUnitName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnitName.FormattingEnabled = True
        Me.cboUnitName.Location = New System.Drawing.Point(109, 90)
        Me.cboUnitName.Name = "cboUnitName"
        Me.cboUnitName.Size = New System.Drawing.Size(121, 21)
        Me.cboUnitName.Sorted = True
        Me.cboUnitName.TabIndex = 75
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 76
        Me.Label5.Text = "Existing Units"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.CommentTextBox)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboUnitName)
        Me.GroupBox1.Controls.Add(Me.CreateButton)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.NameLabel)
        Me.GroupBox1.Controls.Add(Me.UnitNameTextBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboUnitType)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(284, 314)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Unit"
        '
        'CommentTextBox
        '
        Me.CommentTextBox.Location = New System.Drawing.Point(24, 244)
        Me.CommentTextBox.Multiline = True
        Me.CommentTextBox.Name = "CommentTextBox"
        Me.CommentTextBox.Size = New System.Drawing.Size(243, 64)
        Me.CommentTextBox.TabIndex = 78
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ConstantPanel)
        Me.GroupBox2.Controls.Add(Me.ConvMultTextBox)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.SIUnitLabel)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 156)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(243, 58)
        Me.GroupBox2.TabIndex = 77
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Conversion"
        '
        'ConstantPanel
        '
        Me.ConstantPanel.Controls.Add(Me.ConvConstTextBox)
        Me.ConstantPanel.Controls.Add(Me.Label2)
        Me.ConstantPanel.Location = New System.Drawing.Point(60, 23)
        Me.ConstantPanel.Name = "ConstantPanel"
        Me.ConstantPanel.Size = New System.Drawing.Size(44, 29)
        Me.ConstantPanel.TabIndex = 4
        '
        'ConvMultTextBox
        '
        Me.ConvMultTextBox.Location = New System.Drawing.Point(110, 29)
        Me.ConvMultTextBox.Name = "ConvMultTextBox"
        Me.ConvMultTextBox.Size = New System.Drawing.Size(51, 20)
        Me.ConvMultTextBox.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "1 Unit = "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Comments"
        '
        'formUnit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Name = "formUnit"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ConstantPanel.ResumeLayout(False)
        Me.ConstantPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboUnitType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SIUnitLabel As System.Windows.Forms.Label
    Friend WithEvents UnitNameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents ConvConstTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents cboUnitName As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ConvMultTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CommentTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ConstantPanel As System.Windows.Forms.Panel
End Class
