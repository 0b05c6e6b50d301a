Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module GlbModel

#Region "Structures"
    ''' <summary>
    ''' Contains all the information related to an object in software.
    ''' </summary>
    ''' <remarks>This object contains all the sub data objects that are related to the model. If an object is
    ''' added to the software, it needs to be added to this object.</remarks>
    Partial Public Class Model

        ' ****************************************************************************************************
        ' Type: Sub
        ' Purpose: 
        '           Pointer to Subroutine to Input Vars
        '
        Private Sub Input_ModelVars(Optional ByVal briefcase As Boolean = False)
            '*****************************************************************************************************
            ' Description: This routine handles the input of DC specific data and outputs the data to the solver data  
            ' file. Variables exclusive to this routine only are defined below.
            ' Dependents: All global variables 
            ' Updates: Auxillary variables 
            'Declare local variables
            Dim FieldSolverFlg As Byte, FlowSolverFlg As Byte, FileVersion As String
            Dim SwVMpV As Byte, SwFs As Byte, SwLg As Byte, SwCv As Byte
            Dim NCiters As Integer
            Dim NMLiters As Integer, Max_Solver_Iterations As Integer, Max_Flow_Solver_Iterations As Integer
            Dim Max_Field_Solver As Integer, SwPhi As Byte, SwPost As Byte, SwImCd As Byte, SwElect As Byte
            Dim SwMultiSys As Byte, SwTransient As Byte
            Dim TimeStep As Single, DTscale As Single, Trb As Single, Tconst As Single
            Dim DERt As Single, TolTr As Single, TolFlow As Single, TolT As Single
            Dim Tolp As Single, TolUr As Single, TolVc As Single, VoltRf As Single

            'Updated 0717-05 to fix file version bug
            FileVersion = 4 & "." & 4
            ' This warns if the joined version string holds more than one period. "4.4" has one,
            ' so IndexOf equals LastIndexOf.
            If FileVersion.Contains(".") AndAlso FileVersion.IndexOf(".") <> FileVersion.LastIndexOf(".") Then
                User.PrintWarn("Version number " & FileVersion & " has 2 periods")
            End If

            ' Initialize Phi Solver Flag to Zero
            SwPhi = 0

            ' Do we want a transient analysis ?
            SwTransient = User.bool01(ModelVars.swTransient, True)

            ' What level to restart ?
            FieldSolverFlg = ModelVars.FlgRst

            ' What is the max number of solver iterations for the field solver
            NCiters = SolverVars.Max_Iteration

            ' Do we want the solver to solve the graph file ?
            SwFs = User.bool01(GlbModel.CMod.SolverVars.Graph, False)

            ' Maximum number of transient iterations
            Max_Solver_Iterations = SolverVars.Max_Iteration    'Sets the default number of iterations

            'Maximum number of flow iterations
            Max_Flow_Solver_Iterations = SolverVars.Max_Flow_Iteration

            Max_Field_Solver = SolverVars.Max_Field_Solver


            ' Do we want the solver to write the "graph.dat" to disk ?
            SwLg = 1

            ' Are we going to a Coupled Solution , track velocity in this file movements
            SwCv = 0

            ' This is always 0 and fills the NCPs column.
            SwVMpV = 0

            ' Turn on or off the SwPost Processor
            SwPost = ModelVars.SwPost

            '******* Set CFD and ElectroFlo Flags *******

            ' Check if the user is doing frozen flo solution
            If (ModelVars.SwFrozen = False) Then
                ' If the user is not frozen than see if a flo solution is to be done
                SwImCd = User.bool01(ModelVars.SwCFD = False, False)
            Else
                ' This code will only get called from frozen flo, which sets SwImCd to 3 as before.
                'frozen flow
                SwImCd = 3
            End If

            SwElect = User.bool01(ModelVars.swElect = True, False)

            'set multisys flage
            SwMultiSys = ModelVars.SwMultiSys

            'file version is the major version  
            PrintLine(2, "Ver  FlgSD  SWSS  FlRs  PrSt  Grph  MNTr  MNFl  MnFs  SwLg  SwCv  NCPs  SwPst  SwNCFD  SwElect  SwMS")
            ' Each value line below puts its 16 values under these headings by TAB position.
            ' NCiters and Max_Solver_Iterations both come from Max_Iteration, so MNTr repeats
            ' NCPs's neighbour value.
            PrintLine(2, "---  -----  ----  ----  ----  ----  ----  ----  ----  ----  ----  ----  -----  ------  -------  ----")

            ' The SwElect column gets 0 unless the electrical flag is on and CndRegAvgVolt holds
            ' at least one entry.
            If GlbModel.CMod.ModelVars.swElect = False Then
                Print(2, FileVersion, SPC(2), SwPhi, TAB(13), SwTransient, TAB(19), FieldSolverFlg, TAB(25), NCiters, TAB(31), SwFs, TAB(37), Max_Solver_Iterations, TAB(43), Max_Flow_Solver_Iterations, TAB(49), Max_Field_Solver, TAB(55), SwLg, TAB(61), SwCv, TAB(67), SwVMpV, TAB(74), SwPost, TAB(82), SwImCd, TAB(90), 0, TAB(98), SwMultiSys)
            Else
                If GlbFormDeclaration.frmCndPost.CndRegAvgVolt.Count = 0 Then
                    Print(2, FileVersion, SPC(2), SwPhi, TAB(13), SwTransient, TAB(19), FieldSolverFlg, TAB(25), NCiters, TAB(31), SwFs, TAB(37), Max_Solver_Iterations, TAB(43), Max_Flow_Solver_Iterations, TAB(49), Max_Field_Solver, TAB(55), SwLg, TAB(61), SwCv, TAB(67), SwVMpV, TAB(74), SwPost, TAB(82), SwImCd, TAB(90), 0, TAB(98), SwMultiSys)
                Else
                    Print(2, FileVersion, SPC(2), SwPhi, TAB(13), SwTransient, TAB(19), FieldSolverFlg, TAB(25), NCiters, TAB(31), SwFs, TAB(37), Max_Solver_Iterations, TAB(43), Max_Flow_Solver_Iterations, TAB(49), Max_Field_Solver, TAB(55), SwLg, TAB(61), SwCv, TAB(67), SwVMpV, TAB(74), SwPost, TAB(82), SwImCd, TAB(90), SwElect, TAB(98), SwMultiSys)
                End If
            End If

            ' Print adds no line end, so this " 1" lands on the same line as the flags. The first
            ' PrintLine below ends that line.
            If (briefcase) Then
                Print(2, " 1")
            End If

            PrintLine(2)
            PrintLine(2)
            PrintLine(2, "Tcnv", TAB(20), "Tconst", TAB(40), "TunitName")
            PrintLine(2, "----", TAB(20), "------", TAB(40), "---------")
            ' Mult and Const go out as stored here, while the output block below writes their
            ' inverse.
            PrintLine(2, Format(GlbModel.CMod.TemperatureUnit.ConversionMult, "0.00000000e+00"), TAB(20), Format(GlbModel.CMod.TemperatureUnit.ConversionConst, "0.00000000e+00"), TAB(40), GlbModel.CMod.TemperatureUnit.Name)

            ' Time Step
            TimeStep = CSng(SolverVars.Time_Step)

            Trb = ModelVars.Temp
            User.Convert_Value_To_SI(Trb, glbUnit.EnumUnit.Temperature)

            ' Initial guess at the change in time
            DERt = 0.000005

            ' Need Tolerances
            Tconst = SolverVars.Convergence_Tolerance
            TolFlow = CSng(SolverVars.Flow_Tolerance)
            TolTr = CSng(SolverVars.Temperature_Tolerance)
            Tolp = CSng(SolverVars.Pressure_Tolerance)
            TolUr = CSng(SolverVars.Velocity_Tolerance)
            TolVc = CSng(SolverVars.Pressure_Tolerance)

            'Starting voltage
            VoltRf = ModelVars.Voltage
            ' VoltRf goes through the SI conversion before it is printed as the last tolerance-row
            ' column.
            User.Convert_Value_To_SI(VoltRf, glbUnit.EnumUnit.Voltage)

            PrintLine(2, " ")

            PrintLine(2, "     DTime    ", SPC(2), "     Tref     ", SPC(2), "     Tolss    ", SPC(2), "     TolTr    ", SPC(2), "    TolFlow   ", SPC(2), "     TolT     ", SPC(2), "     Tolp     ", SPC(2), "     TolUr    ", SPC(2), "     TolVc    ", SPC(2), "    VoltRf    ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")

            ' Values go out in heading order, so DERt fills the Tolss column, Tconst the TolTr
            ' column and TolTr the TolT column.
            PrintLine(2, Format(TimeStep, "0.00000000e+00"), SPC(2), Format(Trb, "0.00000000e+00"), SPC(2), Format(DERt, "0.00000000e+00"), SPC(2), Format(Tconst, "#.00000000e+00"), SPC(2), Format(TolFlow, "#.00000000e+00"), SPC(2), Format(TolTr, "#.00000000e+00"), SPC(2), Format(Tolp, "#.00000000e+00"), SPC(2), Format(TolUr, "#.00000000e+00"), SPC(2), Format(TolVc, "#.00000000e+00"), SPC(2), Format(VoltRf, "#.00000000e+00"))
            ' The flow time step gets a line of its own with no heading, straight after the
            ' tolerance row.
            PrintLine(2, Format(SolverVars.Flow_Time_Step, "0.00000000e+00"))

            ' Print output parameter information
            PrintLine(2, "Output Parameters")

            ' The count line is always written, with 0 when the run is not transient or the list
            ' is Nothing. This keeps the same line position for the next block.
            If CMod.ModelVars.swTransient And CMod.OutputVars.lstOutPrmIvls IsNot Nothing Then
                PrintLine(2, CMod.OutputVars.lstOutPrmIvls.Count)

                ' An empty list writes only its count of 0, with no heading and no rows.
                If CMod.OutputVars.lstOutPrmIvls.Count > 0 Then
                    PrintLine(2, "    Time1     ", SPC(2), "    Time2     ", SPC(2), "      Dt      ")
                    PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                    For Each OutPrmIvl As OutPrmIvl In CMod.OutputVars.lstOutPrmIvls
                        PrintLine(2, Format(OutPrmIvl.t1, "#.00000000e+00"), SPC(2), Format(OutPrmIvl.t2, "#.00000000e+00"), SPC(2), Format(OutPrmIvl.PrintDt, "#.00000000e+00"))

                    Next
                    PrintLine(2, " ")
                End If
            Else
                PrintLine(2, 0)
            End If

            ' This must equal the number of quantity blocks written below: Length, Temperature,
            ' Velocity, Pressure, Voltage, Power, Turb.K, Turb.Eps, Turb.Mu, Conductivity, Mass
            ' Source and Transient Error make 12. Change it whenever a block is added or removed.
            PrintLine(2, 12)

            'Code to generate new format
            Dim Velx_Tring As Byte = 0
            ' These codes stay 0 when the matching physics is off, so the quantity line below
            ' still goes out, with code 0.
            Dim Trb_Tring As Byte = 0
            Dim KEt_Tring As Byte = 0
            Dim Vel_Tring As Byte = 0
            Dim Trk_Tring As Byte = 0
            Dim Amps_Tring As Byte = 0
            Dim MuT_Tring As Byte = 0

            If (CMod.ModelVars.SwCFD = True) Then
                ' Negating turns the sum into a code that a Byte can hold, so the sum must fall
                ' between -255 and 0. For example, with both terms at -1 (VB True), -(-1 + -1*2) =
                ' 3.
                Vel_Tring = -(OutputVars.Velocity + (OutputVars.TrVelocity * 2))
            End If

            If (CMod.ModelVars.swElect = True) Then
                Velx_Tring = -(OutputVars.Voltage + (OutputVars.TrVoltage * 2))
                Amps_Tring = -(OutputVars.Current + (OutputVars.TrCurrent * 2))
            End If

            If (CMod.ModelVars.swTurb = True) Then
                MuT_Tring = -(OutputVars.Mu_Turb + (OutputVars.TrMu_Turb * 2))
                KEt_Tring = -(OutputVars.K_Turb + (OutputVars.TrK_Turb * 2))
                Trk_Tring = -(OutputVars.Eps_Turb + (OutputVars.TrEps_Turb * 2))
            End If

            PrintLine(2, "Output Variables")


            'Length
            PrintLine(2, "Length")


            ' Length always goes out with code 1, and its Const is written as is, not divided by
            ' Mult.
            PrintLine(2, 1, SPC(1), 1 / LengthUnit.ConversionMult, SPC(1), LengthUnit.ConversionConst, SPC(1), "'" & LengthUnit.Name & "'")
            'Temp
            PrintLine(2, "Temperature")

            ' The columns are code, scale 1/Mult, offset -Const/Mult and unit name. For example,
            ' Mult 2 and Const 10 give scale 0.5 and offset -5.
            PrintLine(2, -(OutputVars.Temperature + (OutputVars.TrTemperature * 2)), SPC(1), 1 / TemperatureUnit.ConversionMult, SPC(1), (TemperatureUnit.ConversionConst * -1) / TemperatureUnit.ConversionMult, SPC(1), "'" & TemperatureUnit.Name & "'")
            'Velocity
            PrintLine(2, "Velocity")
            PrintLine(2, Vel_Tring, SPC(1), 1 / VelocityUnit.ConversionMult, SPC(1), (VelocityUnit.ConversionConst * -1) / VelocityUnit.ConversionMult, SPC(1), "'" & VelocityUnit.Name & "'")
            'Pressure
            PrintLine(2, "Pressure")

            ' Pressure always goes out in Pa with scale 1 and offset 0, whatever pressure unit the
            ' model uses.
            PrintLine(2, -(OutputVars.Pressure + (OutputVars.TrPressure * 2)), SPC(1), 1.0, SPC(1), 0.0, SPC(1), "'Pa'")

            'Voltage
            PrintLine(2, "Voltage")
            PrintLine(2, Velx_Tring, SPC(1), 1 / VoltageUnit.ConversionMult, SPC(1), (VoltageUnit.ConversionConst * -1) / VoltageUnit.ConversionMult, SPC(1), "'" & VoltageUnit.Name & "'")
            'Power
            PrintLine(2, "Power")
            ' The scale is Length Mult cubed over Power Mult, so the value is per cubic length.
            ' For example, Length Mult 0.01 gives 1e-6 / Power Mult.
            PrintLine(2, -(OutputVars.Power + (OutputVars.TrPower * 2)), SPC(1), (LengthUnit.ConversionMult ^ 3) / PowerUnit.ConversionMult, SPC(1), ((PowerUnit.ConversionConst * (LengthUnit.ConversionMult ^ 3) / PowerUnit.ConversionMult) * -1), SPC(1), "'" & PowerUnit.Name & "/" & LengthUnit.Name & "^3'")

            'Turbulent K

            PrintLine(2, "Turb.K")
            PrintLine(2, KEt_Tring, SPC(1), 1.0, SPC(1), 0.0, SPC(1), "'m^2/s^2'")
            'Turbulent E
            PrintLine(2, "Turb.Eps")
            PrintLine(2, Trk_Tring, SPC(1), 1.0, SPC(1), 0.0, SPC(1), "'m^2/s^3'")
            'Turbulent Viscosity
            PrintLine(2, "Turb.Mu")

            PrintLine(2, MuT_Tring, SPC(1), 1 / ViscosityUnit.ConversionMult, SPC(1), ViscosityUnit.ConversionConst / ViscosityUnit.ConversionMult, SPC(1), "'" & ViscosityUnit.Name & "'")
            'Conductivity
            PrintLine(2, "Conductivity")
            ' ********************* This is not set up as a output quantity in SolverVars
            PrintLine(2, 1, SPC(1), 1 / ConductivityUnit.ConversionMult, SPC(1), ConductivityUnit.ConversionConst / ConductivityUnit.ConversionMult, SPC(1), "'" & ConductivityUnit.Name & "'")


            'Mass Source
            PrintLine(2, "Mass Source")
            ' Mass Source and Transient Error always get code 0, scale 1 and offset 0 in SI units.
            PrintLine(2, 0, SPC(1), 1.0, SPC(1), 0.0, SPC(1), "'kg/s'")
            'Transient error
            PrintLine(2, "Transient Error")
            PrintLine(2, 0, SPC(1), 1.0, SPC(1), 0.0, SPC(1), "'unitless'")

            PrintLine(2, " ")

            PrintLine(2, "   Grav Mag         GvecX           Gvecy           Gvecz     ")
            PrintLine(2, "--------------  --------------  --------------  --------------")
            ' The magnitude and the three components are written as they are held in ModelVars,
            ' with no unit conversion.
            PrintLine(2, Format(ModelVars.grav_mag, "#.00000000e+00"), SPC(2), Format(ModelVars.grav_x, "#.00000000e+00"), SPC(2), Format(ModelVars.grav_y, "#.00000000e+00"), SPC(2), Format(ModelVars.grav_z, "#.00000000e+00"))
            PrintLine(2, " ")
            PrintLine(2, "==========================================================")

            PrintLine(2, "<< Turbulence Parameters >>")
            PrintLine(2, "[SwTurb]")
            PrintLine(2, User.bool01(ModelVars.swTurb, False))
            ' The two coefficient tables follow only when the SwTurb line above is 1, so the flag
            ' line and this test must use the same value.
            If (User.bool01(ModelVars.swTurb, False) = 1) Then
                Dim g As Byte = 2
                PrintLine(2, "KE_Cmu", SPC(2), "KE_CT1", SPC(2), "KE_CT2", SPC(2), "KE_CT3", SPC(2), "KE_sigK", SPC(2), "KE_sigE", SPC(2), "KE_PrT", SPC(2), "KE_Kappa", SPC(2), "KE_Amu", SPC(2), "KE_Reycrit")
                PrintLine(2, "------", SPC(2), "------", SPC(2), "------", SPC(2), "------", SPC(2), "-------", SPC(2), "-------", SPC(2), "------", SPC(2), "--------", SPC(2), "------", SPC(2), "----------")
                With CMod
                    PrintLine(2, .TurbVars.Cmu, SPC(2), .TurbVars.C1, SPC(2), .TurbVars.C2, SPC(2), .TurbVars.C3, SPC(2), .TurbVars.Sigma_K, SPC(2), .TurbVars.Sigma_Epsilon, SPC(2), .TurbVars.P_and_Tl, SPC(2), .TurbVars.Kappa, SPC(2), .TurbVars.Amu, SPC(2), .TurbVars.Reynolds_Critical)
                End With
                PrintLine(2, "KE_Krelax", SPC(2), "KE_Erelax", SPC(2), "KE_MxIter", SPC(2), "KE_Kerr", SPC(2), "KE_Eerr", SPC(2), "KE_Muerr", SPC(2), "KE_BouFlg", SPC(2), "KE_InBndFlg", SPC(2), "KE_InInt", SPC(2), "KE_InDh", SPC(2), "KE_InVisRat")
                PrintLine(2, "---------", SPC(2), "---------", SPC(2), "---------", SPC(2), "-------", SPC(2), "-------", SPC(2), "--------", SPC(2), "---------", SPC(2), "-----------", SPC(2), "--------", SPC(2), "-------", SPC(2), "-----------")
                With CMod
                    ' KE_InBndFlg is always written as the literal "2".
                    PrintLine(2, .TurbVars.K_Relax, SPC(2), .TurbVars.E_Relax, SPC(2), .TurbVars.Max_Iterations, SPC(2), .TurbVars.K_Error, SPC(2), .TurbVars.Eps_Error, SPC(2), .TurbVars.Mu_T_Error, SPC(2), User.bool01(.TurbVars.Buoyancy, False), SPC(2), "2", SPC(2), .TurbVars.Inlet_Intensity, SPC(2), .TurbVars.Inlet_Hydraulic_Diameter, SPC(2), .TurbVars.Viscosity_Ratio)
                End With

            End If

        End Sub


    End Class
#End Region

End Module
