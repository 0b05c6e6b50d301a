' Writes heated-volume and heat-removal boundary-condition records to the file open as number 2,
' as fixed-layout rows with numbers in "#.00000000e+00" scientific format. The heated-volume
' helpers each write one piece: a coordinate row, a column header, and a power row that goes on to
' write functions and tables when DataSW is 1. Input_HeatExchangers makes two passes over
' BCHeatExchangers.Values. The first counts the rows it will write and prints that count. The
' second writes one row per plane or surface exchanger, and four rows through Input_HeatExSurf per
' block exchanger. Row IDs and upstream links stay consistent only because both passes walk Values
' in the same order with the same inclusion tests.
Option Strict Off
Option Explicit On

Imports XPTable
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectroFlo.FEKDBInterface
Imports System.Math

Partial Module GlbModel

    Partial Public Class Model

        'Heated Volume BC heatex
        Private Sub Input_HeatedVolume_XYZValues(ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal z1 As Double, ByVal z2 As Double)
            ' Prints the six bounds in the order x1, x2, y1, y2, z1, z2, so each axis's pair sits
            ' side by side. TAB starts each value at columns 17, 33, 49, 65 and 81, which fixes a
            ' 16-character stride between values.
            PrintLine(2, Format(x1, "#.00000000e+00"), TAB(17), _
                    Format(x2, "#.00000000e+00"), TAB(33), _
                    Format(y1, "#.00000000e+00"), TAB(49), _
                    Format(y2, "#.00000000e+00"), TAB(65), _
                    Format(z1, "#.00000000e+00"), TAB(81), _
                    Format(z2, "#.00000000e+00"))
        End Sub
        Private Sub Input_HeatedVolume_PowerHeader()
            ' Writes a blank separator line, then the column titles and a dashed rule; each title
            ' is padded to the width of the value printed under it.
            PrintLine(2, " ")
            PrintLine(2, " Type ", SPC(2), " Method ", SPC(2), " Pwr Type ", SPC(2), "VolumetricHeat", SPC(2), "   Current    ", SPC(2), "     Rho      ", SPC(2), "    Alpha     ", SPC(2), "    Tref      ", SPC(2), "   Dir    ", SPC(2), "  NFTab   ", SPC(2), "EltGrpID ")
            PrintLine(2, "------", SPC(2), "--------", SPC(2), "----------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "----------", SPC(2), "----------", SPC(2), "----------")
        End Sub
        ''' <summary>
        ''' Writes one power row for a heated volume, with only the volumetric heat, NFTab and
        ''' element-group ID taken from the arguments.
        ''' </summary>
        Private Sub Input_HeatedVolume_PowerValues(ByVal hvol As BCHeatedVolume.HeatedVolume, ByVal VolHeat As Single, ByVal NFTab As Integer, ByVal eltGrpID As Integer)
            ' DataSW fills both the Type and Method columns. Pwr Type, Current, Rho, Alpha and
            ' Tref are written as the literal 0, and Dir as the literal 1. The TAB positions line
            ' the values up under the header columns written by Input_HeatedVolume_PowerHeader.
            PrintLine(2, TAB(3), hvol.DataSW, TAB(12), hvol.DataSW, TAB(22), 0, TAB(31), Format(VolHeat, "#.00000000e+00"), TAB(53), 0, TAB(69), 0, TAB(85), 0, TAB(101), 0, TAB(116), 1, TAB(127), NFTab, TAB(140), eltGrpID)
            ' When DataSW is 1, the volume's functions and tables follow directly after its row.
            ' They are scaled by the power unit's multiplier and constant.
            If hvol.DataSW = 1 Then
                Input_BC_FunsTabs(hvol.Functs, hvol.Tables, CMod.PowerUnit.ConversionMult, CMod.PowerUnit.ConversionConst)
            End If
        End Sub
        'Heat Exchanging Surface BC
        Private Sub Input_HeatExSurf(ByVal surf As GlbSurface.Surface, ByVal ID As Integer, ByVal mdot As Single, ByVal Cp As Single, _
                                     ByVal h As Single, ByVal hxin As Integer, ByVal temp As Single, ByVal dir As Short)
            Dim x1, x2, y1, y2, z1, z2 As Double
            Dim idir As Short

            ' The bounds are copied into locals, and the locals are what get rounded, converted
            ' and printed below.
            x1 = surf.X1
            y1 = surf.Y1
            z1 = surf.Z1
            x2 = surf.X2
            y2 = surf.Y2
            z2 = surf.Z2

            ' Maps the face to a signed axis code: -1/1 for the low/high X face, -2/2 for Y and
            ' -3/3 for Z. A direction outside these six cases leaves idir at its default of 0. The
            ' code is printed in the Flar column.
            Select Case surf.Direction
                Case GlbGeom.SurfDirEnum.X1
                    idir = -1
                Case GlbGeom.SurfDirEnum.X2
                    idir = 1
                Case GlbGeom.SurfDirEnum.Y1
                    idir = -2
                Case GlbGeom.SurfDirEnum.Y2
                    idir = 2
                Case GlbGeom.SurfDirEnum.Z1
                    idir = -3
                Case GlbGeom.SurfDirEnum.Z2
                    idir = 3
            End Select

            ' Applies RoundAndChangeUnit with the model's UnitChange to the local bounds before
            ' printing. Flow values mdot, Cp, h and temp are printed as passed, without this step.
            RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, UnitChange)
            ' Print out new values
            PrintLine(2, ID, SPC(5), _
                        Format(x1, "#.00000000e+00"), SPC(2), _
                       Format(x2, "#.00000000e+00"), SPC(2), _
                       Format(y1, "#.00000000e+00"), SPC(2), _
                       Format(y2, "#.00000000e+00"), SPC(2), _
                       Format(z1, "#.00000000e+00"), SPC(2), _
                       Format(z2, "#.00000000e+00"), SPC(2), _
                       Format(mdot, "#.00000000e+00"), SPC(2), _
                       Format(Cp, "#.00000000e+00"), SPC(2), _
                       Format(h, "#.00000000e+00"), SPC(2), _
                       idir, SPC(2), dir, SPC(2), hxin, SPC(2), _
                       Format(temp, "#.00000000e+00"))
        End Sub
        ''' <summary>
        ''' Writes the "Heat Removal BC" section: a count line, a header, then one row per emitted
        ''' boundary. Each row carries bounds, mass flow, Cp, h, a side code, the flow direction
        ''' code, an upstream row ID and an inlet temperature.
        ''' </summary>
        Private Sub Input_HeatExchangers()
            Dim nbcs, i As Integer
            Dim size As BCHeatExchanger.HeatExchanger
            Dim mdot, Cp, h, Temp As Single
            Dim dir, fromhe As Short
            Dim x11, x12, y11, y12, z11, z12 As Double
            Dim ec As Integer
            Dim effside As Short
            Dim from_he As BCHeatExchanger.HeatExchanger

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Heat Removal BC >>")
            PrintLine(2)
            PrintLine(2, "[No of BC's]")

            ' Count how many there are going to be
            nbcs = 0
            ' This counting pass must follow the same rules as the writing loop below, because the
            ' printed count announces how many rows follow.
            For Each size In Me.BCHeatExchangers.Values
                If size.Include Then
                    ' A PlaneSW of 0 means the exchanger is attached to a surface or a block; any
                    ' other value means a free plane that takes one row.
                    If size.PlaneSW = 0 Then
                        ' With no blocks, the exchanger uses its surface and takes one row.
                        If size.Blocks.Count = 0 Then
                            nbcs += 1
                        ElseIf size.Blocks(0).Solid.Include Then
                            nbcs += 4
                        End If
                    Else
                        nbcs += 1
                    End If
                End If
            Next

            ' Prints the row count. When it is 0, only the count line is written and the header
            ' and rows are skipped.
            PrintLine(2, nbcs)

            If nbcs > 0 Then
                PrintLine(2, "ID   ", SPC(2), "      X1L     ", SPC(2), "      X1R      ", SPC(2), "      X2L      ", SPC(2), "      X2R      ", SPC(2), "      X3L      ", SPC(2), "      X3R      ", SPC(2), _
                      "     mdot     ", SPC(2), "     Cp     ", SPC(2), "     h     ", SPC(2), "Flar ", SPC(2), "dir ", SPC(2), "hxin", SPC(2), " T  ")
                PrintLine(2, "-----", SPC(2), "--------------", SPC(2), "---------------", SPC(2), "---------------", SPC(2), "---------------", SPC(2), "---------------", SPC(2), "---------------", SPC(2), _
                      "--------------", SPC(2), "------------", SPC(2), "-----------", SPC(2), "-----", SPC(2), "----", SPC(2), "----", SPC(2), "----")

                ' ec is the running row ID. It starts at 0 and is raised by one for each included
                ' exchanger. The block branch raises it three more times, so the IDs match the
                ' numbering replayed for upstream links.
                ec = 0
                For Each size In Me.BCHeatExchangers.Values
                    If size.Include Then
                        ' ec is raised here even for a block exchanger whose solid is not
                        ' included, which writes no row. This matches the replay below, which also
                        ' counts every included exchanger.
                        ec += 1

                        'mass flow etc
                        mdot = size.Mass_Flow_Rate
                        Cp = size.Specific_Heat
                        h = size.Heat_Trans_Coef

                        'determine direction
                        Select Case size.Flow_Direction
                            ' The flow direction is coded the same way as the face codes, ±1, ±2
                            ' or ±3 by axis. dir is declared once for the whole method, so a
                            ' direction matching no case keeps the previous exchanger's value.
                            Case GlbGeom.PlnDirEnum.Xneg
                                dir = -1
                            Case GlbGeom.PlnDirEnum.Xpos
                                dir = 1
                            Case GlbGeom.PlnDirEnum.Yneg
                                dir = -2
                            Case GlbGeom.PlnDirEnum.Ypos
                                dir = 2
                            Case GlbGeom.PlnDirEnum.Zneg
                                dir = -3
                            Case GlbGeom.PlnDirEnum.Zpos
                                dir = 3
                        End Select

                        'inlet from
                        If size.Inlet_FromOther Then
                            'get the correct id for the from bc
                            i = 0
                            ' Recover the upstream exchanger's row ID by replaying the numbering
                            ' used for the rows: one ID per included exchanger, plus three more when
                            ' its block solid is included, since a block exchanger takes four rows. Example: a block
                            ' exchanger followed by a plane exchanger gives the plane ID 5. This
                            ' relies on both loops walking Values in the same order.
                            For Each from_he In Me.BCHeatExchangers.Values
                                If from_he.Include Then i += 1
                                If from_he Is size.From_HeatEx Then
                                    fromhe = CShort(i)
                                    Exit For
                                End If
                                If from_he.Include AndAlso from_he.PlaneSW = 0 AndAlso from_he.Blocks.Count > 0 AndAlso from_he.Blocks(0).Solid.Include Then
                                    i += 3
                                End If
                            Next

                            ' An exchanger fed from another one is written with temperature 0, and
                            ' the link goes in the hxin column instead.
                            Temp = 0
                        Else
                            ' An hxin of 0 marks an exchanger with no upstream link; its own inlet
                            ' temperature is written instead.
                            fromhe = 0
                            Temp = size.Temperature
                        End If

                        'get the coords of the basic plane
                        If size.PlaneSW = 0 Then
                            'element
                            If size.Blocks.Count > 0 Then
                                ' Only the first block in the list is used.
                                Dim blk As GlbBlk.Block = size.Blocks(0)

                                'section for each individual face
                                If blk.Solid.Include Then
                                    ' get the effective area & break down into
                                    ' four sections
                                    Dim totlengshort, totlengtall, totareatall, totareashort As Double
                                    ' Splits the mass flow over the four faces that run parallel
                                    ' to the flow, each in proportion to its edge's share of the
                                    ' cross-section perimeter. For X flow, the cross-section is in
                                    ' Y–Z, so each Y face gets Z extent/perimeter and each Z face
                                    ' gets Y extent/perimeter. The four shares add up to 1.
                                    Select Case size.Flow_Direction
                                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                            totlengtall = Abs(blk.Y2 - blk.Y1)
                                            totlengshort = Abs(blk.Z2 - blk.Z1)
                                            ' Example: Y extent 2 and Z extent 1 give a perimeter
                                            ' of 6. The Y faces then get 1/6 of mdot each and the
                                            ' Z faces 2/6 each. If both extents are 0, the
                                            ' division is 0/0 and gives NaN, since Double division
                                            ' does not throw.
                                            totareatall = totlengshort / (2 * totlengshort + 2 * totlengtall)
                                            totareashort = totlengtall / (2 * totlengshort + 2 * totlengtall)
                                            Input_HeatExSurf(blk.Y1Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            ' A nonzero upstream ID moves forward one row per
                                            ' face, so the n-th face links to the upstream's first
                                            ' row ID plus n-1. A value of 0 stays 0, so unlinked
                                            ' faces stay unlinked.
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Y2Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Z1Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Z2Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                        ' For Y flow, the cross-section is in X–Z. The X faces
                                        ' take the Z extent share and the Z faces take the X
                                        ' extent share.
                                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                            totlengtall = Abs(blk.X2 - blk.X1)
                                            totlengshort = Abs(blk.Z2 - blk.Z1)
                                            totareashort = totlengshort / (2 * totlengshort + 2 * totlengtall)
                                            totareatall = totlengtall / (2 * totlengshort + 2 * totlengtall)
                                            Input_HeatExSurf(blk.X1Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.X2Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Z1Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Z2Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                        ' For Z flow, the cross-section is in X–Y. The X faces
                                        ' take the Y extent share and the Y faces take the X
                                        ' extent share.
                                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                            totlengtall = Abs(blk.X2 - blk.X1)
                                            totlengshort = Abs(blk.Y2 - blk.Y1)
                                            totareashort = totlengshort / (2 * totlengshort + 2 * totlengtall)
                                            totareatall = totlengtall / (2 * totlengshort + 2 * totlengtall)
                                            Input_HeatExSurf(blk.X1Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.X2Surf, ec, mdot * totareashort, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Y1Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                            ec += 1
                                            If fromhe <> 0 Then fromhe += 1
                                            Input_HeatExSurf(blk.Y2Surf, ec, mdot * totareatall, Cp, h, fromhe, Temp, dir)
                                    End Select
                                End If
                                'the surface
                            Else
                                ' Surface exchanger: a single row using the surface's bounds and
                                ' the full mass flow.
                                x11 = size.Surface.X1
                                y11 = size.Surface.Y1
                                z11 = size.Surface.Z1
                                x12 = size.Surface.X2
                                y12 = size.Surface.Y2
                                z12 = size.Surface.Z2
                                Select Case size.Surface.Direction
                                    Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                        ' The axis comes from the surface's direction, with X1 and
                                        ' X2 alike giving axis 1. The sign comes only from
                                        ' Effective_Side: Positive gives +axis, and anything else
                                        ' gives -axis.
                                        If size.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            effside = 1
                                        Else
                                            effside = -1
                                        End If
                                    Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                        If size.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            effside = 2
                                        Else
                                            effside = -2
                                        End If
                                    Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                        If size.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            effside = 3
                                        Else
                                            effside = -3
                                        End If
                                End Select

                                ' As in Input_HeatExSurf, the local copies of the bounds are
                                ' rounded and unit-converted before printing.
                                RoundAndChangeUnit(x11, y11, z11, x12, y12, z12, UnitChange)
                                ' Print out new values
                                PrintLine(2, ec, SPC(5), _
                                            Format(x11, "#.00000000e+00"), SPC(2), _
                                           Format(x12, "#.00000000e+00"), SPC(2), _
                                           Format(y11, "#.00000000e+00"), SPC(2), _
                                           Format(y12, "#.00000000e+00"), SPC(2), _
                                           Format(z11, "#.00000000e+00"), SPC(2), _
                                           Format(z12, "#.00000000e+00"), SPC(2), _
                                           Format(mdot, "#.00000000e+00"), SPC(2), _
                                           Format(Cp, "#.00000000e+00"), SPC(2), _
                                           Format(h, "#.00000000e+00"), SPC(2), _
                                           effside, SPC(2), dir, SPC(2), fromhe, SPC(2), _
                                           Format(Temp, "#.00000000e+00"))
                            End If

                            'plane
                        Else
                            ' Free plane: a single row from the exchanger's own bounds.
                            x11 = size.X1
                            y11 = size.Y1
                            z11 = size.Z1
                            x12 = size.X2
                            y12 = size.Y2
                            z12 = size.Z2
                            ' Here both the side code's axis and its sign come from the plane's
                            ' Direction, with no Effective_Side lookup.
                            Select Case size.Direction
                                Case GlbGeom.PlnDirEnum.Xneg
                                    effside = -1
                                Case GlbGeom.PlnDirEnum.Xpos
                                    effside = 1
                                Case GlbGeom.PlnDirEnum.Yneg
                                    effside = -2
                                Case GlbGeom.PlnDirEnum.Ypos
                                    effside = 2
                                Case GlbGeom.PlnDirEnum.Zneg
                                    effside = -3
                                Case GlbGeom.PlnDirEnum.Zpos
                                    effside = 3
                            End Select

                            ' Same rounding and unit change as the other branches, so every row's
                            ' bounds are written in the same units.
                            RoundAndChangeUnit(x11, y11, z11, x12, y12, z12, UnitChange)
                            ' Print out new values
                            PrintLine(2, ec, SPC(5), _
                                        Format(x11, "#.00000000e+00"), SPC(2), _
                                       Format(x12, "#.00000000e+00"), SPC(2), _
                                       Format(y11, "#.00000000e+00"), SPC(2), _
                                       Format(y12, "#.00000000e+00"), SPC(2), _
                                       Format(z11, "#.00000000e+00"), SPC(2), _
                                       Format(z12, "#.00000000e+00"), SPC(2), _
                                       Format(mdot, "#.00000000e+00"), SPC(2), _
                                       Format(Cp, "#.00000000e+00"), SPC(2), _
                                       Format(h, "#.00000000e+00"), SPC(2), _
                                       effside, SPC(2), dir, SPC(2), fromhe, SPC(2), _
                                       Format(Temp, "#.00000000e+00"))
                        End If
                        'end if for check included
                    End If
                Next
            End If

        End Sub

    End Class

End Module
