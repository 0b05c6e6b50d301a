<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListViewSolEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.NameCheckBox = New System.Windows.Forms.CheckBox
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.MaterialCheckBox = New System.Windows.Forms.CheckBox
        Me.cboMat = New System.Windows.Forms.ComboBox
        Me.AsmPrtCheckBox = New System.Windows.Forms.CheckBox
        Me.cboAsm = New System.Windows.Forms.ComboBox
        Me.cboPart = New System.Windows.Forms.ComboBox
        Me.CrdFrmCheckBox = New System.Windows.Forms.CheckBox
        Me.cboCoord = New System.Windows.Forms.ComboBox
        Me.SolidColorCheckBox = New System.Windows.Forms.CheckBox
        Me.Colorpicbox = New System.Windows.Forms.PictureBox
        Me.XoriCheckBox = New System.Windows.Forms.CheckBox
        Me.XoriTextBox = New ElectroFlo.MyTextbox
        Me.YoriCheckBox = New System.Windows.Forms.CheckBox
        Me.YoriTextBox = New ElectroFlo.MyTextbox
        Me.ZoriCheckBox = New System.Windows.Forms.CheckBox
        Me.ZoriTextBox = New ElectroFlo.MyTextbox
        Me.WidthXCheckBox = New System.Windows.Forms.CheckBox
        Me.WidthXTextBox = New ElectroFlo.MyTextbox
        Me.HeightYCheckBox = New System.Windows.Forms.CheckBox
        Me.HeightYTextBox = New ElectroFlo.MyTextbox
        Me.DepthZCheckBox = New System.Windows.Forms.CheckBox
        Me.DepthZTextBox = New ElectroFlo.MyTextbox
        Me.IncludeOptCheckBox = New System.Windows.Forms.CheckBox
        Me.IncludeCheckBox = New System.Windows.Forms.CheckBox
        Me.HiddenOptCheckBox = New System.Windows.Forms.CheckBox
        Me.HiddenCheckBox = New System.Windows.Forms.CheckBox
        Me.OverwriteOptCheckBox = New System.Windows.Forms.CheckBox
        Me.OverwriteCheckBox = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        CType(Me.Colorpicbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NameCheckBox
        '
        Me.NameCheckBox.AutoSize = True
        Me.NameCheckBox.Location = New System.Drawing.Point(12, 12)
        Me.NameCheckBox.Name = "NameCheckBox"
        Me.NameCheckBox.Size = New System.Drawing.Size(44, 17)
        Me.NameCheckBox.TabIndex = 0
        Me.NameCheckBox.Text = "Name"
        Me.NameCheckBox.UseVisualStyleBackColor = True
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(130, 10)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(150, 20)
        Me.NameTextBox.TabIndex = 1
        '
        'MaterialCheckBox
        '
        Me.MaterialCheckBox.AutoSize = True
        Me.MaterialCheckBox.Location = New System.Drawing.Point(12, 38)
        Me.MaterialCheckBox.Name = "MaterialCheckBox"
        Me.MaterialCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.MaterialCheckBox.TabIndex = 2
        Me.MaterialCheckBox.Text = "Material"
        Me.MaterialCheckBox.UseVisualStyleBackColor = True
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Location = New System.Drawing.Point(130, 36)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(150, 21)
        Me.cboMat.TabIndex = 3
        '
        'AsmPrtCheckBox
        '
        Me.AsmPrtCheckBox.AutoSize = True
        Me.AsmPrtCheckBox.Location = New System.Drawing.Point(12, 64)
        Me.AsmPrtCheckBox.Name = "AsmPrtCheckBox"
        Me.AsmPrtCheckBox.Size = New System.Drawing.Size(110, 17)
        Me.AsmPrtCheckBox.TabIndex = 4
        Me.AsmPrtCheckBox.Text = "Assembly / Part"
        Me.AsmPrtCheckBox.UseVisualStyleBackColor = True
        '
        'cboAsm
        '
        Me.cboAsm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAsm.FormattingEnabled = True
        Me.cboAsm.Location = New System.Drawing.Point(130, 62)
        Me.cboAsm.Name = "cboAsm"
        Me.cboAsm.Size = New System.Drawing.Size(150, 21)
        Me.cboAsm.TabIndex = 5
        '
        'cboPart
        '
        Me.cboPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPart.FormattingEnabled = True
        Me.cboPart.Location = New System.Drawing.Point(130, 88)
        Me.cboPart.Name = "cboPart"
        Me.cboPart.Size = New System.Drawing.Size(150, 21)
        Me.cboPart.TabIndex = 6
        '
        'CrdFrmCheckBox
        '
        Me.CrdFrmCheckBox.AutoSize = True
        Me.CrdFrmCheckBox.Location = New System.Drawing.Point(12, 116)
        Me.CrdFrmCheckBox.Name = "CrdFrmCheckBox"
        Me.CrdFrmCheckBox.Size = New System.Drawing.Size(116, 17)
        Me.CrdFrmCheckBox.TabIndex = 7
        Me.CrdFrmCheckBox.Text = "Coordinate Frame"
        Me.CrdFrmCheckBox.UseVisualStyleBackColor = True
        '
        'cboCoord
        '
        Me.cboCoord.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCoord.FormattingEnabled = True
        Me.cboCoord.Location = New System.Drawing.Point(130, 114)
        Me.cboCoord.Name = "cboCoord"
        Me.cboCoord.Size = New System.Drawing.Size(150, 21)
        Me.cboCoord.TabIndex = 8
        '
        'SolidColorCheckBox
        '
        Me.SolidColorCheckBox.AutoSize = True
        Me.SolidColorCheckBox.Location = New System.Drawing.Point(12, 142)
        Me.SolidColorCheckBox.Name = "SolidColorCheckBox"
        Me.SolidColorCheckBox.Size = New System.Drawing.Size(50, 17)
        Me.SolidColorCheckBox.TabIndex = 9
        Me.SolidColorCheckBox.Text = "Color"
        Me.SolidColorCheckBox.UseVisualStyleBackColor = True
        '
        'Colorpicbox
        '
        Me.Colorpicbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Colorpicbox.Location = New System.Drawing.Point(130, 140)
        Me.Colorpicbox.Name = "Colorpicbox"
        Me.Colorpicbox.Size = New System.Drawing.Size(40, 20)
        Me.Colorpicbox.TabIndex = 10
        '
        'XoriCheckBox
        '
        Me.XoriCheckBox.AutoSize = True
        Me.XoriCheckBox.Location = New System.Drawing.Point(12, 168)
        Me.XoriCheckBox.Name = "XoriCheckBox"
        Me.XoriCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.XoriCheckBox.TabIndex = 11
        Me.XoriCheckBox.Text = "Origin X"
        Me.XoriCheckBox.UseVisualStyleBackColor = True
        '
        'XoriTextBox
        '
        Me.XoriTextBox.Location = New System.Drawing.Point(130, 166)
        Me.XoriTextBox.Name = "XoriTextBox"
        Me.XoriTextBox.Size = New System.Drawing.Size(80, 20)
        Me.XoriTextBox.TabIndex = 12
        '
        'YoriCheckBox
        '
        Me.YoriCheckBox.AutoSize = True
        Me.YoriCheckBox.Location = New System.Drawing.Point(12, 194)
        Me.YoriCheckBox.Name = "YoriCheckBox"
        Me.YoriCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.YoriCheckBox.TabIndex = 13
        Me.YoriCheckBox.Text = "Origin Y"
        Me.YoriCheckBox.UseVisualStyleBackColor = True
        '
        'YoriTextBox
        '
        Me.YoriTextBox.Location = New System.Drawing.Point(130, 192)
        Me.YoriTextBox.Name = "YoriTextBox"
        Me.YoriTextBox.Size = New System.Drawing.Size(80, 20)
        Me.YoriTextBox.TabIndex = 14
        '
        'ZoriCheckBox
        '
        Me.ZoriCheckBox.AutoSize = True
        Me.ZoriCheckBox.Location = New System.Drawing.Point(12, 220)
        Me.ZoriCheckBox.Name = "ZoriCheckBox"
        Me.ZoriCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.ZoriCheckBox.TabIndex = 15
        Me.ZoriCheckBox.Text = "Origin Z"
        Me.ZoriCheckBox.UseVisualStyleBackColor = True
        '
        'ZoriTextBox
        '
        Me.ZoriTextBox.Location = New System.Drawing.Point(130, 218)
        Me.ZoriTextBox.Name = "ZoriTextBox"
        Me.ZoriTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ZoriTextBox.TabIndex = 16
        '
        'WidthXCheckBox
        '
        Me.WidthXCheckBox.AutoSize = True
        Me.WidthXCheckBox.Location = New System.Drawing.Point(12, 246)
        Me.WidthXCheckBox.Name = "WidthXCheckBox"
        Me.WidthXCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.WidthXCheckBox.TabIndex = 17
        Me.WidthXCheckBox.Text = "Width X"
        Me.WidthXCheckBox.UseVisualStyleBackColor = True
        '
        'WidthXTextBox
        '
        Me.WidthXTextBox.Location = New System.Drawing.Point(130, 244)
        Me.WidthXTextBox.Name = "WidthXTextBox"
        Me.WidthXTextBox.Size = New System.Drawing.Size(80, 20)
        Me.WidthXTextBox.TabIndex = 18
        '
        'HeightYCheckBox
        '
        Me.HeightYCheckBox.AutoSize = True
        Me.HeightYCheckBox.Location = New System.Drawing.Point(12, 272)
        Me.HeightYCheckBox.Name = "HeightYCheckBox"
        Me.HeightYCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.HeightYCheckBox.TabIndex = 19
        Me.HeightYCheckBox.Text = "Height Y"
        Me.HeightYCheckBox.UseVisualStyleBackColor = True
        '
        'HeightYTextBox
        '
        Me.HeightYTextBox.Location = New System.Drawing.Point(130, 270)
        Me.HeightYTextBox.Name = "HeightYTextBox"
        Me.HeightYTextBox.Size = New System.Drawing.Size(80, 20)
        Me.HeightYTextBox.TabIndex = 20
        '
        'DepthZCheckBox
        '
        Me.DepthZCheckBox.AutoSize = True
        Me.DepthZCheckBox.Location = New System.Drawing.Point(12, 298)
        Me.DepthZCheckBox.Name = "DepthZCheckBox"
        Me.DepthZCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.DepthZCheckBox.TabIndex = 21
        Me.DepthZCheckBox.Text = "Depth Z"
        Me.DepthZCheckBox.UseVisualStyleBackColor = True
        '
        'DepthZTextBox
        '
        Me.DepthZTextBox.Location = New System.Drawing.Point(130, 296)
        Me.DepthZTextBox.Name = "DepthZTextBox"
        Me.DepthZTextBox.Size = New System.Drawing.Size(80, 20)
        Me.DepthZTextBox.TabIndex = 22
        '
        'IncludeOptCheckBox
        '
        Me.IncludeOptCheckBox.AutoSize = True
        Me.IncludeOptCheckBox.Location = New System.Drawing.Point(12, 324)
        Me.IncludeOptCheckBox.Name = "IncludeOptCheckBox"
        Me.IncludeOptCheckBox.Size = New System.Drawing.Size(62, 17)
        Me.IncludeOptCheckBox.TabIndex = 23
        Me.IncludeOptCheckBox.Text = "Include"
        Me.IncludeOptCheckBox.UseVisualStyleBackColor = True
        '
        'IncludeCheckBox
        '
        Me.IncludeCheckBox.AutoSize = True
        Me.IncludeCheckBox.Location = New System.Drawing.Point(130, 324)
        Me.IncludeCheckBox.Name = "IncludeCheckBox"
        Me.IncludeCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.IncludeCheckBox.TabIndex = 24
        Me.IncludeCheckBox.Text = "Included"
        Me.IncludeCheckBox.UseVisualStyleBackColor = True
        '
        'HiddenOptCheckBox
        '
        Me.HiddenOptCheckBox.AutoSize = True
        Me.HiddenOptCheckBox.Location = New System.Drawing.Point(12, 350)
        Me.HiddenOptCheckBox.Name = "HiddenOptCheckBox"
        Me.HiddenOptCheckBox.Size = New System.Drawing.Size(56, 17)
        Me.HiddenOptCheckBox.TabIndex = 25
        Me.HiddenOptCheckBox.Text = "Hidden"
        Me.HiddenOptCheckBox.UseVisualStyleBackColor = True
        '
        'HiddenCheckBox
        '
        Me.HiddenCheckBox.AutoSize = True
        Me.HiddenCheckBox.Location = New System.Drawing.Point(130, 350)
        Me.HiddenCheckBox.Name = "HiddenCheckBox"
        Me.HiddenCheckBox.Size = New System.Drawing.Size(56, 17)
        Me.HiddenCheckBox.TabIndex = 26
        Me.HiddenCheckBox.Text = "Hidden"
        Me.HiddenCheckBox.UseVisualStyleBackColor = True
        '
        'OverwriteOptCheckBox
        '
        Me.OverwriteOptCheckBox.AutoSize = True
        Me.OverwriteOptCheckBox.Location = New System.Drawing.Point(12, 376)
        Me.OverwriteOptCheckBox.Name = "OverwriteOptCheckBox"
        Me.OverwriteOptCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.OverwriteOptCheckBox.TabIndex = 27
        Me.OverwriteOptCheckBox.Text = "Overwrite"
        Me.OverwriteOptCheckBox.UseVisualStyleBackColor = True
        '
        'OverwriteCheckBox
        '
        Me.OverwriteCheckBox.AutoSize = True
        Me.OverwriteCheckBox.Location = New System.Drawing.Point(130, 376)
        Me.OverwriteCheckBox.Name = "OverwriteCheckBox"
        Me.OverwriteCheckBox.Size = New System.Drawing.Size(74, 17)
        Me.OverwriteCheckBox.TabIndex = 28
        Me.OverwriteCheckBox.Text = "Overwrite"
        Me.OverwriteCheckBox.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOK.Location = New System.Drawing.Point(60, 410)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 27)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "OK"
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCancel.Location = New System.Drawing.Point(150, 410)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 27)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmListViewSolEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 450)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.OverwriteCheckBox)
        Me.Controls.Add(Me.OverwriteOptCheckBox)
        Me.Controls.Add(Me.HiddenCheckBox)
        Me.Controls.Add(Me.HiddenOptCheckBox)
        Me.Controls.Add(Me.IncludeCheckBox)
        Me.Controls.Add(Me.IncludeOptCheckBox)
        Me.Controls.Add(Me.DepthZTextBox)
        Me.Controls.Add(Me.DepthZCheckBox)
        Me.Controls.Add(Me.HeightYTextBox)
        Me.Controls.Add(Me.HeightYCheckBox)
        Me.Controls.Add(Me.WidthXTextBox)
        Me.Controls.Add(Me.WidthXCheckBox)
        Me.Controls.Add(Me.ZoriTextBox)
        Me.Controls.Add(Me.ZoriCheckBox)
        Me.Controls.Add(Me.YoriTextBox)
        Me.Controls.Add(Me.YoriCheckBox)
        Me.Controls.Add(Me.XoriTextBox)
        Me.Controls.Add(Me.XoriCheckBox)
        Me.Controls.Add(Me.Colorpicbox)
        Me.Controls.Add(Me.SolidColorCheckBox)
        Me.Controls.Add(Me.cboCoord)
        Me.Controls.Add(Me.CrdFrmCheckBox)
        Me.Controls.Add(Me.cboPart)
        Me.Controls.Add(Me.cboAsm)
        Me.Controls.Add(Me.AsmPrtCheckBox)
        Me.Controls.Add(Me.cboMat)
        Me.Controls.Add(Me.MaterialCheckBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.NameCheckBox)
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modify Selected Solids"
        Me.Name = "frmListViewSolEdit"
        CType(Me.Colorpicbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NameCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MaterialCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents AsmPrtCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents cboAsm As System.Windows.Forms.ComboBox
    Friend WithEvents cboPart As System.Windows.Forms.ComboBox
    Friend WithEvents CrdFrmCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents cboCoord As System.Windows.Forms.ComboBox
    Friend WithEvents SolidColorCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Colorpicbox As System.Windows.Forms.PictureBox
    Friend WithEvents XoriCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents XoriTextBox As ElectroFlo.MyTextbox
    Friend WithEvents YoriCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YoriTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ZoriCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZoriTextBox As ElectroFlo.MyTextbox
    Friend WithEvents WidthXCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents WidthXTextBox As ElectroFlo.MyTextbox
    Friend WithEvents HeightYCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HeightYTextBox As ElectroFlo.MyTextbox
    Friend WithEvents DepthZCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DepthZTextBox As ElectroFlo.MyTextbox
    Friend WithEvents IncludeOptCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents IncludeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HiddenOptCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HiddenCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OverwriteOptCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OverwriteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

End Class
