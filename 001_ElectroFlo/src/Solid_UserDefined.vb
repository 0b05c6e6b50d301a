Partial Module GlbGeom
    Partial Class Solid_UserDefined
        Inherits Solid_Complex
        'The list of X and Y coordinates is specified in the local coordinate frame where the XY Plane is perpendicular to the extrusion direction.

        Overloads Sub Mirror(Copies As Integer, idirect As Byte, mirV As Double, Overwrite_ As Boolean, Coord_ As GlbBlk.CoordFrame, Optional CopyBCs_ As Boolean = False, Optional newPrtName As String = "", Optional newAsmName As String = "")
            Dim outSh As Solid_UserDefined
            Dim Newusrxy As List(Of Point_XY) = New List(Of Point_XY)
            Dim xo, yo, zo As Double
            Dim idirectglb As Byte
            Dim extV As ExtDirEnum
            Dim iDirect2D_n As Byte

            xo = X1
            yo = Y1
            zo = Z1

            ' With Copies = 0 this solid is changed in place. A positive value builds that many
            ' new solids. A negative value reaches the loop below, which then runs zero times, so
            ' nothing is created.
            If Copies = 0 Then 'Modify existing solid

                ' Frame names are compared case-insensitively. When the solid already lives in the
                ' mirror frame, no conversion is done and the point is mirrored directly.
                If Coord.ToLower <> Coord_.Name.ToLower Then
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xo, yo, zo, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xo, yo, zo) 'Solid coordinates back to global values
                    ' When the mirror frame is Global, the values from the line above are already
                    ' in that frame.
                    If Coord_.Name.ToLower <> "Global".ToLower Then
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xo, yo, zo, Coord_, xo, yo, zo) 'Convert to mirror coordinate frame
                    End If
                End If

                User.Mirror_Point(idirect, xo, yo, zo, mirV)

                ' This undoes the conversion above in reverse order, so X1, Y1 and Z1 stay in the
                ' solid's own frame.
                If Coord.ToLower <> Coord_.Name.ToLower Then
                    If Coord_.Name.ToLower <> "Global".ToLower Then
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xo, yo, zo, Coord_, xo, yo, zo) 'Solid coordinates back to global values
                    End If
                    GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xo, yo, zo, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xo, yo, zo) 'Convert back to solid coordinate frame
                End If

                X1 = xo
                Y1 = yo
                Z1 = zo
                ExtDir = getNewExtDir(idirect, ExtDir) 'Extrude direction

                ' This must stay before mirV is overwritten further down, since
                ' getNewUserXYfromMirror reads mirV in the Coord_ frame.
                UserXY = getNewUserXYfromMirror(Coord_, mirV, idirect) 'Point list

                ' idirect is relative to Coord_, but block corners are stored in global terms, so
                ' the blocks below are mirrored with this global index while ExtDir and the
                ' outline use idirect.
                idirectglb = User.getGlobalRotationOrMirrorDirection(idirect, Coord_) 'Get global direction index


                ' This overwrites mirV with a global value. The outline mirror above must run
                ' first, because it needs mirV as given in Coord_. The block corners below need
                ' the global value.
                If idirectglb = 1 Then
                    'Create the global coordinates of a point on the mirror plane
                    Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, mirV, 0, 0)
                ElseIf idirectglb = 2 Then
                    'Create the global coordinates of a point on the mirror plane
                    Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, mirV, 0)
                Else
                    'Create the global coordinates of a point on the mirror plane
                    Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, 0, mirV)
                End If

                Dim x1b, x2b, y1b, y2b, z1b, z2b As Double
                For Each blk As GlbBlk.Block In Components.Values
                    ' Surfaces are mirrored with the local idirect before the corners are moved,
                    ' and each block is changed in place.
                    blk.Mirror_Surfaces_Of_Block(blk, idirect)

                    x1b = blk.X1user
                    x2b = blk.X2user
                    y1b = blk.Y1user
                    y2b = blk.Y2user
                    z1b = blk.Z1user
                    z2b = blk.Z2user

                    Call User.Mirror_Point(idirectglb, x1b, y1b, z1b, mirV)
                    Call User.Mirror_Point(idirectglb, x2b, y2b, z2b, mirV)

                    ' Mirroring swaps which corner is lower. For example, X1user=1 and X2user=3
                    ' mirrored at 0 give -1 and -3, and this restores -3 then -1 so the first
                    ' corner is the minimum again.
                    Call User.FixLeftRight(x1b, x2b, y1b, y2b, z1b, z2b) 'Make surfaces left to right & bottom to top
                    blk.setGlobalBlockDimensions(x1b, x2b, y1b, y2b, z1b, z2b, True)
                Next

            Else 'Create new solid
                Dim prtNm As String = ""
                Dim asmNm As String = ""
                ' A non-empty newPrtName means the caller supplies both names, and newAsmName is
                ' read only in that case. Otherwise the names come from the owning part and its
                ' assembly.
                If newPrtName <> "" Then
                    prtNm = newPrtName
                    asmNm = newAsmName 'called from assembly code
                Else
                    prtNm = PartPtr.Name
                    asmNm = PartPtr.AssemblyPtr.Name 'called from part code
                End If
                extV = ExtDir
                Dim mirV0 As Double = mirV
                For i = 1 To Copies
                    ' These are reset from this solid on every pass, so each copy mirrors the
                    ' original rather than the previous copy.
                    xo = X1
                    yo = Y1
                    zo = Z1
                    mirV = mirV0
                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xo, yo, zo, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xo, yo, zo) 'Solid coordinates back to global values
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xo, yo, zo, Coord_, xo, yo, zo) 'Convert to mirror coordinate frame
                        End If
                    End If

                    User.Mirror_Point(idirect, xo, yo, zo, mirV)

                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xo, yo, zo, Coord_, xo, yo, zo) 'Solid coordinates back to global values
                        End If
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xo, yo, zo, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xo, yo, zo) 'Convert back to solid coordinate frame
                    End If
                    extV = getNewExtDir(idirect, ExtDir) 'Extrude direction

                    Newusrxy.Clear()
                    Newusrxy = getNewUserXYfromMirror(Coord_, mirV, idirect) 'Point list

                    iDirect2D_n = User.getGlobalRotationOrMirrorDirection(idirect, Coord_) 'Get global direction index

                    If iDirect2D_n = 1 Then
                        'Create the global coordinates of a point on the mirror plane
                        Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, mirV, 0, 0)
                    ElseIf iDirect2D_n = 2 Then
                        'Create the global coordinates of a point on the mirror plane
                        Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, mirV, 0)
                    Else
                        'Create the global coordinates of a point on the mirror plane
                        Call GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, 0, mirV)
                    End If

                    'the 3 coordinates are in terms of the coordinate frame
                    'xo, yo and zo are already back in the solid's own frame

                    outSh = New Solid_UserDefined

                    ' The copy's name is this solid's name, an underscore and the next free index,
                    ' for example Box and 2 give Box_2. The mirrored outline is passed as a
                    ' string.
                    Call outSh.create_parameters(Name & "_" & User.getNextNameIndexDict(Name & "_", GlbModelE.EMod.Solids_Dict), Coord, Me.mat.Name, xo, yo, zo, CStr(Hidden), CStr(Overwrite_), asmNm, prtNm, CStr(Include), User.getColorName(Color), CStr(BestApprox), CStr(Tolerance), extV, ExtDist, getUserXYstrFromList(Newusrxy), "", is2D)

                    ' Solid-level conditions are copied here. Block and surface conditions can
                    ' only be copied after each new block exists, which is why they follow
                    ' create_block below.
                    If CopyBCs_ = True Then
                        CopySolidBCs(Me, outSh) 'mirror the BCs to this solid shape
                    End If

                    Dim x1b, x2b, y1b, y2b, z1b, z2b As Double
                    For Each blk As GlbBlk.Block In Components.Values
                        x1b = blk.X1user
                        x2b = blk.X2user
                        y1b = blk.Y1user
                        y2b = blk.Y2user
                        z1b = blk.Z1user
                        z2b = blk.Z2user

                        ' Copies use the global direction index, just as the in-place branch does.
                        Call User.Mirror_Point(iDirect2D_n, x1b, y1b, z1b, mirV)
                        Call User.Mirror_Point(iDirect2D_n, x2b, y2b, z2b, mirV)

                        Call User.FixLeftRight(x1b, x2b, y1b, y2b, z1b, z2b) 'Make surfaces left to right & bottom to top

                        Dim newBlk As New GlbBlk.Block
                        ' New blocks are created in the Global frame because the mirrored corners
                        ' are global values. They keep the source block's ID, cut-out, 2D
                        ' direction and thickness.
                        newBlk.create_block(outSh.Name, CStr(blk.ID), CStr(x1b), CStr(y1b), CStr(z1b), CStr(x2b), CStr(y2b), CStr(z2b), CStr(blk.CutOut), "Global", "", CStr(blk.direction2D), CStr(blk.thickness), True)

                        If CopyBCs_ = True Then
                            CopyBlockAndSurfaceBCs(blk, newBlk)
                            newBlk.Mirror_Surfaces_Of_Block(newBlk, iDirect2D_n)
                        End If
                    Next
                Next
            End If

        End Sub

        ''' <summary>
        ''' For each point, the branches below depend on which axis the extrusion runs along and on
        ''' idirect, and then every point is rotated once more at the end of the loop.
        ''' </summary>
        Private Function getNewUserXYfromRotation_new(Coord_ As GlbBlk.CoordFrame, Rotangle As Single, idirect As Byte) As List(Of Point_XY) 'Get the new set of XY points for the extrusion direction after a rotation is applied
            Dim xc, yc As Double
            getNewUserXYfromRotation_new = New List(Of Point_XY)
            For Each User_XY As Point_XY In UserXY
                xc = User_XY.X
                yc = User_XY.Y
                'No Change if the rotation direction is the same as the coordinate frame
                If idirect = 3 And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Xdir = "X+" And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Ydir = "Y+" And ExtDir = ExtDirEnum.Z_Axis Then
                ElseIf ExtDir = ExtDirEnum.Z_Axis Then
                    If idirect = 3 Then
                    Else
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0)
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, Coord_, xc, yc, 0) 'Convert to rotation coordinate frame
                            End If
                        End If
                        User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, Coord_, xc, yc, 0) 'Solid coordinates back to global values
                            End If
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0) 'Convert back to solid coordinate frame
                        End If

                    End If
                ElseIf ExtDir = ExtDirEnum.Y_Axis Then
                    If idirect = 2 Then
                    Else
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0)
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, Coord_, xc, yc, 0) 'Convert to rotation coordinate frame
                            End If
                        End If
                        User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, Coord_, xc, yc, 0) 'Solid coordinates back to global values
                            End If
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0) 'Convert back to solid coordinate frame
                        End If

                    End If
                ElseIf ExtDir = ExtDirEnum.X_Axis Then
                    If idirect = 1 Then
                    Else
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0)
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, Coord_, xc, yc, 0) 'Convert to rotation coordinate frame
                            End If
                        End If
                        User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                        If Coord.ToLower <> Coord_.Name.ToLower Then
                            If Coord_.Name.ToLower <> "Global".ToLower Then
                                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, Coord_, xc, yc, 0) 'Solid coordinates back to global values
                            End If
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0) 'Convert back to solid coordinate frame
                        End If

                    End If

                End If
                ' This runs for every point, whichever branch ran above.
                User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                getNewUserXYfromRotation_new.Add(New Point_XY(xc, yc))
            Next
        End Function
        ''' <summary>
        ''' Returns a new list with one rotated point per UserXY point, in order. Direction index 3
        ''' is always passed to Rotate_Point because the outline points are 2D with z = 0.
        ''' </summary>
        Private Function getNewUserXYfromRotation(Coord_ As GlbBlk.CoordFrame, Rotangle As Single, idirect As Byte) As List(Of Point_XY) 'Get the new set of XY points for the extrusion direction after a rotation is applied
            Dim xc, yc As Double
            getNewUserXYfromRotation = New List(Of Point_XY)
            For Each User_XY As Point_XY In UserXY
                xc = User_XY.X
                yc = User_XY.Y
                ' In the aligned case (X+, Y+, Z extrusion, rotation about 3), the rotation is
                ' applied directly without converting frames.
                If idirect = 3 And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Xdir = "X+" And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Ydir = "Y+" And ExtDir = ExtDirEnum.Z_Axis Then
                    User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                Else
                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0)
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, Coord_, xc, yc, 0) 'Convert to rotation coordinate frame
                        End If
                    End If
                    User.Rotate_Point(3, xc, yc, 0, 0, 0, 0, Rotangle)
                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, Coord_, xc, yc, 0) 'Solid coordinates back to global values
                        End If
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0) 'Convert back to solid coordinate frame
                    End If
                End If
                getNewUserXYfromRotation.Add(New Point_XY(xc, yc))
            Next
        End Function
        ''' <summary>
        ''' Returns a new list with one mirrored point per UserXY point, in the same order, so an
        ''' empty outline gives an empty list. Each point is converted with z = 0, so only x and y
        ''' take part.
        ''' </summary>
        Private Function getNewUserXYfromMirror(Coord_ As GlbBlk.CoordFrame, mirV As Double, idirect As Byte) As List(Of Point_XY) 'Get the new set of XY points for the extrusion direction after a mirror is applied
            Dim xc, yc As Double
            getNewUserXYfromMirror = New List(Of Point_XY)
            For Each User_XY As Point_XY In UserXY
                xc = User_XY.X
                yc = User_XY.Y
                ' When the solid's frame points X+ and Y+, the extrusion is along Z and the mirror
                ' uses direction 3, the point is mirrored directly with no frame conversion, even
                ' if Coord differs from Coord_.
                If idirect = 3 And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Xdir = "X+" And CType(User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), GlbBlk.CoordFrame).Ydir = "Y+" And ExtDir = ExtDirEnum.Z_Axis Then
                    User.Mirror_Point(idirect, xc, yc, 0, mirV)
                Else
                    ' Otherwise the point goes to global, then into Coord_ unless that frame is
                    ' Global, is mirrored, and is brought back the same way in reverse.
                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0)
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, Coord_, xc, yc, 0) 'Convert to rotation coordinate frame
                        End If
                    End If
                    User.Mirror_Point(idirect, xc, yc, 0, mirV)
                    If Coord.ToLower <> Coord_.Name.ToLower Then
                        If Coord_.Name.ToLower <> "Global".ToLower Then
                            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xc, yc, 0, Coord_, xc, yc, 0) 'Solid coordinates back to global values
                        End If
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(xc, yc, 0, User.getObjectFromList(Coord, GlbModelE.EMod.CoordFrames), xc, yc, 0) 'Convert back to solid coordinate frame
                    End If
                End If
                getNewUserXYfromMirror.Add(New Point_XY(xc, yc))
            Next
        End Function

    End Class
End Module
