<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizGeom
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
        Me.CreateButton = New System.Windows.Forms.Button
        Me.ImportButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(0, 0)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(130, 27)
        Me.CreateButton.TabIndex = 0
        Me.CreateButton.Text = "Create Manually..."
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'ImportButton
        '
        Me.ImportButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ImportButton.Location = New System.Drawing.Point(143, 0)
        Me.ImportButton.Name = "ImportButton"
        Me.ImportButton.Size = New System.Drawing.Size(130, 27)
        Me.ImportButton.TabIndex = 1
        Me.ImportButton.Text = "Import..."
        Me.ImportButton.UseVisualStyleBackColor = False
        '
        'wizGeom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.ImportButton)
        Me.Controls.Add(Me.CreateButton)
        Me.Name = "wizGeom"
        Me.Size = New System.Drawing.Size(273, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents ImportButton As System.Windows.Forms.Button
End Class
