<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizTwoChoices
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
        Me.Choice1RadioButton = New System.Windows.Forms.RadioButton
        Me.Choice2RadioButton = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'Choice1RadioButton
        '
        Me.Choice1RadioButton.AutoSize = True
        Me.Choice1RadioButton.TabStop = True
        Me.Choice1RadioButton.Location = New System.Drawing.Point(0, 3)
        Me.Choice1RadioButton.Name = "Choice1RadioButton"
        Me.Choice1RadioButton.Size = New System.Drawing.Size(70, 17)
        Me.Choice1RadioButton.TabIndex = 0
        Me.Choice1RadioButton.UseVisualStyleBackColor = True
        '
        'Choice2RadioButton
        '
        Me.Choice2RadioButton.AutoSize = True
        Me.Choice2RadioButton.TabStop = True
        Me.Choice2RadioButton.Location = New System.Drawing.Point(0, 30)
        Me.Choice2RadioButton.Name = "Choice2RadioButton"
        Me.Choice2RadioButton.Size = New System.Drawing.Size(70, 17)
        Me.Choice2RadioButton.TabIndex = 1
        Me.Choice2RadioButton.UseVisualStyleBackColor = True
        '
        'wizTwoChoices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.Choice2RadioButton)
        Me.Controls.Add(Me.Choice1RadioButton)
        Me.Name = "wizTwoChoices"
        Me.Size = New System.Drawing.Size(200, 47)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Choice1RadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Choice2RadioButton As System.Windows.Forms.RadioButton
End Class
