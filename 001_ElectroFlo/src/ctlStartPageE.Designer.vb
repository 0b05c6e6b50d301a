<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlStartPageE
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
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.lstTrainingExs = New System.Windows.Forms.ListView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lstExampleModels = New System.Windows.Forms.ListView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lblOpenModel = New System.Windows.Forms.LinkLabel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblCreateModel = New System.Windows.Forms.LinkLabel
        Me.lstRecentFiles = New System.Windows.Forms.ListView
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(26, 26)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(117, 15)
        Me.LinkLabel1.TabIndex = 1
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Online User Manual"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(291, 596)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Getting Started"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lstTrainingExs)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 205)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(279, 270)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Training"
        '
        'lstTrainingExs
        '
        Me.lstTrainingExs.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstTrainingExs.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lstTrainingExs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstTrainingExs.Location = New System.Drawing.Point(6, 25)
        Me.lstTrainingExs.MultiSelect = False
        Me.lstTrainingExs.Name = "lstTrainingExs"
        Me.lstTrainingExs.Size = New System.Drawing.Size(257, 245)
        Me.lstTrainingExs.TabIndex = 0
        Me.lstTrainingExs.UseCompatibleStateImageBehavior = False
        Me.lstTrainingExs.View = System.Windows.Forms.View.SmallIcon
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstExampleModels)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 44)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(279, 166)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Video Tutorials"
        '
        'lstExampleModels
        '
        Me.lstExampleModels.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstExampleModels.Alignment = System.Windows.Forms.ListViewAlignment.Left
        Me.lstExampleModels.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstExampleModels.Location = New System.Drawing.Point(6, 25)
        Me.lstExampleModels.MultiSelect = False
        Me.lstExampleModels.Name = "lstExampleModels"
        Me.lstExampleModels.Size = New System.Drawing.Size(257, 130)
        Me.lstExampleModels.TabIndex = 0
        Me.lstExampleModels.UseCompatibleStateImageBehavior = False
        Me.lstExampleModels.View = System.Windows.Forms.View.SmallIcon
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.lstRecentFiles)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(300, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(473, 596)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Recent Models"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.lblOpenModel)
        Me.GroupBox4.Location = New System.Drawing.Point(230, 400)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(185, 75)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Open Existing"
        '
        'lblOpenModel
        '
        Me.lblOpenModel.AutoSize = True
        Me.lblOpenModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenModel.Location = New System.Drawing.Point(6, 23)
        Me.lblOpenModel.Name = "lblOpenModel"
        Me.lblOpenModel.Size = New System.Drawing.Size(75, 15)
        Me.lblOpenModel.TabIndex = 1
        Me.lblOpenModel.TabStop = True
        Me.lblOpenModel.Text = "Open Model"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.lblCreateModel)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 400)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(218, 75)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Create New"
        '
        'lblCreateModel
        '
        Me.lblCreateModel.AutoSize = True
        Me.lblCreateModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateModel.Location = New System.Drawing.Point(6, 23)
        Me.lblCreateModel.Name = "lblCreateModel"
        Me.lblCreateModel.Size = New System.Drawing.Size(81, 15)
        Me.lblCreateModel.TabIndex = 1
        Me.lblCreateModel.TabStop = True
        Me.lblCreateModel.Text = "Create Model"
        '
        'lstRecentFiles
        '
        Me.lstRecentFiles.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstRecentFiles.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRecentFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstRecentFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRecentFiles.Location = New System.Drawing.Point(6, 19)
        Me.lstRecentFiles.MultiSelect = False
        Me.lstRecentFiles.Name = "lstRecentFiles"
        Me.lstRecentFiles.Size = New System.Drawing.Size(461, 375)
        Me.lstRecentFiles.TabIndex = 0
        Me.lstRecentFiles.UseCompatibleStateImageBehavior = False
        Me.lstRecentFiles.View = System.Windows.Forms.View.List
        '
        'ctlStartPageE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctlStartPageE"
        Me.Size = New System.Drawing.Size(776, 806)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstRecentFiles As System.Windows.Forms.ListView
    Friend WithEvents lblCreateModel As System.Windows.Forms.LinkLabel
    Friend WithEvents lblOpenModel As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lstExampleModels As System.Windows.Forms.ListView
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lstTrainingExs As System.Windows.Forms.ListView

End Class
