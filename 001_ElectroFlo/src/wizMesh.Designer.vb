<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizMesh
    Inherits System.Windows.Forms.UserControl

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
        Me.CoarseRadioButton = New System.Windows.Forms.RadioButton
        Me.MediumRadioButton = New System.Windows.Forms.RadioButton
        Me.FineRadioButton = New System.Windows.Forms.RadioButton
        Me.CreateMeshButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CoarseRadioButton
        '
        Me.CoarseRadioButton.AutoSize = True
        Me.CoarseRadioButton.TabStop = True
        Me.CoarseRadioButton.Location = New System.Drawing.Point(0, 3)
        Me.CoarseRadioButton.Name = "CoarseRadioButton"
        Me.CoarseRadioButton.Size = New System.Drawing.Size(58, 17)
        Me.CoarseRadioButton.TabIndex = 0
        Me.CoarseRadioButton.Text = "Coarse"
        Me.CoarseRadioButton.UseVisualStyleBackColor = True
        '
        'MediumRadioButton
        '
        Me.MediumRadioButton.AutoSize = True
        Me.MediumRadioButton.Checked = True
        Me.MediumRadioButton.TabStop = True
        Me.MediumRadioButton.Location = New System.Drawing.Point(75, 3)
        Me.MediumRadioButton.Name = "MediumRadioButton"
        Me.MediumRadioButton.Size = New System.Drawing.Size(62, 17)
        Me.MediumRadioButton.TabIndex = 1
        Me.MediumRadioButton.Text = "Medium"
        Me.MediumRadioButton.UseVisualStyleBackColor = True
        '
        'FineRadioButton
        '
        Me.FineRadioButton.AutoSize = True
        Me.FineRadioButton.TabStop = True
        Me.FineRadioButton.Location = New System.Drawing.Point(155, 3)
        Me.FineRadioButton.Name = "FineRadioButton"
        Me.FineRadioButton.Size = New System.Drawing.Size(45, 17)
        Me.FineRadioButton.TabIndex = 2
        Me.FineRadioButton.Text = "Fine"
        Me.FineRadioButton.UseVisualStyleBackColor = True
        '
        'CreateMeshButton
        '
        Me.CreateMeshButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateMeshButton.Location = New System.Drawing.Point(50, 33)
        Me.CreateMeshButton.Name = "CreateMeshButton"
        Me.CreateMeshButton.Size = New System.Drawing.Size(100, 27)
        Me.CreateMeshButton.TabIndex = 3
        Me.CreateMeshButton.Text = "Create Mesh"
        Me.CreateMeshButton.UseVisualStyleBackColor = False
        '
        'wizMesh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.CreateMeshButton)
        Me.Controls.Add(Me.FineRadioButton)
        Me.Controls.Add(Me.MediumRadioButton)
        Me.Controls.Add(Me.CoarseRadioButton)
        Me.Name = "wizMesh"
        Me.Size = New System.Drawing.Size(200, 60)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CoarseRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents MediumRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FineRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents CreateMeshButton As System.Windows.Forms.Button
End Class
