<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formPlaneCheck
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboDir = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PlaneTextBox = New System.Windows.Forms.TextBox
        Me.CheckButton = New System.Windows.Forms.Button
        Me.AllButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Super elements crossing a mesh plane"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Direction"
        '
        'cboDir
        '
        Me.cboDir.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDir.FormattingEnabled = True
        Me.cboDir.Items.AddRange(New Object() {"X", "Y", "Z"})
        Me.cboDir.Location = New System.Drawing.Point(150, 35)
        Me.cboDir.Name = "cboDir"
        Me.cboDir.Size = New System.Drawing.Size(60, 21)
        Me.cboDir.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Plane Index"
        '
        'PlaneTextBox
        '
        Me.PlaneTextBox.Location = New System.Drawing.Point(150, 61)
        Me.PlaneTextBox.Name = "PlaneTextBox"
        Me.PlaneTextBox.Size = New System.Drawing.Size(60, 20)
        Me.PlaneTextBox.TabIndex = 4
        '
        'CheckButton
        '
        Me.CheckButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CheckButton.Location = New System.Drawing.Point(12, 100)
        Me.CheckButton.Name = "CheckButton"
        Me.CheckButton.Size = New System.Drawing.Size(85, 27)
        Me.CheckButton.TabIndex = 5
        Me.CheckButton.Text = "Draw Plane"
        Me.CheckButton.UseVisualStyleBackColor = False
        '
        'AllButton
        '
        Me.AllButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AllButton.Location = New System.Drawing.Point(102, 100)
        Me.AllButton.Name = "AllButton"
        Me.AllButton.Size = New System.Drawing.Size(85, 27)
        Me.AllButton.TabIndex = 6
        Me.AllButton.Text = "Draw All"
        Me.AllButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(192, 100)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(85, 27)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formPlaneCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.AllButton)
        Me.Controls.Add(Me.CheckButton)
        Me.Controls.Add(Me.PlaneTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formPlaneCheck"
        Me.Size = New System.Drawing.Size(290, 140)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDir As System.Windows.Forms.ComboBox
    Friend Label3 As System.Windows.Forms.Label
    Friend WithEvents PlaneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CheckButton As System.Windows.Forms.Button
    Friend WithEvents AllButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
