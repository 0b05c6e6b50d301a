' Copies, scales and rotates a user-defined extruded solid together with its component blocks.
' Each operation either changes this solid in place or builds new Solid_UserDefined objects with
' create_parameters and then rebuilds every component block with create_block, passing the new
' solid's name. The solid origin X1/Y1/Z1 is kept in the solid's own frame (Coord), block corners
' are handled as Global values, and the caller's frame Coord_ is reached through the Block
' conversion helpers. New solids take the name Name & "_" & index, with the index drawn from
' EMod.Solids_Dict.
#Region "Imports"

Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math

#End Region

Partial Module GlbGeom
#Region "Classes"
    Partial Class Solid_UserDefined
        Inherits Solid_Complex

        ''' <summary>
        ''' Makes Copies translated duplicates, where copy i is offset by i times the translation:
        ''' with xTrans "2" and Copies "3" the copies land at +2, +4 and +6 along X of Coord_. The
        ''' string arguments are converted implicitly, so a non-numeric value throws before anything
        ''' is created, and Copies below 1 creates nothing.
        ''' </summary>
        Public Overloads Sub Copy(ByVal xTrans As String, ByVal yTrans As String, ByVal zTrans As String, ByVal Copies As String, ByVal Coord_ As String, ByVal Overwrite_ As String, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim newNum As Integer = 1
            Dim newBlock As New Block
            Dim Tx As Double = xTrans
            Dim Ty As Double = yTrans
            Dim Tz As Double = zTrans
            ' The translation is given in this caller-named frame, not in the solid's own frame.
            Dim crdFrm As CoordFrame = User.getObjectFromList(Coord_, EMod.CoordFrames)

            ' Blocks are created in the Global frame, so their offsets use Tx, Ty and Tz after
            ' conversion from Coord_. The solid's own origin below takes the same offsets
            ' expressed in its own frame.
            Block.getMoveValuesFromCoordFrame(Tx, Ty, Tz, crdFrm)
            Dim ownFrame As CoordFrame = User.getObjectFromList(Coord, EMod.CoordFrames)
            Dim oX, oY, oZ As Double
            ' The own frame's origin is added before converting, so the point conversion yields
            ' offsets measured from that origin; oX, oY, oZ are then the per-copy step of
            ' X1/Y1/Z1.
            Block.getSolidValuesFromBlockValuesAndCoordFrame(ownFrame.X + Tx, ownFrame.Y + Ty, ownFrame.Z + Tz, ownFrame, oX, oY, oZ)

            Dim prtnme As String = ""
            Dim asmnme As String = ""
            ' A supplied part name brings newAsmName with it even when that is empty; otherwise
            ' the copies stay in this solid's own part and assembly.
            If newPrtName <> "" Then
                prtnme = newPrtName
                asmnme = newAsmName
            Else
                prtnme = PartPtr.Name
                asmnme = PartPtr.AssemblyPtr.Name
            End If

            For i As Integer = 1 To Copies
                Dim sld As New Solid_UserDefined
                ' The first attempt uses the running newNum suffix. On an ArgumentException the
                ' suffix is replaced by the next free index for Name & "_" in Solids_Dict and the
                ' call is retried once; a second failure propagates.
                Try
                    sld.create_parameters(Name & "_" & newNum, Coord, mat.Name, Me.X1 + oX * i, Me.Y1 + oY * i, Me.Z1 + oZ * i, Hidden, Overwrite_, asmnme, prtnme, Include, User.getColorName(Color), BestApprox, Tolerance, System.Enum.GetName(GetType(ExtDirEnum), ExtDir), ExtDist, getUserXYstrFromList(UserXY), "", is2D)
                Catch ex As ArgumentException
                    newNum = User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)
                    sld.create_parameters(Name & "_" & newNum, Coord, mat.Name, Me.X1 + oX * i, Me.Y1 + oY * i, Me.Z1 + oZ * i, Hidden, Overwrite_, asmnme, prtnme, Include, User.getColorName(Color), BestApprox, Tolerance, System.Enum.GetName(GetType(ExtDirEnum), ExtDir), ExtDist, getUserXYstrFromList(UserXY), "", is2D)
                End Try
                ' Solid-level BCs are copied only after the new solid exists.
                If CopyBCs_ Then CopySolidBCs(Me, sld)


                'This must return to the original solid or the CopyBlockAndSurfBCs() routine won't work correctly
                For Each blk As Block In Me.Components.Values
                    Dim newblk As New Block
                    ' Corners are shifted by the Global offset times i and created in "Global",
                    ' matching the earlier conversion of Tx, Ty, Tz; CutOut, direction2D and
                    ' thickness carry over unchanged.
                    newblk.create_block(sld.Name, blk.ID, blk.X1user + Tx * i, blk.Y1user + Ty * i, blk.Z1user + Tz * i, blk.X2user + Tx * i, blk.Y2user + Ty * i, blk.Z2user + Tz * i, blk.CutOut, "Global", , blk.direction2D, blk.thickness)
                    If CopyBCs_ Then CopyBlockAndSurfaceBCs(blk, newblk)
                Next

                ' Advancing the suffix lets the next copy try the following name; after a retry it
                ' continues from the reassigned index.
                newNum += 1
            Next

        End Sub
        ''' <summary>
        ''' Scales about the origin of Coord_: the solid origin goes from its own frame to Global,
        ''' into Coord_, is multiplied per axis and is returned to Global. An origin at (2,0,0) in
        ''' Coord_ with xScale 3 moves to (6,0,0). Copy True leaves this solid untouched and builds
        ''' one scaled copy; False rewrites this solid.
        ''' </summary>
        Public Overloads Sub Scale(ByVal xScale As Double, ByVal yScale As Double, ByVal zScale As Double, ByVal Copy As Boolean, ByVal Coord_ As CoordFrame, ByVal Overwrite_ As Boolean, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            Dim xori, yori, zori As Double
            Dim newExtDist As Double = Me.ExtDist


            ' xori, yori, zori serve as both input and output of each conversion, so their frame
            ' changes from step to step.
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(Me.X1, Me.Y1, Me.Z1, User.getObjectFromList(Me.Coord, EMod.CoordFrames), xori, yori, zori)
            Block.getSolidValuesFromBlockValuesAndCoordFrame(xori, yori, zori, Coord_, xori, yori, zori)

            xori *= xScale
            yori *= yScale
            zori *= zScale

            ' Only the extrusion length along the extrusion axis scales; any other ExtDir value
            ' leaves ExtDist as it was.
            Select Case Me.ExtDir
                Case ExtDirEnum.X_Axis
                    newExtDist *= xScale
                Case ExtDirEnum.Y_Axis
                    newExtDist *= yScale
                Case ExtDirEnum.Z_Axis
                    newExtDist *= zScale
            End Select

            ' Back to Global, which is the shared starting point for both branches below.
            Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, xori, yori, zori)

            If Copy Then
                Dim prtnme As String = ""
                Dim asmnme As String = ""
                If newPrtName <> "" Then
                    prtnme = newPrtName
                    asmnme = newAsmName
                Else
                    prtnme = PartPtr.Name
                    asmnme = PartPtr.AssemblyPtr.Name
                End If
                Dim newsolid As New Solid_UserDefined
                ' create_parameters expects the origin in the solid's own frame, so the Global
                ' value is converted once more.
                Block.getSolidValuesFromBlockValuesAndCoordFrame(xori, yori, zori, User.getObjectFromList(Coord, EMod.CoordFrames), xori, yori, zori)
                ' The suffix is looked up fresh here with no retry, unlike Copy.
                newsolid.create_parameters(Me.Name & "_" & User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict), Coord, Me.mat.Name, xori, yori, zori, Me.Hidden, Overwrite_, asmnme, prtnme, Me.Include, User.getColorName(Me.Color), Me.BestApprox, Me.Tolerance, Me.ExtDir, newExtDist, Me.getUserXYstrFromList(Me.UserXY), "", is2D)
                ' Profile axes follow the extrusion axis: extruded along X the profile spans Y and
                ' Z, along Y it spans X and Z, otherwise X and Y. With ExtDir = Y_Axis, xy.X takes
                ' xScale and xy.Y takes zScale.
                For Each xy As Point_XY In newsolid.UserXY
                    xy.X *= If(ExtDir = ExtDirEnum.X_Axis, yScale, xScale)
                    xy.Y *= If(ExtDir = ExtDirEnum.X_Axis OrElse ExtDir = ExtDirEnum.Y_Axis, zScale, yScale)
                Next
                If CopyBCs_ Then CopySolidBCs(Me, newsolid)
                For Each blk As Block In Me.Components.Values
                    Dim newblk As New Block
                    ' Thickness is scaled now, but the corners are copied unscaled; their
                    ' positions are scaled by the call after the loop, so the blocks must exist
                    ' first.
                    Dim THK As Double = blk.GetScaledThickness(xScale, yScale, zScale)
                    newblk.create_block(newsolid.Name, blk.ID, blk.X1user, blk.Y1user, blk.Z1user, blk.X2user, blk.Y2user, blk.Z2user, blk.CutOut, "Global", , blk.direction2D, THK)
                    If CopyBCs_ Then CopyBlockAndSurfaceBCs(blk, newblk)
                Next

                ' Moves and resizes the new blocks about Coord_, completing the copy.
                newsolid.scale_solid_blocks_from_crdfrm(xScale, yScale, zScale, Coord_)
            Else
                ' The converted origin is written straight into this solid's X1, Y1, Z1 through
                ' the output arguments.
                Block.getSolidValuesFromBlockValuesAndCoordFrame(xori, yori, zori, User.getObjectFromList(Coord, EMod.CoordFrames), Me.X1, Me.Y1, Me.Z1)
                Me.ExtDist = newExtDist
                For Each xy As Point_XY In Me.UserXY
                    xy.X *= If(ExtDir = ExtDirEnum.X_Axis, yScale, xScale)
                    xy.Y *= If(ExtDir = ExtDirEnum.X_Axis OrElse ExtDir = ExtDirEnum.Y_Axis, zScale, yScale)
                Next
                ' Thickness is scaled before the block positions, the same order as in the copy
                ' branch.
                scale_solid_blocks_thickness(xScale, yScale, zScale)
                scale_solid_blocks_from_crdfrm(xScale, yScale, zScale, Coord_)
            End If


        End Sub
        ''' <summary>
        ''' Rotates about (xori, yori, zori) given in Coord_, around the axis idirect of Coord_.
        ''' Copies = 0 turns this solid in place; otherwise Copies new solids are made and copy i is
        ''' turned by Rotangle * i, so 90 with 3 copies gives 90, 180 and 270.
        ''' </summary>
        Public Overloads Sub Rotate(ByVal xori As Double, ByVal yori As Double, ByVal zori As Double, ByVal Rotangle As Single, ByVal idirect As Byte, ByVal Copies As Integer, ByVal Overwrite_ As Boolean, ByVal Coord_ As CoordFrame, Optional ByVal CopyBCs_ As Boolean = False, Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")
            ' for solids the center point is shifted and the surfaces of the blocks are also rotated.
            Dim a, b, c As Double
            Dim strConvert As Byte
            Dim NewVecDir As Byte
            Dim poi As New List(Of Point_XY)
            Dim prtnme As String = ""
            Dim asmnme As String = ""

            a = Me.X1
            b = Me.Y1
            c = Me.Z1

            ' The origin is moved into Coord_ through Global before rotating and back afterwards;
            ' both steps are skipped when the two frames share a name, and the Global-to-Global
            ' step is skipped when Coord_ is Global.
            If Copies = 0 Then
                If Me.Coord.ToLower <> Coord_.Name.ToLower Then
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(a, b, c, User.getObjectFromList(Me.Coord, EMod.CoordFrames), a, b, c)
                    If Coord_.Name.ToLower <> "Global".ToLower Then Block.getSolidValuesFromBlockValuesAndCoordFrame(a, b, c, Coord_, a, b, c)
                End If

                User.Rotate_Point(idirect, a, b, c, xori, yori, zori, Rotangle)

                If Me.Coord.ToLower <> Coord_.Name.ToLower Then
                    If Coord_.Name.ToLower <> "Global".ToLower Then Block.getGlobalValuesFromSolidCoordsAndCrdFrm(a, b, c, Coord_, a, b, c)
                    Block.getSolidValuesFromBlockValuesAndCoordFrame(a, b, c, User.getObjectFromList(Me.Coord, EMod.CoordFrames), a, b, c)
                End If
                X1 = a
                Y1 = b
                Z1 = c
                ' ExtDir is derived from the rotation axis alone; the angle is not passed.
                ExtDir = getNewExtDir(idirect, ExtDir)


                'update the userXY coordinates
                Me.UserXY = getNewUserXYfromRotation(Coord_, Rotangle, idirect)

                ' Block corners are Global values, so the axis index is translated into the
                ' matching Global direction for them.
                strConvert = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)
                ' The centre is overwritten with its Global value, which is valid here because
                ' this branch rotates only once.
                Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, xori, yori, zori)

                For Each blk As Block In Me.Components.Values
                    ' Block surfaces are turned before the corner coordinates are updated.
                    blk.Rotate_Surfaces_Of_Block(blk, idirect, Rotangle)


                    ' These locals hide the solid's X1, Y1, Z1 inside the loop; the solid's origin
                    ' was already set above.
                    Dim X1 As Double = blk.X1user
                    Dim X2 As Double = blk.X2user
                    Dim Y1 As Double = blk.Y1user
                    Dim Y2 As Double = blk.Y2user
                    Dim Z1 As Double = blk.Z1user
                    Dim Z2 As Double = blk.Z2user

                    'Rotate the block coordinates
                    User.Rotate_Point(strConvert, X1, Y1, Z1, xori, yori, zori, Rotangle)
                    User.Rotate_Point(strConvert, X2, Y2, Z2, xori, yori, zori, Rotangle)
                    ' Rotation can reverse which corner is smaller on an axis, so the pair goes
                    ' through FixLeftRight before being applied.
                    User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)

                    blk.direction2D = User.get2dDirectionFromRotation(blk.direction2D, idirect, Rotangle)
                    ' Both corners are rotated about the same Global centre, so the block keeps
                    ' its size and only moves.
                    blk.setGlobalBlockDimensions(X1, X2, Y1, Y2, Z1, Z2, True)

                Next
            Else
                Dim newNum As Integer = 1
                If newPrtName <> "" Then
                    prtnme = newPrtName
                    asmnme = newAsmName
                Else
                    prtnme = PartPtr.Name
                    asmnme = PartPtr.AssemblyPtr.Name
                End If
                Dim tmpExtdir As ExtDirEnum
                ' The direction is carried between iterations, so copy i gets i successive
                ' applications of getNewExtDir, in step with its total angle Rotangle * i.
                tmpExtdir = ExtDir

                For i As Integer = 1 To Copies
                    ' a, b, c are overwritten by the conversions, so every copy restarts from this
                    ' solid's unrotated origin.
                    a = Me.X1
                    b = Me.Y1
                    c = Me.Z1
                    If Me.Coord.ToLower <> Coord_.Name.ToLower Then
                        Block.getGlobalValuesFromSolidCoordsAndCrdFrm(a, b, c, User.getObjectFromList(Me.Coord, EMod.CoordFrames), a, b, c)
                        If Coord_.Name.ToLower <> "Global".ToLower Then Block.getSolidValuesFromBlockValuesAndCoordFrame(a, b, c, Coord_, a, b, c)
                    End If

                    User.Rotate_Point(idirect, a, b, c, xori, yori, zori, Rotangle * i)

                    If Me.Coord.ToLower <> Coord_.Name.ToLower Then
                        If Coord_.Name.ToLower <> "Global".ToLower Then Block.getGlobalValuesFromSolidCoordsAndCrdFrm(a, b, c, Coord_, a, b, c)
                        Block.getSolidValuesFromBlockValuesAndCoordFrame(a, b, c, User.getObjectFromList(Me.Coord, EMod.CoordFrames), a, b, c)
                    End If

                    tmpExtdir = getNewExtDir(idirect, tmpExtdir)

                    'update the userXY coordinates
                    poi.Clear()
                    ' Each copy's profile is built from this solid's own profile with the total
                    ' angle, not from the previous copy.
                    poi = getNewUserXYfromRotation(Coord_, Rotangle * i, idirect)

                    NewVecDir = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)

                    Dim gxori, gyori, gzori As Double
                    ' Separate Global variables keep xori, yori, zori in Coord_ for the next
                    ' iteration; overwriting them as in the in-place branch would convert an
                    ' already-Global centre again.
                    Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, gxori, gyori, gzori)

                    Dim newsolid As New Solid_UserDefined
                    ' The copy stays in this solid's frame, with a, b, c already converted back
                    ' into it.
                    newsolid.create_parameters(Me.Name & "_" & User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict), Me.Coord, Me.mat.Name, a, b, c, Me.Hidden, Overwrite_, asmnme, prtnme, Me.Include, User.getColorName(Me.Color), Me.BestApprox, Me.Tolerance, tmpExtdir, Me.ExtDist, getUserXYstrFromList(poi), "", is2D)
                    If CopyBCs_ Then CopySolidBCs(Me, newsolid)

                    For Each blk As Block In Me.Components.Values

                        Dim X1 As Double = blk.X1user
                        Dim X2 As Double = blk.X2user
                        Dim Y1 As Double = blk.Y1user
                        Dim Y2 As Double = blk.Y2user
                        Dim Z1 As Double = blk.Z1user
                        Dim Z2 As Double = blk.Z2user

                        'Rotate the block coordinates
                        User.Rotate_Point(NewVecDir, X1, Y1, Z1, gxori, gyori, gzori, Rotangle * i)
                        User.Rotate_Point(NewVecDir, X2, Y2, Z2, gxori, gyori, gzori, Rotangle * i)
                        User.FixLeftRight(X1, X2, Y1, Y2, Z1, Z2)

                        Dim direction2D As Direction2DEnum = blk.direction2D
                        ' A local copy of the 2D direction leaves the original block's value
                        ' unchanged.
                        direction2D = User.get2dDirectionFromRotation(direction2D, idirect, Rotangle * i)

                        'here we'll create all the blocks and add them.
                        Dim newblk As New Block
                        ' Corners are in Global, so the block is created in "Global" with the
                        ' original thickness.
                        newblk.create_block(newsolid.Name, blk.ID, X1, Y1, Z1, X2, Y2, Z2, blk.CutOut, "Global", , direction2D, blk.thickness)
                        If CopyBCs_ Then CopyBlockAndSurfaceBCs(blk, newblk)
                    Next
                Next
            End If

        End Sub

    End Class
#End Region

End Module
