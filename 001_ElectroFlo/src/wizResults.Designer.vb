<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizResults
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
        Me.ResultsButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ResultsButton
        '
        Me.ResultsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResultsButton.Location = New System.Drawing.Point(0, 0)
        Me.ResultsButton.Name = "ResultsButton"
        Me.ResultsButton.Size = New System.Drawing.Size(130, 27)
        Me.ResultsButton.TabIndex = 0
        Me.ResultsButton.Text = "Display Results"
        Me.ResultsButton.UseVisualStyleBackColor = False
        '
        'wizResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.ResultsButton)
        Me.Name = "wizResults"
        Me.Size = New System.Drawing.Size(130, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ResultsButton As System.Windows.Forms.Button
End Class
