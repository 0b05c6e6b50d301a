<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formMat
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
        Me.Cbomat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RhoTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CpTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.KTextBox = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EmissivityTextBox = New System.Windows.Forms.TextBox()
        Me.ColorLabel = New System.Windows.Forms.Label()
        Me.ColorPicBox = New System.Windows.Forms.PictureBox()
        Me.AddButton = New System.Windows.Forms.Button()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        CType(Me.ColorPicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Material"
        '
        'Cbomat
        '
        Me.Cbomat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbomat.FormattingEnabled = True
        Me.Cbomat.Location = New System.Drawing.Point(100, 12)
        Me.Cbomat.Name = "Cbomat"
        Me.Cbomat.Size = New System.Drawing.Size(160, 21)
        Me.Cbomat.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Density"
        '
        'RhoTextBox
        '
        Me.RhoTextBox.Location = New System.Drawing.Point(100, 45)
        Me.RhoTextBox.Name = "RhoTextBox"
        Me.RhoTextBox.ReadOnly = True
        Me.RhoTextBox.Size = New System.Drawing.Size(100, 20)
        Me.RhoTextBox.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Cp"
        '
        'CpTextBox
        '
        Me.CpTextBox.Location = New System.Drawing.Point(100, 71)
        Me.CpTextBox.Name = "CpTextBox"
        Me.CpTextBox.ReadOnly = True
        Me.CpTextBox.Size = New System.Drawing.Size(100, 20)
        Me.CpTextBox.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "K"
        '
        'KTextBox
        '
        Me.KTextBox.Location = New System.Drawing.Point(100, 97)
        Me.KTextBox.Name = "KTextBox"
        Me.KTextBox.ReadOnly = True
        Me.KTextBox.Size = New System.Drawing.Size(100, 20)
        Me.KTextBox.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 126)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Emissivity"
        '
        'EmissivityTextBox
        '
        Me.EmissivityTextBox.Location = New System.Drawing.Point(100, 123)
        Me.EmissivityTextBox.Name = "EmissivityTextBox"
        Me.EmissivityTextBox.ReadOnly = True
        Me.EmissivityTextBox.Size = New System.Drawing.Size(100, 20)
        Me.EmissivityTextBox.TabIndex = 9
        '
        'ColorLabel
        '
        Me.ColorLabel.AutoSize = True
        Me.ColorLabel.Location = New System.Drawing.Point(20, 152)
        Me.ColorLabel.Name = "ColorLabel"
        Me.ColorLabel.Size = New System.Drawing.Size(31, 13)
        Me.ColorLabel.TabIndex = 10
        Me.ColorLabel.Text = "Color"
        '
        'ColorPicBox
        '
        Me.ColorPicBox.BackColor = System.Drawing.Color.White
        Me.ColorPicBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColorPicBox.Location = New System.Drawing.Point(100, 149)
        Me.ColorPicBox.Name = "ColorPicBox"
        Me.ColorPicBox.Size = New System.Drawing.Size(100, 18)
        Me.ColorPicBox.TabIndex = 11
        Me.ColorPicBox.TabStop = False
        '
        'AddButton
        '
        Me.AddButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AddButton.Location = New System.Drawing.Point(20, 183)
        Me.AddButton.Name = "AddButton"
        Me.AddButton.Size = New System.Drawing.Size(114, 27)
        Me.AddButton.TabIndex = 12
        Me.AddButton.Text = "Add to Model"
        Me.AddButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(140, 183)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(114, 27)
        Me.DeleteButton.TabIndex = 13
        Me.DeleteButton.Text = "Delete from Library"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(80, 216)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(114, 27)
        Me.CloseButton.TabIndex = 14
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formMat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cbomat)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.RhoTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CpTextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.KTextBox)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.EmissivityTextBox)
        Me.Controls.Add(Me.ColorLabel)
        Me.Controls.Add(Me.ColorPicBox)
        Me.Controls.Add(Me.AddButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Name = "formMat"
        CType(Me.ColorPicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbomat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RhoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CpTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents KTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents EmissivityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ColorLabel As System.Windows.Forms.Label
    Friend WithEvents ColorPicBox As System.Windows.Forms.PictureBox
    Friend WithEvents AddButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
