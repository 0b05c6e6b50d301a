<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCmd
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
        Me.CmdDisplayRichTextBox = New System.Windows.Forms.RichTextBox()
        Me.CommandTextBox = New ElectroFlo.MyTextbox()
        Me.ResizeButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CmdDisplayRichTextBox
        '
        Me.CmdDisplayRichTextBox.BackColor = System.Drawing.Color.Black
        Me.CmdDisplayRichTextBox.Location = New System.Drawing.Point(0, 4)
        Me.CmdDisplayRichTextBox.Name = "CmdDisplayRichTextBox"
        Me.CmdDisplayRichTextBox.ReadOnly = True
        Me.CmdDisplayRichTextBox.Size = New System.Drawing.Size(692, 20)
        Me.CmdDisplayRichTextBox.TabIndex = 55
        Me.CmdDisplayRichTextBox.Text = ""
        '
        'CommandTextBox
        '
        Me.CommandTextBox.BackColor = System.Drawing.Color.White
        Me.CommandTextBox.Location = New System.Drawing.Point(0, 22)
        Me.CommandTextBox.Multiline = True
        Me.CommandTextBox.Name = "CommandTextBox"
        Me.CommandTextBox.Size = New System.Drawing.Size(692, 20)
        Me.CommandTextBox.TabIndex = 48
        '
        'ResizeButton
        '
        Me.ResizeButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ResizeButton.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.ResizeButton.Location = New System.Drawing.Point(0, 0)
        Me.ResizeButton.Name = "ResizeButton"
        Me.ResizeButton.Size = New System.Drawing.Size(692, 4)
        Me.ResizeButton.TabIndex = 56
        Me.ResizeButton.Text = "Button1"
        Me.ResizeButton.UseVisualStyleBackColor = False
        '
        'frmCmd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 42)
        Me.Controls.Add(Me.ResizeButton)
        Me.Controls.Add(Me.CommandTextBox)
        Me.Controls.Add(Me.CmdDisplayRichTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmCmd"
        Me.Text = "frmCmd"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdDisplayRichTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents CommandTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ResizeButton As System.Windows.Forms.Button
End Class
