<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formCnvRst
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.X1TextBox = New ElectroFlo.MyTextbox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.X2TextBox = New ElectroFlo.MyTextbox()
        Me.Y1TextBox = New ElectroFlo.MyTextbox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Y2TextBox = New ElectroFlo.MyTextbox()
        Me.Z1TextBox = New ElectroFlo.MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Z2TextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.XDirCheckBox = New System.Windows.Forms.CheckBox()
        Me.YDirCheckBox = New System.Windows.Forms.CheckBox()
        Me.ZDirCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ToleranceTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.ConstantRadioButton = New System.Windows.Forms.RadioButton()
        Me.LibraryRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.HTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.CorrelationComboBox = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CharLengthTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.VelocityTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel5 = New GlbUtilityE.UnitLabel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TambTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel6 = New GlbUtilityE.UnitLabel()
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.Text = "Name"
        Me.Label1.Name = "Label1"
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(100, 12)
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.Name = "NameTextBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 42)
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.Text = "Minimum Point"
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(150, 42)
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.Text = "Maximum Point"
        Me.Label3.Name = "Label3"
        '
        'X1TextBox
        '
        Me.X1TextBox.Location = New System.Drawing.Point(15, 60)
        Me.X1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X1TextBox.Text = "0"
        Me.X1TextBox.Name = "X1TextBox"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 63)
        Me.Label4.Size = New System.Drawing.Size(10, 13)
        Me.Label4.Text = "X"
        Me.Label4.Name = "Label4"
        '
        'X2TextBox
        '
        Me.X2TextBox.Location = New System.Drawing.Point(130, 60)
        Me.X2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.X2TextBox.Text = "0"
        Me.X2TextBox.Name = "X2TextBox"
        '
        'Y1TextBox
        '
        Me.Y1TextBox.Location = New System.Drawing.Point(15, 86)
        Me.Y1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y1TextBox.Text = "0"
        Me.Y1TextBox.Name = "Y1TextBox"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(105, 89)
        Me.Label5.Size = New System.Drawing.Size(10, 13)
        Me.Label5.Text = "Y"
        Me.Label5.Name = "Label5"
        '
        'Y2TextBox
        '
        Me.Y2TextBox.Location = New System.Drawing.Point(130, 86)
        Me.Y2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Y2TextBox.Text = "0"
        Me.Y2TextBox.Name = "Y2TextBox"
        '
        'Z1TextBox
        '
        Me.Z1TextBox.Location = New System.Drawing.Point(15, 112)
        Me.Z1TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z1TextBox.Text = "0"
        Me.Z1TextBox.Name = "Z1TextBox"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(105, 115)
        Me.Label6.Size = New System.Drawing.Size(10, 13)
        Me.Label6.Text = "Z"
        Me.Label6.Name = "Label6"
        '
        'Z2TextBox
        '
        Me.Z2TextBox.Location = New System.Drawing.Point(130, 112)
        Me.Z2TextBox.Size = New System.Drawing.Size(82, 20)
        Me.Z2TextBox.Text = "0"
        Me.Z2TextBox.Name = "Z2TextBox"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(110, 138)
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel1.Name = "UnitLabel1"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 162)
        Me.Label7.Size = New System.Drawing.Size(100, 13)
        Me.Label7.Text = "Planes normal to"
        Me.Label7.Name = "Label7"
        '
        'XDirCheckBox
        '
        Me.XDirCheckBox.AutoSize = True
        Me.XDirCheckBox.Checked = True
        Me.XDirCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XDirCheckBox.Location = New System.Drawing.Point(120, 161)
        Me.XDirCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.XDirCheckBox.Text = "X"
        Me.XDirCheckBox.UseVisualStyleBackColor = True
        Me.XDirCheckBox.Name = "XDirCheckBox"
        '
        'YDirCheckBox
        '
        Me.YDirCheckBox.AutoSize = True
        Me.YDirCheckBox.Checked = True
        Me.YDirCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.YDirCheckBox.Location = New System.Drawing.Point(160, 161)
        Me.YDirCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.YDirCheckBox.Text = "Y"
        Me.YDirCheckBox.UseVisualStyleBackColor = True
        Me.YDirCheckBox.Name = "YDirCheckBox"
        '
        'ZDirCheckBox
        '
        Me.ZDirCheckBox.AutoSize = True
        Me.ZDirCheckBox.Checked = True
        Me.ZDirCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZDirCheckBox.Location = New System.Drawing.Point(200, 161)
        Me.ZDirCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.ZDirCheckBox.Text = "Z"
        Me.ZDirCheckBox.UseVisualStyleBackColor = True
        Me.ZDirCheckBox.Name = "ZDirCheckBox"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 189)
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.Text = "Tolerance"
        Me.Label8.Name = "Label8"
        '
        'ToleranceTextBox
        '
        Me.ToleranceTextBox.Location = New System.Drawing.Point(120, 186)
        Me.ToleranceTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ToleranceTextBox.Text = "0"
        Me.ToleranceTextBox.Name = "ToleranceTextBox"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(210, 189)
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel2.Name = "UnitLabel2"
        '
        'ConstantRadioButton
        '
        Me.ConstantRadioButton.AutoSize = True
        Me.ConstantRadioButton.Checked = True
        Me.ConstantRadioButton.Location = New System.Drawing.Point(20, 215)
        Me.ConstantRadioButton.Size = New System.Drawing.Size(80, 17)
        Me.ConstantRadioButton.TabStop = True
        Me.ConstantRadioButton.Text = "Constant H"
        Me.ConstantRadioButton.UseVisualStyleBackColor = True
        Me.ConstantRadioButton.Name = "ConstantRadioButton"
        '
        'LibraryRadioButton
        '
        Me.LibraryRadioButton.AutoSize = True
        Me.LibraryRadioButton.Location = New System.Drawing.Point(140, 215)
        Me.LibraryRadioButton.Size = New System.Drawing.Size(86, 17)
        Me.LibraryRadioButton.Text = "Correlation"
        Me.LibraryRadioButton.UseVisualStyleBackColor = True
        Me.LibraryRadioButton.Name = "LibraryRadioButton"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 243)
        Me.Label9.Size = New System.Drawing.Size(46, 13)
        Me.Label9.Text = "H Value"
        Me.Label9.Name = "Label9"
        '
        'HTextBox
        '
        Me.HTextBox.Location = New System.Drawing.Point(120, 240)
        Me.HTextBox.Size = New System.Drawing.Size(82, 20)
        Me.HTextBox.Text = "0"
        Me.HTextBox.Name = "HTextBox"
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(210, 243)
        Me.UnitLabel3.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel3.Text = "W/m2K"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Convection
        Me.UnitLabel3.Name = "UnitLabel3"
        '
        'CorrelationComboBox
        '
        Me.CorrelationComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CorrelationComboBox.FormattingEnabled = True
        Me.CorrelationComboBox.Location = New System.Drawing.Point(20, 267)
        Me.CorrelationComboBox.Size = New System.Drawing.Size(240, 21)
        Me.CorrelationComboBox.Name = "CorrelationComboBox"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 297)
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.Text = "Char. Length"
        Me.Label10.Name = "Label10"
        '
        'CharLengthTextBox
        '
        Me.CharLengthTextBox.Location = New System.Drawing.Point(120, 294)
        Me.CharLengthTextBox.Size = New System.Drawing.Size(82, 20)
        Me.CharLengthTextBox.Text = "0"
        Me.CharLengthTextBox.Name = "CharLengthTextBox"
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(210, 297)
        Me.UnitLabel4.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel4.Text = "Meters"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel4.Name = "UnitLabel4"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 323)
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.Text = "Velocity"
        Me.Label11.Name = "Label11"
        '
        'VelocityTextBox
        '
        Me.VelocityTextBox.Location = New System.Drawing.Point(120, 320)
        Me.VelocityTextBox.Size = New System.Drawing.Size(82, 20)
        Me.VelocityTextBox.Text = "0"
        Me.VelocityTextBox.Name = "VelocityTextBox"
        '
        'UnitLabel5
        '
        Me.UnitLabel5.AutoSize = True
        Me.UnitLabel5.Location = New System.Drawing.Point(210, 323)
        Me.UnitLabel5.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel5.Text = "m/s"
        Me.UnitLabel5.unitType = GlbUnitE.EnumUnitE.Velocity
        Me.UnitLabel5.Name = "UnitLabel5"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 349)
        Me.Label12.Size = New System.Drawing.Size(76, 13)
        Me.Label12.Text = "Ambient Temp"
        Me.Label12.Name = "Label12"
        '
        'TambTextBox
        '
        Me.TambTextBox.Location = New System.Drawing.Point(120, 346)
        Me.TambTextBox.Size = New System.Drawing.Size(82, 20)
        Me.TambTextBox.Text = "0"
        Me.TambTextBox.Name = "TambTextBox"
        '
        'UnitLabel6
        '
        Me.UnitLabel6.AutoSize = True
        Me.UnitLabel6.Location = New System.Drawing.Point(210, 349)
        Me.UnitLabel6.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel6.Text = "celsius"
        Me.UnitLabel6.unitType = GlbUnitE.EnumUnitE.Temperature
        Me.UnitLabel6.Name = "UnitLabel6"
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Checked = True
        Me.IncludeCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncludeCheckBox.Location = New System.Drawing.Point(20, 375)
        Me.IncludeCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.IncludeCheckBox.Text = "Include"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 400)
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        Me.ApplyButton.Name = "ApplyButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 400)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'formCnvRst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.X1TextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.X2TextBox)
        Me.Controls.Add(Me.Y1TextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Y2TextBox)
        Me.Controls.Add(Me.Z1TextBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Z2TextBox)
        Me.Controls.Add(Me.UnitLabel1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.XDirCheckBox)
        Me.Controls.Add(Me.YDirCheckBox)
        Me.Controls.Add(Me.ZDirCheckBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ToleranceTextBox)
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.ConstantRadioButton)
        Me.Controls.Add(Me.LibraryRadioButton)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.HTextBox)
        Me.Controls.Add(Me.UnitLabel3)
        Me.Controls.Add(Me.CorrelationComboBox)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CharLengthTextBox)
        Me.Controls.Add(Me.UnitLabel4)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.VelocityTextBox)
        Me.Controls.Add(Me.UnitLabel5)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TambTextBox)
        Me.Controls.Add(Me.UnitLabel6)
        Me.Controls.Add(Me.IncludeCheckBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "formCnvRst"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents X1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents X2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Y1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Y2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Z1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Z2TextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents XDirCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YDirCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZDirCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToleranceTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents ConstantRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LibraryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents HTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend WithEvents CorrelationComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CharLengthTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents VelocityTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel5 As GlbUtilityE.UnitLabel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TambTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel6 As GlbUtilityE.UnitLabel
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
