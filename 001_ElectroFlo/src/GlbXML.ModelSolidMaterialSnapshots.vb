' Copies the live model's state into flat, serializable snapshot classes nested in DBModel,
' covering model, output, solver and turbulence settings, assemblies, parts, solids, functions,
' tables, links, materials and fluids. Each class has a Friend constructor that reads one live
' object and copies its values into public fields. Each class also has a public parameterless
' constructor that leaves every field at its default, so an instance can be built empty and filled
' field by field. Child collections become lists of nested snapshot classes. References to other
' objects become names or ToString text, so objects are matched again by name. Parts and solids
' also read the global EMod: a part compares itself with the current part, and a solid records its
' position in the model's solid list.
Option Strict Off
Option Explicit On

Partial Public Module GlbXML

    Partial Public Class DBModel

#Region "Model Parameters"
        ''' <summary>
        ''' Flat copy of the model-wide switches and values. Most come from mdl.ModelVars, some from
        ''' EModel itself, and the mesh spacings from mdl.MeshProperties. With Option Strict Off,
        ''' assigning wider source values to the Byte and Short fields compiles as an implicit
        ''' narrowing conversion, so a type mismatch shows up only at run time.
        ''' </summary>
        <Serializable()> Public Class DBModelParams
#Region "Declarations"
            Public CFD As Boolean
            Public SplitAirSolid As Boolean
            Public Electrical As Boolean
            Public Gravity_Magnitude As Single
            Public Gravity_X_Vector As Single
            Public Gravity_Y_Vector As Single
            Public Gravity_Z_Vector As Single
            Public Initial_Temperature As Single
            Public Radiation As Boolean
            Public Reference_Voltage As Single
            Public Transient As Boolean
            Public Turbulent As Boolean
            Public _3D As Boolean
            Public Tolerance As String
            Public RestartFile As String
            Public Frozen As Boolean
            Public FlgRestart As Byte
            Public PostResult As Integer
            Public IterStepVolt As Short
            Public TmaxVolt As Single
            Public TransStartTime As Double
            Public TransEndTime As Double
            Public RadMin As Single
            Public RadMax As Single
            Public MeshDxHi As Double
            Public MeshDxLo As Double
            Public MeshDxMx As Double
            Public MeshGrade As Double
            Public MeshVersion As Byte
            Public ColorType As Byte
            Public LastInputReadIn As String
#End Region
#Region "New"
            ''' <summary>
            ''' Requires mdl and mdl.ModelVars to be non-null. Every assignment reads the live model
            ''' once, so the snapshot reflects the model at the moment of construction. Later edits
            ''' to the model are not seen.
            ''' </summary>
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                CFD = mdl.ModelVars.SwCFD
                SplitAirSolid = mdl.ModelVars.blnSplitAirSolid
                Electrical = mdl.ModelVars.swElect
                Gravity_Magnitude = mdl.ModelVars.grav_mag
                Gravity_X_Vector = mdl.ModelVars.grav_x
                Gravity_Y_Vector = mdl.ModelVars.grav_y
                Gravity_Z_Vector = mdl.ModelVars.grav_z
                Initial_Temperature = mdl.ModelVars.Temp
                Radiation = mdl.ModelVars.swRad
                Reference_Voltage = mdl.ModelVars.Voltage
                Transient = mdl.ModelVars.swTransient
                Turbulent = mdl.ModelVars.swTurb
                ' The field is named _3D because a Visual Basic identifier cannot start with a
                ' digit.
                _3D = mdl.ModelVars.Sw3D
                Tolerance = mdl.Tolerance
                RestartFile = mdl.RestartFile
                Frozen = mdl.ModelVars.SwFrozen
                FlgRestart = mdl.ModelVars.FlgRst
                PostResult = mdl.ModelVars.SwPost
                IterStepVolt = mdl.IStpVolt
                TmaxVolt = mdl.TmxVolt
                TransStartTime = mdl.time_start
                TransEndTime = mdl.time_end
                RadMin = mdl.RadMin
                RadMax = mdl.RadMax
                LastInputReadIn = mdl.lastInputRunLocation

                ' Mesh values are copied only when a mesh object exists and reports MeshCreated.
                ' AndAlso stops MeshCreated from being read on a null MeshProperties.
                If mdl.MeshProperties IsNot Nothing AndAlso mdl.MeshProperties.MeshCreated Then
                    MeshDxHi = mdl.MeshProperties.Dxhi
                    MeshDxLo = mdl.MeshProperties.Dxlo
                    MeshDxMx = mdl.MeshProperties.Dxmx
                    MeshGrade = mdl.MeshProperties.Grade
                    MeshVersion = mdl.MeshProperties.MeshVersion
                Else
                    ' With no created mesh, all four spacing and grade values are stored as 0 and
                    ' MeshVersion as 1. The snapshot therefore always holds numbers, never an
                    ' empty value, for these fields.
                    MeshDxHi = 0
                    MeshDxLo = 0
                    MeshDxMx = 0
                    MeshGrade = 0
                    MeshVersion = 1
                End If
                ' ColorType does not come from mdl. It comes from Color_Type() at the time the
                ' snapshot is taken.
                ColorType = Color_Type()

            End Sub

            ''' <summary>
            ''' The empty constructor leaves all flags False, numbers 0 and strings Nothing. Every
            ''' field must be assigned afterwards for the instance to mean anything.
            ''' </summary>
            Public Sub New()
            End Sub
#End Region
        End Class
#End Region

#Region "Output"
        ''' <summary>
        ''' Output selection flags. The first eight come from mdl.OutputVars for steady results, and
        ''' the Tr-prefixed eight mirror them for transient results. The last six come from
        ''' mdl.ParaviewVars.
        ''' </summary>
        <Serializable()> Public Class DBOutputParams
#Region "Declarations"
            Public Epsilon As Boolean
            Public Mu_T As Boolean
            Public K As Boolean
            Public Power As Boolean
            Public Pressure As Boolean
            Public Temperature As Boolean
            Public Velocity As Boolean
            Public Voltage As Boolean
            Public TrEpsilon As Boolean
            Public TrMu_T As Boolean
            Public TrK As Boolean
            Public TrPower As Boolean
            Public TrPressure As Boolean
            Public TrTemperature As Boolean
            Public TrVelocity As Boolean
            Public TrVoltage As Boolean
            Public Assemblies As Boolean
            Public Circuits As Boolean
            Public Hidden As Boolean
            Public Materials As Boolean
            Public Parts As Boolean
            Public Solids As Boolean
#End Region
#Region "New"
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                ' Field names differ from their sources: Epsilon, Mu_T and K hold Eps_Turb,
                ' Mu_Turb and K_Turb, and the Tr fields follow the same pattern.
                Epsilon = mdl.OutputVars.Eps_Turb
                Mu_T = mdl.OutputVars.Mu_Turb
                K = mdl.OutputVars.K_Turb
                Power = mdl.OutputVars.Power
                Pressure = mdl.OutputVars.Pressure
                Temperature = mdl.OutputVars.Temperature
                Velocity = mdl.OutputVars.Velocity
                Voltage = mdl.OutputVars.Voltage
                TrEpsilon = mdl.OutputVars.TrEps_Turb
                TrMu_T = mdl.OutputVars.TrMu_Turb
                TrK = mdl.OutputVars.TrK_Turb
                TrPower = mdl.OutputVars.TrPower
                TrPressure = mdl.OutputVars.TrPressure
                TrTemperature = mdl.OutputVars.TrTemperature
                TrVelocity = mdl.OutputVars.TrVelocity
                TrVoltage = mdl.OutputVars.TrVoltage
                ' These six flags come from ParaviewVars, not OutputVars, even though they sit in
                ' the same snapshot class.
                Assemblies = mdl.ParaviewVars.Assemblies
                Circuits = mdl.ParaviewVars.Circuits
                Hidden = mdl.ParaviewVars.Hidden
                Materials = mdl.ParaviewVars.Materials
                Parts = mdl.ParaviewVars.Parts
                Solids = mdl.ParaviewVars.Solids
            End Sub

            Public Sub New()
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Snapshot of one OutPrmIvl entry. It holds the print step and the two bounding times t1
        ''' and t2, one instance per interval.
        ''' </summary>
        <Serializable()> Public Class DBOutputIVL
#Region "Declarations"
            Public PrintDt As Double
            Public t1 As Double
            Public t2 As Double
#End Region
#Region "New"
            ''' <summary>
            ''' Copies the three values unchanged. The constructor does not check that t1 is below
            ''' t2 or that PrintDt is positive.
            ''' </summary>
            Friend Sub New(ByVal oivl As GlbModelE.EModel.OutPrmIvl)
                PrintDt = oivl.PrintDt
                t1 = oivl.t1
                t2 = oivl.t2
            End Sub

            Public Sub New()
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' One-to-one copy of mdl.SolverVars. Each field keeps the source's name so the mapping can
        ''' be checked line by line.
        ''' </summary>
        <Serializable()> Public Class DBSolverParams
            Public Convergence_Tolerance As Single
            Public Details As Boolean
            Public Flow_Time_Step As Double
            Public Flow_Tolerance As Single
            Public Graph As Boolean
            Public Max_Field_Solver As Integer
            Public Max_Flow_Iteration As Integer
            Public Max_Iteration As Integer
            Public Pressure_Tolerance As Single
            Public Temperature_Tolerance As Single
            Public Time_Step As Double
            Public Velocity_Tolerance As Single
            Public Flow_Relaxation As Double
            Public Thermal_Relaxation As Double

            ''' <summary>
            ''' Types differ between fields, Single for tolerances and Double for time steps and
            ''' relaxation. Any conversion from the source types is done implicitly under Option
            ''' Strict Off.
            ''' </summary>
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                Convergence_Tolerance = mdl.SolverVars.Convergence_Tolerance
                Details = mdl.SolverVars.Details
                Flow_Time_Step = mdl.SolverVars.Flow_Time_Step
                Flow_Tolerance = mdl.SolverVars.Flow_Tolerance
                Graph = mdl.SolverVars.Graph
                Max_Field_Solver = mdl.SolverVars.Max_Field_Solver
                Max_Flow_Iteration = mdl.SolverVars.Max_Flow_Iteration
                Max_Iteration = mdl.SolverVars.Max_Iteration
                Pressure_Tolerance = mdl.SolverVars.Pressure_Tolerance
                Temperature_Tolerance = mdl.SolverVars.Temperature_Tolerance
                Time_Step = mdl.SolverVars.Time_Step
                Velocity_Tolerance = mdl.SolverVars.Velocity_Tolerance
                Flow_Relaxation = mdl.SolverVars.Flow_Relaxation
                Thermal_Relaxation = mdl.SolverVars.Thermal_Relaxation
            End Sub

            Public Sub New()
            End Sub
        End Class

        ''' <summary>
        ''' Snapshot of one TransPrmIvl entry: step size Dt, step count Steps and the interval
        ''' bounds t1 and t2. Dt and Steps are copied independently, and the constructor does not
        ''' check that they agree with t2 − t1.
        ''' </summary>
        <Serializable()> Public Class DBTransIVL
#Region "Declarations"
            Public Dt As Double
            Public Steps As Integer
            Public t1 As Double
            Public t2 As Double
#End Region
#Region "New"
            Friend Sub New(ByVal tpi As GlbModelE.EModel.TransPrmIvl)
                Dt = tpi.Dt
                Steps = tpi.Steps
                t1 = tpi.t1
                t2 = tpi.t2
            End Sub

            Public Sub New()
            End Sub
#End Region
        End Class
#End Region

#Region "Turbulence"
        ''' <summary>
        ''' Copy of every mdl.TurbVars value, including the model constants, relaxation factors,
        ''' error limits, inlet settings and the Type selector.
        ''' </summary>
        <Serializable()> Public Class DBTurbParams
            Public Amu As Single
            Public Buoyancy As Boolean
            Public C1 As Single
            Public C2 As Single
            Public C3 As Single
            Public Cmu As Single
            Public E_Relax As Single
            Public Eps_Error As Single
            Public Inlet_Boundary As Boolean
            Public Inlet_Hydraulic_Diameter As Single
            Public Inlet_Intensity As Single
            Public K_Error As Single
            Public K_Relax As Single
            Public Kappa As Single
            Public Max_Iterations As Integer
            Public Mu_T_Error As Single
            Public P_and_Tl As Single
            Public Reynolds_Critical As Single
            Public Sigma_Epsilon As Single
            Public Sigma_K As Single
            Public Type As Integer
            Public Viscosity_Ratio As Single
            Friend Sub New(ByVal mdl As GlbModelE.EModel)
                ' The With block reads mdl.TurbVars once, and each leading-dot member below refers
                ' to that object.
                With mdl.TurbVars
                    Amu = .Amu
                    Buoyancy = .Buoyancy
                    C1 = .C1
                    C2 = .C2
                    C3 = .C3
                    Cmu = .Cmu
                    E_Relax = .E_Relax
                    Eps_Error = .Eps_Error
                    Inlet_Boundary = .Inlet_Boundary
                    Inlet_Hydraulic_Diameter = .Inlet_Hydraulic_Diameter
                    Inlet_Intensity = .Inlet_Intensity
                    K_Error = .K_Error
                    K_Relax = .K_Relax
                    Kappa = .Kappa
                    Max_Iterations = .Max_Iterations
                    Mu_T_Error = .Mu_T_Error
                    P_and_Tl = .P_and_Tl
                    Reynolds_Critical = .Reynolds_Critical
                    Sigma_Epsilon = .Sigma_Epsilon
                    Sigma_K = .Sigma_K
                    Type = .Type
                    Viscosity_Ratio = .Viscosity_Ratio
                End With
            End Sub

            Public Sub New()
            End Sub
        End Class
#End Region

#Region "Assemblies/Parts/Solids"
        ''' <summary>
        ''' An assembly is stored by name plus a color name rather than a color value.
        ''' </summary>
        <Serializable()> Public Class DBAssembly
#Region "Declarations"
            Public colorName As String
            Public name As String
#End Region
#Region "New"
            Friend Sub New(ByVal asm As GlbAssembly.Assembly)
                ' User.getColorName turns the live Color into a name. The saved data therefore
                ' depends on that mapping to restore the same color.
                colorName = User.getColorName(asm.Color)
                name = asm.Name
            End Sub

            Public Sub New()
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' A part is stored by name with its owning assembly's name, so the two are linked again by
        ''' matching DBPart.asmName with DBAssembly.name.
        ''' </summary>
        <Serializable()> Public Class DBPart
#Region "Declarations"
            Public name As String
            Public asmName As String
            Public colorName As String
            Public current As Boolean
            Public compFileName As String
#End Region
#Region "New"
            Friend Sub New(ByVal prt As GlbAssembly.PaRtE)
                colorName = User.getColorName(prt.Color)
                ' Requires prt.AssemblyPtr to be set. This read sits outside the Try below, so a
                ' part without an assembly stops the constructor here.
                asmName = prt.AssemblyPtr.Name
                name = prt.Name
                compFileName = prt.CompFileName
                ' current is True only when prt is the very object EMod.CurrentPart refers to. A
                ' different part with the same name counts as not current, and so does a null
                ' current part.
                Try
                    If ReferenceEquals(EMod.CurrentPart, prt) Then
                        current = True
                    Else
                        current = False
                    End If
                Catch ex As Exception
                    current = False
                End Try
            End Sub

            Public Sub New()
            End Sub
#End Region
        End Class

        ''' <summary>
        ''' Orders solid snapshots by ascending priorityIndex. For example, solids with indexes 3, 1
        ''' and 2 sort to 1, 2, 3, which restores the order the solids had in the model's list.
        ''' </summary>
        Public Class DBSolidComparer
            Inherits Comparer(Of DBSolid)

            ''' <summary>
            ''' Uses comparisons instead of subtraction, so extreme index values cannot overflow.
            ''' Equal indexes return 0, and List.Sort does not promise a stable order for ties. A
            ''' null argument would throw when its priorityIndex is read.
            ''' </summary>
            Public Overrides Function Compare(ByVal param1 As DBSolid, ByVal param2 As DBSolid) As Integer
                If (param1.priorityIndex < param2.priorityIndex) Then
                    Return -1
                ElseIf (param1.priorityIndex > param2.priorityIndex) Then
                    Return 1
                Else
                    Return 0
                End If
            End Function
        End Class

        ''' <summary>
        ''' Holds the fields of every solid kind in one class. The constructor fills only the fields
        ''' that match the solid's runtime type, and the rest keep their defaults (0, False or
        ''' Nothing). The trailing comments name the type that fills each field.
        ''' </summary>
        <Serializable()> Public Class DBSolid
#Region "Declarations"
            Public asmName As String
            Public colorName As String
            Public coord As String
            Public matName As String
            Public name As String
            Public partName As String
            Public typeName As String
            Public hidden As Boolean
            Public include As Boolean
            Public overwrite As Boolean
            Public x1 As Double
            Public y1 As Double
            Public z1 As Double
            Public x2 As Double
            Public y2 As Double
            Public z2 As Double
            Public priorityIndex As Integer
            Public importedFilePath As String
            Public dimType As Byte 'Solid_Basic
            Public encThick As Double 'Enclosure
            Public BestApprox As Boolean 'Solid_Complex
            Public CrossType As Byte 'Solid_Complex
            Public ExtDir As Byte 'Solid_Complex
            Public ExtDist As Double 'Solid_Complex
            Public Tolerance As Double 'Solid_Complex
            Public L1 As Double 'Prism
            Public L1Scale As Double 'Prism
            Public L2 As Double 'Prism
            Public L2Scale As Double 'Prism
            Public lstUserPts As List(Of DBUserXY) 'Solid_UserDefined
            Public blocks As List(Of DBBlock)
            Public is2D As Boolean
            Public thick2D As Double 'Cuboid (2D)
            Public direction2D As Byte 'Cuboid (2D)
            Public isCritTemp As Boolean
            Public isWarnTemp As Boolean
            Public critTemp As Single
            Public warnTemp As Single
#End Region
            Sub New()
            End Sub
#Region "New"
            ''' <summary>
            ''' Requires sol.PartPtr, its AssemblyPtr and sol.mat() to be non-null, because their
            ''' names are read unconditionally.
            ''' </summary>
            Friend Sub New(ByVal sol As GlbGeom.Solid)
                asmName = sol.PartPtr.AssemblyPtr.Name
                colorName = User.getColorName(sol.Color)
                coord = sol.Coord
                matName = sol.mat().Name
                name = sol.Name
                partName = sol.PartPtr.Name
                ' Records the runtime class name, for example "Cuboid" for a Cuboid instance, so
                ' the concrete solid type can be recreated from the text.
                typeName = sol.GetType.Name
                hidden = sol.Hidden
                include = sol.Include
                overwrite = sol.Overwrite
                x1 = sol.X1
                y1 = sol.Y1
                z1 = sol.Z1
                ' The solid's position in the model's solid list at snapshot time. DBSolidComparer
                ' sorts on this value.
                priorityIndex = EMod.Solid_IndexOf(sol)
                importedFilePath = sol.ImportFilePath
                is2D = sol.is2D
                isCritTemp = sol.isCritTempSet
                isWarnTemp = sol.isWarnTempSet
                critTemp = sol.CritTemp
                warnTemp = sol.WarnTemp

                ' Type tests run from general to specific. Solid_Basic solids get the second
                ' corner, Solid_Complex solids get extrusion settings, and any other solid type
                ' gets neither.
                If TypeOf sol Is Solid_Basic Then
                    dimType = DirectCast(sol, Solid_Basic).dimType
                    x2 = DirectCast(sol, Solid_Basic).X2
                    y2 = DirectCast(sol, Solid_Basic).Y2
                    z2 = DirectCast(sol, Solid_Basic).Z2
                    ' Enclosure is tested before Cuboid, so a solid that matched both would record
                    ' only encThick.
                    If TypeOf sol Is Enclosure Then
                        encThick = DirectCast(sol, Enclosure).EncThick
                    ElseIf TypeOf sol Is Cuboid Then
                        thick2D = DirectCast(sol, Cuboid).thickness2D
                        direction2D = DirectCast(sol, Cuboid).thicknessDir
                    End If
                ElseIf TypeOf sol Is Solid_Complex Then
                    BestApprox = DirectCast(sol, Solid_Complex).BestApprox
                    CrossType = DirectCast(sol, Solid_Complex).CrossType
                    ExtDir = DirectCast(sol, Solid_Complex).ExtDir
                    ExtDist = DirectCast(sol, Solid_Complex).ExtDist
                    Tolerance = DirectCast(sol, Solid_Complex).Tolerance
                    If TypeOf sol Is Prism Then
                        L1 = DirectCast(sol, Prism).L1
                        L1Scale = DirectCast(sol, Prism).L1Scale
                        L2 = DirectCast(sol, Prism).L2
                        L2Scale = DirectCast(sol, Prism).L2Scale
                    ElseIf TypeOf sol Is Solid_UserDefined Then
                        ' A new list is created only for user-defined solids. For every other
                        ' type, lstUserPts stays Nothing rather than empty.
                        lstUserPts = New List(Of DBUserXY)
                        For Each pt As Point_XY In DirectCast(sol, Solid_UserDefined).UserXY
                            Dim u As New DBUserXY
                            u.x = pt.X
                            u.y = pt.Y
                            ' id is found with IndexOf on the source list. For points A, B and C
                            ' the ids are 0, 1 and 2. If the same point is found twice, both
                            ' entries get the first index.
                            u.id = DirectCast(sol, Solid_UserDefined).UserXY.IndexOf(pt)
                            lstUserPts.Add(u)
                        Next
                    End If
                End If

                ' blocks is always created, even when empty. It holds one DBBlock per component,
                ' in the order Components.Values yields them.
                blocks = New List(Of DBBlock)
                For Each blk As Block In sol.Components.Values
                    Dim b As New DBBlock(blk)
                    blocks.Add(b)
                Next
            End Sub
#End Region
            ''' <summary>
            ''' One user-defined outline point, with id holding its index in the source list.
            ''' </summary>
            <Serializable()> Public Class DBUserXY
                Public x As Double
                Public y As Double
                Public id As Integer
            End Class

            ''' <summary>
            ''' Block snapshot that keeps the block's own ID, both corners, the cut-out flag, the 2D
            ''' direction and thickness, and the display flags.
            ''' </summary>
            <Serializable()> Public Class DBBlock
                Public id As Integer
                Public name As String
                Public x1 As Double
                Public y1 As Double
                Public z1 As Double
                Public x2 As Double
                Public y2 As Double
                Public z2 As Double
                Public cutOut As Boolean
                Public strInitTemp As String
                Public direction2D As Byte
                Public thickness As Double
                Public transparent As Boolean
                Public wireframe As Boolean
                ''' <summary>
                ''' Copies the initial temperature as the block's string form, strInitTemp, not as a
                ''' number.
                ''' </summary>
                Friend Sub New(ByVal blk As Block)
                    id = blk.ID
                    x1 = blk.X1
                    x2 = blk.X2
                    y1 = blk.Y1
                    y2 = blk.Y2
                    z1 = blk.Z1
                    z2 = blk.Z2
                    cutOut = blk.CutOut
                    strInitTemp = blk.strInitTemp
                    direction2D = blk.direction2D
                    thickness = blk.thickness
                    transparent = blk.transparent
                    wireframe = blk.wireframe
                End Sub

                Public Sub New()
                End Sub
            End Class
        End Class

#End Region

#Region "Functions"
        ''' <summary>
        ''' A variable function, stored with its settings and its property rows. Links refer to it
        ''' by name through their thermFuncts and elecFuncts lists.
        ''' </summary>
        <Serializable()> Public Class DBFunction
            Public name As String
            Public fprops As List(Of DBFunctionProp)
            Public IndVar As Byte
            Public Inverse As Byte
            Public Periodic As Byte
            Public ThermOn As Byte
            Public THigh As Single
            Public TLow As Single
            Public Type As Byte
            Public X As Single
            Public Y As Single
            Public Z As Single

            ''' <summary>
            ''' fprops gets one DBFunctionProp per FunctProp, in the order funct.FunctProps yields
            ''' them. It is empty rather than Nothing when there are none.
            ''' </summary>
            Friend Sub New(ByVal funct As VarFunct)
                name = funct.Name
                IndVar = funct.IndVar
                Inverse = funct.Inverse
                Periodic = funct.Periodic
                ThermOn = funct.ThermOn
                THigh = funct.THigh
                TLow = funct.TLow
                Type = funct.Type
                X = funct.X
                Y = funct.Y
                Z = funct.Z

                fprops = New List(Of DBFunctionProp)
                For Each fprop As FunctProp In funct.FunctProps
                    Dim newDBFunctProp As New DBFunctionProp(fprop)
                    fprops.Add(newDBFunctProp)
                Next
            End Sub

            Public Sub New()
            End Sub

            ''' <summary>
            ''' One row of function coefficients, C0 through C4, plus the three IV values.
            ''' </summary>
            <Serializable()> Public Class DBFunctionProp
                Public C0 As Single
                Public C1 As Single
                Public C2 As Single
                Public C3 As Single
                Public C4 As Single
                Public IV0 As Single
                Public IV1 As Single
                Public IV2 As Single

                ''' <summary>
                ''' Coefficients are copied as Single values unchanged.
                ''' </summary>
                Friend Sub New(ByVal fprop As FunctProp)
                    C0 = fprop.C0
                    C1 = fprop.C1
                    C2 = fprop.C2
                    C3 = fprop.C3
                    C4 = fprop.C4
                    IV1 = fprop.IV1
                    IV2 = fprop.IV2
                    IV0 = fprop.IV0
                End Sub

                Public Sub New()
                End Sub
            End Class
        End Class

        ''' <summary>
        ''' A variable table stored by name with its settings and value rows. Links refer to it by
        ''' name. IV1 is an Integer while IV2 is a Byte, so assignments to IV2 narrow implicitly
        ''' under Option Strict Off.
        ''' </summary>
        <Serializable()> Public Class DBTable
            Public name As String
            Public IV1 As Integer
            Public IV2 As Byte
            Public periodic As Byte
            Public stepFunction As Boolean
            Public tblProps As List(Of DBTableProp)

            ''' <summary>
            ''' tblProps keeps the rows in the order tbl.TableProps yields them. Row order is not
            ''' re-sorted here.
            ''' </summary>
            Friend Sub New(ByVal tbl As VarTable)
                IV1 = tbl.IV1
                IV2 = tbl.IV2
                name = tbl.Name
                periodic = tbl.Periodic
                stepFunction = tbl.StepFunction

                tblProps = New List(Of DBTableProp)
                For Each tp As TableEProp In tbl.TableProps
                    Dim newDBTableProp As New DBTableProp(tp)
                    tblProps.Add(newDBTableProp)
                Next
            End Sub

            Public Sub New()
            End Sub

            ''' <summary>
            ''' One table entry, holding two independent-variable values and the looked-up value,
            ''' all Double.
            ''' </summary>
            <Serializable()> Public Class DBTableProp
                Public IV1 As Double
                Public IV2 As Double
                Public value As Double

                Friend Sub New(ByVal tblProp As TableEProp)
                    IV1 = tblProp.IV1
                    IV2 = tblProp.IV2
                    value = tblProp.Value
                End Sub

                Public Sub New()
                End Sub
            End Class
        End Class

#End Region

#Region "Links"
        ''' <summary>
        ''' A link between two regions. Each referenced object is stored as text: the coordinate
        ''' frame, part and assembly by name, nodes and material by name, and surfaces and blocks by
        ''' ToString. Lists that do not apply to the link's settings stay Nothing.
        ''' </summary>
        <Serializable()> Public Class DBLink
            Public name As String
            Public appReg1 As Byte
            Public appReg2 As Byte
            Public crdFrmName As String
            Public dataConnTypeSW As Byte
            Public elecResist As Single
            Public electrical As Boolean
            Public hidden As Boolean
            Public temperature As Single
            Public thermal As Boolean
            Public thermCoef As Single
            Public unInclude As Boolean
            Public variableElec As Boolean
            Public variableTemp As Boolean
            Public variableTherm As Boolean
            Public variableVolt As Boolean
            Public voltage As Single
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public asmName As String
            Public prtName As String
            Public useI2R As Boolean
            Public side1Pct As Single
            Public side2Pct As Single
            Public node1Name As String
            Public node2Name As String
            Public blk2Name As String
            Public lengthOpt As Single
            Public crossSectArea As Single
            Public matName As String
            Public surfNames1 As List(Of String)
            Public surfNames2 As List(Of String)
            Public blkNames1 As List(Of String)
            Public thermFuncts As List(Of String)
            Public thermTables As List(Of String)
            Public elecFuncts As List(Of String)
            Public elecTables As List(Of String)

            ''' <summary>
            ''' Requires lnk.CrdFrm and lnk.PartPtr with its AssemblyPtr, since their names are read
            ''' with no null check.
            ''' </summary>
            Friend Sub New(ByVal lnk As GlbLink.Link)
                appReg1 = lnk.AppReg1
                appReg2 = lnk.AppReg2
                crdFrmName = lnk.CrdFrm.Name
                dataConnTypeSW = lnk.DataConnTypeSW
                elecResist = lnk.ElecResist
                electrical = lnk.Electrical
                hidden = lnk.Hidden
                name = lnk.Name
                temperature = lnk.Temperature
                thermal = lnk.Thermal
                thermCoef = lnk.ThermCoef
                ' Stored negated, so the default False of an empty DBLink stands for an included
                ' link.
                unInclude = Not lnk.Include
                variableElec = lnk.VariableElec
                variableTemp = lnk.VariableTemp
                variableTherm = lnk.VariableTherm
                variableVolt = lnk.VariableVolt
                voltage = lnk.Voltage
                ' Coordinates are taken through the GetRel accessors rather than as stored fields,
                ' so the snapshot holds the values those accessors return.
                x1 = lnk.GetRelX1
                x2 = lnk.GetRelX2
                y1 = lnk.GetRelY1
                y2 = lnk.GetRelY2
                z1 = lnk.GetRelZ1
                z2 = lnk.GetRelZ2
                asmName = lnk.PartPtr.AssemblyPtr.Name
                prtName = lnk.PartPtr.Name
                useI2R = lnk.blnUseI2R

                side1Pct = lnk.Side1Pct
                side2Pct = lnk.Side2Pct

                ' Node names are read only when the matching AppReg is Node. Otherwise node1Name is
                ' an empty string rather than Nothing.
                If lnk.AppReg1 = LnkAR1Enum.Node Then node1Name = lnk.Node1.Name Else node1Name = ""
                node2Name = ""
                blk2Name = ""
                ' For side 2, LnkAR2Enum.Node gives a node name and LnkAR2Enum.Block gives the block's
                ' ToString text. Any other value leaves both names empty.
                If lnk.AppReg2 = LnkAR2Enum.Node Then
                    node2Name = lnk.Node2.Name
                ElseIf lnk.AppReg2 = LnkAR2Enum.Block Then
                    blk2Name = lnk.Block2.ToString
                End If
                ' Length, cross-section area and material are read only when DataConnTypeSW is 0.
                ' Otherwise they are stored as 0, 0 and "", and lnk.Mat is never touched.
                If lnk.DataConnTypeSW = 0 Then
                    lengthOpt = lnk.Length_Opt
                    crossSectArea = lnk.Cross_Sect_Area
                    matName = lnk.Mat.Name
                Else
                    lengthOpt = 0
                    crossSectArea = 0
                    matName = ""
                End If

                ' Side-1 targets are listed only for surface kinds (Surface, SurfaceCenters) or
                ' block kinds (BlockCenters, BlockSurfaces, Block). Any other AppReg1 leaves both
                ' surfNames1 and blkNames1 as Nothing, unlike the node names, which default to "".
                Select Case lnk.AppReg1
                    Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                        surfNames1 = New List(Of String)
                        For Each s As GlbSurface.Surface In lnk.Surfaces1
                            surfNames1.Add(s.ToString)
                        Next
                    Case LnkAR1Enum.BlockCenters, LnkAR1Enum.BlockSurfaces, LnkAR1Enum.Block
                        blkNames1 = New List(Of String)
                        For Each blk As GlbBlk.Block In lnk.Blocks1
                            blkNames1.Add(blk.ToString)
                        Next
                End Select
                ' Side-2 surfaces are listed only for LnkAR2Enum.Surface. A side-2 block is held
                ' singly in blk2Name.
                If lnk.AppReg2 = LnkAR2Enum.Surface Then
                    surfNames2 = New List(Of String)
                    For Each s As GlbSurface.Surface In lnk.Surfaces2
                        surfNames2.Add(s.ToString)
                    Next
                End If


                ' Thermal function and table names are kept only when the link is thermal,
                ' DataConnTypeSW is 1 and VariableTherm is set. For example, a thermal link with
                ' DataConnTypeSW 0 leaves both lists Nothing.
                If lnk.Thermal AndAlso (lnk.DataConnTypeSW = 1 And lnk.VariableTherm = True) Then
                    thermFuncts = New List(Of String)
                    For Each thermVF As VarFunct In lnk.ThermFuncts
                        thermFuncts.Add(thermVF.Name)
                    Next
                    thermTables = New List(Of String)
                    For Each thermVT As VarTable In lnk.ThermTables
                        thermTables.Add(thermVT.Name)
                    Next
                End If

                ' Electrical names follow the same rule as the thermal ones, using Electrical,
                ' DataConnTypeSW = 1 and VariableElec.
                If lnk.Electrical AndAlso (lnk.DataConnTypeSW = 1 And lnk.VariableElec = True) Then
                    elecFuncts = New List(Of String)
                    For Each elecVF As VarFunct In lnk.ElecFuncts
                        elecFuncts.Add(elecVF.Name)
                    Next
                    elecTables = New List(Of String)
                    For Each elecVT As VarTable In lnk.ElecTables
                        elecTables.Add(elecVT.Name)
                    Next
                End If
            End Sub

            Public Sub New()
            End Sub

        End Class
#End Region

#Region "Materials"
        ''' <summary>
        ''' Solid material with scalar properties, a color name and a list of temperature-dependent
        ''' rows. Solids refer to it through DBSolid.matName.
        ''' </summary>
        <Serializable()> Public Class DBMaterial
            Public name As String
            Public alpha As Double
            Public colorName As String
            Public comment As String
            Public elecRho As Double
            Public emissivity As Single
            Public rho As Double
            Public orthSW As Byte
            Public tmpSW As Byte
            Public tRef As Double
            Public tProps As List(Of DBMatTempProp)

            ''' <summary>
            ''' tProps gets one DBMatTempProp per TempDepProp in source order, and is empty rather
            ''' than Nothing when there are none.
            ''' </summary>
            Friend Sub New(ByVal mat As GlbMat.MaterialE)
                alpha = mat.Alpha
                colorName = User.getColorName(mat.Color)
                comment = mat.Comment
                elecRho = mat.ElecRho
                emissivity = mat.Emissivity
                name = mat.Name
                rho = mat.Rho
                orthSW = mat.SWorth
                tmpSW = mat.SWTmp
                tRef = mat.Tref

                tProps = New List(Of DBMatTempProp)
                For Each tp As TempDepProp In mat.TempDepProps
                    Dim m As New DBMatTempProp(tp)
                    tProps.Add(m)
                Next
            End Sub

            Public Sub New()
            End Sub

            ''' <summary>
            ''' One temperature row, holding cp and separate conductivities along x, y and z.
            ''' </summary>
            <Serializable()> Public Class DBMatTempProp
                Public temp As Single
                Public cp As Double
                Public kx As Double
                Public ky As Double
                Public kz As Double

                Friend Sub New(ByVal tdp As TempDepProp)
                    cp = tdp.Cp
                    kx = tdp.Kx
                    ky = tdp.Ky
                    kz = tdp.Kz
                    temp = tdp.Temp
                End Sub

                Public Sub New()
                End Sub
            End Class
        End Class
#End Region

#Region "Fluids"
        ''' <summary>
        ''' Fluid stored by name with its user switch and a list of property rows by temperature.
        ''' </summary>
        <Serializable()> Public Class DBFluid
            Public name As String
            Public userSW As Byte
            Public fProps As List(Of DBFluidProp)

            ''' <summary>
            ''' fProps keeps the rows in the order fld.FluidProps yields them and is always created,
            ''' even when empty.
            ''' </summary>
            Friend Sub New(ByVal fld As GlbMat.FluidE)
                name = fld.Name
                userSW = fld.UserSw

                fProps = New List(Of DBFluidProp)
                For Each fp As FluidEProp In fld.FluidProps
                    Dim newDBFProp As New DBFluidProp(fp)
                    fProps.Add(newDBFProp)
                Next
            End Sub

            Public Sub New()
            End Sub

            ''' <summary>
            ''' One fluid row at temperature temp, holding beta, cp, k, mu and rho, all as Single.
            ''' </summary>
            <Serializable()> Public Class DBFluidProp
                Public temp As Single
                Public beta As Single
                Public cp As Single
                Public k As Single
                Public mu As Single
                Public rho As Single

                Friend Sub New(ByVal fp As FluidEProp)
                    beta = fp.Beta
                    cp = fp.Cp
                    k = fp.K
                    mu = fp.Mu
                    rho = fp.Rho
                    temp = fp.Temp
                End Sub

                Public Sub New()
                End Sub
            End Class
        End Class
#End Region

#Region "Correlations"
        <Serializable()> Partial Public Class DBCorrelation
            ''' <summary>
            ''' This part declares fields only. The forC and natC prefixes mark two parallel sets of
            ''' seven Single coefficients, indexed 0 through 6, alongside name, n and type.
            ''' </summary>
            Public name As String
            Public n As Single
            Public type As Byte
            Public forC0 As Single
            Public forC1 As Single
            Public forC2 As Single
            Public forC3 As Single
            Public forC4 As Single
            Public forC5 As Single
            Public forC6 As Single
            Public natC0 As Single
            Public natC1 As Single
            Public natC2 As Single
            Public natC3 As Single
            Public natC4 As Single
            Public natC5 As Single
            Public natC6 As Single

        End Class
#End Region

    End Class

End Module
