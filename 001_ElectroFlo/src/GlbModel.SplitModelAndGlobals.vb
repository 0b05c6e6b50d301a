' Splits a model along an axis-aligned box into an inner model that keeps what lies inside the box
' and an outer model that keeps what lies outside it, and also holds two helpers for BC cleanup
' and model globals. Split_SetInnerRegionAndGetShadowRegions runs first: it cuts links, trims or
' deletes blocks, solids and radiating BCs, and returns the regions that the outer model must
' mirror as shadow blocks. Split_SetOuterRegion takes that list and does the reverse cut: it
' subtracts the box from straddling blocks and BCs, deletes what lies fully inside, and creates
' the shadow blocks. Both passes work only through the global CMod after switching it, and
' SplitLinks runs in each pass with its Inner flag choosing which side is discarded.
' DeleteUnusedBCs removes non-radiating BCs left with nothing attached, and create_model_globals
' builds the default assembly, part, fluid and units.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic
Partial Friend Module GlbModel
    Partial Public Class Model


        ''' <summary>
        ''' Reduces the current model to the box regX1..regX2, regY1..regY2, regZ1..regZ2 and
        ''' returns the shadow regions for the outer pass. innerModel is not referenced after the
        ''' first two lines, and every later step goes through CMod, so the model switch must come
        ''' before anything else. For AllAir the returned list stays empty.
        ''' </summary>
        Private Function Split_SetInnerRegionAndGetShadowRegions(ByVal innerModel As Model, ByVal regX1 As Single, ByVal regX2 As Single, ByVal regY1 As Single, ByVal regY2 As Single, ByVal regZ1 As Single, ByVal regZ2 As Single, ByVal splitType As formSplitModel.SplitModEnum) As List(Of GlbGeom.Region)
            User.Set_CMod(innerModel, False, False)
            proj.ChildModel = innerModel
            CalcMatGrid(False)

            'these are set inside of innerModel
            Dim innerModel_lstBCs As List(Of GlbBC.BC)
            ' Reused for each solid (cleared at the top of the solid loop); it holds the blocks
            ' that lie wholly outside the box and are to be deleted.
            Dim innerModel_lstBlocks As List(Of GlbBlk.Block)
            Dim lstShadowRegions As New List(Of GlbGeom.Region)

            ' Solids left with no blocks are collected here and deleted only after the loop over
            ' CMod.Solids, so that collection is not changed while it is being enumerated.
            Dim lstEmptySolidsinnerModel As New List(Of GlbGeom.Solid)

            ' Links are cut before any geometry changes, because SplitLinks locates surface ends
            ' from the surfaces as they stand now.
            innerModel_lstBlocks = New List(Of GlbBlk.Block)
            'set bool here
            SplitLinks(True, regX1, regX2, regY1, regY2, regZ1, regZ2)

            ' A block wholly outside the box is queued for deletion, and any other block is
            ' clipped side by side to the box. Deletion waits until the inner loop ends so
            ' sol.Components is not altered while it is enumerated.
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                'delete all the outer blocks
                'the inner blocks are taken care of below
                innerModel_lstBlocks.Clear()
                For Each bl As GlbBlk.Block In sol.Components.Values

                    ' A true result from objOutOfRegion means no part of the block lies inside the
                    ' box.
                    If User.objOutOfRegion(bl.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) = True Then
                        innerModel_lstBlocks.Add(bl)
                    Else
                        'adjust the block coordinates if necessary
                        Dim bl_Adjusted As Boolean = False

                        Dim new_X1 As Single
                        ' For example, a block with X 0..10 and a box with X 2..8 gives new_X1 = 2
                        ' here and new_X2 = 8 below. The old X1 face becomes a cut face inside the
                        ' former model, so every BC is unlinked from that surface. DeleteUnusedBCs
                        ' can then remove BCs that are left with no surfaces.
                        If bl.X1 < regX1 Then
                            bl_Adjusted = True
                            new_X1 = regX1
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.X1)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            ' Sides that are not clipped keep the user-entered value, cast to
                            ' Single, so the resize below rewrites only the clipped coordinates.
                            new_X1 = CType(bl.X1user, Single)
                        End If

                        Dim new_X2 As Single
                        ' Same as the X1 case, for the upper X side; the comparison uses bl.X2 and
                        ' the clip value is regX2.
                        If bl.X2 > regX2 Then
                            bl_Adjusted = True
                            new_X2 = regX2
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.X2)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            new_X2 = CType(bl.X2user, Single)
                        End If

                        Dim new_Y1 As Single
                        ' Same clipping for the lower Y side; the comparison uses bl.Y1, and the
                        ' unclipped value comes from Y1user.
                        If bl.Y1 < regY1 Then
                            bl_Adjusted = True
                            new_Y1 = regY1
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.Y1)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            new_Y1 = CType(bl.Y1user, Single)
                        End If

                        Dim new_Y2 As Single
                        ' Same clipping for the upper Y side.
                        If bl.Y2 > regY2 Then
                            bl_Adjusted = True
                            new_Y2 = regY2
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.Y2)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            new_Y2 = CType(bl.Y2user, Single)
                        End If

                        Dim new_Z1 As Single
                        ' Same clipping for the lower Z side.
                        If bl.Z1 < regZ1 Then
                            bl_Adjusted = True
                            new_Z1 = regZ1
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.Z1)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            new_Z1 = CType(bl.Z1user, Single)
                        End If

                        Dim new_Z2 As Single
                        ' Same clipping for the upper Z side. After this, each new_ value lies
                        ' inside the box.
                        If bl.Z2 > regZ2 Then
                            bl_Adjusted = True
                            new_Z2 = regZ2
                            Dim surf As GlbSurface.Surface = bl.getSurfofDir(GlbGeom.SurfDirEnum.Z2)
                            For Each innerBC As GlbBC.BC In surf.BCList
                                innerBC.RemoveSurface(surf)
                            Next
                        Else
                            new_Z2 = CType(bl.Z2user, Single)
                        End If

                        ' Only blocks with at least one clipped side are resized. The setter takes
                        ' the order X1, X2, Y1, Y2, Z1, Z2.
                        If bl_Adjusted Then
                            bl.setGlobalBlockDimensions(new_X1, new_X2, new_Y1, new_Y2, new_Z1, new_Z2)
                        End If
                    End If
                Next
                ' These are the blocks found wholly outside the box for this solid.
                For Each innerBl As GlbBlk.Block In innerModel_lstBlocks
                    innerBl.Delete()
                Next

                ' A solid whose every block was outside the box ends up empty at this point.
                If sol.Components.Count = 0 Then
                    lstEmptySolidsinnerModel.Add(sol)
                End If
            Next

            ' Empty solids are deleted by name, now that the enumeration of CMod.Solids has
            ' finished.
            For Each sol As GlbGeom.Solid In lstEmptySolidsinnerModel
                sol.delete_solid(sol.Name)
            Next

            '--------------------------------------------------
            If splitType = formSplitModel.SplitModEnum.AllAir Then
                ' In the AllAir case, six user keys are created at the box bounds, two per axis,
                ' with the coordinates passed as strings. No shadow regions are gathered, so an
                ' empty list is returned.
                Dim key1 As New GlbKey.UserKey
                key1.create_userkey("X", CType(regX1, String), "", "")
                Dim key2 As New GlbKey.UserKey
                key2.create_userkey("X", CType(regX2, String), "", "")
                Dim key3 As New GlbKey.UserKey
                key3.create_userkey("Y", CType(regY1, String), "", "")
                Dim key4 As New GlbKey.UserKey
                key4.create_userkey("Y", CType(regY2, String), "", "")
                Dim key5 As New GlbKey.UserKey
                key5.create_userkey("Z", CType(regZ1, String), "", "")
                Dim key6 As New GlbKey.UserKey
                key6.create_userkey("Z", CType(regZ2, String), "", "")
                'for now, do nothing
            Else
                ' Any split type other than AllAir and InternalAir passes False here.
                Dim blnInternalAir As Boolean
                If splitType = formSplitModel.SplitModEnum.InternalAir Then
                    blnInternalAir = True
                Else
                    blnInternalAir = False
                End If
                ' The regions returned here are handed to Split_SetOuterRegion, which creates one
                ' shadow block for each of them.
                lstShadowRegions = getShadowBlocksFromModel(blnInternalAir)
            End If

            '--------------------------------------------------
            'this section deletes unused BCs
            '--------------------------------------------------
            CMod.DeleteUnusedBCs()

            '--------------------------------------------------
            'remaining BCs that are radiating must be adjusted
            '--------------------------------------------------
            Dim lstRadBCstoDelete As New List(Of GlbBC.BC)
            ' Radiating BCs (PlaneSW = 1) are skipped by DeleteUnusedBCs, which only examines
            ' PlaneSW = 0. So they are handled here: those wholly outside the box are deleted and
            ' the rest are clipped to it.
            For Each bc As GlbBC.BC In CMod.BCs_List
                If bc.PlaneSW = 1 Then ' radiating
                    ' Deletion is deferred to the loop after this one, so CMod.BCs_List is not
                    ' changed while it is enumerated.
                    If User.objOutOfRegion(bc.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) = True Then
                        lstRadBCstoDelete.Add(bc)
                    Else
                        Dim radBCadjusted As Boolean = False

                        ' The clipping is the same as for blocks, but no surfaces are unlinked,
                        ' and the setter below takes the order X1, Y1, Z1, X2, Y2, Z2 rather than
                        ' the block order X1, X2, Y1, Y2, Z1, Z2.
                        Dim new_X1 As Single
                        If bc.X1 < regX1 Then
                            radBCadjusted = True
                            new_X1 = regX1
                        Else
                            new_X1 = CType(bc.X1user, Single)
                        End If
                        Dim new_X2 As Single
                        If bc.X2 > regX2 Then
                            radBCadjusted = True
                            new_X2 = regX2
                        Else
                            new_X2 = CType(bc.X2user, Single)
                        End If
                        Dim new_Y1 As Single
                        If bc.Y1 < regY1 Then
                            radBCadjusted = True
                            new_Y1 = regY1
                        Else
                            new_Y1 = CType(bc.Y1user, Single)
                        End If
                        Dim new_Y2 As Single
                        If bc.Y2 > regY2 Then
                            radBCadjusted = True
                            new_Y2 = regY2
                        Else
                            new_Y2 = CType(bc.Y2user, Single)
                        End If
                        Dim new_Z1 As Single
                        If bc.Z1 < regZ1 Then
                            radBCadjusted = True
                            new_Z1 = regZ1
                        Else
                            new_Z1 = CType(bc.Z1user, Single)
                        End If
                        Dim new_Z2 As Single
                        If bc.Z2 > regZ2 Then
                            radBCadjusted = True
                            new_Z2 = regZ2
                        Else
                            new_Z2 = CType(bc.Z2user, Single)
                        End If

                        'at this point(when the if block below is executed) CBC of the inner model is the current model
                        If radBCadjusted Then
                            'set the dimensions of the radiating BC if it was adjusted
                            bc.setGlobalBCDimensions(new_X1, new_Y1, new_Z1, new_X2, new_Y2, new_Z2)
                        End If
                    End If
                End If
            Next
            ' These are the radiating BCs lying wholly outside the box.
            For Each bc As GlbBC.BC In lstRadBCstoDelete
                bc.Delete()
            Next

            '--------------------------------------------------
            'end of delete unused BCs
            '--------------------------------------------------

            'mesh if necessary
            CMod.MeshProperties.mesh()

            'set the dirty bit
            CMod.Changed = True

            'return the inner to the model
            Return lstShadowRegions

        End Function

        ''' <summary>
        ''' Removes the box from the current model, which becomes outerModel, and fills the box with
        ''' shadow blocks. lstShadowRegions must be the list returned by
        ''' Split_SetInnerRegionAndGetShadowRegions; it is ignored when splitType is AllAir.
        ''' </summary>
        Private Sub Split_SetOuterRegion(ByVal outerModel As Model, ByVal regX1 As Single, ByVal regX2 As Single, ByVal regY1 As Single, ByVal regY2 As Single, ByVal regZ1 As Single, ByVal regZ2 As Single, ByVal splitType As formSplitModel.SplitModEnum, ByVal lstShadowRegions As List(Of GlbGeom.Region), ByVal innerModelName As String)

            ' As in the inner pass, everything after this works through CMod. Here SplitLinks is
            ' called with Inner = False, so link ends inside the box are the ones discarded.
            User.Set_CMod(outerModel, True, False)
            proj.ParentModel = outerModel
            CalcMatGrid(False)
            SplitLinks(False, regX1, regX2, regY1, regY2, regZ1, regZ2)

            'these are set inside of outerModel
            Dim lstEmptySols As New List(Of GlbGeom.Solid)

            'now work on the outer block
            '--------------------------------------------------
            Dim lstSolBlksWithLinks As New List(Of GlbBlk.Block) 'this can be outside of the solids loop
            ' Both lists are cleared per solid. Blocks fully inside the box are deleted, blocks
            ' straddling the box have it subtracted, and blocks wholly outside are left alone.
            Dim lstFullySolBlks As New List(Of GlbBlk.Block)
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                lstFullySolBlks.Clear()
                lstSolBlksWithLinks.Clear()
                For Each bl As GlbBlk.Block In sol.Components.Values
                    'case 3 - up front inner delete
                    If User.objCompletelyInsideRegion(bl.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        ' Case 3 is tested first, so a block that is fully inside is never also
                        ' treated as partial.
                        lstFullySolBlks.Add(bl)
                    ElseIf User.objPartiallyInRegion(bl.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        'case 2 block partially in region
                        lstSolBlksWithLinks.Add(bl)
                    Else
                        'case 1 block outside of region
                    End If
                Next
                ' The subtraction is done before the deletions, and both happen after the
                ' enumeration of sol.Components has finished.
                For Each bl As GlbBlk.Block In lstSolBlksWithLinks
                    bl.SubtractInnerRegion(regX1, regX2, regY1, regY2, regZ1, regZ2)
                Next

                For Each bl As GlbBlk.Block In lstFullySolBlks
                    bl.Delete()
                Next

                ' A solid whose every block lay inside the box is now empty and is deleted after
                ' the solid loop.
                If sol.Components.Count = 0 Then
                    lstEmptySols.Add(sol)
                End If
            Next

            For Each sol As GlbGeom.Solid In lstEmptySols
                sol.delete_solid(sol.Name)
            Next

            'subtract the inner BCs
            Dim lstRadBCsToDelete As New List(Of GlbBC.BC)
            Dim lstRadBCsToModify As New List(Of GlbBC.BC)
            ' Radiating BCs get the same three-way split as blocks. Non-radiating BCs are left to
            ' DeleteUnusedBCs after the geometry changes.
            For Each bc As GlbBC.BC In CMod.BCs_List
                If bc.PlaneSW = 1 Then
                    If User.objCompletelyInsideRegion(bc.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        lstRadBCsToDelete.Add(bc)
                    ElseIf User.objPartiallyInRegion(bc.getRegion, regX1, regX2, regY1, regY2, regZ1, regZ2) Then
                        lstRadBCsToModify.Add(bc)
                    End If
                End If
            Next

            ' Straddling radiating BCs lose the part inside the box.
            For Each bc As GlbBC.BC In lstRadBCsToModify
                bc.SubtractInnerRegion(regX1, regX2, regY1, regY2, regZ1, regZ2)
            Next

            ' Deletion is deferred until the scan of CMod.BCs_List has finished.
            For Each bc As GlbBC.BC In lstRadBCsToDelete
                bc.Delete()
            Next

            'if it is air and if it is a connector, make a copy of the inner region
            'inside of the outer
            'so that air can travel from either model (model,shadow block, or fluid region) and be in thermal contact with the original
            'single copy of solid objects
            'if it is air but we have to make a shadow connector model make sure that it is not just internal air
            'we are spliting into a model and a shadow block in that case and we don't want to make a shadow block there
            If splitType = formSplitModel.SplitModEnum.AllAir Then
                ' In the AllAir case, a single shadow block is created over the whole box, named
                ' innerModelName & "_Region". Corners are passed as strings in the order X1, Y1,
                ' Z1, X2, Y2, Z2.
                Dim shBlk As New GlbBlk.ShadowBlock
                shBlk.create_shadow_block(innerModelName & "_Region", CType(regX1, String), CType(regY1, String), CType(regZ1, String), CType(regX2, String), CType(regY2, String), CType(regZ2, String))
            Else
                ' Otherwise, one shadow block is created per region from the inner pass. Each is
                ' named innerModelName_N, with N taken from User.getNextNameIndexDict over that
                ' prefix and CMod.Solids_Dict, and looked up again for each region.
                Dim lnkOuterSolBaseOnName As String = innerModelName
                For Each lnkSolReg As GlbGeom.Region In lstShadowRegions
                    Dim lnkSh As New GlbBlk.ShadowBlock
                    lnkSh.create_shadow_block(lnkOuterSolBaseOnName & "_" & CType(User.getNextNameIndexDict(lnkOuterSolBaseOnName & "_", CMod.Solids_Dict), String), CType(lnkSolReg.X1, String), CType(lnkSolReg.Y1, String), CType(lnkSolReg.Z1, String), CType(lnkSolReg.X2, String), CType(lnkSolReg.Y2, String), CType(lnkSolReg.Z2, String))
                Next
            End If
            '--------------------------------------------------
            'this section deletes unused BCs
            '--------------------------------------------------
            CMod.DeleteUnusedBCs()

            'mesh the model
            CMod.MeshProperties.mesh()

            'set the dirty bit
            CMod.Changed = True
        End Sub

        ''' <summary>
        ''' Adjusts every link of CMod for one side of the split. Links with both ends on the
        ''' discarded side are deleted. Links with one end discarded are given a bridge node at that
        ''' end's position. Surfaces on the discarded side are dropped from surface-type first ends.
        ''' Inner = True keeps the inside of the box and False keeps the outside.
        ''' </summary>
        Private Sub SplitLinks(ByVal Inner As Boolean, ByVal regX1 As Single, ByVal regX2 As Single, ByVal regY1 As Single, ByVal regY2 As Single, ByVal regZ1 As Single, ByVal regZ2 As Single)
            Dim lstLinksToDelete As New List(Of GlbLink.Link)

            ' Links to delete are collected and removed by name after the loop, so CMod.Links is
            ' not changed while it is enumerated.
            For Each lnk As GlbLink.Link In CMod.Links.Values
                Dim x1, y1, z1, x2, y2, z2 As Single
                ' The position of end 2 is found first, because every branch below needs it. With
                ' a surface end, only Surfaces2(0) is used, so that list must hold at least one
                ' surface.
                If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                    x2 = CType(lnk.X2, Single)
                    y2 = CType(lnk.Y2, Single)
                    z2 = CType(lnk.Z2, Single)
                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                    x2 = lnk.Node2.X
                    y2 = lnk.Node2.Y
                    z2 = lnk.Node2.Z
                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                    'dim's the surface pt to the first surface in the surfaces2
                    lnk.Surfaces2(0).getSurfacePointLocation(lnk.Surfaces2(0), x2, y2, z2)
                End If

                ' When end 1 is a surface set, each of its surfaces is judged on its own, and the
                ' link survives if at least one surface or end 2 lies on the kept side.
                If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                    ' apreg1 = surface
                    Dim aPtIsOutOfRegion As Boolean
                    'this is a surface on the outer model; the point will be outside of the region not inside of it
                    If User.ptOutOfRegion(x2, y2, z2, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                        aPtIsOutOfRegion = False
                    Else
                        aPtIsOutOfRegion = True
                    End If

                    'delete bridge nodes in my outer region that have to be tied to a surface on the inside of my region
                    Dim surfIsInBridge As Boolean = False
                    ' After the loop, surfIsInBridge means at least one surface of end 1 is on the
                    ' discarded side, and surfIsNotInBridge means at least one is on the kept
                    ' side.
                    Dim surfIsNotInBridge As Boolean = False
                    For Each surf As GlbSurface.Surface In lnk.Surfaces1
                        surf.getSurfacePointLocation(surf, x1, y1, z1)
                        If User.ptOutOfRegion(x1, y1, z1, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                            surfIsInBridge = True
                        Else
                            surfIsNotInBridge = True
                        End If
                    Next

                    'this is previous case but when the surf is a surf in the outer region
                    If Not aPtIsOutOfRegion Then 'the second pt surf was not judged an outer region surface
                        ' End 2 is discarded, so the link is deleted when no surface of end 1
                        ' remains on the kept side.
                        If Not surfIsNotInBridge Then 'there were no outerregion surfs
                            lstLinksToDelete.Add(lnk)
                        Else 'and so surfIsInBridge = True
                            ' Otherwise, end 2 is replaced by a new bridge node at its old
                            ' position, and the discarded surfaces are then detached from end 1.
                            Dim nodeMy As New GlbLink.Node
                            Dim myBridgeNodeName As String = "Bridge_" + lnk.Name + "_"
                            ' The bridge node is named Bridge_<link name>_ followed by an index
                            ' that User.getNextNameIndex returns for that prefix over CMod.Nodes.
                            nodeMy.CreateBridgeNode(myBridgeNodeName & CType(User.getNextNameIndex(myBridgeNodeName, CMod.Nodes), String), x2, y2, z2)
                            lnk.AppReg2 = GlbLink.LnkAR2Enum.Node
                            lnk.Node2 = nodeMy

                            ' Removal is deferred to a second loop, so lnk.Surfaces1 is not
                            ' changed while it is enumerated.
                            Dim lstMyBridgeSurfs As New List(Of GlbSurface.Surface)
                            For Each surfMy As GlbSurface.Surface In lnk.Surfaces1
                                Dim x1S, y1S, z1S As Single
                                surfMy.getSurfacePointLocation(surfMy, x1S, y1S, z1S)
                                If User.ptOutOfRegion(x1S, y1S, z1S, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                                    lstMyBridgeSurfs.Add(surfMy)
                                End If
                            Next

                            For Each surfMy As GlbSurface.Surface In lstMyBridgeSurfs
                                lnk.Surfaces1.Remove(surfMy)
                                ' The link is removed from both sides, from the link's surface
                                ' list and from the surface's own Links, so neither side keeps a
                                ' reference to the other.
                                surfMy.Links.Remove(lnk)
                            Next
                        End If
                    Else
                        'a point was judged to be in the outer region
                        If Not surfIsInBridge Then
                            'do nothing
                        Else
                            'if there is at least an inner region surf for the link; delete all the outer region surfs in the bridge
                            Dim lstMySurfs As New List(Of GlbSurface.Surface)
                            ' End 2 is kept, so no bridge node is needed; only the surfaces of end
                            ' 1 that lie on the discarded side are detached, in the same two steps
                            ' as above.
                            For Each surfMy As GlbSurface.Surface In lnk.Surfaces1
                                Dim x1S, y1S, z1S As Single
                                surfMy.getSurfacePointLocation(surfMy, x1S, y1S, z1S)
                                If User.ptOutOfRegion(x1S, y1S, z1S, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                                    lstMySurfs.Add(surfMy)
                                End If
                            Next

                            For Each surfMy As GlbSurface.Surface In lstMySurfs
                                lnk.Surfaces1.Remove(surfMy)
                                surfMy.Links.Remove(lnk)
                            Next
                        End If
                    End If
                Else
                    ' Point and node ends: end 1's position comes from its XYZ values or its node,
                    ' and each end is then classified with the same Inner comparison.
                    Dim pt1IsOutOfRegion As Boolean
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                        x1 = CType(lnk.X1, Single)
                        y1 = CType(lnk.Y1, Single)
                        z1 = CType(lnk.Z1, Single)
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                        x1 = lnk.Node1.X
                        y1 = lnk.Node1.Y
                        z1 = lnk.Node1.Z
                    End If


                    If User.ptOutOfRegion(x1, y1, z1, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                        pt1IsOutOfRegion = False
                    Else
                        pt1IsOutOfRegion = True
                    End If

                    Dim pt2IsOutOfRegion As Boolean
                    If User.ptOutOfRegion(x2, y2, z2, regX1, regX2, regY1, regY2, regZ1, regZ2) = Inner Then
                        pt2IsOutOfRegion = False
                    Else
                        pt2IsOutOfRegion = True
                    End If

                    'create bridge nodes if necessary
                    If Not pt1IsOutOfRegion Then
                        If Not pt2IsOutOfRegion Then
                            lstLinksToDelete.Add(lnk)
                        Else
                            Dim nodeMy As New GlbLink.Node
                            Dim myBridgeNodeName As String = "Bridge_" + lnk.Name + "_"
                            ' Here end 1 is discarded, so its position becomes the bridge node and
                            ' end 1 is switched to the Node type.
                            nodeMy.CreateBridgeNode(myBridgeNodeName & CType(User.getNextNameIndex(myBridgeNodeName, CMod.Nodes), String), x1, y1, z1)
                            lnk.AppReg1 = GlbLink.LnkAR1Enum.Node
                            lnk.Node1 = nodeMy
                        End If
                    Else
                        If Not pt2IsOutOfRegion Then
                            Dim nodeMy As New GlbLink.Node
                            Dim myBridgeNodeName As String = "Bridge_" + lnk.Name + "_"
                            nodeMy.CreateBridgeNode(myBridgeNodeName & CType(User.getNextNameIndex(myBridgeNodeName, CMod.Nodes), String), x2, y2, z2)
                            lnk.AppReg2 = GlbLink.LnkAR2Enum.Node
                            lnk.Node2 = nodeMy
                        End If
                    End If

                End If
            Next
            ' These are the links whose ends all fell on the discarded side.
            For Each lnk As GlbLink.Link In lstLinksToDelete
                lnk.delete_link(lnk.Name)
            Next
        End Sub

        ''' <summary>
        ''' Deletes each non-radiating BC (PlaneSW = 0) of CMod that no longer has anything
        ''' attached, and returns how many were deleted; 0 means none. Radiating BCs are never
        ''' touched here, which is why the split passes clip or delete them themselves.
        ''' </summary>
        Public Function DeleteUnusedBCs() As Integer
            Dim cnt As Integer = 0

            'check for BCs that are not used anymore
            For Each bc As GlbBC.BC In CMod.BCs_List
                If bc.PlaneSW = 0 Then
                    ' Each BC subtype is judged by its own attachment lists. Only the first
                    ' matching TypeOf branch runs for a given BC.
                    If TypeOf bc Is GlbBC.BCwSurfs Then
                        Dim SBCTmp As GlbBC.BCwSurfs
                        SBCTmp = CType(bc, GlbBC.BCwSurfs)
                        If SBCTmp.TSurfaces.Count = 0 Then
                            SBCTmp.Delete()
                            cnt += 1
                        End If
                    ElseIf TypeOf bc Is GlbBC.BCwBlocks Then
                        Dim SBCTmp As GlbBC.BCwBlocks
                        SBCTmp = CType(bc, GlbBC.BCwBlocks)
                        If SBCTmp.Blocks.Count = 0 Then
                            SBCTmp.Delete()
                            cnt += 1
                        End If
                    ElseIf TypeOf bc Is GlbBC.BCwRegion Then
                        Dim SBCTmp As GlbBC.BCwRegion
                        SBCTmp = CType(bc, GlbBC.BCwRegion)
                        ' A region BC is deleted only when it has neither blocks nor surfaces.
                        If SBCTmp.Blocks.Count = 0 AndAlso SBCTmp.TSurfaces.Count = 0 Then
                            SBCTmp.Delete()
                            cnt += 1
                        End If
                    ElseIf TypeOf bc Is GlbBC.BCwSolsBlks Then
                        Dim SBCTmp As GlbBC.BCwSolsBlks
                        SBCTmp = CType(bc, GlbBC.BCwSolsBlks)
                        ' blnBlocks selects which list counts: Blocks when it is set and Solids
                        ' otherwise. The other list is not checked.
                        If SBCTmp.blnBlocks Then
                            If SBCTmp.Blocks.Count = 0 Then
                                SBCTmp.Delete()
                                cnt += 1
                            End If
                        Else 'solids BC
                            If SBCTmp.Solids.Count = 0 Then
                                SBCTmp.Delete()
                                cnt += 1
                            End If
                        End If
                    ElseIf TypeOf bc Is GlbBC.BCwPtSurfBlk Then
                        Dim SBCTmp As GlbBC.BCwPtSurfBlk
                        SBCTmp = CType(bc, GlbBC.BCwPtSurfBlk)
                        ' A point/surface/block BC is deleted only when all three of its lists are
                        ' empty.
                        If SBCTmp.Blocks.Count = 0 AndAlso SBCTmp.Solids.Count = 0 AndAlso SBCTmp.Surfaces.Count = 0 Then
                            SBCTmp.Delete()
                            cnt += 1
                        End If
                        SBCTmp = Nothing
                    End If
                End If
            Next
            Return cnt
        End Function

        Public Sub create_model_globals()
            'all global regions, fluids, solids, materials, etc live in model0
            'this way we can have global regions and all fluids and materials that
            'every model can use
            'if they rightfully belonged to a model then a model would have to be created for them to live in
            'but, since any model would be fine, just stick them in model0
            'that is why some functions have blnIgnoreGlobal variables

            User.incMultiFuncLevel()

            'create model assembly
            Dim Asy As New GlbAssembly.Assembly
            ' The assembly and part are linked in both directions: the part gets AssemblyPtr, and
            ' the assembly lists the part in PaRts.
            Asy.SetColor(GlbDraw.DefaultColor)
            Asy.Name = "Model"

            'create model part
            Dim pRt As New GlbAssembly.PaRt
            pRt.Name = "Default"
            pRt.SetColor(Color.Cyan)
            pRt.AssemblyPtr = Asy
            Asy.PaRts.Add(pRt)

            'add the default part and assembly to the model
            CMod.Assemblies.Add(Asy)
            ' The new part becomes the current part, so objects created afterwards can use it.
            CurrentPart = pRt

            'create model fluid
            If Fluids.Count = 0 Then
                ' Air is created only when no fluid exists yet, so calling this again does not add
                ' a second Air. Whatever fluid is first in Fluids then becomes the model fluid.
                Dim FTmp As New GlbMat.Fluid
                FTmp.create_fluid("Air", "[100 3.5562 1032 0.00934 7.11E-06 0.01][150 2.3364 1012 0.0138 1.034E-05 0.006667][200 1.7458 1007 0.0181 1.325E-05 0.005][250 1.3947 1006 0.0223 1.596E-05 0.004][300 1.1614 1007 0.0263 1.846E-05 0.003333][350 0.995 1009 0.03 2.082E-05 0.002857][400 0.8711 1014 0.0338 2.301E-05 0.0025][450 0.774 1021 0.0373 2.507E-05 0.002222][500 0.6964 1030 0.0407 2.701E-05 0.002][550 0.6329 1040 0.0439 2.884E-05 0.001818][600 0.5804 1051 0.0469 3.058E-05 0.001667][650 0.5356 1063 0.0497 3.225E-05 0.001538][700 0.4975 1075 0.0524 3.388E-05 0.001429][750 0.4643 1087 0.0549 3.546E-05 0.001333][800 0.4354 1099 0.0573 3.698E-05 0.00125]")
            End If
            ' This relies on Fluids holding at least one entry, which the branch above makes sure
            ' of.
            CMod.set_current_model_fluid(Fluids(0).Name)

            'create default unit system
            User.CreateDefaultUnitsIfNeeded()
            ' UnitChange is read from the length unit only after CreateDefaultUnitsIfNeeded, so
            ' the default units exist when this line runs.
            CMod.UnitChange = CMod.LengthUnit.ConversionMult

            ' This is paired with incMultiFuncLevel at the top. The command and comment are
            ' printed only after the level is restored.
            User.decMultiFuncLevel()

            'print that the globals have been created
            User.PrintCmd("model.create_model_globals()", True)
            User.PrintComment("Model globals created successfully.", False)

        End Sub

    End Class
End Module
