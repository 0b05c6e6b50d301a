<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FoRMRAD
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
        Me.NumSurfLabel = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.CalcButton = New System.Windows.Forms.Button()
        Me.EmissGroupBox = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SurfacesTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EmissTextBox = New ElectroFlo.MyTextbox()
        Me.EmissButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.EmissGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.Text = "Radiation surfaces:"
        Me.Label1.Name = "Label1"
        '
        'NumSurfLabel
        '
        Me.NumSurfLabel.AutoSize = True
        Me.NumSurfLabel.Location = New System.Drawing.Point(140, 15)
        Me.NumSurfLabel.Size = New System.Drawing.Size(10, 13)
        Me.NumSurfLabel.Text = "0"
        Me.NumSurfLabel.Name = "NumSurfLabel"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(20, 40)
        Me.ResetButton.Size = New System.Drawing.Size(120, 27)
        Me.ResetButton.Text = "Reset Surfaces"
        Me.ResetButton.UseVisualStyleBackColor = False
        Me.ResetButton.Name = "ResetButton"
        '
        'CalcButton
        '
        Me.CalcButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CalcButton.Location = New System.Drawing.Point(150, 40)
        Me.CalcButton.Size = New System.Drawing.Size(120, 27)
        Me.CalcButton.Text = "Calculate Viewfactors"
        Me.CalcButton.UseVisualStyleBackColor = False
        Me.CalcButton.Name = "CalcButton"
        '
        'EmissGroupBox
        '
        Me.EmissGroupBox.Controls.Add(Me.Label2)
        Me.EmissGroupBox.Controls.Add(Me.SurfacesTextBox)
        Me.EmissGroupBox.Controls.Add(Me.Label3)
        Me.EmissGroupBox.Controls.Add(Me.EmissTextBox)
        Me.EmissGroupBox.Controls.Add(Me.EmissButton)
        Me.EmissGroupBox.Location = New System.Drawing.Point(20, 80)
        Me.EmissGroupBox.Size = New System.Drawing.Size(250, 110)
        Me.EmissGroupBox.TabStop = False
        Me.EmissGroupBox.Text = "Surface Emissivity"
        Me.EmissGroupBox.Name = "EmissGroupBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 22)
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.Text = "Surfaces (e.g. 3, 7)"
        Me.Label2.Name = "Label2"
        '
        'SurfacesTextBox
        '
        Me.SurfacesTextBox.Location = New System.Drawing.Point(120, 19)
        Me.SurfacesTextBox.Size = New System.Drawing.Size(120, 20)
        Me.SurfacesTextBox.Name = "SurfacesTextBox"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 48)
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.Text = "Emissivity"
        Me.Label3.Name = "Label3"
        '
        'EmissTextBox
        '
        Me.EmissTextBox.Location = New System.Drawing.Point(120, 45)
        Me.EmissTextBox.Size = New System.Drawing.Size(120, 20)
        Me.EmissTextBox.Name = "EmissTextBox"
        '
        'EmissButton
        '
        Me.EmissButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.EmissButton.Location = New System.Drawing.Point(75, 74)
        Me.EmissButton.Size = New System.Drawing.Size(93, 27)
        Me.EmissButton.Text = "Apply"
        Me.EmissButton.UseVisualStyleBackColor = False
        Me.EmissButton.Name = "EmissButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(98, 200)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'FoRMRAD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumSurfLabel)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.CalcButton)
        Me.Controls.Add(Me.EmissGroupBox)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "FoRMRAD"
        Me.EmissGroupBox.ResumeLayout(False)
        Me.EmissGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumSurfLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents CalcButton As System.Windows.Forms.Button
    Friend WithEvents EmissGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SurfacesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EmissTextBox As ElectroFlo.MyTextbox
    Friend WithEvents EmissButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
