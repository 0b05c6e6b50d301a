<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlFlowBarPoint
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
        Me.rdbNew = New System.Windows.Forms.RadioButton
        Me.rdbExisting = New System.Windows.Forms.RadioButton
        Me.pnlNew = New System.Windows.Forms.Panel
        Me.pnlXYZ = New System.Windows.Forms.Panel
        Me.btnReset = New System.Windows.Forms.Button
        Me.txtZ = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtX = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtY = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlName = New System.Windows.Forms.Panel
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pnlInletOutlet = New System.Windows.Forms.Panel
        Me.chkInletOutlet = New System.Windows.Forms.CheckBox
        Me.pnlExisting = New System.Windows.Forms.Panel
        Me.cboExisting = New System.Windows.Forms.ComboBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.pnlNew.SuspendLayout()
        Me.pnlXYZ.SuspendLayout()
        Me.pnlName.SuspendLayout()
        Me.pnlInletOutlet.SuspendLayout()
        Me.pnlExisting.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'rdbNew
        '
        Me.rdbNew.AutoSize = True
        Me.rdbNew.Checked = True
        Me.rdbNew.Location = New System.Drawing.Point(22, 3)
        Me.rdbNew.Name = "rdbNew"
        Me.rdbNew.Size = New System.Drawing.Size(47, 17)
        Me.rdbNew.TabIndex = 0
        Me.rdbNew.TabStop = True
        Me.rdbNew.Text = "New"
        Me.rdbNew.UseVisualStyleBackColor = True
        '
        'rdbExisting
        '
        Me.rdbExisting.AutoSize = True
        Me.rdbExisting.Location = New System.Drawing.Point(111, 3)
        Me.rdbExisting.Name = "rdbExisting"
        Me.rdbExisting.Size = New System.Drawing.Size(61, 17)
        Me.rdbExisting.TabIndex = 0
        Me.rdbExisting.Text = "Existing"
        Me.rdbExisting.UseVisualStyleBackColor = True
        '
        'pnlNew
        '
        Me.pnlNew.AutoSize = True
        Me.pnlNew.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlNew.Controls.Add(Me.pnlXYZ)
        Me.pnlNew.Controls.Add(Me.pnlName)
        Me.pnlNew.Controls.Add(Me.pnlInletOutlet)
        Me.pnlNew.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNew.Location = New System.Drawing.Point(0, 28)
        Me.pnlNew.Name = "pnlNew"
        Me.pnlNew.Size = New System.Drawing.Size(236, 104)
        Me.pnlNew.TabIndex = 1
        '
        'pnlXYZ
        '
        Me.pnlXYZ.Controls.Add(Me.btnReset)
        Me.pnlXYZ.Controls.Add(Me.txtZ)
        Me.pnlXYZ.Controls.Add(Me.Label3)
        Me.pnlXYZ.Controls.Add(Me.txtX)
        Me.pnlXYZ.Controls.Add(Me.Label2)
        Me.pnlXYZ.Controls.Add(Me.txtY)
        Me.pnlXYZ.Controls.Add(Me.Label1)
        Me.pnlXYZ.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlXYZ.Location = New System.Drawing.Point(0, 53)
        Me.pnlXYZ.Name = "pnlXYZ"
        Me.pnlXYZ.Size = New System.Drawing.Size(236, 51)
        Me.pnlXYZ.TabIndex = 2
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(84, 28)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 20)
        Me.btnReset.TabIndex = 3
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'txtZ
        '
        Me.txtZ.Location = New System.Drawing.Point(171, 5)
        Me.txtZ.Name = "txtZ"
        Me.txtZ.Size = New System.Drawing.Size(45, 20)
        Me.txtZ.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(151, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Z"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(26, 5)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(45, 20)
        Me.txtX.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(79, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y"
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(99, 5)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(45, 20)
        Me.txtY.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "X"
        '
        'pnlName
        '
        Me.pnlName.Controls.Add(Me.txtName)
        Me.pnlName.Controls.Add(Me.Label4)
        Me.pnlName.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlName.Location = New System.Drawing.Point(0, 25)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(236, 28)
        Me.pnlName.TabIndex = 3
        Me.pnlName.Visible = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(62, 3)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(135, 20)
        Me.txtName.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Name"
        '
        'pnlInletOutlet
        '
        Me.pnlInletOutlet.Controls.Add(Me.chkInletOutlet)
        Me.pnlInletOutlet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInletOutlet.Location = New System.Drawing.Point(0, 0)
        Me.pnlInletOutlet.Name = "pnlInletOutlet"
        Me.pnlInletOutlet.Size = New System.Drawing.Size(236, 25)
        Me.pnlInletOutlet.TabIndex = 4
        '
        'chkInletOutlet
        '
        Me.chkInletOutlet.AutoSize = True
        Me.chkInletOutlet.Location = New System.Drawing.Point(54, 3)
        Me.chkInletOutlet.Name = "chkInletOutlet"
        Me.chkInletOutlet.Size = New System.Drawing.Size(85, 17)
        Me.chkInletOutlet.TabIndex = 0
        Me.chkInletOutlet.Text = "Inlet / Outlet"
        Me.chkInletOutlet.UseVisualStyleBackColor = True
        '
        'pnlExisting
        '
        Me.pnlExisting.Controls.Add(Me.cboExisting)
        Me.pnlExisting.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExisting.Location = New System.Drawing.Point(0, 132)
        Me.pnlExisting.Name = "pnlExisting"
        Me.pnlExisting.Size = New System.Drawing.Size(236, 33)
        Me.pnlExisting.TabIndex = 2
        Me.pnlExisting.Visible = False
        '
        'cboExisting
        '
        Me.cboExisting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExisting.FormattingEnabled = True
        Me.cboExisting.Location = New System.Drawing.Point(26, 3)
        Me.cboExisting.Name = "cboExisting"
        Me.cboExisting.Size = New System.Drawing.Size(183, 21)
        Me.cboExisting.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rdbExisting)
        Me.Panel3.Controls.Add(Me.rdbNew)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(236, 28)
        Me.Panel3.TabIndex = 3
        '
        'ctlFlowBarPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.pnlExisting)
        Me.Controls.Add(Me.pnlNew)
        Me.Controls.Add(Me.Panel3)
        Me.MinimumSize = New System.Drawing.Size(236, 0)
        Me.Name = "ctlFlowBarPoint"
        Me.Size = New System.Drawing.Size(236, 165)
        Me.pnlNew.ResumeLayout(False)
        Me.pnlXYZ.ResumeLayout(False)
        Me.pnlXYZ.PerformLayout()
        Me.pnlName.ResumeLayout(False)
        Me.pnlName.PerformLayout()
        Me.pnlInletOutlet.ResumeLayout(False)
        Me.pnlInletOutlet.PerformLayout()
        Me.pnlExisting.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdbNew As System.Windows.Forms.RadioButton
    Friend WithEvents rdbExisting As System.Windows.Forms.RadioButton
    Friend WithEvents pnlNew As System.Windows.Forms.Panel
    Friend WithEvents chkInletOutlet As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pnlXYZ As System.Windows.Forms.Panel
    Friend WithEvents pnlExisting As System.Windows.Forms.Panel
    Friend WithEvents cboExisting As System.Windows.Forms.ComboBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnlInletOutlet As System.Windows.Forms.Panel
    Friend WithEvents btnReset As System.Windows.Forms.Button

End Class
