' Deletes, resizes, copies and scales cuboid solids, looking each one up through EMod and
' converting between coordinate frames with Block helpers. modify_cuboid_coords pulls the
' component blocks out of 3D and reshapes them: it shifts and scales several, resizes a single one
' directly, or creates one when there are none. It then rebuilds them in 3D, stores the new
' corners and redraws. Copy and Scale build new Cuboids with create_parameters, recreate every
' component Block in the Global frame and can also copy boundary conditions. Each command is
' echoed through User, and modify also prints an undo command built from the old values.
Partial Module GlbGeom


	Partial Public Class Cuboid
		Inherits Solid_Basic


        Public Sub delete_cuboid(ByVal Name_ As String)

            ' CType throws InvalidCastException if the named solid is not a Cuboid; if the lookup
            ' yields Nothing, the Delete call below fails instead.
            Dim cuboidPtr As Cuboid = CType(EMod.Solid_GetByName(Name_), Cuboid)

            ' Delete runs between raising and lowering the multi-function level, and the command
            ' is echoed only after the level is restored.
            User.incMultiFuncLevel()
            cuboidPtr.Delete()
            User.decMultiFuncLevel()

            User.PrintCmd("cuboid.delete_cuboid(" & Name_ & ")", True)
            User.PrintComment("Cuboid < " & Name_ & " > deleted successfully.", False)
        End Sub

        ''' <summary>
        ''' Every coordinate arrives as a string and is converted with CDbl later, and dir2D_ must
        ''' convert to an Integer. A non-numeric thickness_ is ignored.
        ''' </summary>
        Public Sub modify_cuboid_coords(ByVal Name_ As String, ByVal X1_ As String, ByVal X2_ As String, ByVal Y1_ As String, ByVal Y2_ As String, ByVal Z1_ As String, ByVal Z2_ As String, ByVal dir2D_ As String, ByVal thickness_ As String)
            Dim cuboidTemp As Cuboid = CType(EMod.Solid_GetByName(Name_), Cuboid)
            ' Built before anything changes, so it records the old corners, direction (as an
            ' integer) and thickness; replaying it restores the previous cuboid.
            Dim undoCmd As String = "cuboid.modify_cuboid_coords(" & Name_ & ", " & cuboidTemp.X1 & ", " & cuboidTemp.X2 & ", " & cuboidTemp.Y1 & ", " & cuboidTemp.Y2 & ", " & cuboidTemp.Z1 & ", " & cuboidTemp.Z2 & ", " & CInt(cuboidTemp.thicknessDir) & ", " & cuboidTemp.thickness2D & ")"

            ' Puts each coordinate pair in low/high order before the shift and scale factors below
            ' are derived from them.
            User.FixLeftRight(X1_, X2_, Y1_, Y2_, Z1_, Z2_)

            cuboidTemp.thicknessDir = CInt(dir2D_)
            ' A non-numeric thickness keeps the current thickness2D, while the direction is always
            ' replaced.
            If IsNumeric(thickness_) Then
                cuboidTemp.thickness2D = CDbl(thickness_)
            End If
            ' ThreeD clears is2D, and any other direction value sets it.
            If cuboidTemp.thicknessDir = Direction2DEnum.ThreeD Then
                cuboidTemp.is2D = False
            Else
                cuboidTemp.is2D = True
            End If

            ' Each block is removed from 3D and given the cuboid's new direction and thickness
            ' before it is reshaped. MakeIn3D in the later loop adds it back.
            For Each cuboidComponent As Block In cuboidTemp.Components.Values
                cuboidComponent.DeleteFrom3D()
                cuboidComponent.direction2D = cuboidTemp.thicknessDir
                cuboidComponent.thickness = cuboidTemp.thickness2D
            Next

            ' The shift is the move of the first corner and the scale is the ratio of new to old
            ' extent. Old X 0..10 and new X 5..25 give shiftX = 5 and scaleX = 20 / 10 = 2. The
            ' old corners are still stored here, because the fields are overwritten only further
            ' down.
            If cuboidTemp.Components.Count > 1 Then
                Dim shiftX As Double = CDbl(X1_) - cuboidTemp.X1
                Dim shiftY As Double = CDbl(Y1_) - cuboidTemp.Y1
                Dim shiftZ As Double = CDbl(Z1_) - cuboidTemp.Z1
                Dim scaleX As Double = (CDbl(X2_) - CDbl(X1_)) / (cuboidTemp.X2 - cuboidTemp.X1)
                Dim scaleY As Double = (CDbl(Y2_) - CDbl(Y1_)) / (cuboidTemp.Y2 - cuboidTemp.Y1)
                Dim scaleZ As Double = (CDbl(Z2_) - CDbl(Z1_)) / (cuboidTemp.Z2 - cuboidTemp.Z1)
                cuboidTemp.shift_and_scale_solid_blocks(shiftX, shiftY, shiftZ, scaleX, scaleY, scaleZ, False)
            ElseIf cuboidTemp.Components.Count = 1 Then
                For Each cuboidComponent As Block In cuboidTemp.Components.Values
                    cuboidComponent.setBlockDimensions(X1_, X2_, Y1_, Y2_, Z1_, Z2_, User.getObjectFromList(cuboidTemp.Coord, EMod.CoordFrames), False)
                Next
            Else
                ' With no components, one block with ID 0 is created over the new corners, tied to
                ' the cuboid by its name and frame.
                Dim temp As New Block
                temp.create_block(cuboidTemp.Name, "0", X1_, Y1_, Z1_, X2_, Y2_, Z2_, "False", cuboidTemp.Coord, "", CStr(cuboidTemp.thicknessDir), CStr(cuboidTemp.thickness2D), False)
            End If
            ' Re-adds every block to 3D and rebuilds its associations only after all of them have
            ' their final size.
            For Each cuboidComponent As Block In cuboidTemp.Components.Values
                cuboidComponent.MakeIn3D()
                cuboidComponent.Remake3DAssociations()
            Next

            ' The corners are stored last because the shift and scale factors above need the old
            ' values.
            cuboidTemp.X1 = CDbl(X1_)
            cuboidTemp.X2 = CDbl(X2_)
            cuboidTemp.Y1 = CDbl(Y1_)
            cuboidTemp.Y2 = CDbl(Y2_)
            cuboidTemp.Z1 = CDbl(Z1_)
            cuboidTemp.Z2 = CDbl(Z2_)

            GlbDrawE.Draw_Model(DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            ' The undo command is printed before the forward command, and the success comment
            ' comes after both.
            User.PrintUndoRedo(undoCmd)
            User.PrintCmd("cuboid.modify_cuboid_coords(" & Name_ & ", " & X1_ & ", " & X2_ & ", " & Y1_ & ", " & Y2_ & ", " & Z1_ & ", " & Z2_ & ", " & dir2D_ & ", " & thickness_ & ")", True)
            User.PrintComment("Cuboid < " & Name_ & " > modified successfully.", False)

        End Sub

        ''' <summary>
        ''' Makes CInt(Copies) copies; copy i is offset by i times the translation, so the copies
        ''' form an evenly spaced row.
        ''' </summary>
        Public Sub Copy(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")

            ' Names start at Name_1 and count up. After a collision the counter jumps to the next
            ' free index and goes on from there.
            Dim NumCopies As Integer = 1

            'New syntax parameters
            Dim tempBlock As New Block

            Dim xTransDub As Double = CDbl(xTrans)
            Dim yTransDub As Double = CDbl(yTrans)
            Dim zTransDub As Double = CDbl(zTrans)

            Dim moveFrame As CoordFrame = CType(User.getObjectFromList(Coord_, EMod.CoordFrames), CoordFrame)
            ' The translation is converted from Coord_ into move values for the blocks, which are
            ' created in the Global frame below. The cuboid's own corners take the same move
            ' expressed in its frame Coord.
            Block.getMoveValuesFromCoordFrame(xTransDub, yTransDub, zTransDub, moveFrame)
            ' The frame origin plus the move, converted back into the cuboid's own frame, gives
            ' the corner offset oX, oY, oZ for a single step.
            Dim ownFrame As CoordFrame = CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame)
            Dim oX, oY, oZ As Double
            Block.getSolidValuesFromBlockValuesAndCoordFrame(ownFrame.X + xTransDub, ownFrame.Y + yTransDub, ownFrame.Z + zTransDub, ownFrame, oX, oY, oZ)

            Dim prtName As String = ""
            Dim asmName As String = ""
            ' A non-empty newPrtName overrides both part and assembly, and newAsmName is used with
            ' it even when empty. Otherwise the copies stay in this cuboid's part and assembly.
            If newPrtName <> "" Then
                prtName = newPrtName
                asmName = newAsmName
            Else
                prtName = PartPtr.Name
                asmName = PartPtr.AssemblyPtr.Name
            End If
            'end new syntax parameters

            For i As Integer = 1 To CInt(Copies)

                Dim newComponent As New Cuboid

                Try
                    ' Corners grow linearly with i: X1 = 0, oX = 5 and Copies = 3 give X1 values
                    ' of 5, 10 and 15.
                    newComponent.create_parameters(Name & "_" & NumCopies, Coord, mat.Name, dimType, CStr(X1 + oX * i), CStr(X2 + oX * i), CStr(Y1 + oY * i), CStr(Y2 + oY * i), CStr(Z1 + oZ * i), CStr(Z2 + oZ * i), CStr(Hidden), Overwrite_, "", asmName, prtName, User.getColorName(Color), CStr(Include), is2D, thickness2D, CInt(thicknessDir))
                Catch exceptionError As ArgumentException
                    ' When the first attempt throws ArgumentException, the name is replaced by the
                    ' next free index from Solids_Dict and creation is retried once; a second
                    ' failure propagates.
                    NumCopies = User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)
                    newComponent.create_parameters(Name & "_" & NumCopies, Coord, mat.Name, dimType, CStr(X1 + oX * i), CStr(X2 + oX * i), CStr(Y1 + oY * i), CStr(Y2 + oY * i), CStr(Z1 + oZ * i), CStr(Z2 + oZ * i), CStr(Hidden), Overwrite_, "", asmName, prtName, User.getColorName(Color), CStr(Include), is2D, thickness2D, CInt(thicknessDir))
                End Try

                ' Solid-level boundary conditions are copied here, and block and surface ones
                ' inside the loop.
                If CopyBCs_ = True Then CopySolidBCs(Me, newComponent)

                'Copied code from Block.copy() so that Blocks in the Solid are copied with BCs 
                'Copy Blocks into new Solid and set paramenters
                For Each sourceBlock As Block In Components.Values

                    ' Each block keeps its source ID and is rebuilt in the Global frame from its
                    ' user coordinates plus i times the converted move, attached to the new cuboid
                    ' by name.
                    Dim newBlock As New Block
                    newBlock.create_block(newComponent.Name, CStr(sourceBlock.ID), CStr(sourceBlock.X1user + xTransDub * i), CStr(sourceBlock.Y1user + yTransDub * i), _
                                            CStr(sourceBlock.Z1user + zTransDub * i), CStr(sourceBlock.X2user + xTransDub * i), CStr(sourceBlock.Y2user + yTransDub * i), _
                                            CStr(sourceBlock.Z2user + zTransDub * i), CStr(sourceBlock.CutOut), "Global", "", CStr(sourceBlock.direction2D), CStr(sourceBlock.thickness), _
                                             True)

                    'Added code to copy internal BCs blocks of 'this' object
                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(sourceBlock, newBlock)
                    End If
                Next

                ' Advances the name suffix whether or not the retry path was taken.
                NumCopies += 1
            Next
        End Sub

        ''' <summary>
        ''' Corners go to global coordinates, then into Coord_. They are scaled about Coord_'s
        ''' origin, reordered, and converted back to global. Copy chooses between making a scaled
        ''' new cuboid and changing this one in place.
        ''' </summary>
        Public Sub Scale(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, ByVal Copy As Boolean, ByVal Coord_ As CoordFrame, ByVal Overwrite_ As Boolean, _
                                   Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")

            Dim tempX1 As Double
            Dim tempY1 As Double
            Dim tempZ1 As Double
            Dim tempX2 As Double
            Dim tempY2 As Double
            Dim tempZ2 As Double

            ' Starts from the current 2D thickness; only the axis matching thicknessDir rescales
            ' it below.
            Dim tempThickness As Double = thickness2D

            'scaling works in global coordinates so 1st get position and scale global coordinates
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame), tempX1, tempY1, tempZ1)
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, CType(User.getObjectFromList(Coord, EMod.CoordFrames), CoordFrame), tempX2, tempY2, tempZ2)

            'Convert values from local coordinates to Solid coord_ coordinates
            'If coordinate systems are different these two solid's coords will not describe the same area.
            Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX1, tempY1, tempZ1, Coord_, tempX1, tempY1, tempZ1)
            Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX2, tempY2, tempZ2, Coord_, tempX2, tempY2, tempZ2)

            'scale from the origin
            tempX1 *= xScale
            ' Coord_ values X 2..4 with xScale 3 become 6..12. With xScale -1 they become -2..-4,
            ' which FixLeftRight then reorders to -4..-2.
            tempX2 *= xScale
            tempY1 *= yScale
            tempY2 *= yScale
            tempZ1 *= zScale
            tempZ2 *= zScale

            'this is the thickness adjustment for a scaled cuboid
            Select Case thicknessDir
                ' Thickness 0.5 along TwoDX with xScale 2 becomes 1.0. ThreeD and any other value
                ' leave it unchanged.
                Case Direction2DEnum.TwoDX
                    tempThickness *= xScale

                Case Direction2DEnum.TwoDY
                    tempThickness *= yScale

                Case Direction2DEnum.TwoDZ
                    tempThickness *= zScale

                Case Else

            End Select

            'swap coordinates to ensure that coord1 is always less than coord2
            User.FixLeftRight(tempX1, tempX2, tempY1, tempY2, tempZ1, tempZ2)

            'convert from Solid coord_ coordinates to global coordinates
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(tempX1, tempY1, tempZ1, Coord_, tempX1, tempY1, tempZ1)
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(tempX2, tempY2, tempZ2, Coord_, tempX2, tempY2, tempZ2)

            ' The copy branch leaves the original's corners, thickness and blocks unchanged.
            If Copy = True Then
                Dim prtName As String = ""
                Dim asmName As String = ""
                If newPrtName <> "" Then
                    prtName = newPrtName
                    asmName = newAsmName
                Else
                    prtName = PartPtr.Name
                    asmName = PartPtr.AssemblyPtr.Name
                End If
                'copy Blocks then scale copy not original copying is not absolutely nessisary currently
                'but will be required in the future
                'new code to create a copy
                Dim copy2 As New Cuboid


                ' create_parameters takes corners in the cuboid's own frame, so the global results
                ' are converted back into Coord.
                Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX1, tempY1, tempZ1, User.getObjectFromList(Coord, EMod.CoordFrames), tempX1, tempY1, tempZ1)
                Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX2, tempY2, tempZ2, User.getObjectFromList(Coord, EMod.CoordFrames), tempX2, tempY2, tempZ2)

                ' The new name always uses the next free index, so no collision retry is needed
                ' here. The copy receives the already scaled thickness.
                copy2.create_parameters(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, dimType, tempX1, tempX2, tempY1, tempY2, tempZ1, tempZ2, CStr(Hidden), CStr(Overwrite_), "", asmName, prtName, User.getColorName(Color), CStr(Include), is2D, tempThickness, CStr(thicknessDir))

                'Added code to copy internal BCs blocks of 'this' object
                If CopyBCs_ = True Then
                    CopySolidBCs(Me, copy2)
                End If

                For Each sourceBlock As Block In Components.Values
                    ' Blocks are recreated at the original's unscaled user coordinates but with
                    ' scaled thickness. Their positions are scaled afterwards as a group about
                    ' Coord_ by scale_solid_blocks_from_crdfrm.
                    Dim newBlock As New Block
                    ' Each block computes its own scaled thickness from the three factors,
                    ' independently of the cuboid's thicknessDir.
                    Dim scaledThickness As Double = sourceBlock.GetScaledThickness(xScale, yScale, zScale)

                    newBlock.create_block(copy2.Name, CStr(sourceBlock.ID), CStr(sourceBlock.X1user), CStr(sourceBlock.Y1user), CStr(sourceBlock.Z1user), CStr(sourceBlock.X2user), _
                                        CStr(sourceBlock.Y2user), CStr(sourceBlock.Z2user), CStr(sourceBlock.CutOut), "Global", "", CStr(sourceBlock.direction2D), CStr(scaledThickness), True)

                    'Added code to copy internal BCs blocks of 'this' object
                    If CopyBCs_ = True Then
                        CopyBlockAndSurfaceBCs(sourceBlock, newBlock)
                    End If

                Next

                'scale from copy2's origin
                copy2.scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)

            Else
                'convert scaled values back to Solid coord_ coordinates so the block can be scaled to the correct size
                Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX1, tempY1, tempZ1, User.getObjectFromList(Coord, EMod.CoordFrames), X1, Y1, Z1)
                ' In place, the converted corners are written straight into this cuboid's X1..Z2
                ' fields.
                Block.getSolidValuesFromBlockValuesAndCoordFrame(tempX2, tempY2, tempZ2, User.getObjectFromList(Coord, EMod.CoordFrames), X2, Y2, Z2)

                'resets the Solid thickness to the new thickness before scaling the solid blocks
                Me.thickness2D = tempThickness

                'swap coordinates to ensure that coord1 is always less than coord2
                User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)

                'scale from the origin
                scale_solid_blocks_thickness(xScale, yScale, zScale)
                ' At this point the corners and thickness2D are already replaced and the block
                ' thicknesses scaled. Only the block positions remain, scaled about Coord_.
                scale_solid_blocks_from_crdfrm(CStr(xScale), CStr(yScale), CStr(zScale), Coord_)

            End If

        End Sub

    End Class
End Module
