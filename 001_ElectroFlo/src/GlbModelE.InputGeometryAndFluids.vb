' Writes the vent, mesh-size, block, 2D-solid and fluid-property sections of the solver input deck
' as fixed-width text to file number 2, which must already be open. Input_Geometry writes the mesh
' array maxima and then calls Input_Vents, so the vent table always sits between the maxima and
' the block table. The block table lists shadow blocks first in multi-system mode, then every 3D
' block, each with a 1-based material index taken from its position in inpInfo.lstInpMaterials.
' Input_Solid2D and Input_Fluids write their own sections from inpInfo and Fluid_Current.
' Input_Fluids checks fluid properties interactively and closes file 2 if the user declines to
' continue.
Imports ElectroFlo.BC
Imports ElectroFlo.GlbAssembly
Imports ElectroFlo.GlbUtilityE.Utility

Partial Module GlbModelE

#Region "Functions"
    Partial Class EModel
#Region "Input File Functions"

        ''' <summary>
        ''' Generates the Vents input deck
        ''' </summary>
        Private Sub Input_Vents()
            Dim LastVntMatl As Integer, pVent As clsInputE.inpVent
            'Write the Vents Section
            PrintLine(2, "---------------------------------------------------------------")
            PrintLine(2, "<< Vent Parameters >>")
            PrintLine(2, "[IVntMX]")

            ' Each 2D vent is appended to lstVents so that the count and the rows below cover both
            ' lists; each call of this sub appends them again, so lstVents grows with every call.
            For Each pVent In inpInfo.lstVents2D
                inpInfo.lstVents.Add(pVent)
            Next
            ' The number written under [IVntMX] is this combined total; when it is zero only the
            ' count is written and both header rows and the table are skipped.
            LastVntMatl = inpInfo.lstVents.Count
            PrintLine(2, LastVntMatl)
            If LastVntMatl > 0 Then
                PrintLine(2, " ")
                PrintLine(2, "    X1VntL    ", SPC(2), "    X1VntR    ", SPC(2), "    X2VntL    ", SPC(2), "    X2VntR    ", SPC(2), "    X3VntR    ",
                                                 SPC(2), "    X3VntR    ", SPC(2), "     C0       ", SPC(2), "      C1      ", SPC(2), " MID ", SPC(2), "Dir ", SPC(2), " EltGrpID ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------",
                                                 SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "-----", SPC(2), "----", SPC(2), "----------")
                For Each curVent As clsInputE.inpVent In inpInfo.lstVents
                    ' Each row gives the low and high coordinate for x, then y, then z, in
                    ' invariant scientific notation with eight decimals, then open ratio and loss
                    ' coefficient with five, then material id, direction and element group id,
                    ' separated by two spaces.
                    PrintLine(2, CSciStrInvariant(curVent.x1, "#.00000000e+00"), SPC(2), CSciStrInvariant(curVent.x2, "#.00000000e+00"), SPC(2),
                                                        CSciStrInvariant(curVent.y1, "#.00000000e+00"), SPC(2), CSciStrInvariant(curVent.y2, "#.00000000e+00"), SPC(2),
                                                        CSciStrInvariant(curVent.z1, "#.00000000e+00"), SPC(2), CSciStrInvariant(curVent.z2, "#.00000000e+00"), SPC(2),
                                                        CSciStrInvariant(curVent.vnt.OpenRatio, "#.00000e+00"), SPC(2), CSciStrInvariant(curVent.vnt.LossCoefficient, "#.00000e+00"), SPC(2), curVent.matID, SPC(2), curVent.dir, SPC(2), curVent.eltGrpID)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Generates the Solid/Block Input deck
        ''' </summary>
        ''' <param name="MultiSys">Multi-system eflo structure (i.e. Subscale)</param>
        ''' <remarks></remarks>
        Private Sub Input_Geometry(Optional MultiSys As Boolean = False)
            Dim I As Integer, CurBlk As Block
            Dim BlkTemp As Single
            Dim MaxSRCnt As Integer
            PrintLine(2, "<< Array Max Vals >>")
            PrintLine(2, "Imx  Jmx  Kmx")
            PrintLine(2, "---  ---  ---")
            ' The three mesh maxima are zero-padded to three digits, e.g. 45 prints as "045";
            ' values above 999 simply print wider.
            PrintLine(2, Format(GlbModelE.EMod.MeshProperties.imax, "000"), SPC(2), Format(GlbModelE.EMod.MeshProperties.jmax, "000"), SPC(2), Format(GlbModelE.EMod.MeshProperties.kmax, "000"))
            Input_Vents()

            PrintLine(2, "===============================================================")
            PrintLine(2, "<< Block Parameters >>")
            PrintLine(2, "[ISRMX]")
            MaxSRCnt = 0

            Dim solids2Include As New List(Of Block)
            'Count the number of solid regions
            For I = 0 To Blk_Ordered.Count - 1
                CurBlk = Blk_Ordered(I)

                ' Only blocks marked ThreeD go into this table; blocks with any 2D direction are
                ' left out of it, and their order follows Blk_Ordered.
                If CurBlk.direction2D = Direction2DEnum.ThreeD Then
                    solids2Include.Add(CurBlk)
                End If
            Next
            If MultiSys = False Then
                MaxSRCnt = solids2Include.Count
            Else
                ' In multi-system mode the declared count also includes the shadow blocks, because
                ' their rows are written ahead of the regular blocks below.
                MaxSRCnt = solids2Include.Count + GlbModelE.EMod.ShadowBlocks.Count
            End If
            PrintLine(2, MaxSRCnt)
            PrintLine(2, " ")
            PrintLine(2, "    X1SRL     ", SPC(2), "    X1SRR     ", SPC(2), "    X2SRL     ", SPC(2), "    X2SRR     ", SPC(2), "    X3SRL     ", SPC(2), "    X3SRR     ", SPC(2),
                " MID", SPC(2), "    TdatSR    ", SPC(2), "SWT", SPC(2), " SID", SPC(2), " PID", SPC(2), " AID", SPC(2), "CndI", SPC(2), "     Name      ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2),
                "--------------", SPC(2), "----", SPC(2), "--------------", SPC(2), "---", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "---------------")

            'get the temperatures.
            Dim BlocksAssignedConditions As New Dictionary(Of String, String)
            ' Builds a map from block name to temperature condition name, considering only
            ' included conditions with PlaneSW zero, 3D region geometry and
            ' canUseNonLinkNodeInInput set.
            For Each tempBC As BCTemp.Temperature In GlbModelE.EMod.BCTemperatures.Values()
                If Not tempBC.Include Then Continue For
                If tempBC.PlaneSW <> 0 Then Continue For
                If tempBC.GeomType <> BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D Then Continue For

                If tempBC.canUseNonLinkNodeInInput Then
                    'get all the regions
                    For Each blk As Block In tempBC.Blocks
                        ' Blocks listed directly on the condition are skipped when their solid is
                        ' excluded.
                        If Not blk.Solid.Include() Then Continue For
                        ' The first condition that claims a block keeps it; any later one claiming
                        ' the same block is only warned about, so which one wins depends on the
                        ' enumeration order of BCTemperatures.Values.
                        If BlocksAssignedConditions.ContainsKey(blk.ToString) = False Then
                            BlocksAssignedConditions.Add(blk.ToString, tempBC.Name)
                        Else
                            User.PrintWarn(blk.ToString & " has multiple temperatures associated to it. Please fix this. Temperature " & tempBC.Name & " is ignored.")
                        End If
                    Next
                    For Each curSolid As Solid In tempBC.Solids
                        If Not curSolid.Include() Then Continue For
                        ' For a whole solid, every component block is claimed by the condition.
                        For Each blk In curSolid.Components.Values
                            If BlocksAssignedConditions.ContainsKey(blk.ToString) = False Then
                                BlocksAssignedConditions.Add(blk.ToString, tempBC.Name)
                            Else
                                User.PrintWarn(blk.ToString & " has multiple temperatures associated to it. Please fix this. Temperature " & tempBC.Name & " is ignored.")
                            End If
                        Next
                    Next

                End If
            Next

            If MultiSys Then

                ' IndexOf gives -1 when the shadow material is not in the list, which would print
                ' material number 0.
                Dim shadowMaterialNum As Integer = inpInfo.lstInpMaterials.IndexOf(GlbProjectE.projE.shadowMaterial) + 1
                ' Every shadow block gets the model's default temperature, converted to SI once
                ' before the loop.
                Dim shadowBlkTemp As Single = GlbModelE.EMod.ModelVars.Temp
                User.Convert_Value_To_SI(shadowBlkTemp, GlbUnitE.EnumUnitE.Temperature)

                For Each shadowblk As ShadowBlock In GlbModelE.EMod.ShadowBlocks
                    Dim x1 As Double = shadowblk.X1
                    Dim y1 As Double = shadowblk.Y1
                    Dim z1 As Double = shadowblk.Z1
                    Dim x2 As Double = shadowblk.X2
                    Dim y2 As Double = shadowblk.Y2
                    Dim z2 As Double = shadowblk.Z2
                    ' Rounding and unit change act on local copies, so the shadow block's own
                    ' coordinates are left as they are.
                    RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, UnitChange)
                    ' A shadow row uses switch 001, its 1-based position in ShadowBlocks as SID,
                    ' fixed PID and AID of 1 and CndI 0; IndexOf searches the list again for each
                    ' row.
                    PrintLine(2, CSciStrInvariant(x1, "#.00000000e+00"), SPC(2), CSciStrInvariant(x2, "#.00000000e+00"), SPC(2),
                    CSciStrInvariant(y1, "#.00000000e+00"), SPC(2), CSciStrInvariant(y2, "#.00000000e+00"), SPC(2),
                    CSciStrInvariant(z1, "#.00000000e+00"), SPC(2), CSciStrInvariant(z2, "#.00000000e+00"), SPC(2),
                    shadowMaterialNum, SPC(2), CSciStrInvariant(shadowBlkTemp, "#.00000000e+00"), SPC(2), Format(1, "000"), SPC(2),
                    GlbModelE.EMod.ShadowBlocks.IndexOf(shadowblk) + 1, SPC(2), "1", SPC(2), "1", SPC(2), "0", SPC(2), shadowblk.Name)
                Next
            End If

            For I = 0 To solids2Include.Count - 1
                CurBlk = solids2Include(I)

                'Check to see if the it has a thermal condition assigned to it
                Dim ctSW As Byte = 0
                ' A block claimed by a temperature condition takes that condition's TempValue with
                ' switch 1; otherwise it takes its own initial temperature string, or the model
                ' default when that is empty, with switch 0.
                If BlocksAssignedConditions.ContainsKey(CurBlk.ToString) Then
                    Dim assignedBC = GlbModelE.EMod.BCTemperatures(BlocksAssignedConditions(CurBlk.ToString))
                    ctSW = 1

                    BlkTemp = assignedBC.TempValue
                    'BlkTemp is what is user is using in the model. For eflo it has to be in SI
                Else
                    'Else just set his as the temperature CurBlk.strInitTemp always the temperature in deg C
                    If CurBlk.strInitTemp <> "" Then
                        BlkTemp = ConvertStringToSingle(CurBlk.strInitTemp)
                        ctSW = 0
                    Else
                        BlkTemp = EMod.ModelVars.Temp
                        ctSW = 0
                    End If
                End If

                Dim MeshBlkX1 As Double = CurBlk.X1
                Dim MeshBlkY1 As Double = CurBlk.Y1
                Dim MeshBlkZ1 As Double = CurBlk.Z1
                Dim MeshBlkX2 As Double = CurBlk.X2
                Dim MeshBlkY2 As Double = CurBlk.Y2
                Dim MeshBlkZ2 As Double = CurBlk.Z2
                ' Coordinates are copied into locals first, so rounding and unit conversion never
                ' change the block itself.
                RoundAndChangeUnit(MeshBlkX1, MeshBlkY1, MeshBlkZ1, MeshBlkX2, MeshBlkY2, MeshBlkZ2, UnitChange)

                ' The chosen temperature is converted to SI here, whichever of the three sources
                ' it came from.
                User.Convert_Value_To_SI(BlkTemp, GlbUnitE.EnumUnitE.Temperature)

                Dim tempmat As MaterialE = Nothing
                Dim matNum As Integer = 0
                ' Board solids use the material generated from their layers; when none exists they
                ' fall back to the board's own material, with a warning only if layers had been
                ' defined.
                If GlbModelE.EMod.lstBoardsLayers.ContainsKey(CurBlk.Solid.Name) Then
                    Dim boardLyrs As BoardLayers = GlbModelE.EMod.lstBoardsLayers.Item(CurBlk.Solid.Name)
                    tempmat = boardLyrs.GeneratedBoardMat
                    If tempmat Is Nothing Then
                        If boardLyrs.lstLayers.Count > 0 Then
                            User.PrintWarn(boardLyrs.Board.Name & " layers material deleted. Using original board material")
                        End If
                        tempmat = boardLyrs.Board.mat
                    End If
                    ' Material numbers are 1-based list positions, so a material absent from
                    ' lstInpMaterials yields 0.
                    matNum = inpInfo.lstInpMaterials.IndexOf(tempmat) + 1
                Else
                    tempmat = CurBlk.Solid.mat
                    matNum = inpInfo.lstInpMaterials.IndexOf(tempmat) + 1
                End If
                ' Only for board solids whose material has SWorth 1, the index is shifted by the
                ' board's thinnest direction: Zpos and any unlisted direction keep it, X
                ' directions add 2 and Y directions add 1, e.g. base 4 with Xneg becomes 6.
                If tempmat.SWorth = 1 AndAlso GlbModelE.EMod.lstBoardsLayers.ContainsKey(CurBlk.Solid.Name) Then
                    Select Case CurBlk.Solid.SmallestDir
                        Case PlnDirEnum.Zpos
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            matNum += 2
                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            matNum += 1
                    End Select
                End If
                ' The block's conductive-region value fills the CndI column.
                Dim cndtemperature = CurBlk.getCondRegion
                ' SID is the solid's 1-based index in the model, PID the part's position within
                ' its assembly, AID the assembly's position, and the name joins assembly, part and
                ' block with dots.
                PrintLine(2, CSciStrInvariant(MeshBlkX1, "#.00000000e+00"), SPC(2), CSciStrInvariant(MeshBlkX2, "#.00000000e+00"), SPC(2),
                CSciStrInvariant(MeshBlkY1, "#.00000000e+00"), SPC(2), CSciStrInvariant(MeshBlkY2, "#.00000000e+00"), SPC(2),
                CSciStrInvariant(MeshBlkZ1, "#.00000000e+00"), SPC(2), CSciStrInvariant(MeshBlkZ2, "#.00000000e+00"), SPC(2),
                matNum, SPC(2), CSciStrInvariant(BlkTemp, "#.00000000e+00"), SPC(2), Format(ctSW, "000"), SPC(2),
                EMod.Solid_IndexOf(CurBlk.Solid) + 1, SPC(2), CurBlk.Solid.PartPtr.AssemblyPtr.PaRts.IndexOf(CurBlk.Solid.PartPtr) + 1, SPC(2),
                EMod.Assemblies.IndexOf(CurBlk.Solid.PartPtr.AssemblyPtr) + 1, SPC(2), cndtemperature, SPC(2),
                CurBlk.Solid.PartPtr.AssemblyPtr.Name & "." & CurBlk.Solid.PartPtr.Name & "." & CurBlk.ToString())
            Next

        End Sub

        ''' <summary>
        ''' Generates the 2D Solid Input deck.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Input_Solid2D()

            'write a 2D solm section
            PrintLine(2, "=================================================================")
            PrintLine(2, "<< 2D Solids >>")
            Dim m_2dinfo = inpInfo.solid2Dinfo
            Dim lstSldIn2D = m_2dinfo.lst2DSolids
            ' The count under [2DSMX] is always written, even when zero, but rows follow only when
            ' it is positive.
            Dim s2DCnt As Integer = lstSldIn2D.Count
            PrintLine(2, "[2DSMX]")
            PrintLine(2, s2DCnt)
            If s2DCnt > 0 Then
                Dim CurTemp As Single = EMod.ModelVars.Temp
                User.Convert_Value_To_SI(CurTemp, GlbUnitE.EnumUnitE.Temperature)
                PrintLine(2)
                PrintLine(2, "BlkID  MID" & vbTab & "   TdatSR  " & vbTab & "      Thick  " & vbTab & "  Dir" & vbTab & "    SolidID       Name")
                PrintLine(2, "-----  ---" & vbTab & "------------" & vbTab & "------------" & vbTab & "-" & vbTab & "--------------   ----------")

                Dim i As Integer
                For i = 0 To lstSldIn2D.Count - 1
                    ' The 2D direction is written as 1, 2 or 3 for X, Y or Z; any other value
                    ' keeps the default 1.
                    Dim tempdir As Byte = 1
                    Dim inpSolid2d As inp2DBlock = lstSldIn2D(i)
                    Select Case inpSolid2d.Dir
                        Case Direction2DEnum.TwoDX
                            tempdir = 1
                        Case Direction2DEnum.TwoDY
                            tempdir = 2
                        Case Direction2DEnum.TwoDZ
                            tempdir = 3
                    End Select
                    With inpSolid2d
                        ' Unlike the other tables this one is tab-separated, and temperature and
                        ' thickness use CStrInvariant rather than scientific formatting.
                        PrintLine(2, .BID & vbTab & .getMID & vbTab &
                                CStrInvariant(.TdatSR) & vbTab & CStrInvariant(.ThickSI) & vbTab &
                                tempdir & vbTab & .SolID & vbTab & .Name)
                    End With
                Next
            End If
        End Sub

        ''' <summary>
        ''' Checks to make sure that the Fluid's proporties are valid. Generates and outputs user warnings.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Input_Fluids()
            Dim HdrTitle As Object 'added to fix "Number of Arguments" bug
            Dim invalidProp As String = "" 'added to fix "possibly uninitialized bug"
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Fluid Properties >>")
            PrintLine(2)
            PrintLine(2, "[Fluid]")
            PrintLine(2, Fluid_Current.Name)
            PrintLine(2)
            PrintLine(2, "FLTmpMx")
            PrintLine(2, "-------")
            ' The count of property rows is written before the table so the reader knows how many
            ' lines follow.
            PrintLine(2, SPC(2), Fluid_Current.FluidProps.Count)
            PrintLine(2)
            PrintLine(2, "      T       ", SPC(2), "     Rho      ", SPC(2), "      Cp      ",
                SPC(2), "      K       ", SPC(2), "     Visc     ", SPC(2), "     Beta     ")

            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------",
                SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")

            ' With no properties the user is asked whether to continue; answering No closes file 2
            ' and leaves the sub without writing any rows.
            If Fluid_Current.FluidProps.Count < 1 Then
                HdrTitle = "Fluid Mat'l Property Warning"
                If MsgBox("No Fluid Properties Defined: " & Fluid_Current.Name & ". Do You Wish To Continue Anyway?",
                        MsgBoxStyle.Exclamation, HdrTitle) = vbNo Then
                    FileClose(2)
                    Exit Sub
                End If

            End If
            For Each Fl As FluidEProp In Fluid_Current.FluidProps
                ' Density and specific heat must be positive only in transient runs, while
                ' conductivity, viscosity and expansion coefficient must always be positive.
                If ((ModelVars.swTransient = True) And ((Fl.Rho <= 0) Or (Fl.Cp <= 0))) Or
                    (Fl.K <= 0) Or (Fl.Mu <= 0) Or (Fl.Beta <= 0) Then
                    ' The message names only the first failing property, checked in the order Rho,
                    ' Cp, K, Mu, Beta.
                    If ((ModelVars.swTransient = True) And (Fl.Rho <= 0)) Then
                        invalidProp = " Rho <= 0. "
                    ElseIf ((ModelVars.swTransient = True) And (Fl.Cp <= 0)) Then
                        invalidProp = " Cp <= 0. "
                    ElseIf (Fl.K <= 0) Then
                        invalidProp = " K <= 0. "
                    ElseIf (Fl.Mu <= 0) Then
                        invalidProp = " Mu <= 0. "
                    ElseIf (Fl.Beta <= 0) Then
                        invalidProp = " Beta <= 0. "
                    End If
                    HdrTitle = "Fluid Mat'l Property Warning"
                    ' Answering No closes file 2 and stops; answering Yes writes the invalid row
                    ' anyway and continues with the next one.
                    If MsgBox("Invalid Fluid Property: " & Fluid_Current.Name & invalidProp & "Do You Wish To Continue Anyway?",
                            MsgBoxStyle.Exclamation, HdrTitle) = vbNo Then
                        FileClose(2)
                        Exit Sub
                    End If
                End If
                ' Temperature is shifted by 273.15, the Celsius-to-kelvin offset, so 25 is written
                ' as 2.98150000e+02; all other properties are written unchanged.
                PrintLine(2, CSciStrInvariant((Fl.Temp + 273.15), "#.00000000e+00"), SPC(2), CSciStrInvariant(Fl.Rho, "#.00000000e+00"), SPC(2),
                    CSciStrInvariant(Fl.Cp, "#.00000000e+00"), SPC(2),
                    CSciStrInvariant(Fl.K, "#.00000000e+00"), SPC(2), CSciStrInvariant(Fl.Mu, "#.00000000e+00"), SPC(2),
                    CSciStrInvariant(Fl.Beta, "#.00000000e+00"))
            Next
        End Sub
#End Region
    End Class
#End Region

End Module
