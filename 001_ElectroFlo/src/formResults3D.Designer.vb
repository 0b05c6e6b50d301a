<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formResults3D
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
        Me.cboObjType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboResType = New System.Windows.Forms.ComboBox
        Me.DrawButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Results Per"
        '
        'cboObjType
        '
        Me.cboObjType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboObjType.FormattingEnabled = True
        Me.cboObjType.Items.AddRange(New Object() {"Block", "Solid", "Part", "Element"})
        Me.cboObjType.Location = New System.Drawing.Point(113, 17)
        Me.cboObjType.Name = "cboObjType"
        Me.cboObjType.Size = New System.Drawing.Size(140, 21)
        Me.cboObjType.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Result Type"
        '
        'cboResType
        '
        Me.cboResType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboResType.FormattingEnabled = True
        Me.cboResType.Items.AddRange(New Object() {"Maximum Temperature", "Minimum Temperature", "Average Temperature", "Total Power"})
        Me.cboResType.Location = New System.Drawing.Point(113, 50)
        Me.cboResType.Name = "cboResType"
        Me.cboResType.Size = New System.Drawing.Size(140, 21)
        Me.cboResType.TabIndex = 3
        '
        'DrawButton
        '
        Me.DrawButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DrawButton.Location = New System.Drawing.Point(45, 90)
        Me.DrawButton.Name = "DrawButton"
        Me.DrawButton.Size = New System.Drawing.Size(93, 27)
        Me.DrawButton.TabIndex = 4
        Me.DrawButton.Text = "Draw"
        Me.DrawButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(144, 90)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 5
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formResults3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.DrawButton)
        Me.Controls.Add(Me.cboResType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboObjType)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formResults3D"
        Me.Size = New System.Drawing.Size(290, 600)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboObjType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboResType As System.Windows.Forms.ComboBox
    Friend WithEvents DrawButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
