<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formRadRst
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
        Me.RadMinTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel1 = New GlbUtilityE.UnitLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RadMaxTextBox = New ElectroFlo.MyTextbox()
        Me.UnitLabel2 = New GlbUtilityE.UnitLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumSurfLabel = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 18)
        Me.Label1.Size = New System.Drawing.Size(124, 13)
        Me.Label1.Text = "Minimum surface size"
        Me.Label1.Name = "Label1"
        '
        'RadMinTextBox
        '
        Me.RadMinTextBox.Location = New System.Drawing.Point(150, 15)
        Me.RadMinTextBox.Size = New System.Drawing.Size(82, 20)
        Me.RadMinTextBox.Name = "RadMinTextBox"
        '
        'UnitLabel1
        '
        Me.UnitLabel1.AutoSize = True
        Me.UnitLabel1.Location = New System.Drawing.Point(236, 18)
        Me.UnitLabel1.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel1.Text = "Meters"
        Me.UnitLabel1.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel1.Name = "UnitLabel1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 44)
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.Text = "Maximum surface size"
        Me.Label2.Name = "Label2"
        '
        'RadMaxTextBox
        '
        Me.RadMaxTextBox.Location = New System.Drawing.Point(150, 41)
        Me.RadMaxTextBox.Size = New System.Drawing.Size(82, 20)
        Me.RadMaxTextBox.Name = "RadMaxTextBox"
        '
        'UnitLabel2
        '
        Me.UnitLabel2.AutoSize = True
        Me.UnitLabel2.Location = New System.Drawing.Point(236, 44)
        Me.UnitLabel2.Size = New System.Drawing.Size(39, 13)
        Me.UnitLabel2.Text = "Meters"
        Me.UnitLabel2.unitType = GlbUnitE.EnumUnitE.Length
        Me.UnitLabel2.Name = "UnitLabel2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 72)
        Me.Label3.Size = New System.Drawing.Size(118, 13)
        Me.Label3.Text = "Radiation surfaces:"
        Me.Label3.Name = "Label3"
        '
        'NumSurfLabel
        '
        Me.NumSurfLabel.AutoSize = True
        Me.NumSurfLabel.Location = New System.Drawing.Point(150, 72)
        Me.NumSurfLabel.Size = New System.Drawing.Size(10, 13)
        Me.NumSurfLabel.Text = "0"
        Me.NumSurfLabel.Name = "NumSurfLabel"
        '
        'ResetButton
        '
        Me.ResetButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResetButton.Location = New System.Drawing.Point(45, 98)
        Me.ResetButton.Size = New System.Drawing.Size(93, 27)
        Me.ResetButton.Text = "Reset Surfaces"
        Me.ResetButton.UseVisualStyleBackColor = False
        Me.ResetButton.Name = "ResetButton"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 98)
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        Me.CloseButton.Name = "CloseButton"
        '
        'formRadRst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RadMinTextBox)
        Me.Controls.Add(Me.UnitLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RadMaxTextBox)
        Me.Controls.Add(Me.UnitLabel2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.NumSurfLabel)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "formRadRst"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RadMinTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel1 As GlbUtilityE.UnitLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RadMaxTextBox As ElectroFlo.MyTextbox
    Friend UnitLabel2 As GlbUtilityE.UnitLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NumSurfLabel As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
