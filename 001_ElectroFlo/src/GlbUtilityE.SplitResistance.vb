' Splits one named resistance in EMod.BCResistances into several new resistances, then deletes the
' original. The flags pick one of three ways to do it. With blnEach, each surface in res.TSurfaces
' gets its own resistance. Otherwise the surfaces whose BCList holds the resistance are collected
' per group (blnGroup) or per solid, by walking solids, blocks and their six faces; bytSol can
' then split each collection again by the global axis each face points along. Every new resistance
' copies DataSW, the DefVal function-table string, Include, Resist, Direction and ThermElecSW from
' the original, which is read until the last copy exists and only then deleted.
Option Explicit On
Imports System
Imports System.Collections.Generic
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbMaterial
Imports ElectroFlo.GlbGroup
Imports ElectroFlo.GlbBlk
Imports ElectroFlo.GlbModelE

Partial Friend Module GlbUtilityE
    Partial Public Class Utility

        'splitres(name, [each=true, group=false, sol=0])

        Public Sub splitres(ByVal Name_ As String, Optional ByVal blnEach As Boolean = True, Optional ByVal blnGroup As Boolean = False, Optional ByVal bytSol As Byte = 0)
            ' An unknown name skips all splitting and logging and goes straight to the exception
            ' at the bottom, so nothing is created or deleted.
            If EMod.BCResistances.ContainsKey(Name_) = True Then
                ' Paired with decMultiFuncLevel after the split, so every create_resistance and
                ' Delete call made here runs inside the raised level.
                User.incMultiFuncLevel()
                Dim res As BCResist.Resistance = EMod.BCResistances.Item(Name_)
                ' Only a resistance with PlaneSW = 0 is split. For any other value nothing is
                ' created or deleted, yet the command and the success message below are still
                ' printed.
                If res.PlaneSW = 0 Then
                    ' blnEach is tested first and defaults to True, so blnGroup only takes effect
                    ' when blnEach is passed as False. With both False the per-solid branch runs.
                    ' bytSol is ignored in this branch.
                    If blnEach = True Then
                        Dim surf As Surface
                        ' Walks the resistance's own surface list rather than the block geometry,
                        ' so every surface already attached becomes its own resistance, whatever
                        ' group or solid holds it.
                        For Each surf In res.TSurfaces
                            Dim res_each As New BCResist.Resistance()
                            ' The index is requested again for each new resistance, after the
                            ' previous one has been created. For a resistance named R1, every copy
                            ' is named R1_ followed by that index.
                            Dim bname As String = Name_ & "_" & User.getNextNameIndexDict(Name_ & "_", EMod.BCResistances)
                            ' The seven zero arguments are passed the same way in every
                            ' create_resistance call in this method. The surface list is this one
                            ' surface's ToString text, and the other values are read from the
                            ' original, which still exists at this point.
                            res_each.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, surf.ToString(), res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                        Next
                        ' Deleted only after the loop, because every iteration reads DataSW,
                        ' DefVal, Include, Resist, Direction and ThermElecSW from res.
                        res.Delete()
                    ElseIf blnGroup = True Then
                        ' Holds every surface already given to some group. A face reachable from
                        ' more than one group is kept only in the first group, in EMod.Groups
                        ' order, that reaches it. The list is also used afterwards to find the
                        ' stray surfaces.
                        Dim tmp_trisurfs As New List(Of Surface)
                        ' Keyed by group name, so two groups that share a name pool their surfaces
                        ' into one list. A list is only created when a surface is about to be
                        ' added, so no list in the dictionary is empty.
                        Dim dict_group_surfs As New Dictionary(Of String, List(Of Surface))
                        Dim grp As Group
                        ' Walks group, solid and block down to each face, so the split follows how
                        ' the geometry is grouped rather than the order of res.TSurfaces.
                        For Each grp In EMod.Groups
                            Dim sld As Solid
                            For Each sld In grp.Solids
                                For Each blk As Block In sld.Components.Values
                                    ' BSurfaces_array is read from index 1 to 6, one entry per
                                    ' block face.
                                    For i = 1 To 6
                                        Dim surf As Surface = blk.BSurfaces_array(i)
                                        ' Membership is tested from the surface side through
                                        ' BCList. The dedupe check comes first, so a face already
                                        ' claimed by an earlier group is skipped even if it
                                        ' carries the resistance.
                                        If tmp_trisurfs.Contains(surf) = False _
                AndAlso surf.BCList.Contains(res) = True Then
                                            Dim list_surfs As List(Of Surface)
                                            ' Get-or-create on the group's list: the first
                                            ' matching face of a group opens its entry, and later
                                            ' faces of that group are appended to the same list.
                                            If dict_group_surfs.ContainsKey(grp.Name) = True Then
                                                list_surfs = dict_group_surfs.Item(grp.Name)
                                            Else
                                                Dim alist_surfs As New List(Of Surface)
                                                dict_group_surfs.Add(grp.Name, alist_surfs)
                                                list_surfs = alist_surfs
                                            End If
                                            list_surfs.Add(surf)
                                            ' Recording the face here is what blocks any later
                                            ' group from taking it at the dedupe check above.
                                            tmp_trisurfs.Add(surf)
                                        End If
                                    Next
                                Next
                            Next
                        Next
                        ' Collects surfaces attached to the resistance that the group walk never
                        ' reached, for example a face whose solid belongs to no group. Only mode 0
                        ' below builds a resistance from them.
                        Dim badSurfs As New List(Of Surface)
                        For Each tsurf As Surface In res.TSurfaces
                            If tmp_trisurfs.Contains(tsurf) = False Then
                                badSurfs.Add(tsurf)
                            End If
                        Next

                        ' Mode 0 keeps each group whole: one new resistance per group holding all
                        ' of its faces. Two groups with three and two faces give two resistances
                        ' with three and two surfaces.
                        If bytSol = 0 Then
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                ' The surface argument is a space-separated list with a trailing
                                ' space. Faces a and b give "a b ".
                                Dim sg As String = ""
                                For Each groupsurf In groupsurfs
                                    sg = sg + groupsurf.ToString() + " "
                                Next
                                Dim res_each As New BCResist.Resistance()
                                Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                res_each.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, sg, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                            Next
                            ' The stray surfaces get one extra resistance of their own, so with
                            ' mode 0 no surface that carried the original is left out.
                            If badSurfs.Count > 0 Then
                                Dim sb As String = ""
                                For Each bsurf In badSurfs
                                    sb = sb + bsurf.ToString() + " "
                                Next

                                Dim res_each As New BCResist.Resistance()
                                Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                res_each.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, sb, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                            End If

                        ElseIf bytSol = 1 Then

                            ' Mode 1 makes up to three resistances per group, one per axis. Each
                            ' pass loops over all groups, so every group's X resistance is created
                            ' before any Y resistance, and the indices follow that order. A group
                            ' with faces facing X1, Y2 and Z1 ends up with three single-surface
                            ' resistances.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s22 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    ' X1 and X2 both count as the X axis, so opposite faces on the
                                    ' same axis share one resistance.
                                    If dir = SurfDirEnum.X1 OrElse dir = SurfDirEnum.X2 Then
                                        s22 = s22 + groupsurf.ToString() + " "
                                    End If
                                Next
                                ' A group with no face on this axis gets no resistance, which
                                ' keeps empty surface lists out of create_resistance.
                                If s22 <> "" Then
                                    Dim res_22 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_22.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s22, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Second pass of mode 1: the Y1 and Y2 faces of each group.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s11 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Y1 OrElse dir = SurfDirEnum.Y2 Then
                                        s11 = s11 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s11 <> "" Then
                                    Dim res_11 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_11.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s11, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Third pass of mode 1: the Z1 and Z2 faces. Together the three passes
                            ' cover every face whose direction is one of these six values.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s33 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Z1 OrElse dir = SurfDirEnum.Z2 Then
                                        s33 = s33 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s33 <> "" Then
                                    Dim res_33 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_33.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s33, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 2 Then

                            ' Mode 2 splits each group into its X faces and everything else. A
                            ' group with faces facing X1, Y2 and Z1 gives one resistance with the
                            ' X1 face and one with the Y2 and Z1 faces.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s22 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.X1 OrElse dir = SurfDirEnum.X2 Then
                                        s22 = s22 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s22 <> "" Then
                                    Dim res_22 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_22.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s22, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' The complement pass adds every face whose direction is neither X1
                            ' nor X2. A face with any other direction value lands here too, so no
                            ' face of the group is dropped.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s1133 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    ' The empty X case does nothing and Case Else collects the
                                    ' rest, which makes this pass the exact complement of the X
                                    ' pass above.
                                    Select Case dir
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Case Else
                                            s1133 = s1133 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s1133 <> "" Then
                                    Dim res_1133 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_1133.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s1133, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 3 Then

                            ' Mode 3 is the same two-way split as mode 2, with Y as the axis kept
                            ' apart.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s11 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Y1 OrElse dir = SurfDirEnum.Y2 Then
                                        s11 = s11 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s11 <> "" Then
                                    Dim res_11 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_11.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s11, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Collects everything that is not Y1 or Y2, so X and Z faces of a
                            ' group share one resistance.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s2233 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    Select Case dir
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Case Else
                                            s2233 = s2233 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s2233 <> "" Then
                                    Dim res_2233 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_2233.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s2233, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 4 Then

                            ' Mode 4 keeps the Z faces apart. Unlike the per-solid branch, these
                            ' names still use the plain underscore suffix.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s33 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Z1 OrElse dir = SurfDirEnum.Z2 Then
                                        s33 = s33 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s33 <> "" Then
                                    Dim res_33 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_33.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s33, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Everything that is not Z1 or Z2, so X and Y faces of each group end
                            ' up together.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s1122 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    Select Case dir
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Case Else
                                            s1122 = s1122 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s1122 <> "" Then
                                    Dim res_1122 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_1122.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s1122, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        End If
                        ' Runs for every bytSol value once the new resistances are built, so the
                        ' original is removed even when a mode makes no copies.
                        res.Delete()
                    Else
                        ' The per-solid branch is keyed by solid name. It keeps no record of faces
                        ' already taken and no list of stray surfaces, so only faces reached
                        ' through EMod.Solids are copied.
                        Dim dict_group_surfs As New Dictionary(Of String, List(Of Surface))
                        Dim sld As Solid
                        For Each sld In EMod.Solids
                            For Each blk As Block In sld.Components.Values
                                For i = 1 To 6
                                    Dim surf As Surface = blk.BSurfaces_array(i)
                                    ' Without the dedupe check of the group branch, the same face
                                    ' would be listed again each time the walk reaches it.
                                    If surf.BCList.Contains(res) = True Then
                                        Dim list_surfs As List(Of Surface)
                                        ' Same get-or-create pattern as the group branch, so every
                                        ' list in the dictionary holds at least one face.
                                        If dict_group_surfs.ContainsKey(sld.Name) = True Then
                                            list_surfs = dict_group_surfs.Item(sld.Name)
                                        Else
                                            Dim alist_surfs As New List(Of Surface)
                                            dict_group_surfs.Add(sld.Name, alist_surfs)
                                            list_surfs = alist_surfs
                                        End If
                                        list_surfs.Add(surf)
                                    End If
                                Next
                            Next
                        Next

                        ' Mode 0 here gives one resistance per solid holding all of that solid's
                        ' faces that carry the original.
                        If bytSol = 0 Then
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim sg As String = ""
                                For Each groupsurf In groupsurfs
                                    sg = sg + groupsurf.ToString() + " "
                                Next
                                ' Guards against an empty surface string before creating the
                                ' resistance.
                                If sg <> "" Then
                                    Dim res_each As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_each.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, sg, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 1 Then

                            ' Mode 1 per solid: the X, Y and Z passes run in that order across all
                            ' solids, giving up to three resistances for each solid.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s22 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.X1 OrElse dir = SurfDirEnum.X2 Then
                                        s22 = s22 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s22 <> "" Then
                                    Dim res_22 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_22.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s22, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Second pass: the Y1 and Y2 faces of each solid.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s11 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Y1 OrElse dir = SurfDirEnum.Y2 Then
                                        s11 = s11 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s11 <> "" Then
                                    Dim res_11 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_11.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s11, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Third pass: the Z1 and Z2 faces of each solid.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s33 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Z1 OrElse dir = SurfDirEnum.Z2 Then
                                        s33 = s33 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s33 <> "" Then
                                    Dim res_33 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_33.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s33, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 2 Then

                            ' Mode 2 per solid: X faces first, then one resistance per solid for
                            ' all of its other faces.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s22 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.X1 OrElse dir = SurfDirEnum.X2 Then
                                        s22 = s22 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s22 <> "" Then
                                    Dim res_22 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_22.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s22, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Every face of the solid not facing X1 or X2 goes into this
                            ' resistance.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s1133 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    Select Case dir
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Case Else
                                            s1133 = s1133 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s1133 <> "" Then
                                    Dim res_1133 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_1133.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s1133, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 3 Then

                            ' Mode 3 per solid: Y faces first, then one resistance per solid for
                            ' all of its other faces.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s11 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Y1 OrElse dir = SurfDirEnum.Y2 Then
                                        s11 = s11 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s11 <> "" Then
                                    Dim res_11 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_11.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s11, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Every face not facing Y1 or Y2, so the X and Z faces of a solid stay
                            ' together.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s2233 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    Select Case dir
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Case Else
                                            s2233 = s2233 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s2233 <> "" Then
                                    Dim res_2233 As New BCResist.Resistance()
                                    Dim bname As String = res.Name & "_" & User.getNextNameIndexDict(res.Name & "_", EMod.BCResistances)
                                    res_2233.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s2233, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        ElseIf bytSol = 4 Then

                            ' Mode 4 per solid puts the Z faces in a resistance of their own. Only
                            ' this mode adds an axis tag to the names.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s33 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    If dir = SurfDirEnum.Z1 OrElse dir = SurfDirEnum.Z2 Then
                                        s33 = s33 + groupsurf.ToString() + " "
                                    End If
                                Next
                                If s33 <> "" Then
                                    Dim res_33 As New BCResist.Resistance()
                                    ' The _Z_ prefix is passed to getNextNameIndexDict as well, so
                                    ' the index is requested for that prefix. For R1 the names
                                    ' start with R1_Z_.
                                    Dim bname As String = res.Name & "_Z_" & User.getNextNameIndexDict(res.Name & "_Z_", EMod.BCResistances)
                                    res_33.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s33, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                            ' Collects the faces not facing Z1 or Z2, so the X and Y faces of each
                            ' solid go into one resistance.
                            For Each groupsurfs As List(Of Surface) In dict_group_surfs.Values
                                Dim s1122 As String = ""
                                For Each groupsurf In groupsurfs
                                    Dim dir As SurfDirEnum = groupsurf.GetGlobalDirection
                                    Select Case dir
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Case Else
                                            s1122 = s1122 + groupsurf.ToString() + " "
                                    End Select
                                Next
                                If s1122 <> "" Then
                                    Dim res_1122 As New BCResist.Resistance()
                                    ' Tagged _XY_ for the same reason, giving names like R1_XY_
                                    ' followed by the index.
                                    Dim bname As String = res.Name & "_XY_" & User.getNextNameIndexDict(res.Name & "_XY_", EMod.BCResistances)
                                    res_1122.create_resistance(bname, 0, 0, 0, 0, 0, 0, 0, s1122, res.DataSW, res.getFunTabStr(res.DefVal), res.Include, res.Resist, res.Direction, res.ThermElecSW)
                                End If
                            Next

                        End If
                        ' Deleted only after both passes have copied the original's properties
                        ' into the new resistances.
                        res.Delete()
                    End If
                End If
                ' Reached on every path where the name exists, including the PlaneSW skip, so the
                ' level raised at the start is always lowered again before logging.
                User.decMultiFuncLevel()
                ' Booleans turn into True or False when concatenated. splitres("R1", False, True,
                ' 2) is logged as splitres(R1, False, True, 2).
                User.PrintCmd("splitres(" & Name_ & ", " & blnEach & ", " & blnGroup & ", " & bytSol & ")", True)
                ' Printed even when no split happened because PlaneSW was not zero.
                User.PrintComment("Split up Resistance < " & Name_ & " > successfully.", False)
            Else
                ' A missing name is reported as an exception. No level change, creation or
                ' deletion has happened by then.
                Throw New Exception("Resistance < " & Name_ & " > does not exist in this model")
            End If
        End Sub
    End Class
End Module
