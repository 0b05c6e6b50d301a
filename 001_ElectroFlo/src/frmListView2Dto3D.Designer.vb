<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListView2Dto3D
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
        Me.btnApply = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdbMiddle = New System.Windows.Forms.RadioButton()
        Me.rdbMin = New System.Windows.Forms.RadioButton()
        Me.rdbMax = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(39, 117)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Shift Direction"
        '
        'rdbMiddle
        '
        Me.rdbMiddle.AutoSize = True
        Me.rdbMiddle.Checked = True
        Me.rdbMiddle.Location = New System.Drawing.Point(42, 35)
        Me.rdbMiddle.Name = "rdbMiddle"
        Me.rdbMiddle.Size = New System.Drawing.Size(56, 17)
        Me.rdbMiddle.TabIndex = 3
        Me.rdbMiddle.TabStop = True
        Me.rdbMiddle.Text = "Middle"
        Me.rdbMiddle.UseVisualStyleBackColor = True
        '
        'rdbMin
        '
        Me.rdbMin.AutoSize = True
        Me.rdbMin.Location = New System.Drawing.Point(42, 58)
        Me.rdbMin.Name = "rdbMin"
        Me.rdbMin.Size = New System.Drawing.Size(66, 17)
        Me.rdbMin.TabIndex = 3
        Me.rdbMin.Text = "Minimum"
        Me.rdbMin.UseVisualStyleBackColor = True
        '
        'rdbMax
        '
        Me.rdbMax.AutoSize = True
        Me.rdbMax.Location = New System.Drawing.Point(42, 81)
        Me.rdbMax.Name = "rdbMax"
        Me.rdbMax.Size = New System.Drawing.Size(69, 17)
        Me.rdbMax.TabIndex = 3
        Me.rdbMax.Text = "Maximum"
        Me.rdbMax.UseVisualStyleBackColor = True
        '
        'frmListView2Dto3D
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(153, 154)
        Me.Controls.Add(Me.rdbMax)
        Me.Controls.Add(Me.rdbMin)
        Me.Controls.Add(Me.rdbMiddle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnApply)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListView2Dto3D"
        Me.Text = "Solid 2D to 3D"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdbMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMin As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMax As System.Windows.Forms.RadioButton
End Class
