' Batch editing commands for solids in the model. Each public method takes a space-separated list
' of solid names, looks up or forwards each name, and applies one kind of change: origin, size,
' name, material, color, frame, part, visibility flags, list order, 2D/3D form or temperature.
' Every method brackets its loop between User.incMultiFuncLevel and User.decMultiFuncLevel. After
' the loop it echoes the equivalent command through User.PrintCmd and a status line through
' User.PrintComment, so nothing is recorded if the loop throws. Arguments arrive as strings and
' rely on implicit conversion under Option Strict Off.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Math
Imports System.Collections.Generic

Partial Module GlbGeom

Partial Class Solid
    Inherits GlbDefinition.EFlo_Object

    ''' <summary>
    ''' Applies up to three edits to the named solids, in a fixed order: origin coordinates, then
    ''' the tolerance of user-defined solids with a rebuild of their blocks, then renaming. An empty
    ''' argument leaves that property alone. Renaming comes last, so the earlier lookups by the old
    ''' names still succeed. The recorded command lists only the names, prefix and tolerance, not x,
    ''' y or z.
    ''' </summary>
    Public Sub modify_solids(ByVal NamesStr As String, Optional ByVal namePrefix As String = "", Optional ByVal transTol As String = "", Optional ByVal x As String = "", Optional ByVal y As String = "", Optional ByVal z As String = "", Optional ByVal xPos As String = "", Optional ByVal yPos As String = "", Optional ByVal zPos As String = "")
        User.incMultiFuncLevel()

        Dim delimitStr As Char() = " ".ToCharArray
        ' RemoveEmptyEntries makes repeated spaces harmless, so "a  b" gives two names. An empty
        ' NamesStr gives no names and every loop is skipped.
        Dim names() As String = NamesStr.Split(delimitStr, StringSplitOptions.RemoveEmptyEntries)

        'First re origin 
        Dim i As Integer
        For i = 0 To names.Length - 1
            ' The With block looks each solid up once and applies all three axes to that instance.
            With GlbModelE.EMod.Solid_GetByName(names(i))
                If xPos <> "" Then
                End If
                If x <> "" Then
                    ' The string is assigned as given, and any conversion to the property's type
                    ' happens implicitly.
                    .X1 = x
                End If

                If yPos <> "" Then
                End If
                If y <> "" Then
                    .Y1 = y
                End If

                If zPos <> "" Then
                End If
                If z <> "" Then
                    .Z1 = z
                End If
            End With
        Next

        'Second, modify the translational tolerance
        If transTol <> "" Then
            ' User-defined solids are gathered first so that every one has its blocks deleted
            ' before any is rebuilt. Other solid types ignore the tolerance.
            Dim userdef_solids As New List(Of Solid_UserDefined)
            For i = 0 To names.Length - 1
                Dim sol As Solid = GlbModelE.EMod.Solid_GetByName(names(i))
                If TypeOf sol Is Solid_UserDefined Then
                    Dim solUser As Solid_UserDefined = sol
                    userdef_solids.Add(solUser)
                    ' The tolerance is stored before the block rebuild further down, so the
                    ' rebuild works with the new value.
                    solUser.Tolerance = transTol
                End If
            Next

            'First delete all the blocks that exist
            For Each ud As Solid_UserDefined In userdef_solids
                ' Copying the blocks into a separate list keeps the deletion loop independent of
                ' any change that Delete makes to Components.
                Dim blocks As New List(Of GlbBlk.Block)
                For Each blk As GlbBlk.Block In ud.Components.Values
                    blocks.Add(blk)
                Next
                For i = blocks.Count - 1 To 0 Step -1
                    blocks(i).Delete()
                Next
            Next

            'Re set the userdef blcoks
            For Each ud As Solid_UserDefined In userdef_solids
                ' Blocks are regenerated only after every collected solid has been cleared.
                ud.set_userdef_blocks()
            Next
        End If

        If namePrefix <> "" Then
            'rename them
            Dim k As Integer
            k = 1

            'not sure that this is the best way to do it.
            User.checkValidName(namePrefix)
            ' Names are assigned as prefix_k with k counting from 1. For example, prefix "pcb" and
            ' names "a b" give pcb_1 and pcb_2 when neither exists.
            For i = 0 To names.Length - 1
                Try
                    modify_solid_name(names(i), namePrefix + "_" + CStr(k))
                Catch ex As ArgumentException
                    ' On an ArgumentException from the first attempt, k jumps to the index
                    ' returned by getNextNameIndexDict for this prefix and the rename is retried
                    ' once. A second failure is not caught and propagates to the caller.
                    k = User.getNextNameIndexDict(namePrefix + "_", GlbModelE.EMod.Solids_Dict)
                    modify_solid_name(names(i), namePrefix + "_" + CStr(k))
                End Try
                ' k advances from whatever value was last used, so names after a clash keep
                ' counting up from the recovered index.
                k += 1
            Next
        End If



        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids(" & NamesStr & ", " & namePrefix & ", " & transTol & ")", True)
        User.PrintComment("Solids < " & NamesStr & " > modified successfully.", False)

    End Sub
    ''' <summary>
    ''' Renames the named solids with the same prefix_index scheme and clash recovery as the
    ''' renaming step of modify_solids. The prefix is validated once before the loop.
    ''' </summary>
    Public Sub modify_solids_names(ByVal nameStr As String, ByVal namePrefix As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim names() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        'rename them
        Dim j, i As Integer
        i = 1

        'not sure that this is the best way to do it.
        User.checkValidName(namePrefix)
        For j = 0 To names.Length - 1
            Try
                ' With prefix "fin" and names "a b" and no clashes, a becomes fin_1 and b becomes
                ' fin_2.
                modify_solid_name(names(j), namePrefix + "_" + CStr(i))
            Catch ex As ArgumentException
                i = User.getNextNameIndexDict(namePrefix + "_", GlbModelE.EMod.Solids_Dict)
                modify_solid_name(names(j), namePrefix + "_" + CStr(i))
            End Try
            i += 1
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_names(" & nameStr & ", " & namePrefix & ")", True)
        User.PrintComment("Solids < " & nameStr & " > renamed successfully.", False)

    End Sub

    ''' <summary>
    ''' Moves each named solid so that its first corner lands on the given coordinates. An empty
    ''' coordinate keeps the current value on that axis.
    ''' </summary>
    Public Sub modify_solids_origin(ByVal nameStr As String, ByVal xOri_ As String, ByVal yOri_ As String, ByVal zOri_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim sol As Solid = GlbModelE.EMod.Solid_GetByName(Name(i))

            ' The targets are held as Single, so string inputs are converted here and carry Single
            ' precision into the deltas.
            Dim startX, startY, startZ As Single
            If xOri_ = "" Then
                startX = sol.X1
            Else
                startX = xOri_
            End If
            If yOri_ = "" Then
                startY = sol.Y1
            Else
                startY = yOri_
            End If
            If zOri_ = "" Then
                startZ = sol.Z1
            Else
                startZ = zOri_
            End If
            ' Only the offset is passed to move, so the whole solid is translated rather than just
            ' X1. Example: X1 = 2 and xOri_ = "5" gives an x delta of "3", while an empty xOri_
            ' gives "0". Offsets are applied in the solid's own coordinate frame.
            sol.move(sol, CStr(startX - sol.X1), CStr(startY - sol.Y1), CStr(startZ - sol.Z1), sol.Coord)

        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_origin(" & nameStr & ", " & xOri_ & ", " & yOri_ & ", " & zOri_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > origin modified successfully.", False)
    End Sub

    ''' <summary>
    ''' Resizes each named solid while keeping its first corner fixed. An empty size keeps the
    ''' current extent on that axis. Only Solid_Basic shapes are measured, and only Cuboid and
    ''' Enclosure are rebuilt, so other solids pass through unchanged.
    ''' </summary>
    Public Sub modify_solids_size(ByVal nameStr As String, ByVal xWid_ As String, ByVal yHgt_ As String, ByVal zDpt_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim shp As GlbGeom.Solid
        Dim i As Integer
        For i = 0 To Name.Length - 1
            shp = GlbModelE.EMod.Solid_GetByName(Name(i))

            Dim boxWidth, boxHeight, boxDepth As Single
            If TypeOf shp Is Solid_Basic Then
                If xWid_ = "" Then
                    ' The default width is X2 minus X1, with X2 converted to Double first.
                    ' Example: X1 = 1 and X2 = 4 gives a width of 3, so X2 stays 4. Passing "10"
                    ' instead moves X2 to 11.
                    boxWidth = CDbl(DirectCast(shp, Solid_Basic).X2) - shp.X1
                Else
                    boxWidth = xWid_
                End If
                If yHgt_ = "" Then
                    boxHeight = CDbl(DirectCast(shp, Solid_Basic).Y2) - shp.Y1
                Else
                    boxHeight = yHgt_
                End If
                If zDpt_ = "" Then
                    boxDepth = CDbl(DirectCast(shp, Solid_Basic).Z2) - shp.Z1
                Else
                    boxDepth = zDpt_
                End If
                If TypeOf shp Is Cuboid Then
                    Dim cuboidShape As Cuboid = DirectCast(shp, Cuboid)
                    ' The current thickness direction and 2D thickness are passed back unchanged,
                    ' so only the extents change.
                    cuboidShape.modify_cuboid_coords(shp.Name,
                                             CStr(shp.X1), CStr(shp.X1 + boxWidth),
                                             CStr(shp.Y1), CStr(shp.Y1 + boxHeight),
                                             CStr(shp.Z1), CStr(shp.Z1 + boxDepth),
                                             CStr(cuboidShape.thicknessDir),
                                             CStr(cuboidShape.thickness2D))
                ElseIf TypeOf shp Is Enclosure Then
                    Dim enc As Enclosure = DirectCast(shp, Enclosure)
                    ' The enclosure's wall thickness and 2D flag are passed back as they are, so
                    ' only the box extents change.
                    enc.modify_enclosure_coords(enc.Name,
                                             CStr(shp.X1), CStr(shp.X1 + boxWidth),
                                             CStr(shp.Y1), CStr(shp.Y1 + boxHeight),
                                             CStr(shp.Z1), CStr(shp.Z1 + boxDepth),
                                             CStr(enc.EncThick), CStr(enc.is2D))
                End If
            End If
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_size(" & nameStr & ", " & xWid_ & ", " & yHgt_ & ", " & zDpt_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > size modified successfully.", False)

    End Sub
    ''' <summary>
    ''' Each name is forwarded to modify_solid_material. The new Solid instance only serves to make
    ''' that call, and the per-solid method receives the name rather than a looked-up object.
    ''' </summary>
    Public Sub modify_solids_material(ByVal nameStr As String, ByVal matName_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_material(Name(i), matName_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_material(" & nameStr & ", " & matName_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed material successfully.", False)
    End Sub
    ''' <summary>
    ''' Forwards each name and the color string to modify_solid_color, one solid at a time, in the
    ''' same way as the material change.
    ''' </summary>
    Public Sub modify_solids_color(ByVal nameStr As String, ByVal colorName_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_color(Name(i), colorName_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_color(" & nameStr & ", " & colorName_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed color successfully.", False)
    End Sub
    ''' <summary>
    ''' Forwards each name to modify_solid_coordframe with the frame name. The solid's position is
    ''' not recomputed here.
    ''' </summary>
    Public Sub modify_solids_coordframe(ByVal nameStr As String, ByVal Coord_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_coordframe(Name(i), Coord_, False)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_coordframe(" & nameStr & ", " & Coord_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed coord frame successfully.", False)
    End Sub
    ''' <summary>
    ''' Reassigns each named solid to the given part and assembly through modify_solid_part, one
    ''' name at a time.
    ''' </summary>
    Public Sub modify_solids_part(ByVal nameStr As String, ByVal prtName_ As String, ByVal asmName_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_part(Name(i), prtName_, asmName_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_part(" & nameStr & ", " & prtName_ & ", " & asmName_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed part successfully.", False)
    End Sub
    ''' <summary>
    ''' Sets the hidden state of each named solid through modify_solid_hidden. The string is passed
    ''' through without conversion here.
    ''' </summary>
    Public Sub modify_solids_hidden(ByVal nameStr As String, ByVal hidden_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_hidden(Name(i), hidden_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_hidden(" & nameStr & ", " & hidden_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > hidden/unhidden successfully.", False)
    End Sub
    ''' <summary>
    ''' Sets the include state of each named solid through modify_solid_include, one name at a time.
    ''' </summary>
    Public Sub modify_solids_include(ByVal nameStr As String, ByVal include_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_include(Name(i), include_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_include(" & nameStr & ", " & include_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > included/unincluded successfully.", False)
    End Sub
    ''' <summary>
    ''' Changes the overwrite flag, which also fixes the solid's position in the model's solid list.
    ''' True moves the solid to index 0 and False moves it to the end. CBool accepts "True", "False"
    ''' or numeric strings, with "0" meaning False, and throws on anything else.
    ''' </summary>
    Public Sub modify_solids_overwrite(ByVal nameStr As String, ByVal overwrite_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim shp As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(Name(i))
            ' Solids that already have the requested value are left where they are, so repeating
            ' the command does not reorder the list.
            If shp.Overwrite = CBool(overwrite_) Then
                'do nothing
            Else
                shp.Overwrite = CBool(overwrite_)
                If CBool(overwrite_) = True Then
                    ' Removing before inserting keeps the solid in the list exactly once.
                    GlbModelE.EMod.Solid_Remove(shp)
                    GlbModelE.EMod.Solid_Insert(0, shp)
                Else
                    GlbModelE.EMod.Solid_Remove(shp)
                    GlbModelE.EMod.Solid_Add(shp)
                End If
            End If
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_overwrite(" & nameStr & ", " & overwrite_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > overwrite flag changed successfully.", False)
    End Sub
    ''' <summary>
    ''' Transparency is set on every block of each solid. The string is converted once before the
    ''' loop, so a bad value throws before any block changes.
    ''' </summary>
    Public Sub modify_solids_transparent(ByVal nameStr As String, ByVal transparent_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        Dim trans As Boolean = CBool(transparent_)
        For i = 0 To Name.Length - 1
            Dim shp As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(Name(i))

            For Each blk As GlbBlk.Block In shp.Components.Values
                blk.transparent = trans
            Next
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_transparent(" & nameStr & ", " & transparent_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > transparency changed successfully.", False)
    End Sub
    ''' <summary>
    ''' Sets the wireframe flag on every block of each named solid. As with transparency, the flag
    ''' is converted once before the loop.
    ''' </summary>
    Public Sub modify_solids_wireframe(ByVal nameStr As String, ByVal wireframe_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        Dim trans As Boolean = CBool(wireframe_)
        For i = 0 To Name.Length - 1
            Dim shp As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(Name(i))

            For Each blk As GlbBlk.Block In shp.Components.Values
                blk.wireframe = trans
            Next
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_wireframe(" & nameStr & ", " & wireframe_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > transparency changed successfully.", False)
    End Sub
    ''' <summary>
    ''' Converts the named solids from 2D back to 3D. CByte runs before the level is incremented, so
    ''' a bad shift direction throws before any bookkeeping or change. Enclosures are rebuilt from
    ''' their current extents with the 2D flag "False". Other solids hand the shift direction to
    ''' each of their blocks.
    ''' </summary>
    Public Sub modify_solids_2d_to_3d(ByVal nameStr As String, ByVal shiftDirection As String)
        Dim shiftDir As Byte = CByte(shiftDirection)

        User.incMultiFuncLevel()
        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)

        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim shp As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(Name(i))

            If TypeOf shp Is Enclosure Then
                Dim encShape As Enclosure = DirectCast(shp, Enclosure)

                encShape.modify_enclosure_coords(encShape.Name,
                                        encShape.X1, encShape.X2, encShape.Y1, encShape.Y2,
                                        encShape.Z1, encShape.Z2, encShape.EncThick, "False")
            Else
                For Each blk As GlbBlk.Block In shp.Components.Values
                    blk.SwitchTo3D_NOT_WORKING_YET(shiftDir)
                Next
            End If
            ' is2D is cleared for every solid handled, whatever its type.
            shp.is2D = 0

            If TypeOf shp Is Cuboid Then
                'reset the 2D to 3d
                Dim cuboidShape As Cuboid = DirectCast(shp, Cuboid)
                ' Cuboids also get their thickness direction reset to ThreeD, so a later size
                ' change does not pass the old 2D direction back in.
                cuboidShape.thicknessDir = Direction2DEnum.ThreeD
            End If
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_2d_to_3d(" & nameStr & ", " & shiftDirection & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed to 3d.", False)
    End Sub
    ''' <summary>
    ''' Flattens the named solids to 2D. Both directions are converted to Byte before anything
    ''' changes. Enclosures ignore the caller's directions and choose one per wall. Other solids use
    ''' the given thickness direction, or derive it from their thinnest axis when it is 4.
    ''' </summary>
    Public Sub modify_solids_3d_to_2d(ByVal nameStr As String, ByVal thickDirection As String, ByVal shiftDirection As String)
        Dim thickDir As Byte = CByte(thickDirection)
        Dim shiftDir As Byte = CByte(shiftDirection)

        User.incMultiFuncLevel()
        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)

        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim shp As GlbGeom.Solid = GlbModelE.EMod.Solid_GetByName(Name(i))

            'check to see if it's an open solid
            Dim Thick2Dir As Byte = thickDir
            If TypeOf shp Is Enclosure Then
                Dim encShape As Enclosure = DirectCast(shp, Enclosure)
                Dim centerX, centerY, centerZ As Double
                encShape.getSolidCenterLocation(encShape, centerX, centerY, centerZ)

                ' Each wall block is tested along its thinnest axis against the enclosure centre.
                ' A wall beyond the centre gets shift 2 and the axis index (0 = X, 1 = Y, 2 = Z)
                ' as its thickness direction. Other walls keep shift 1 and thickness 3. Example:
                ' with centre x = 5, an X wall with X2 = 10 gets SwitchTo2D(0, 2), while one with
                ' X2 = 1 gets SwitchTo2D(3, 1).
                For Each encBlk As GlbBlk.Block In encShape.Components.Values
                    Dim shiftDir2 As Byte = 1
                    Dim thicknessDir2 As Byte = 3
                    Select Case encBlk.SmallestDir
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            If encBlk.X2 > centerX Then
                                shiftDir2 = 2
                                thicknessDir2 = 0
                            End If
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            If encBlk.Y2 > centerY Then
                                shiftDir2 = 2
                                thicknessDir2 = 1
                            End If
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            If encBlk.Z2 > centerZ Then
                                shiftDir2 = 2
                                thicknessDir2 = 2
                            End If
                    End Select

                    encBlk.SwitchTo2D(thicknessDir2, shiftDir2)
                Next

                GlbDefinition.User.PrintWarn("Enclosure 3D to 2D not implemented yet.")
            Else


                ' A thickness direction of 4 selects the solid's thinnest axis. Example: a
                ' SmallestDir of Yneg or Ypos gives 1. Any other value is used as given.
                If thickDir = 4 Then
                    Select Case shp.SmallestDir
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            Thick2Dir = 0
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            Thick2Dir = 1
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            Thick2Dir = 2
                    End Select
                End If

                For Each blk As GlbBlk.Block In shp.Components.Values
                    blk.SwitchTo2D(Thick2Dir, shiftDir)
                Next
            End If
            ' is2D is set for every solid handled, including enclosures.
            shp.is2D = 1

            If TypeOf shp Is Cuboid Then
                'reset the 3D to 2d
                Dim cuboid_ As Cuboid = DirectCast(shp, Cuboid)
                ' For a cuboid with at least one block, the cuboid itself is also switched. Its
                ' thicknessDir and thickness2D are then copied from its first block, read after
                ' that switch. A cuboid with no blocks keeps its previous values.
                If cuboid_.Components.Count > 0 Then
                    Dim tmpblk As GlbBlk.Block = Nothing
                    For Each blk As GlbBlk.Block In cuboid_.Components.Values
                        tmpblk = blk
                        Exit For
                    Next
                    cuboid_.SwitchTo2D(Thick2Dir, shiftDir)
                    cuboid_.thicknessDir = tmpblk.direction2D
                    cuboid_.thickness2D = tmpblk.thickness
                End If
            End If
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_3d_to_2d(" & nameStr & ", " & thickDirection & ", " & shiftDirection & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed to 2d.", False)
    End Sub

    ''' <summary>
    ''' Sets the initial temperature of each named solid through modify_solid_temperature, passing
    ''' the temperature string unchanged.
    ''' </summary>
    Public Sub modify_solids_temperature(ByVal nameStr As String, ByVal tempStr_ As String)
        User.incMultiFuncLevel()

        Dim delimit As Char() = " ".ToCharArray
        Dim Name() As String = nameStr.Split(delimit, StringSplitOptions.RemoveEmptyEntries)
        Dim i As Integer
        For i = 0 To Name.Length - 1
            Dim anySolid As New GlbGeom.Solid  'potentially any solid shape
            anySolid.modify_solid_temperature(Name(i), tempStr_)
        Next

        User.decMultiFuncLevel()
        User.PrintCmd("solid.modify_solids_temperature(" & nameStr & ", " & tempStr_ & ")", True)
        User.PrintComment("Solids < " & nameStr & " > changed initial temperature successfully.", False)

    End Sub
End Class

End Module
