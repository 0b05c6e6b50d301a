' Converts the model's boundary conditions, nodes and links into input records that are held in
' the class's shared lists. Currents and heat fluxes become one of two kinds of record. A point
' becomes a point source located by mesh i, j, k indices. A face region becomes an
' inpHeatFlux_Current whose fourth argument is "1" for currents and "0" for heat fluxes. Planes
' and faces of 3D blocks carry rounded, unit-changed corner coordinates, while faces of 2D blocks
' carry element lists registered in eltGroups under a 1-based group ID. Nodes are numbered from
' nextNodeID into lstNodes and dicInpNodes, and included links are expanded with lstNodes and then
' sorted into thermal and electrical link lists.
Partial Module GlbModel
Partial Public Class clsInput

    ''' <summary>
    ''' Model whose boundary-condition dictionaries, nodes, links and rounding/unit helpers every
    ''' method here reads, so it must be assigned before any Create call.
    ''' </summary>
    Public mdl As Model

    '*********************************************************

    '*********************************************************
    Public Sub CreateInpCurrents()
        ' Nothing is produced unless the electrical switch is on. Both the current BCs and the
        ' external wires below sit inside this check, so with swElect False neither adds any
        ' record.
        If CMod.ModelVars.swElect = True Then
            For Each curr As BCCurrent.Current In mdl.BCCurrents.Values
                If curr.Include Then
                    ' The magnitude is converted to SI and then written with eight decimals and a
                    ' two-digit exponent; for example, 2.5 becomes "2.50000000e+00". This one
                    ' string is shared by every record this current produces.
                    Dim data0 As Single = curr.ab
                    GlbDefinition.User.Convert_Value_To_SI(data0, GlbUnit.EnumUnit.Current)
                    Dim dataStr As String = Format(data0, "#.00000000e+00")

                    ' The corners start at zero and are overwritten only for regions; point
                    ' sources never read them. Inside the surface loop they carry over between
                    ' surfaces, but each 3D surface refills all six before they are used.
                    Dim x1, x2, y1, y2, z1, z2 As Double
                    x1 = 0
                    y1 = 0
                    z1 = 0
                    x2 = 0
                    y2 = 0
                    z2 = 0
                    ' PlaneSW 1 takes the geometry straight from the BC's own X1..Z2 fields. Any
                    ' other value takes it from the attached points or surfaces.
                    If curr.PlaneSW = 1 Then  '//Current
                        If curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                            Dim ipt, jpt, kpt As Integer

                            ' Each coordinate is mapped to an integer mesh index along its own
                            ' axis (x with imax, y with jmax, z with kmax), so the point source
                            ' records indices rather than coordinates.
                            ipt = GlbDefinition.User.getMeshIJKOfLocation(curr.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                            jpt = GlbDefinition.User.getMeshIJKOfLocation(curr.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                            kpt = GlbDefinition.User.getMeshIJKOfLocation(curr.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)

                            ' DataSW is passed unchanged here, whereas the flux records pass
                            ' DataSW + 1. The current unit multiplier and constant travel with the
                            ' functions and tables.
                            Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(curr.DataSW), CStr(CMod.CurrentUnit.ConversionMult), _
                                        CStr(CMod.CurrentUnit.ConversionConst), curr.Functs, curr.Tables, curr.Name)
                            lstPointSources.Add(inpPtSource)
                        ElseIf curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                            ' A plane current keeps the BC's two corners. With PlaneSW 1, geometry
                            ' types other than Point and Region_2D produce no record.
                            x1 = curr.X1
                            y1 = curr.Y1
                            z1 = curr.Z1
                            x2 = curr.X2
                            y2 = curr.Y2
                            z2 = curr.Z2

                            ' Corners are rounded and unit-changed in place before they are
                            ' stored.
                            mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)

                            'module added 02/22/08 to handle 2D current conversion
                            Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                        "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(curr.Direction)), curr.Functs, curr.Tables, curr.Name)
                            ' The fourth argument "1" marks this record as a current, and
                            ' CreateInpHeatFluxes passes "0" into the same list. For example,
                            ' DataSW 0 with two functions and one table gives "1" and "3" as the
                            ' second and third arguments.
                            lstHeatFlux_Currents.Add(inpHFCurr)

                        End If
                    Else  '2D and 3D

                        ' Region_3D is matched but emits no record. Points and 2D regions expand
                        ' into one record per point or surface.
                        Select Case curr.GeomType

                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D


                            '******************* point ***************************************
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' Every point from getAllPoints becomes its own point source, and
                                ' each one carries the full magnitude string rather than a share
                                ' of it.
                                Dim points As List(Of GlbGeom.Point_XYZ) = curr.getAllPoints
                                For Each pt As GlbGeom.Point_XYZ In points
                                    Dim ipt, jpt, kpt As Integer

                                    ipt = GlbDefinition.User.getMeshIJKOfLocation(pt.X, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                    jpt = GlbDefinition.User.getMeshIJKOfLocation(pt.Y, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                    kpt = GlbDefinition.User.getMeshIJKOfLocation(pt.Z, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)

                                    Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(curr.DataSW), CStr(CMod.CurrentUnit.ConversionMult), _
                                            CStr(CMod.CurrentUnit.ConversionConst), curr.Functs, curr.Tables, curr.Name)
                                    lstPointSources.Add(inpPtSource)
                                Next

                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                ' Each surface is routed by the dimension of the block that owns
                                ' it.
                                Dim surfaces As List(Of GlbSurface.Surface) = curr.getAllSurfaces
                                For Each surface As GlbSurface.Surface In surfaces
                                    Select Case surface.Block.direction2D
                                        Case GlbGeom.Direction2DEnum.ThreeD '//3D only
                                            ' For 3D blocks the surface's corners overwrite
                                            ' x1..z2. The direction comes from getInpSurfDir of
                                            ' the surface, not from the BC's Direction.
                                            surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                            mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                            Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                        "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.Direction)), curr.Functs, curr.Tables, curr.Name)

                                            lstHeatFlux_Currents.Add(inpHFCurr)

                                        Case Else '//2D and 2D/3D domain
                                            ' For 2D and mixed blocks the surface is described by
                                            ' its 2D solid elements instead of by coordinates.
                                            Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                            ' An empty element list only triggers a warning: no
                                            ' record is made and no group is registered.
                                            If lst2DElts.Count = 0 Then
                                                GlbDefinition.User.PrintWarn("Current does not have any elements associated to it.")
                                            Else
                                                ' The group is added first so that grpID equals its
                                                ' 1-based position in eltGroups; for example, the
                                                ' third group registered gets ID 3. The record
                                                ' refers to its elements through that ID.
                                                eltGroups.Add(lst2DElts)
                                                Dim grpID As Integer = eltGroups.Count
                                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                                            "1", lst2DElts, CStr(mdl.getInpSurfDir(surface.Direction)), curr.Functs, curr.Tables, curr.Name, grpID)
                                                lstHeatFlux_Currents2D.Add(inpHFCurr)

                                            End If
                                    End Select
                                Next
                        End Select

                    End If

                End If

            Next

            'process the external wire... if wire option is selected
            For Each extWire As BCExternalWire.ExternalWire In mdl.BCExternalWires.Values
                ' A wire counts only when it is included and flagged to become a current BC. Its
                ' records carry no functions or tables. Point sources get data switch 0, and flux
                ' records get "1" and "0", the same values a current with DataSW 0 and no
                ' functions would produce.
                If extWire.Include AndAlso extWire.MakeCurrBC Then
                    Dim data0 As Single = extWire.current
                    GlbDefinition.User.Convert_Value_To_SI(data0, GlbUnit.EnumUnit.Current)
                    Dim dataStr As String = Format(data0, "#.00000000e+00")

                    Dim x1, x2, y1, y2, z1, z2 As Double
                    x1 = 0
                    y1 = 0
                    z1 = 0
                    x2 = 0
                    y2 = 0
                    z2 = 0
                    ' The geometry routing matches the current loop above, but it is driven by the
                    ' wire's own PlaneSW and GeomType.
                    If extWire.PlaneSW = 1 Then  '//Current
                        If extWire.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                            Dim ipt, jpt, kpt As Integer

                            ipt = GlbDefinition.User.getMeshIJKOfLocation(extWire.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                            jpt = GlbDefinition.User.getMeshIJKOfLocation(extWire.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                            kpt = GlbDefinition.User.getMeshIJKOfLocation(extWire.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)

                            Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(0), CStr(CMod.CurrentUnit.ConversionMult), _
                                        CStr(CMod.CurrentUnit.ConversionConst), Nothing, Nothing, extWire.Name)
                            lstPointSources.Add(inpPtSource)
                        ElseIf extWire.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                            x1 = extWire.X1
                            y1 = extWire.Y1
                            z1 = extWire.Z1
                            x2 = extWire.X2
                            y2 = extWire.Y2
                            z2 = extWire.Z2

                            mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                            Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                    "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(extWire.Direction)), Nothing, Nothing, extWire.Name)

                            lstHeatFlux_Currents.Add(inpHFCurr)

                        End If
                    Else  '2D and 3D

                        ' As with currents, Region_3D wires yield no record.
                        Select Case extWire.GeomType

                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D


                            '******************* point ***************************************
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                Dim points As List(Of GlbGeom.Point_XYZ) = extWire.getAllPoints
                                For Each pt As GlbGeom.Point_XYZ In points
                                    Dim ipt, jpt, kpt As Integer

                                    ipt = GlbDefinition.User.getMeshIJKOfLocation(pt.X, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                    jpt = GlbDefinition.User.getMeshIJKOfLocation(pt.Y, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                    kpt = GlbDefinition.User.getMeshIJKOfLocation(pt.Z, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)

                                    Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(0), CStr(CMod.CurrentUnit.ConversionMult), _
                                            CStr(CMod.CurrentUnit.ConversionConst), Nothing, Nothing, extWire.Name)
                                    lstPointSources.Add(inpPtSource)
                                Next

                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                Dim surfaces As List(Of GlbSurface.Surface) = extWire.getAllSurfaces
                                For Each surface As GlbSurface.Surface In surfaces
                                    Select Case surface.Block.direction2D
                                        Case GlbGeom.Direction2DEnum.ThreeD '//3D only
                                            surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                            mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                            Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                        "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.Direction)), Nothing, Nothing, extWire.Name)

                                            lstHeatFlux_Currents.Add(inpHFCurr)

                                        Case Else '//2D and 2D/3D domain
                                            Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                            If lst2DElts.Count = 0 Then
                                                ' The warning text names Current even when the
                                                ' source is a wire.
                                                GlbDefinition.User.PrintWarn("Current does not have any elements associated to it.")
                                            Else
                                                eltGroups.Add(lst2DElts)
                                                Dim grpID As Integer = eltGroups.Count
                                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                                            "1", lst2DElts, CStr(mdl.getInpSurfDir(surface.Direction)), Nothing, Nothing, extWire.Name, grpID)
                                                lstHeatFlux_Currents2D.Add(inpHFCurr)

                                            End If
                                    End Select
                                Next
                        End Select

                    End If

                End If

            Next
        End If

    End Sub

    Public Sub CreateInpHeatFluxes()
        ' Heat fluxes are not gated by the electrical switch and never check GeomType. Only
        ' PlaneSW chooses between the stored plane and the attached surfaces.
        For Each heat_flux As BCHeatFlux.HeatFlux In mdl.BCHeatFluxes.Values

            If heat_flux.Include Then

                Dim data0 As Single = heat_flux.HFlux
                ' The value is converted as a heat flux and then formatted the same way as a
                ' current.
                GlbDefinition.User.Convert_Value_To_SI(data0, GlbUnit.EnumUnit.Heat_Flux)
                Dim dataStr As String = Format(data0, "#.00000000e+00")

                Dim x1, x2, y1, y2, z1, z2 As Double
                x1 = 0
                y1 = 0
                z1 = 0
                x2 = 0
                y2 = 0
                z2 = 0

                ' For a plane, the BC's own corners are rounded and unit-changed, and the
                ' direction comes from getInpPlnDir_Curr_HFlux, just as for plane currents.
                If heat_flux.PlaneSW = 1 Then
                    x1 = heat_flux.X1
                    y1 = heat_flux.Y1
                    z1 = heat_flux.Z1
                    x2 = heat_flux.X2
                    y2 = heat_flux.Y2
                    z2 = heat_flux.Z2

                    mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)

                    'module added 02/22/08 to handle 2D heat flux conversion
                    Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1), _
                                    CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(heat_flux.Direction)), heat_flux.Functs, heat_flux.Tables, heat_flux.Name)  'plane direction
                    ' The fourth argument "0" marks heat flux. These records share
                    ' lstHeatFlux_Currents with plane and 3D-block currents.
                    lstHeatFlux_Currents.Add(inpHFCurr)
                Else  '//2D and 3D heat flux

                    ' Only surfaces whose owning solid is included are used; the others are
                    ' skipped without a warning.
                    For Each surface As GlbSurface.Surface In heat_flux.TSurfaces
                        If surface.Block.Solid.Include Then
                            Select Case surface.Block.direction2D
                                Case GlbGeom.Direction2DEnum.ThreeD '//3D only

                                    surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                    mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                    Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1), _
                                               CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.Direction)), heat_flux.Functs, _
                                                    heat_flux.Tables, heat_flux.Name)
                                    lstHeatFlux_Currents.Add(inpHFCurr)
                                Case Else
                                    ' Surfaces on 2D blocks follow the same element-group path as
                                    ' currents. Because both methods share eltGroups, group IDs
                                    ' keep counting across them.
                                    Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                    If lst2DElts.Count = 0 Then
                                        GlbDefinition.User.PrintWarn("Heat Flux does not have any elements associated to it.")
                                    Else
                                        ' grpID is eltGroups.Count after the add, which is the
                                        ' 1-based index of this group.
                                        eltGroups.Add(lst2DElts)
                                        Dim grpID As Integer = eltGroups.Count
                                        Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1), _
                                               CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", lst2DElts, CStr(mdl.getInpSurfDir(surface.Direction)), heat_flux.Functs, _
                                                    heat_flux.Tables, heat_flux.Name, grpID)
                                        lstHeatFlux_Currents2D.Add(inpHFCurr)

                                    End If
                            End Select

                        End If

                    Next
                End If
            End If

        Next
    End Sub

    '********************************************************
    Public Sub CreateInpLinks()
        ' Expanded links collect in this local list first, so only links made during this call are
        ' sorted below.
        Dim lstLinks As New List(Of inpLink)

        For Each lnk As GlbLink.Link In mdl.Links.Values
            If lnk.Include Then
                ' Each included link is expanded into inpLink entries by addInpLinksToList, which
                ' also receives lstNodes as filled by CreateInpNodes.
                addInpLinksToList(lnk, lstLinks, lstNodes)
            End If
        Next

        'Added 2/28/07
        For Each inpLnk As inpLink In lstLinks
            ' The thermal test and the electrical test are independent, so one link can land in
            ' both lists.
            If inpLnk.lnk.Thermal Then
                lstTLinks.Add(inpLnk)
            End If

            ' Electrical links are kept only while the electrical switch is on.
            If inpLnk.lnk.isElectrical AndAlso CMod.ModelVars.swElect Then

                ' With DataConnTypeSW 0, a link is kept only if its material conducts electricity.
                ' Any other value is kept without checking the material.
                If inpLnk.lnk.DataConnTypeSW = 0 Then
                    'check to make sure the electrical link is made of conductor
                    If inpLnk.lnk.Mat.IsElecConductor Then
                        'add only if the link is a conductive solid.
                        lstELinks.Add(inpLnk)
                    End If

                Else  'a 1D solid
                    lstELinks.Add(inpLnk)
                End If

            End If
        Next

    End Sub

    '************************************************************
    Public Sub CreateInpNodes()
        ' One variable is reused, but each pass creates a new instance, so the list and the
        ' dictionary receive distinct entries.
        Dim inp_node As inpNode

        For Each node As GlbLink.Node In mdl.Nodes
            Dim mass As Single = node.Mass
            Dim specHeat As Single = node.SpecificHeat
            ' Temperature, heat, current and voltage are taken from each quantity's Value and
            ' narrowed to Single. The fixed-temperature flag becomes a Boolean by testing bool01's
            ' result against zero.
            Dim init_temp As Single = node.Temperature.Value
            Dim heat As Single = node.Heat.Value
            Dim electric As Single = node.Current.Value
            Dim voltage As Single = node.Voltage.Value

            'added April 16 2014
            inp_node = New inpNode(nextNodeID, init_temp, GlbDefinition.User.bool01(node.Fixed_Temperature, False) <> 0, mass, specHeat, heat, electric, voltage, node)
            'add as a thermal node
            lstNodes.Add(inp_node)


            ' The same inpNode goes into both the ordered list and the name-keyed lookup, so a
            ' node's record can be found by its model name.
            dicInpNodes.Add(node.Name, inp_node)
            ' IDs continue from the current nextNodeID, which this method never resets. Nodes get
            ' consecutive IDs in mdl.Nodes order; for example, starting at 1 with three nodes
            ' gives 1, 2 and 3 and leaves nextNodeID at 4.
            nextNodeID += 1
        Next

    End Sub

End Class


End Module
