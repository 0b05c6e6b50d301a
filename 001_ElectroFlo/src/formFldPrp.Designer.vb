<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formFldPrp
    Inherits ElectroFlo.ControlTemplate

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
        Me.LibraryGroupBox = New System.Windows.Forms.GroupBox()
        Me.cbofluid = New System.Windows.Forms.ComboBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SelectButton = New System.Windows.Forms.Button()
        Me.BottomPanel = New System.Windows.Forms.Panel()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPaste = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.NamePanel = New System.Windows.Forms.Panel()
        Me.NameTextBox = New ElectroFlo.MyTextbox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CreateModPanel = New System.Windows.Forms.Panel()
        Me.LibraryRadioButton = New System.Windows.Forms.RadioButton()
        Me.UserRadioButton = New System.Windows.Forms.RadioButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvProps = New System.Windows.Forms.DataGridView()
        Me.clmTmp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmDensity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmCp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.LibraryGroupBox.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.NamePanel.SuspendLayout()
        Me.CreateModPanel.SuspendLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LibraryGroupBox
        '
        Me.LibraryGroupBox.BackColor = System.Drawing.Color.White
        Me.LibraryGroupBox.Controls.Add(Me.cbofluid)
        Me.LibraryGroupBox.Location = New System.Drawing.Point(6, 47)
        Me.LibraryGroupBox.Name = "LibraryGroupBox"
        Me.LibraryGroupBox.Size = New System.Drawing.Size(282, 53)
        Me.LibraryGroupBox.TabIndex = 47
        Me.LibraryGroupBox.TabStop = False
        Me.LibraryGroupBox.Text = "Library"
        '
        'cbofluid
        '
        Me.cbofluid.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbofluid.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbofluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbofluid.FormattingEnabled = True
        Me.cbofluid.Location = New System.Drawing.Point(34, 23)
        Me.cbofluid.Name = "cbofluid"
        Me.cbofluid.Size = New System.Drawing.Size(214, 21)
        Me.cbofluid.Sorted = True
        Me.cbofluid.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(160, 29)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 70
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'SelectButton
        '
        Me.SelectButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SelectButton.Location = New System.Drawing.Point(11, 29)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(93, 27)
        Me.SelectButton.TabIndex = 69
        Me.SelectButton.Text = "Select Fluid"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.btnClear)
        Me.BottomPanel.Controls.Add(Me.btnPaste)
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.SaveButton)
        Me.BottomPanel.Controls.Add(Me.SelectButton)
        Me.BottomPanel.Location = New System.Drawing.Point(15, 383)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(262, 61)
        Me.BottomPanel.TabIndex = 71
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClear.Location = New System.Drawing.Point(134, 3)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 83
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnPaste
        '
        Me.btnPaste.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPaste.Location = New System.Drawing.Point(202, 3)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(60, 22)
        Me.btnPaste.TabIndex = 82
        Me.btnPaste.Text = "Paste"
        Me.btnPaste.UseVisualStyleBackColor = False
        '
        'SaveButton
        '
        Me.SaveButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SaveButton.Location = New System.Drawing.Point(12, 3)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(100, 20)
        Me.SaveButton.TabIndex = 69
        Me.SaveButton.Text = "Save to Library"
        Me.SaveButton.UseVisualStyleBackColor = False
        '
        'NamePanel
        '
        Me.NamePanel.AutoSize = True
        Me.NamePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NamePanel.Controls.Add(Me.NameTextBox)
        Me.NamePanel.Controls.Add(Me.Label6)
        Me.NamePanel.Location = New System.Drawing.Point(330, 47)
        Me.NamePanel.Name = "NamePanel"
        Me.NamePanel.Size = New System.Drawing.Size(240, 28)
        Me.NamePanel.TabIndex = 90
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(97, 5)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(140, 20)
        Me.NameTextBox.TabIndex = 71
        Me.NameTextBox.Text = "User_Fluid"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(46, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Name"
        '
        'CreateModPanel
        '
        Me.CreateModPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CreateModPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CreateModPanel.Controls.Add(Me.LibraryRadioButton)
        Me.CreateModPanel.Controls.Add(Me.UserRadioButton)
        Me.CreateModPanel.Location = New System.Drawing.Point(27, 13)
        Me.CreateModPanel.Name = "CreateModPanel"
        Me.CreateModPanel.Size = New System.Drawing.Size(250, 28)
        Me.CreateModPanel.TabIndex = 89
        '
        'LibraryRadioButton
        '
        Me.LibraryRadioButton.AutoSize = True
        Me.LibraryRadioButton.Checked = True
        Me.LibraryRadioButton.Location = New System.Drawing.Point(35, 6)
        Me.LibraryRadioButton.Name = "LibraryRadioButton"
        Me.LibraryRadioButton.Size = New System.Drawing.Size(56, 17)
        Me.LibraryRadioButton.TabIndex = 74
        Me.LibraryRadioButton.TabStop = True
        Me.LibraryRadioButton.Text = "Library"
        Me.LibraryRadioButton.UseVisualStyleBackColor = True
        '
        'UserRadioButton
        '
        Me.UserRadioButton.AutoSize = True
        Me.UserRadioButton.Location = New System.Drawing.Point(134, 6)
        Me.UserRadioButton.Name = "UserRadioButton"
        Me.UserRadioButton.Size = New System.Drawing.Size(97, 17)
        Me.UserRadioButton.TabIndex = 74
        Me.UserRadioButton.Text = "Current (Model)"
        Me.UserRadioButton.UseVisualStyleBackColor = True
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(37, 570)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 13)
        Me.Label5.TabIndex = 99
        Me.Label5.Text = "Beta: Thermal Expansion Coef"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 548)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 13)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "Mu: Viscosity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 504)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 100
        Me.Label3.Text = "Cp: Specific Heat"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 482)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Rho: Density"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 460)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Temp: Temperature"
        '
        'dgvProps
        '
        Me.dgvProps.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmTmp, Me.clmDensity, Me.clmCp, Me.clmK, Me.clmU, Me.clmB})
        Me.dgvProps.Location = New System.Drawing.Point(3, 106)
        Me.dgvProps.Name = "dgvProps"
        Me.dgvProps.RowHeadersWidth = 10
        Me.dgvProps.Size = New System.Drawing.Size(285, 271)
        Me.dgvProps.TabIndex = 103
        '
        'clmTmp
        '
        Me.clmTmp.HeaderText = "Temperature"
        Me.clmTmp.Name = "clmTmp"
        Me.clmTmp.Width = 50
        '
        'clmDensity
        '
        Me.clmDensity.HeaderText = "Density"
        Me.clmDensity.Name = "clmDensity"
        Me.clmDensity.Width = 40
        '
        'clmCp
        '
        Me.clmCp.HeaderText = "Specific Heat (Cp)"
        Me.clmCp.Name = "clmCp"
        Me.clmCp.Width = 40
        '
        'clmK
        '
        Me.clmK.HeaderText = "Conductivity (Thermal)"
        Me.clmK.Name = "clmK"
        Me.clmK.Width = 40
        '
        'clmU
        '
        Me.clmU.HeaderText = "Viscosity"
        Me.clmU.Name = "clmU"
        Me.clmU.Width = 40
        '
        'clmB
        '
        Me.clmB.HeaderText = "Thermal Expansion Coefficient"
        Me.clmB.Name = "clmB"
        Me.clmB.Width = 40
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(206, 460)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 104
        Me.Label7.Text = "Celsius"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(206, 482)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 13)
        Me.Label8.TabIndex = 105
        Me.Label8.Text = "kg/m^3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(206, 504)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 13)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "J/kg-C"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(206, 548)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 13)
        Me.Label10.TabIndex = 107
        Me.Label10.Text = "N-s/m^2"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(206, 570)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 108
        Me.Label11.Text = "1/K"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(206, 526)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 109
        Me.Label12.Text = "W/m-K"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(37, 526)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 13)
        Me.Label13.TabIndex = 110
        Me.Label13.Text = "K: Thermal Conductivity"
        '
        'formFldPrp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dgvProps)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NamePanel)
        Me.Controls.Add(Me.CreateModPanel)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.LibraryGroupBox)
        Me.HelpProvider1.SetHelpKeyword(Me, "fluid properties")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formFldPrp"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(579, 613)
        Me.LibraryGroupBox.ResumeLayout(False)
        Me.BottomPanel.ResumeLayout(False)
        Me.NamePanel.ResumeLayout(False)
        Me.NamePanel.PerformLayout()
        Me.CreateModPanel.ResumeLayout(False)
        Me.CreateModPanel.PerformLayout()
        CType(Me.dgvProps, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LibraryGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents cbofluid As System.Windows.Forms.ComboBox
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents SaveButton As System.Windows.Forms.Button
    Friend WithEvents NamePanel As System.Windows.Forms.Panel
    Friend WithEvents NameTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CreateModPanel As System.Windows.Forms.Panel
    Friend WithEvents LibraryRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents UserRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents dgvProps As System.Windows.Forms.DataGridView
    Friend WithEvents clmTmp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmDensity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmCp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

End Class
