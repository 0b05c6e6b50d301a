<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formPrefs
    Inherits ElectroFlo.ControlTemplate

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Control Designer
    'It can be modified using the Windows Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MouseHighlightCheckBox = New System.Windows.Forms.CheckBox()
        Me.ModeGroupBox = New System.Windows.Forms.GroupBox()
        Me.ExpertRadioButton = New System.Windows.Forms.RadioButton()
        Me.StandardRadioButton = New System.Windows.Forms.RadioButton()
        Me.WizardRadioButton = New System.Windows.Forms.RadioButton()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.OpenBlockFormCheckBox = New System.Windows.Forms.CheckBox()
        Me.OpenSolidFormCheckBox = New System.Windows.Forms.CheckBox()
        Me.ListviewColorItemsCheckBox = New System.Windows.Forms.CheckBox()
        Me.AutoUpdate3DCheckBox = New System.Windows.Forms.CheckBox()
        Me.Dock3DCheckBox = New System.Windows.Forms.CheckBox()
        Me.DockListViewCheckBox = New System.Windows.Forms.CheckBox()
        Me.PopUpMessagesCheckBox = New System.Windows.Forms.CheckBox()
        Me.ParaviewLoc_TB = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ModeGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MouseHighlightCheckBox
        '
        Me.MouseHighlightCheckBox.AutoSize = True
        Me.MouseHighlightCheckBox.Location = New System.Drawing.Point(13, 44)
        Me.MouseHighlightCheckBox.Name = "MouseHighlightCheckBox"
        Me.MouseHighlightCheckBox.Size = New System.Drawing.Size(207, 17)
        Me.MouseHighlightCheckBox.TabIndex = 0
        Me.MouseHighlightCheckBox.Text = "Highlight Graphics when mousing over"
        Me.MouseHighlightCheckBox.UseVisualStyleBackColor = True
        '
        'ModeGroupBox
        '
        Me.ModeGroupBox.Controls.Add(Me.ExpertRadioButton)
        Me.ModeGroupBox.Controls.Add(Me.StandardRadioButton)
        Me.ModeGroupBox.Controls.Add(Me.WizardRadioButton)
        Me.ModeGroupBox.Location = New System.Drawing.Point(13, 79)
        Me.ModeGroupBox.Name = "ModeGroupBox"
        Me.ModeGroupBox.Size = New System.Drawing.Size(263, 50)
        Me.ModeGroupBox.TabIndex = 1
        Me.ModeGroupBox.TabStop = False
        Me.ModeGroupBox.Text = "GUI Mode"
        '
        'ExpertRadioButton
        '
        Me.ExpertRadioButton.AutoSize = True
        Me.ExpertRadioButton.Location = New System.Drawing.Point(184, 19)
        Me.ExpertRadioButton.Name = "ExpertRadioButton"
        Me.ExpertRadioButton.Size = New System.Drawing.Size(55, 17)
        Me.ExpertRadioButton.TabIndex = 2
        Me.ExpertRadioButton.TabStop = True
        Me.ExpertRadioButton.Text = "Expert"
        Me.ExpertRadioButton.UseVisualStyleBackColor = True
        '
        'StandardRadioButton
        '
        Me.StandardRadioButton.AutoSize = True
        Me.StandardRadioButton.Location = New System.Drawing.Point(94, 19)
        Me.StandardRadioButton.Name = "StandardRadioButton"
        Me.StandardRadioButton.Size = New System.Drawing.Size(68, 17)
        Me.StandardRadioButton.TabIndex = 2
        Me.StandardRadioButton.TabStop = True
        Me.StandardRadioButton.Text = "Standard"
        Me.StandardRadioButton.UseVisualStyleBackColor = True
        '
        'WizardRadioButton
        '
        Me.WizardRadioButton.AutoSize = True
        Me.WizardRadioButton.Location = New System.Drawing.Point(11, 19)
        Me.WizardRadioButton.Name = "WizardRadioButton"
        Me.WizardRadioButton.Size = New System.Drawing.Size(58, 17)
        Me.WizardRadioButton.TabIndex = 2
        Me.WizardRadioButton.TabStop = True
        Me.WizardRadioButton.Text = "Wizard"
        Me.WizardRadioButton.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SaveButton.Location = New System.Drawing.Point(74, 411)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(138, 23)
        Me.SaveButton.TabIndex = 2
        Me.SaveButton.Text = "Save Global Preferences"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(62, 382)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(76, 23)
        Me.ApplyButton.TabIndex = 2
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 382)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(76, 23)
        Me.CloseButton.TabIndex = 2
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OpenBlockFormCheckBox)
        Me.GroupBox1.Controls.Add(Me.OpenSolidFormCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 135)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(263, 68)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Clicking Geometry"
        '
        'OpenBlockFormCheckBox
        '
        Me.OpenBlockFormCheckBox.AutoSize = True
        Me.OpenBlockFormCheckBox.Location = New System.Drawing.Point(32, 42)
        Me.OpenBlockFormCheckBox.Name = "OpenBlockFormCheckBox"
        Me.OpenBlockFormCheckBox.Size = New System.Drawing.Size(216, 17)
        Me.OpenBlockFormCheckBox.TabIndex = 0
        Me.OpenBlockFormCheckBox.Text = "Open Block Form when selecting blocks"
        Me.OpenBlockFormCheckBox.UseVisualStyleBackColor = True
        '
        'OpenSolidFormCheckBox
        '
        Me.OpenSolidFormCheckBox.AutoSize = True
        Me.OpenSolidFormCheckBox.Location = New System.Drawing.Point(33, 19)
        Me.OpenSolidFormCheckBox.Name = "OpenSolidFormCheckBox"
        Me.OpenSolidFormCheckBox.Size = New System.Drawing.Size(207, 17)
        Me.OpenSolidFormCheckBox.TabIndex = 0
        Me.OpenSolidFormCheckBox.Text = "Open Solid Form when selecting solids"
        Me.OpenSolidFormCheckBox.UseVisualStyleBackColor = True
        '
        'ListviewColorItemsCheckBox
        '
        Me.ListviewColorItemsCheckBox.AutoSize = True
        Me.ListviewColorItemsCheckBox.Location = New System.Drawing.Point(62, 221)
        Me.ListviewColorItemsCheckBox.Name = "ListviewColorItemsCheckBox"
        Me.ListviewColorItemsCheckBox.Size = New System.Drawing.Size(130, 17)
        Me.ListviewColorItemsCheckBox.TabIndex = 4
        Me.ListviewColorItemsCheckBox.Text = "Color Items in Listview"
        Me.ListviewColorItemsCheckBox.UseVisualStyleBackColor = True
        '
        'AutoUpdate3DCheckBox
        '
        Me.AutoUpdate3DCheckBox.AutoSize = True
        Me.AutoUpdate3DCheckBox.Location = New System.Drawing.Point(62, 244)
        Me.AutoUpdate3DCheckBox.Name = "AutoUpdate3DCheckBox"
        Me.AutoUpdate3DCheckBox.Size = New System.Drawing.Size(169, 17)
        Me.AutoUpdate3DCheckBox.TabIndex = 5
        Me.AutoUpdate3DCheckBox.Text = "Automatically Update 3D View"
        Me.AutoUpdate3DCheckBox.UseVisualStyleBackColor = True
        '
        'Dock3DCheckBox
        '
        Me.Dock3DCheckBox.AutoSize = True
        Me.Dock3DCheckBox.Location = New System.Drawing.Point(62, 267)
        Me.Dock3DCheckBox.Name = "Dock3DCheckBox"
        Me.Dock3DCheckBox.Size = New System.Drawing.Size(186, 17)
        Me.Dock3DCheckBox.TabIndex = 6
        Me.Dock3DCheckBox.Text = "Dock 3D Window in main window"
        Me.Dock3DCheckBox.UseVisualStyleBackColor = True
        '
        'DockListViewCheckBox
        '
        Me.DockListViewCheckBox.AutoSize = True
        Me.DockListViewCheckBox.Location = New System.Drawing.Point(62, 290)
        Me.DockListViewCheckBox.Name = "DockListViewCheckBox"
        Me.DockListViewCheckBox.Size = New System.Drawing.Size(168, 17)
        Me.DockListViewCheckBox.TabIndex = 7
        Me.DockListViewCheckBox.Text = "Dock Listview in main window"
        Me.DockListViewCheckBox.UseVisualStyleBackColor = True
        '
        'PopUpMessagesCheckBox
        '
        Me.PopUpMessagesCheckBox.AutoSize = True
        Me.PopUpMessagesCheckBox.Location = New System.Drawing.Point(62, 313)
        Me.PopUpMessagesCheckBox.Name = "PopUpMessagesCheckBox"
        Me.PopUpMessagesCheckBox.Size = New System.Drawing.Size(193, 17)
        Me.PopUpMessagesCheckBox.TabIndex = 8
        Me.PopUpMessagesCheckBox.Text = "Pop Up Messages After Commands"
        Me.PopUpMessagesCheckBox.UseVisualStyleBackColor = True
        Me.PopUpMessagesCheckBox.Visible = False
        '
        'ParaviewLoc_TB
        '
        Me.ParaviewLoc_TB.Location = New System.Drawing.Point(24, 356)
        Me.ParaviewLoc_TB.Name = "ParaviewLoc_TB"
        Me.ParaviewLoc_TB.Size = New System.Drawing.Size(237, 20)
        Me.ParaviewLoc_TB.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(56, 337)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Paraview Location (of paraview.exe)"
        '
        'formPrefs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ParaviewLoc_TB)
        Me.Controls.Add(Me.PopUpMessagesCheckBox)
        Me.Controls.Add(Me.DockListViewCheckBox)
        Me.Controls.Add(Me.Dock3DCheckBox)
        Me.Controls.Add(Me.AutoUpdate3DCheckBox)
        Me.Controls.Add(Me.ListviewColorItemsCheckBox)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.ModeGroupBox)
        Me.Controls.Add(Me.MouseHighlightCheckBox)
        Me.Name = "formPrefs"
        Me.ModeGroupBox.ResumeLayout(False)
        Me.ModeGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MouseHighlightCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ModeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents WizardRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExpertRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents StandardRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenSolidFormCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OpenBlockFormCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ListviewColorItemsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoUpdate3DCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Dock3DCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DockListViewCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PopUpMessagesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ParaviewLoc_TB As TextBox
    Friend WithEvents Label1 As Label
End Class
