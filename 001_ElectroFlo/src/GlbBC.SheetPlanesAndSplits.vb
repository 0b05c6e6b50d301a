' Assigns 2D sheet elements to planes of the 3D key-point grid and cuts planes into mesh-aligned
' pieces. The two ReplacePlanesTouchingAirMatsW2DMats overloads take existing plane entries and
' swap in the material of the 2D element found at that plane's spot in the Elm2DMshX, Elm2DMshY or
' Elm2DMshZ mesh of a Solid2dEltInfo. The entries are MatNum grids keyed by key-point index in one
' overload and material regions in the other. The grid form of Add2DPlanesNotOn3DBlocks adds new
' two-sided entries where a 2D element lies between two cells that pass isMaterialFluid, creating
' a plane's grid on first use. The getX/Y/ZSplitPlanesWtol functions split one plane into
' sub-rectangles whose inner edges fall on mesh lines and whose sides aim to stay within a
' tolerance. All of them read key points, mesh coordinates, the material list and MatGrid from the
' shared GlbModelE and GlbGeom state.
Imports System.Collections.Generic

Partial Module GlbBC
    ''' <summary>
    ''' For each plane grid keyed by key-point index, visits every filled cell and, when the
    ''' direction's 2D mesh has an element there, replaces the cell's material and 2D-element link
    ''' with that element's. Cells without a 2D element keep what they had, and empty cells are
    ''' never created. MatNum is a class (Is Nothing is applied to it), so writes through mtNum
    ''' change the entry held in the grid.
    ''' </summary>
    Private Sub ReplacePlanesTouchingAirMatsW2DMats(ByRef XGrids As Dictionary(Of Integer, System.Array), ByRef YGrids As Dictionary(Of Integer, System.Array), ByRef ZGrids As Dictionary(Of Integer, System.Array), s2dInfo As GlbSolid2D.Solid2dEltInfo, SplitUpMats_ As Boolean)
        For Each de In XGrids
            ' The plane's own coordinate is the key point's first mesh element index as is, while
            ' the in-plane coordinates below add 1, so each cell is sampled at the first element
            ' past its lower key points.
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsX(de.Key).FirstMeshEltIndex
            ' Grids are kept as System.Array and cast back; the first dimension is the Y key-point
            ' cell and the second the Z one.
            Dim Xelts = DirectCast(de.Value, MatNum(,))
            For j = 0 To Xelts.GetUpperBound(0)
                For k = 0 To Xelts.GetUpperBound(1)
                    If Xelts(j, k) Is Nothing = False Then
                        Dim mtNum = Xelts(j, k)
                        Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex + 1
                        Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex + 1
                        Dim elt = s2dInfo.Elm2DMshX(Vmin, ymin, zmin)
                        If elt Is Nothing = False Then
                            mtNum.mat = elt.mat
                            mtNum.elt2D = elt
                            ' With splitting on, each material gets its own negative number. Index
                            ' 0 gives -1 and index 3 gives -4, while an IndexOf result of -1 would
                            ' give 0.
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(elt.mat)
                        End If
                    End If
                Next
            Next
        Next
        ' For Y planes a cell is an (X, Z) key-point pair, and the plane index goes in the middle
        ' slot of Elm2DMshY.
        For Each de In YGrids
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsY(de.Key).FirstMeshEltIndex
            Dim Yelts = DirectCast(de.Value, MatNum(,))
            For j = 0 To Yelts.GetUpperBound(0)
                For k = 0 To Yelts.GetUpperBound(1)
                    If Yelts(j, k) Is Nothing = False Then
                        Dim mtNum = Yelts(j, k)
                        Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(j).FirstMeshEltIndex + 1
                        Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex + 1
                        Dim elt = s2dInfo.Elm2DMshY(xmin, Vmin, zmin)
                        If elt Is Nothing = False Then
                            mtNum.mat = elt.mat
                            mtNum.elt2D = elt
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(elt.mat)
                        End If
                    End If
                Next
            Next
        Next
        ' For Z planes a cell is an (X, Y) key-point pair, and the plane index is the last slot of
        ' Elm2DMshZ.
        For Each de In ZGrids
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(de.Key).FirstMeshEltIndex
            Dim Zelts = DirectCast(de.Value, MatNum(,))
            For j = 0 To Zelts.GetUpperBound(0)
                For k = 0 To Zelts.GetUpperBound(1)
                    If Zelts(j, k) Is Nothing = False Then
                        Dim mtNum = Zelts(j, k)
                        Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(j).FirstMeshEltIndex + 1
                        Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(k).FirstMeshEltIndex + 1
                        Dim elt = s2dInfo.Elm2DMshZ(xmin, ymin, Vmin)
                        If elt Is Nothing = False Then
                            mtNum.mat = elt.mat
                            mtNum.elt2D = elt
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(elt.mat)
                        End If
                    End If
                Next
            Next
        Next
    End Sub


    ''' <summary>
    ''' Region form of the same replacement: each material region of every X, Y and Z region set is
    ''' looked up once in the matching 2D mesh. When an element is found, the region takes that
    ''' element's material and the material's emissivity. Unlike the grid form, no material number
    ''' is changed.
    ''' </summary>
    Private Sub ReplacePlanesTouchingAirMatsW2DMats(ByRef xregs As Dictionary(Of Integer, Xregions), ByRef yregs As Dictionary(Of Integer, Yregions), ByRef zregs As Dictionary(Of Integer, Zregions), s2dInfo As GlbSolid2D.Solid2dEltInfo)
        For Each reg In xregs.Values
            ' reg.X holds a key-point index stored as a number, so CInt turns it back into an
            ' index for KeyPntsX; the plane's Y1 and Z1 are read the same way.
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsX(CInt(reg.X)).FirstMeshEltIndex
            For Each matReg In reg.regions.Values
                Dim pln = DirectCast(matReg.Pln, GlbSurface.XPlane)
                ' Only the region's lower corner (Y1, Z1) is sampled, so the 2D element at that
                ' one cell decides the material for the whole region.
                Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(CInt(pln.Y1)).FirstMeshEltIndex + 1
                Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(CInt(pln.Z1)).FirstMeshEltIndex + 1
                Dim elt = s2dInfo.Elm2DMshX(Vmin, ymin, zmin)
                If elt Is Nothing = False Then
                    matReg.Mat = elt.mat
                    ' Mat and Emiss both come from the same 2D element's material, keeping the
                    ' pair consistent.
                    matReg.Emiss = elt.mat.Emissivity
                End If
            Next
        Next
        For Each reg In yregs.Values
            ' Y regions mirror the X case, sampling the X1/Z1 corner; Z regions below sample
            ' X1/Y1.
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsY(CInt(reg.Y)).FirstMeshEltIndex
            For Each mtReg In reg.regions.Values
                Dim pln = DirectCast(mtReg.Pln, GlbSurface.YPlane)
                Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(CInt(pln.X1)).FirstMeshEltIndex + 1
                Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(CInt(pln.Z1)).FirstMeshEltIndex + 1
                Dim elt = s2dInfo.Elm2DMshY(xmin, Vmin, zmin)
                If elt Is Nothing = False Then
                    mtReg.Mat = elt.mat
                    mtReg.Emiss = elt.mat.Emissivity
                End If
            Next
        Next
        For Each reg In zregs.Values
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(CInt(reg.Z)).FirstMeshEltIndex
            For Each mtReg In reg.regions.Values
                Dim pln = DirectCast(mtReg.Pln, GlbSurface.ZPlane)
                Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(CInt(pln.X1)).FirstMeshEltIndex + 1
                Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(CInt(pln.Y1)).FirstMeshEltIndex + 1
                Dim elt = s2dInfo.Elm2DMshZ(xmin, ymin, Vmin)
                If elt Is Nothing = False Then
                    mtReg.Mat = elt.mat
                    mtReg.Emiss = elt.mat.Emissivity
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Scans every key-point cell on every X, Y and Z plane. Where the direction's 2D mesh holds an
    ''' element with a material and the 3D cells on both sides of that face pass isMaterialFluid, it
    ''' writes a new MatNum into that plane's grid. Any entry already at that cell is replaced.
    ''' </summary>
    Private Sub Add2DPlanesNotOn3DBlocks(ByRef XGrids As Dictionary(Of Integer, System.Array), ByRef YGrids As Dictionary(Of Integer, System.Array), ByRef ZGRids As Dictionary(Of Integer, System.Array), _
                                         s2dInfo As GlbSolid2D.Solid2dEltInfo, xEndIndex As Integer, yEndIndex As Integer, zEndIndex As Integer, SplitUpMats_ As Boolean)
        ' With no 2D elements there is nothing to add, and the 2D mesh arrays are not read.
        If s2dInfo.Sol2dsElts.Count <= 0 Then Return

        Dim XMshLenX = s2dInfo.Elm2DMshX.GetUpperBound(0)
        Dim XMshLenY = s2dInfo.Elm2DMshX.GetUpperBound(1)
        Dim XMshLenZ = s2dInfo.Elm2DMshX.GetUpperBound(2)
        ' i runs over every X key point, including the last, since planes sit on key points. j and
        ' k stop one short because they index cells between consecutive key points: 4 Y key points
        ' give cells j = 0 to 2.
        For i = 0 To GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 1
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsX(i).FirstMeshEltIndex
            For j = 0 To GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 2
                Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex + 1
                For k = 0 To GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 2
                    Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex + 1
                    Dim tmpElt = s2dInfo.Elm2DMshX(Vmin, ymin, zmin)
                    If tmpElt Is Nothing = False AndAlso tmpElt.mat Is Nothing = False Then
                        Dim leftMat As GlbMat.MaterialE = Nothing
                        ' The cell before the plane is MatGrid(i-1, j, k). At i = 0 there is none
                        ' and Nothing is passed, so the first plane qualifies only if
                        ' isMaterialFluid accepts Nothing.
                        If i > 0 Then leftMat = GlbGeom.MatGrid(i - 1, j, k)
                        If GlbMat.MaterialE.isMaterialFluid(leftMat) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) Then
                            Dim ptrXGrid As MatNum(,)
                            ' A plane's grid is made on first use and stored in the dictionary.
                            ' ReDim takes upper bounds, so the grid is yEndIndex+1 by zEndIndex+1.
                            ' The array is held by reference, so writes through ptrXGrid land in
                            ' XGrids.
                            If XGrids.ContainsKey(i) Then
                                ptrXGrid = DirectCast(XGrids(i), MatNum(,))
                            Else
                                ReDim ptrXGrid(yEndIndex, zEndIndex)
                                XGrids.Add(i, ptrXGrid)
                            End If

                            Dim mtNum = New MatNum
                            mtNum.mat = tmpElt.mat
                            ' New sheet entries start at number -1 and are flagged for both
                            ' directions, matching the fluid test just passed on both sides.
                            mtNum.num = -1
                            mtNum.blnBothDirections = True
                            mtNum.elt2D = tmpElt
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(tmpElt.mat)
                            ptrXGrid(j, k) = mtNum
                        End If
                    End If
                Next
            Next
        Next

        ' Y planes: j runs over every Y key point and the cell before is at j-1. Grids are sized
        ' by the X and Z end indices and indexed (i, k).
        For j = 0 To GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 1
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex
            For i = 0 To GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 2
                Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(i).FirstMeshEltIndex + 1
                For k = 0 To GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 2
                    Dim zmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex + 1
                    Dim tmpElt = s2dInfo.Elm2DMshY(xmin, Vmin, zmin)
                    If tmpElt Is Nothing = False AndAlso tmpElt.mat Is Nothing = False Then
                        Dim leftMat As GlbMat.MaterialE = Nothing
                        If j > 0 Then leftMat = GlbGeom.MatGrid(i, j - 1, k)
                        If GlbMat.MaterialE.isMaterialFluid(leftMat) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) Then
                            Dim ptrYGrid As MatNum(,)
                            If YGrids.ContainsKey(j) Then
                                ptrYGrid = DirectCast(YGrids(j), MatNum(,))
                            Else
                                ReDim ptrYGrid(xEndIndex, zEndIndex)
                                YGrids.Add(j, ptrYGrid)
                            End If

                            Dim mtNum = New MatNum
                            mtNum.mat = tmpElt.mat
                            mtNum.num = -1
                            mtNum.blnBothDirections = True
                            mtNum.elt2D = tmpElt
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(tmpElt.mat)
                            ptrYGrid(i, k) = mtNum
                        End If
                    End If
                Next
            Next
        Next

        ' Z planes: k runs over every Z key point and the cell before is at k-1. Grids are sized
        ' by the X and Y end indices and indexed (i, j).
        For k = 0 To GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 1
            Dim Vmin = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex
            For j = 0 To GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 2
                Dim ymin = GlbModelE.EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex + 1
                For i = 0 To GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 2
                    Dim xmin = GlbModelE.EMod.MeshProperties.KeyPntsX(i).FirstMeshEltIndex + 1
                    Dim tmpElt = s2dInfo.Elm2DMshZ(xmin, ymin, Vmin)
                    If tmpElt Is Nothing = False AndAlso tmpElt.mat Is Nothing = False Then
                        Dim leftMat As GlbMat.MaterialE = Nothing
                        If k > 0 Then leftMat = GlbGeom.MatGrid(i, j, k - 1)
                        If GlbMat.MaterialE.isMaterialFluid(leftMat) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) Then
                            Dim ptrZGrid As MatNum(,)
                            If ZGRids.ContainsKey(k) Then
                                ptrZGrid = DirectCast(ZGRids(k), MatNum(,))
                            Else
                                ReDim ptrZGrid(xEndIndex, yEndIndex)
                                ZGRids.Add(k, ptrZGrid)
                            End If
                            Dim mtNum = New MatNum
                            mtNum.mat = tmpElt.mat
                            mtNum.num = -1
                            mtNum.blnBothDirections = True
                            mtNum.elt2D = tmpElt
                            If SplitUpMats_ Then mtNum.num = -1 - GlbModelE.EMod.Materials_Model.IndexOf(tmpElt.mat)
                            ptrZGrid(i, j) = mtNum
                        End If
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Region form: with 2D elements present, walks every key-point triple and reads the X, Y and Z
    ''' 2D-mesh entries at the shared +1 offsets. For each direction it tests for a conductor sheet
    ''' lying between two cells that pass isMaterialFluid.
    ''' </summary>
    Private Sub Add2DPlanesNotOn3DBlocks(ByRef xregs As Dictionary(Of Integer, Xregions), ByRef yregs As Dictionary(Of Integer, Yregions), ByRef zregs As Dictionary(Of Integer, Zregions),
                                         s2dInfo As GlbSolid2D.Solid2dEltInfo)
        If s2dInfo.Sol2dsElts.Count <= 0 Then Return

        Dim XMshLenX = s2dInfo.Elm2DMshX.GetUpperBound(0)
        Dim XMshLenY = s2dInfo.Elm2DMshX.GetUpperBound(1)
        Dim XMshLenZ = s2dInfo.Elm2DMshX.GetUpperBound(2)
        For i = 0 To GlbModelE.EMod.MeshProperties.KeyPntsX.Count - 1
            Dim x_min = GlbModelE.EMod.MeshProperties.KeyPntsX(i).FirstMeshEltIndex + 1
            ' Key points whose first element index is past Elm2DMshX's upper bound in that
            ' dimension are skipped, so the reads of that array stay in range.
            If x_min > XMshLenX Then Continue For
            For j = 0 To GlbModelE.EMod.MeshProperties.KeyPntsY.Count - 1
                Dim y_min = GlbModelE.EMod.MeshProperties.KeyPntsY(j).FirstMeshEltIndex + 1
                If y_min > XMshLenY Then Continue For
                For k = 0 To GlbModelE.EMod.MeshProperties.KeyPntsZ.Count - 1
                    Dim z_min = GlbModelE.EMod.MeshProperties.KeyPntsZ(k).FirstMeshEltIndex + 1
                    If z_min > XMshLenZ Then Continue For
                    Dim xelt = s2dInfo.Elm2DMshX(x_min, y_min, z_min)
                    Dim yelt = s2dInfo.Elm2DMshY(x_min, y_min, z_min)
                    Dim zelt = s2dInfo.Elm2DMshZ(x_min, y_min, z_min)

                    ' AndAlso short-circuits, so the element's material is read only when an
                    ' element exists, and MatGrid at i+1 is read only after the earlier tests
                    ' pass.
                    If xelt Is Nothing = False AndAlso xelt.mat.IsElecConductor = True AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i + 1, j, k)) Then
                        If xregs.ContainsKey(i) = True Then
                            Dim reg = xregs(i)
                        Else
                            Dim reg As New Xregions

                        End If

                    End If
                    If yelt Is Nothing = False AndAlso yelt.mat.IsElecConductor = True AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j + 1, k)) Then

                    End If
                    If zelt Is Nothing = False AndAlso zelt.mat.IsElecConductor = True AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k)) AndAlso GlbMat.MaterialE.isMaterialFluid(GlbGeom.MatGrid(i, j, k + 1)) Then

                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Cuts an X plane into sub-rectangles in Y and Z whose inner edges lie on mesh lines, aiming
    ''' for sides no longer than MaxTolerance_. Each piece keeps the plane's Direction, X and
    ''' IsTwoSided and pMe's Mat and Emiss. The list is built Y-major: all Z pieces of the first Y
    ''' strip come first.
    ''' </summary>
    Public Function getXSplitPlanesWtol(newPln As GlbSurface.XPlane, pMe As PlaneMatEms, MaxTolerance_ As Double, yDist As Double, zDist As Double) As List(Of PlaneMatEms)
        Dim ReturnList = New List(Of PlaneMatEms)
        ' The step splits the span into the fewest equal parts no longer than the tolerance, so
        ' yDist 10 with tolerance 3 gives 4 parts of 2.5. A span of 0 makes the step 0/0, which is
        ' NaN; every comparison below is then false and only the end points are kept. A tolerance
        ' of 0 makes the quotient infinite and CInt throws.
        Dim yDivs_ = CInt(Math.Ceiling(yDist / MaxTolerance_))
        Dim zDivs_ = CInt(Math.Ceiling(zDist / MaxTolerance_))
        Dim yStep As Double = yDist / yDivs_
        Dim zStep As Double = zDist / zDivs_

        Dim ypts As New List(Of Double)
        ypts.Add(newPln.Y1)
        ' The mesh-line indices for Y1 and Y2 come from getMeshPtOfLocation over x2fm, whose
        ' entries are compared with Y positions below.
        Dim ystart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax)
        Dim yend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Y2, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax)
        Dim j = ystart + 1
        ' yypts is the last breakpoint kept and yindex its mesh index. It starts at Y1 itself, not
        ' at the mesh line at ystart.
        Dim yypts As Double = newPln.Y1
        Dim yindex As Integer = ystart
        Do While j <= yend
            Dim val = GlbModelE.EMod.MeshProperties.x2fm(j)
            ' A mesh line more than one step past the last breakpoint forces a break. If the
            ' previous line is that breakpoint, the single cell is already wider than the step, so
            ' this line is kept and the walk moves on. Otherwise the previous line, the last one
            ' within the step, is kept and j is tested again without advancing.
            If val - yypts > yStep Then
                If j - 1 = yindex Then
                    ' The line at yend is not added because Y2 is appended after the loop.
                    If j <> yend Then
                        ypts.Add(val)
                        yindex = j
                        yypts = val
                    End If
                    j += 1
                Else
                    ypts.Add(GlbModelE.EMod.MeshProperties.x2fm(j - 1))
                    yindex = j - 1
                    yypts = GlbModelE.EMod.MeshProperties.x2fm(yindex)
                End If
            Else
                j += 1
            End If
        Loop
        ypts.Add(newPln.Y2)

        ' Z breakpoints are built by the same walk over x3fm, bounded by kmax.
        Dim zpts As New List(Of Double)
        zpts.Add(newPln.Z1)
        Dim zstart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax)
        Dim zend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Z2, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax)
        Dim k = zstart + 1
        Dim zzpts As Double = newPln.Z1
        Dim zindex As Integer = zstart
        Do While k <= zend
            Dim val = GlbModelE.EMod.MeshProperties.x3fm(k)
            If val - zzpts > zStep Then
                If k - 1 = zindex Then
                    If k <> zend Then
                        zpts.Add(val)
                        zindex = k
                        zzpts = val
                    End If
                    k += 1
                Else
                    zpts.Add(GlbModelE.EMod.MeshProperties.x3fm(k - 1))
                    zindex = k - 1
                    zzpts = GlbModelE.EMod.MeshProperties.x3fm(zindex)
                End If
            Else
                k += 1
            End If
        Loop
        zpts.Add(newPln.Z2)

        ' Consecutive breakpoints bound each piece, so there are (ypts.Count-1) × (zpts.Count-1)
        ' planes; 5 Y gaps and 3 Z gaps give 15.
        For i = 1 To ypts.Count - 1
            For l As Integer = 1 To zpts.Count - 1
                Dim newPlnTmp = New GlbSurface.XPlane
                newPlnTmp.Direction = newPln.Direction
                newPlnTmp.X = newPln.X
                newPlnTmp.Y1 = ypts(i - 1)
                newPlnTmp.Y2 = ypts(i)
                newPlnTmp.Z1 = zpts(l - 1)
                newPlnTmp.Z2 = zpts(l)
                newPlnTmp.IsTwoSided = newPln.IsTwoSided
                Dim newPlmMe = New PlaneMatEms
                newPlmMe.Mat = pMe.Mat
                newPlmMe.Emiss = pMe.Emiss
                newPlmMe.Pln = newPlnTmp
                ReturnList.Add(newPlmMe)
            Next
        Next

        Return ReturnList
    End Function
    ''' <summary>
    ''' Y-plane counterpart of getXSplitPlanesWtol. It walks X over x1fm up to imax and Z over x3fm
    ''' up to kmax, and copies Y rather than X into each piece.
    ''' </summary>
    Public Function getYSplitPlanesWtol(newPln As GlbSurface.YPlane, pMe As PlaneMatEms, MaxTolerance_ As Double, xDist As Double, zDist As Double) As List(Of PlaneMatEms)
        Dim ReturnList = New List(Of PlaneMatEms)
        Dim xDivs_ = CInt(Math.Ceiling(xDist / MaxTolerance_))
        Dim zDivs_ = CInt(Math.Ceiling(zDist / MaxTolerance_))
        ' Steps are computed per axis, so X and Z pieces can differ in size even with one
        ' tolerance.
        Dim xStep As Double = xDist / xDivs_
        Dim zStep As Double = zDist / zDivs_

        Dim xpts As New List(Of Double)
        xpts.Add(newPln.X1)
        Dim xstart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.X1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax)
        Dim xend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.X2, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax)
        Dim i = xstart + 1
        Dim xxpts As Double = newPln.X1
        Dim xindex As Integer = xstart
        Do While i <= xend
            Dim val = GlbModelE.EMod.MeshProperties.x1fm(i)
            ' Same break rule as the Y walk of the X version: a single cell wider than xStep is
            ' kept whole, otherwise the last line within xStep becomes the breakpoint and i is
            ' retested.
            If val - xxpts > xStep Then
                If i - 1 = xindex Then
                    If i <> xend Then
                        xpts.Add(val)
                        xindex = i
                        xxpts = val
                    End If
                    i += 1
                Else
                    xpts.Add(GlbModelE.EMod.MeshProperties.x1fm(i - 1))
                    xindex = i - 1
                    xxpts = GlbModelE.EMod.MeshProperties.x1fm(xindex)
                End If
            Else
                i += 1
            End If
        Loop
        ' X2 closes the list, so xpts always holds at least the two plane edges.
        xpts.Add(newPln.X2)

        Dim zpts As New List(Of Double)
        zpts.Add(newPln.Z1)
        Dim zstart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Z1, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax)
        Dim zend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Z2, GlbModelE.EMod.MeshProperties.x3fm, GlbModelE.EMod.MeshProperties.kmax)
        Dim k = zstart + 1
        Dim zzpts As Double = newPln.Z1
        Dim zindex As Integer = zstart
        Do While k <= zend
            Dim val = GlbModelE.EMod.MeshProperties.x3fm(k)
            If val - zzpts > zStep Then
                If k - 1 = zindex Then
                    If k <> zend Then
                        zpts.Add(val)
                        zindex = k
                        zzpts = val
                    End If
                    k += 1
                Else
                    zpts.Add(GlbModelE.EMod.MeshProperties.x3fm(k - 1))
                    zindex = k - 1
                    zzpts = GlbModelE.EMod.MeshProperties.x3fm(zindex)
                End If
            Else
                k += 1
            End If
        Loop
        zpts.Add(newPln.Z2)

        ' This For loop reuses the local i from the X walk, which is finished by now.
        For i = 1 To xpts.Count - 1
            For l As Integer = 1 To zpts.Count - 1
                Dim newPlnTmp = New GlbSurface.YPlane
                newPlnTmp.Direction = newPln.Direction
                newPlnTmp.Y = newPln.Y
                newPlnTmp.X1 = xpts(i - 1)
                newPlnTmp.X2 = xpts(i)
                newPlnTmp.Z1 = zpts(l - 1)
                newPlnTmp.Z2 = zpts(l)
                newPlnTmp.IsTwoSided = newPln.IsTwoSided
                Dim newPlmMe = New PlaneMatEms
                newPlmMe.Mat = pMe.Mat
                newPlmMe.Emiss = pMe.Emiss
                newPlmMe.Pln = newPlnTmp
                ReturnList.Add(newPlmMe)
            Next
        Next

        Return ReturnList
    End Function
    ''' <summary>
    ''' Z-plane counterpart: walks X over x1fm up to imax and Y over x2fm up to jmax, and copies Z
    ''' into each piece.
    ''' </summary>
    Public Function getZSplitPlanesWtol(newPln As GlbSurface.ZPlane, pMe As PlaneMatEms, MaxTolerance_ As Double, xDist As Double, yDist As Double) As List(Of PlaneMatEms)
        Dim ReturnList = New List(Of PlaneMatEms)
        Dim xDivs_ = CInt(Math.Ceiling(xDist / MaxTolerance_))
        Dim yDivs_ = CInt(Math.Ceiling(yDist / MaxTolerance_))
        Dim xStep As Double = xDist / xDivs_
        Dim yStep As Double = yDist / yDivs_

        Dim xpts As New List(Of Double)
        xpts.Add(newPln.X1)
        Dim xstart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.X1, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax)
        Dim xend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.X2, GlbModelE.EMod.MeshProperties.x1fm, GlbModelE.EMod.MeshProperties.imax)
        Dim i = xstart + 1
        Dim xxpts As Double = newPln.X1
        Dim xindex As Integer = xstart
        Do While i <= xend
            Dim val = GlbModelE.EMod.MeshProperties.x1fm(i)
            ' The break rule matches the other walks: a cell wider than xStep on its own is kept
            ' whole, otherwise the previous line is kept and i is retested.
            If val - xxpts > xStep Then
                If i - 1 = xindex Then
                    If i <> xend Then
                        xpts.Add(val)
                        xindex = i
                        xxpts = val
                    End If
                    i += 1
                Else
                    xpts.Add(GlbModelE.EMod.MeshProperties.x1fm(i - 1))
                    xindex = i - 1
                    xxpts = GlbModelE.EMod.MeshProperties.x1fm(xindex)
                End If
            Else
                i += 1
            End If
        Loop
        xpts.Add(newPln.X2)

        Dim ypts As New List(Of Double)
        ypts.Add(newPln.Y1)
        Dim ystart As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Y1, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax)
        Dim yend As Integer = GlbDefinition.User.getMeshPtOfLocation(newPln.Y2, GlbModelE.EMod.MeshProperties.x2fm, GlbModelE.EMod.MeshProperties.jmax)
        Dim j = ystart + 1
        Dim yypts As Double = newPln.Y1
        Dim yindex As Integer = ystart
        Do While j <= yend
            Dim val = GlbModelE.EMod.MeshProperties.x2fm(j)
            If val - yypts > yStep Then
                If j - 1 = yindex Then
                    If j <> yend Then
                        ypts.Add(val)
                        yindex = j
                        yypts = val
                    End If
                    j += 1
                Else
                    ypts.Add(GlbModelE.EMod.MeshProperties.x2fm(j - 1))
                    yindex = j - 1
                    yypts = GlbModelE.EMod.MeshProperties.x2fm(yindex)
                End If
            Else
                j += 1
            End If
        Loop
        ypts.Add(newPln.Y2)


        ' Pieces are X-major: for each X gap, all Y gaps are emitted before the next X gap.
        For i = 1 To xpts.Count - 1
            For l As Integer = 1 To ypts.Count - 1
                Dim newPlnTmp = New GlbSurface.ZPlane
                newPlnTmp.Direction = newPln.Direction
                newPlnTmp.Z = newPln.Z
                newPlnTmp.X1 = xpts(i - 1)
                newPlnTmp.X2 = xpts(i)
                newPlnTmp.Y1 = ypts(l - 1)
                newPlnTmp.Y2 = ypts(l)
                newPlnTmp.IsTwoSided = newPln.IsTwoSided
                Dim newPlmMe = New PlaneMatEms
                newPlmMe.Mat = pMe.Mat
                newPlmMe.Emiss = pMe.Emiss
                newPlmMe.Pln = newPlnTmp
                ReturnList.Add(newPlmMe)
            Next
        Next

        Return ReturnList
    End Function

End Module
