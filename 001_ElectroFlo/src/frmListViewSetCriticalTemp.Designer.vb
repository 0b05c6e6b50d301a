<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListViewSetCriticalTemp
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
        Me.btnApply = New System.Windows.Forms.Button
        Me.chkCritical = New System.Windows.Forms.CheckBox
        Me.txtCritTemp = New System.Windows.Forms.TextBox
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel
        Me.chkWarning = New System.Windows.Forms.CheckBox
        Me.txtWarnTemp = New System.Windows.Forms.TextBox
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(63, 137)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'chkCritical
        '
        Me.chkCritical.AutoSize = True
        Me.chkCritical.Checked = True
        Me.chkCritical.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCritical.Location = New System.Drawing.Point(12, 22)
        Me.chkCritical.Name = "chkCritical"
        Me.chkCritical.Size = New System.Drawing.Size(120, 17)
        Me.chkCritical.TabIndex = 1
        Me.chkCritical.Text = "Critical Temperature"
        Me.chkCritical.UseVisualStyleBackColor = True
        '
        'txtCritTemp
        '
        Me.txtCritTemp.Location = New System.Drawing.Point(12, 45)
        Me.txtCritTemp.Name = "txtCritTemp"
        Me.txtCritTemp.Size = New System.Drawing.Size(100, 20)
        Me.txtCritTemp.TabIndex = 2
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(131, 48)
        Me.UnitLabel1.Name = "UnitLabel1"
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.TabIndex = 52
        Me.UnitLabel1.Text = "celsius"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'chkWarning
        '
        Me.chkWarning.AutoSize = True
        Me.chkWarning.Location = New System.Drawing.Point(12, 71)
        Me.chkWarning.Name = "chkWarning"
        Me.chkWarning.Size = New System.Drawing.Size(129, 17)
        Me.chkWarning.TabIndex = 1
        Me.chkWarning.Text = "Warning Temperature"
        Me.chkWarning.UseVisualStyleBackColor = True
        '
        'txtWarnTemp
        '
        Me.txtWarnTemp.Enabled = False
        Me.txtWarnTemp.Location = New System.Drawing.Point(12, 94)
        Me.txtWarnTemp.Name = "txtWarnTemp"
        Me.txtWarnTemp.Size = New System.Drawing.Size(100, 20)
        Me.txtWarnTemp.TabIndex = 2
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(131, 97)
        Me.UnitLabel2.Name = "UnitLabel2"
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.TabIndex = 52
        Me.UnitLabel2.Text = "celsius"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Temperature
        '
        'frmListViewSetCriticalTemp
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 167)
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.UnitLabel1)
        Me.Controls.Add(Me.txtWarnTemp)
        Me.Controls.Add(Me.txtCritTemp)
        Me.Controls.Add(Me.chkWarning)
        Me.Controls.Add(Me.chkCritical)
        Me.Controls.Add(Me.btnApply)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListViewSetCriticalTemp"
        Me.Text = "Set Solid Critical Temperatures"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents chkCritical As System.Windows.Forms.CheckBox
    Friend WithEvents txtCritTemp As System.Windows.Forms.TextBox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents chkWarning As System.Windows.Forms.CheckBox
    Friend WithEvents txtWarnTemp As System.Windows.Forms.TextBox
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
End Class
