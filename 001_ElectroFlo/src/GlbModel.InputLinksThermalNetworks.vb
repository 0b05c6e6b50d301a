' Writes the element-link and thermal R/C network sections of the solver input file on file number
' 2, which must already be open for output. Input_Links_Electrical_And_Thermal makes two passes
' over Me.Links. The first pass counts rows and the second writes them, sending each row through
' Input_Link_Elec_or_Therm, which clamps the resistance, rescales the coordinates and formats them
' in scientific notation. Input_Thermal_RCNetworks_4_4 writes counts followed by tab-separated
' rows from inpInfo.lstTNodes and inpInfo.lstTLinks, converting non-SI values to SI. In both
' sections, rows with variable data are followed by their function and table blocks from
' Input_BC_FunsTabs.
#Region "Imports"

Imports System
Imports System.Data.SqlClient

#End Region ' Imports

Partial Module GlbModel

    Partial Class Model

        Private Sub Input_Link_Elec_or_Therm(ByVal FixedValue_ As Single, ByVal Resist_ As Single, _
                                               ByVal x1_ As Double, ByVal y1_ As Double, ByVal z1_ As Double, _
                                               ByVal x2_ As Double, ByVal y2_ As Double, ByVal z2_ As Double, _
                                               ByVal ThermElecSW_ As Byte, ByVal lnk As GlbLink.Link)

            ' Written as the final CndI column; every path through this method leaves it at 0.
            Dim intElectroBndryFlag As Integer = 0

            ' The Method column is the constant 1 for every link row written here.
            Dim strLinkMethod As String = "1"
            Dim strFixedVal As String = Format(FixedValue_, "#.00000000e+00")
            Dim strResistVal As String
            Dim bytVarProp As Byte

            If ThermElecSW_ = 0 Then
                Resist_ = CSng(Math.Max(Resist_, 0.01))
                bytVarProp = GlbDefinition.User.bool01(lnk.VariableTherm)
            ElseIf ThermElecSW_ = 1 Then
                Resist_ = CSng(Math.Max(Resist_, 0.00001))
                bytVarProp = GlbDefinition.User.bool01(lnk.VariableElec)
            End If
            strResistVal = Format(Resist_, "#.00000000e+00")

            If GlbModel.CMod.ModelVars.swElect Then intElectroBndryFlag = 0

            ' The coordinates are formatted below only after this call has applied the tolerance
            ' rounding and Me.UnitChange, so the row carries the scaled values.
            RoundAndChangeUnit(x1_, y1_, z1_, x2_, y2_, z2_, Me.UnitChange)

            Dim strX1 As String = Format(x1_, "#.00000000e+00")
            Dim strY1 As String = Format(y1_, "#.00000000e+00")
            Dim strZ1 As String = Format(z1_, "#.00000000e+00")
            Dim strX2 As String = Format(x2_, "#.00000000e+00")
            Dim strY2 As String = Format(y2_, "#.00000000e+00")
            Dim strZ2 As String = Format(z2_, "#.00000000e+00")

            Dim strThermElecSW As String
            ' Shifts the 0/1 switch to the file's 1/2 Type code: thermal 0 becomes "1" and
            ' electrical 1 becomes "2".
            strThermElecSW = CStr(ThermElecSW_ + 1)

            PrintLine(2, _
                      SPC(2), strLinkMethod, _
                      SPC(4), strFixedVal, _
                      SPC(1), strResistVal, _
                      SPC(1), strX1, _
                      SPC(1), strY1, _
                      SPC(1), strZ1, _
                      SPC(1), strX2, _
                      SPC(1), strY2, _
                      SPC(1), strZ2, _
                      SPC(2), strThermElecSW, _
                      SPC(2), intElectroBndryFlag)

            ' Only the block matching this row's role is written, with multiplier 1.0 and offset
            ' 0.0. Unlike the R/C network section, no count line is printed before it here.
            If ThermElecSW_ = 0 Then
                If lnk.VariableTherm Then Input_BC_FunsTabs(lnk.ThermFuncts, lnk.ThermTables, 1.0#, 0.0#)
            ElseIf ThermElecSW_ = 1 Then
                If lnk.VariableElec Then Input_BC_FunsTabs(lnk.ElecFuncts, lnk.ElecTables, 1.0#, 0.0#)
            End If

        End Sub 'Input_Link_Elec_or_Therm

        ''' <summary>
        ''' Writes the Element Links section: a count line, then headers, then one row per included
        ''' first-end location and per role. By default only links with DataConnTypeSW = 1 are
        ''' written; passing True admits every included link.
        ''' </summary>
        Private Sub Input_Links_Electrical_And_Thermal(Optional ByVal IncludeWireLinks_ As Boolean = False)
            Dim NoLnks As Integer : Dim lnk As GlbLink.Link
            Dim blnSurfLink As Boolean
            Dim j As Integer
            Dim srf As GlbSurface.Surface
            Dim RelRes, rres As Single
            Dim x1, y1, z1, x2, y2, z2 As Double
            Dim bytThermElec As Byte ' 0: thermal 1: electrical
            Dim node0 As GlbLink.Node
            Dim srf0 As GlbSurface.Surface

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Element Links >>")
            PrintLine(2)
            PrintLine(2, "No of Links")
            PrintLine(2, "-------------")
            ' First pass: counts the rows so the count can be printed ahead of them. For surface,
            ' point and node first ends, its tests match the writing loop below.
            NoLnks = 0
            For Each lnk In Me.Links.Values
                If lnk.Include Then

                    If IncludeWireLinks_ OrElse lnk.DataConnTypeSW = 1 Then

                        blnSurfLink = False
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            If lnk.Surfaces2(0).Block.Solid.Include = False Then
                                blnSurfLink = True
                            End If
                        End If

                        If blnSurfLink = False Then

                            ' j is the number of first-end locations that will produce rows.
                            ' Example: a surface link with three surfaces, two on included solids,
                            ' that is both thermal and electrical with swElect on gives j = 2 and
                            ' adds 2 * 2 = 4 rows.
                            j = 0
                            If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                                For Each srf In lnk.Surfaces1
                                    If srf.Block.Solid.Include Then j += 1
                                Next srf
                            ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ OrElse lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                                j = 1
                            End If

                            If lnk.Thermal Then ' Thermal links
                                ' Electrical rows are counted only while the model's electrical
                                ' switch is on. This matches the condition that gates electrical
                                ' rows in the writing loop.
                                If lnk.isElectrical AndAlso GlbModel.CMod.ModelVars.swElect Then ' Both electric & thermal cases are to be considered
                                    NoLnks = NoLnks + 2 * j
                                Else ' only thermal case
                                    NoLnks = NoLnks + 1 * j
                                End If
                            ElseIf lnk.isElectrical AndAlso GlbModel.CMod.ModelVars.swElect Then ' for isothermal electric model
                                NoLnks += 1 * j
                            End If

                        End If

                    End If

                End If
            Next

            PrintLine(2, NoLnks)
            ' With no rows counted, the headers and the writing pass are skipped and only the
            ' count 0 appears.
            If NoLnks > 0 Then
                ' rres stays 0 and is passed as the Fixed Value of every row. RelRes is reloaded
                ' from the link before each call.
                rres = 0.0# : RelRes = 0.0#
                PrintLine(2, _
                                   "Method", SPC(1), _
                                   "  Fixed Value  ", SPC(1), _
                                   "  Resistance  ", SPC(1), _
                                   "      X1       ", SPC(1), _
                                   "      Y1       ", SPC(1), _
                                   "      Z1       ", SPC(1), _
                                   "      X2       ", SPC(1), _
                                   "      Y2       ", SPC(1), _
                                   "      Z2       ", SPC(1), _
                                   "Type", SPC(2), "CndI")
                PrintLine(2, _
                                   "------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "--------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "---------------", SPC(1), _
                                   "----", SPC(2), "----")
                ' Second pass: resolves the second end once per link, then writes a thermal and/or
                ' an electrical row for each first-end location.
                For Each lnk In Me.Links.Values
                    If lnk.Include Then
                        If IncludeWireLinks_ OrElse lnk.DataConnTypeSW = 1 Then

                            If lnk.Thermal OrElse (lnk.isElectrical AndAlso GlbModel.CMod.ModelVars.swElect) Then

                                ' The second-end point is computed once and shared by every row of
                                ' this link. For a surface, only the first entry of Surfaces2
                                ' supplies the point.
                                If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then ' Region
                                    x2 = lnk.X2 : y2 = lnk.Y2 : z2 = lnk.Z2
                                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then ' Surface
                                    srf0 = lnk.Surfaces2(0)
                                    If srf0.Block.Solid.Include Then
                                        srf0.getSurfacePointLocation(srf0, x2, y2, z2)
                                    Else
                                        ' Skips the whole link, since this sits directly in the
                                        ' outer For Each and not in the surface loop.
                                        Continue For
                                    End If
                                ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then ' Node
                                    node0 = lnk.Node2
                                    x2 = node0.X : y2 = node0.Y : z2 = node0.Z
                                End If

                                If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then 'Surface
                                    ' Each first-end surface on an included solid gets its own row
                                    ' or rows, all ending at the same second-end point. Surfaces
                                    ' on excluded solids add nothing, which matches the j count.
                                    For Each srf In lnk.Surfaces1

                                        If srf.Block.Solid.Include Then
                                            srf.getSurfacePointLocation(srf, x1, y1, z1)
                                            If lnk.Thermal Then
                                                bytThermElec = 0
                                                RelRes = lnk.ThermCoef
                                                ' Thermal coefficients are converted with the
                                                ' Resistance unit kind, while electrical values
                                                ' below use Electrical_Resistance.
                                                GlbDefinition.User.Convert_Value_To_SI(RelRes, GlbUnit.EnumUnit.Resistance)
                                                Input_Link_Elec_or_Therm(rres, RelRes, x1, y1, z1, x2, y2, z2, bytThermElec, lnk)
                                            End If
                                            If lnk.isElectrical AndAlso GlbModel.CMod.ModelVars.swElect Then
                                                bytThermElec = 1
                                                RelRes = lnk.ElecResist
                                                GlbDefinition.User.Convert_Value_To_SI(RelRes, GlbUnit.EnumUnit.Electrical_Resistance)
                                                Input_Link_Elec_or_Therm(rres, RelRes, x1, y1, z1, x2, y2, z2, bytThermElec, lnk)
                                            End If
                                        End If

                                    Next srf
                                    ' Moves to the next link so that the single-location code
                                    ' below does not write the surface link again with stale x1,
                                    ' y1 and z1.
                                    Continue For
                                ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then ' Region
                                    x1 = lnk.X1 : y1 = lnk.Y1 : z1 = lnk.Z1
                                ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then ' Node
                                    x1 = lnk.Node1.X : y1 = lnk.Node1.Y : z1 = lnk.Node1.Z
                                End If

                                ' Point and node first ends reach here with a single location,
                                ' giving one thermal row and/or one electrical row, the same as in
                                ' the surface loop.
                                If lnk.Thermal Then
                                    bytThermElec = 0
                                    RelRes = lnk.ThermCoef
                                    GlbDefinition.User.Convert_Value_To_SI(RelRes, GlbUnit.EnumUnit.Resistance)
                                    Input_Link_Elec_or_Therm(rres, RelRes, x1, y1, z1, x2, y2, z2, bytThermElec, lnk)
                                End If

                                If lnk.isElectrical AndAlso GlbModel.CMod.ModelVars.swElect Then
                                    bytThermElec = 1
                                    RelRes = lnk.ElecResist
                                    GlbDefinition.User.Convert_Value_To_SI(RelRes, GlbUnit.EnumUnit.Electrical_Resistance)
                                    Input_Link_Elec_or_Therm(rres, RelRes, x1, y1, z1, x2, y2, z2, bytThermElec, lnk)
                                End If

                            End If
                        End If
                    End If
                Next
            End If

        End Sub 'Input_Links_Electrical_And_Thermal

        Private Sub Input_Thermal_RCNetworks_4_4()
            '=====================================================================================================
            '   This subroutine creates input Thermal R/C Networks into the INPUT_FILE according to new version.
            '   Each Thermal R/C Network is composed of GlbThermalModule.Nodes and GlbThermalModule.Links, in order.
            '=====================================================================================================
            Dim NoNodes, k, ExID As Integer
            Dim mass, spec_heat, InitTemp, heat As Single
            Dim inpNode As clsInput.inpNode
            Dim Link_No As Integer
            Dim inpLink As clsInput.inpLink
            Dim coef As Single
            Dim FunTab_defSW As Byte
            Dim lx1, ly1, lz1, rx1, ry1, rz1 As Double
            Dim ssx2, ssy2, ssz2, ssx1, ssy1, ssz1 As Double

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Thermal R/C Nodes and Links >>")
            PrintLine(2)
            'NODES
            PrintLine(2, "No of RC Nodes")
            PrintLine(2, "-----------")
            ' The node count is printed before the rows and taken from the list the loop walks, so
            ' the two always agree.
            NoNodes = Me.inpInfo.lstTNodes.Count
            PrintLine(2, NoNodes)

            If NoNodes > 0 Then
                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Mass" & vbTab & "SpHeat" & vbTab & "Temp" & vbTab & "SWT" & vbTab & "Qin" & vbTab & _
                          "TempVar" & vbTab & "HeatVar" & vbTab & "ExtID" & vbTab & "Name")
                PrintLine(2, "-------------------------------------------------------------------------")
                ' k is the 1-based node number written in the No column.
                k = 1
                For Each inpNode In Me.inpInfo.lstTNodes
                    mass = inpNode.Mass_NonSI
                    spec_heat = inpNode.Specific_Heat_NonSI
                    InitTemp = inpNode.Temperature_NonSI
                    heat = inpNode.Heat_NonSI
                    ExID = 0
                    ' ExtID is 0 for internal nodes; only external nodes carry their ExternalID.
                    If inpNode.blnExternal Then ExID = inpNode.ExternalID

                    'Unit conversion
                    '----------------------------------------------------------
                    GlbDefinition.User.Convert_Value_To_SI(mass, GlbUnit.EnumUnit.Mass)
                    ' Mass, specific heat, initial temperature and heat input are each converted
                    ' to SI with their own unit kind before printing.
                    GlbDefinition.User.Convert_Value_To_SI(spec_heat, GlbUnit.EnumUnit.Specific_Heat)
                    GlbDefinition.User.Convert_Value_To_SI(InitTemp, GlbUnit.EnumUnit.Temperature)
                    GlbDefinition.User.Convert_Value_To_SI(heat, GlbUnit.EnumUnit.Power)
                    '----------------------------------------------------------
                    PrintLine(2, k & vbTab & mass & vbTab & spec_heat & vbTab & InitTemp & _
                              vbTab & GlbDefinition.User.bool01(inpNode.Fixed_Temperature) & vbTab & heat & vbTab & inpNode.TempDataSW & _
                              vbTab & inpNode.HeatDataSW & vbTab & ExID & vbTab & inpNode.Name)

                    ' A variable temperature (TempDataSW = 1) is followed by a line giving the
                    ' total number of functions and tables, then their data scaled by the
                    ' temperature unit's multiplier and constant. A variable heat input is handled
                    ' the same way with the power unit.
                    If inpNode.TempDataSW = 1 Then
                        PrintLine(2, inpNode.TempFuncts.Count + inpNode.TempTables.Count)
                        Input_BC_FunsTabs(inpNode.TempFuncts, inpNode.TempTables, Me.TemperatureUnit.ConversionMult, Me.TemperatureUnit.ConversionConst)
                    End If
                    If inpNode.HeatDataSW = 1 Then
                        PrintLine(2, inpNode.HeatFuncts.Count + inpNode.HeatTables.Count)
                        Input_BC_FunsTabs(inpNode.HeatFuncts, inpNode.HeatTables, Me.PowerUnit.ConversionMult, Me.PowerUnit.ConversionConst)
                    End If

                    k += 1
                Next

            End If

            ' Separates the node block from the link block.
            PrintLine(2, "================================================================================================================================================")

            'LINKS
            PrintLine(2)
            PrintLine(2, "No of Thermal Links")
            PrintLine(2, "-------------------")
            ' The link count is written even when it is 0, in which case headers and rows are
            ' skipped.
            PrintLine(2, Me.inpInfo.lstTLinks.Count)

            If Me.inpInfo.lstTLinks.Count > 0 Then
                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Cond" & vbTab & "SWVar" & vbTab & "Type1" & vbTab & "ID1" & vbTab & "Flg1" & vbTab & _
                          "X1L" & vbTab & "Y1L" & vbTab & "Z1L" & vbTab & "X1R" & vbTab & "Y1R" & vbTab & "Z1R" & vbTab & _
                          "Type2" & vbTab & "ID2" & vbTab & "Flg2" & vbTab & _
                          "X2L" & vbTab & "Y2L" & vbTab & "Z2L" & vbTab & "X2R" & vbTab & "Y2R" & vbTab & "Z2R" & vbTab & _
                          "MID" & vbTab & "Length" & vbTab & "Area" & vbTab & "EltGrp1" & vbTab & "EltGrp2" & vbTab & "Name")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------")

                Link_No = 1
                For Each inpLink In Me.inpInfo.lstTLinks

                    With inpLink
                        ssx1 = .X1L : ssx2 = .X1R
                        ssy1 = .Y1L : ssy2 = .Y1R
                        ssz1 = .Z1L : ssz2 = .Z1R

                        lx1 = .X2L : rx1 = .X2R
                        ly1 = .Y2L : ry1 = .Y2R
                        lz1 = .Z2L : rz1 = .Z2R

                        ' A point end has only its left corner rounded and scaled by
                        ' Me.UnitChange; its right corner is passed on unscaled. A region end has
                        ' both corners adjusted together through RoundAndChangeUnit.
                        If .Type1 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(ssx1)
                            RoundToTolerance(ssy1)
                            RoundToTolerance(ssz1)
                            ssx1 *= Me.UnitChange
                            ssy1 *= Me.UnitChange
                            ssz1 *= Me.UnitChange
                        ElseIf .Type1 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(ssx1, ssy1, ssz1, ssx2, ssy2, ssz2, Me.UnitChange)
                        End If

                        If .Type2 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(lx1)
                            RoundToTolerance(ly1)
                            RoundToTolerance(lz1)
                            lx1 *= Me.UnitChange
                            ly1 *= Me.UnitChange
                            lz1 *= Me.UnitChange
                        ElseIf .Type2 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(lx1, ly1, lz1, rx1, ry1, rz1, Me.UnitChange)
                        End If

                        ' Round-trips each coordinate through the nine-significant-digit
                        ' scientific format, so the tab-separated row shows the same precision as
                        ' the fixed-width rows. For example, 1.234567891 becomes "1.23456789e+00"
                        ' and then 1.23456789.
                        ssx1 = CDbl(Format(ssx1, "#.00000000e+00")) : ssy1 = CDbl(Format(ssy1, "#.00000000e+00")) : ssz1 = CDbl(Format(ssz1, "#.00000000e+00"))
                        lx1 = CDbl(Format(lx1, "#.00000000e+00")) : ly1 = CDbl(Format(ly1, "#.00000000e+00")) : lz1 = CDbl(Format(lz1, "#.00000000e+00"))

                        ssx2 = CDbl(Format(ssx2, "#.00000000e+00")) : ssy2 = CDbl(Format(ssy2, "#.00000000e+00")) : ssz2 = CDbl(Format(ssz2, "#.00000000e+00"))
                        rx1 = CDbl(Format(rx1, "#.00000000e+00")) : ry1 = CDbl(Format(ry1, "#.00000000e+00")) : rz1 = CDbl(Format(rz1, "#.00000000e+00"))

                        ' SWVar column: 2 for a link whose DataConnTypeSW is 0, otherwise 1 or 0
                        ' from VariableTherm. A row without a source link uses its own CoefDataSW.
                        If Not .lnk Is Nothing Then
                            If .lnk.DataConnTypeSW = 0 Then 'input GlbData
                                FunTab_defSW = 2
                            Else
                                FunTab_defSW = GlbDefinition.User.bool01(.lnk.VariableTherm)
                            End If
                            coef = .coef_NonSI
                        Else
                            FunTab_defSW = .CoefDataSW : coef = .coef_NonSI
                        End If
                        'Unit conversion
                        '----------------------------------------------------------
                        If inpLink.lnk IsNot Nothing Then
                            ' A link built from surfaces or block surfaces carries a per-area
                            ' convection coefficient; other links carry a conductance.
                            If inpLink.lnk.AppReg1 = GlbLink.LnkAR1Enum.BlockSurfaces OrElse _
                                inpLink.lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface _
                                Then
                                GlbDefinition.User.Convert_Value_To_SI(coef, GlbUnit.EnumUnit.Convection)
                            Else
                                GlbDefinition.User.Convert_Value_To_SI(coef, GlbUnit.EnumUnit.Conductance)
                            End If
                        ElseIf inpLink.Flg1 <> 0 Then
                            ' A condition's own link (temperature or external wire) on a 2D
                            ' region, the one kind given a direction, has a convection
                            ' coefficient; on a point or a 3D region a conductance.
                            GlbDefinition.User.Convert_Value_To_SI(coef, GlbUnit.EnumUnit.Convection)
                        Else
                            ' With no source link and Flg1 = 0, the coefficient is treated as a
                            ' conductance.
                            GlbDefinition.User.Convert_Value_To_SI(coef, GlbUnit.EnumUnit.Conductance)
                        End If
                    End With

                    '----------------------------------------------------------
                    With inpLink
                        ' One tab-separated row per link, in the header's column order. Length_SI
                        ' and Area_SI are already SI and are printed as they are.
                        PrintLine(2, _
                            Link_No & vbTab & coef & vbTab & FunTab_defSW & vbTab & _
                            CInt(.Type1) & vbTab & .ID1 & vbTab & .Flg1 & vbTab & ssx1 & vbTab & _
                            ssy1 & vbTab & ssz1 & vbTab & ssx2 & vbTab & ssy2 & vbTab & ssz2 & _
                            vbTab & CInt(.Type2) & vbTab & _
                            .ID2 & vbTab & .Flg2 & vbTab & lx1 & vbTab & ly1 & vbTab & lz1 & _
                            vbTab & rx1 & vbTab & ry1 & vbTab & rz1 & vbTab & _
                            .MID & vbTab & .Length_SI & vbTab & .Area_SI & vbTab & _
                            .eltGrp1 & vbTab & .eltGrp2 & vbTab & .Name)

                        ' Function and table data follow only for a variable thermal link with
                        ' DataConnTypeSW = 1. A row flagged 2 in SWVar gets no block here. Without
                        ' a source link, the row's own coefficient functions and tables are
                        ' written when CoefDataSW = 1, each preceded by the count of items.
                        If Not .lnk Is Nothing Then
                            If .lnk.VariableTherm AndAlso .lnk.DataConnTypeSW = 1 Then
                                PrintLine(2, .lnk.ThermFuncts.Count + .lnk.ThermTables.Count)
                                Input_BC_FunsTabs(.lnk.ThermFuncts, .lnk.ThermTables, 1.0#, 0.0#)
                            End If
                        ElseIf .CoefDataSW = 1 Then
                            PrintLine(2, .CoefFuncts.Count + .CoefTables.Count)
                            Input_BC_FunsTabs(.CoefFuncts, .CoefTables, 1.0#, 0.0#)
                        End If


                    End With

                    ' Link_No numbers the rows from 1 in list order, independently of each link's
                    ' own IDs.
                    Link_No += 1
                Next
            End If

        End Sub

    End Class

End Module
