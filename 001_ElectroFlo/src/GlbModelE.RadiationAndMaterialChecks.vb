' Runs pre-run checks on the model held in EMod and builds the solver's material list in
' inpInfo.lstInpMaterials. Most checks stop the run by throwing an Exception whose text is shown
' to the user, and several first open the matching input form or ask a Yes/No question. The
' radiation check compares the saved .VIEWF.out header and the radiation planes against the
' current surface count, the mesh arrays in MeshProperties and EMod.NumKeyElts. When they
' disagree, it rebuilds the radiation network and viewfactors. The other checks cover fans,
' variable BCs, material conductivities, resistance positions, transient intervals and free disk
' space. Input_CreateMatList clears the material list and then fills it, so it must run in full
' before that list is read.
Partial Module GlbModelE
    Partial Class EModel

#Region "Variables for Model Running"
#Region "Model and Output Parameters"
#End Region

#Region "Output Parameters"
#End Region

#Region "Transient Parameters"

#End Region

#Region "Meshing Parameters"
#End Region

#Region "Boundary Conditions"

#Region "Resistances"
#End Region

#Region "Fans"
#End Region

#End Region

#Region "Tables"
#End Region

#Region "Materials"

#End Region

#Region "Boards"
#End Region

#Region "Checks Before Run and Warnings"
        ''' <summary>
        ''' Does nothing unless the run asks for the viewfactor check and radiation is switched on.
        ''' Otherwise it reads "&lt;FilePathAndName&gt;.VIEWF.out". The first token of line one is
        ''' the saved key point count. The surface count is token 6 of line two, or token 2 of line
        ''' one when that line has one. Rebuilding the viewfactors here does not stop the run; only
        ''' the key-point mismatch answered Yes throws.
        ''' </summary>
        Public Sub Check_Radiation_VIEW()
            If GlbRunE.run.checkVIEWdat = False Then
                Exit Sub
            End If

            If EMod.ModelVars.swRad = False Then
                Exit Sub
            End If

            If System.IO.File.Exists(EMod.FilePathAndName & ".VIEWF.out") = False Then
                ' With no viewfactor file, the network and viewfactors are regenerated and the
                ' check ends there.
                RadiationResetSurfsAndCalcViewFs("Radiation is included: Please ""Reset Surfaces"" and ""Calculate Viewfactors"" from the radiation network form. If you would like to use the existing VIEW.DAT file in the folder of the model uncheck ""Check Viewfactor"" in the Analysis menu.")
            Else
                Dim viewFLines As String() = System.IO.File.ReadAllLines(EMod.FilePathAndName & ".VIEWF.out")
                ' Line two is read unconditionally below, so a file with fewer than two lines is
                ' treated as a failed calculation and regenerated.
                If viewFLines.Length < 2 Then
                    RadiationResetSurfsAndCalcViewFs("Radiation is included: The radiation network viewfactors were not successfully calculated. Please attempt to fix this or run without radiation.")
                Else
                    ' Separators in sepCommaSpace split the line, and empty entries are dropped,
                    ' so repeated separators do not shift token positions.
                    Dim words_2 As String() = viewFLines(1).Split(GlbDefinition.User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)
                    Dim words_1 = viewFLines(0).Split(GlbDefinition.User.sepCommaSpace, StringSplitOptions.RemoveEmptyEntries)

                    Dim numKeyPoints As Long = CLng(words_1(0))
                    ' words_2(5) is read before the line-one override, so line two must have at
                    ' least six tokens even when line one holds the surface count.
                    Dim numSrfsInMap As Integer = CInt(words_2(5))
                    If words_1.Length > 1 Then
                        numSrfsInMap = CInt(words_1(1))
                    End If
                    ' The saved surface count must equal the current number of radiation planes
                    ' exactly. Example: 12 planes now against 11 in the file triggers
                    ' regeneration.
                    If EMod.BCRadiationNetworkPlanes.Count <> numSrfsInMap Then
                        RadiationResetSurfsAndCalcViewFs("Number of radiation surfaces have changed since radiation viewfactors were calculated. Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                    Else
                        ' Each plane coordinate is mapped to a mesh index with
                        ' getMeshPtOfLocation. The mesh coordinate at that index is then compared
                        ' with the plane coordinate using tolerance argument 0. The first mismatch
                        ' sets notEquiv and leaves the loop, so later planes are not examined.
                        Dim msgRestartPart As String = "Radiation Viewfactor Surfaces do not match the current mesh. "
                        Dim notEquiv As Boolean = False
                        For Each srft In BCRadiationNetworkPlanes
                            ' An X plane is checked on its X position and on both Y and both Z
                            ' extents, against x1fm, x2fm and x3fm respectively.
                            If TypeOf srft.pln Is GlbSurface.XPlane Then
                                Dim pln As GlbSurface.XPlane = srft.pln
                                Dim k As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.X, MeshProperties.x1fm, MeshProperties.imax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x1fm(k), pln.X, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim j As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Y1, MeshProperties.x2fm, MeshProperties.jmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x2fm(j), pln.Y1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                j = GlbDefinition.User.getMeshPtOfLocation(pln.Y2, MeshProperties.x2fm, MeshProperties.jmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x2fm(j), pln.Y2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim m As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Z1, MeshProperties.x3fm, MeshProperties.kmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x3fm(m), pln.Z1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                m = GlbDefinition.User.getMeshPtOfLocation(pln.Z2, MeshProperties.x3fm, MeshProperties.kmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x3fm(m), pln.Z2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                pln = Nothing
                            ElseIf TypeOf srft.pln Is GlbSurface.YPlane Then
                                Dim pln As GlbSurface.YPlane = srft.pln

                                Dim j As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Y, MeshProperties.x2fm, MeshProperties.jmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x2fm(j), pln.Y, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim i As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.X1, MeshProperties.x1fm, MeshProperties.imax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x1fm(i), pln.X1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                i = GlbDefinition.User.getMeshPtOfLocation(pln.X2, MeshProperties.x1fm, MeshProperties.imax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x1fm(i), pln.X2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim m As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Z1, MeshProperties.x3fm, MeshProperties.kmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x3fm(m), pln.Z1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                m = GlbDefinition.User.getMeshPtOfLocation(pln.Z2, MeshProperties.x3fm, MeshProperties.kmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x3fm(m), pln.Z2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                pln = Nothing
                            Else
                                Dim pln As GlbSurface.ZPlane = srft.pln

                                Dim m As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Z, MeshProperties.x3fm, MeshProperties.kmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x3fm(m), pln.Z, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim i As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.X1, MeshProperties.x1fm, MeshProperties.imax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x1fm(i), pln.X1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                i = GlbDefinition.User.getMeshPtOfLocation(pln.X2, MeshProperties.x1fm, MeshProperties.imax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x1fm(i), pln.X2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                Dim j As Integer = GlbDefinition.User.getMeshPtOfLocation(pln.Y1, MeshProperties.x2fm, MeshProperties.jmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x2fm(j), pln.Y1, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                j = GlbDefinition.User.getMeshPtOfLocation(pln.Y2, MeshProperties.x2fm, MeshProperties.jmax)
                                If GlbDefinition.User.isBiggerThanTolerance(MeshProperties.x2fm(j), pln.Y2, 0) Then
                                    notEquiv = True
                                    Exit For
                                End If
                                pln = Nothing
                            End If
                        Next

                        If notEquiv Then
                            RadiationResetSurfsAndCalcViewFs(msgRestartPart & "Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                        Else

                            ' This is reached only when the surface count and mesh positions both
                            ' agree. A different key element count means the geometry changed.
                            ' Answering No keeps the existing viewfactors and continues the run.
                            If EMod.NumKeyElts <> numKeyPoints Then
                                If MsgBox("Geometry has changed since radiation viewfactors were calculated. Would you like to exit the run and recreate the radiation viewfactors?", MsgBoxStyle.YesNo, "Radiation Warning") = MsgBoxResult.Yes Then
                                    RadiationResetSurfsAndCalcViewFs("Please ""Reset Surfaces"" and ""Calculate Viewfactors"" again.")
                                    ' After regenerating, the exception stops the current run so
                                    ' it does not continue with the check already passed.
                                    Throw New Exception("Geometry has changed since radiation viewfactors were calculated: the run was exited and the viewfactors recreated.")
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds the radiation network first and then calculates viewfactors on it. It neither
        ''' throws nor prompts, so Check_Radiation_VIEW carries on after each call.
        ''' </summary>
        Private Sub RadiationResetSurfsAndCalcViewFs(ByVal msg As String)
            BCRadiation.Radiation.create_radiation_network()
            BCRadiation.Radiation.Calculate_ViewFactors_new()
        End Sub

        ''' <summary>
        ''' This check applies only when CFD is off. The first included fan found stops the run, and
        ''' excluded fans are ignored.
        ''' </summary>
        Public Sub Check_Fan_NonCFD()

            If EMod.ModelVars.SwCFD = False Then
                For Each fn As BCFan.Fan In EMod.BCFans.Values
                    If fn.Include Then
                        Throw New Exception("Unable to run Non-CFD model with a Fan. Please either run CFD or uninclude all fans.")
                    End If
                Next
            End If

        End Sub

        ''' <summary>
        ''' Collects every included BC whose DefVal.DataSW is 1 but which has neither functions nor
        ''' tables. Each entry is its runtime type name followed by its Name. If any are found, one
        ''' exception lists them all.
        ''' </summary>
        Public Sub CheckVariableBCs()
            Dim vlst As New List(Of String)
            Try
                For Each Bc In BCs_List
                    If Bc.Include = True Then
                        If Bc.DefVal.DataSW = 1 Then
                            If Bc.DefVal.Functs.Count = 0 Then
                                If Bc.DefVal.Tables.Count = 0 Then
                                    vlst.Add(Bc.GetType.Name & " " & Bc.Name)
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Names are joined with a trailing separator. Example: entries "A x" and "B y" give "A
            ' x, B y, " at the end of the message.
            If vlst.Count > 0 Then
                Dim nmsVs = ""

                For Each vnm In vlst
                    nmsVs &= vnm & ", "
                Next
                Throw New Exception("The following BCs are variable, but do not have any functions or tables defined: " & nmsVs)
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds inpInfo.lstInpMaterials from scratch in a fixed order. Used model materials
        ''' come first, each followed by its two swapped copies when it is an orthotropic board
        ''' material. Materials regenerated from board layers come next, with their copies. The
        ''' shadow material is added last when MultiSys is set. Any conductivity of zero or less in
        ''' any temperature-dependent row stops the build partway through.
        ''' </summary>
        Private Sub Input_CreateMatList(Optional ByVal MultiSys As Boolean = False)
            'same as in the write input code

            inpInfo.lstInpMaterials.Clear()

            For Each mt In Materials_Model
                If mt.isMaterialUsed(mt) Then

                    For Each TempDep In mt.TempDepProps
                        ' Kx is required to be strictly positive in every row, whatever SWorth is.
                        ' A row with Kx = 0 fails just as a negative one does.
                        If TempDep.Kx <= 0.0# Then
                            ' Opening the materials form with the bad material selected is best
                            ' effort. Any error there is discarded, so the exception below is
                            ' always thrown.
                            Try
                                GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmUmat, GlbFormDeclaration.frmUmat, "Materials", GlbFormDeclaration.FormEnum.Umat)
                                GlbFormDeclaration.frmUmat.ModifyMode()
                                GlbFormDeclaration.frmUmat.Cbomat.SelectedItem = mt
                            Catch ex As Exception
                            End Try

                            Throw New Exception("Material < " & mt.Name & " > has Kx <= 0. Please fix this and run again.")

                        End If

                        ' Ky and Kz are only validated when SWorth is 1; otherwise only Kx is
                        ' checked.
                        If mt.SWorth = 1 Then

                            If TempDep.Ky <= 0.0# Then
                                Try
                                    GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmUmat, GlbFormDeclaration.frmUmat, "Materials", GlbFormDeclaration.FormEnum.Umat)
                                    GlbFormDeclaration.frmUmat.ModifyMode()
                                    GlbFormDeclaration.frmUmat.Cbomat.SelectedItem = mt
                                Catch ex As Exception
                                End Try

                                Throw New Exception("Material < " & mt.Name & " > has Ky <= 0. Please fix this and run again.")
                            End If

                            If TempDep.Kz <= 0.0# Then
                                Try
                                    GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmUmat, GlbFormDeclaration.frmUmat, "Materials", GlbFormDeclaration.FormEnum.Umat)
                                    GlbFormDeclaration.frmUmat.ModifyMode()
                                    GlbFormDeclaration.frmUmat.Cbomat.SelectedItem = mt
                                Catch ex As Exception
                                End Try

                                Throw New Exception("Material < " & mt.Name & " > has Kz <= 0. Please fix this and run again.")
                            End If
                        End If
                    Next

                    ' The material is added only after all its rows have passed validation.
                    inpInfo.lstInpMaterials.Add(mt)

                    ' An orthotropic material used by a board gets two copies with swapped
                    ' conductivities. Example: Kx=10, Ky=20, Kz=1 gives a first copy with Ky=1,
                    ' Kz=20 and a second copy with Kx=1, Kz=10. The list order is original, Y/Z
                    ' swap, then X/Z swap.
                    If mt.SWorth = 1 Then
                        If Me.IsBoardMaterial(mt) Then
                            Dim mtClony As New GlbMat.MaterialE
                            mtClony.CopyConstruct(mt)
                            For Each tdProp In mtClony.TempDepProps
                                Dim a = tdProp.Ky
                                tdProp.Ky = tdProp.Kz
                                tdProp.Kz = a
                            Next
                            inpInfo.lstInpMaterials.Add(mtClony)

                            Dim mtClonz As New GlbMat.MaterialE
                            mtClonz.CopyConstruct(mt)
                            For Each tdProp In mtClonz.TempDepProps
                                Dim a = tdProp.Kx
                                tdProp.Kx = tdProp.Kz
                                tdProp.Kz = a
                            Next
                            inpInfo.lstInpMaterials.Add(mtClonz)
                        End If
                    End If

                End If
            Next

            'Get the list of materials from the board layers
            For Each brd As GlbLayer.BoardLayers In EMod.lstBoardsLayers.Values
                ' Board layers flagged RecreateMatAtRun add their generated material whether or
                ' not it is in use. These materials skip the conductivity checks applied above.
                ' The same pair of swapped copies follows when SWorth is 1.
                If brd.RecreateMatAtRun Then
                    Dim bmat = brd.GeneratedBoardMat
                    inpInfo.lstInpMaterials.Add(bmat)

                    If bmat.SWorth = 1 Then
                        Dim mtClony As New GlbMat.MaterialE
                        mtClony.CopyConstruct(bmat)
                        For Each tdProp In mtClony.TempDepProps
                            Dim a = tdProp.Ky
                            tdProp.Ky = tdProp.Kz
                            tdProp.Kz = a
                        Next
                        inpInfo.lstInpMaterials.Add(mtClony)

                        Dim mtClonz As New GlbMat.MaterialE
                        mtClonz.CopyConstruct(bmat)
                        For Each tdProp In mtClonz.TempDepProps
                            Dim a = tdProp.Kx
                            tdProp.Kx = tdProp.Kz
                            tdProp.Kz = a
                        Next
                        inpInfo.lstInpMaterials.Add(mtClonz)
                    End If
                End If
            Next

            ' With MultiSys set, a material named "ShadowMat" is built from string property
            ' values. It uses the model temperature and a Single value of 1e-10 concatenated into
            ' its kx string. It is stored on projE.shadowMaterial and appended as the last list
            ' entry.
            If MultiSys Then
                Dim matShadow As New GlbMat.MaterialE
                Dim st = "ShadowMat"
                Dim rhoOCp = "0"
                Dim spHt = "0"
                Dim rho = "1.14"
                Dim Es = "1000000000"
                Dim alph = "0"
                Dim Tms = EMod.ModelVars.Temp
                Dim TmsPropList = ""
                Dim eps = "0"
                Dim kx = "[0 1000 " & 0.0000000001F & " " & 0.0000000001F & " " & 0.0000000001F & "]"
                Dim refInd = ""
                Dim alphDiff = "0.7"
                matShadow.create_material(st, rhoOCp, spHt, rho, Es, alph, Tms, TmsPropList, eps, kx, refInd, alphDiff, True)
                GlbProjectE.projE.shadowMaterial = matShadow

                inpInfo.lstInpMaterials.Add(matShadow)
            End If
        End Sub

        ''' <summary>
        ''' Matches by material Name against each board layer's board material, returning True at
        ''' the first match. Distinct materials that share a name therefore all count as board
        ''' materials, and an empty board collection gives False.
        ''' </summary>
        Public Function IsBoardMaterial(mat As GlbMat.MaterialE) As Boolean
            For Each brd1 In EMod.lstBoardsLayers.Values
                Dim brd As GlbLayer.BoardLayers = brd1
                If brd.Board.mat.Name = mat.Name Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Every included resistance must lie strictly inside the model key extents by more than
        ''' the parsed Tolerance. All offenders are gathered into one message before a single
        ''' exception is thrown. Example: FirstXkeyVal=0, tol=0.001 and an X1 face at 0.0005 gives
        ''' 0.0005-0.001 &lt; 0, so it is reported; an X1 face at exactly 0.001 passes.
        ''' </summary>
        Private Sub Check_Resists_In_Bounds()
            Dim st As String = ""
            Dim tol As Double = GlbUtilityE.Utility.ConvertStringToDouble(Tolerance)


            Dim swNotIn As Boolean = False
            For Each res1 In BCResistances.Values
                Dim res As BCResist.Resistance = res1
                If res.Include = True Then

                    ' For surface-based resistances, each face on an included solid is tested only
                    ' on the block coordinate that the face lies on. Low faces are compared with
                    ' the First key value, and high faces with the Last key value.
                    If res.PlaneSW = 0 Then
                        For Each srf In res.TSurfaces
                            If srf.Block.Solid.Include Then
                                Select Case srf.GetGlobalSurfDir

                                    Case GlbGeom.SurfDirEnum.X1
                                        If srf.Block.X1 - tol < FirstXkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                    Case GlbGeom.SurfDirEnum.X2
                                        If srf.Block.X2 + tol > LastXkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                    Case GlbGeom.SurfDirEnum.Y1
                                        If srf.Block.Y1 - tol < FirstYkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                    Case GlbGeom.SurfDirEnum.Y2
                                        If srf.Block.Y2 + tol > LastYkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                    Case GlbGeom.SurfDirEnum.Z1
                                        If srf.Block.Z1 - tol < FirstZkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                    Case GlbGeom.SurfDirEnum.Z2
                                        If srf.Block.Z2 + tol > LastZkeyVal Then
                                            swNotIn = True
                                            st &= res.Name & "-" & srf.ToString & ControlChars.CrLf
                                        End If
                                End Select
                            End If
                        Next

                    ElseIf res.PlaneSW = 1 Then

                        Select Case res.Direction
                            Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                                If res.X1 - tol < FirstXkeyVal OrElse res.X2 + tol > LastXkeyVal Then
                                    swNotIn = True
                                    st &= res.Name & ControlChars.CrLf
                                End If

                            Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                                If res.Y1 - tol < FirstYkeyVal OrElse res.Y2 + tol > LastYkeyVal Then
                                    swNotIn = True
                                    st &= res.Name & ControlChars.CrLf
                                End If

                            Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                                If res.Z1 - tol < FirstZkeyVal OrElse res.Z2 + tol > LastZkeyVal Then
                                    swNotIn = True
                                    st &= res.Name & ControlChars.CrLf
                                End If
                        End Select
                    End If
                End If
            Next

            If swNotIn Then
                Throw New Exception("Resistances may not be on the model bounds or outside the model:" & ControlChars.CrLf & st)
            End If

        End Sub
        ''' <summary>
        ''' These checks apply only to transient models. The last transient interval must end
        ''' exactly at time_end, since &lt;&gt; is a strict equality test. Example: time_end 100 and
        ''' last t2 99.999 fails.
        ''' </summary>
        Private Sub CheckTransientProperties()
            If ModelVars.swTransient Then
                If lstTransPrmIvls Is Nothing OrElse lstTransPrmIvls.Count = 0 Then
                    GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmTransParam, GlbFormDeclaration.frmTransParam, "Transient", GlbFormDeclaration.FormEnum.Transparam)
                    Throw New Exception("Transient Model: Please switch to Steady State in Model Parameters or set the time intervals in Transient Parameters")
                Else
                    Dim prmIvl = lstTransPrmIvls(lstTransPrmIvls.Count - 1)
                    If prmIvl.t2 <> time_end Then
                        GlbFormDeclaration.AddTab(GlbFormDeclaration.TabFrmTransParam, GlbFormDeclaration.frmTransParam, "Transient", GlbFormDeclaration.FormEnum.Transparam)
                        Throw New Exception("Transient Model: Last Transient time step does not equal set End Time. Please ensure that these match. End time = " & EMod.time_end & ", Last Interval Ends = " & prmIvl.t2)
                    End If

                    ' When no output intervals exist, one is made covering the first interval's t1
                    ' to the last interval's t2, printing at the first interval's Dt. Example:
                    ' intervals 0-10 with Dt 1 and 10-100 with Dt 5 give output 0-100 printed
                    ' every 1.
                    If OutputVars.lstOutPrmIvls Is Nothing OrElse OutputVars.lstOutPrmIvls.Count = 0 Then
                        OutputVars.lstOutPrmIvls = New List(Of OutPrmIvl)
                        Dim t0 = lstTransPrmIvls(0).t1
                        Dim tend2 = lstTransPrmIvls(lstTransPrmIvls.Count - 1).t2
                        Dim prmOutIvl As New GlbModelE.EModel.OutPrmIvl
                        prmOutIvl.t1 = t0
                        prmOutIvl.t2 = tend2
                        prmOutIvl.PrintDt = lstTransPrmIvls(0).Dt
                        OutputVars.lstOutPrmIvls.Add(prmOutIvl)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' The expected result size is subtracted from numBytesOnDrive for the model folder and
        ''' converted to MiB. Assigning that Double to a Long rounds it to the nearest whole value.
        ''' Under 50 MiB, the user is asked whether to continue, and answering No throws. Example:
        ''' 100 MiB reported and 60 MiB of results leave 40, so the warning says about 40 MB will
        ''' remain.
        ''' </summary>
        Private Sub CheckResultsSize()
            Dim byteResult As Long = GlbDefinition.User.resultMemory
            Dim mbResult As Double = byteResult / (1024 * 1024)
            Dim leftSpaceMb As Long = (GlbDefinition.User.numBytesOnDrive(EMod.FilePath) - byteResult) / (1024 * 1024)

            Dim limitLeft = 50
            If leftSpaceMb < limitLeft Then
                ' A negative remainder means the results may exceed the drive figure. The message
                ' reports the overshoot as a positive number by negating it.
                If leftSpaceMb < 0 Then
                    If GlbDefinition.User.PrintWarn("It is possible there is not enough space on drive for results. " & (-leftSpaceMb).ToString("n0") & " MB over the limit of the drive (Size may vary due to compression). Would you like to continue the run?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because results potential memory is greater than memory left on disk. Please free up space on the drive or change Output Parameters to print less results.")
                    End If
                Else
                    If GlbDefinition.User.PrintWarn("This run may leave a small amount of memory left on this drive. Approximately " & (leftSpaceMb.ToString("n0")) & " MB will be left (Size may vary due to compression). Would you like to continue the run? (If running over a network you may disregard this warning)", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Throw New Exception("Run terminated because results potential memory does not leave much memory left on disk. Please free up space on the drive or change Output Parameters to print less results.")
                    End If
                End If
            End If
        End Sub

#Region "Output Temprature List Errors"

#End Region
#End Region

#End Region
    End Class

End Module
