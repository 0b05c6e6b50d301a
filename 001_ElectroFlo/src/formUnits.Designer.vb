<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formUnits
    Inherits ControlTemplate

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
        Me.NewUnitButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ConvectionComboBox = New System.Windows.Forms.ComboBox
        Me.CurrentComboBox = New System.Windows.Forms.ComboBox
        Me.HeatFluxComboBox = New System.Windows.Forms.ComboBox
        Me.LengthComboBox = New System.Windows.Forms.ComboBox
        Me.ResistanceComboBox = New System.Windows.Forms.ComboBox
        Me.TemperatureComboBox = New System.Windows.Forms.ComboBox
        Me.VelocityComboBox = New System.Windows.Forms.ComboBox
        Me.VoltageComboBox = New System.Windows.Forms.ComboBox
        Me.PowerComboBox = New System.Windows.Forms.ComboBox
        Me.DensityComboBox = New System.Windows.Forms.ComboBox
        Me.ConductivityComboBox = New System.Windows.Forms.ComboBox
        Me.ElectricalResistivityComboBox = New System.Windows.Forms.ComboBox
        Me.SpecificHeatComboBox = New System.Windows.Forms.ComboBox
        Me.SetUnitsButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.ElectricalResistanceComboBox = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.ViscosityComboBox = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ThermalExpansionComboBox = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.MassFlowRateComboBox = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.AreaThermResComboBox = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.AreaElecResComboBox = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ConductanceComboBox = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.MassComboBox = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.VolumetricFlowRateComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'NewUnitButton
        '
        Me.NewUnitButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.NewUnitButton.Location = New System.Drawing.Point(87, 3)
        Me.NewUnitButton.Name = "NewUnitButton"
        Me.NewUnitButton.Size = New System.Drawing.Size(101, 23)
        Me.NewUnitButton.TabIndex = 0
        Me.NewUnitButton.Text = "Create New Unit"
        Me.NewUnitButton.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 282)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Heat Transfer Coef"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Current"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Heat Flux"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 311)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Length"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 417)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Resistance"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 471)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Temperature"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 525)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Velocity"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 579)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Voltage"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 390)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Power"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 173)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Density"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 119)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Conductivity"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 227)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Electrical Resistivity"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 444)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Specific Heat"
        '
        'ConvectionComboBox
        '
        Me.ConvectionComboBox.FormattingEnabled = True
        Me.ConvectionComboBox.Location = New System.Drawing.Point(120, 279)
        Me.ConvectionComboBox.Name = "ConvectionComboBox"
        Me.ConvectionComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ConvectionComboBox.TabIndex = 2
        '
        'CurrentComboBox
        '
        Me.CurrentComboBox.FormattingEnabled = True
        Me.CurrentComboBox.Location = New System.Drawing.Point(120, 143)
        Me.CurrentComboBox.Name = "CurrentComboBox"
        Me.CurrentComboBox.Size = New System.Drawing.Size(161, 21)
        Me.CurrentComboBox.TabIndex = 2
        '
        'HeatFluxComboBox
        '
        Me.HeatFluxComboBox.FormattingEnabled = True
        Me.HeatFluxComboBox.Location = New System.Drawing.Point(120, 252)
        Me.HeatFluxComboBox.Name = "HeatFluxComboBox"
        Me.HeatFluxComboBox.Size = New System.Drawing.Size(161, 21)
        Me.HeatFluxComboBox.TabIndex = 2
        '
        'LengthComboBox
        '
        Me.LengthComboBox.FormattingEnabled = True
        Me.LengthComboBox.Location = New System.Drawing.Point(120, 306)
        Me.LengthComboBox.Name = "LengthComboBox"
        Me.LengthComboBox.Size = New System.Drawing.Size(161, 21)
        Me.LengthComboBox.TabIndex = 2
        '
        'ResistanceComboBox
        '
        Me.ResistanceComboBox.FormattingEnabled = True
        Me.ResistanceComboBox.Location = New System.Drawing.Point(120, 414)
        Me.ResistanceComboBox.Name = "ResistanceComboBox"
        Me.ResistanceComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ResistanceComboBox.TabIndex = 2
        '
        'TemperatureComboBox
        '
        Me.TemperatureComboBox.FormattingEnabled = True
        Me.TemperatureComboBox.Location = New System.Drawing.Point(120, 468)
        Me.TemperatureComboBox.Name = "TemperatureComboBox"
        Me.TemperatureComboBox.Size = New System.Drawing.Size(161, 21)
        Me.TemperatureComboBox.TabIndex = 2
        '
        'VelocityComboBox
        '
        Me.VelocityComboBox.FormattingEnabled = True
        Me.VelocityComboBox.Location = New System.Drawing.Point(120, 522)
        Me.VelocityComboBox.Name = "VelocityComboBox"
        Me.VelocityComboBox.Size = New System.Drawing.Size(161, 21)
        Me.VelocityComboBox.TabIndex = 2
        '
        'VoltageComboBox
        '
        Me.VoltageComboBox.FormattingEnabled = True
        Me.VoltageComboBox.Location = New System.Drawing.Point(120, 576)
        Me.VoltageComboBox.Name = "VoltageComboBox"
        Me.VoltageComboBox.Size = New System.Drawing.Size(161, 21)
        Me.VoltageComboBox.TabIndex = 2
        '
        'PowerComboBox
        '
        Me.PowerComboBox.FormattingEnabled = True
        Me.PowerComboBox.Location = New System.Drawing.Point(120, 387)
        Me.PowerComboBox.Name = "PowerComboBox"
        Me.PowerComboBox.Size = New System.Drawing.Size(161, 21)
        Me.PowerComboBox.TabIndex = 2
        '
        'DensityComboBox
        '
        Me.DensityComboBox.FormattingEnabled = True
        Me.DensityComboBox.Location = New System.Drawing.Point(120, 170)
        Me.DensityComboBox.Name = "DensityComboBox"
        Me.DensityComboBox.Size = New System.Drawing.Size(161, 21)
        Me.DensityComboBox.TabIndex = 2
        '
        'ConductivityComboBox
        '
        Me.ConductivityComboBox.FormattingEnabled = True
        Me.ConductivityComboBox.Location = New System.Drawing.Point(120, 116)
        Me.ConductivityComboBox.Name = "ConductivityComboBox"
        Me.ConductivityComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ConductivityComboBox.TabIndex = 2
        '
        'ElectricalResistivityComboBox
        '
        Me.ElectricalResistivityComboBox.FormattingEnabled = True
        Me.ElectricalResistivityComboBox.Location = New System.Drawing.Point(120, 224)
        Me.ElectricalResistivityComboBox.Name = "ElectricalResistivityComboBox"
        Me.ElectricalResistivityComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ElectricalResistivityComboBox.TabIndex = 2
        '
        'SpecificHeatComboBox
        '
        Me.SpecificHeatComboBox.FormattingEnabled = True
        Me.SpecificHeatComboBox.Location = New System.Drawing.Point(120, 441)
        Me.SpecificHeatComboBox.Name = "SpecificHeatComboBox"
        Me.SpecificHeatComboBox.Size = New System.Drawing.Size(161, 21)
        Me.SpecificHeatComboBox.TabIndex = 2
        '
        'SetUnitsButton
        '
        Me.SetUnitsButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.SetUnitsButton.Location = New System.Drawing.Point(70, 640)
        Me.SetUnitsButton.Name = "SetUnitsButton"
        Me.SetUnitsButton.Size = New System.Drawing.Size(75, 23)
        Me.SetUnitsButton.TabIndex = 3
        Me.SetUnitsButton.Text = "Set Units"
        Me.SetUnitsButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.CloseButton.Location = New System.Drawing.Point(151, 640)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(106, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Electrical Resistance"
        '
        'ElectricalResistanceComboBox
        '
        Me.ElectricalResistanceComboBox.FormattingEnabled = True
        Me.ElectricalResistanceComboBox.Location = New System.Drawing.Point(120, 197)
        Me.ElectricalResistanceComboBox.Name = "ElectricalResistanceComboBox"
        Me.ElectricalResistanceComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ElectricalResistanceComboBox.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 552)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Viscosity"
        '
        'ViscosityComboBox
        '
        Me.ViscosityComboBox.FormattingEnabled = True
        Me.ViscosityComboBox.Location = New System.Drawing.Point(120, 549)
        Me.ViscosityComboBox.Name = "ViscosityComboBox"
        Me.ViscosityComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ViscosityComboBox.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(-2, 498)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(122, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Thermal Expansion Coef"
        '
        'ThermalExpansionComboBox
        '
        Me.ThermalExpansionComboBox.FormattingEnabled = True
        Me.ThermalExpansionComboBox.Location = New System.Drawing.Point(120, 495)
        Me.ThermalExpansionComboBox.Name = "ThermalExpansionComboBox"
        Me.ThermalExpansionComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ThermalExpansionComboBox.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 363)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Mass Flow Rate"
        '
        'MassFlowRateComboBox
        '
        Me.MassFlowRateComboBox.FormattingEnabled = True
        Me.MassFlowRateComboBox.Location = New System.Drawing.Point(120, 360)
        Me.MassFlowRateComboBox.Name = "MassFlowRateComboBox"
        Me.MassFlowRateComboBox.Size = New System.Drawing.Size(161, 21)
        Me.MassFlowRateComboBox.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 38)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(94, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Area Therm Resist"
        '
        'AreaThermResComboBox
        '
        Me.AreaThermResComboBox.FormattingEnabled = True
        Me.AreaThermResComboBox.Location = New System.Drawing.Point(120, 35)
        Me.AreaThermResComboBox.Name = "AreaThermResComboBox"
        Me.AreaThermResComboBox.Size = New System.Drawing.Size(161, 21)
        Me.AreaThermResComboBox.TabIndex = 2
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 65)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(85, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Area Elec Resist"
        '
        'AreaElecResComboBox
        '
        Me.AreaElecResComboBox.FormattingEnabled = True
        Me.AreaElecResComboBox.Location = New System.Drawing.Point(120, 62)
        Me.AreaElecResComboBox.Name = "AreaElecResComboBox"
        Me.AreaElecResComboBox.Size = New System.Drawing.Size(161, 21)
        Me.AreaElecResComboBox.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 92)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 13)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Conductance"
        '
        'ConductanceComboBox
        '
        Me.ConductanceComboBox.FormattingEnabled = True
        Me.ConductanceComboBox.Location = New System.Drawing.Point(120, 89)
        Me.ConductanceComboBox.Name = "ConductanceComboBox"
        Me.ConductanceComboBox.Size = New System.Drawing.Size(161, 21)
        Me.ConductanceComboBox.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 336)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Mass"
        '
        'MassComboBox
        '
        Me.MassComboBox.FormattingEnabled = True
        Me.MassComboBox.Location = New System.Drawing.Point(120, 333)
        Me.MassComboBox.Name = "MassComboBox"
        Me.MassComboBox.Size = New System.Drawing.Size(161, 21)
        Me.MassComboBox.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 606)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(107, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Volumetric Flow Rate"
        '
        'VolumetricFlowRateComboBox
        '
        Me.VolumetricFlowRateComboBox.FormattingEnabled = True
        Me.VolumetricFlowRateComboBox.Location = New System.Drawing.Point(120, 603)
        Me.VolumetricFlowRateComboBox.Name = "VolumetricFlowRateComboBox"
        Me.VolumetricFlowRateComboBox.Size = New System.Drawing.Size(161, 21)
        Me.VolumetricFlowRateComboBox.TabIndex = 5
        '
        'formUnits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.Controls.Add(Me.VolumetricFlowRateComboBox)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SetUnitsButton)
        Me.Controls.Add(Me.MassComboBox)
        Me.Controls.Add(Me.ConductanceComboBox)
        Me.Controls.Add(Me.AreaElecResComboBox)
        Me.Controls.Add(Me.AreaThermResComboBox)
        Me.Controls.Add(Me.MassFlowRateComboBox)
        Me.Controls.Add(Me.ThermalExpansionComboBox)
        Me.Controls.Add(Me.ViscosityComboBox)
        Me.Controls.Add(Me.ElectricalResistanceComboBox)
        Me.Controls.Add(Me.SpecificHeatComboBox)
        Me.Controls.Add(Me.ElectricalResistivityComboBox)
        Me.Controls.Add(Me.ConductivityComboBox)
        Me.Controls.Add(Me.DensityComboBox)
        Me.Controls.Add(Me.PowerComboBox)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.VoltageComboBox)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.VelocityComboBox)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TemperatureComboBox)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.ResistanceComboBox)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.LengthComboBox)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.HeatFluxComboBox)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.CurrentComboBox)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ConvectionComboBox)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NewUnitButton)
        Me.Name = "formUnits"
        Me.Size = New System.Drawing.Size(294, 677)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NewUnitButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ConvectionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CurrentComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents HeatFluxComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LengthComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ResistanceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TemperatureComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents VelocityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents VoltageComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PowerComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DensityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ConductivityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ElectricalResistivityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SpecificHeatComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SetUnitsButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ElectricalResistanceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ViscosityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ThermalExpansionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents MassFlowRateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents AreaThermResComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents AreaElecResComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ConductanceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents MassComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents VolumetricFlowRateComboBox As System.Windows.Forms.ComboBox
End Class
