<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formColorKey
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
        Me.picbox = New System.Windows.Forms.PictureBox()
        Me.HideButton = New System.Windows.Forms.Button()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picbox
        '
        Me.picbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picbox.Location = New System.Drawing.Point(0, 0)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(169, 43)
        Me.picbox.TabIndex = 0
        Me.picbox.TabStop = False
        '
        'HideButton
        '
        Me.HideButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.HideButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HideButton.Location = New System.Drawing.Point(1, 23)
        Me.HideButton.Margin = New System.Windows.Forms.Padding(0)
        Me.HideButton.Name = "HideButton"
        Me.HideButton.Size = New System.Drawing.Size(75, 20)
        Me.HideButton.TabIndex = 1
        Me.HideButton.Text = "Hide"
        Me.HideButton.UseVisualStyleBackColor = False
        '
        'formColorKey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(169, 43)
        Me.ControlBox = False
        Me.Controls.Add(Me.HideButton)
        Me.Controls.Add(Me.picbox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formColorKey"
        Me.Text = "Color Key"
        Me.TopMost = True
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picbox As System.Windows.Forms.PictureBox
    Friend WithEvents HideButton As System.Windows.Forms.Button
End Class
