' Gathers, for the conduction post-processing form, the conducting blocks, the current, wire and
' voltage boundary conditions, the point sources and the electrical nodes that fall in mesh
' conduction regions, and pairs each one with a region number. Each kind of geometry is turned
' into key-point indices. Those indices look up CondGrid, and GrpAssocs maps that value to a
' region number, where zero means no region. Results are appended to caller-owned parallel lists,
' so entries at the same index in blks and blkRnums, in bcs, bcRnums and bcAss, and in nds and
' ndRNums belong together. voltRegs is cleared first and then refilled per voltage BC name, and 3D
' surfaces and specified planar regions are handed to getCndBlksAndBCs_helper together with
' lstRegs.
Partial Public Class formCndPost
    Inherits ControlTemplate

    ''' <summary>
    ''' Fills blks/blkRnums with conducting blocks whose regions are in lstRegs, then
    ''' bcs/bcRnums/bcAss with boundary conditions and point sources, then nds/ndRNums with nodes.
    ''' None of these lists is cleared here, so the caller must pass empty lists unless it wants to
    ''' add to earlier results. nds and ndRNums are passed ByVal, but they are reference types and
    ''' still receive the added items. The passes run in a fixed order (blocks, current BCs, wire
    ''' BCs, voltage BCs, point sources, nodes), and entries in bcs appear in that order.
    ''' </summary>
    Private Sub getCndBlksAndBCs(ByRef blks As List(Of Block), ByRef blkRnums As List(Of Integer), _
                                 ByRef bcs As List(Of BC), ByRef bcRnums As List(Of Integer), ByRef bcAss As List(Of String), _
                                 ByVal lstRegs As List(Of Integer), ByVal nds As List(Of GlbLink.Node), ByVal ndRNums As List(Of Integer))
        'this gets blocks and boundary conditions from cnd.
        Dim regName As String
        Dim I As Integer, J As Integer, K As Integer, L As Integer
        Dim x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer, z1 As Integer, z2 As Integer
        Dim alreadyListed As Boolean
        Dim reg As Integer
        Dim blk As Block
        Dim k2d As Integer
        Dim d0 As Date
        Dim pnt As Point_XYZ
        Dim localX As Integer, localY As Integer, localZ As Integer
        Dim sfrc As Surface, blkC As Block, sld As Solid
        Dim sldEls As List(Of Solid2dElt)
        Dim sldAss As String
        ' voltRegs is emptied on every call, so it only holds names of voltage BCs matched in this
        ' run. A later match for the same name overwrites the earlier one.
        voltRegs.Clear()

        d0 = Now

        ' Holds one byte per key-point cell, sized from the key point count on each axis, and
        ' starts at zero because VB initialises numeric arrays that way. A 1 marks a cell already
        ' claimed by an earlier conducting 3D block in this pass.
        Dim cnd(0 To EMod.MeshProperties.KeyPntsX.Count - 1, _
                0 To EMod.MeshProperties.KeyPntsY.Count - 1, _
                0 To EMod.MeshProperties.KeyPntsZ.Count - 1) As Byte

        ' Blocks are visited in Blk_Ordered order, and cnd is shared across all blocks. A cell
        ' covered by two conducting blocks therefore counts only toward the first block visited,
        ' and the later block gets no region from that cell.
        For Each blk In EMod.Blk_Ordered
            ' Only blocks whose solid's material reports IsElecConductor are considered; every
            ' other block is skipped entirely, 3D or 2D.
            If blk.Solid.mat.IsElecConductor Then
                If blk.direction2D = Direction2DEnum.ThreeD Then
                    ' Each loop runs from the block's low key index to one below its high key
                    ' index, so it visits the cells between key points. For example, a block with
                    ' X key indices 2 and 5 covers cells 2, 3 and 4.
                    For I = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                        For J = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                            For K = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                If cnd(I, J, K) = 0 Then
                                    ' The cell is marked before the region test, so it is claimed
                                    ' even when its region is not in lstRegs. A later block
                                    ' overlapping it will not reconsider it.
                                    cnd(I, J, K) = 1
                                    ' The cell's CondGrid value is mapped through GrpAssocs to a
                                    ' region number, which must then be one of the requested
                                    ' regions in lstRegs.
                                    reg = GrpAssocs(CondGrid(I, J, K))
                                    If lstRegs.Contains(reg) Then
                                        ' blks and blkRnums are parallel lists, and one block may
                                        ' appear several times, once for each distinct region its
                                        ' cells touch. A block seen for the first time is simply
                                        ' appended with this region.
                                        If Not blks.Contains(blk) Then
                                            blks.Add(blk)
                                            blkRnums.Add(reg)
                                        Else
                                            ' alreadyListed is shared by every iteration, so it
                                            ' must be reset before each new search or a True from
                                            ' an earlier cell would block this one.
                                            alreadyListed = False
                                            ' The first occurrence of the block is checked first.
                                            ' If it carries a different region, the remaining
                                            ' occurrences are searched below.
                                            K2d = blks.IndexOf(blk)
                                            If blkRnums(K2d) = reg Then
                                                alreadyListed = True
                                            Else
                                                L = K2d
                                                K2d = blks.IndexOf(blk, L + 1)
                                                ' IndexOf with start index L + 1 steps from one
                                                ' occurrence to the next until it returns -1.
                                                ' Example: blks = [A, B, A] and blkRnums = [3, 5,
                                                ' 7]. For A in region 7, IndexOf(A) gives 0 with
                                                ' region 3, then IndexOf(A, 1) gives 2 with region
                                                ' 7, so nothing is added. For A in region 9,
                                                ' IndexOf(A, 3) returns -1, the loop ends and (A, 9)
                                                ' is appended.
                                                Do While alreadyListed = False AndAlso K2d <> -1
                                                    If blkRnums(K2d) = reg Then
                                                        alreadyListed = True
                                                    Else
                                                        L = K2d
                                                        K2d = blks.IndexOf(blk, L + 1)
                                                    End If
                                                Loop
                                                ' A block/region pair is appended only when no
                                                ' occurrence already holds it, which keeps each pair
                                                ' unique in the two lists.
                                                If alreadyListed = False Then
                                                    blks.Add(blk)
                                                    blkRnums.Add(reg)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next K
                        Next J
                    Next I
                Else 'this is a 2D solid
                    ' For a 2D block the cell grid is not walked and cnd is not touched. The
                    ' block's 2D element list supplies the region instead.
                    sldEls = s2dInfo.GetEltsOfBlock(blk)
                    ' A 2D block with no elements is skipped. Only the first element's cndGrp is
                    ' used, so the block is recorded with that one region even if other elements
                    ' map elsewhere.
                    If sldEls.Count > 0 Then
                        reg = GrpAssocs(sldEls(0).cndGrp)
                        ' As for 3D cells, the region must be in lstRegs before the block is
                        ' listed.
                        If lstRegs.Contains(reg) Then
                            If Not blks.Contains(blk) Then
                                blks.Add(blk)
                                blkRnums.Add(reg)
                            Else
                                alreadyListed = False
                                ' Runs the same occurrence-by-occurrence search as the 3D branch,
                                ' so each 2D block/region pair is listed only once.
                                K2d = blks.IndexOf(blk)
                                If blkRnums(K2d) = reg Then
                                    alreadyListed = True
                                Else
                                    L = K2d
                                    K2d = blks.IndexOf(blk, L + 1)
                                    Do While alreadyListed = False AndAlso K2d <> -1
                                        If blkRnums(K2d) = reg Then
                                            alreadyListed = True
                                        Else
                                            L = K2d
                                            K2d = blks.IndexOf(blk, L + 1)
                                        End If
                                    Loop
                                    If alreadyListed = False Then
                                        blks.Add(blk)
                                        blkRnums.Add(reg)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next

        ' Current BCs are matched next. Each match appends to bcs, bcRnums and bcAss together, so
        ' the three lists stay aligned index by index.
        For Each bcCurr In EMod.BCCurrents_List
            ' Excluded BCs produce no entries. When PlaneSW is 0, geometry comes from the points,
            ' surfaces, blocks or solids the BC refers to; any other value uses the BC's own
            ' X1/Y1/Z1 or key-index box.
            If bcCurr.Include = True Then
                If bcCurr.PlaneSW = 0 Then
                    'this current bc has geometry type that is not plane
                    Select Case bcCurr.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point 'match each of the points that are selected with a region
                            'points may not be defined on a plane
                            'points may just specify a point without a solid
                            'get a list of all points specified and test each one
                            Dim lst As List(Of Point_XYZ) = bcCurr.getAllPoints(True)
                            ' ptOK records whether anything matched, and it gates each fallback
                            ' below. The fallbacks are tried in order (2D surfaces, then 2D
                            ' blocks, then 2D solids), each only when nothing before it matched.
                            Dim ptOK As Boolean = False
                            For Each pnt In lst
                                ' Each coordinate becomes a key-point index on its own axis, and
                                ' the three indices address CondGrid directly.
                                localX = User.getLowerKeyPtIndexOfLocation(pnt.X, EMod.MeshProperties.KeyPntsX)
                                localY = User.getLowerKeyPtIndexOfLocation(pnt.Y, EMod.MeshProperties.KeyPntsY)
                                localZ = User.getLowerKeyPtIndexOfLocation(pnt.Z, EMod.MeshProperties.KeyPntsZ)
                                ' A mapped region of zero means the point lies outside every
                                ' conduction region, and the point is passed over. Unlike the
                                ' block pass, lstRegs is not checked here, so any nonzero region
                                ' is recorded.
                                If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                    'if a region is found that coincides with pt specified then: add the sld and reg
                                    bcs.Add(bcCurr)
                                    bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                                    ' The point label shows CurrentValue, not DefVal.Value, as the value,
                                    ' followed by the current unit name.
                                    bcAss.Add("(X = " & CStr(pnt.X) & ", Y = " & CStr(pnt.Y) & ", Z = " & CStr(pnt.Z) & ") = " & bcCurr.CurrentValue & " " & EMod.CurrentUnit.Name)
                                    ' Setting ptOK here means that one matching point is enough to
                                    ' skip every fallback below.
                                    ptOK = True
                                End If
                            Next
                            If Not ptOK Then
                                'now see if it is defined on a 2D surface
                                For Each sfrc In bcCurr.Surfaces
                                    ' Only surfaces on included solids with 2D blocks count in
                                    ' this fallback; a surface of a 3D block is ignored. There is
                                    ' no Exit For, so every matching 2D surface adds an entry.
                                    If sfrc.Block.Solid.Include Then
                                        If sfrc.Block.direction2D <> Direction2DEnum.ThreeD Then
                                            ' As in the block pass, only the first element of the
                                            ' surface decides its region.
                                            sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                ' reg is an Integer used as a condition, so VB
                                                ' converts it to Boolean: any nonzero region passes,
                                                ' the same as reg <> 0.
                                                If reg Then
                                                    bcs.Add(bcCurr)
                                                    bcRnums.Add(reg)
                                                    ' Labels for surfaces, blocks and solids show the
                                                    ' BC's DefVal.Value, while point labels use
                                                    ' CurrentValue.
                                                    sldAss = sfrc.ToString & " = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D block
                                For Each blkC In bcCurr.Blocks
                                    ' This repeats the surface fallback's test, but the elements
                                    ' come from each 2D block listed on the BC. Every matching
                                    ' block adds an entry.
                                    If blkC.Solid.Include Then
                                        If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                            sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                If reg Then
                                                    bcs.Add(bcCurr)
                                                    bcRnums.Add(reg)
                                                    sldAss = blkC.ToString & " = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D solid
                                For Each sld In bcCurr.Solids
                                    ' Only included solids flagged is2D are searched, and their
                                    ' component blocks are scanned for the first 2D block that has
                                    ' a nonzero region.
                                    If sld.Include AndAlso sld.is2D Then
                                        'look for 2D block
                                        For Each blkC In sld.Components.Values
                                            If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                                sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                                If sldEls.Count > 0 Then
                                                    reg = GrpAssocs(sldEls(0).cndGrp)
                                                    If reg Then
                                                        bcs.Add(bcCurr)
                                                        bcRnums.Add(reg)
                                                        sldAss = blkC.ToString & " = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                        bcAss.Add(sldAss)
                                                        ptOK = True
                                                        ' Exit For leaves only this solid's block loop, so
                                                        ' each solid adds at most one entry, but the other
                                                        ' solids on the BC can still add theirs.
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next blkC
                                    End If
                                Next
                            End If

                        ' Region_2D BCs are handled surface by surface. Surfaces of 3D blocks go
                        ' to the helper with a cell box, and surfaces of 2D blocks are matched
                        ' through their elements.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'for each region in this current bc
                            Dim slist As List(Of Surface) = bcCurr.getAllSurfaces 'make a list of the surfaces of this bc
                            ' getAllSurfaces may include surfaces of solids that are no longer
                            ' included, so each surface is checked before use.
                            For Each sfrc In slist
                                'skip if solid has been deleted
                                If sfrc.Block.Solid.Include Then
                                    If sfrc.Block.direction2D = Direction2DEnum.ThreeD Then
                                        'this is a regular solid
                                        'get x,y, and z cond grid index points on the surface
                                        x1 = sfrc.Block.getX1KeyIndex
                                        ' The box starts as the block's full key-index range. The
                                        ' axis normal to the face is then cut to a single key step
                                        ' on the block's inner side of that face.
                                        x2 = sfrc.Block.getX2KeyIndex
                                        y1 = sfrc.Block.getY1KeyIndex
                                        y2 = sfrc.Block.getY2KeyIndex
                                        z1 = sfrc.Block.getZ1KeyIndex
                                        z2 = sfrc.Block.getZ2KeyIndex
                                        'modify indexes by direction of surface
                                        'to give mesh locations(not including boundary condition)
                                        Select Case sfrc.GetGlobalDirection
                                            ' Example: a block with X key indices 4 and 9. An X1
                                            ' face sets x2 = 5, so the span is 4 to 5, and an X2
                                            ' face sets x1 = 8, so the span is 8 to 9. The other
                                            ' two axes keep the block's full extent.
                                            Case SurfDirEnum.X1
                                                x2 = sfrc.Block.getX1KeyIndex + 1
                                            Case SurfDirEnum.X2
                                                x1 = sfrc.Block.getX2KeyIndex - 1
                                            Case SurfDirEnum.Y1
                                                y2 = sfrc.Block.getY1KeyIndex + 1
                                            Case SurfDirEnum.Y2
                                                y1 = sfrc.Block.getY2KeyIndex - 1
                                            Case SurfDirEnum.Z1
                                                z2 = sfrc.Block.getZ1KeyIndex + 1
                                            Case SurfDirEnum.Z2
                                                z1 = sfrc.Block.getZ2KeyIndex - 1
                                        End Select
                                        'look for a block that contains the current region and has
                                        'the same boundary condition
                                        regName = sfrc.ToString & " = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                        ' regName is the label the helper may add to bcAss, built
                                        ' from the surface text, the default value and the current
                                        ' unit. The helper also receives lstRegs, so region
                                        ' filtering for 3D surfaces is left to it, and it appends
                                        ' to bcs, bcRnums and bcAss itself.
                                        Call getCndBlksAndBCs_helper(bcCurr, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                                    Else
                                        'this is really a 2D solid
                                        'if 2D solid add regions
                                        sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                        ' For a surface of a 2D block the elements supply the
                                        ' region directly. Only the first element is used, and
                                        ' lstRegs is not consulted.
                                        If sldEls.Count > 0 Then
                                            reg = GrpAssocs(sldEls(0).cndGrp)
                                            If reg <> 0 Then
                                                bcs.Add(bcCurr)
                                                bcRnums.Add(reg)
                                                sldAss = sfrc.ToString & " = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                bcAss.Add(sldAss)
                                            End If
                                        End If
                                    End If
                                End If
                            Next sfrc
                    End Select
                Else
                    'this current bc has geometry type that is planar
                    Select Case bcCurr.GeomType
                        ' A planar point BC tests the single location X1/Y1/Z1 instead of a point
                        ' list, so it adds at most one entry and has no fallbacks.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            localX = User.getLowerKeyPtIndexOfLocation(bcCurr.X1, EMod.MeshProperties.KeyPntsX)
                            localY = User.getLowerKeyPtIndexOfLocation(bcCurr.Y1, EMod.MeshProperties.KeyPntsY)
                            localZ = User.getLowerKeyPtIndexOfLocation(bcCurr.Z1, EMod.MeshProperties.KeyPntsZ)
                            If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                'if a region is found that coincides with pt specified then: add the sld and reg
                                bcs.Add(bcCurr)
                                bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                                bcAss.Add("(X = " & CStr(bcCurr.X1) & ", Y = " & CStr(bcCurr.Y1) & ", Z = " & CStr(bcCurr.Z1) & ") = " & bcCurr.CurrentValue & " " & EMod.CurrentUnit.Name)
                            End If
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'this is a regular solid
                            'get x,y, and z cond grid index points on the surface
                            x1 = bcCurr.getX1KeyIndex
                            ' A planar Region_2D uses the key-index box stored on the BC itself
                            ' rather than one taken from a block.
                            x2 = bcCurr.getX2KeyIndex
                            y1 = bcCurr.getY1KeyIndex
                            y2 = bcCurr.getY2KeyIndex
                            z1 = bcCurr.getZ1KeyIndex
                            z2 = bcCurr.getZ2KeyIndex

                            'modify indexes by direction of plane
                            Select Case bcCurr.Direction
                                ' The box is extended one key step toward the side named by
                                ' Direction: a negative direction lowers the low index and a
                                ' positive direction raises the high index. Example: x1 = 3 and x2
                                ' = 8 with Xneg becomes 2 to 8, and with Xpos becomes 3 to 9.
                                Case PlnDirEnum.Xneg
                                    x1 -= 1
                                Case PlnDirEnum.Xpos
                                    x2 += 1
                                Case PlnDirEnum.Yneg
                                    y1 -= 1
                                Case PlnDirEnum.Ypos
                                    y2 += 1
                                Case PlnDirEnum.Zneg
                                    z1 -= 1
                                Case PlnDirEnum.Zpos
                                    z2 += 1
                            End Select

                            'look for a block that contains the current region and has
                            'the same boundary condition
                            regName = "Spec. Region = " & CStr(bcCurr.DefVal.Value) & " " & EMod.CurrentUnit.Name
                            ' A specified planar region has no surface to name, so its label
                            ' starts with the fixed text "Spec. Region" before the value and unit.
                            Call getCndBlksAndBCs_helper(bcCurr, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                    End Select
                End If
            End If
        Next bcCurr

        ' External wires are matched the same way as current BCs. They are stored in bcs alongside
        ' the other BC kinds.
        For Each bcWire In EMod.BCExternalWires_List
            ' A wire is used only when it is included and MakeCurrBC is set; any other wire adds
            ' nothing.
            If bcWire.Include AndAlso bcWire.MakeCurrBC Then
                If bcWire.PlaneSW = 0 Then
                    'this current bc has geometry type that is not plane
                    Select Case bcWire.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point 'match each of the points that are selected with a region
                            'points may not be defined on a plane
                            'points may just specify a point without a solid
                            'get a list of all points specified and test each one
                            Dim ptOK As Boolean = False
                            ' The order and ptOK gating are the same as for current BCs: points
                            ' first, then 2D surfaces, 2D blocks and 2D solids.
                            Dim lst As List(Of Point_XYZ) = bcWire.getAllPoints(True)
                            For Each pnt In lst
                                localX = User.getLowerKeyPtIndexOfLocation(pnt.X, EMod.MeshProperties.KeyPntsX)
                                localY = User.getLowerKeyPtIndexOfLocation(pnt.Y, EMod.MeshProperties.KeyPntsY)
                                localZ = User.getLowerKeyPtIndexOfLocation(pnt.Z, EMod.MeshProperties.KeyPntsZ)
                                If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                    'if a region is found that coincides with pt specified then: add the sld and reg
                                    bcs.Add(bcWire)
                                    bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                                    ' A wire's point label shows bcWire.current with the current
                                    ' unit name.
                                    bcAss.Add("(X = " & CStr(pnt.X) & ", Y = " & CStr(pnt.Y) & ", Z = " & CStr(pnt.Z) & ") = " & bcWire.current & " " & EMod.CurrentUnit.Name)
                                    ptOK = True
                                End If
                            Next
                            ' From here on, wires are matched exactly like current BCs, with
                            ' lstRegs again left unchecked.
                            If Not ptOK Then
                                'now see if it is defined on a 2D surface
                                For Each sfrc In bcWire.Surfaces
                                    If sfrc.Block.Solid.Include Then
                                        If sfrc.Block.direction2D <> Direction2DEnum.ThreeD Then
                                            sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                If reg Then
                                                    bcs.Add(bcWire)
                                                    bcRnums.Add(reg)
                                                    ' In the 2D surface, block and solid fallbacks, wire
                                                    ' labels show DefVal.Value, whereas the point label
                                                    ' and the 3D-surface and planar region labels use
                                                    ' current.
                                                    sldAss = sfrc.ToString & " = " & CStr(bcWire.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D block
                                For Each blkC In bcWire.Blocks
                                    If blkC.Solid.Include Then
                                        If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                            sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                If reg Then
                                                    bcs.Add(bcWire)
                                                    bcRnums.Add(reg)
                                                    sldAss = blkC.ToString & " = " & CStr(bcWire.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D solid
                                For Each sld In bcWire.Solids
                                    ' As for current BCs, Exit For below keeps one entry per 2D
                                    ' solid while letting the other solids on the wire still
                                    ' match.
                                    If sld.Include AndAlso sld.is2D Then
                                        'look for 2D block
                                        For Each blkC In sld.Components.Values
                                            If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                                sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                                If sldEls.Count > 0 Then
                                                    reg = GrpAssocs(sldEls(0).cndGrp)
                                                    If reg Then
                                                        bcs.Add(bcWire)
                                                        bcRnums.Add(reg)
                                                        sldAss = blkC.ToString & " = " & CStr(bcWire.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                        bcAss.Add(sldAss)
                                                        ptOK = True
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next blkC
                                    End If
                                Next
                            End If
                        ' Region_2D wires get the same face narrowing as current BCs before the
                        ' helper call, so the same X1/X2 example applies.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'for each region in this current bc
                            Dim slist As List(Of Surface) = bcWire.getAllSurfaces 'make a list of the surfaces of this bc
                            For Each sfrc In slist
                                'skip if solid has been deleted
                                If sfrc.Block.Solid.Include Then
                                    If sfrc.Block.direction2D = Direction2DEnum.ThreeD Then
                                        'this is a regular solid
                                        'get x,y, and z cond grid index points on the surface
                                        x1 = sfrc.Block.getX1KeyIndex
                                        x2 = sfrc.Block.getX2KeyIndex
                                        y1 = sfrc.Block.getY1KeyIndex
                                        y2 = sfrc.Block.getY2KeyIndex
                                        z1 = sfrc.Block.getZ1KeyIndex
                                        z2 = sfrc.Block.getZ2KeyIndex
                                        'modify indexes by direction of surface
                                        'to give mesh locations(not including boundary condition)
                                        Select Case sfrc.GetGlobalDirection
                                            Case SurfDirEnum.X1
                                                x2 = sfrc.Block.getX1KeyIndex + 1
                                            Case SurfDirEnum.X2
                                                x1 = sfrc.Block.getX2KeyIndex - 1
                                            Case SurfDirEnum.Y1
                                                y2 = sfrc.Block.getY1KeyIndex + 1
                                            Case SurfDirEnum.Y2
                                                y1 = sfrc.Block.getY2KeyIndex - 1
                                            Case SurfDirEnum.Z1
                                                z2 = sfrc.Block.getZ1KeyIndex + 1
                                            Case SurfDirEnum.Z2
                                                z1 = sfrc.Block.getZ2KeyIndex - 1
                                        End Select
                                        'look for a block that contains the current region and has
                                        'the same boundary condition
                                        regName = sfrc.ToString & " = " & CStr(bcWire.current) & " " & EMod.CurrentUnit.Name
                                        ' The label passed to the helper uses bcWire.current and
                                        ' the current unit.
                                        Call getCndBlksAndBCs_helper(bcWire, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                                    Else
                                        'this is really a 2D solid
                                        'if 2D solid add regions
                                        sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                        ' A surface of a 2D block is matched by its first element
                                        ' only, with no lstRegs filter, just as for current BCs.
                                        If sldEls.Count > 0 Then
                                            reg = GrpAssocs(sldEls(0).cndGrp)
                                            If reg <> 0 Then
                                                bcs.Add(bcWire)
                                                bcRnums.Add(reg)
                                                sldAss = sfrc.ToString & " = " & CStr(bcWire.DefVal.Value) & " " & EMod.CurrentUnit.Name
                                                bcAss.Add(sldAss)
                                            End If
                                        End If
                                    End If
                                End If
                            Next sfrc
                    End Select
                Else
                    'this current bc has geometry type that is planar
                    Select Case bcWire.GeomType
                        ' Planar wire points test only X1/Y1/Z1 and add at most one entry.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            localX = User.getLowerKeyPtIndexOfLocation(bcWire.X1, EMod.MeshProperties.KeyPntsX)
                            localY = User.getLowerKeyPtIndexOfLocation(bcWire.Y1, EMod.MeshProperties.KeyPntsY)
                            localZ = User.getLowerKeyPtIndexOfLocation(bcWire.Z1, EMod.MeshProperties.KeyPntsZ)
                            If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                'if a region is found that coincides with pt specified then: add the sld and reg
                                bcs.Add(bcWire)
                                bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                                bcAss.Add("(X = " & CStr(bcWire.X1) & ", Y = " & CStr(bcWire.Y1) & ", Z = " & CStr(bcWire.Z1) & ") = " & bcWire.current & " " & EMod.CurrentUnit.Name)
                            End If
                        ' Planar wire regions use the same Direction offsets as current BCs: a
                        ' negative direction lowers the low index by one and a positive direction
                        ' raises the high index by one.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'this is a regular solid
                            'get x,y, and z cond grid index points on the surface
                            x1 = bcWire.getX1KeyIndex
                            x2 = bcWire.getX2KeyIndex
                            y1 = bcWire.getY1KeyIndex
                            y2 = bcWire.getY2KeyIndex
                            z1 = bcWire.getZ1KeyIndex
                            z2 = bcWire.getZ2KeyIndex

                            'modify indexes by direction of plane
                            Select Case bcWire.Direction
                                Case PlnDirEnum.Xneg
                                    x1 -= 1
                                Case PlnDirEnum.Xpos
                                    x2 += 1
                                Case PlnDirEnum.Yneg
                                    y1 -= 1
                                Case PlnDirEnum.Ypos
                                    y2 += 1
                                Case PlnDirEnum.Zneg
                                    z1 -= 1
                                Case PlnDirEnum.Zpos
                                    z2 += 1
                            End Select

                            'look for a block that contains the current region and has
                            'the same boundary condition
                            regName = "Spec. Region = " & CStr(bcWire.current) & " " & EMod.CurrentUnit.Name
                            ' The fixed "Spec. Region" label shows bcWire.current rather than
                            ' DefVal.Value.
                            Call getCndBlksAndBCs_helper(bcWire, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                    End Select
                End If
            End If
        Next bcWire


        ' Voltage BCs are matched in the same shape as current BCs. In addition, each direct match
        ' records a value under the BC's name in voltRegs, and labels use the voltage unit.
        For Each bcVolt In EMod.BCVoltages_List
            If bcVolt.Include Then
                If bcVolt.PlaneSW = 0 Then
                    'this voltage bc has geometry type that is not plane
                    Select Case bcVolt.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point 'match each of the points that are selected with a region
                            'points may not be defined on a plane
                            'points may just specify a point without a solid
                            'get a list of all points specified and test each one
                            Dim ptOK As Boolean = False
                            ' All points are tested, and each matching point adds its own entry,
                            ' as for current BCs.
                            Dim lst As List(Of Point_XYZ) = bcVolt.getAllPoints(True)
                            For Each pnt In lst
                                localX = User.getLowerKeyPtIndexOfLocation(pnt.X, EMod.MeshProperties.KeyPntsX)
                                localY = User.getLowerKeyPtIndexOfLocation(pnt.Y, EMod.MeshProperties.KeyPntsY)
                                localZ = User.getLowerKeyPtIndexOfLocation(pnt.Z, EMod.MeshProperties.KeyPntsZ)
                                If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                    'if a region is found that coincides with pt specified then: add the sld and reg
                                    bcs.Add(bcVolt)
                                    ' lR keeps the raw CondGrid value. bcRnums receives the mapped
                                    ' region, while voltRegs stores lR itself.
                                    Dim lR As Integer = CondGrid(localX, localY, localZ)
                                    bcRnums.Add(GrpAssocs(lR))
                                    ' The ContainsKey check avoids a duplicate-key error on Add.
                                    ' Each matching point overwrites this name's entry, so after
                                    ' the loop voltRegs holds the cell of the last matching point.
                                    If voltRegs.ContainsKey(bcVolt.Name) Then
                                        voltRegs.Item(bcVolt.Name) = lR
                                    Else
                                        voltRegs.Add(bcVolt.Name, lR)
                                    End If

                                    ' Voltage labels show VoltageValue at points and use the voltage unit
                                    ' name instead of the current unit.
                                    bcAss.Add("(X = " & CStr(pnt.X) & ", Y = " & CStr(pnt.Y) & ", Z = " & CStr(pnt.Z) & ") = " & bcVolt.VoltageValue & " " & EMod.VoltageUnit.Name)
                                    ' ptOK again decides whether the 2D surface, block and solid
                                    ' fallbacks run.
                                    ptOK = True
                                End If
                            Next
                            If Not ptOK Then
                                'now see if it is defined on a 2D surface
                                For Each sfrc In bcVolt.Surfaces
                                    ' Only surfaces of included solids on 2D blocks are considered
                                    ' here, and the first element of each decides its region.
                                    If sfrc.Block.Solid.Include Then
                                        If sfrc.Block.direction2D <> Direction2DEnum.ThreeD Then
                                            sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                If reg Then
                                                    bcs.Add(bcVolt)
                                                    bcRnums.Add(reg)
                                                    sldAss = sfrc.ToString & " = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                    ' Here voltRegs stores the mapped region reg, not a
                                                    ' raw CondGrid value as the point branch does. With
                                                    ' several matching surfaces, the last one wins.
                                                    If voltRegs.ContainsKey(bcVolt.Name) Then
                                                        voltRegs.Item(bcVolt.Name) = reg
                                                    Else
                                                        voltRegs.Add(bcVolt.Name, reg)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D block
                                For Each blkC In bcVolt.Blocks
                                    ' The same 2D block fallback as for current BCs applies, with
                                    ' voltRegs also updated on each match.
                                    If blkC.Solid.Include Then
                                        If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                            sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                            If sldEls.Count > 0 Then
                                                reg = GrpAssocs(sldEls(0).cndGrp)
                                                If reg Then
                                                    bcs.Add(bcVolt)
                                                    bcRnums.Add(reg)
                                                    sldAss = blkC.ToString & " = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                                                    bcAss.Add(sldAss)
                                                    ptOK = True
                                                    ' When several blocks match, voltRegs ends with the
                                                    ' last block's region.
                                                    If voltRegs.ContainsKey(bcVolt.Name) Then
                                                        voltRegs.Item(bcVolt.Name) = reg
                                                    Else
                                                        voltRegs.Add(bcVolt.Name, reg)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If Not ptOK Then
                                'now see if it is defined on a 2D solid
                                For Each sld In bcVolt.Solids
                                    ' Only included 2D solids are searched, and the first 2D
                                    ' component block with a nonzero region is taken.
                                    If sld.Include AndAlso sld.is2D Then
                                        'look for 2D block
                                        For Each blkC In sld.Components.Values
                                            If blkC.direction2D <> Direction2DEnum.ThreeD Then
                                                sldEls = s2dInfo.GetEltsOfBlock(blkC)
                                                If sldEls.Count > 0 Then
                                                    reg = GrpAssocs(sldEls(0).cndGrp)
                                                    If reg Then
                                                        bcs.Add(bcVolt)
                                                        bcRnums.Add(reg)
                                                        sldAss = blkC.ToString & " = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                                                        bcAss.Add(sldAss)
                                                        ptOK = True
                                                        ' voltRegs is written before Exit For, so the
                                                        ' matched block's region is kept for this name
                                                        ' unless a later solid overwrites it.
                                                        If voltRegs.ContainsKey(bcVolt.Name) Then
                                                            voltRegs.Item(bcVolt.Name) = reg
                                                        Else
                                                            voltRegs.Add(bcVolt.Name, reg)
                                                        End If
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        Next blkC
                                    End If
                                Next
                            End If
                        ' Surfaces of 3D blocks go to the helper, and this branch writes nothing
                        ' to voltRegs for them. Surfaces of 2D blocks are matched directly and do
                        ' update voltRegs.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'for each region in this voltage bc
                            Dim slist As List(Of Surface) = bcVolt.getAllSurfaces 'make a list of the surfaces of this bc
                            For Each sfrc In slist
                                'skip if solid has been deleted
                                If sfrc.Block.Solid.Include Then
                                    If sfrc.Block.direction2D = Direction2DEnum.ThreeD Then
                                        'this is a regular solid
                                        'get x,y, and z cond grid index points on the surface
                                        x1 = sfrc.Block.getX1KeyIndex
                                        ' The face narrowing matches the current and wire passes:
                                        ' the axis normal to the face is cut to one key step
                                        ' inside the block.
                                        x2 = sfrc.Block.getX2KeyIndex
                                        y1 = sfrc.Block.getY1KeyIndex
                                        y2 = sfrc.Block.getY2KeyIndex
                                        z1 = sfrc.Block.getZ1KeyIndex
                                        z2 = sfrc.Block.getZ2KeyIndex
                                        'modify indexes by direction of surface
                                        'to give mesh locations(not including boundary condition)
                                        Select Case sfrc.GetGlobalDirection
                                            Case SurfDirEnum.X1
                                                x2 = sfrc.Block.getX1KeyIndex + 1
                                            Case SurfDirEnum.X2
                                                x1 = sfrc.Block.getX2KeyIndex - 1
                                            Case SurfDirEnum.Y1
                                                y2 = sfrc.Block.getY1KeyIndex + 1
                                            Case SurfDirEnum.Y2
                                                y1 = sfrc.Block.getY2KeyIndex - 1
                                            Case SurfDirEnum.Z1
                                                z2 = sfrc.Block.getZ1KeyIndex + 1
                                            Case SurfDirEnum.Z2
                                                z1 = sfrc.Block.getZ2KeyIndex - 1
                                        End Select
                                        'look for a block that contains the current region and has
                                        'the same boundary condition
                                        regName = sfrc.ToString & " = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                                        ' The label passed to the helper uses DefVal.Value and the
                                        ' voltage unit name.
                                        Call getCndBlksAndBCs_helper(bcVolt, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                                    Else
                                        'this is really a 2D solid
                                        'if 2D solid add regions
                                        sldEls = s2dInfo.GetEltsOfSurface(sfrc)
                                        ' Each matching 2D surface writes voltRegs with its mapped
                                        ' region, so the last matching surface in slist decides
                                        ' the stored value.
                                        If sldEls.Count > 0 Then
                                            reg = GrpAssocs(sldEls(0).cndGrp)
                                            If reg <> 0 Then
                                                bcs.Add(bcVolt)
                                                bcRnums.Add(reg)
                                                sldAss = sfrc.ToString & " = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                                                bcAss.Add(sldAss)
                                                If voltRegs.ContainsKey(bcVolt.Name) Then
                                                    voltRegs.Item(bcVolt.Name) = reg
                                                Else
                                                    voltRegs.Add(bcVolt.Name, reg)
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Next sfrc
                    End Select
                Else
                    'this voltage bc has geometry type that is planar
                    Select Case bcVolt.GeomType
                        ' A planar voltage point tests X1/Y1/Z1 only. Like the non-planar point
                        ' branch, it stores the raw CondGrid value lR in voltRegs.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            localX = User.getLowerKeyPtIndexOfLocation(bcVolt.X1, EMod.MeshProperties.KeyPntsX)
                            localY = User.getLowerKeyPtIndexOfLocation(bcVolt.Y1, EMod.MeshProperties.KeyPntsY)
                            localZ = User.getLowerKeyPtIndexOfLocation(bcVolt.Z1, EMod.MeshProperties.KeyPntsZ)
                            If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                'if a region is found that coincides with pt specified then: add the sld and reg
                                bcs.Add(bcVolt)
                                Dim lR As Integer = CondGrid(localX, localY, localZ)
                                bcRnums.Add(GrpAssocs(lR))
                                bcAss.Add("(X = " & CStr(bcVolt.X1) & ", Y = " & CStr(bcVolt.Y1) & ", Z = " & CStr(bcVolt.Z1) & ") = " & bcVolt.VoltageValue & " " & EMod.VoltageUnit.Name)
                                If voltRegs.ContainsKey(bcVolt.Name) Then
                                    voltRegs.Item(bcVolt.Name) = lR
                                Else
                                    voltRegs.Add(bcVolt.Name, lR)
                                End If
                            End If
                        ' A planar voltage region starts from the key-index box stored on the BC.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'this is a regular solid
                            'get x,y, and z cond grid index points on the surface
                            x1 = bcVolt.getX1KeyIndex
                            x2 = bcVolt.getX2KeyIndex
                            y1 = bcVolt.getY1KeyIndex
                            y2 = bcVolt.getY2KeyIndex
                            z1 = bcVolt.getZ1KeyIndex
                            z2 = bcVolt.getZ2KeyIndex

                            'modify indexes by direction of plane
                            Select Case bcVolt.Direction
                                ' For voltage planar regions the offsets run the other way from
                                ' the current and wire passes: a negative direction raises the
                                ' high index and a positive direction lowers the low index.
                                ' Example: x1 = 3 and x2 = 8 with Xneg gives 3 to 9 here, while a
                                ' current BC with Xneg gives 2 to 8.
                                Case PlnDirEnum.Xneg
                                    x2 += 1
                                Case PlnDirEnum.Xpos
                                    x1 -= 1
                                Case PlnDirEnum.Yneg
                                    y2 += 1
                                Case PlnDirEnum.Ypos
                                    y1 -= 1
                                Case PlnDirEnum.Zneg
                                    z2 += 1
                                Case PlnDirEnum.Zpos
                                    z1 -= 1
                            End Select

                            'look for a block that contains the current region and has
                            'the same boundary condition
                            regName = "Spec. Region = " & CStr(bcVolt.DefVal.Value) & " " & EMod.VoltageUnit.Name
                            ' The helper call is the same as for current BCs, with a "Spec.
                            ' Region" label built from DefVal.Value and the voltage unit. This
                            ' branch does not write voltRegs.
                            Call getCndBlksAndBCs_helper(bcVolt, bcs, bcRnums, lstRegs, bcAss, x1, x2, y1, y2, z1, z2, regName)
                    End Select
                End If
            End If
        Next bcVolt


        ' Point sources are matched last among the BC kinds and are stored in bcs alongside them.
        For Each ps As BCPointSource.PointSource In EMod.BCPointSources.Values
            If ps.Include Then
                ' Only current and voltage sources are considered; any other SourceSW value adds
                ' nothing. Voltage sources do not write voltRegs here.
                If ps.SourceSW = BCPointSource.PSrcTypeEnum.Current OrElse _
                    ps.SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then
                    'this current psrc has geometry type that is not plane
                    If ps.PlaneSW = 1 Then
                        'point source without solid
                        Dim x As Double = ps.X1
                        Dim y As Double = ps.Y1
                        Dim z As Double = ps.Z1
                        ' With PlaneSW = 1, the source's own X1/Y1/Z1 is the location and gives at
                        ' most one entry. Otherwise each included block listed on the source
                        ' supplies its own location below.
                        localX = User.getLowerKeyPtIndexOfLocation(x, EMod.MeshProperties.KeyPntsX)
                        localY = User.getLowerKeyPtIndexOfLocation(y, EMod.MeshProperties.KeyPntsY)
                        localZ = User.getLowerKeyPtIndexOfLocation(z, EMod.MeshProperties.KeyPntsZ)
                        ' As with BC points, any nonzero region is accepted and lstRegs is not
                        ' checked.
                        If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                            'if a region is found that coincides with pt specified then: add the sld and reg
                            bcs.Add(ps)
                            bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                            ' Point-source labels end with SourceValue and carry no unit name,
                            ' unlike the BC labels.
                            bcAss.Add("(X = " & CStr(x) & ", Y = " & CStr(y) & ", Z = " & CStr(z) & ") = " & ps.SourceValue)
                        End If
                    Else
                        'point source with solid
                        For Each blkC In ps.Blocks
                            ' Blocks of excluded solids are skipped. One source can add an entry
                            ' for every block whose location falls in a region.
                            If blkC.Solid.Include Then
                                ' x, y and z start at 0 and are filled through getXYZblkValues
                                ' with the source's position on this block.
                                Dim x As Double = 0, y As Double = 0, z As Double = 0
                                ps.getXYZblkValues(blkC, x, y, z)
                                localX = User.getLowerKeyPtIndexOfLocation(x, EMod.MeshProperties.KeyPntsX)
                                localY = User.getLowerKeyPtIndexOfLocation(y, EMod.MeshProperties.KeyPntsY)
                                localZ = User.getLowerKeyPtIndexOfLocation(z, EMod.MeshProperties.KeyPntsZ)
                                ' The same zero-region test as above decides whether this block's
                                ' location adds an entry.
                                If GrpAssocs(CondGrid(localX, localY, localZ)) <> 0 Then
                                    'if a region is found that coincides with pt specified then: add the sld and reg
                                    bcs.Add(ps)
                                    bcRnums.Add(GrpAssocs(CondGrid(localX, localY, localZ)))
                                    bcAss.Add("(X = " & CStr(x) & ", Y = " & CStr(y) & ", Z = " & CStr(z) & ") = " & ps.SourceValue)
                                End If
                            End If
                        Next blkC
                    End If
                End If
            End If
        Next ps

        ' Nodes come last and go into nds and ndRNums rather than bcs, so they have no label
        ' entry.
        For Each nd In EMod.Nodes
            ' A node is kept only when blnSetElectrical is set and nodeCondReg has an entry under
            ' its name. Nodes missing from nodeCondReg are skipped without notice.
            If nd.blnSetElectrical Then
                If nodeCondReg.ContainsKey(nd.Name) Then
                    Dim ndReg As Integer = nodeCondReg.Item(nd.Name)
                    ' The stored value is passed through GrpAssocs, as CondGrid values are
                    ' elsewhere. Unlike the other passes, a zero region is not filtered out here,
                    ' so such a node is still added with region 0.
                    Dim regnum As Integer = GrpAssocs(ndReg)
                    nds.Add(nd)
                    ndRNums.Add(regnum)
                End If
            End If
        Next

    End Sub

End Class
