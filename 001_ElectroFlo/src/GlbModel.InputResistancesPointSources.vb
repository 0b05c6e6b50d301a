' Writes sections of a text input file through file number 2: solid-solid interface resistances,
' thermal/electrical resistance planes, point sources in two layouts, and heated volumes. Each
' section prints a separator, a heading and a count line. Only when the count is above zero does
' it add a column header and one row per item. When an item's data switch is 1, a function/table
' block from Input_BC_FunsTabs follows that item's row. The point-source writer counts its rows
' with the same filters it later uses to print them, so the count matches the rows written. The
' resistance and heated-volume writers first append their 2D lists onto the main lists, so each
' call appends those entries again.
Partial Module GlbModel

    Partial Class Model

#Region "Resist"
        ''' <summary>
        ''' Writes included interfaces in two passes: a summary row for each, then a second block
        ''' with one line per interface. Both passes walk bcOrdered, so the nth line of the second
        ''' block belongs to the nth summary row.
        ''' </summary>
        Private Sub Input_Solid_Resistances()
            '************************************************************************
            'PURPOSE: Sub to print out the model Solid-Solid Resistance information
            '         to the input file.
            '************************************************************************

            'Add Heading
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Solid-Solid Interface >>")
            PrintLine(2)

            PrintLine(2, "[No of BC's]")
            ' Collects the included interfaces once, so the printed count and both passes use the
            ' same ordered subset. Because excluded entries are skipped, line numbers run 1, 2, 3
            ' over included interfaces only.
            Dim included As Integer = 0
            Dim bcOrdered As New List(Of BCResistSolid.SolidResistance)
            For Each solidInterface As BCResistSolid.SolidResistance In CMod.BCSolidResistances.Values
                If Not solidInterface.Include Then Continue For
                included += 1
                bcOrdered.Add(solidInterface)
            Next
            PrintLine(2, included)

            ' With a count of 0, nothing follows the count line in this section.
            If included > 0 Then
                PrintLine(2, "No    Soild   MID    Thickness    No Solids Linked")
                PrintLine(2, "---   -----   ----  -----------   ----------------")
                Dim lineNo As Integer = 1
                For i As Integer = 0 To bcOrdered.Count - 1
                    Dim solidInterface As BCResistSolid.SolidResistance = bcOrdered(i)

                    ' These defaults are overwritten below before printing. NumSolidsLinked keeps
                    ' its 0 only for interfaces that apply to all solids.
                    Dim MasterIDPrint As Integer = 1
                    Dim MIDPrint As Integer = 1
                    Dim ThicknessPrint As Single = 1.0F
                    Dim NumSolidsLinked As Integer = 0

                    ' Solid and material IDs are 1-based positions in the ordered lists. If
                    ' IndexOf returns -1 for an item that is not present, the printed ID is 0.
                    MasterIDPrint = CMod.Solids_Ordered_.IndexOf(solidInterface.solidMain) + 1
                    MIDPrint = inpInfo.lstInpMaterials.IndexOf(solidInterface.mat) + 1
                    ' A linked count of 0 marks an all-solids interface, whose second-pass line
                    ' carries direction flags instead of solid IDs.
                    If Not solidInterface.resistanceToAllSolids Then
                        NumSolidsLinked = solidInterface.solids.Count
                    End If
                    ' Example: a thickness of 0.5 with UnitChange 0.001 prints 0.0005.
                    ThicknessPrint = solidInterface.thickness * Me.UnitChange

                    PrintLine(2, lineNo, SPC(2), MasterIDPrint, SPC(2), MIDPrint, SPC(2), ThicknessPrint, SPC(2), NumSolidsLinked)
                    lineNo += 1
                Next

                PrintLine(2, "Solid IDs / Dir Flags:")
                For i As Integer = 0 To bcOrdered.Count - 1
                    Dim solidInterface As BCResistSolid.SolidResistance = bcOrdered(i)

                    ' Prints six 0/1 flags in the order X+, X-, Y+, Y-, Z+, Z-. The other branch
                    ' lists the 1-based indices of the linked solids.
                    If solidInterface.resistanceToAllSolids Then
                        PrintLine(2, User.bool01(solidInterface.resistXPos, False), SPC(2), User.bool01(solidInterface.resistXNeg, False), SPC(2), User.bool01(solidInterface.resistYPos, False), SPC(2), User.bool01(solidInterface.resistYNeg, False), SPC(2), User.bool01(solidInterface.resistZPos, False), SPC(2), User.bool01(solidInterface.resistZNeg, False))
                    Else
                        For Each s As GlbGeom.Solid In solidInterface.solids
                            ' Print does not end the line, so all IDs of one interface share a
                            ' line. PrintLine(2) below ends it, and gives a bare line when solids
                            ' is empty.
                            Print(2, CMod.Solids_Ordered_.IndexOf(s) + 1, SPC(2))
                        Next
                        PrintLine(2)
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Merges the 2D resistance planes into lstResistances before counting, so the count and
        ''' the rows cover both lists.
        ''' </summary>
        Private Sub Input_Resistances()
            '************************************************************************
            'PURPOSE: Sub to print out Thermal/Electrical resistance values in EF
            'input file
            '************************************************************************

            'Add Heading
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Thermal/Electrical Resistance >>")
            PrintLine(2)

            Dim i As Integer
            Dim fcn As clsInput.inpResistancePlane
            Dim inp As clsInput.inpResistancePlane

            PrintLine(2, "[No of Resistors]")
            ' lstResistances is not cleared here, so every call appends the 2D entries once more.
            For Each inp In inpInfo.lstResistances2D
                inpInfo.lstResistances.Add(inp) 'update current item
            Next

            i = inpInfo.lstResistances.Count
            PrintLine(2, i)

            If i > 0 Then
                'FORMAT HEADING
                PrintLine(2, "     Value    ", SPC(2), _
                                "Type", SPC(2), _
                                "NFT ", SPC(2), _
                                "Therm/Elec", SPC(2), _
                                "     XMin     ", SPC(2), _
                                "     XMax     ", SPC(2), _
                                "     YMin     ", SPC(2), _
                                "     YMax     ", SPC(2), _
                                "     ZMin     ", SPC(2), _
                                "     ZMax     ", SPC(2), _
                                "Dir ", SPC(2), _
                                "EltGrp ID")
                PrintLine(2, "--------------", SPC(2), _
                                "----", SPC(2), _
                                "----", SPC(2), _
                                "----------", SPC(2), _
                                "--------------", SPC(2), _
                                "--------------", SPC(2), _
                                "--------------", SPC(2), _
                                "--------------", SPC(2), _
                                "--------------", SPC(2), _
                                "--------------", SPC(2), _
                                "----", SPC(2), _
                                "----")
                For Each fcn In inpInfo.lstResistances
                    ' The Type column prints DataSW + 1, e.g. DataSW 0 prints 0001 and DataSW 1
                    ' prints 0002. Coordinates use scientific notation with eight decimals.
                    PrintLine(2, Format$(fcn.resist, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.res.DataSW + 1, "0000"), SPC(2), _
                                    Format$(fcn.NFTab, "0000"), SPC(5), _
                                    fcn.res.ThermElecSW, SPC(6), _
                                    Format$(fcn.x1, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.x2, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.y1, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.y2, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.z1, "#.00000000e+00"), SPC(2), _
                                    Format$(fcn.z2, "#.00000000e+00"), SPC(2), _
                                    fcn.dir, SPC(2), _
                                    fcn.eltGrpID)

                    'PRINT FUNCTIONS
                    If fcn.res.DataSW = 1 Then
                        ' The function/table block follows its resistor row directly, scaled by
                        ' the resistance unit's multiplier and constant.
                        Input_BC_FunsTabs(fcn.res.Functs, fcn.res.Tables, CMod.ResistanceUnit.ConversionMult, CMod.ResistanceUnit.ConversionConst)
                    End If
                Next
            End If
        End Sub
#End Region

#Region "Power Sources"
        ''' <summary>
        ''' Tab-separated layout that reads prepared entries from lstPointSources rather than
        ''' BCPointSources. It writes a fixed zero CurrVolt value and appends the entry's Name after
        ''' it.
        ''' </summary>
        Private Sub Input_PointSources_4_4()
            '************************************************************************
            'PURPOSE: Sub to print out point source information in EF input file.
            '************************************************************************

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Point Source >>")
            PrintLine(2)

            Dim i As Integer
            Dim fcn As clsInput.inpPointSource

            PrintLine(2, "[No of Sources]")
            i = inpInfo.lstPointSources.Count
            PrintLine(2, i)

            If i > 0 Then
                'FORMAT HEADING
                PrintLine(2, "    Value     " & Chr(9) & "IPnt" & Chr(9) & "JPnt" & Chr(9) & "KPnt" & Chr(9) & "Type" & Chr(9) & "SwEl" & Chr(9) & "VrTp" & Chr(9) & "NFT " & Chr(9) & "   CurrVolt   ")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------------------------")

                For Each fcn In inpInfo.lstPointSources

                    With fcn
                        ' Fields are joined with & and tab characters, so each value prints with
                        ' its default string form rather than a fixed width. Only VrTp 1 adds a
                        ' function block, using the entry's own cnv and cnst.
                        PrintLine(2, .Value & Chr(9) & .IPnt & Chr(9) & .JPnt & Chr(9) & .KPnt & Chr(9) & .Type & Chr(9) & .SwEl & Chr(9) & CStr(.VrTp) & Chr(9) & .NFT & Chr(9) & Format$(0, "#.00000000e+00") & Chr(9) & .Name)
                        If .VrTp = 1 Then
                            Input_BC_FunsTabs(.Functs, .Tables, .cnv, .cnst)
                        End If
                    End With
                Next
            End If
        End Sub 'Input_PointSources_4_4
        ''' <summary>
        ''' Runs two loops with identical filters: the first counts rows and the second writes them.
        ''' A source passes when swElect is set or the source is heat or temperature, so current and
        ''' voltage sources are dropped in non-electrical models.
        ''' </summary>
        Private Sub Input_PointSources()
            '************************************************************************
            'PURPOSE: Sub to print out point source information in EF input file.
            '************************************************************************

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Point Source >>")
            PrintLine(2)

            Dim i As Integer
            Dim fcn As BCPointSource.PointSource

            PrintLine(2, "[No of Sources]")
            i = 0
            For Each vs As BCPointSource.PointSource In BCPointSources.Values
                If Not vs.Include Then Continue For
                If CMod.ModelVars.swElect OrElse vs.SourceSW = BCPointSource.PSrcTypeEnum.Heat OrElse vs.SourceSW = BCPointSource.PSrcTypeEnum.Temperature Then
                    ' PlaneSW 0 yields one row per block whose solid is included; any other value
                    ' yields exactly one row. Example: a PlaneSW 0 source over three blocks, one
                    ' in an excluded solid, counts 2.
                    If vs.PlaneSW = 0 Then
                        For Each block As GlbBlk.Block In vs.Blocks
                            If block.Solid.Include Then i += 1
                        Next
                    Else
                        i += 1
                    End If
                End If
            Next

            PrintLine(2, i)

            If i > 0 Then
                'FORMAT HEADING
                PrintLine(2, "    Value     ", SPC(2), "IPnt", SPC(2), "JPnt", SPC(2), "KPnt", SPC(2), "Type", SPC(2), "SwEl", SPC(2), "VrTp", SPC(2), "NFT ", SPC(2), "   CurrVolt   ")
                PrintLine(2, "--------------", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "--------------")
                For Each fcn In BCPointSources.Values
                    If Not fcn.Include Then Continue For
                    If CMod.ModelVars.swElect OrElse fcn.SourceSW = BCPointSource.PSrcTypeEnum.Heat OrElse fcn.SourceSW = BCPointSource.PSrcTypeEnum.Temperature Then
                        Dim MeshX As Integer, MeshY As Integer, MeshZ As Integer
                        ' The source value is passed to Convert_Value_To_SI for the quantity
                        ' matching the source kind. It is formatted once and reused on every row
                        ' this source writes.
                        Dim ssigResult As Single = fcn.ac
                        Dim convMult As Double = 1.0, convConst As Double = 0.0
                        Dim ssType As Byte, swPres As Byte
                        Dim cTypeCode As String
                        ' ssType is 1 for current and heat and 2 for temperature and voltage.
                        ' swPres is 1 for the electrical kinds and 0 for the thermal ones. These
                        ' fill the Type and SwEl columns.
                        Select Case fcn.SourceSW
                            Case BCPointSource.PSrcTypeEnum.Current : ssType = 1 : swPres = 1 : User.Convert_Value_To_SI(ssigResult, GlbUnit.EnumUnit.Current)
                            Case BCPointSource.PSrcTypeEnum.Heat : ssType = 1 : swPres = 0 : User.Convert_Value_To_SI(ssigResult, GlbUnit.EnumUnit.Power)
                            Case BCPointSource.PSrcTypeEnum.Temperature : ssType = 2 : swPres = 0 : User.Convert_Value_To_SI(ssigResult, GlbUnit.EnumUnit.Temperature)
                            Case BCPointSource.PSrcTypeEnum.Voltage : ssType = 2 : swPres = 1 : User.Convert_Value_To_SI(ssigResult, GlbUnit.EnumUnit.Voltage)
                        End Select
                        cTypeCode = Format$(ssigResult, "#.00000000e+00")

                        MeshX = 0
                        MeshY = 0
                        MeshZ = 0

                        ' A conversion pair is chosen only when function data will be written.
                        ' Otherwise the defaults of 1.0 and 0.0 stay unused.
                        If fcn.DataSW = 1 Then
                            If fcn.SourceSW = BCPointSource.PSrcTypeEnum.Current Then
                                convMult = CMod.CurrentUnit.ConversionMult
                                convConst = CMod.CurrentUnit.ConversionConst
                            ElseIf fcn.SourceSW = BCPointSource.PSrcTypeEnum.Heat Then
                                convMult = CMod.PowerUnit.ConversionMult
                                convConst = CMod.PowerUnit.ConversionConst
                            ElseIf fcn.SourceSW = BCPointSource.PSrcTypeEnum.Voltage Then
                                convMult = CMod.VoltageUnit.ConversionMult
                                convConst = CMod.VoltageUnit.ConversionConst
                            ElseIf fcn.SourceSW = BCPointSource.PSrcTypeEnum.Temperature Then
                                convMult = CMod.TemperatureUnit.ConversionMult
                                convConst = CMod.TemperatureUnit.ConversionConst
                            End If
                        End If


                        ' PlaneSW 1 maps the source's own X1, Y1, Z1 to mesh indices through the
                        ' x1fm, x2fm and x3fm face arrays, bounded by imax, jmax and kmax.
                        If fcn.PlaneSW = 1 Then
                            MeshX = User.getMeshIJKOfLocation(fcn.X1, MeshProperties.x1fm, MeshProperties.imax, True)
                            MeshY = User.getMeshIJKOfLocation(fcn.Y1, MeshProperties.x2fm, MeshProperties.jmax, True)
                            MeshZ = User.getMeshIJKOfLocation(fcn.Z1, MeshProperties.x3fm, MeshProperties.kmax, True)
                            ' The NFT column is Functs.Count + Tables.Count, e.g. two functions
                            ' and one table give 3. Unlike the other integer columns, it is
                            ' printed without the 0000 format.
                            PrintLine(2, cTypeCode, SPC(2), Format$(MeshX, "0000"), SPC(2), Format$(MeshY, "0000"), SPC(2), Format$(MeshZ, "0000"), SPC(2), Format$(ssType, "0000"), SPC(2), Format$(swPres, "0000"), SPC(2), Format$(fcn.DataSW, "0000"), SPC(2), fcn.Functs.Count + fcn.Tables.Count, SPC(2), Format$(0, "#.00000000e+00"))

                            'PRINT FUNCTIONS
                            If fcn.DataSW = 1 Then
                                Input_BC_FunsTabs(fcn.Functs, fcn.Tables, convMult, convConst)
                            End If
                        Else
                            ' Each included block gets its own row at the location from
                            ' getXYZblkValues. When DataSW is 1, the function block is repeated
                            ' after every such row.
                            For Each blk As GlbBlk.Block In fcn.Blocks
                                If blk.Solid.Include Then
                                    Dim x As Single = 0, y As Single = 0, z As Single = 0
                                    fcn.getXYZblkValues(blk, x, y, z)
                                    MeshX = User.getMeshIJKOfLocation(x, MeshProperties.x1fm, MeshProperties.imax, True)
                                    MeshY = User.getMeshIJKOfLocation(y, MeshProperties.x2fm, MeshProperties.jmax, True)
                                    MeshZ = User.getMeshIJKOfLocation(z, MeshProperties.x3fm, MeshProperties.kmax, True)
                                    PrintLine(2, cTypeCode, SPC(2), Format$(MeshX, "0000"), SPC(2), Format$(MeshY, "0000"), SPC(2), Format$(MeshZ, "0000"), SPC(2), Format$(ssType, "0000"), SPC(2), Format$(swPres, "0000"), SPC(2), Format$(fcn.DataSW, "0000"), SPC(2), fcn.Functs.Count + fcn.Tables.Count, SPC(2), Format$(0, "#.00000000e+00"))

                                    'PRINT FUNCTIONS
                                    If fcn.DataSW = 1 Then
                                        Input_BC_FunsTabs(fcn.Functs, fcn.Tables, convMult, convConst)
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        End Sub 'Input_PointSources
        ''' <summary>
        ''' Merges the 2D regions into lstHeatedVolumes and prints the count. It then writes all
        ''' geometry rows first, followed by a power section per region, so the nth power section
        ''' pairs with the nth geometry row.
        ''' </summary>
        Private Sub Input_HeatedVolumes()

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Heated Volume >>")
            PrintLine(2)

            Dim i As Integer
            Dim inp As clsInput.inpHeatedVolume

            PrintLine(2, "[No of Regions]")

            ' As with resistances, the main list is not cleared, so repeated calls append the 2D
            ' regions again.
            For Each inp In inpInfo.lstHeatedVolumes2D
                inpInfo.lstHeatedVolumes.Add(inp)
            Next
            i = inpInfo.lstHeatedVolumes.Count
            PrintLine(2, i)

            If i > 0 Then
                PrintLine(2, "    X1htrgl   ", SPC(2), "    X1htrgr   ", SPC(2), "    X2htrgl   ", SPC(2), "    X2htrgr   ", SPC(2), "    X3htrgl   ", SPC(2), "    X3htrgr   ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")

                Dim q As Integer

                ' The first pass writes only the six bounding coordinates of each region, under
                ' the single header above.
                For q = 0 To inpInfo.lstHeatedVolumes.Count - 1
                    inp = inpInfo.lstHeatedVolumes.Item(q)
                    Input_HeatedVolume_XYZValues(inp.x1, inp.x2, inp.y1, inp.y2, inp.z1, inp.z2)
                Next q
                For q = 0 To inpInfo.lstHeatedVolumes.Count - 1
                    inp = inpInfo.lstHeatedVolumes.Item(q)
                    ' The power header sits inside the loop, so it is repeated before each
                    ' region's power values, which carry the region's NFTab and element-group ID.
                    Input_HeatedVolume_PowerHeader()
                    Input_HeatedVolume_PowerValues(inp.hvol, inp.volHeatSI, inp.NFTab, inp.eltGrpID)
                Next

            End If
        End Sub 'Input_HeatedVolumes()
#End Region

    End Class
End Module 'GlbModel
