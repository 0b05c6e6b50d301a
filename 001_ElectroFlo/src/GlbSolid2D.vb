''' <summary>
''' Builds the thin two-dimensional solids of the model, expands them into mesh elements and links
''' those elements to each other. CreateInp2DSolids turns each ordered block whose direction2D is
''' not ThreeD into an inp2DBlock. Each inp2DBlock carries the block's bounding keys, thickness,
''' material, 1-based solid index and solid-to-solid resistance rules. SetEltsAndArrays then creates
''' one Solid2dElt per covered mesh cell and places each element in a lookup array for its
''' orientation, so that overlapping cells keep a single owner; it then renumbers blocks and
''' elements. SetAllEltConnections has to run after that, because it reads those arrays: it first
''' sets resistive element edges, then records each element's touching neighbours and the subset
''' that conducts electrically. The remaining functions map blocks and surfaces back to elements and
''' compute areas and volumes from the mesh coordinate arrays x1fm, x2fm and x3fm.
''' </summary>
Module GlbSolid2D

    ''' <summary>
    ''' Orders inp2DBlock objects by ascending priorityIndex and treats equal priorities as 0, which
    ''' leaves their relative order to the sorting routine. For example, priorities 2 and 5 give -1,
    ''' so the priority-2 block comes first.
    ''' </summary>
    Public Class Solid2DComparer
        Inherits Comparer(Of inp2DBlock)

        Public Overrides Function Compare(ByVal param1 As inp2DBlock, ByVal param2 As inp2DBlock) As Integer
            If param1.priorityIndex < param2.priorityIndex Then
                Return -1
            ElseIf param1.priorityIndex > param2.priorityIndex Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' One thin solid taken from a block. It keeps the six bounding keys, the plane orientation in
    ''' Dir, the scaled thickness, the material, the 1-based solid index SolID and the elements
    ''' created for it by SetElts. BID is its 1-based number among the 2-D solids. SetEltsAndArrays
    ''' finds a cell's owner through sol2dID - 1, so BID must match the solid's position in the
    ''' solids list.
    ''' </summary>
    Public Class inp2DBlock
        Public BID As Integer
        ''' <summary>
        ''' Takes the six bounding keys from a surface instead of from separate key arguments. Apart
        ''' from that it fills the same fields as the key-based constructor, and the element list
        ''' starts empty.
        ''' </summary>
        Public Sub New(ByVal BID_ As Integer, ByVal Temp_ As Single, ByVal ThickSI_ As Single, ByVal Dir_ As Direction2DEnum, ByVal Name_ As String, ByVal surf_ As GlbSurface.Surface, ByVal priorityIndex_ As Integer, mat_ As MaterialE, SolID_ As Integer, blk_ As GlbBlk.Block)
            BID = BID_
            mat = mat_
            TdatSR = Temp_
            ThickSI = ThickSI_
            Dir = Dir_
            Name = Name_
            x1Key = surf_.getX1Key
            x2Key = surf_.getX2Key
            y1Key = surf_.getY1Key
            y2Key = surf_.getY2key
            z1Key = surf_.getZ1key
            z2Key = surf_.getZ2key
            priorityIndex = priorityIndex_
            SolID = SolID_
            blk = blk_
        End Sub
        ''' <summary>
        ''' Key-based constructor; CreateInp2DSolids calls it with the block's own six keys. The
        ''' element list starts empty until SetElts fills it.
        ''' </summary>
        Public Sub New(ByVal BID_ As Integer, ByVal Temp_ As Single, ByVal ThickSI_ As Single, Dir_ As Direction2DEnum, ByVal Name_ As String, x1k As GlbKey.Key, x2k As GlbKey.Key, y1k As GlbKey.Key, y2k As GlbKey.Key, z1k As GlbKey.Key, z2k As GlbKey.Key, priorityIndex_ As Integer, mat_ As MaterialE, SolID_ As Integer, blk_ As GlbBlk.Block)
            BID = BID_
            mat = mat_
            TdatSR = Temp_
            ThickSI = ThickSI_
            Dir = Dir_
            Name = Name_
            x1Key = x1k
            x2Key = x2k
            y1Key = y1k
            y2Key = y2k
            z1Key = z1k
            z2Key = z2k
            Dir = Dir_
            priorityIndex = priorityIndex_
            SolID = SolID_
            blk = blk_
        End Sub
        ''' <summary>
        ''' Returns the 1-based position of the material in the input material list, or 0 when no
        ''' input info exists. A material missing from the list also gives 0, because IndexOf
        ''' returns -1 and one is added to it.
        ''' </summary>
        Public Function getMID() As Integer
            If EMod.inpInfo Is Nothing Then
                Return 0
            End If

            Return EMod.inpInfo.lstInpMaterials.IndexOf(mat) + 1

        End Function

        ''' <summary>
        ''' The source block, under which CreateInp2DSolids stores this solid in dicBlk2DSolid.
        ''' </summary>
        Public blk As GlbBlk.Block
        Public mat As MaterialE
        ''' <summary>
        ''' Model temperature after conversion to SI in CreateInp2DSolids; every solid built there
        ''' gets the same value.
        ''' </summary>
        Public TdatSR As Single
        ''' <summary>
        ''' Thickness already multiplied by EMod.UnitChange; SetElts copies it into each element's
        ''' Thick_SI.
        ''' </summary>
        Public ThickSI As Single
        ''' <summary>
        ''' Axis normal to the solid's plane. It decides which index SetElts keeps fixed and which
        ''' lookup array receives the elements.
        ''' </summary>
        Public Dir As Direction2DEnum



        Public Name As String
        ''' <summary>
        ''' The solid's priority as given to the constructor; Solid2DComparer sorts on it.
        ''' </summary>
        Public priorityIndex As Integer
        ''' <summary>
        ''' Bounding keys. Along each axis, the low key's FirstMeshEltIndex plus one is the first
        ''' cell index and the high key's FirstMeshEltIndex is the last.
        ''' </summary>
        Public x1Key As GlbKey.Key
        Public x2Key As GlbKey.Key
        Public y1Key As GlbKey.Key
        Public y2Key As GlbKey.Key
        Public z1Key As GlbKey.Key
        Public z2Key As GlbKey.Key
        ''' <summary>
        ''' Cells owned by this solid. SetEltsAndArrays removes any cell another solid takes over,
        ''' and empties the list completely for fluid materials.
        ''' </summary>
        Public elts As New List(Of Solid2dElt)
        ''' <summary>
        ''' 1-based index of the block's solid in EMod's solid list. Neighbours compare it to decide
        ''' whether solid-to-solid resistance rules apply at all.
        ''' </summary>
        Public SolID As Integer

        'resistance rules
        Public solResX1 As Boolean
        ''' <summary>
        ''' This flag and the others next to it are per-edge flags copied from a resistance that
        ''' applies to all solids. AddConnectionIfNotNothing reads them only when resToAllSols is
        ''' set on either block and the two blocks belong to different solids.
        ''' </summary>
        Public solResX2 As Boolean
        Public solResY1 As Boolean
        Public solResY2 As Boolean
        Public solResZ1 As Boolean
        Public solResZ2 As Boolean

        ''' <summary>
        ''' 1-based indices of the solids this solid resists, used when resToAllSols is off. An
        ''' electrical link is dropped if either block lists the other's SolID.
        ''' </summary>
        Public lstSolidsResistantTo As New List(Of Integer)
        ''' <summary>
        ''' When several resistances match, this ends up holding the value from the last one. When
        ''' it is True on either side of a link, the per-edge flags are used instead of the index
        ''' lists.
        ''' </summary>
        Public resToAllSols As Boolean = False


        ''' <summary>
        ''' Creates one element per mesh cell the solid covers and appends each element both to the
        ''' shared list and to this solid's elts. NumElts is a counter shared across all solids. It
        ''' is incremented before each element is created, so this solid's IDs continue from the
        ''' previous solid's last ID. A range whose last index is below its first index produces no
        ''' elements.
        ''' </summary>
        Public Sub SetElts(ByRef lstElts As List(Of Solid2dElt), ByRef NumElts As Integer)

            Dim X1k As GlbKey.Key = Me.x1Key
            Dim X2k As GlbKey.Key = Me.x2Key
            Dim Y1k As GlbKey.Key = Me.y1Key
            Dim Y2k As GlbKey.Key = Me.y2Key
            Dim Z1k As GlbKey.Key = Me.z1Key
            Dim Z2k As GlbKey.Key = Me.z2Key

            ' Example: a y1 key with FirstMeshEltIndex 3 and a y2 key with 6 give j from 4 to 6,
            ' which is three cells.
            Dim i1 As Integer = X1k.FirstMeshEltIndex + 1
            Dim i2 As Integer = X2k.FirstMeshEltIndex
            Dim j1 As Integer = Y1k.FirstMeshEltIndex + 1
            Dim j2 As Integer = Y2k.FirstMeshEltIndex
            Dim k1 As Integer = Z1k.FirstMeshEltIndex + 1
            Dim k2 As Integer = Z2k.FirstMeshEltIndex

            Dim dr As Direction2DEnum = Dir

            ' The index along the plane's normal axis is fixed at the low key's FirstMeshEltIndex,
            ' and the two in-plane axes are looped over.
            Select Case dr
                Case Direction2DEnum.TwoDX
                    i2 = i1
                    'i2 should be == i1 for X
                    Dim myix As Integer = i1 - 1
                    For jx = j1 To j2
                        For kx = k1 To k2
                            NumElts += 1
                            ' Each element takes this solid's BID as sol2dID, which is how
                            ' SetEltsAndArrays finds the owner of a cell it overrides.
                            Dim eltx As New Solid2dElt(myix, jx, kx, BID, NumElts, dr, mat, ThickSI, Me)
                            lstElts.Add(eltx)
                            elts.Add(eltx)
                        Next kx
                    Next jx

                Case Direction2DEnum.TwoDY
                    j2 = j1
                    'j2 should be == j1 for y
                    Dim myjy As Integer = j1 - 1
                    For i = i1 To i2
                        For k = k1 To k2
                            NumElts += 1
                            Dim elty As New Solid2dElt(i, myjy, k, BID, NumElts, dr, mat, ThickSI, Me)
                            lstElts.Add(elty)
                            elts.Add(elty)
                        Next k
                    Next i
                Case Direction2DEnum.TwoDZ
                    k2 = k1
                    'k2 should be == k1 for z
                    Dim mykz As Integer = k1 - 1
                    For i = i1 To i2
                        For j = j1 To j2
                            NumElts += 1
                            Dim eltz As New Solid2dElt(i, j, mykz, BID, NumElts, dr, mat, ThickSI, Me)
                            lstElts.Add(eltz)
                            elts.Add(eltz)
                        Next j
                    Next i

            End Select

        End Sub

    End Class

    ''' <summary>
    ''' Holds all 2-D solids and their elements for the model. Elm2DMshX, Elm2DMshY and Elm2DMshZ
    ''' map a position (i, j, k) to the element of that orientation occupying it, or to Nothing. All
    ''' neighbour searches go through these arrays, and the arrays only exist after SetEltsAndArrays
    ''' has run.
    ''' </summary>
    <Serializable()> _
    Public Class Solid2dEltInfo
        ''' <summary>
        ''' Every live element. After SetEltsAndArrays, each element's eltID equals its position in
        ''' this list plus one.
        ''' </summary>
        Public Sol2dsElts As New List(Of Solid2dElt)
        ''' <summary>
        ''' Sized with upper bounds imax, jmax and kmax, so indices 0 through each maximum are
        ''' valid. Each position holds at most one X-oriented element.
        ''' </summary>
        Public Elm2DMshX(,,) As Solid2dElt
        Public Elm2DMshY(,,) As Solid2dElt
        Public Elm2DMshZ(,,) As Solid2dElt
        ''' <summary>
        ''' Counter used while elements are created; SetEltsAndArrays then resets it to the number
        ''' of surviving elements.
        ''' </summary>
        Public NumElts As Integer = 0
        ''' <summary>
        ''' 2-D solids in creation order. After SetEltsAndArrays only solids that still own elements
        ''' remain, numbered 1 to Count.
        ''' </summary>
        Public lst2DSolids As New List(Of inp2DBlock)
        ''' <summary>
        ''' Block-to-solid map filled by CreateInp2DSolids. A solid later dropped for having no
        ''' elements stays in this map with an empty element list.
        ''' </summary>
        Public dicBlk2DSolid As New Dictionary(Of GlbBlk.Block, inp2DBlock)
        ''' <summary>
        ''' Surface-to-solid map. GetEltsOfSurface consults it only when the surface's block has no
        ''' entry in dicBlk2DSolid.
        ''' </summary>
        Public dicSrf2DSolid As New Dictionary(Of GlbSurface.Surface, inp2DBlock)
        ''' <summary>
        ''' One flag per X key point, set True where some 2-D block's plane lies on that key.
        ''' </summary>
        Public Pln2DMeshX() As Boolean
        Public Pln2DMeshY() As Boolean
        Public Pln2DMeshZ() As Boolean


        ''' <summary>
        ''' Builds one inp2DBlock for each ordered block that is not ThreeD and attaches its solid
        ''' resistance rules. The solids list is not cleared first, so every call appends to it.
        ''' BIDs follow the order of EMod.Blk_Ordered and count only the 2-D blocks.
        ''' </summary>
        Public Sub CreateInp2DSolids()
            'here we essentially go through all blocks and create 2-d solids


            Dim TempSI As Single = EMod.ModelVars.Temp
            ' The temperature is converted once here and shared by every solid built in the loop.
            GlbDefinition.User.Convert_Value_To_SI(TempSI, EnumUnitE.Temperature)

            Dim iBlock As Integer = 1 ' start with 1 to make it a fortran index
            'create the initial blocks

            For i As Integer = 0 To EMod.Blk_Ordered.Count - 1
                Dim blk As GlbBlk.Block = EMod.Blk_Ordered(i)
                ' 3-D blocks create no solid and do not advance iBlock, so BIDs stay consecutive.
                If blk.direction2D = Direction2DEnum.ThreeD Then Continue For
                Dim BID As Integer = iBlock
                Dim Temp As Single = TempSI
                ' The thickness is scaled by EMod.UnitChange here. GetTotalVolumeOfElts, by
                ' contrast, uses the unscaled blk.thickness.
                Dim Thick As Single = blk.thickness * EMod.UnitChange
                Dim Name As String = blk.ToString
                ' Starts at 1 and is replaced when the block's direction is one of the three 2-D
                ' values. The Byte is then passed where the constructor expects a Direction2DEnum.
                Dim thisdir As Byte = 1
                ' Solid_IndexOf counts from 0, so one is added to make SolID 1-based, the same
                ' numbering used in lstSolidsResistantTo.
                Dim SolID As Integer = EMod.Solid_IndexOf(blk.Solid) + 1

                Select Case blk.direction2D
                    Case Direction2DEnum.TwoDX
                        thisdir = Direction2DEnum.TwoDX
                    Case Direction2DEnum.TwoDY
                        thisdir = Direction2DEnum.TwoDY
                    Case Direction2DEnum.TwoDZ
                        thisdir = Direction2DEnum.TwoDZ
                End Select


                Dim sd2 As New inp2DBlock(BID, Temp, Thick, thisdir, Name, blk.X1key, blk.X2key, blk.Y1key, blk.Y2key, blk.Z1key, blk.Z2key, blk.Solid.getPriority, blk.Solid.mat, SolID, blk)

                Me.lst2DSolids.Add(sd2)
                ' If a block is met twice, the map keeps only its newest solid while lst2DSolids
                ' keeps both.
                If Me.dicBlk2DSolid.ContainsKey(blk) = True Then
                    Me.dicBlk2DSolid.Remove(blk)
                End If

                Me.dicBlk2DSolid.Add(blk, sd2)


                ' Applies each included, non-conducting solid resistance whose main solid has the
                ' same Name as this block's solid. Matching is by name, so every solid with that
                ' name picks up the rule.
                For Each sr As BCResistSolid.SolidResistance In EMod.BCSolidResistances.Values
                    If sr.Include = False Then Continue For
                    If sr.mat.IsElecConductor Then Continue For

                    If Not sr.solidMain.Name = blk.Solid.Name Then Continue For

                    ' With several matching resistances, resToAllSols and the edge flags keep the
                    ' last resistance's values, while the indices from list-based resistances
                    ' accumulate.
                    sd2.resToAllSols = sr.resistanceToAllSolids
                    If sr.resistanceToAllSolids Then
                        sd2.solResX1 = sr.resistXNeg
                        sd2.solResX2 = sr.resistXPos
                        sd2.solResY1 = sr.resistYNeg
                        sd2.solResY2 = sr.resistYPos
                        sd2.solResZ1 = sr.resistZNeg
                        sd2.solResZ2 = sr.resistZPos
                    Else
                        For Each s As Solid In sr.solids
                            ' Stored 1-based so it can be compared directly with a neighbour's
                            ' SolID.
                            Dim sidNum As Integer = EMod.Solid_IndexOf(s) + 1
                            sd2.lstSolidsResistantTo.Add(sidNum)
                        Next
                    End If
                Next


                iBlock += 1
            Next


        End Sub

        ''' <summary>
        ''' Maps a surface direction to the 2-D orientation normal to that axis; for example, Y1 or
        ''' Y2 gives TwoDY. Any other value falls back to TwoDZ.
        ''' </summary>
        Public Function GetDirFromSurfDir(ByVal dir_ As SurfDirEnum) As Direction2DEnum


            Select Case dir_

                Case SurfDirEnum.X1, SurfDirEnum.X2
                    Return Direction2DEnum.TwoDX

                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                    Return Direction2DEnum.TwoDY

                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                    Return Direction2DEnum.TwoDZ
                Case Else
                    Return Direction2DEnum.TwoDZ

            End Select

        End Function

        ''' <summary>
        ''' Turns the 2-D solids into mesh elements and resolves overlaps. The steps run in this
        ''' order: create each solid's elements, allocate the three lookup arrays, let each solid
        ''' claim its cells, renumber the elements, flag the key planes that carry 2-D blocks, drop
        ''' solids left without elements, and renumber the remaining solids along with their
        ''' elements' sol2dID. This must run before SetAllEltConnections and before any lookup of
        ''' elements by surface or block.
        ''' </summary>
        Public Sub SetEltsAndArrays(ByRef lst2dSolids As List(Of inp2DBlock))

            ' When no mesh exists yet, one is built so that the index limits and coordinate arrays
            ' are available. MeshCreated is then set back to False, so the rest of the model still
            ' treats the mesh as not created.
            If EMod.MeshProperties.MeshCreated = False Then
                EMod.MeshProperties.Create_Mesh(1000000000, 100000000, 100000000, 1, 0)
                EMod.MeshProperties.MeshCreated = False
            End If

            ' Solids are expanded from last to first, so the last solid's elements get the lowest
            ' creation IDs; those IDs are reassigned further down.
            For i As Integer = lst2dSolids.Count - 1 To 0 Step -1
                lst2dSolids(i).SetElts(Me.Sol2dsElts, Me.NumElts)

            Next


            ' VB array bounds are upper indices, so each axis runs from 0 through its maximum
            ' inclusive. The neighbour probes and their index checks rely on these bounds.
            Me.Elm2DMshX = New Solid2dElt(EMod.MeshProperties.imax, EMod.MeshProperties.jmax, EMod.MeshProperties.kmax) {}
            Me.Elm2DMshY = New Solid2dElt(EMod.MeshProperties.imax, EMod.MeshProperties.jmax, EMod.MeshProperties.kmax) {}
            Me.Elm2DMshZ = New Solid2dElt(EMod.MeshProperties.imax, EMod.MeshProperties.jmax, EMod.MeshProperties.kmax) {}

            'Here we go through all solids and set things so solids don't overlap
            For i As Integer = lst2dSolids.Count - 1 To 0 Step -1
                ' Because the loop walks from the end of the list, a solid nearer the front
                ' overwrites cells already claimed by solids nearer the end, so the front solid
                ' wins any overlap. Example: solids 1 and 3 both cover X cell (4,2,5). Solid 3
                ' places its element first; solid 1 then removes that element from solid 3 and
                ' from the global list and takes the cell.
                Dim sld As inp2DBlock = lst2dSolids(i)
                ' A fluid solid empties the cells it covers instead of claiming them. It removes
                ' any solid element already there and removes its own elements as well.
                Dim isFluid As Boolean = MaterialE.isMaterialFluid(sld.mat)

                Select Case sld.Dir
                    Case Direction2DEnum.TwoDX
                        For Each elt As Solid2dElt In sld.elts
                            ' All cells of one solid differ, so any occupant found here belongs to
                            ' another solid, and removing it leaves the list being iterated
                            ' untouched.
                            If Not Me.Elm2DMshX(elt.i, elt.j, elt.k) Is Nothing Then
                                Dim eltToDelete As Solid2dElt = Me.Elm2DMshX(elt.i, elt.j, elt.k)
                                ' Finds the owner at position sol2dID - 1, which holds only while
                                ' each BID still equals its 1-based position as assigned in
                                ' CreateInp2DSolids.
                                lst2dSolids(eltToDelete.sol2dID - 1).elts.Remove(eltToDelete)
                                Me.Sol2dsElts.Remove(eltToDelete)

                            End If
                            If isFluid Then
                                Me.Elm2DMshX(elt.i, elt.j, elt.k) = Nothing
                                Me.Sol2dsElts.Remove(elt)
                            Else
                                Me.Elm2DMshX(elt.i, elt.j, elt.k) = elt
                            End If

                        Next
                    ' Same claim rule as in the X case, applied to the Y lookup array.
                    Case Direction2DEnum.TwoDY
                        For Each elt As Solid2dElt In sld.elts
                            If Not Me.Elm2DMshY(elt.i, elt.j, elt.k) Is Nothing Then
                                Dim eltToDelete As Solid2dElt = Me.Elm2DMshY(elt.i, elt.j, elt.k)
                                lst2dSolids(eltToDelete.sol2dID - 1).elts.Remove(eltToDelete)
                                Me.Sol2dsElts.Remove(eltToDelete)
                            End If


                            If isFluid Then
                                Me.Elm2DMshY(elt.i, elt.j, elt.k) = Nothing
                                Me.Sol2dsElts.Remove(elt)
                            Else
                                Me.Elm2DMshY(elt.i, elt.j, elt.k) = elt

                            End If

                        Next
                    ' Same claim rule, applied to the Z lookup array.
                    Case Direction2DEnum.TwoDZ
                        For Each elt As Solid2dElt In sld.elts
                            If Not Me.Elm2DMshZ(elt.i, elt.j, elt.k) Is Nothing Then
                                Dim eltToDelete As Solid2dElt = Me.Elm2DMshZ(elt.i, elt.j, elt.k)
                                lst2dSolids(eltToDelete.sol2dID - 1).elts.Remove(eltToDelete)
                                Me.Sol2dsElts.Remove(eltToDelete)
                            End If

                            If isFluid Then
                                Me.Elm2DMshZ(elt.i, elt.j, elt.k) = Nothing
                                Me.Sol2dsElts.Remove(elt)
                            Else
                                Me.Elm2DMshZ(elt.i, elt.j, elt.k) = elt
                            End If
                        Next
                End Select
                If isFluid Then
                    ' A fluid solid keeps no elements, so the cleanup step below removes it from
                    ' the list.
                    sld.elts.Clear()
                End If


            Next

            'update the element IDs of all elts
            For iElt As Integer = 0 To Me.Sol2dsElts.Count - 1
                ' IDs become 1 to Count in list order, which closes the gaps left by removed
                ' elements.
                Me.Sol2dsElts(iElt).eltID = iElt + 1
            Next
            ' Replaces the creation counter with the number of surviving elements.
            Me.NumElts = Me.Sol2dsElts.Count

            ' One flag per key point along each axis; ReDim leaves every flag False.
            ReDim Me.Pln2DMeshX(EMod.MeshProperties.KeyPntsX.Count - 1)
            ReDim Me.Pln2DMeshY(EMod.MeshProperties.KeyPntsY.Count - 1)
            ReDim Me.Pln2DMeshZ(EMod.MeshProperties.KeyPntsZ.Count - 1)

            ' Every 2-D block marks the key point of its low key, including blocks whose solid was
            ' fluid or lost all its cells. The key has to be in the key-point list, because
            ' IndexOf returns -1 otherwise.
            For Each blk As GlbBlk.Block In EMod.Blk_Ordered

                Select Case blk.direction2D

                    Case Direction2DEnum.TwoDX
                        ' Assigning 1 to a Boolean element stores True.
                        Me.Pln2DMeshX(EMod.MeshProperties.KeyPntsX.IndexOf(blk.X1key)) = 1
                    Case Direction2DEnum.TwoDY
                        Me.Pln2DMeshY(EMod.MeshProperties.KeyPntsY.IndexOf(blk.Y1key)) = 1
                    Case Direction2DEnum.TwoDZ
                        Me.Pln2DMeshZ(EMod.MeshProperties.KeyPntsZ.IndexOf(blk.Z1key)) = 1
                End Select

            Next


            'now we iterate through and remove from the blocks 
            For i As Integer = lst2dSolids.Count - 1 To 0 Step -1
                ' Looping backwards lets Remove take items out without skipping the one that
                ' follows.
                Dim sd2d As inp2DBlock = lst2dSolids(i)
                If sd2d.elts.Count = 0 Then
                    lst2dSolids.Remove(sd2d)
                End If
            Next

            'reset the numbers of the blocks and the elts
            For i As Integer = 0 To lst2dSolids.Count - 1
                ' Solids are renumbered 1 to Count, and each element's sol2dID follows its solid.
                ' This restores the rule that BID equals the solid's position plus one.
                Dim nB As Integer = i + 1
                lst2dSolids(i).BID = nB
                For Each nElt As Solid2dElt In lst2dSolids(i).elts
                    nElt.sol2dID = nB
                Next

            Next


        End Sub

        ''' <summary>
        ''' Records addElt as a touching neighbour of elt and, unless a resistance blocks it, also
        ''' as an electrical neighbour. eltDir names the edge of elt that touches addElt, and
        ''' addEltDir names the edge of addElt that touches elt. Links are added on elt's side only;
        ''' the reverse link is added when SetAllEltConnections reaches the neighbour and its
        ''' routine probes back toward elt.
        ''' </summary>
        Private Sub AddConnectionIfNotNothing(ByVal elt As Solid2dElt, ByVal addElt As Solid2dElt, ByVal eltDir As SurfDirEnum, ByVal addEltDir As SurfDirEnum)

            If addElt Is Nothing Then Return
            ' The touching link is always recorded for a neighbour that exists, even when the
            ' electrical link is blocked.
            elt.lstConnections.Add(addElt)


            ' First check: the edge flags on either element. These are set by resistance boundary
            ' conditions or by non-conducting neighbours in SetResistancesOf2DElts.
            Dim resThin As Boolean = False

            Select Case eltDir
                Case SurfDirEnum.X1
                    If elt.resX1 Then resThin = True
                Case SurfDirEnum.X2
                    If elt.resX2 Then resThin = True
                Case SurfDirEnum.Y1
                    If elt.resY1 Then resThin = True
                Case SurfDirEnum.Y2
                    If elt.resY2 Then resThin = True
                Case SurfDirEnum.Z1
                    If elt.resZ1 Then resThin = True
                Case SurfDirEnum.Z2
                    If elt.resZ2 Then resThin = True
            End Select

            Select Case addEltDir
                Case SurfDirEnum.X1
                    If addElt.resX1 Then resThin = True
                Case SurfDirEnum.X2
                    If addElt.resX2 Then resThin = True
                Case SurfDirEnum.Y1
                    If addElt.resY1 Then resThin = True
                Case SurfDirEnum.Y2
                    If addElt.resY2 Then resThin = True
                Case SurfDirEnum.Z1
                    If addElt.resZ1 Then resThin = True
                Case SurfDirEnum.Z2
                    If addElt.resZ2 Then resThin = True
            End Select


            If resThin = False Then

                ' Solid-to-solid rules apply only between elements of different solids. Two
                ' elements of the same solid can be separated only by their edge flags.
                If elt.inpBlk.SolID <> addElt.inpBlk.SolID Then
                    'if one block is set for the resist to all solis
                    If elt.inpBlk.resToAllSols OrElse addElt.inpBlk.resToAllSols Then
                        Select Case eltDir
                            Case SurfDirEnum.X1
                                If elt.inpBlk.solResX1 Then resThin = True
                            Case SurfDirEnum.X2
                                If elt.inpBlk.solResX2 Then resThin = True
                            Case SurfDirEnum.Y1
                                If elt.inpBlk.solResY1 Then resThin = True
                            Case SurfDirEnum.Y2
                                If elt.inpBlk.solResY2 Then resThin = True
                            Case SurfDirEnum.Z1
                                If elt.inpBlk.solResZ1 Then resThin = True
                            Case SurfDirEnum.Z2
                                If elt.inpBlk.solResZ2 Then resThin = True
                        End Select

                        Select Case addEltDir
                            Case SurfDirEnum.X1
                                If addElt.inpBlk.solResX1 Then resThin = True
                            Case SurfDirEnum.X2
                                If addElt.inpBlk.solResX2 Then resThin = True
                            Case SurfDirEnum.Y1
                                If addElt.inpBlk.solResY1 Then resThin = True
                            Case SurfDirEnum.Y2
                                If addElt.inpBlk.solResY2 Then resThin = True
                            Case SurfDirEnum.Z1
                                If addElt.inpBlk.solResZ1 Then resThin = True
                            Case SurfDirEnum.Z2
                                If addElt.inpBlk.solResZ2 Then resThin = True
                        End Select

                    Else
                        ' Otherwise the link is blocked when either block lists the other's SolID,
                        ' so a rule on one side is enough.
                        If elt.inpBlk.lstSolidsResistantTo.Contains(addElt.inpBlk.SolID) Then
                            resThin = True
                        ElseIf addElt.inpBlk.lstSolidsResistantTo.Contains(elt.inpBlk.SolID) Then
                            resThin = True
                        End If

                    End If
                End If
            End If

            ' Example: a conducting element with resY2 set never gets an electrical link across
            ' its Y2 edge, but the neighbour there still appears in lstConnections.
            If resThin = False Then
                elt.lstElecConnections.Add(addElt)
            End If

        End Sub

        ''' <summary>
        ''' Marks the touching edge of a conducting neighbour as resistive when elt's solid has a
        ''' lower SolID than the neighbour's. It is called only for non-conducting elements, so a
        ''' non-conductor touching a conductor of a higher-numbered solid cuts that conductor's
        ''' electrical link across the edge. Example: an insulator in solid 2 touching the X1 edge
        ''' of a conductor in solid 5 sets resX1 on the conductor; with the two solid numbers
        ''' swapped, nothing is set.
        ''' </summary>
        Private Sub SetAdjEltResIfNotNothing(ByVal elt As Solid2dElt, ByVal addElt As Solid2dElt, ByVal eltDir As SurfDirEnum, ByVal addEltDir As SurfDirEnum)

            If addElt Is Nothing Then Return
            If Not (addElt.mat.IsElecConductor) Then Return

            If elt.inpBlk.SolID < addElt.inpBlk.SolID Then
                Select Case addEltDir

                    Case SurfDirEnum.X1
                        addElt.resX1 = True
                    Case SurfDirEnum.X2
                        addElt.resX2 = True
                    Case SurfDirEnum.Y1
                        addElt.resY1 = True
                    Case SurfDirEnum.Y2
                        addElt.resY2 = True
                    Case SurfDirEnum.Z1
                        addElt.resZ1 = True
                    Case SurfDirEnum.Z2
                        addElt.resZ2 = True
                End Select

            End If

        End Sub

        ''' <summary>
        ''' Probes every lookup-array position that can touch an X-oriented element and passes each
        ''' element found to AddConnectionIfNotNothing. Y and Z elements at j or j-1 and at k or
        ''' k-1, on either side of the element's i, meet its edges. X elements next to it along j or
        ''' k share an edge with it. The index checks keep every probe inside the 0-to-maximum array
        ''' bounds.
        ''' </summary>
        Private Sub SetEltConnectionsX(ByVal elt As Solid2dElt)

            ' A Y element at the same indices meets this element's high-y edge along its own
            ' high-x edge, hence the Y2 and X2 pair.
            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.X2)
            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.X2)
            ' The low-y and low-z neighbours sit at j-1 or k-1, which exist only when the index is
            ' above zero.
            If elt.j > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.Y2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.X2)
            End If
            If elt.k > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Z2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.X2)
            End If

            ' Position i+1 lies on the far side of this element's plane, where Y and Z elements
            ' meet it with their low-x edge, X1.
            If elt.i < EMod.MeshProperties.imax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i + 1, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.X1)
                If elt.j > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i + 1, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.X1)
                End If
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i + 1, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.X1)
                If elt.k > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i + 1, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.X1)
                End If

            End If
            ' X elements at the next j or k lie in the same plane and share an edge with this one.
            If elt.j < EMod.MeshProperties.jmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j + 1, elt.k), SurfDirEnum.Y2, SurfDirEnum.Y1)
            End If
            If elt.k < EMod.MeshProperties.kmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k + 1), SurfDirEnum.Z2, SurfDirEnum.Z1)
            End If

        End Sub

        ''' <summary>
        ''' Same scheme for an element in a y plane. X elements at i or i-1 and Z elements at k or
        ''' k-1, each at j or j+1, meet its edges, and Y elements next to it along i or k share an
        ''' edge with it.
        ''' </summary>
        Private Sub SetEltConnectionsY(ByVal elt As Solid2dElt)

            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.Y2)
            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.Y2)
            If elt.i > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.Y2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.X2)
            End If
            If elt.k > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Y2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Z2)
            End If

            If elt.i < EMod.MeshProperties.imax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i + 1, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.X1)
            End If
            ' Position j+1 lies beyond this element's plane, where X and Z elements meet it with
            ' their low-y edge, Y1.
            If elt.j < EMod.MeshProperties.jmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j + 1, elt.k), SurfDirEnum.X2, SurfDirEnum.Y1)
                If elt.i > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j + 1, elt.k), SurfDirEnum.X1, SurfDirEnum.Y1)
                End If

                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j + 1, elt.k), SurfDirEnum.Z2, SurfDirEnum.Y1)
                If elt.k > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j + 1, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Y1)
                End If
            End If
            If elt.k < EMod.MeshProperties.kmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k + 1), SurfDirEnum.Z2, SurfDirEnum.Z1)
            End If

        End Sub
        ''' <summary>
        ''' Same scheme for an element in a z plane. X elements at i or i-1 and Y elements at j or
        ''' j-1, each at k or k+1, meet its edges, and Z elements next to it along i or j share an
        ''' edge with it.
        ''' </summary>
        Private Sub SetEltConnectionsZ(ByVal elt As Solid2dElt)
            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.Z2)
            Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.Z2)

            If elt.i > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.Z2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.X2)
            End If
            If elt.j > 0 Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.Z2)
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.Y2)
            End If

            If elt.i < EMod.MeshProperties.imax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i + 1, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.X1)
            End If
            If elt.j < EMod.MeshProperties.jmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j + 1, elt.k), SurfDirEnum.Y2, SurfDirEnum.Y1)
            End If
            If elt.k < EMod.MeshProperties.kmax Then
                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k + 1), SurfDirEnum.X2, SurfDirEnum.Z1)
                If elt.i > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k + 1), SurfDirEnum.X1, SurfDirEnum.Z1)
                End If

                Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k + 1), SurfDirEnum.Y2, SurfDirEnum.Z1)
                If elt.j > 0 Then
                    Me.AddConnectionIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k + 1), SurfDirEnum.Y1, SurfDirEnum.Z1)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Builds every element's neighbour lists and requires the lookup arrays from
        ''' SetEltsAndArrays. Edge resistances are set first because AddConnectionIfNotNothing reads
        ''' them. The lists are appended to and never cleared, so calling this twice adds every link
        ''' again.
        ''' </summary>
        Public Sub SetAllEltConnections()

            SetResistancesOf2DElts()

            For Each elt As Solid2dElt In Me.Sol2dsElts


                Select Case elt.dir
                    Case Direction2DEnum.TwoDX
                        Me.SetEltConnectionsX(elt)
                    Case Direction2DEnum.TwoDY
                        Me.SetEltConnectionsY(elt)
                    Case Direction2DEnum.TwoDZ

                        Me.SetEltConnectionsZ(elt)
                End Select

            Next


        End Sub

        ''' <summary>
        ''' Returns one element of the surface close to its midpoint. The midpoint's in-plane
        ''' indices come from getMeshIJKOfLocation_new on the coordinate arrays, and the first
        ''' element of GetEltsOfSurface with matching indices is taken. A surface lying in the plane
        ''' is matched on two indices; an edge surface is matched on the one index that varies along
        ''' it. The result holds one element or none.
        ''' </summary>
        Public Function GetEltsOfSurfaceCenter(ByVal surf As GlbSurface.Surface) As List(Of Solid2dElt)
            Dim lst As New List(Of Solid2dElt)

            Dim lstElts As List(Of Solid2dElt) = GetEltsOfSurface(surf)
            Dim dir As GlbGeom.SurfDirEnum = surf.GetGlobalDirection

            ' The case is chosen by the block's own direction2D; a value matching none of the
            ' cases leaves only the fallback at the end.
            Select Case surf.Block.direction2D
                Case Direction2DEnum.TwoDX
                    Select Case dir
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            ' The y and z midpoints give the indices to compare with elt.j and
                            ' elt.k.
                            Dim jy As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Y1 + surf.Y2) / 2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                            Dim kz As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Z1 + surf.Z2) / 2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                            For Each elt As Solid2dElt In lstElts
                                If elt.j = jy AndAlso elt.k = kz Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        ' A Y surface of an x-plane solid runs along z only, so only k is
                        ' compared.
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            Dim kz As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Z1 + surf.Z2) / 2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.k = kz Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            Dim jy As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Y1 + surf.Y2) / 2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.j = jy Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next

                    End Select
                Case Direction2DEnum.TwoDY
                    Select Case dir
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Dim kz As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Z1 + surf.Z2) / 2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.k = kz Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            Dim ix As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.X1 + surf.X2) / 2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                            Dim kz As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Z1 + surf.Z2) / 2, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                            For Each elt As Solid2dElt In lstElts
                                If elt.i = ix AndAlso elt.k = kz Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            Dim ix As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.X1 + surf.X2) / 2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.i = ix Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next

                    End Select
                Case Direction2DEnum.TwoDZ
                    Select Case dir
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Dim jy As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Y1 + surf.Y2) / 2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.j = jy Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            Dim ix As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.X1 + surf.X2) / 2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                            For Each elt As Solid2dElt In lstElts
                                If elt.i = ix Then
                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            Dim ix As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.X1 + surf.X2) / 2, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                            Dim jy As Integer = GlbDefinition.User.getMeshIJKOfLocation_new((surf.Y1 + surf.Y2) / 2, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)


                            For Each elt As Solid2dElt In lstElts
                                If elt.i = ix AndAlso elt.j = jy Then


                                    lst.Add(elt)
                                    Exit For
                                End If
                            Next

                    End Select

            End Select

            ' Fallback: when no element sits at the computed indices, the solid's first element
            ' for that surface is returned.
            If lst.Count = 0 AndAlso lstElts.Count > 0 Then
                lst.Add(lstElts(0))
            End If

            Return lst
        End Function


        ''' <summary>
        ''' Returns the elements lying on a surface of a 2-D solid. The solid is looked up first by
        ''' the surface's block, then by the surface itself; if neither is found, or the direction
        ''' is not handled, the list is empty. A surface parallel to the plane gets all of the
        ''' solid's elements. A surface normal to an in-plane axis gets only the first or last row
        ''' of cells along that axis.
        ''' </summary>
        Public Function GetEltsOfSurface(ByVal surf As GlbSurface.Surface) As List(Of Solid2dElt)

            Dim lst As New List(Of Solid2dElt)

            Dim inp2d As inp2DBlock = Nothing

            If dicBlk2DSolid.ContainsKey(surf.Block) Then
                inp2d = dicBlk2DSolid(surf.Block)
            ElseIf dicSrf2DSolid.ContainsKey(surf) Then
                inp2d = dicSrf2DSolid(surf)
            End If

            If inp2d Is Nothing = False Then
                Dim dir As SurfDirEnum = surf.GetGlobalDirection

                Select Case inp2d.Dir
                    Case Direction2DEnum.TwoDX
                        Select Case dir
                            Case SurfDirEnum.X1, SurfDirEnum.X2
                                For Each elt As Solid2dElt In inp2d.elts
                                    lst.Add(elt)

                                Next

                            ' Low edge: the first row, at index FirstMeshEltIndex + 1 as in
                            ' SetElts. For example, a y1 key index of 3 selects j = 4.
                            Case SurfDirEnum.Y1
                                Dim index As Integer = inp2d.y1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.j = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            ' High edge: the last row, at the high key's FirstMeshEltIndex itself.
                            ' For example, a y2 key index of 6 selects j = 6.
                            Case SurfDirEnum.Y2
                                Dim index As Integer = inp2d.y2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.j = index Then
                                        lst.Add(elt)

                                    End If
                                Next

                            Case SurfDirEnum.Z1
                                Dim index As Integer = inp2d.z1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.k = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Z2
                                Dim index As Integer = inp2d.z2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.k = index Then
                                        lst.Add(elt)

                                    End If
                                Next

                        End Select

                    ' Same rule for a y-plane solid: X and Z surfaces select an edge row, and Y
                    ' surfaces take every element.
                    Case Direction2DEnum.TwoDY
                        Select Case dir
                            Case SurfDirEnum.X1

                                Dim index As Integer = inp2d.x1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.i = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.X2
                                Dim index As Integer = inp2d.x2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.i = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                For Each elt As Solid2dElt In inp2d.elts
                                    lst.Add(elt)

                                Next
                            Case SurfDirEnum.Z1
                                Dim index As Integer = inp2d.z1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.k = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Z2
                                Dim index As Integer = inp2d.z2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.k = index Then
                                        lst.Add(elt)

                                    End If
                                Next

                        End Select
                    ' Same rule for a z-plane solid: X and Y surfaces select an edge row, and Z
                    ' surfaces take every element.
                    Case Direction2DEnum.TwoDZ
                        Select Case dir
                            Case SurfDirEnum.X1

                                Dim index As Integer = inp2d.x1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.i = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.X2
                                Dim index As Integer = inp2d.x2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.i = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Y1
                                Dim index As Integer = inp2d.y1Key.FirstMeshEltIndex + 1
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.j = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Y2
                                Dim index As Integer = inp2d.y2Key.FirstMeshEltIndex
                                For Each elt As Solid2dElt In inp2d.elts
                                    If elt.j = index Then
                                        lst.Add(elt)

                                    End If
                                Next
                            Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                For Each elt As Solid2dElt In inp2d.elts
                                    lst.Add(elt)
                                Next

                        End Select

                End Select

            End If

            Return lst

        End Function

        ''' <summary>
        ''' Returns a list holding the block's first element in its elts order, or an empty list
        ''' when the block has no elements or no 2-D solid.
        ''' </summary>
        Public Function GetEltsOfBlockCenter(ByVal blk As GlbBlk.Block) As List(Of Solid2dElt)

            Dim lst As New List(Of Solid2dElt)
            Dim lstElts As List(Of Solid2dElt) = GetEltsOfBlock(blk)
            If lstElts.Count > 0 Then
                lst.Add(lstElts(0))
            End If

            Return lst
        End Function

        ''' <summary>
        ''' Copies the solid's elements into a new list, so a caller can change the result without
        ''' changing the solid. An unknown block gives an empty list.
        ''' </summary>
        Public Function GetEltsOfBlock(ByVal blk As GlbBlk.Block) As List(Of Solid2dElt)
            Dim lst As New List(Of Solid2dElt)

            Dim inp2d As inp2DBlock = Nothing

            If dicBlk2DSolid.ContainsKey(blk) Then
                inp2d = dicBlk2DSolid(blk)
            End If

            If inp2d Is Nothing = False Then

                For Each elt As Solid2dElt In inp2d.elts
                    lst.Add(elt)
                Next

            End If

            Return lst
        End Function
        ''' <summary>
        ''' Sums the in-plane cell areas of the given elements and multiplies the total once by the
        ''' block's unscaled thickness. The axes are chosen from the block's direction2D, not from
        ''' each element's dir. Example for TwoDZ: two cells of 0.1 by 0.2 sum to 0.04, and a
        ''' thickness of 0.5 gives 0.02.
        ''' </summary>
        Public Function GetTotalVolumeOfElts(ByVal elts As List(Of Solid2dElt), ByVal blk As GlbBlk.Block) As Double

            Dim VolX As Double = 0
            Dim thickness As Double = blk.thickness

            Select Case blk.direction2D
                Case Direction2DEnum.TwoDX

                    For Each elt As Solid2dElt In elts

                        ' A cell's width is the difference between entries j and j-1 of the
                        ' coordinate array, so an index of 0 would read entry -1.
                        Dim my1 As Double = EMod.MeshProperties.x2fm(elt.j - 1)
                        Dim my2 As Double = EMod.MeshProperties.x2fm(elt.j)
                        Dim mz1 As Double = EMod.MeshProperties.x3fm(elt.k - 1)
                        Dim mz2 As Double = EMod.MeshProperties.x3fm(elt.k)

                        VolX = VolX + (my2 - my1) * (mz2 - mz1)

                    Next
                Case Direction2DEnum.TwoDY

                    For Each elt As Solid2dElt In elts
                        Dim mx1 As Double = EMod.MeshProperties.x1fm(elt.i - 1)
                        Dim mx2 As Double = EMod.MeshProperties.x1fm(elt.i)
                        Dim mz1 As Double = EMod.MeshProperties.x3fm(elt.k - 1)
                        Dim mz2 As Double = EMod.MeshProperties.x3fm(elt.k)

                        VolX = VolX + (mx2 - mx1) * (mz2 - mz1)

                    Next
                Case Direction2DEnum.TwoDZ

                    For Each elt As Solid2dElt In elts
                        Dim mx1 As Double = EMod.MeshProperties.x1fm(elt.i - 1)
                        Dim mx2 As Double = EMod.MeshProperties.x1fm(elt.i)
                        Dim my1 As Double = EMod.MeshProperties.x2fm(elt.j - 1)
                        Dim my2 As Double = EMod.MeshProperties.x2fm(elt.j)

                        VolX = VolX + (mx2 - mx1) * (my2 - my1)

                    Next

            End Select

            Return thickness * VolX

        End Function

        ''' <summary>
        ''' Sets, in two passes, the per-edge resistance flags that AddConnectionIfNotNothing reads.
        ''' First pass: a resistance boundary condition acts only if it is included, electrical
        ''' solving is on, ThermElecSW is 1, PlaneSW is 0 and its SI area resistance is above 1000.
        ''' Such a condition flags, on every element of each of its surfaces, the edge matching that
        ''' surface's global direction. Second pass: each non-conducting element marks the touching
        ''' edges of conducting neighbours from higher-numbered solids.
        ''' </summary>
        Public Sub SetResistancesOf2DElts()
            For Each bc As BCResist.Resistance In EMod.BCResistances.Values
                If bc.Include = False Then Continue For

                If EMod.ModelVars.swElect = True Then
                    If bc.ThermElecSW = 1 Then

                        Dim res As Single = bc.Resist
                        ' The resistance is converted to SI before the threshold test, so a
                        ' converted value of 1000 or less sets no flag.
                        GlbDefinition.User.Convert_Value_To_SI(res, EnumUnitE.Area_Elec_Resist)
                        If res > 1000 Then
                            If bc.PlaneSW = 0 Then

                                For Each srf As GlbSurface.Surface In bc.TSurfaces
                                    ' Surfaces whose block's solid is excluded set no flags.
                                    If srf.Block.Solid.Include = False Then Continue For
                                    ' direction2D is converted to Boolean here, so any non-zero
                                    ' direction value passes the test.
                                    If srf.Block.direction2D Then
                                        ' For an edge surface only the first or last row of cells
                                        ' gets the flag; for a surface parallel to the plane,
                                        ' every element does.
                                        Dim lstElts As List(Of Solid2dElt) = GetEltsOfSurface(srf)
                                        Dim dir As SurfDirEnum = srf.GetGlobalDirection
                                        Select Case dir
                                            Case SurfDirEnum.X1
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resX1 = True
                                                Next
                                            Case SurfDirEnum.X2
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resX2 = True
                                                Next
                                            Case SurfDirEnum.Y1
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resY1 = True
                                                Next
                                            Case SurfDirEnum.Y2
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resY2 = True
                                                Next
                                            Case SurfDirEnum.Z1
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resZ1 = True
                                                Next
                                            Case SurfDirEnum.Z2
                                                For Each elt As Solid2dElt In lstElts
                                                    elt.resZ2 = True
                                                Next
                                        End Select
                                    End If

                                Next
                            End If
                        End If

                    End If
                End If
            Next

            ' Second pass over all live elements. Conductors are skipped because only
            ' non-conductors mark their neighbours.
            For Each elt As Solid2dElt In Me.Sol2dsElts

                If elt.mat.IsElecConductor Then Continue For

                Select Case elt.dir
                    Case Direction2DEnum.TwoDX

                        ' Only neighbours of the other two orientations are visited, at the same
                        ' offsets SetEltConnectionsX uses; neighbours in the same plane are never
                        ' marked.
                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.X2)
                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.X2)

                        'for the -s
                        If elt.j > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.X2)
                        End If
                        If elt.k > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.X2)
                        End If

                        'for the +s
                        If elt.i < EMod.MeshProperties.imax Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i + 1, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.X1)
                            If elt.j > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i + 1, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.X1)
                            End If

                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i + 1, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.X1)
                            If elt.k > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i + 1, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.X1)
                            End If
                        End If

                    ' Same marking for a y-plane element, covering X and Z neighbours on both
                    ' sides of its plane.
                    Case Direction2DEnum.TwoDY
                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.Y2)
                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k), SurfDirEnum.Z2, SurfDirEnum.Y2)

                        If elt.i > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.Y2)
                        End If
                        If elt.k > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Y2)
                        End If

                        'for the +s
                        If elt.j < EMod.MeshProperties.jmax Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j + 1, elt.k), SurfDirEnum.X2, SurfDirEnum.Y1)
                            If elt.i > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j + 1, elt.k), SurfDirEnum.X1, SurfDirEnum.Y1)
                            End If

                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j + 1, elt.k), SurfDirEnum.Z2, SurfDirEnum.Y1)
                            If elt.k > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshZ(elt.i, elt.j + 1, elt.k - 1), SurfDirEnum.Z1, SurfDirEnum.Y1)
                            End If
                        End If

                    ' Same marking for a z-plane element, covering X and Y neighbours on both
                    ' sides of its plane.
                    Case Direction2DEnum.TwoDZ

                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k), SurfDirEnum.X2, SurfDirEnum.Z2)
                        SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k), SurfDirEnum.Y2, SurfDirEnum.Z2)

                        If elt.i > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k), SurfDirEnum.X1, SurfDirEnum.Z2)
                        End If
                        If elt.j > 0 Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k), SurfDirEnum.Y1, SurfDirEnum.Z2)
                        End If

                        'for the +s
                        If elt.k < EMod.MeshProperties.kmax Then
                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i, elt.j, elt.k + 1), SurfDirEnum.X2, SurfDirEnum.Z1)
                            If elt.i > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshX(elt.i - 1, elt.j, elt.k + 1), SurfDirEnum.X1, SurfDirEnum.Z1)
                            End If

                            SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j, elt.k + 1), SurfDirEnum.Y2, SurfDirEnum.Z1)
                            If elt.j > 0 Then
                                SetAdjEltResIfNotNothing(elt, Me.Elm2DMshY(elt.i, elt.j - 1, elt.k + 1), SurfDirEnum.Y1, SurfDirEnum.Z1)
                            End If
                        End If


                End Select


            Next
        End Sub

    End Class

    ''' <summary>
    ''' One cell of a 2-D solid: three mesh indices, material, thickness and owning inp2DBlock.
    ''' Solid2dEltInfo fills its neighbour lists and per-edge resistance flags.
    ''' </summary>
    <Serializable()> _
    Public Class Solid2dElt
        ''' <summary>
        ''' The index along the plane's normal axis is the low key's FirstMeshEltIndex. Each
        ''' in-plane index spans the coordinate-array entries just below and at it; for example, j
        ''' spans x2fm(j-1) to x2fm(j).
        ''' </summary>
        Public i As Integer
        Public j As Integer
        Public k As Integer ' the three coordinates of the element


        Public mat As MaterialE ' the material of the element

        ''' <summary>
        ''' Every touching element found by the connection routines.
        ''' </summary>
        Public lstConnections As New List(Of Solid2dElt)
        ''' <summary>
        ''' The part of lstConnections that no edge flag or solid-to-solid rule blocked.
        ''' </summary>
        Public lstElecConnections As New List(Of Solid2dElt)


        ''' <summary>
        ''' Equal to the owning solid's BID and renumbered with it in SetEltsAndArrays.
        ''' </summary>
        Public sol2dID As Integer 'to identify the former block and solid before delete algorithm
        Public eltID As Integer 'id within all elements
        Public dir As Direction2DEnum  'along which 2d index it resides

        Public cndGrp As Integer

        ''' <summary>
        ''' Set by SetResistancesOf2DElts and SetAdjEltResIfNotNothing. AddConnectionIfNotNothing
        ''' leaves out the electrical link across a flagged edge.
        ''' </summary>
        Public resX1 As Boolean 'the thin r combined with connected elts is negligible
        Public resX2 As Boolean
        Public resY1 As Boolean
        Public resY2 As Boolean
        Public resZ1 As Boolean
        Public resZ2 As Boolean


        Public sResult As S2DEltResult
        ''' <summary>
        ''' Copied from the owning solid's ThickSI when the element is created.
        ''' </summary>
        Public Thick_SI As Double 'thickness of the element
        Public hasVoltage As Boolean = False
        ''' <summary>
        ''' Owning solid; its SolID and resistance rules are read whenever this element is linked.
        ''' </summary>
        Public inpBlk As inp2DBlock


        ''' <summary>
        ''' Stores the given values. SetEltsAndArrays later reassigns eltID and sol2dID.
        ''' </summary>
        Public Sub New(ByVal i_ As Integer, ByVal j_ As Integer, ByVal k_ As Integer, ByVal sid_ As Integer, ByVal eltID_ As Integer, ByVal dir_ As Direction2DEnum, ByVal mat_ As MaterialE, thick_SI_ As Double, ByVal iBlk_ As inp2DBlock)
            i = i_
            j = j_
            k = k_
            mat = mat_
            sol2dID = sid_
            eltID = eltID_
            dir = dir_
            Thick_SI = thick_SI_
            inpBlk = iBlk_

        End Sub

        ''' <summary>
        ''' Returns the cell's in-plane area times the given thickness. Example for TwoDX: y entries
        ''' 0.0 and 0.5 and z entries 1.0 and 1.2 give 0.5 × 0.2 = 0.1, and a thickness of 0.01
        ''' gives 0.001. A dir outside the three cases returns 0.
        ''' </summary>
        Public Function getVolume(ByVal thickness As Double) As Double

            Dim vol As Double = 0

            Select Case dir
                Case Direction2DEnum.TwoDX
                    Dim jPos As Double = EMod.MeshProperties.x2fm(Me.j - 1)
                    Dim jNeg As Double = EMod.MeshProperties.x2fm(Me.j)
                    Dim kPos As Double = EMod.MeshProperties.x3fm(Me.k - 1)
                    Dim kNeg As Double = EMod.MeshProperties.x3fm(Me.k)

                    vol = (kNeg - kPos) * (jNeg - jPos)
                Case Direction2DEnum.TwoDY

                    Dim iPos As Double = EMod.MeshProperties.x1fm(Me.i - 1)
                    Dim iNeg As Double = EMod.MeshProperties.x1fm(Me.i)
                    Dim kPos As Double = EMod.MeshProperties.x3fm(Me.k - 1)
                    Dim kNeg As Double = EMod.MeshProperties.x3fm(Me.k)

                    vol = (iNeg - iPos) * (kNeg - kPos)

                Case Direction2DEnum.TwoDZ

                    Dim iPos As Double = EMod.MeshProperties.x1fm(Me.i - 1)
                    Dim iNeg As Double = EMod.MeshProperties.x1fm(Me.i)
                    Dim jPos As Double = EMod.MeshProperties.x2fm(Me.j - 1)
                    Dim jNeg As Double = EMod.MeshProperties.x2fm(Me.j)

                    vol = (iNeg - iPos) * (jNeg - jPos)

            End Select

            Return vol * thickness

        End Function

        ''' <summary>
        ''' Area of one side of the cell. A side parallel to the plane uses both in-plane widths; an
        ''' edge side uses the width along that edge times the given thickness. Example for TwoDY
        ''' with an x width of 0.3 and a z width of 0.2: a Y side gives 0.06 and a Z side gives 0.3
        ''' × thickness. A direction outside the cases leaves both factors 0.
        ''' </summary>
        Public Function getSurfaceArea(ByVal thickness As Double, ByVal surfDir As SurfDirEnum) As Double

            Dim area As Double
            Dim area2 As Double
            Select Case dir
                Case Direction2DEnum.TwoDX
                    Dim jPos As Double = EMod.MeshProperties.x2fm(Me.j - 1)
                    Dim jNeg As Double = EMod.MeshProperties.x2fm(Me.j)
                    Dim kPos As Double = EMod.MeshProperties.x3fm(Me.k - 1)
                    Dim kNeg As Double = EMod.MeshProperties.x3fm(Me.k)

                    Select Case surfDir
                        Case SurfDirEnum.X1, SurfDirEnum.X2
                            area = (jNeg - jPos)
                            area2 = (kNeg - kPos)

                        ' A y-normal edge of an x-plane cell runs along z, so its length is the z
                        ' width.
                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                            area = (kNeg - kPos)
                            area2 = thickness
                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                            area = (jNeg - jPos)
                            area2 = thickness
                    End Select

                Case Direction2DEnum.TwoDY

                    Dim iPos As Double = EMod.MeshProperties.x1fm(Me.i - 1)
                    Dim iNeg As Double = EMod.MeshProperties.x1fm(Me.i)
                    Dim kPos As Double = EMod.MeshProperties.x3fm(Me.k - 1)
                    Dim kNeg As Double = EMod.MeshProperties.x3fm(Me.k)

                    Select Case surfDir
                        Case SurfDirEnum.X1, SurfDirEnum.X2
                            area = (kNeg - kPos)
                            area2 = thickness

                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                            area = (iNeg - iPos)
                            area2 = (kNeg - kPos)
                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                            area = (iNeg - iPos)
                            area2 = thickness
                    End Select

                Case Direction2DEnum.TwoDZ

                    Dim iPos As Double = EMod.MeshProperties.x1fm(Me.i - 1)
                    Dim iNeg As Double = EMod.MeshProperties.x1fm(Me.i)
                    Dim jPos As Double = EMod.MeshProperties.x2fm(Me.j - 1)
                    Dim jNeg As Double = EMod.MeshProperties.x2fm(Me.j)
                    Select Case surfDir
                        Case SurfDirEnum.X1, SurfDirEnum.X2
                            area = (jNeg - jPos)
                            area2 = thickness

                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                            area = (iNeg - iPos)
                            area2 = thickness
                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                            area = (iNeg - iPos)
                            area2 = (jNeg - jPos)
                    End Select

            End Select
            Return area * area2
        End Function


    End Class
End Module
