' Writes the in-memory model held in GlbModel.CMod to the project database and reads flow bars
' back from it, using typed table adapters that are all pointed at MDI3D.OleDbConnection2. Each
' save method shown follows one pattern: it clears its table or tables with the adapter's Delete
' call, builds new rows in a fresh DataTable from model values, and then pushes them with Update
' followed by AcceptChanges. SaveToDatabase runs the saves in a fixed order, so an exception in an
' unguarded call stops every save after it, while the later calls are wrapped and only print a
' warning. SaveBCsToDB sets up the shared boundary-condition adapter and table fields before its
' per-type calls and writes all five tables after them. LoadFlowBarsFromDB reads each flow bar
' together with its points and segments, packs them into bracketed text, and hands that text to a
' new EFlowBar.
Imports System.IO.StringReader
Imports System.Data.SqlClient
Imports ElectroFlo.GlbComponent

Partial Module GlbDataBase
    Partial Public Class DataBase

        ''' <summary>
        ''' Loads flow bars from the database
        ''' </summary>
        Public Sub LoadFlowBarsFromDB()

            ' Flow bars are loaded only when User reports the read-in version is at least 4.4.0.
            ' Otherwise the method does nothing and creates no adapters.
            If GlbDefinition.User.isReadInAtLeastVersion("4.4.0") Then
                Dim apFB As New dsEFloTableAdapters.FlowBarTableAdapter
                ' All three adapters use the same connection, MDI3D.OleDbConnection2, that every
                ' save method in this class uses.
                apFB.Connection = MDI3D.OleDbConnection2
                Dim apSg As New dsEFloTableAdapters.FBSegmentTableAdapter
                apSg.Connection = MDI3D.OleDbConnection2
                Dim apPt As New dsEFloTableAdapters.FBPointTableAdapter
                apPt.Connection = MDI3D.OleDbConnection2

                ' The point and segment tables are created once and reused for every flow bar in
                ' the loop below.
                Dim DTFB As New dsEFlo.FlowBarDataTable
                Dim DTSg As New dsEFlo.FBSegmentDataTable
                Dim DTPt As New dsEFlo.FBPointDataTable

                ' Every flow bar row is loaded first. Its points and segments are then fetched per
                ' bar by name.
                apFB.Fill(DTFB)
                For Each rowFB As dsEFlo.FlowBarRow In DTFB

                    Dim pts As String = ""
                    Dim sg As String = ""
                    Dim fbName As String = rowFB.FBName

                    ' Typed table adapters clear the target table before filling by default
                    ' (ClearBeforeFill), so reusing DTPt yields only this bar's points rather than
                    ' an accumulation.
                    apPt.FillByFBName(DTPt, fbName)
                    For Each pt As dsEFlo.FBPointRow In DTPt
                        ' Each point becomes one bracketed group of space-separated fields. For
                        ' example, X=1, Y=2, Z=3, blnInOut True and name P1 gives "[1 2 3 True
                        ' P1]". Groups are appended with no separator, and numbers use the current
                        ' culture's ToString formatting.
                        pts += "[" & pt.X & " " & pt.Y & " " & pt.Z & " " & pt.blnInOut & " " & pt.ptName & "]"
                    Next

                    apSg.FillByFBName(DTSg, fbName)
                    For Each sgx As dsEFlo.FBSegmentRow In DTSg
                        ' Segments refer to points through pt1ID and pt2ID and add width, height,
                        ' shape and roughness. For example, ids 3 and 4 with width 0.5, height
                        ' 0.2, shape 1 and roughness 0 give "[3 4 0.5 0.2 1 0]".
                        sg += "[" & sgx.pt1ID & " " & sgx.pt2ID & " " & sgx.Width & " " & sgx.Height & " " & sgx.Shape & " " & sgx.Roughness & "]"
                    Next

                    ' A new EFlowBar is built for each database row, and the name and the two
                    ' packed strings are its only inputs.
                    Dim flowBar As New BCFlowBar.EFlowBar
                    flowBar.create_flowbar(fbName, pts, sg)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Saves all model data to the database.
        ''' </summary>
        Public Sub SaveToDatabase()

            'save the element data from scratch
            SaveModelToDB()
            ' SaveModelToDB and the calls from here through SaveSensorPointsToDB are not guarded.
            ' An exception in any of them leaves SaveToDatabase at once, skips every later save,
            ' and leaves tables already written by earlier calls as they are.
            SaveOutputParamsToDB()
            SaveOutputIvlsToDB()
            SaveSolverParamsToDB()
            SaveTransParamsToDB()
            SaveTurbParamsToDB()
            SaveAssembliesToDB()
            SavePartsToDB()
            SaveSolidsToDB()
            SaveBlocksToDB()
            SaveFunctsToDB()
            SaveTablesToDB()
            ' Materials and correlations are passed their model collections explicitly, while the
            ' other saves read GlbModel.CMod themselves.
            SaveMaterialsToDB(GlbModel.CMod.Materials_Model)
            SaveCurrentFluidToDB()
            SaveCorrelationsToDB(GlbModel.CMod.BCCorrels_Model)
            SaveBCsToDB()
            SaveSensorPointsToDB()
            ' From here on, each save is wrapped. A failure prints a warning with the exception
            ' message and stack trace, and the next save still runs.
            Try
                SaveUserKeysToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("User Keys not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            SaveKeyPointMeshToDB()
            SaveGroupsToDB()
            SaveCoordFramesToDB()
            Try
                SaveUnitsToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Units not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            Try
                SaveViasToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Vias not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            Try
                SaveBoardLayersToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Board Layer Info not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            Try
                SaveColorsToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Colors not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            Try
                SaveParaviewObjectsToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Paraview Objects not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
            Try
                SaveFlowBarsToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("FlowBars not saved correctly. " & ex.Message & ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Saves Model information to DB
        ''' </summary>
        Private Sub SaveModelToDB()
            ' The Model table holds a single row per save. The Delete call executes against the
            ' database immediately, before the new row exists, so an exception later in this
            ' method leaves the table empty.
            Dim tblAdapter As New dsEFloTableAdapters.ModelTableAdapter
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.ModelDataTable

            'Delete any rows previously in the model table
            tblAdapter.Delete()

            'Create and populate a new row in spreadsheet
            Dim newrow As dsEFlo.ModelRow = DT.NewModelRow

            'Populate the new row
            newrow.CFD = GlbModel.CMod.ModelVars.SwCFD
            ' Switches, gravity components, initial temperature and reference voltage are copied
            ' straight from ModelVars. Tolerance comes from CMod itself.
            newrow.SplitAirSolid = GlbModel.CMod.ModelVars.blnSplitAirSolid
            newrow.Electrical = GlbModel.CMod.ModelVars.swElect
            newrow.Gravity_Magnitude = GlbModel.CMod.ModelVars.grav_mag
            newrow.Gravity_X_Vector = GlbModel.CMod.ModelVars.grav_x
            newrow.Gravity_Y_Vector = GlbModel.CMod.ModelVars.grav_y
            newrow.Gravity_Z_Vector = GlbModel.CMod.ModelVars.grav_z
            newrow.Initial_Temperature = GlbModel.CMod.ModelVars.Temp
            newrow.Radiation = GlbModel.CMod.ModelVars.swRad
            newrow.Reference_Voltage = GlbModel.CMod.ModelVars.Voltage
            newrow.Transient = GlbModel.CMod.ModelVars.swTransient
            newrow.Turbulent = GlbModel.CMod.ModelVars.swTurb
            newrow._3D = GlbModel.CMod.ModelVars.Sw3D
            newrow.Tolerance = GlbModel.CMod.Tolerance
            newrow.Frozen = GlbModel.CMod.ModelVars.SwFrozen
            newrow.FlgRestart = GlbModel.CMod.ModelVars.FlgRst
            newrow.PostResult = GlbModel.CMod.ModelVars.SwPost 'save to DB

            'MODEL - Solver Controls
            'save to DB
            newrow.IterStepVolt = GlbModel.CMod.IStpVolt
            ' Voltage solver controls are stored in the same row as the model switches rather than
            ' in Solver_Parameters.
            newrow.TmaxVolt = GlbModel.CMod.TmxVolt

            'transient times
            newrow.TransStartTime = GlbModel.CMod.time_start
            newrow.TransEndTime = GlbModel.CMod.time_end

            'Radiation Ray Minimum and Maximum
            newrow.RadMin = GlbModel.CMod.RadMin
            newrow.RadMax = GlbModel.CMod.RadMax

            'attempt to save the model version to the database.
            Try
                ' The stored version is the fixed text "4.4.34", produced by concatenating 4, ".",
                ' 4, "." and 34. It is not read from the model.
                newrow.Version = 4 & "." & 4 & "." & 34
            Catch ex As Exception
            End Try

            'add the row to the datatable
            If GlbModel.CMod.MeshProperties IsNot Nothing Then
                newrow.MeshDxHi = GlbModel.CMod.MeshProperties.Dxhi
                newrow.MeshDxLo = GlbModel.CMod.MeshProperties.Dxlo
                newrow.MeshDxMx = GlbModel.CMod.MeshProperties.Dxmx
                newrow.MeshGrade = GlbModel.CMod.MeshProperties.Grade
            Else
                newrow.MeshDxHi = 0
                newrow.MeshDxLo = 0
                newrow.MeshDxMx = 0
                newrow.MeshGrade = 0
            End If
            DT.Rows.Add(newrow)

            'update the database and accept changes in the datatable
            tblAdapter.Update(DT)
            DT.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves output parameter information to DB
        ''' </summary>
        Private Sub SaveOutputParamsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.Output_ParametersTableAdapter
            ' Output_Parameters is also a single-row table, cleared and rewritten on every save.
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.Output_ParametersDataTable

            'Delete Any rows in the Table
            tblAdapter.Delete()

            'Create and populate a new row in spreadsheet
            Dim newrow As dsEFlo.Output_ParametersRow = DT.NewOutput_ParametersRow

            'Populate the new row
            newrow.Epsilon = GlbModel.CMod.OutputVars.Eps_Turb
            newrow.Mu_T = GlbModel.CMod.OutputVars.Mu_Turb
            newrow.K = GlbModel.CMod.OutputVars.K_Turb
            newrow.Power = GlbModel.CMod.OutputVars.Power
            newrow.Pressure = GlbModel.CMod.OutputVars.Pressure
            newrow.Temperature = GlbModel.CMod.OutputVars.Temperature
            newrow.Velocity = GlbModel.CMod.OutputVars.Velocity
            newrow.Voltage = GlbModel.CMod.OutputVars.Voltage

            ' The Tr-prefixed columns hold the transient counterparts of the same eight outputs,
            ' side by side in the same row.
            newrow.TrEpsilon = GlbModel.CMod.OutputVars.TrEps_Turb
            newrow.TrMu_T = GlbModel.CMod.OutputVars.TrMu_Turb
            newrow.TrK = GlbModel.CMod.OutputVars.TrK_Turb
            newrow.TrPower = GlbModel.CMod.OutputVars.TrPower
            newrow.TrPressure = GlbModel.CMod.OutputVars.TrPressure
            newrow.TrTemperature = GlbModel.CMod.OutputVars.TrTemperature
            newrow.TrVelocity = GlbModel.CMod.OutputVars.TrVelocity
            newrow.TrVoltage = GlbModel.CMod.OutputVars.TrVoltage

            ' The ParaviewVars display selections share this row with the output flags.
            newrow.Assemblies = GlbModel.CMod.ParaviewVars.Assemblies
            newrow.Circuits = GlbModel.CMod.ParaviewVars.Circuits
            newrow.Hidden = GlbModel.CMod.ParaviewVars.Hidden
            newrow.Materials = GlbModel.CMod.ParaviewVars.Materials
            newrow.Parts = GlbModel.CMod.ParaviewVars.Parts
            newrow.Solids = GlbModel.CMod.ParaviewVars.Solids

            DT.Rows.Add(newrow)

            tblAdapter.Update(DT)
            DT.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves output interval information to DB
        ''' </summary>
        Private Sub SaveOutputIvlsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.Output_IntervalsTableAdapter
            ' Output_Intervals holds one row per interval in lstOutPrmIvls.
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.Output_IntervalsDataTable

            'Delete Any rows in the Table
            tblAdapter.Delete()

            'populate the output params datatable
            If GlbModel.CMod.OutputVars.lstOutPrmIvls Is Nothing Then
                GlbModel.CMod.OutputVars.lstOutPrmIvls = New List(Of GlbModel.Model.OutPrmIvl)
            End If

            For Each ivl In GlbModel.CMod.OutputVars.lstOutPrmIvls

                'create and populate the row
                Dim newrow As dsEFlo.Output_IntervalsRow = DT.NewOutput_IntervalsRow
                ' Each row keeps the interval's print step together with its time range t1 to t2.
                ' For example, two intervals in the list produce two rows.
                newrow.PrintDt = ivl.PrintDt
                newrow.t1 = ivl.t1
                newrow.t2 = ivl.t2

                DT.Rows.Add(newrow)
            Next
            tblAdapter.Update(DT)
            DT.AcceptChanges()

        End Sub

        ''' <summary>
        ''' Saves Solver Parameter information to DB
        ''' </summary>
        Private Sub SaveSolverParamsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.Solver_ParametersTableAdapter
            ' Solver_Parameters is a single-row table. Every SolverVars field is copied into the
            ' one new row.
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.Solver_ParametersDataTable

            'Delete any rows previously in the Table
            tblAdapter.Delete()

            'Create and populate a new row in spreadsheet
            Dim newrow As dsEFlo.Solver_ParametersRow = DT.NewSolver_ParametersRow
            newrow.Convergence_Tolerance = GlbModel.CMod.SolverVars.Convergence_Tolerance
            newrow.Details = GlbModel.CMod.SolverVars.Details
            newrow.Flow_Time_Step = GlbModel.CMod.SolverVars.Flow_Time_Step
            newrow.Flow_Tolerance = GlbModel.CMod.SolverVars.Flow_Tolerance
            newrow.Graph = GlbModel.CMod.SolverVars.Graph
            newrow.Max_Field_Solver = GlbModel.CMod.SolverVars.Max_Field_Solver
            newrow.Max_Flow_Iteration = GlbModel.CMod.SolverVars.Max_Flow_Iteration
            newrow.Max_Iteration = GlbModel.CMod.SolverVars.Max_Iteration
            newrow.Pressure_Tolerance = GlbModel.CMod.SolverVars.Pressure_Tolerance
            newrow.Temperature_Tolerance = GlbModel.CMod.SolverVars.Temperature_Tolerance
            newrow.Time_Step = GlbModel.CMod.SolverVars.Time_Step
            newrow.Velocity_Tolerance = GlbModel.CMod.SolverVars.Velocity_Tolerance
            newrow.Flow_Relaxation = GlbModel.CMod.SolverVars.Flow_Relaxation
            newrow.Thermal_Relaxation = GlbModel.CMod.SolverVars.Thermal_Relaxation

            DT.Rows.Add(newrow)

            tblAdapter.Update(DT)
            DT.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves Transient parameter information to DB
        ''' </summary>
        Private Sub SaveTransParamsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.Transient_IntervalsTableAdapter
            ' Transient_Intervals mirrors the output-interval pattern, with one row per entry in
            ' lstTransPrmIvls carrying Dt, Steps, t1 and t2.
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.Transient_IntervalsDataTable

            'Delete any rows previously in the Table
            tblAdapter.Delete()

            'populate the output params datatable
            If GlbModel.CMod.lstTransPrmIvls Is Nothing Then
                GlbModel.CMod.lstTransPrmIvls = New List(Of GlbModel.Model.TransPrmIvl)
            End If

            For Each ivl In GlbModel.CMod.lstTransPrmIvls

                'create and populate the row
                Dim newrow As dsEFlo.Transient_IntervalsRow = DT.NewTransient_IntervalsRow
                newrow.Dt = ivl.Dt
                newrow.Steps = ivl.Steps
                newrow.t1 = ivl.t1
                newrow.t2 = ivl.t2

                DT.Rows.Add(newrow)
            Next
            tblAdapter.Update(DT)
            DT.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves Turbulent parameter information to DB
        ''' </summary>
        Private Sub SaveTurbParamsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.Turbulent_ParametersTableAdapter
            tblAdapter.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.Turbulent_ParametersDataTable

            'Delete any rows previously in the Table
            tblAdapter.Delete()

            'Create and populate a new row in spreadsheet
            Dim newrow As dsEFlo.Turbulent_ParametersRow = DT.NewTurbulent_ParametersRow
            ' Turbulence settings fill a single row. The row is added inside the With block after
            ' all TurbVars fields are copied.
            With GlbModel.CMod
                newrow.Amu = .TurbVars.Amu
                newrow.Buoyancy = .TurbVars.Buoyancy
                newrow.C1 = .TurbVars.C1
                newrow.C2 = .TurbVars.C2
                newrow.C3 = .TurbVars.C3
                newrow.Cmu = .TurbVars.Cmu
                newrow.E_Relax = .TurbVars.E_Relax
                newrow.Eps_Error = .TurbVars.Eps_Error
                newrow.Inlet_Boundary = .TurbVars.Inlet_Boundary
                newrow.Inlet_Hydraulic_Diameter = .TurbVars.Inlet_Hydraulic_Diameter
                newrow.Inlet_Intensity = .TurbVars.Inlet_Intensity
                newrow.K_Error = .TurbVars.K_Error
                newrow.K_Relax = .TurbVars.K_Relax
                newrow.Kappa = .TurbVars.Kappa
                newrow.Max_Iterations = .TurbVars.Max_Iterations
                newrow.Mu_T_Error = .TurbVars.Mu_T_Error
                newrow.P_and_Tl = .TurbVars.P_and_Tl
                newrow.Reynolds_Critical = .TurbVars.Reynolds_Critical
                newrow.Sigma_Epsilon = .TurbVars.Sigma_Epsilon
                newrow.Sigma_K = .TurbVars.Sigma_K
                newrow.Type = .TurbVars.Type
                newrow.Viscosity_Ratio = .TurbVars.Viscosity_Ratio
                DT.Rows.Add(newrow)
            End With
            tblAdapter.Update(DT)
            DT.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves Boundary Condition Table information to DB
        ''' </summary>
        Private Sub SaveTablesToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.TableTableAdapter
            ' Tables are stored as parent rows in Table and child rows in TableProp. Children
            ' point to their parent only through TableName, which is set to the table's Name.
            Dim tblAdapterTProps As New dsEFloTableAdapters.TablePropTableAdapter
            tblAdapter.Connection = MDI3D.OleDbConnection2
            tblAdapterTProps.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.TableDataTable
            Dim DTProps As New dsEFlo.TablePropDataTable

            'Delete any rows previously in the Table
            tblAdapter.Delete()
            ' Both tables are cleared in the database before any rows are built. If an exception
            ' occurs before the Update calls, both are left empty.
            tblAdapterTProps.Delete()

            For Each tbl In GlbModel.CMod.Tables
                'Create and populate a new row in spreadsheet
                Dim newrow As dsEFlo.TableRow = DT.NewTableRow
                ' For example, a table named T1 with three properties gives one Table row plus
                ' three TableProp rows whose TableName is T1. Two tables sharing a name would have
                ' their properties stored under the same TableName.
                newrow.IV1 = tbl.IV1
                newrow.IV2 = tbl.IV2
                newrow.Name = tbl.Name
                newrow.Periodic = tbl.Periodic
                newrow.StepFunction = tbl.StepFunction
                DT.Rows.Add(newrow)

                For Each prop In tbl.TableProps
                    Dim newpropRow As dsEFlo.TablePropRow = DTProps.NewTablePropRow
                    newpropRow.IV1 = prop.IV1
                    newpropRow.IV2 = prop.IV2
                    newpropRow.TableName = tbl.Name
                    newpropRow.Value = prop.Value
                    DTProps.Rows.Add(newpropRow)
                Next
            Next
            ' Parent rows are written before property rows, and both tables are sent before either
            ' AcceptChanges.
            tblAdapter.Update(DT)
            tblAdapterTProps.Update(DTProps)
            DT.AcceptChanges()
            DTProps.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves Boundary Condition Function information to DB
        ''' </summary>
        Private Sub SaveFunctsToDB()
            'save to DB
            Dim tblAdapter As New dsEFloTableAdapters.FunctionTableAdapter
            ' Functions use the same parent/child layout as tables. FunctProp rows link to
            ' Function rows only by FunctionName, set to the function's Name.
            Dim tblAdapterFProps As New dsEFloTableAdapters.FunctPropTableAdapter
            tblAdapter.Connection = MDI3D.OleDbConnection2
            tblAdapterFProps.Connection = MDI3D.OleDbConnection2
            Dim DT As New dsEFlo.FunctionDataTable
            Dim DTProps As New dsEFlo.FunctPropDataTable

            'Delete any rows previously in the Table
            tblAdapter.Delete()
            ' Both tables are cleared before rebuilding, so every save replaces every function
            ' rather than merging.
            tblAdapterFProps.Delete()

            For Each bc In GlbModel.CMod.Functions
                'Create and populate a new row in spreadsheet
                Dim newrow As dsEFlo.FunctionRow = DT.NewFunctionRow
                ' Each function row carries its independent variable, the Inverse and Periodic
                ' flags, the thermal limits THigh/TLow with ThermOn, its Type, and X/Y/Z.
                newrow.IndVar = bc.IndVar
                newrow.Inverse = bc.Inverse
                newrow.Name = bc.Name
                newrow.Periodic = bc.Periodic
                newrow.ThermOn = bc.ThermOn
                newrow.THigh = bc.THigh
                newrow.TLow = bc.TLow
                newrow.Type = bc.Type
                newrow.X = bc.X
                newrow.Y = bc.Y
                newrow.Z = bc.Z
                DT.Rows.Add(newrow)

                For Each prop In bc.FunctProps
                    Dim newpropRow As dsEFlo.FunctPropRow = DTProps.NewFunctPropRow
                    ' Each property row stores coefficients C0 to C4 and the values IV0 to IV2 for
                    ' one piece of the function.
                    newpropRow.C0 = prop.C0
                    newpropRow.C1 = prop.C1
                    newpropRow.C2 = prop.C2
                    newpropRow.C3 = prop.C3
                    newpropRow.C4 = prop.C4
                    newpropRow.IV1 = prop.IV1
                    newpropRow.IV2 = prop.IV2
                    newpropRow.IV0 = prop.IV0
                    newpropRow.FunctionName = bc.Name
                    DTProps.Rows.Add(newpropRow)
                Next
            Next
            ' The parent table is updated first, then the property table, matching the order used
            ' for tables.
            tblAdapter.Update(DT)
            tblAdapterFProps.Update(DTProps)
            DT.AcceptChanges()
            DTProps.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Saves Boundary Condition information to DB
        ''' </summary>
        Private Sub SaveBCsToDB()
            'save to DB

            'set up first table - BC name, type, sbtype, tlss
            tblAdapterBC = New dsEFloTableAdapters.BCTableAdapter
            tblAdapterBC.Connection = MDI3D.OleDbConnection2
            DTBC = New dsEFlo.BCDataTable

            'set up second table - BC name, face list
            tblAdapterBCBlock = New dsEFloTableAdapters.BCBlockTableAdapter
            tblAdapterBCBlock.Connection = MDI3D.OleDbConnection2
            DTBCBlock = New dsEFlo.BCBlockDataTable

            'set up third table - BC name, face list
            tblAdapterBCSurf = New dsEFloTableAdapters.BCSurfTableAdapter
            tblAdapterBCSurf.Connection = MDI3D.OleDbConnection2
            DTBCSurf = New dsEFlo.BCSurfDataTable

            'set up fourth table - BC name, face list
            tblAdapterBCFunct = New dsEFloTableAdapters.BCFunctTableAdapter
            tblAdapterBCFunct.Connection = MDI3D.OleDbConnection2
            DTBCFunct = New dsEFlo.BCFunctDataTable

            ' BCTable is set up the same way as the other four, giving five boundary-condition
            ' tables in all.
            tblAdapterBCTable = New dsEFloTableAdapters.BCTableTableAdapter
            tblAdapterBCTable.Connection = MDI3D.OleDbConnection2
            DTBCTable = New dsEFlo.BCTableDataTable

            'Delete any rows previously in the Table
            tblAdapterBC.Delete()
            tblAdapterBCBlock.Delete()
            tblAdapterBCSurf.Delete()
            tblAdapterBCFunct.Delete()
            tblAdapterBCTable.Delete()

            'go through each boundary condition.
            SaveNodesToDB()
            SaveTemperaturesToDB()
            SaveCurrentsToDB()
            SaveHeatedVolumesToDB()
            SaveHeatFluxesToDB()
            SavePointSourcesToDB()
            SaveRadiationsToDB()
            SaveResistancesToDB()
            SaveVelocitiesToDB()
            SaveVoltagesToDB()
            SaveConvectionsToDB()
            SaveConvectionRegionsToDB()
            SaveRadiationNetworkToDB()
            SaveHeatExchangersToDB()
            SaveLinksToDB()
            SaveFansToDB()
            SaveVentsToDB()

            ' Only the inlet/outlet and solid-resistance saves are guarded. A failure in either
            ' prints a warning, and the five tables are still written afterwards.
            Try
                SaveInletOutletsToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Unable to save Inlet/Outlets to the database", MsgBoxStyle.Exclamation)
            End Try

            Try
                SaveSolidResistancesToDB()
            Catch ex As Exception
                GlbDefinition.User.PrintWarn("Unable to save Solid Resistances to the database.")
            End Try

            'save bc datatables
            tblAdapterBC.Update(DTBC)
            DTBC.AcceptChanges()
            tblAdapterBCBlock.Update(DTBCBlock)
            DTBCBlock.AcceptChanges()
            tblAdapterBCSurf.Update(DTBCSurf)
            DTBCSurf.AcceptChanges()
            tblAdapterBCFunct.Update(DTBCFunct)
            DTBCFunct.AcceptChanges()
            tblAdapterBCTable.Update(DTBCTable)
            DTBCTable.AcceptChanges()

        End Sub

    End Class

End Module
