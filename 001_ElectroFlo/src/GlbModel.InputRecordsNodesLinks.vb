' Builds the node and link records for the thermal and electrical solvers and numbers them for
' each solver. The inpLink and inpNode constructors turn model links, model nodes, and
' temperature, voltage and external-wire boundary conditions into records. At that stage a
' region-2 end set from a model node carries a 1-based index into CMod.Nodes. AddNodesToLists uses
' those indices to mark which nodes the thermal and electrical link lists touch and splits the
' nodes into lstTNodes and lstENodes. It then rewrites node-type link ends to 1-based positions in
' the matching list, so it must run after the links exist and before their IDs are read.
' inpPointSource keeps point-source data as strings, with helpers that classify it as a current or
' voltage source.
Option Strict Off
Option Explicit On

Partial Module GlbModel
    Partial Public Class clsInput

        ''' <summary>
        ''' Example: for lstNodes A (thermal links only), B (thermal and electrical) and C
        ''' (electrical only), lstTNodes becomes A,B and lstENodes B,C. B gets ID_Thermal 2 and C
        ''' gets 0, and an electrical link from B to C ends with ID1 1 and ID2 2.
        ''' </summary>
        Public Sub AddNodesToLists()

            'Only those nodes used in the thermal and/or electric model are used:

            For Each inpnd As inpNode In lstNodes
                ' Nodes created from boundary conditions have no model node; they are skipped here
                ' and keep the used flags their constructors set.
                If (inpnd.nd IsNot Nothing) Then
                    ' IndexOf is 0-based and returns -1 when absent, so nID is the 1-based
                    ' CMod.Nodes numbering the links still carry at this point, or 0 for a node
                    ' not in that list.
                    Dim nID As Integer = CMod.Nodes.IndexOf(inpnd.nd) + 1
                    For Each lnk As inpLink In lstELinks
                        ' Only links flagged ElectricalUsed make a node electrical, while every
                        ' thermal link counts toward the thermal flag.
                        If lnk.ElectricalUsed Then
                            If (lnk.ID1 = nID OrElse lnk.ID2 = nID) Then inpnd.blnElectricalUsed = True
                        End If
                    Next

                    For Each lnk As inpLink In lstTLinks
                        If (lnk.ID1 = nID OrElse lnk.ID2 = nID) Then inpnd.blnThermalUsed = True
                    Next
                End If
            Next

            ' A node is added to lstTNodes before the electrical check, so IndexOf can give the
            ' thermal position of a node that is in both lists.
            For Each nd As inpNode In lstNodes
                If nd.blnThermalUsed Then lstTNodes.Add(nd)
                If nd.blnElectricalUsed Then
                    If nd.blnThermalUsed Then
                        nd.ID_Thermal = lstTNodes.IndexOf(nd) + 1
                    Else
                        ' An electrical-only node has no place in lstTNodes, so 0 is recorded.
                        nd.ID_Thermal = 0
                    End If
                    lstENodes.Add(nd)
                End If
            Next

            ' This renumbering must follow the marking pass above, which compares against the old
            ' CMod.Nodes IDs. Ends are located through the stored inpNode reference, not the old
            ' ID, and a node absent from lstENodes yields 0.
            For Each lnk As inpLink In lstELinks
                If lnk.ElectricalUsed Then
                    If lnk.Type1 = inpLink.InpLinkTypeEnum.Node Then
                        lnk.ID1 = lstENodes.IndexOf(lnk.iNode1) + 1
                    End If

                    If lnk.Type2 = inpLink.InpLinkTypeEnum.Node Then
                        lnk.ID2 = lstENodes.IndexOf(lnk.iNode2) + 1
                    End If

                End If
            Next

            ' Thermal link ends are renumbered the same way against lstTNodes, for every thermal
            ' link whatever its ElectricalUsed flag.
            For Each lnk As inpLink In lstTLinks
                If lnk.Type1 = inpLink.InpLinkTypeEnum.Node Then
                    lnk.ID1 = lstTNodes.IndexOf(lnk.iNode1) + 1
                End If
                If lnk.Type2 = inpLink.InpLinkTypeEnum.Node Then
                    lnk.ID2 = lstTNodes.IndexOf(lnk.iNode2) + 1
                End If

            Next
        End Sub

        ''' <summary>
        ''' Each end is a node, a point or a box region, described by its Type, ID, Flg and L/R
        ''' corner coordinates. coef_NonSI and elecRes_NonSI hold user-unit values, while Length_SI
        ''' and Area_SI are already SI.
        ''' </summary>
        Public Class inpLink
            Public Name As String
            Public coef_NonSI As Single
            Public elecRes_NonSI As Single

            Public Type1 As InpLinkTypeEnum
            Public iNode1 As inpNode
            Public ID1 As Integer
            Public Flg1 As Integer
            Public X1L As Double
            Public Y1L As Double
            Public Z1L As Double
            Public X1R As Double
            Public Y1R As Double
            Public Z1R As Double

            Public Type2 As InpLinkTypeEnum
            Public iNode2 As inpNode
            Public ID2 As Integer
            Public Flg2 As Integer
            Public X2L As Double
            Public Y2L As Double
            Public Z2L As Double
            Public X2R As Double
            Public Y2R As Double
            Public Z2R As Double

            Public lnk As GlbLink.Link
            Public ElectricalUsed As Boolean

            ''' <summary>
            ''' Constructors replace these function and table lists only when they set the matching
            ''' switch to 1; otherwise the empty lists created here remain.
            ''' </summary>
            Public CoefDataSW As Byte
            Public CoefFuncts As New List(Of GlbBC.VarFunct)
            Public CoefTables As New List(Of GlbBC.VarTable)

            Public EResDataSW As Byte
            Public EResFuncts As New List(Of GlbBC.VarFunct)
            Public EResTables As New List(Of GlbBC.VarTable)

            ''' <summary>
            ''' 1-based position of the link's material in lstInpMaterials; filled only when
            ''' DataConnTypeSW is 0.
            ''' </summary>
            Public MID As Integer
            Public Length_SI As Double
            Public Area_SI As Double

            ''' <summary>
            ''' 1-based indices into CMod.inpInfo.eltGroups for ends that are 2D element groups;
            ''' setLinkReg2Values fills eltGrp2.
            ''' </summary>
            Public eltGrp1 As Integer
            Public eltGrp2 As Integer

            ''' <summary>
            ''' DataConnTypeSW 0 describes the link by material and geometry, any other value by
            ''' direct coefficient and resistance data, possibly variable. Region ends are not set
            ''' here; setLinkReg2Values sets end 2.
            ''' </summary>
            Public Sub New(ByVal lnk As GlbLink.Link, ByVal inp As clsInput)
                Me.lnk = lnk
                If lnk.DataConnTypeSW = 0 Then
                    ' IndexOf returns -1 for a material not in the list, which makes MID 0.
                    MID = inp.lstInpMaterials.IndexOf(lnk.Mat) + 1
                    Length_SI = lnk.Length_Opt * CMod.UnitChange
                    ' The area takes the length factor twice: with UnitChange 0.01, a length of 5
                    ' becomes 0.05 and an area of 5 becomes 0.0005.
                    Area_SI = lnk.Cross_Sect_Area * CMod.UnitChange * CMod.UnitChange
                Else
                    ' Resistance is read only for electrical links, and its variable data only
                    ' when VariableElec is set.
                    If lnk.Electrical Then
                        elecRes_NonSI = lnk.ElecResist
                        If lnk.VariableElec Then
                            EResDataSW = 1
                            EResFuncts = lnk.ElecFuncts
                            EResTables = lnk.ElecTables
                        End If
                    End If
                    If lnk.VariableTherm Then
                        CoefDataSW = 1
                        CoefFuncts = lnk.ThermFuncts
                        CoefTables = lnk.ThermTables
                    End If
                End If
                Name = lnk.Name
            End Sub

            ''' <summary>
            ''' Shared base for boundary-condition links: end 2 is always the given node and end 1
            ''' is the boundary's geometry. A point uses only the first corner, while a 2D or 3D
            ''' region stores both corners as L and R. Any other geometry type leaves Type1 at 0,
            ''' which matches no InpLinkTypeEnum member.
            ''' </summary>
            Public Sub New(ByVal bcwp As GlbBC.BCwPtSurfBlk, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Type2 = InpLinkTypeEnum.Node
                ' For a voltage node ID_Thermal is still 0 here; AddNodesToLists later rewrites
                ' ID2 from iNode2 for links in its lists.
                ID2 = ind.ID_Thermal
                iNode2 = ind
                Select Case bcwp.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        Type1 = InpLinkTypeEnum.Point
                        X1L = X1
                        Y1L = Y1
                        Z1L = Z1
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D, GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        Type1 = InpLinkTypeEnum.Region
                        X1L = X1
                        Y1L = Y1
                        Z1L = Z1
                        X1R = X2
                        Y1R = Y2
                        Z1R = Z2
                End Select
            End Sub

            Public Sub New(ByVal temp As BCTemp.Temperature, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Me.New(CType(temp, GlbBC.BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)
                ' CondSW 1 uses the user-given coefficient, constant or variable. Otherwise the
                ' link gets 1e10 in SI, converted to user units, so the node's fixed temperature
                ' is reached with practically no resistance.
                If temp.CondSW = 1 Then
                    If temp.ThermCoef.DataSW = 0 Then
                        coef_NonSI = temp.ThermCoef.Value
                    Else
                        CoefDataSW = 1
                        CoefFuncts = temp.ThermCoef.Functs
                        CoefTables = temp.ThermCoef.Tables
                    End If
                Else
                    coef_NonSI = 1.0E+10F
                    ' A 2D region spreads the link over an area, so the value is converted as a
                    ' per-area convection coefficient; points and 3D regions use a total
                    ' conductance.
                    If temp.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                        User.Convert_Value_From_SI(coef_NonSI, GlbUnit.EnumUnit.Convection)
                    Else
                        User.Convert_Value_From_SI(coef_NonSI, GlbUnit.EnumUnit.Conductance)
                    End If
                End If
                Name = "Temp-" & temp.Name
            End Sub

            Public Sub New(ByVal volt As BCVoltage.Voltage, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Me.New(CType(volt, GlbBC.BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)
                ' DataSW 1 takes the variable resistance; a constant of 0 is skipped, which leaves
                ' elecRes_NonSI at its default 0.
                If volt.ResistVar.DataSW = 1 Then
                    EResDataSW = 1
                    EResFuncts = volt.ResistVar.Functs
                    EResTables = volt.ResistVar.Tables
                ElseIf volt.ResistVar.Value <> 0.0F Then
                    elecRes_NonSI = volt.ResistVar.Value
                End If
                ' Set so AddNodesToLists counts this link when flagging electrical nodes and
                ' renumbers its node end against lstENodes.
                ElectricalUsed = True
                Name = "Volt-" & volt.Name
            End Sub

            ''' <summary>
            ''' conductance is treated as SI, since both branches convert the result from SI into
            ''' user units.
            ''' </summary>
            Public Sub New(ByVal ExW As BCExternalWire.ExternalWire, ByVal conductance As Single, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Me.New(CType(ExW, GlbBC.BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)
                ' For a flat 2D region the total conductance is divided by the face area. The axis
                ' whose SI extent is below 1e-9 is taken as the face normal. Example: extents 0,
                ' 0.02 and 0.05 give an area of 0.001, so a conductance of 2 becomes 2000 per unit
                ' area before conversion.
                If ExW.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                    Dim dx As Single = CSng(Math.Abs(X2 - X1))
                    Dim dy As Single = CSng(Math.Abs(Y2 - Y1))
                    Dim dz As Single = CSng(Math.Abs(Z2 - Z1))
                    ' Corners arrive in user length units, so the extents are converted before
                    ' they are compared with the SI threshold.
                    User.Convert_Value_To_SI(dx, GlbUnit.EnumUnit.Length)
                    User.Convert_Value_To_SI(dy, GlbUnit.EnumUnit.Length)
                    User.Convert_Value_To_SI(dz, GlbUnit.EnumUnit.Length)
                    If dx < 0.000000001 Then
                        coef_NonSI = conductance / (dy * dz)
                    ElseIf dy < 0.000000001 Then
                        coef_NonSI = conductance / (dx * dz)
                    ElseIf dz < 0.000000001 Then
                        coef_NonSI = conductance / (dy * dx)
                    End If
                    User.Convert_Value_From_SI(coef_NonSI, GlbUnit.EnumUnit.Convection)
                Else
                    coef_NonSI = conductance
                    User.Convert_Value_From_SI(coef_NonSI, GlbUnit.EnumUnit.Conductance)
                End If
                Name = "ExW-" & ExW.Name
            End Sub

            ''' <summary>
            ''' Sets end 2 of a model link from its AppReg2 choice. It returns False after a warning
            ''' only when a 2D surface or block end has no elements. Any other AppReg2 value leaves
            ''' end 2 untouched and returns True.
            ''' </summary>
            Public Function setLinkReg2Values(ByVal lnk As GlbLink.Link, ByVal dicInpNodes As Dictionary(Of String, inpNode), ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo) As Boolean
                Select Case lnk.AppReg2
                    Case GlbLink.LnkAR2Enum.Node
                        Type2 = InpLinkTypeEnum.Node
                        ' Stores the 1-based CMod.Nodes position, the numbering AddNodesToLists
                        ' compares against before renumbering. The Dictionary lookup throws
                        ' KeyNotFoundException if the node's name was never added to dicInpNodes.
                        ID2 = CMod.Nodes.IndexOf(lnk.Node2) + 1
                        iNode2 = dicInpNodes(lnk.Node2.Name)
                    Case GlbLink.LnkAR2Enum.XYZ
                        Type2 = InpLinkTypeEnum.Point
                        X2L = lnk.X2
                        Y2L = lnk.Y2
                        Z2L = lnk.Z2
                    Case GlbLink.LnkAR2Enum.Surface
                        ' Only the first surface in Surfaces2 is used.
                        Dim surf As GlbSurface.Surface = lnk.Surfaces2(0)
                        ' In a 3D block the surface reduces to one point location. In a 2D block
                        ' the end becomes the group of elements at the surface centre.
                        If surf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                            surf.getSurfacePointLocation(surf, X2L, Y2L, Z2L)
                            Type2 = InpLinkTypeEnum.Point
                        Else
                            Type2 = InpLinkTypeEnum.Node
                            Flg1 = 0
                            Dim surfElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfSurfaceCenter(surf)
                            If surfElts.Count = 0 Then
                                User.PrintWarn("Link Region 2 does not have any elements associated to it.")
                                Return False
                            End If
                            ' The group is appended and eltGrp2 set to the new Count, which is its
                            ' 1-based position. An empty result returns earlier, so no empty group
                            ' is recorded. ID2 and iNode2 stay unset for this end.
                            CMod.inpInfo.eltGroups.Add(surfElts)
                            Dim surfGrpID As Integer = CMod.inpInfo.eltGroups.Count
                            eltGrp2 = surfGrpID
                        End If
                    Case GlbLink.LnkAR2Enum.Block
                        Dim blk As GlbBlk.Block = lnk.Block2
                        ' A block end follows the same split: 3D gives a point, and 2D gives the
                        ' element group found at the block centre.
                        If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                            blk.getBlockPointLocation(blk, X2L, Y2L, Z2L)
                            Type2 = InpLinkTypeEnum.Point
                        Else
                            Type2 = InpLinkTypeEnum.Node
                            Flg1 = 0
                            Dim blkElts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfBlockCenter(blk)
                            If blkElts.Count = 0 Then
                                User.PrintWarn("Link Region 2 does not have any elements associated to it.")
                                Return False
                            End If
                            CMod.inpInfo.eltGroups.Add(blkElts)
                            Dim blkGrpID As Integer = CMod.inpInfo.eltGroups.Count
                            eltGrp2 = blkGrpID
                        End If
                End Select
                Return True
            End Function

            ''' <summary>
            ''' Values start at 1, so a Type of 0 marks an end no constructor has set.
            ''' </summary>
            Public Enum InpLinkTypeEnum As Integer
                Node = 1
                Point = 2
                Region = 3
            End Enum
        End Class

        ''' <summary>
        ''' ID_Thermal and ID_Electrical are positions in the solver lists, and each DataSW switch
        ''' selects between a constant and the matching function and table lists. blnThermalUsed and
        ''' blnElectricalUsed decide which lists AddNodesToLists places the node in.
        ''' </summary>
        Public Class inpNode
            Public Name As String
            Public ID_Thermal As Integer
            Public ID_Electrical As Integer
            Public Temperature_NonSI As Single
            Public Fixed_Temperature As Boolean
            Public Mass_NonSI As Single
            Public Specific_Heat_NonSI As Single
            Public Heat_NonSI As Single
            Public Current_NonSI As Single
            Public Voltage_NonSI As Single
            Public SwVoltage As Byte
            Public blnThermalUsed As Boolean
            Public blnElectricalUsed As Boolean
            Public blnExternal As Boolean
            Public ExternalID As Integer

            Public TempDataSW As Byte
            Public TempFuncts As New List(Of GlbBC.VarFunct)
            Public TempTables As New List(Of GlbBC.VarTable)

            Public HeatDataSW As Byte
            Public HeatFuncts As New List(Of GlbBC.VarFunct)
            Public HeatTables As New List(Of GlbBC.VarTable)

            Public CurrDataSW As Byte
            Public CurrFuncts As New List(Of GlbBC.VarFunct)
            Public CurrTables As New List(Of GlbBC.VarTable)

            Public VoltDataSW As Byte
            Public VoltFuncts As New List(Of GlbBC.VarFunct)
            Public VoltTables As New List(Of GlbBC.VarTable)

            Public nd As GlbLink.Node

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Fixed-temperature node for a temperature boundary condition, with no mass, specific
            ''' heat or heat. It is marked thermal-used here because, having no model node,
            ''' AddNodesToLists never checks it.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, ByVal temp As BCTemp.Temperature)
                ID_Thermal = ID_
                Temperature_NonSI = temp.ad
                Fixed_Temperature = True
                Mass_NonSI = 0.0F
                Specific_Heat_NonSI = 0.0F
                Heat_NonSI = 0.0F
                TempDataSW = temp.DataSW
                TempFuncts = temp.Functs
                TempTables = temp.Tables
                HeatDataSW = 0
                HeatFuncts = New List(Of GlbBC.VarFunct)
                HeatTables = New List(Of GlbBC.VarTable)
                blnThermalUsed = True
                Name = "Temp-" & temp.Name
            End Sub

            ''' <summary>
            ''' Constant fixed-temperature node with no variable data, also marked thermal-used in
            ''' advance.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, ByVal Temperature As Single, ByVal Name_ As String)
                ID_Thermal = ID_
                Temperature_NonSI = Temperature
                Fixed_Temperature = True
                Mass_NonSI = 0.0F
                Specific_Heat_NonSI = 0.0F
                Heat_NonSI = 0.0F
                TempDataSW = 0
                TempFuncts = New List(Of GlbBC.VarFunct)
                TempTables = New List(Of GlbBC.VarTable)
                HeatDataSW = 0
                HeatFuncts = New List(Of GlbBC.VarFunct)
                HeatTables = New List(Of GlbBC.VarTable)
                blnThermalUsed = True
                Name = Name_
            End Sub

            ''' <summary>
            ''' Node built from a model node: values come in as arguments, while variable data and
            ''' electrical settings are read from node_. Its used flags stay False until
            ''' AddNodesToLists checks its links.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, ByVal Temperature_NonSI_ As Single, ByVal Fixed_Temperature_ As Boolean, ByVal Mass_NonSI_ As Single, ByVal Sp_Heat_NonSI_ As Single, ByVal Heat_NonSI_ As Single, ByVal Curr_NonSI_ As Single, ByVal Volt_NonSI_ As Single, ByVal node_ As GlbLink.Node)
                ID_Thermal = ID_
                Temperature_NonSI = Temperature_NonSI_
                Fixed_Temperature = Fixed_Temperature_
                Mass_NonSI = Mass_NonSI_
                Specific_Heat_NonSI = Sp_Heat_NonSI_
                Heat_NonSI = Heat_NonSI_
                nd = node_

                TempDataSW = node_.Temperature.DataSW
                ' Variable lists are taken only when the switch is 1; otherwise the empty lists
                ' from the field initializers remain.
                If TempDataSW = 1 Then
                    TempFuncts = node_.Temperature.Functs
                    TempTables = node_.Temperature.Tables
                End If

                HeatDataSW = node_.Heat.DataSW
                If HeatDataSW = 1 Then
                    HeatFuncts = node_.Heat.Functs
                    HeatTables = node_.Heat.Tables
                End If

                ' An electrical node is either voltage-set, with SwVoltage 1, or current-set, with
                ' SwVoltage left at 0; a non-electrical node keeps both at their defaults.
                If node_.blnSetElectrical Then
                    If node_.blnVoltage Then
                        SwVoltage = 1
                        Voltage_NonSI = Volt_NonSI_
                        VoltDataSW = node_.Voltage.DataSW
                        VoltFuncts = node_.Voltage.Functs
                        VoltTables = node_.Voltage.Tables
                    Else
                        Current_NonSI = Curr_NonSI_
                        CurrDataSW = node_.Current.DataSW
                        CurrFuncts = node_.Current.Functs
                        CurrTables = node_.Current.Tables
                    End If
                End If

                If nd IsNot Nothing Then
                    Name = nd.Name
                End If

                blnExternal = node_.blnExternal
                ExternalID = node_.ExternalID
            End Sub

            ''' <summary>
            ''' Voltage boundary node: its temperature comes from CMod.ModelVars.Temp and is not
            ''' fixed. It is marked electrical-used in advance, and ID_Thermal stays 0.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, ByVal volt As BCVoltage.Voltage)
                ID_Electrical = ID_
                SwVoltage = 1
                Voltage_NonSI = volt.VoltageValue
                VoltDataSW = volt.DataSW
                VoltFuncts = volt.Functs
                VoltTables = volt.Tables
                Temperature_NonSI = CMod.ModelVars.Temp
                Fixed_Temperature = False
                Mass_NonSI = 0.0F
                Specific_Heat_NonSI = 0.0F
                Heat_NonSI = 0.0F
                TempDataSW = 0
                HeatDataSW = 0
                blnElectricalUsed = True
                Name = "Volt-" & volt.Name
            End Sub
        End Class

        ''' <summary>
        ''' Point-source data kept as strings: the I, J and K indices, the type code, the electrical
        ''' switch and the variable type.
        ''' </summary>
        Public Class inpPointSource
            Public psrc As BCPointSource.PointSource
            Public Name As String
            Public Value As String
            Public IPnt As String = "0"
            Public JPnt As String = "0"
            Public KPnt As String = "0"
            Public [Type] As String
            Public SwEl As String
            Public VrTp As String
            Public NFT As String
            Public CurrVolt As String
            Public cnv As Double
            Public cnst As Double
            Public Functs As New List(Of GlbBC.VarFunct)
            Public Tables As New List(Of GlbBC.VarTable)

            ''' <summary>
            ''' Type 1 with SwEl 1 is a current source and type 2 with SwEl 1 a voltage source; when
            ''' SwEl is 0, neither helper returns True.
            ''' </summary>
            Private Const TempVoltType As String = "2"
            Private Const CurrHeatType As String = "1"
            Private Const ElectOn As String = "1"
            Private Const ElectOff As String = "0"

            Public Function isCurrent() As Boolean
                If [Type] <> CurrHeatType OrElse SwEl <> ElectOn Then
                    Return False
                End If
                Return True
            End Function

            Public Function isVoltage() As Boolean
                If [Type] <> TempVoltType OrElse SwEl <> ElectOn Then
                    Return False
                End If
                Return True
            End Function

            ''' <summary>
            ''' NFT is the total count of functions and tables as text, e.g. 2 functions and 1 table
            ''' give 3. CDbl parses cnv_ and cnst_ with the current culture and throws
            ''' InvalidCastException on non-numeric text. CurrVolt always starts as 0.
            ''' </summary>
            Public Sub New(ByVal Value_ As String, ByVal IPnt_ As String, ByVal JPnt_ As String, ByVal KPnt_ As String, ByVal Type_ As String, ByVal SwEl_ As String, ByVal VrTp_ As String, ByVal cnv_ As String, ByVal cnst_ As String, ByVal Functs_ As List(Of GlbBC.VarFunct), ByVal Tables_ As List(Of GlbBC.VarTable), ByVal Name_ As String)
                Name = Name_
                Value = Value_
                IPnt = IPnt_
                JPnt = JPnt_
                KPnt = KPnt_
                [Type] = Type_
                SwEl = SwEl_
                VrTp = VrTp_
                Functs = Functs_
                Tables = Tables_
                CurrVolt = CStr(0)
                NFT = CStr(Functs.Count + Tables.Count)
                cnv = CDbl(cnv_)
                cnst = CDbl(cnst_)
            End Sub
        End Class

    End Class


End Module
