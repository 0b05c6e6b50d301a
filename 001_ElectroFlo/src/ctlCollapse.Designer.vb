<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCollapse
    Inherits System.Windows.Forms.Panel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlCollapse))
        Me.DocumentCaption = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.DocumentCaption.SuspendLayout()
        Me.SuspendLayout()
        '
        'DocumentCaption
        '
        Me.DocumentCaption.BackColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.DocumentCaption.Controls.Add(Me.Button1)
        Me.DocumentCaption.Controls.Add(Me.Label1)
        Me.DocumentCaption.Dock = System.Windows.Forms.DockStyle.Top
        Me.DocumentCaption.Location = New System.Drawing.Point(0, 0)
        Me.DocumentCaption.Name = "DocumentCaption"
        Me.DocumentCaption.Padding = New System.Windows.Forms.Padding(1)
        Me.DocumentCaption.Size = New System.Drawing.Size(221, 21)
        Me.DocumentCaption.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSteelBlue
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(188, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 19)
        Me.Button1.TabIndex = 1
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(10, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Music Archive"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ArrowUp.gif")
        Me.ImageList1.Images.SetKeyName(1, "ArrowDown.gif")
        '
        'ctlCollapse
        '
        Me.AllowDrop = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.DocumentCaption)
        Me.Dock = System.Windows.Forms.DockStyle.Top
        Me.Size = New System.Drawing.Size(221, 116)
        Me.DocumentCaption.ResumeLayout(False)
        Me.DocumentCaption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DocumentCaption As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
