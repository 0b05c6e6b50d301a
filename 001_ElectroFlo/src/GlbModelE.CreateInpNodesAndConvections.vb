' Converts the model's nodes, convection conditions and radiation conditions into the solver-input
' lists held by clsInputE. CreateInpNodes checks each node with CheckNodeTabFuns, gives it the
' next value of the shared counter nextNodeID, and registers it in both lstNodes and dicInpNodes
' by name. CreateInpConvections looks up ambient-temperature nodes in dicInpNodes, so
' CreateInpNodes must run first whenever a convection takes its ambient temperature from a node.
' Convection regions are first expanded into temporary convections, the model is meshed, and every
' included convection is then emitted. Those temporary convections are removed from the model
' again at the end. Convections and radiations on 3D blocks become coordinate boxes, while those
' on other blocks become element groups appended to the shared eltGroups list.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Module GlbModelE

    Partial Public Class clsInputE

        '---------------------
        ' Node
        '---------------------

        '-----------------------
        ' Convections Radiations
        '-----------------------

        Public Sub CheckNodeTabFuns(ByVal nd As GlbLink.Node)
            ' A fixed-temperature node is checked only against its temperature condition, and any
            ' other node only against its heat load. Function and table lists are inspected only
            ' when DataSW is 1. Any one reported as XYZ dependent stops input creation with an
            ' exception naming the node and the offending function or table.
            If nd.Fixed_Temperature Then
                If nd.Temperature.DataSW = 1 Then
                    For Each fun In nd.Temperature.Functs
                        If fun.IsXYZ() Then
                            Throw New Exception("Node < " & nd.Name & " > is associated to Temperature function < " & fun.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                        End If
                    Next fun
                    For Each tab As GlbBC.VarTable In nd.Temperature.Tables
                        If tab.IsXYZ() Then
                            Throw New Exception("Node < " & nd.Name & " > is associated to Temperature table < " & tab.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                        End If
                    Next tab
                End If
            Else
                If nd.HeatDataSW = 1 Then
                    For Each fun In nd.Heat.Functs
                        If fun.IsXYZ() Then
                            Throw New Exception("Node < " & nd.Name & " > is associated to Heat function < " & fun.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                        End If
                    Next fun
                    For Each tab As GlbBC.VarTable In nd.Heat.Tables
                        If tab.IsXYZ() Then
                            Throw New Exception("Node < " & nd.Name & " > is associated to Heat table < " & tab.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                        End If
                    Next tab
                End If
            End If
            ' The electrical check runs only for nodes with electrical data. blnVoltage selects
            ' either the voltage condition or the current condition, never both.
            If nd.blnSetElectrical Then
                If nd.blnVoltage Then
                    If nd.Voltage.DataSW = 1 Then
                        For Each fun In nd.Voltage.Functs
                            If fun.IsXYZ() Then
                                Throw New Exception("Node < " & nd.Name & " > is associated to Voltage function < " & fun.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                            End If
                        Next fun
                        For Each tab As GlbBC.VarTable In nd.Voltage.Tables
                            If tab.IsXYZ() Then
                                Throw New Exception("Node < " & nd.Name & " > is associated to Voltage table < " & tab.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                            End If
                        Next tab
                    End If
                Else
                    If nd.Current.DataSW = 1 Then
                        For Each fun In nd.Current.Functs
                            If fun.IsXYZ() Then
                                Throw New Exception("Node < " & nd.Name & " > is associated to Current function < " & fun.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                            End If
                        Next fun
                        For Each tab As GlbBC.VarTable In nd.Current.Tables
                            If tab.IsXYZ() Then
                                Throw New Exception("Node < " & nd.Name & " > is associated to Current table < " & tab.Name & " > which is XYZ dependent. This is not allowed for nodes.")
                            End If
                        Next tab
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Builds one inpNode per model node, in the order of mdl.Nodes. IDs are taken from
        ''' nextNodeID, so the node IDs continue from whatever value the counter held before the
        ''' call.
        ''' </summary>
        Public Sub CreateInpNodes()
            Dim nd As GlbLink.Node

            Dim Cap As Single
            Dim SpHeat As Single
            Dim Temp As Single
            Dim Heat As Single
            Dim Current As Single
            Dim Voltage As Single
            For Each nd In mdl.Nodes
                ' Validation happens before anything is added, so a node that fails throws without
                ' creating its inpNode. Nodes earlier in the loop are already in lstNodes and
                ' dicInpNodes by then.
                CheckNodeTabFuns(nd)
                Cap = nd.Mass
                SpHeat = nd.SpecificHeat
                Temp = nd.Temperature.Value
                ' A node without a fixed temperature starts from the model-wide temperature
                ' ModelVars.Temp, not from its own Temperature.Value.
                If Not nd.Fixed_Temperature Then
                    Temp = GlbModelE.EMod.ModelVars.Temp
                End If
                ' Fixed-temperature nodes and nodes with capacitance switched off get a mass of
                ' 1e-6 and a specific heat of 1, both defined in SI and converted into user units.
                ' Like nd.Mass and nd.SpecificHeat, which are read here without conversion, they
                ' stay in user units. In SI this gives a capacitance of 1e-6 × 1 = 1e-6 J/K.
                If nd.Fixed_Temperature Or Not nd.CapacitanceSW Then
                    SpHeat = 1
                    User.Convert_Value_From_SI(SpHeat, GlbUnitE.EnumUnitE.Specific_Heat)
                    Cap = 0.000001F
                    User.Convert_Value_From_SI(Cap, GlbUnitE.EnumUnitE.Mass)
                End If
                Heat = nd.Heat.Value
                Current = nd.Current.Value
                Voltage = nd.Voltage.Value
                ' Heat, current and voltage are passed as read, with no unit conversion, and the
                ' original node is passed along with them.
                Dim inpND As New inpNode(nextNodeID, Temp, User.bool01(nd.Fixed_Temperature), Cap, SpHeat, Heat, Current, Voltage, nd)
                lstNodes.Add(inpND)
                ' add created node to dictionary
                dicInpNodes.Add(nd.Name, inpND)
                ' You get an id for every node which is equivalent to creating an equipotential with one node in it.
                nextNodeID += 1
            Next nd
        End Sub

        ''' <summary>
        ''' Produces lstConvections for coordinate-based convections and lstConvections2D for
        ''' element-group convections. Every value and coordinate is converted to SI or rescaled by
        ''' UnitChange before it is stored.
        ''' </summary>
        Public Sub CreateInpConvections()
            Dim cnv As BCConvectionRegion.ConvectionRegion
            Dim cnv2D As BCConvection.Convection
            Dim itm As Object
            Dim X1 As Double, X2 As Double, Y1 As Double, Y2 As Double, Z1 As Double, Z2 As Double
            Dim Hcnv As Single, Tamb As Single, Vel As Single
            Dim LocationID As Integer
            Dim Sw As Byte, funName As Byte, TamSw As Byte
            Dim nodeName As String, correlName As String
            Dim Surf As GlbSurface.Surface
            Dim Dir As GlbGeom.Direction2DEnum
            Dim Inpcon As inpConvection, scSurf As List(Of GlbSolid2D.Solid2dElt)
            Dim scID As Integer
            Dim Correlation As GlbBC.Correlation
            Dim CorrelConst(0 To 7) As Single

            ' The loop at the end deletes whatever TempConvections holds from BCConvections.
            ' Clearing it here limits that deletion to convections generated during this call.
            BCConvectionRegion.TempConvections.Clear()
            For Each itm In GlbModelE.EMod.BCConvectionRegions.Values
                cnv = itm
                With cnv
                    If .Include Then
                        If .TNode Is Nothing Then
                            nodeName = ""
                        Else
                            nodeName = .TNode.Name
                        End If
                        If .Correl Is Nothing Then
                            correlName = ""
                        Else
                            correlName = .Correl.Name
                        End If
                        ' The multi-function level is raised only around create_convections, which
                        ' receives the region's function and table names as strings.
                        User.incMultiFuncLevel()
                        cnv.create_convections(.Name, .X1, .Y1, .Z1, .X2, .Y2, .Z2, .XDir, .YDir, .ZDir, .DataSW, User.getFunTabStr(.Functs, .Tables), .Include, .Hvalue, .CharLength, correlName, .TambSW, .Tambient, nodeName, .CorrSW, .Velocity, .Tolerance, User.getFunTabStr(.Tamb.Functs, .Tamb.Tables))
                        User.decMultiFuncLevel()
                    End If
                End With
            Next

            ' Meshing runs after the regions have added their convections and before the element
            ' lookups on surfaces further down.
            GlbModelE.EMod.MeshProperties.mesh()
            For Each itm In GlbModelE.EMod.BCConvections.Values
                cnv2D = itm
                If cnv2D.Include Then
                    Tamb = cnv2D.Tambient
                    Hcnv = cnv2D.Hvalue
                    Vel = cnv2D.Velocity
                    ' Unlike the node values, the ambient temperature, film coefficient and
                    ' velocity are converted into SI here.
                    User.Convert_Value_To_SI(Tamb, GlbUnitE.EnumUnitE.Temperature)
                    User.Convert_Value_To_SI(Hcnv, GlbUnitE.EnumUnitE.Convection)
                    User.Convert_Value_To_SI(Vel, GlbUnitE.EnumUnitE.Velocity)
                    ' These are reset for each convection so a plane or node setting from the
                    ' previous one cannot carry over. CorrelConst is not reset.
                    LocationID = 0
                    X1 = 0 : X2 = 0 : Y1 = 0 : Y2 = 0 : Z1 = 0 : Z2 = 0 : Sw = 0
                    TamSw = cnv2D.CnvMult.DataSW
                    funName = cnv2D.Tamb.DataSW
                    ' With TambSW = 2 the ambient temperature comes from a node, identified by
                    ' that node's thermal ID from dicInpNodes. Any other TambSW leaves LocationID
                    ' at 0.
                    If cnv2D.TambSW = 2 Then LocationID = dicInpNodes(cnv2D.TNode.Name).ID_Thermal
                    ' Sw encodes the coefficient source: 1 is the fixed Hvalue, 2 is a
                    ' correlation, and 3 is a correlation of type 4 (zoned). For example, a type 4
                    ' correlation gives Sw = 3 and uses the natural-convection constants.
                    If cnv2D.CorrSW Then
                        Correlation = cnv2D.Correl
                        If Correlation.Type = 4 Then
                            Sw = 3  ' 3 - Zoned formula
                        Else
                            Sw = 2
                        End If
                        ' Types 0, 2 and 4 read the seven natural-convection constants, and types
                        ' 1 and 3 read the forced ones. Only slots 0 to 6 are ever filled or
                        ' passed.
                        If Correlation.Type = 0 Or Correlation.Type = 2 Or Correlation.Type = 4 Then
                            CorrelConst(0) = Correlation.natC0
                            CorrelConst(1) = Correlation.natC1
                            CorrelConst(2) = Correlation.natC2
                            CorrelConst(3) = Correlation.natC3
                            CorrelConst(4) = Correlation.natC4
                            CorrelConst(5) = Correlation.natC5
                            CorrelConst(6) = Correlation.natC6
                        ElseIf Correlation.Type = 1 Or Correlation.Type = 3 Then
                            CorrelConst(0) = Correlation.forC0
                            CorrelConst(1) = Correlation.forC1
                            CorrelConst(2) = Correlation.forC2
                            CorrelConst(3) = Correlation.forC3
                            CorrelConst(4) = Correlation.forC4
                            CorrelConst(5) = Correlation.forC5
                            CorrelConst(6) = Correlation.forC6
                        End If
                    Else
                        Sw = 1
                    End If
                    ' PlaneSW = 0 emits one convection per surface. Any other value emits a single
                    ' box taken from the convection's own coordinates.
                    If cnv2D.PlaneSW = 0 Then
                        For Each Surf In cnv2D.TSurfaces
                            ' Surfaces whose solid is excluded are skipped silently.
                            If Surf.Block.Solid.Include Then
                                Dir = Surf.Block.direction2D
                                If Dir = Direction2DEnum.ThreeD Then
                                    Surf.getSurfaceLocation(Surf, X1, Y1, Z1, X2, Y2, Z2)
                                    ' Coordinates are rounded and scaled by UnitChange. CharLength
                                    ' is scaled by the same factor so that lengths stay
                                    ' consistent.
                                    GlbModelE.EMod.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, GlbModelE.EMod.UnitChange)
                                    Inpcon = New inpConvection(cnv2D, cnv2D.Name, Tamb, Hcnv, Vel, LocationID, X1, X2, Y1, Y2, Z1, Z2, Sw, CorrelConst(0), CorrelConst(1), CorrelConst(2), CorrelConst(3), CorrelConst(4), CorrelConst(5), CorrelConst(6), TamSw, funName, GlbModelE.EMod.getInpSurfDir(Surf.GetGlobalDirection()), cnv2D.CharLength * GlbModelE.EMod.UnitChange)
                                    lstConvections.Add(Inpcon)
                                Else
                                    scSurf = solid2Dinfo.GetEltsOfSurface(Surf)
                                    ' A surface with no mesh elements only produces a warning, and
                                    ' no convection is created for it.
                                    If scSurf.Count = 0 Then
                                        User.PrintWarn("Convection does not have any elements associated to it.")
                                    Else
                                        Dim Group As New EltGroup(scSurf, EltGroup.EltGroupType.Misc)
                                        eltGroups.Add(Group)
                                        ' The group ID is the group's 1-based position in
                                        ' eltGroups, read right after the Add. With two groups
                                        ' already present, the new group gets ID 3.
                                        scID = eltGroups.Count
                                        Inpcon = New inpConvection(cnv2D, cnv2D.Name, Tamb, Hcnv, Vel, LocationID, scSurf, Sw, CorrelConst(0), CorrelConst(1), CorrelConst(2), CorrelConst(3), CorrelConst(4), CorrelConst(5), CorrelConst(6), TamSw, funName, GlbModelE.EMod.getInpSurfDir(Surf.GetGlobalDirection()), cnv2D.CharLength * GlbModelE.EMod.UnitChange, scID)
                                        lstConvections2D.Add(Inpcon)
                                    End If
                                End If
                            End If
                        Next Surf
                    Else
                        X1 = cnv2D.X1
                        X2 = cnv2D.X2
                        Y1 = cnv2D.Y1
                        Y2 = cnv2D.Y2
                        Z1 = cnv2D.Z1
                        Z2 = cnv2D.Z2
                        GlbModelE.EMod.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, GlbModelE.EMod.UnitChange)
                        ' Plane convections take their direction from cnv2D.Direction through
                        ' getInpPlnDir_Not_Curr_HFlux. Surface convections use the surface's
                        ' global direction instead.
                        Inpcon = New inpConvection(cnv2D, cnv2D.Name, Tamb, Hcnv, Vel, LocationID, X1, X2, Y1, Y2, Z1, Z2, Sw, CorrelConst(0), CorrelConst(1), CorrelConst(2), CorrelConst(3), CorrelConst(4), CorrelConst(5), CorrelConst(6), TamSw, funName, GlbModelE.EMod.getInpPlnDir_Not_Curr_HFlux(cnv2D.Direction), cnv2D.CharLength * GlbModelE.EMod.UnitChange)
                        lstConvections.Add(Inpcon)
                    End If
                End If
            Next

            ' The region-generated convections are removed from BCConvections once their input
            ' records exist, so they do not stay in the model. Their key planes are cleared before
            ' removal.
            For Each cnv2D In BCConvectionRegion.TempConvections
                cnv2D.ClearKeyPlanes()
                GlbModelE.EMod.BCConvections.Remove(cnv2D.Name)
            Next

            BCConvectionRegion.TempConvections.Clear()
        End Sub

        ''' <summary>
        ''' Produces lstRadiations for coordinate-based radiations and lstRadiations2D for
        ''' element-group radiations, following the same 3D and element split as the convections.
        ''' </summary>
        Public Sub CreateInpRadiations()

            Dim rad As BCRadiation.Radiation
            Dim itm As Object
            Dim Surf As GlbSurface.Surface
            Dim Dir As GlbGeom.Direction2DEnum
            Dim scSurf As List(Of GlbSolid2D.Solid2dElt)
            Dim scID As Integer
            Dim Temp As Single
            Dim X1 As Double, X2 As Double, Y1 As Double, Y2 As Double, Z1 As Double, Z2 As Double
            Dim PlnDir As Short

            For Each itm In GlbModelE.EMod.BCRadiations.Values
                rad = itm
                With rad
                    If .Include Then                                             ' if acitve

                        ' The ambient temperature is converted to SI once per radiation and shared
                        ' by every surface record created from it.
                        Temp = .Tambient
                        User.Convert_Value_To_SI(Temp, GlbUnitE.EnumUnitE.Temperature)

                        X1 = 0 : X2 = 0 : Y1 = 0 : Y2 = 0 : Z1 = 0 : Z2 = 0 : PlnDir = 0
                        ' Here only PlaneSW = 1 selects the plane box, and every other value takes
                        ' the surface route. This is the reverse of the convection test, which
                        ' checks for 0.
                        If .PlaneSW = 1 Then
                            X1 = .X1 : Y1 = .Y1 : Z1 = .Z1
                            X2 = .X2 : Y2 = .Y2 : Z2 = .Z2
                            GlbModelE.EMod.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, GlbModelE.EMod.UnitChange)
                            PlnDir = GlbModelE.EMod.getInpPlnDir_Not_Curr_HFlux(.Direction)
                            Dim InpRad As New inpRadiation(rad, X1, X2, Y1, Y2, Z1, Z2, Temp, PlnDir)
                            lstRadiations.Add(InpRad)

                        Else
                            ' now for surfaces
                            For Each Surf In rad.TSurfaces
                                If Surf.Block.Solid.Include Then   ' next check if solid include is true
                                    Dir = Surf.Block.direction2D
                                    If Dir = Direction2DEnum.ThreeD Then
                                        Surf.getSurfaceLocation(Surf, X1, Y1, Z1, X2, Y2, Z2)
                                        GlbModelE.EMod.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, GlbModelE.EMod.UnitChange)
                                        ' The direction is recomputed for each surface from its
                                        ' global direction, so every record carries its own face
                                        ' orientation.
                                        PlnDir = GlbModelE.EMod.getInpSurfDir(Surf.GetGlobalDirection())
                                        Dim InpRad As New inpRadiation(rad, X1, X2, Y1, Y2, Z1, Z2, Temp, PlnDir)
                                        lstRadiations.Add(InpRad)
                                    Else
                                        ' As with convections, a 2D surface without elements is
                                        ' warned about and skipped. Otherwise its elements form a
                                        ' new group whose ID is its 1-based position in eltGroups.
                                        scSurf = solid2Dinfo.GetEltsOfSurface(Surf)
                                        If scSurf.Count = 0 Then
                                            User.PrintWarn("Radiation does not have any elements associated to it.")
                                        Else
                                            Dim Group As New EltGroup(scSurf, EltGroup.EltGroupType.Misc)
                                            eltGroups.Add(Group)
                                            scID = eltGroups.Count
                                            PlnDir = GlbModelE.EMod.getInpSurfDir(Surf.GetGlobalDirection())
                                            Dim InpRad2D As New inpRadiation(rad, scSurf, Temp, PlnDir, scID)
                                            lstRadiations2D.Add(InpRad2D)
                                        End If

                                    End If
                                End If
                            Next Surf
                        End If

                    End If
                End With
            Next
        End Sub


    End Class

End Module
