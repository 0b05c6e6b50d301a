' Implements the scripted edit commands for solids: batch property changes, input validation,
' reordering of the solid list, recoloring, merging a solid's blocks, and creating cuboids. Solid
' order lives in the shared EMod.Solids list and is changed only through EMod's remove, add and
' insert calls, so the priority methods rearrange that one list in place. Batch commands wrap
' their nested calls in User.incMultiFuncLevel and decMultiFuncLevel and then log one combined
' command through User.PrintCmd. Cuboid creation first validates and stores its own fields, then
' builds its single block and redraws the model.
Imports System.Collections.Generic
Imports System.Drawing
Imports Microsoft.VisualBasic

Partial Friend Module GlbGeom

    Partial Public Class Solid
        Inherits GlbDefinition.EFlo_Object

#Region "Variables"

#Region "ablock"
#End Region
#End Region

#Region "modify"

        ''' <summary>
        ''' An empty string in any argument means leave that property unchanged, so callers pass
        ''' only what they want to edit. The fresh Solid instance only dispatches the per-property
        ''' modify calls, each of which works from NameStr. The nested calls run between
        ''' incMultiFuncLevel and decMultiFuncLevel, and one combined command is printed at the end.
        ''' </summary>
        Public Sub modify_multiple_solids(ByVal NameStr As String, ByVal Coord_ As String, ByVal xOri_ As String, ByVal yOri_ As String, ByVal zOri_ As String, ByVal xWid_ As String, ByVal yHgt_ As String, ByVal zDpt_ As String, ByVal matName_ As String, ByVal prtName_ As String, ByVal asmName_ As String, ByVal newName_ As String, ByVal colorName_ As String, ByVal Include_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String)
            Dim sol As Solid = New Solid

            User.incMultiFuncLevel()

            If Coord_ <> "" Then
                sol.modify_solids_coordframe(NameStr, Coord_)
            End If

            ' Origin and size go out as one call per group. Axes left empty stay empty strings, so
            ' the callee gets only the axes to change, for example ("", "5", "") to move Y alone.
            If xOri_ <> "" Or yOri_ <> "" Or zOri_ <> "" Then
                Dim xOri As String = ""
                Dim yOri As String = ""
                Dim zOri As String = ""
                If xOri_ <> "" Then
                    xOri = xOri_
                End If
                If yOri_ <> "" Then
                    yOri = yOri_
                End If
                If zOri_ <> "" Then
                    zOri = zOri_
                End If
                sol.modify_solids_origin(NameStr, xOri, yOri, zOri)
            End If

            If xWid_ <> "" Or yHgt_ <> "" Or zDpt_ <> "" Then
                Dim xWid As String = ""
                Dim yHgt As String = ""
                Dim zDpt As String = ""
                If xWid_ <> "" Then
                    xWid = xWid_
                End If
                If yHgt_ <> "" Then
                    yHgt = yHgt_
                End If
                If zDpt_ <> "" Then
                    zDpt = zDpt_
                End If
                sol.modify_solids_size(NameStr, xWid, yHgt, zDpt)
            End If

            If matName_ <> "" Then
                sol.modify_solids_material(NameStr, matName_)
            End If

            ' A part is addressed by its assembly and part name together, so both must be given;
            ' either one alone is ignored.
            If asmName_ <> "" And prtName_ <> "" Then
                sol.modify_solids_part(NameStr, prtName_, asmName_)
            End If

            If colorName_ <> "" Then
                sol.modify_solids_color(NameStr, colorName_)
            End If

            If Include_ <> "" Then
                sol.modify_solids_include(NameStr, Include_)
            End If

            If Hidden_ <> "" Then
                sol.modify_solids_hidden(NameStr, Hidden_)
            End If

            If Overwrite_ <> "" Then
                sol.modify_solids_overwrite(NameStr, Overwrite_)
            End If

            ' Renaming runs last because every earlier call still finds the solids by the old
            ' names in NameStr; renaming first would make those lookups use names that no longer
            ' match.
            If newName_ <> "" Then
                sol.modify_solids_names(NameStr, newName_)
            End If

            User.decMultiFuncLevel()
            User.PrintCmd("solid.modify_multiple_solids(" & NameStr & ", " & Coord_ & ", " & xOri_ & ", " & yOri_ & ", " & zOri_ & ", " & xWid_ & ", " & yHgt_ & ", " & zDpt_ & ", " & matName_ & ", " & prtName_ & ", " & asmName_ & ", " & newName_ & ", " & colorName_ & ", " & Include_ & ", " & Hidden_ & ", " & Overwrite_ & ")", True)
            User.PrintComment("Solids < " & NameStr & " > changed part successfully.", False)
        End Sub

#End Region

#Region "solid correction"


        'checks solid parameters
        Public Sub check_solid_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal mat_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal AsmName_ As String, ByVal Include_ As String, ByVal Hidden_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal Overwrite_ As String, ByVal Priority_ As String)
            ' Every check is gated by User.errorCheckName, and the input checks need
            ' User.errorCheckInput as well; with name checking off, nothing is validated. A
            ' duplicate name throws ArgumentException, while the other failures throw a plain
            ' Exception.
            If User.errorCheckName = True Then
                If EMod.Solid_Exists(Name_) Then Throw New ArgumentException("Name already exists")

                If User.errorCheckInput = True Then
                    If User.ObjectExistsInList(Coord_, EMod.CoordFrames) = False Then Throw New Exception("Invalid Coordinate Frame")
                    If mat_ = "" Then Throw New Exception("Invalid Material")

                    ' Only the first corner is checked here; each value must be non-empty and
                    ' numeric, or the message names the field, such as "Empty X1 value".
                    check_solid_coord(X1_, "X1")
                    check_solid_coord(Y1_, "Y1")
                    check_solid_coord(Z1_, "Z1")

                    Dim allErrors As Boolean = User.isSessionCall Or User.errorCheckAll

                End If
            End If
        End Sub


        ''' <summary>
        ''' Shared by the parameter checks: an empty value and a non-numeric value give different
        ''' messages, so the empty test must come first.
        ''' </summary>
        Public Sub check_solid_coord(ByVal x_ As String, ByVal name_ As String)
            If x_ = "" Then Throw New Exception("Empty " & name_ & " value")
            If IsNumeric(x_) = False Then Throw New Exception("Invalid " & name_ & " value")
        End Sub


        ''' <summary>
        ''' Checks only the form of the raw command strings before conversion, and the first failure
        ''' throws. IsNumeric returns False for an empty string, so a missing coordinate or dimType
        ''' fails here too.
        ''' </summary>
        Public Sub check_basic_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal dimType_ As String, ByVal X1_ As String, ByVal X2_ As String, ByVal Y1_ As String, ByVal Y2_ As String, ByVal Z1_ As String, ByVal Z2_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String)
            Dim errStr As String = "Invalid Parameter Value "

            If Name_ = "" Then Throw New Exception(errStr & "Name is empty")
            If Coord_ = "" Then Throw New Exception(errStr & "Coord Name is empty")

            If SolidMat_ = "" Then Throw New Exception(errStr & "SolidMat is empty")

            If IsNumeric(dimType_) = False Then Throw New Exception(errStr & "dimType =" & dimType_)

            If IsNumeric(X1_) = False Then Throw New Exception(errStr & "X1 =" & X1_)
            If IsNumeric(X2_) = False Then Throw New Exception(errStr & "X2 =" & X2_)
            If IsNumeric(Y1_) = False Then Throw New Exception(errStr & "Y1 =" & Y1_)
            If IsNumeric(Y2_) = False Then Throw New Exception(errStr & "Y2 =" & Y2_)
            If IsNumeric(Z1_) = False Then Throw New Exception(errStr & "Z1 =" & Z1_)
            If IsNumeric(Z2_) = False Then Throw New Exception(errStr & "Z2 =" & Z2_)

            ' Overwrite and Hidden must read "true" or "false" in any letter case, because they
            ' are parsed as booleans later; "1" or "yes" is rejected.
            If Overwrite_.ToLower <> "true" And Overwrite_.ToLower <> "false" Then Throw New Exception(errStr & "Overwrite")
            If Hidden_.ToLower <> "true" And Hidden_.ToLower <> "false" Then Throw New Exception(errStr & "Visible")
        End Sub
#End Region

#Region "priority"

        ''' <summary>
        ''' Moves the listed solids so they start at position Priority_ in EMod.Solids. TypeNameStr
        ''' holds entries such as "[Cuboid A][Cuboid B]". Trimming the final bracket and splitting
        ''' on "]" gives "[Cuboid A" and "[Cuboid B", and each entry is then stripped of "[" and
        ''' split on a space into type and name.
        ''' </summary>
        Public Sub set_priority(ByVal TypeNameStr As String, ByVal Priority_ As String)
            Dim names() As String = TypeNameStr.TrimEnd("]"c).Split("]"c)
            Dim idx As Integer = 0
            Dim toFirst As Boolean = False
            Dim toLast As Boolean = False
            Dim target As Solid = Nothing

            ' Priority 0 or below sends the solids to the front, and a value past the last index
            ' sends them to the end. Any other value picks the solid already at that index as the
            ' anchor they are inserted before. With 4 solids, "-1" goes to the front, "7" to the
            ' end, and "2" anchors on the third solid.
            If CDbl(Priority_) <= 0 Then
                toFirst = True
            ElseIf CDbl(Priority_) > EMod.Solids.Count - 1 Then
                toLast = True
            Else
                idx = CInt(Priority_)
                target = EMod.Solid_GetByIndex(CInt(Priority_))
            End If

            If toLast Then
                ' Walking forward while appending keeps the listed order at the end of the list.
                ' Entries whose type fails isSolidTypeName are skipped.
                For i As Integer = 0 To names.Length - 1
                    names(i) = names(i).TrimStart("["c)
                    Dim parts() As String = names(i).Split(" "c)
                    If isSolidTypeName(parts(0)) Then
                        Dim sol As Solid = EMod.Solid_GetByName(parts(1))
                        EMod.Solid_Remove(sol)
                        EMod.Solid_Add(sol)
                    End If
                Next
            Else
                ' Walking backward while inserting at the front, or before the solid placed last,
                ' keeps the listed order. Example: [A,B,C,D] with target C and names A then D gives
                ' [B,A,D,C].
                For i As Integer = names.Length - 1 To 0 Step -1
                    names(i) = names(i).TrimStart("["c)
                    Dim parts() As String = names(i).Split(" "c)
                    If isSolidTypeName(parts(0)) Then
                        Dim sol As Solid = EMod.Solid_GetByName(parts(1))
                        If toFirst Then
                            EMod.Solid_Remove(sol)
                            EMod.Solid_Insert(0, sol)
                        ElseIf sol IsNot target Then
                            EMod.Solid_Remove(sol)
                            idx = EMod.Solid_IndexOf(target)
                            EMod.Solid_Insert(idx, sol)
                            target = sol
                        End If
                    End If
                Next
            End If

            User.PrintCmd("solid.set_priority(" & TypeNameStr & ", " & Priority_ & ")", True)
            User.PrintComment("Solids " & TypeNameStr & " moved to priority starting at " & Priority_, False)
        End Sub


        ''' <summary>
        ''' Same entry parsing and anchor choice as set_priority, except that the anchor never
        ''' moves. Walking the names backward and inserting each one before the same anchor reverses
        ''' the listed order. Example: [A,B,C,D], priority 2 (anchor C), names A then D: D goes
        ''' before C to give [A,B,D,C], then A goes before C to give [B,D,A,C].
        ''' </summary>
        Public Sub reverse_priority(ByVal TypeNameStr As String, ByVal Priority_ As String)
            Dim names() As String = TypeNameStr.TrimEnd("]"c).Split("]"c)
            Dim idx As Integer = 0
            Dim toFirst As Boolean = False
            Dim toLast As Boolean = False
            Dim target As Solid = Nothing

            ' A negative priority is clamped to 0, so the first solid becomes the anchor, and the
            ' printed command shows the clamped value.
            If CDbl(Priority_) < 0 Then
                Priority_ = CStr(0)
            End If

            If CDbl(Priority_) > EMod.Solids.Count - 1 Then
                toLast = True
            Else
                idx = CInt(Priority_)
                target = EMod.Solid_GetByIndex(CInt(Priority_))
            End If

            If toLast Then
                ' At the end the loop also runs backward while appending, so the listed order is
                ' reversed there too: names A then D are appended as D, then A.
                For i As Integer = names.Length - 1 To 0 Step -1
                    names(i) = names(i).TrimStart("["c)
                    Dim parts() As String = names(i).Split(" "c)
                    If isSolidTypeName(parts(0)) Then
                        Dim sol As Solid = EMod.Solid_GetByName(parts(1))
                        EMod.Solid_Remove(sol)
                        EMod.Solid_Add(sol)
                    End If
                Next
            Else
                For i As Integer = names.Length - 1 To 0 Step -1
                    names(i) = names(i).TrimStart("["c)
                    Dim parts() As String = names(i).Split(" "c)
                    If isSolidTypeName(parts(0)) Then
                        Dim sol As Solid = EMod.Solid_GetByName(parts(1))
                        If toFirst Then
                            EMod.Solid_Remove(sol)
                            EMod.Solid_Insert(0, sol)
                        ElseIf sol IsNot target Then
                            EMod.Solid_Remove(sol)
                            idx = EMod.Solid_IndexOf(target)
                            EMod.Solid_Insert(idx, sol)
                        End If
                    End If
                Next
            End If

            User.PrintCmd("solid.reverse_priority(" & TypeNameStr & ", " & Priority_ & ")", True)
            User.PrintComment("Solids " & TypeNameStr & " reversed and moved to priority starting at " & Priority_, False)
        End Sub


        ''' <summary>
        ''' Reverses the whole list, then stably puts every solid with Overwrite set ahead of the
        ''' rest, each group keeping its reversed order. Example: [A(overwrite), B, C(overwrite)]
        ''' reverses to [C,B,A], which gives [C,A] followed by [B], so the result is [C,A,B]. It
        ''' prints no command.
        ''' </summary>
        Public Sub Reverse_Priority_All()
            Dim reversed As List(Of Solid) = New List(Of Solid)

            For i As Integer = EMod.Solids.Count - 1 To 0 Step -1
                reversed.Add(EMod.Solids(i))
            Next

            ' The reversed copy holds every reference while the shared list is cleared and
            ' refilled in the two passes below.
            EMod.Solids.Clear()

            For i As Integer = 0 To reversed.Count - 1
                If reversed(i).Overwrite Then
                    EMod.Solids.Add(reversed(i))
                End If
            Next

            For i As Integer = 0 To reversed.Count - 1
                If Not reversed(i).Overwrite Then
                    EMod.Solids.Add(reversed(i))
                End If
            Next
        End Sub

#End Region

#Region "colors"

        ''' <summary>
        ''' NameStr_ is a space-separated list of solid names. byWhat must match a ColorByEnum
        ''' member name exactly, or Enum.Parse throws before anything changes. Each solid takes the
        ''' color of its part's assembly, its part, or its material, converted to a color name
        ''' through User.getColorName.
        ''' </summary>
        Public Sub set_colors(ByVal NameStr_ As String, ByVal byWhat As String)
            If NameStr_ <> "" Then
                Dim names() As String = NameStr_.Split(" "c)
                Dim colorBy As formColor.ColorByEnum = CType([Enum].Parse(GetType(formColor.ColorByEnum), byWhat), formColor.ColorByEnum)

                ' Choosing Solid leaves every color as it is and prints no command.
                If colorBy <> formColor.ColorByEnum.Solid Then
                    User.incMultiFuncLevel()

                    For i As Integer = 0 To names.Length - 1
                        Dim sol As Solid = EMod.Solid_GetByName(names(i))
                        If colorBy = formColor.ColorByEnum.Assembly Then
                            sol.modify_solid_color(sol.Name, User.getColorName(sol.PartPtr.AssemblyPtr.Color()))
                        ElseIf colorBy = formColor.ColorByEnum.Part Then
                            sol.modify_solid_color(sol.Name, User.getColorName(sol.PartPtr.Color()))
                        ElseIf colorBy = formColor.ColorByEnum.Material Then
                            sol.modify_solid_color(sol.Name, User.getColorName(sol.mat().Color()))
                        End If
                    Next

                    User.decMultiFuncLevel()
                    User.PrintCmd("solid.set_colors(" & NameStr_ & ", " & byWhat & ")", True)
                    User.PrintComment("Solids < " & NameStr_ & " > changed colors.", False)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Each named solid takes the next color from GlbAssembly.NextAsmColor, one call per solid,
        ''' so solids listed together get successive colors. An empty name list does nothing and
        ''' prints nothing.
        ''' </summary>
        Public Sub set_random_colors(ByVal NameStr_ As String)
            If NameStr_ <> "" Then
                Dim names() As String = NameStr_.Split(" "c)

                User.incMultiFuncLevel()

                For i As Integer = 0 To names.Length - 1
                    EMod.Solid_GetByName(names(i)).SetColor(GlbAssembly.NextAsmColor)
                Next

                User.decMultiFuncLevel()
                User.PrintCmd("solid.set_random_colors(" & NameStr_ & ")", True)
                User.PrintComment("Solids < " & NameStr_ & " > changed colors.", False)
            End If
        End Sub

#End Region

#Region "merge"

        ''' <summary>
        ''' Searches the solid's blocks for the first ordered pair that can be joined into one box.
        ''' The pair must pass User.isAtLeastAsBigAsTolerance on both bounds of two axes, and one
        ''' block's face must meet the other's opposite face on the third axis. The direction tells
        ''' which side of blk1 holds blk2: Zneg means blk1.Z1 meets blk2.Z2, and Zpos means blk1.Z2
        ''' meets blk2.Z1.
        ''' </summary>
        Private Function FindBlocksToMerge(ByVal sol As Solid, ByRef blkMerge1 As GlbBlk.Block, ByRef blkMerge2 As GlbBlk.Block, ByRef dir As PlnDirEnum) As Boolean
            Try
                GC.Collect()

                ' Both loops run over the same collection, so each pair is tried in both orders.
                ' The first match returns at once, and because the caller changes the blocks, the
                ' search starts again from the beginning next time.
                For Each blk1 As GlbBlk.Block In sol.Components.Values
                    For Each blk2 As GlbBlk.Block In sol.Components.Values
                        If blk1 IsNot blk2 Then
                            If Not User.isAtLeastAsBigAsTolerance(blk1.X1, blk2.X1, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.X2, blk2.X2, 0) Then
                                If Not User.isAtLeastAsBigAsTolerance(blk1.Y1, blk2.Y1, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.Y2, blk2.Y2, 0) Then
                                    If Not User.isAtLeastAsBigAsTolerance(blk1.Z1, blk2.Z2, 0) Then
                                        dir = PlnDirEnum.Zneg
                                        blkMerge1 = blk1
                                        blkMerge2 = blk2
                                        Return True
                                    ElseIf Not User.isAtLeastAsBigAsTolerance(blk1.Z2, blk2.Z1, 0) Then
                                        dir = PlnDirEnum.Zpos
                                        blkMerge1 = blk1
                                        blkMerge2 = blk2
                                        Return True
                                    End If
                                ElseIf Not User.isAtLeastAsBigAsTolerance(blk1.Z1, blk2.Z1, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.Z2, blk2.Z2, 0) Then
                                    If Not User.isAtLeastAsBigAsTolerance(blk1.Y1, blk2.Y2, 0) Then
                                        dir = PlnDirEnum.Yneg
                                        blkMerge1 = blk1
                                        blkMerge2 = blk2
                                        Return True
                                    ElseIf Not User.isAtLeastAsBigAsTolerance(blk1.Y2, blk2.Y1, 0) Then
                                        dir = PlnDirEnum.Ypos
                                        blkMerge1 = blk1
                                        blkMerge2 = blk2
                                        Return True
                                    End If
                                End If
                            ElseIf Not User.isAtLeastAsBigAsTolerance(blk1.Y1, blk2.Y1, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.Y2, blk2.Y2, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.Z1, blk2.Z1, 0) AndAlso Not User.isAtLeastAsBigAsTolerance(blk1.Z2, blk2.Z2, 0) Then
                                If Not User.isAtLeastAsBigAsTolerance(blk1.X1, blk2.X2, 0) Then
                                    dir = PlnDirEnum.Xneg
                                    blkMerge1 = blk1
                                    blkMerge2 = blk2
                                    Return True
                                ElseIf Not User.isAtLeastAsBigAsTolerance(blk1.X2, blk2.X1, 0) Then
                                    dir = PlnDirEnum.Xpos
                                    blkMerge1 = blk1
                                    blkMerge2 = blk2
                                    Return True
                                End If
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
                ' A failure is printed and the function falls through to return False, which ends
                ' the merge loop in the caller.
                User.PrintErr(ex, False, "")
            End Try

            Return False
        End Function


        ''' <summary>
        ''' Repeats the pair search and one merge until no joinable pair is found. The block with
        ''' the larger volume is stretched over the other, and the other block is deleted.
        ''' </summary>
        Public Sub merge_solid_blocks(ByVal Name_ As String)
            Dim sol As Solid = EMod.Solid_GetByName(Name_)
            Dim found As Boolean = False

            Do
                found = False
                Dim blk1 As GlbBlk.Block = Nothing
                Dim blk2 As GlbBlk.Block = Nothing
                Dim dir As PlnDirEnum = PlnDirEnum.Xneg

                found = FindBlocksToMerge(sol, blk1, blk2, dir)

                If found AndAlso blk1 IsNot Nothing AndAlso blk2 IsNot Nothing Then
                    ' Example: blk1 spans X 0..1 and blk2 spans X 1..3 with matching Y and Z, so
                    ' the direction is Xpos. blk2 is larger, so blk2.X1 becomes 0, blk2 now spans
                    ' 0..3, and blk1 is deleted. When the volumes are equal, the else branch keeps
                    ' blk2.
                    If blk1.getVolume > blk2.getVolume Then
                        Select Case dir
                            Case PlnDirEnum.Xneg
                                blk1.X1 = blk2.X1
                            Case PlnDirEnum.Xpos
                                blk1.X2 = blk2.X2
                            Case PlnDirEnum.Yneg
                                blk1.Y1 = blk2.Y1
                            Case PlnDirEnum.Ypos
                                blk1.Y2 = blk2.Y2
                            Case PlnDirEnum.Zneg
                                blk1.Z1 = blk2.Z1
                            Case PlnDirEnum.Zpos
                                blk1.Z2 = blk2.Z2
                        End Select
                        blk2.Delete()
                    Else
                        ' These are the mirror cases of the branch above: blk2 takes blk1's far
                        ' bound, on the side opposite to where blk2 sits relative to blk1.
                        Select Case dir
                            Case PlnDirEnum.Xneg
                                blk2.X2 = blk1.X2
                            Case PlnDirEnum.Xpos
                                blk2.X1 = blk1.X1
                            Case PlnDirEnum.Yneg
                                blk2.Y2 = blk1.Y2
                            Case PlnDirEnum.Ypos
                                blk2.Y1 = blk1.Y1
                            Case PlnDirEnum.Zneg
                                blk2.Z2 = blk1.Z2
                            Case PlnDirEnum.Zpos
                                blk2.Z1 = blk1.Z1
                        End Select
                        blk1.Delete()
                    End If
                End If
            Loop While found

            User.PrintCmd("solid.merge_solid_blocks(" & Name_ & ")", True)
            User.PrintComment("Solid < " & Name_ & " > blocks merged.", False)
        End Sub

#End Region

        ''' <summary>
        ''' Lets lists and text output show a solid by its name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

#Region "Translations"

    <Serializable()>
    Public Class Solid_Basic
        Inherits Solid
        ''' <summary>
        ''' Casting the Boolean False to Byte gives 0, so new instances start as non-array.
        ''' </summary>
        Public dimType As Byte = False 'Specifies non-array (0), array-fixed (1), array-adaptive (2), array-particle(3)
        Public X2, Y2, Z2 As Double  'absolute coordinates
        ''' <summary>
        ''' Compares the raw strings, not numbers, so "1" against "1" throws but "1" against "1.0"
        ''' passes.
        ''' </summary>
        Public Sub check_basic_coords(ByVal X1_ As String, ByVal X2_ As String, ByVal Y1_ As String, ByVal Y2_ As String, ByVal Z1_ As String, ByVal Z2_ As String)
            If X1_ = X2_ Then
                Throw New Exception("X1 and X2 must be different values")
            End If

            If Y1_ = Y2_ Then
                Throw New Exception("Y1 and Y2 must be different values")
            End If

            If Z1_ = Z2_ Then
                Throw New Exception("Z1 and Z2 must be different values")
            End If
        End Sub
    End Class
#End Region

    <Serializable()>
    Partial Public Class Cuboid
        Inherits Solid_Basic

#Region "create"

        ''' <summary>
        ''' Thickness and its axis apply when the cuboid is created as 2D; both are stored before
        ''' any validation, so they are set even when a later check throws.
        ''' </summary>
        Public thickness2D As Double
        Public thicknessDir As Direction2DEnum


#Region "variables"

#End Region
#Region "correct"


        ''' <summary>
        ''' The coordinates are ByRef so that changes made by User.FixLeftRight reach the caller's
        ''' variables, which create_cuboid then uses for its block and its printed command.
        ''' </summary>
        Public Sub create_parameters(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal dimType_ As String, ByRef X1_ As String, ByRef X2_ As String, ByRef Y1_ As String, ByRef Y2_ As String, ByRef Z1_ As String, ByRef Z2_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String, ByVal Priority_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal Include_ As String, ByVal is2D_ As String, ByVal thickness_ As String, ByVal direction2d_ As String)
            thickness2D = CDbl(thickness_)
            thicknessDir = CType(direction2d_, Direction2DEnum)

            ' In 2D mode only the two axes in the plane must pass the size check, so the thickness
            ' axis may have zero extent. For example, with TwoDZ, Z1 = Z2 = 0 is accepted.
            If CBool(is2D_) Then
                Select Case thicknessDir
                    Case Direction2DEnum.TwoDX
                        User.checkBiggerThanTolerance(CDbl(Y1_), CDbl(Y2_))
                        User.checkBiggerThanTolerance(CDbl(Z1_), CDbl(Z2_))
                    Case Direction2DEnum.TwoDY
                        User.checkBiggerThanTolerance(CDbl(X1_), CDbl(X2_))
                        User.checkBiggerThanTolerance(CDbl(Z1_), CDbl(Z2_))
                    Case Direction2DEnum.TwoDZ
                        User.checkBiggerThanTolerance(CDbl(X1_), CDbl(X2_))
                        User.checkBiggerThanTolerance(CDbl(Y1_), CDbl(Y2_))
                End Select
            Else
                User.checkBiggerThanTolerance(CDbl(X1_), CDbl(X2_))
                User.checkBiggerThanTolerance(CDbl(Y1_), CDbl(Y2_))
                User.checkBiggerThanTolerance(CDbl(Z1_), CDbl(Z2_))
            End If

            User.FixLeftRight(X1_, X2_, Y1_, Y2_, Z1_, Z2_)

            ' The shared solid setup receives only the first corner. The far corner and dimType
            ' are stored after it returns, so they stay unset if the setup throws.
            Create_solid_helper(Name_, Coord_, SolidMat_, PartName_, ColorName_, AsmName_, Include_, Hidden_, X1_, Y1_, Z1_, Overwrite_, Priority_, "", CBool(is2D_))

            dimType = CByte(dimType_)
            X2 = CDbl(X2_)
            Y2 = CDbl(Y2_)
            Z2 = CDbl(Z2_)
        End Sub


        ''' <summary>
        ''' Validates and stores the solid, then builds its single block from the same corners,
        ''' direction and thickness, and redraws the geometry. Because create_parameters takes the
        ''' coordinates ByRef, this method's own copies of X1_ to Z2_ already hold any values
        ''' changed by FixLeftRight.
        ''' </summary>
        Public Sub create_cuboid(ByVal Name_ As String, ByVal Coord_ As String, ByVal SolidMat_ As String, ByVal dimType_ As String, ByVal X1_ As String, ByVal X2_ As String, ByVal Y1_ As String, ByVal Y2_ As String, ByVal Z1_ As String, ByVal Z2_ As String, ByVal Hidden_ As String, ByVal Overwrite_ As String, ByVal Priority_ As String, ByVal AsmName_ As String, ByVal PartName_ As String, ByVal ColorName_ As String, ByVal Include_ As String, ByVal is2D_ As String, ByVal thickness_ As String, ByVal direction2D_ As String)

            create_parameters(Name_, Coord_, SolidMat_, dimType_, X1_, X2_, Y1_, Y2_, Z1_, Z2_, Hidden_, Overwrite_, Priority_, AsmName_, PartName_, ColorName_, Include_, is2D_, thickness_, direction2D_)

            User.incMultiFuncLevel()

            Dim blk_ As GlbBlk.Block = New GlbBlk.Block
            ' The block gets the cuboid's name and coordinate frame, so block and solid share the
            ' corners passed to create_parameters.
            blk_.create_block(Name_, 0, X1_, Y1_, Z1_, X2_, Y2_, Z2_, "False", Coord_, "", direction2D_, thickness_, True)
            Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            User.decMultiFuncLevel()
            User.PrintCmd("cuboid.create_cuboid(" & Name_ & ", " & Coord_ & ", " & SolidMat_ & ", " & dimType_ & ", " & X1_ & ", " & X2_ & ", " & Y1_ & ", " & Y2_ & ", " & Z1_ & ", " & Z2_ & ", " & Hidden_ & ", " & Overwrite_ & ", " & Priority_ & ", " & AsmName_ & ", " & PartName_ & ", " & ColorName_ & ", " & Include_ & ", " & is2D_ & ", " & thickness_ & ", " & direction2D_ & ")", True)
            ' The success message reads the Name property rather than Name_, so it shows whatever
            ' name the setup stored.
            User.PrintComment("Cuboid < " & Name & " > created successfully.", False)
        End Sub
#End Region
#End Region

    End Class
End Module
