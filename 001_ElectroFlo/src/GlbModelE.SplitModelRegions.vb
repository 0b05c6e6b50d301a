' Splits one model into an inner model clipped to an axis-aligned box and an outer model with that
' box cut out. Split_SetInnerRegionAndGetShadowRegions selects the inner model, trims its links,
' clips or deletes its blocks, solids and plane BCs to the box, and returns shadow regions.
' Split_SetOuterRegion selects the outer model and does the reverse: it deletes whatever lies
' wholly inside the box, subtracts the box from what overlaps it, and marks the hole with shadow
' blocks. The outer step consumes the list that the inner step returns, so the inner step runs
' first. Both steps edit through EMod, then clear out emptied BCs and remesh.
#Region " Imports "

Imports System.Math
Imports System.Windows.Forms

#End Region

Partial Module GlbModelE

#Region " Classes "

    Partial Public Class EModel

#Region " General "

#Region " Fields "

#End Region 'Fields

#Region " Multiple "
#Region " Splitting "

        ''' <summary>
        ''' Clips the inner model to the box regX1..regX2, regY1..regY2, regZ1..regZ2. For an
        ''' InnerRegion split the returned list stays empty. For other split types it holds the
        ''' regions reported by GlbMultiSys.getShadowBlocksFromModel, which Split_SetOuterRegion
        ''' then turns into shadow blocks.
        ''' </summary>
        Private Function Split_SetInnerRegionAndGetShadowRegions(ByVal innerModel As EModel, ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double, ByVal splitType As formSplitModel.SplitModEnum) As Generic.List(Of GlbGeom.Region)
            ' The rest of the method acts through EMod and the material grid, so the inner model
            ' is handed to User.Set_CMod and recorded as the project's child model before any
            ' edit.
            User.Set_CMod(innerModel, False, False)
            GlbProjectE.projE.ChildModel = innerModel

            'Update the active and inactive solids and blocks.
            GlbGeom.CalcMatGrid(False)

            'Update links.
            SplitLinks(True, regX1, regX2, regY1, regY2, regZ1, regZ2)

            'Remove BC surfaces outside of region.
            Dim rtnShadowRegions As New Generic.List(Of GlbGeom.Region)
            ' Blocks and solids are queued and removed only after their enumeration ends, because
            ' removing items from a collection while For Each walks it is not allowed.
            Dim delBlks As New Generic.List(Of GlbBlk.Block)
            Dim tmpSolidsToDelete As New Generic.List(Of GlbGeom.Solid) 'A list of solids to be deleted after splitting is completed.
            For Each tmpSolid As GlbGeom.Solid In EMod.Solids
                ' delBlks is shared by every solid and is cleared here, so a block queued for one
                ' solid is never deleted again for the next.
                delBlks.Clear()
                'Loop through each block in the current solid.
                For Each tmpBlk As GlbBlk.Block In tmpSolid.Components.Values
                    ' A block wholly outside the box is dropped. Any other block is clipped face
                    ' by face below.
                    If User.objOutOfRegion(tmpBlk.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        'Add the block to the list of those to be deleted (since it is entirely outside of the region).
                        delBlks.Add(tmpBlk)
                        Continue For
                    End If

                    ' blkMod records whether any face moved, so blocks already inside the box are
                    ' never resized.
                    Dim blkMod As Boolean = False

                    Dim x1 As Double, x2 As Double, y1 As Double, y2 As Double, z1 As Double, z2 As Double

                    ' A face that passes the box boundary is moved onto that boundary, and its
                    ' surface is detached from each BC, since the face no longer lies where the BC
                    ' was applied. A face inside the box keeps its user coordinate. Example: a
                    ' block from X 0 to 10 in a box from 2 to 8 gets x1 = 2 and x2 = 8, and both
                    ' of its X faces lose their BCs.
                    If tmpBlk.X1 < regX1 Then
                        blkMod = True
                        x1 = regX1

                        'Remove surfaces from any BCs
                        Dim x1Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1)
                        For Each tmpBC As GlbBC.BC In x1Surf.BCList
                            tmpBC.RemoveSurface(x1Surf)
                        Next
                    Else
                        x1 = tmpBlk.X1user
                    End If
                    If tmpBlk.X2 > regX2 Then
                        blkMod = True
                        x2 = regX2

                        'Remove surfaces from any BCs
                        Dim x2Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2)
                        For Each tmpBC As GlbBC.BC In x2Surf.BCList
                            tmpBC.RemoveSurface(x2Surf)
                        Next
                    Else
                        x2 = tmpBlk.X2user
                    End If
                    If tmpBlk.Y1 < regY1 Then
                        blkMod = True
                        y1 = regY1

                        'Remove surfaces from any BCs
                        Dim y1Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1)
                        For Each tmpBC As GlbBC.BC In y1Surf.BCList
                            tmpBC.RemoveSurface(y1Surf)
                        Next
                    Else
                        y1 = tmpBlk.Y1user
                    End If
                    If tmpBlk.Y2 > regY2 Then
                        blkMod = True
                        y2 = regY2

                        'Remove surfaces from any BCs
                        Dim y2Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2)
                        For Each tmpBC As GlbBC.BC In y2Surf.BCList
                            tmpBC.RemoveSurface(y2Surf)
                        Next
                    Else
                        y2 = tmpBlk.Y2user
                    End If
                    If tmpBlk.Z1 < regZ1 Then
                        blkMod = True
                        z1 = regZ1

                        'Remove surfaces from any BCs
                        Dim z1Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1)
                        For Each tmpBC As GlbBC.BC In z1Surf.BCList
                            tmpBC.RemoveSurface(z1Surf)
                        Next
                    Else
                        z1 = tmpBlk.Z1user
                    End If
                    If tmpBlk.Z2 > regZ2 Then
                        blkMod = True
                        z2 = regZ2

                        'Remove surfaces from any BCs
                        Dim z2Surf As GlbSurface.Surface = tmpBlk.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2)
                        For Each tmpBC As GlbBC.BC In z2Surf.BCList
                            tmpBC.RemoveSurface(z2Surf)
                        Next
                    Else
                        z2 = tmpBlk.Z2user
                    End If
                    If blkMod Then
                        ' The new extents are passed in x1, x2, y1, y2, z1, z2 order. This differs
                        ' from the order used by setGlobalBCDimensions further down.
                        tmpBlk.setGlobalBlockDimensions(x1, x2, y1, y2, z1, z2, True)
                    End If
                Next

                'Finished looping through blocks in this solid.
                'Remove any blocks marked for deletion.
                For Each tmpBlk As GlbBlk.Block In delBlks
                    tmpBlk.Delete()
                Next

                'If there are no blocks remaining in the solid, then delete it.
                If tmpSolid.Components.Count = 0 Then
                    tmpSolidsToDelete.Add(tmpSolid)
                End If
            Next

            'Now that the looping through solids is complete, delete any that need to be deleted.
            For Each delSold As GlbGeom.Solid In tmpSolidsToDelete
                delSold.delete_solid(delSold.Name)
            Next

            ' An inner-region split places user keys at all six box bounds, two per axis, and
            ' collects no shadow regions.
            If splitType = formSplitModel.SplitModEnum.InnerRegion Then
                Dim keyX1User As New GlbKey.UserKey
                keyX1User.create_userkey("X", regX1, "", "")
                Dim keyX2User As New GlbKey.UserKey
                keyX2User.create_userkey("X", regX2, "", "")
                Dim keyY1User As New GlbKey.UserKey
                keyY1User.create_userkey("Y", regY1, "", "")
                Dim keyY2User As New GlbKey.UserKey
                keyY2User.create_userkey("Y", regY2, "", "")
                Dim keyZ1User As New GlbKey.UserKey
                keyZ1User.create_userkey("Z", regZ1, "", "")
                Dim keyZ2User As New GlbKey.UserKey
                keyZ2User.create_userkey("Z", regZ2, "", "")
            Else
                ' The delete flag passed to getShadowBlocksFromModel is True only for an
                ' InternalAir split.
                Dim blnDeleteID As Boolean
                If splitType = formSplitModel.SplitModEnum.InternalAir Then
                    blnDeleteID = True
                Else
                    blnDeleteID = False
                End If

                rtnShadowRegions = GlbMultiSys.getShadowBlocksFromModel(blnDeleteID, False)
            End If

            'Delete any BCs that are entirely outside of the split region.
            EMod.DeleteUnusedBCs()

            ' DeleteUnusedBCs has just removed the PlaneSW 0 BCs that lost all their geometry
            ' above. This loop handles PlaneSW 1 BCs by their own region instead.
            Dim delBCs As New Generic.List(Of GlbBC.BC)

            For Each tmpBC As GlbBC.BC In EMod.BCs_List
                If tmpBC.PlaneSW <> 1 Then Continue For
                ' A plane BC wholly outside the box is queued for deletion. Otherwise each of its
                ' bounds is clamped to the box, the same way the block faces were. Example: a BC
                ' spanning Y 1 to 5 in a box from 0 to 3 keeps y1User = 1 and gets y2User = 3.
                If User.objOutOfRegion(tmpBC.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                    'Mark to be deleted.
                    delBCs.Add(tmpBC)
                    Continue For
                End If

                Dim modRegNeeded As Boolean = False
                Dim x1User As Double, y1User As Double, z1User As Double
                Dim x2User As Double, y2User As Double, z2User As Double

                If tmpBC.X1 < regX1 Then
                    modRegNeeded = True
                    x1User = regX1
                Else
                    x1User = tmpBC.X1user
                End If
                If tmpBC.X2 > regX2 Then
                    modRegNeeded = True
                    x2User = regX2
                Else
                    x2User = tmpBC.X2user
                End If
                If tmpBC.Y1 < regY1 Then
                    modRegNeeded = True
                    y1User = regY1
                Else
                    y1User = tmpBC.Y1user
                End If
                If tmpBC.Y2 > regY2 Then
                    modRegNeeded = True
                    y2User = regY2
                Else
                    y2User = tmpBC.Y2user
                End If
                If tmpBC.Z1 < regZ1 Then
                    modRegNeeded = True
                    z1User = regZ1
                Else
                    z1User = tmpBC.Z1user
                End If
                If tmpBC.Z2 > regZ2 Then
                    modRegNeeded = True
                    z2User = regZ2
                Else
                    z2User = tmpBC.Z2user
                End If

                If modRegNeeded Then
                    ' setGlobalBCDimensions takes all three minimum coordinates first and then all
                    ' three maximum coordinates.
                    tmpBC.setGlobalBCDimensions(x1User, y1User, z1User, x2User, y2User, z2User)
                End If
            Next

            'Now that the looping through BCs is complete, delete any that need to be deleted.
            For Each delBC As GlbBC.BC In delBCs
                delBC.Delete()
            Next

            'Update the mesh.
            EMod.MeshProperties.mesh()
            EMod.Changed = True

            Return rtnShadowRegions

        End Function

        ''' <summary>
        ''' Removes the box from the outer model and fills the hole with shadow blocks. For an
        ''' InnerRegion split, one block covers the whole box. For other split types there is one
        ''' block per entry in lstShadowRegions, named from innerModelName. Blocks and BCs wholly
        ''' outside the box are left as they are.
        ''' </summary>
        Private Sub Split_SetOuterRegion(ByVal outerModel As EModel, ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double, ByVal splitType As formSplitModel.SplitModEnum, ByVal lstShadowRegions As Generic.List(Of GlbGeom.Region), ByVal innerModelName As String)
            ' The outer model is selected with a different first flag than the inner one, and it
            ' is registered as the project's parent model before SplitLinks and the grid update
            ' run.
            User.Set_CMod(outerModel, True, False)
            GlbProjectE.projE.ParentModel = outerModel

            'Update the active and inactive solids and blocks.
            GlbGeom.CalcMatGrid(False)

            'Update links.
            SplitLinks(False, regX1, regX2, regY1, regY2, regZ1, regZ2)

            Dim delBlks As New Generic.List(Of GlbBlk.Block)
            Dim tmpSolidsToDelete As New Generic.List(Of GlbGeom.Solid)
            ' This list holds blocks that straddle the box boundary. They are trimmed rather than
            ' deleted.
            Dim modBlocks_outside_Region As New Generic.List(Of GlbBlk.Block)
            'loop through each solid in outer model
            For Each tmpSolid As GlbGeom.Solid In EMod.Solids

                ' Both per-solid lists are reset at the top of each solid, so queued entries do
                ' not carry over to the next solid.
                delBlks.Clear() 'make sure necessary variable is reset
                modBlocks_outside_Region.Clear() 'make sure necessary varaible is reset

                'get each block from each solid in outer model
                For Each tmpBlock As GlbBlk.Block In tmpSolid.Components.Values

                    'Check if all blocks in the solid are inside of the split region.
                    If User.objCompletelyInsideRegion(tmpBlock.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        ' A block wholly inside the box belongs to the inner model and is deleted.
                        ' A block that only partly overlaps the box has the box subtracted from it
                        ' instead.
                        delBlks.Add(tmpBlock)
                        Continue For
                    ElseIf User.objPartiallyInRegion(tmpBlock.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        modBlocks_outside_Region.Add(tmpBlock)
                    End If

                Next

                ' SubtractInnerRegion runs only after the walk over Components is finished, so any
                ' change it makes to the solid cannot disturb that enumeration.
                For Each tmpBlock As GlbBlk.Block In modBlocks_outside_Region
                    tmpBlock.SubtractInnerRegion(regX1, regX2, regY1, regY2, regZ1, regZ2)
                Next
                'Delete any blocks marked for deletion.
                For Each tmpBlock As GlbBlk.Block In delBlks
                    tmpBlock.Delete()
                Next

                'If there are no blocks remaining in the solid, then delete it.
                If tmpSolid.Components.Count = 0 Then
                    tmpSolidsToDelete.Add(tmpSolid)
                End If

            Next

            'Delete any empty solids.
            For Each delSold As GlbGeom.Solid In tmpSolidsToDelete
                delSold.delete_solid(delSold.Name)
            Next

            Dim delBCs As New Generic.List(Of GlbBC.BC)
            Dim modBCs As New Generic.List(Of GlbBC.BC)

            For Each tmpBC As GlbBC.BC In EMod.BCs_List
                ' Only PlaneSW 1 BCs are tested against the box. The others are left to
                ' DeleteUnusedBCs at the end.
                If tmpBC.PlaneSW <> 1 Then Continue For

                'Check if all of the BC is inside of the split region.
                If User.objCompletelyInsideRegion(tmpBC.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                    delBCs.Add(tmpBC)
                    Continue For
                ElseIf User.objPartiallyInRegion(tmpBC.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                    modBCs.Add(tmpBC)
                End If

            Next

            'Handle the modifications
            For Each tmpBC As GlbBC.BC In modBCs
                ' Partly overlapping BCs are trimmed before the fully inside ones are deleted, and
                ' both happen after the enumeration of BCs_List is finished.
                tmpBC.SubtractInnerRegion(regX1, regX2, regY1, regY2, regZ1, regZ2)
            Next

            'Delete any BCs marked for deletion.
            For Each tmpBC As GlbBC.BC In delBCs
                tmpBC.Delete()
            Next

            If splitType = formSplitModel.SplitModEnum.InnerRegion Then
                Dim tmpShadowBlk As New GlbBlk.ShadowBlock
                ' The whole box becomes one shadow block named innerModelName followed by
                ' "_Region". Its bounds are given as all three minimum coordinates and then all
                ' three maximum coordinates.
                tmpShadowBlk.create_shadow_block(innerModelName & "_Region", regX1, regY1, regZ1, regX2, regY2, regZ2)
            Else
                'Loop through each of the shadow regions, creating a shadow block on each.
                Dim sNme As String = innerModelName
                For Each rgn As GlbGeom.Region In lstShadowRegions
                    Dim tmpShadowBlk As New GlbBlk.ShadowBlock
                    ' Each shadow block is named innerModelName plus "_" plus the next index that
                    ' User.getNextNameIndexDict finds in EMod.Solids_Dict, so that each block
                    ' receives its own name.
                    tmpShadowBlk.create_shadow_block(sNme & "_" & User.getNextNameIndexDict(sNme & "_", EMod.Solids_Dict), rgn.X1, rgn.Y1, rgn.Z1, rgn.X2, rgn.Y2, rgn.Z2)
                Next
            End If

            'Update the mesh properties.
            EMod.DeleteUnusedBCs()
            ' Blocks were deleted and trimmed above, so BCs left without geometry are removed
            ' before the mesh is rebuilt.
            EMod.MeshProperties.mesh()
            EMod.Changed = True

        End Sub

        ''' <summary>
        ''' Inner selects the side to keep. The test ptOutOfRegion(...) = Inner is True for a point
        ''' that is being discarded: outside the box when Inner is True, and inside it when Inner is
        ''' False. A link with both ends discarded is deleted. A link with one end discarded has
        ''' that end replaced by a bridge node placed at the old position.
        ''' </summary>
        Private Sub SplitLinks(ByVal Inner As Boolean, ByVal regX1 As Double, ByVal regX2 As Double, ByVal regY1 As Double, ByVal regY2 As Double, ByVal regZ1 As Double, ByVal regZ2 As Double)
            Dim delLnks As New Generic.List(Of GlbLink.Link) 'Stores all the links which are not needed in the inner model.
            For Each lnk As GlbLink.Link In EMod.Links.Values
                Dim x1 As Double, y1 As Double, z1 As Double
                Dim x2 As Double, y2 As Double, z2 As Double, canbeSplit As Boolean
                ' The position of end 2 comes from its coordinates, from its node, or from the
                ' point of its first surface. End 1 is resolved separately below.
                If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                    x2 = lnk.GetGlbX2
                    y2 = lnk.GetGlbY2
                    z2 = lnk.GetGlbZ2
                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                    x2 = lnk.Node2.X
                    y2 = lnk.Node2.Y
                    z2 = lnk.Node2.Z
                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                    lnk.Surfaces2(0).getSurfacePointLocation(lnk.Surfaces2(0), x2, y2, z2)
                End If
                ' For a surface-based end 1, canbeSplit is False when end 2 is discarded.
                ' ptOutside and ptInside record whether any of the end-1 surfaces is discarded or
                ' kept.
                If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                    If User.ptOutOfRegion(x2, y2, z2, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                        canbeSplit = False
                    Else
                        canbeSplit = True
                    End If
                    'Check whether only some Surfaces1 are outside of the Region,
                    'if so then cannot split - When spliting external region there
                    'can be no Surfaces1 inside the Region
                    Dim ptOutside As Boolean = False, ptInside As Boolean = False
                    For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
                        srf1.getSurfacePointLocation(srf1, x1, y1, z1)
                        If User.ptOutOfRegion(x1, y1, z1, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                            ptOutside = True
                        Else
                            ptInside = True
                        End If
                    Next
                    If canbeSplit = False Then
                        ' If end 2 is discarded and no end-1 surface is kept, the link has nothing
                        ' left and is queued for deletion.
                        If ptInside = False Then
                            delLnks.Add(lnk) 'Add the link to the list of links to delete.
                        Else
                            Dim tmpNode As New GlbLink.Node
                            Dim nodeName As String = "Bridge_" & lnk.Name & "_"
                            ' Bridge nodes are named Bridge_ plus the link name plus "_" plus the
                            ' next index found in EMod.Nodes, so that repeated splits do not reuse
                            ' a name.
                            Dim nodeindex As Integer = GlbDefinition.User.getNextNameIndex(nodeName, EMod.Nodes)
                            tmpNode.CreateBridgeNode(nodeName & nodeindex, x2, y2, z2)
                            lnk.AppReg2 = GlbLink.LnkAR2Enum.Node
                            lnk.Node2 = tmpNode
                            Dim lstRemoveSurf1 As New Generic.List(Of GlbSurface.Surface)
                            For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
                                Dim X As Double, Y As Double, Z As Double
                                srf1.getSurfacePointLocation(srf1, X, Y, Z)
                                If User.ptOutOfRegion(X, Y, Z, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                                    lstRemoveSurf1.Add(srf1)
                                End If
                            Next
                            ' Each discarded surface is removed from the link, and the link is
                            ' removed from that surface's Links, so that neither side keeps a
                            ' reference to the other.
                            For Each srf1 As GlbSurface.Surface In lstRemoveSurf1
                                lnk.Surfaces1.Remove(srf1)
                                srf1.Links.Remove(lnk)
                            Next
                        End If
                    ElseIf ptOutside = True Then
                        ' End 2 is kept but some end-1 surfaces are discarded, so only those
                        ' surfaces are detached. No bridge node is needed.
                        Dim lstRemoveSurf1 As New Generic.List(Of GlbSurface.Surface)
                        For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
                            Dim X As Double, Y As Double, Z As Double
                            srf1.getSurfacePointLocation(srf1, X, Y, Z)
                            If User.ptOutOfRegion(X, Y, Z, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                                lstRemoveSurf1.Add(srf1)
                            End If
                        Next
                        For Each srf1 As GlbSurface.Surface In lstRemoveSurf1
                            lnk.Surfaces1.Remove(srf1)
                            srf1.Links.Remove(lnk)
                        Next
                    End If
                Else 'lnk.AppReg1 is not surface points
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                        x1 = lnk.GetGlbX1
                        y1 = lnk.GetGlbY1
                        z1 = lnk.GetGlbZ1
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                        x1 = lnk.Node1.X
                        y1 = lnk.Node1.Y
                        z1 = lnk.Node1.Z
                    End If
                    ' End 1 is discarded. If end 2 is discarded too, the link is deleted.
                    ' Otherwise end 1 becomes a bridge node at its old coordinates.
                    If User.ptOutOfRegion(x1, y1, z1, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                        If User.ptOutOfRegion(x2, y2, z2, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                            'This link should be deleted.
                            delLnks.Add(lnk) 'Add the link to the list of links to delete.
                        Else
                            'The first point is within the region, so create a bridging node and redefine the link to end there.
                            Dim tmpNode As New GlbLink.Node

                            Dim nodeName As String = "Bridge_" & lnk.Name & "_"
                            Dim nodeindex As Integer = GlbDefinition.User.getNextNameIndex(nodeName, EMod.Nodes)
                            tmpNode.CreateBridgeNode(nodeName & nodeindex, x1, y1, z1)
                            lnk.AppReg1 = GlbLink.LnkAR1Enum.Node
                            lnk.Node1 = tmpNode
                        End If
                    Else
                        'The first point (if it uses a set of coordinates/node) was outside the region
                        'so, check the second point and if necessary create a bridging node.
                        If User.ptOutOfRegion(x2, y2, z2, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                            Dim tmpNode As New GlbLink.Node

                            Dim nodeName As String = "Bridge_" & lnk.Name & "_"
                            Dim nodeindex As Integer = GlbDefinition.User.getNextNameIndex(nodeName, EMod.Nodes)
                            tmpNode.CreateBridgeNode(nodeName & nodeindex, x2, y2, z2)
                            lnk.AppReg2 = GlbLink.LnkAR2Enum.Node
                            lnk.Node2 = tmpNode
                        End If
                    End If
                End If

            Next
            ' Links are deleted only after the enumeration of EMod.Links.Values is finished.
            For Each lnk As GlbLink.Link In delLnks 'Delete all the empty links.
                lnk.delete_link(lnk.Name)
            Next
        End Sub

        ''' <summary>
        ''' Deletes PlaneSW 0 BCs that no longer reference any geometry and returns how many were
        ''' deleted. The first TypeOf branch that matches decides which collections are checked.
        ''' BCwRegion needs both Blocks and TSurfaces to be empty. BCwSolsBlks checks Blocks or
        ''' Solids depending on blnBlocks. BCwPtSurfBlk needs Blocks, Solids and Surfaces all empty.
        ''' A BC of any other type is never deleted here.
        ''' </summary>
        Public Function DeleteUnusedBCs() As Integer
            Dim numDeleted As Integer = 0
            For Each tmpBC As GlbBC.BC In EMod.BCs_List
                If tmpBC.PlaneSW <> 0 Then Continue For
                'Check for all the different BC types.
                If TypeOf tmpBC Is GlbBC.BCwSurfs Then
                    Dim tmpBC1 As GlbBC.BCwSurfs = tmpBC
                    If tmpBC1.TSurfaces.Count = 0 Then
                        tmpBC1.Delete()
                        numDeleted += 1
                    End If
                ElseIf TypeOf tmpBC Is GlbBC.BCwBlocks Then
                    Dim tmpBC1 As GlbBC.BCwBlocks = tmpBC
                    If tmpBC1.Blocks.Count = 0 Then
                        tmpBC1.Delete()
                        numDeleted += 1
                    End If
                ElseIf TypeOf tmpBC Is GlbBC.BCwRegion Then
                    Dim tmpBC1 As GlbBC.BCwRegion = tmpBC
                    If tmpBC1.Blocks.Count = 0 AndAlso tmpBC1.TSurfaces.Count = 0 Then
                        tmpBC1.Delete()
                        numDeleted += 1
                    End If
                ElseIf TypeOf tmpBC Is GlbBC.BCwSolsBlks Then
                    Dim tmpBC1 As GlbBC.BCwSolsBlks = tmpBC
                    If tmpBC1.blnBlocks Then
                        If tmpBC1.Blocks.Count = 0 Then
                            tmpBC1.Delete()
                            numDeleted += 1
                        End If
                    Else
                        If tmpBC1.Solids.Count = 0 Then
                            tmpBC1.Delete()
                            numDeleted += 1
                        End If
                    End If
                ElseIf TypeOf tmpBC Is GlbBC.BCwPtSurfBlk Then
                    Dim tmpBC1 As GlbBC.BCwPtSurfBlk = tmpBC
                    If tmpBC1.Blocks.Count = 0 AndAlso tmpBC1.Solids.Count = 0 AndAlso tmpBC1.Surfaces.Count = 0 Then
                        tmpBC1.Delete()
                        numDeleted += 1
                    End If
                    tmpBC1 = Nothing
                End If
            Next

            Return numDeleted
        End Function

#End Region 'Splitting
#Region " Model_Management "

        ''' <summary>
        ''' Sets up a new model with an assembly named "Model" holding one cyan part named
        ''' "Default", which becomes CurrentPart. It also adds a default fluid when none exists,
        ''' selects a model fluid and default units, and then prints the command.
        ''' </summary>
        Public Sub create_model_globals()
            ' The nested calls up to decMultiFuncLevel run inside one raised multi-function level.
            ' The command is printed only after that level is lowered again.
            User.incMultiFuncLevel()

            Dim tmpAssm As New GlbAssembly.Assembly
            tmpAssm.SetColor(GlbDrawE.DefaultColor)
            tmpAssm.Name = "Model"

            Dim tmpPart As New GlbAssembly.PaRtE
            tmpPart.Name = "Default"
            tmpPart.SetColor(Color.Cyan)

            ' The part and the assembly reference each other, through AssemblyPtr on the part and
            ' through the assembly's PaRts list.
            tmpPart.AssemblyPtr = tmpAssm
            tmpAssm.PaRts.Add(tmpPart)

            EMod.Assemblies.Add(tmpAssm)

            CurrentPart = tmpPart

            'Define the default material if none exists.
            If GlbMat.Fluids.Count = 0 Then
                ' The "Air" fluid is created only when GlbMat.Fluids is empty. Its property table
                ' is passed to create_fluid as one bracketed string.
                Dim defaultMaterial As New GlbMat.FluidE
                With defaultMaterial
                    .create_fluid("Air", "[100 3.5562 1032 0.00934 7.11E-06 0.01][150 2.3364 1012 0.0138 1.034E-05 0.006667][200 1.7458 1007 0.0181 1.325E-05 0.005][250 1.3947 1006 0.0223 1.596E-05 0.004][300 1.1614 1007 0.0263 1.846E-05 0.003333][350 0.995 1009 0.03 2.082E-05 0.002857][400 0.8711 1014 0.0338 2.301E-05 0.0025][450 0.774 1021 0.0373 2.507E-05 0.002222][500 0.6964 1030 0.0407 2.701E-05 " & _
                            "0.002][550 0.6329 1040 0.0439 2.884E-05 0.001818][600 0.5804 1051 0.0469 3.058E-05 0.001667][650 0.5356 1063 0.0497 3.225E-05 0.001538][700 0.4975 1075 0.0524 3.388E-05 0.001429][750 0.4643 1087 0.0549 3.546E-05 0.001333][800 0.4354 1099 0.0573 3.698E-05 0.00125]")
                End With
            End If

            'Set the current material.
            GlbModelE.EMod.set_current_model_fluid(GlbMat.Fluids(0).Name)

            'Set the global units.
            User.CreateDefaultUnitsIfNeeded()
            ' UnitChange is copied from the conversion multiplier of the current length unit,
            ' which CreateDefaultUnitsIfNeeded has just made sure exists.
            EMod.UnitChange = EMod.LengthUnit.ConversionMult

            User.decMultiFuncLevel()

            'Print the command and a message.
            User.PrintCmd("model.create_model_globals()", True)
            User.PrintComment("Model globals created successfully.", False)
        End Sub

#End Region 'Model_Management

#End Region 'Multiple
#End Region 'General

    End Class 'EModel

#End Region 'Classes

End Module
