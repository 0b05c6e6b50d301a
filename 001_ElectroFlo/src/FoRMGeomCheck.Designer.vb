<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMGeomCheck
    Inherits ControlTemplate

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.ZeroBlocksButton = New System.Windows.Forms.Button
        Me.UnusedBCsButton = New System.Windows.Forms.Button
        Me.CleanUpButton = New System.Windows.Forms.Button
        Me.SummaryButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Model checks and clean-up"
        '
        'ZeroBlocksButton
        '
        Me.ZeroBlocksButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ZeroBlocksButton.Location = New System.Drawing.Point(12, 35)
        Me.ZeroBlocksButton.Name = "ZeroBlocksButton"
        Me.ZeroBlocksButton.Size = New System.Drawing.Size(265, 27)
        Me.ZeroBlocksButton.TabIndex = 1
        Me.ZeroBlocksButton.Text = "Delete Zero-Thickness Blocks"
        Me.ZeroBlocksButton.UseVisualStyleBackColor = False
        '
        'UnusedBCsButton
        '
        Me.UnusedBCsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.UnusedBCsButton.Location = New System.Drawing.Point(12, 68)
        Me.UnusedBCsButton.Name = "UnusedBCsButton"
        Me.UnusedBCsButton.Size = New System.Drawing.Size(265, 27)
        Me.UnusedBCsButton.TabIndex = 2
        Me.UnusedBCsButton.Text = "Delete Unused BCs"
        Me.UnusedBCsButton.UseVisualStyleBackColor = False
        '
        'CleanUpButton
        '
        Me.CleanUpButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CleanUpButton.Location = New System.Drawing.Point(12, 101)
        Me.CleanUpButton.Name = "CleanUpButton"
        Me.CleanUpButton.Size = New System.Drawing.Size(265, 27)
        Me.CleanUpButton.TabIndex = 3
        Me.CleanUpButton.Text = "Clean Up Model"
        Me.CleanUpButton.UseVisualStyleBackColor = False
        '
        'SummaryButton
        '
        Me.SummaryButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SummaryButton.Location = New System.Drawing.Point(12, 134)
        Me.SummaryButton.Name = "SummaryButton"
        Me.SummaryButton.Size = New System.Drawing.Size(265, 27)
        Me.SummaryButton.TabIndex = 4
        Me.SummaryButton.Text = "Model Summary"
        Me.SummaryButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 175)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'FoRMGeomCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SummaryButton)
        Me.Controls.Add(Me.CleanUpButton)
        Me.Controls.Add(Me.UnusedBCsButton)
        Me.Controls.Add(Me.ZeroBlocksButton)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FoRMGeomCheck"
        Me.Size = New System.Drawing.Size(290, 215)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents ZeroBlocksButton As System.Windows.Forms.Button
    Friend WithEvents UnusedBCsButton As System.Windows.Forms.Button
    Friend WithEvents CleanUpButton As System.Windows.Forms.Button
    Friend WithEvents SummaryButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
