' Parses string arguments, as typed in commands, into settings on the current model EMod: gravity,
' the electrical, radiation and CFD switches, and solver, solution, turbulence, transient and
' output parameters. Each setter echoes itself through User.PrintCmd and then confirms through
' User.PrintComment, so it prints only if every conversion succeeds. CBool and CInt throw on text
' they cannot convert, and fields assigned before the failing argument keep their new values.
' modify_slv_params runs through modify_solver_params, and modify_solution_params calls
' SetCFDOrNonCFDOutputVariables only when the CFD switch changes. split_model copies EMod through
' a binary-serialized temp file, registers the copy in GlbModels, and then passes the copy and the
' original to the inner and outer region helpers.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Partial Module GlbModelE
    Partial Class EModel

        '**** Turbulent Parameter Variables

        'SOLVER PARAMETERS DATA

        'OUTPUT PARAMETERS DATA

        Public Sub modify_gravity_direction(ByVal dir_ As String)
            ' iMod refers to the same EModel object as EMod, so every assignment below changes the
            ' current model.
            Dim iMod As EModel
            iMod = EMod
            ' Matching ignores case because of ToLower, so "+Z" is accepted, but spaces are not
            ' trimmed, so " -z" falls to Case Else. Each accepted case sets one axis to -1 or +1
            ' and zeroes the other two, which leaves gravity as a unit vector along a single axis.
            Select Case dir_.ToLower
                Case "-z"
                    iMod.ModelVars.grav_z = -1
                    iMod.ModelVars.grav_x = 0.0
                    iMod.ModelVars.grav_y = 0.0
                Case "+z"
                    iMod.ModelVars.grav_z = 1
                    iMod.ModelVars.grav_x = 0.0
                    iMod.ModelVars.grav_y = 0.0
                Case "-y"
                    iMod.ModelVars.grav_y = -1
                    iMod.ModelVars.grav_x = 0.0
                    iMod.ModelVars.grav_z = 0.0
                Case "+y"
                    iMod.ModelVars.grav_y = 1
                    iMod.ModelVars.grav_x = 0.0
                    iMod.ModelVars.grav_z = 0.0
                Case "-x"
                    iMod.ModelVars.grav_x = -1
                    iMod.ModelVars.grav_y = 0.0
                    iMod.ModelVars.grav_z = 0.0
                Case "+x"
                    iMod.ModelVars.grav_x = 1
                    iMod.ModelVars.grav_y = 0.0
                    iMod.ModelVars.grav_z = 0.0
                Case Else
                    ' The throw comes before any gravity component changes, so an invalid
                    ' direction leaves the previous vector in place and prints nothing.
                    Throw New Exception("Invalid Gravity Direction < " & dir_ & " > (syntax: -z, +x, etc.")

            End Select
            ' The echo uses the caller's text as given, not the lower-cased form used for
            ' matching.
            User.PrintCmd("model.modify_gravity_direction(" & dir_ & ")", True)
            User.PrintComment("Model gravity direction modified successfully.", False)
        End Sub

        Public Sub modify_electrical_flag(ByVal incElec_ As String)
            Dim iMod As EModel = EMod
            ' CBool on a string accepts "True" or "False" in any case, or numeric text where
            ' nonzero means True ("0" gives False, "2" gives True); an empty or other string
            ' throws.
            Dim prevElec As Boolean = iMod.ModelVars.swElect
            Try
                iMod.ModelVars.swElect = CBool(incElec_)
            Catch ex As Exception
                ' CBool fails before the assignment happens, so the flag keeps its earlier value
                ' and the caller receives a message that contains the bad text.
                iMod.ModelVars.swElect = prevElec
                Throw New Exception("Invalid electrical flag < " & incElec_ & " >")
            End Try
            ' The Electric Connection menu follows the flag, as in modify_model.
            If iMod.ModelVars.swElect Then
                MDI3D.ElectricalOn()
            Else
                MDI3D.ElectricalOff()
            End If
            User.PrintCmd("model.modify_electrical_flag(" & incElec_ & ")", True)
            User.PrintComment("Model electrical flag modified successfully.", False)
        End Sub
        ''' <summary>
        ''' Unlike the electrical flag, this flag changes no menu state; only ModelVars.swRad is
        ''' set.
        ''' </summary>
        Public Sub modify_radiation_flag(ByVal incRad_ As String)
            Dim iMod As EModel = EMod
            Dim prevRad As Boolean = iMod.ModelVars.swRad
            Try
                iMod.ModelVars.swRad = CBool(incRad_)
            Catch ex As Exception
                iMod.ModelVars.swRad = prevRad
                Throw New Exception("Invalid radiation flag < " & incRad_ & " >")
            End Try
            User.PrintCmd("model.modify_radiation_flag(" & incRad_ & ")", True)
            User.PrintComment("Model radiation flag modified successfully.", False)
        End Sub
        ''' <summary>
        ''' This sets SwCFD directly, without the SetCFDOrNonCFDOutputVariables call that
        ''' modify_solution_params makes on a change, so the Velocity and Pressure output flags keep
        ''' their current values.
        ''' </summary>
        Public Sub modify_cfd_flag(ByVal cfd_ As String)
            Dim iMod As EModel = EMod
            Dim prevCFD As Boolean = iMod.ModelVars.SwCFD
            Try
                iMod.ModelVars.SwCFD = CBool(cfd_)
            Catch ex As Exception
                iMod.ModelVars.SwCFD = prevCFD
                Throw New Exception("Invalid CFD flag < " & cfd_ & " >")
            End Try
            User.PrintCmd("model.modify_cfd_flag(" & cfd_ & ")", True)
            User.PrintComment("Model CFD flag modified successfully.", False)
        End Sub

        Public Sub modify_slv_params(ByVal MaxFlow_ As String,
                                     ByVal MaxOver_ As String,
                                     ByVal MaxField_ As String,
                                     ByVal Overall_ As String,
                                     ByVal Flow_ As String,
                                     ByVal Temp_ As String,
                                     ByVal Velocity_ As String,
                                     ByVal Pressure_ As String,
                                     ByVal ThermRelax_ As String,
                                     ByVal FlowRelax_ As String)
            ' Paired with decMultiFuncLevel below; the nested modify_solver_params prints its own
            ' command between the two calls, and there is no Try, so an exception in the nested
            ' call skips the decrement.
            User.incMultiFuncLevel()
            ' This command always sets Time_Step to 0.25 and Flow_Time_Step to 0.07, replacing
            ' earlier values; only the two relaxation factors come from the caller. The
            ' constants reach string parameters by implicit conversion.
            EMod.modify_solver_params(MaxFlow_, MaxOver_, MaxField_, Overall_, Flow_, Temp_, Velocity_, Pressure_, SolverVar.DEF_THERMAL_RELAX, SolverVar.DEF_FLOW_RELAX)

            ' These run after modify_solver_params so the caller's relaxation factors take the
            ' place of the DEF_ values passed above; both are parsed as Double.
            EMod.SolverVars.Flow_Relaxation = Utility.ConvertStringToDouble(FlowRelax_)
            EMod.SolverVars.Thermal_Relaxation = Utility.ConvertStringToDouble(ThermRelax_)
            User.decMultiFuncLevel()
            ' The echo keeps the parameter order, ThermRelax_ before FlowRelax_, even though the
            ' assignments above run in the other order.
            User.PrintCmd("model.modify_slv_params(" & MaxFlow_ & ", " & MaxOver_ & ", " & MaxField_ & ", " & Overall_ & ", " & Flow_ & ", " & Temp_ & ", " & Velocity_ & ", " & Pressure_ & ", " & ThermRelax_ & ", " & FlowRelax_ & ")", True)
            User.PrintComment("Model Solver Parameters modified successfully.", False)
        End Sub
        Public Sub modify_solver_params(ByVal MaxFlow_ As String,
                                        ByVal MaxOver_ As String,
                                        ByVal MaxField_ As String,
                                        ByVal Overall_ As String,
                                        ByVal Flow_ As String,
                                        ByVal Temp_ As String,
                                        ByVal Velocity_ As String,
                                        ByVal Pressure_ As String,
                                        ByVal ThermTimeStep_ As String,
                                        ByVal FlowTimeStep_ As String)
            ' MaxOver_ goes to Max_Iteration and MaxFlow_ to Max_Flow_Iteration, so parameter
            ' order and assignment order differ. CInt rounds half to even, so "2.5" gives 2 and
            ' "3.5" gives 4.
            EMod.SolverVars.Max_Iteration = CInt(MaxOver_)
            EMod.SolverVars.Max_Flow_Iteration = CInt(MaxFlow_)
            EMod.SolverVars.Max_Field_Solver = CInt(MaxField_)

            ' Tolerances are stored through the Single converter, and the two time steps below
            ' through the Double converter.
            EMod.SolverVars.Convergence_Tolerance = Utility.ConvertStringToSingle(Overall_)
            EMod.SolverVars.Flow_Tolerance = Utility.ConvertStringToSingle(Flow_)
            EMod.SolverVars.Temperature_Tolerance = Utility.ConvertStringToSingle(Temp_)
            EMod.SolverVars.Velocity_Tolerance = Utility.ConvertStringToSingle(Velocity_)
            EMod.SolverVars.Pressure_Tolerance = Utility.ConvertStringToSingle(Pressure_)
            EMod.SolverVars.Time_Step = Utility.ConvertStringToDouble(ThermTimeStep_)

            EMod.SolverVars.Flow_Time_Step = Utility.ConvertStringToDouble(FlowTimeStep_)

            User.PrintCmd("model.modify_solver_params(" & MaxFlow_ & ", " & MaxOver_ & ", " & MaxField_ & ", " & Overall_ & ", " & Flow_ & ", " & Temp_ & ", " & Velocity_ & ", " & Pressure_ & ", " & ThermTimeStep_ & ", " & FlowTimeStep_ & ")", True)

            User.PrintComment("Model Solver Parameters modified successfully.", False)
        End Sub

        Public Sub modify_solution_params(ByVal Restart_ As String,
                                          ByVal GenerateResult_ As String,
                                          ByVal FullCFD_ As String,
                                          ByVal FrozenCFD_ As String,
                                          ByVal Iterations_ As String,
                                          ByVal DegreesChange_ As String,
                                          ByVal RestartFile_ As String,
                                          ByVal SplitAirSolid_ As String)
            ' All five CBool conversions finish before the first model field is written, so one
            ' invalid flag string leaves the model unchanged.
            Dim Restart As Boolean = CBool(Restart_)
            Dim GenResults As Boolean = CBool(GenerateResult_)
            Dim FullCFD As Boolean = CBool(FullCFD_)
            Dim FrozenCFD As Boolean = CBool(FrozenCFD_)
            EMod.ModelVars.blnSplitAirSolid = CBool(SplitAirSolid_)
            ' Set Restart Flag and Generate Results Flag
            EMod.ModelVars.SwPost = 0
            ' GenResults matters only when Restart is True: Restart False gives FlgRst 0 and
            ' SwPost 0, and Restart True with GenResults True gives FlgRst 1 and SwPost 1.
            If Restart Then
                EMod.ModelVars.FlgRst = 1
                If GenResults Then
                    EMod.ModelVars.SwPost = 1
                Else
                    EMod.ModelVars.SwPost = 0
                End If
            Else
                EMod.ModelVars.FlgRst = 0
                EMod.ModelVars.SwPost = 0
            End If

            ' Set CFD Flag
            If FullCFD Then
                ' FullCFD is tested first, so FullCFD and FrozenCFD both True gives full CFD with
                ' SwFrozen False. Output flags are reset only when the model moves from non-CFD to
                ' CFD, which happens before SwCFD is set, so repeated calls keep the user's output
                ' choices.
                If Not EMod.ModelVars.SwCFD Then
                    SetCFDOrNonCFDOutputVariables(True)
                End If
                EMod.ModelVars.SwCFD = True
                EMod.ModelVars.SwFrozen = False
            ElseIf FrozenCFD Then
                If Not EMod.ModelVars.SwCFD Then
                    SetCFDOrNonCFDOutputVariables(True)
                End If
                EMod.ModelVars.SwCFD = True
                EMod.ModelVars.SwFrozen = True
            Else
                ' Moving from CFD to non-CFD turns the Velocity and Pressure outputs off; staying
                ' non-CFD leaves them as they are.
                If EMod.ModelVars.SwCFD Then
                    SetCFDOrNonCFDOutputVariables(False)
                End If
                EMod.ModelVars.SwCFD = False
                EMod.ModelVars.SwFrozen = False
            End If

            ' Set Volt Stuff
            If EMod.ModelVars.swElect Then
                ' Iterations_ and DegreesChange_ are used only when the electrical switch is on
                ' and are ignored otherwise. An empty or Nothing string counts as "" in VB
                ' comparison and gives 1. Values below 1 also give 1, so "0.5" gives 1, while
                ' "7.6" gives 8 after CShort rounds. Values above 32767 overflow CShort.
                If Iterations_ = "" Then
                    EMod.IStpVolt = 1
                Else
                    If CDbl(Iterations_) < 1 Then
                        EMod.IStpVolt = 1
                    Else
                        EMod.IStpVolt = CShort(Iterations_)
                    End If
                End If
                ' An empty DegreesChange_ stores 0.0 instead of reaching the converter.
                If DegreesChange_ = "" Then
                    EMod.TmxVolt = 0.0
                Else
                    EMod.TmxVolt = Utility.ConvertStringToSingle(DegreesChange_)
                End If
            End If

            ' Rst file
            If RestartFile_ <> "" Then
                ' An empty RestartFile_ keeps the restart file already set on the model.
                EMod.RestartFile = RestartFile_
            End If

            User.PrintCmd("model.modify_solution_params(" & Restart_ & ", " & GenerateResult_ & ", " & FullCFD_ & ", " & FrozenCFD_ & ", " & Iterations_ & ", " & DegreesChange_ & ", " & RestartFile_ & ", " & SplitAirSolid_ & ")", True)
            User.PrintComment("Model Solution Parameters modified successfully.", False)
        End Sub

        ''' <summary>
        ''' Resets the output selection for a CFD change. Temperature is always on, Velocity and
        ''' Pressure follow cfd, and the turbulence and Voltage outputs are turned off. Power and
        ''' the Tr transient flags are not changed.
        ''' </summary>
        Public Sub SetCFDOrNonCFDOutputVariables(ByVal cfd As Boolean)
            ' NOTE: This should set output icld values based on cfd or noncfd for those variables
            ' affected by the command of options.

            ' All models produce Temperatures
            EMod.OutputVars.Temperature = True

            ' If Computing CFD, then icld values should be set
            If cfd Then
                EMod.OutputVars.Velocity = True
                EMod.OutputVars.Pressure = True
            Else '  If Not Computing CFD, icld values should be set to false.
                EMod.OutputVars.Velocity = False
                EMod.OutputVars.Pressure = False
            End If

            ' Turbulent Edit Pak variables are not printed by default
            EMod.OutputVars.K_Turb = False
            EMod.OutputVars.Eps_Turb = False
            EMod.OutputVars.Mu_Turb = False
            ' Voltage is turned off here along with the turbulence outputs.
            EMod.OutputVars.Voltage = False
        End Sub

        Public Sub modify_turbulent_params(ByVal Type_ As String,
                                           ByVal Cmu_ As String,
                                           ByVal C1_ As String,
                                           ByVal C2_ As String,
                                           ByVal C3_ As String,
                                           ByVal SigK_ As String,
                                           ByVal SigE_ As String,
                                           ByVal Pandtl_ As String,
                                           ByVal Kappa_ As String,
                                           ByVal KRelax_ As String,
                                           ByVal ERelax_ As String,
                                           ByVal Iterations_ As String,
                                           ByVal KError_ As String,
                                           ByVal EpsError_ As String,
                                           ByVal MuTError_ As String,
                                           ByVal Buoyancy_ As String,
                                           ByVal InletBoundary_ As String,
                                           ByVal InletHDiam_ As String,
                                           ByVal Viscosity_ As String,
                                           ByVal InIntensity_ As String,
                                           ByVal Amu_ As String,
                                           ByVal ReynCrit_ As String)
            ' The two booleans are parsed before the With block, so a bad flag throws before
            ' TurbVars changes. A bad number inside the block throws partway and leaves the
            ' earlier fields already set.
            Dim InletBoundary As Boolean = CBool(InletBoundary_)
            Dim Buoyancy As Boolean = CBool(Buoyancy_)
            With EMod.TurbVars
                .Type = CInt(Type_)
                .Cmu = Utility.ConvertStringToSingle(Cmu_)
                .C1 = Utility.ConvertStringToSingle(C1_)
                .C2 = Utility.ConvertStringToSingle(C2_)
                .C3 = Utility.ConvertStringToSingle(C3_)
                .Sigma_K = Utility.ConvertStringToSingle(SigK_)
                .Sigma_Epsilon = Utility.ConvertStringToSingle(SigE_)
                .P_and_Tl = Utility.ConvertStringToSingle(Pandtl_)
                .Kappa = Utility.ConvertStringToSingle(Kappa_)
                .K_Relax = Utility.ConvertStringToSingle(KRelax_)
                .E_Relax = Utility.ConvertStringToSingle(ERelax_)
                .Max_Iterations = CInt(Iterations_)
                .K_Error = Utility.ConvertStringToSingle(KError_)
                .Eps_Error = Utility.ConvertStringToSingle(EpsError_)
                .Mu_T_Error = Utility.ConvertStringToSingle(MuTError_)
                .Buoyancy = Buoyancy
                .Inlet_Boundary = InletBoundary
                ' Only one of Inlet_Hydraulic_Diameter and Viscosity_Ratio is written. The other
                ' keeps its previous value, although its argument string still appears in the
                ' echo.
                If InletBoundary Then
                    .Inlet_Hydraulic_Diameter = Utility.ConvertStringToSingle(InletHDiam_)
                Else
                    .Viscosity_Ratio = Utility.ConvertStringToSingle(Viscosity_)
                End If
                .Inlet_Intensity = Utility.ConvertStringToSingle(InIntensity_)
                ' Type_ is converted again here with the same value as .Type; Amu and
                ' Reynolds_Critical are read only when that value is 1 and keep their old values
                ' otherwise.
                If CInt(Type_) = 1 Then ' KEMODEL
                    .Amu = Utility.ConvertStringToSingle(Amu_)
                    .Reynolds_Critical = Utility.ConvertStringToSingle(ReynCrit_)
                End If
            End With
            User.PrintCmd("model.modify_turbulent_params(" & _
                            Type_ & ", " & _
                            Cmu_ & ", " & _
                            C1_ & ", " & _
                            C2_ & ", " & _
                            C3_ & ", " & _
                            SigK_ & ", " & _
                            SigE_ & ", " & _
                            Pandtl_ & ", " & _
                            Kappa_ & ", " & _
                            KRelax_ & ", " & _
                            ERelax_ & ", " & _
                            Iterations_ & ", " & _
                            KError_ & ", " & _
                            EpsError_ & ", " & _
                            MuTError_ & ", " & _
                            Buoyancy_ & ", " & _
                            InletBoundary_ & ", " & _
                            InletHDiam_ & ", " & _
                            Viscosity_ & ", " & _
                            InIntensity_ & ", " & _
                            Amu_ & ", " & _
                            ReynCrit_ & _
                          ")", True)
            User.PrintComment("Model Turbulent Parameters modified successfully.", False)
        End Sub

        Public Sub modify_transient_params(ByVal TimeStart_ As String,
                                           ByVal TimeEnd_ As String,
                                           ByVal TPIstr_ As String)
            ' The start and end times are stored as given; nothing here compares them with each
            ' other or with the interval bounds below.
            EMod.time_start = Utility.ConvertStringToDouble(TimeStart_)
            EMod.time_end = Utility.ConvertStringToDouble(TimeEnd_)

            ' Every call replaces the whole interval list: the list is created if missing and
            ' cleared otherwise, so intervals from earlier calls are dropped.
            If EMod.lstTransPrmIvls Is Nothing Then
                EMod.lstTransPrmIvls = New List(Of EModel.TransPrmIvl)
            Else
                EMod.lstTransPrmIvls.Clear()
            End If

            ' Splitting "[0 10 5 2][10 20 10 1]" on ']' gives "[0 10 5 2", "[10 20 10 1" and "".
            ' After TrimStart and splitting on spaces, the first two become intervals (t1 0, t2
            ' 10, Steps 5, Dt 2, and so on), and the empty piece is skipped.
            Dim tmpTerms() As String = TPIstr_.Split("]"c)
            Dim Sep(0) As Char
            Sep(0) = " "c
            For i As Integer = 0 To tmpTerms.Length - 1
                tmpTerms(i) = tmpTerms(i).TrimStart("["c)
                Dim Terms() As String = tmpTerms(i).Split(Sep, StringSplitOptions.RemoveEmptyEntries)
                Dim tpi As New EModel.TransPrmIvl
                ' Any piece that does not have exactly four space-separated terms is dropped
                ' without an error. This includes "[0 10 5]" and comma-separated text such as
                ' "[0,10,5,2]", which splits into a single term.
                If Terms.Length = 4 Then
                    tpi.t1 = Utility.ConvertStringToDouble(Terms(0))
                    tpi.t2 = Utility.ConvertStringToDouble(Terms(1))
                    tpi.Steps = CInt(Terms(2))
                    tpi.Dt = Utility.ConvertStringToDouble(Terms(3))
                    EMod.lstTransPrmIvls.Add(tpi)
                End If
            Next

            User.PrintCmd("model.modify_transient_params(" & TimeStart_ & ", " & TimeEnd_ & ", " & TPIstr_ & ")", True)
            User.PrintComment("Model Transient Parameters modified successfully.", False)
        End Sub

        Public Sub modify_output_params(ByVal Iterations_ As String,
                                        ByVal Temp_ As String,
                                        ByVal Vel_ As String,
                                        ByVal Press_ As String,
                                        ByVal Power_ As String,
                                        ByVal K_ As String,
                                        ByVal Epsilon_ As String,
                                        ByVal MuT_ As String,
                                        ByVal Volt_ As String,
                                        ByVal Temp_Tr As String,
                                        ByVal Vel_Tr As String,
                                        ByVal Press_Tr As String,
                                        ByVal Power_Tr As String,
                                        ByVal K_Tr As String,
                                        ByVal Epsilon_Tr As String,
                                        ByVal MuT_Tr As String,
                                        ByVal Volt_Tr As String,
                                        ByVal OPIstr_ As String)

            ' Set variables printed
            Dim Temperature As Boolean = CBool(Temp_)
            Dim Velocity As Boolean = CBool(Vel_)
            Dim Pressure As Boolean = CBool(Press_)
            Dim Power As Boolean = CBool(Power_)
            Dim K_Turb As Boolean = CBool(K_)
            Dim Eps_Turb As Boolean = CBool(Epsilon_)
            Dim Mu_Turb As Boolean = CBool(MuT_)
            Dim Voltage As Boolean = CBool(Volt_)
            ' The eight printed-variable flags are all converted before any is stored. The Tr
            ' flags below are converted and stored one at a time, so an invalid one leaves the
            ' earlier Tr flags already changed.
            EMod.OutputVars.Temperature = Temperature
            EMod.OutputVars.Velocity = Velocity
            EMod.OutputVars.Pressure = Pressure
            EMod.OutputVars.Power = Power
            EMod.OutputVars.K_Turb = K_Turb
            EMod.OutputVars.Eps_Turb = Eps_Turb
            EMod.OutputVars.Mu_Turb = Mu_Turb
            EMod.OutputVars.Voltage = Voltage

            EMod.OutputVars.TrTemperature = CBool(Temp_Tr)
            EMod.OutputVars.TrVelocity = CBool(Vel_Tr)
            EMod.OutputVars.TrPressure = CBool(Press_Tr)
            EMod.OutputVars.TrPower = CBool(Power_Tr)
            EMod.OutputVars.TrK_Turb = CBool(K_Tr)
            EMod.OutputVars.TrEps_Turb = CBool(Epsilon_Tr)
            EMod.OutputVars.TrMu_Turb = CBool(MuT_Tr)
            EMod.OutputVars.TrVoltage = CBool(Volt_Tr)
            ' Set frequency of printing output results if the model is transient
            If EMod.ModelVars.swTransient Then
                ' Output intervals are rebuilt only for a transient model. Otherwise OPIstr_ is
                ' only echoed and lstOutPrmIvls stays as it was.
                If EMod.OutputVars.lstOutPrmIvls Is Nothing Then
                    EMod.OutputVars.lstOutPrmIvls = New List(Of EModel.OutPrmIvl)
                Else
                    EMod.OutputVars.lstOutPrmIvls.Clear()
                End If

                ' Uses the same bracket format as the transient intervals but with three terms;
                ' "[0 100 10]" gives t1 0, t2 100 and PrintDt 10, and pieces with any other term
                ' count are dropped.
                Dim tmpTerms() As String = OPIstr_.Split("]"c)
                Dim Sep(0) As Char
                Sep(0) = " "c
                For i As Integer = 0 To tmpTerms.Length - 1
                    tmpTerms(i) = tmpTerms(i).TrimStart("["c)
                    Dim Terms() As String = tmpTerms(i).Split(Sep, StringSplitOptions.RemoveEmptyEntries)
                    Dim opi As New EModel.OutPrmIvl
                    If Terms.Length = 3 Then
                        opi.t1 = Utility.ConvertStringToDouble(Terms(0))
                        opi.t2 = Utility.ConvertStringToDouble(Terms(1))
                        opi.PrintDt = Utility.ConvertStringToDouble(Terms(2))
                        EMod.OutputVars.lstOutPrmIvls.Add(opi)
                    End If
                Next
            End If
            User.PrintCmd("model.modify_output_params(" & Iterations_ & ", " & Temp_ & ", " & Vel_ & ", " & Press_ & ", " & Power_ & ", " & K_ & ", " & Epsilon_ & ", " & MuT_ & ", " & Volt_ & ", " & Temp_Tr & ", " & Vel_Tr & ", " & Press_Tr & ", " & Power_Tr & ", " & K_Tr & ", " & Epsilon_Tr & ", " & MuT_Tr & ", " & Volt_Tr & ", " & OPIstr_ & ")", True)
            User.PrintComment("Model Output Parameters modified successfully.", False)
        End Sub

        ''' <summary>
        ''' Splits the current model in two: a serialized copy becomes the child model, named
        ''' childFileName, and the original becomes the parent, named parentFileName. The inner
        ''' region step runs on the child first because the shadow regions it returns feed the outer
        ''' step on the parent.
        ''' </summary>
        Public Sub split_model(ByVal parentFileName As String, ByVal childFileName As String, _
                               ByVal regX1_ As String, ByVal regY1_ As String, ByVal regZ1_ As String, _
                               ByVal regX2_ As String, ByVal regY2_ As String, ByVal regZ2_ As String, _
                               ByVal splitType_ As String)

            ' Paired with decMultiFuncLevel near the end, so the nested work happens at the raised
            ' level.
            User.incMultiFuncLevel()

            'we want to start with no entities
            GlbDrawE.CurrentGeometry.Clear()

            Dim x1, x2, y1, y2, z1, z2 As Double
            x1 = Utility.ConvertStringToDouble(regX1_)
            x2 = Utility.ConvertStringToDouble(regX2_)
            y1 = Utility.ConvertStringToDouble(regY1_)
            y2 = Utility.ConvertStringToDouble(regY2_)
            z1 = Utility.ConvertStringToDouble(regZ1_)
            z2 = Utility.ConvertStringToDouble(regZ2_)

            User.FixLeftRight(x1, x2, y1, y2, z1, z2)
            Dim splitType As formSplitModel.SplitModEnum
            ' The integer is cast to the enum without a check that it names a defined member.
            splitType = CType(CInt(splitType_), formSplitModel.SplitModEnum)

            ' mdlPrnt and EMod are the same object, so the parent name is set before serialization
            ' and the copy starts with parentFileName until it is renamed below.
            Dim mdlPrnt As EModel = EMod
            mdlPrnt.FileName = parentFileName

            Dim fileTmp As FileStream
            Dim Path As String = EMod.FilePathAndName & ".temp"
            ' FileMode.Create overwrites a temp file left by an earlier run at the same path.
            fileTmp = File.Open(Path, FileMode.Create)
            Dim bformatter As New BinaryFormatter
            ' Serializing EMod and deserializing it below yields a separate object graph, so later
            ' edits to the child do not reach the parent.
            bformatter.Serialize(fileTmp, EMod)
            fileTmp.Close()

            'create a second model data structure, for more processing, start with parent model here
            Dim mdlChld As EModel
            Dim fileOut As FileStream = New FileStream(Path, FileMode.Open)
            mdlChld = CType(bformatter.Deserialize(fileOut), EModel)
            fileOut.Close()

            ' The copy is renamed and registered in GlbModels before any of its regions are set.
            mdlChld.FileName = childFileName
            GlbModels.Add(mdlChld)

            'mdlChld is a duplicate of the current model; 2 childrem (inner and outer) also now created
            'first work with inner child model
            Try
                ' A failed delete is ignored, so the temp file may stay on disk without stopping
                ' the split.
                File.Delete(Path)
            Catch ex As Exception
            End Try
            ' The shadow blocks are cleared on the parent only after the copy was made, so the
            ' child keeps its own copy of them.
            EMod.ShadowBlocks.Clear()
            Dim ShwRgns As New List(Of GlbGeom.Region)
            ShwRgns = Split_SetInnerRegionAndGetShadowRegions(mdlChld, x1, x2, y1, y2, z1, z2, splitType)

            'second, work with outer child model
            Split_SetOuterRegion(mdlPrnt, x1, x2, y1, y2, z1, z2, splitType, ShwRgns, mdlChld.Name)

            ' Runs after both models are updated and before the level is lowered and the command
            ' is echoed.
            User.ModelSwitchChanges()
            User.decMultiFuncLevel()

            User.PrintCmd("model.split_model(" & parentFileName & ", " & childFileName & ", " & regX1_ & ", " & regY1_ & ", " & regZ1_ & ", " & regX2_ & ", " & regY2_ & ", " & regZ2_ & ", " & splitType_ & ")", True)
            User.PrintComment("Model split into " & parentFileName & " and " & childFileName & ")", False)

        End Sub

    End Class
    'class EModel 
End Module
'module GlbModelE
