<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formKeyOpt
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
        Me.ToleranceTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboShift = New System.Windows.Forms.ComboBox
        Me.XCheckBox = New System.Windows.Forms.CheckBox
        Me.YCheckBox = New System.Windows.Forms.CheckBox
        Me.ZCheckBox = New System.Windows.Forms.CheckBox
        Me.chkMergeSelectedSolids = New System.Windows.Forms.CheckBox
        Me.txtSolidsToMergeKeys = New System.Windows.Forms.TextBox
        Me.LocateButton = New System.Windows.Forms.Button
        Me.MergeAllButton = New System.Windows.Forms.Button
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
        Me.Label1.Text = "Tolerance"
        '
        'ToleranceTextBox
        '
        Me.ToleranceTextBox.Location = New System.Drawing.Point(150, 12)
        Me.ToleranceTextBox.Name = "ToleranceTextBox"
        Me.ToleranceTextBox.Size = New System.Drawing.Size(80, 20)
        Me.ToleranceTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Shift"
        '
        'cboShift
        '
        Me.cboShift.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShift.FormattingEnabled = True
        Me.cboShift.Items.AddRange(New Object() {"2nd key to 1st key", "Meet in the middle", "1st key to 2nd key"})
        Me.cboShift.Location = New System.Drawing.Point(100, 38)
        Me.cboShift.Name = "cboShift"
        Me.cboShift.Size = New System.Drawing.Size(175, 21)
        Me.cboShift.TabIndex = 3
        '
        'XCheckBox
        '
        Me.XCheckBox.AutoSize = True
        Me.XCheckBox.Checked = True
        Me.XCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.XCheckBox.Location = New System.Drawing.Point(12, 66)
        Me.XCheckBox.Name = "XCheckBox"
        Me.XCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.XCheckBox.TabIndex = 4
        Me.XCheckBox.Text = "X"
        Me.XCheckBox.UseVisualStyleBackColor = True
        '
        'YCheckBox
        '
        Me.YCheckBox.AutoSize = True
        Me.YCheckBox.Checked = True
        Me.YCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.YCheckBox.Location = New System.Drawing.Point(70, 66)
        Me.YCheckBox.Name = "YCheckBox"
        Me.YCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.YCheckBox.TabIndex = 5
        Me.YCheckBox.Text = "Y"
        Me.YCheckBox.UseVisualStyleBackColor = True
        '
        'ZCheckBox
        '
        Me.ZCheckBox.AutoSize = True
        Me.ZCheckBox.Checked = True
        Me.ZCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZCheckBox.Location = New System.Drawing.Point(128, 66)
        Me.ZCheckBox.Name = "ZCheckBox"
        Me.ZCheckBox.Size = New System.Drawing.Size(26, 17)
        Me.ZCheckBox.TabIndex = 6
        Me.ZCheckBox.Text = "Z"
        Me.ZCheckBox.UseVisualStyleBackColor = True
        '
        'chkMergeSelectedSolids
        '
        Me.chkMergeSelectedSolids.AutoSize = True
        Me.chkMergeSelectedSolids.Location = New System.Drawing.Point(12, 92)
        Me.chkMergeSelectedSolids.Name = "chkMergeSelectedSolids"
        Me.chkMergeSelectedSolids.Size = New System.Drawing.Size(200, 17)
        Me.chkMergeSelectedSolids.TabIndex = 7
        Me.chkMergeSelectedSolids.Text = "Only the keys of these solids:"
        Me.chkMergeSelectedSolids.UseVisualStyleBackColor = True
        '
        'txtSolidsToMergeKeys
        '
        Me.txtSolidsToMergeKeys.Location = New System.Drawing.Point(12, 115)
        Me.txtSolidsToMergeKeys.Name = "txtSolidsToMergeKeys"
        Me.txtSolidsToMergeKeys.Size = New System.Drawing.Size(263, 20)
        Me.txtSolidsToMergeKeys.TabIndex = 8
        Me.txtSolidsToMergeKeys.Enabled = False
        '
        'LocateButton
        '
        Me.LocateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LocateButton.Location = New System.Drawing.Point(12, 150)
        Me.LocateButton.Name = "LocateButton"
        Me.LocateButton.Size = New System.Drawing.Size(85, 27)
        Me.LocateButton.TabIndex = 9
        Me.LocateButton.Text = "Step Through"
        Me.LocateButton.UseVisualStyleBackColor = False
        '
        'MergeAllButton
        '
        Me.MergeAllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MergeAllButton.Location = New System.Drawing.Point(102, 150)
        Me.MergeAllButton.Name = "MergeAllButton"
        Me.MergeAllButton.Size = New System.Drawing.Size(85, 27)
        Me.MergeAllButton.TabIndex = 10
        Me.MergeAllButton.Text = "Merge All"
        Me.MergeAllButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(192, 150)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(85, 27)
        Me.CloseButton.TabIndex = 11
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formKeyOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.MergeAllButton)
        Me.Controls.Add(Me.LocateButton)
        Me.Controls.Add(Me.txtSolidsToMergeKeys)
        Me.Controls.Add(Me.chkMergeSelectedSolids)
        Me.Controls.Add(Me.ZCheckBox)
        Me.Controls.Add(Me.YCheckBox)
        Me.Controls.Add(Me.XCheckBox)
        Me.Controls.Add(Me.cboShift)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ToleranceTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formKeyOpt"
        Me.Size = New System.Drawing.Size(290, 190)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents ToleranceTextBox As ElectroFlo.MyTextbox
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents cboShift As System.Windows.Forms.ComboBox
    Friend WithEvents XCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents YCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ZCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkMergeSelectedSolids As System.Windows.Forms.CheckBox
    Friend WithEvents txtSolidsToMergeKeys As System.Windows.Forms.TextBox
    Friend WithEvents LocateButton As System.Windows.Forms.Button
    Friend WithEvents MergeAllButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
