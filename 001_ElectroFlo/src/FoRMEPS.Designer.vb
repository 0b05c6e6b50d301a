<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMEPS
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MatListBox = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EmissivityTextBox = New ElectroFlo.MyTextbox()
        Me.ApplyButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 10)
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.Text = "Model materials"
        Me.Label1.Name = "Label1"
        '
        'MatListBox
        '
        Me.MatListBox.FormattingEnabled = True
        Me.MatListBox.Location = New System.Drawing.Point(20, 28)
        Me.MatListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.MatListBox.Size = New System.Drawing.Size(250, 134)
        Me.MatListBox.Name = "MatListBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 173)
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.Text = "Emissivity"
        Me.Label2.Name = "Label2"
        '
        'EmissivityTextBox
        '
        Me.EmissivityTextBox.Location = New System.Drawing.Point(100, 170)
        Me.EmissivityTextBox.Size = New System.Drawing.Size(82, 20)
        Me.EmissivityTextBox.Name = "EmissivityTextBox"
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(45, 200)
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        Me.ApplyButton.Name = "ApplyButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 200)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'FoRMEPS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MatListBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EmissivityTextBox)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "FoRMEPS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MatListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EmissivityTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
