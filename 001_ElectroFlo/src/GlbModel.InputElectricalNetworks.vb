' Writes the RC network part of the solver input file on file number 2 as a header, a count line,
' and then one tab-separated row per node or link, with values converted from user units to SI
' before printing. One writer covers electrical nodes and links from inpInfo, another covers
' thermal nodes and links from the drawn model, and a third writes an element-link block with a
' zero count. After a row whose data is variable, the matching functions and tables are written
' through Input_BC_FunsTabs, so the reader expects them right after that row. All three writers
' rely on file 2 already being open, and the electrical writer also reads region maps held on
' frmCndPost.
Partial Friend Module GlbModel

    Partial Public Class Model


#Region " RC Networks "


        ''' <summary>
        ''' Writes electrical nodes from inpInfo.lstENodes and then electrical links from
        ''' inpInfo.lstELinks, numbering the rows of each table from 1. The count line is always
        ''' written, even when it is 0. The column header and rows follow only when the count is
        ''' positive, so the reader must use the count to know how many rows to consume.
        ''' </summary>
        Private Sub Input_Electrical_RCNetworks_4_4()
            Dim ct, tt, j As Integer
            Dim Node1 As clsInput.inpNode
            Dim Summ, SummI As Single
            Dim j2, i2, i3 As Integer

            Dim Link1 As clsInput.inpLink
            Dim ResLk As Single
            Dim lij As Integer
            Dim Heat1, Heat2 As Single
            Dim j1 As Integer
            Dim x1 As Double, x2 As Double, y1 As Double, y2 As Double, z1 As Double, z2 As Double
            Dim x3 As Double, x4 As Double, y3 As Double, y4 As Double, z3 As Double, z4 As Double

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Electrical R/C Nodes and Links >>")
            PrintLine(2)
            PrintLine(2, "No of RC Nodes")
            PrintLine(2, "-----------")


            ' The node count is printed before any header so that an empty list still produces a
            ' well-formed section made of the title, the count 0 and nothing else.
            j1 = inpInfo.lstENodes.Count

            PrintLine(2, j1)

            If j1 > 0 Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "TNdID" & vbTab & "Volt" & vbTab & _
                       "SwVolt" & vbTab & "CurrIn" & vbTab & "VoltVar" & vbTab & "CurrVar" & vbTab & _
                       "Region" & vbTab & "MID" & vbTab & "Length" & vbTab & "Area" & vbTab & "Name")

                PrintLine(2, "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & _
                                  "----" & vbTab & "----" & vbTab & "----" & vbTab & "----" & vbTab & _
                                  "----" & vbTab & "----" & vbTab & "----" & vbTab & "----")


                ct = 1

                For Each Node1 In inpInfo.lstENodes

                    ' Current is loaded into Summ and voltage into SummI, and they are printed
                    ' under the CurrIn and Volt columns respectively, so keep them paired
                    ' correctly when editing.
                    Summ = Node1.Current_NonSI
                    SummI = Node1.Voltage_NonSI
                    tt = 0

                    ' The MID column carries ExternalID only for external nodes; every other node
                    ' prints 0 there.
                    If Node1.blnExternal Then
                        tt = Node1.ExternalID
                    End If

                    GlbDefinition.User.Convert_Value_To_SI(Summ, GlbUnit.EnumUnit.Current)
                    GlbDefinition.User.Convert_Value_To_SI(SummI, GlbUnit.EnumUnit.Voltage)



                    ' The region column starts at 0 and changes only when the node has a drawn
                    ' counterpart whose name is in nodeCondReg. That entry gives a group index,
                    ' GrpAssocs turns it into a region, and the printed value is the region's
                    ' 1-based position in lstRegsWithBCs. IndexOf returns -1 for a region not in
                    ' that list, so the +1 also yields 0 there. For example, a region found at
                    ' index 2 prints 3.
                    j2 = 0

                    If Not Node1.nd Is Nothing Then
                        If GlbFormDeclaration.frmCndPost.nodeCondReg.ContainsKey(Node1.nd.Name) Then
                            i2 = GlbFormDeclaration.frmCndPost.nodeCondReg(Node1.nd.Name)
                            Dim rgn As Integer = GlbFormDeclaration.frmCndPost.GrpAssocs(i2)
                            j2 = inpInfo.lstRegsWithBCs.IndexOf(rgn) + 1
                        End If
                    End If

                    PrintLine(2, ct & vbTab & Node1.ID_Thermal & vbTab & SummI & vbTab & Node1.SwVoltage & _
                           vbTab & Summ & vbTab & Node1.VoltDataSW & vbTab & Node1.CurrDataSW & vbTab & _
                           j2 & vbTab & tt & vbTab & Node1.Name)


                    ' When a switch is 1, the row is followed by the total number of functions and
                    ' tables, then their data scaled by the unit's conversion multiplier and
                    ' constant. For example, 2 voltage functions and 1 table print 3 before the
                    ' data.
                    If Node1.VoltDataSW = 1 Then
                        PrintLine(2, Node1.VoltFuncts.Count + Node1.VoltTables.Count)
                        Input_BC_FunsTabs(Node1.VoltFuncts, Node1.VoltTables, Me.VoltageUnit.ConversionMult, Me.VoltageUnit.ConversionConst)
                    End If
                    If Node1.CurrDataSW = 1 Then
                        PrintLine(2, Node1.CurrFuncts.Count + Node1.CurrTables.Count)
                        Input_BC_FunsTabs(Node1.CurrFuncts, Node1.CurrTables, Me.CurrentUnit.ConversionMult, Me.CurrentUnit.ConversionConst)
                    End If

                    ct = ct + 1

                Next 'node

            End If


            '-------------------------------------------------------------

            PrintLine(2, "================================================================================================================================================")
            PrintLine(2)
            PrintLine(2, "No of Electrical Links")
            PrintLine(2, "-------------------")
            ' This link count plays the same role as the node count: the rows and any function or
            ' table blocks follow only when it is positive.
            PrintLine(2, inpInfo.lstELinks.Count)


            If inpInfo.lstELinks.Count > 0 Then

                ' pk1 becomes the SWVar column, and its value depends on whether the link has a
                ' drawn counterpart and how that counterpart is connected.
                Dim pk1 As Byte


                PrintLine(2)
                PrintLine(2, "No" & vbTab & "ElRes" & vbTab & "SWVar" & vbTab & "Heat1%" & _
                       vbTab & "Type1" & vbTab & "ID1" & vbTab & "Flg1" & vbTab & "X1L" & _
                       vbTab & "Y1L" & vbTab & "Z1L" & vbTab & "X1R" & vbTab & "Y1R" & _
                       vbTab & "Z1R" & vbTab & "Heat2%" & vbTab & "Type2" & vbTab & "ID2" & vbTab & _
                       "Flg2" & vbTab & _
                       "X2L" & vbTab & "Y2L" & vbTab & "Z2L" & vbTab & "X2R" & vbTab & "Y2R" & vbTab & _
                       "Z2R" & vbTab & "Region" & vbTab & "MID" & vbTab & "Length" & vbTab & "Area" & _
                       vbTab & "EltGrp1" & vbTab & "EltGrp2" & vbTab & "Name")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------")

                j = 1

                For Each Link1 In inpInfo.lstELinks

                    With Link1
                        ' Both heat fractions are reset for every link, so a link that sets
                        ' neither does not inherit the previous link's values.
                        Heat1 = 0
                        Heat2 = 0

                        x1 = .X1L
                        x2 = .X1R
                        y1 = .Y1L
                        y2 = .Y1R
                        z1 = .Z1L
                        z2 = .Z1R

                        x3 = .X2L
                        x4 = .X2R
                        y3 = .Y2L
                        y4 = .Y2R
                        z3 = .Z2L
                        z4 = .Z2R

                        ' A Point end has its single coordinate rounded and then scaled by
                        ' UnitChange. A Region end passes both corners to RoundAndChangeUnit. Any
                        ' other end type keeps its raw, unscaled coordinates.
                        If .Type1 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(x1)
                            RoundToTolerance(y1)
                            RoundToTolerance(z1)
                            x1 = x1 * UnitChange
                            y1 = y1 * UnitChange
                            z1 = z1 * UnitChange
                        ElseIf .Type1 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, UnitChange)
                        End If

                        If .Type2 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(x3)
                            RoundToTolerance(y3)
                            RoundToTolerance(z3)
                            x3 = x3 * UnitChange
                            y3 = y3 * UnitChange
                            z3 = z3 * UnitChange
                        ElseIf .Type2 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(x3, y3, z3, x4, y4, z4, UnitChange)
                        End If

                        ' Each coordinate is converted to text with eight mantissa decimals and
                        ' then converted back to Double on assignment, which trims it to about
                        ' nine significant digits. For example, 1234.5678912 becomes
                        ' 1.23456789e+03, which is 1234.56789.
                        x1 = Format(x1, "#.00000000e+00")
                        y1 = Format(y1, "#.00000000e+00")
                        z1 = Format(z1, "#.00000000e+00")

                        x3 = Format(x3, "#.00000000e+00")
                        y3 = Format(y3, "#.00000000e+00")
                        z3 = Format(z3, "#.00000000e+00")

                        x2 = Format(x2, "#.00000000e+00")
                        y2 = Format(y2, "#.00000000e+00")
                        z2 = Format(z2, "#.00000000e+00")

                        x4 = Format(x4, "#.00000000e+00")
                        y4 = Format(y4, "#.00000000e+00")
                        z4 = Format(z4, "#.00000000e+00")

                        ' A link with no drawn counterpart uses its own EResDataSW. For a drawn
                        ' link with DataConnTypeSW 0, SWVar is 2 and the heat is split 0.5 and
                        ' 0.5. Otherwise SWVar comes from VariableElec, and the side percentages
                        ' become fractions only when I²R heating is on. For example, Side1Pct 30
                        ' and Side2Pct 70 print 0.3 and 0.7.
                        If .lnk Is Nothing Then
                            pk1 = .EResDataSW
                        Else
                            '---- Electrical
                            If .lnk.DataConnTypeSW = 0 Then
                                pk1 = 2
                                Heat1 = 0.5
                                Heat2 = 0.5
                            Else
                                pk1 = GlbDefinition.User.bool01(.lnk.VariableElec, False)
                                If Link1.lnk.blnUseI2R Then
                                    Heat1 = Link1.lnk.Side1Pct
                                    Heat2 = Link1.lnk.Side2Pct
                                    Heat1 = Heat1 * 0.01
                                    Heat2 = Heat2 * 0.01
                                Else
                                    Heat1 = 0.0
                                    Heat2 = 0.0
                                End If
                            End If


                        End If

                        ' The resistance is copied into a Single and converted to SI before
                        ' printing; the link's stored non-SI value is what gets read here.
                        ResLk = .elecRes_NonSI
                        GlbDefinition.User.Convert_Value_To_SI(ResLk, GlbUnit.EnumUnit.Electrical_Resistance)
                        ' The region column for links follows the same lookup as for nodes, keyed
                        ' on the drawn link's name in lnkCondReg, and falls back to 0 when there
                        ' is no drawn link or no match.
                        lij = 0

                        If Not .lnk Is Nothing Then
                            If GlbFormDeclaration.frmCndPost.lnkCondReg.ContainsKey(.lnk.Name) Then
                                i3 = GlbFormDeclaration.frmCndPost.lnkCondReg(.lnk.Name)
                                Dim rgn As Integer = GlbFormDeclaration.frmCndPost.GrpAssocs(i3)
                                lij = inpInfo.lstRegsWithBCs.IndexOf(rgn) + 1
                            End If
                        End If

                        ' The values in this row must keep the same order as the link column
                        ' header above, because the reader parses columns by position.
                        PrintLine(2, j & vbTab & ResLk & vbTab & pk1 & vbTab & Heat1 & vbTab & _
                                   .Type1 & vbTab & .ID1 & vbTab & .Flg1 & vbTab & x1 & vbTab & _
                                   y1 & vbTab & z1 & vbTab & x2 & vbTab & y2 & vbTab & _
                                   z2 & vbTab & Heat2 & vbTab & .Type2 & vbTab & .ID2 & vbTab & _
                                   .Flg2 & vbTab & _
                                   x3 & vbTab & y3 & vbTab & z3 & vbTab & x4 & vbTab & y4 & vbTab & _
                                   z4 & vbTab & lij & vbTab & .MID & vbTab & .Length_SI & vbTab & _
                                   .Area_SI & vbTab & .eltGrp1 & vbTab & .eltGrp2 & vbTab & .Name)

                        ' For drawn links, function and table data follow only when the link is
                        ' variable and DataConnTypeSW is 1. For other links, they follow when
                        ' EResDataSW is 1. Both cases pass multiplier 1 and constant 0, so these
                        ' values are written unscaled, unlike node voltage and current.
                        If Not .lnk Is Nothing Then
                            If .lnk.VariableElec AndAlso .lnk.DataConnTypeSW = 1 Then
                                PrintLine(2, .lnk.ElecFuncts.Count + .lnk.ElecTables.Count)
                                Input_BC_FunsTabs(.lnk.ElecFuncts, .lnk.ElecTables, 1, 0)
                            End If
                        Else

                            If .EResDataSW = 1 Then
                                PrintLine(2, .EResFuncts.Count + .EResTables.Count)
                                Input_BC_FunsTabs(.EResFuncts, .EResTables, 1, 0)
                            End If

                        End If

                        j = j + 1

                    End With

                Next Link1

            End If

        End Sub

        ''' <summary>
        ''' Writes thermal nodes and links. Included thermal drawn links are collected into lLks,
        ''' and any extra nodes they need go into lNds. Drawn nodes are printed first, numbered from
        ''' 1, followed by the extra nodes under their own ID_Thermal, so the node count is the sum
        ''' of both lists.
        ''' </summary>
        Private Sub Input_RCNetworks_4_3()

            '-- Relates to ElectroFlo 4.3 and before
            Dim lNds As List(Of clsInput.inpNode)
            Dim lLks As List(Of clsInput.inpLink)
            Dim totNds As Integer
            Dim cntNds As Integer
            Dim lk1 As GlbLink.Link
            Dim i As Integer
            Dim Mass1 As Single, SpecificHeat1 As Single, Temperature1 As Single
            Dim Summ As Single
            Dim nd1 As GlbLink.Node
            Dim Node1 As clsInput.inpNode
            Dim Link1 As clsInput.inpLink
            Dim Mass As Single, Specific As Single, Temp As Single
            Dim tr As Byte
            Dim x1 As Double, x2 As Double, y1 As Double, y2 As Double, z1 As Double, z2 As Double
            Dim x3 As Double, x4 As Double, y3 As Double, y4 As Double, z3 As Double, z4 As Double
            Dim Upper_Right_X As Single



            PrintLine(2, "==========================================================")
            PrintLine(2, "<< R/C Nodes and Links >>")
            PrintLine(2)
            PrintLine(2, "No of RC Nodes")
            PrintLine(2, "-----------")

            totNds = Nodes.Count + 1

            lNds = New List(Of clsInput.inpNode)
            lLks = New List(Of clsInput.inpLink)

            ' Only links flagged both Include and Thermal contribute rows and extra nodes; every
            ' other drawn link is left out of this section.
            For Each lk1 In Links.Values

                If lk1.Include AndAlso lk1.Thermal Then inpInfo.addInpLinksToList(lk1, lLks, lNds)

            Next

            cntNds = CMod.Nodes.Count + lNds.Count

            PrintLine(2, cntNds)

            '---- Nodes

            If cntNds > 0 Then

                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Mass" & vbTab & "Specific Heat" & vbTab & "Temperature" & vbTab & "SWT" & vbTab & "Qin")
                PrintLine(2, "---- " & _
                           "--------------  " & _
                           "--------------  " & _
                           "--------------  " & _
                           "-----  " & _
                           "--------------")

                '---- From drawn model

                i = 1
                ' Drawn-node mass, specific heat, temperature and heat are converted to SI. The
                ' SWT column comes from bool01 applied to the fixed-temperature flag.
                For Each nd1 In CMod.Nodes

                    Mass = nd1.Mass
                    Specific = nd1.SpecificHeat
                    Temp = nd1.Temperature.Value
                    Summ = nd1.Heat.Value

                    GlbDefinition.User.Convert_Value_To_SI(Mass, GlbUnit.EnumUnit.Mass)
                    GlbDefinition.User.Convert_Value_To_SI(Specific, GlbUnit.EnumUnit.Specific_Heat)
                    GlbDefinition.User.Convert_Value_To_SI(Temp, GlbUnit.EnumUnit.Temperature)
                    GlbDefinition.User.Convert_Value_To_SI(Summ, GlbUnit.EnumUnit.Power)

                    PrintLine(2, i, vbTab, Mass, vbTab, Specific, vbTab, Temp, vbTab, _
                               GlbDefinition.User.bool01(nd1.Fixed_Temperature, False), vbTab, Summ)

                    i = i + 1
                Next 'node

                ' Extra nodes read their non-SI fields and go through the same four conversions,
                ' so their rows have the same layout as drawn-node rows except for the first
                ' column.
                For Each Node1 In lNds

                    Mass1 = Node1.Mass_NonSI
                    SpecificHeat1 = Node1.Specific_Heat_NonSI
                    Temperature1 = Node1.Temperature_NonSI
                    Summ = Node1.Heat_NonSI

                    GlbDefinition.User.Convert_Value_To_SI(Mass1, GlbUnit.EnumUnit.Mass)
                    GlbDefinition.User.Convert_Value_To_SI(SpecificHeat1, GlbUnit.EnumUnit.Specific_Heat)
                    GlbDefinition.User.Convert_Value_To_SI(Temperature1, GlbUnit.EnumUnit.Temperature)
                    GlbDefinition.User.Convert_Value_To_SI(Summ, GlbUnit.EnumUnit.Power)

                    PrintLine(2, Node1.ID_Thermal, vbTab, Mass1, vbTab, SpecificHeat1, vbTab, Temperature1, vbTab, _
                               GlbDefinition.User.bool01(Node1.Fixed_Temperature, False), vbTab, Summ)

                Next 'node
            End If


            PrintLine(2, "================================================================================================================================================")
            PrintLine(2)
            PrintLine(2, "No of Thermal Links")
            PrintLine(2, "-------------------")

            ' The thermal link count is printed even when it is 0. In that case the header and
            ' rows are skipped, just as in the electrical writer.
            PrintLine(2, lLks.Count)

            '---- Links

            If lLks.Count > 0 Then

                Dim i1 As Integer


                PrintLine(2)
                PrintLine(2, "No" & vbTab & "Resistance" & vbTab & "SWVar" & vbTab & "Type1" & vbTab & "ID1" & vbTab & "Flg1" & vbTab & "X1L" & vbTab & "Y1L" & vbTab & "Z1L" & vbTab & "X1R" & vbTab & "Y1R" & vbTab & "Z1R" & vbTab & "Type2" & vbTab & "ID2" & vbTab & "Flg2" & vbTab & _
                             "X2L" & vbTab & "Y2L" & vbTab & "Z2L" & vbTab & "X2R" & vbTab & "Y2R" & vbTab & "Z2R")
                PrintLine(2, "---------------------------------------------------------------------------------------------------------------------------")

                i1 = 1
                For Each Link1 In lLks

                    With Link1

                        x1 = .X1L
                        x2 = .X1R
                        y1 = .Y1L
                        y2 = .Y1R
                        z1 = .Z1L
                        z2 = .Z1R

                        x3 = .X2L
                        x4 = .X2R
                        y3 = .Y2L
                        y4 = .Y2R
                        z3 = .Z2L
                        z4 = .Z2R

                        ' Coordinates are rounded, scaled and trimmed in exactly the same way as
                        ' for electrical links, so the two writers produce matching geometry text.
                        If .Type1 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(x1)
                            RoundToTolerance(y1)
                            RoundToTolerance(z1)
                            x1 = x1 * UnitChange
                            y1 = y1 * UnitChange
                            z1 = z1 * UnitChange
                        ElseIf .Type1 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, UnitChange)
                        End If

                        If .Type2 = clsInput.inpLink.InpLinkTypeEnum.Point Then
                            RoundToTolerance(x3)
                            RoundToTolerance(y3)
                            RoundToTolerance(z3)
                            x3 = x3 * UnitChange
                            y3 = y3 * UnitChange
                            z3 = z3 * UnitChange
                        ElseIf .Type2 = clsInput.inpLink.InpLinkTypeEnum.Region Then
                            RoundAndChangeUnit(x3, y3, z3, x4, y4, z4, UnitChange)
                        End If

                        x1 = Format(x1, "#.00000000e+00")
                        y1 = Format(y1, "#.00000000e+00")
                        z1 = Format(z1, "#.00000000e+00")

                        x3 = Format(x3, "#.00000000e+00")
                        y3 = Format(y3, "#.00000000e+00")
                        z3 = Format(z3, "#.00000000e+00")

                        x2 = Format(x2, "#.00000000e+00")
                        y2 = Format(y2, "#.00000000e+00")
                        z2 = Format(z2, "#.00000000e+00")

                        x4 = Format(x4, "#.00000000e+00")
                        y4 = Format(y4, "#.00000000e+00")
                        z4 = Format(z4, "#.00000000e+00")

                        tr = GlbDefinition.User.bool01(.lnk.VariableTherm, False)

                        ' The link coefficient is converted as a convection value when the first
                        ' applies-to region is BlockSurfaces or Surface. In every other case it is
                        ' converted as a conductance, so the printed Resistance column depends on
                        ' how the link is applied.
                        Upper_Right_X = Link1.coef_NonSI

                        If .lnk.AppReg1 = GlbLink.LnkAR1Enum.BlockSurfaces OrElse .lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                            GlbDefinition.User.Convert_Value_To_SI(Upper_Right_X, GlbUnit.EnumUnit.Convection)
                        Else
                            GlbDefinition.User.Convert_Value_To_SI(Upper_Right_X, GlbUnit.EnumUnit.Conductance)
                        End If

                        ' ID1 and ID2 are printed plus one here, while the electrical writer
                        ' prints them unchanged. Any change to how IDs are stored must keep these
                        ' two writers consistent.
                        PrintLine(2, i1, vbTab, Upper_Right_X, vbTab, tr, vbTab, .Type1, vbTab, .ID1 + 1, _
                                   vbTab, .Flg1, vbTab, x1, vbTab, y1, vbTab, z1, vbTab, x2, vbTab, y2, _
                                   vbTab, z2, vbTab, .Type2, vbTab, .ID2 + 1, vbTab, .Flg2, vbTab, x3, _
                                   vbTab, y3, vbTab, z3, vbTab, x4, vbTab, y4, vbTab, z4, vbTab)

                        ' Only variable thermal links get function and table data, written
                        ' unscaled. Unlike the electrical writer, no count line comes before that
                        ' data.
                        If .lnk.VariableTherm Then
                            Input_BC_FunsTabs(.lnk.ThermFuncts, .lnk.ThermTables, 1, 0)
                        End If
                        i1 = i1 + 1

                    End With
                Next 'Link1

            End If

        End Sub

        ''' <summary>
        ''' Writes only the element-link title and a count of 0, so the reader finds an empty block
        ''' with no header or rows.
        ''' </summary>
        Private Sub Input_Links_Electrical_43(Optional ByVal IncludeWireLinks_ As Boolean = False)
            '-- Relates to ElectroFlo 4.3 and before

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Element Links >>")
            PrintLine(2)
            PrintLine(2, "No of Links")
            PrintLine(2, "-------------")
            PrintLine(2, "0")

        End Sub

#End Region

    End Class
End Module
