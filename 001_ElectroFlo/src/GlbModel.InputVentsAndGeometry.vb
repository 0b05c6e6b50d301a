' Writes the geometry part of a text input file to file number 2 as labelled sections, each with a
' bracketed tag, a count, column headings and one row per item. Input_Geometry writes the mesh
' array limits, then calls Input_Vents, then writes the block section. Shadow blocks come first in
' the block section when MultiSys is set, followed by every 3D block from Blk_Ordered. Each
' block's temperature comes from a slider temperature map, else the block's own initial
' temperature, else the model temperature. Material IDs are 1-based positions in
' inpInfo.lstInpMaterials. Input_Solid2D writes the 2D solids as a separate tab-separated section.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module GlbModel

    Partial Public Class Model

        Private Sub Input_Vents()

            Dim itx As Integer
            Dim vr As GlbModel.clsInput.inpVent
            FileSystem.PrintLine(2, "---------------------------------------------------------------")
            FileSystem.PrintLine(2, "<< Vent Parameters >>")
            FileSystem.PrintLine(2, "[IVntMX]")
            ' The 2D vents are appended to lstVents before it is counted, so the count and the
            ' rows include them; each call appends them to the shared list again.
            For Each vnt2D As GlbModel.clsInput.inpVent In inpInfo.lstVents2D
                inpInfo.lstVents.Add(vnt2D)

            Next
            itx = inpInfo.lstVents.Count
            FileSystem.PrintLine(2, itx)
            ' With no vents, only the tag and a count of 0 are written, with no column headings.
            If itx > 0 Then
                FileSystem.PrintLine(2, " ")
                FileSystem.PrintLine(2, "    X1VntL    ", SPC(2), "    X1VntR    ", SPC(2), "    X2VntL    ", SPC(2), "    X2VntR    ", SPC(2), _
                    "    X3VntR    ", SPC(2), "    X3VntR    ", SPC(2), "     C0       ", SPC(2), "      C1      ", SPC(2), " MID ", SPC(2), " EltGrpID ")
                FileSystem.PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                    "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "-----", SPC(2), "----------")

                ' Bounds are written as x1, x2, y1, y2, z1, z2, so each axis's pair sits together;
                ' "#.00000000e+00" turns 0.0125 into "1.25000000e-02".
                For Each vr In inpInfo.lstVents
                    FileSystem.PrintLine(2, Format((vr.x1), "#.00000000e+00"), SPC(2), Format((vr.x2), "#.00000000e+00"), SPC(2), _
                            Format((vr.y1), "#.00000000e+00"), SPC(2), Format((vr.y2), "#.00000000e+00"), SPC(2), _
                            Format((vr.z1), "#.00000000e+00"), SPC(2), Format((vr.z2), "#.00000000e+00"), SPC(2), _
                            Format((vr.vnt.OpenRatio), "#.00000e+00"), SPC(2), Format((vr.vnt.LossCoefficient), "#.00000e+00"), SPC(2), _
                            vr.matID, SPC(2), vr.dir, SPC(2), vr.eltGrpID)
                Next
            End If
        End Sub

        Private Sub Input_Geometry(Optional ByVal MultiSys As Boolean = False)
            Dim imx As Integer, jmx As Integer, kmx As Integer
            Dim vr As GlbBlk.Block, j As Integer, Ntv As Integer
            Dim iCurrID As Integer
            Dim CondReg As Integer
            Dim BoardMat As GlbMat.Material
            Dim BoardMatID As Integer

            Dim slSRDX As Double, slSRDY As Double, slSRDZ As Double

            Dim strSliderNamesAndValues As Dictionary(Of String, String)
            Dim loweredLayerName As String

            Dim TempVal As Single 'temperature value from sliders if exists
            Dim currUsedTemp As BCTemp.Temperature
            Dim shadowMatID As Short
            Dim shadowTemp As Single
            Dim curSh As GlbBlk.ShadowBlock
            Dim slX1 As Double, slY1 As Double, slZ1 As Double
            Dim slX2 As Double, slY2 As Double, slZ2 As Double

            ' The mesh limits come from the shared model, not from any argument.
            imx = GlbModel.CMod.MeshProperties.imax
            jmx = GlbModel.CMod.MeshProperties.jmax
            kmx = GlbModel.CMod.MeshProperties.kmax

            FileSystem.PrintLine(2, "<< Array Max Vals >>")
            FileSystem.PrintLine(2, "Imx  Jmx  Kmx")
            FileSystem.PrintLine(2, "---  ---  ---")
            ' "000" pads to three digits, so 42 prints as "042"; larger values keep all their
            ' digits.
            FileSystem.PrintLine(2, Format((imx), "000"), SPC(2), Format((jmx), "000"), SPC(2), Format((kmx), "000"))

            ' The vent section sits between the array limits and the block section, so this call
            ' order fixes the section order in the file.
            Input_Vents()
            FileSystem.PrintLine(2, "===============================================================")

            'get block data
            FileSystem.PrintLine(2, "<< Block Parameters >>")
            FileSystem.PrintLine(2, "[ISRMX]")
            Ntv = 0


            Dim lst3DBlocks As New List(Of GlbBlk.Block)

            ' Only blocks marked ThreeD are kept, in Blk_Ordered order; blocks with any other
            ' direction2D are not written in this section.
            For j = 0 To Me.Blk_Ordered.Count - 1
                vr = Blk_Ordered(j)
                If vr.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    lst3DBlocks.Add(vr)
                End If
            Next

            ' Ntv has to match the number of rows written below: shadow rows appear only when
            ' MultiSys is set, and 3D block rows always appear. For example, 5 3D blocks and 2
            ' shadow blocks give 7.
            If MultiSys = False Then
                Ntv = lst3DBlocks.Count    'use the count that's used for printing info in loop below
            Else
                Ntv = lst3DBlocks.Count + GlbModel.CMod.ShadowBlocks.Count
            End If

            FileSystem.PrintLine(2, Ntv)
            FileSystem.PrintLine(2, " ")
            FileSystem.PrintLine(2, "    X1SRL     ", SPC(2), "    X1SRR     ", SPC(2), "    X2SRL     ", SPC(2), "    X2SRR     ", SPC(2), _
                "    X3SRL     ", SPC(2), "    X3SRR     ", SPC(2), " MID", SPC(2), "    TdatSR    ", SPC(2), "SWT", SPC(2), " SID", SPC(2), _
                " PID", SPC(2), " AID", SPC(2), "CndI", SPC(2), "     Name      ")

            FileSystem.PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                "--------------", SPC(2), "--------------", SPC(2), "----", SPC(2), "--------------", SPC(2), "---", SPC(2), "----", SPC(2), _
                "----", SPC(2), "----", SPC(2), "----", SPC(2), "---------------")

            'get sliders first to set temp for blocks that have sliders in their name
            '----------------------------------------------------------------------------------------
            strSliderNamesAndValues = New Dictionary(Of String, String)
            ' Builds a map from a block or component string to a temperature name. Only
            ' temperatures that are included, have PlaneSW = 0 and allow canUseNonLinkNodeInInput
            ' take part. The first temperature to claim a key wins, and later ones get a warning
            ' and are skipped, so the enumeration order of BCTemperatures decides the winner.
            For Each tempSlider As BCTemp.Temperature In GlbModel.CMod.BCTemperatures.Values
                If tempSlider.Include = True Then
                    If tempSlider.PlaneSW = 0 Then
                        If tempSlider.canUseNonLinkNodeInInput Then
                            For Each Bk In tempSlider.Blocks

                                If Bk.Solid.Include Then
                                    ' The key is the block's ToString, which is matched later
                                    ' against vr.ToString, so both must produce the same text.
                                    loweredLayerName = Bk.ToString

                                    If Not strSliderNamesAndValues.ContainsKey(loweredLayerName) Then
                                        strSliderNamesAndValues.Add(loweredLayerName, tempSlider.Name)
                                    Else
                                        User.PrintWarn(Bk.ToString & " has multiple temperatures associated to it. Please fix this. " & _
                                        "Temperature " & tempSlider.Name & " is ignored.")
                                    End If
                                End If
                            Next


                            For Each sld In tempSlider.Solids
                                If sld.Include Then
                                    ' Solids contribute every value in their Components, keyed by
                                    ' ToString in the same map as blocks.
                                    For Each IdWithBoard In sld.Components.Values
                                        loweredLayerName = IdWithBoard.ToString
                                        If Not strSliderNamesAndValues.ContainsKey(loweredLayerName) Then
                                            strSliderNamesAndValues.Add(loweredLayerName, tempSlider.Name)
                                        Else
                                            User.PrintWarn(IdWithBoard.ToString & " has multiple temperatures associated to it. Please fix this. " & _
                                            "Temperature " & tempSlider.Name & " is ignored.")

                                        End If


                                    Next

                                End If

                            Next
                        End If
                    End If
                End If
            Next
            '--------------------------------------------------------------------------------------------
            If MultiSys Then
                ' The shadow material ID is its 1-based position in the material list; if it is
                ' not in the list, IndexOf gives -1 and the ID becomes 0.
                shadowMatID = CShort(inpInfo.lstInpMaterials.IndexOf(GlbProject.proj.shadowMaterial) + 1)
                ' Every shadow block gets the model temperature, passed through
                ' Convert_Value_To_SI before it is written.
                shadowTemp = CMod.ModelVars.Temp
                User.Convert_Value_To_SI(shadowTemp, GlbUnit.EnumUnit.Temperature)
                For Each curSh In GlbModel.CMod.ShadowBlocks
                    slX1 = curSh.X1 : slY1 = curSh.Y1 : slZ1 = curSh.Z1
                    slX2 = curSh.X2 : slY2 = curSh.Y2 : slZ2 = curSh.Z2
                    ' Rounding and the unit change act on local copies, so curSh's own coordinates
                    ' are not passed in.
                    RoundAndChangeUnit(slX1, slY1, slZ1, slX2, slY2, slZ2, UnitChange)

                    ' For shadow rows, SWT is fixed at "001", SID is the 1-based position in
                    ' ShadowBlocks, PID and AID are "1", and CndI is "0".
                    FileSystem.PrintLine(2, Format(slX1, "#.00000000e+00"), SPC(2), Format(slX2, "#.00000000e+00"), SPC(2), _
                              Format(slY1, "#.00000000e+00"), SPC(2), Format(slY2, "#.00000000e+00"), SPC(2), _
                              Format(slZ1, "#.00000000e+00"), SPC(2), Format(slZ2, "#.00000000e+00"), SPC(2), _
                              shadowMatID, SPC(2), Format(shadowTemp, "#.00000000e+00"), SPC(2), _
                              Format(1, "000"), SPC(2), _
                              GlbModel.CMod.ShadowBlocks.IndexOf(curSh) + 1, SPC(2), _
                              "1", SPC(2), _
                              "1", SPC(2), _
                              "0", SPC(2), _
                              curSh.Name)
                Next
            End If

            ' 3D block rows follow any shadow rows, in the filtered Blk_Ordered order.
            For iCurrID = 0 To lst3DBlocks.Count - 1
                vr = lst3DBlocks(iCurrID)

                Dim iHasSlider As Byte 'check if block intersects with a slider, 1 - has slider

                'initialize
                iHasSlider = 0

                ' Temperature precedence is: slider map entry, then a non-empty strInitTemp, then
                ' the model temperature. Only the first sets iHasSlider, which is written in the
                ' SWT column as "001" rather than "000".
                If strSliderNamesAndValues.ContainsKey(vr.ToString) Then
                    'the temperature is that of the slider name
                    currUsedTemp = GlbModel.CMod.BCTemperatures(strSliderNamesAndValues.Item(vr.ToString))

                    'mark the block as a slider block
                    iHasSlider = 1

                    TempVal = currUsedTemp.ad
                    'Temp asigned to the solid
                Else
                    'check if block has initial temp assigned to it from the solver level
                    'if not, just take the model temperature
                    If vr.strInitTemp <> "" Then
                        ' CType parses the string as a Single; text that does not parse raises
                        ' InvalidCastException.
                        TempVal = CType(vr.strInitTemp, Single)
                        'Temp asigned to the solid
                        iHasSlider = 0
                    Else
                        TempVal = GlbModel.CMod.ModelVars.Temp
                        'set temp to the model temp then
                        iHasSlider = 0

                        'Temp asigned to the solid
                    End If
                End If

                ' Rounding and the unit change work on these copies, leaving the block's fields as
                ' they were.
                slSRDX = vr.X1
                slSRDY = vr.Y1
                slSRDZ = vr.Z1
                slX2 = vr.X2
                slY2 = vr.Y2
                slZ2 = vr.Z2
                RoundAndChangeUnit(slSRDX, slSRDY, slSRDZ, slX2, slY2, slZ2, UnitChange)
                ' The conversion runs after the source is chosen, so all three temperature sources
                ' go through the same conversion.
                User.Convert_Value_To_SI(TempVal, GlbUnit.EnumUnit.Temperature)

                BoardMat = Nothing
                BoardMatID = 0
                ' Solids named in lstBoardsLayers use the board's generated layer material. If
                ' that is Nothing, they fall back to the board's own material, with a warning only
                ' when layers exist.
                If GlbModel.CMod.lstBoardsLayers.ContainsKey(vr.Solid.Name) Then
                    Dim isBoard As GlbLayer.BoardLayers = GlbModel.CMod.lstBoardsLayers(vr.Solid.Name)

                    BoardMat = isBoard.GeneratedBoardMat

                    If BoardMat Is Nothing Then
                        If isBoard.lstLayers.Count > 0 Then
                            User.PrintWarn(isBoard.Board.Name & " layers material deleted. Using original board material")
                        End If
                        BoardMat = isBoard.Board.mat
                    End If


                    ' A material missing from lstInpMaterials gives ID 0.
                    BoardMatID = inpInfo.lstInpMaterials.IndexOf(BoardMat) + 1
                Else
                    BoardMat = vr.Solid.mat
                    BoardMatID = inpInfo.lstInpMaterials.IndexOf(BoardMat) + 1
                End If


                ' Only for board solids whose material has SWorth = 1, the ID is shifted by the
                ' solid's smallest direction: Y adds 1, X adds 2, any other direction adds
                ' nothing. A board material at index 3 (ID 4) with smallest direction Xpos prints
                ' ID 6.
                If BoardMat.SWorth = 1 AndAlso GlbModel.CMod.lstBoardsLayers.ContainsKey(vr.Solid.Name) Then
                    Select Case vr.Solid.SmallestDir
                        Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                            BoardMatID += 1
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            BoardMatID += 2
                    End Select

                End If

                ' CondReg is written as-is in the CndI column.
                CondReg = vr.getCondRegion

                ' SID, PID and AID are 1-based positions of the solid in Solids_Ordered_, of the
                ' part in its assembly's PaRts, and of the assembly in Assemblies. The name is
                ' written as assembly.part.block.
                FileSystem.PrintLine(2, Format(slSRDX, "#.00000000e+00"), SPC(2), Format(slX2, "#.00000000e+00"), SPC(2), _
                    Format(slSRDY, "#.00000000e+00"), SPC(2), Format(slY2, "#.00000000e+00"), SPC(2), _
                    Format(slSRDZ, "#.00000000e+00"), SPC(2), Format(slZ2, "#.00000000e+00"), SPC(2), _
                    BoardMatID, SPC(2), Format((TempVal), "#.00000000e+00"), SPC(2), Format(iHasSlider, "000"), SPC(2), _
                    GlbModel.CMod.Solids_Ordered_.IndexOf(vr.Solid) + 1, SPC(2), _
                    vr.Solid.PartPtr.AssemblyPtr.PaRts.IndexOf(vr.Solid.PartPtr) + 1, SPC(2), _
                    GlbModel.CMod.Assemblies.IndexOf(vr.Solid.PartPtr.AssemblyPtr) + 1, SPC(2), _
                    CondReg, SPC(2), _
                    vr.Solid.PartPtr.AssemblyPtr.Name & "." & _
                    vr.Solid.PartPtr.Name & "." & vr.ToString)

            Next


        End Sub


        'on 3/24/2010
        Private Sub Input_Solid2D()
            ' Rows are tab-separated rather than fixed-width like the block and vent sections.
            Dim num2DSolids As Integer
            Dim i, j As Integer
            Dim Model2Dlist As List(Of GlbSolid2D.inp2DSolid)
            Dim TdatSR As Single


            FileSystem.PrintLine(2, "=================================================================")
            FileSystem.PrintLine(2, "<< 2D Solids >>")

            Model2Dlist = inpInfo.solid2Dinfo.lst2DSolids
            num2DSolids = Model2Dlist.Count

            FileSystem.PrintLine(2, "[2DSMX]")
            FileSystem.PrintLine(2, num2DSolids)
            ' With no 2D solids, only the tag and a count of 0 are written.
            If num2DSolids > 0 Then
                TdatSR = GlbModel.CMod.ModelVars.Temp

                User.Convert_Value_To_SI(TdatSR, GlbUnit.EnumUnit.Temperature)

                Dim myD As Byte


                FileSystem.PrintLine(2)
                FileSystem.PrintLine(2, "SID" & vbTab & "MID" & vbTab & "   TdatSR  " & vbTab & "   Thick  " & vbTab & "Dir" & vbTab & "Name")
                FileSystem.PrintLine(2, "---" & vbTab & "---" & vbTab & "------------" & vbTab & "------------" & vbTab & "-" & vbTab & "--------------")

                j = 1
                For i = 0 To Model2Dlist.Count - 1
                    Dim p2DS As GlbSolid2D.inp2DSolid = Model2Dlist.Item(i)


                    ' The direction becomes 1 for X, 2 for Y and 3 for Z; any other value keeps
                    ' the default of 1.
                    myD = 1
                    Select Case p2DS.Dir
                        Case GlbGeom.Direction2DEnum.TwoDX
                            myD = 1
                        Case GlbGeom.Direction2DEnum.TwoDY
                            myD = 2
                        Case GlbGeom.Direction2DEnum.TwoDZ
                            myD = 3

                    End Select

                    With p2DS

                        ' The fields are joined into one string before printing, so PrintLine
                        ' writes them without its own column spacing.
                        FileSystem.PrintLine(2, New Object() {.SID & vbTab & .getMID & vbTab & .TdatSR & vbTab & .ThickSI & vbTab & myD & vbTab & .Name})

                    End With
                Next

            End If

        End Sub
        '-----------------

    End Class

End Module
