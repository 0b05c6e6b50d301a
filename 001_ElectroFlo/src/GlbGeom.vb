' Builds and queries grids over the cells formed by the mesh key points: which material fills each
' cell, which block owns it, whether it is shown or hidden, and whether it holds fluid or solid.
' CalcMatGrid, CalcVisibleGrid and CalcBlkGrid each walk the model's ordered blocks and let the
' first block that claims a cell keep it, with cut-out blocks masking cells from later blocks of
' the same solid. CalcFluidGrid or its visible-only variant marks fluid cells,
' CalcGroupedFluidGrid then labels connected fluid regions and merges those touching the model
' boundary into group 1, and CalcSolidGrid turns the result into a solid mask. All grids are
' module-level state, so this call order matters. Solid carries per-solid material, colour,
' temperature limits and extents.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports System.Math
Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

Partial Module GlbGeom

    ''' <summary>
    ''' Material index per cell when the model has fewer than 253 materials, with 255 marking an
    ''' empty cell. Only one of MatGrid8 and MatGrid16 holds data at a time; MatGrid_Init shrinks
    ''' the other to a single element.
    ''' </summary>
    Public MatGrid8(,,) As Byte
    ''' <summary>
    ''' Material index per cell for larger material lists, with 65535 as the empty marker.
    ''' </summary>
    Public MatGrid16(,,) As UShort
    Public MatGrid_(,,) As GlbMat.MaterialE
    ''' <summary>
    ''' Per-cell fluid state, one entry smaller than the material grids on each axis: 0 is not
    ''' fluid, -1 is fluid not yet grouped, and after CalcGroupedFluidGrid a positive group number.
    ''' </summary>
    Public FluidGrid(,,) As Integer
    ''' <summary>
    ''' Holds -1 where a cell counts as solid and 0 otherwise; built by CalcSolidGrid from
    ''' FluidGrid.
    ''' </summary>
    Public SolidGrid(,,) As Integer
    ''' <summary>
    ''' True where the claiming block belongs to a hidden solid; filled by CalcVisibleGrid.
    ''' </summary>
    Public HiddenGrid(,,) As Boolean
    ''' <summary>
    ''' The first non-cut-out block of an included solid covering each cell, or Nothing; filled by
    ''' CalcBlkGrid.
    ''' </summary>
    Public BlockGrid(,,) As GlbBlk.Block
    ''' <summary>
    ''' Subset of blocks used when CalcMatGrid or CalcVisibleGrid is called with
    ''' blnUseBlksForMatGrid True; it must be assigned before such a call.
    ''' </summary>
    Public lstBlksForMatGrid As List(Of GlbBlk.Block)
    ''' <summary>
    ''' Upper bounds of FluidGrid cached by CalcGroupedFluidGrid for the recursive neighbour checks.
    ''' </summary>
    Private FGridxMax As Integer
    Private FGridyMax As Integer
    Private FGridzMax As Integer
    ''' <summary>
    ''' Group association table indexed by group number: entry g holds the group that g has been
    ''' merged into. Entries 0 and 1 are reserved, 1 meaning connected to the model boundary.
    ''' </summary>
    Private GrpAssocs As List(Of Integer)
    Private GrpRegs As Dictionary(Of Integer, List(Of Integer))
    Private checkAdjLocX As Integer
    Private checkAdjLocY As Integer
    Private checkAdjLocZ As Integer
    ''' <summary>
    ''' Scratch list of neighbouring groups to merge, shared by every checkAdjLocations call and
    ''' cleared at the start of each.
    ''' </summary>
    Private lstGrpNums As New List(Of Integer)

    ''' <summary>
    ''' Case-insensitive match against a fixed set of solid type names; a Nothing argument throws
    ''' from ToLower.
    ''' </summary>
    Public Function isSolidTypeName(typeName As String) As Boolean
        Select Case typeName.ToLower()
            Case "cuboid", "enclosure", "prism", "solid_userdefined", "solid_imported", "solid"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Checks the grid that matches the current material count, using the same 253 threshold as
    ''' MatGrid so both agree on which grid is active.
    ''' </summary>
    Public Function MatGridNULL() As Boolean
        If GlbModelE.EMod.Materials_Model.Count < 253 Then
            Return MatGrid8 Is Nothing
        Else
            Return MatGrid16 Is Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the material at cell (x, y, z), or Nothing for an empty cell, building the material
    ''' grid on first use. The 8- or 16-bit grid is chosen from the material count at call time, so
    ''' if materials are added across the 253 boundary after the grid was built, CalcMatGrid has to
    ''' run again before reading.
    ''' </summary>
    Public Function MatGrid(x As Integer, y As Integer, z As Integer) As GlbMat.MaterialE
        Dim matIndex As Integer
        Dim result As GlbMat.MaterialE = Nothing
        If GlbModelE.EMod.Materials_Model.Count < 253 Then
            If MatGrid8 Is Nothing Then
                CalcMatGrid(False)
            End If
            matIndex = MatGrid8(x, y, z)
            If matIndex <> 255 Then
                result = GlbModelE.EMod.Materials_Model(matIndex)
            End If
        Else
            If MatGrid16 Is Nothing Then
                CalcMatGrid(False)
            End If
            matIndex = MatGrid16(x, y, z)
            If matIndex <> 65535 Then
                result = GlbModelE.EMod.Materials_Model(matIndex)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Stores the list position of mat, which must fit the active grid; a material missing from
    ''' Materials_Model gives -1, which CByte and CUShort reject with an OverflowException.
    ''' </summary>
    Public Sub MatGrid_Set(x As Integer, y As Integer, z As Integer, mat As GlbMat.MaterialE)
        If GlbModelE.EMod.Materials_Model.Count < 253 Then
            MatGrid8(x, y, z) = CByte(GlbModelE.EMod.Materials_Model.IndexOf(mat))
            Return
        End If
        MatGrid16(x, y, z) = CUShort(GlbModelE.EMod.Materials_Model.IndexOf(mat))
    End Sub

    ''' <summary>
    ''' Allocates the active grid with upper bounds x, y, z, one entry per key point, and fills it
    ''' with the empty marker because a zero default would read as material 0. The inactive grid
    ''' becomes a single-element array.
    ''' </summary>
    Public Sub MatGrid_Init(x As Integer, y As Integer, z As Integer)
        If GlbModelE.EMod.Materials_Model.Count < 253 Then
            MatGrid8 = New Byte(x, y, z) {}
            For ix As Integer = 0 To x
                For iy As Integer = 0 To y
                    For iz As Integer = 0 To z
                        MatGrid8(ix, iy, iz) = 255
                    Next
                Next
            Next
            MatGrid16 = New UShort(0, 0, 0) {}
            Return
        End If
        MatGrid16 = New UShort(x, y, z) {}
        For ix As Integer = 0 To x
            For iy As Integer = 0 To y
                For iz As Integer = 0 To z
                    MatGrid16(ix, iy, iz) = 65535
                Next
            Next
        Next
        MatGrid8 = New Byte(0, 0, 0) {}
    End Sub

    ''' <summary>
    ''' Upper bound of the active material grid in dimension ind (0 = X, 1 = Y, 2 = Z).
    ''' </summary>
    Public Function MatGridUB(ind As Byte) As Integer
        If GlbModelE.EMod.Materials_Model.Count < 253 Then
            Return MatGrid8.GetUpperBound(ind)
        Else
            Return MatGrid16.GetUpperBound(ind)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the material grid from scratch. Blocks are visited in Blk_Ordered order, and a cell
    ''' takes the material of the first included block that reaches it, because MatGrid_Set only
    ''' runs while the cell is still empty. With blnUseBlksForMatGrid True, only blocks in
    ''' lstBlksForMatGrid take part.
    ''' </summary>
    Public Sub CalcMatGrid(Optional blnUseBlksForMatGrid As Boolean = False)
        Dim cutOutGrid(,,) As Boolean
        Dim inCutOut As Boolean = False
        Dim cutOutSolid As GlbGeom.Solid = Nothing
        Dim ix, iy, iz As Integer
        With GlbModelE.EMod.MeshProperties
            ' On OutOfMemoryException the allocation is retried once after a forced collection and
            ' a one-second pause; a second failure becomes an exception asking the user to reduce
            ' the element count.
            Try
                MatGrid_Init(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1)
            Catch exMem As OutOfMemoryException
                Try
                    GC.Collect()
                    Threading.Thread.Sleep(1000)
                    MatGrid_Init(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1)
                Catch ex As Exception
                    Throw New Exception("Too many elements. Please merge keyplanes and/or split up the model into multiple models")
                End Try
            End Try
            ' Cells carved out by the current run of cut-out blocks; later blocks of the same
            ' solid leave these cells empty.
            cutOutGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
            For Each blk As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                If Not blnUseBlksForMatGrid OrElse lstBlksForMatGrid.Contains(blk) Then
                    ' A cut-out block starts or continues a cut-out run for its solid, and the run
                    ' ends, clearing the mask, at the first following block whose solid has a
                    ' different name. Example: blocks A1 (cut-out), A2 and B1 of solids A, A and
                    ' B: A2 skips the cells marked by A1, while B1 sees an empty mask and may fill
                    ' them.
                    If blk.CutOut Then
                        inCutOut = True
                        cutOutSolid = blk.Solid
                    End If
                    If inCutOut AndAlso cutOutSolid.Name <> blk.Solid.Name Then
                        inCutOut = False
                        cutOutGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
                    End If
                    If blk.Solid.Include() Then
                        ' The loops run from the block's first key index up to one before its
                        ' second, covering the cells between its bounding key planes.
                        For ix = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                            For iy = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                                For iz = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                    If blk.CutOut Then
                                        cutOutGrid(ix, iy, iz) = True
                                    ElseIf ix >= .KeyPntsX.Count OrElse iy >= .KeyPntsY.Count OrElse iz >= .KeyPntsZ.Count Then
                                        GlbDefinition.User.PrintWarn(blk.ToString() & " out of range.")
                                    Else
                                        Try
                                            ' Cells cut out in the current run are skipped; any
                                            ' failure in MatGrid or MatGrid_Set for this cell is
                                            ' reported as a warning and the loop carries on.
                                            If MatGrid(ix, iy, iz) Is Nothing AndAlso (Not inCutOut Or Not cutOutGrid(ix, iy, iz)) Then
                                                MatGrid_Set(ix, iy, iz, blk.Solid.mat())
                                            End If
                                        Catch ex As Exception
                                            GlbDefinition.User.PrintWarn(CStr(ix) & " " & CStr(iy) & " " & CStr(iz) & " for blk " & blk.ToString() & " out of bounds")
                                        End Try
                                    End If
                                Next
                            Next
                        Next
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds HiddenGrid using the same block order and cut-out runs as CalcMatGrid, but here
    ''' cutOutGrid records cells already claimed: the first included block to reach a cell fixes
    ''' whether it is hidden, and a cut-out block clears the claim so later blocks can set the cell
    ''' again. Clearing the mask at the end of a cut-out run also drops all earlier claims.
    ''' </summary>
    Public Sub CalcVisibleGrid(Optional blnUseBlksForMatGrid As Boolean = False)
        Dim cutOutGrid(,,) As Boolean
        Dim inCutOut As Boolean = False
        Dim cutOutSolid As GlbGeom.Solid = Nothing
        Dim ix, iy, iz As Integer
        With GlbModelE.EMod.MeshProperties
            Try
                ' HiddenGrid starts all False, so cells that no block reaches read as visible.
                HiddenGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
            Catch exMem As OutOfMemoryException
                Try
                    GC.Collect()
                    Threading.Thread.Sleep(1000)
                    HiddenGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
                Catch ex As Exception
                    Throw New Exception("Too many elements. Please merge keyplanes and/or split up the model into multiple models")
                End Try
            End Try
            cutOutGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
            For Each blk As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                If Not blnUseBlksForMatGrid OrElse lstBlksForMatGrid.Contains(blk) Then
                    If blk.CutOut Then
                        inCutOut = True
                        cutOutSolid = blk.Solid
                    End If
                    If inCutOut AndAlso cutOutSolid.Name <> blk.Solid.Name Then
                        inCutOut = False
                        cutOutGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
                    End If
                    ' Blocks of included, visible solids claim their unclaimed cells as shown.
                    If blk.Solid.Include() AndAlso Not blk.Solid.Hidden() Then
                        For ix = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                            For iy = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                                For iz = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                    If blk.CutOut Then
                                        cutOutGrid(ix, iy, iz) = False
                                    ElseIf Not cutOutGrid(ix, iy, iz) Then
                                        If ix >= .KeyPntsX.Count OrElse iy >= .KeyPntsY.Count OrElse iz >= .KeyPntsZ.Count Then
                                            GlbDefinition.User.PrintWarn(blk.ToString() & " out of range.")
                                        Else
                                            HiddenGrid(ix, iy, iz) = False
                                            cutOutGrid(ix, iy, iz) = True
                                        End If
                                    End If
                                Next
                            Next
                        Next
                    ElseIf blk.Solid.Include() AndAlso blk.Solid.Hidden() Then
                        ' Blocks of included hidden solids claim their unclaimed cells as hidden,
                        ' with the same cut-out handling.
                        For ix = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                            For iy = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                                For iz = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                    If blk.CutOut Then
                                        cutOutGrid(ix, iy, iz) = False
                                    ElseIf Not cutOutGrid(ix, iy, iz) Then
                                        If ix >= .KeyPntsX.Count OrElse iy >= .KeyPntsY.Count OrElse iz >= .KeyPntsZ.Count Then
                                            GlbDefinition.User.PrintWarn(blk.ToString() & " out of range.")
                                        Else
                                            HiddenGrid(ix, iy, iz) = True
                                            cutOutGrid(ix, iy, iz) = True
                                        End If
                                    End If
                                Next
                            Next
                        Next
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills BlockGrid with the first block in Blk_Ordered that covers each cell. Only included
    ''' solids are considered, and cut-out blocks are skipped entirely, so here they neither claim
    ''' nor clear cells. Cells covered by no such block stay Nothing.
    ''' </summary>
    Public Sub CalcBlkGrid()
        Dim doneGrid(,,) As Boolean
        Dim ix, iy, iz As Integer
        With GlbModelE.EMod.MeshProperties
            Try
                BlockGrid = New GlbBlk.Block(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
            Catch exMem As OutOfMemoryException
                Try
                    GC.Collect()
                    Threading.Thread.Sleep(1000)
                    BlockGrid = New GlbBlk.Block(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
                Catch ex As Exception
                    Throw New Exception("Too many elements. Please merge keyplanes and/or split up the model into multiple models")
                End Try
            End Try
            ' Marks cells already assigned so later blocks cannot overwrite them.
            doneGrid = New Boolean(.KeyPntsX.Count - 1, .KeyPntsY.Count - 1, .KeyPntsZ.Count - 1) {}
            For Each blk As GlbBlk.Block In GlbModelE.EMod.Blk_Ordered
                If blk.Solid.Include() Then
                    For ix = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                        For iy = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                            For iz = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                If Not doneGrid(ix, iy, iz) AndAlso Not blk.CutOut Then
                                    If ix >= .KeyPntsX.Count OrElse iy >= .KeyPntsY.Count OrElse iz >= .KeyPntsZ.Count Then
                                        GlbDefinition.User.PrintWarn(blk.ToString() & " out of range.")
                                    Else
                                        BlockGrid(ix, iy, iz) = blk
                                    End If
                                    doneGrid(ix, iy, iz) = True
                                End If
                            Next
                        Next
                    Next
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sets FluidGrid to -1 for fluid cells and leaves the rest 0, from a freshly built material
    ''' grid. FluidGrid has one entry fewer than the key points per axis because it covers the cells
    ''' between them: 5 X key points give MatGrid indices 0 to 4 and FluidGrid indices 0 to 3.
    ''' </summary>
    Public Sub CalcFluidGrid()
        CalcMatGrid(False)
        With GlbModelE.EMod.MeshProperties
            FluidGrid = New Integer(.KeyPntsX.Count - 2, .KeyPntsY.Count - 2, .KeyPntsZ.Count - 2) {}
        End With
        For ix As Integer = 0 To FluidGrid.GetUpperBound(0)
            For iy As Integer = 0 To FluidGrid.GetUpperBound(1)
                For iz As Integer = 0 To FluidGrid.GetUpperBound(2)
                    If GlbMat.MaterialE.isMaterialFluid(MatGrid(ix, iy, iz)) Then
                        FluidGrid(ix, iy, iz) = -1
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Works like CalcFluidGrid, but cells with no owning block or whose block's solid is hidden
    ''' are also set to -1, so they are treated as fluid; shown cells get -1 only if their material
    ''' is fluid. Both the material and block grids are rebuilt first.
    ''' </summary>
    Public Sub CalcFluidGrid_VisibleOnly()
        CalcMatGrid(False)
        CalcBlkGrid()
        With GlbModelE.EMod.MeshProperties
            FluidGrid = New Integer(.KeyPntsX.Count - 2, .KeyPntsY.Count - 2, .KeyPntsZ.Count - 2) {}
        End With
        For ix As Integer = 0 To FluidGrid.GetUpperBound(0)
            For iy As Integer = 0 To FluidGrid.GetUpperBound(1)
                For iz As Integer = 0 To FluidGrid.GetUpperBound(2)
                    Dim blk As GlbBlk.Block = BlockGrid(ix, iy, iz)
                    If blk IsNot Nothing AndAlso Not blk.Solid.Hidden() Then
                        If GlbMat.MaterialE.isMaterialFluid(MatGrid(ix, iy, iz)) Then
                            FluidGrid(ix, iy, iz) = -1
                        End If
                    Else
                        FluidGrid(ix, iy, iz) = -1
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Labels connected regions of fluid cells. Scanning X, then Y, then Z, a -1 cell on the outer
    ''' layer becomes group 1, and any other -1 cell seeds a new group number from 2 upwards that
    ''' checkAdjLocations floods through its six face neighbours. Groups that touch each other or
    ''' the boundary are merged through GrpAssocs rather than relabelled, so a cell's final region
    ''' is GrpAssocs(FluidGrid(x, y, z)). FluidGrid must first come from CalcFluidGrid or
    ''' CalcFluidGrid_VisibleOnly.
    ''' </summary>
    Public Sub CalcGroupedFluidGrid()
        FGridxMax = FluidGrid.GetUpperBound(0)
        FGridyMax = FluidGrid.GetUpperBound(1)
        FGridzMax = FluidGrid.GetUpperBound(2)
        GrpAssocs = New List(Of Integer)
        ' Entries 0 and 1 map to themselves, and each new group is appended mapping to itself
        ' until a merge changes it.
        GrpAssocs.Add(0)
        GrpAssocs.Add(1)
        Dim grpNum As Integer = 2
        For ix As Integer = 0 To FGridxMax
            For iy As Integer = 0 To FGridyMax
                For iz As Integer = 0 To FGridzMax
                    If FluidGrid(ix, iy, iz) = -1 Then
                        If ix = 0 OrElse iy = 0 OrElse iz = 0 OrElse ix = FGridxMax OrElse iy = FGridyMax OrElse iz = FGridzMax Then
                            FluidGrid(ix, iy, iz) = 1
                        Else
                            ' The new group's entry lands at index grpNum because numbers are
                            ' appended in order.
                            GrpAssocs.Add(grpNum)
                            Dim retry As Boolean = True
                            ' The flood fill stops at depth 1500 with an ArgumentException to keep
                            ' the call stack bounded, and is then restarted from the same seed at
                            ' depth 0. Cells labelled in earlier attempts are not re-entered,
                            ' since only -1 cells are recursed into.
                            While retry
                                Try
                                    checkAdjLocations(ix, iy, iz, grpNum, 0)
                                    retry = False
                                Catch ex As ArgumentException
                                End Try
                            End While
                            grpNum += 1
                        End If
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Labels one fluid cell with grpNum_, merges its group with any differently associated
    ''' neighbouring groups, then recurses into unlabelled fluid neighbours. depth counts the
    ''' recursion levels from the seed.
    ''' </summary>
    Private Sub checkAdjLocations(x_ As Integer, y_ As Integer, z_ As Integer, grpNum_ As Integer, depth As Integer)
        If depth >= 1500 Then
            Throw New ArgumentException("Too deep into recursion")
        End If
        ' lstGrpNums is shared by all recursion levels, so it is filled and fully consumed before
        ' any recursive call below.
        lstGrpNums.Clear()
        Dim xN As Integer = x_ - 1
        ' A neighbour with a positive label belongs to a group; it is queued when its association
        ' differs from the current group's.
        If xN >= 0 AndAlso FluidGrid(xN, y_, z_) > 0 AndAlso GrpAssocs(FluidGrid(xN, y_, z_)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(xN, y_, z_)) Then
            lstGrpNums.Add(FluidGrid(xN, y_, z_))
        End If
        Dim yN As Integer = y_ - 1
        If yN >= 0 AndAlso FluidGrid(x_, yN, z_) > 0 AndAlso GrpAssocs(FluidGrid(x_, yN, z_)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(x_, yN, z_)) Then
            lstGrpNums.Add(FluidGrid(x_, yN, z_))
        End If
        Dim zN As Integer = z_ - 1
        If zN >= 0 AndAlso FluidGrid(x_, y_, zN) > 0 AndAlso GrpAssocs(FluidGrid(x_, y_, zN)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(x_, y_, zN)) Then
            lstGrpNums.Add(FluidGrid(x_, y_, zN))
        End If
        xN = x_ + 1
        If xN <= FGridxMax AndAlso FluidGrid(xN, y_, z_) > 0 AndAlso GrpAssocs(FluidGrid(xN, y_, z_)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(xN, y_, z_)) Then
            lstGrpNums.Add(FluidGrid(xN, y_, z_))
        End If
        yN = y_ + 1
        If yN <= FGridyMax AndAlso FluidGrid(x_, yN, z_) > 0 AndAlso GrpAssocs(FluidGrid(x_, yN, z_)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(x_, yN, z_)) Then
            lstGrpNums.Add(FluidGrid(x_, yN, z_))
        End If
        zN = z_ + 1
        If zN <= FGridzMax AndAlso FluidGrid(x_, y_, zN) > 0 AndAlso GrpAssocs(FluidGrid(x_, y_, zN)) <> GrpAssocs(grpNum_) AndAlso Not lstGrpNums.Contains(FluidGrid(x_, y_, zN)) Then
            lstGrpNums.Add(FluidGrid(x_, y_, zN))
        End If
        ' A cell on the outer layer links its group to the boundary group 1, which covers boundary
        ' cells the outer scan has not reached yet and that are still -1.
        If (x_ = 0 OrElse y_ = 0 OrElse z_ = 0 OrElse x_ = FGridxMax OrElse y_ = FGridyMax OrElse z_ = FGridzMax) AndAlso GrpAssocs(grpNum_) <> 1 AndAlso Not lstGrpNums.Contains(1) Then
            lstGrpNums.Add(1)
        End If
        ' If the neighbour's association is 1, every entry sharing the current association becomes
        ' 1; otherwise every entry sharing the neighbour's association takes the current one.
        ' Example: GrpAssocs = [0,1,2,3] and group 3 touches group 2, so entry 2 becomes 3; if
        ' group 3 then touches group 1, entries 2 and 3 both become 1. cur is reread for each
        ' neighbour so later merges see earlier ones.
        If lstGrpNums.Count > 0 Then
            For Each grp As Integer In lstGrpNums
                Dim assoc As Integer = GrpAssocs(grp)
                Dim cur As Integer = GrpAssocs(grpNum_)
                For k As Integer = 0 To GrpAssocs.Count - 1
                    If assoc = 1 Then
                        If GrpAssocs(k) = cur Then
                            GrpAssocs(k) = 1
                        End If
                    ElseIf GrpAssocs(k) = assoc Then
                        GrpAssocs(k) = cur
                    End If
                Next
            Next
        End If
        ' The cell is labelled before recursing, so neighbours do not revisit it.
        FluidGrid(x_, y_, z_) = grpNum_
        xN = x_ - 1
        If xN >= 0 AndAlso FluidGrid(xN, y_, z_) = -1 Then
            checkAdjLocations(xN, y_, z_, grpNum_, depth + 1)
        End If
        yN = y_ - 1
        If yN >= 0 AndAlso FluidGrid(x_, yN, z_) = -1 Then
            checkAdjLocations(x_, yN, z_, grpNum_, depth + 1)
        End If
        zN = z_ - 1
        If zN >= 0 AndAlso FluidGrid(x_, y_, zN) = -1 Then
            checkAdjLocations(x_, y_, zN, grpNum_, depth + 1)
        End If
        xN = x_ + 1
        If xN <= FGridxMax AndAlso FluidGrid(xN, y_, z_) = -1 Then
            checkAdjLocations(xN, y_, z_, grpNum_, depth + 1)
        End If
        yN = y_ + 1
        If yN <= FGridyMax AndAlso FluidGrid(x_, yN, z_) = -1 Then
            checkAdjLocations(x_, yN, z_, grpNum_, depth + 1)
        End If
        zN = z_ + 1
        If zN <= FGridzMax AndAlso FluidGrid(x_, y_, zN) = -1 Then
            checkAdjLocations(x_, y_, zN, grpNum_, depth + 1)
        End If
    End Sub

    ''' <summary>
    ''' Builds SolidGrid from FluidGrid: non-fluid cells (label 0) become -1. With InternalAir,
    ''' fluid in regions not connected to the boundary (association 2 or more) also becomes -1, so
    ''' enclosed fluid counts as solid; this branch needs the labels and GrpAssocs from
    ''' CalcGroupedFluidGrid, since a -1 label is not a valid GrpAssocs index.
    ''' </summary>
    Public Sub CalcSolidGrid(InternalAir As Boolean)
        SolidGrid = New Integer(FluidGrid.GetUpperBound(0), FluidGrid.GetUpperBound(1), FluidGrid.GetUpperBound(2)) {}
        If InternalAir Then
            For ix As Integer = 0 To FluidGrid.GetUpperBound(0)
                For iy As Integer = 0 To FluidGrid.GetUpperBound(1)
                    For iz As Integer = 0 To FluidGrid.GetUpperBound(2)
                        If FluidGrid(ix, iy, iz) = 0 Then
                            SolidGrid(ix, iy, iz) = -1
                        ElseIf GrpAssocs(FluidGrid(ix, iy, iz)) >= 2 Then
                            SolidGrid(ix, iy, iz) = -1
                        End If
                    Next
                Next
            Next
            Return
        End If
        For ix As Integer = 0 To FluidGrid.GetUpperBound(0)
            For iy As Integer = 0 To FluidGrid.GetUpperBound(1)
                For iz As Integer = 0 To FluidGrid.GetUpperBound(2)
                    If FluidGrid(ix, iy, iz) = 0 Then
                        SolidGrid(ix, iy, iz) = -1
                    End If
                Next
            Next
        Next
    End Sub

    <Serializable()>
    Partial Public Class Solid
        Inherits GlbDefinition.EFlo_Object

        Public MaxBlkID As Integer
        ''' <summary>
        ''' Set by the WarnTemp and CritTemp setters, so an assigned temperature can be told apart
        ''' from the default 0.
        ''' </summary>
        Public isWarnTempSet As Boolean
        Public isCritTempSet As Boolean
        Private _WarnTemp As Single
        Private _CritTemp As Single

        Public Property WarnTemp() As Single
            Get
                Return _WarnTemp
            End Get
            Set(value As Single)
                isWarnTempSet = True
                _WarnTemp = value
            End Set
        End Property

        Public Property CritTemp() As Single
            Get
                Return _CritTemp
            End Get
            Set(value As Single)
                isCritTempSet = True
                _CritTemp = value
            End Set
        End Property

        Public Function mat() As GlbMat.MaterialE
            Return _mat
        End Function

        ''' <summary>
        ''' Assigning a different material recolours every component block and refreshes the 3D
        ''' view, but only while colouring is by material and the solid is included; reassigning the
        ''' same material does nothing.
        ''' </summary>
        Public Sub SetMaterial(mat_ As GlbMat.MaterialE)
            If mat_ IsNot _mat Then
                _mat = mat_
                If GlbDrawE.Color_Type() = formColor.ColorByEnum.Material AndAlso Include() Then
                    For Each blk As GlbBlk.Block In Components.Values
                        blk.SetColor()
                        blk.ColorIn3DWin()
                    Next
                    GlbFormDeclaration.frmDraw3D.OGLControl.RefreshOGL()
                End If
            End If
        End Sub

        Public Function Color() As System.Drawing.Color
            Return _Color
        End Function

        ''' <summary>
        ''' Follows the same pattern as SetMaterial for the solid's colour, recolouring blocks only
        ''' when colouring is by solid and the solid is included.
        ''' </summary>
        Public Sub SetColor(col As System.Drawing.Color)
            If _Color <> col Then
                _Color = col
                If GlbDrawE.Color_Type() = formColor.ColorByEnum.Solid AndAlso Include() Then
                    For Each blk As GlbBlk.Block In Components.Values
                        blk.SetColor()
                        blk.ColorIn3DWin()
                    Next
                End If
            End If
        End Sub

#Region "Functions"

        ''' <summary>
        ''' Starts from the model's last X key value and lowers it to the smallest block X1, so with
        ''' no component blocks it returns LastXkeyVal. The other extents work the same way, with
        ''' the maxima starting from the first key value.
        ''' </summary>
        Public ReadOnly Property Xmin() As Double
            Get
                Xmin = GlbModelE.EMod.LastXkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.X1 < Xmin Then Xmin = blk.X1
                Next
            End Get
        End Property
        Public ReadOnly Property Xmax() As Double
            Get
                Xmax = GlbModelE.EMod.FirstXkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.X2 > Xmax Then Xmax = blk.X2
                Next
            End Get
        End Property
        Public ReadOnly Property Ymin() As Double
            Get
                Ymin = GlbModelE.EMod.LastYkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.Y1 < Ymin Then Ymin = blk.Y1
                Next
            End Get
        End Property
        Public ReadOnly Property Ymax() As Double
            Get
                Ymax = GlbModelE.EMod.FirstYkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.Y2 > Ymax Then Ymax = blk.Y2
                Next
            End Get
        End Property
        Public ReadOnly Property Zmin() As Double
            Get
                Zmin = GlbModelE.EMod.LastZkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.Z1 < Zmin Then Zmin = blk.Z1
                Next
            End Get
        End Property
        Public ReadOnly Property Zmax() As Double
            Get
                Zmax = GlbModelE.EMod.FirstZkeyVal
                For Each blk As GlbBlk.Block In Components.Values
                    If blk.Z2 > Zmax Then Zmax = blk.Z2
                Next
            End Get
        End Property
        ''' <summary>
        ''' Sum of the component blocks' volumes, or 0 with no blocks.
        ''' </summary>
        Public ReadOnly Property getVolume() As Double
            Get
                getVolume = 0
                For Each Blk As GlbBlk.Block In Components.Values
                    getVolume += Blk.getVolume
                Next
            End Get
        End Property


        ''' <summary>
        ''' Position of this solid in the model's solid list.
        ''' </summary>
        Public ReadOnly Property getPriority() As Integer
            Get
                getPriority = GlbModelE.EMod.Solid_IndexOf(Me)
            End Get
        End Property

        Public Function Hidden() As Boolean
            Return _Hidden
        End Function

#End Region
    End Class

End Module
