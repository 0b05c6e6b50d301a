<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formExportMuSES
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
        Me.AspectTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.XmaxTextBox = New ElectroFlo.MyTextbox
        Me.Label3 = New System.Windows.Forms.Label
        Me.YmaxTextBox = New ElectroFlo.MyTextbox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ZmaxTextBox = New ElectroFlo.MyTextbox
        Me.ExportButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Max. Aspect Ratio"
        '
        'AspectTextBox
        '
        Me.AspectTextBox.Location = New System.Drawing.Point(140, 20)
        Me.AspectTextBox.Name = "AspectTextBox"
        Me.AspectTextBox.Size = New System.Drawing.Size(100, 20)
        Me.AspectTextBox.TabIndex = 1
        Me.AspectTextBox.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Max. X Distance"
        '
        'XmaxTextBox
        '
        Me.XmaxTextBox.Location = New System.Drawing.Point(140, 46)
        Me.XmaxTextBox.Name = "XmaxTextBox"
        Me.XmaxTextBox.Size = New System.Drawing.Size(100, 20)
        Me.XmaxTextBox.TabIndex = 3
        Me.XmaxTextBox.Text = "1000000"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Max. Y Distance"
        '
        'YmaxTextBox
        '
        Me.YmaxTextBox.Location = New System.Drawing.Point(140, 72)
        Me.YmaxTextBox.Name = "YmaxTextBox"
        Me.YmaxTextBox.Size = New System.Drawing.Size(100, 20)
        Me.YmaxTextBox.TabIndex = 5
        Me.YmaxTextBox.Text = "1000000"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Max. Z Distance"
        '
        'ZmaxTextBox
        '
        Me.ZmaxTextBox.Location = New System.Drawing.Point(140, 98)
        Me.ZmaxTextBox.Name = "ZmaxTextBox"
        Me.ZmaxTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ZmaxTextBox.TabIndex = 7
        Me.ZmaxTextBox.Text = "1000000"
        '
        'ExportButton
        '
        Me.ExportButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ExportButton.Location = New System.Drawing.Point(45, 135)
        Me.ExportButton.Name = "ExportButton"
        Me.ExportButton.Size = New System.Drawing.Size(93, 27)
        Me.ExportButton.TabIndex = 8
        Me.ExportButton.Text = "Export"
        Me.ExportButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 135)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formExportMuSES
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ExportButton)
        Me.Controls.Add(Me.ZmaxTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.YmaxTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.XmaxTextBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.AspectTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formExportMuSES"
        Me.Size = New System.Drawing.Size(290, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AspectTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XmaxTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents YmaxTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ZmaxTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
