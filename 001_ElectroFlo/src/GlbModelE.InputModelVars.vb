' Writes the model and solver settings as a fixed-layout text input deck to file number 2, which
' the caller must have opened, since nothing here opens or closes it. Input_ModelVars emits the
' sections in a fixed order: a flag row, the temperature conversion, the scalar tolerance row, the
' output intervals, twelve output-variable unit rows, gravity, and finally the turbulence block.
' Values come from ModelVars, SolverVars, OutputVars, TurbVars, the unit objects and the current
' fluid. Each section is a header line, a dashed underline and then value lines, with TAB and SPC
' placing the columns. Any reader of the deck depends on both the order and the column spacing.
Imports System.Math
Imports System.IO.File
Imports System.Reflection
Imports System.Xml.Serialization
Imports ElectroFlo.GlbUtilityE.Utility

Partial Module GlbModelE
    Partial Public Class EModel

#Region "unwanted vars"

#End Region '"unwanted Vars"

#Region "Print var Input"

        ''' <summary>
        ''' Optional briefcase only appends a trailing " 1" to the flag row; the rest of the output
        ''' is the same either way.
        ''' </summary>
        Private Sub Input_ModelVars(Optional ByVal briefcase As Boolean = False)

            Dim Version As String
            version = CStr(2018) & "." & CStr(0)

            ' With version "2018.0" there is one period, so IndexOf and LastIndexOf both give 4
            ' and no warning is printed.
            If version.Contains(".") Then
                If version.IndexOf(".") <> version.LastIndexOf(".") Then
                    User.PrintWarn("Version number " & version & " has 2 periods")
                End If
            End If

            Dim FlgSD As Byte = 0
            Dim SWSS As Byte = User.bool01(ModelVars.swTransient, True)
            Dim FlRs As Byte = ModelVars.FlgRst
            Dim PrSt As Integer = SolverVars.Max_Iteration
            Dim Grph As Byte = User.bool01(EMod.SolverVars.Graph)
            Dim MNTr As Integer = SolverVars.Max_Iteration
            Dim MNFl As Integer = SolverVars.Max_Flow_Iteration
            Dim MNFs As Integer = SolverVars.Max_Field_Solver
            Dim SwLg As Byte = 1
            Dim SwCv As Byte = 0
            Dim NCPs As Byte = 0
            Dim SwPost As Integer = ModelVars.SwPost
            Dim SwNCFD As Byte
            ' A frozen model writes 3 in the SwNCFD column; otherwise the column holds the
            ' converted negation of SwCFD, so CFD on gives the opposite value to CFD off.
            If Not (ModelVars.SwFrozen) Then
                SwNCFD = User.bool01(Not ModelVars.SwCFD)
            Else
                SwNCFD = 3
            End If
            Dim SwElect As Byte = User.bool01(ModelVars.swElect)
            Dim SwMultiSys As Byte = ModelVars.SwMultiSys

            PrintLine(2, "Ver  FlgSD  SWSS  FlRs  PrSt  Grph  MNTr  MNFl  MnFs  SwLg  SwCv  NCPs  SwPst  SwNCFD  SwElect  SwMS")
            PrintLine(2, "---  -----  ----  ----  ----  ----  ----  ----  ----  ----  ----  ----  -----  ------  -------  ----")

            ' The SwElect column (TAB 90) is nonzero only when electrical modelling is on and
            ' frmCndPost.CndRegAvgVolt has at least one entry. If electrical modelling is on but
            ' that list is empty, 0 is written and modify_electrical_flag("False") is called.
            If Not (EMod.ModelVars.swElect) Then
                Print(2, Version, SPC(2), FlgSD, TAB(13), SWSS, TAB(19), FlRs, TAB(25), PrSt, TAB(31), Grph, TAB(37), MNTr, TAB(43), MNFl, TAB(49), MNFs, TAB(55), SwLg, TAB(61), SwCv, TAB(67), NCPs, TAB(74), SwPost, TAB(82), SwNCFD, TAB(90), 0, TAB(98), SwMultiSys)
            Else
                If GlbFormDeclaration.frmCndPost.CndRegAvgVolt.Count = 0 Then
                    Print(2, Version, SPC(2), FlgSD, TAB(13), SWSS, TAB(19), FlRs, TAB(25), PrSt, TAB(31), Grph, TAB(37), MNTr, TAB(43), MNFl, TAB(49), MNFs, TAB(55), SwLg, TAB(61), SwCv, TAB(67), NCPs, TAB(74), SwPost, TAB(82), SwNCFD, TAB(90), 0, TAB(98), SwMultiSys)
                    modify_electrical_flag("False")
                Else
                    Print(2, Version, SPC(2), FlgSD, TAB(13), SWSS, TAB(19), FlRs, TAB(25), PrSt, TAB(31), Grph, TAB(37), MNTr, TAB(43), MNFl, TAB(49), MNFs, TAB(55), SwLg, TAB(61), SwCv, TAB(67), NCPs, TAB(74), SwPost, TAB(82), SwNCFD, TAB(90), SwElect, TAB(98), SwMultiSys)
                End If
            End If
            ' Print, unlike PrintLine, leaves the record open, so the briefcase marker lands on
            ' the same line as the flags; the following PrintLine(2) ends that line.
            If briefcase Then
                Print(2, " 1")
            End If

            PrintLine(2) 'First Blank line after Block 1

            'Block 2
            PrintLine(2)
            PrintLine(2, "Tcnv", TAB(20), "Tconst", TAB(40), "TunitName")
            PrintLine(2, "----", TAB(20), "------", TAB(40), "---------")

            ' The conversion multiplier and constant are written in the same 14-character
            ' scientific format used by the tolerance row.
            PrintLine(2, CSciStrInvariant(EMod.TemperatureUnit.ConversionMult, "#.00000000e+00"), TAB(20), CSciStrInvariant(EMod.TemperatureUnit.ConversionConst, "#.00000000e+00"), TAB(40), EMod.TemperatureUnit.Name)


            Dim DTime As Double
            DTime = SolverVars.Time_Step
            ' Tref and VoltRf are passed through Convert_Value_To_SI before being written, so the
            ' deck carries whatever those calls leave in them.
            Dim Tref As Single 'value saved in Kelvin
            Tref = ModelVars.Temp
            User.Convert_Value_To_SI(Tref, EnumUnitE.Temperature)
            ' Tolss is a fixed 5e-6 and is not read from SolverVars.
            Dim Tolss As Single = 0.000005
            Dim TolTr As Single
            TolTr = SolverVars.Convergence_Tolerance
            Dim TolFLow As Single
            TolFLow = SolverVars.Flow_Tolerance
            Dim TolT As Single
            TolT = SolverVars.Temperature_Tolerance
            Dim TolP As Single
            TolP = SolverVars.Pressure_Tolerance
            Dim TolUr As Single
            TolUr = SolverVars.Velocity_Tolerance
            Dim TolVc As Single
            TolVc = SolverVars.Pressure_Tolerance
            Dim VoltRf As Single 'Saved in Volts
            VoltRf = ModelVars.Voltage
            User.Convert_Value_To_SI(VoltRf, EnumUnitE.Voltage)

            PrintLine(2, " ")
            PrintLine(2, "     DTime    ", SPC(2), "     Tref     ", SPC(2), "     Tolss    ", SPC(2), "     TolTr    ", SPC(2), "    TolFlow   ", SPC(2), "     TolT     ", SPC(2), "     Tolp     ", SPC(2), "     TolUr    ", SPC(2), "     TolVc    ", SPC(2), "    VoltRf    ", SPC(2), "    ThrmDif   ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")
            Dim ThrmDifF As Double
            ' ThrmDifF is density times specific heat over conductivity, scaled by 2.25e-5, all
            ' evaluated at ModelVars.Temp rather than at the converted Tref. For example, cp 1000,
            ' rho 1 and k 0.025 give 40000, which becomes 0.9 after scaling.
            ThrmDifF = ((EMod.Fluid_Current.SpecificHeatAtTemperature(EMod.ModelVars.Temp) * EMod.Fluid_Current.DensityAtTemperature(EMod.ModelVars.Temp)) / (EMod.Fluid_Current.ConductivityAtTemperature(EMod.ModelVars.Temp)))
            ThrmDifF = 0.0000225 * ThrmDifF

            PrintLine(2, CSciStrInvariant(DTime, "#.00000000e+00"), SPC(2), CSciStrInvariant(Tref, "#.00000000e+00"), SPC(2), CSciStrInvariant(Tolss, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolTr, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolFLow, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolT, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolP, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolUr, "#.00000000e+00"), SPC(2), CSciStrInvariant(TolVc, "#.00000000e+00"), SPC(2), CSciStrInvariant(VoltRf, "#.00000000e+00"), SPC(2), CSciStrInvariant(ThrmDifF, "#.00000000e+00"))
            ' The flow time step goes on its own line with no header.
            PrintLine(2, CSciStrInvariant(SolverVars.Flow_Time_Step, "#.00000000e+00"))

            PrintLine(2, "Output Parameters")

            ' Only a transient model with a non-null interval list writes its real count. When
            ' that count is above zero, it is followed by one Time1/Time2/Dt row per interval. A
            ' steady model or a null list writes just 0.
            If EMod.ModelVars.swTransient And (Not EMod.OutputVars.lstOutPrmIvls Is Nothing) Then
                PrintLine(2, EMod.OutputVars.lstOutPrmIvls.Count)

                If EMod.OutputVars.lstOutPrmIvls.Count > 0 Then
                    PrintLine(2, "    Time1     ", SPC(2), "    Time2     ", SPC(2), "      Dt      ")
                    PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")

                    For Each entry As OutPrmIvl In EMod.OutputVars.lstOutPrmIvls
                        PrintLine(2, CSciStrInvariant(entry.t1, "#.00000000e+00"), SPC(2), CSciStrInvariant(entry.t2, "#.00000000e+00"), SPC(2), CSciStrInvariant(entry.PrintDt, "#.00000000e+00"))
                    Next entry

                    PrintLine(2, " ")
                End If
            Else
                PrintLine(2, 0)
            End If

            ' The count must match the number of "Output Variables" blocks written below: Length,
            ' Temperature, Velocity, Pressure, Voltage, Power, Turb.K, Turb.Eps, Turb.Mu,
            ' Conductivity, Mass Source and Transient Error, which is twelve. Adding or removing a
            ' block means changing this number.
            PrintLine(2, 12) '12: Number of variables read in from file 

            'Start outputing all output variables 
            Dim VoltByte As Byte = 0
            ' Every flag starts at 0, so a variable whose physics switch is off is written with
            ' flag 0.
            Dim VmuTByte As Byte = 0
            Dim KTurbByte As Byte = 0
            Dim EpsByte As Byte = 0
            Dim VelByte As Byte = 0
            Dim PreByte As Byte = 0
            Dim PowByte As Byte = 0

            ' GetOutVarByte is given each variable's steady and transient output switches, and its
            ' result becomes the first field of that variable's unit row.
            If EMod.ModelVars.SwCFD Then
                VelByte = GetOutVarByte(OutputVars.Velocity, OutputVars.TrVelocity)
            End If
            If EMod.ModelVars.swElect Then
                VoltByte = GetOutVarByte(OutputVars.Voltage, OutputVars.TrVoltage)
                Dim Cur As Byte = GetOutVarByte(OutputVars.Current, OutputVars.TrCurrent)
            End If
            If EMod.ModelVars.swTurb Then
                VmuTByte = GetOutVarByte(OutputVars.Mu_Turb, OutputVars.TrMu_Turb)
                KTurbByte = GetOutVarByte(OutputVars.K_Turb, OutputVars.TrK_Turb)
                EpsByte = GetOutVarByte(OutputVars.Eps_Turb, OutputVars.TrEps_Turb)
            End If
            ' Pressure and power flags are set whatever the physics switches are.
            PreByte = GetOutVarByte(OutputVars.Pressure, OutputVars.TrPressure)
            PowByte = GetOutVarByte(OutputVars.Power, OutputVars.TrPower)


            PrintLine(2, "Output Variables")

            PrintLine(2, "Length")
            ' Each unit row is flag, multiplier, offset and quoted unit name. Length always has
            ' flag 1, and its offset is the raw ConversionConst, not divided by the multiplier.
            PrintLine(2, 1, SPC(1), CStrInvariant(1 / LengthUnit.ConversionMult), SPC(1), CStrInvariant(LengthUnit.ConversionConst), SPC(1), "'" & LengthUnit.Name & "'")

            ' Write the Temperature Unit Conversion Info
            PrintLine(2, "Temperature")
            ' The linear conversion is inverted here. With multiplier 2 and constant 10, the row
            ' gets 0.5 and -5, so value/2 - 5 undoes 2x + 10.
            PrintLine(2, 3, SPC(1), CStrInvariant(1 / TemperatureUnit.ConversionMult), SPC(1), CStrInvariant(-TemperatureUnit.ConversionConst / TemperatureUnit.ConversionMult), SPC(1), "'" & TemperatureUnit.Name & "'")

            ' Write the Velocity Unit Conversion Info
            PrintLine(2, "Velocity")
            PrintLine(2, VelByte, SPC(1), CStrInvariant(1 / VelocityUnit.ConversionMult), SPC(1), CStrInvariant(-VelocityUnit.ConversionConst / VelocityUnit.ConversionMult), SPC(1), "'" & VelocityUnit.Name & "'")

            ' Write the Pressure Unit Conversion Info
            PrintLine(2, "Pressure")
            ' Pressure is always declared in Pa with multiplier 1 and offset 0, regardless of the
            ' chosen pressure unit.
            PrintLine(2, PreByte, SPC(1), "1", SPC(1), "0", SPC(1), "'Pa'")

            ' Write the Voltage Unit Conversion Info
            PrintLine(2, "Voltage")
            PrintLine(2, VoltByte, SPC(1), CStrInvariant(1 / VoltageUnit.ConversionMult), SPC(1), CStrInvariant(-VoltageUnit.ConversionConst / VoltageUnit.ConversionMult), SPC(1), "'" & VoltageUnit.Name & "'")

            ' Write the Power Unit Conversion Info
            PrintLine(2, "Power")
            ' Power is written per unit volume, so the multiplier is LengthUnit.ConversionMult
            ' cubed over PowerUnit.ConversionMult. The offset is the power constant scaled by that
            ' same cube and divided by the power multiplier, with its sign flipped. The unit name
            ' is built as power/length^3.
            PrintLine(2, PowByte, SPC(1), CStrInvariant((LengthUnit.ConversionMult ^ 3) / PowerUnit.ConversionMult), SPC(1), CStrInvariant((-PowerUnit.ConversionConst * (LengthUnit.ConversionMult ^ 3) / PowerUnit.ConversionMult)), SPC(1), "'" & PowerUnit.Name & "/" & LengthUnit.Name & "^3'")

            PrintLine(2, "Turb.K")
            ' The turbulence K and Eps rows always use SI units with no conversion; only their
            ' flags vary.
            PrintLine(2, KTurbByte, SPC(1), "1", SPC(1), "0", SPC(1), "'m^2/s^2'")

            PrintLine(2, "Turb.Eps")
            PrintLine(2, EpsByte, SPC(1), "1", SPC(1), "0", SPC(1), "'m^2/s^3'")

            ' Write the Turbulent Viscosity Unit Conversion Info
            PrintLine(2, "Turb.Mu")
            ' The viscosity offset is written as +ConversionConst/ConversionMult, without the sign
            ' flip used for temperature, velocity and voltage.
            PrintLine(2, VmuTByte, SPC(1), CStrInvariant(1 / ViscosityUnit.ConversionMult), SPC(1), CStrInvariant((ViscosityUnit.ConversionConst / ViscosityUnit.ConversionMult)), SPC(1), "'" & ViscosityUnit.Name & "'")

            ' Write the Conductivity Unit Conversion Info
            PrintLine(2, "Conductivity")
            ' Conductivity is always flagged 1, while Mass Source and Transient Error below are
            ' always flagged 0.
            PrintLine(2, 1, SPC(1), CStrInvariant(1 / ConductivityUnit.ConversionMult), SPC(1), CStrInvariant((ConductivityUnit.ConversionConst / ConductivityUnit.ConversionMult)), SPC(1), "'" & ConductivityUnit.Name & "'")

            PrintLine(2, "Mass Source")
            PrintLine(2, 0, SPC(1), "1", SPC(1), "0", SPC(1), "'kg/s'")

            PrintLine(2, "Transient Error")
            PrintLine(2, 0, SPC(1), "1", SPC(1), "0", SPC(1), "'unitless'")

            PrintLine(2, " ")
            PrintLine(2, "   Grav Mag         GvecX           Gvecy           Gvecz     ")
            PrintLine(2, "--------------  --------------  --------------  --------------")
            ' Gravity magnitude is written first, followed by its X, Y and Z components, all in
            ' scientific format.
            PrintLine(2, CSciStrInvariant(ModelVars.grav_mag, "#.00000000e+00"), SPC(2), CSciStrInvariant(ModelVars.Grav_X, "#.00000000e+00"), SPC(2), CSciStrInvariant(ModelVars.grav_y, "#.00000000e+00"), SPC(2), CSciStrInvariant(ModelVars.grav_z, "#.00000000e+00"))
            PrintLine(2, " ")

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Turbulence Parameters >>")
#Region "Turbulent Parameters"

            ' The turbulence switch is written before the parameter tables, so a reader can skip
            ' them when it reads 0.
            PrintLine(2, "[SwTurb]")
            PrintLine(2, User.bool01(ModelVars.swTurb))
            ' The two parameter tables are written only when the converted swTurb equals 1.
            If User.bool01(ModelVars.swTurb) = 1 Then

                PrintLine(2, "KE_Cmu", SPC(2), "KE_CT1", SPC(2), "KE_CT2", SPC(2), "KE_CT3", SPC(2), "KE_sigK", SPC(2), "KE_sigE", SPC(2), "KE_PrT", SPC(2), "KE_Kappa", SPC(2), "KE_Amu", SPC(2), "KE_Reycrit")
                PrintLine(2, "------", SPC(2), "------", SPC(2), "------", SPC(2), "------", SPC(2), "-------", SPC(2), "-------", SPC(2), "------", SPC(2), "--------", SPC(2), "------", SPC(2), "----------")

                With EMod.TurbVars
                    PrintLine(2, CStrInvariant(.Cmu), SPC(2), CStrInvariant(.C1), SPC(2), CStrInvariant(.C2), SPC(2), CStrInvariant(.C3), SPC(2), CStrInvariant(.Sigma_K), SPC(2), CStrInvariant(.Sigma_Epsilon), SPC(2), CStrInvariant(.P_and_Tl), SPC(2), CStrInvariant(.Kappa), SPC(2), CStrInvariant(.Amu), SPC(2), CStrInvariant(.Reynolds_Critical))
                    PrintLine(2, "KE_Krelax", SPC(2), "KE_Erelax", SPC(2), "KE_MxIter", SPC(2), "KE_Kerr", SPC(2), "KE_Eerr", SPC(2), "KE_Muerr", SPC(2), "KE_BouFlg", SPC(2), "KE_InBndFlg", SPC(2), "KE_InInt", SPC(2), "KE_InDh", SPC(2), "KE_InVisRat")
                    PrintLine(2, "---------", SPC(2), "---------", SPC(2), "---------", SPC(2), "-------", SPC(2), "-------", SPC(2), "--------", SPC(2), "---------", SPC(2), "-----------", SPC(2), "--------", SPC(2), "-------", SPC(2), "-----------")
                End With
                With EMod.TurbVars
                    ' Max_Iterations is printed without CStrInvariant, and the KE_InBndFlg column
                    ' is always the literal 2. The other values come straight from TurbVars, with
                    ' Buoyancy converted by bool01.
                    PrintLine(2, CStrInvariant(.K_Relax), SPC(2), CStrInvariant(.E_Relax), SPC(2), .Max_Iterations, SPC(2), CStrInvariant(.K_Error), SPC(2), CStrInvariant(.Eps_Error), SPC(2), CStrInvariant(.Mu_T_Error), SPC(2), User.bool01(.Buoyancy), SPC(2), "2", SPC(2), CStrInvariant(.Inlet_Intensity), SPC(2), CStrInvariant(.Inlet_Hydraulic_Diameter), SPC(2), CStrInvariant(.Viscosity_Ratio))
                End With
            End If
#End Region

        End Sub

#End Region 'Print var Input
    End Class
    
    
End Module
