' Scales, rotates and mirrors solids by rewriting the blocks stored in each solid's Components or
' by handing the work to the concrete solid subtype. The per-instance entry points resolve the
' coordinate frame name against EMod.CoordFrames, convert their string arguments and call the
' subtype's own Scale, Rotate or Mirror method. The batch entry points take a space-separated list
' of solid names and look each one up by name. They run that same dispatch between
' User.incMultiFuncLevel and User.decMultiFuncLevel, then redraw the model once and record the
' command and a confirmation message. The lower-level helpers change only block coordinates or
' thickness, and they work either in the global frame or in a given frame.
Partial Module GlbGeom

    Partial Public Class Solid : Inherits GlbDefinition.EFlo_Object

        ''' <summary>
        ''' Moves the solid's reference corner (X1,Y1,Z1) by the shift, then places every block at
        ''' its old offset from that corner times the absolute scale. The shifts are strings that
        ''' CDbl converts, so non-numeric text throws before any block changes. Because Math.Abs is
        ''' applied, a negative scale resizes a block but never flips it.
        ''' </summary>
        Public Sub shift_and_scale_solid_blocks(ByVal xShift As String, ByVal yShift As String, ByVal zShift As String, _
                                         ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, _
                                         Optional ByVal MakeIn3D As Boolean = True)

            Dim newX1, newY1, newZ1 As Double
            ' The shift is added in the solid's own frame, before either corner is converted to
            ' global coordinates.
            newX1 = X1 + CDbl(xShift)
            newY1 = Y1 + CDbl(yShift)
            newZ1 = Z1 + CDbl(zShift)

            Dim crdX1, crdY1, crdZ1 As Double
            ' The old corner is copied so that the call below can overwrite these copies with
            ' their global values and leave X1, Y1 and Z1 as they are.
            crdX1 = X1
            crdY1 = Y1
            crdZ1 = Z1
            Dim blk As New GlbBlk.Block
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord, EMod.CoordFrames)
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(crdX1, crdY1, crdZ1, crdfrm, crdX1, crdY1, crdZ1)

            Dim start_x As Double = newX1
            Dim start_y As Double = newY1
            Dim start_z As Double = newZ1

            ' The shifted corner goes through the same frame conversion, so the old origin and the
            ' new origin are both global, like the block coordinates used in the loop.
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(start_x, start_y, start_z, crdfrm, start_x, start_y, start_z)
            ' The scale factors go through the frame helper together with crdfrm before the loop
            ' applies them to global block coordinates.
            GlbBlk.Block.getMoveValuesFromCoordFrame(xScale, yScale, zScale, crdfrm)

            Dim sblk_x1 As Double
            Dim sblk_x2 As Double
            Dim sblk_y1 As Double
            Dim sblk_y2 As Double
            Dim sblk_z1 As Double
            Dim sblk_z2 As Double
            For Each blk In Components.Values

                ' Block size is the old extent times |scale|, e.g. X1user=2, X2user=5, xScale=-2
                ' gives a width of 6.
                sblk_x2 = (blk.X2user - blk.X1user) * Math.Abs(xScale)
                sblk_y2 = (blk.Y2user - blk.Y1user) * Math.Abs(yScale)
                sblk_z2 = (blk.Z2user - blk.Z1user) * Math.Abs(zScale)

                ' Offset from the old global origin is scaled and added to the new origin, e.g.
                ' crdX1=1, start_x=11, X1user=2, xScale=2 gives 11+(2-1)*2=13, so the block spans
                ' 13 to 19 with the width above.
                sblk_x1 = start_x + (blk.X1user - crdX1) * Math.Abs(xScale)
                sblk_y1 = start_y + (blk.Y1user - crdY1) * Math.Abs(yScale)
                sblk_z1 = start_z + (blk.Z1user - crdZ1) * Math.Abs(zScale)

                ' The result is global, so it is written back against the first coordinate frame
                ' in EMod.CoordFrames, and MakeIn3D is passed through to the block.
                blk.setBlockDimensions(sblk_x1, sblk_x1 + sblk_x2, sblk_y1, sblk_y1 + sblk_y2, sblk_z1, sblk_z1 + sblk_z2, EMod.CoordFrames(0), MakeIn3D)
            Next
        End Sub

        ''' <summary>
        ''' Scales every block about the origin of Coord_: both corners are expressed in that frame,
        ''' multiplied, reordered and written back in the same frame. Negative factors are kept, so
        ''' here a block is mirrored through the frame's axis plane.
        ''' </summary>
        Public Sub scale_solid_blocks_from_crdfrm(ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, ByVal Coord_ As GlbBlk.CoordFrame)
            Dim x1, y1, z1, x2, y2, z2 As Double
            For Each blk As GlbBlk.Block In Components.Values
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(blk.X1user, blk.Y1user, blk.Z1user, Coord_, x1, y1, z1)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(blk.X2user, blk.Y2user, blk.Z2user, Coord_, x2, y2, z2)

                ' The string factors are converted again for every block, and a bad value throws
                ' on the first block. Example: x1=1, x2=3, xScale=-2 gives x1=-2, x2=-6, which the
                ' call below turns into -6 and -2.
                x1 *= CDbl(xScale)
                x2 *= CDbl(xScale)
                y1 *= CDbl(yScale)
                y2 *= CDbl(yScale)
                z1 *= CDbl(zScale)
                z2 *= CDbl(zScale)

                'always keep x1<x2 for proper drawing
                User.FixLeftRight(x1, x2, y1, y2, z1, z2)

                ' The corners are still in Coord_ coordinates, so Coord_ is passed as their frame,
                ' and the 3D flag is always set.
                blk.setBlockDimensions(x1, x2, y1, y2, z1, z2, Coord_, True)
            Next
        End Sub

        ''' <summary>
        ''' Replaces each block's thickness with the value the block computes from all three
        ''' factors; block dimensions are not touched here.
        ''' </summary>
        Public Sub scale_solid_blocks_thickness(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double)
            Dim local_thickness As Double
            For Each blk As GlbBlk.Block In Components.Values
                local_thickness = blk.GetScaledThickness(xScale, yScale, zScale)
                blk.thickness = local_thickness
            Next
        End Sub

        ''' <summary>
        ''' Converts the string arguments and forwards them, together with the new part and assembly
        ''' names, to the matching subtype's Scale. A solid of any other type falls through every
        ''' branch and is left unchanged. Unlike scale_solids, this method does not redraw the model
        ''' and records nothing.
        ''' </summary>
        Public Sub Scale_Solid(ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, ByVal Copy As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            If TypeOf Me Is GlbGeom.Cuboid Then
                DirectCast(Me, GlbGeom.Cuboid).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Enclosure Then
                DirectCast(Me, GlbGeom.Enclosure).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Prism Then
                DirectCast(Me, GlbGeom.Prism).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Solid_UserDefined Then
                DirectCast(Me, GlbGeom.Solid_UserDefined).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Solid_Imported Then
                DirectCast(Me, GlbGeom.Solid_Imported).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CopyBCs_, newPrtName, newAsmName)
            End If
        End Sub

        Public Sub scale_solids(ByVal NamesStr As String, ByVal xScale As String, ByVal yScale As String, ByVal zScale As String, ByVal Copy As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As String = "False")
            'Scales one or more solids
            'Used by GUI and console commands

            Dim sName As String
            Dim solids_() As String
            ' Consecutive spaces produce empty names; if the lookup returns Nothing for one, every
            ' TypeOf test is False and that entry is skipped.
            solids_ = NamesStr.Split(" ")

            Dim solid_ As GlbGeom.Solid
            ' The frame is resolved once and shared by every solid in the list.
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            'Comment out redraw until end of scale
            User.incMultiFuncLevel()
            ' Finally restores the level even if a Scale call throws; the exception still
            ' propagates, so the redraw and the command record below are skipped, while the solids
            ' already scaled stay scaled.
            Try

            For i = 0 To solids_.Length - 1
                sName = solids_(i)
                solid_ = EMod.Solid_GetByName(sName)

                If TypeOf solid_ Is GlbGeom.Cuboid Then
                    ' The batch path passes no new part or assembly names, so each Scale receives
                    ' its defaults.
                    DirectCast(solid_, GlbGeom.Cuboid).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Enclosure Then
                    DirectCast(solid_, GlbGeom.Enclosure).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Prism Then
                    DirectCast(solid_, GlbGeom.Prism).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Solid_UserDefined Then
                    DirectCast(solid_, GlbGeom.Solid_UserDefined).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Solid_Imported Then
                    DirectCast(solid_, GlbGeom.Solid_Imported).Scale(CDbl(xScale), CDbl(yScale), CDbl(zScale), CBool(Copy), crdfrm, CBool(Overwrite_), CBool(CopyBCs_))
                Else
                    'do not know this object. just ignore it
                End If
            Next

            Finally
            User.decMultiFuncLevel()
            End Try
            ' A single redraw covers the whole batch, run only after the level has been lowered
            ' again.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            'write output to command file and screen
            User.PrintCmd("solid.scale_solids(" & NamesStr & ", " & xScale & ", " & yScale & ", " & _
                                zScale & ", " & Copy & ", " & Coord_ & ", " & Overwrite_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Solids < " & NamesStr & " > scaled successfully.", False)
        End Sub

        ''' <summary>
        ''' The angle is converted to Single, the direction to Byte and the copy count to Integer;
        ''' CByte throws an OverflowException for values outside 0 to 255. Rotate takes Overwrite
        ''' before the frame, which is the reverse of the order Scale uses.
        ''' </summary>
        Public Sub Rotate_Solid(ByVal xOri As String, ByVal yOri As String, ByVal zOri As String, _
                         ByVal RotAngle As String, ByVal iDirect As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            If TypeOf Me Is GlbGeom.Cuboid Then
                DirectCast(Me, GlbGeom.Cuboid).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Enclosure Then
                DirectCast(Me, GlbGeom.Enclosure).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Prism Then
                ' Prism solids raise an error here instead of being ignored, so callers must
                ' filter them out or catch the exception.
                Throw New Exception("rotate_solid not implemented for Prism solids")
            ElseIf TypeOf Me Is GlbGeom.Solid_UserDefined Then
                DirectCast(Me, GlbGeom.Solid_UserDefined).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Solid_Imported Then
                DirectCast(Me, GlbGeom.Solid_Imported).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            End If
        End Sub

        Public Sub rotate_solids(ByVal NamesStr As String, ByVal xOri As String, ByVal yOri As String, ByVal zOri As String, _
                             ByVal RotAngle As String, ByVal iDirect As String, ByVal Copies As String, ByVal Coord_ As String, _
                             ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As String = "False")
            'Rotates a solid
            'Used by GUI and console commands

            Dim sName As String
            Dim solids() As String
            ' Names are split on single spaces exactly as in scale_solids, with the same handling
            ' of empty entries.
            solids = NamesStr.Split(CChar(" "))

            Dim solid_ As GlbGeom.Solid
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            'comment out redraw until end of rotate
            User.incMultiFuncLevel()
            ' The same Try/Finally pairing as scale_solids keeps the level counter balanced when a
            ' rotation or the Prism check throws.
            Try

            For i = 0 To solids.Length - 1
                sName = solids(i)
                solid_ = EMod.Solid_GetByName(sName)

                If TypeOf solid_ Is GlbGeom.Cuboid Then
                    DirectCast(solid_, GlbGeom.Cuboid).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                                        CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Enclosure Then
                    DirectCast(solid_, GlbGeom.Enclosure).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                                        CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Prism Then
                    ' A Prism anywhere in the list stops the loop: solids before it stay rotated,
                    ' solids after it are not processed, and no redraw or command record follows.
                    Throw New Exception("rotate_solids not implemented for Prism solids")
                ElseIf TypeOf solid_ Is GlbGeom.Solid_UserDefined Then
                    DirectCast(solid_, GlbGeom.Solid_UserDefined).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                                        CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Solid_Imported Then
                    DirectCast(solid_, GlbGeom.Solid_Imported).Rotate(CDbl(xOri), CDbl(yOri), CDbl(zOri), _
                                        CSng(RotAngle), CByte(iDirect), CInt(Copies), CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                End If
            Next

            Finally
            User.decMultiFuncLevel()
            End Try
            ' Redraws once after every listed solid has been rotated.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            'write output to command file and screen
            User.PrintCmd("solid.rotate_solids(" & NamesStr & ", " & xOri & ", " & yOri & ", " & _
                                zOri & ", " & RotAngle & ", " & iDirect & ", " & Copies & ", " & _
                                Coord_ & ", " & Overwrite_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Solids < " & NamesStr & " > rotated successfully.", False)
        End Sub

        ''' <summary>
        ''' mirV is already a Double and is passed unchanged; Copies and iDirect are converted and
        ''' passed to Mirror first, ahead of the mirror value.
        ''' </summary>
        Public Sub Mirror_Solid(ByVal mirV As Double, ByVal iDirect As String, ByVal Copies As String, ByVal Coord_ As String, _
                         ByVal Overwrite_ As String, Optional CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)
            If TypeOf Me Is GlbGeom.Cuboid Then
                DirectCast(Me, GlbGeom.Cuboid).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Enclosure Then
                DirectCast(Me, GlbGeom.Enclosure).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Prism Then
                ' Prism again raises an error instead of being skipped.
                Throw New Exception("mirror_solids not implemented for Prism solids")
            ElseIf TypeOf Me Is GlbGeom.Solid_UserDefined Then
                DirectCast(Me, GlbGeom.Solid_UserDefined).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            ElseIf TypeOf Me Is GlbGeom.Solid_Imported Then
                DirectCast(Me, GlbGeom.Solid_Imported).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CopyBCs_, newPrtName, newAsmName)
            End If
        End Sub

        Public Sub mirror_solids(ByVal NamesStr As String, ByVal mirV As Double, ByVal iDirect As String, ByVal Copies As String, _
                                 ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As String = "False")
            'Mirrors a solid
            'Used by GUI and console commands

            Dim solids As String() = NamesStr.Split(CChar(" "))
            Dim sName As String

            Dim solid_ As GlbGeom.Solid
            Dim crdfrm As GlbBlk.CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            'redraw comment out until end of draw
            User.incMultiFuncLevel()
            ' The same Try/Finally pairing keeps the level counter balanced when a mirror call
            ' throws.
            Try

            For i As Integer = 0 To solids.Length - 1
                sName = solids(i)
                solid_ = EMod.Solid_GetByName(sName)

                If TypeOf solid_ Is GlbGeom.Cuboid Then
                    DirectCast(solid_, GlbGeom.Cuboid).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Enclosure Then
                    DirectCast(solid_, GlbGeom.Enclosure).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Prism Then
                    ' As in rotate_solids, a Prism aborts the rest of the batch after the earlier
                    ' entries have been mirrored.
                    Throw New Exception("mirror_solids not implemented for Prism solids")
                ElseIf TypeOf solid_ Is GlbGeom.Solid_UserDefined Then
                    DirectCast(solid_, GlbGeom.Solid_UserDefined).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                ElseIf TypeOf solid_ Is GlbGeom.Solid_Imported Then
                    DirectCast(solid_, GlbGeom.Solid_Imported).Mirror(CInt(Copies), CByte(iDirect), mirV, CBool(Overwrite_), crdfrm, CBool(CopyBCs_))
                End If
            Next
            Finally
            User.decMultiFuncLevel()
            End Try
            ' Redraws once for the whole batch after the level has been restored.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            'write output to command file and screen
            User.PrintCmd("solid.mirror_solids(" & NamesStr & ", " & CStr(mirV) & ", " & _
                                 iDirect & ", " & Copies & ", " & Coord_ & ", " & Overwrite_ & ", " & CopyBCs_ & ")", True)
            User.PrintComment("Solids < " & NamesStr & " > mirrored successfully.", False)
        End Sub

    End Class

End Module
