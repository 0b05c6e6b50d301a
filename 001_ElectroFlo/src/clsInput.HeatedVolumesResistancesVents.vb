' Turns the model's included heated volumes, resistances and vents into input records, and drops
' electrical links that are not in use. Boxes taken from 3D blocks, planes or surfaces go into one
' set of lists (lstHeatedVolumes, lstResistances, lstVents). Anything on a 2D block or surface
' goes into a parallel "2D" list that carries an element list instead of coordinates. Each 2D
' record appends its element list to the shared eltGroups and keeps the new count as its 1-based
' group number, so the order of calls and of iteration decides the group numbers. None of these
' methods clears the lists it appends to.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Partial Module GlbModel

    Partial Public Class clsInput

        ''' <summary>
        ''' Builds one record per heated region for each included heated volume, with a heat value
        ''' therm already in SI units. A planar source gives one box. For blocks or solids there is
        ''' one record per 3D block or per non-empty 2D block. How therm is found depends on
        ''' TotVolSW and blnDistribute: a per-volume value is shared by all blocks, heat is spread
        ''' over the total volume, or each block or solid gets the whole heat over its own volume.
        ''' </summary>
        Public Sub CreateInpHeatedVolumes()
            Dim xmax As Single, xmin As Single, ymax As Single, ymin As Single
            Dim zmax As Single, zmin As Single, therm As Single
            Dim j As Integer
            Dim InpHVol As inpHeatedVolume

            For Each hv As BCHeatedVolume.HeatedVolume In CMod.BCHeatedVolumes.Values
                If hv.Include Then
                    ' j counts the functions plus tables attached to the source and is passed
                    ' unchanged to every record made for this source; with constant data it stays
                    ' 0.
                    j = 0
                    ' therm starts at 0 for each source, so a distributed source whose total
                    ' volume is not positive ends up with records of zero heat.
                    therm = 0
                    If hv.DataSW = 0 Then                      'Constant data
                        j = 0
                    Else                                         'Different data
                        ' For example, 2 functions and 1 table give j = 3.
                        j = j + hv.Functs.Count
                        j = j + hv.Tables.Count
                    End If
                    'If planar
                    If hv.PlaneSW = 1 Then
                        ' A planar source uses its own corner coordinates, so no blocks or solids
                        ' are looked at.
                        xmin = hv.X1 : xmax = hv.X2 : ymin = hv.Y1 : ymax = hv.Y2 : zmin = hv.Z1 : zmax = hv.Z2
                        ' The box volume and the record below both use the bounds as they stand
                        ' after this rounding and unit change.
                        CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                        If hv.TotVolSW = 0 Then                       'If want to calculate total volume
                            ' Heat over the box volume of the converted bounds. For example, heat
                            ' 60 on a 2 x 3 x 5 box gives therm = 2.
                            therm = hv.Heat / ((xmax - xmin) * (ymax - ymin) * (zmax - zmin))
                        Else
                            therm = hv.Heat                      'Total volume
                            ' Here Heat is taken as a per-volume value, so it is divided by the
                            ' cube of the length conversion factor. A factor of 0.1, for instance,
                            ' divides by 0.001.
                            Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                            ConvMult *= CMod.LengthUnit.ConversionMult
                            therm = therm / ConvMult
                        End If
                        'Convert to metric
                        User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)

                        ' One box record per planar source, with this source's j.
                        InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                        lstHeatedVolumes.Add(InpHVol)
                    Else
                        'If this is a volume heat source defined on blocks
                        If hv.blnBlocks Then
                            ' Per-volume heat on blocks: therm is worked out once, before the
                            ' loop, and the same value goes to every included block.
                            If hv.TotVolSW = 1 Then
                                therm = hv.Heat
                                Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                                ConvMult *= CMod.LengthUnit.ConversionMult
                                therm = therm / ConvMult
                                'Convert to metric
                                User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)

                                For Each bk As GlbBlk.Block In hv.Blocks
                                    If bk.Solid.Include Then
                                        ' 3D blocks become coordinate boxes; any other direction2D
                                        ' value is handled through the 2D element lists of
                                        ' solid2Dinfo.
                                        Select Case bk.direction2D
                                            Case GlbGeom.Direction2DEnum.ThreeD
                                                xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                lstHeatedVolumes.Add(InpHVol)
                                            Case Else
                                                Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                ' A 2D block with no elements only gets a warning,
                                                ' and Exit Select skips it, so no record or element
                                                ' group is made for it.
                                                If elts.Count = 0 Then
                                                    User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                    Exit Select
                                                End If
                                                ' The group number is the 1-based position of the
                                                ' list just added: if eltGroups held 4 lists, this
                                                ' one is group 5.
                                                eltGroups.Add(elts)
                                                Dim eltGroupNum As Integer = eltGroups.Count
                                                Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                lstHeatedVolumes2D.Add(InpHVol2D)
                                        End Select
                                    End If
                                Next bk
                            Else
                                ' Without distribution each block gets the whole of hv.Heat over
                                ' its own volume. With heat 100 on blocks of volume 2 and 5, therm
                                ' is 50 and 20, so each block carries 100 in total.
                                If hv.blnDistribute = False Then
                                    For Each bk As GlbBlk.Block In hv.Blocks
                                        If bk.Solid.Include Then
                                            Select Case bk.direction2D
                                                Case GlbGeom.Direction2DEnum.ThreeD
                                                    xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                    CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                    ' Worked out from the converted bounds of this block
                                                    ' alone, so therm differs from block to block.
                                                    therm = hv.Heat / ((xmax - xmin) * (ymax - ymin) * (zmax - zmin))
                                                    'Convert to metric
                                                    User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                                    InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                    lstHeatedVolumes.Add(InpHVol)
                                                Case Else
                                                    Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                    If elts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                        Exit Select
                                                    End If
                                                    eltGroups.Add(elts)
                                                    Dim eltGroupNum As Integer = eltGroups.Count
                                                    ' The element volume of a 2D block is scaled by
                                                    ' UnitChange cubed, the same change that
                                                    ' RoundAndChangeUnit applies to coordinates, before
                                                    ' hv.Heat is divided by it.
                                                    Dim Tot_Blk_Vol As Double = solid2Dinfo.GetTotalVolumeOfElts(elts, bk)
                                                    Tot_Blk_Vol = Tot_Blk_Vol * CMod.UnitChange * CMod.UnitChange * CMod.UnitChange
                                                    therm = hv.Heat / Tot_Blk_Vol
                                                    'Convert to metric
                                                    User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                                    Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                    lstHeatedVolumes2D.Add(InpHVol2D)
                                            End Select
                                        End If
                                    Next bk
                                Else
                                    ' With distribution, hv.Heat is shared across all included
                                    ' blocks, so their combined volume must be known before any
                                    ' record is made. Heat 100 on volumes 2 and 3 gives therm 20
                                    ' everywhere, carrying 40 and 60.
                                    Dim Tot_Vol As Double = 0
                                    For Each bk As GlbBlk.Block In hv.Blocks
                                        If bk.Solid.Include Then
                                            Select Case bk.direction2D
                                                Case GlbGeom.Direction2DEnum.ThreeD
                                                    ' Volumes are summed in unconverted units; the unit
                                                    ' change is applied once to the quotient below
                                                    ' through ConvMult cubed.
                                                    Tot_Vol += bk.getVolume
                                                Case Else
                                                    Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                    ' Here a 2D block with no elements is not skipped;
                                                    ' its volume is simply added to the total.
                                                    Dim Tot_Blk_Vol As Double = solid2Dinfo.GetTotalVolumeOfElts(elts, bk)
                                                    Tot_Vol += Tot_Blk_Vol
                                            End Select
                                        End If
                                    Next bk

                                    ' If no included block adds volume, therm keeps the 0 set at
                                    ' the start of this source.
                                    If Tot_Vol - 0 > 0 Then
                                        therm = hv.Heat / Tot_Vol
                                        Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                                        ConvMult *= CMod.LengthUnit.ConversionMult
                                        therm = therm / ConvMult
                                        'Convert to metric
                                        User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                    End If
                                    ' Second pass: every included block gets a record with the
                                    ' single therm found above.
                                    For Each bk As GlbBlk.Block In hv.Blocks
                                        If bk.Solid.Include Then
                                            Select Case bk.direction2D
                                                Case GlbGeom.Direction2DEnum.ThreeD
                                                    xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                    CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                    InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                    lstHeatedVolumes.Add(InpHVol)
                                                Case Else
                                                    Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                    If elts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                        Exit Select
                                                    End If
                                                    eltGroups.Add(elts)
                                                    Dim eltGroupNum As Integer = eltGroups.Count
                                                    Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                    lstHeatedVolumes2D.Add(InpHVol2D)
                                            End Select
                                        End If
                                    Next bk
                                End If
                            End If

                        Else
                            'Heat source is defined on solids
                            If hv.TotVolSW = 1 Then	'Total heat is defined
                                ' Per-volume heat on solids: one therm, found before the loop,
                                ' goes to the blocks of every included solid.
                                therm = hv.Heat
                                Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                                ConvMult *= CMod.LengthUnit.ConversionMult
                                therm = therm / ConvMult
                                'Convert to metric
                                User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                For Each sld As GlbGeom.Solid In hv.Solids
                                    If sld.Include Then
                                        ' Blocks are reached through their solid, so inclusion is
                                        ' checked on the solid (sld.Include) rather than per block
                                        ' as in the block branches.
                                        For Each bk As GlbBlk.Block In sld.Components.Values
                                            Select Case bk.direction2D
                                                Case GlbGeom.Direction2DEnum.ThreeD
                                                    xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                    CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                    InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                    lstHeatedVolumes.Add(InpHVol)
                                                Case Else
                                                    Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                    If elts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                        Exit Select
                                                    End If
                                                    eltGroups.Add(elts)
                                                    Dim eltGroupNum As Integer = eltGroups.Count
                                                    Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                    lstHeatedVolumes2D.Add(InpHVol2D)
                                            End Select
                                        Next bk
                                    End If
                                Next sld
                            Else
                                ' Without distribution each solid gets the whole of hv.Heat spread
                                ' over its own blocks. The solid's total volume is summed first,
                                ' then its blocks get records.
                                If hv.blnDistribute = False Then
                                    For Each sld As GlbGeom.Solid In hv.Solids
                                        If sld.Include Then
                                            'Need to know total volume of solid before we loop for all blocks
                                            'inside the solid
                                            Dim Tot_Sol_Vol As Double = 0
                                            For Each bk As GlbBlk.Block In sld.Components.Values
                                                Select Case bk.direction2D
                                                    Case GlbGeom.Direction2DEnum.ThreeD
                                                        Tot_Sol_Vol += bk.getVolume
                                                    Case Else
                                                        Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                        Dim Tot_Blk_Vol As Double = solid2Dinfo.GetTotalVolumeOfElts(elts, bk)
                                                        Tot_Sol_Vol += Tot_Blk_Vol
                                                End Select
                                            Next bk
                                            ' therm is reset for each solid so that a solid
                                            ' without positive volume gets 0 rather than the
                                            ' previous solid's value.
                                            therm = 0
                                            If Tot_Sol_Vol > 0 Then
                                                ' Heat over the solid's volume in unconverted units,
                                                ' then divided by the cube of the length factor and
                                                ' turned into SI, as in the distributed block case.
                                                therm = hv.Heat / Tot_Sol_Vol
                                                Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                                                ConvMult *= CMod.LengthUnit.ConversionMult
                                                therm = therm / ConvMult
                                                'Convert to metric
                                                User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                            End If

                                            ' Every block of this solid, 3D or 2D, gets the same
                                            ' therm for this solid.
                                            For Each bk As GlbBlk.Block In sld.Components.Values
                                                Select Case bk.direction2D
                                                    Case GlbGeom.Direction2DEnum.ThreeD
                                                        xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                        CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                        InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                        lstHeatedVolumes.Add(InpHVol)
                                                    Case Else
                                                        Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                        If elts.Count = 0 Then
                                                            User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                            Exit Select
                                                        End If

                                                        eltGroups.Add(elts)
                                                        Dim eltGroupNum As Integer = eltGroups.Count
                                                        Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                        lstHeatedVolumes2D.Add(InpHVol2D)
                                                End Select
                                            Next bk
                                        End If
                                    Next sld
                                Else	'find total volume of heated volume first
                                    'Need to know total volume of heated volume
                                    Dim Tot_hv_Vol As Double = 0
                                    ' With distribution, the total is summed over the blocks of
                                    ' all included solids. One therm then holds for the whole
                                    ' heated volume and each solid carries heat in proportion to
                                    ' its volume.
                                    For Each sld As GlbGeom.Solid In hv.Solids
                                        If sld.Include Then
                                            For Each bk As GlbBlk.Block In sld.Components.Values
                                                Select Case bk.direction2D
                                                    Case GlbGeom.Direction2DEnum.ThreeD
                                                        Tot_hv_Vol += bk.getVolume
                                                    Case Else
                                                        Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                        Dim Tot_Blk_Vol As Double = solid2Dinfo.GetTotalVolumeOfElts(elts, bk)
                                                        Tot_hv_Vol += Tot_Blk_Vol
                                                End Select
                                            Next bk
                                        End If
                                    Next sld
                                    ' If no included solid adds volume, therm keeps its initial 0.
                                    If Tot_hv_Vol > 0 Then
                                        therm = hv.Heat / Tot_hv_Vol
                                        Dim ConvMult As Double = CMod.LengthUnit.ConversionMult * CMod.LengthUnit.ConversionMult
                                        ConvMult *= CMod.LengthUnit.ConversionMult
                                        therm = therm / ConvMult
                                        'Convert to metric
                                        User.Convert_Value_To_SI(therm, GlbUnit.EnumUnit.Power)
                                    End If

                                    ' Second pass over the same solids and blocks, giving each one
                                    ' a record with the shared therm.
                                    For Each sld As GlbGeom.Solid In hv.Solids
                                        If sld.Include Then
                                            For Each bk As GlbBlk.Block In sld.Components.Values
                                                Select Case bk.direction2D
                                                    Case GlbGeom.Direction2DEnum.ThreeD
                                                        xmin = bk.X1 : xmax = bk.X2 : ymin = bk.Y1 : ymax = bk.Y2 : zmin = bk.Z1 : zmax = bk.Z2
                                                        CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                                        InpHVol = New inpHeatedVolume(hv, xmin, xmax, ymin, ymax, zmin, zmax, therm, j)
                                                        lstHeatedVolumes.Add(InpHVol)
                                                    Case Else
                                                        Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(bk)
                                                        If elts.Count = 0 Then
                                                            User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                            Exit Select
                                                        End If

                                                        eltGroups.Add(elts)
                                                        Dim eltGroupNum As Integer = eltGroups.Count
                                                        Dim InpHVol2D As New inpHeatedVolume(hv, elts, therm, j, eltGroupNum)
                                                        lstHeatedVolumes2D.Add(InpHVol2D)
                                                End Select
                                            Next bk
                                        End If
                                    Next sld
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' Builds resistance records from included resistances. Each record gets the resistance
        ''' value in SI units and a direction code from CMod. A planar resistance gives one box; one
        ''' given on surfaces gives a box per 3D surface and an element group per non-empty 2D
        ''' surface.
        ''' </summary>
        Public Sub CreateInpResistances()
            For Each res As BCResist.Resistance In CMod.BCResistances.Values
                If res.Include Then
                    ' datanum counts attached functions plus tables, the same way as j for heated
                    ' volumes; it is 0 for constant data.
                    Dim datanum As Integer = 0
                    If res.DataSW = 0 Then	'constant data
                        datanum = 0
                    Else
                        datanum = datanum + res.Functs.Count
                        datanum = datanum + res.Tables.Count
                    End If
                    ' A resistance with ThermElecSW other than 0 is used only when the electrical
                    ' model is on (swElect); thermal ones (ThermElecSW = 0) are always used.
                    If CMod.ModelVars.swElect OrElse res.ThermElecSW = 0 Then
                        Dim resp As Single = res.Resist
                        'convert to metric units
                        If res.ThermElecSW = 0 Then
                            ' The unit converted depends on the kind: area thermal resistance for
                            ' ThermElecSW = 0, area electrical resistance otherwise.
                            User.Convert_Value_To_SI(resp, GlbUnit.EnumUnit.Area_Therm_Resist)
                        Else
                            User.Convert_Value_To_SI(resp, GlbUnit.EnumUnit.Area_Elec_Resist)
                        End If
                        ' The bounds are declared once and overwritten for each surface below;
                        ' each record is built from the values current at that moment.
                        Dim xmin As Double = 0, xmax As Double = 0, ymin As Double = 0, ymax As Double = 0, zmin As Double = 0, zmax As Double = 0
                        If res.PlaneSW = 1 Then
                            xmin = res.X1
                            ymin = res.Y1
                            zmin = res.Z1
                            xmax = res.X2
                            ymax = res.Y2
                            zmax = res.Z2
                            CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                            ' A planar resistance takes its direction from
                            ' getInpPlnDir_Not_Curr_HFlux on its own Direction, while surface ones
                            ' use getInpSurfDir on the surface direction.
                            Dim InpResist As New inpResistancePlane(res, xmin, xmax, ymin, ymax, zmin, zmax, resp, CMod.getInpPlnDir_Not_Curr_HFlux(res.Direction), datanum)
                            lstResistances.Add(InpResist)
                        Else
                            ' A surface is used only when the solid of its block is included;
                            ' surfaces of excluded solids add no record.
                            For Each surf As GlbSurface.Surface In res.TSurfaces
                                'If Surface Exists
                                If surf.Block.Solid.Include Then
                                    Select Case surf.Block.direction2D
                                        Case GlbGeom.Direction2DEnum.ThreeD
                                            ' getSurfaceLocation fills the six bounds for this
                                            ' surface, which are then rounded and unit-changed
                                            ' like the planar bounds.
                                            surf.getSurfaceLocation(surf, xmin, ymin, zmin, xmax, ymax, zmax)
                                            CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)

                                            Dim InpResist As New inpResistancePlane(res, xmin, xmax, ymin, ymax, zmin, zmax, resp, CMod.getInpSurfDir(surf.Direction), datanum)
                                            lstResistances.Add(InpResist)
                                        Case Else
                                            ' 2D surfaces use the elements lying on the surface;
                                            ' an empty list gives a warning and no record or
                                            ' group.
                                            Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surf)
                                            If elts.Count = 0 Then
                                                User.PrintWarn("Resistance does not have any elements associated to it.")
                                                Exit Select
                                            End If
                                            eltGroups.Add(elts)
                                            Dim eltGroupNum As Integer = eltGroups.Count
                                            ' The 2D record carries the element list and its
                                            ' 1-based eltGroups number instead of coordinates.
                                            Dim InpResist2D As New inpResistancePlane(res, elts, resp, CMod.getInpSurfDir(surf.Direction), datanum, eltGroupNum)
                                            lstResistances2D.Add(InpResist2D)
                                    End Select
                                End If
                            Next surf
                        End If
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Builds vent records from included vents, each with a material number and an axis code. A
        ''' block vent gives one box for a 3D block or an element group for a 2D block. A planar
        ''' vent gives one box from its own coordinates.
        ''' </summary>
        Public Sub CreateInpVents()
            For Each vnt As BCVent.Vent In CMod.BCVents.Values
                If vnt.Include Then
                    Dim matNum As Integer = 0
                    Dim direct As Integer = 1
                    ' The material number is the 1-based position of the vent's material in
                    ' lstInpMaterials. A material not in the list gives IndexOf = -1, so matNum is
                    ' 0.
                    matNum = lstInpMaterials.IndexOf(vnt.Mat) + 1
                    ' Only the axis is kept, not the sign: X gives 1, Y gives 2, Z gives 3. A
                    ' direction matching none of these keeps the default 1.
                    Select Case vnt.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            direct = 1
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            direct = 2
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            direct = 3
                    End Select
                    ' PlaneSW = 0 means the vent sits on a block. It is used only when that
                    ' block's solid is included.
                    If vnt.PlaneSW = 0 Then
                        If vnt.Blk.Solid.Include Then
                            Select Case vnt.Blk.direction2D
                                Case GlbGeom.Direction2DEnum.ThreeD
                                    Dim xmin As Double = vnt.Blk.X1, xmax As Double = vnt.Blk.X2, ymin As Double = vnt.Blk.Y1, ymax As Double = vnt.Blk.Y2, zmin As Double = vnt.Blk.Z1, zmax As Double = vnt.Blk.Z2
                                    CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                                    ' The axis code is passed as a Short.
                                    Dim InpVent As New inpVent(vnt, xmin, xmax, ymin, ymax, zmin, zmax, matNum, CShort(direct))
                                    lstVents.Add(InpVent)
                                Case Else
                                    Dim elts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(vnt.Blk)
                                    ' A 2D block with no elements gives a warning and no vent
                                    ' record.
                                    If elts.Count = 0 Then
                                        User.PrintWarn("Vent does not have any elements associated to it.")
                                        Exit Select
                                    End If
                                    eltGroups.Add(elts)
                                    Dim eltGroupNum As Integer = eltGroups.Count
                                    Dim InpVent As New inpVent(vnt, elts, matNum, CShort(direct), eltGroupNum)
                                    lstVents2D.Add(InpVent)
                            End Select
                        End If
                    Else
                        ' A planar vent is not tied to a block, so no inclusion check is made; its
                        ' own corner coordinates are rounded and unit-changed.
                        Dim xmin As Double = vnt.X1, xmax As Double = vnt.X2, ymin As Double = vnt.Y1, ymax As Double = vnt.Y2, zmin As Double = vnt.Z1, zmax As Double = vnt.Z2
                        CMod.RoundAndChangeUnit(xmin, ymin, zmin, xmax, ymax, zmax, CMod.UnitChange)
                        Dim InpVent As New inpVent(vnt, xmin, xmax, ymin, ymax, zmin, zmax, matNum, CShort(direct))
                        lstVents.Add(InpVent)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Keeps in lstELinks only the links marked as electrically used. With the electrical model
        ''' on, a link is first marked used when its conduction region maps to a group that
        ''' getCondRegionsWithBCs reports. Then every link whose ElectricalUsed is still False is
        ''' removed. With swElect off no link is newly marked, so only links already flagged
        ''' elsewhere survive.
        ''' </summary>
        Public Sub SetLinksInActiveRegions()
            'Set all groups that have links with BCs as used. If links have BCs set the link as used
            If CMod.ModelVars.swElect Then
                ' The group numbers whose conduction regions carry boundary conditions.
                Dim groupsWithLinks As List(Of Integer) = frmCndPost.getCondRegionsWithBCs()
                For Each inf As inpLink In lstELinks
                    ' Links with no lnk object, or whose name has no conduction region entry, are
                    ' not marked here and so are removed below.
                    If Not inf.lnk Is Nothing AndAlso frmCndPost.lnkCondReg.ContainsKey(inf.lnk.Name) Then
                        ' Two lookups: the link name gives its conduction region through
                        ' lnkCondReg, and that region gives the group number through GrpAssocs.
                        Dim grpNum As Integer = frmCndPost.GrpAssocs(frmCndPost.lnkCondReg(inf.lnk.Name))
                        'only set the element groups numbers that will be used ot be in use
                        If groupsWithLinks.Contains(grpNum) Then
                            inf.ElectricalUsed = True
                        End If
                    End If
                Next
            End If
            'Actually remove the links from the list
            Dim tmpList As New List(Of inpLink)
            ' Unused links are gathered first, since removing items from a List while a For Each
            ' runs over it raises an InvalidOperationException.
            For Each inf As inpLink In lstELinks
                If Not inf.ElectricalUsed Then
                    tmpList.Add(inf)
                End If
            Next
            ' Each gathered link is then removed from lstELinks once the scan is over.
            For Each t As inpLink In tmpList
                lstELinks.Remove(t)
            Next
        End Sub
    End Class

End Module
