' Turns the model's heated-volume, resistance and vent boundary conditions into solver input
' records, with one method for each kind. Each method walks its dictionary in EMod and skips
' entries whose Include flag is off. It converts coordinates with EMod.RoundAndChangeUnit and
' values to SI, then appends a record to a 3D list or, for blocks that are not ThreeD, to the
' matching 2D list. Every 2D record is tied to a new EltGroup appended to the shared eltGroups
' list, and its group number is the list's count right after the append, so numbering depends on
' the order these methods run. CreateInpVents reads lstInpMaterials, so a vent's material index
' only has meaning once materials are in that list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System
Imports XPTable.Models

Partial Module GlbModelE
    Partial Public Class clsInputE


        ''' <summary>
        ''' Builds box records or 2D element records for every included heated volume and turns Heat
        ''' into a value per volume. PlaneSW picks an explicit box, and blnBlocks picks blocks over
        ''' solids. TotVolSW says whether Heat is already per volume: in the plane case 0 spreads a
        ''' total, and in the block and solid cases 1 means it is per volume. blnDistribute says
        ''' whether one total is shared across all blocks or solids or applied to each separately.
        ''' </summary>
        Public Sub CreateInpHeatedVolumes()

            ' Declared once and overwritten for each box; the code reads them back after
            ' RoundAndChangeUnit, which rounds them and rescales them by EMod.UnitChange.
            Dim x1 As Single = 0.0#, x2 As Single = 0.0#, y1 As Single = 0.0#
            Dim y2 As Single = 0.0#, z1 As Single = 0.0#, z2 As Single = 0.0#

            ' Values are visited in the dictionary's enumeration order, which fixes the order of
            ' the records and of the element group numbers they take.
            For Each currHeatVol As BCHeatedVolume.HeatedVolume In EMod.BCHeatedVolumes.Values

                If currHeatVol.Include Then

                    ' numTimeVar and heatVolVal restart at zero for each heated volume, so a
                    ' volume whose summed size is zero keeps a density of 0 instead of inheriting
                    ' the previous one's.
                    Dim numTimeVar As Integer = 0
                    Dim heatVolVal As Single = 0.0#

                    ' With DataSW = 0 the volume has no time variation; otherwise the count is
                    ' functions plus tables, so 2 functions and 1 table give 3.
                    If currHeatVol.DataSW = 0 Then
                        numTimeVar = 0
                    Else
                        numTimeVar = numTimeVar + currHeatVol.Functs.Count
                        numTimeVar = numTimeVar + currHeatVol.Tables.Count
                    End If

                    ' PlaneSW = 1 means the heated volume carries its own explicit box and yields
                    ' exactly one 3D record.
                    If currHeatVol.PlaneSW = 1 Then

                        x1 = currHeatVol.X1
                        x2 = currHeatVol.X2
                        y1 = currHeatVol.Y1
                        y2 = currHeatVol.Y2
                        z1 = currHeatVol.Z1
                        z2 = currHeatVol.Z2

                        ' The density below is formed from these converted corners, so the corners
                        ' must be converted first.
                        EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                        ' TotVolSW = 0 means Heat is a total spread evenly over the converted box:
                        ' corners 0 to 2, 0 to 2 and 0 to 1 give a volume of 4, so a Heat of 100
                        ' becomes 25 before SI conversion.
                        If currHeatVol.TotVolSW = 0 Then
                            heatVolVal = currHeatVol.Heat / ((x2 - x1) * (y2 - y1) * (z2 - z1))
                        Else
                            ' Any other TotVolSW means Heat is already per volume, and only the
                            ' volume unit changes through a divide by ConversionMult cubed: with
                            ' ConversionMult 0.1 the divisor is 0.001, so 5 becomes 5000.
                            heatVolVal = currHeatVol.Heat
                            Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                            divisor = divisor * EMod.LengthUnit.ConversionMult
                            heatVolVal = heatVolVal / divisor
                        End If
                        ' Conversion runs after the density is formed, so the Power unit change
                        ' applies to the final per-volume number.
                        User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)

                        ' The record takes the rounded, converted corners rather than the heated
                        ' volume's raw fields.
                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                        lstHeatedVolumes.Add(inputHeatedVolume)

                    Else

                        ' blnBlocks selects an explicit list of blocks; otherwise the heat is
                        ' attached to whole solids through their component blocks.
                        If currHeatVol.blnBlocks Then


                            ' TotVolSW = 1: Heat is per volume, so one density computed once is
                            ' shared by every included block.
                            If currHeatVol.TotVolSW = 1 Then

                                heatVolVal = currHeatVol.Heat
                                Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                                divisor = divisor * EMod.LengthUnit.ConversionMult
                                heatVolVal = heatVolVal / divisor
                                User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)

                                For Each currBlk As GlbBlk.Block In currHeatVol.Blocks

                                    ' Blocks whose owning solid is excluded are skipped without
                                    ' any warning.
                                    If currBlk.Solid.Include Then

                                        ' ThreeD blocks become boxes in lstHeatedVolumes, and any
                                        ' other direction2D value is treated as a 2D block and
                                        ' mapped to its mesh elements in lstHeatedVolumes2D.
                                        Select Case currBlk.direction2D

                                            Case GlbGeom.Direction2DEnum.ThreeD

                                                x1 = currBlk.X1
                                                x2 = currBlk.X2
                                                y1 = currBlk.Y1
                                                y2 = currBlk.Y2
                                                z1 = currBlk.Z1
                                                z2 = currBlk.Z2

                                                EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                lstHeatedVolumes.Add(inputHeatedVolume)

                                            Case Else

                                                ' The record refers to the block's mesh elements
                                                ' through an element group instead of a box.
                                                Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlk)
                                                ' A 2D block with no elements only warns: no group
                                                ' is created and no record is added, so group
                                                ' numbers stay contiguous.
                                                If lstElts.Count = 0 Then
                                                    User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                Else

                                                    'Block has been checked and can be included
                                                    Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                    eltGroups.Add(eltGrp)
                                                    ' The number is the count taken right after the
                                                    ' append, which is the 1-based position of this
                                                    ' group in eltGroups; reading it before Add would
                                                    ' point at the previous group.
                                                    Dim eltGrpNum As Integer = eltGroups.Count

                                                    ' A 2D record carries the element list and group
                                                    ' number in place of corners.
                                                    Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                    lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                End If
                                        End Select
                                    End If

                                Next

                            Else

                                ' Without distribution each block gets the full Heat spread over
                                ' its own volume, so blocks of volume 2 and 6 with a Heat of 12
                                ' get 6 and 2.
                                If Not currHeatVol.blnDistribute Then

                                    For Each currBlk As GlbBlk.Block In currHeatVol.Blocks

                                        If currBlk.Solid.Include Then

                                            Select Case currBlk.direction2D

                                                Case GlbGeom.Direction2DEnum.ThreeD

                                                    x1 = currBlk.X1
                                                    x2 = currBlk.X2
                                                    y1 = currBlk.Y1
                                                    y2 = currBlk.Y2
                                                    z1 = currBlk.Z1
                                                    z2 = currBlk.Z2

                                                    EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                    ' Divides by the converted box, so no ConversionMult
                                                    ' divisor is applied here, unlike the per-volume and
                                                    ' distributed branches.
                                                    heatVolVal = currHeatVol.Heat / ((x2 - x1) * (y2 - y1) * (z2 - z1))
                                                    User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)

                                                    Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                    lstHeatedVolumes.Add(inputHeatedVolume)

                                                Case Else

                                                    Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlk)
                                                    If lstElts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                    Else

                                                        'Block has been checked and can be included
                                                        Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                        eltGroups.Add(eltGrp)
                                                        Dim eltGrpNum As Integer = eltGroups.Count

                                                        ' Element volume is in the model's length units and
                                                        ' is scaled by UnitChange cubed to match the
                                                        ' converted 3D boxes.
                                                        Dim blkVol As Double = solid2Dinfo.GetTotalVolumeOfElts(lstElts, currBlk)
                                                        blkVol = blkVol * EMod.UnitChange * EMod.UnitChange * EMod.UnitChange

                                                        heatVolVal = currHeatVol.Heat / blkVol
                                                        User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)

                                                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                        lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                    End If
                                            End Select
                                        End If

                                    Next

                                Else

                                    ' With distribution the work takes two passes: the first sums
                                    ' the volume of every included block, and the second emits
                                    ' records that all carry Heat / totVol. Blocks of volume 2 and
                                    ' 6 with a Heat of 40 give a totVol of 8 and a density of 5
                                    ' before unit scaling.
                                    Dim totVol As Double = 0.0#
                                    For Each currBlk As GlbBlk.Block In currHeatVol.Blocks

                                        If currBlk.Solid.Include Then

                                            Select Case currBlk.direction2D

                                                Case GlbGeom.Direction2DEnum.ThreeD


                                                    Dim blkVol As Double = currBlk.getVolume
                                                    totVol = totVol + blkVol

                                                Case Else

                                                    ' No empty check is made in this pass; the warning
                                                    ' for a 2D block without elements comes in the
                                                    ' emitting pass.
                                                    Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlk)
                                                    Dim blkVol As Double = solid2Dinfo.GetTotalVolumeOfElts(lstElts, currBlk)
                                                    totVol = totVol + blkVol

                                            End Select
                                        End If

                                    Next

                                    ' A zero total leaves heatVolVal at 0, so the emitted records
                                    ' carry no heat. Volumes summed here are not scaled by
                                    ' UnitChange, so the unit change is the ConversionMult cube
                                    ' instead.
                                    If totVol > 0.0# Then
                                        heatVolVal = currHeatVol.Heat / totVol
                                        Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                                        divisor = divisor * EMod.LengthUnit.ConversionMult
                                        heatVolVal = heatVolVal / divisor
                                        User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)
                                    End If

                                    ' The second pass uses the same filter and branching as the
                                    ' first, so its records match the blocks counted in totVol.
                                    For Each currBlk As GlbBlk.Block In currHeatVol.Blocks

                                        If currBlk.Solid.Include Then
                                            Select Case currBlk.direction2D

                                                Case GlbGeom.Direction2DEnum.ThreeD

                                                    x1 = currBlk.X1
                                                    x2 = currBlk.X2
                                                    y1 = currBlk.Y1
                                                    y2 = currBlk.Y2
                                                    z1 = currBlk.Z1
                                                    z2 = currBlk.Z2

                                                    EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                    Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                    lstHeatedVolumes.Add(inputHeatedVolume)

                                                Case Else

                                                    ' The element list is fetched again here and is not
                                                    ' reused from the summing pass.
                                                    Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlk)
                                                    If lstElts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                    Else

                                                        'Block has been checked and can be included
                                                        Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                        eltGroups.Add(eltGrp)
                                                        Dim eltGrpNum As Integer = eltGroups.Count

                                                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                        lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                    End If
                                            End Select
                                        End If

                                    Next


                                End If
                            End If

                        Else

                            ' For solid-based volumes Include is checked on each solid, and every
                            ' component block of an included solid is used without a per-block
                            ' check.
                            If currHeatVol.TotVolSW = 1 Then

                                heatVolVal = currHeatVol.Heat
                                Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                                divisor = divisor * EMod.LengthUnit.ConversionMult
                                heatVolVal = heatVolVal / divisor
                                User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)

                                ' Heat is per volume, so the same density goes to all components
                                ' of all included solids.
                                For Each currSolid As GlbGeom.Solid In currHeatVol.Solids

                                    If currSolid.Include Then
                                        ' Components are visited in the order of the Components
                                        ' dictionary's values.
                                        For Each currBlock As GlbBlk.Block In currSolid.Components.Values

                                            Select Case currBlock.direction2D

                                                Case GlbGeom.Direction2DEnum.ThreeD

                                                    x1 = currBlock.X1
                                                    x2 = currBlock.X2
                                                    y1 = currBlock.Y1
                                                    y2 = currBlock.Y2
                                                    z1 = currBlock.Z1
                                                    z2 = currBlock.Z2

                                                    EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                    Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                    lstHeatedVolumes.Add(inputHeatedVolume)

                                                Case Else

                                                    Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlock)
                                                    If lstElts.Count = 0 Then
                                                        User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                    Else

                                                        'Block has been checked and can be included
                                                        Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                        eltGroups.Add(eltGrp)
                                                        Dim eltGrpNum As Integer = eltGroups.Count

                                                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                        lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                    End If
                                            End Select
                                        Next
                                    End If

                                Next

                            Else


                                ' Without distribution each included solid receives the full Heat
                                ' over its own volume: solids of volume 3 and 5 with a Heat of 30
                                ' give 10 on every component of the first and 6 on every component
                                ' of the second.
                                If Not currHeatVol.blnDistribute Then

                                    For Each currSolid As GlbGeom.Solid In currHeatVol.Solids

                                        If currSolid.Include Then
                                            ' The volume is summed for each solid and starts again
                                            ' from zero for the next, so one solid's volume never
                                            ' adds into another's.
                                            Dim blkVol As Double = 0.0#
                                            For Each currBlock As GlbBlk.Block In currSolid.Components.Values

                                                Select Case currBlock.direction2D

                                                    Case GlbGeom.Direction2DEnum.ThreeD

                                                        Dim currBlockVol As Double = currBlock.getVolume
                                                        blkVol = blkVol + currBlockVol

                                                    Case Else

                                                        Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlock)
                                                        Dim currBlockVol As Double = solid2Dinfo.GetTotalVolumeOfElts(lstElts, currBlock)
                                                        blkVol = blkVol + currBlockVol

                                                End Select
                                            Next

                                            ' Reset for each solid, so a solid of zero volume gets
                                            ' 0 rather than the previous solid's density.
                                            heatVolVal = 0.0#
                                            If blkVol > 0.0# Then
                                                heatVolVal = currHeatVol.Heat / blkVol
                                                Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                                                divisor = divisor * EMod.LengthUnit.ConversionMult
                                                heatVolVal = heatVolVal / divisor
                                                User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)
                                            End If

                                            ' A second walk over the same components emits the
                                            ' records, and all components of one solid share that
                                            ' solid's density.
                                            For Each currBlock As GlbBlk.Block In currSolid.Components.Values
                                                Select Case currBlock.direction2D

                                                    Case GlbGeom.Direction2DEnum.ThreeD

                                                        x1 = currBlock.X1
                                                        x2 = currBlock.X2
                                                        y1 = currBlock.Y1
                                                        y2 = currBlock.Y2
                                                        z1 = currBlock.Z1
                                                        z2 = currBlock.Z2

                                                        EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                        lstHeatedVolumes.Add(inputHeatedVolume)

                                                    Case Else

                                                        Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlock)
                                                        If lstElts.Count = 0 Then
                                                            User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                        Else

                                                            'Block has been checked and can be included
                                                            Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                            eltGroups.Add(eltGrp)
                                                            Dim eltGrpNum As Integer = eltGroups.Count

                                                            Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                            lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                        End If
                                                End Select
                                            Next
                                        End If

                                    Next

                                Else

                                    ' Distribution over solids uses one total volume across all
                                    ' included solids, so volumes of 3 and 5 with a Heat of 30
                                    ' give 3.75 on every component before unit scaling.
                                    Dim totVol As Double = 0.0#
                                    For Each currSolid As GlbGeom.Solid In currHeatVol.Solids

                                        If currSolid.Include Then
                                            For Each currBlock As GlbBlk.Block In currSolid.Components.Values

                                                Select Case currBlock.direction2D

                                                    Case GlbGeom.Direction2DEnum.ThreeD

                                                        Dim currBlockVol As Double = currBlock.getVolume
                                                        totVol = totVol + currBlockVol

                                                    Case Else

                                                        Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlock)
                                                        Dim currBlockVol As Double = solid2Dinfo.GetTotalVolumeOfElts(lstElts, currBlock)
                                                        totVol = totVol + currBlockVol

                                                End Select
                                            Next
                                        End If

                                    Next

                                    ' As with blocks, a zero total leaves the density at 0, and
                                    ' the ConversionMult cube converts the volume unit.
                                    If totVol > 0.0# Then
                                        heatVolVal = currHeatVol.Heat / totVol
                                        Dim divisor As Double = EMod.LengthUnit.ConversionMult * EMod.LengthUnit.ConversionMult
                                        divisor = divisor * EMod.LengthUnit.ConversionMult
                                        heatVolVal = heatVolVal / divisor
                                        User.Convert_Value_To_SI(heatVolVal, EnumUnitE.Power)
                                    End If

                                    ' The emitting pass mirrors the summing pass over included
                                    ' solids, so every counted component gets a record or, if it
                                    ' is 2D and empty, a warning.
                                    For Each currSolid As GlbGeom.Solid In currHeatVol.Solids

                                        If currSolid.Include Then
                                            For Each currBlock As GlbBlk.Block In currSolid.Components.Values

                                                Select Case currBlock.direction2D

                                                    Case GlbGeom.Direction2DEnum.ThreeD

                                                        x1 = currBlock.X1
                                                        x2 = currBlock.X2
                                                        y1 = currBlock.Y1
                                                        y2 = currBlock.Y2
                                                        z1 = currBlock.Z1
                                                        z2 = currBlock.Z2

                                                        EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                                        Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, x1, x2, y1, y2, z1, z2, heatVolVal, numTimeVar)
                                                        lstHeatedVolumes.Add(inputHeatedVolume)

                                                    Case Else

                                                        Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currBlock)
                                                        If lstElts.Count = 0 Then
                                                            User.PrintWarn("Heated Volume does not have any elements associated to it.")
                                                        Else

                                                            'Block has been checked and can be included
                                                            Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                            eltGroups.Add(eltGrp)
                                                            Dim eltGrpNum As Integer = eltGroups.Count

                                                            Dim inputHeatedVolume As New inpHeatedVolume(currHeatVol, lstElts, heatVolVal, numTimeVar, eltGrpNum)
                                                            lstHeatedVolumes2D.Add(inputHeatedVolume)

                                                        End If
                                                End Select
                                            Next
                                        End If


                                    Next
                                End If
                            End If

                        End If

                    End If

                End If

            Next

        End Sub

        ''' <summary>
        ''' Builds resistance records for included resistances: thermal ones always, and electrical
        ''' ones only when the electrical model is on. An explicit plane gives one record; otherwise
        ''' each surface on a block of an included solid gives one, a 3D surface as a box and a 2D
        ''' surface as an element group.
        ''' </summary>
        Public Sub CreateInpResistances()

            For Each currResist As BCResist.Resistance In EMod.BCResistances.Values

                If currResist.Include Then

                    ' Counted as for heated volumes: zero when DataSW = 0, otherwise functions
                    ' plus tables.
                    Dim numTimeVar As Integer = 0
                    If currResist.DataSW = 0 Then
                        numTimeVar = 0
                    Else
                        numTimeVar = numTimeVar + currResist.Functs.Count
                        numTimeVar = numTimeVar + currResist.Tables.Count
                    End If

                    ' ThermElecSW = 0 marks a thermal resistance, which is always kept; any other
                    ' value is electrical and is dropped without a warning when ModelVars.swElect
                    ' is off.
                    If EMod.ModelVars.swElect OrElse currResist.ThermElecSW = 0 Then

                        ' One converted value serves every record this resistance yields, and its
                        ' SI unit, thermal or electrical area resistance, follows ThermElecSW.
                        Dim resistVal As Single = currResist.Resist
                        If currResist.ThermElecSW = 0 Then
                            User.Convert_Value_To_SI(resistVal, EnumUnitE.Area_Therm_Resist)
                        Else
                            User.Convert_Value_To_SI(resistVal, EnumUnitE.Area_Elec_Resist)
                        End If

                        ' Reused for each surface; before each conversion they are set from the
                        ' plane fields or by getSurfaceLocation.
                        Dim xa As Double = 0.0#, xb As Double = 0.0#, ya As Double = 0.0#
                        Dim yb As Double = 0.0#, za As Double = 0.0#, zb As Double = 0.0#

                        If currResist.PlaneSW = 1 Then

                            xa = currResist.X1
                            ya = currResist.Y1
                            za = currResist.Z1
                            xb = currResist.X2
                            yb = currResist.Y2
                            zb = currResist.Z2

                            EMod.RoundAndChangeUnit(xa, ya, za, xb, yb, zb, EMod.UnitChange)

                            ' A plane record takes its direction from the resistance's own
                            ' Direction through getInpPlnDir_Not_Curr_HFlux, while surface records
                            ' use the surface's global direction.
                            Dim inpResist As New inpResistancePlane(currResist, xa, xb, ya, yb, za, zb, resistVal, EMod.getInpPlnDir_Not_Curr_HFlux(currResist.Direction), numTimeVar)
                            lstResistances.Add(inpResist)

                        Else

                            For Each currSurf As GlbSurface.Surface In currResist.TSurfaces

                                ' The filter is on the solid that owns the surface's block; an
                                ' excluded solid adds nothing and gives no warning.
                                If currSurf.Block.Solid.Include Then
                                    Select Case currSurf.Block.direction2D

                                        Case GlbGeom.Direction2DEnum.ThreeD

                                            ' The surface's extents land in xa through zb and are
                                            ' then rounded and converted in the same way as an
                                            ' explicit plane.
                                            currSurf.getSurfaceLocation(currSurf, xa, ya, za, xb, yb, zb)

                                            EMod.RoundAndChangeUnit(xa, ya, za, xb, yb, zb, EMod.UnitChange)

                                            Dim inpResist As New inpResistancePlane(currResist, xa, xb, ya, yb, za, zb, resistVal, EMod.getInpSurfDir(currSurf.GetGlobalDirection), numTimeVar)
                                            lstResistances.Add(inpResist)

                                        Case Else

                                            ' A 2D surface is mapped to its own elements rather
                                            ' than to all elements of its block.
                                            Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(currSurf)
                                            If lstElts.Count = 0 Then
                                                User.PrintWarn("Resistance does not have any elements associated to it.")
                                            Else

                                                'Block has been checked and can be included
                                                Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                                ' The group numbering is shared with heated volumes
                                                ' and vents: the number is the count right after
                                                ' this append.
                                                eltGroups.Add(eltGrp)
                                                Dim eltGrpNum As Integer = eltGroups.Count

                                                Dim inpResist As New inpResistancePlane(currResist, lstElts, resistVal, EMod.getInpSurfDir(currSurf.GetGlobalDirection), numTimeVar, eltGrpNum)
                                                lstResistances2D.Add(inpResist)

                                            End If
                                    End Select
                                End If

                            Next

                        End If

                    End If

                End If

            Next

        End Sub


        ''' <summary>
        ''' Builds one vent record for each included vent, taking its extent from a chosen block or
        ''' from the vent's own coordinates, together with a material index and a pipe direction.
        ''' </summary>
        Public Sub CreateInpVents()

            For Each currVent As BCVent.Vent In EMod.BCVents.Values

                If currVent.Include Then

                    Dim matIndVal As Integer = 0
                    ' The default of 1 stays when Direction matches none of the six axis cases
                    ' below.
                    Dim pipeDirVal As Integer = 1

                    ' This is the 1-based position of the vent's material in lstInpMaterials; a
                    ' material missing from the list gives IndexOf -1 and so an index of 0.
                    matIndVal = lstInpMaterials.IndexOf(currVent.Mat) + 1

                    ' Both signs of an axis map to the same pipe direction, so X gives 1, Y gives
                    ' 2 and Z gives 3.
                    Select Case currVent.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            pipeDirVal = 1
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            pipeDirVal = 2
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            pipeDirVal = 3
                    End Select

                    ' With block selection the vent's extent is the chosen block's; otherwise the
                    ' vent's own coordinates are used.
                    If currVent.PlaneSW = BCVent.Vent.PlaneSelection.Block Then

                        ' An excluded solid drops the vent without a warning.
                        If currVent.Blk.Solid.Include Then
                            Select Case currVent.Blk.direction2D

                                Case GlbGeom.Direction2DEnum.ThreeD

                                    Dim x1 As Double = currVent.Blk.X1
                                    Dim x2 As Double = currVent.Blk.X2
                                    Dim y1 As Double = currVent.Blk.Y1
                                    Dim y2 As Double = currVent.Blk.Y2
                                    Dim z1 As Double = currVent.Blk.Z1
                                    Dim z2 As Double = currVent.Blk.Z2

                                    ' Block corners are rounded and rescaled by UnitChange in the
                                    ' same way as the explicit coordinates below.
                                    EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                                    Dim inpVnt As New inpVent(currVent, x1, x2, y1, y2, z1, z2, matIndVal, pipeDirVal)
                                    lstVents.Add(inpVnt)

                                Case Else

                                    ' A non-ThreeD block goes to lstVents2D through a new element
                                    ' group; an empty element list warns and adds nothing.
                                    Dim lstElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfBlock(currVent.Blk)
                                    If lstElts.Count = 0 Then
                                        User.PrintWarn("Vent does not have any elements associated to it.")
                                    Else

                                        'Block has been checked and can be included
                                        Dim eltGrp As New EltGroup(lstElts, EltGroup.EltGroupType.Misc)
                                        eltGroups.Add(eltGrp)
                                        ' The 1-based position of the group just added, shared
                                        ' with the other boundary conditions.
                                        Dim eltGrpNum As Integer = eltGroups.Count

                                        Dim inpVnt As New inpVent(currVent, lstElts, matIndVal, pipeDirVal, eltGrpNum)
                                        lstVents2D.Add(inpVnt)

                                    End If
                            End Select
                        End If

                    Else

                        ' Explicit coordinates are used without an Include check on any solid.
                        Dim x1 As Double = currVent.X1
                        Dim x2 As Double = currVent.X2
                        Dim y1 As Double = currVent.Y1
                        Dim y2 As Double = currVent.Y2
                        Dim z1 As Double = currVent.Z1
                        Dim z2 As Double = currVent.Z2

                        EMod.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, EMod.UnitChange)

                        ' Coordinate-based and block-based 3D vents both go into lstVents with the
                        ' same material index and pipe direction fields.
                        Dim inpVnt As New inpVent(currVent, x1, x2, y1, y2, z1, z2, matIndVal, pipeDirVal)
                        lstVents.Add(inpVnt)

                    End If

                End If

            Next

        End Sub


    End Class
End Module
