' Groups electrical conductors so that every connected set of conducting material gets one group
' number. CalcCondGrid builds CondGrid from the material grid, with -1 on conductor cells and 0
' elsewhere. Calc2DCond and checkEltCndGroup walk the 2D sheet elements depth first, give them
' group numbers and merge touching groups by relabelling the shared GrpAssocs list.
' Calc2D3DCondConnections_new then visits each sheet element and asks TryAddGrpNum which
' neighbouring 3D cells it really touches. Resistance grids and solid contact rules can block a
' touch, and the 3D groups that pass are handed to setCondGridWithGrpNum. The shared state
' (CondGrid, MatGrid, GrpAssocs, lstGrpNums and the Res grids) means CondGrid must exist and sheet
' groups must be set before the connection pass.
Imports ElectroFlo.GlbFormDeclaration
Imports System.Math
Partial Public Class formCndPost
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate
    'GrpAssocs(cndGrpNum) = cndGrpNum; for grpNum not labeled as deleted by a previous group (see AssignCNDGroups sub).

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Errors from removing the tab are reported through PrintErr and not rethrown, so a
            ' failed close leaves the form open without crashing the event handler.
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmCndPost)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds CondGrid with the same index ranges as MatGrid, so a cell index means the same block
    ''' in both grids and in the Res grids and BlockGrid read later.
    ''' </summary>
    Private Sub CalcCondGrid(Optional ByVal blnUseBlksForMatGrid As Boolean = False)
        'If materials are sorted into mat grid using blocks instead of the mesh, uset blnUseBlksForMatGrid = True.

        If GlbModelE.EMod.MeshProperties.kmax = 0 Then
            ' A model whose mesh has no z cells gets a generated mesh here so that Calcmatgrid has
            ' a grid to sort materials into. MeshCreated is put back to False afterwards, so that
            ' flag does not report this mesh as created.
            GlbModelE.EMod.MeshProperties.Create_Mesh(1.0E+09, 1.0E+08, 1.0E+08, 1.0, 0)
            GlbModelE.EMod.MeshProperties.MeshCreated = False
        End If

        ' MatGrid and MatGridUB are filled by this call, and the ReDim below reads them, so this
        ' call has to come first.
        Calcmatgrid(blnUseBlksForMatGrid)

        ' ReDim without Preserve clears every cell to 0, so any cell that is not marked below
        ' stays 0, meaning it has no conductor and can never join a group.
        ReDim CondGrid(MatGridUB(0), MatGridUB(1), MatGridUB(2))

        'Init Conductors
        Dim mat As GlbMat.MaterialE = Nothing
        For i As Integer = 0 To MatGridUB(0)
            For j As Integer = 0 To MatGridUB(1)
                For k As Integer = 0 To MatGridUB(2)
                    mat = MatGrid(i, j, k)
                    If mat IsNot Nothing AndAlso mat.IsElecConductor Then
                        ' -1 marks a conducting cell that has no group yet. Empty cells (Nothing)
                        ' and insulating materials keep 0.
                        CondGrid(i, j, k) = -1
                    End If
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Assigns connected group numbers to the 2D sheet elements in two passes. The first pass marks
    ''' each element -1 for conductor and 0 for insulator. The second pass starts a new group at
    ''' each element still at -1 and floods it through checkEltCndGroup. grpNum is passed ByVal, so
    ''' the counter it steps is local and the caller's value does not change.
    ''' </summary>
    Private Sub Calc2DCond(ByVal grpNum As Integer, ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo)
        For Each elt As GlbSolid2D.Solid2dElt In s2dInfo.Sol2dsElts
            If elt.mat.IsElecConductor Then
                elt.cndGrp = -1
            Else
                elt.cndGrp = 0
            End If
        Next

        ' The inner flood sets elements later in this list to a positive group, so the -1 test
        ' here skips elements already reached from an earlier start.
        For Each elt As GlbSolid2D.Solid2dElt In s2dInfo.Sol2dsElts
            If elt.cndGrp = -1 Then
                ' The new entry lands at index GrpAssocs.Count, so for GrpAssocs(grpNum) to
                ' address it the list must hold exactly grpNum entries at this point. Each started
                ' group adds one entry and advances grpNum by one, which keeps index and number
                ' aligned.
                GrpAssocs.Add(grpNum)
                Dim bln As Boolean = True
                ' A flood deeper than the recursion limit throws ArgumentException, which unwinds
                ' to here and retries from the same element. Elements already reached keep grpNum,
                ' and only connections still at -1 are descended into. Any element the retry
                ' cannot reach stays -1, so this loop later starts a new group from it, and that
                ' group is merged with its labelled neighbours through GrpAssocs.
                Do While bln
                    Try
                        checkEltCndGroup(elt, grpNum, 0)
                        bln = False
                    Catch ex As ArgumentException

                    End Try
                Loop
                grpNum += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Gives elt the group grpNum and floods it depth first into connected conductors that are
    ''' still at -1. Before descending, it merges any neighbouring positive group whose association
    ''' differs from this group's, so sheets labelled in separate floods end up sharing one
    ''' association value.
    ''' </summary>
    Private Sub checkEltCndGroup(ByVal elt As GlbSolid2D.Solid2dElt, ByVal grpNum As Integer, ByVal depth As Integer)
        ' The limit caps stack depth. Calc2DCond catches this exception and resumes the flood with
        ' a fresh stack.
        If depth >= 1500 Then Throw New ArgumentException("Too deep into recursion")
        'elt is an input element that is a conductor, has cndGrp = grpNum.
        'This function determines the correct group for elt.cndGrp, depending on element connectivity.
        'List of all element connections.
        lstGrpNums.Clear()
        ' lstGrpNums is a class field shared by every level of the recursion. It is cleared on
        ' entry and fully used by the merge below before any recursive call, so a nested call
        ' clearing it again does not disturb this call. Neighbours at 0 (insulator) or -1
        ' (unlabelled) never enter it.
        For Each elt2 In elt.lstElecConnections
            If elt2.cndGrp > 0 AndAlso _
                GrpAssocs(elt2.cndGrp) <> GrpAssocs(grpNum) AndAlso _
                Not lstGrpNums.Contains(elt2.cndGrp) Then _
                lstGrpNums.Add(elt2.cndGrp)
        Next

        'A connection is to a conductor. Merge the connected groups into this group's association.
        If lstGrpNums.Count > 0 Then
            Dim z As Integer, Y As Integer
            ' Each listed group is merged by relabelling every entry that carries its association.
            ' Example: GrpAssocs = {0,1,2,3}, grpNum = 3 and a neighbour in group 1 give Y = 1,
            ' and index 1 becomes 3, so the list becomes {0,3,2,3}.
            For Each grpNum1 In lstGrpNums
                Y = GrpAssocs(grpNum1)
                ' The scan covers the whole list, not just grpNum1, so groups merged into Y
                ' earlier move along with it and stay in one set.
                For z = 0 To GrpAssocs.Count - 1
                    If GrpAssocs(z) = Y Then
                        GrpAssocs(z) = GrpAssocs(grpNum)
                    End If
                Next
            Next
        End If

        ' The group is set before the recursion so that the -1 test below stops cycles in the
        ' connection graph from visiting this element again.
        elt.cndGrp = grpNum
        For Each elt2 In elt.lstElecConnections
            If elt2.cndGrp = -1 Then
                checkEltCndGroup(elt2, grpNum, depth + 1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Decides whether the 3D cell (x, y, z) conducts into the sheet element elt. If it does, the
    ''' cell's group association is appended to grpNumsToChange. Dir2D is the side of elt that faces
    ''' the cell. Dir3D1, and Dir3D2 when bln2ndDir3D is True, are the cell faces the current must
    ''' cross. Any resistant face or matching solid contact rule returns without touching the list.
    ''' </summary>
    Private Sub TryAddGrpNum(ByVal x As Integer, ByVal y As Integer, ByVal z As Integer, ByRef grpNumsToChange As List(Of Integer), ByVal Dir2D As PlnDirEnum, ByVal Dir3D1 As PlnDirEnum, ByVal bln2ndDir3D As Boolean, ByVal Dir3D2 As PlnDirEnum, ByVal elt As GlbSolid2D.Solid2dElt)
        ' Neighbour indices one step past either end of CondGrid are simply ignored, so callers
        ' can pass x - 1 or Y + 1 at the grid edge.
        If x < 0 OrElse y < 0 OrElse z < 0 OrElse _
            x > CondGrid.GetUpperBound(0) OrElse _
            y > CondGrid.GetUpperBound(1) OrElse _
            z > CondGrid.GetUpperBound(2) Then
            Exit Sub
        End If

        ' CondGrid holds 0 for cells that cannot conduct. Cells whose association is already in
        ' the list are skipped, so the list holds distinct associations only.
        Dim grpNum As Integer = CondGrid(x, y, z)
        'Exit the inner most Sub if grpNum = 0.
        'An element can not connect to any other element if grpNum = 0. If grpNum = -1, grpNum doesn't have a cndGrp yet.
        If grpNum = 0 OrElse grpNumsToChange.Contains(GrpAssocs(grpNum)) Then Exit Sub

        'If a mesh element is resistant, then consecutive elements aren't connected.
        Select Case Dir3D1
            ' ResXGrid(x, y, z) holds the face between cells x and x + 1, so a cell's negative
            ' face is read one index lower. For example, cell 3 on Xneg reads ResXGrid(2, ...). A
            ' value of 1 marks the face as resistant.
            Case PlnDirEnum.Xneg
                If x > 0 AndAlso ResXGrid(x - 1, y, z) = 1 Then Exit Sub
            Case PlnDirEnum.Xpos
                If ResXGrid(x, y, z) = 1 Then Exit Sub
            Case PlnDirEnum.Yneg
                If ResYGrid(x, y - 1, z) = 1 Then Exit Sub
            Case PlnDirEnum.Ypos
                If ResYGrid(x, y, z) = 1 Then Exit Sub
            Case PlnDirEnum.Zneg
                If ResZGrid(x, y, z - 1) = 1 Then Exit Sub
            Case PlnDirEnum.Zpos
                If ResZGrid(x, y, z) = 1 Then Exit Sub
        End Select

        ' Cells reached diagonally around a sheet edge touch the sheet across two faces, and
        ' either face being resistant breaks the connection.
        If bln2ndDir3D Then
            Select Case Dir3D2
                Case PlnDirEnum.Xneg
                    If x > 0 AndAlso ResXGrid(x - 1, y, z) = 1 Then Exit Sub
                Case PlnDirEnum.Xpos
                    If ResXGrid(x, y, z) = 1 Then Exit Sub
                Case PlnDirEnum.Yneg
                    If ResYGrid(x, y - 1, z) = 1 Then Exit Sub
                Case PlnDirEnum.Ypos
                    If ResYGrid(x, y, z) = 1 Then Exit Sub
                Case PlnDirEnum.Zneg
                    If ResZGrid(x, y, z - 1) = 1 Then Exit Sub
                Case PlnDirEnum.Zpos
                    If ResZGrid(x, y, z) = 1 Then Exit Sub
            End Select
        End If

        'If Flag_Contact exists and a solid (or all solid) is resistant to another solid, then check Flag_Contact (Labeled by Tag)
        If GlbModelE.EMod.BCSolidResistances.Count > 0 Then 'Has solid to solid interfaces.
            ' Solid numbers below are 1-based positions from Solid_IndexOf + 1. They are compared
            ' with elt.inpBlk.SolID and with the numbers in the resistance lists.
            Dim sol As GlbGeom.Solid
            Dim solNum As Integer
            ' An element resistant to all solids blocks only cells of a different solid, and only
            ' on the sheet sides that are flagged. The flag is chosen by Dir2D, the element's own
            ' side.
            If elt.inpBlk.resToAllSols Then
                If GlbModelE.EMod.Solid_IndexOf(GlbGeom.BlockGrid(x, y, z).Solid) + 1 <> elt.inpBlk.SolID Then
                    Select Case Dir2D
                        Case PlnDirEnum.Xneg
                            If elt.inpBlk.solResX1 Then Exit Sub
                        Case PlnDirEnum.Xpos
                            If elt.inpBlk.solResX2 Then Exit Sub
                        Case PlnDirEnum.Yneg
                            If elt.inpBlk.solResY1 Then Exit Sub
                        Case PlnDirEnum.Ypos
                            If elt.inpBlk.solResY2 Then Exit Sub
                        Case PlnDirEnum.Zneg
                            If elt.inpBlk.solResZ1 Then Exit Sub
                        Case PlnDirEnum.Zpos
                            If elt.inpBlk.solResZ2 Then Exit Sub
                    End Select
                End If
            Else
                ' Otherwise, the element blocks any cell whose solid number appears in its own
                ' list of solids it resists.
                If elt.inpBlk.lstSolidsResistantTo IsNot Nothing AndAlso elt.inpBlk.lstSolidsResistantTo.Count > 0 Then 'Then check all solid resistor groups
                    Dim solid As Integer = GlbModelE.EMod.Solid_IndexOf(GlbGeom.BlockGrid(x, y, z).Solid) + 1
                    If elt.inpBlk.lstSolidsResistantTo.Contains(solid) Then
                        Exit Sub
                    End If
                End If
            End If


            ' Next the check runs from the cell's side: each included contact rule whose main
            ' solid has the same Name as this cell's solid is applied.
            sol = GlbGeom.BlockGrid(x, y, z).Solid
            solNum = GlbModelE.EMod.Solid_IndexOf(sol) + 1
            Dim mainSolNum As Integer = elt.inpBlk.SolID

            For Each solContact As BCResistSolid.SolidResistance In GlbModelE.EMod.BCSolidResistances.Values
                If solContact.Include AndAlso solContact.solidMain.Name = sol.Name Then
                    ' A rule against all solids is tested on the cell's faces, through Dir3D1 and
                    ' Dir3D2, rather than the sheet side. No solid numbers are compared in this
                    ' branch.
                    If solContact.resistanceToAllSolids Then
                        Select Case Dir3D1
                            Case PlnDirEnum.Xneg
                                If solContact.resistXNeg Then Exit Sub
                            Case PlnDirEnum.Xpos
                                If solContact.resistXPos Then Exit Sub
                            Case PlnDirEnum.Yneg
                                If solContact.resistYNeg Then Exit Sub
                            Case PlnDirEnum.Ypos
                                If solContact.resistYPos Then Exit Sub
                            Case PlnDirEnum.Zneg
                                If solContact.resistZNeg Then Exit Sub
                            Case PlnDirEnum.Zpos
                                If solContact.resistZPos Then Exit Sub
                        End Select

                        If bln2ndDir3D Then
                            Select Case Dir3D2
                                Case PlnDirEnum.Xneg
                                    If solContact.resistXNeg Then Exit Sub
                                Case PlnDirEnum.Xpos
                                    If solContact.resistXPos Then Exit Sub
                                Case PlnDirEnum.Yneg
                                    If solContact.resistYNeg Then Exit Sub
                                Case PlnDirEnum.Ypos
                                    If solContact.resistYPos Then Exit Sub
                                Case PlnDirEnum.Zneg
                                    If solContact.resistZNeg Then Exit Sub
                                Case PlnDirEnum.Zpos
                                    If solContact.resistZPos Then Exit Sub
                            End Select
                        End If
                    Else
                        ' A rule with a solid list blocks the connection when the element's solid
                        ' is among the listed solids.
                        For Each sol2 As GlbGeom.Solid In solContact.solids
                            Dim solnum2 As Integer = GlbModelE.EMod.Solid_IndexOf(sol2) + 1
                            If mainSolNum = solnum2 Then Exit Sub
                        Next
                    End If
                End If
            Next
        End If
        ' The association root is stored, not the raw CondGrid number, so groups already merged in
        ' GrpAssocs appear once.
        grpNumsToChange.Add(GrpAssocs(grpNum))
    End Sub

    ''' <summary>
    ''' Links 2D sheet elements to the 3D conductor cells they touch. x, Y and z index key-point
    ''' cells (CondGrid and BlockGrid), while i, j and k index mesh positions inside each key
    ''' point's span. At each position, up to three sheets (X-, Y- and Z-normal) are tested against
    ''' the cells on both sides of the sheet. Where a sheet edge ends, it is also tested against the
    ''' cells wrapping around that edge.
    ''' </summary>
    Private Sub Calc2D3DCondConnections_new(ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo)

        If s2dInfo.Sol2dsElts.Count > 0 Then
            ' All three counts come from Elm2DMshX, and they also bound the reads from Elm2DMshY
            ' and Elm2DMshZ.
            Dim elm2dXKMsh As Integer = s2dInfo.Elm2DMshX.GetUpperBound(0) + 1
            Dim elm2dYKMsh As Integer = s2dInfo.Elm2DMshX.GetUpperBound(1) + 1
            Dim elm2dZKMsh As Integer = s2dInfo.Elm2DMshX.GetUpperBound(2) + 1
            Dim x As Integer, Y As Integer, z As Integer

            Dim KeyPnt As GlbKey.Key
            ' VB evaluates For bounds once on entry, so reassigning KeyPnt in the inner loops does
            ' not change the range of a loop already running.
            For x = 0 To GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 1

                Try
                    ' Reports progress in the 50 to 75 band. Example: with 4 X key points, x = 2
                    ' gives Floor(50 + 12.5) = 62. Errors from reporting are swallowed so that
                    ' progress display cannot stop the pass.
                    BackgroundWorker1.ReportProgress(CInt(Floor(0.5 * 100 + x * (25 / GlbModelE.EMod.MeshProperties.KeyPntsX.Count))))
                Catch
                End Try
                KeyPnt = GlbModelE.EMod.MeshProperties.KeyPntsX(x)
                ' Max(Ncv, 1) makes a key point with no cells still visit one index. Starting at
                ' FirstMeshEltIndex + 1 makes i - 1 the first index in the span.
                For i As Integer = KeyPnt.FirstMeshEltIndex + 1 To KeyPnt.FirstMeshEltIndex + Max(KeyPnt.Ncv, 1)
                    ' i may equal elm2dXKMsh, so that i - 1 reaches the last X index. Anything
                    ' beyond that leaves the span.
                    If i > elm2dXKMsh Then Exit For

                    'i, Y, naive solid number in y direction.
                    For Y = 0 To GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 1
                        KeyPnt = GlbModelE.EMod.MeshProperties.KeyPntsY(Y)
                        For j As Integer = KeyPnt.FirstMeshEltIndex + 1 To KeyPnt.FirstMeshEltIndex + Max(KeyPnt.Ncv, 1)
                            If j > elm2dYKMsh Then Exit For

                            'i, j, naive solid number in z direction.
                            For z = 0 To GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 1
                                KeyPnt = GlbModelE.EMod.MeshProperties.KeyPntsZ(z)
                                For k As Integer = KeyPnt.FirstMeshEltIndex + 1 To KeyPnt.FirstMeshEltIndex + Max(KeyPnt.Ncv, 1)
                                    If k > elm2dZKMsh Then Exit For

                                    'Current Solid Pair for this grid point
                                    Dim currSol2D1 As GlbSolid2D.Solid2dElt = Nothing
                                    Dim currSol2D2 As GlbSolid2D.Solid2dElt = Nothing
                                    Dim currSol2D3 As GlbSolid2D.Solid2dElt = Nothing

                                    ' Each sheet uses the index one below the loop index along its
                                    ' own normal. The other two indices must stay below their
                                    ' counts, and these guards leave the sheet Nothing when they
                                    ' do not.
                                    If j < elm2dYKMsh AndAlso k < elm2dZKMsh Then
                                        currSol2D1 = s2dInfo.Elm2DMshX(i - 1, j, k)
                                    End If

                                    If i < elm2dXKMsh AndAlso k < elm2dZKMsh Then
                                        currSol2D2 = s2dInfo.Elm2DMshY(i, j - 1, k)
                                    End If

                                    If i < elm2dXKMsh AndAlso j < elm2dYKMsh Then
                                        currSol2D3 = s2dInfo.Elm2DMshZ(i, j, k - 1)
                                    End If

                                    ' An X-normal sheet lies between key-point cells x - 1 and x.
                                    ' Its groups come from cndGrp set earlier by the sheet
                                    ' grouping pass.
                                    If currSol2D1 IsNot Nothing AndAlso currSol2D1.mat.IsElecConductor Then
                                        'currSol(,) = Nothing indicates that this solid is outside of the valid range.
                                        Dim grpNum As Integer = currSol2D1.cndGrp

                                        ' Collects the distinct 3D group associations that this
                                        ' sheet touches.
                                        Dim newGrpNumsList As New List(Of Integer)
                                        ' resX1 and resX2 make the sheet's negative and positive
                                        ' faces resistant, and only an open face is tested against
                                        ' the cell on that side.
                                        If currSol2D1.resX1 = False Then
                                            TryAddGrpNum(x - 1, Y, z, newGrpNumsList, PlnDirEnum.Xneg, PlnDirEnum.Xpos, False, PlnDirEnum.Xpos, currSol2D1)
                                        End If

                                        If currSol2D1.resX2 = False Then
                                            TryAddGrpNum(x, Y, z, newGrpNumsList, PlnDirEnum.Xpos, PlnDirEnum.Xneg, False, PlnDirEnum.Xneg, currSol2D1)
                                        End If

                                        'Elm2d with greater y value
                                        If j > 0 Then
                                            ' A Nothing neighbour at j - 1 means the sheet ends
                                            ' there. Cells at Y - 1 on both sides of the plane
                                            ' then touch its edge and must pass both their Ypos
                                            ' face and the face toward the plane.
                                            Dim s3dY As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i - 1, j - 1, k)
                                            If s3dY Is Nothing AndAlso currSol2D1.resY1 = False Then
                                                TryAddGrpNum(x - 1, Y - 1, z, newGrpNumsList, PlnDirEnum.Yneg, PlnDirEnum.Ypos, True, PlnDirEnum.Xpos, currSol2D1)
                                                TryAddGrpNum(x, Y - 1, z, newGrpNumsList, PlnDirEnum.Yneg, PlnDirEnum.Ypos, True, PlnDirEnum.Xneg, currSol2D1)
                                            End If

                                        End If

                                        ' The same edge test runs on the positive y side, using
                                        ' resY2 and cells at Y + 1.
                                        If j < s2dInfo.Elm2DMshX.GetUpperBound(1) Then
                                            Dim s3dY As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i - 1, j + 1, k)
                                            If s3dY Is Nothing AndAlso currSol2D1.resY2 = False Then
                                                TryAddGrpNum(x - 1, Y + 1, z, newGrpNumsList, PlnDirEnum.Ypos, PlnDirEnum.Yneg, True, PlnDirEnum.Xpos, currSol2D1)
                                                TryAddGrpNum(x, Y + 1, z, newGrpNumsList, PlnDirEnum.Ypos, PlnDirEnum.Yneg, True, PlnDirEnum.Xneg, currSol2D1)
                                            End If

                                        End If

                                        'Elm 2d with greater z value
                                        If k > 0 Then
                                            ' The same edge test runs in z, using resZ1 and resZ2
                                            ' and cells at z - 1 and z + 1.
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i - 1, j, k - 1)

                                            If s3dZ Is Nothing AndAlso currSol2D1.resZ1 = False Then
                                                TryAddGrpNum(x - 1, Y, z - 1, newGrpNumsList, PlnDirEnum.Zneg, PlnDirEnum.Zpos, True, PlnDirEnum.Xpos, currSol2D1)
                                                TryAddGrpNum(x, Y, z - 1, newGrpNumsList, PlnDirEnum.Zneg, PlnDirEnum.Zpos, True, PlnDirEnum.Xneg, currSol2D1)
                                            End If
                                        End If

                                        If k < s2dInfo.Elm2DMshX.GetUpperBound(2) Then
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshX(i - 1, j, k + 1)

                                            If s3dZ Is Nothing AndAlso currSol2D1.resZ2 = False Then
                                                TryAddGrpNum(x - 1, Y, z + 1, newGrpNumsList, PlnDirEnum.Zpos, PlnDirEnum.Zneg, True, PlnDirEnum.Xpos, currSol2D1)
                                                TryAddGrpNum(x, Y, z + 1, newGrpNumsList, PlnDirEnum.Zpos, PlnDirEnum.Zneg, True, PlnDirEnum.Xneg, currSol2D1)
                                            End If

                                        End If

                                        ' The sheet's own group and the 3D associations it touches
                                        ' are handed on together.
                                        setCondGridWithGrpNum(grpNum, newGrpNumsList, s2dInfo)
                                    End If

                                    ' A Y-normal sheet lies between cells Y - 1 and Y. It follows
                                    ' the same pattern as the X sheet, with its edge tests running
                                    ' along x and z.
                                    If currSol2D2 IsNot Nothing AndAlso currSol2D2.mat.IsElecConductor Then
                                        'currSol(,) = Nothing indicates that this solid is outside of the valid range.
                                        Dim grpNum As Integer = currSol2D2.cndGrp

                                        Dim newGrpNumsList As New List(Of Integer)
                                        If currSol2D2.resY1 = False Then
                                            TryAddGrpNum(x, Y - 1, z, newGrpNumsList, PlnDirEnum.Yneg, PlnDirEnum.Ypos, False, PlnDirEnum.Ypos, currSol2D2)
                                        End If

                                        If currSol2D2.resY2 = False Then
                                            TryAddGrpNum(x, Y, z, newGrpNumsList, PlnDirEnum.Ypos, PlnDirEnum.Yneg, False, PlnDirEnum.Yneg, currSol2D2)
                                        End If

                                        'Elm2d with greater x value
                                        If i > 0 Then
                                            ' The edge neighbour is read from Elm2DMshY at the
                                            ' same shifted j - 1 used for the current sheet.
                                            Dim s3dX As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i - 1, j - 1, k)

                                            If s3dX Is Nothing AndAlso currSol2D2.resX1 = False Then
                                                TryAddGrpNum(x - 1, Y - 1, z, newGrpNumsList, PlnDirEnum.Xneg, PlnDirEnum.Xpos, True, PlnDirEnum.Ypos, currSol2D2)
                                                TryAddGrpNum(x - 1, Y, z, newGrpNumsList, PlnDirEnum.Xneg, PlnDirEnum.Xpos, True, PlnDirEnum.Yneg, currSol2D2)
                                            End If
                                        End If

                                        If i < s2dInfo.Elm2DMshX.GetUpperBound(0) Then
                                            Dim s3dX As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i + 1, j - 1, k)

                                            If s3dX Is Nothing AndAlso currSol2D2.resX2 = False Then
                                                TryAddGrpNum(x + 1, Y - 1, z, newGrpNumsList, PlnDirEnum.Xpos, PlnDirEnum.Xneg, True, PlnDirEnum.Ypos, currSol2D2)
                                                TryAddGrpNum(x + 1, Y, z, newGrpNumsList, PlnDirEnum.Xpos, PlnDirEnum.Xneg, True, PlnDirEnum.Yneg, currSol2D2)
                                            End If

                                        End If

                                        'Elm 2d with greater z value
                                        If k > 0 Then
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i, j - 1, k - 1)

                                            If s3dZ Is Nothing AndAlso currSol2D2.resZ1 = False Then
                                                TryAddGrpNum(x, Y - 1, z - 1, newGrpNumsList, PlnDirEnum.Zneg, PlnDirEnum.Zpos, True, PlnDirEnum.Ypos, currSol2D2)
                                                TryAddGrpNum(x, Y, z - 1, newGrpNumsList, PlnDirEnum.Zneg, PlnDirEnum.Zpos, True, PlnDirEnum.Yneg, currSol2D2)
                                            End If
                                        End If

                                        If k < s2dInfo.Elm2DMshX.GetUpperBound(2) Then
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshY(i, j - 1, k + 1)

                                            If s3dZ Is Nothing AndAlso currSol2D2.resZ2 = False Then
                                                TryAddGrpNum(x, Y - 1, z + 1, newGrpNumsList, PlnDirEnum.Zpos, PlnDirEnum.Zneg, True, PlnDirEnum.Ypos, currSol2D2)
                                                TryAddGrpNum(x, Y, z + 1, newGrpNumsList, PlnDirEnum.Zpos, PlnDirEnum.Zneg, True, PlnDirEnum.Yneg, currSol2D2)
                                            End If
                                        End If

                                        setCondGridWithGrpNum(grpNum, newGrpNumsList, s2dInfo)
                                    End If

                                    ' A Z-normal sheet lies between cells z - 1 and z. Its edge
                                    ' tests run along x and y, and each edge cell must pass its
                                    ' face toward the plane as well.
                                    If currSol2D3 IsNot Nothing AndAlso currSol2D3.mat.IsElecConductor Then
                                        'currSol(,) = Nothing indicates that this solid is outside of the valid range.
                                        Dim grpNum As Integer = currSol2D3.cndGrp

                                        Dim newGrpNumsList As New List(Of Integer)
                                        If currSol2D3.resZ1 = False Then
                                            TryAddGrpNum(x, Y, z - 1, newGrpNumsList, PlnDirEnum.Zneg, PlnDirEnum.Zpos, False, PlnDirEnum.Zpos, currSol2D3)
                                        End If

                                        If currSol2D3.resZ2 = False Then
                                            TryAddGrpNum(x, Y, z, newGrpNumsList, PlnDirEnum.Zpos, PlnDirEnum.Zneg, False, PlnDirEnum.Zneg, currSol2D3)
                                        End If

                                        'Elm2d with greater x value
                                        If i > 0 Then
                                            Dim s3dX As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i - 1, j, k - 1)

                                            If s3dX Is Nothing AndAlso currSol2D3.resX1 = False Then
                                                TryAddGrpNum(x - 1, Y, z - 1, newGrpNumsList, PlnDirEnum.Xneg, PlnDirEnum.Xpos, True, PlnDirEnum.Zpos, currSol2D3)
                                                TryAddGrpNum(x - 1, Y, z, newGrpNumsList, PlnDirEnum.Xneg, PlnDirEnum.Xpos, True, PlnDirEnum.Zneg, currSol2D3)
                                            End If

                                        End If

                                        If i < s2dInfo.Elm2DMshX.GetUpperBound(0) Then
                                            Dim s3dX As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i + 1, j, k - 1)

                                            If s3dX Is Nothing AndAlso currSol2D3.resX2 = False Then
                                                TryAddGrpNum(x + 1, Y, z - 1, newGrpNumsList, PlnDirEnum.Xpos, PlnDirEnum.Xneg, True, PlnDirEnum.Zpos, currSol2D3)
                                                TryAddGrpNum(x + 1, Y, z, newGrpNumsList, PlnDirEnum.Xpos, PlnDirEnum.Xneg, True, PlnDirEnum.Zneg, currSol2D3)
                                            End If

                                        End If

                                        'Elm 2d with greater y value
                                        If j > 0 Then
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i, j - 1, k - 1)

                                            If s3dZ Is Nothing AndAlso currSol2D3.resY1 = False Then
                                                TryAddGrpNum(x, Y - 1, z - 1, newGrpNumsList, PlnDirEnum.Yneg, PlnDirEnum.Ypos, True, PlnDirEnum.Zpos, currSol2D3)
                                                TryAddGrpNum(x, Y - 1, z, newGrpNumsList, PlnDirEnum.Yneg, PlnDirEnum.Ypos, True, PlnDirEnum.Zneg, currSol2D3)
                                            End If

                                        End If

                                        If j < s2dInfo.Elm2DMshX.GetUpperBound(1) Then
                                            Dim s3dZ As GlbSolid2D.Solid2dElt = s2dInfo.Elm2DMshZ(i, j + 1, k - 1)

                                            If s3dZ Is Nothing AndAlso currSol2D3.resY2 = False Then
                                                TryAddGrpNum(x, Y + 1, z - 1, newGrpNumsList, PlnDirEnum.Ypos, PlnDirEnum.Yneg, True, PlnDirEnum.Zpos, currSol2D3)
                                                TryAddGrpNum(x, Y + 1, z, newGrpNumsList, PlnDirEnum.Ypos, PlnDirEnum.Yneg, True, PlnDirEnum.Zneg, currSol2D3)
                                            End If

                                        End If

                                        ' The Z sheet's group is passed on with its touched
                                        ' associations, as for the other two orientations.
                                        setCondGridWithGrpNum(grpNum, newGrpNumsList, s2dInfo)
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next
            Next
        End If
    End Sub
End Class
