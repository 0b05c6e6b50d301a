' Writes the heat-removal boundary-condition section of the solver input to file number 2. The
' section has a title, a row count and, when that count is positive, a fixed-width table with one
' row per exchanger face. Input_HeatExchangers walks BCHeatExchangers twice, first to count the
' rows and then to write them. HeatExRowCount repeats the per-exchanger row rule, so an exchanger
' fed from another can point at the upstream exchanger's first row. A block exchanger becomes four
' rows, one per face parallel to its flow, sharing the mass flow by face width; a surface or plane
' exchanger becomes one row.
Partial Module GlbModelE

    Partial Public Class EModel

#Region "Objects"

#End Region

#Region "Properties"

#End Region

#Region " Members "

        ' Unit Change

#End Region


#Region " Input "

#Region "Heat Removal"
        ''' <summary>
        ''' Requires file number 2 to be open for output. Row IDs come from IDCntr, which rises once
        ''' per included exchanger and once more between the faces of a block. So a block that
        ''' starts at ID 3 uses IDs 3 to 6, and the next exchanger gets 7.
        ''' </summary>
        Private Sub Input_HeatExchangers()

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Heat Removal BC >>")
            PrintLine(2) '*** Blank Line
            PrintLine(2, "[No of BC's]")
            Dim iHeatExBCs As Integer = 0
            ' Counting pass. An included block exchanger adds 4 when its first block's solid is
            ' included, or else adds 1 when it has a surface whose block solid is included. Any
            ' other included exchanger adds 1, and excluded exchangers add nothing.
            For Each HeatEx As BCHeatExchanger.HeatExchanger In BCHeatExchangers.Values
                If HeatEx.Include Then

                    If HeatEx.PlaneSW = BCHeatExchanger.HeatExchanger.PlaneSelection.Block Then
                        If HeatEx.Blocks.Count > 0 AndAlso HeatEx.Blocks.Item(0).Solid.Include Then
                            iHeatExBCs += 4
                        ElseIf HeatEx.Surface IsNot Nothing AndAlso HeatEx.Surface.Block.Solid.Include Then
                            iHeatExBCs += 1
                        End If

                    Else
                        iHeatExBCs += 1

                    End If
                End If
            Next
            ' The count is written before the table and decides whether the table is written at
            ' all.
            PrintLine(2, iHeatExBCs)

            If iHeatExBCs > 0 Then
                ' X1L and X1R receive the x pair, X2L and X2R the y pair, and X3L and X3R the z
                ' pair. Flar holds the side code, dir the flow direction code and hxin the inlet
                ' link.
                PrintLine(2, "ID   ", SPC(2), _
                    "      X1L     ", SPC(2), _
                    "      X1R      ", SPC(2), _
                    "      X2L      ", SPC(2), _
                    "      X2R      ", SPC(2), _
                    "      X3L      ", SPC(2), _
                    "      X3R      ", SPC(2), _
                    "     mdot     ", SPC(2), _
                    "     Cp     ", SPC(2), _
                    "     h     ", SPC(2), _
                    "Flar ", SPC(2), _
                    "dir ", SPC(2), _
                    "hxin", SPC(2), _
                    " T  ")
                PrintLine(2, "-----", SPC(2), _
                          "--------------", SPC(2), _
                          "---------------", SPC(2), _
                          "---------------", SPC(2), _
                          "---------------", SPC(2), _
                          "---------------", SPC(2), _
                          "---------------", SPC(2), _
                         "--------------", SPC(2), _
                          "------------", SPC(2), _
                          "-----------", SPC(2), _
                          "-----", SPC(2), _
                          "----", SPC(2), _
                          "----", SPC(2), _
                          "----", SPC(2), _
                          "----")
                Dim IDCntr As Integer = 0
                ' Writing pass, in the same dictionary order as the counting pass, so IDs follow
                ' that order.
                For Each HeatEx As BCHeatExchanger.HeatExchanger In BCHeatExchangers.Values
                    If HeatEx.Include Then
                        ' The ID is taken before the branch is known; branches that write nothing
                        ' give it back.
                        IDCntr += 1
                        Dim X1 As Double
                        Dim Y1 As Double
                        Dim Z1 As Double
                        Dim X2 As Double
                        Dim Y2 As Double
                        Dim Z2 As Double

                        ' Flow, Cp and h are written as stored, in single precision; only the
                        ' coordinates go through RoundAndChangeUnit.
                        Dim Flow As Single = HeatEx.Mass_Flow_Rate
                        Dim Cp As Single = HeatEx.Specific_Heat
                        Dim HCoef As Single = HeatEx.Heat_Trans_Coef
                        Dim T As Single
                        Dim Side As Short
                        Dim Direc As Short

                        ' The flow direction becomes a signed axis code: 1, 2 and 3 for x, y and
                        ' z, negative for the negative sense.
                        Select Case HeatEx.Flow_Direction
                            Case GlbGeom.PlnDirEnum.Xneg
                                Direc = -1
                            Case GlbGeom.PlnDirEnum.Xpos
                                Direc = 1
                            Case GlbGeom.PlnDirEnum.Yneg
                                Direc = -2
                            Case GlbGeom.PlnDirEnum.Ypos
                                Direc = 2
                            Case GlbGeom.PlnDirEnum.Zneg
                                Direc = -3
                            Case GlbGeom.PlnDirEnum.Zpos
                                Direc = 3
                        End Select

                        Dim In_BC As Integer
                        ' The link is the row ID of the upstream exchanger. Each earlier exchanger
                        ' counts the rows it writes, so the link lands on the first of the
                        ' upstream exchanger's rows. Temperature is written as 0 because the inlet
                        ' comes from that row.
                        If HeatEx.Inlet_FromOther Then
                            ' Example: exchanger A is a block (4 rows), B is a plane (1 row), and
                            ' C is fed from B. Then iCnt reaches 4 at B and In_BC is 5. Exchangers
                            ' before the upstream one are counted even when excluded, but they add
                            ' 0.
                            Dim iCnt As Integer = 0
                            For Each He As BCHeatExchanger.HeatExchanger In BCHeatExchangers.Values
                                If ReferenceEquals(He, HeatEx.From_HeatEx) Then
                                    In_BC = iCnt + 1
                                    Exit For
                                Else
                                    iCnt += HeatExRowCount(He)
                                End If
                            Next
                            T = 0.0
                        Else
                            In_BC = 0
                            T = HeatEx.Temperature
                        End If

                        ' Block mode: the exchanger covers the four faces of its first block that
                        ' run parallel to the flow. Each face is written as its own row by
                        ' Input_HeatExSurf.
                        If HeatEx.PlaneSW = BCHeatExchanger.HeatExchanger.PlaneSelection.Block Then  'user wanted to use same data for all outer surfaces of block

                            If HeatEx.Blocks.Count > 0 Then
                                Dim Blk As GlbBlk.Block = HeatEx.Blocks.Item(0)
                                If Blk.Solid.Include = False Then
                                    ' Gives back the ID taken above so a skipped exchanger leaves
                                    ' no gap; HeatExRowCount returns 0 for the same case.
                                    IDCntr -= 1
                                    Continue For
                                End If
                                Dim dY As Double
                                Dim dZ As Double
                                Dim YperA As Double
                                Dim ZperA As Double


                                Select Case HeatEx.Flow_Direction
                                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                        dY = Math.Abs(Blk.Y2 - Blk.Y1)
                                        dZ = Math.Abs(Blk.Z2 - Blk.Z1)
                                        ' Each face gets the share of flow that its width holds of
                                        ' the block's cross-section perimeter. For flow along x
                                        ' with dY = 1 and dZ = 3, the perimeter is 8. Each y face
                                        ' (width dZ) then gets 3/8 and each z face 1/8, and the
                                        ' four shares sum to 1.
                                        YperA = dZ / (2.0 * dZ + 2.0 * dY)
                                        ZperA = dY / (2.0 * dZ + 2.0 * dY)

                                        Input_HeatExSurf(Blk.Y1Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)
                                        ' The ID advances between faces only; after the fourth
                                        ' face the next exchanger's own increment supplies the
                                        ' next ID.
                                        IDCntr += 1
                                        ' A nonzero In_BC counts as True, so a linked face points
                                        ' at the next row of the upstream exchanger. With In_BC 5,
                                        ' the faces link to rows 5, 6, 7 and 8, while unlinked
                                        ' faces keep 0.
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Y2Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Z1Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Z2Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)

                                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                        ' Flow along y: dY holds the x extent here. The x faces
                                        ' take the z width over the perimeter, and the z faces
                                        ' take the x width.
                                        dY = Math.Abs(Blk.X2 - Blk.X1)
                                        dZ = Math.Abs(Blk.Z2 - Blk.Z1)
                                        ZperA = dZ / (2.0 * dZ + 2.0 * dY)
                                        YperA = dY / (2.0 * dZ + 2.0 * dY)

                                        Input_HeatExSurf(Blk.X1Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.X2Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Z1Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Z2Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)

                                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                        ' Flow along z: dZ holds the y extent here. The x faces
                                        ' take the y width over the perimeter, and the y faces
                                        ' take the x width.
                                        dY = Math.Abs(Blk.X2 - Blk.X1)
                                        dZ = Math.Abs(Blk.Y2 - Blk.Y1)
                                        ZperA = dZ / (2.0 * dZ + 2.0 * dY)
                                        YperA = dY / (2.0 * dZ + 2.0 * dY)

                                        Input_HeatExSurf(Blk.X1Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.X2Surf, IDCntr, Flow * ZperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Y1Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)
                                        IDCntr += 1
                                        If In_BC Then In_BC += 1
                                        Input_HeatExSurf(Blk.Y2Surf, IDCntr, Flow * YperA, Cp, HCoef, In_BC, T, Direc)
                                End Select

                            Else
                                ' Single-surface case when no block is attached. It is skipped,
                                ' and its ID given back, when there is no surface or that
                                ' surface's block solid is excluded.
                                If HeatEx.Surface Is Nothing OrElse HeatEx.Surface.Block.Solid.Include = False Then
                                    IDCntr -= 1
                                    Continue For
                                End If
                                X1 = HeatEx.Surface.X1
                                Y1 = HeatEx.Surface.Y1
                                Z1 = HeatEx.Surface.Z1

                                X2 = HeatEx.Surface.X2
                                Y2 = HeatEx.Surface.Y2
                                Z2 = HeatEx.Surface.Z2

                                ' The side code takes its axis from the surface's global
                                ' direction, where X1 and X2 faces both give axis 1. Its sign
                                ' comes from Effective_Side, so a positive-side Y2 face gives 2.
                                Select Case HeatEx.Surface.GetGlobalDirection
                                    Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                        If HeatEx.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            Side = 1
                                        Else
                                            Side = -1
                                        End If
                                    Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                        If HeatEx.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            Side = 2
                                        Else
                                            Side = -2
                                        End If
                                    Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                        If HeatEx.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                                            Side = 3
                                        Else
                                            Side = -3
                                        End If
                                End Select

                                ' Only the six coordinates are converted with UnitChange. The row
                                ' then writes the x pair, y pair and z pair in that order to match
                                ' the header columns.
                                RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, UnitChange)
                                PrintLine(2, IDCntr, SPC(5), _
                                     Utility.CSciStrInvariant(X1, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(X2, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Y1, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Y2, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Z1, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Z2, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Flow, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(Cp, "#.00000000e+00"), SPC(2), _
                                     Utility.CSciStrInvariant(HCoef, "#.00000000e+00"), SPC(2), _
                                     Side, SPC(2), _
                                     Direc, SPC(2), _
                                     In_BC, SPC(2), _
                                     Utility.CSciStrInvariant(T, "#.00000000e+00"))
                            End If

                        Else
                            ' Plane mode: the coordinates come straight from the exchanger, and
                            ' Side is the signed axis of Direction, coded the same way as Direc.
                            X1 = HeatEx.X1
                            Y1 = HeatEx.Y1
                            Z1 = HeatEx.Z1
                            X2 = HeatEx.X2
                            Y2 = HeatEx.Y2
                            Z2 = HeatEx.Z2
                            Select Case HeatEx.Direction
                                Case GlbGeom.PlnDirEnum.Xneg
                                    Side = -1
                                Case GlbGeom.PlnDirEnum.Xpos
                                    Side = 1
                                Case GlbGeom.PlnDirEnum.Yneg
                                    Side = -2
                                Case GlbGeom.PlnDirEnum.Ypos
                                    Side = 2
                                Case GlbGeom.PlnDirEnum.Zneg
                                    Side = -3
                                Case GlbGeom.PlnDirEnum.Zpos
                                    Side = 3
                            End Select

                            RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, UnitChange)
                            PrintLine(2, IDCntr, SPC(5), _
                                 Utility.CSciStrInvariant(X1, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(X2, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Y1, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Y2, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Z1, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Z2, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Flow, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(Cp, "#.00000000e+00"), SPC(2), _
                                 Utility.CSciStrInvariant(HCoef, "#.00000000e+00"), SPC(2), _
                                 Side, SPC(2), _
                                 Direc, SPC(2), _
                                 In_BC, SPC(2), _
                                 Utility.CSciStrInvariant(T, "#.00000000e+00"))
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns the number of rows one exchanger adds to the table, following the writing pass,
        ''' so Input_HeatExchangers can find an upstream exchanger's first row. It gives 0 when
        ''' excluded and 1 for non-block selections. For a block selection it gives 4 when the first
        ''' block's solid is included and 0 when that solid is excluded.
        ''' </summary>
        Private Function HeatExRowCount(ByVal He As BCHeatExchanger.HeatExchanger) As Integer
            If Not He.Include Then Return 0
            If He.PlaneSW <> BCHeatExchanger.HeatExchanger.PlaneSelection.Block Then Return 1
            ' Once any block is attached, the surface is not checked, just as in the writing pass.
            If He.Blocks.Count > 0 Then
                If He.Blocks.Item(0).Solid.Include Then Return 4
                Return 0
            End If
            ' Block selection with no blocks: one row only if a surface exists and its block's
            ' solid is included.
            If He.Surface IsNot Nothing AndAlso He.Surface.Block.Solid.Include Then Return 1
            Return 0
        End Function
#End Region


#End Region
        
    End Class

End Module
