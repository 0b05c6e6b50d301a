<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListView3Dto2D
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdbZ = New System.Windows.Forms.RadioButton()
        Me.rdbSolid = New System.Windows.Forms.RadioButton()
        Me.rdbBlock = New System.Windows.Forms.RadioButton()
        Me.rdbY = New System.Windows.Forms.RadioButton()
        Me.rdbX = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdbMiddle = New System.Windows.Forms.RadioButton()
        Me.rdbMin = New System.Windows.Forms.RadioButton()
        Me.rdbMax = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(63, 239)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdbZ)
        Me.Panel1.Controls.Add(Me.rdbSolid)
        Me.Panel1.Controls.Add(Me.rdbBlock)
        Me.Panel1.Controls.Add(Me.rdbY)
        Me.Panel1.Controls.Add(Me.rdbX)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 141)
        Me.Panel1.TabIndex = 1
        '
        'rdbZ
        '
        Me.rdbZ.AutoSize = True
        Me.rdbZ.Location = New System.Drawing.Point(12, 71)
        Me.rdbZ.Name = "rdbZ"
        Me.rdbZ.Size = New System.Drawing.Size(32, 17)
        Me.rdbZ.TabIndex = 1
        Me.rdbZ.TabStop = True
        Me.rdbZ.Text = "Z"
        Me.rdbZ.UseVisualStyleBackColor = True
        '
        'rdbSolid
        '
        Me.rdbSolid.AutoSize = True
        Me.rdbSolid.Checked = True
        Me.rdbSolid.Location = New System.Drawing.Point(12, 117)
        Me.rdbSolid.Name = "rdbSolid"
        Me.rdbSolid.Size = New System.Drawing.Size(135, 17)
        Me.rdbSolid.TabIndex = 1
        Me.rdbSolid.TabStop = True
        Me.rdbSolid.Text = "Solid Smallest Direction"
        Me.rdbSolid.UseVisualStyleBackColor = True
        '
        'rdbBlock
        '
        Me.rdbBlock.AutoSize = True
        Me.rdbBlock.Location = New System.Drawing.Point(12, 94)
        Me.rdbBlock.Name = "rdbBlock"
        Me.rdbBlock.Size = New System.Drawing.Size(139, 17)
        Me.rdbBlock.TabIndex = 1
        Me.rdbBlock.TabStop = True
        Me.rdbBlock.Text = "Block Smallest Direction"
        Me.rdbBlock.UseVisualStyleBackColor = True
        '
        'rdbY
        '
        Me.rdbY.AutoSize = True
        Me.rdbY.Location = New System.Drawing.Point(12, 48)
        Me.rdbY.Name = "rdbY"
        Me.rdbY.Size = New System.Drawing.Size(32, 17)
        Me.rdbY.TabIndex = 1
        Me.rdbY.TabStop = True
        Me.rdbY.Text = "Y"
        Me.rdbY.UseVisualStyleBackColor = True
        '
        'rdbX
        '
        Me.rdbX.AutoSize = True
        Me.rdbX.Location = New System.Drawing.Point(12, 25)
        Me.rdbX.Name = "rdbX"
        Me.rdbX.Size = New System.Drawing.Size(32, 17)
        Me.rdbX.TabIndex = 1
        Me.rdbX.TabStop = True
        Me.rdbX.Text = "X"
        Me.rdbX.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Collapse Direction"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Shift Direction"
        '
        'rdbMiddle
        '
        Me.rdbMiddle.AutoSize = True
        Me.rdbMiddle.Checked = True
        Me.rdbMiddle.Location = New System.Drawing.Point(12, 164)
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
        Me.rdbMin.Location = New System.Drawing.Point(12, 187)
        Me.rdbMin.Name = "rdbMin"
        Me.rdbMin.Size = New System.Drawing.Size(66, 17)
        Me.rdbMin.TabIndex = 3
        Me.rdbMin.Text = "Minimum"
        Me.rdbMin.UseVisualStyleBackColor = True
        '
        'rdbMax
        '
        Me.rdbMax.AutoSize = True
        Me.rdbMax.Location = New System.Drawing.Point(12, 210)
        Me.rdbMax.Name = "rdbMax"
        Me.rdbMax.Size = New System.Drawing.Size(69, 17)
        Me.rdbMax.TabIndex = 3
        Me.rdbMax.Text = "Maximum"
        Me.rdbMax.UseVisualStyleBackColor = True
        '
        'frmListView3Dto2D
        '
        Me.AcceptButton = Me.btnApply
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 274)
        Me.Controls.Add(Me.rdbMax)
        Me.Controls.Add(Me.rdbMin)
        Me.Controls.Add(Me.rdbMiddle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnApply)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmListView3Dto2D"
        Me.Text = "Solid 3D to 2D"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rdbX As System.Windows.Forms.RadioButton
    Friend WithEvents rdbZ As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSolid As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBlock As System.Windows.Forms.RadioButton
    Friend WithEvents rdbY As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rdbMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMin As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMax As System.Windows.Forms.RadioButton
End Class
