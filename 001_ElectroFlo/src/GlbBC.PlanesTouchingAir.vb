' Finds the faces of non-fluid cells in the material grid that border fluid or lie on the edge of
' the scanned index range, and returns them as rectangular planes in model coordinates, one list
' per axis. The routine runs in stages that depend on each other: it builds the grid, records each
' candidate face in a per-layer array of MatNum cells, passes those arrays to the 2D-solid
' helpers, merges each layer with GridMerge and collapses cells sharing a num into one rectangle,
' then converts key-point indices to coordinates. After that it clips to the requested box, picks
' a facing direction, filters or splits by size and adds a second entry for each two-sided plane.
' MatGrid, MatGridUB and EMod's key-point lists are module-level state read throughout.
Imports ElectroFlo.GlbGeom
Imports System.Math
Imports System.Threading.Thread

Partial Module GlbBC

#Region "Plane Sources - Functions"

    ''' <summary>
    ''' X1_ to Z2_ give a box in model coordinates and are ignored when wholeModel is True.
    ''' blnXdir_, blnYdir_ and blnZdir_ choose which axes are scanned, and an axis left off yields
    ''' an empty output list. MinTolerance_ drops planes whose clipped width or height is below it,
    ''' and MaxTolerance_ only takes effect when blnMaxTolerance_ is True. The three ByRef lists are
    ''' replaced with new lists rather than appended to.
    ''' </summary>
    Sub getPlanesTouchingAir(ByVal wholeModel As Boolean, ByVal X1_ As Double, ByVal X2_ As Double, _
                                    ByVal Y1_ As Double, ByVal Y2_ As Double, _
                                    ByVal Z1_ As Double, ByVal Z2_ As Double, _
                                    ByVal MinTolerance_ As Single, _
                                    ByVal blnMaxTolerance_ As Boolean, ByVal MaxTolerance_ As Single, _
                                    ByVal blnXdir_ As Boolean, ByVal blnYdir_ As Boolean, ByVal blnZdir_ As Boolean, _
                                    ByVal SplitUpMats_ As Boolean, ByVal IncludeBounds_ As Boolean, _
                                    ByRef outXplanes_ As List(Of PlaneMatEms), _
                                    ByRef outYplanes_ As List(Of PlaneMatEms), _
                                    ByRef outZplanes_ As List(Of PlaneMatEms), _
                                    ByRef s2dInfo As Solid2dEltInfo)

        ' Only the X key-point list is checked; an empty model stops here before any grid work is
        ' done.
        If EMod.MeshProperties.KeyPntsX.Count = 0 Then
            Throw New Exception("No solids exist in the current model")
        End If

        ' Runs before any read of MatGrid or MatGridUB in this method, so every cell loop below
        ' depends on it.
        CalcMatGrid(False)

        Dim StartXI As Integer
        Dim EndXI As Integer
        Dim StartYI As Integer
        Dim EndYI As Integer
        Dim StartZI As Integer
        Dim EndZI As Integer
        If wholeModel = False Then
            ' Coordinates are turned into cell index ranges on each axis; the raw coordinates are
            ' still kept for clipping and bound checks at the end.
            StartXI = getStartIndex(X1_, EMod.MeshProperties.KeyPntsX)
            EndXI = getEndIndex(X2_, EMod.MeshProperties.KeyPntsX)
            StartYI = getStartIndex(Y1_, EMod.MeshProperties.KeyPntsY)
            EndYI = getEndIndex(Y2_, EMod.MeshProperties.KeyPntsY)
            StartZI = getStartIndex(Z1_, EMod.MeshProperties.KeyPntsZ)
            EndZI = getEndIndex(Z2_, EMod.MeshProperties.KeyPntsZ)
        Else
            ' The last cell index is one below MatGridUB, and the box coordinates are reset to the
            ' model's first and last key values. Every later coordinate bound check and clip then
            ' compares against the model extents instead of caller values.
            StartXI = 0
            EndXI = MatGridUB(0) - 1
            StartYI = 0
            EndYI = MatGridUB(1) - 1
            StartZI = 0
            EndZI = MatGridUB(2) - 1
            X1_ = EMod.FirstXkeyVal
            X2_ = EMod.LastXkeyVal
            Y1_ = EMod.FirstYkeyVal
            Y2_ = EMod.LastYkeyVal
            Z1_ = EMod.FirstZkeyVal
            Z2_ = EMod.LastZkeyVal
        End If

        ' These hold the same values as the *XI variables; EndXI, EndYI and EndZI are the ones
        ' passed on to Add2DPlanesNotOn3DBlocks.
        Dim StartX As Integer = StartXI
        Dim EndX As Integer = EndXI
        Dim StartY As Integer = StartYI
        Dim EndY As Integer = EndYI
        Dim StartZ As Integer = StartZI
        Dim EndZ As Integer = EndZI

        ' Key is a plane index and value is a 2D MatNum array over the other two axes. Plane p
        ' lies between cell p-1 and cell p, so cells StartX..EndX can produce planes up to EndX+1.
        Dim PossibleWallPlanesinXplane As New Dictionary(Of Integer, Array)
        Dim PossibleWallPlanesinYplane As New Dictionary(Of Integer, Array)
        Dim PossibleWallPlanesinZplane As New Dictionary(Of Integer, Array)
        ' Used only for its GridMerge call on each layer array.
        Dim GridMatsMergedForm As New Solid_UserDefined

        If blnXdir_ = True Then
            For x = StartX To EndX
                ' Arrays are sized from index 0 up to EndY and EndZ whatever StartY and StartZ
                ' are. A new array is only stored when the key is missing, because plane x may
                ' already exist as the upper plane of cell x-1 and its entries must be kept.
                Dim WinX(EndY, EndZ) As MatNum
                If PossibleWallPlanesinXplane.ContainsKey(x) = False Then
                    PossibleWallPlanesinXplane.Add(x, WinX)
                End If
                For y = StartY To EndY
                    For z = StartZ To EndZ
                        Dim mat1 As New MatNum
                        Dim currMat As MaterialE = MatGrid(x, y, z)
                        mat1.num = -1
                        mat1.mat = currMat
                        ' Fluid cells record nothing, so every face below belongs to a solid cell.
                        If MaterialE.isMaterialFluid(currMat) = True Then Continue For
                        ' Without splitting, every solid shares num -1. With splitting, a material
                        ' at list index 0 gives -1 and one at index 2 gives -3, so each material
                        ' keeps its own key in the region merge. A num of 0 is skipped later as
                        ' empty.
                        If SplitUpMats_ = True Then mat1.num = -1 - EMod.Materials_Model.IndexOf(currMat)

                        '******************* x = currX - 1 |   currX   |
                        '                    airmat air mat a mat b mat c

                        'x direction 
                        '1. compare x-1 and x
                        'if material at current index, x, is not fluid and material at below index, x - 1, is fluid, then this one's faces may be touching the air
                        If x - 1 >= 0 Then
                            ' Lower face: cell x is solid and cell x-1 is fluid, so mat1 itself is
                            ' stored on plane x. The test is against grid index 0, not StartX, so
                            ' a neighbour outside the requested box is still read.
                            If MaterialE.isMaterialFluid(MatGrid(x - 1, y, z)) Then
                                PossibleWallPlanesinXplane(x)(y, z) = mat1
                            End If
                        Else
                            ' At grid index 0 there is no cell below, so the lower face is always
                            ' recorded and flagged positive before it is stored.
                            mat1.blnPositiveDir = True
                            PossibleWallPlanesinXplane(x)(y, z) = mat1
                        End If

                        '2. compare x to x+1
                        'if material at current index, x, is not fluid and material at above index, x + 1, is fluid, then this one's faces may be touching the air.
                        If x + 1 <= EndX Then
                            ' Upper face: the face lies on plane x+1, and a separate MatNum is
                            ' stored so its flag does not change mat1 on plane x. Example: with
                            ' EndX 4, solid cells 2 and 3, and fluid at 1 and 4, plane 2 gets mat1
                            ' and plane 4 gets a flagged mat2. Plane 3 gets nothing because
                            ' neither side is fluid.
                            If MaterialE.isMaterialFluid(MatGrid(x + 1, y, z)) Then
                                ' Creating plane x+1 here is why the outer loop checks ContainsKey
                                ' before storing its own array.
                                If PossibleWallPlanesinXplane.ContainsKey(x + 1) = False Then
                                    Dim WinX1(EndY, EndZ) As MatNum
                                    PossibleWallPlanesinXplane.Add(x + 1, WinX1)
                                End If
                                Dim mat2 As New MatNum
                                mat2.mat = mat1.mat
                                mat2.num = mat1.num
                                mat2.blnPositiveDir = True
                                PossibleWallPlanesinXplane(x + 1)(y, z) = mat2
                            End If
                        Else
                            ' The last cell in the range always records its upper face, whatever
                            ' lies beyond EndX, and here blnPositiveDir is left unset.
                            If PossibleWallPlanesinXplane.ContainsKey(x + 1) = False Then
                                Dim WinX1(EndY, EndZ) As MatNum
                                PossibleWallPlanesinXplane.Add(x + 1, WinX1)
                            End If
                            Dim mat2 As New MatNum
                            mat2.mat = mat1.mat
                            mat2.num = mat1.num
                            PossibleWallPlanesinXplane(x + 1)(y, z) = mat2
                        End If
                    Next
                Next
            Next
        End If

        'Y direction
        If blnYdir_ = True Then
            For y = StartY To EndY
                ' Same scan as the X pass with Y as the layer axis; the arrays are indexed (x, z).
                Dim WinY(EndX, EndZ) As MatNum
                If PossibleWallPlanesinYplane.ContainsKey(y) = False Then
                    PossibleWallPlanesinYplane.Add(y, WinY)
                End If
                For x = StartX To EndX
                    For z = StartZ To EndZ
                        Dim mat1 As New MatNum
                        Dim currMat As MaterialE = MatGrid(x, y, z)
                        mat1.num = -1
                        mat1.mat = currMat
                        If MaterialE.isMaterialFluid(currMat) = True Then Continue For
                        ' Same num encoding as the X pass.
                        If SplitUpMats_ = True Then mat1.num = -1 - EMod.Materials_Model.IndexOf(currMat)

                        'y direction 
                        '1. compare y-1 and y
                        'if material at current index, y, is not fluid and material at below index, y - 1, is fluid, then this one's faces may be touching the air
                        If y - 1 >= 0 Then
                            ' Lower face on plane y when the cell at y-1 is fluid, with the same
                            ' index-0 check rather than StartY.
                            If MaterialE.isMaterialFluid(MatGrid(x, y - 1, z)) Then
                                PossibleWallPlanesinYplane(y)(x, z) = mat1
                            End If
                        Else
                            ' Grid edge at y = 0: always recorded and flagged positive.
                            mat1.blnPositiveDir = True
                            PossibleWallPlanesinYplane(y)(x, z) = mat1
                        End If

                        '2. compare y to y+1

                        'if material at current index, y, is not fluid and material at above index, y + 1, is fluid, then this one's faces may be touching the air.
                        If y + 1 <= EndY Then
                            ' Upper face on plane y+1, stored as its own flagged copy.
                            If MaterialE.isMaterialFluid(MatGrid(x, y + 1, z)) Then
                                If PossibleWallPlanesinYplane.ContainsKey(y + 1) = False Then
                                    Dim WinY1(EndX, EndZ) As MatNum
                                    PossibleWallPlanesinYplane.Add(y + 1, WinY1)
                                End If
                                Dim mat2 As New MatNum
                                mat2.mat = mat1.mat
                                mat2.num = mat1.num
                                mat2.blnPositiveDir = True
                                PossibleWallPlanesinYplane(y + 1)(x, z) = mat2
                            End If
                        Else
                            ' Top of the range at EndY: upper face recorded unflagged.
                            If PossibleWallPlanesinYplane.ContainsKey(y + 1) = False Then
                                Dim WinY1(EndX, EndZ) As MatNum
                                PossibleWallPlanesinYplane.Add(y + 1, WinY1)
                            End If
                            Dim mat2 As New MatNum
                            mat2.mat = mat1.mat
                            mat2.num = mat1.num
                            PossibleWallPlanesinYplane(y + 1)(x, z) = mat2
                        End If
                    Next
                Next
            Next
        End If

        'Z direction
        If blnZdir_ = True Then
            For z = StartZ To EndZ
                ' Z layers, with arrays indexed (x, y).
                Dim WinZ(EndX, EndY) As MatNum
                If PossibleWallPlanesinZplane.ContainsKey(z) = False Then
                    PossibleWallPlanesinZplane.Add(z, WinZ)
                End If
                For x = StartX To EndX
                    For y = StartY To EndY
                        Dim mat1 As New MatNum
                        Dim currMat As MaterialE = MatGrid(x, y, z)
                        mat1.num = -1
                        mat1.mat = currMat
                        If MaterialE.isMaterialFluid(currMat) = True Then Continue For
                        If SplitUpMats_ = True Then mat1.num = -1 - EMod.Materials_Model.IndexOf(currMat)

                        'z direction 
                        '1. compare z-1 and z
                        'if material at current index, z, is not fluid and material at below index, z - 1, is fluid, then this one's faces may be touching the air
                        If z - 1 >= 0 Then
                            ' Lower face on plane z when the cell at z-1 is fluid.
                            If MaterialE.isMaterialFluid(MatGrid(x, y, z - 1)) Then
                                PossibleWallPlanesinZplane(z)(x, y) = mat1
                            End If
                        Else
                            ' Grid edge at z = 0: always recorded and flagged positive.
                            mat1.blnPositiveDir = True
                            PossibleWallPlanesinZplane(z)(x, y) = mat1
                        End If

                        '2. compare z to z+1

                        'if material at current index, z, is not fluid and material at above index, z + 1, is fluid, then this one's faces may be touching the air.
                        If z + 1 <= EndZ Then
                            ' Upper face on plane z+1 as a flagged copy; plane z+1 is created here
                            ' so the next z pass keeps it.
                            If MaterialE.isMaterialFluid(MatGrid(x, y, z + 1)) Then
                                If PossibleWallPlanesinZplane.ContainsKey(z + 1) = False Then
                                    Dim WinZ1(EndX, EndY) As MatNum
                                    PossibleWallPlanesinZplane.Add(z + 1, WinZ1)
                                End If
                                Dim mat2 As New MatNum
                                mat2.mat = mat1.mat
                                mat2.num = mat1.num
                                mat2.blnPositiveDir = True
                                PossibleWallPlanesinZplane(z + 1)(x, y) = mat2
                            End If
                        Else
                            ' At EndZ the upper face is recorded unflagged.
                            If PossibleWallPlanesinZplane.ContainsKey(z + 1) = False Then
                                Dim WinZ1(EndX, EndY) As MatNum
                                PossibleWallPlanesinZplane.Add(z + 1, WinZ1)
                            End If
                            Dim mat2 As New MatNum
                            mat2.mat = mat1.mat
                            mat2.num = mat1.num
                            PossibleWallPlanesinZplane(z + 1)(x, y) = mat2
                        End If
                    Next
                Next
            Next
        End If

        'what is in PossibleWallPlanes... 
        'from index is a specific plane #	(e.g. planeNum)((a X5 array)) containing a series of air-solid join matrials in air cells (positive direction), solid-air join  (negative direction) and solid-other model material (-(modelmat # +1)) join in solid cells (a solid inside the current solid). Each cell contains an air mat and a specified mat. At the end of all of this, this should represent all potential wall planes.

        s2dInfo.CreateInp2DSolids()
        ' Only runs when 2D solids exist. The three calls receive the same plane dictionaries, so
        ' any cells they write are merged and converted below like the cells set above.
        If s2dInfo.lst2DSolids.Count > 0 Then
            s2dInfo.SetEltsAndArrays(s2dInfo.lst2DSolids)
            ReplacePlanesTouchingAirMatsW2DMats(PossibleWallPlanesinXplane, PossibleWallPlanesinYplane, PossibleWallPlanesinZplane, s2dInfo, SplitUpMats_)
            Add2DPlanesNotOn3DBlocks(PossibleWallPlanesinXplane, PossibleWallPlanesinYplane, PossibleWallPlanesinZplane, s2dInfo, EndXI, EndYI, EndZI, SplitUpMats_)
        End If

        'convert grid info into a grid of planes
        Dim PossibleWallPlanesinXplaneFinal As New Dictionary(Of Integer, Xregions)
        ' Each layer index maps to its set of regions, keyed by MatNum.num.
        Dim PossibleWallPlanesinYplaneFinal As New Dictionary(Of Integer, Yregions)
        Dim PossibleWallPlanesinZplaneFinal As New Dictionary(Of Integer, Zregions)

        If blnXdir_ = True Then
            ' Only layers with an array are visited; a layer that never got a face has no entry.
            For Each xMatGrid As KeyValuePair(Of Integer, Array) In PossibleWallPlanesinXplane
                Dim Xreg As New Xregions
                Xreg.X = xMatGrid.Key
                ' GridMerge works on the layer array itself, and the loop below reads the num
                ' values it leaves there.
                GridMatsMergedForm.GridMerge(CType(xMatGrid.Value, MatNum(,)), 1)
                For k = 0 To xMatGrid.Value.GetUpperBound(0)
                    For l = 0 To xMatGrid.Value.GetUpperBound(1)
                        Dim SideMat As MatNum = xMatGrid.Value(k, l)
                        ' Empty cells and num 0 carry no face.
                        If SideMat Is Nothing OrElse SideMat.num = 0 Then Continue For

                        ' All cells in this layer with the same num collapse into one region. Only
                        ' the upper bounds grow, so the rectangle keeps the Y1 and Z1 of the first
                        ' cell seen in k-then-l order.
                        If Xreg.regions.ContainsKey(SideMat.num) Then
                            Dim PtMatEm As PlaneMatEms = Xreg.regions.Item(SideMat.num)

                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            Dim XPln As XPlane = CType(PtMatEm.Pln, XPlane)
                            ' Example: cells (2,3), (2,4) and (3,3) with num -1 give Y1 2, Z1 3
                            ' from the first cell; Z2 grows to 5 and Y2 grows to 4, covering key
                            ' points 2..4 by 3..5.
                            If XPln.Y2 < k + 1 Then XPln.Y2 = k + 1
                            If XPln.Z2 < l + 1 Then XPln.Z2 = l + 1
                            ' Mat, emissivity and two-sidedness end up as those of the last cell
                            ' seen with this num.
                            XPln.IsTwoSided = SideMat.blnBothDirections
                        Else
                            ' A new region starts as a one-cell rectangle in key-point index
                            ' units.
                            Dim XPln As New XPlane
                            XPln.X = xMatGrid.Key
                            XPln.Y1 = k
                            XPln.Y2 = k + 1
                            XPln.Z1 = l
                            XPln.Z2 = l + 1

                            Dim PtMatEm As New PlaneMatEms
                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            PtMatEm.Pln = XPln
                            PtMatEm.Pln.IsTwoSided = SideMat.blnBothDirections
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            Xreg.regions.Add(SideMat.num, PtMatEm)
                        End If
                    Next
                Next

                PossibleWallPlanesinXplaneFinal.Add(xMatGrid.Key, Xreg)
            Next
        End If

        'y directions
        If blnYdir_ = True Then
            ' Y layers are merged the same way; k walks X and l walks Z.
            For Each yMatGrid As KeyValuePair(Of Integer, Array) In PossibleWallPlanesinYplane
                Dim yreg As New Yregions
                yreg.Y = yMatGrid.Key
                GridMatsMergedForm.GridMerge(CType(yMatGrid.Value, MatNum(,)), 1)
                For k = 0 To yMatGrid.Value.GetUpperBound(0)
                    For l = 0 To yMatGrid.Value.GetUpperBound(1)
                        Dim SideMat As MatNum = yMatGrid.Value(k, l)
                        ' Same skip rule for empty cells and num 0.
                        If SideMat Is Nothing OrElse SideMat.num = 0 Then Continue For

                        If yreg.regions.ContainsKey(SideMat.num) Then
                            Dim PtMatEm As PlaneMatEms = yreg.regions.Item(SideMat.num)

                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            Dim yPln As YPlane = CType(PtMatEm.Pln, YPlane)
                            ' Only X2 and Z2 grow; X1 and Z1 stay from the first cell seen.
                            If yPln.X2 < k + 1 Then yPln.X2 = k + 1
                            If yPln.Z2 < l + 1 Then yPln.Z2 = l + 1
                            yPln.IsTwoSided = SideMat.blnBothDirections
                        Else
                            ' New region as a one-cell rectangle in (x, z) index units.
                            Dim yPln As New YPlane
                            yPln.Y = yMatGrid.Key
                            yPln.X1 = k
                            yPln.X2 = k + 1
                            yPln.Z1 = l
                            yPln.Z2 = l + 1

                            Dim PtMatEm As New PlaneMatEms
                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            PtMatEm.Pln = yPln
                            PtMatEm.Pln.IsTwoSided = SideMat.blnBothDirections
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            yreg.regions.Add(SideMat.num, PtMatEm)
                        End If
                    Next
                Next

                PossibleWallPlanesinYplaneFinal.Add(yMatGrid.Key, yreg)
            Next
        End If

        'z directions
        If blnZdir_ = True Then
            ' Z layers: k walks X and l walks Y.
            For Each zMatGrid As KeyValuePair(Of Integer, Array) In PossibleWallPlanesinZplane
                Dim zreg As New Zregions
                zreg.Z = zMatGrid.Key
                GridMatsMergedForm.GridMerge(CType(zMatGrid.Value, MatNum(,)), 1)
                For k = 0 To zMatGrid.Value.GetUpperBound(0)
                    For l = 0 To zMatGrid.Value.GetUpperBound(1)
                        Dim SideMat As MatNum = zMatGrid.Value(k, l)
                        ' Same skip rule for empty cells and num 0.
                        If SideMat Is Nothing OrElse SideMat.num = 0 Then Continue For

                        If zreg.regions.ContainsKey(SideMat.num) Then
                            Dim PtMatEm As PlaneMatEms = zreg.regions.Item(SideMat.num)

                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            Dim zPln As ZPlane = CType(PtMatEm.Pln, ZPlane)
                            ' Only X2 and Y2 grow; X1 and Y1 stay from the first cell seen.
                            If zPln.X2 < k + 1 Then zPln.X2 = k + 1
                            If zPln.Y2 < l + 1 Then zPln.Y2 = l + 1
                            zPln.IsTwoSided = SideMat.blnBothDirections
                        Else
                            ' New region as a one-cell rectangle in (x, y) index units.
                            Dim zPln As New ZPlane
                            zPln.Z = zMatGrid.Key
                            zPln.X1 = k
                            zPln.X2 = k + 1
                            zPln.Y1 = l
                            zPln.Y2 = l + 1

                            Dim PtMatEm As New PlaneMatEms
                            PtMatEm.Pln = zPln
                            PtMatEm.Pln.IsTwoSided = SideMat.blnBothDirections
                            PtMatEm.Mat = SideMat.mat
                            PtMatEm.Emiss = SideMat.mat.Emissivity
                            If SideMat.elt2D IsNot Nothing Then PtMatEm.elt2Ds.Add(SideMat.elt2D)

                            zreg.regions.Add(SideMat.num, PtMatEm)
                        End If
                    Next
                Next

                PossibleWallPlanesinZplaneFinal.Add(zMatGrid.Key, zreg)
            Next
        End If

        ' These lists are created whether or not an axis was scanned, so a disabled axis returns
        ' an empty list.
        outXplanes_ = New List(Of PlaneMatEms)
        outYplanes_ = New List(Of PlaneMatEms)
        outZplanes_ = New List(Of PlaneMatEms)

        'check and clean up the x planes.
        For Each XplaneGrids As KeyValuePair(Of Integer, Xregions) In PossibleWallPlanesinXplaneFinal
            Dim xreg As Xregions = XplaneGrids.Value
            ' The layer index is turned into a coordinate through the X key points.
            Dim currX As Double = EMod.MeshProperties.KeyPntsX(CInt(xreg.X)).XK
            ' Layers outside the box are dropped; a layer exactly on X1_ or X2_ is kept for the
            ' checks below.
            If currX < X1_ OrElse currX > X2_ Then Continue For

            For Each regpts As KeyValuePair(Of Integer, PlaneMatEms) In xreg.regions
                Dim PMat As PlaneMatEms = regpts.Value
                Dim PlaneGrid As XPlane = CType(PMat.Pln, XPlane)

                ' A one-sided plane lying on a box face is dropped unless IncludeBounds_ is set.
                If PlaneGrid.IsTwoSided = False AndAlso (currX <= X1_ OrElse currX >= X2_) AndAlso IncludeBounds_ = False Then Continue For
                Dim NewXPlane As New XPlane
                NewXPlane.X = currX
                ' Y2 and Z2 are k+1 and l+1, so the key-point lists are read one entry past the
                ' last cell of the rectangle.
                NewXPlane.Y1 = EMod.MeshProperties.KeyPntsY(CInt(PlaneGrid.Y1)).XK
                NewXPlane.Y2 = EMod.MeshProperties.KeyPntsY(CInt(PlaneGrid.Y2)).XK
                NewXPlane.Z1 = EMod.MeshProperties.KeyPntsZ(CInt(PlaneGrid.Z1)).XK
                NewXPlane.Z2 = EMod.MeshProperties.KeyPntsZ(CInt(PlaneGrid.Z2)).XK
                ' A two-sided plane on a box face becomes one-sided: it faces Xpos at layer 0 and
                ' Xneg on any other bounding layer.
                If (currX <= X1_ OrElse currX >= X2_) AndAlso PlaneGrid.IsTwoSided = True Then
                    NewXPlane.IsTwoSided = False
                    If PlaneGrid.X = 0 Then
                        NewXPlane.Direction = PlnDirEnum.Xpos
                    Else
                        NewXPlane.Direction = PlnDirEnum.Xneg
                    End If
                Else
                    ' Inside the box, only the cell at the rectangle's X, Y1, Z1 corner and the
                    ' cell below it on X decide the direction of the whole rectangle. Layer 0
                    ' always faces Xneg.
                    NewXPlane.IsTwoSided = PlaneGrid.IsTwoSided
                    If PlaneGrid.X = 0 Then
                        NewXPlane.Direction = PlnDirEnum.Xneg
                    ElseIf MatGrid(CInt(PlaneGrid.X), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1)) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1))) Then
                        NewXPlane.Direction = PlnDirEnum.Xpos
                    ElseIf MatGrid(CInt(PlaneGrid.X) - 1, CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1)) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X) - 1, CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1))) Then
                        ' The positive side is solid and the negative side is fluid or missing, so
                        ' the plane faces Xneg.
                        NewXPlane.Direction = PlnDirEnum.Xneg
                    ElseIf MatGrid(CInt(PlaneGrid.X), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1)).Name = MatGrid(CInt(PlaneGrid.X) - 1, CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z1)).Name Then
                        NewXPlane.Direction = PlnDirEnum.Xpos
                    Else
                        NewXPlane.Direction = PlnDirEnum.Xneg
                    End If
                End If

                ' Clipping to the box happens after the direction is set, so the direction still
                ' reflects the unclipped rectangle's corner cell.
                If NewXPlane.Y1 < Y1_ Then NewXPlane.Y1 = Y1_
                If NewXPlane.Y2 > Y2_ Then NewXPlane.Y2 = Y2_
                If NewXPlane.Z1 < Z1_ Then NewXPlane.Z1 = Z1_
                If NewXPlane.Z2 > Z2_ Then NewXPlane.Z2 = Z2_

                'screen the plane of the mesh for size... but just the first time.
                Dim Xsize As Double = NewXPlane.Y2 - NewXPlane.Y1
                ' Xsize is the Y extent and Ysize is the Z extent. Example: with MinTolerance_
                ' 0.01, a plane spanning Y 0 to 0.005 is dropped.
                Dim Ysize As Double = NewXPlane.Z2 - NewXPlane.Z1
                If Xsize < MinTolerance_ OrElse Ysize < MinTolerance_ Then Continue For  'planes that are too small aren't even worth making into adiabatic walls (since you don't know if they really touch air in the mesh). So, don't even bring it into the mesh creation, first place.

                ' When either extent exceeds MaxTolerance_, the plane is split into pieces. Each
                ' two-sided piece gets its extra PlaneMatEms added ahead of the piece itself, the
                ' reverse of the order in the unsplit branch.
                If blnMaxTolerance_ = True AndAlso (Xsize > MaxTolerance_ OrElse Ysize > MaxTolerance_) Then
                    Dim newlst As List(Of PlaneMatEms) = getXSplitPlanesWtol(NewXPlane, PMat, MaxTolerance_, Xsize, Ysize)
                    For Each m In newlst
                        If m.Pln.IsTwoSided = True Then
                            Dim newplmat2 As New PlaneMatEms(m, True)
                            outXplanes_.Add(newplmat2)
                        End If
                        outXplanes_.Add(m)
                    Next
                Else
                    ' The region's own PlaneMatEms is reused: its Pln is swapped for the
                    ' coordinate plane and the same object is returned, with the extra entry added
                    ' after it.
                    PMat.Pln = NewXPlane
                    outXplanes_.Add(PMat)
                    If PMat.Pln.IsTwoSided = True Then
                        Dim newplmat2 As New PlaneMatEms(PMat, True)
                        outXplanes_.Add(newplmat2)
                    End If
                End If
            Next
        Next

        'check and clean up the Y Planes.
        For Each YplaneGrids As KeyValuePair(Of Integer, Yregions) In PossibleWallPlanesinYplaneFinal
            Dim Yreg As Yregions = YplaneGrids.Value
            ' Y layers follow the same steps with the Y key points giving the layer coordinate.
            Dim currY As Double = EMod.MeshProperties.KeyPntsY(CInt(Yreg.Y)).XK
            If currY < Y1_ OrElse currY > Y2_ Then Continue For

            For Each regpts As KeyValuePair(Of Integer, PlaneMatEms) In Yreg.regions
                Dim PMat As PlaneMatEms = regpts.Value
                Dim PlaneGrid As YPlane = CType(PMat.Pln, YPlane)
                ' One-sided planes on the Y box faces are dropped unless IncludeBounds_ is set.
                If PlaneGrid.IsTwoSided = False AndAlso (currY <= Y1_ OrElse currY >= Y2_) AndAlso IncludeBounds_ = False Then Continue For

                Dim NewYPlane As New YPlane
                NewYPlane.Y = currY
                NewYPlane.X1 = EMod.MeshProperties.KeyPntsX(CInt(PlaneGrid.X1)).XK
                NewYPlane.X2 = EMod.MeshProperties.KeyPntsX(CInt(PlaneGrid.X2)).XK
                NewYPlane.Z1 = EMod.MeshProperties.KeyPntsZ(CInt(PlaneGrid.Z1)).XK
                NewYPlane.Z2 = EMod.MeshProperties.KeyPntsZ(CInt(PlaneGrid.Z2)).XK

                ' Two-sided on a Y box face: made one-sided, facing Ypos at layer 0 and Yneg
                ' otherwise.
                If (currY <= Y1_ OrElse currY >= Y2_) AndAlso PlaneGrid.IsTwoSided = True Then
                    NewYPlane.IsTwoSided = False
                    If PlaneGrid.Y = 0 Then
                        NewYPlane.Direction = PlnDirEnum.Ypos
                    Else
                        NewYPlane.Direction = PlnDirEnum.Yneg
                    End If
                Else
                    NewYPlane.IsTwoSided = PlaneGrid.IsTwoSided  'or it is not on the edge of the solid...
                    If PlaneGrid.Y = 0 Then  'if this is on the solid's boundary...
                        NewYPlane.Direction = PlnDirEnum.Yneg
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y), CInt(PlaneGrid.Z1)) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y), CInt(PlaneGrid.Z1))) Then
                        'if this fact is trying to be on top of Fluid, put on bottom.
                        NewYPlane.Direction = PlnDirEnum.Ypos
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y) - 1, CInt(PlaneGrid.Z1)) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y) - 1, CInt(PlaneGrid.Z1))) Then
                        'if this surface is trying to be on the bottom of fluid, put it on the top.
                        NewYPlane.Direction = PlnDirEnum.Yneg
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y), CInt(PlaneGrid.Z1)).Name = MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y) - 1, CInt(PlaneGrid.Z1)).Name Then
                        '****This check was to prevent getting confused on potential planes around fluid regions (in case fluid interior to solid){treat fluid as temp anyway} - if this surface and surf below are of the same material
                        NewYPlane.Direction = PlnDirEnum.Ypos
                    Else
                        ' Different materials on both sides face Yneg, matching the X pass.
                        NewYPlane.Direction = PlnDirEnum.Yneg
                    End If
                End If

                ' Clip X and Z to the box after the direction is chosen.
                If NewYPlane.X1 < X1_ Then NewYPlane.X1 = X1_
                If NewYPlane.X2 > X2_ Then NewYPlane.X2 = X2_
                If NewYPlane.Z1 < Z1_ Then NewYPlane.Z1 = Z1_
                If NewYPlane.Z2 > Z2_ Then NewYPlane.Z2 = Z2_

                'screen the plane of the mesh for size... but just the first time.
                Dim Xsize As Double = NewYPlane.X2 - NewYPlane.X1
                ' Width is the X extent and height is the Z extent, both tested against
                ' MinTolerance_.
                Dim Zsize As Double = NewYPlane.Z2 - NewYPlane.Z1
                If Xsize < MinTolerance_ OrElse Zsize < MinTolerance_ Then Continue For

                ' Split Y planes put each extra two-sided entry ahead of its piece.
                If blnMaxTolerance_ = True AndAlso (Xsize > MaxTolerance_ OrElse Zsize > MaxTolerance_) Then
                    Dim newlst As List(Of PlaneMatEms) = getYSplitPlanesWtol(NewYPlane, PMat, MaxTolerance_, Xsize, Zsize)
                    For Each m In newlst
                        If m.Pln.IsTwoSided = True Then
                            Dim newplmat2 As New PlaneMatEms(m, True)
                            outYplanes_.Add(newplmat2)
                        End If
                        outYplanes_.Add(m)
                    Next
                Else
                    ' Unsplit: the region object is reused with its coordinate plane, and the
                    ' extra entry goes after it.
                    PMat.Pln = NewYPlane
                    outYplanes_.Add(PMat)
                    If PMat.Pln.IsTwoSided = True Then
                        Dim newplmat2 As New PlaneMatEms(PMat, True)
                        outYplanes_.Add(newplmat2)
                    End If
                End If
            Next
        Next

        'check and clean up the Z Planes.
        For Each ZplaneGrids As KeyValuePair(Of Integer, Zregions) In PossibleWallPlanesinZplaneFinal
            Dim Zreg As Zregions = ZplaneGrids.Value
            ' Z layers follow the same steps with the Z key points giving the layer coordinate.
            Dim currZ As Double = EMod.MeshProperties.KeyPntsZ(CInt(Zreg.Z)).XK
            If currZ < Z1_ OrElse currZ > Z2_ Then Continue For 'don't add planes that are not in the region bounds

            For Each regpts As KeyValuePair(Of Integer, PlaneMatEms) In Zreg.regions
                Dim PMat As PlaneMatEms = regpts.Value
                Dim PlaneGrid As ZPlane = CType(PMat.Pln, ZPlane)
                ' One-sided planes on the Z box faces are dropped unless IncludeBounds_ is set.
                If PlaneGrid.IsTwoSided = False AndAlso (currZ <= Z1_ OrElse currZ >= Z2_) AndAlso IncludeBounds_ = False Then Continue For

                Dim NewZPlane As New ZPlane
                NewZPlane.Z = currZ
                NewZPlane.X1 = EMod.MeshProperties.KeyPntsX(CInt(PlaneGrid.X1)).XK
                NewZPlane.X2 = EMod.MeshProperties.KeyPntsX(CInt(PlaneGrid.X2)).XK
                NewZPlane.Y1 = EMod.MeshProperties.KeyPntsY(CInt(PlaneGrid.Y1)).XK
                NewZPlane.Y2 = EMod.MeshProperties.KeyPntsY(CInt(PlaneGrid.Y2)).XK

                ' Two-sided on a Z box face: made one-sided, facing Zpos at layer 0 and Zneg
                ' otherwise.
                If (currZ <= Z1_ OrElse currZ >= Z2_) AndAlso PlaneGrid.IsTwoSided = True Then
                    NewZPlane.IsTwoSided = False
                    If PlaneGrid.Z = 0 Then
                        NewZPlane.Direction = PlnDirEnum.Zpos
                    Else
                        NewZPlane.Direction = PlnDirEnum.Zneg
                    End If
                Else
                    ' Inside the box, the corner cell at X1, Y1 and the one below it on Z decide
                    ' the direction; layer 0 faces Zneg.
                    NewZPlane.IsTwoSided = PlaneGrid.IsTwoSided
                    If PlaneGrid.Z = 0 Then
                        NewZPlane.Direction = PlnDirEnum.Zneg
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z)) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z))) Then
                        ' A missing or fluid cell on the positive side gives Zpos.
                        NewZPlane.Direction = PlnDirEnum.Zpos
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z) - 1) Is Nothing OrElse MaterialE.isMaterialFluid(MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z) - 1)) Then
                        NewZPlane.Direction = PlnDirEnum.Zneg
                    ElseIf MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z)).Name = MatGrid(CInt(PlaneGrid.X1), CInt(PlaneGrid.Y1), CInt(PlaneGrid.Z) - 1).Name Then
                        'if this surface and surf below are of the same material
                        NewZPlane.Direction = PlnDirEnum.Zpos
                    Else
                        NewZPlane.Direction = PlnDirEnum.Zneg
                    End If
                End If

                ' Clip X and Y to the box after the direction is chosen.
                If NewZPlane.X1 < X1_ Then NewZPlane.X1 = X1_
                If NewZPlane.X2 > X2_ Then NewZPlane.X2 = X2_
                If NewZPlane.Y1 < Y1_ Then NewZPlane.Y1 = Y1_
                If NewZPlane.Y2 > Y2_ Then NewZPlane.Y2 = Y2_

                'screen the plane of the mesh for size... but just the first time.
                Dim xSize As Double = NewZPlane.X2 - NewZPlane.X1
                ' Both extents are tested against MinTolerance_ before any split.
                Dim ySize As Double = NewZPlane.Y2 - NewZPlane.Y1
                If xSize < MinTolerance_ OrElse ySize < MinTolerance_ Then Continue For

                ' Split Z planes put each extra two-sided entry ahead of its piece.
                If blnMaxTolerance_ = True AndAlso ((xSize > MaxTolerance_ OrElse ySize > MaxTolerance_)) Then
                    Dim newlst As List(Of PlaneMatEms) = getZSplitPlanesWtol(NewZPlane, PMat, MaxTolerance_, xSize, ySize)
                    For Each m In newlst
                        If m.Pln.IsTwoSided = True Then
                            Dim newplmat2 As New PlaneMatEms(m, True)
                            outZplanes_.Add(newplmat2)
                        End If
                        outZplanes_.Add(m)
                    Next
                Else
                    ' Unsplit: the region object is reused with its coordinate plane, and the
                    ' extra entry goes after it.
                    PMat.Pln = NewZPlane
                    outZplanes_.Add(PMat)
                    If PMat.Pln.IsTwoSided = True Then
                        Dim newplmat2 As New PlaneMatEms(PMat, True)
                        outZplanes_.Add(newplmat2)
                    End If
                End If
            Next
        Next

        'set pln regions 2D elts
        If s2dInfo.lst2DSolids.Count > 0 Then
            ' Runs on every returned entry, including split pieces and the extra two-sided copies,
            ' and only when 2D solids were found earlier.
            For Each xpln In outXplanes_
                xpln.Set2DBlksFrom2DElts(s2dInfo)
            Next
            For Each ypln In outYplanes_
                ypln.Set2DBlksFrom2DElts(s2dInfo)
            Next
            For Each zpln In outZplanes_
                zpln.Set2DBlksFrom2DElts(s2dInfo)
            Next
        End If
    End Sub

#End Region

End Module
