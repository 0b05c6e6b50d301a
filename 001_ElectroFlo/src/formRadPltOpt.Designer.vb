<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formRadPltOpt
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
        Me.AllRadioButton = New System.Windows.Forms.RadioButton()
        Me.NormalRadioButton = New System.Windows.Forms.RadioButton()
        Me.NormalPanel = New System.Windows.Forms.Panel()
        Me.XRadioButton = New System.Windows.Forms.RadioButton()
        Me.XTextBox = New ElectroFlo.MyTextbox()
        Me.YRadioButton = New System.Windows.Forms.RadioButton()
        Me.YTextBox = New ElectroFlo.MyTextbox()
        Me.ZRadioButton = New System.Windows.Forms.RadioButton()
        Me.ZTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.PlotButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NormalPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AllRadioButton
        '
        Me.AllRadioButton.AutoSize = True
        Me.AllRadioButton.Checked = True
        Me.AllRadioButton.Location = New System.Drawing.Point(20, 12)
        Me.AllRadioButton.Size = New System.Drawing.Size(92, 17)
        Me.AllRadioButton.TabStop = True
        Me.AllRadioButton.Text = "All surfaces"
        Me.AllRadioButton.UseVisualStyleBackColor = True
        Me.AllRadioButton.Name = "AllRadioButton"
        '
        'NormalRadioButton
        '
        Me.NormalRadioButton.AutoSize = True
        Me.NormalRadioButton.Location = New System.Drawing.Point(130, 12)
        Me.NormalRadioButton.Size = New System.Drawing.Size(122, 17)
        Me.NormalRadioButton.Text = "Surfaces on plane"
        Me.NormalRadioButton.UseVisualStyleBackColor = True
        Me.NormalRadioButton.Name = "NormalRadioButton"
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
        Me.NormalPanel.Enabled = False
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
        'PlotButton
        '
        Me.PlotButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.PlotButton.Location = New System.Drawing.Point(45, 130)
        Me.PlotButton.Size = New System.Drawing.Size(93, 27)
        Me.PlotButton.Text = "Plot"
        Me.PlotButton.UseVisualStyleBackColor = False
        Me.PlotButton.Name = "PlotButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 130)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'formRadPltOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.AllRadioButton)
        Me.Controls.Add(Me.NormalRadioButton)
        Me.Controls.Add(Me.NormalPanel)
        Me.Controls.Add(Me.PlotButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "formRadPltOpt"
        Me.NormalPanel.ResumeLayout(False)
        Me.NormalPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AllRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NormalRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NormalPanel As System.Windows.Forms.Panel
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ZTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents PlotButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
