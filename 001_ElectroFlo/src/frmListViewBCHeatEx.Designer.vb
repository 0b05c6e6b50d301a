<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListViewBCHeatEx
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
        Me.hTextBox = New ElectroFlo.MyTextbox()
        Me.SpHeatTextBox = New ElectroFlo.MyTextbox()
        Me.MassFlowTextBox = New ElectroFlo.MyTextbox()
        Me.hCheckBox = New System.Windows.Forms.CheckBox()
        Me.SpHeatCheckBox = New System.Windows.Forms.CheckBox()
        Me.MassFlowCheckBox = New System.Windows.Forms.CheckBox()
        Me.UnitLabel4 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel3 = New GlbUtilityE.UnitLabel()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'hTextBox
        '
        Me.hTextBox.Enabled = False
        Me.hTextBox.Location = New System.Drawing.Point(21, 143)
        Me.hTextBox.Name = "hTextBox"
        Me.hTextBox.Size = New System.Drawing.Size(87, 20)
        Me.hTextBox.TabIndex = 6
        '
        'SpHeatTextBox
        '
        Me.SpHeatTextBox.Enabled = False
        Me.SpHeatTextBox.Location = New System.Drawing.Point(21, 94)
        Me.SpHeatTextBox.Name = "SpHeatTextBox"
        Me.SpHeatTextBox.Size = New System.Drawing.Size(87, 20)
        Me.SpHeatTextBox.TabIndex = 7
        '
        'MassFlowTextBox
        '
        Me.MassFlowTextBox.Enabled = False
        Me.MassFlowTextBox.Location = New System.Drawing.Point(21, 45)
        Me.MassFlowTextBox.Name = "MassFlowTextBox"
        Me.MassFlowTextBox.Size = New System.Drawing.Size(87, 20)
        Me.MassFlowTextBox.TabIndex = 8
        '
        'hCheckBox
        '
        Me.hCheckBox.AutoSize = True
        Me.hCheckBox.Location = New System.Drawing.Point(21, 120)
        Me.hCheckBox.Name = "hCheckBox"
        Me.hCheckBox.Size = New System.Drawing.Size(110, 17)
        Me.hCheckBox.TabIndex = 3
        Me.hCheckBox.Text = "Heat Trans. Coef:"
        Me.hCheckBox.UseVisualStyleBackColor = True
        '
        'SpHeatCheckBox
        '
        Me.SpHeatCheckBox.AutoSize = True
        Me.SpHeatCheckBox.Location = New System.Drawing.Point(21, 71)
        Me.SpHeatCheckBox.Name = "SpHeatCheckBox"
        Me.SpHeatCheckBox.Size = New System.Drawing.Size(93, 17)
        Me.SpHeatCheckBox.TabIndex = 4
        Me.SpHeatCheckBox.Text = "Specific Heat:"
        Me.SpHeatCheckBox.UseVisualStyleBackColor = True
        '
        'MassFlowCheckBox
        '
        Me.MassFlowCheckBox.AutoSize = True
        Me.MassFlowCheckBox.Location = New System.Drawing.Point(21, 22)
        Me.MassFlowCheckBox.Name = "MassFlowCheckBox"
        Me.MassFlowCheckBox.Size = New System.Drawing.Size(105, 17)
        Me.MassFlowCheckBox.TabIndex = 5
        Me.MassFlowCheckBox.Text = "Mass Flow Rate:"
        Me.MassFlowCheckBox.UseVisualStyleBackColor = True
        '
        'UnitLabel4
        '
        Me.UnitLabel4.AutoSize = True
        Me.UnitLabel4.Location = New System.Drawing.Point(114, 146)
        Me.UnitLabel4.Name = "UnitLabel4"
        Me.UnitLabel4.Size = New System.Drawing.Size(33, 13)
        Me.UnitLabel4.TabIndex = 15
        Me.UnitLabel4.Text = "h unit"
        Me.UnitLabel4.unitType = GlbUnitE.EnumUnitE.Convection
        '
        'UnitLabel3
        '
        Me.UnitLabel3.AutoSize = True
        Me.UnitLabel3.Location = New System.Drawing.Point(114, 97)
        Me.UnitLabel3.Name = "UnitLabel3"
        Me.UnitLabel3.Size = New System.Drawing.Size(33, 13)
        Me.UnitLabel3.TabIndex = 14
        Me.UnitLabel3.Text = "sp. ht"
        Me.UnitLabel3.unitType = GlbUnitE.EnumUnitE.Specific_Heat
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(114, 48)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(35, 13)
        Me.UnitLabel2.TabIndex = 13
        Me.UnitLabel2.Text = "kg / s"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Mass_Flow_Rate
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(117, 194)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 21)
        Me.CloseButton.TabIndex = 89
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ApplyButton.Location = New System.Drawing.Point(10, 194)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(92, 21)
        Me.ApplyButton.TabIndex = 88
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'frmListViewBCHeatEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(221, 219)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.UnitLabel4)
        Me.Controls.Add(Me.UnitLabel3)
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.hTextBox)
        Me.Controls.Add(Me.SpHeatTextBox)
        Me.Controls.Add(Me.MassFlowTextBox)
        Me.Controls.Add(Me.hCheckBox)
        Me.Controls.Add(Me.SpHeatCheckBox)
        Me.Controls.Add(Me.MassFlowCheckBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListViewBCHeatEx"
        Me.Text = "Heat Exchangers"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents hTextBox As MyTextbox
    Friend WithEvents SpHeatTextBox As MyTextbox
    Friend WithEvents MassFlowTextBox As MyTextbox
    Friend WithEvents hCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SpHeatCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MassFlowCheckBox As System.Windows.Forms.CheckBox
    Friend UnitLabel4 As GlbUtilityE.UnitLabel
    Friend UnitLabel3 As GlbUtilityE.UnitLabel
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
End Class
