<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMNKEY
    Inherits ElectroFlo.ControlTemplate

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
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.AxisGroupBox = New System.Windows.Forms.GroupBox
        Me.ToleranceTextBox = New ElectroFlo.MyTextbox
        Me.CoordTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ZRadioButton = New System.Windows.Forms.RadioButton
        Me.YRadioButton = New System.Windows.Forms.RadioButton
        Me.XRadioButton = New System.Windows.Forms.RadioButton
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.DeleteAllButton = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.DrawAllButton = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CreateModPanel = New System.Windows.Forms.Panel
        Me.ModifyRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateRadioButton = New System.Windows.Forms.RadioButton
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlModify = New System.Windows.Forms.Panel
        Me.NameListBox = New System.Windows.Forms.ListBox
        Me.AxisGroupBox.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlModify.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(148, 144)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(62, 20)
        Me.DeleteButton.TabIndex = 2
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'AxisGroupBox
        '
        Me.AxisGroupBox.BackColor = System.Drawing.Color.White
        Me.AxisGroupBox.Controls.Add(Me.ToleranceTextBox)
        Me.AxisGroupBox.Controls.Add(Me.CoordTextBox)
        Me.AxisGroupBox.Controls.Add(Me.Label2)
        Me.AxisGroupBox.Controls.Add(Me.Label1)
        Me.AxisGroupBox.Controls.Add(Me.ZRadioButton)
        Me.AxisGroupBox.Controls.Add(Me.YRadioButton)
        Me.AxisGroupBox.Controls.Add(Me.XRadioButton)
        Me.AxisGroupBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.AxisGroupBox.Location = New System.Drawing.Point(0, 212)
        Me.AxisGroupBox.Name = "AxisGroupBox"
        Me.AxisGroupBox.Size = New System.Drawing.Size(290, 129)
        Me.AxisGroupBox.TabIndex = 3
        Me.AxisGroupBox.TabStop = False
        Me.AxisGroupBox.Text = "Axis of Plane Normal"
        '
        'ToleranceTextBox
        '
        Me.ToleranceTextBox.Location = New System.Drawing.Point(167, 87)
        Me.ToleranceTextBox.Name = "ToleranceTextBox"
        Me.ToleranceTextBox.Size = New System.Drawing.Size(91, 20)
        Me.ToleranceTextBox.TabIndex = 6
        Me.ToleranceTextBox.Text = "0.0001"
        '
        'CoordTextBox
        '
        Me.CoordTextBox.Location = New System.Drawing.Point(167, 59)
        Me.CoordTextBox.Name = "CoordTextBox"
        Me.CoordTextBox.Size = New System.Drawing.Size(91, 20)
        Me.CoordTextBox.TabIndex = 5
        Me.CoordTextBox.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Keyplane Creation Tolerance"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Coord. Value:"
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Location = New System.Drawing.Point(202, 28)
        Me.ZRadioButton.Name = "ZRadioButton"
        Me.ZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRadioButton.TabIndex = 2
        Me.ZRadioButton.TabStop = True
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(118, 28)
        Me.YRadioButton.Name = "YRadioButton"
        Me.YRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRadioButton.TabIndex = 1
        Me.YRadioButton.TabStop = True
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Checked = True
        Me.XRadioButton.Location = New System.Drawing.Point(39, 28)
        Me.XRadioButton.Name = "XRadioButton"
        Me.XRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRadioButton.TabIndex = 0
        Me.XRadioButton.TabStop = True
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(21, 6)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(97, 26)
        Me.ApplyButton.TabIndex = 4
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(157, 6)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(97, 26)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'DeleteAllButton
        '
        Me.DeleteAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteAllButton.Location = New System.Drawing.Point(216, 144)
        Me.DeleteAllButton.Name = "DeleteAllButton"
        Me.DeleteAllButton.Size = New System.Drawing.Size(62, 20)
        Me.DeleteAllButton.TabIndex = 2
        Me.DeleteAllButton.Text = "Delete All"
        Me.DeleteAllButton.UseVisualStyleBackColor = False
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\TES\EFLOV4\Help\EFlo.chm"
        '
        'DrawAllButton
        '
        Me.DrawAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DrawAllButton.Location = New System.Drawing.Point(93, 68)
        Me.DrawAllButton.Name = "DrawAllButton"
        Me.DrawAllButton.Size = New System.Drawing.Size(97, 26)
        Me.DrawAllButton.TabIndex = 71
        Me.DrawAllButton.Text = "Draw All"
        Me.DrawAllButton.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CreateModPanel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 44)
        Me.Panel1.TabIndex = 72
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.ModifyRadioButton)
        Me.CreateModPanel.Controls.Add(Me.CreateRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(17, 8)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 93
        '
        'ModifyRadioButton
        '
        Me.ModifyRadioButton.AutoSize = True
        Me.ModifyRadioButton.Location = New System.Drawing.Point(144, 5)
        Me.ModifyRadioButton.Name = "ModifyRadioButton"
        Me.ModifyRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.ModifyRadioButton.TabIndex = 74
        Me.ModifyRadioButton.Text = "Modify"
        Me.ModifyRadioButton.UseVisualStyleBackColor = True
        '
        'CreateRadioButton
        '
        Me.CreateRadioButton.AutoSize = True
        Me.CreateRadioButton.Checked = True
        Me.CreateRadioButton.Location = New System.Drawing.Point(17, 5)
        Me.CreateRadioButton.Name = "CreateRadioButton"
        Me.CreateRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.CreateRadioButton.TabIndex = 74
        Me.CreateRadioButton.TabStop = True
        Me.CreateRadioButton.Text = "Create"
        Me.CreateRadioButton.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ApplyButton)
        Me.Panel2.Controls.Add(Me.CloseButton)
        Me.Panel2.Controls.Add(Me.DrawAllButton)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 341)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(290, 100)
        Me.Panel2.TabIndex = 73
        '
        'pnlModify
        '
        Me.pnlModify.Controls.Add(Me.NameListBox)
        Me.pnlModify.Controls.Add(Me.DeleteAllButton)
        Me.pnlModify.Controls.Add(Me.DeleteButton)
        Me.pnlModify.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlModify.Location = New System.Drawing.Point(0, 44)
        Me.pnlModify.Name = "pnlModify"
        Me.pnlModify.Size = New System.Drawing.Size(290, 168)
        Me.pnlModify.TabIndex = 74
        Me.pnlModify.Visible = False
        '
        'NameListBox
        '
        Me.NameListBox.FormattingEnabled = True
        Me.NameListBox.Location = New System.Drawing.Point(3, 4)
        Me.NameListBox.Name = "NameListBox"
        Me.NameListBox.Size = New System.Drawing.Size(275, 134)
        Me.NameListBox.Sorted = True
        Me.NameListBox.TabIndex = 3
        '
        'FoRMNKEY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.AxisGroupBox)
        Me.Controls.Add(Me.pnlModify)
        Me.Controls.Add(Me.Panel1)
        Me.HelpProvider1.SetHelpKeyword(Me, "key plane, add new")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "FoRMNKEY"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.AxisGroupBox.ResumeLayout(False)
        Me.AxisGroupBox.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.pnlModify.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents AxisGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ToleranceTextBox As ElectroFlo.MyTextbox
    Friend WithEvents CoordTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents DeleteAllButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents DrawAllButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents ModifyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlModify As System.Windows.Forms.Panel
    Friend WithEvents NameListBox As System.Windows.Forms.ListBox
End Class
