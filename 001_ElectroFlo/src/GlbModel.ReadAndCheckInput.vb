' Sets up a new model: it applies default solver, output and physics settings, checks the
' user-entered temperature, gravity and radiation values, and seeds the model with a global
' coordinate frame, a fluid material and mesh spacing defaults. Other routines colour and order
' blocks through the assembly, part and solid hierarchy, and import blocks or cuboids from a
' sectioned text file. Input_Pre_Routine is the pre-run gate: it needs geometry and a created
' mesh, runs a fixed sequence of checks and rebuilds, and ends with the electrical check. Several
' methods read CMod rather than Me, so they act on whichever model CMod holds.
Option Strict Off
Option Explicit On
Imports System.IO
Partial Module GlbModel
    Partial Public Class Model

        ''' <summary>
        ''' Registration, window setup and the default settings all take effect before any input is
        ''' checked. When a check fails, the sub shows a message box and returns with those changes
        ''' already in place.
        ''' </summary>
        Public Sub create_model(ByVal FileName_ As String, ByVal Dim3DSW_ As Boolean, _
    ByVal TransSW_ As Boolean, ByVal TurbSW_ As Boolean, ByVal Temp_ As Single, ByVal GravSW_ As Boolean, _
    ByVal Gravity_ As Single, _
    ByVal VectorX_ As Single, ByVal VectorY_ As Single, ByVal VectorZ_ As Single, ByVal ElecSW_ As Boolean, _
    ByVal Voltage_ As Single, ByVal ThermRadSW_ As Boolean, _
    ByVal RadMin_ As Single, ByVal RadMax_ As Single, ByVal Tolerance_ As Double)
            ' Paired with the decMultiFuncLevel call after the mesh defaults. The Exit Sub
            ' branches below return before reaching it.
            User.incMultiFuncLevel()

            Me.FileName = FileName_
            ' Called before the fluid material is assigned through CMod further down.
            GlbDefinition.User.Set_CMod(Me, False, True)
            GlbFile.Set_MDI_Caption()
            User.TreeViewNeedsUpdate = True
            GlbModels.Add(Me)

            ' Fixed starting values for solver iteration limits, tolerances and time steps.
            ' Check_SolverParams later replaces a non-positive Flow_Time_Step with a quarter of
            ' Time_Step.
            Me.SolverVars.Graph = True
            Me.SolverVars.Max_Iteration = 500
            Me.SolverVars.Max_Flow_Iteration = 500
            Me.SolverVars.Max_Field_Solver = 900
            Me.SolverVars.Convergence_Tolerance = 0.01
            Me.SolverVars.Flow_Tolerance = 0.01
            Me.SolverVars.Temperature_Tolerance = 0.0000001
            Me.SolverVars.Velocity_Tolerance = 0.0000001
            Me.SolverVars.Pressure_Tolerance = 0.0000001
            Me.SolverVars.Time_Step = 0.25
            Me.SolverVars.Flow_Time_Step = 0.02
            Me.OutputVars.Temperature = True
            Me.OutputVars.Velocity = True
            Me.OutputVars.Pressure = True
            Me.OutputVars.Power = True
            ' Sw3D is always set True here; Dim3DSW_ is only echoed in the printed command.
            Me.ModelVars.Sw3D = True
            Me.ModelVars.swTransient = TransSW_
            Me.ModelVars.swTurb = TurbSW_
            Me.ModelVars.GravSW = GravSW_
            Me.ModelVars.swElect = ElecSW_
            Me.ModelVars.Voltage = Voltage_
            Me.ModelVars.swRad = ThermRadSW_
            Me.RadMin = RadMin_
            Me.RadMax = RadMax_
            Me.Tolerance = Tolerance_
            MDI3D.OpenGraphicWindows()
            MDI3D.RadiationNetworkToolStripMenuItem.Enabled = True
            LinePen = New System.Drawing.Pen(Drawing.Color.Blue, 1)

            Dim tmpMaterial As GlbMat.Material
            Dim Coord_frame As GlbBlk.CoordFrame
            Dim GravCount As Object
            Dim Vars As Object
            Dim MulMatMessage As Object
            Dim MSG As Object
            Dim TITLE As Object
            Dim VarType As Object
            ' Vars works as an error flag: it is passed to Check_Text_Data, and a value of 1
            ' afterwards is treated as invalid input.
            Vars = 0
            GlbBas.Check_Text_Data((Temp_), 0.0, 0.0, Vars)
            If Vars = 1 Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Initial Temperature Value Provided Is Invalid. Correct Before Continuing!" ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            End If
            ' Val gives a numeric form of the temperature, and anything below -273 is rejected.
            ' For example, -300 fails, while -273 passes.
            If Val(Temp_) < -273.0# Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Initial Temperature < Absolute Zero! Correct Before Continuing." ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            End If
            ' The vector checks below do not reset Vars, because any earlier 1 has already exited
            ' the sub.
            Vars = 0 'Check grav
            GlbBas.Check_Text_Data((Gravity_), 0.0, 0.0, Vars)
            If Vars = 1 Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Grav. Accel. Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            End If
            'check grav x
            GlbBas.Check_Text_Data(VectorX_, 0.0, 0.0, Vars)
            If Vars = 1 Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Gravity x Vector Direction Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            End If
            'check grav y
            GlbBas.Check_Text_Data(VectorY_, 0.0, 0.0, Vars)
            If Vars = 1 Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Gravity y Vector Direction Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            End If
            'check grav z
            GlbBas.Check_Text_Data(VectorZ_, 0.0, 0.0, Vars)
            If Vars = 1 Then
                VarType = vbCritical ' MsgBox constant.
                TITLE = "Data Input Error" ' Define title.
                MSG = "Gravity z Vector Direction Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                MulMatMessage = MsgBox(MSG, VarType, TITLE)
                Exit Sub ' Exit From Subroutine
            Else
                ' The temperature is stored only in this branch, after all five value checks have
                ' passed.
                Me.ModelVars.Temp = Val(Temp_)
            End If

            ' The magnitude and the direction components are stored separately. Only the direction
            ' needs a nonzero component: (0, 0, -1) gives a GravCount of 1 and passes, while (0,
            ' 0, 0) gives 0 and is rejected. The magnitude itself is not tested here.
            If Me.ModelVars.GravSW = True Then 'Check Grav params
                Me.ModelVars.grav_mag = Val(Gravity_)
                Me.ModelVars.grav_x = Val(VectorX_)
                Me.ModelVars.grav_y = Val(VectorY_)
                Me.ModelVars.grav_z = Val(VectorZ_)
                GravCount = 0
                If Math.Abs(Me.ModelVars.grav_x) > 0 Then GravCount = GravCount + 1
                If Math.Abs(Me.ModelVars.grav_y) > 0 Then GravCount = GravCount + 1
                If Math.Abs(Me.ModelVars.grav_z) > 0 Then GravCount = GravCount + 1
                If GravCount < 1 Then
                    VarType = vbCritical ' MsgBox constant.
                    TITLE = "Data Input Error" ' Define title.
                    MSG = "At Least 1 Gravity Vector Component Must Be NonZero! Correct Before Continuing." ' Define message.
                    MulMatMessage = MsgBox(MSG, VarType, TITLE)
                    Exit Sub ' Exit From Subroutine
                End If
            ElseIf Me.ModelVars.GravSW = False Then
                Me.ModelVars.grav_mag = 0
                Me.ModelVars.grav_x = Val(VectorX_)
                Me.ModelVars.grav_y = Val(VectorY_)
                Me.ModelVars.grav_z = Val(VectorZ_)
            End If


            ' The checks use the RadMin and RadMax properties, which were already assigned from
            ' the arguments above. Vars is not reset between the two checks, since a 1 from the
            ' first has already returned.
            If Me.ModelVars.swRad = True Then
                Me.ModelVars.swRad = True
                'get radiation mesh params here
                Vars = 0
                GlbBas.Check_Text_Data((RadMin), 0.0, 0.0, Vars)
                If Vars = 1 Then
                    VarType = vbCritical ' MsgBox constant.
                    TITLE = "Data Input Error" ' Define title.
                    MSG = "Radiation Surface Min. Size Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                    MulMatMessage = MsgBox(MSG, VarType, TITLE)
                    Exit Sub ' Exit From Subroutine
                End If
                GlbBas.Check_Text_Data((RadMax), 0.0, 0.0, Vars)

                If Vars = 1 Then
                    VarType = vbCritical ' MsgBox constant.
                    TITLE = "Data Input Error" ' Define title.
                    MSG = "Radiation Surface Max. Size Value Provided Is Invalid! Correct Before Continuing!" ' Define message.
                    MulMatMessage = MsgBox(MSG, VarType, TITLE)
                    Exit Sub ' Exit From Subroutine
                End If
            Else
                Me.ModelVars.swRad = False
            End If
            Me.AmbEmissivity = 1
            GlbFormDeclaration.InitialEnableToolStrip()

            ' The frame name "Global" is the one Read_Input_File passes when it creates blocks and
            ' cuboids.
            Coord_frame = New GlbBlk.CoordFrame
            Coord_frame.Name = "Global"
            Me.CoordFrames.Add(Coord_frame)
            ' A single white "Fluid" material is both the current fluid material and the first
            ' entry in the model's material list.
            tmpMaterial = New GlbMat.Material
            tmpMaterial.SetColor(Color.White)
            tmpMaterial.Name = "Fluid"
            tmpMaterial.Comment = "Takes on the properties of the Current Fluid"
            CMod.Fluid_CurrentMaterial = tmpMaterial
            Me.Materials_Model.Add(tmpMaterial)
            ' Default mesh spacing and grading, stored as the model's mesh properties.
            Dim tmpMesh As GlbMsh.Mesh = New GlbMsh.Mesh
            tmpMesh.Grade = 1.25
            tmpMesh.Dxhi = 0.02
            tmpMesh.Dxlo = 0.02
            tmpMesh.Dxmx = 0.06
            Me.MeshProperties = tmpMesh
            User.decMultiFuncLevel()
            GlbFormDeclaration.RemoveTab(TabFrmIni)
            ' Echoes the call as a command line. For the radiation sizes it uses the stored RadMin
            ' and RadMax properties, not the arguments.
            User.PrintCmd("model.create_model(" + FileName_ + ", " & Dim3DSW_ & ", " & Me.ModelVars.swTransient & ", " & Me.ModelVars.swTurb & ", " & Temp_ & ", " & GravSW_ & ", " & Gravity_ & ", " & VectorX_ & ", " & VectorY_ & ", " & VectorZ_ & ", " & ElecSW_ & ", " & Voltage_ & ", " & ThermRadSW_ & ", " & RadMin & ", " & RadMax & ")", True)
            User.PrintComment("Model created successfully.", False)
        End Sub

        ''' <summary>
        ''' Copies a colour onto every block according to the mode Color_Type() returns. The
        ''' Assembly and Part modes walk Assemblies, then PaRts, then SOlids, then Components. The
        ''' Material and Solid modes walk Solids_Ordered_ directly. Any other mode leaves block
        ''' colours unchanged.
        ''' </summary>
        Public Sub Block_Color()
            If Color_Type() = formColor.ColorByEnum.Assembly Then
                For Each tmpAssembly As GlbAssembly.Assembly In Me.Assemblies
                    For Each tmpPart As GlbAssembly.PaRt In tmpAssembly.PaRts
                        For Each tmpSolid As GlbGeom.Solid In tmpPart.SOlids
                            For Each tmpBlock As GlbBlk.Block In tmpSolid.Components.Values
                                tmpBlock.Color = tmpAssembly.Color
                            Next
                        Next
                    Next
                Next
            ElseIf Color_Type() = formColor.ColorByEnum.Part Then
                For Each tmpAssembly As GlbAssembly.Assembly In Me.Assemblies
                    For Each tmpPart As GlbAssembly.PaRt In tmpAssembly.PaRts
                        For Each tmpSolid As GlbGeom.Solid In tmpPart.SOlids
                            For Each tmpBlock As GlbBlk.Block In tmpSolid.Components.Values
                                tmpBlock.Color = tmpPart.Color
                            Next
                        Next
                    Next
                Next
            ElseIf Color_Type() = formColor.ColorByEnum.Material Then
                For Each tmpSolid As GlbGeom.Solid In Me.Solids_Ordered_
                    For Each tmpBlock As GlbBlk.Block In tmpSolid.Components.Values
                        tmpBlock.Color = tmpSolid.mat.Color
                    Next
                Next
            ElseIf Color_Type() = formColor.ColorByEnum.Solid Then
                For Each tmpSolid As GlbGeom.Solid In Me.Solids_Ordered_
                    For Each tmpBlock As GlbBlk.Block In tmpSolid.Components.Values
                        tmpBlock.Color = tmpSolid.Color
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the block order first and then recolours, both on CMod.
        ''' </summary>
        Public Sub ReColorBlocks()
            Call CMod.Block_Priority()
            Call CMod.Block_Color()
        End Sub

        ''' <summary>
        ''' Clears Blk_Ordered and refills it in Solids_Ordered_ order, taking each solid's
        ''' Components.Values in turn. Solids whose Include is not True add no blocks. With no
        ''' solids, the list ends up empty.
        ''' </summary>
        Public Sub Block_Priority() 'must only be called when regenerateing model
            Me.Blk_Ordered.Clear()
            'retains order of creation, only adds after at least some solids have been created
            For Each TmpSolid As GlbGeom.Solid In CMod.Solids_Ordered_
                If TmpSolid.Include = True Then
                    For Each TmpBlock As GlbBlk.Block In TmpSolid.Components.Values
                        Blk_Ordered.Add(TmpBlock)
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' For each "&lt;&lt; Block Parameters &gt;&gt;" header, the routine finds the "[ISRMX]"
        ''' line and takes the next line as the block count. It then skips to the first line
        ''' starting with "-" and reads that many rows after it. If a marker is missing, an
        ''' exception is thrown.
        ''' </summary>
        Public Sub Read_Input_File(ByVal FilePath_ As String)
            Dim Lines() As String = File.ReadAllLines(FilePath_)
            Dim Seperators() As String = New String() {" ", ","}


            Dim str As String
            Dim i As Integer
            Dim j As Integer
            Dim BlocksLine As String
            Dim NumBlocksLine As String
            Dim k As Integer
            For i = 0 To Lines.Length - 1
                str = Lines(i)
                If str.StartsWith("<< Block Parameters >>") Then 'Read in Blocks
                    ' k starts at 0 and is never reset, so the search runs from the top of the
                    ' file and not from the header. The first "[ISRMX]" line in the file is the
                    ' one used.
                    While Not Lines(k).StartsWith("[ISRMX]")
                        k += 1
                        If k >= Lines.Length Then
                            Throw New Exception("Number of Blocks not found")
                        End If
                    End While
                    k += 1
                    NumBlocksLine = Lines(k)
                    j = k + 1
                    BlocksLine = Lines(j)
                    While Not BlocksLine.StartsWith("-")
                        j += 1
                        If j >= Lines.Length Then
                            Throw New Exception("Blocks not found")
                        End If
                        BlocksLine = Lines(j)
                    End While
                    j += 1


                    ' NumBlocksLine is a string, and Option Strict Off converts it implicitly.
                    ' With a count of "3" and j = 10, rows 10 to 12 are read. A non-numeric count
                    ' throws.
                    For i1 As Integer = j To j + NumBlocksLine - 1
                        ' Fields are split on spaces and commas, with empty entries dropped, so
                        ' "1.5, 2" yields two fields. Each row needs at least nine fields:
                        ' temperature, Xmax, Ymax, Zmax, Xmin, Ymin, material name, ID and name. A
                        ' shorter row throws an index error.
                        Dim Subs() As String = Lines(i1).Split(Seperators, StringSplitOptions.RemoveEmptyEntries)
                        Dim Temp As Single = CSng(Subs(0))
                        Dim Xmax As Single = CSng(Subs(1))
                        Dim Ymax As Single = CSng(Subs(2))
                        Dim Zmax As Single = CSng(Subs(3))
                        Dim Xmin As Single = CSng(Subs(4))
                        Dim Ymin As Single = CSng(Subs(5))
                        Dim MatName As String = Subs(6)
                        Dim ID As Integer = CInt(Subs(7))

                        Dim Name As String = Subs(8)
                        ' If a solid with this name already exists in Solids_Ordered_, a block is
                        ' created with that name. Otherwise a new cuboid with the row's material
                        ' is created on the "Global" frame.
                        If User.ObjectExistsInList(Name, CMod.Solids_Ordered_) = True Then
                            Dim Blk As New GlbBlk.Block
                            Blk.create_block(Name, 0, Temp, Ymax, Xmin, Xmax, Zmax, Ymin, "False", "Global", "", "0", "0")
                        Else
                            Dim Sld As New GlbGeom.Cuboid
                            Sld.create_cuboid(Name, "Global", MatName, 0, Temp, Xmax, Ymax, Zmax, Xmin, Ymin, "False", "False", "", "Model", "Default", "", "True", "False", "0", "0")
                        End If
                    Next
                ElseIf str.StartsWith("<< Material Parameters >>") Then 'Read in Materials
                End If
            Next

        End Sub

        ''' <summary>
        ''' Any exception thrown here stops the rest of the preparation. The first two checks
        ''' require key points and a created mesh. Block_Priority rebuilds Blk_Ordered before the
        ''' material grid and mesh calls that follow it.
        ''' </summary>
        Private Sub Input_Pre_Routine(Optional ByVal MultiSys As Boolean = False)
            If CMod.MeshProperties.KeyPntsX.Count = 0 Then
                Throw New Exception("You must create geometry before running")
            End If
            If CMod.MeshProperties.MeshCreated = False Then
                Throw New Exception("You must create mesh before running")
            End If

            ' UnitChange is set from the length unit before any of the checks run.
            UnitChange = LengthUnit.ConversionMult
            Check_Mesh()
            Check_SolverParams()
            Check_Resists_In_Bounds()
            CheckTransientProperties()
            CheckVariableBCs()
            Check_TurbParams()
            UpdateBoardMatProperties()
            Input_CreateMatList(MultiSys) 'Calculate the material list for model
            Block_Priority()
            CalcMatGrid(False)
            MeshProperties.mesh()
            Check_Radiation_VIEW()

            CheckResultsSize()

            ' Create solid2D information at the start of the Input_Pre_Routine only.
            inpInfo.solid2Dinfo = New GlbSolid2D.Solid2dEltInfo()
            inpInfo.solid2Dinfo.CreateInp2DSolids()
            If inpInfo.solid2Dinfo.lst2DSolids.Count > 0 Then
                inpInfo.solid2Dinfo.SetEltsAndArrays(inpInfo.solid2Dinfo.lst2DSolids)
                inpInfo.solid2Dinfo.SetAllEltConnections()
            End If

            CheckElectricalAndSetCndRegMatrix_new()
        End Sub
        ''' <summary>
        ''' This variant sets the conduction region matrix first, with an empty list. It then
        ''' collects errors, and the region error numbers go into a local list that is then dropped.
        ''' </summary>
        Public Sub CheckElectricalAndSetCndRegMatrix()

            If CMod.ModelVars.swElect = True Then
                InitializeTabForm(GlbFormDeclaration.FormEnum.CndPost, GlbFormDeclaration.TabFrmCndPost, frmCndPost)

                frmCndPost.setCondRegMeshMatrixNegBCs(True, New List(Of Integer))
                Dim lstErrs As New List(Of String)
                Dim lstErrsRegTo As New List(Of String)
                Dim lstErrsRegFrom As New List(Of String)
                Dim lstErrsCndNum As New List(Of Integer)
                frmCndPost.getLstCndErrsAndRegStrs(lstErrs, lstErrsRegTo, lstErrsRegFrom, lstErrsCndNum)

                If lstErrs.Count > 0 OrElse lstErrsRegFrom.Count > 0 Then
                    ' Answering No throws, which aborts the run; answering Yes lets preparation
                    ' continue despite the errors.
                    If User.PrintWarn("Errors found in Electrical portion of the model. Would you like to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because of electrical problems. Please use Electrical Connection form to find electrical problems.")
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' This variant loads the electrical connections first and collects the errors into
        ''' RegErrs. It then passes that list to setCondRegMeshMatrixNegBCs, so the matrix is built
        ''' knowing which regions had errors.
        ''' </summary>
        Public Sub CheckElectricalAndSetCndRegMatrix_new()

            If CMod.ModelVars.swElect = True Then
                InitializeTabForm(GlbFormDeclaration.FormEnum.CndPost, GlbFormDeclaration.TabFrmCndPost, frmCndPost)
                Try
                    ' LoadingSoDontDraw stays True only while loading, and the Finally block
                    ' resets it even if loading fails. A load exception is printed rather than
                    ' rethrown, so the error check below still runs.
                    LoadingSoDontDraw = True
                    frmCndPost.LoadElectricalConnection(False, True) 'not takeing ground into account then allow us to move grounds
                Catch ex As Exception
                    User.PrintErr(ex, False)
                Finally
                    LoadingSoDontDraw = False
                End Try

                Dim lstErrs As New List(Of String)
                Dim lstErrsRegTo As New List(Of String)
                Dim lstErrsRegFrom As New List(Of String)

                ' A fresh RegErrs list is made on each call, so no region errors carry over from
                ' an earlier run.
                frmCndPost.RegErrs = New List(Of Integer)
                frmCndPost.getLstCndErrsAndRegStrs(lstErrs, lstErrsRegTo, lstErrsRegFrom, frmCndPost.RegErrs)
                If lstErrs.Count > 0 OrElse lstErrsRegFrom.Count > 0 Then
                    If User.PrintWarn("Errors found in Electrical portion of the model. Would you like to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because of electrical problems. Please use Electrical Connection form to find electrical problems.")
                    End If
                End If

                frmCndPost.setCondRegMeshMatrixNegBCs(False, frmCndPost.RegErrs)
            End If

        End Sub
        ''' <summary>
        ''' Applies only to CFD models. For example, a 10 by 10 by 1 mesh is rejected because kmax
        ''' is 1.
        ''' </summary>
        Public Sub Check_Mesh()
            If CMod.ModelVars.SwCFD Then
                If CMod.MeshProperties.imax <= 1 OrElse CMod.MeshProperties.jmax <= 1 OrElse CMod.MeshProperties.kmax <= 1 Then
                    Throw New Exception("CFD Model cannot be only one element thick in any direction. Please either modify the mesh or run Non-CFD")
                End If
            End If
        End Sub
        ''' <summary>
        ''' A non-positive Time_Step first tries to open the solver parameter tab, ignoring any
        ''' failure, and then throws. A non-positive Flow_Time_Step is instead replaced: a Time_Step
        ''' of 0.25 gives 0.0625.
        ''' </summary>
        Public Sub Check_SolverParams()
            If CMod.SolverVars.Time_Step <= 0 Then
                Try
                    AddTab(TabFrmSolverParam, frmSolverParam, "Solver Params", FormEnum.SolverParam)
                Catch ex As Exception

                End Try
                Throw New Exception("Time step is <= 0. Please fix this and run again.")
            End If
            If CMod.SolverVars.Flow_Time_Step <= 0 Then
                CMod.SolverVars.Flow_Time_Step = CMod.SolverVars.Time_Step / 4
            End If
        End Sub


        ''' <summary>
        ''' Turbulence outputs are switched off when turbulence is off. When it is on, the output
        ''' choices are left as they are.
        ''' </summary>
        Public Sub Check_TurbParams()
            If CMod.ModelVars.swTurb = False Then
                CMod.OutputVars.K_Turb = False
                CMod.OutputVars.Mu_Turb = False
                CMod.OutputVars.Eps_Turb = False
            End If
        End Sub
    End Class
End Module
