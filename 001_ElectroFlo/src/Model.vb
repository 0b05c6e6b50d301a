' Takes parameter values as text, converts them, and stores them in the shared current model CMod
' rather than in the instance the method is called on. Each public method writes its group of
' fields (solver, solution, turbulence, transient, output) and then echoes itself as a command
' line built from the raw argument strings. Changes to the solution mode can reset output flags
' through a helper. Transient and output interval lists are parsed from bracketed groups of
' space-separated numbers. split_model copies CMod through a binary serialization round-trip to
' make a child model, registers it, and then hands the child and the parent to region-splitting
' routines.
#Region "Imports"

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Windows.Forms
#End Region

Partial Module GlbModel

#Region "Types"
    Partial Public Class Model
        Public ModelVars As ModelVar                        ' Model variables
        Public TurbVars As TurbulentVar                     ' Turbulent model variables
        Public SolverVars As SolverVar                      ' Solver_Vars model variables
        Public OutputVars As OutputVar                      ' Output model variables
        ''' <summary>
        ''' Transient time intervals, rebuilt in full by each call to modify_transient_params.
        ''' </summary>
        Public lstTransPrmIvls As List(Of TransPrmIvl)
        Public RestartFile As String
        ''' <summary>
        ''' Set from DegreesChange_ in modify_solution_params, and only when CMod.ModelVars.swElect
        ''' is on.
        ''' </summary>
        Public TmxVolt As Single
        ''' <summary>
        ''' Voltage iteration step count, at least 1 whenever modify_solution_params sets it.
        ''' </summary>
        Public IStpVolt As Short
        Public time_start As Double
        Public time_end As Double
        ''' <summary>
        ''' Assigned by split_model: the parent keeps parentFileName and the copy gets
        ''' childFileName.
        ''' </summary>
        Public FileName As String

#Region "Solver Parameters"
        ''' <summary>
        ''' Arguments arrive as text and are converted in order. A value that CInt, CSng or CDbl
        ''' cannot convert throws at that point, so earlier fields are already changed and the
        ''' command echo never runs.
        ''' </summary>
        Public Sub modify_solver_params(ByVal MaxFlow_ As String, ByVal MaxOver_ As String, ByVal MaxField_ As String, ByVal Overall_ As String, ByVal Flow_ As String, ByVal Temp_ As String, ByVal Velocity_ As String, ByVal Pressure_ As String, ByVal ThermTimeStep_ As String, ByVal FlowTimeStep_ As String)

            ' Argument order differs from assignment order: MaxOver_ feeds Max_Iteration and
            ' MaxFlow_ feeds Max_Flow_Iteration. CInt rounds fractional text, so "2.5" gives 2 and
            ' "3.5" gives 4.
            CMod.SolverVars.Max_Iteration = CInt(MaxOver_)
            CMod.SolverVars.Max_Flow_Iteration = CInt(MaxFlow_)
            CMod.SolverVars.Max_Field_Solver = CInt(MaxField_)
            CMod.SolverVars.Convergence_Tolerance = CSng(Overall_)
            CMod.SolverVars.Flow_Tolerance = CSng(Flow_)
            CMod.SolverVars.Temperature_Tolerance = CSng(Temp_)
            CMod.SolverVars.Velocity_Tolerance = CSng(Velocity_)
            CMod.SolverVars.Pressure_Tolerance = CSng(Pressure_)
            CMod.SolverVars.Time_Step = CDbl(ThermTimeStep_)
            CMod.SolverVars.Flow_Time_Step = CDbl(FlowTimeStep_)

            ' The echo lists the arguments as received, in signature order, not in assignment
            ' order.
            User.PrintCmd("model.modify_solver_params(" & MaxFlow_ & ", " & MaxOver_ _
                          & ", " & MaxField_ & ", " & Overall_ & ", " & Flow_ & ", " & Temp_ _
                          & ", " & Velocity_ & ", " & Pressure_ & ", " & ThermTimeStep_ & ", " _
                          & FlowTimeStep_ & ")", True)

            User.PrintComment("Model Solver Parameters modified successfully.", False)

        End Sub

#End Region

#Region "Solution Parameters"
        ''' <summary>
        ''' Sets the restart/post-processing flags and the CFD mode, resets output flags when the
        ''' CFD mode changes, and, for electrical models, sets the voltage step count and
        ''' temperature change.
        ''' </summary>
        Public Sub modify_solution_params(ByVal Restart_ As String, ByVal GenerateResult_ As String, _
                                              ByVal FullCFD_ As String, ByVal FrozenCFD_ As String, _
                                              ByVal Iterations_ As String, ByVal DegreesChange_ As String, _
                                              ByVal RestartFile_ As String, ByVal SplitAirSolid_ As String)

            Dim blnRestart, blnGenerateResult, blnFullCFD, blnFrozenCFD As Boolean

            ' CBool on text accepts "True"/"False" or numeric text (zero is False). Any other text
            ' throws before any model field is touched.
            blnRestart = CBool(Restart_)
            blnGenerateResult = CBool(GenerateResult_)
            blnFullCFD = CBool(FullCFD_)
            blnFrozenCFD = CBool(FrozenCFD_)

            CMod.ModelVars.blnSplitAirSolid = CBool(SplitAirSolid_)

            ' Post-processing is cleared up front and can only become 1 when restart is on. For
            ' example, Restart "True" with GenerateResult "False" gives FlgRst 1 and SwPost 0.
            CMod.ModelVars.SwPost = CSByte(0)

            If blnRestart = True Then
                CMod.ModelVars.FlgRst = CSByte(1)
                If blnGenerateResult = True Then
                    CMod.ModelVars.SwPost = CSByte(1)
                Else
                    CMod.ModelVars.SwPost = CSByte(0)
                End If
            Else
                CMod.ModelVars.FlgRst = CSByte(0)
                CMod.ModelVars.SwPost = CSByte(0)
            End If

            ' Full CFD takes precedence: if both FullCFD_ and FrozenCFD_ are true, the result is
            ' SwCFD True with SwFrozen False.
            If blnFullCFD = True Then

                ' Output flags are reset only when switching from non-CFD to CFD, so output
                ' choices made while already in CFD mode survive repeated calls.
                If CMod.ModelVars.SwCFD = False Then
                    SetCFDOrNonCFDOutputVariables(True)
                End If

                CMod.ModelVars.SwCFD = True
                CMod.ModelVars.SwFrozen = False
            ElseIf blnFrozenCFD = True Then

                If CMod.ModelVars.SwCFD = False Then
                    SetCFDOrNonCFDOutputVariables(True)
                End If

                CMod.ModelVars.SwCFD = True
                CMod.ModelVars.SwFrozen = True

            Else

                ' Likewise, velocity and pressure output are switched off only on the transition
                ' out of CFD mode.
                If CMod.ModelVars.SwCFD = True Then
                    SetCFDOrNonCFDOutputVariables(False)
                End If

                CMod.ModelVars.SwCFD = False
                CMod.ModelVars.SwFrozen = False
            End If

            ' When the electrical switch is off, Iterations_ and DegreesChange_ are ignored and
            ' TmxVolt and IStpVolt keep their previous values.
            If CMod.ModelVars.swElect = True Then

                ' The empty-string test comes first because CDbl("") would throw. Values below 1
                ' clamp to 1: "" or "0.4" give 1, and "3" gives 3.
                If "" = Iterations_ Then
                    CMod.IStpVolt = CShort(1)
                ElseIf CDbl(Iterations_) < 1.0 Then
                    CMod.IStpVolt = CShort(1)
                Else
                    CMod.IStpVolt = CShort(Iterations_)
                End If

                ' An empty string means a change of 0.
                If "" = DegreesChange_ Then
                    CMod.TmxVolt = 0.0!
                Else
                    CMod.TmxVolt = CSng(DegreesChange_)
                End If
            End If

            ' An empty file name leaves the previous restart file in place.
            If RestartFile_ <> "" Then
                CMod.RestartFile = RestartFile_
            End If

            User.PrintCmd("model.modify_solution_params(" & Restart_ & ", " & GenerateResult_ _
                                & ", " & FullCFD_ & ", " & FrozenCFD_ & ", " & Iterations_ _
                                & ", " & DegreesChange_ & ", " & RestartFile_ _
                                & ", " & SplitAirSolid_ & ")", True)
            User.PrintComment("Model Solution Parameters modified successfully.", False)

        End Sub

#Region "Helper Functions"
        ''' <summary>
        ''' Temperature output is always on and velocity/pressure follow the cfd argument.
        ''' Turbulence and voltage output are switched off. Power output is not touched.
        ''' </summary>
        Sub SetCFDOrNonCFDOutputVariables(ByVal cfd As Boolean)

            CMod.OutputVars.Temperature = True

            If cfd = True Then
                CMod.OutputVars.Velocity = True
                CMod.OutputVars.Pressure = True
            Else
                CMod.OutputVars.Velocity = False
                CMod.OutputVars.Pressure = False
            End If

            CMod.OutputVars.K_Turb = False
            CMod.OutputVars.Eps_Turb = False
            CMod.OutputVars.Mu_Turb = False
            CMod.OutputVars.Voltage = False
        End Sub
#End Region

#End Region

#Region "Turbulence Parameters"
        ''' <summary>
        ''' Copies the turbulence constants, relaxation factors, error limits and inlet settings
        ''' into CMod.TurbVars. Some fields are written only under the conditions below.
        ''' </summary>
        Public Sub modify_turbulent_params(ByVal Type_ As String, ByVal Cmu_ As String, _
                                        ByVal C1_ As String, ByVal C2_ As String, ByVal C3_ As String, _
                                        ByVal SigK_ As String, ByVal SigE_ As String, _
                                        ByVal Pandtl_ As String, ByVal Kappa_ As String, _
                                        ByVal KRelax_ As String, ByVal ERelax_ As String, _
                                        ByVal Iterations_ As String, ByVal KError_ As String, _
                                        ByVal EpsError_ As String, ByVal MuTError_ As String, _
                                        ByVal Buoyancy_ As String, ByVal InletBoundary_ As String, _
                                        ByVal InletHDiam_ As String, ByVal Viscosity_ As String, _
                                        ByVal InIntensity_ As String, ByVal Amu_ As String, _
                                        ByVal ReynCrit_ As String)

            ' Both flags are converted before the With block, so bad boolean text throws before
            ' any turbulence field changes.
            Dim bInletBoundary As Boolean = CBool(InletBoundary_)
            Dim bBuoyancy As Boolean = CBool(Buoyancy_)

            With CMod.TurbVars
                .Type = CInt(Type_)
                .Cmu = CSng(Cmu_)
                .C1 = CSng(C1_)
                .C2 = CSng(C2_)
                .C3 = CSng(C3_)
                .Sigma_K = CSng(SigK_)
                .Sigma_Epsilon = CSng(SigE_)
                .P_and_Tl = CSng(Pandtl_)
                .Kappa = CSng(Kappa_)
                .K_Relax = CSng(KRelax_)
                .E_Relax = CSng(ERelax_)
                .Max_Iterations = CInt(Iterations_)
                .K_Error = CSng(KError_)
                .Eps_Error = CSng(EpsError_)
                .Mu_T_Error = CSng(MuTError_)
                .Buoyancy = bBuoyancy
                .Inlet_Boundary = bInletBoundary

                ' Only one of the two inlet values is stored; the other keeps its earlier value.
                ' The unused argument is never converted, so it may be empty.
                If bInletBoundary = True Then
                    .Inlet_Hydraulic_Diameter = CSng(InletHDiam_)
                Else
                    .Viscosity_Ratio = CSng(Viscosity_)
                End If

                .Inlet_Intensity = CSng(InIntensity_)

                ' Type_ is converted a second time, as a Double. Amu and the critical Reynolds
                ' number are stored only for type 1 (text "1" or "1.0"); for other types, Amu_ and
                ' ReynCrit_ are ignored.
                If CDbl(Type_) = 1.0 Then
                    .Amu = CSng(Amu_)
                    .Reynolds_Critical = CSng(ReynCrit_)
                End If

            End With

            User.PrintCmd("model.modify_turbulent_params(" & Type_ & ", " & Cmu_ & ", " _
                    & C1_ & ", " & C2_ & ", " & C3_ & ", " & SigK_ & ", " & SigE_ & ", " _
                    & Pandtl_ & ", " & Kappa_ & ", " & KRelax_ & ", " & ERelax_ & ", " _
                    & Iterations_ & ", " & KError_ & ", " & EpsError_ & ", " & MuTError_ _
                    & ", " & Buoyancy_ & ", " & InletBoundary_ & ", " & InletHDiam_ & ", " _
                    & Viscosity_ & ", " & InIntensity_ & ", " & Amu_ & ", " & ReynCrit_ & ")", True)
            User.PrintComment("Model Turbulent Parameters modified successfully.", False)

        End Sub
#End Region

#Region "Transient Parameters"
        ''' <summary>
        ''' Sets the transient start and end times and replaces the interval list with the groups
        ''' parsed from TPIstr_.
        ''' </summary>
        Public Sub modify_transient_params(ByVal TimeStart_ As String, ByVal TimeEnd_ As String, ByVal TPIstr_ As String)

            CMod.time_start = CDbl(TimeStart_)
            CMod.time_end = CDbl(TimeEnd_)

            ' The list is created on first use and emptied otherwise, so intervals never
            ' accumulate across calls.
            If CMod.lstTransPrmIvls Is Nothing Then
                CMod.lstTransPrmIvls = New List(Of TransPrmIvl)
            Else
                CMod.lstTransPrmIvls.Clear()
            End If

            ' Splitting "[0 10 5 2][10 20 4 2.5]" on "]" gives "[0 10 5 2", "[10 20 4 2.5" and "".
            ' Each piece loses its leading "[" and is split on spaces with empty entries removed.
            ' Only pieces with exactly four tokens (t1, t2, Steps, Dt) become intervals, so the
            ' trailing empty piece and any malformed group are skipped without error.
            Dim ivls() As String = TPIstr_.Split("]")
            Dim d() As Char = CStr(" ").ToCharArray

            For i As Integer = 0 To ivls.Length - 1
                ' The "[" is stripped only when it is the first character of the piece.
                ivls(i) = ivls(i).TrimStart("[")
                Dim arr() As String = ivls(i).Split(d, StringSplitOptions.RemoveEmptyEntries)
                Dim PrmIvl As TransPrmIvl = Nothing

                If arr.Length = 4 Then
                    PrmIvl.t1 = CDbl(arr(0))
                    PrmIvl.t2 = CDbl(arr(1))
                    PrmIvl.Steps = CInt(arr(2))
                    PrmIvl.Dt = CDbl(arr(3))
                    CMod.lstTransPrmIvls.Add(PrmIvl)
                End If

            Next i

            User.PrintCmd("model.modify_transient_params(" & TimeStart_ & ", " & TimeEnd_ & ", " & TPIstr_ & ")", True)
            User.PrintComment("Model Transient Parameters modified successfully.", False)

        End Sub
#End Region

#Region "Output Parameters"
        ''' <summary>
        ''' Stores the steady and transient output switches, and, for transient models, replaces the
        ''' output interval list parsed from OPIstr_. Iterations_ appears only in the echoed
        ''' command.
        ''' </summary>
        Public Sub modify_output_params(ByVal Iterations_ As String, ByVal Temp_ As String, _
                                        ByVal Vel_ As String, ByVal Press_ As String, _
                                        ByVal Power_ As String, ByVal K_ As String, _
                                        ByVal Epsilon_ As String, ByVal MuT_ As String, _
                                        ByVal Volt_ As String, ByVal Temp_Tr As String, _
                                        ByVal Vel_Tr As String, ByVal Press_Tr As String, _
                                        ByVal Power_Tr As String, ByVal K_Tr As String, _
                                        ByVal Epsilon_Tr As String, ByVal MuT_Tr As String, _
                                        ByVal Volt_Tr As String, ByVal OPIstr_ As String)

            Dim bTemp, bVel, bPress, bPower, bK, bEps, bMu, bVolt As Boolean

            bTemp = CBool(Temp_)
            bVel = CBool(Vel_)
            bPress = CBool(Press_)
            bPower = CBool(Power_)
            bK = CBool(K_)
            bEps = CBool(Epsilon_)
            bMu = CBool(MuT_)
            bVolt = CBool(Volt_)

            ' These assignments replace whatever SetCFDOrNonCFDOutputVariables may have set
            ' earlier, including the Power flag that the helper leaves alone.
            CMod.OutputVars.Temperature = bTemp
            CMod.OutputVars.Velocity = bVel
            CMod.OutputVars.Pressure = bPress
            CMod.OutputVars.Power = bPower
            CMod.OutputVars.K_Turb = bK
            CMod.OutputVars.Eps_Turb = bEps
            CMod.OutputVars.Mu_Turb = bMu
            CMod.OutputVars.Voltage = bVolt

            CMod.OutputVars.TrTemperature = CBool(Temp_Tr)
            CMod.OutputVars.TrVelocity = CBool(Vel_Tr)
            CMod.OutputVars.TrPressure = CBool(Press_Tr)
            CMod.OutputVars.TrPower = CBool(Power_Tr)
            CMod.OutputVars.TrK_Turb = CBool(K_Tr)
            CMod.OutputVars.TrEps_Turb = CBool(Epsilon_Tr)
            CMod.OutputVars.TrMu_Turb = CBool(MuT_Tr)
            CMod.OutputVars.TrVoltage = CBool(Volt_Tr)

            ' For non-transient models, OPIstr_ is ignored and any existing output interval list
            ' is kept unchanged.
            If CMod.ModelVars.swTransient = True Then

                If CMod.OutputVars.lstOutPrmIvls Is Nothing Then
                    CMod.OutputVars.lstOutPrmIvls = New List(Of OutPrmIvl)
                Else
                    CMod.OutputVars.lstOutPrmIvls.Clear()
                End If

                ' Same bracket format as the transient intervals, but with three tokens: t1, t2
                ' and PrintDt. For example, "[0 100 10][100 200 20]" yields two intervals. Groups
                ' with any other token count are skipped.
                Dim ivls() As String = OPIstr_.Split("]")
                Dim d() As Char = CStr(" ").ToCharArray

                For i As Integer = 0 To ivls.Length - 1
                    ivls(i) = ivls(i).TrimStart("[")
                    Dim arr() As String = ivls(i).Split(d, StringSplitOptions.RemoveEmptyEntries)
                    Dim OutPrmIvl As OutPrmIvl

                    If arr.Length = 3 Then
                        OutPrmIvl = Nothing
                        OutPrmIvl.t1 = CDbl(arr(0))
                        OutPrmIvl.t2 = CDbl(arr(1))
                        OutPrmIvl.PrintDt = CDbl(arr(2))
                        CMod.OutputVars.lstOutPrmIvls.Add(OutPrmIvl)
                    End If

                Next i
            End If

            User.PrintCmd("model.modify_output_params(" & Iterations_ & ", " & Temp_ & ", " _
                    & Vel_ & ", " & Press_ & ", " & Power_ & ", " & K_ & ", " _
                    & Epsilon_ & ", " & MuT_ & ", " & Volt_ & ", " & Temp_Tr & ", " _
                    & Vel_Tr & ", " & Press_Tr & ", " & Power_Tr & ", " & K_Tr & ", " _
                    & Epsilon_Tr & ", " & MuT_Tr & ", " & Volt_Tr & ", " & OPIstr_ & ")", True)
            User.PrintComment("Model Output Parameters modified successfully.", False)

        End Sub
#End Region

#Region "Split model"

        ''' <summary>
        ''' Produces a child model as a full copy of CMod, then lets the region helpers set the
        ''' child's inner region and the parent's outer region. The parent is told which shadow
        ''' regions the child produced.
        ''' </summary>
        Public Sub split_model(ByVal parentFileName As String, ByVal childFileName As String, _
                               ByVal regX1_ As String, ByVal regY1_ As String, ByVal regZ1_ As String, _
                               ByVal regX2_ As String, ByVal regY2_ As String, ByVal regZ2_ As String, _
                               ByVal splitType_ As String)

            ' Paired with decMultiFuncLevel in the Finally block, so the level is restored even
            ' when a step below throws.
            User.incMultiFuncLevel()
            Try
            CurrentGeometry.Clear()

            Dim bf As BinaryFormatter
            Dim fs As FileStream
            Dim newChildModel, CurrentModel As Model
            Dim regX1, regY1, regZ1, regX2, regY2, regZ2 As Single
            Dim shadowRegionsList As List(Of GlbGeom.Region)
            Dim tempFileName As String
            Dim splitType As formSplitModel.SplitModEnum

            regX1 = CSng(regX1_)
            regX2 = CSng(regX2_)
            regY1 = CSng(regY1_)
            regY2 = CSng(regY2_)
            regZ1 = CSng(regZ1_)
            regZ2 = CSng(regZ2_)

            User.FixLeftRight(regX1, regX2, regY1, regY2, regZ1, regZ2)

            ' CType does not check that the integer is a defined SplitModEnum member.
            splitType = CType(CInt(splitType_), formSplitModel.SplitModEnum)

            ' Remember a reference to this (ie the parent model) in the 
            ' current model
            CurrentModel = CMod
            ' CurrentModel is the same object as CMod, so this renames the current model itself.
            CurrentModel.FileName = parentFileName

            ' Write out the current model to a temporary file
            tempFileName = CMod.FilePathAndName & ".temp"
            ' FileMode.Create overwrites any earlier temp file with the same name. Serializing and
            ' then deserializing gives a new object graph, so later edits to the child do not
            ' alter the parent.
            fs = File.Open(tempFileName, FileMode.Create)
            bf = New BinaryFormatter
            bf.Serialize(fs, CMod)
            fs.Close()

            ' Deserialize to create a tempcurrent model
            fs = New FileStream(tempFileName, FileMode.Open)
            ' The same formatter instance is reused to read the file back.
            newChildModel = CType(bf.Deserialize(fs), Model)
            fs.Close()

            ' The child is registered in GlbModels before any region work, so it stays listed even
            ' if a later step throws.
            newChildModel.FileName = childFileName
            GlbModels.Add(newChildModel)

            ' A failed delete is ignored; a leftover temp file does not stop the split.
            Try
                File.Delete(tempFileName)
            Catch ex As Exception
            End Try

            ' Clear shadow blocks from current model
            CMod.ShadowBlocks.Clear()

            ' Now decide what to do with 'this' object
            shadowRegionsList = New List(Of GlbGeom.Region)

            ' Shadow blocks were cleared from CMod only after serialization, so the child still
            ' carries them. The list created just above is replaced by this call's result, and the
            ' child is processed first because the parent's outer region needs these shadow
            ' regions.
            shadowRegionsList = Split_SetInnerRegionAndGetShadowRegions(newChildModel, regX1, regX2, regY1, regY2, regZ1, regZ2, splitType)

            Split_SetOuterRegion(CurrentModel, regX1, regX2, regY1, regY2, regZ1, regZ2, splitType, shadowRegionsList, newChildModel.Name)

            ' Runs after both models have been reshaped.
            User.ModelSwitchChanges()
            Finally
                User.decMultiFuncLevel()
            End Try

            ' The command is logged only when the split completes, because an exception leaves the
            ' method straight after the Finally block.
            User.PrintCmd("model.split_model(" & parentFileName & ", " & childFileName & ", " & regX1_ & ", " _
                          & regY1_ & ", " & regZ1_ & ", " & regX2_ & ", " & regY2_ & ", " & regZ2_ _
                          & ", " & splitType_ & ")", True)
            User.PrintComment("Model split into " & parentFileName & " and " & childFileName & ")", False)
        End Sub

#End Region

    End Class

#End Region

End Module
