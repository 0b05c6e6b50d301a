' Defines input records that copy link, node, boundary-condition and region data out of the model
' objects into flat fields, keeping values as numbers or as preformatted strings. Each record is
' filled by its constructors. Region records mostly come in two shapes picked by is2D: a line or
' box given by x/y/z bounds, or a list of 2D solid elements together with the 1-based ID of their
' element group. For a link, setLinkReg2Values resolves end 2 from the real link using the global
' EMod model and the input nodes already built under their names, and it may append a new element
' group to EMod.inpInfo.eltGroups. Option Strict Off is what lets several string fields be
' compared with, and assigned from, numbers.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbLink
Imports ElectroFlo.GlbMat
Imports ElectroFlo.GlbBlk
Imports XPTable.Models
Imports ElectroFlo.GlbSolid2D
Imports ElectroFlo.GlbSurface
Imports System.Math
Imports ElectroFlo.GlbCapLayer
Imports ElectroFlo.GlbMatSolid2D
Imports ElectroFlo.GlbDefinition.GlobalConstants

Partial Module GlbModelE

    Partial Public Class clsInputE

        Partial Public Class inpLink

            ''' <summary>
            ''' Kinds of link end. setLinkReg2Values only ever gives Type2 the Node or Point value;
            ''' Region is not assigned anywhere in this file.
            ''' </summary>
            Public Enum InpLinkTypeEnum As Integer
                Node = 1
                Point = 2
                Region = 3
            End Enum

            ''' <summary>
            ''' Populate end 2 with data from real link
            ''' </summary>
            ''' <returns>True for success, False on failure</returns>
            Public Function setLinkReg2Values(ByVal lnk As GlbLink.Link, _
                                              ByVal dicInpNodes As Dictionary(Of String, clsInputE.inpNode), _
                                              ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo) As Boolean
                ' Branches on how end 2 is attached in the real link. Any AppReg2 value not listed
                ' here leaves the end-2 fields as they were, and the function still returns True.
                Select Case lnk.AppReg2
                    Case LnkAR2Enum.Node
                        Me.Type2 = InpLinkTypeEnum.Node
                        ' Gives the 1-based position of Node2 in EMod.Nodes. For example, the
                        ' third node in the list gets ID2 = 3.
                        Me.ID2 = EMod.Nodes.IndexOf(lnk.Node2) + 1
                        ' The dictionary is keyed by node name, so an input node for Node2 must
                        ' already exist under that exact name. A missing key makes the Dictionary
                        ' indexer throw instead of returning False.
                        Me.iNode2 = dicInpNodes(lnk.Node2.Name)
                    Case LnkAR2Enum.XYZ
                        Me.Type2 = InpLinkTypeEnum.Point
                        ' An XYZ end is taken as a plain point, read from the link's global end-2
                        ' coordinates.
                        Me.pt2X1 = lnk.GetGlbX2
                        Me.pt2Y1 = lnk.GetGlbY2
                        Me.pt2Z1 = lnk.GetGlbZ2
                    Case LnkAR2Enum.Surface
                        ' Only the first surface attached to end 2 is used. Any further surfaces
                        ' in Surfaces2 are ignored.
                        Dim s As GlbSurface.Surface = lnk.Surfaces2.Item(0)
                        ' A 3D block reduces the surface to a single point. Any other direction
                        ' leads to the 2D element-group path below.
                        If s.Block.direction2D = Direction2DEnum.ThreeD Then
                            ' The surface is passed both as the object and as the argument,
                            ' together with the pt2 coordinate fields that receive the location.
                            s.getSurfacePointLocation(s, Me.pt2X1, Me.pt2Y1, Me.pt2Z1)
                            Me.Type2 = InpLinkTypeEnum.Point
                        Else
                            Me.Type2 = InpLinkTypeEnum.Point
                            Me.Dir1 = 0
                            ' Collects the 2D solid elements found at the surface centre. These
                            ' become the element group that end 2 refers to.
                            Dim s2dEltsOfSurf As List(Of Solid2dElt) = s2dInfo.GetEltsOfSurfaceCenter(s)
                            ' An empty element set cannot form a group. The function warns and
                            ' returns False before anything is added to eltGroups, so no empty
                            ' group is ever registered.
                            If 0 = s2dEltsOfSurf.Count Then
                                GlbDefinition.User.PrintWarn("Link Region 2 does not have any elements associated to it.")
                                setLinkReg2Values = False
                                Exit Function
                            End If
                            ' The group type comes from the link's thermal and electrical flags,
                            ' so it must match what IsThermal and IsElectrical report at this
                            ' moment.
                            Dim eg As New clsInputE.EltGroup(s2dEltsOfSurf, GetLinkThermElecType())
                            EMod.inpInfo.eltGroups.Add(eg)
                            ' Because the group was just appended, the list count is its 1-based
                            ' index. If three groups existed before, the new group is the fourth
                            ' and eltGrp2 = 4. This relies on nothing else being added between the
                            ' Add and this line.
                            eltGrp2 = (EMod.inpInfo.eltGroups.Count)
                        End If
                    ' Same as the surface case, but the location and the centre elements come from
                    ' the block attached to end 2.
                    Case LnkAR2Enum.Block
                        Dim blk As GlbBlk.Block = lnk.Block2
                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            blk.getBlockPointLocation(blk, Me.pt2X1, Me.pt2Y1, Me.pt2Z1)
                            Me.Type2 = InpLinkTypeEnum.Point
                        Else
                            Me.Type2 = InpLinkTypeEnum.Point
                            Me.Dir1 = 0
                            Dim s2dEltsOfBlk As List(Of Solid2dElt) = s2dInfo.GetEltsOfBlockCenter(blk)
                            ' Same empty-set rule as for surfaces: the function warns, returns
                            ' False, and adds no group.
                            If 0 = s2dEltsOfBlk.Count Then
                                GlbDefinition.User.PrintWarn("Link Region 2 does not have any elements associated to it.")
                                setLinkReg2Values = False
                                Exit Function
                            End If
                            Dim eg As New clsInputE.EltGroup(s2dEltsOfBlk, GetLinkThermElecType())
                            EMod.inpInfo.eltGroups.Add(eg)
                            ' Again 1-based: the index of the group just appended to
                            ' EMod.inpInfo.eltGroups.
                            eltGrp2 = (EMod.inpInfo.eltGroups.Count)
                        End If
                End Select

                setLinkReg2Values = True
            End Function

            ''' <summary>
            ''' Maps the two physics flags to a group type. Electrical and thermal together give
            ''' ThermElecLink, electrical alone gives ElecLink, and thermal alone gives ThermalLink.
            ''' </summary>
            Public Function GetLinkThermElecType() As clsInputE.EltGroup.EltGroupType
                ' Calls IsElectrical first. When the link is electrical but its material does not
                ' conduct, this check is false, and a thermal link is then typed as ThermalLink.
                If (Me.IsElectrical) Then
                    If (Me.IsThermal) Then
                        Return clsInputE.EltGroup.EltGroupType.ThermElecLink
                    Else
                        Return clsInputE.EltGroup.EltGroupType.ElecLink
                    End If
                Else
                    If (Me.IsThermal) Then
                        Return clsInputE.EltGroup.EltGroupType.ThermalLink
                    End If
                End If
            End Function

            ''' <summary>
            ''' When a real link is attached, its Thermal flag decides. Otherwise the value stored
            ''' in _thermal is used.
            ''' </summary>
            Public Function IsThermal() As Boolean
                If lnk IsNot Nothing Then
                    Return lnk.Thermal
                Else
                    Return _thermal
                End If
            End Function
            ''' <summary>
            ''' For solid2d elt with a lnk of matl of non electrical conductor, should
            ''' not add lnk to elt, and also not have an entry in EltGroup
            ''' </summary>
            Public Function IsElectrical() As Boolean
                ' The checks run in order, and the first one that fails returns False. First the
                ' link must be flagged electrical, then the model's electrical switch must be on.
                ' With DataConnTypeSW = 0 the link's material must also be an electrical
                ' conductor; any other DataConnTypeSW counts as electrical. Without a real link,
                ' the stored _electrical value is returned.
                If lnk IsNot Nothing Then
                    If Not lnk.isElectrical Then Return False
                    If (Not EMod.ModelVars.swElect) Then Return False
                    If (0 = lnk.DataConnTypeSW) Then
                        If lnk.Mat.IsElecConductor() Then Return True
                        Return False
                    Else
                        Return True
                    End If
                Else
                    Return _electrical
                End If
            End Function

        End Class

        ''' <summary>
        ''' Input record for one model node. It carries thermal and electrical IDs, an initial or
        ''' fixed value, mass, specific heat, and heat, current or voltage loads, each with a data
        ''' switch and its own function and table lists.
        ''' </summary>
        Public Class inpNode

            Public ID_Thermal As Integer
            Public Name As String
            Public ID_Electrical As Integer
            Public Temperature_NonSI As Single
            Public Fixed_Temperature As Boolean
            Public Mass_NonSI As Single
            Public Specific_Heat_NonSI As Single
            ''' <summary>
            ''' Stays "NA" unless the node-based constructor finds that the node is external.
            ''' </summary>
            Public externalNodeName As String = "NA"
            Public Heat_NonSI As Single
            Public Current_NonSI As Single
            Public Voltage_NonSI As Single
            ''' <summary>
            ''' Set to 1 only when a voltage is applied. It stays 0 for thermal-only nodes and for
            ''' nodes driven by current.
            ''' </summary>
            Public SwVoltage As Byte
            Public blnThermalUsed As Boolean
            Public blnElectricalUsed As Boolean
            Public blnExternal As Boolean
            ''' <summary>
            ''' The node-based constructor copies a node's temperature functions and tables only
            ''' when this switch equals 1.
            ''' </summary>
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
            Public vCndGrp As Integer


            ''' <summary>
            ''' Leaves every field at its default, so callers must fill the record themselves. The
            ''' list fields still start as empty lists.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Builds a fixed-temperature node from a temperature boundary condition. It has no
            ''' mass, heat capacity or heat load, and only ID_Thermal is set, so ID_Electrical stays
            ''' 0.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, _
                           ByVal temp As BCTemp.Temperature)
                ID_Thermal = ID_
                Temperature_NonSI = temp.TempValue
                Fixed_Temperature = True
                Mass_NonSI = 0
                Specific_Heat_NonSI = 0
                Heat_NonSI = 0
                TempDataSW = temp.DataSW
                ' Takes the boundary condition's own function and table lists in place of the
                ' empty ones created by the field initialisers.
                TempFuncts = temp.Functs
                TempTables = temp.Tables
                HeatDataSW = 0
                HeatFuncts = New List(Of GlbBC.VarFunct)
                HeatTables = New List(Of GlbBC.VarTable)
                blnThermalUsed = True
                ' The "Temp-" prefix marks nodes made from a temperature boundary condition. A
                ' "Volt-" prefix is used the same way for voltage nodes below.
                Name = "Temp-" & temp.Name
            End Sub

            ''' <summary>
            ''' Builds a fixed-temperature node from a bare value and name. It has no time-varying
            ''' data: the data switches are 0 and all lists are fresh and empty.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, _
                           ByVal Temperature As Single, _
                           ByVal Name_ As String)
                ID_Thermal = ID_
                Temperature_NonSI = Temperature
                Fixed_Temperature = True
                Mass_NonSI = 0
                Specific_Heat_NonSI = 0
                Heat_NonSI = 0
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
            ''' Builds the record from a real model node. Numeric values come from the arguments,
            ''' while data switches, functions and tables come from node_, so node_ must not be
            ''' Nothing.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, _
                           ByVal Temperature_NonSI_ As Single, _
                           ByVal Fixed_Temperature_ As Boolean, _
                           ByVal Mass_NonSI_ As Single, _
                           ByVal Sp_Heat_NonSI_ As Single, _
                           ByVal Heat_NonSI_ As Single, _
                           ByVal Curr_NonSI_ As Single, _
                           ByVal Volt_NonSI_ As Single, _
                           ByVal node_ As GlbLink.Node)

                ID_Thermal = ID_
                Temperature_NonSI = Temperature_NonSI_
                Fixed_Temperature = Fixed_Temperature_
                Mass_NonSI = Mass_NonSI_
                Specific_Heat_NonSI = Sp_Heat_NonSI_
                Heat_NonSI = Heat_NonSI_
                nd = node_

                TempDataSW = node_.Temperature.DataSW
                ' Function and table lists are taken only when the switch is 1. Any other switch
                ' keeps the empty lists from the field initialisers.
                If (TempDataSW = 1) Then
                    TempFuncts = node_.Temperature.Functs
                    TempTables = node_.Temperature.Tables
                End If

                HeatDataSW = node_.Heat.DataSW
                If (HeatDataSW = 1) Then
                    HeatFuncts = node_.Heat.Functs
                    HeatTables = node_.Heat.Tables
                End If

                ' An electrical node gets either a voltage or a current, never both. blnVoltage
                ' picks which set of value, switch, functions and tables is filled, and the other
                ' set keeps its defaults.
                If node_.blnSetElectrical Then
                    If node_.blnVoltage Then
                        SwVoltage = 1
                        Voltage_NonSI = Volt_NonSI_
                        ' Unlike temperature and heat, the voltage and current lists are copied
                        ' whatever the value of their data switch.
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

                If (nd IsNot Nothing) Then
                    Name = nd.Name
                End If
                blnExternal = node_.blnExternal
                ' Only external nodes get an external name, and that name equals the node's name.
                If blnExternal Then
                    externalNodeName = Name
                End If
            End Sub

            ''' <summary>
            ''' Builds an electrical node from a voltage boundary condition. It sets ID_Electrical
            ''' rather than ID_Thermal, and marks the node as used electrically, not thermally.
            ''' </summary>
            Public Sub New(ByVal ID_ As Integer, _
               ByVal volt As BCVoltage.Voltage)
                ID_Electrical = ID_
                SwVoltage = 1
                Voltage_NonSI = volt.VoltVar_.Value
                VoltDataSW = volt.VoltVar_.DataSW
                VoltFuncts = volt.VoltVar_.Functs
                VoltTables = volt.VoltVar_.Tables
                ' The temperature starts at the model-wide Temp value and is not fixed, so this
                ' node's temperature is left free.
                Temperature_NonSI = EMod.ModelVars.Temp
                Fixed_Temperature = False
                Mass_NonSI = 0
                Specific_Heat_NonSI = 0
                Heat_NonSI = 0
                TempDataSW = 0
                HeatDataSW = 0
                blnElectricalUsed = True
                Name = "Volt-" & volt.Name
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a point source. Nearly every field is a string, so values arrive
        ''' already converted or formatted by the caller.
        ''' </summary>
        Public Class inpPointSource

            Public Name As String
            Public psrc As BCPointSource.PointSource
            Public Value As String
            ''' <summary>
            ''' The I, J and K location strings default to "0" until the constructor sets them.
            ''' </summary>
            Public IPnt As String = "0"
            Public JPnt As String = "0"
            Public KPnt As String = "0"
            Public Type As String
            Public SwEl As String
            Public VrTp As String
            Public NFT As String
            Public CurrVolt As String
            Public cnv As Double
            Public cnst As Double
            Public Functs As New List(Of GlbBC.VarFunct)
            Public Tables As New List(Of GlbBC.VarTable)

            ''' <summary>
            ''' The Type codes are "1" for current or heat and "2" for temperature or voltage. SwEl
            ''' "1" marks an electrical source.
            ''' </summary>
            Const TempVoltType As String = "2"
            Const CurrHeatType As String = "1"
            Const ElectOn As String = "1"
            Const ElectOff As String = "0"
            Public Function isCurrent() As Boolean
                ' Both Type and SwEl must match: Type "1" with SwEl "1" is a current source, while
                ' Type "1" with SwEl "0" is neither current nor voltage.
                Return (Me.Type = CurrHeatType) AndAlso (Me.SwEl = ElectOn)
            End Function
            Public Function isVoltage() As Boolean
                Return (Me.Type = TempVoltType) AndAlso (Me.SwEl = ElectOn)
            End Function

            ''' <summary>
            ''' All parameters should be in SI units
            ''' </summary>
            Public Sub New(ByVal Value_ As String,
                           ByVal IPnt_ As String, ByVal JPnt_ As String, ByVal KPnt_ As String,
                           ByVal Type_ As String, ByVal SwEl_ As String, ByVal VrTp_ As String,
                           ByVal cnv_ As String, ByVal cnst_ As String,
                           ByVal Functs_ As List(Of GlbBC.VarFunct),
                           ByVal Tables_ As List(Of GlbBC.VarTable),
                           ByVal Name_ As String)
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
                ' The number 0 is stored as the string "0" because Option Strict Off allows the
                ' implicit conversion.
                CurrVolt = 0
                ' NFT holds the total count of functions plus tables as a string. For example, two
                ' functions and one table give "3". Both lists must be non-Nothing, or this line
                ' throws.
                NFT = (Functs.Count + Tables.Count)
                ' cnv_ and cnst_ arrive as strings and are converted to Double implicitly. A
                ' non-numeric string makes the conversion throw an InvalidCastException.
                cnv = cnv_
                cnst = cnst_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a convection boundary condition. Ambient temperature, film coefficient
        ''' and velocity are stored as formatted strings, and correlation coefficients, switches,
        ''' direction and characteristic length are stored as numbers.
        ''' </summary>
        Public Class inpConvection

            Public tambStr As String
            Public hStr As String
            Public velStr As String
            Public Name As String
            Public cnv As BCConvection.Convection
            ''' <summary>
            ''' Identifies the ambient-temperature variable. It stays 0 unless the caller supplies
            ''' one.
            ''' </summary>
            Public TambVar_ID As Integer = 0
            'Line
            Public x1 As Double = 0
            Public x2 As Double = 0
            Public y1 As Double = 0
            Public y2 As Double = 0
            Public z1 As Double = 0
            Public z2 As Double = 0
            'Area
            Public CorrelType As Byte = 0
            Public CorrC0 As Single
            Public CorrC1 As Single
            Public CorrC2 As Single
            Public CorrC3 As Single
            Public CorrC4 As Single
            Public CorrC5 As Single
            Public CorrC6 As Single
            Public SWCnvMult As Byte
            Public SWTambVar As Byte
            Public dir As Short
            Public charLength As Single 'SI units
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            ''' <summary>
            ''' Used only when is2D is True: the 1-based ID of the element group that holds elts.
            ''' </summary>
            Public eltGrpID As Integer

            'for line
            Public Sub New(ByVal cnv_ As BCConvection.Convection,
                           ByVal name_ As String,
                           ByVal TambSI_ As Single,
                           ByVal hSI_ As Single, ByVal velSI_ As Single,
                           ByVal tambVarID_ As Integer,
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double,
                           ByVal z1_ As Double, ByVal z2_ As Double,
                           ByVal corrType_ As Byte, ByVal corC0_ As Single,
                           ByVal corC1_ As Single, ByVal corC2_ As Single, ByVal corC3_ As Single,
                           ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single,
                           ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short,
                           ByVal charLengthSI_ As Single)
                ' Line or box form: only the coordinates are stored. elts stays Nothing and
                ' eltGrpID stays 0.
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                SetVals(cnv_, name_, TambSI_, hSI_, velSI_, tambVarID_,
                        corrType_, corC0_, corC1_, corC2_, corC3_, corC4_, corC5_, corC6_,
                        cnvMultSW_, tambVarSW_, dir_, charLengthSI_)
            End Sub

            'for surfaces
            Public Sub New(ByVal cnv_ As BCConvection.Convection, ByVal name_ As String, ByVal TambSI_ As Single,
                           ByVal hSI_ As Single, ByVal velSI_ As Single, ByVal tambVarID_ As Integer,
                           ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal corrType_ As Byte, ByVal corC0_ As Single, ByVal corC1_ As Single,
                           ByVal corC2_ As Single, ByVal corC3_ As Single,
                           ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single,
                           ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short,
                           ByVal charLengthSI_ As Single, ByVal eltGrpID_ As Integer)
                ' Element form: the x/y/z fields keep their initial 0 values.
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                SetVals(cnv_, name_, TambSI_, hSI_, velSI_, tambVarID_,
                        corrType_, corC0_, corC1_, corC2_, corC3_, corC4_, corC5_, corC6_,
                        cnvMultSW_, tambVarSW_, dir_, charLengthSI_)
            End Sub

            ''' <summary>
            ''' Holds the assignments shared by both constructors, so both forms store their common
            ''' values in the same way.
            ''' </summary>
            Public Sub SetVals(ByVal cnv_ As BCConvection.Convection,
                               ByVal name_ As String, ByVal TambSI_ As Single, ByVal hSI_ As Single, ByVal velSI_ As Single,
                               ByVal tambVarID_ As Integer,
                               ByVal corrType_ As Byte, ByVal corC0_ As Single,
                               ByVal corC1_ As Single, ByVal corC2_ As Single, ByVal corC3_ As Single,
                               ByVal corC4_ As Single, ByVal corC5_ As Single, ByVal corC6_ As Single,
                               ByVal cnvMultSW_ As Byte, ByVal tambVarSW_ As Byte, ByVal dir_ As Short,
                               ByVal charLengthSI_ As Single)
                Me.cnv = cnv_
                Name = name_
                ' The "#.00000000e+00" pattern asks for eight digits after the decimal point and
                ' an exponent with an explicit sign and at least two digits. These fields are
                ' therefore text ready to emit, not numbers.
                tambStr = Utility.CSciStrInvariant(TambSI_, "#.00000000e+00")
                hStr = Utility.CSciStrInvariant(hSI_, "#.00000000e+00")
                velStr = Utility.CSciStrInvariant(velSI_, "#.00000000e+00")
                TambVar_ID = tambVarID_
                CorrelType = corrType_
                CorrC0 = corC0_
                CorrC1 = corC1_
                CorrC2 = corC2_
                CorrC3 = corC3_
                CorrC4 = corC4_
                CorrC5 = corC5_
                CorrC6 = corC6_
                SWCnvMult = cnvMultSW_
                SWTambVar = tambVarSW_
                dir = dir_
                charLength = charLengthSI_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a radiation boundary condition, in either line or box form or 2D
        ''' element form. The ambient temperature is kept as a number in SI units.
        ''' </summary>
        Public Class inpRadiation
            Public rad As BCRadiation.Radiation
            Public tambSI As Single
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public dir As Short
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' Line or box form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal rad_ As BCRadiation.Radiation,
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double,
                           ByVal z1_ As Double, ByVal z2_ As Double,
                           ByVal tamb_ As Single, ByVal dir_ As Short)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                SetVals(rad_, tamb_, dir_)
            End Sub

            ''' <summary>
            ''' Element form: the coordinate fields keep their default 0 values.
            ''' </summary>
            Public Sub New(ByVal rad_ As BCRadiation.Radiation, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal tamb_ As Single, ByVal dir_ As Short, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                SetVals(rad_, tamb_, dir_)
            End Sub

            ''' <summary>
            ''' Shared by both constructors; it stores only the radiation object, the ambient
            ''' temperature and the direction.
            ''' </summary>
            Public Sub SetVals(ByVal rad_ As BCRadiation.Radiation, ByVal tamb_ As Single, ByVal dir_ As Short)
                rad = rad_
                tambSI = tamb_
                dir = dir_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a heated volume, in either line or box form or 2D element form. It
        ''' holds the volumetric heat in SI units and a count in NFTab.
        ''' </summary>
        Public Class inpHeatedVolume
            Public hvol As BCHeatedVolume.HeatedVolume
            'Line
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public volHeatSI As Single
            Public NFTab As Integer
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' Line or box form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal hvol_ As BCHeatedVolume.HeatedVolume,
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double,
                           ByVal z1_ As Double, ByVal z2_ As Double,
                           ByVal volHeatSI_ As Single, ByVal NFTab_ As Integer)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                SetVals(hvol_, volHeatSI_, NFTab_)
            End Sub

            ''' <summary>
            ''' Element form: the coordinate fields keep their default 0 values.
            ''' </summary>
            Public Sub New(ByVal hvol_ As BCHeatedVolume.HeatedVolume, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal volHeatSI_ As Single, ByVal NFTab_ As Integer, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                SetVals(hvol_, volHeatSI_, NFTab_)
            End Sub

            Public Sub SetVals(ByVal hvol_ As BCHeatedVolume.HeatedVolume, ByVal volHeatSI_ As Single, ByVal NFTab_ As Integer)
                hvol = hvol_
                volHeatSI = volHeatSI_
                NFTab = NFTab_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a resistance plane, in either line or box form or 2D element form. It
        ''' holds the resistance value, a direction and NFTab.
        ''' </summary>
        Public Class inpResistancePlane
            Public res As BCResist.Resistance
            'Line
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public resist As Single
            Public dir As Short
            Public NFTab As Integer
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' Line or box form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal res_ As BCResist.Resistance,
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double,
                           ByVal z1_ As Double, ByVal z2_ As Double,
                           ByVal resist_ As Single, ByVal dir_ As Short, ByVal nftab_ As Integer)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                SetVals(res_, resist_, dir_, nftab_)
            End Sub

            ''' <summary>
            ''' Element form: the coordinate fields keep their default 0 values.
            ''' </summary>
            Public Sub New(ByVal res_ As BCResist.Resistance, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal resist_ As Single, ByVal dir_ As Short, ByVal nftab_ As Integer, ByVal eltGrpID_ As Integer)
                elts = elts_
                is2D = True
                eltGrpID = eltGrpID_
                SetVals(res_, resist_, dir_, nftab_)
            End Sub

            Public Sub SetVals(ByVal res_ As BCResist.Resistance, ByVal resist_ As Single, ByVal dir_ As Short, ByVal nftab_ As Integer)
                res = res_
                resist = resist_
                dir = dir_
                NFTab = nftab_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a vent, in either line or box form or 2D element form. It refers to a
        ''' material by its integer ID and carries a direction.
        ''' </summary>
        Public Class inpVent
            Public vnt As BCVent.Vent
            'Line
            Public x1 As Double
            Public x2 As Double
            Public y1 As Double
            Public y2 As Double
            Public z1 As Double
            Public z2 As Double
            Public matID As Integer
            Public dir As Short
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            ''' <summary>
            ''' Line or box form: elts stays Nothing and eltGrpID stays 0.
            ''' </summary>
            Public Sub New(ByVal vnt_ As BCVent.Vent,
                           ByVal x1_ As Double, ByVal x2_ As Double, ByVal y1_ As Double, ByVal y2_ As Double,
                           ByVal z1_ As Double, ByVal z2_ As Double,
                           ByVal matID_ As Integer, ByVal dir_ As Short)
                x1 = x1_
                x2 = x2_
                y1 = y1_
                y2 = y2_
                z1 = z1_
                z2 = z2_
                is2D = False
                SetVals(vnt_, matID_, dir_)
            End Sub

            ''' <summary>
            ''' Element form: is2D is set before elts here, but the order has no effect because
            ''' nothing else happens between these assignments.
            ''' </summary>
            Public Sub New(ByVal vnt_ As BCVent.Vent, ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal matID_ As Integer, ByVal dir_ As Short, ByVal eltGrpID_ As Integer)
                is2D = True
                elts = elts_
                eltGrpID = eltGrpID_
                SetVals(vnt_, matID_, dir_)
            End Sub

            Public Sub SetVals(ByVal vnt_ As BCVent.Vent, ByVal matID_ As Integer, ByVal dir_ As Short)
                vnt = vnt_
                matID = matID_
                dir = dir_
            End Sub

        End Class

        ''' <summary>
        ''' Input record for a region with a fixed temperature or voltage. Values, bounds, switches
        ''' and counts are kept as strings, and SWElect chooses which unit conversion applies.
        ''' </summary>
        Public Class inpTempVolt
            Public Name As String
            Public TempVolt_SI As String 'SI units
            Public Type As String
            Public NFT As String
            Public SWElect As String
            Public CurrVolt As String
            ''' <summary>
            ''' The bounds default to "0". They are replaced with formatted numbers only by the line
            ''' or box constructor.
            ''' </summary>
            Public XMin As String = "0"
            Public XMax As String = "0"
            Public YMin As String = "0"
            Public YMax As String = "0"
            Public ZMin As String = "0"
            Public ZMax As String = "0"
            Public Dir As String
            Public Fixed As String
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer
            Public Functs As New List(Of GlbBC.VarFunct)
            Public Tables As New List(Of GlbBC.VarTable)

            Public ReadOnly Property cnvMult As Double
                Get
                    ' SWElect is a string compared with a number, which Option Strict Off permits:
                    ' "0" selects the temperature unit and "1" selects the voltage unit. A
                    ' non-numeric string makes the comparison throw.
                    If SWElect = 0 Then
                        Return EMod.TemperatureUnit.ConversionMult
                    ElseIf SWElect = 1 Then
                        Return EMod.VoltageUnit.ConversionMult
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Selected in the same way as cnvMult, but returns the unit's additive conversion
            ''' constant instead of its multiplier.
            ''' </summary>
            Public ReadOnly Property cnvConst As Double
                Get
                    If SWElect = 0 Then
                        Return EMod.TemperatureUnit.ConversionConst
                    ElseIf SWElect = 1 Then
                        Return EMod.VoltageUnit.ConversionConst
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Line or box form: the six bounds are formatted with the same scientific pattern used
            ''' for convection, so they are stored as text.
            ''' </summary>
            Public Sub New(ByVal TempVolt_SI_ As String, ByVal Type_ As String,
                           ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String,
                           ByVal XMin_ As Double, ByVal XMax_ As Double,
                           ByVal YMin_ As Double, ByVal YMax_ As Double,
                           ByVal ZMin_ As Double, ByVal ZMax_ As Double,
                           ByVal Dir_ As String, ByVal Fixed_ As String,
                           ByVal Functs_ As List(Of GlbBC.VarFunct),
                           ByVal Tables_ As List(Of GlbBC.VarTable), ByVal Name_ As String)
                XMin = Utility.CSciStrInvariant(XMin_, "#.00000000e+00")
                XMax = Utility.CSciStrInvariant(XMax_, "#.00000000e+00")
                YMin = Utility.CSciStrInvariant(YMin_, "#.00000000e+00")
                YMax = Utility.CSciStrInvariant(YMax_, "#.00000000e+00")
                ZMin = Utility.CSciStrInvariant(ZMin_, "#.00000000e+00")
                ZMax = Utility.CSciStrInvariant(ZMax_, "#.00000000e+00")
                is2D = False
                SetVals(TempVolt_SI_, Type_, NFT_, SWElect_, CurrVolt_, Dir_, Fixed_, Functs_, Tables_, Name_)
            End Sub

            ''' <summary>
            ''' Element form: the bound strings keep their "0" defaults, and the region is described
            ''' by elts and eltGrpID.
            ''' </summary>
            Public Sub New(ByVal TempVolt_SI_ As String, ByVal Type_ As String,
                           ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String,
                           ByVal elts_ As List(Of GlbSolid2D.Solid2dElt),
                           ByVal Dir_ As String, ByVal Fixed_ As String, ByVal Functs_ As List(Of GlbBC.VarFunct),
                           ByVal Tables_ As List(Of GlbBC.VarTable), ByVal Name_ As String, ByVal eltGrpID_ As Integer)
                is2D = True
                elts = elts_
                eltGrpID = eltGrpID_
                SetVals(TempVolt_SI_, Type_, NFT_, SWElect_, CurrVolt_, Dir_, Fixed_, Functs_, Tables_, Name_)
            End Sub

            ''' <summary>
            ''' Shared by both constructors. Function and table lists are taken as given, so a
            ''' Nothing argument replaces the empty initial list.
            ''' </summary>
            Public Sub SetVals(ByVal TempVolt_SI_ As String, ByVal Type_ As String,
                               ByVal NFT_ As String, ByVal SWElect_ As String, ByVal CurrVolt_ As String,
                               ByVal Dir_ As String, ByVal Fixed_ As String,
                               ByVal Functs_ As List(Of GlbBC.VarFunct),
                               ByVal Tables_ As List(Of GlbBC.VarTable), ByVal Name_ As String)
                Name = Name_
                TempVolt_SI = TempVolt_SI_
                Type = Type_
                NFT = NFT_
                SWElect = SWElect_
                CurrVolt = CurrVolt_
                Dir = Dir_
                Fixed = Fixed_
                Functs = Functs_
                Tables = Tables_
            End Sub

        End Class

        Partial Public Class inpHeatFlux_Current
            ''' <summary>
            ''' Input record for a heat-flux or current region. SwElect "0" or "1" chooses between
            ''' the heat-flux and current units.
            ''' </summary>
            Public Name As String
            Public Heat_SI As String 'SI units
            Public Type As String
            Public NFT As String
            Public SwElect As String
            Public Dir As String
            Public elts As List(Of Solid2dElt)
            Public is2D As Boolean
            Public eltGrpID As Integer

            Public ReadOnly Property cnvMult As Double
                Get
                    ' Uses the same string-to-number comparison as in inpTempVolt: "0" means heat
                    ' flux and "1" means current.
                    If SwElect = 0 Then
                        Return EMod.HeatFluxUnit.ConversionMult
                    ElseIf SwElect = 1 Then
                        Return EMod.CurrentUnit.ConversionMult
                    End If
                End Get
            End Property

            Public ReadOnly Property cnvConst As Double
                Get
                    ' Selected in the same way as cnvMult, but returns the additive conversion
                    ' constant of the chosen unit.
                    If SwElect = 0 Then
                        Return EMod.HeatFluxUnit.ConversionConst
                    ElseIf SwElect = 1 Then
                        Return EMod.CurrentUnit.ConversionConst
                    End If
                End Get
            End Property

        End Class

    End Class

End Module
