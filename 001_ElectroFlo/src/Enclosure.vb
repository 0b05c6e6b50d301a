' Copies, scales and rotates an enclosure solid together with the blocks that make it up, either
' changing this enclosure or creating new ones. Each operation handles two sets of coordinates.
' The first is the enclosure's bounds X1..Z2, held in the frame named by Coord. The second is each
' component block's user coordinates, which new blocks receive in the "Global" frame. Frames are
' converted with the GlbBlk.Block helpers getGlobalValuesFromSolidCoordsAndCrdFrm (solid frame to
' global) and getSolidValuesFromBlockValuesAndCoordFrame (global into a frame). New enclosures
' come from create_parameters, and new blocks are attached to them by name through create_block,
' with boundary conditions following only when CopyBCs_ is set.
Partial Module GlbGeom
    Partial Public Class Enclosure
        Inherits Solid_Basic

        ''' <summary>
        ''' Makes Copies translated copies, the ic-th shifted by ic times the offset given in frame
        ''' Coord_. Offsets and count arrive as strings and are parsed with CDbl and CInt, so
        ''' non-numeric text throws InvalidCastException before anything is created, and a count of
        ''' "0" creates nothing.
        ''' </summary>
        Public Sub Copy(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            ' kk is the name suffix for the next copy and only jumps when creation fails; with
            ' Copies = 3 and no failure the names are Name_1, Name_2 and Name_3.
            Dim kk As Integer = 1
            Dim ABlock As New GlbBlk.Block
            Dim _xtra As Double = CDbl(xTrans)
            Dim _ytra As Double = CDbl(yTrans)
            Dim _ztra As Double = CDbl(zTrans)

            Dim crdFrm As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(Coord_, GlbModelE.EMod.CoordFrames)
            ' This converts the offsets to Global values for the blocks below, which are created
            ' in "Global". The enclosure itself stays in its own frame and is shifted by the same
            ' offsets expressed in that frame. With xTrans = 5 in its own frame, the third copy
            ' sits at X1 + 15.
            GlbBlk.Block.getMoveValuesFromCoordFrame(_xtra, _ytra, _ztra, crdFrm)
            ' oX, oY, oZ re-express the global offset in the enclosure's own frame: the frame
            ' origin plus the global offset is converted into that frame, giving the offset
            ' measured from its origin. These shift the enclosure bounds, while _xtra, _ytra,
            ' _ztra shift the blocks.
            Dim ownFrame As GlbBlk.CoordFrame = GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames)
            Dim oX, oY, oZ As Double
            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(ownFrame.X + _xtra, ownFrame.Y + _ytra, ownFrame.Z + _ztra, ownFrame, oX, oY, oZ)
            Dim PName As String = ""
            Dim AssemblyName As String = ""
            ' A non-empty newPrtName sends the copies to that part with newAsmName as the
            ' assembly, even when newAsmName is empty; otherwise they stay in the source's part
            ' and assembly. Scale and Rotate choose the same way.
            If newPrtName <> "" Then
                PName = newPrtName
                AssemblyName = newAsmName
            Else
                PName = PartPtr.Name
                AssemblyName = PartPtr.AssemblyPtr.Name
            End If

            ' Offsets are multiplied by ic rather than accumulated, so every copy is placed
            ' relative to the original; copy 2 sits exactly two offsets away.
            For ic = 1 To CInt(Copies)
                Dim Abody As New GlbGeom.Enclosure
                Try
                    ' Each copy keeps the source's frame, material, dimension type, visibility,
                    ' wall thickness, colour, include flag and 2D flag; only the name and bounds
                    ' differ.
                    Abody.create_parameters(Name & "_" & kk, Coord, mat.Name, dimType, X1 + (oX * ic), X2 + (oX * ic), Y1 + (oY * ic), Y2 + (oY * ic), Z1 + (oZ * ic), Z2 + (oZ * ic), Hidden, Overwrite_, EncThick, AssemblyName, PName, GlbDefinition.User.getColorName(Color), Include, "", is2D)
                Catch argEx1 As ArgumentException
                    ' After an ArgumentException, kk is replaced by the index getNextNameIndexDict
                    ' returns for the Name_ prefix, and creation is tried once more outside any
                    ' handler, so a second failure propagates. Later copies count on from this new
                    ' kk.
                    kk = GlbDefinition.User.getNextNameIndexDict(Name & "_", GlbModelE.EMod.Solids_Dict)
                    Abody.create_parameters(Name & "_" & kk, Coord, mat.Name, dimType, X1 + (oX * ic), X2 + (oX * ic), Y1 + (oY * ic), Y2 + (oY * ic), Z1 + (oZ * ic), Z2 + (oZ * ic), Hidden, Overwrite_, EncThick, AssemblyName, PName, GlbDefinition.User.getColorName(Color), Include, "", is2D)
                End Try
                ' copy the solids boundary conditions if requested, by default the boundary conditions are not copied.
                If CopyBCs_ Then CopySolidBCs(Me, Abody)

                ' move the underlying blocks of the solid
                For Each ablk In Components.Values
                    ' Each new block keeps the source block's ID, cut-out flag, 2D direction and
                    ' thickness and is attached by name to the new enclosure. Its corners are the
                    ' source user coordinates plus the global offset times ic, passed in the
                    ' "Global" frame.
                    Dim newBlk As New GlbBlk.Block
                    newBlk.create_block(Abody.Name, ablk.ID, ablk.X1user + _xtra * ic, ablk.Y1user + _ytra * ic, ablk.Z1user + _ztra * ic, ablk.X2user + _xtra * ic, ablk.Y2user + _ytra * ic, ablk.Z2user + _ztra * ic, ablk.CutOut, "Global", "", ablk.direction2D, ablk.thickness, True)
                    If CopyBCs_ Then CopyBlockAndSurfaceBCs(ablk, newBlk)
                Next
                kk = kk + 1
            Next
        End Sub

        ''' <summary>
        ''' Scales about the origin of Coord_. Bounds go from the solid frame to global and then
        ''' into Coord_, are multiplied per axis, and are taken back. With Coord_ matching the
        ''' global frame, X1 = 2, X2 = 4 and xScale = 2 give 4 and 8, so the box grows and also
        ''' moves away from that origin.
        ''' </summary>
        Public Sub Scale(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, ByVal Copy As Boolean, ByVal Coord_ As GlbBlk.CoordFrame, ByVal Overwrite_ As Boolean, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim lxtmp, lytmp, lztmp As Double
            Dim uxtmp, uytmp, uztmp As Double
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X1, Y1, Z1, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), lxtmp, lytmp, lztmp)
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(X2, Y2, Z2, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), uxtmp, uytmp, uztmp)
            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(lxtmp, lytmp, lztmp, Coord_, lxtmp, lytmp, lztmp)
            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(uxtmp, uytmp, uztmp, Coord_, uxtmp, uytmp, uztmp)

            lxtmp *= xScale
            uxtmp *= xScale

            lytmp *= yScale
            uytmp *= yScale

            lztmp *= zScale
            uztmp *= zScale

            ' Only after the multiply can a negative factor reverse a pair (xScale = -1 turns 2..4
            ' into -2..-4), so the lower/upper pairs are passed to FixLeftRight here, and again
            ' after each later conversion.
            GlbDefinition.User.FixLeftRight(lxtmp, uxtmp, lytmp, uytmp, lztmp, uztmp)

            ' From here the values are global again; each branch below converts them into the
            ' enclosure's own frame.
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(lxtmp, lytmp, lztmp, Coord_, lxtmp, lytmp, lztmp)
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(uxtmp, uytmp, uztmp, Coord_, uxtmp, uytmp, uztmp)

            If Copy Then
                Dim partname As String = ""
                Dim assemblyname As String = ""
                If newPrtName <> "" Then
                    partname = newPrtName
                    assemblyname = newAsmName
                Else
                    partname = PartPtr.Name
                    assemblyname = PartPtr.AssemblyPtr.Name
                End If

                Dim AbodyC As New GlbGeom.Enclosure
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(lxtmp, lytmp, lztmp, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), lxtmp, lytmp, lztmp)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(uxtmp, uytmp, uztmp, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), uxtmp, uytmp, uztmp)
                GlbDefinition.User.FixLeftRight(lxtmp, uxtmp, lytmp, uytmp, lztmp, uztmp)

                ' The wall thickness EncThick is scaled by xScale alone, so thickness 1 with
                ' xScale 2 and yScale 3 becomes 2. The name index is fetched once, with no retry
                ' on failure.
                AbodyC.create_parameters(Name & "_" & GlbDefinition.User.getNextNameIndexDict(Name & "_", GlbModelE.EMod.Solids_Dict), Coord, mat.Name, dimType, lxtmp, uxtmp, lytmp, uytmp, lztmp, uztmp, Hidden, Overwrite_, EncThick * xScale, assemblyname, partname, GlbDefinition.User.getColorName(Color), Include, "", is2D)

                ' copy the solids boundary conditions if requested, by default the boundary conditions are not copied.
                If CopyBCs_ Then CopySolidBCs(Me, AbodyC)

                ' move the underlying blocks of the solid
                For Each ablk In Components.Values
                    Dim newBlk As New GlbBlk.Block
                    ' Block thickness uses all three factors through GetScaledThickness, while the
                    ' corners are copied unscaled here and scaled after the loop.
                    Dim thick As Double = ablk.GetScaledThickness(xScale, yScale, zScale)
                    newBlk.create_block(AbodyC.Name, ablk.ID, ablk.X1user, ablk.Y1user, ablk.Z1user, ablk.X2user, ablk.Y2user, ablk.Z2user, ablk.CutOut, "Global", "", ablk.direction2D, thick, True)
                    If CopyBCs_ Then CopyBlockAndSurfaceBCs(ablk, newBlk)
                Next

                ' This has to follow the loop, because the blocks belong to AbodyC only once
                ' create_block has run for each of them.
                AbodyC.scale_solid_blocks_from_crdfrm(xScale, yScale, zScale, Coord_)

            Else
                ' scaling locations:
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(lxtmp, lytmp, lztmp, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), X1, Y1, Z1)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(uxtmp, uytmp, uztmp, GlbDefinition.User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), X2, Y2, Z2)
                ' As in the copy branch, only xScale changes the wall thickness.
                EncThick *= xScale
                GlbDefinition.User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)

                ' move the underlying block values in shared coordinates.
                scale_solid_blocks_thickness(xScale, yScale, zScale)
                ' Thickness is scaled before positions, the same order as the copy branch.
                scale_solid_blocks_from_crdfrm(xScale, yScale, zScale, Coord_)
            End If


        End Sub

        ''' <summary>
        ''' Rotates by Rotangle about (xori, yori, zori) around the axis code idirect, all given in
        ''' Coord_. Copies = 0 changes this enclosure and its blocks in place. A positive count
        ''' leaves them untouched and creates copies at cumulative angles: 90 with Copies = 3 gives
        ''' copies at 90, 180 and 270. Frame names are compared case-insensitively.
        ''' </summary>
        Public Sub Rotate(ByVal xori As Double, ByVal yori As Double, ByVal zori As Double, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Overwrite_ As Boolean, ByVal Coord_ As GlbBlk.CoordFrame, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim x1temp As Double = Me.X1
            Dim y1temp As Double = Me.Y1
            Dim z1temp As Double = Me.Z1
            Dim x2temp As Double = Me.X2
            Dim y2temp As Double = Me.Y2
            Dim z2temp As Double = Me.Z2
            ' Conversion is skipped when the enclosure already lives in Coord_, since its bounds
            ' are then already in the rotation frame. When Coord_ is Global, the global step alone
            ' suffices.
            If (Me.Coord.ToLower() <> Coord_.Name.ToLower()) Then
                'transform the solid coordinates to global coordinates
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x1temp, y1temp, z1temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x1temp, y1temp, z1temp)
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x2temp, y2temp, z2temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x2temp, y2temp, z2temp)

                If Coord_.Name.ToLower() <> "Global".ToLower() Then
                    'transform the global coordinates to the local rotation coordinate frame
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(x1temp, y1temp, z1temp, Coord_, x1temp, y1temp, z1temp)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(x2temp, y2temp, z2temp, Coord_, x2temp, y2temp, z2temp)
                End If
            End If

            ' Frame changes and rotations can leave a lower coordinate above its upper partner, so
            ' the pairs go through FixLeftRight before and after Rotate_Point and again after
            ' converting back.
            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)

            ' rotate the solid corrdinates
            GlbDefinition.User.Rotate_Point(idirect, x1temp, y1temp, z1temp, xori, yori, zori, Rotangle)
            GlbDefinition.User.Rotate_Point(idirect, x2temp, y2temp, z2temp, xori, yori, zori, Rotangle)
            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)

            If (Me.Coord.ToLower() <> Coord_.Name.ToLower()) Then
                If Coord_.Name.ToLower() <> "Global".ToLower() Then
                    'transform the local rotation coordinates back to global coordinates
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x1temp, y1temp, z1temp, Coord_, x1temp, y1temp, z1temp)
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x2temp, y2temp, z2temp, Coord_, x2temp, y2temp, z2temp)
                End If
                ' transform the locations to the current local coordinate frame
                Block.getSolidValuesFromBlockValuesAndCoordFrame(x1temp, y1temp, z1temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x1temp, y1temp, z1temp)
                Block.getSolidValuesFromBlockValuesAndCoordFrame(x2temp, y2temp, z2temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x2temp, y2temp, z2temp)
            End If

            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)
            ' The direction and origin are kept in Coord_ terms for getRotatedBounds, which does
            ' its own frame work. idirect and the origin are then converted to global for the
            ' blocks, which are rotated in global user coordinates.
            Dim encDir As Byte = idirect
            Dim encXori As Double = xori
            Dim encYori As Double = yori
            Dim encZori As Double = zori
            idirect = GlbDefinition.User.getGlobalRotationOrMirrorDirection(idirect, Coord_)
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, xori, yori, zori)

            If Copies = 0 Then
                Me.X1 = x1temp
                Me.X2 = x2temp
                Me.Y1 = y1temp
                Me.Y2 = y2temp
                Me.Z1 = z1temp
                Me.Z2 = z2temp

                ' rotate the underlying blocks of the solid, but do not rotate their coordinate frames.
                For Each ablk As GlbBlk.Block In Me.Components.Values
                    '  Get a pointer to the current block:
                    ablk.Rotate_Surfaces_Of_Block(ablk, idirect, CInt(Rotangle)) ' rotate the parts bc's
                    ' The block's current user corners are copied so Rotate_Point can change the
                    ' copies before they are written back through setGlobalBlockDimensions.
                    Dim bx1 As Double = ablk.X1user
                    Dim bx2 As Double = ablk.X2user
                    Dim by1 As Double = ablk.Y1user
                    Dim by2 As Double = ablk.Y2user
                    Dim bz1 As Double = ablk.Z1user
                    Dim bz2 As Double = ablk.Z2user

                    ' perform the rotation about the input origin location.
                    GlbDefinition.User.Rotate_Point(idirect, bx1, by1, bz1, xori, yori, zori, Rotangle)
                    GlbDefinition.User.Rotate_Point(idirect, bx2, by2, bz2, xori, yori, zori, Rotangle)
                    GlbDefinition.User.FixLeftRight(bx1, bx2, by1, by2, bz1, bz2)

                    ' rotate the block direction
                    Dim adirection As Direction2DEnum = ablk.direction2D
                    ' get2dDirectionFromRotation receives CInt(Rotangle), so 22.5 rounds to 22
                    ' (round half to even), whereas Rotate_Point above used the Single angle.
                    adirection = GlbDefinition.User.get2dDirectionFromRotation(adirection, idirect, CInt(Rotangle))
                    ablk.direction2D = adirection

                    ' move the block to the new location
                    ablk.setGlobalBlockDimensions(bx1, bx2, by1, by2, bz1, bz2, True)
                Next

            Else
                Dim partname As String = ""
                Dim assemblyname As String = ""
                If newPrtName <> "" Then
                    partname = newPrtName
                    assemblyname = newAsmName
                Else
                    partname = PartPtr.Name
                    assemblyname = PartPtr.AssemblyPtr.Name
                End If

                ' create the initial copy of the solid
                For ic = 1 To Copies
                    ' Each copy's bounds are rotated from the unchanged original by Rotangle * ic,
                    ' using the origin and direction saved in Coord_ terms.
                    Dim AbodyC As New GlbGeom.Enclosure
                    Dim cx1, cy1, cz1, cx2, cy2, cz2 As Double
                    getRotatedBounds(encXori, encYori, encZori, Rotangle * ic, encDir, Coord_, cx1, cy1, cz1, cx2, cy2, cz2)
                    ' A fresh name index is taken for every copy, and each copy keeps the source's
                    ' EncThick.
                    AbodyC.create_parameters(Name & "_" & GlbDefinition.User.getNextNameIndexDict(Name & "_", GlbModelE.EMod.Solids_Dict), Coord, mat.Name, dimType, cx1, cx2, cy1, cy2, cz1, cz2, Hidden, Overwrite_, EncThick, assemblyname, partname, GlbDefinition.User.getColorName(Color), Include, "", is2D)

                    If CopyBCs_ Then CopySolidBCs(Me, AbodyC)

                    ' move the underlying blocks of the solid
                    ' rotate the current block
                    For Each ablk As GlbBlk.Block In Me.Components.Values
                        ' Blocks are rotated from the source's unchanged user coordinates, using
                        ' the global direction and origin and the angle CInt(Rotangle * ic). For
                        ' example, 22.5 with ic = 3 gives 67.5, which rounds to 68.
                        Dim bx1 As Double = ablk.X1user
                        Dim bx2 As Double = ablk.X2user
                        Dim by1 As Double = ablk.Y1user
                        Dim by2 As Double = ablk.Y2user
                        Dim bz1 As Double = ablk.Z1user
                        Dim bz2 As Double = ablk.Z2user

                        ' rotate the location
                        GlbDefinition.User.Rotate_Point(idirect, bx1, by1, bz1, xori, yori, zori, CInt(Rotangle * ic))
                        GlbDefinition.User.Rotate_Point(idirect, bx2, by2, bz2, xori, yori, zori, CInt(Rotangle * ic))
                        GlbDefinition.User.FixLeftRight(bx1, bx2, by1, by2, bz1, bz2)

                        Dim adirection As Direction2DEnum = ablk.direction2D
                        adirection = GlbDefinition.User.get2dDirectionFromRotation(adirection, idirect, CInt(Rotangle * ic))

                        Dim newBlk As New GlbBlk.Block
                        ' The new block is created in Global with the rotated 2D direction and the
                        ' source block's thickness, attached to the copy by name.
                        newBlk.create_block(AbodyC.Name, ablk.ID, bx1, by1, bz1, bx2, by2, bz2, ablk.CutOut, "Global", "", adirection, ablk.thickness, True)
                        If CopyBCs_ Then CopyBlockAndSurfaceBCs(ablk, newBlk)
                    Next
                Next


            End If


        End Sub

        ''' <summary>
        ''' Returns, in the enclosure's own frame, this enclosure's bounds rotated by Rotangle about
        ''' the given origin and axis code, both read in Coord_. It takes the same frame steps as
        ''' the start of Rotate but leaves X1..Z2 unchanged, and Rotate passes each copy's
        ''' cumulative angle.
        ''' </summary>
        Private Sub getRotatedBounds(ByVal xori As Double, ByVal yori As Double, ByVal zori As Double, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Coord_ As GlbBlk.CoordFrame, ByRef x1temp As Double, ByRef y1temp As Double, ByRef z1temp As Double, ByRef x2temp As Double, ByRef y2temp As Double, ByRef z2temp As Double)
            x1temp = Me.X1
            y1temp = Me.Y1
            z1temp = Me.Z1
            x2temp = Me.X2
            y2temp = Me.Y2
            z2temp = Me.Z2
            ' Frame conversion happens only when the enclosure's frame differs from Coord_, and
            ' the step into Coord_ is skipped when Coord_ is Global.
            If (Me.Coord.ToLower() <> Coord_.Name.ToLower()) Then
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x1temp, y1temp, z1temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x1temp, y1temp, z1temp)
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x2temp, y2temp, z2temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x2temp, y2temp, z2temp)
                If Coord_.Name.ToLower() <> "Global".ToLower() Then
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(x1temp, y1temp, z1temp, Coord_, x1temp, y1temp, z1temp)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(x2temp, y2temp, z2temp, Coord_, x2temp, y2temp, z2temp)
                End If
            End If
            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)
            GlbDefinition.User.Rotate_Point(idirect, x1temp, y1temp, z1temp, xori, yori, zori, Rotangle)
            GlbDefinition.User.Rotate_Point(idirect, x2temp, y2temp, z2temp, xori, yori, zori, Rotangle)
            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)
            If (Me.Coord.ToLower() <> Coord_.Name.ToLower()) Then
                If Coord_.Name.ToLower() <> "Global".ToLower() Then
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x1temp, y1temp, z1temp, Coord_, x1temp, y1temp, z1temp)
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(x2temp, y2temp, z2temp, Coord_, x2temp, y2temp, z2temp)
                End If
                Block.getSolidValuesFromBlockValuesAndCoordFrame(x1temp, y1temp, z1temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x1temp, y1temp, z1temp)
                Block.getSolidValuesFromBlockValuesAndCoordFrame(x2temp, y2temp, z2temp, GlbDefinition.User.getObjectFromList(Me.Coord, GlbModelE.EMod.CoordFrames), x2temp, y2temp, z2temp)
            End If
            GlbDefinition.User.FixLeftRight(x1temp, x2temp, y1temp, y2temp, z1temp, z2temp)
        End Sub
    End Class
End Module
