<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formMultiSys
    Inherits ControlTemplate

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

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.MdlTreeButton = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.OverwriteCheckBox = New System.Windows.Forms.CheckBox()
        Me.RunMSwoInpButton = New System.Windows.Forms.Button()
        Me.RunMultiSystemButton = New System.Windows.Forms.Button()
        Me.CreateInterfaceButton = New System.Windows.Forms.Button()
        Me.InternalAirCheckBox = New System.Windows.Forms.CheckBox()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(12, 6)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(264, 132)
        Me.TreeView1.TabIndex = 1
        '
        'MdlTreeButton
        '
        Me.MdlTreeButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MdlTreeButton.Location = New System.Drawing.Point(67, 37)
        Me.MdlTreeButton.Name = "MdlTreeButton"
        Me.MdlTreeButton.Size = New System.Drawing.Size(152, 23)
        Me.MdlTreeButton.TabIndex = 2
        Me.MdlTreeButton.Text = "Calculate Model Hierarchy"
        Me.MdlTreeButton.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.OverwriteCheckBox)
        Me.Panel1.Controls.Add(Me.RunMSwoInpButton)
        Me.Panel1.Controls.Add(Me.RunMultiSystemButton)
        Me.Panel1.Controls.Add(Me.CreateInterfaceButton)
        Me.Panel1.Controls.Add(Me.TreeView1)
        Me.Panel1.Enabled = False
        Me.Panel1.Location = New System.Drawing.Point(0, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(287, 283)
        Me.Panel1.TabIndex = 3
        '
        'OverwriteCheckBox
        '
        Me.OverwriteCheckBox.AutoSize = True
        Me.OverwriteCheckBox.Location = New System.Drawing.Point(68, 204)
        Me.OverwriteCheckBox.Name = "OverwriteCheckBox"
        Me.OverwriteCheckBox.Size = New System.Drawing.Size(151, 17)
        Me.OverwriteCheckBox.TabIndex = 3
        Me.OverwriteCheckBox.Text = "Overwrite Existing Solution"
        Me.OverwriteCheckBox.UseVisualStyleBackColor = True
        '
        'RunMSwoInpButton
        '
        Me.RunMSwoInpButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RunMSwoInpButton.Enabled = False
        Me.RunMSwoInpButton.Location = New System.Drawing.Point(67, 253)
        Me.RunMSwoInpButton.Name = "RunMSwoInpButton"
        Me.RunMSwoInpButton.Size = New System.Drawing.Size(152, 23)
        Me.RunMSwoInpButton.TabIndex = 2
        Me.RunMSwoInpButton.Text = "Run MS w/o creating inp"
        Me.RunMSwoInpButton.UseVisualStyleBackColor = False
        '
        'RunMultiSystemButton
        '
        Me.RunMultiSystemButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RunMultiSystemButton.Enabled = False
        Me.RunMultiSystemButton.Location = New System.Drawing.Point(67, 227)
        Me.RunMultiSystemButton.Name = "RunMultiSystemButton"
        Me.RunMultiSystemButton.Size = New System.Drawing.Size(152, 23)
        Me.RunMultiSystemButton.TabIndex = 2
        Me.RunMultiSystemButton.Text = "Run MultiSystem"
        Me.RunMultiSystemButton.UseVisualStyleBackColor = False
        '
        'CreateInterfaceButton
        '
        Me.CreateInterfaceButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateInterfaceButton.Enabled = False
        Me.CreateInterfaceButton.Location = New System.Drawing.Point(67, 169)
        Me.CreateInterfaceButton.Name = "CreateInterfaceButton"
        Me.CreateInterfaceButton.Size = New System.Drawing.Size(152, 23)
        Me.CreateInterfaceButton.TabIndex = 2
        Me.CreateInterfaceButton.Text = "Create Interface File"
        Me.CreateInterfaceButton.UseVisualStyleBackColor = False
        '
        'InternalAirCheckBox
        '
        Me.InternalAirCheckBox.AutoSize = True
        Me.InternalAirCheckBox.Checked = True
        Me.InternalAirCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InternalAirCheckBox.Location = New System.Drawing.Point(48, 14)
        Me.InternalAirCheckBox.Name = "InternalAirCheckBox"
        Me.InternalAirCheckBox.Size = New System.Drawing.Size(184, 17)
        Me.InternalAirCheckBox.TabIndex = 3
        Me.InternalAirCheckBox.Text = "Include Internal Air of Child Model"
        Me.InternalAirCheckBox.UseVisualStyleBackColor = True
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Location = New System.Drawing.Point(12, 361)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(272, 39)
        Me.BottomPanel.TabIndex = 91
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(95, 11)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(77, 25)
        Me.CloseButton.TabIndex = 13
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formMultiSys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.InternalAirCheckBox)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MdlTreeButton)
        Me.Name = "formMultiSys"
        Me.Size = New System.Drawing.Size(290, 583)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents MdlTreeButton As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents CreateInterfaceButton As Button
    Friend WithEvents RunMultiSystemButton As Button
    Friend WithEvents InternalAirCheckBox As CheckBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents SaveFileDialog2 As SaveFileDialog
    Friend WithEvents RunMSwoInpButton As Button
    Friend WithEvents OverwriteCheckBox As CheckBox
End Class
