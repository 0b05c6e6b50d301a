' Moves, turns and mirrors cuboid and enclosure solids, and sets up enclosure solids from text
' input. Rotate and Mirror share one path. They move the solid's two corners from its own frame
' through Global into the operation frame Coord_, transform them there, and map them back. They
' then turn the operation direction, and for Rotate the origin, into Global values and apply them
' to every component block's user coordinates and surfaces. With zero copies the solid and its
' blocks are changed in place. Otherwise new Cuboids and Blocks are built, with BCs copied on
' request. SwitchTo2D collapses one axis of a 3D cuboid, and Enclosure.create_parameters checks
' the wall thickness before building the solid.
Partial Module GlbGeom

    Partial Public Class Cuboid
        Inherits Solid_Basic
        Public Sub Rotate(ByVal xori As Double, ByVal yori As Double, ByVal zori As Double, _
                          ByVal Rotangle As Single, ByVal idirect As Byte, _
                          ByVal Copies As Integer, ByVal Overwrite_ As Boolean, _
                          ByVal Coord_ As GlbBlk.CoordFrame, Optional ByVal CopyBCs_ As Boolean = False, _
                          Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")

            Dim solDir As Direction2DEnum = thicknessDir 'needed to determine correct 2d direction of cuboid

            'get data of this block in global values
            Dim vx1, vy1, vz1, vx2, vy2, vz2 As Double
            vx1 = X1 : vy1 = Y1 : vz1 = Z1 : vx2 = X2 : vy2 = Y2 : vz2 = Z2
            ' The frames are compared case-insensitively; when the solid already lives in Coord_,
            ' its corners are used as stored and every frame conversion below is skipped.
            If Not Coord.ToLower = Coord_.Name.ToLower Then
                ' The solid's own frame is found by name in the coordinate-frame list, and both
                ' corners are taken from it into Global values.
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)
                ' When Coord_ is Global, the Global values from above are already in the operation
                ' frame.
                If Not Coord_.Name.ToLower = "Global".ToLower Then
                    GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx1, vy1, vz1, Coord_, vx1, vy1, vz1)
                    GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx2, vy2, vz2, Coord_, vx2, vy2, vz2)
                End If
            End If

            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)
            ' The corners are turned about (xori, yori, zori) using idirect and Rotangle as given
            ' in Coord_, so this must happen before the two values are made global further down.
            User.Rotate_Point(idirect, vx1, vy1, vz1, xori, yori, zori, Rotangle)
            User.Rotate_Point(idirect, vx2, vy2, vz2, xori, yori, zori, Rotangle)
            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)

            ' This mirrors the conversion above in reverse order: from Coord_ back to Global, then
            ' into the solid's own frame.
            If Not Coord.ToLower = Coord_.Name.ToLower Then
                If Not Coord_.Name.ToLower = "Global".ToLower Then
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx1, vy1, vz1, Coord_, vx1, vy1, vz1)
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx2, vy2, vz2, Coord_, vx2, vy2, vz2)
                End If
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)
            End If
            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)

            ' From here idirect and the origin are Global values, because block coordinates are
            ' handled and created in the Global frame.
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)
            GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(xori, yori, zori, Coord_, xori, yori, zori)
            ' The thickness direction follows the rotation too, so that a 2D solid keeps the
            ' correct in-plane direction.
            solDir = User.get2dDirectionFromRotation(solDir, idirect, Rotangle)

            'change representation of each blk
            If Copies = 0 Then
                X1 = vx1
                X2 = vx2
                Y1 = vy1
                Y2 = vy2
                Z1 = vz1
                Z2 = vz2
                ' The surfaces of each block are turned before its corners are moved and
                ' modify_block is called with the new box and 2D direction.
                For Each blk As GlbBlk.Block In Components.Values
                    '      Not esay to do because operations are not switch/commutative !! So 2 rotations only work for the special cases... (eg rot = 180)
                    blk.Rotate_Surfaces_Of_Block(blk, idirect, Rotangle)
                    Dim px1, px2, py1, py2, pz1, pz2 As Double
                    px1 = blk.X1user : px2 = blk.X2user : py1 = blk.Y1user : py2 = blk.Y2user : pz1 = blk.Z1user : pz2 = blk.Z2user
                    User.Rotate_Point(idirect, px1, py1, pz1, xori, yori, zori, Rotangle)
                    User.Rotate_Point(idirect, px2, py2, pz2, xori, yori, zori, Rotangle)
                    User.FixLeftRight(px1, px2, py1, py2, pz1, pz2)
                    Dim solDir_blk As Direction2DEnum = blk.direction2D
                    solDir_blk = User.get2dDirectionFromRotation(solDir_blk, idirect, Rotangle)
                    blk.modify_block(blk.Solid.Name, blk.ID, px1, py1, pz1, px2, py2, pz2, "", solDir_blk, "")
                Next
                ' The new thickness direction is written only after all blocks are done, because
                ' solDir was computed from the old value.
                thicknessDir = solDir
            Else
                Dim prtName, asmName As String
                prtName = "" : asmName = ""
                ' A non-empty newPrtName means both new names are used, so newAsmName is taken
                ' even when it is empty.
                If newPrtName <> "" Then
                    prtName = newPrtName
                    asmName = newAsmName
                Else
                    prtName = PartPtr.Name
                    asmName = PartPtr.AssemblyPtr.Name
                End If
                ' Copy i is turned by Rotangle * i from the original block positions. For example,
                ' Rotangle 90 with Copies 3 gives copies at 90, 180 and 270.
                For i = 1 To Copies
                    Dim mySolid As Cuboid = New Cuboid
                    ' The copy is named after this solid plus the next free index for the prefix
                    ' Name & "_" in the solid dictionary, and it keeps this solid's frame,
                    ' material, color and flags.
                    mySolid.create_parameters(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, dimType, vx1, vx2, vy1, vy2, vz1, vz2, Hidden, Overwrite_, "", asmName, prtName, User.getColorName(Color), Include, is2D, thickness2D, solDir)
                    If CopyBCs_ Then
                        CopySolidBCs(Me, mySolid)
                    End If
                    For Each blk As GlbBlk.Block In Components.Values
                        Dim px1, px2, py1, py2, pz1, pz2 As Double
                        px1 = blk.X1user : px2 = blk.X2user : py1 = blk.Y1user : py2 = blk.Y2user : pz1 = blk.Z1user : pz2 = blk.Z2user
                        '      Not esay to do because operations are not switch/commutative !! So 2 rotations only work for the special cases... (eg rot = 180)
                        User.Rotate_Point(idirect, px1, py1, pz1, xori, yori, zori, Rotangle * i)
                        User.Rotate_Point(idirect, px2, py2, pz2, xori, yori, zori, Rotangle * i)
                        User.FixLeftRight(px1, px2, py1, py2, pz1, pz2)
                        Dim solDir_blk As Direction2DEnum = blk.direction2D
                        solDir_blk = User.get2dDirectionFromRotation(solDir_blk, idirect, Rotangle * i)

                        Dim newBlock As GlbBlk.Block = New GlbBlk.Block
                        ' The new block is created in the Global frame, because px/py/pz were
                        ' computed with the Global idirect and origin.
                        newBlock.create_block(mySolid.Name, blk.ID, px1, py1, pz1, px2, py2, pz2, blk.CutOut, "Global", "", solDir_blk, blk.thickness, True)
                        If CopyBCs_ Then
                            CopyBlockAndSurfaceBCs(blk, newBlock)
                        End If
                        ' The block is newly created, so its surfaces start from the source
                        ' block's state, and the full angle Rotangle * i is applied once.
                        newBlock.Rotate_Surfaces_Of_Block(newBlock, idirect, Rotangle * i) ' rotation works like +=, always adding to the previous value...
                    Next
                    ' The next copy's corners and thickness direction are turned once more.
                    If i < Copies Then
                        ' Unlike the blocks, the solid's corners add up: vx/vy/vz are turned one
                        ' more step of Rotangle in Global before the next copy, and solDir
                        ' advances with them.
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                        GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)
                        User.Rotate_Point(idirect, vx1, vy1, vz1, xori, yori, zori, Rotangle)
                        User.Rotate_Point(idirect, vx2, vy2, vz2, xori, yori, zori, Rotangle)
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                        GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)
                        User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)
                        solDir = User.get2dDirectionFromRotation(solDir, idirect, Rotangle)
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Mirrors the solid across the plane at mirV, measured along axis idirect of Coord_, with
        ''' the same frame round trip as Rotate. Any nonzero Copies makes exactly one mirrored copy.
        ''' </summary>
        Public Sub Mirror(ByVal Copies As Integer, ByVal idirect As Byte, ByVal mirV As Double, ByVal Overwrite_ As Boolean,
                          ByVal Coord_ As GlbBlk.CoordFrame, Optional ByVal CopyBCs_ As Boolean = False,
                          Optional ByVal newPrtName As String = "", Optional ByVal newAsmName As String = "")

            'get data of this block in global values
            Dim vx1, vy1, vz1, vx2, vy2, vz2 As Double
            vx1 = X1 : vy1 = Y1 : vz1 = Z1 : vx2 = X2 : vy2 = Y2 : vz2 = Z2

            If Not Coord.ToLower = Coord_.Name.ToLower Then
                'first get values in global coord frame
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)

                If Not Coord_.Name.ToLower = "Global".ToLower Then
                    GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx1, vy1, vz1, Coord_, vx1, vy1, vz1)
                    GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx2, vy2, vz2, Coord_, vx2, vy2, vz2)
                End If
            End If

            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)

            ' The corners are mirrored in the Coord_ frame, where mirV and idirect are defined.
            User.Mirror_Point(idirect, vx1, vy1, vz1, mirV)
            User.Mirror_Point(idirect, vx2, vy2, vz2, mirV)
            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)
            If Not Coord.ToLower = Coord_.Name.ToLower Then
                If Not Coord_.Name.ToLower = "Global".ToLower Then
                    '   first get values in global coord frame
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx1, vy1, vz1, Coord_, vx1, vy1, vz1)
                    GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(vx2, vy2, vz2, Coord_, vx2, vy2, vz2)
                End If

                'then get values in local coord frame
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx1, vy1, vz1, User.getObjectFromList(Coord, EMod.CoordFrames), vx1, vy1, vz1)
                GlbBlk.Block.getSolidValuesFromBlockValuesAndCoordFrame(vx2, vy2, vz2, User.getObjectFromList(Coord, EMod.CoordFrames), vx2, vy2, vz2)
            End If
            User.FixLeftRight(vx1, vx2, vy1, vy2, vz1, vz2)

            ' The direction is made global first, so the branch below chooses the Global axis
            ' whose component of mirV is kept.
            idirect = User.getGlobalRotationOrMirrorDirection(idirect, Coord_)

            'for surface normal BCs
            If idirect = 1 Then
                ' The point (mirV, mirV, mirV) is taken from Coord_ into Global. Only the output
                ' on the mirror axis goes back into mirV, because the other outputs are literal
                ' zeros and their results are dropped.
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, mirV, 0, 0)
            ElseIf idirect = 2 Then
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, mirV, 0)
            Else
                GlbBlk.Block.getGlobalValuesFromSolidCoordsAndCrdFrm(mirV, mirV, mirV, Coord_, 0, 0, mirV)
            End If

            'change representation of each blk
            If Copies = 0 Then
                X1 = vx1
                Y1 = vy1
                Z1 = vz1
                X2 = vx2
                Y2 = vy2
                Z2 = vz2
                ' In place, each block's surfaces are mirrored first, and then its user corners
                ' are mirrored about the Global plane and written back with modify_block.
                For Each blk As GlbBlk.Block In Components.Values
                    blk.Mirror_Surfaces_Of_Block(blk, idirect)
                    Dim px1, px2, py1, py2, pz1, pz2 As Double
                    px1 = blk.X1user : py1 = blk.Y1user : pz1 = blk.Z1user
                    px2 = blk.X2user : py2 = blk.Y2user : pz2 = blk.Z2user
                    User.Mirror_Point(idirect, px1, py1, pz1, mirV)
                    User.Mirror_Point(idirect, px2, py2, pz2, mirV)
                    User.FixLeftRight(px1, px2, py1, py2, pz1, pz2)
                    blk.modify_block(blk.Solid.Name, blk.ID, px1, py1, pz1, px2, py2, pz2, "", "", "")
                Next

            Else
                Dim prtName, asmName As String
                prtName = "" : asmName = ""

                If newPrtName <> "" Then
                    prtName = newPrtName
                    asmName = newAsmName
                Else
                    prtName = PartPtr.Name
                    asmName = PartPtr.AssemblyPtr.Name
                End If

                Dim mySolid As Cuboid = New Cuboid
                ' The mirrored copy keeps the source thicknessDir, and each new block below keeps
                ' its source direction2D, because no 2D direction is recalculated for a mirror.
                mySolid.create_parameters(Name & "_" & CStr(User.getNextNameIndexDict(Name & "_", EMod.Solids_Dict)), Coord, mat.Name, dimType, vx1, vx2, vy1, vy2, vz1, vz2, Hidden, Overwrite_, "", asmName, prtName, User.getColorName(Color), Include, is2D, thickness2D, thicknessDir)

                If CopyBCs_ Then
                    CopySolidBCs(Me, mySolid)
                End If
                For Each blk As GlbBlk.Block In Components.Values

                    Dim px1, px2, py1, py2, pz1, pz2 As Double
                    px1 = blk.X1user : py1 = blk.Y1user : pz1 = blk.Z1user
                    px2 = blk.X2user : py2 = blk.Y2user : pz2 = blk.Z2user
                    User.Mirror_Point(idirect, px1, py1, pz1, mirV)
                    User.Mirror_Point(idirect, px2, py2, pz2, mirV)
                    User.FixLeftRight(px1, px2, py1, py2, pz1, pz2)

                    Dim newBlock As GlbBlk.Block = New GlbBlk.Block
                    ' The block is created in Global, matching the Global idirect and mirV used
                    ' for its corners.
                    newBlock.create_block(mySolid.Name, blk.ID, px1, py1, pz1, px2, py2, pz2, blk.CutOut, "Global", "", blk.direction2D, blk.thickness, True)
                    If CopyBCs_ Then
                        CopyBlockAndSurfaceBCs(blk, newBlock)
                    End If
                    ' The fresh block's surfaces are mirrored once, after any BCs have been copied
                    ' from the source block.
                    newBlock.Mirror_Surfaces_Of_Block(newBlock, idirect)

                Next

            End If

        End Sub


        ''' <summary>
        ''' Works only on a solid whose thicknessDir is ThreeD; otherwise it does nothing.
        ''' </summary>
        Public Sub SwitchTo2D(ByVal localDir As Byte, ByVal shiftDir As Byte)

            If thicknessDir = Direction2DEnum.ThreeD Then

                ' A localDir of 3 means the thin axis is taken from SmallestDir; if SmallestDir is
                ' none of the six listed values, localDir stays 3 and no case below matches.
                If localDir = 3 Then
                    If SmallestDir = PlnDirEnum.Xneg OrElse SmallestDir = PlnDirEnum.Xpos Then
                        localDir = 0
                    ElseIf SmallestDir = PlnDirEnum.Yneg OrElse SmallestDir = PlnDirEnum.Ypos Then
                        localDir = 1
                    ElseIf SmallestDir = PlnDirEnum.Zneg OrElse SmallestDir = PlnDirEnum.Zpos Then
                        localDir = 2
                    End If
                End If

                ' localDir 0, 1 and 2 choose X, Y or Z, and shiftDir chooses the middle (0), the
                ' first (1) or the second (2) coordinate. For example, X1 = 2 and X2 = 6 with
                ' shiftDir 0 give v = 4.
                Select Case localDir
                    Case 0      'x dir = thin dir
                        ' Any shiftDir outside 0 to 2 leaves v at 0.0, so the chosen coordinate
                        ' becomes zero.
                        Dim v As Double = 0.0
                        Select Case shiftDir
                            Case 0 : v = (X2 + X1) * 0.5
                            Case 1 : v = X1
                            Case 2 : v = X2
                        End Select
                        ' Only the first coordinate of the chosen axis is assigned; X2 keeps its
                        ' value.
                        X1 = v
                    Case 1
                        Dim v As Double = 0.0
                        Select Case shiftDir
                            Case 0 : v = (Y2 + Y1) * 0.5
                            Case 1 : v = Y1
                            Case 2 : v = Y2
                        End Select

                        Y1 = v
                    Case 2
                        Dim v As Double = 0.0
                        Select Case shiftDir
                            Case 0 : v = (Z2 + Z1) * 0.5
                            Case 1 : v = Z1
                            Case 2 : v = Z2
                        End Select
                        Z1 = v

                End Select
            End If
        End Sub

    End Class

    <Serializable()> _
    Partial Public Class Enclosure
        Inherits Solid_Basic
        ''' <summary>
        ''' This is the wall thickness of the enclosure, stored after create_parameters has checked
        ''' it against the tolerance and the half extents.
        ''' </summary>
        Public EncThick As Double = 0.0
        'inherited X1,X2,Y1,Y2,Z1,Z2
        Public Sub create_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal dimType_ As String, ByRef X1_ As String, ByRef X2_ As String, ByRef Y1_ As String, ByRef Y2_ As String, ByRef Z1_ As String, ByRef Z2_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String, ByVal EncThick_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal Include_ As String, ByVal Priority_ As String, ByVal is2D_ As String)
            ' The numeric text is parsed with CDbl, which throws on text it cannot convert. The
            ' thickness check comes before any corner check and before any state is set.
            If CDbl(EncThick_) <= EMod.Tolerance Then Throw New Exception("Enclosure thickness must be greater than tolerance " & EMod.Tolerance)
            User.checkBiggerThanTolerance(CDbl(X1_), CDbl(X2_))
            User.checkBiggerThanTolerance(CDbl(Y1_), CDbl(Y2_))
            User.checkBiggerThanTolerance(CDbl(Z1_), CDbl(Z2_))
            Dim EncX1, EncX2, EncY1, EncY2, EncZ1, EncZ2, EncT As Double
            EncX1 = CDbl(X1_) : EncX2 = CDbl(X2_)
            EncY1 = CDbl(Y1_) : EncY2 = CDbl(Y2_)
            EncZ1 = CDbl(Z1_) : EncZ2 = CDbl(Z2_)
            EncT = CDbl(EncThick_)
            ' These checks use the absolute size on each axis, so the order in which the corners
            ' are given does not matter.
            If EncT >= Math.Abs(EncX2 - EncX1) / 2 Then Throw New Exception("Enclosure thickness must be less than half dX")
            If EncT >= Math.Abs(EncY2 - EncY1) / 2 Then Throw New Exception("Enclosure thickness must be less than half dY")
            If EncT >= Math.Abs(EncZ2 - EncZ1) / 2 Then Throw New Exception("Enclosure thickness must be less than half dZ")

            ' The helper receives the raw text of the first corner, and the corners are stored
            ' only after it has run.
            Create_solid_helper(Name_, Coord_, SolidMat_, PartName_, ColorName_, AsmName_, Include_, Hidden_, X1_, Y1_, Z1_, Overwrite_, Priority_, "", is2D_)

            ' dimType is converted with CByte, so text outside 0 to 255 throws at this point,
            ' after the helper has already run.
            dimType = CByte(dimType_)
            ' The parsed corners go through FixLeftRight before they are stored, so the stored
            ' X1..Z2 come from this call and not from the input order.
            User.FixLeftRight(EncX1, EncX2, EncY1, EncY2, EncZ1, EncZ2)
            X1 = EncX1 : X2 = EncX2 : Y1 = EncY1 : Y2 = EncY2 : Z1 = EncZ1 : Z2 = EncZ2

            ' The thickness is stored last, once all the checks above have passed.
            EncThick = EncT
        End Sub

    End Class
End Module
