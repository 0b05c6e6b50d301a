<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formParaview
    Inherits ControlTemplate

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.FileTextBox = New ElectroFlo.MyTextbox
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.ExportButton = New System.Windows.Forms.Button
        Me.ParaviewButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "VTK File"
        '
        'FileTextBox
        '
        Me.FileTextBox.Location = New System.Drawing.Point(19, 38)
        Me.FileTextBox.Name = "FileTextBox"
        Me.FileTextBox.Size = New System.Drawing.Size(200, 20)
        Me.FileTextBox.TabIndex = 1
        '
        'BrowseButton
        '
        Me.BrowseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BrowseButton.Location = New System.Drawing.Point(225, 36)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(30, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "..."
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ExportButton.Location = New System.Drawing.Point(19, 70)
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Size = New System.Drawing.Size(115, 27)
        Me.ExportButton.TabIndex = 3
        Me.ExportButton.Text = "Write VTK File"
        Me.ExportButton.UseVisualStyleBackColor = False
        '
        'ParaviewButton
        '
        Me.ParaviewButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ParaviewButton.Location = New System.Drawing.Point(140, 70)
        Me.ParaviewButton.Name = "ParaviewButton"
        Me.ParaviewButton.Size = New System.Drawing.Size(115, 27)
        Me.ParaviewButton.TabIndex = 4
        Me.ParaviewButton.Text = "Open in ParaView"
        Me.ParaviewButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(98, 110)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "VTK Files (*.vtk)|*.vtk"
        '
        'formParaview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ParaviewButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.BrowseButton)
        Me.Controls.Add(Me.FileTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formParaview"
        Me.Size = New System.Drawing.Size(290, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FileTextBox As ElectroFlo.MyTextbox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents ParaviewButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
