<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formAnalysis
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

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
        Me.components = New System.ComponentModel.Container
        Me.CloseButton = New System.Windows.Forms.Button
        Me.RunButton = New System.Windows.Forms.Button
        Me.NameTextBox = New System.Windows.Forms.TextBox
        Me.RecreateInputCheckBox = New System.Windows.Forms.CheckBox
        Me.CreateInputButton = New System.Windows.Forms.Button
        Me.AdvancedGroupBox = New System.Windows.Forms.GroupBox
        Me.chkADFlo3D = New System.Windows.Forms.CheckBox
        Me.CheckVIEWCheckBox = New System.Windows.Forms.CheckBox
        Me.OverwriteCheckBox = New System.Windows.Forms.CheckBox
        Me.AdvancedCheckBox = New System.Windows.Forms.CheckBox
        Me.btnModelSummary = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CtlRunStatus1 = New ElectroFlo.ctlRunStatus
        Me.TimerJobCompletion = New System.Windows.Forms.Timer(Me.components)
        Me.AdvancedGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(150, 250)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(112, 27)
        Me.CloseButton.TabIndex = 10
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'RunButton
        '
        Me.RunButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RunButton.Location = New System.Drawing.Point(19, 250)
        Me.RunButton.Name = "RunButton"
        Me.RunButton.Size = New System.Drawing.Size(112, 27)
        Me.RunButton.TabIndex = 9
        Me.RunButton.Text = "Run"
        Me.RunButton.UseVisualStyleBackColor = False
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(19, 59)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(243, 20)
        Me.NameTextBox.TabIndex = 12
        '
        'RecreateInputCheckBox
        '
        Me.RecreateInputCheckBox.AutoSize = True
        Me.RecreateInputCheckBox.Checked = True
        Me.RecreateInputCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RecreateInputCheckBox.Location = New System.Drawing.Point(58, 19)
        Me.RecreateInputCheckBox.Name = "RecreateInputCheckBox"
        Me.RecreateInputCheckBox.Size = New System.Drawing.Size(126, 17)
        Me.RecreateInputCheckBox.TabIndex = 13
        Me.RecreateInputCheckBox.Text = "Recreate Input Deck"
        Me.RecreateInputCheckBox.UseVisualStyleBackColor = True
        '
        'CreateInputButton
        '
        Me.CreateInputButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateInputButton.Location = New System.Drawing.Point(62, 42)
        Me.CreateInputButton.Name = "CreateInputButton"
        Me.CreateInputButton.Size = New System.Drawing.Size(111, 25)
        Me.CreateInputButton.TabIndex = 11
        Me.CreateInputButton.Text = "Create Input Deck"
        Me.CreateInputButton.UseVisualStyleBackColor = False
        '
        'AdvancedGroupBox
        '
        Me.AdvancedGroupBox.Controls.Add(Me.chkADFlo3D)
        Me.AdvancedGroupBox.Controls.Add(Me.CheckVIEWCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.RecreateInputCheckBox)
        Me.AdvancedGroupBox.Controls.Add(Me.CreateInputButton)
        Me.AdvancedGroupBox.Enabled = False
        Me.AdvancedGroupBox.Location = New System.Drawing.Point(19, 98)
        Me.AdvancedGroupBox.Name = "AdvancedGroupBox"
        Me.AdvancedGroupBox.Size = New System.Drawing.Size(243, 105)
        Me.AdvancedGroupBox.TabIndex = 14
        Me.AdvancedGroupBox.TabStop = False
        '
        'chkADFlo3D
        '
        Me.chkADFlo3D.AutoSize = True
        Me.chkADFlo3D.Enabled = False
        Me.chkADFlo3D.Location = New System.Drawing.Point(58, 96)
        Me.chkADFlo3D.Name = "chkADFlo3D"
        Me.chkADFlo3D.Size = New System.Drawing.Size(105, 17)
        Me.chkADFlo3D.TabIndex = 15
        Me.chkADFlo3D.Text = "ADFlo 3D Solver"
        Me.chkADFlo3D.UseVisualStyleBackColor = True
        Me.chkADFlo3D.Visible = False
        '
        'CheckVIEWCheckBox
        '
        Me.CheckVIEWCheckBox.AutoSize = True
        Me.CheckVIEWCheckBox.Checked = True
        Me.CheckVIEWCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckVIEWCheckBox.Location = New System.Drawing.Point(58, 73)
        Me.CheckVIEWCheckBox.Name = "CheckVIEWCheckBox"
        Me.CheckVIEWCheckBox.Size = New System.Drawing.Size(110, 17)
        Me.CheckVIEWCheckBox.TabIndex = 14
        Me.CheckVIEWCheckBox.Text = "Check Viewfactor"
        Me.CheckVIEWCheckBox.UseVisualStyleBackColor = True
        '
        'OverwriteCheckBox
        '
        Me.OverwriteCheckBox.AutoSize = True
        Me.OverwriteCheckBox.Location = New System.Drawing.Point(77, 20)
        Me.OverwriteCheckBox.Name = "OverwriteCheckBox"
        Me.OverwriteCheckBox.Size = New System.Drawing.Size(130, 17)
        Me.OverwriteCheckBox.TabIndex = 15
        Me.OverwriteCheckBox.Text = "Overwrite Existing Job"
        Me.OverwriteCheckBox.UseVisualStyleBackColor = True
        '
        'AdvancedCheckBox
        '
        Me.AdvancedCheckBox.AutoSize = True
        Me.AdvancedCheckBox.Location = New System.Drawing.Point(19, 85)
        Me.AdvancedCheckBox.Name = "AdvancedCheckBox"
        Me.AdvancedCheckBox.Size = New System.Drawing.Size(114, 17)
        Me.AdvancedCheckBox.TabIndex = 16
        Me.AdvancedCheckBox.Text = "Advanced Options"
        Me.AdvancedCheckBox.UseVisualStyleBackColor = True
        '
        'btnModelSummary
        '
        Me.btnModelSummary.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnModelSummary.Location = New System.Drawing.Point(90, 221)
        Me.btnModelSummary.Name = "btnModelSummary"
        Me.btnModelSummary.Size = New System.Drawing.Size(97, 23)
        Me.btnModelSummary.TabIndex = 17
        Me.btnModelSummary.Text = "Model Summary"
        Me.btnModelSummary.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Run Folder"
        '
        'CtlRunStatus1
        '
        Me.CtlRunStatus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CtlRunStatus1.Location = New System.Drawing.Point(3, 283)
        Me.CtlRunStatus1.Name = "CtlRunStatus1"
        Me.CtlRunStatus1.Size = New System.Drawing.Size(267, 505)
        Me.CtlRunStatus1.TabIndex = 19
        Me.CtlRunStatus1.Visible = False
        '
        'TimerJobCompletion
        '
        Me.TimerJobCompletion.Interval = 1000
        '
        'formAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CtlRunStatus1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnModelSummary)
        Me.Controls.Add(Me.AdvancedCheckBox)
        Me.Controls.Add(Me.OverwriteCheckBox)
        Me.Controls.Add(Me.AdvancedGroupBox)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.RunButton)
        Me.Name = "formAnalysis"
        Me.Size = New System.Drawing.Size(274, 802)
        Me.AdvancedGroupBox.ResumeLayout(False)
        Me.AdvancedGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents RunButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RecreateInputCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CreateInputButton As System.Windows.Forms.Button
    Friend WithEvents AdvancedGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents OverwriteCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AdvancedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CheckVIEWCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents btnModelSummary As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkADFlo3D As System.Windows.Forms.CheckBox
    Friend WithEvents CtlRunStatus1 As ElectroFlo.ctlRunStatus
    Friend WithEvents TimerJobCompletion As System.Windows.Forms.Timer

End Class
