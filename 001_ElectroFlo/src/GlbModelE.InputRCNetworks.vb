' Writes the thermal and electrical RC networks from inpInfo to the text output open as file
' number 2, as tab-separated sections. Each section prints a count line. The column header and the
' rows follow only when that count is above zero. Node and link values are read in user units and
' converted to SI before printing. Link coordinates are rounded and scaled by UnitChange, and
' region links also get a summed element volume or surface area. After a row, a block of function
' and table data follows when that row's variable-data switch calls for it, written by
' Input_BC_FunsTabs, so any reader of this output must expect it at that exact place.
#Region " Model Save and Load "


Partial Module GlbModelE
    Partial Class EModel

#Region " Input "

#Region " RCNetworks "

        ''' <summary>
        ''' Writes the thermal section: a node count and node rows first, then a link count and link
        ''' rows. Each row may be followed by its function and table block. Node rows are numbered
        ''' from 1 by nt, and link rows from 1 by j, in list order.
        ''' </summary>
        Private Sub Input_Thermal_RCNetworks_4_4()
            Dim ntp As Integer                  'No of nodes
            Dim j As Integer                    'Temp var for elements
            Dim nt As Integer                   'Temp var for nodes                               
            Dim mass, cp, tempC, Qin As Single
            Dim inpLnk As clsInputE.inpLink
            Dim pt1X1, pt1X2 As Double
            Dim pt1Y1, pt1Y2 As Double
            Dim pt1Z1, pt1Z2 As Double
            Dim pt2X1, pt2X2 As Double
            Dim pt2Y1, pt2Y2 As Double
            Dim pt2Z1, pt2Z2 As Double
            Dim coef As Single
            Dim coefDataSW As Byte
            Dim doubleVolume As Double
            Dim strPt1X1, strPt1Y1, strPt1Z1, strPt2X1, strPt2Y1, strPt2Z1 As String
            Dim strPt1X2, strPt1Y2, strPt1Z2, strPt2X2, strPt2Y2, strPt2Z2 As String

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Thermal R/C Nodes and Links >>")
            PrintLine(2)
            PrintLine(2, "No of RC Nodes")
            PrintLine(2, "-----------")
            ' The count line is always written. With zero nodes the header and rows are skipped,
            ' so the next line after the count is the link separator.
            ntp = inpInfo.lstTNodes.Count()
            PrintLine(2, ntp)
            If (ntp > 0) Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Mass" & vbTab & "SpHeat" & vbTab & "Temp" & vbTab & "SWT" & vbTab & "Qin" & vbTab & "TempVar" & vbTab & "HeatVar" & vbTab & "Name")
                PrintLine(2, "-------------------------------------------------------------------------")

                nt = 1
                For Each inpTNode As clsInputE.inpNode In inpInfo.lstTNodes
                    ' The four values are copied into Single locals so the SI conversion changes
                    ' only the copies, not the stored user-unit values.
                    mass = inpTNode.Mass_NonSI
                    cp = inpTNode.Specific_Heat_NonSI
                    tempC = inpTNode.Temperature_NonSI
                    Qin = inpTNode.Heat_NonSI

                    ' Each value is converted with its own unit kind: mass, specific heat,
                    ' temperature and power. The converted locals are what get printed.
                    User.Convert_Value_To_SI(mass, EnumUnitE.Mass)
                    User.Convert_Value_To_SI(cp, EnumUnitE.Specific_Heat)
                    User.Convert_Value_To_SI(tempC, EnumUnitE.Temperature)
                    User.Convert_Value_To_SI(Qin, EnumUnitE.Power)
                    ' Column order is number, mass, specific heat, temperature, fixed-temperature
                    ' flag (through bool01), heat input, temperature switch, heat switch, then the
                    ' external node name and the node name, both wrapped in double quotes.
                    PrintLine(2, nt & vbTab & Utility.CStrInvariant(mass) & vbTab & Utility.CStrInvariant(cp) & vbTab & Utility.CStrInvariant(tempC) & vbTab & User.bool01(inpTNode.Fixed_Temperature, False) & vbTab & Utility.CStrInvariant(Qin) & vbTab & inpTNode.TempDataSW & vbTab & inpTNode.HeatDataSW & vbTab & """" & inpTNode.externalNodeName & """" & vbTab & """" & inpTNode.Name & """")
                    'Print Temperature Function #s and Table #s
                    'Temperature_Node
                    If (inpTNode.TempDataSW = 1) Then
                        ' The count of functions plus tables goes on its own line just before the
                        ' block. Temperature passes both a multiplier and a constant, since
                        ' temperature conversions can carry an offset as well as a scale.
                        PrintLine(2, inpTNode.TempFuncts.Count + inpTNode.TempTables.Count)
                        Input_BC_FunsTabs(inpTNode.TempFuncts, inpTNode.TempTables, TemperatureUnit.ConversionMult, TemperatureUnit.ConversionConst)
                    End If
                    'Heat_Transfer_Rate
                    If (inpTNode.HeatDataSW = 1) Then
                        ' Heat input uses the power unit's multiplier and constant for its
                        ' function and table block, which prints only when HeatDataSW is 1.
                        PrintLine(2, inpTNode.HeatFuncts.Count + inpTNode.HeatTables.Count)
                        Input_BC_FunsTabs(inpTNode.HeatFuncts, inpTNode.HeatTables, PowerUnit.ConversionMult, PowerUnit.ConversionConst)
                    End If
                    nt += 1

                Next inpTNode
            End If

            PrintLine(2, "================================================================================================================================================")
            PrintLine(2)
            PrintLine(2, "No of Thermal Links")
            PrintLine(2, "-------------------")
            ' The link count is written directly from lstTLinks, and the link rows below are
            ' numbered from 1 by j.
            PrintLine(2, inpInfo.lstTLinks.Count)
            If (inpInfo.lstTLinks.Count > 0) Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Cond" & vbTab & "SWVar" & vbTab & "Type1" & vbTab & "ID1" & vbTab & "Flg1" & vbTab & "X1L" & vbTab & "Y1L" & vbTab & "Z1L" & vbTab & "X1R" & vbTab & "Y1R" & vbTab & "Z1R" & vbTab & "Type2" & vbTab & "ID2" & vbTab & "Flg2" & vbTab & "X2L" & vbTab & "Y2L" & vbTab & "Z2L" & vbTab & "X2R" & vbTab & "Y2R" & vbTab & "Z2R" & vbTab & "MID" & vbTab & "Length" & vbTab & "Area" & vbTab & "EltGrp1" & vbTab & "EltGrp2" & vbTab & "Name")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------")
                j = 1
                For Each inpLnk In inpInfo.lstTLinks
                    ' Coordinates are copied into locals so the rounding and unit change below
                    ' never alter the stored link.
                    pt1X1 = inpLnk.pt1X1
                    pt1X2 = inpLnk.pt1X2
                    pt1Y1 = inpLnk.pt1Y1
                    pt1Y2 = inpLnk.pt1Y2
                    pt1Z1 = inpLnk.pt1Z1
                    pt1Z2 = inpLnk.pt1Z2

                    pt2X1 = inpLnk.pt2X1
                    pt2X2 = inpLnk.pt2X2
                    pt2Y1 = inpLnk.pt2Y1
                    pt2Y2 = inpLnk.pt2Y2
                    pt2Z1 = inpLnk.pt2Z1
                    pt2Z2 = inpLnk.pt2Z2
                    ' Reset for every link, so any link that is not a region with an element group
                    ' prints a volume of 0.
                    doubleVolume = 0

                    ' For a point, only the first corner is rounded and multiplied by UnitChange.
                    ' The second corner is printed as stored. Types other than Point and Region
                    ' leave both corners untouched.
                    If (inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Point) Then
                        'Round the coordinates to the correct tolerance then change unit.
                        Call RoundToTolerance(pt1X1)
                        Call RoundToTolerance(pt1Y1)
                        Call RoundToTolerance(pt1Z1)
                        'Not necessary to round pt2...

                        pt1X1 = pt1X1 * Me.UnitChange
                        pt1Y1 = pt1Y1 * Me.UnitChange
                        pt1Z1 = pt1Z1 * Me.UnitChange

                    ElseIf (inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Region) Then

                        ' For a region, both corners and UnitChange go to RoundAndChangeUnit
                        ' together.
                        Call RoundAndChangeUnit(pt1X1, pt1Y1, pt1Z1, pt1X2, pt1Y2, pt1Z2, Me.UnitChange)
                    End If

                    ' Side 2 of the link gets the same point or region treatment as side 1, based
                    ' on Type2.
                    If (inpLnk.Type2 = clsInputE.inpLink.InpLinkTypeEnum.Point) Then
                        'Round the coordinates to the correct tolerance then change unit.
                        Call RoundToTolerance(pt2X1)
                        Call RoundToTolerance(pt2Y1)
                        Call RoundToTolerance(pt2Z1)
                        'Not necessary to round pt2...

                        pt2X1 = pt2X1 * Me.UnitChange
                        pt2Y1 = pt2Y1 * Me.UnitChange
                        pt2Z1 = pt2Z1 * Me.UnitChange

                    ElseIf (inpLnk.Type2 = clsInputE.inpLink.InpLinkTypeEnum.Region) Then

                        Call RoundAndChangeUnit(pt2X1, pt2Y1, pt2Z1, pt2X2, pt2Y2, pt2Z2, Me.UnitChange)

                    End If

                    ' Check to see if user is inputing NonSI elec res and convert accordingly.
                    If (inpLnk.lnk IsNot Nothing) Then
                        ' DataConnTypeSW 0 prints switch 2, and no function block follows it. Any
                        ' other value prints bool01 of VariableTherm.
                        If (inpLnk.lnk.DataConnTypeSW = 0) Then
                            coefDataSW = 2
                        Else
                            coefDataSW = User.bool01(inpLnk.lnk.VariableTherm, False)
                        End If
                    Else
                        ' Without a network link, the link's own CoefDataSW is printed unchanged.
                        coefDataSW = inpLnk.CoefDataSW
                    End If

                    coef = inpLnk.coef_NonSI

                    ' coef_NonSI is in user units and is converted to SI here.
                    If (inpLnk.lnk IsNot Nothing) Then
                        ' With a network link, surface-type applied regions (BlockSurfaces or
                        ' Surface) treat the coefficient as convection. Every other applied region
                        ' treats it as conductance.
                        If (inpLnk.lnk.AppReg1 = GlbLink.LnkAR1Enum.BlockSurfaces OrElse inpLnk.lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface) Then
                            User.Convert_Value_To_SI(coef, EnumUnitE.Convection)
                        Else
                            User.Convert_Value_To_SI(coef, EnumUnitE.Conductance)
                        End If
                    ElseIf (inpLnk.Dir1 <> 0) Then
                        ' A condition's own link (temperature or external wire) on a 2D region,
                        ' the one kind given a direction, has a convection coefficient; on a point
                        ' or a 3D region a conductance.
                        User.Convert_Value_To_SI(coef, EnumUnitE.Convection)
                    Else
                        ' Dir1 = 0 with no network link is converted as a conductance.
                        User.Convert_Value_To_SI(coef, EnumUnitE.Conductance)
                    End If

                    ' Calculate the volume of the TNode if Region.
                    If inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Region Then
                        ' eltGrp1 is a 1-based index into eltGroups, so group n is read at n - 1.
                        ' A value of 0 means no group, and the volume stays 0.
                        If (inpLnk.eltGrp1 <> 0) Then
                            ' Do we need the surface area?
                            If inpLnk.Dir1 = 4 Then
                                ' We have volume
                                Dim grp = Me.inpInfo.eltGroups(inpLnk.eltGrp1 - 1)
                                For Each elt In grp.elts
                                    ' Each element's volume is computed from its stored SI
                                    ' thickness and added to the running total.
                                    doubleVolume += elt.getVolume(elt.Thick_SI)
                                Next
                                ' The sum is multiplied by UnitChange twice. For example, a total
                                ' of 500 with UnitChange 0.01 becomes 500 × 0.0001 = 0.05.
                                doubleVolume *= UnitChange
                                doubleVolume *= UnitChange
                            Else
                                ' we have surface area
                                Dim grp = Me.inpInfo.eltGroups(inpLnk.eltGrp1 - 1)
                                Dim sid As New GlbGeom.SurfDirEnum()
                                ' Z1 is the starting face. Dir1 1, 2 and 3 pick X1, Y1 and Z1, and
                                ' any other value that reaches here keeps Z1.
                                sid = GlbGeom.SurfDirEnum.Z1
                                Select Case inpLnk.Dir1
                                    Case 1
                                        sid = GlbGeom.SurfDirEnum.X1
                                    Case 2
                                        sid = GlbGeom.SurfDirEnum.Y1
                                    Case 3
                                        sid = GlbGeom.SurfDirEnum.Z1
                                End Select
                                For Each elt In grp.elts
                                    Dim thk As Double = elt.Thick_SI
                                    ' The SI thickness is divided by UnitChange before the area
                                    ' call. For example, Thick_SI 0.002 with UnitChange 0.001
                                    ' passes 2.
                                    thk = thk / UnitChange
                                    ' Convert the thickness back to unitless incase we have a highly skewed geometry. (if ther is skew, thickness will always be scaled to 1)
                                    doubleVolume += elt.getSurfaceArea(thk, sid)
                                Next
                                ' The summed area is scaled by UnitChange squared. For example,
                                ' 300 with UnitChange 0.01 prints 0.03.
                                doubleVolume *= UnitChange
                                doubleVolume *= UnitChange
                            End If
                        End If
                    End If

                    ' All twelve coordinates use the same scientific format with eight decimals,
                    ' through the invariant-culture helper, so the decimal separator does not
                    ' depend on the machine's locale.
                    strPt1X1 = Utility.CSciStrInvariant(pt1X1, "#.00000000e+00")
                    strPt1Y1 = Utility.CSciStrInvariant(pt1Y1, "#.00000000e+00")
                    strPt1Z1 = Utility.CSciStrInvariant(pt1Z1, "#.00000000e+00")

                    strPt2X1 = Utility.CSciStrInvariant(pt2X1, "#.00000000e+00")
                    strPt2Y1 = Utility.CSciStrInvariant(pt2Y1, "#.00000000e+00")
                    strPt2Z1 = Utility.CSciStrInvariant(pt2Z1, "#.00000000e+00")

                    strPt1X2 = Utility.CSciStrInvariant(pt1X2, "#.00000000e+00")
                    strPt1Y2 = Utility.CSciStrInvariant(pt1Y2, "#.00000000e+00")
                    strPt1Z2 = Utility.CSciStrInvariant(pt1Z2, "#.00000000e+00")

                    strPt2X2 = Utility.CSciStrInvariant(pt2X2, "#.00000000e+00")
                    strPt2Y2 = Utility.CSciStrInvariant(pt2Y2, "#.00000000e+00")
                    strPt2Z2 = Utility.CSciStrInvariant(pt2Z2, "#.00000000e+00")


                    ' Row order is number, converted coefficient, switch, then Type1, ID1 and Dir1
                    ' with both corners of side 1. Side 2 follows in the same layout, then MID,
                    ' Length_SI, Area_SI, both element groups, the computed volume or area, and
                    ' the name.
                    PrintLine(2, j & vbTab & Utility.CStrInvariant(coef) & vbTab & coefDataSW & vbTab & CInt(inpLnk.Type1) & vbTab & inpLnk.ID1 & vbTab & inpLnk.Dir1 & vbTab & _
                        strPt1X1 & vbTab & strPt1Y1 & vbTab & strPt1Z1 & vbTab & _
                        strPt1X2 & vbTab & strPt1Y2 & vbTab & strPt1Z2 & vbTab & _
                           CInt(inpLnk.Type2) & vbTab & inpLnk.ID2 & vbTab & inpLnk.Dir2 & vbTab & _
                           strPt2X1 & vbTab & strPt2Y1 & vbTab & strPt2Z1 & vbTab & _
                           strPt2X2 & vbTab & strPt2Y2 & vbTab & strPt2Z2 & vbTab & _
                           inpLnk.MID & vbTab & Utility.CStrInvariant(inpLnk.Length_SI) & vbTab & Utility.CStrInvariant(inpLnk.Area_SI) & vbTab & _
                           inpLnk.eltGrp1 & vbTab & inpLnk.eltGrp2 & vbTab & Utility.CStrInvariant(doubleVolume) & vbTab & inpLnk.Name)
                    'Print Coeff Function #s and Table #s
                    'Conductance_Convection
                    'VarThermData_Linked_to_Network
                    If (inpLnk.lnk IsNot Nothing) Then
                        ' The block follows only when the network link has VariableTherm set and
                        ' DataConnTypeSW is exactly 1. That matches the row's switch value of 1 in
                        ' that case. A multiplier of 1 and constant of 0 mean the function and
                        ' table values are written without unit conversion.
                        If (inpLnk.lnk.VariableTherm = True AndAlso (inpLnk.lnk.DataConnTypeSW = 1)) Then
                            PrintLine(2, inpLnk.lnk.ThermFuncts.Count + inpLnk.lnk.ThermTables.Count)
                            Call Input_BC_FunsTabs(inpLnk.lnk.ThermFuncts, inpLnk.lnk.ThermTables, 1, 0)
                        End If
                    ElseIf (inpLnk.CoefDataSW = 1) Then
                        ' Without a network link, the block is written when the link's own
                        ' CoefDataSW is 1, again with no unit conversion.
                        PrintLine(2, inpLnk.CoefFuncts.Count + inpLnk.CoefTables.Count)
                        Call Input_BC_FunsTabs(inpLnk.CoefFuncts, inpLnk.CoefTables, 1, 0)
                    End If
                    j = j + 1
                    ' For Each assigns the next element on the next pass, so clearing inpLnk here
                    ' does not change the iteration. It only leaves the variable as Nothing once
                    ' the loop ends.
                    inpLnk = Nothing
                Next inpLnk

            End If

        End Sub

        ''' <summary>
        ''' Writes the electrical section in the same shape as the thermal one: node count and rows,
        ''' then link count and rows, each row optionally followed by its function and table block.
        ''' Rows here also carry a boundary-condition region number.
        ''' </summary>
        Private Sub Input_Electrical_RCNetworks_4_4()
            Dim ntp As Integer                  'No of terminal nodes
            Dim j As Integer                    'Temp var for elements
            Dim volt, curr As Single
            Dim strPt1X1, strPt1Y1, strPt1Z1, strPt2X1, strPt2Y1, strPt2Z1 As String
            Dim strPt1X2, strPt1Y2, strPt1Z2, strPt2X2, strPt2Y2, strPt2Z2 As String
            Dim lngRegID As Integer            ' Change to the theroetical reg id instead of converting it the Node region code here.

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Electrical R/C Nodes and Links >>")
            PrintLine(2)
            PrintLine(2, "No of RC Nodes")
            PrintLine(2, "-----------")
            ' As in the thermal section, the header and rows are skipped when there are no
            ' electrical nodes, but the count line is still written.
            ntp = inpInfo.lstENodes.Count()
            PrintLine(2, ntp)
            If (ntp > 0) Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "TNdID" & vbTab & "Volt" & vbTab & "SwVolt" & vbTab & "CurrIn" & vbTab & "VoltVar" & vbTab & "CurrVar" & vbTab & "Region" & vbTab & "MID" & vbTab & "Name")
                PrintLine(2, "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & "----")

                j = 1
                For Each inpENode As clsInputE.inpNode In inpInfo.lstENodes
                    ' The local volt receives the current and is converted as a current, while
                    ' curr receives the voltage and is converted as a voltage. The print line
                    ' places curr under Volt and volt under CurrIn, so each column gets the
                    ' matching quantity.
                    volt = inpENode.Current_NonSI
                    curr = inpENode.Voltage_NonSI

                    User.Convert_Value_To_SI(volt, EnumUnitE.Current)
                    User.Convert_Value_To_SI(curr, EnumUnitE.Voltage)

                    ' Region 0 is printed whenever no region is found.
                    lngRegID = 0

                    If inpENode.nd IsNot Nothing Then
                        ' A node backed by a network node looks up its name in nodeCondReg and
                        ' maps the result through GrpAssocs. If the name is absent, lngRegID stays
                        ' 0, and vCndGrp is not consulted.
                        If frmCndPost.nodeCondReg.ContainsKey(inpENode.nd.Name) Then
                            Dim theoreticalReg = frmCndPost.GrpAssocs(frmCndPost.nodeCondReg(inpENode.nd.Name))
                            ' The region number is the 1-based position in lstRegsWithBCs. For
                            ' example, index 2 prints 3, and a miss from IndexOf (-1) prints 0.
                            lngRegID = inpInfo.lstRegsWithBCs.IndexOf(theoreticalReg) + 1
                        End If
                    Else
                        If inpENode.vCndGrp <> 0 Then
                            ' A node without a network node uses its vCndGrp, where 0 means no
                            ' group.
                            lngRegID = inpInfo.lstRegsWithBCs.IndexOf(inpENode.vCndGrp) + 1
                        End If
                    End If

                    ' Column order is number, thermal node ID, voltage, SwVoltage, current, both
                    ' data switches, region number, the quoted external node name and the unquoted
                    ' node name.
                    PrintLine(2, j & vbTab & inpENode.ID_Thermal & vbTab & Utility.CStrInvariant(curr) & vbTab & inpENode.SwVoltage & vbTab & Utility.CStrInvariant(volt) & vbTab & inpENode.VoltDataSW & vbTab & inpENode.CurrDataSW & vbTab & lngRegID & vbTab & """" & inpENode.externalNodeName & """" & vbTab & inpENode.Name)
                    'Print Voltage Function #s and Table #s
                    'Voltage_Node
                    If (inpENode.VoltDataSW = 1) Then
                        ' Voltage and current blocks use their own unit multiplier and constant,
                        ' and each is written only when its switch is 1.
                        PrintLine(2, inpENode.VoltFuncts.Count + inpENode.VoltTables.Count)
                        Input_BC_FunsTabs(inpENode.VoltFuncts, inpENode.VoltTables, VoltageUnit.ConversionMult, VoltageUnit.ConversionConst)
                    End If
                    'Current_Node
                    If (inpENode.CurrDataSW = 1) Then
                        PrintLine(2, inpENode.CurrFuncts.Count + inpENode.CurrTables.Count)
                        Input_BC_FunsTabs(inpENode.CurrFuncts, inpENode.CurrTables, CurrentUnit.ConversionMult, CurrentUnit.ConversionConst)
                    End If
                    j = j + 1

                Next inpENode
            End If

            PrintLine(2, "================================================================================================================================================")
            PrintLine(2)
            PrintLine(2, "No of Electrical Links")
            PrintLine(2, "-------------------")
            ' The link count is written from lstELinks, and link rows are numbered from 1 by j.
            PrintLine(2, inpInfo.lstELinks.Count)
            If (inpInfo.lstELinks.Count > 0) Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "ElRes" & vbTab & "SWVar" & vbTab & "Heat1%" & vbTab & "Type1" & vbTab & "ID1" & vbTab & "Dir1" & vbTab & "X1L" & vbTab & "Y1L" & vbTab & "Z1L" & vbTab & "X1R" & vbTab & "Y1R" & vbTab & "Z1R" & vbTab _
                    & "Heat2%" & vbTab & "Type2" & vbTab & "ID2" & vbTab & "Dir2" & vbTab & "X2L" & vbTab & "Y2L" & vbTab & "Z2L" & vbTab & "X2R" & vbTab & "Y2R" & vbTab & "Z2R" & vbTab & "Region" & vbTab & "MID" & vbTab & "Length" & vbTab & "Area" & vbTab & "EltGrp1" & vbTab & "EltGrp2" & vbTab & "Vol/Area" & vbTab & "Name")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------")
                j = 1
                Dim inpLnk As clsInputE.inpLink
                For Each tmpLnk As clsInputE.inpLink In inpInfo.lstELinks
                    inpLnk = tmpLnk
                    ' Heat fractions are reset for each link. They say what share of the link's
                    ' heat goes to each side.
                    Dim heat1Percent As Single = 0
                    Dim heat2Percent As Single = 0
                    ' Coordinates are again copied into locals, so the rounding and scaling below
                    ' leave the stored link unchanged.
                    Dim pt1X1 As Double = inpLnk.pt1X1
                    Dim pt1X2 As Double = inpLnk.pt1X2
                    Dim pt1Y1 As Double = inpLnk.pt1Y1
                    Dim pt1Y2 As Double = inpLnk.pt1Y2
                    Dim pt1Z1 As Double = inpLnk.pt1Z1
                    Dim pt1Z2 As Double = inpLnk.pt1Z2

                    Dim pt2X1 As Double = inpLnk.pt2X1
                    Dim pt2X2 As Double = inpLnk.pt2X2
                    Dim pt2Y1 As Double = inpLnk.pt2Y1
                    Dim pt2Y2 As Double = inpLnk.pt2Y2
                    Dim pt2Z1 As Double = inpLnk.pt2Z1
                    Dim pt2Z2 As Double = inpLnk.pt2Z2
                    Dim dblVolume As Double = 0

                    ' Coordinates follow the same rules as the thermal links: a point rounds and
                    ' scales only its first corner, a region passes both corners to
                    ' RoundAndChangeUnit, and other types are untouched.
                    If (inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Point) Then
                        'Round the coordinates to the correct tolerance then change unit.
                        Call RoundToTolerance(pt1X1)
                        Call RoundToTolerance(pt1Y1)
                        Call RoundToTolerance(pt1Z1)
                        'Not necessary to round pt2...

                        pt1X1 = pt1X1 * Me.UnitChange
                        pt1Y1 = pt1Y1 * Me.UnitChange
                        pt1Z1 = pt1Z1 * Me.UnitChange

                    ElseIf (inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Region) Then
                        Call RoundAndChangeUnit(pt1X1, pt1Y1, pt1Z1, pt1X2, pt1Y2, pt1Z2, Me.UnitChange)
                    End If

                    If (inpLnk.Type2 = clsInputE.inpLink.InpLinkTypeEnum.Point) Then
                        'Round the coordinates to the correct tolerance then change unit.
                        Call RoundToTolerance(pt2X1)
                        Call RoundToTolerance(pt2Y1)
                        Call RoundToTolerance(pt2Z1)
                        'Not necessary to round pt2...

                        pt2X1 = pt2X1 * Me.UnitChange
                        pt2Y1 = pt2Y1 * Me.UnitChange
                        pt2Z1 = pt2Z1 * Me.UnitChange

                    ElseIf (inpLnk.Type2 = clsInputE.inpLink.InpLinkTypeEnum.Region) Then

                        Call RoundAndChangeUnit(pt2X1, pt2Y1, pt2Z1, pt2X2, pt2Y2, pt2Z2, Me.UnitChange)
                    End If

                    ' Check to see if user is inputing NonSI elec res and convert accordingly.
                    Dim coefDataSW As Byte
                    ' Heat split rules: a network link with DataConnTypeSW 0 gets switch 2 and a
                    ' 50/50 split. Any other DataConnTypeSW uses the link's side percentages only
                    ' when blnUseI2R is True, and 0/0 otherwise. A link with no network link gets
                    ' a 50/50 split.
                    If (inpLnk.lnk IsNot Nothing) Then
                        ' Its simulation control driven
                        If (inpLnk.lnk.DataConnTypeSW = 0) Then
                            coefDataSW = 2
                            ' Simulation control driven and data connected. Heat set to 50%. Coef variable 
                            heat1Percent = 0.5
                            heat2Percent = 0.5
                        Else
                            coefDataSW = User.bool01(inpLnk.lnk.VariableElec, False)
                            If (inpLnk.lnk.blnUseI2R = True) Then
                                heat1Percent = inpLnk.lnk.Side1Pct
                                heat2Percent = inpLnk.lnk.Side2Pct

                                ' The side percentages are stored as percents and printed as
                                ' fractions. For example, Side1Pct 70 becomes 0.7.
                                heat1Percent *= 0.01
                                heat2Percent *= 0.01
                            Else
                                heat1Percent = 0
                                heat2Percent = 0
                            End If
                        End If
                    Else
                        ' Its user input driven and not connected to a data file, Heat set to 50%, ElecRes variable
                        heat1Percent = 0.5
                        heat2Percent = 0.5
                        ' Without a network link, the link's own EResDataSW is printed unchanged.
                        coefDataSW = inpLnk.EResDataSW
                    End If

                    Dim elecRes As Single = inpLnk.elecRes_NonSI

                    ' The electrical resistance is the only link value converted here.
                    User.Convert_Value_To_SI(elecRes, EnumUnitE.Electrical_Resistance)

                    ' Calculate the volume of the TNode if Region.
                    Dim intreg As Integer = 0
                    ' A network link whose name is in lnkCondReg is mapped through GrpAssocs to a
                    ' 1-based position in lstRegsWithBCs. Unlike the node case, a network link
                    ' missing from lnkCondReg falls through to vCndGrp.
                    If (inpLnk.lnk IsNot Nothing) AndAlso frmCndPost.lnkCondReg.ContainsKey(inpLnk.lnk.Name) Then
                        Dim theoreticalReg = frmCndPost.GrpAssocs(frmCndPost.lnkCondReg(inpLnk.lnk.Name))
                        intreg = inpInfo.lstRegsWithBCs.IndexOf(theoreticalReg) + 1
                    Else
                        If (inpLnk.vCndGrp <> 0) Then
                            intreg = inpInfo.lstRegsWithBCs.IndexOf(inpLnk.vCndGrp) + 1
                        End If
                    End If

                    ' The volume or surface area is computed exactly as for thermal links: eltGrp1
                    ' is 1-based, Dir1 = 4 sums volumes, any other Dir1 sums areas on the chosen
                    ' face, and the total is scaled by UnitChange twice.
                    If inpLnk.Type1 = clsInputE.inpLink.InpLinkTypeEnum.Region Then
                        If (inpLnk.eltGrp1 <> 0) Then
                            ' Do we need the surface area?
                            If inpLnk.Dir1 = 4 Then
                                ' We have volume
                                Dim grp = Me.inpInfo.eltGroups(inpLnk.eltGrp1 - 1)
                                For Each elt In grp.elts
                                    dblVolume += elt.getVolume(elt.Thick_SI)
                                Next
                                dblVolume *= UnitChange
                                dblVolume *= UnitChange
                            Else
                                ' we have surface area
                                Dim grp = Me.inpInfo.eltGroups(inpLnk.eltGrp1 - 1)
                                Dim sid As New GlbGeom.SurfDirEnum()
                                sid = GlbGeom.SurfDirEnum.Z1
                                Select Case inpLnk.Dir1
                                    Case 1
                                        sid = GlbGeom.SurfDirEnum.X1
                                    Case 2
                                        sid = GlbGeom.SurfDirEnum.Y1
                                    Case 3
                                        sid = GlbGeom.SurfDirEnum.Z1
                                End Select
                                For Each elt In grp.elts
                                    Dim thk As Double = elt.Thick_SI
                                    thk = thk / UnitChange
                                    ' Convert the thickness back to unitless incase we have a highly skewed geometry. (if ther is skew, thickness will always be scaled to 1)
                                    dblVolume += elt.getSurfaceArea(thk, sid)
                                Next
                                dblVolume *= UnitChange
                                dblVolume *= UnitChange
                            End If
                        End If
                    End If

                    strPt1X1 = Utility.CSciStrInvariant(pt1X1, "#.00000000e+00")
                    strPt1Y1 = Utility.CSciStrInvariant(pt1Y1, "#.00000000e+00")
                    strPt1Z1 = Utility.CSciStrInvariant(pt1Z1, "#.00000000e+00")

                    strPt2X1 = Utility.CSciStrInvariant(pt2X1, "#.00000000e+00")
                    strPt2Y1 = Utility.CSciStrInvariant(pt2Y1, "#.00000000e+00")
                    strPt2Z1 = Utility.CSciStrInvariant(pt2Z1, "#.00000000e+00")

                    strPt1X2 = Utility.CSciStrInvariant(pt1X2, "#.00000000e+00")
                    strPt1Y2 = Utility.CSciStrInvariant(pt1Y2, "#.00000000e+00")
                    strPt1Z2 = Utility.CSciStrInvariant(pt1Z2, "#.00000000e+00")

                    strPt2X2 = Utility.CSciStrInvariant(pt2X2, "#.00000000e+00")
                    strPt2Y2 = Utility.CSciStrInvariant(pt2Y2, "#.00000000e+00")
                    strPt2Z2 = Utility.CSciStrInvariant(pt2Z2, "#.00000000e+00")

                    ' Row order is number, resistance, switch, side-1 heat fraction, Type1, ID1,
                    ' Dir1 and both side-1 corners. The side-2 heat fraction starts the side-2
                    ' group, which has the same layout. After that come the region number, MID,
                    ' Length_SI, Area_SI, both element groups, the volume or area, and the name.
                    PrintLine(2, j & vbTab & Utility.CStrInvariant(elecRes) & vbTab & coefDataSW & vbTab & Utility.CStrInvariant(heat1Percent) & vbTab & CInt(inpLnk.Type1) & vbTab & inpLnk.ID1 & vbTab & inpLnk.Dir1 & vbTab & _
                        strPt1X1 & vbTab & strPt1Y1 & vbTab & strPt1Z1 & vbTab & _
                        strPt1X2 & vbTab & strPt1Y2 & vbTab & strPt1Z2 & vbTab & _
                           Utility.CStrInvariant(heat2Percent) & vbTab & CInt(inpLnk.Type2) & vbTab & inpLnk.ID2 & vbTab & inpLnk.Dir2 & vbTab & _
                        strPt2X1 & vbTab & strPt2Y1 & vbTab & strPt2Z1 & vbTab & _
                        strPt2X2 & vbTab & strPt2Y2 & vbTab & strPt2Z2 & vbTab & _
                           intreg & vbTab & inpLnk.MID & vbTab & Utility.CStrInvariant(inpLnk.Length_SI) & vbTab & Utility.CStrInvariant(inpLnk.Area_SI) & vbTab & _
                           inpLnk.eltGrp1 & vbTab & inpLnk.eltGrp2 & vbTab & Utility.CStrInvariant(dblVolume) & vbTab & inpLnk.Name)
                    'Print Coeff Function #s and Table #s
                    'Electrical_Resistance
                    'VarElecData_Linked_to_Network
                    If (inpLnk.lnk IsNot Nothing) Then
                        ' The block follows only for a network link with VariableElec set and
                        ' DataConnTypeSW exactly 1, and it is written without unit conversion.
                        If (inpLnk.lnk.VariableElec = True AndAlso (inpLnk.lnk.DataConnTypeSW = 1)) Then
                            PrintLine(2, inpLnk.lnk.ElecFuncts.Count + inpLnk.lnk.ElecTables.Count)
                            Call Input_BC_FunsTabs(inpLnk.lnk.ElecFuncts, inpLnk.lnk.ElecTables, 1, 0)
                        End If
                    ElseIf (inpLnk.EResDataSW = 1) Then
                        ' Without a network link, the block is written when EResDataSW is 1, using
                        ' the link's own resistance functions and tables.
                        PrintLine(2, inpLnk.EResFuncts.Count + inpLnk.EResTables.Count)
                        Call Input_BC_FunsTabs(inpLnk.EResFuncts, inpLnk.EResTables, 1, 0)
                    End If
                    j = j + 1
                    ' Clearing inpLnk does not affect the loop, since each pass assigns it again
                    ' from tmpLnk.
                    inpLnk = Nothing
                Next

            End If

        End Sub


#End Region

#End Region

    End Class

End Module
#End Region


#Region "Compiled Object Data"
#End Region
