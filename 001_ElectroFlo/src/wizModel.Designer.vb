<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizModel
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
        Me.OpenButton = New System.Windows.Forms.Button
        Me.NewButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'OpenButton
        '
        Me.OpenButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OpenButton.Location = New System.Drawing.Point(0, 0)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(93, 27)
        Me.OpenButton.TabIndex = 0
        Me.OpenButton.Text = "Open..."
        Me.OpenButton.UseVisualStyleBackColor = False
        '
        'NewButton
        '
        Me.NewButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.NewButton.Location = New System.Drawing.Point(106, 0)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Size = New System.Drawing.Size(93, 27)
        Me.NewButton.TabIndex = 1
        Me.NewButton.Text = "New..."
        Me.NewButton.UseVisualStyleBackColor = False
        '
        'wizModel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.OpenButton)
        Me.Name = "wizModel"
        Me.Size = New System.Drawing.Size(199, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents NewButton As System.Windows.Forms.Button
End Class
