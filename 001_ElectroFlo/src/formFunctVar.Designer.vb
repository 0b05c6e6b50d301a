<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFunctVar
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
        Me.components = New System.ComponentModel.Container
        Me.InverseFuncCheckBox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.DeleteButton = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnPaste = New System.Windows.Forms.Button
        Me.dgvFunctProps = New System.Windows.Forms.DataGridView
        Me.clmIV1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmIV2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmIV0 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmC0 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmC1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmC2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmC3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmC4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TypeGroupBox = New System.Windows.Forms.GroupBox
        Me.PicFnc1_4 = New System.Windows.Forms.PictureBox
        Me.PicFnc_0 = New System.Windows.Forms.PictureBox
        Me.PicFnc1_3 = New System.Windows.Forms.PictureBox
        Me.PicFnc0_4 = New System.Windows.Forms.PictureBox
        Me.PicFnc1_2 = New System.Windows.Forms.PictureBox
        Me.ExpRadioButton = New System.Windows.Forms.RadioButton
        Me.PicFnc1_1 = New System.Windows.Forms.PictureBox
        Me.SinRadioButton = New System.Windows.Forms.RadioButton
        Me.PicFnc1_0 = New System.Windows.Forms.PictureBox
        Me.PolyRadioButton = New System.Windows.Forms.RadioButton
        Me.PicFnc0_3 = New System.Windows.Forms.PictureBox
        Me.PicFnc_1 = New System.Windows.Forms.PictureBox
        Me.PicFnc0_0 = New System.Windows.Forms.PictureBox
        Me.PicFnc0_2 = New System.Windows.Forms.PictureBox
        Me.PicFnc_2 = New System.Windows.Forms.PictureBox
        Me.PicFnc_3 = New System.Windows.Forms.PictureBox
        Me.PicFnc0_1 = New System.Windows.Forms.PictureBox
        Me.PicFnc_4 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TempRadioButton = New System.Windows.Forms.RadioButton
        Me.TimeRadioButton = New System.Windows.Forms.RadioButton
        Me.ZRadioButton = New System.Windows.Forms.RadioButton
        Me.YRadioButton = New System.Windows.Forms.RadioButton
        Me.XRadioButton = New System.Windows.Forms.RadioButton
        Me.cbofunct = New System.Windows.Forms.ComboBox
        Me.ThermostatButton = New System.Windows.Forms.Button
        Me.PeriodicFuncCheckBox = New System.Windows.Forms.CheckBox
        Me.CreateButton = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkThermOn = New System.Windows.Forms.CheckBox
        Me.NameTextBox = New ElectroFlo.MyTextbox
        Me.CtlOWCinstall1 = New ElectroFlo.ctlOWCinstall
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvFunctProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TypeGroupBox.SuspendLayout()
        CType(Me.PicFnc1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc0_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc0_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc0_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc0_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc0_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicFnc_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'InverseFuncCheckBox
        '
        Me.InverseFuncCheckBox.AutoSize = True
        Me.InverseFuncCheckBox.Location = New System.Drawing.Point(292, 7)
        Me.InverseFuncCheckBox.Name = "InverseFuncCheckBox"
        Me.InverseFuncCheckBox.Size = New System.Drawing.Size(105, 17)
        Me.InverseFuncCheckBox.TabIndex = 74
        Me.InverseFuncCheckBox.Text = "Inverse Function"
        Me.InverseFuncCheckBox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Function List"
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(240, 37)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 80
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ApplyButton.Location = New System.Drawing.Point(91, 37)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 79
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.DeleteButton.Location = New System.Drawing.Point(322, 46)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(114, 20)
        Me.DeleteButton.TabIndex = 78
        Me.DeleteButton.Text = "Delete"
        Me.DeleteButton.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.btnPaste)
        Me.GroupBox1.Controls.Add(Me.dgvFunctProps)
        Me.GroupBox1.Controls.Add(Me.CtlOWCinstall1)
        Me.GroupBox1.Controls.Add(Me.TypeGroupBox)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 116)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(450, 427)
        Me.GroupBox1.TabIndex = 77
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Function Definition"
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(378, 185)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 90
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'dgvFunctProps
        '
        Me.dgvFunctProps.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFunctProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmIV1, Me.clmIV2, Me.clmIV0, Me.clmC0, Me.clmC1, Me.clmC2, Me.clmC3, Me.clmC4})
        Me.dgvFunctProps.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvFunctProps.Location = New System.Drawing.Point(14, 207)
        Me.dgvFunctProps.Name = "dgvFunctProps"
        Me.dgvFunctProps.RowHeadersWidth = 21
        Me.dgvFunctProps.Size = New System.Drawing.Size(424, 214)
        Me.dgvFunctProps.TabIndex = 89
        '
        'clmIV1
        '
        Me.clmIV1.HeaderText = "Temp1"
        Me.clmIV1.Name = "clmIV1"
        Me.clmIV1.Width = 50
        '
        'clmIV2
        '
        Me.clmIV2.HeaderText = "Temp2"
        Me.clmIV2.Name = "clmIV2"
        Me.clmIV2.Width = 50
        '
        'clmIV0
        '
        Me.clmIV0.HeaderText = "Tmp0"
        Me.clmIV0.Name = "clmIV0"
        Me.clmIV0.Width = 50
        '
        'clmC0
        '
        Me.clmC0.HeaderText = "C0"
        Me.clmC0.Name = "clmC0"
        Me.clmC0.Width = 50
        '
        'clmC1
        '
        Me.clmC1.HeaderText = "C1"
        Me.clmC1.Name = "clmC1"
        Me.clmC1.Width = 50
        '
        'clmC2
        '
        Me.clmC2.HeaderText = "C2"
        Me.clmC2.Name = "clmC2"
        Me.clmC2.Width = 50
        '
        'clmC3
        '
        Me.clmC3.HeaderText = "C3"
        Me.clmC3.Name = "clmC3"
        Me.clmC3.Width = 50
        '
        'clmC4
        '
        Me.clmC4.HeaderText = "C4"
        Me.clmC4.Name = "clmC4"
        Me.clmC4.Width = 50
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteToolStripMenuItem, Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(103, 48)
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'TypeGroupBox
        '
        Me.TypeGroupBox.BackColor = System.Drawing.Color.White
        Me.TypeGroupBox.Controls.Add(Me.PicFnc1_4)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc_0)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc1_3)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc0_4)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc1_2)
        Me.TypeGroupBox.Controls.Add(Me.ExpRadioButton)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc1_1)
        Me.TypeGroupBox.Controls.Add(Me.SinRadioButton)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc1_0)
        Me.TypeGroupBox.Controls.Add(Me.PolyRadioButton)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc0_3)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc_1)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc0_0)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc0_2)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc_2)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc_3)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc0_1)
        Me.TypeGroupBox.Controls.Add(Me.PicFnc_4)
        Me.TypeGroupBox.Location = New System.Drawing.Point(14, 20)
        Me.TypeGroupBox.Name = "TypeGroupBox"
        Me.TypeGroupBox.Size = New System.Drawing.Size(424, 103)
        Me.TypeGroupBox.TabIndex = 77
        Me.TypeGroupBox.TabStop = False
        Me.TypeGroupBox.Text = "Type"
        '
        'PicFnc1_4
        '
        Me.PicFnc1_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc1_4.Image = Global.ElectroFlo.My.Resources.Resources.Fnc1_4
        Me.PicFnc1_4.Location = New System.Drawing.Point(15, 51)
        Me.PicFnc1_4.Name = "PicFnc1_4"
        Me.PicFnc1_4.Size = New System.Drawing.Size(400, 34)
        Me.PicFnc1_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc1_4.TabIndex = 1
        Me.PicFnc1_4.TabStop = False
        '
        'PicFnc_0
        '
        Me.PicFnc_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc_0.Image = Global.ElectroFlo.My.Resources.Resources.Fnc_0
        Me.PicFnc_0.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc_0.Name = "PicFnc_0"
        Me.PicFnc_0.Size = New System.Drawing.Size(400, 32)
        Me.PicFnc_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc_0.TabIndex = 1
        Me.PicFnc_0.TabStop = False
        '
        'PicFnc1_3
        '
        Me.PicFnc1_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc1_3.Image = Global.ElectroFlo.My.Resources.Resources.Fnc1_3
        Me.PicFnc1_3.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc1_3.Name = "PicFnc1_3"
        Me.PicFnc1_3.Size = New System.Drawing.Size(400, 33)
        Me.PicFnc1_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc1_3.TabIndex = 1
        Me.PicFnc1_3.TabStop = False
        '
        'PicFnc0_4
        '
        Me.PicFnc0_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc0_4.Image = Global.ElectroFlo.My.Resources.Resources.Fnc0_4
        Me.PicFnc0_4.Location = New System.Drawing.Point(15, 51)
        Me.PicFnc0_4.Name = "PicFnc0_4"
        Me.PicFnc0_4.Size = New System.Drawing.Size(400, 29)
        Me.PicFnc0_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc0_4.TabIndex = 1
        Me.PicFnc0_4.TabStop = False
        '
        'PicFnc1_2
        '
        Me.PicFnc1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc1_2.Image = Global.ElectroFlo.My.Resources.Resources.Fnc1_2
        Me.PicFnc1_2.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc1_2.Name = "PicFnc1_2"
        Me.PicFnc1_2.Size = New System.Drawing.Size(400, 34)
        Me.PicFnc1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc1_2.TabIndex = 1
        Me.PicFnc1_2.TabStop = False
        '
        'ExpRadioButton
        '
        Me.ExpRadioButton.AutoSize = True
        Me.ExpRadioButton.Location = New System.Drawing.Point(296, 19)
        Me.ExpRadioButton.Name = "ExpRadioButton"
        Me.ExpRadioButton.Size = New System.Drawing.Size(80, 17)
        Me.ExpRadioButton.TabIndex = 0
        Me.ExpRadioButton.Text = "Exponential"
        Me.ExpRadioButton.UseVisualStyleBackColor = True
        '
        'PicFnc1_1
        '
        Me.PicFnc1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc1_1.Image = Global.ElectroFlo.My.Resources.Resources.Fnc1_1
        Me.PicFnc1_1.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc1_1.Name = "PicFnc1_1"
        Me.PicFnc1_1.Size = New System.Drawing.Size(400, 33)
        Me.PicFnc1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc1_1.TabIndex = 1
        Me.PicFnc1_1.TabStop = False
        '
        'SinRadioButton
        '
        Me.SinRadioButton.AutoSize = True
        Me.SinRadioButton.Location = New System.Drawing.Point(176, 19)
        Me.SinRadioButton.Name = "SinRadioButton"
        Me.SinRadioButton.Size = New System.Drawing.Size(73, 17)
        Me.SinRadioButton.TabIndex = 0
        Me.SinRadioButton.Text = "Sinusoidal"
        Me.SinRadioButton.UseVisualStyleBackColor = True
        '
        'PicFnc1_0
        '
        Me.PicFnc1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc1_0.Image = Global.ElectroFlo.My.Resources.Resources.Fnc1_0
        Me.PicFnc1_0.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc1_0.Name = "PicFnc1_0"
        Me.PicFnc1_0.Size = New System.Drawing.Size(400, 33)
        Me.PicFnc1_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc1_0.TabIndex = 1
        Me.PicFnc1_0.TabStop = False
        '
        'PolyRadioButton
        '
        Me.PolyRadioButton.AutoSize = True
        Me.PolyRadioButton.Checked = True
        Me.PolyRadioButton.Location = New System.Drawing.Point(49, 19)
        Me.PolyRadioButton.Name = "PolyRadioButton"
        Me.PolyRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.PolyRadioButton.TabIndex = 0
        Me.PolyRadioButton.TabStop = True
        Me.PolyRadioButton.Text = "Polynomial"
        Me.PolyRadioButton.UseVisualStyleBackColor = True
        '
        'PicFnc0_3
        '
        Me.PicFnc0_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc0_3.Image = Global.ElectroFlo.My.Resources.Resources.Fnc0_3
        Me.PicFnc0_3.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc0_3.Name = "PicFnc0_3"
        Me.PicFnc0_3.Size = New System.Drawing.Size(400, 36)
        Me.PicFnc0_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc0_3.TabIndex = 1
        Me.PicFnc0_3.TabStop = False
        '
        'PicFnc_1
        '
        Me.PicFnc_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc_1.Image = Global.ElectroFlo.My.Resources.Resources.Fnc_1
        Me.PicFnc_1.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc_1.Name = "PicFnc_1"
        Me.PicFnc_1.Size = New System.Drawing.Size(400, 33)
        Me.PicFnc_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc_1.TabIndex = 1
        Me.PicFnc_1.TabStop = False
        '
        'PicFnc0_0
        '
        Me.PicFnc0_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc0_0.Image = Global.ElectroFlo.My.Resources.Resources.Fnc0_0
        Me.PicFnc0_0.Location = New System.Drawing.Point(15, 51)
        Me.PicFnc0_0.Name = "PicFnc0_0"
        Me.PicFnc0_0.Size = New System.Drawing.Size(400, 35)
        Me.PicFnc0_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc0_0.TabIndex = 1
        Me.PicFnc0_0.TabStop = False
        '
        'PicFnc0_2
        '
        Me.PicFnc0_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc0_2.Image = Global.ElectroFlo.My.Resources.Resources.Fnc0_2
        Me.PicFnc0_2.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc0_2.Name = "PicFnc0_2"
        Me.PicFnc0_2.Size = New System.Drawing.Size(400, 34)
        Me.PicFnc0_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc0_2.TabIndex = 1
        Me.PicFnc0_2.TabStop = False
        '
        'PicFnc_2
        '
        Me.PicFnc_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc_2.Image = Global.ElectroFlo.My.Resources.Resources.Fnc_2
        Me.PicFnc_2.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc_2.Name = "PicFnc_2"
        Me.PicFnc_2.Size = New System.Drawing.Size(400, 34)
        Me.PicFnc_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc_2.TabIndex = 1
        Me.PicFnc_2.TabStop = False
        '
        'PicFnc_3
        '
        Me.PicFnc_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc_3.Image = Global.ElectroFlo.My.Resources.Resources.Fnc_3
        Me.PicFnc_3.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc_3.Name = "PicFnc_3"
        Me.PicFnc_3.Size = New System.Drawing.Size(400, 38)
        Me.PicFnc_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc_3.TabIndex = 1
        Me.PicFnc_3.TabStop = False
        '
        'PicFnc0_1
        '
        Me.PicFnc0_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc0_1.Image = Global.ElectroFlo.My.Resources.Resources.Fnc0_1
        Me.PicFnc0_1.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc0_1.Name = "PicFnc0_1"
        Me.PicFnc0_1.Size = New System.Drawing.Size(400, 36)
        Me.PicFnc0_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc0_1.TabIndex = 1
        Me.PicFnc0_1.TabStop = False
        '
        'PicFnc_4
        '
        Me.PicFnc_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicFnc_4.Image = Global.ElectroFlo.My.Resources.Resources.Fnc_4
        Me.PicFnc_4.Location = New System.Drawing.Point(15, 52)
        Me.PicFnc_4.Name = "PicFnc_4"
        Me.PicFnc_4.Size = New System.Drawing.Size(400, 33)
        Me.PicFnc_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicFnc_4.TabIndex = 1
        Me.PicFnc_4.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.TempRadioButton)
        Me.GroupBox2.Controls.Add(Me.TimeRadioButton)
        Me.GroupBox2.Controls.Add(Me.ZRadioButton)
        Me.GroupBox2.Controls.Add(Me.YRadioButton)
        Me.GroupBox2.Controls.Add(Me.XRadioButton)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 129)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(424, 54)
        Me.GroupBox2.TabIndex = 77
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Independent Variable"
        '
        'TempRadioButton
        '
        Me.TempRadioButton.AutoSize = True
        Me.TempRadioButton.Location = New System.Drawing.Point(328, 22)
        Me.TempRadioButton.Name = "TempRadioButton"
        Me.TempRadioButton.Size = New System.Drawing.Size(52, 17)
        Me.TempRadioButton.TabIndex = 0
        Me.TempRadioButton.Text = "Temp"
        Me.TempRadioButton.UseVisualStyleBackColor = True
        '
        'TimeRadioButton
        '
        Me.TimeRadioButton.AutoSize = True
        Me.TimeRadioButton.Location = New System.Drawing.Point(245, 22)
        Me.TimeRadioButton.Name = "TimeRadioButton"
        Me.TimeRadioButton.Size = New System.Drawing.Size(48, 17)
        Me.TimeRadioButton.TabIndex = 0
        Me.TimeRadioButton.Text = "Time"
        Me.TimeRadioButton.UseVisualStyleBackColor = True
        '
        'ZRadioButton
        '
        Me.ZRadioButton.AutoSize = True
        Me.ZRadioButton.Location = New System.Drawing.Point(178, 22)
        Me.ZRadioButton.Name = "ZRadioButton"
        Me.ZRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.ZRadioButton.TabIndex = 0
        Me.ZRadioButton.Text = "Z"
        Me.ZRadioButton.UseVisualStyleBackColor = True
        '
        'YRadioButton
        '
        Me.YRadioButton.AutoSize = True
        Me.YRadioButton.Location = New System.Drawing.Point(111, 22)
        Me.YRadioButton.Name = "YRadioButton"
        Me.YRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.YRadioButton.TabIndex = 0
        Me.YRadioButton.Text = "Y"
        Me.YRadioButton.UseVisualStyleBackColor = True
        '
        'XRadioButton
        '
        Me.XRadioButton.AutoSize = True
        Me.XRadioButton.Location = New System.Drawing.Point(44, 22)
        Me.XRadioButton.Name = "XRadioButton"
        Me.XRadioButton.Size = New System.Drawing.Size(32, 17)
        Me.XRadioButton.TabIndex = 0
        Me.XRadioButton.Text = "X"
        Me.XRadioButton.UseVisualStyleBackColor = True
        '
        'cbofunct
        '
        Me.cbofunct.FormattingEnabled = True
        Me.cbofunct.Location = New System.Drawing.Point(100, 51)
        Me.cbofunct.Name = "cbofunct"
        Me.cbofunct.Size = New System.Drawing.Size(170, 21)
        Me.cbofunct.TabIndex = 76
        '
        'ThermostatButton
        '
        Me.ThermostatButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ThermostatButton.Location = New System.Drawing.Point(65, 12)
        Me.ThermostatButton.Name = "ThermostatButton"
        Me.ThermostatButton.Size = New System.Drawing.Size(114, 20)
        Me.ThermostatButton.TabIndex = 78
        Me.ThermostatButton.Text = "Set Thermostat"
        Me.ThermostatButton.UseVisualStyleBackColor = False
        '
        'PeriodicFuncCheckBox
        '
        Me.PeriodicFuncCheckBox.AutoSize = True
        Me.PeriodicFuncCheckBox.Location = New System.Drawing.Point(54, 7)
        Me.PeriodicFuncCheckBox.Name = "PeriodicFuncCheckBox"
        Me.PeriodicFuncCheckBox.Size = New System.Drawing.Size(108, 17)
        Me.PeriodicFuncCheckBox.TabIndex = 74
        Me.PeriodicFuncCheckBox.Text = "Periodic Function"
        Me.PeriodicFuncCheckBox.UseVisualStyleBackColor = True
        '
        'CreateButton
        '
        Me.CreateButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CreateButton.Location = New System.Drawing.Point(141, 12)
        Me.CreateButton.Name = "CreateButton"
        Me.CreateButton.Size = New System.Drawing.Size(190, 23)
        Me.CreateButton.TabIndex = 83
        Me.CreateButton.Text = "Create New Function"
        Me.CreateButton.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(59, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = "Name"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PeriodicFuncCheckBox)
        Me.Panel1.Controls.Add(Me.InverseFuncCheckBox)
        Me.Panel1.Controls.Add(Me.CloseButton)
        Me.Panel1.Controls.Add(Me.ApplyButton)
        Me.Panel1.Location = New System.Drawing.Point(12, 549)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(450, 76)
        Me.Panel1.TabIndex = 86
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkThermOn)
        Me.GroupBox3.Controls.Add(Me.ThermostatButton)
        Me.GroupBox3.Location = New System.Drawing.Point(277, 72)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(184, 38)
        Me.GroupBox3.TabIndex = 87
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Thermostat"
        '
        'chkThermOn
        '
        Me.chkThermOn.AutoSize = True
        Me.chkThermOn.Location = New System.Drawing.Point(7, 14)
        Me.chkThermOn.Name = "chkThermOn"
        Me.chkThermOn.Size = New System.Drawing.Size(40, 17)
        Me.chkThermOn.TabIndex = 79
        Me.chkThermOn.Text = "On"
        Me.chkThermOn.UseVisualStyleBackColor = True
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(100, 79)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(170, 20)
        Me.NameTextBox.TabIndex = 85
        '
        'CtlOWCinstall1
        '
        Me.CtlOWCinstall1.BackColor = System.Drawing.Color.Transparent
        Me.CtlOWCinstall1.Location = New System.Drawing.Point(115, 266)
        Me.CtlOWCinstall1.Name = "CtlOWCinstall1"
        Me.CtlOWCinstall1.Size = New System.Drawing.Size(238, 39)
        Me.CtlOWCinstall1.TabIndex = 88
        '
        'formFunctVar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(473, 616)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.NameTextBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CreateButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cbofunct)
        Me.HelpProvider1.SetHelpKeyword(Me, "functions")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formFunctVar"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "Functional Variation"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvFunctProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TypeGroupBox.ResumeLayout(False)
        Me.TypeGroupBox.PerformLayout()
        CType(Me.PicFnc1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc0_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc0_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc0_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc0_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc0_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicFnc_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InverseFuncCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbofunct As System.Windows.Forms.ComboBox
    Friend WithEvents ThermostatButton As System.Windows.Forms.Button
    Friend WithEvents TypeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ExpRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SinRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PolyRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TempRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents TimeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents YRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PeriodicFuncCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PicFnc_0 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc0_0 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc0_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc0_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc0_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc0_4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc1_0 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc1_1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc1_2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc1_3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicFnc1_4 As System.Windows.Forms.PictureBox
    Friend WithEvents CreateButton As System.Windows.Forms.Button
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkThermOn As System.Windows.Forms.CheckBox
    Friend WithEvents CtlOWCinstall1 As ElectroFlo.ctlOWCinstall
    Friend WithEvents dgvFunctProps As System.Windows.Forms.DataGridView
    Friend WithEvents clmIV1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmIV2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmIV0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmC0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmC1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmC2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmC3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmC4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
