<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizCFD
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
        Me.CFDRadioButton = New System.Windows.Forms.RadioButton
        Me.NonCFDRadioButton = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'CFDRadioButton
        '
        Me.CFDRadioButton.AutoSize = True
        Me.CFDRadioButton.Location = New System.Drawing.Point(0, 3)
        Me.CFDRadioButton.Name = "CFDRadioButton"
        Me.CFDRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.CFDRadioButton.TabIndex = 0
        Me.CFDRadioButton.TabStop = True
        Me.CFDRadioButton.Text = "Yes, CFD"
        Me.CFDRadioButton.UseVisualStyleBackColor = True
        '
        'NonCFDRadioButton
        '
        Me.NonCFDRadioButton.AutoSize = True
        Me.NonCFDRadioButton.Location = New System.Drawing.Point(106, 3)
        Me.NonCFDRadioButton.Name = "NonCFDRadioButton"
        Me.NonCFDRadioButton.Size = New System.Drawing.Size(89, 17)
        Me.NonCFDRadioButton.TabIndex = 0
        Me.NonCFDRadioButton.TabStop = True
        Me.NonCFDRadioButton.Text = "No, Non-CFD"
        Me.NonCFDRadioButton.UseVisualStyleBackColor = True
        '
        'wizCFD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.NonCFDRadioButton)
        Me.Controls.Add(Me.CFDRadioButton)
        Me.Name = "wizCFD"
        Me.Size = New System.Drawing.Size(198, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CFDRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents NonCFDRadioButton As System.Windows.Forms.RadioButton


End Class
