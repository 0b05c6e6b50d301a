' Validates a model before a run and prepares its solver input. Each check reports a problem by
' throwing an Exception with a message for the user, often after opening the matching form tab
' first. The checks cover four things: stored radiation view factors against the current planes
' and mesh; variable BCs that have no data; resistances on the model bounds; and transient time
' intervals. Input_CreateMatList clears and refills inpInfo.lstInpMaterials, adding swapped-axis
' copies of orthotropic board materials. The small getInp* functions turn direction enums into
' signed Short codes, where the magnitude is the axis (1, 2 or 3) and the sign is the side.
Imports System.IO

Partial Module GlbModel

    Partial Public Class Model
        'Global Model Options
        Public MeshProperties As GlbMsh.Mesh 'Stores all the mesh information

        ''' <summary>
        ''' Kept as text and converted with CDbl each time Check_Resists_In_Bounds uses it, so it
        ''' must parse as a Double or that check throws InvalidCastException.
        ''' </summary>
        Public Tolerance As String

        ''' <summary>
        ''' All variables defined from the input file and used in the run
        ''' </summary>
        <NonSerialized()> _
        Public inpInfo As clsInput

        ''' <summary>
        ''' Runs only when both run.checkVIEWdat and ModelVars.swRad are set. It reads
        ''' "&lt;FilePathAndName&gt;.VIEWF.out" and rejects it in this order: file missing, plane
        ''' count changed, a plane coordinate off the mesh. It then asks the user what to do if the
        ''' key element count changed.
        ''' </summary>
        Public Sub Check_Radiation_VIEW()
            If run.checkVIEWdat AndAlso CMod.ModelVars.swRad Then
                Dim fileOut As String = CMod.FilePathAndName & ".VIEWF.out"

                If Not File.Exists(fileOut) Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form. If you would like to use the existing VIEW.DAT file in the folder of the model uncheck ""Check Viewfactor"" in the Analysis menu.")
                End If

                Dim allLines() As String = File.ReadAllLines(fileOut)

                ' RemoveEmptyEntries stops repeated separators from creating blank fields, so the
                ' field indexes below count only real values.
                Dim array1() As String = allLines(1).Split(User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)
                Dim array2() As String = allLines(0).Split(User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)

                Dim keyEltsFile As Long = CLng(array2(0))
                Dim numPlnsFile As Integer = CInt(array1(5))
                If array2.Length > 1 Then
                    numPlnsFile = CInt(array2(1))
                End If
                Dim numPlanes As Integer = CMod.BCRadiationNetworkPlanes.Count

                If numPlanes <> numPlnsFile Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception("Number of radiation surfaces have changed since radiation viewfactors were calculated. Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                End If
                Dim probmsg As String = "Radiation Viewfactor Surfaces do not match the current mesh. "
                Dim probFound As Boolean = False
                Dim probind As Integer

                ' For each plane, the fixed coordinate and both extents along the other two axes
                ' are located on the mesh. The mesh value at the returned index is then compared
                ' to the plane value with a tolerance argument of 0. The first mismatch sets
                ' probFound and Exit For stops the scan, so only the existence of a problem is
                ' reported, not which plane caused it.
                For Each Pln As GlbBC.PlaneMatEms In BCRadiationNetworkPlanes
                    If TypeOf (Pln.Pln) Is GlbSurface.XPlane Then
                        Dim W As GlbSurface.XPlane = CType(Pln.Pln, GlbSurface.XPlane)
                        probind = User.getMeshPtOfLocation(W.X, MeshProperties.x1fm, MeshProperties.imax)
                        If User.isBiggerThanTolerance(MeshProperties.x1fm(probind), W.X, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(W.Y1, MeshProperties.x2fm, MeshProperties.jmax)
                        If User.isBiggerThanTolerance(MeshProperties.x2fm(probind), W.Y1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(W.Y2, MeshProperties.x2fm, MeshProperties.jmax)
                        If User.isBiggerThanTolerance(MeshProperties.x2fm(probind), W.Y2, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(W.Z1, MeshProperties.x3fm, MeshProperties.kmax)
                        If User.isBiggerThanTolerance(MeshProperties.x3fm(probind), W.Z1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(W.Z2, MeshProperties.x3fm, MeshProperties.kmax)
                        If User.isBiggerThanTolerance(MeshProperties.x3fm(probind), W.Z2, 0) Then probFound = True : Exit For
                        W = Nothing
                    ElseIf TypeOf (Pln.Pln) Is GlbSurface.YPlane Then
                        Dim l As GlbSurface.YPlane = CType(Pln.Pln, GlbSurface.YPlane)
                        probind = User.getMeshPtOfLocation(l.Y, MeshProperties.x2fm, MeshProperties.jmax)
                        If User.isBiggerThanTolerance(MeshProperties.x2fm(probind), l.Y, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(l.X1, MeshProperties.x1fm, MeshProperties.imax)
                        If User.isBiggerThanTolerance(MeshProperties.x1fm(probind), l.X1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(l.X2, MeshProperties.x1fm, MeshProperties.imax)
                        If User.isBiggerThanTolerance(MeshProperties.x1fm(probind), l.X2, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(l.Z1, MeshProperties.x3fm, MeshProperties.kmax)
                        If User.isBiggerThanTolerance(MeshProperties.x3fm(probind), l.Z1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(l.Z2, MeshProperties.x3fm, MeshProperties.kmax)
                        If User.isBiggerThanTolerance(MeshProperties.x3fm(probind), l.Z2, 0) Then probFound = True : Exit For
                        l = Nothing
                    Else
                        Dim P As GlbSurface.ZPlane = CType(Pln.Pln, GlbSurface.ZPlane)
                        probind = User.getMeshPtOfLocation(P.Z, MeshProperties.x3fm, MeshProperties.kmax)
                        If User.isBiggerThanTolerance(MeshProperties.x3fm(probind), P.Z, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(P.X1, MeshProperties.x1fm, MeshProperties.imax)
                        If User.isBiggerThanTolerance(MeshProperties.x1fm(probind), P.X1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(P.X2, MeshProperties.x1fm, MeshProperties.imax)
                        If User.isBiggerThanTolerance(MeshProperties.x1fm(probind), P.X2, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(P.Y1, MeshProperties.x2fm, MeshProperties.jmax)
                        If User.isBiggerThanTolerance(MeshProperties.x2fm(probind), P.Y1, 0) Then probFound = True : Exit For
                        probind = User.getMeshPtOfLocation(P.Y2, MeshProperties.x2fm, MeshProperties.jmax)
                        If User.isBiggerThanTolerance(MeshProperties.x2fm(probind), P.Y2, 0) Then probFound = True : Exit For
                        P = Nothing
                    End If
                Next

                If probFound Then
                    AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                    Throw New Exception(probmsg & "Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                End If

                ' A changed key element count is not fatal. Answering Yes aborts the run and opens
                ' the radiation form, while No continues with the existing view factors.
                If CMod.NumKeyElts <> keyEltsFile Then
                    Dim ans As MsgBoxResult = MsgBox("Geometry has changed since radiation viewfactors were calculated. Would you like to exit the run and recreate the radiation viewfactors?", MsgBoxStyle.YesNo, "Radiation Warning")
                    If ans = MsgBoxResult.Yes Then
                        AddTab(TabFrmRad, frmRad, "Radiation Network", FormEnum.Rad)
                        Throw New Exception("Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Collects every included BC whose DefVal.DataSW is 1 but which has neither functions nor
        ''' tables. The empty Catch means an exception partway through silently ends the scan, and
        ''' only the BCs gathered before it are reported.
        ''' </summary>
        Public Sub CheckVariableBCs()
            'Check if any BC is variable and needs a table.
            Dim EmptBCTables As New List(Of String)
            Try
                For Each BC1 As GlbBC.BC In BCs_List
                    If BC1.Include Then
                        If BC1.DefVal.DataSW = 1 Then
                            If BC1.DefVal.Functs.Count = 0 AndAlso BC1.DefVal.Tables.Count = 0 Then
                                ' Each entry is the runtime class name followed by the BC name, so
                                ' BCs of different kinds that share a name stay distinguishable.
                                EmptBCTables.Add(BC1.GetType.Name & " " & BC1.Name)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

            ' Each name is followed by ", ", so the message ends with a trailing comma and space.
            If EmptBCTables.Count > 0 Then
                Dim BCList As String = ""
                For Each bc As String In EmptBCTables
                    BCList &= bc & ", "
                Next
                Throw New Exception("The following BCs are variable, but do not have any functions or tables defined: " & BCList)
            End If
        End Sub

        ''' <summary>
        ''' Clears the material list, then rebuilds it in this order: used model materials,
        ''' generated board materials, and finally the shadow material when MultiSys is True.
        ''' </summary>
        Private Sub Input_CreateMatList(Optional ByVal MultiSys As Boolean = False)
            inpInfo.lstInpMaterials.Clear()

            'Create a list of all the materials used in the run.
            For Each mat As GlbMat.Material In Materials_Model
                'Check if the material is used or not
                If mat.isMaterialUsed(mat) Then
                    ' Every temperature-dependent row is checked. Kx must be positive for all
                    ' materials, and Ky and Kz only when SWorth is 1.
                    For Each prop As GlbMat.TempDepProp In mat.TempDepProps
                        'Kx, Ky, Kz all get checked to make sure that they are not 0 or negative
                        If prop.Kx <= 0 Then
                            ' Showing the Materials tab with the faulty material selected is best
                            ' effort. Any UI failure is swallowed so the Exception below is still
                            ' thrown.
                            Try
                                AddTab(TabFrmUmat, frmUmat, "Materials", FormEnum.Umat)
                                frmUmat.ModifyMode()
                                frmUmat.Cbomat.SelectedItem = mat
                            Catch ex As Exception
                            End Try
                            Throw New Exception("Material < " & mat.Name & " > has Kx <= 0. Please fix this and run again.")
                        End If

                        If mat.SWorth = 1 Then
                            If prop.Ky <= 0 Then
                                Try
                                    AddTab(TabFrmUmat, frmUmat, "Materials", FormEnum.Umat)
                                    frmUmat.ModifyMode()
                                    frmUmat.Cbomat.SelectedItem = mat
                                Catch ex As Exception
                                End Try
                                Throw New Exception("Material < " & mat.Name & " > has Ky <= 0. Please fix this and run again.")
                            End If
                            If prop.Kz <= 0 Then
                                Try
                                    AddTab(TabFrmUmat, frmUmat, "Materials", FormEnum.Umat)
                                    frmUmat.ModifyMode()
                                    frmUmat.Cbomat.SelectedItem = mat
                                Catch ex As Exception
                                End Try
                                Throw New Exception("Material < " & mat.Name & " > has Kz <= 0. Please fix this and run again.")
                            End If
                        End If
                    Next

                    ' A material is added only after all its property rows pass, so a failed check
                    ' leaves the list holding only the materials processed before it.
                    inpInfo.lstInpMaterials.Add(mat)

                    ' An orthotropic board material adds two extra entries after the original. The
                    ' first has Ky and Kz swapped, the second Kx and Kz. For example, Kx=10,
                    ' Ky=20, Kz=1 gives a first copy with Ky=1, Kz=20 and a second with Kx=1,
                    ' Kz=10.
                    If mat.SWorth = 1 AndAlso IsBoardMaterial(mat) Then
                        Dim matCopy2D As New GlbMat.Material
                        matCopy2D.CopyConstruct(mat)
                        For Each temp As GlbMat.TempDepProp In matCopy2D.TempDepProps
                            ' The value being overwritten is held in a Single first, so the
                            ' swapped value passes through a CSng conversion.
                            Dim tempKy As Single = CSng(temp.Ky)
                            temp.Ky = temp.Kz
                            temp.Kz = tempKy
                        Next
                        inpInfo.lstInpMaterials.Add(matCopy2D)

                        Dim matCopy As New GlbMat.Material
                        matCopy.CopyConstruct(mat)
                        For Each temp As GlbMat.TempDepProp In matCopy.TempDepProps
                            Dim tempKx As Single = CSng(temp.Kx)
                            temp.Kx = temp.Kz
                            temp.Kz = tempKx
                        Next
                        inpInfo.lstInpMaterials.Add(matCopy)
                    End If
                End If
            Next

            ' Generated board materials are added without the conductivity checks and without
            ' isMaterialUsed. The object returned by GeneratedBoardMat goes into the list
            ' directly, then gets the same pair of swapped copies when SWorth is 1.
            For Each board As GlbLayer.BoardLayers In CMod.lstBoardsLayers.Values
                If board.RecreateMatAtRun Then
                    Dim boardMatCopy As GlbMat.Material = board.GeneratedBoardMat
                    inpInfo.lstInpMaterials.Add(boardMatCopy)

                    If boardMatCopy.SWorth = 1 Then
                        Dim matCopy2D As New GlbMat.Material
                        matCopy2D.CopyConstruct(boardMatCopy)
                        For Each temp As GlbMat.TempDepProp In matCopy2D.TempDepProps
                            Dim tempKy As Single = CSng(temp.Ky)
                            temp.Ky = temp.Kz
                            temp.Kz = tempKy
                        Next
                        inpInfo.lstInpMaterials.Add(matCopy2D)

                        Dim matCopy As New GlbMat.Material
                        matCopy.CopyConstruct(boardMatCopy)
                        For Each temp As GlbMat.TempDepProp In matCopy.TempDepProps
                            Dim tempKx As Single = CSng(temp.Kx)
                            temp.Kx = temp.Kz
                            temp.Kz = tempKx
                        Next
                        inpInfo.lstInpMaterials.Add(matCopy)
                    End If
                End If
            Next

            If MultiSys Then
                ' A material named "ShadowMat" is built at the model temperature ModelVars.Temp.
                ' It is stored in proj.shadowMaterial and added as the last list entry.
                Dim shadowMat As GlbMat.Material = New GlbMat.Material
                Dim shadowMatName As String = "ShadowMat"
                shadowMat.create_material(shadowMatName, "0", "0", "1.14", "1000000000", "0", CStr(CMod.ModelVars.Temp), "", "0", "[0 1000 " & 1.0E-10F & " " & 1.0E-10F & " " & 1.0E-10F & "]", "", "0.7", True)
                proj.shadowMaterial = shadowMat
                inpInfo.lstInpMaterials.Add(shadowMat)
            End If
        End Sub

        ''' <summary>
        ''' Matches by name with the String = operator against each board's own material, so a
        ''' distinct material that shares a board material's name also counts. With no boards it
        ''' returns False.
        ''' </summary>
        Public Function IsBoardMaterial(ByVal mat As GlbMat.Material) As Boolean
            For Each board As GlbLayer.BoardLayers In CMod.lstBoardsLayers.Values
                If board.Board.mat.Name = mat.Name Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Gathers every included resistance that reaches within Tolerance of the first or last key
        ''' value on its axis, then throws once listing them all. Resistances with a PlaneSW other
        ''' than 0 or 1 are not checked.
        ''' </summary>
        Private Sub Check_Resists_In_Bounds()
            Dim probmsg As String = ""
            Dim probFound As Boolean = False
            For Each resist As BCResist.Resistance In BCResistances.Values
                If resist.Include Then
                    If resist.PlaneSW = 0 Then
                        ' Surfaces whose block's solid is excluded are skipped entirely, and each
                        ' offending surface is listed as "resistance-surface".
                        For Each srf As GlbSurface.Surface In resist.TSurfaces
                            If srf.Block.Solid.Include Then
                                Select Case srf.Direction
                                    Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                        ' Continue For here moves on to the next surface. A
                                        ' surface is flagged when X1 - Tolerance < FirstXkeyVal or
                                        ' X2 + Tolerance > LastXkeyVal. For example, with
                                        ' Tolerance "0.001", FirstXkeyVal 0 and X1 0.0005, the
                                        ' result 0.0005 - 0.001 = -0.0005 < 0 flags the surface.
                                        If Not (srf.X1 - CDbl(Tolerance) < FirstXkeyVal OrElse srf.X2 + CDbl(Tolerance) > LastXkeyVal) Then Continue For
                                    Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                        If Not (srf.Y1 - CDbl(Tolerance) < FirstYkeyVal OrElse srf.Y2 + CDbl(Tolerance) > LastYkeyVal) Then Continue For
                                    Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                        If Not (srf.Z1 - CDbl(Tolerance) < FirstZkeyVal OrElse srf.Z2 + CDbl(Tolerance) > LastZkeyVal) Then Continue For
                                    Case Else
                                        Continue For
                                End Select
                                probFound = True
                                probmsg &= resist.Name & "-" & srf.ToString & ControlChars.NewLine
                            End If
                        Next
                    ElseIf resist.PlaneSW = 1 Then
                        ' For plane resistances, Continue For moves on to the next resistance. The
                        ' same padded bound test is applied to the resistance's own extent on the
                        ' axis of its direction.
                        Select Case resist.Direction
                            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                If Not (resist.X1 - CDbl(Tolerance) < FirstXkeyVal OrElse resist.X2 + CDbl(Tolerance) > LastXkeyVal) Then Continue For
                            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                If Not (resist.Y1 - CDbl(Tolerance) < FirstYkeyVal OrElse resist.Y2 + CDbl(Tolerance) > LastYkeyVal) Then Continue For
                            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                If Not (resist.Z1 - CDbl(Tolerance) < FirstZkeyVal OrElse resist.Z2 + CDbl(Tolerance) > LastZkeyVal) Then Continue For
                            Case Else
                                Continue For
                        End Select
                        probFound = True
                        probmsg &= resist.Name & ControlChars.NewLine
                    End If
                End If
            Next

            If probFound Then Throw New Exception("Resistances may not be on the model bounds or outside the model:" & ControlChars.NewLine & probmsg)
        End Sub

        ''' <summary>
        ''' Applies only to transient models. At least one time interval is required, and the last
        ''' interval must end exactly at time_end, because &lt;&gt; compares Doubles without
        ''' tolerance and 100.0000001 against 100 fails.
        ''' </summary>
        Private Sub CheckTransientProperties()
            If ModelVars.swTransient Then
                If lstTransPrmIvls Is Nothing OrElse lstTransPrmIvls.Count = 0 Then
                    AddTab(TabFrmTransParam, frmTransParam, "Transient", FormEnum.Transparam)
                    Throw New Exception("Transient Model: Please switch to Steady State in Model Parameters or set the time intervals in Transient Parameters")
                End If

                Dim tprmIvlEnd As TransPrmIvl = lstTransPrmIvls(lstTransPrmIvls.Count - 1)
                If tprmIvlEnd.t2 <> time_end Then
                    AddTab(TabFrmTransParam, frmTransParam, "Transient", FormEnum.Transparam)
                    Throw New Exception("Transient Model: Last Transient time step does not equal set End Time. Please ensure that these match. End time = " & CMod.time_end & ", Last Interval Ends = " & tprmIvlEnd.t2)
                End If

                ' When no output intervals exist, one is made spanning the first interval's t1 to
                ' the last interval's t2, printing at the first interval's Dt. For example,
                ' intervals 0–10 (Dt 0.5) and 10–100 (Dt 2) give output over 0–100 every 0.5.
                If OutputVars.lstOutPrmIvls Is Nothing OrElse OutputVars.lstOutPrmIvls.Count = 0 Then
                    OutputVars.lstOutPrmIvls = New List(Of OutPrmIvl)

                    Dim t1 As Double = lstTransPrmIvls(0).t1
                    Dim t2 As Double = lstTransPrmIvls(lstTransPrmIvls.Count - 1).t2
                    Dim OPI As New OutPrmIvl
                    OPI.t1 = t1
                    OPI.t2 = t2
                    OPI.PrintDt = lstTransPrmIvls(0).Dt
                    OutputVars.lstOutPrmIvls.Add(OPI)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Compares the estimated result size against free space on the model's drive, with both
        ''' values in bytes. If fewer than 50 MB would remain the user is warned, and answering No
        ''' aborts the run.
        ''' </summary>
        Private Sub CheckResultsSize()
            Dim memRequired As Long = User.resultMemory() 'Calculate the possible minimum amounts of results that could be printed. Also returns size in bytes
            Const BtoMB As Double = 1024 * 1024
            Dim memRequiredMB As Double = (memRequired / BtoMB)
            Dim memCurr As Long = User.numBytesOnDrive(CMod.FilePath)
            Dim diskFreeAfter As Long = memCurr - memRequired

            Const MBpadding As Integer = 50
            ' CLng rounds the MB value to the nearest whole number, with ties going to even,
            ' before it is compared with the padding.
            Dim diskFreeAfterMB As Long = CLng(diskFreeAfter / BtoMB)

            ' A negative remainder means the results may not fit, and the message shows the
            ' shortfall as a positive number. For example, needing 2,000 MB with 1,900 MB free
            ' reports 100 MB over. With 2,030 MB free, 30 MB would remain, which gives the
            ' small-space prompt instead.
            If diskFreeAfterMB < MBpadding Then
                If diskFreeAfterMB < 0 Then
                    If User.PrintWarn("It is possible there is not enough space on drive for results. " & (-diskFreeAfterMB).ToString("n0") & " MB over the limit of the drive (Size may vary due to compression). Would you like to continue the run?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because results potential memory is greater than memory left on disk. Please free up space on the drive or change Output Parameters to print less results.")
                    End If
                Else
                    If User.PrintWarn("This run may leave a small amount of memory left on this drive. Approximately " & diskFreeAfterMB.ToString("n0") & " MB will be left (Size may vary due to compression). Would you like to continue the run? (If running over a network you may disregard this warning)", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because results potential memory does not leave much memory left on disk. Please free up space on the drive or change Output Parameters to print less results.")
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each board flagged RecreateMatAtRun is passed its own current name, settings and layer
        ''' string back through modify_board_layers. CStr turns the Boolean settings into "True" or
        ''' "False".
        ''' </summary>
        Public Sub UpdateBoardMatProperties()
            For Each board As GlbLayer.BoardLayers In lstBoardsLayers.Values
                If board.RecreateMatAtRun Then
                    board.modify_board_layers(board.Board.Name, CStr(board.SpecifyDimension), CStr(board.IncludeAllLayers), CStr(board.TopOfBoardIsLayer), board.getLayerStr, CStr(board.RecreateMatAtRun))
                End If
            Next
        End Sub

        ''' <summary>
        ''' X maps to 1 and Y maps to 2. Every other value, including any unlisted one, maps to 3.
        ''' </summary>
        Public Function getInp2DDir(ByVal dir As GlbGeom.Direction2DEnum) As Short
            Select Case dir
                Case GlbGeom.Direction2DEnum.TwoDX
                    Return 1
                Case GlbGeom.Direction2DEnum.TwoDY
                    Return 2
                Case Else
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' The first face of an axis (X1, Y1, Z1) is negative and the second is positive. Every
        ''' other value, including Z2 and any unlisted one, maps to 3.
        ''' </summary>
        Public Function getInpSurfDir(ByVal dir As GlbGeom.SurfDirEnum) As Short
            Select Case dir
                Case GlbGeom.SurfDirEnum.X1
                    Return -1
                Case GlbGeom.SurfDirEnum.X2
                    Return 1
                Case GlbGeom.SurfDirEnum.Y1
                    Return -2
                Case GlbGeom.SurfDirEnum.Y2
                    Return 2
                Case GlbGeom.SurfDirEnum.Z1
                    Return -3
                Case Else
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' Xneg maps to -1 and Xpos to 1, and likewise for the other axes. There is no Case Else,
        ''' so an unlisted value falls through and returns Short's default of 0.
        ''' </summary>
        Public Function getInpPlnDir_Not_Curr_HFlux(ByVal dir As GlbGeom.PlnDirEnum) As Short
            Select Case dir
                Case GlbGeom.PlnDirEnum.Xneg
                    Return -1
                Case GlbGeom.PlnDirEnum.Xpos
                    Return 1
                Case GlbGeom.PlnDirEnum.Yneg
                    Return -2
                Case GlbGeom.PlnDirEnum.Ypos
                    Return 2
                Case GlbGeom.PlnDirEnum.Zneg
                    Return -3
                Case GlbGeom.PlnDirEnum.Zpos
                    Return 3
            End Select
        End Function

        ''' <summary>
        ''' The same axis codes as getInpPlnDir_Not_Curr_HFlux with every sign reversed, so Xneg
        ''' maps to 1 and Xpos to -1. An unlisted value also returns 0.
        ''' </summary>
        Public Function getInpPlnDir_Curr_HFlux(ByVal dir As GlbGeom.PlnDirEnum) As Short
            Select Case dir
                Case GlbGeom.PlnDirEnum.Xneg
                    Return 1
                Case GlbGeom.PlnDirEnum.Xpos
                    Return -1
                Case GlbGeom.PlnDirEnum.Yneg
                    Return 2
                Case GlbGeom.PlnDirEnum.Ypos
                    Return -2
                Case GlbGeom.PlnDirEnum.Zneg
                    Return 3
                Case GlbGeom.PlnDirEnum.Zpos
                    Return -3
            End Select
        End Function
    End Class

End Module
