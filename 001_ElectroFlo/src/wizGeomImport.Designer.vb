<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizGeomImport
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
        Me.IDFButton = New System.Windows.Forms.Button
        Me.StepButton = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'IDFButton
        '
        Me.IDFButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.IDFButton.Location = New System.Drawing.Point(0, 0)
        Me.IDFButton.Name = "IDFButton"
        Me.IDFButton.Size = New System.Drawing.Size(130, 27)
        Me.IDFButton.TabIndex = 0
        Me.IDFButton.Text = "IDF File..."
        Me.IDFButton.UseVisualStyleBackColor = False
        '
        'StepButton
        '
        Me.StepButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.StepButton.Location = New System.Drawing.Point(143, 0)
        Me.StepButton.Name = "StepButton"
        Me.StepButton.Size = New System.Drawing.Size(130, 27)
        Me.StepButton.TabIndex = 1
        Me.StepButton.Text = "STEP File..."
        Me.StepButton.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "IDF Board Files (*.emn)|*.emn"
        '
        'wizGeomImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.StepButton)
        Me.Controls.Add(Me.IDFButton)
        Me.Name = "wizGeomImport"
        Me.Size = New System.Drawing.Size(273, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IDFButton As System.Windows.Forms.Button
    Friend WithEvents StepButton As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
