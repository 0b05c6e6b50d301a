<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListViewFilter
    Inherits System.Windows.Forms.Form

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
        Me.FilterButton = New System.Windows.Forms.Button()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me.ContainsRadioButton = New System.Windows.Forms.RadioButton()
        Me.StartsWithRadioButton = New System.Windows.Forms.RadioButton()
        Me.EndsWithRadioButton = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'FilterButton
        '
        Me.FilterButton.Location = New System.Drawing.Point(12, 38)
        Me.FilterButton.Name = "FilterButton"
        Me.FilterButton.Size = New System.Drawing.Size(100, 23)
        Me.FilterButton.TabIndex = 0
        Me.FilterButton.Text = "Filter"
        Me.FilterButton.UseVisualStyleBackColor = True
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(12, 12)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(100, 20)
        Me.NameTextBox.TabIndex = 1
        '
        'ContainsRadioButton
        '
        Me.ContainsRadioButton.AutoSize = True
        Me.ContainsRadioButton.Checked = True
        Me.ContainsRadioButton.Location = New System.Drawing.Point(136, 3)
        Me.ContainsRadioButton.Name = "ContainsRadioButton"
        Me.ContainsRadioButton.Size = New System.Drawing.Size(66, 17)
        Me.ContainsRadioButton.TabIndex = 2
        Me.ContainsRadioButton.TabStop = True
        Me.ContainsRadioButton.Text = "Contains"
        Me.ContainsRadioButton.UseVisualStyleBackColor = True
        '
        'StartsWithRadioButton
        '
        Me.StartsWithRadioButton.AutoSize = True
        Me.StartsWithRadioButton.Location = New System.Drawing.Point(136, 26)
        Me.StartsWithRadioButton.Name = "StartsWithRadioButton"
        Me.StartsWithRadioButton.Size = New System.Drawing.Size(77, 17)
        Me.StartsWithRadioButton.TabIndex = 2
        Me.StartsWithRadioButton.Text = "Starts With"
        Me.StartsWithRadioButton.UseVisualStyleBackColor = True
        '
        'EndsWithRadioButton
        '
        Me.EndsWithRadioButton.AutoSize = True
        Me.EndsWithRadioButton.Location = New System.Drawing.Point(136, 49)
        Me.EndsWithRadioButton.Name = "EndsWithRadioButton"
        Me.EndsWithRadioButton.Size = New System.Drawing.Size(74, 17)
        Me.EndsWithRadioButton.TabIndex = 2
        Me.EndsWithRadioButton.Text = "Ends With"
        Me.EndsWithRadioButton.UseVisualStyleBackColor = True
        '
        'frmListViewFilter
        '
        Me.AcceptButton = Me.FilterButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(218, 71)
        Me.Controls.Add(Me.EndsWithRadioButton)
        Me.Controls.Add(Me.StartsWithRadioButton)
        Me.Controls.Add(Me.ContainsRadioButton)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.FilterButton)
        Me.Name = "frmListViewFilter"
        Me.Text = "frmListViewFilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ContainsRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents StartsWithRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents EndsWithRadioButton As System.Windows.Forms.RadioButton
End Class
