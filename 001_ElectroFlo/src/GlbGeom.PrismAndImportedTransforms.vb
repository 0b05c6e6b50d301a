' Copies, scales and rotates prism solids and imported solids, and rebuilds a prism after its
' shape parameters change. Each operation first turns the user's input from a chosen coordinate
' frame into global terms. It then either edits this solid's own blocks or creates new solids
' named from this one with an index suffix. For each new solid, every component block is rebuilt
' with its ID, cut-out flag, 2D direction and thickness carried across. Boundary conditions are
' copied only when CopyBCs_ is set, first for the solid and then for each block. A non-empty
' newPrtName sends copies to that part and assembly; otherwise they go to this solid's own part
' and assembly.
Option Explicit On
Imports ElectroFlo.GlbModelE.EMod
Imports System.Math
Imports System.String
Imports ElectroFlo.GlbDefinition.User
Imports ElectroFlo.GlbBlk.Block
Imports ElectroFlo.GlbGeom.Solid_Complex
Imports ElectroFlo.GlbBlk

Partial Module GlbGeom

    Partial Public Class Prism
        Inherits Solid_Complex

        Public Sub Copy(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            ' Running suffix for copy names. It starts at 1 and goes up by one per copy, but after
            ' a name clash it jumps to the next free index, so later copies count on from there.
            Dim Temp As Integer = 1
            Dim blk As New Block
            Dim xT, yT, zT As Double
            'Get the translation values
            xT = CDbl(xTrans)
            yT = CDbl(yTrans)
            zT = CDbl(zTrans)

            'now convert these to be in the coord frame
            Dim coordFrame As CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            ' Converts the offsets in place from the frame named by Coord_ to Global for the block
            ' corners below. The origin is in this prism's own frame, so it takes the same offsets
            ' expressed in that frame.
            getMoveValuesFromCoordFrame(xT, yT, zT, coordFrame)
            Dim ownFrame As CoordFrame = User.getObjectFromList(Coord, EMod.CoordFrames)
            Dim oX, oY, oZ As Double
            ' Adding the global offset to the prism frame's origin and converting back gives the
            ' same offset measured in the prism's own frame. Multiplied by I, it moves the copy's
            ' stored X1, Y1, Z1, which are kept in that frame.
            getSolidValuesFromBlockValuesAndCoordFrame(ownFrame.X + xT, ownFrame.Y + yT, ownFrame.Z + zT, ownFrame, oX, oY, oZ)


            Dim PartName As String = ""
            Dim AsmName As String = ""
            ' A non-empty part name also takes newAsmName as given, even when that is empty; the
            ' assembly is only inherited together with the part.
            If newPrtName <> "" Then
                PartName = newPrtName
                AsmName = newAsmName
            Else
                PartName = PartPtr.Name
                AsmName = PartPtr.AssemblyPtr.Name
            End If

            For I As Integer = 1 To CInt(Copies)
                Dim solid As New Prism
                ' An ArgumentException is handled as a name that is already taken. A second
                ' failure in the retry is not caught and ends the loop.
                Try
                    solid.create_parameters(Name & "_" & CStr(Temp), Coord, mat.Name, CStr(X1 + oX * I), CStr(Y1 + oY * I), CStr(Z1 + oZ * I), [Enum].GetName(GetType(ExtDirEnum), ExtDir), CStr(ExtDist), [Enum].GetName(GetType(CTEnum), CrossType), CStr(L1), CStr(L1Scale), CStr(L2), CStr(L2Scale), CStr(Hidden), CStr(Include), Overwrite_, CStr(BestApprox), CStr(Tolerance), AsmName, PartName, User.getColorName(Color), "", CStr(is2D))
                Catch ex As ArgumentException
                    ' Asks the solids dictionary for the next unused index under the same prefix
                    ' and retries once with that name.
                    Temp = User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)
                    solid.create_parameters(Name & "_" & CStr(Temp), Coord, mat.Name, CStr(X1 + oX * I), CStr(Y1 + oY * I), CStr(Z1 + oZ * I), [Enum].GetName(GetType(ExtDirEnum), ExtDir), CStr(ExtDist), [Enum].GetName(GetType(CTEnum), CrossType), CStr(L1), CStr(L1Scale), CStr(L2), CStr(L2Scale), CStr(Hidden), CStr(Include), Overwrite_, CStr(BestApprox), CStr(Tolerance), AsmName, PartName, User.getColorName(Color), "", CStr(is2D))
                End Try

                If CopyBCs_ = True Then
                    CopySolidBCs(Me, solid)
                End If

                'Now make the blocks and the surface only BCs
                For Each compBlk In Components.Values
                    ' Block corners are passed to create_block in the "Global" frame, so they take
                    ' the global offset xT, yT, zT directly rather than the frame-relative oX, oY,
                    ' oZ used for the prism origin.
                    Dim newBlk As New Block
                    Dim newX1, newY1, newZ1 As Double
                    newX1 = compBlk.X1user + xT * I
                    newY1 = compBlk.Y1user + yT * I
                    newZ1 = compBlk.Z1user + zT * I
                    Dim newX2, newY2, newZ2 As Double
                    newX2 = compBlk.X2user + xT * I
                    newY2 = compBlk.Y2user + yT * I
                    newZ2 = compBlk.Z2user + zT * I

                    ' The new block keeps the source block's ID, so IDs repeat across solids but
                    ' stay unique within each copy.
                    newBlk.create_block(solid.Name, CStr(compBlk.ID), CStr(newX1), CStr(newY1), CStr(newZ1), CStr(newX2), CStr(newY2), CStr(newZ2), CStr(compBlk.CutOut), "Global", "", CStr(compBlk.direction2D), CStr(compBlk.thickness), True)

                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(compBlk, newBlk)
                    End If
                Next compBlk
                Temp += 1
            Next
        End Sub

        ''' <summary>
        ''' Scales about the origin of Coord_. The prism origin goes prism frame to global, into
        ''' Coord_, is multiplied, then goes back to global. For example, if both frames coincide
        ''' with global, an origin at x = 4 with xScale = 2 ends at x = 8. Copy = True leaves this
        ''' prism untouched and builds a scaled duplicate.
        ''' </summary>
        Public Sub Scale(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, ByVal Copy As Boolean, ByVal Coord_ As CoordFrame, ByVal Overwrite_ As Boolean, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")

            Dim x, y, z As Double
            Dim newThickness As Double
            ' The extrusion depth is scaled only by the factor of the axis it runs along.
            newThickness = ExtDist

            'get the values for the solid at the origin 
            'of the solid coordinate frame
            getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame), x, y, z)

            'now that we have the coordinates in a global
            'default coordinate system we get the global block values
            'that are relative to the solids origin
            getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, Coord_, x, y, z)

            'Now we can apply the scale factors
            x *= xScale
            y *= yScale
            z *= zScale

            ' If ExtDir matches none of the three axes, the thickness keeps its unscaled value.
            Select Case ExtDir
                Case ExtDirEnum.X_Axis : newThickness *= xScale
                Case ExtDirEnum.Y_Axis : newThickness *= yScale
                Case ExtDirEnum.Z_Axis : newThickness *= zScale
            End Select


            ' x, y, z are now the scaled origin in global coordinates; both branches below convert
            ' them back into the prism's own frame before storing.
            getGlobalValuesFromSolidCoordsAndCrdFrm(x, y, z, Coord_, x, y, z)


            If Copy = True Then
                Dim PartName As String = ""
                Dim AsmName As String = ""
                If newPrtName <> "" Then
                    PartName = newPrtName
                    AsmName = newAsmName
                Else
                    PartName = PartPtr.Name
                    AsmName = PartPtr.AssemblyPtr.Name
                End If

                Dim solid As New Prism
                'now get the new solid's global corrdinates relative to the solids csys.
                getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame), x, y, z)

                ' L1 and L2 are both scaled by xScale whatever the extrusion axis. Here ExtDir and
                ' CrossType go in as numeric text, whereas Copy passes their enum names.
                solid.create_parameters(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, CStr(x), CStr(y), CStr(z), CStr(CInt(ExtDir)), CStr(newThickness), CStr(CrossType), CStr(L1 * xScale), CStr(L1Scale), CStr(L2 * xScale), CStr(L2Scale), CStr(Hidden), CStr(Include), CStr(Overwrite_), CStr(BestApprox), CStr(Tolerance), AsmName, PartName, User.getColorName(Color), "", CStr(is2D))

                If CopyBCs_ = True Then
                    CopySolidBCs(Me, solid)
                End If

                For Each blk In Components.Values

                    Dim newBlk As New Block
                    'the blocks need to have their coordinates
                    'written in terms of each solids coord system
                    'that is associated with the current solid
                    'but since that obsolete concept has yet to be removed from
                    'the code, the block x,y,zuser values can be used since this object and
                    'block's csys is default
                    Dim newThick As Double = blk.GetScaledThickness(xScale, yScale, zScale)
                    ' Blocks are copied at their original corners with only the thickness scaled.
                    ' Their positions are scaled once, by the scale_solid_blocks_from_crdfrm call
                    ' on the new solid after this loop.
                    newBlk.create_block(solid.Name, CStr(blk.ID), CStr(blk.X1user), CStr(blk.Y1user), CStr(blk.Z1user), CStr(blk.X2user), CStr(blk.Y2user), CStr(blk.Z2user), CStr(blk.CutOut), "Global", "", CStr(blk.direction2D), CStr(newThick), True)

                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(blk, newBlk)
                    End If
                Next blk

                'now scale the current solid in the new solid's coordinate system
                solid.scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)

            Else
                'The points were relative to the origin of the solids coordinate system
                'but now that we have scaled those values, we must reinterprept them as global coordinate
                'values.  If the coordinate system has not been created yet, then the default system is used.
                getSolidValuesFromBlockValuesAndCoordFrame(x, y, z, CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame), X1, Y1, Z1)
                ' The in-place branch writes the scaled origin straight into X1, Y1, Z1 through
                ' the output arguments of the conversion above.
                ExtDist = newThickness
                L1 = L1 * xScale
                L2 = L2 * xScale
                ' Thicknesses are scaled before the corners, in the same order as the copy branch:
                ' thickness while building the blocks, corners afterwards.
                scale_solid_blocks_thickness(xScale, yScale, zScale)

                scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)
            End If

        End Sub

        ''' <summary>
        ''' Acts on the prism found by Name_, not necessarily on Me. Every argument arrives as text
        ''' and is converted before use.
        ''' </summary>
        Public Sub modify_prism_data(ByVal Name_ As String, ByVal L1_ As String, ByVal L1Scale_ As String, ByVal L2_ As String, ByVal L2Scale_ As String, ByVal ExtDir_ As String, ByVal ExtDist_ As String, ByVal CrossType_ As String, ByVal Tolerance_ As String)

            ' CType throws if the named solid is not a Prism.
            Dim prm As Prism = CType(EMod.Solid_GetByName(Name_), Prism)
            ' The nested deletes and the rebuild run at a raised multi-function level. The single
            ' PrintCmd after the matching decrement then records the whole change as one command.
            User.incMultiFuncLevel()

            'Change the necessary features
            prm.ExtDir = CType(CInt(ExtDir_), ExtDirEnum)
            prm.ExtDist = CDbl(ExtDist_)
            ' CrossType is stored as a byte, so text outside 0 to 255 overflows here.
            prm.CrossType = CByte(CrossType_)
            prm.L1 = CDbl(L1_)
            prm.L1Scale = CDbl(L1Scale_)
            prm.L2 = CDbl(L2_)
            prm.L2Scale = CDbl(L2Scale_)
            prm.Tolerance = CDbl(Tolerance_)

            'Delete the blocks, then re-create them
            Dim blocksToDelete As New List(Of Block)

            ' Takes a snapshot of the blocks first. If delete_block removed entries from
            ' Components during the For Each, the dictionary enumeration would fail.
            For Each blk In prm.Components.Values
                blocksToDelete.Add(blk)
            Next

            ' Deletes from the last block in the snapshot back to the first.
            For I As Integer = blocksToDelete.Count - 1 To 0 Step -1
                Dim BlkDel As Block = blocksToDelete.Item(I)
                BlkDel.delete_block(prm.Name, CStr(BlkDel.ID))
            Next
            ' Regenerates the prism's blocks from the parameters just assigned.
            prm.set_prism_blocks()

            User.decMultiFuncLevel()
            'Finished.  The Command structure was already taken care of.
            User.PrintCmd("prism.modify_prism_data(" & Name_ & ", " & L1_ & ", " & L1Scale_ & ", " & L2_ & ", " & L2Scale_ & ", " & ExtDir_ & ", " & ExtDist_ & ", " & CrossType_ & ", " & Tolerance_ & ")", True)
            User.PrintComment("Prism < " & Name & " > modified successfully.", False)
        End Sub

    End Class

    <Serializable()> _
    Partial Public Class Solid_Imported
        Inherits Solid

        ''' <summary>
        ''' Same translation scheme as Prism.Copy. An imported solid's shape lives entirely in its
        ''' blocks, so the new solid is created with a zero position and only the block corners are
        ''' moved.
        ''' </summary>
        Public Sub Copy(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim Temp As Integer = 1
            Dim blk As New Block
            Dim xT, yT, zT As Double
            'Get the translation values
            xT = CDbl(xTrans)
            yT = CDbl(yTrans)
            zT = CDbl(zTrans)

            'now convert these to be in the coord frame
            Dim coordFrame As CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            ' After this, xT, yT, zT are global offsets and are added directly to the global block
            ' corners.
            getMoveValuesFromCoordFrame(xT, yT, zT, coordFrame)


            Dim PartName As String = ""
            Dim AsmName As String = ""
            If newPrtName <> "" Then
                PartName = newPrtName
                AsmName = newAsmName
            Else
                PartName = PartPtr.Name
                AsmName = PartPtr.AssemblyPtr.Name
            End If

            For I As Integer = 1 To CInt(Copies)
                Dim solid As New Solid_Imported
                Try
                    ' The three zero arguments give the copy a zero position; its geometry comes
                    ' only from the blocks built below.
                    solid.Create_solid_helper(Name & "_" & CStr(Temp), Coord, mat.Name, PartName, User.getColorName(Color), AsmName, CStr(Include), CStr(Hidden), CStr(0), CStr(0), CStr(0), Overwrite_, "", "", False)
                Catch ex As ArgumentException
                    Temp = User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)
                    solid.Create_solid_helper(Name & "_" & CStr(Temp), Coord, mat.Name, PartName, User.getColorName(Color), AsmName, CStr(Include), CStr(Hidden), CStr(0), CStr(0), CStr(0), Overwrite_, "", "", False)
                End Try

                If CopyBCs_ = True Then
                    CopySolidBCs(Me, solid)
                End If

                'Now make the blocks and the surface only BCs
                For Each compBlk In Components.Values
                    Dim newBlk As New Block
                    Dim newX1, newY1, newZ1 As Double
                    newX1 = compBlk.X1user + xT * I
                    newY1 = compBlk.Y1user + yT * I
                    newZ1 = compBlk.Z1user + zT * I
                    Dim newX2, newY2, newZ2 As Double
                    newX2 = compBlk.X2user + xT * I
                    newY2 = compBlk.Y2user + yT * I
                    newZ2 = compBlk.Z2user + zT * I

                    newBlk.create_block(solid.Name, CStr(compBlk.ID), CStr(newX1), CStr(newY1), CStr(newZ1), CStr(newX2), CStr(newY2), CStr(newZ2), CStr(compBlk.CutOut), "Global", "", CStr(compBlk.direction2D), CStr(compBlk.thickness), True)

                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(compBlk, newBlk)
                    End If
                Next compBlk
                Temp += 1
            Next
        End Sub

        ''' <summary>
        ''' Unlike Prism.Scale, there is no solid origin or extrusion to rescale. Only block
        ''' thicknesses and block corners change, both scaled in the frame Coord_.
        ''' </summary>
        Public Sub Scale(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, ByVal Copy As Boolean, ByVal Coord_ As CoordFrame, ByVal Overwrite_ As Boolean, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim blk As New Block

            If Copy Then

                Dim PartName As String = ""
                Dim AsmName As String = ""
                If newPrtName <> "" Then
                    PartName = newPrtName
                    AsmName = newAsmName
                Else
                    PartName = PartPtr.Name
                    AsmName = PartPtr.AssemblyPtr.Name
                End If

                Dim solid As New Solid_Imported
                ' The copy always takes the next free index under Name & "_", so it never retries
                ' on a name clash.
                solid.Create_solid_helper(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, PartName, User.getColorName(Color), AsmName, CStr(Include), CStr(Hidden), CStr(0), CStr(0), CStr(0), CStr(Overwrite_), "", "", False)

                If CopyBCs_ = True Then
                    CopySolidBCs(Me, solid)
                End If

                For Each blk In Components.Values

                    'the blocks need to have their coordinates
                    'written in terms of each solids coord system
                    'that is associated with the current solid
                    'but since that obsolete concept has yet to be removed from
                    'the code, the block x,y,zuser values can be used since this object and
                    'block's csys is default
                    Dim newThick As Double = blk.GetScaledThickness(xScale, yScale, zScale)
                    Dim newBlk As New Block
                    ' Corners are copied unscaled; the scale_solid_blocks_from_crdfrm call on the
                    ' new solid below scales them once.
                    newBlk.create_block(solid.Name, CStr(blk.ID), CStr(blk.X1user), CStr(blk.Y1user), CStr(blk.Z1user), CStr(blk.X2user), CStr(blk.Y2user), CStr(blk.Z2user), CStr(blk.CutOut), "Global", "", CStr(blk.direction2D), CStr(newThick), True)

                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(blk, newBlk)
                    End If
                Next blk

                'now scale the current solid in the new solid's coordinate system
                solid.scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)

            Else
                ' In place, thicknesses are scaled before the corners, matching the copy branch.
                scale_solid_blocks_thickness(xScale, yScale, zScale)
                scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)
            End If


        End Sub

        Public Sub Rotate(ByVal xori As Double, ByVal yori As Double, ByVal zori As Double, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Overwrite_ As Boolean, ByVal Coord_ As CoordFrame, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim blk As New Block
            ' The axis code and the pivot are converted to global, since block corners are stored
            ' and rotated in global coordinates.
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)
            getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, xori, yori, zori)

            If Copies = 0 Then
                For Each compBlk In Components.Values
                    ' In place, block surfaces turn by the angle rounded to an integer, while the
                    ' corners below use the unrounded Single angle.
                    compBlk.Rotate_Surfaces_Of_Block(compBlk, idirect, CInt(Rotangle))
                    'rotate block
                    Dim rot_x1, rot_x2, rot_y1, rot_y2, rot_z1, rot_z2 As Double
                    rot_x1 = compBlk.X1user
                    rot_x2 = compBlk.X2user
                    rot_y1 = compBlk.Y1user
                    rot_y2 = compBlk.Y2user
                    rot_z1 = compBlk.Z1user
                    rot_z2 = compBlk.Z2user
                    User.Rotate_Point(idirect, rot_x1, rot_y1, rot_z1, xori, yori, zori, Rotangle)
                    User.Rotate_Point(idirect, rot_x2, rot_y2, rot_z2, xori, yori, zori, Rotangle)
                    ' After rotation, the first corner can have larger coordinates than the
                    ' second; for example, a 90 degree turn can swap which corner has the smaller
                    ' x. The pairs go through FixLeftRight before the block is resized.
                    User.FixLeftRight(rot_x1, rot_x2, rot_y1, rot_y2, rot_z1, rot_z2)
                    ' Writes the rotated corners back onto the existing block in global terms,
                    ' keeping its ID.
                    compBlk.setGlobalBlockDimensions(rot_x1, rot_x2, rot_y1, rot_y2, rot_z1, rot_z2, True)
                Next
            Else
                Dim PartName As String = ""
                Dim AsmName As String = ""
                If newPrtName <> "" Then
                    PartName = newPrtName
                    AsmName = newAsmName
                Else
                    PartName = PartPtr.Name
                    AsmName = PartPtr.AssemblyPtr.Name
                End If

                For I As Integer = 1 To Copies
                    Dim new_solid As New Solid_Imported
                    ' Each copy asks for the next free index, so names stay unique even when
                    ' earlier copies filled gaps.
                    new_solid.Create_solid_helper(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, PartName, User.getColorName(Color), AsmName, CStr(Include), CStr(Hidden), CStr(0), CStr(0), CStr(0), CStr(Overwrite_), "", "", False)

                    If CopyBCs_ = True Then
                        CopySolidBCs(Me, new_solid)
                    End If

                    For Each compBlk In Components.Values
                        'rotate block
                        Dim rot_x1, rot_x2, rot_y1, rot_y2, rot_z1, rot_z2 As Double
                        rot_x1 = compBlk.X1user
                        rot_x2 = compBlk.X2user
                        rot_y1 = compBlk.Y1user
                        rot_y2 = compBlk.Y2user
                        rot_z1 = compBlk.Z1user
                        rot_z2 = compBlk.Z2user
                        ' The copy angle is rounded by CInt, which rounds halves to even. With
                        ' Rotangle = 22.5, copy 1 turns by 22 degrees but copy 2 by 45.
                        User.Rotate_Point(idirect, rot_x1, rot_y1, rot_z1, xori, yori, zori, CInt(Rotangle * I))
                        User.Rotate_Point(idirect, rot_x2, rot_y2, rot_z2, xori, yori, zori, CInt(Rotangle * I))
                        User.FixLeftRight(rot_x1, rot_x2, rot_y1, rot_y2, rot_z1, rot_z2)

                        Dim newDirec2D As Direction2DEnum = compBlk.direction2D
                        ' The 2D direction is recomputed for the same rounded angle so it stays
                        ' consistent with the rotated corners.
                        newDirec2D = User.get2dDirectionFromRotation(newDirec2D, idirect, CInt(Rotangle * I))

                        Dim newBlk As New Block
                        ' The rotated corners, new 2D direction and unchanged thickness go into a
                        ' block with the source ID on the new solid.
                        newBlk.create_block(new_solid.Name, CStr(compBlk.ID), CStr(rot_x1), CStr(rot_y1), CStr(rot_z1), CStr(rot_x2), CStr(rot_y2), CStr(rot_z2), CStr(compBlk.CutOut), "Global", "", CStr(newDirec2D), CStr(compBlk.thickness), True)

                        If CopyBCs_ = True Then
                            CopyBlockAndSurfaceBCs(compBlk, newBlk)
                        End If
                    Next compBlk
                Next I
            End If

        End Sub

    End Class

End Module
