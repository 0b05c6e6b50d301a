<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class wizGravity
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.GravityComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(0, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gravity"
        '
        'GravityComboBox
        '
        Me.GravityComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GravityComboBox.FormattingEnabled = True
        Me.GravityComboBox.Items.AddRange(New Object() {"-Z", "+Z", "-Y", "+Y", "-X", "+X"})
        Me.GravityComboBox.Location = New System.Drawing.Point(55, 0)
        Me.GravityComboBox.Name = "GravityComboBox"
        Me.GravityComboBox.Size = New System.Drawing.Size(80, 21)
        Me.GravityComboBox.TabIndex = 1
        '
        'wizGravity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GravityComboBox)
        Me.Controls.Add(Me.Label1)
        Me.Name = "wizGravity"
        Me.Size = New System.Drawing.Size(135, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GravityComboBox As System.Windows.Forms.ComboBox
End Class
