<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formLayer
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
        Me.cboBoard = New System.Windows.Forms.ComboBox
        Me.chkSpecifyDim = New System.Windows.Forms.CheckBox
        Me.chkIncludeLayers = New System.Windows.Forms.CheckBox
        Me.chkTopIsLayer = New System.Windows.Forms.CheckBox
        Me.chkRecreateMat = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLayers = New System.Windows.Forms.TextBox
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Board"
        '
        'cboBoard
        '
        Me.cboBoard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBoard.FormattingEnabled = True
        Me.cboBoard.Location = New System.Drawing.Point(100, 12)
        Me.cboBoard.Name = "cboBoard"
        Me.cboBoard.Size = New System.Drawing.Size(175, 21)
        Me.cboBoard.TabIndex = 1
        '
        'chkSpecifyDim
        '
        Me.chkSpecifyDim.AutoSize = True
        Me.chkSpecifyDim.Location = New System.Drawing.Point(12, 42)
        Me.chkSpecifyDim.Name = "chkSpecifyDim"
        Me.chkSpecifyDim.Size = New System.Drawing.Size(200, 17)
        Me.chkSpecifyDim.TabIndex = 2
        Me.chkSpecifyDim.Text = "Specify layer positions (Amin)"
        Me.chkSpecifyDim.UseVisualStyleBackColor = True
        '
        'chkIncludeLayers
        '
        Me.chkIncludeLayers.AutoSize = True
        Me.chkIncludeLayers.Location = New System.Drawing.Point(12, 65)
        Me.chkIncludeLayers.Name = "chkIncludeLayers"
        Me.chkIncludeLayers.Size = New System.Drawing.Size(188, 17)
        Me.chkIncludeLayers.TabIndex = 3
        Me.chkIncludeLayers.Text = "Model each layer as a cuboid"
        Me.chkIncludeLayers.UseVisualStyleBackColor = True
        '
        'chkTopIsLayer
        '
        Me.chkTopIsLayer.AutoSize = True
        Me.chkTopIsLayer.Location = New System.Drawing.Point(12, 88)
        Me.chkTopIsLayer.Name = "chkTopIsLayer"
        Me.chkTopIsLayer.Size = New System.Drawing.Size(182, 17)
        Me.chkTopIsLayer.TabIndex = 4
        Me.chkTopIsLayer.Text = "First layer at top of board"
        Me.chkTopIsLayer.UseVisualStyleBackColor = True
        '
        'chkRecreateMat
        '
        Me.chkRecreateMat.AutoSize = True
        Me.chkRecreateMat.Location = New System.Drawing.Point(12, 111)
        Me.chkRecreateMat.Name = "chkRecreateMat"
        Me.chkRecreateMat.Size = New System.Drawing.Size(194, 17)
        Me.chkRecreateMat.TabIndex = 5
        Me.chkRecreateMat.Text = "Recreate material at each run"
        Me.chkRecreateMat.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Layers [thickness oz inOz amin material]"
        '
        'txtLayers
        '
        Me.txtLayers.Location = New System.Drawing.Point(12, 158)
        Me.txtLayers.Name = "txtLayers"
        Me.txtLayers.Size = New System.Drawing.Size(265, 20)
        Me.txtLayers.TabIndex = 7
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(49, 195)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 8
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(165, 195)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'formLayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ApplyButton)
        Me.Controls.Add(Me.txtLayers)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkRecreateMat)
        Me.Controls.Add(Me.chkTopIsLayer)
        Me.Controls.Add(Me.chkIncludeLayers)
        Me.Controls.Add(Me.chkSpecifyDim)
        Me.Controls.Add(Me.cboBoard)
        Me.Controls.Add(Me.Label1)
        Me.Name = "formLayer"
        Me.Size = New System.Drawing.Size(290, 235)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend Label1 As System.Windows.Forms.Label
    Friend WithEvents cboBoard As System.Windows.Forms.ComboBox
    Friend WithEvents chkSpecifyDim As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLayers As System.Windows.Forms.CheckBox
    Friend WithEvents chkTopIsLayer As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecreateMat As System.Windows.Forms.CheckBox
    Friend Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLayers As System.Windows.Forms.TextBox
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

End Class
