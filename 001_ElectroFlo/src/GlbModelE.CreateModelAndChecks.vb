' Builds a new model with default solver, output, radiation, gravity, material and mesh settings,
' keeps block order and block colours in step with the solids, and runs the checks that must pass
' before a solver run. create_model registers the model as current and stores the caller's inputs
' on it. It then echoes itself as a command for later replay. Input_Pre_Routine is the pre-run
' entry point: it runs the mesh, boundary-condition, solver, turbulence, radiation and electrical
' checks in a fixed order. Any check that fails throws an exception, which stops the rest of the
' chain. Some checks instead ask the user, through PrintWarn with Yes/No, whether to go on.
Imports System.Drawing.Imaging
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Module GlbModelE
    Partial Public Class EModel
        ''' <summary>
        ''' Sw3D is set True whatever Dim3DSW_ holds; Dim3DSW_ only shows up in the echoed command
        ''' text.
        ''' </summary>
        Public Sub create_model(ByVal FileName_ As String, ByVal Dim3DSW_ As Boolean, ByVal TransSW_ As Boolean, ByVal TurbSW_ As Boolean, ByVal Temp_ As Single, ByVal GravSW_ As Boolean, ByVal Gravity_ As Single, _
            ByVal VectorX_ As Single, ByVal VectorY_ As Single, ByVal VectorZ_ As Single, ByVal ElecSW_ As Boolean, ByVal Voltage_ As Single, ByVal ThermRadSW_ As Boolean, ByVal RadMin_ As Single, _
            ByVal RadMax_ As Single, ByVal Tolerance_ As Double)
            ' Paired with decMultiFuncLevel just before RemoveTab, so the command echo and the
            ' success comment run after the level is lowered again.
            User.incMultiFuncLevel()

            Me.FileName = FileName_

            ' The model is made current and added to GlbModels before any input is checked. Set_CMod
            ' comes before every use of EMod in this method.
            User.Set_CMod(Me, False, True)          'set as current model
            Set_MDI_Caption()
            User.TreeViewNeedsUpdate = True
            GlbModelE.GlbModels.Add(Me)

            'Set some of the solver variables to non-zero values to avoid initial problems
            With Me.SolverVars
                .Graph = True
                .Max_Iteration = 500
                .Max_Flow_Iteration = 500
                .Max_Field_Solver = 900
                ' Convergence and flow tolerances start loose at 0.01, while temperature, velocity
                ' and pressure start at 1e-7. Flow_Time_Step is not set here; Check_SolverParams
                ' derives it from Time_Step later when it is not positive.
                .Convergence_Tolerance = 0.01
                .Flow_Tolerance = 0.01
                .Temperature_Tolerance = 0.0000001
                .Velocity_Tolerance = 0.0000001
                .Pressure_Tolerance = 0.0000001
                .Flow_Relaxation = 1
                .Thermal_Relaxation = 1
            End With
            'make sure output options are ok
            With Me.OutputVars
                ' All four outputs start on. Check_TurbParams later turns off only the turbulence
                ' outputs, and only when turbulence is off.
                .Temperature = True
                .Velocity = True
                .Pressure = True
                .Power = True

            End With
            Me.ModelVars.Sw3D = True
            'set some of the radiation stuff to avoid initial values of zero and associated program bombs
            With ModelVars
                .swTransient = TransSW_
                .swTurb = TurbSW_
                .GravSW = GravSW_
                .swElect = ElecSW_
                .Voltage = Voltage_
                .swRad = ThermRadSW_
            End With
            ' RadMin and RadMax are stored on the model itself, not in ModelVars, and the echoed
            ' command reads them back from here.
            Me.RadMin = RadMin_
            Me.RadMax = RadMax_
            Me.Tolerance = Tolerance_
            ' Graphic windows open and the radiation-network menu is enabled before gravity is
            ' validated, so both happen even when the gravity message appears.
            ElectroFlo.MDI3D.OpenGraphicWindows()
            ElectroFlo.MDI3D.RadiationNetworkToolStripMenuItem.Enabled = True
            LinePen = New Pen(Color.Blue, 1)
            With Me.ModelVars
                .Temp = Temp_

                ' With gravity on, magnitude and direction are copied as given. Each component
                ' whose absolute value is above zero adds one to NumNonZeros. For example, (0, -1,
                ' 0) counts 1 and passes, while (0, 0, 0) counts 0 and raises the message.
                If .GravSW = True Then
                    .grav_mag = Gravity_
                    .grav_x = VectorX_
                    .grav_y = VectorY_
                    .grav_z = VectorZ_
                    'fix for major change in ver1.30 to not force -x direction but rather take whatever vector the user enters
                    'also do not let all entries be zero (normally this gets corrected as positive 1 in face form
                    Dim NumNonZeros As Integer = 0
                    ' Used only as the caption of the message box.
                    Dim response
                    If Math.Abs(.grav_x) > 0 Then
                        NumNonZeros += 1
                    End If
                    If Math.Abs(.grav_y) > 0 Then
                        NumNonZeros += 1
                    End If
                    If Math.Abs(.grav_z) > 0 Then
                        NumNonZeros += 1
                    End If

                    ' When gravity is on, at least one vector component must be nonzero. Otherwise
                    ' the user is told, and the rest of the setup below still completes.
                    If NumNonZeros < 1 Then
                        response = "Data Input Error"
                        MsgBox("At Least 1 Gravity Vector Component Must Be NonZero! Correct Before Continuing.", MsgBoxStyle.Critical, response)
                    End If


                ' With gravity off, the magnitude is forced to 0, while the three components are
                ' still stored exactly as entered.
                ElseIf .GravSW = False Then
                    .grav_mag = 0
                    .grav_x = VectorX_
                    .grav_y = VectorY_
                    .grav_z = VectorZ_
                End If

                If .swRad = True Then
                    .swRad = True
                Else
                    .swRad = False
                End If

            End With
            ' Ambient emissivity starts at 1 for every new model.
            Me.AmbEmissivity = 1

            GlbFormDeclaration.InitialEnableToolStrip()
            'make sure global know of existence of a coordinate system
            Dim CF As New GlbBlk.CoordFrame
            CF.Name = "Global"
            Me.CoordFrames.Add(CF)
            'make sure a "fluid" material for the global material list
            Dim mat2 As New GlbMat.MaterialE
            mat2.SetColor(Color.White)
            mat2.Name = "Fluid"
            mat2.Comment = "Takes on the properties of the Current Fluid"
            EMod.Fluid_CurrentMaterial = mat2
            Me.Materials_Model.Add(mat2)

            ' Default mesh settings: grading 1.25, high and low spacing 0.02, maximum spacing
            ' 0.06. This object replaces MeshProperties outright.
            Dim mesh As New GlbMsh.Mesh
            mesh.Grade = 1.25
            mesh.Dxhi = 0.02
            mesh.Dxlo = 0.02
            mesh.Dxmx = 0.06
            Me.MeshProperties = mesh

            User.decMultiFuncLevel()

            RemoveTab(TabFrmIni)

            ' The command echoed here records RadMin and RadMax as stored on the model, then the
            ' tolerance.
            User.PrintCmd("model.create_model(" & FileName_ & ", " & CStr(Dim3DSW_) & ", " & CStr(ModelVars.swTransient) & ", " & CStr(ModelVars.swTurb) & ", " & CStr(Temp_) & ", " & CStr(GravSW_) & ", " & CStr(Gravity_) & ", " & _
                              CStr(VectorX_) & ", " & CStr(VectorY_) & ", " & CStr(VectorZ_) & ", " & CStr(ElecSW_) & ", " & CStr(Voltage_) & ", " & CStr(ThermRadSW_) & ", " & CStr(RadMin) & ", " & CStr(RadMax) & ", " & CStr(Tolerance_) & ")", True)
            User.PrintComment("Model created successfully.", False)

        End Sub
        ''' <summary>
        ''' Sets each block's Color from the mode Color_Type returns. Assembly and Part modes walk
        ''' every assembly, part, solid and block. Material and Solid modes walk only
        ''' Solids_Ordered_. Any other mode leaves colours unchanged. Color_Type is called again for
        ''' each ElseIf test.
        ''' </summary>
        Sub Block_Color()
            If Color_Type() = formColor.ColorByEnum.Assembly Then
                For Each Assembly_ In Assemblies
                    For Each P In Assembly_.PaRts
                        For Each S In P.SOlids
                            For Each Block In S.Components.Values
                                Block.Color = Assembly_.Color
                            Next
                        Next
                    Next
                Next

            ElseIf Color_Type() = formColor.ColorByEnum.Part Then
                For Each Assembly_ In Assemblies
                    For Each P In Assembly_.PaRts
                        For Each S In P.SOlids
                            For Each Block In S.Components.Values
                                Block.Color = P.Color
                            Next
                        Next
                    Next
                Next

            ElseIf Color_Type() = formColor.ColorByEnum.Material Then
                For Each S In Solids_Ordered_
                    For Each Block In S.Components.Values
                        Block.Color = S.mat.Color
                    Next
                Next
            ElseIf Color_Type() = formColor.ColorByEnum.Solid Then
                For Each S In Solids_Ordered_
                    For Each Block In S.Components.Values
                        Block.Color = S.Color
                    Next
                Next

            End If


        End Sub
        ''' <summary>
        ''' Blk_Ordered is rebuilt first so that only blocks of included solids are sent to the
        ''' OpenGL control. Each block is recoloured there under its ToString key, through the 3D or
        ''' 2D call depending on direction2D.
        ''' </summary>
        Public Sub ReColorBlocks()
            EMod.Block_Priority()
            EMod.Block_Color()
            For Each Block In EMod.Blk_Ordered
                If Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    GlbFormDeclaration.frmDraw3D.OGLControl.Color3DObject(Block.ToString, Block.Color)
                Else
                    GlbFormDeclaration.frmDraw3D.OGLControl.Color2DObject(Block.ToString, Block.Color)
                End If
            Next

        End Sub
        ''' <summary>
        ''' Clears and refills Blk_Ordered in Solids_Ordered_ order, taking each solid's blocks in
        ''' Components.Values order. Solids with Include False add nothing, so later mesh and grid
        ''' steps in Input_Pre_Routine see only included blocks.
        ''' </summary>
        Public Sub Block_Priority()
            Me.Blk_Ordered.Clear()
            For Each Solid In EMod.Solids_Ordered_
                If Solid.Include Then
                    For Each Block In Solid.Components.Values
                        Me.Blk_Ordered.Add(Block)
                    Next
                End If
            Next
        End Sub
        ''' <summary>
        ''' Runs before a solver run; the order of the calls matters. The mesh must exist before the
        ''' boundary and mesh checks read key points and counts. Block_Priority must run before
        ''' CalcMatGrid and mesh(). Radiation view and result-size checks follow meshing. The
        ''' electrical check comes near the end. The first exception thrown ends the routine, and no
        ''' later step runs.
        ''' </summary>
        Private Sub Input_Pre_Routine(Optional ByVal MultiSys As Boolean = False)
            ' No X key points means no geometry. Only X is tested here, while Check_2D_OnBoundary
            ' also indexes the Y and Z lists at 0.
            If EMod.MeshProperties.KeyPntsX.Count = 0 Then
                Throw New Exception("You must create geometry before running")
            End If
            If EMod.MeshProperties.MeshCreated = False Then
                ' Builds a mesh with all-zero arguments when none exists yet, so the later checks
                ' have key points and cell counts to read.
                EMod.MeshProperties.Create_Mesh(0, 0, 0, 0, 0)
            End If

            UnitChange = LengthUnit.ConversionMult
            User.incMultiFuncLevel()
            ' Zero-thickness blocks are removed before any check or ordering, inside the same
            ' multi-function level bracket used in create_model.
            EUtil.delete0thickblks()
            User.decMultiFuncLevel()
            Check_2D_OnBoundary()
            Check_2D_BCs()
            Check_Mesh()
            Check_ForSmallMeshElements()
            Check_Fan_NonCFD()
            Check_SolverParams()
            Check_Resists_In_Bounds()
            CheckTransientProperties()
            CheckVariableBCs()
            Check_TurbParams()
            UpdateBoardMatProperties()
            ' MultiSys is passed only to the material list step; every other step runs the same
            ' either way.
            Input_CreateMatList(MultiSys)
            Block_Priority()
            GlbGeom.CalcMatGrid(False)
            MeshProperties.mesh()
            Check_Radiation_VIEW()
            CheckResultsSize()
            ' A fresh 2D solid info object is built on each run. Element arrays and connections
            ' are set only when at least one 2D solid was found.
            inpInfo.solid2Dinfo = New GlbSolid2D.Solid2dEltInfo
            inpInfo.solid2Dinfo.CreateInp2DSolids()
            If inpInfo.solid2Dinfo.lst2DSolids.Count > 0 Then
                inpInfo.solid2Dinfo.SetEltsAndArrays(inpInfo.solid2Dinfo.lst2DSolids)
                inpInfo.solid2Dinfo.SetAllEltConnections()
            End If

            ' The progress-form variant of the electrical check is the one used in the run chain.
            CheckElectricalAndSetCndRegMatrix_new()
            CheckSolidsOverwrittenCompletely()


        End Sub
        ''' <summary>
        ''' Check if whole boundary is one block's face in a directon perpendicular to that block's face. If so, plus the model
        ''' can't be only one element thick in the corresponding direction, so don't allow this.
        ''' </summary>
        Public Sub Check_2D_OnBoundary()
            ' Index 0 and index Count-1 are the lowest and highest key planes on each axis. A
            ' block is rejected only when its 2D direction matches that axis; for example, a TwoDY
            ' block on an X boundary plane passes. Only objects of type GlbBlk.Block are tested;
            ' other BlockBase kinds on the plane are skipped.
            Dim xmin As GlbKey.Key = EMod.MeshProperties.KeyPntsX(0)
            For Each blk As GlbBlk.BlockBase In xmin.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDX Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next
            Dim xmax As GlbKey.Key = EMod.MeshProperties.KeyPntsX(EMod.MeshProperties.KeyPntsX.Count - 1)
            For Each blk As GlbBlk.BlockBase In xmax.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDX Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next

            Dim ymin As GlbKey.Key = EMod.MeshProperties.KeyPntsY(0)
            For Each blk As GlbBlk.BlockBase In ymin.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDY Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next
            Dim ymax As GlbKey.Key = EMod.MeshProperties.KeyPntsY(EMod.MeshProperties.KeyPntsY.Count - 1)
            For Each blk As GlbBlk.BlockBase In ymax.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDY Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next

            Dim zmin As GlbKey.Key = EMod.MeshProperties.KeyPntsZ(0)
            For Each blk As GlbBlk.BlockBase In zmin.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDZ Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next
            Dim zmax As GlbKey.Key = EMod.MeshProperties.KeyPntsZ(EMod.MeshProperties.KeyPntsZ.Count - 1)
            For Each blk As GlbBlk.BlockBase In zmax.Blocks
                If TypeOf blk Is GlbBlk.Block AndAlso DirectCast(blk, GlbBlk.Block).direction2D = GlbGeom.Direction2DEnum.TwoDZ Then
                    Throw New Exception("There is at least one 2D solid on the model boundary. This is currently not allowed. Please either add extra elements on the" + _
                                        " boundary by using User Key Planes (Mesh -> Key Plane Edit -> User-Defined Key-Planes) or change the 2D solid into a " + _
                                        "3D solid.")
                End If
            Next
        End Sub
        ''' <summary>
        ''' For heat exchangers, vents and fans that are included and attached by block selection,
        ''' any attached block that is not ThreeD throws. The message names the BC type, its name
        ''' and the block. BCs that are excluded or attached another way are not checked.
        ''' </summary>
        Public Sub Check_2D_BCs()
            'HEATEX
            For Each BC As BCHeatExchanger.HeatExchanger In EMod.BCHeatExchangers.Values
                If BC.Include AndAlso BC.PlaneSW = BCHeatExchanger.HeatExchanger.PlaneSelection.Block Then
                    For Each Blk As GlbBlk.Block In BC.Blocks
                        If Blk.direction2D <> GlbGeom.Direction2DEnum.ThreeD Then
                            Throw New Exception("Certain BCs are associated to a 2D block, but this is not allowed. Please remove the BCs or associate them to a 3D Block." & vbNewLine & _
                      "Heat Exchanger - " & BC.Name & " - " & Blk.ToString())
                        End If
                    Next
                End If
            Next
            'Vent
            For Each BC As BCVent.Vent In EMod.BCVents.Values
                If BC.Include AndAlso BC.PlaneSW = BCVent.Vent.PlaneSelection.Block Then
                    For Each Blk As GlbBlk.Block In BC.Blocks
                        If Blk.direction2D <> GlbGeom.Direction2DEnum.ThreeD Then
                            Throw New Exception("Certain BCs are associated to a 2D block, but this is not allowed. Please remove the BCs or associate them to a 3D Block." & vbNewLine & _
                      "Vent - " & BC.Name & " - " & Blk.ToString())
                        End If
                    Next
                End If
            Next
            'Fan
            For Each BC As BCFan.Fan In EMod.BCFans.Values
                If BC.Include AndAlso BC.PlaneSW = BCFan.Fan.PlaneSelection.Block Then
                    For Each Blk As GlbBlk.Block In BC.Blocks
                        If Blk.direction2D <> GlbGeom.Direction2DEnum.ThreeD Then
                            Throw New Exception("Certain BCs are associated to a 2D block, but this is not allowed. Please remove the BCs or associate them to a 3D Block." & vbNewLine & _
                      "Fan - " & BC.Name & " - " & Blk.ToString())
                        End If
                    Next
                End If
            Next
        End Sub
        ''' <summary>
        ''' Sets the conduction-region matrix first, with True and an empty list, then collects the
        ''' four error lists. Only lists 1 and 3 lead to the Yes/No prompt; lists 2 and 4 are filled
        ''' but do not affect it. Answering No throws to stop the run.
        ''' </summary>
        Public Sub CheckElectricalAndSetCndRegMatrix()
            If EMod.ModelVars.swElect Then
                'check elec connection
                InitializeTabForm(FormEnum.CndPost, TabFrmCndPost)
                GlbFormDeclaration.frmCndPost.setCondRegMeshMatrixNegBCs(True, New List(Of Integer))
                Dim lstErrStr1 As New List(Of String) 'current solid adjacent to another solid w/o mcnd/scnd
                Dim lstErrStr2 As New List(Of String) 'current solid not simply connected
                Dim lstErrStr3 As New List(Of String) 'terminals on same solid(should be equiv node instead)
                Dim lstErrStr4 As New List(Of String) 'terminals not physically near any other conducting material
                GlbFormDeclaration.frmCndPost.getLstCndErrsAndRegStrs(lstErrStr1, lstErrStr2, lstErrStr3, lstErrStr4)
                If lstErrStr1.Count > 0 OrElse lstErrStr3.Count > 0 Then
                    If User.PrintWarn("Errors found in Electrical portion of the model. " & _
                                   "Would you like to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because of electrical problems. Please use Electrical Connection form to find electrical problems.")
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Used by Input_Pre_Routine when the electrical switch is on. It shows a small progress
        ''' form and loads the electrical connection with drawing suppressed. It then collects the
        ''' error lists and sets the region matrix with the RegErrs found during loading.
        ''' </summary>
        Public Sub CheckElectricalAndSetCndRegMatrix_new()
            If EMod.ModelVars.swElect Then
                Dim LoadForm As New Form
                LoadForm.Text = "Electric Connection"
                Dim FormInfo = New Label
                FormInfo.Width = LoadForm.Width
                FormInfo.Text = "Creating Input File...Running Electrical Connection..."
                LoadForm.Controls.Add(FormInfo)
                LoadForm.Show()
                ' Lets the new progress form paint before the long connection load starts.
                User.DoEvents()
                InitializeTabForm(FormEnum.CndPost, TabFrmCndPost)

                ' The flag is reset and the progress form closed in Finally, so a failed
                ' connection load cannot leave drawing switched off. The exception is reported and
                ' rethrown, so the run stops before the error lists below are read.
                Try
                    LoadingSoDontDraw = True
                    GlbFormDeclaration.frmCndPost.LoadElectricalConnection(False, True)
                Catch ex As Exception
                    User.PrintErr(ex, False, "")
                    Throw
                Finally
                    LoadingSoDontDraw = False
                    LoadForm.Close()
                End Try
                User.DoEvents()

                Dim lstErrStr1 As New List(Of String) 'current solid adjacent to another solid w/o mcnd/scnd
                Dim lstErrStr2 As New List(Of String) 'current solid not simply connected
                Dim lstErrStr3 As New List(Of String) 'terminals on same solid(should be equiv node instead)
                Dim lstErrStr4 As New List(Of String) 'terminals not physically near any other conducting material
                GlbFormDeclaration.frmCndPost.getLstCndErrsAndRegStrs(lstErrStr1, lstErrStr2, lstErrStr3, lstErrStr4)
                ' As in the older variant, only lists 1 and 3 prompt. Answering No throws before
                ' the region matrix is set.
                If lstErrStr1.Count > 0 OrElse lstErrStr3.Count > 0 Then
                    If User.PrintWarn("Errors found in Electrical portion of the model. " & _
                                   "Would you like to continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because of electrical problems. Please use Electrical Connection form to find electrical problems.")
                    End If
                End If
                GlbFormDeclaration.frmCndPost.setCondRegMeshMatrixNegBCs(False, GlbFormDeclaration.frmCndPost.RegErrs) 'set reg matrix AFTER UCND reg definitions have been set
            End If
        End Sub
        ''' <summary>
        ''' Applies only to CFD runs. A count of 1 or less in any of imax, jmax or kmax throws; for
        ''' example, a mesh of 10 x 10 x 1 cells is rejected.
        ''' </summary>
        Public Sub Check_Mesh()

            If EMod.ModelVars.SwCFD Then
                If EMod.MeshProperties.imax <= 1 OrElse EMod.MeshProperties.jmax <= 1 OrElse EMod.MeshProperties.kmax <= 1 Then
                    Throw New Exception("CFD Model cannot be only one element thick in any direction. Please either modify the mesh or run Non-CFD")
                End If

            End If
        End Sub
        ''' <summary>
        ''' Compares each pair of neighbouring cell widths on each axis, taken from the x1fm, x2fm
        ''' and x3fm face positions. A pair counts when one width is more than 20 times the other.
        ''' For example, widths 0.1 then 0.004 count, since 0.004 * 20 = 0.08 &lt; 0.1, while 0.1
        ''' then 0.005 do not. Non-CFD runs leave the count at 0.
        ''' </summary>
        Public Sub Check_ForSmallMeshElements()
            Dim cntSmallElts As Integer = 0
            ' Any exception ends the scan silently, and the count reached so far is still used for
            ' the warning below.
            Try   'protect against exception
                If ModelVars.SwCFD Then
                    Dim DeltaPrevP As Double = EMod.MeshProperties.x1fm(1) - EMod.MeshProperties.x1fm(0)
                    Dim DeltaPrevE As Double
                    ' The loop reads x1fm(i + 1) up to i = imax - 1, so it needs faces 0 through
                    ' imax.
                    For i = 1 To EMod.MeshProperties.imax - 1
                        DeltaPrevE = EMod.MeshProperties.x1fm(i + 1) - EMod.MeshProperties.x1fm(i)
                        ' The first branch catches a drop of more than 20 times; the ElseIf
                        ' catches a rise of more than 20 times.
                        If DeltaPrevE < DeltaPrevP AndAlso DeltaPrevE * 20 < DeltaPrevP Then
                            cntSmallElts += 1
                        ElseIf DeltaPrevP * 20 < DeltaPrevE Then
                            cntSmallElts += 1
                        End If
                        DeltaPrevP = DeltaPrevE
                    Next i
                    DeltaPrevP = EMod.MeshProperties.x2fm(1) - EMod.MeshProperties.x2fm(0)
                    For j = 1 To EMod.MeshProperties.jmax - 1
                        DeltaPrevE = EMod.MeshProperties.x2fm(j + 1) - EMod.MeshProperties.x2fm(j)
                        If DeltaPrevE < DeltaPrevP AndAlso DeltaPrevE * 20 < DeltaPrevP Then
                            cntSmallElts += 1
                        ElseIf DeltaPrevP * 20 < DeltaPrevE Then
                            cntSmallElts += 1
                        End If
                        DeltaPrevP = DeltaPrevE
                    Next j
                    DeltaPrevP = EMod.MeshProperties.x3fm(1) - EMod.MeshProperties.x3fm(0)
                    For k = 1 To EMod.MeshProperties.kmax - 1
                        DeltaPrevE = EMod.MeshProperties.x3fm(k + 1) - EMod.MeshProperties.x3fm(k)
                        If DeltaPrevE < DeltaPrevP AndAlso DeltaPrevE * 20 < DeltaPrevP Then
                            cntSmallElts += 1
                        ElseIf DeltaPrevP * 20 < DeltaPrevE Then
                            cntSmallElts += 1
                        End If
                        DeltaPrevP = DeltaPrevE
                    Next k
                End If
            Catch ex As Exception
                'don't do anything
            End Try
            ' Used only in the message text; it has to be kept equal to the literal 20 in the
            ' comparisons above for the message to match the test.
            Dim MinCellFactor As Double = 20
            If cntSmallElts > 0 Then
                Dim s As String = "There are " & CStr(cntSmallElts) & " mesh elements that are adjacent to another element that is at least " & CStr(MinCellFactor) & " times bigger." & _
                    " This may cause convergence problems. You should probably merge keyplanes and/or make the mesh finer." & _
                    " Would you like to ignore and continue with the run?"
                ' Yes continues the run with the uneven mesh; No throws and stops it.
                If User.PrintWarn(s, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Throw New Exception("Run terminated by user in order to improve the mesh.")
            End If

        End Sub

        ''' <summary>
        ''' A non-positive Time_Step opens the Solver Params tab, ignoring any failure to do so, and
        ''' then always throws. Past that point Time_Step is positive, so a missing Flow_Time_Step
        ''' becomes a quarter of it; for example, 0.4 gives 0.1.
        ''' </summary>
        Public Sub Check_SolverParams()
            If EMod.SolverVars.Time_Step <= 0 Then
                Try
                    AddTab(TabFrmSolverParam, frmSolverParam, "Solver Params", FormEnum.SolverParam)
                Catch ex As Exception
                End Try

                Throw New Exception("Time step is <= 0. Please fix this and run again.")
            End If
            If EMod.SolverVars.Flow_Time_Step <= 0 Then
                EMod.SolverVars.Flow_Time_Step = EMod.SolverVars.Time_Step / 4
            End If

        End Sub
        ''' <summary>
        ''' With turbulence off, the three turbulence outputs are cleared, even though create_model
        ''' does not set them. With turbulence on, they are left as they are.
        ''' </summary>
        Public Sub Check_TurbParams()
            If EMod.ModelVars.swTurb = False Then
                EMod.OutputVars.K_Turb = False
                EMod.OutputVars.Mu_Turb = False
                EMod.OutputVars.Eps_Turb = False
            End If
        End Sub

    End Class
End Module
