<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMRDBK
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
        Me.NormalRadioButton = New System.Windows.Forms.RadioButton()
        Me.SingleSurfRadioButton = New System.Windows.Forms.RadioButton()
        Me.NormalPanel = New System.Windows.Forms.Panel()
        Me.XRadioButton = New System.Windows.Forms.RadioButton()
        Me.XTextBox = New ElectroFlo.MyTextbox()
        Me.YRadioButton = New System.Windows.Forms.RadioButton()
        Me.YTextBox = New ElectroFlo.MyTextbox()
        Me.ZRadioButton = New System.Windows.Forms.RadioButton()
        Me.ZTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.SingleSurfPanel = New System.Windows.Forms.Panel()
        Me.ParametricRadioButton = New System.Windows.Forms.RadioButton()
        Me.ScreenPickRadioButton = New System.Windows.Forms.RadioButton()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SurfacesTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EmissTextBox = New ElectroFlo.MyTextbox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NormalPanel.SuspendLayout()
        Me.SingleSurfPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NormalRadioButton
        '
        Me.NormalRadioButton.AutoSize = True
        Me.NormalRadioButton.Checked = True
        Me.NormalRadioButton.Location = New System.Drawing.Point(20, 12)
        Me.NormalRadioButton.Size = New System.Drawing.Size(122, 17)
        Me.NormalRadioButton.TabStop = True
        Me.NormalRadioButton.Text = "Surfaces on plane"
        Me.NormalRadioButton.UseVisualStyleBackColor = True
        Me.NormalRadioButton.Name = "NormalRadioButton"
        '
        'SingleSurfRadioButton
        '
        Me.SingleSurfRadioButton.AutoSize = True
        Me.SingleSurfRadioButton.Location = New System.Drawing.Point(150, 12)
        Me.SingleSurfRadioButton.Size = New System.Drawing.Size(104, 17)
        Me.SingleSurfRadioButton.Text = "Single surface"
        Me.SingleSurfRadioButton.UseVisualStyleBackColor = True
        Me.SingleSurfRadioButton.Name = "SingleSurfRadioButton"
        '
        'NormalPanel
        '
        Me.NormalPanel.Controls.Add(Me.XRadioButton)
        Me.NormalPanel.Controls.Add(Me.XTextBox)
        Me.NormalPanel.Controls.Add(Me.YRadioButton)
        Me.NormalPanel.Controls.Add(Me.YTextBox)
        Me.NormalPanel.Controls.Add(Me.ZRadioButton)
        Me.NormalPanel.Controls.Add(Me.ZTextBox)
        Me.NormalPanel.Controls.Add(Me.UnitLabel1)
        Me.NormalPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NormalPanel.Location = New System.Drawing.Point(20, 38)
        Me.NormalPanel.Size = New System.Drawing.Size(250, 82)
        Me.NormalPanel.Name = "NormalPanel"
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Checked = True
        Me.XRadioButton.Location = New System.Drawing.Point(10, 6)
        Me.XRadioButton.Size = New System.Drawing.Size(26, 17)
        Me.XRadioButton.TabStop = True
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        Me.XRadioButton.Name = "XRadioButton"
        '
        'XTextBox
        '
        Me.XTextBox.Location = New System.Drawing.Point(60, 4)
        Me.XTextBox.Size = New System.Drawing.Size(82, 20)
        Me.XTextBox.Text = "0"
        Me.XTextBox.Name = "XTextBox"
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(10, 32)
        Me.YRadioButton.Size = New System.Drawing.Size(26, 17)
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        Me.YRadioButton.Name = "YRadioButton"
        '
        'YTextBox
        '
        Me.YTextBox.Location = New System.Drawing.Point(60, 30)
        Me.YTextBox.Size = New System.Drawing.Size(82, 20)
        Me.YTextBox.Text = "0"
        Me.YTextBox.Name = "YTextBox"
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Location = New System.Drawing.Point(10, 58)
        Me.ZRadioButton.Size = New System.Drawing.Size(26, 17)
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        Me.ZRadioButton.Name = "ZRadioButton"
        '
        'ZTextBox
        '
        Me.ZTextBox.Location = New System.Drawing.Point(60, 56)
        Me.ZTextBox.Size = New System.Drawing.Size(82, 20)
        Me.ZTextBox.Text = "0"
        Me.ZTextBox.Name = "ZTextBox"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(150, 33)
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel1.Name = "UnitLabel1"
        '
        'SingleSurfPanel
        '
        Me.SingleSurfPanel.Controls.Add(Me.ParametricRadioButton)
        Me.SingleSurfPanel.Controls.Add(Me.ScreenPickRadioButton)
        Me.SingleSurfPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SingleSurfPanel.Location = New System.Drawing.Point(20, 124)
        Me.SingleSurfPanel.Size = New System.Drawing.Size(250, 28)
        Me.SingleSurfPanel.Enabled = False
        Me.SingleSurfPanel.Name = "SingleSurfPanel"
        '
        'ParametricRadioButton
        '
        Me.ParametricRadioButton.AutoSize = True
        Me.ParametricRadioButton.Checked = True
        Me.ParametricRadioButton.Location = New System.Drawing.Point(10, 5)
        Me.ParametricRadioButton.Size = New System.Drawing.Size(98, 17)
        Me.ParametricRadioButton.TabStop = True
        Me.ParametricRadioButton.Text = "Point (X,Y,Z)"
        Me.ParametricRadioButton.UseVisualStyleBackColor = True
        Me.ParametricRadioButton.Name = "ParametricRadioButton"
        '
        'ScreenPickRadioButton
        '
        Me.ScreenPickRadioButton.AutoSize = True
        Me.ScreenPickRadioButton.Location = New System.Drawing.Point(140, 5)
        Me.ScreenPickRadioButton.Size = New System.Drawing.Size(86, 17)
        Me.ScreenPickRadioButton.Text = "Screen pick"
        Me.ScreenPickRadioButton.UseVisualStyleBackColor = True
        Me.ScreenPickRadioButton.Name = "ScreenPickRadioButton"
        '
        'SelectButton
        '
        Me.SelectButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SelectButton.Location = New System.Drawing.Point(85, 158)
        Me.SelectButton.Size = New System.Drawing.Size(120, 27)
        Me.SelectButton.Text = "Select Surfaces"
        Me.SelectButton.UseVisualStyleBackColor = False
        Me.SelectButton.Name = "SelectButton"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 194)
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.Text = "Surfaces"
        Me.Label1.Name = "Label1"
        '
        'SurfacesTextBox
        '
        Me.SurfacesTextBox.Location = New System.Drawing.Point(100, 191)
        Me.SurfacesTextBox.Size = New System.Drawing.Size(170, 20)
        Me.SurfacesTextBox.Name = "SurfacesTextBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 220)
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.Text = "Emissivity"
        Me.Label2.Name = "Label2"
        '
        'EmissTextBox
        '
        Me.EmissTextBox.Location = New System.Drawing.Point(100, 217)
        Me.EmissTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EmissTextBox.Name = "EmissTextBox"
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 246)
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        Me.ApplyButton.Name = "ApplyButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 246)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'FoRMRDBK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.NormalRadioButton)
        Me.Controls.Add(Me.SingleSurfRadioButton)
        Me.Controls.Add(Me.NormalPanel)
        Me.Controls.Add(Me.SingleSurfPanel)
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SurfacesTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EmissTextBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "FoRMRDBK"
        Me.NormalPanel.ResumeLayout(False)
        Me.NormalPanel.PerformLayout()
        Me.SingleSurfPanel.ResumeLayout(False)
        Me.SingleSurfPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NormalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SingleSurfRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NormalPanel As System.Windows.Forms.Panel
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ZTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents SingleSurfPanel As System.Windows.Forms.Panel
    Friend WithEvents ParametricRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ScreenPickRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SurfacesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EmissTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
