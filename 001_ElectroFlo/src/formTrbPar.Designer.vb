<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formTrbPar
    Inherits ControlTemplate

    'Form overrides dispose to clean up the component requirements.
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
        Me.CloseButton = New System.Windows.Forms.Button
        Me.ApplyButton = New System.Windows.Forms.Button
        Me.TurbModelGroupBox = New System.Windows.Forms.GroupBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.KEpsGroupBox = New System.Windows.Forms.GroupBox
        Me.FixedParamsPanel = New System.Windows.Forms.Panel
        Me.C1TextBox = New ElectroFlo.MyTextbox
        Me.C3TextBox = New ElectroFlo.MyTextbox
        Me.C2TextBox = New ElectroFlo.MyTextbox
        Me.SigETextBox = New ElectroFlo.MyTextbox
        Me.SigKTextBox = New ElectroFlo.MyTextbox
        Me.KappaTextBox = New ElectroFlo.MyTextbox
        Me.PandtlTextBox = New ElectroFlo.MyTextbox
        Me.Label8 = New System.Windows.Forms.Label
        Me.CmuTextBox = New ElectroFlo.MyTextbox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.InletBoundaryCheckBox = New System.Windows.Forms.CheckBox
        Me.BuoyancyCheckBox = New System.Windows.Forms.CheckBox
        Me.MuTErrorTextBox = New ElectroFlo.MyTextbox
        Me.EpsErrorTextBox = New ElectroFlo.MyTextbox
        Me.KErrorTextBox = New ElectroFlo.MyTextbox
        Me.IterationsTextBox = New ElectroFlo.MyTextbox
        Me.ERelaxTextBox = New ElectroFlo.MyTextbox
        Me.KRelaxTextBox = New ElectroFlo.MyTextbox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.InletHDPanel = New System.Windows.Forms.Panel
        Me.InletHDiamTextBox = New ElectroFlo.MyTextbox
        Me.Label19 = New System.Windows.Forms.Label
        Me.ViscRatPanel = New System.Windows.Forms.Panel
        Me.ViscosityRatioTextBox = New ElectroFlo.MyTextbox
        Me.Label17 = New System.Windows.Forms.Label
        Me.InIntensityTextBox = New ElectroFlo.MyTextbox
        Me.Label18 = New System.Windows.Forms.Label
        Me.EnhancedPanel = New System.Windows.Forms.Panel
        Me.ReynCritTextBox = New ElectroFlo.MyTextbox
        Me.AmuTextBox = New ElectroFlo.MyTextbox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.BottomPanel = New System.Windows.Forms.Panel
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.TurbBCsGroupBox = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.TurbModelGroupBox.SuspendLayout()
        Me.KEpsGroupBox.SuspendLayout()
        Me.FixedParamsPanel.SuspendLayout()
        Me.InletHDPanel.SuspendLayout()
        Me.ViscRatPanel.SuspendLayout()
        Me.EnhancedPanel.SuspendLayout()
        Me.BottomPanel.SuspendLayout()
        Me.TurbBCsGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(158, 10)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(93, 27)
        Me.CloseButton.TabIndex = 45
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'ApplyButton
        '
        Me.ApplyButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ApplyButton.Location = New System.Drawing.Point(9, 10)
        Me.ApplyButton.Name = "ApplyButton"
        Me.ApplyButton.Size = New System.Drawing.Size(93, 27)
        Me.ApplyButton.TabIndex = 44
        Me.ApplyButton.Text = "Apply"
        Me.ApplyButton.UseVisualStyleBackColor = False
        '
        'TurbModelGroupBox
        '
        Me.TurbModelGroupBox.BackColor = System.Drawing.Color.White
        Me.TurbModelGroupBox.Controls.Add(Me.Label20)
        Me.TurbModelGroupBox.Controls.Add(Me.ComboBox1)
        Me.TurbModelGroupBox.Location = New System.Drawing.Point(8, 13)
        Me.TurbModelGroupBox.Name = "TurbModelGroupBox"
        Me.TurbModelGroupBox.Size = New System.Drawing.Size(282, 57)
        Me.TurbModelGroupBox.TabIndex = 43
        Me.TurbModelGroupBox.TabStop = False
        Me.TurbModelGroupBox.Text = "Turbulence Model"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"K-Epsilon", "Enhanced K-Eps", "Low Reynolds"})
        Me.ComboBox1.Location = New System.Drawing.Point(86, 45)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(128, 21)
        Me.ComboBox1.TabIndex = 1
        Me.ComboBox1.Text = "K-Epsilon"
        Me.ComboBox1.Visible = False
        '
        'KEpsGroupBox
        '
        Me.KEpsGroupBox.BackColor = System.Drawing.Color.White
        Me.KEpsGroupBox.Controls.Add(Me.FixedParamsPanel)
        Me.KEpsGroupBox.Controls.Add(Me.InletBoundaryCheckBox)
        Me.KEpsGroupBox.Controls.Add(Me.BuoyancyCheckBox)
        Me.KEpsGroupBox.Controls.Add(Me.MuTErrorTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.EpsErrorTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.KErrorTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.IterationsTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.ERelaxTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.KRelaxTextBox)
        Me.KEpsGroupBox.Controls.Add(Me.Label16)
        Me.KEpsGroupBox.Controls.Add(Me.Label15)
        Me.KEpsGroupBox.Controls.Add(Me.Label14)
        Me.KEpsGroupBox.Controls.Add(Me.Label13)
        Me.KEpsGroupBox.Controls.Add(Me.Label12)
        Me.KEpsGroupBox.Controls.Add(Me.Label11)
        Me.KEpsGroupBox.Location = New System.Drawing.Point(8, 76)
        Me.KEpsGroupBox.Name = "KEpsGroupBox"
        Me.KEpsGroupBox.Size = New System.Drawing.Size(524, 418)
        Me.KEpsGroupBox.TabIndex = 43
        Me.KEpsGroupBox.TabStop = False
        Me.KEpsGroupBox.Text = "Turbulence Parameters"
        '
        'FixedParamsPanel
        '
        Me.FixedParamsPanel.Controls.Add(Me.C1TextBox)
        Me.FixedParamsPanel.Controls.Add(Me.C3TextBox)
        Me.FixedParamsPanel.Controls.Add(Me.C2TextBox)
        Me.FixedParamsPanel.Controls.Add(Me.SigETextBox)
        Me.FixedParamsPanel.Controls.Add(Me.SigKTextBox)
        Me.FixedParamsPanel.Controls.Add(Me.KappaTextBox)
        Me.FixedParamsPanel.Controls.Add(Me.PandtlTextBox)
        Me.FixedParamsPanel.Controls.Add(Me.Label8)
        Me.FixedParamsPanel.Controls.Add(Me.CmuTextBox)
        Me.FixedParamsPanel.Controls.Add(Me.Label9)
        Me.FixedParamsPanel.Controls.Add(Me.Label7)
        Me.FixedParamsPanel.Controls.Add(Me.Label5)
        Me.FixedParamsPanel.Controls.Add(Me.Label10)
        Me.FixedParamsPanel.Controls.Add(Me.Label6)
        Me.FixedParamsPanel.Controls.Add(Me.Label3)
        Me.FixedParamsPanel.Controls.Add(Me.Label4)
        Me.FixedParamsPanel.Location = New System.Drawing.Point(18, 18)
        Me.FixedParamsPanel.Name = "FixedParamsPanel"
        Me.FixedParamsPanel.Size = New System.Drawing.Size(299, 213)
        Me.FixedParamsPanel.TabIndex = 49
        '
        'C1TextBox
        '
        Me.C1TextBox.Location = New System.Drawing.Point(116, 31)
        Me.C1TextBox.Name = "C1TextBox"
        Me.C1TextBox.Size = New System.Drawing.Size(127, 20)
        Me.C1TextBox.TabIndex = 1
        '
        'C3TextBox
        '
        Me.C3TextBox.Location = New System.Drawing.Point(116, 83)
        Me.C3TextBox.Name = "C3TextBox"
        Me.C3TextBox.Size = New System.Drawing.Size(127, 20)
        Me.C3TextBox.TabIndex = 1
        '
        'C2TextBox
        '
        Me.C2TextBox.Location = New System.Drawing.Point(116, 57)
        Me.C2TextBox.Name = "C2TextBox"
        Me.C2TextBox.Size = New System.Drawing.Size(127, 20)
        Me.C2TextBox.TabIndex = 1
        '
        'SigETextBox
        '
        Me.SigETextBox.Location = New System.Drawing.Point(116, 135)
        Me.SigETextBox.Name = "SigETextBox"
        Me.SigETextBox.Size = New System.Drawing.Size(127, 20)
        Me.SigETextBox.TabIndex = 1
        '
        'SigKTextBox
        '
        Me.SigKTextBox.Location = New System.Drawing.Point(116, 109)
        Me.SigKTextBox.Name = "SigKTextBox"
        Me.SigKTextBox.Size = New System.Drawing.Size(127, 20)
        Me.SigKTextBox.TabIndex = 1
        '
        'KappaTextBox
        '
        Me.KappaTextBox.Location = New System.Drawing.Point(116, 187)
        Me.KappaTextBox.Name = "KappaTextBox"
        Me.KappaTextBox.Size = New System.Drawing.Size(127, 20)
        Me.KappaTextBox.TabIndex = 1
        '
        'PandtlTextBox
        '
        Me.PandtlTextBox.Location = New System.Drawing.Point(116, 161)
        Me.PandtlTextBox.Name = "PandtlTextBox"
        Me.PandtlTextBox.Size = New System.Drawing.Size(127, 20)
        Me.PandtlTextBox.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(90, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "C1"
        '
        'CmuTextBox
        '
        Me.CmuTextBox.Location = New System.Drawing.Point(116, 5)
        Me.CmuTextBox.Name = "CmuTextBox"
        Me.CmuTextBox.Size = New System.Drawing.Size(127, 20)
        Me.CmuTextBox.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(90, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "C3"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(50, 138)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Sigma_Eps"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(90, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(20, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "C2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(72, 190)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Kappa"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(61, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Sigma_K"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(51, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Pandtl_Trb"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(82, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Cmu"
        '
        'InletBoundaryCheckBox
        '
        Me.InletBoundaryCheckBox.AutoSize = True
        Me.InletBoundaryCheckBox.Location = New System.Drawing.Point(111, 410)
        Me.InletBoundaryCheckBox.Name = "InletBoundaryCheckBox"
        Me.InletBoundaryCheckBox.Size = New System.Drawing.Size(94, 17)
        Me.InletBoundaryCheckBox.TabIndex = 47
        Me.InletBoundaryCheckBox.Text = "Inlet Boundary"
        Me.InletBoundaryCheckBox.UseVisualStyleBackColor = True
        Me.InletBoundaryCheckBox.Visible = False
        '
        'BuoyancyCheckBox
        '
        Me.BuoyancyCheckBox.AutoSize = True
        Me.BuoyancyCheckBox.Location = New System.Drawing.Point(111, 387)
        Me.BuoyancyCheckBox.Name = "BuoyancyCheckBox"
        Me.BuoyancyCheckBox.Size = New System.Drawing.Size(73, 17)
        Me.BuoyancyCheckBox.TabIndex = 47
        Me.BuoyancyCheckBox.Text = "Buoyancy"
        Me.BuoyancyCheckBox.UseVisualStyleBackColor = True
        '
        'MuTErrorTextBox
        '
        Me.MuTErrorTextBox.Location = New System.Drawing.Point(134, 361)
        Me.MuTErrorTextBox.Name = "MuTErrorTextBox"
        Me.MuTErrorTextBox.Size = New System.Drawing.Size(127, 20)
        Me.MuTErrorTextBox.TabIndex = 1
        '
        'EpsErrorTextBox
        '
        Me.EpsErrorTextBox.Location = New System.Drawing.Point(134, 335)
        Me.EpsErrorTextBox.Name = "EpsErrorTextBox"
        Me.EpsErrorTextBox.Size = New System.Drawing.Size(127, 20)
        Me.EpsErrorTextBox.TabIndex = 1
        '
        'KErrorTextBox
        '
        Me.KErrorTextBox.Location = New System.Drawing.Point(134, 309)
        Me.KErrorTextBox.Name = "KErrorTextBox"
        Me.KErrorTextBox.Size = New System.Drawing.Size(127, 20)
        Me.KErrorTextBox.TabIndex = 1
        '
        'IterationsTextBox
        '
        Me.IterationsTextBox.Location = New System.Drawing.Point(134, 283)
        Me.IterationsTextBox.Name = "IterationsTextBox"
        Me.IterationsTextBox.Size = New System.Drawing.Size(127, 20)
        Me.IterationsTextBox.TabIndex = 1
        '
        'ERelaxTextBox
        '
        Me.ERelaxTextBox.Location = New System.Drawing.Point(134, 257)
        Me.ERelaxTextBox.Name = "ERelaxTextBox"
        Me.ERelaxTextBox.Size = New System.Drawing.Size(127, 20)
        Me.ERelaxTextBox.TabIndex = 1
        '
        'KRelaxTextBox
        '
        Me.KRelaxTextBox.Location = New System.Drawing.Point(134, 231)
        Me.KRelaxTextBox.Name = "KRelaxTextBox"
        Me.KRelaxTextBox.Size = New System.Drawing.Size(127, 20)
        Me.KRelaxTextBox.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(74, 364)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "MuT Error"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(78, 338)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Eps Error"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(89, 312)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "K Error"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(78, 286)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(50, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Iterations"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(84, 260)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(44, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "E Relax"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(84, 234)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "K Relax"
        '
        'InletHDPanel
        '
        Me.InletHDPanel.Controls.Add(Me.InletHDiamTextBox)
        Me.InletHDPanel.Controls.Add(Me.Label19)
        Me.InletHDPanel.Location = New System.Drawing.Point(286, 19)
        Me.InletHDPanel.Name = "InletHDPanel"
        Me.InletHDPanel.Size = New System.Drawing.Size(237, 30)
        Me.InletHDPanel.TabIndex = 48
        Me.InletHDPanel.Visible = False
        '
        'InletHDiamTextBox
        '
        Me.InletHDiamTextBox.Location = New System.Drawing.Point(98, 4)
        Me.InletHDiamTextBox.Name = "InletHDiamTextBox"
        Me.InletHDiamTextBox.Size = New System.Drawing.Size(127, 20)
        Me.InletHDiamTextBox.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(80, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Inlet HDiameter"
        '
        'ViscRatPanel
        '
        Me.ViscRatPanel.Controls.Add(Me.ViscosityRatioTextBox)
        Me.ViscRatPanel.Controls.Add(Me.Label17)
        Me.ViscRatPanel.Location = New System.Drawing.Point(23, 19)
        Me.ViscRatPanel.Name = "ViscRatPanel"
        Me.ViscRatPanel.Size = New System.Drawing.Size(237, 30)
        Me.ViscRatPanel.TabIndex = 48
        '
        'ViscosityRatioTextBox
        '
        Me.ViscosityRatioTextBox.Location = New System.Drawing.Point(98, 4)
        Me.ViscosityRatioTextBox.Name = "ViscosityRatioTextBox"
        Me.ViscosityRatioTextBox.Size = New System.Drawing.Size(127, 20)
        Me.ViscosityRatioTextBox.TabIndex = 1
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Viscosity Ratio"
        '
        'InIntensityTextBox
        '
        Me.InIntensityTextBox.Location = New System.Drawing.Point(121, 49)
        Me.InIntensityTextBox.Name = "InIntensityTextBox"
        Me.InIntensityTextBox.Size = New System.Drawing.Size(127, 20)
        Me.InIntensityTextBox.TabIndex = 1
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(57, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(58, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "In Intensity"
        '
        'EnhancedPanel
        '
        Me.EnhancedPanel.Controls.Add(Me.ReynCritTextBox)
        Me.EnhancedPanel.Controls.Add(Me.AmuTextBox)
        Me.EnhancedPanel.Controls.Add(Me.Label2)
        Me.EnhancedPanel.Controls.Add(Me.Label1)
        Me.EnhancedPanel.Location = New System.Drawing.Point(41, 75)
        Me.EnhancedPanel.Name = "EnhancedPanel"
        Me.EnhancedPanel.Size = New System.Drawing.Size(219, 62)
        Me.EnhancedPanel.TabIndex = 49
        '
        'ReynCritTextBox
        '
        Me.ReynCritTextBox.Location = New System.Drawing.Point(79, 33)
        Me.ReynCritTextBox.Name = "ReynCritTextBox"
        Me.ReynCritTextBox.Size = New System.Drawing.Size(127, 20)
        Me.ReynCritTextBox.TabIndex = 1
        '
        'AmuTextBox
        '
        Me.AmuTextBox.Location = New System.Drawing.Point(79, 7)
        Me.AmuTextBox.Name = "AmuTextBox"
        Me.AmuTextBox.Size = New System.Drawing.Size(127, 20)
        Me.AmuTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Reyn Crit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Amu"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(-15, -15)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(81, 17)
        Me.CheckBox1.TabIndex = 46
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'BottomPanel
        '
        Me.BottomPanel.Controls.Add(Me.CloseButton)
        Me.BottomPanel.Controls.Add(Me.ApplyButton)
        Me.BottomPanel.Location = New System.Drawing.Point(8, 587)
        Me.BottomPanel.Name = "BottomPanel"
        Me.BottomPanel.Size = New System.Drawing.Size(265, 47)
        Me.BottomPanel.TabIndex = 47
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\ELBEVEL\EFLOV4\Help\EFlo.chm"
        '
        'TurbBCsGroupBox
        '
        Me.TurbBCsGroupBox.BackColor = System.Drawing.Color.White
        Me.TurbBCsGroupBox.Controls.Add(Me.EnhancedPanel)
        Me.TurbBCsGroupBox.Controls.Add(Me.InletHDPanel)
        Me.TurbBCsGroupBox.Controls.Add(Me.ViscRatPanel)
        Me.TurbBCsGroupBox.Controls.Add(Me.Label18)
        Me.TurbBCsGroupBox.Controls.Add(Me.InIntensityTextBox)
        Me.TurbBCsGroupBox.Location = New System.Drawing.Point(8, 500)
        Me.TurbBCsGroupBox.Name = "TurbBCsGroupBox"
        Me.TurbBCsGroupBox.Size = New System.Drawing.Size(265, 81)
        Me.TurbBCsGroupBox.TabIndex = 43
        Me.TurbBCsGroupBox.TabStop = False
        Me.TurbBCsGroupBox.Text = "Turbulence Boundary Conditions"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(84, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(57, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "K - Epsilon"
        '
        'formTrbPar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.BottomPanel)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.KEpsGroupBox)
        Me.Controls.Add(Me.TurbBCsGroupBox)
        Me.Controls.Add(Me.TurbModelGroupBox)
        Me.HelpProvider1.SetHelpKeyword(Me, "turbulence parameters")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Name = "formTrbPar"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Size = New System.Drawing.Size(547, 796)
        Me.TurbModelGroupBox.ResumeLayout(False)
        Me.TurbModelGroupBox.PerformLayout()
        Me.KEpsGroupBox.ResumeLayout(False)
        Me.KEpsGroupBox.PerformLayout()
        Me.FixedParamsPanel.ResumeLayout(False)
        Me.FixedParamsPanel.PerformLayout()
        Me.InletHDPanel.ResumeLayout(False)
        Me.InletHDPanel.PerformLayout()
        Me.ViscRatPanel.ResumeLayout(False)
        Me.ViscRatPanel.PerformLayout()
        Me.EnhancedPanel.ResumeLayout(False)
        Me.EnhancedPanel.PerformLayout()
        Me.BottomPanel.ResumeLayout(False)
        Me.TurbBCsGroupBox.ResumeLayout(False)
        Me.TurbBCsGroupBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ApplyButton As System.Windows.Forms.Button
    Friend WithEvents TurbModelGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents KEpsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents C1TextBox As ElectroFlo.MyTextbox
    Friend WithEvents C2TextBox As ElectroFlo.MyTextbox
    Friend WithEvents SigETextBox As ElectroFlo.MyTextbox
    Friend WithEvents SigKTextBox As ElectroFlo.MyTextbox
    Friend WithEvents PandtlTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CmuTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents C3TextBox As ElectroFlo.MyTextbox
    Friend WithEvents InIntensityTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ViscosityRatioTextBox As ElectroFlo.MyTextbox
    Friend WithEvents MuTErrorTextBox As ElectroFlo.MyTextbox
    Friend WithEvents EpsErrorTextBox As ElectroFlo.MyTextbox
    Friend WithEvents KErrorTextBox As ElectroFlo.MyTextbox
    Friend WithEvents IterationsTextBox As ElectroFlo.MyTextbox
    Friend WithEvents ERelaxTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents KRelaxTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents KappaTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents InletBoundaryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BuoyancyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ReynCritTextBox As ElectroFlo.MyTextbox
    Friend WithEvents AmuTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents InletHDPanel As System.Windows.Forms.Panel
    Friend WithEvents InletHDiamTextBox As ElectroFlo.MyTextbox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ViscRatPanel As System.Windows.Forms.Panel
    Friend WithEvents EnhancedPanel As System.Windows.Forms.Panel
    Friend WithEvents BottomPanel As System.Windows.Forms.Panel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents FixedParamsPanel As System.Windows.Forms.Panel
    Friend WithEvents TurbBCsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
