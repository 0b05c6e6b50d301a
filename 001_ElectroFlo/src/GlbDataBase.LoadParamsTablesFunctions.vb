Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports XPTable.Models

Partial Module GlbDataBase
    Partial Class DataBase

#Region "Load from Database"

#Region "Model Parameters"

        ''' <summary>
        ''' Rows overwrite the same CMod fields, so the last row wins. An empty table leaves the
        ''' previous values in place.
        ''' </summary>
        Private Sub LoadOutputParamsFromDB()
            Dim tbl_strc_Output_Params As New dsEFloTableAdapters.Output_ParametersTableAdapter

            tbl_strc_Output_Params.Connection = MDI3D.OleDbConnection2

            Dim dt_strc_Output_Params As New dsEFlo.Output_ParametersDataTable

            Try
                ' Any exception from the full query moves on to the next query in the chain. An
                ' exception from the last query propagates to the caller.
                tbl_strc_Output_Params.Fill(dt_strc_Output_Params)
            Catch ex As Exception
                Try
                    tbl_strc_Output_Params.FillByWOTrOutputPara(dt_strc_Output_Params)
                Catch ex2 As Exception
                    tbl_strc_Output_Params.FillWOparaview(dt_strc_Output_Params)
                End Try
            End Try

            For Each row_Output_Params As dsEFlo.Output_ParametersRow In dt_strc_Output_Params

                'Store the output parameter for the GUI.
                CMod.OutputVars.Eps_Turb = row_Output_Params.Epsilon
                CMod.OutputVars.K_Turb = row_Output_Params.K
                CMod.OutputVars.Mu_Turb = row_Output_Params.Mu_T
                CMod.OutputVars.Power = row_Output_Params.Power
                CMod.OutputVars.Pressure = row_Output_Params.Pressure
                CMod.OutputVars.Temperature = row_Output_Params.Temperature
                CMod.OutputVars.Velocity = row_Output_Params.Velocity
                CMod.OutputVars.Voltage = row_Output_Params.Voltage

                'Store the output parameter for the solver.
                Try
                    ' Columns that the fallback query left out read as DBNull, and the typed
                    ' accessor then throws. The catch overwrites all eight Tr values with the GUI
                    ' values, so no partial mix of Tr values survives.
                    CMod.OutputVars.TrEps_Turb = row_Output_Params.TrEpsilon
                    CMod.OutputVars.TrK_Turb = row_Output_Params.TrK
                    CMod.OutputVars.TrMu_Turb = row_Output_Params.TrMu_T
                    CMod.OutputVars.TrPower = row_Output_Params.TrPower
                    CMod.OutputVars.TrPressure = row_Output_Params.TrPressure
                    CMod.OutputVars.TrTemperature = row_Output_Params.TrTemperature
                    CMod.OutputVars.TrVelocity = row_Output_Params.TrVelocity
                    CMod.OutputVars.TrVoltage = row_Output_Params.TrVoltage
                Catch ex As Exception
                    CMod.OutputVars.TrTemperature = CMod.OutputVars.Temperature
                    CMod.OutputVars.TrEps_Turb = CMod.OutputVars.Eps_Turb
                    CMod.OutputVars.TrK_Turb = CMod.OutputVars.K_Turb
                    CMod.OutputVars.TrMu_Turb = CMod.OutputVars.Mu_Turb
                    CMod.OutputVars.TrPower = CMod.OutputVars.Power
                    CMod.OutputVars.TrPressure = CMod.OutputVars.Pressure
                    CMod.OutputVars.TrVelocity = CMod.OutputVars.Velocity
                    CMod.OutputVars.TrVoltage = CMod.OutputVars.Voltage
                End Try

                'Store the output parameter for Paraview.
                Try
                    ' Hidden and Solids always end up True. If a read throws, the catch forces
                    ' Materials and Circuits to True. Assemblies and Parts keep whatever was
                    ' assigned before the failure, or their earlier values.
                    CMod.ParaviewVars.Assemblies = row_Output_Params.Assemblies
                    CMod.ParaviewVars.Circuits = row_Output_Params.Circuits
                    CMod.ParaviewVars.Hidden = True
                    CMod.ParaviewVars.Materials = row_Output_Params.Materials
                    CMod.ParaviewVars.Parts = row_Output_Params.Parts
                    CMod.ParaviewVars.Solids = True
                Catch ex As Exception
                    CMod.ParaviewVars.Solids = True
                    CMod.ParaviewVars.Hidden = True
                    CMod.ParaviewVars.Materials = True
                    CMod.ParaviewVars.Circuits = True
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Replaces the interval list on every call. Rows are kept in query order, and an empty
        ''' table gives an empty list. Fill exceptions are not caught.
        ''' </summary>
        Private Sub LoadOutputIvlsFromDB()
            Dim tbl_strc_Output_Ivls As New dsEFloTableAdapters.Output_IntervalsTableAdapter

            tbl_strc_Output_Ivls.Connection = MDI3D.OleDbConnection2

            Dim dt_strc_Output_Ivls As New dsEFlo.Output_IntervalsDataTable

            tbl_strc_Output_Ivls.Fill(dt_strc_Output_Ivls)

            'Store the intervals
            CMod.OutputVars.lstOutPrmIvls = New List(Of Model.OutPrmIvl)

            Dim oMiOIvl As Model.OutPrmIvl
            For Each row_Output_Ivls As dsEFlo.Output_IntervalsRow In dt_strc_Output_Ivls
                oMiOIvl = New Model.OutPrmIvl
                With oMiOIvl
                    .PrintDt = row_Output_Ivls.PrintDt
                    .t1 = row_Output_Ivls.t1
                    .t2 = row_Output_Ivls.t2
                End With
                CMod.OutputVars.lstOutPrmIvls.Add(oMiOIvl)
            Next
        End Sub

        ''' <summary>
        ''' Rows overwrite the same fields, so the last row wins. If the full query fails, the query
        ''' named for leaving out relaxation is used instead.
        ''' </summary>
        Private Sub LoadSolverParamsFromDB()
            Dim tbl_strc_Solver_Params As New dsEFloTableAdapters.Solver_ParametersTableAdapter

            tbl_strc_Solver_Params.Connection = MDI3D.OleDbConnection2

            Dim dt_strc_Solver_Params As New dsEFlo.Solver_ParametersDataTable

            Try
                tbl_strc_Solver_Params.Fill(dt_strc_Solver_Params)
            Catch ex As Exception
                tbl_strc_Solver_Params.FillBySolverParamsWOrelaxation(dt_strc_Solver_Params)
            End Try

            For Each row_Solver_Params As dsEFlo.Solver_ParametersRow In dt_strc_Solver_Params
                'Store the solver parameter.
                CMod.SolverVars.Convergence_Tolerance = row_Solver_Params.Convergence_Tolerance
                CMod.SolverVars.Details = row_Solver_Params.Details
                CMod.SolverVars.Flow_Tolerance = row_Solver_Params.Flow_Tolerance
                CMod.SolverVars.Graph = row_Solver_Params.Graph
                CMod.SolverVars.Max_Field_Solver = row_Solver_Params.Max_Field_Solver
                CMod.SolverVars.Max_Flow_Iteration = row_Solver_Params.Max_Flow_Iteration
                CMod.SolverVars.Max_Iteration = row_Solver_Params.Max_Iteration
                CMod.SolverVars.Pressure_Tolerance = row_Solver_Params.Pressure_Tolerance
                CMod.SolverVars.Temperature_Tolerance = row_Solver_Params.Temperature_Tolerance
                CMod.SolverVars.Velocity_Tolerance = row_Solver_Params.Velocity_Tolerance
                ' Time_Step and Flow_Time_Step are read only when a relaxation read throws. If
                ' only Flow_Relaxation fails, Thermal_Relaxation has already been assigned.
                Try
                    CMod.SolverVars.Thermal_Relaxation = row_Solver_Params.Thermal_Relaxation
                    CMod.SolverVars.Flow_Relaxation = row_Solver_Params.Flow_Relaxation
                Catch ex As Exception
                    CMod.SolverVars.Time_Step = row_Solver_Params.Time_Step
                    CMod.SolverVars.Flow_Time_Step = row_Solver_Params.Flow_Time_Step
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Replaces CMod.lstTransPrmIvls on every call and keeps rows in query order. Fill
        ''' exceptions propagate.
        ''' </summary>
        Private Sub LoadTransParamsFromDB()
            Dim tbl_strc_Trans_Prm_Ivls As New dsEFloTableAdapters.Transient_IntervalsTableAdapter

            tbl_strc_Trans_Prm_Ivls.Connection = MDI3D.OleDbConnection2

            Dim dt_strc_Trans_Prm_Ivls As New dsEFlo.Transient_IntervalsDataTable

            tbl_strc_Trans_Prm_Ivls.Fill(dt_strc_Trans_Prm_Ivls)

            CMod.lstTransPrmIvls = New List(Of Model.TransPrmIvl)

            Dim oMiTOIvl As Model.TransPrmIvl
            For Each row_Trans_Prm_Ivls As dsEFlo.Transient_IntervalsRow In dt_strc_Trans_Prm_Ivls
                oMiTOIvl = New Model.TransPrmIvl
                With oMiTOIvl
                    .Dt = row_Trans_Prm_Ivls.Dt
                    .Steps = row_Trans_Prm_Ivls.Steps
                    .t1 = row_Trans_Prm_Ivls.t1
                    .t2 = row_Trans_Prm_Ivls.t2
                End With
                CMod.lstTransPrmIvls.Add(oMiTOIvl)
            Next
        End Sub

#End Region

#Region "Turbulent"

        ''' <summary>
        ''' Each row overwrites the turbulence fields, so the last row wins.
        ''' </summary>
        Public Sub LoadTurbParamsFromDB()
            Dim tbl_strc_Turb As New dsEFloTableAdapters.Turbulent_ParametersTableAdapter

            tbl_strc_Turb.Connection = MDI3D.OleDbConnection2
            Dim dt_Turb As New dsEFlo.Turbulent_ParametersDataTable()

            tbl_strc_Turb.Fill(dt_Turb)

            For Each row_Turb As dsEFlo.Turbulent_ParametersRow In dt_Turb
                'Store the turbulent variables.
                CMod.TurbVars.Amu = row_Turb.Amu
                CMod.TurbVars.Buoyancy = row_Turb.Buoyancy
                CMod.TurbVars.C1 = row_Turb.C1
                CMod.TurbVars.C2 = row_Turb.C2
                CMod.TurbVars.C3 = row_Turb.C3
                CMod.TurbVars.Cmu = row_Turb.Cmu
                CMod.TurbVars.E_Relax = row_Turb.E_Relax
                CMod.TurbVars.Eps_Error = row_Turb.Eps_Error
                CMod.TurbVars.Inlet_Boundary = row_Turb.Inlet_Boundary
                CMod.TurbVars.Inlet_Hydraulic_Diameter = row_Turb.Inlet_Hydraulic_Diameter
                CMod.TurbVars.Inlet_Intensity = row_Turb.Inlet_Intensity
                CMod.TurbVars.K_Error = row_Turb.K_Error
                CMod.TurbVars.K_Relax = row_Turb.K_Relax
                CMod.TurbVars.Kappa = row_Turb.Kappa
                CMod.TurbVars.Max_Iterations = row_Turb.Max_Iterations
                CMod.TurbVars.Mu_T_Error = row_Turb.Mu_T_Error
                CMod.TurbVars.P_and_Tl = row_Turb.P_and_Tl
                CMod.TurbVars.Reynolds_Critical = row_Turb.Reynolds_Critical
                CMod.TurbVars.Sigma_Epsilon = row_Turb.Sigma_Epsilon
                CMod.TurbVars.Sigma_K = row_Turb.Sigma_K
                CMod.TurbVars.Type = row_Turb.Type
                CMod.TurbVars.Viscosity_Ratio = row_Turb.Viscosity_Ratio
            Next
        End Sub

#End Region

#Region "Tables and Functions"

        ''' <summary>
        ''' Builds a VarTable for each stored table. On import, values are converted and colliding
        ''' names are renamed. When opening, only temperature tables from files older than 4.1.9 are
        ''' converted.
        ''' </summary>
        Private Sub LoadTablesFromDB(Optional ByVal blnImport As Boolean = False)
            Dim tbl_table As New dsEFloTableAdapters.TableTableAdapter
            Dim tbl_tbl_prop As New dsEFloTableAdapters.TablePropTableAdapter

            tbl_table.Connection = MDI3D.OleDbConnection2
            tbl_tbl_prop.Connection = MDI3D.OleDbConnection2

            Dim dt_table As New dsEFlo.TableDataTable
            Dim dt_tbl_prop As New dsEFlo.TablePropDataTable

            tbl_table.Fill(dt_table)

            Dim iv1, iv2 As VarTable.TableEnum
            Dim r_name As String
            Dim tbl_tbl As VarTable
            For Each row_table As dsEFlo.TableRow In dt_table
                Dim str_tbl_prop As String = ""
                tbl_tbl = New VarTable
                r_name = row_table.Name
                iv1 = row_table.IV1
                iv2 = row_table.IV2

                ' This lookup uses the name as stored, so it must run before any rename below. The
                ' same DataTable is reused for every table, so this fill has to replace its rows
                ' rather than add to them.
                tbl_tbl_prop.FillByTabName(dt_tbl_prop, r_name)
                Dim dINDEP1, dINDEP2 As Single
                ' Each property row becomes "[iv1 iv2 value]", e.g. "[0 20 1.5][10 25 1.7]". CStr
                ' follows the current culture, so the decimal separator written here must match
                ' what create_table parses.
                For Each row_tbl_prop As dsEFlo.TablePropRow In dt_tbl_prop
                    dINDEP1 = row_tbl_prop.IV1
                    dINDEP2 = row_tbl_prop.IV2

                    'If a value is beeing imported, it is in SI unit
                    If blnImport Then
                        ' The unit kind comes from IV1 alone, and it drives the conversion of both
                        ' independent values. Time tables are never converted.
                        If Not iv1 = VarTable.TableEnum.Time Then
                            If iv1 = VarTable.TableEnum.Temp Then
                                'Temperature (Special case)
                                'Do not consider the traslation value, only multiply by scale factor 
                                'The initial temperature is clear.

                                'Take the values scale factors to convert from SI
                                'Inverse the scale factor to obtain the values scale factors to convert to SI
                                'So, instead of dividing the temperature to obtain the SI value, we multiply
                                If GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                                    dINDEP1 = (dINDEP1 + tmpCnvConst) * tmpCnvMult
                                    dINDEP2 = (dINDEP2 + tmpCnvConst) * tmpCnvMult
                                Else
                                    GlbDefinition.User.Convert_Value_From_SI(dINDEP1, GlbUnit.EnumUnit.Temperature)
                                    GlbDefinition.User.Convert_Value_From_SI(dINDEP2, GlbUnit.EnumUnit.Temperature)
                                End If
                            Else
                                'Take the values scale factors to convert from SI
                                'Inverse the scale factor to obtain the values scale factors to convert to SI
                                'So, instead of dividing the value to obtain the SI value, we multiply
                                ConvertImportedLength(dINDEP1)
                                ConvertImportedLength(dINDEP2)
                            End If
                        End If
                    Else
                        'If a value is beeing opened, it is in ElectroFlo save unit
                        'We need to convert if only the version is less than 4.1.9
                        If iv1 = VarTable.TableEnum.Temp Then
                            'Temperature (Special case)
                            If Not GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                                GlbDefinition.User.Convert_Value_From_SI(dINDEP1, GlbUnit.EnumUnit.Temperature)
                                GlbDefinition.User.Convert_Value_From_SI(dINDEP2, GlbUnit.EnumUnit.Temperature)
                            End If
                        End If
                    End If

                    'add this entry to the table
                    str_tbl_prop = str_tbl_prop & "[" & CStr(dINDEP1) & " " & CStr(dINDEP2) & " " & CStr(row_tbl_prop.Value) & "]"
                Next

                If blnImport Then
                    ' The renamed name is stored under the original row name, so later lookups by
                    ' original name find the new one.
                    If GlbDefinition.User.ObjectExistsInList(r_name, CMod.Tables) Then
                        r_name = r_name & GlbDefinition.User.getNextNameIndex(r_name, CMod.Tables)

                        'If the addition was successful, always add the matching
                        dicNames.Add(GetType(VarTable).Name & " " & row_table.Name, r_name)
                    End If
                End If

                'call the create table routine to create the model entry
                tbl_tbl.create_table(r_name, CStr(row_table.IV1), CStr(row_table.IV2), _
                                            str_tbl_prop, CStr(row_table.Periodic), row_table.StepFunction)

            Next
        End Sub

        ''' <summary>
        ''' Same as LoadTablesFromDB, except that imported temperatures always use (value +
        ''' tmpCnvConst) * tmpCnvMult whatever the file version. When opening, nothing is converted.
        ''' </summary>
        Private Sub LoadTablesFromDB_old(Optional ByVal blnImport As Boolean = False)
            Dim tbl_table As New dsEFloTableAdapters.TableTableAdapter
            Dim tbl_tbl_prop As New dsEFloTableAdapters.TablePropTableAdapter

            tbl_table.Connection = MDI3D.OleDbConnection2
            tbl_tbl_prop.Connection = MDI3D.OleDbConnection2

            Dim dt_table As New dsEFlo.TableDataTable
            Dim dt_tbl_prop As New dsEFlo.TablePropDataTable

            tbl_table.Fill(dt_table)

            Dim iv1, iv2 As VarTable.TableEnum
            Dim r_name As String
            Dim tbl_tbl As VarTable
            For Each row_table As dsEFlo.TableRow In dt_table
                Dim str_tbl_prop As String = ""
                tbl_tbl = New VarTable
                r_name = row_table.Name
                iv1 = row_table.IV1
                iv2 = row_table.IV2

                tbl_tbl_prop.FillByTabName(dt_tbl_prop, r_name)
                Dim dINDEP1, dINDEP2 As Single
                For Each row_tbl_prop As dsEFlo.TablePropRow In dt_tbl_prop
                    dINDEP1 = row_tbl_prop.IV1
                    dINDEP2 = row_tbl_prop.IV2

                    'ElectroFlo 5100 saved the table in the specific saving unit (could have been mils...)
                    'This is incorrect. The SI preference applied to the value entered by the user was used.
                    'It caused an error if the saving unit of the file was not the same as the SI preference of the user that opens the file.
                    'ElectroFlo 6000, all value are saved in SI unit in the database.

                    If blnImport Then
                        'If a value is imported, it is in ElectroFlo save unit (ElectroFlo 6000)
                        'If not, the dimension would be already set to SI (ElectroFlo 4000 to 5100)
                        If Not iv1 = VarTable.TableEnum.Time Then
                            ' Applies the 4.1.9-and-later temperature formula without checking the
                            ' file version.
                            If iv1 = VarTable.TableEnum.Temp Then
                                'Temperature (Special case)
                                'Do not consider the traslation value, only multiply by scale factor 
                                'The initial temperature is clear.

                                'Take the values scale factors to convert from SI
                                'Inverse the scale factor to obtain the values scale factors to convert to SI
                                'So, instead of dividing the temperature to obtain the SI value, we multiply
                                dINDEP1 = (dINDEP1 + tmpCnvConst) * tmpCnvMult
                                dINDEP2 = (dINDEP2 + tmpCnvConst) * tmpCnvMult
                            Else
                                'Take the values scale factors to convert from SI
                                'Inverse the scale factor to obtain the values scale factors to convert to SI
                                'So, instead of dividing the value to obtain the SI value, we multiply
                                ConvertImportedLength(dINDEP1)
                                ConvertImportedLength(dINDEP2)
                            End If
                        End If
                    End If

                    'add this entry to the table
                    str_tbl_prop = str_tbl_prop & "[" & CStr(dINDEP1) & " " & CStr(dINDEP2) & " " & CStr(row_tbl_prop.Value) & "]"
                Next

                If blnImport Then
                    ' The rename happens after the property rows were read under the original
                    ' name. A second table with the same original name makes dicNames.Add throw.
                    If GlbDefinition.User.ObjectExistsInList(r_name, CMod.Tables) Then
                        r_name = r_name & GlbDefinition.User.getNextNameIndex(r_name, CMod.Tables)

                        'If the addition was successful, always add the matching
                        dicNames.Add(GetType(VarTable).Name & " " & row_table.Name, r_name)
                    End If
                End If

                'call the create table routine to create the model entry
                tbl_tbl.create_table(r_name, CStr(row_table.IV1), CStr(row_table.IV2), _
                                            str_tbl_prop, CStr(row_table.Periodic), row_table.StepFunction)

            Next
        End Sub

        ''' <summary>
        ''' Builds a VarFunct for each stored function. Property rows are converted according to the
        ''' function Type. On import, X, Y, Z, TLow and THigh are converted whatever the Type.
        ''' </summary>
        Private Sub LoadFunctsFromDB(Optional ByVal blnImport As Boolean = False)
            Dim dt_functions As dsEFlo.FunctionDataTable
            Dim tbl_functions As dsEFloTableAdapters.FunctionTableAdapter

            Dim dt_funct_prop As dsEFlo.FunctPropDataTable
            Dim tbl_funct_prop As dsEFloTableAdapters.FunctPropTableAdapter

            tbl_functions = New dsEFloTableAdapters.FunctionTableAdapter
            tbl_funct_prop = New dsEFloTableAdapters.FunctPropTableAdapter

            tbl_functions.Connection = MDI3D.OleDbConnection2
            tbl_funct_prop.Connection = MDI3D.OleDbConnection2

            dt_functions = New dsEFlo.FunctionDataTable
            dt_funct_prop = New dsEFlo.FunctPropDataTable

            tbl_functions.Fill(dt_functions)

            'Loop for each function name
            Dim strName As String, dctName As GlbBC.VarFunct.FuncEnum
            Dim vrFunct As GlbBC.VarFunct
            For Each row_function As dsEFlo.FunctionRow In dt_functions
                Dim funct_Data As String = ""
                vrFunct = New GlbBC.VarFunct
                strName = row_function.Name
                dctName = row_function.Type
                Dim dINDEP1 = row_function.X, dINDEP2 = row_function.Y, dINDEP3 = row_function.Z, _
                    tlow = row_function.TLow, thigh = row_function.THigh

                ' The lookup uses the stored name before any rename. dt_funct_prop is reused, so
                ' this fill must replace the rows left by the previous function.
                tbl_funct_prop.FillByFuncName(dt_funct_prop, strName)
                Dim tindep0, tindep3, tindep4 As Single
                'Loop in the DataTable (One funct in DB == n rows in DataTable)
                For Each row_funct_prop As dsEFlo.FunctPropRow In dt_funct_prop
                    tindep3 = row_funct_prop.IV1
                    tindep4 = row_funct_prop.IV2
                    tindep0 = row_funct_prop.IV0

                    'ElectroFlo 5100 saved the function in the specific saving unit (could have been mils...)
                    'This is incorrect. The SI preference applied to the value entered by the user was used.
                    'It caused an error if the saving unit of the file was not the same as the SI preference of the user that opens the file.
                    'ElectroFlo 6000, all value are saved in SI unit in the database.

                    If blnImport Then
                        'If a value is imported, it is in ElectroFlo save unit (ElectroFlo 6000)
                        'If not, the dimension would be already set to SI (ElectroFlo 4000 to 5100)
                        If Not dctName = GlbBC.VarFunct.FuncEnum.Time Then
                            ' Temperature functions use the tmpCnv formula only for files of
                            ' version 4.1.9 or later. Older files go through
                            ' Convert_Value_From_SI.
                            If dctName = GlbBC.VarFunct.FuncEnum.Temp Then
                                'Temperature (Special case)
                                'Do not consider the traslation value, only multiply by scale factor 
                                'The initial temperature is clear

                                If GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                                    'Take the values scale factors to convert from SI
                                    'Inverse the scale factor to obtain the values scale factors to convert to SI
                                    'So, instead of dividing the temperature to obtain the SI value, we multiply
                                    tindep3 = (tindep3 + tmpCnvConst) * tmpCnvMult
                                    tindep4 = (tindep4 + tmpCnvConst) * tmpCnvMult
                                    tindep0 = (tindep0 + tmpCnvConst) * tmpCnvMult
                                Else
                                    GlbDefinition.User.Convert_Value_From_SI(tindep3, GlbUnit.EnumUnit.Temperature)
                                    GlbDefinition.User.Convert_Value_From_SI(tindep4, GlbUnit.EnumUnit.Temperature)
                                    GlbDefinition.User.Convert_Value_From_SI(tindep0, GlbUnit.EnumUnit.Temperature)
                                End If
                            Else
                                'Take the values scale factors to convert from SI
                                'Inverse the scale factor to obtain the values scale factors to convert to SI
                                'So, instead of dividing the value to obtain the SI value, we multiply
                                ConvertImportedLength(tindep3)
                                ConvertImportedLength(tindep4)
                                ConvertImportedLength(tindep0)
                            End If
                        End If
                    Else
                        'If a value is beeing opened, it is in ElectroFlo save unit
                        'We need to convert if only the version is not higher than 4.1.8
                        If dctName = GlbBC.VarFunct.FuncEnum.Temp Then
                            'Temperature (Special case)
                            If Not GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                                GlbDefinition.User.Convert_Value_From_SI(tindep3, GlbUnit.EnumUnit.Temperature)
                                GlbDefinition.User.Convert_Value_From_SI(tindep4, GlbUnit.EnumUnit.Temperature)
                                GlbDefinition.User.Convert_Value_From_SI(tindep0, GlbUnit.EnumUnit.Temperature)
                            End If
                        End If
                    End If

                    ' Each row becomes "[iv1 iv2 C0 C1 C2 C3 C4 iv0]". IV0 comes last even though
                    ' it is read first. CStr is culture dependent here as well.
                    funct_Data = funct_Data & "[" & CStr(tindep3) & " " & CStr(tindep4) & " " & _
                        CStr(row_funct_prop.C0) & " " & _
                        CStr(row_funct_prop.C1) & " " & CStr(row_funct_prop.C2) & " " & CStr(row_funct_prop.C3) & " " & _
                        CStr(row_funct_prop.C4) & " " & CStr(tindep0) & "]"

                Next

                If blnImport Then
                    ' A duplicate original function name in the same file makes dicNames.Add throw
                    ' ArgumentException.
                    If GlbDefinition.User.ObjectExistsInList(strName, CMod.Functions) Then
                        strName = strName & GlbDefinition.User.getNextNameIndex(strName, CMod.Functions)

                        'If the addition was successful, always add the matching
                        dicNames.Add(GetType(GlbBC.VarFunct).Name & " " & row_function.Name, strName)
                    End If
                    ' X, Y and Z are converted only on import. When opening, they are passed
                    ' through as stored.
                    ConvertImportedLength(dINDEP1)
                    ConvertImportedLength(dINDEP2)
                    ConvertImportedLength(dINDEP3)

                    ' TLow and THigh follow the same version rule as temperature property rows,
                    ' but they are converted for every function type.
                    If GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                        'Temperature (Special case)
                        'Do not consider the traslation value, only multiply by scale factor 
                        'The initial temperature is clear

                        'Take the values scale factors to convert from SI
                        'Inverse the scale factor to obtain the values scale factors to convert to SI
                        'So, instead of dividing the temperature to obtain the SI value, we multiply
                        tlow = (tlow + tmpCnvConst) * tmpCnvMult
                        thigh = (thigh + tmpCnvConst) * tmpCnvMult
                    Else
                        'You have to convert in SI the value
                        GlbDefinition.User.Convert_Value_From_SI(tlow, GlbUnit.EnumUnit.Temperature)
                        GlbDefinition.User.Convert_Value_From_SI(thigh, GlbUnit.EnumUnit.Temperature)
                    End If
                Else
                    ' When opening, TLow and THigh are converted only for files older than 4.1.9.
                    If Not GlbDefinition.User.isReadInAtLeastVersion("4.1.9") Then
                        'You have to convert in SI the value
                        GlbDefinition.User.Convert_Value_From_SI(tlow, GlbUnit.EnumUnit.Temperature)
                        GlbDefinition.User.Convert_Value_From_SI(thigh, GlbUnit.EnumUnit.Temperature)
                    End If
                End If
                'call the create function routine to create the model entry
                vrFunct.create_function(strName, CStr(dctName), CStr(row_function.IndVar), _
                    funct_Data, CStr(row_function.Periodic), CStr(row_function.Inverse), _
                    CStr(row_function.ThermOn), CStr(dINDEP1), CStr(dINDEP2), CStr(dINDEP3), CStr(tlow), CStr(thigh))
            Next
        End Sub

#End Region

#End Region

    End Class

End Module
