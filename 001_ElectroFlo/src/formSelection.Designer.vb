<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.X1CheckBox = New System.Windows.Forms.CheckBox()
        Me.X2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Y1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Y2CheckBox = New System.Windows.Forms.CheckBox()
        Me.Z1CheckBox = New System.Windows.Forms.CheckBox()
        Me.Z2CheckBox = New System.Windows.Forms.CheckBox()
        Me.SurfacePanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SolidsCheckBox = New System.Windows.Forms.CheckBox()
        Me.BlocksCheckBox = New System.Windows.Forms.CheckBox()
        Me.SurfacesCheckBox = New System.Windows.Forms.CheckBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.RemoveButton = New System.Windows.Forms.Button()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ClearRegButton = New System.Windows.Forms.Button()
        Me.ClearAddRemButton = New System.Windows.Forms.Button()
        Me.RegionTextBox = New ElectroFlo.MyTextbox()
        Me.AddRemoveTextBox = New ElectroFlo.MyTextbox()
        Me.SurfacePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'X1CheckBox
        '
        Me.X1CheckBox.AutoSize = True
        Me.X1CheckBox.Location = New System.Drawing.Point(12, 6)
        Me.X1CheckBox.Name = "X1CheckBox"
        Me.X1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.X1CheckBox.TabIndex = 0
        Me.X1CheckBox.Text = "X1"
        Me.X1CheckBox.UseVisualStyleBackColor = True
        '
        'X2CheckBox
        '
        Me.X2CheckBox.AutoSize = True
        Me.X2CheckBox.Location = New System.Drawing.Point(57, 6)
        Me.X2CheckBox.Name = "X2CheckBox"
        Me.X2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.X2CheckBox.TabIndex = 0
        Me.X2CheckBox.Text = "X2"
        Me.X2CheckBox.UseVisualStyleBackColor = True
        '
        'Y1CheckBox
        '
        Me.Y1CheckBox.AutoSize = True
        Me.Y1CheckBox.Location = New System.Drawing.Point(102, 6)
        Me.Y1CheckBox.Name = "Y1CheckBox"
        Me.Y1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Y1CheckBox.TabIndex = 0
        Me.Y1CheckBox.Text = "Y1"
        Me.Y1CheckBox.UseVisualStyleBackColor = True
        '
        'Y2CheckBox
        '
        Me.Y2CheckBox.AutoSize = True
        Me.Y2CheckBox.Location = New System.Drawing.Point(147, 6)
        Me.Y2CheckBox.Name = "Y2CheckBox"
        Me.Y2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Y2CheckBox.TabIndex = 0
        Me.Y2CheckBox.Text = "Y2"
        Me.Y2CheckBox.UseVisualStyleBackColor = True
        '
        'Z1CheckBox
        '
        Me.Z1CheckBox.AutoSize = True
        Me.Z1CheckBox.Location = New System.Drawing.Point(192, 6)
        Me.Z1CheckBox.Name = "Z1CheckBox"
        Me.Z1CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Z1CheckBox.TabIndex = 0
        Me.Z1CheckBox.Text = "Z1"
        Me.Z1CheckBox.UseVisualStyleBackColor = True
        '
        'Z2CheckBox
        '
        Me.Z2CheckBox.AutoSize = True
        Me.Z2CheckBox.Location = New System.Drawing.Point(237, 6)
        Me.Z2CheckBox.Name = "Z2CheckBox"
        Me.Z2CheckBox.Size = New System.Drawing.Size(39, 17)
        Me.Z2CheckBox.TabIndex = 0
        Me.Z2CheckBox.Text = "Z2"
        Me.Z2CheckBox.UseVisualStyleBackColor = True
        '
        'SurfacePanel
        '
        Me.SurfacePanel.Controls.Add(Me.Z2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Z1CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Y2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.Y1CheckBox)
        Me.SurfacePanel.Controls.Add(Me.X2CheckBox)
        Me.SurfacePanel.Controls.Add(Me.X1CheckBox)
        Me.SurfacePanel.Location = New System.Drawing.Point(12, 127)
        Me.SurfacePanel.Name = "SurfacePanel"
        Me.SurfacePanel.Size = New System.Drawing.Size(285, 31)
        Me.SurfacePanel.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Add / Remove"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 203)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Region"
        '
        'SolidsCheckBox
        '
        Me.SolidsCheckBox.AutoSize = True
        Me.SolidsCheckBox.Location = New System.Drawing.Point(24, 104)
        Me.SolidsCheckBox.Name = "SolidsCheckBox"
        Me.SolidsCheckBox.Size = New System.Drawing.Size(54, 17)
        Me.SolidsCheckBox.TabIndex = 0
        Me.SolidsCheckBox.Text = "Solids"
        Me.SolidsCheckBox.UseVisualStyleBackColor = True
        '
        'BlocksCheckBox
        '
        Me.BlocksCheckBox.AutoSize = True
        Me.BlocksCheckBox.Location = New System.Drawing.Point(114, 104)
        Me.BlocksCheckBox.Name = "BlocksCheckBox"
        Me.BlocksCheckBox.Size = New System.Drawing.Size(58, 17)
        Me.BlocksCheckBox.TabIndex = 0
        Me.BlocksCheckBox.Text = "Blocks"
        Me.BlocksCheckBox.UseVisualStyleBackColor = True
        '
        'SurfacesCheckBox
        '
        Me.SurfacesCheckBox.AutoSize = True
        Me.SurfacesCheckBox.Location = New System.Drawing.Point(195, 104)
        Me.SurfacesCheckBox.Name = "SurfacesCheckBox"
        Me.SurfacesCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.SurfacesCheckBox.TabIndex = 0
        Me.SurfacesCheckBox.Text = "Surfaces"
        Me.SurfacesCheckBox.UseVisualStyleBackColor = True
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddButton.Location = New System.Drawing.Point(67, 170)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(75, 23)
        Me.AddButton.TabIndex = 4
        Me.AddButton.Text = "Add"
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'RemoveButton
        '
        Me.RemoveButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RemoveButton.Location = New System.Drawing.Point(168, 170)
        Me.RemoveButton.Name = "RemoveButton"
        Me.RemoveButton.Size = New System.Drawing.Size(75, 23)
        Me.RemoveButton.TabIndex = 4
        Me.RemoveButton.Text = "Remove"
        Me.RemoveButton.UseVisualStyleBackColor = False
        '
        'CopyButton
        '
        Me.CopyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CopyButton.Location = New System.Drawing.Point(82, 295)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(141, 23)
        Me.CopyButton.TabIndex = 4
        Me.CopyButton.Text = "Copy Region to Clipboard"
        Me.CopyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(229, 295)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ClearRegButton
        '
        Me.ClearRegButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClearRegButton.Location = New System.Drawing.Point(3, 295)
        Me.ClearRegButton.Name = "ClearRegButton"
        Me.ClearRegButton.Size = New System.Drawing.Size(75, 23)
        Me.ClearRegButton.TabIndex = 4
        Me.ClearRegButton.Text = "Clear"
        Me.ClearRegButton.UseVisualStyleBackColor = False
        '
        'ClearAddRemButton
        '
        Me.ClearAddRemButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClearAddRemButton.Location = New System.Drawing.Point(213, 4)
        Me.ClearAddRemButton.Name = "ClearAddRemButton"
        Me.ClearAddRemButton.Size = New System.Drawing.Size(75, 23)
        Me.ClearAddRemButton.TabIndex = 4
        Me.ClearAddRemButton.Text = "Clear"
        Me.ClearAddRemButton.UseVisualStyleBackColor = False
        '
        'RegionTextBox
        '
        Me.RegionTextBox.Location = New System.Drawing.Point(12, 219)
        Me.RegionTextBox.Multiline = True
        Me.RegionTextBox.Name = "RegionTextBox"
        Me.RegionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RegionTextBox.Size = New System.Drawing.Size(292, 70)
        Me.RegionTextBox.TabIndex = 1
        '
        'AddRemoveTextBox
        '
        Me.AddRemoveTextBox.Location = New System.Drawing.Point(12, 25)
        Me.AddRemoveTextBox.Multiline = True
        Me.AddRemoveTextBox.Name = "AddRemoveTextBox"
        Me.AddRemoveTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AddRemoveTextBox.Size = New System.Drawing.Size(292, 70)
        Me.AddRemoveTextBox.TabIndex = 1
        '
        'formSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 322)
        Me.Controls.Add(Me.RemoveButton)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.ClearAddRemButton)
        Me.Controls.Add(Me.ClearRegButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SurfacePanel)
        Me.Controls.Add(Me.RegionTextBox)
        Me.Controls.Add(Me.AddRemoveTextBox)
        Me.Controls.Add(Me.SurfacesCheckBox)
        Me.Controls.Add(Me.BlocksCheckBox)
        Me.Controls.Add(Me.SolidsCheckBox)
        Me.Name = "formSelection"
        Me.Text = "Selection"
        Me.TopMost = True
        Me.SurfacePanel.ResumeLayout(False)
        Me.SurfacePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents X1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents X2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Y1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Y2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Z1CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Z2CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AddRemoveTextBox As ElectroFlo.MyTextbox
    Friend WithEvents SurfacePanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RegionTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SolidsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BlocksCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SurfacesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents RemoveButton As System.Windows.Forms.Button
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ClearRegButton As System.Windows.Forms.Button
    Friend WithEvents ClearAddRemButton As System.Windows.Forms.Button
End Class
