Option Strict Off
Option Explicit On

Partial Module GlbModelE

    Partial Public Class clsInputE

        ''' <summary>
        ''' Turns each included current, then each included external wire flagged MakeCurrBC, into
        ''' point sources (points) or heat flux/current records (planes and surfaces). With the
        ''' electrical solve off, nothing is made.
        ''' </summary>
        Public Sub CreateInpCurrents()
            ' Every record built below is appended to lists held by the class (lstPointSources,
            ' lstHeatFlux_Currents, lstHeatFlux_Currents2D, eltGroups). Nothing here clears them,
            ' so a second call adds a second copy of each record.
            If EMod.ModelVars.swElect = True Then
                ' Currents are visited in the dictionary's value order, and their records enter
                ' the lists in that order. A current with Include False adds nothing, not even an
                ' element group.
                For Each curr As BCCurrent.Current In mdl.BCCurrents.Values
                    If curr.Include Then
                        Dim data0 As Single = curr.CurrentValue
                        ' The magnitude is converted to SI before it is formatted, so dataStr
                        ' holds the SI value. Point sources also carry the current unit's
                        ' multiplier and constant next to it.
                        User.Convert_Value_To_SI(data0, GlbUnitE.EnumUnitE.Current)
                        Dim dataStr As String = Utility.CSciStrInvariant(data0, "#.00000000e+00")

                        ' Zeroed for each item so one item's coordinates never carry into the next.
                        Dim x1, x2, y1, y2, z1, z2 As Double
                        x1 = 0
                        y1 = 0
                        z1 = 0
                        x2 = 0
                        y2 = 0
                        z2 = 0
                        ' With PlaneSW = 1 the stored X1..Z2 values are used directly. Otherwise
                        ' every point or surface of the BC gets its own record.
                        If curr.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                            ' With PlaneSW Yes only Point and Region_2D are handled. A Region_3D
                            ' current with PlaneSW Yes matches neither branch and yields no
                            ' record.
                            If curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                                Dim ipt, jpt, kpt As Integer
                                ' Each coordinate is mapped to a mesh index on its own axis: X
                                ' against x1fm bounded by imax, Y against x2fm and jmax, Z against
                                ' x3fm and kmax. The three indices go into the point source as
                                ' strings.
                                ipt = User.getMeshIJKOfLocation(curr.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                jpt = User.getMeshIJKOfLocation(curr.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                kpt = User.getMeshIJKOfLocation(curr.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                                ' Point sources take DataSW unchanged; heat flux/current records take
                                ' DataSW + 1.
                                Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(curr.DataSW), CStr(EMod.CurrentUnit.ConversionMult),
                                            CStr(EMod.CurrentUnit.ConversionConst), curr.Functs, curr.Tables, curr.Name)
                                ' A stored point uses only X1, Y1 and Z1; the second corner plays
                                ' no part.
                                lstPointSources.Add(inpPtSource)
                            ElseIf curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                                ' The stored corners are copied into the zeroed locals, and those
                                ' six variables are handed to RoundAndChangeUnit. Whatever they
                                ' hold after that call is what the record receives.
                                x1 = curr.X1
                                y1 = curr.Y1
                                z1 = curr.Z1
                                x2 = curr.X2
                                y2 = curr.Y2
                                z2 = curr.Z2

                                ' mdl.UnitChange is passed every time, so the same scaling applies
                                ' here as in every other box record this file builds.
                                mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)

                                ' Current records pass "1" as SwElect; heat flux records pass "0".
                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                         "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(curr.Direction)), curr.Functs, curr.Tables, curr.Name)
                                ' The record's switch is DataSW + 1 and its count is Functs.Count
                                ' + Tables.Count. For example, DataSW 0 with two functions and one
                                ' table gives "1" and "3". The direction comes from
                                ' getInpPlnDir_Curr_HFlux, the mapper shared with heat fluxes;
                                ' temperatures and voltages use getInpPlnDir_Not_Curr_HFlux
                                ' instead.
                                lstHeatFlux_Currents.Add(inpHFCurr)
                            End If
                        Else  '2D and 3D
                            ' Without PlaneSW Yes, the BC's geometry is expanded item by item: one
                            ' point source per point and one record per surface.
                            Select Case curr.GeomType
                                ' A 3D region produces no record here.
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                    ' Each point from getAllPoints gets its own mesh index lookup
                                    ' and its own point source. All of them share dataStr, the
                                    ' name, and curr's functions and tables.
                                    For Each pt As GlbGeom.Point_XYZ In curr.getAllPoints
                                        Dim ipt, jpt, kpt As Integer
                                        ipt = User.getMeshIJKOfLocation(pt.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                        jpt = User.getMeshIJKOfLocation(pt.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                        kpt = User.getMeshIJKOfLocation(pt.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                                        Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(curr.DataSW), CStr(EMod.CurrentUnit.ConversionMult),
                                                CStr(EMod.CurrentUnit.ConversionConst), curr.Functs, curr.Tables, curr.Name)
                                        ' An empty getAllPoints result adds nothing and prints no
                                        ' warning, unlike the empty element case further down.
                                        lstPointSources.Add(inpPtSource)
                                    Next

                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                    ' The surface's block decides the form of the record. A block
                                    ' whose direction2D is ThreeD gives a box record; any other
                                    ' value (2D or mixed 2D/3D) gives an element-group record.
                                    For Each surface As GlbSurface.Surface In curr.getAllSurfaces
                                        Select Case surface.Block.direction2D
                                            Case GlbGeom.Direction2DEnum.ThreeD '//3D only
                                                ' getSurfaceLocation is given the six locals to fill
                                                ' for this surface. The same locals are reused for
                                                ' every surface of this current.
                                                surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                                mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                                ' The direction is taken from the surface's global
                                                ' direction through getInpSurfDir, not from
                                                ' curr.Direction. Each surface of a multi-surface
                                                ' current can therefore face its own way.
                                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                            "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), curr.Functs, curr.Tables, curr.Name)
                                                lstHeatFlux_Currents.Add(inpHFCurr)

                                            Case Else '//2D and 2D/3D domain
                                                ' GetEltsOfSurface gives the 2D solid elements of
                                                ' this surface. When it returns none, only a warning
                                                ' is printed: no group is added and no record is
                                                ' made.
                                                Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                                If lst2DElts.Count = 0 Then
                                                    User.PrintWarn("Current does not have any elements associated to it.")
                                                Else
                                                    ' eltGroups is shared by every Create method in this
                                                    ' file, so a record's group number depends on how
                                                    ' many groups earlier calls already added. For
                                                    ' example, if three groups exist before this Add,
                                                    ' this group's number is 4.
                                                    eltGroups.Add(New EltGroup(lst2DElts, EltGroup.EltGroupType.Misc))
                                                    ' Read after the Add: the 1-based number of the group just added.
                                                    Dim grpID As Integer = eltGroups.Count
                                                    Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(curr.DataSW + 1), CStr(curr.Functs.Count + curr.Tables.Count),
                                                                                             "1", lst2DElts, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), curr.Functs, curr.Tables, curr.Name, grpID)
                                                    ' 2D records go to lstHeatFlux_Currents2D, kept
                                                    ' apart from the box records in
                                                    ' lstHeatFlux_Currents. The element list and grpID
                                                    ' take the place of the six coordinates.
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
                    ' A wire is used only when both Include and MakeCurrBC are True. Its current
                    ' then gets the same SI conversion and formatting as a current BC.
                    If extWire.Include AndAlso extWire.MakeCurrBC Then
                        Dim data0 As Single = extWire.current
                        User.Convert_Value_To_SI(data0, GlbUnitE.EnumUnitE.Current)
                        Dim dataStr As String = Utility.CSciStrInvariant(data0, "#.00000000e+00")

                        Dim x1, x2, y1, y2, z1, z2 As Double
                        x1 = 0
                        y1 = 0
                        z1 = 0
                        x2 = 0
                        y2 = 0
                        z2 = 0
                        ' External wires carry no functions or tables: DataSW is 0. Point sources
                        ' get empty lists (their NFT counts them); flux records get Nothing.
                        If extWire.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                            If extWire.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
                                Dim ipt, jpt, kpt As Integer
                                ipt = User.getMeshIJKOfLocation(extWire.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                jpt = User.getMeshIJKOfLocation(extWire.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                kpt = User.getMeshIJKOfLocation(extWire.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                                ' The "1", "1" arguments are the same ones current BCs pass for
                                ' their point sources. Only the data switch differs, fixed at "0".
                                Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(0), CStr(EMod.CurrentUnit.ConversionMult),
                                            CStr(EMod.CurrentUnit.ConversionConst), New List(Of GlbBC.VarFunct), New List(Of GlbBC.VarTable), extWire.Name)
                                lstPointSources.Add(inpPtSource)
                            ElseIf extWire.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                                x1 = extWire.X1
                                y1 = extWire.Y1
                                z1 = extWire.Z1
                                x2 = extWire.X2
                                y2 = extWire.Y2
                                z2 = extWire.Z2

                                mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                ' The switch "1" follows the DataSW + 1 rule with DataSW 0, and
                                ' the count "0" matches the absence of functions and tables.
                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                         "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(extWire.Direction)), Nothing, Nothing, extWire.Name)
                                lstHeatFlux_Currents.Add(inpHFCurr)
                            End If
                        Else  '2D and 3D
                            Select Case extWire.GeomType
                                ' A 3D-region wire produces no current record, just like a
                                ' 3D-region current.
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                    ' Every point of the wire becomes its own point source, all
                                    ' with the same value and the wire's name.
                                    For Each pt As GlbGeom.Point_XYZ In extWire.getAllPoints
                                        Dim ipt, jpt, kpt As Integer
                                        ipt = User.getMeshIJKOfLocation(pt.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                        jpt = User.getMeshIJKOfLocation(pt.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                        kpt = User.getMeshIJKOfLocation(pt.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)

                                        Dim inpPtSource As New inpPointSource(dataStr, CStr(ipt), CStr(jpt), CStr(kpt), "1", "1", CStr(0), CStr(EMod.CurrentUnit.ConversionMult),
                                                CStr(EMod.CurrentUnit.ConversionConst), New List(Of GlbBC.VarFunct), New List(Of GlbBC.VarTable), extWire.Name)
                                        lstPointSources.Add(inpPtSource)
                                    Next

                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                    For Each surface As GlbSurface.Surface In extWire.getAllSurfaces
                                        Select Case surface.Block.direction2D
                                            Case GlbGeom.Direction2DEnum.ThreeD '//3D only
                                                ' This follows the same path as a current's 3D-block
                                                ' surface: the locals are filled, rounded and
                                                ' unit-changed, and the direction comes from the
                                                ' surface itself.
                                                surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                                mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                                Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                            "1", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), Nothing, Nothing, extWire.Name)
                                                lstHeatFlux_Currents.Add(inpHFCurr)

                                            Case Else '//2D and 2D/3D domain
                                                Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                                If lst2DElts.Count = 0 Then
                                                    ' The warning text is the same one currents use, so
                                                    ' the output does not say that the source was an
                                                    ' external wire.
                                                    User.PrintWarn("Current does not have any elements associated to it.")
                                                Else
                                                    eltGroups.Add(New EltGroup(lst2DElts, EltGroup.EltGroupType.Misc))
                                                    ' The number is read right after the Add, so it is
                                                    ' the 1-based position of this wire's group in the
                                                    ' shared eltGroups.
                                                    Dim grpID As Integer = eltGroups.Count
                                                    Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(1), CStr(0),
                                                                                             "1", lst2DElts, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), Nothing, Nothing, extWire.Name, grpID)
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

        ''' <summary>
        ''' Turns each included heat flux into heat flux/current records ("0" as SwElect). Surfaces
        ''' whose solid is excluded are skipped.
        ''' </summary>
        Public Sub CreateInpHeatFluxes()
            ' Unlike currents and voltages, heat fluxes are not gated by swElect. They fill the
            ' same lists as currents, and the SwElect "0" tells them apart; ExcludeBadCurrVolts
            ' matches only records with "1".
            For Each heat_flux As BCHeatFlux.HeatFlux In mdl.BCHeatFluxes.Values
                If heat_flux.Include Then
                    Dim data0 As Single = heat_flux.HFlux
                    ' The flux is converted with the Heat_Flux unit before being formatted like
                    ' the other values.
                    User.Convert_Value_To_SI(data0, GlbUnitE.EnumUnitE.Heat_Flux)
                    Dim dataStr As String = Utility.CSciStrInvariant(data0, "#.00000000e+00")

                    Dim x1, x2, y1, y2, z1, z2 As Double
                    x1 = 0
                    y1 = 0
                    z1 = 0
                    x2 = 0
                    y2 = 0
                    z2 = 0

                    ' PlaneSW is compared with 1 directly and the geometry type is not checked. A
                    ' plane heat flux therefore always becomes one box record from its stored
                    ' corners, never a point source.
                    If heat_flux.PlaneSW = 1 Then
                        x1 = heat_flux.X1
                        y1 = heat_flux.Y1
                        z1 = heat_flux.Z1
                        x2 = heat_flux.X2
                        y2 = heat_flux.Y2
                        z2 = heat_flux.Z2

                        mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)

                        Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1),
                                        CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpPlnDir_Curr_HFlux(heat_flux.Direction)), heat_flux.Functs, heat_flux.Tables, heat_flux.Name)
                        ' For example, DataSW 2 with one function and no tables gives the switch
                        ' "3" and the count "1".
                        lstHeatFlux_Currents.Add(inpHFCurr)
                    Else  '//2D and 3D heat flux
                        ' Surfaces come from TSurfaces here, whereas the other methods call
                        ' getAllSurfaces.
                        For Each surface As GlbSurface.Surface In heat_flux.TSurfaces
                            ' A surface whose block's solid has Include False is skipped without a
                            ' warning. The rest get the same 3D-box or 2D-group split as currents.
                            If surface.Block.Solid.Include Then
                                Select Case surface.Block.direction2D
                                    Case GlbGeom.Direction2DEnum.ThreeD '//3D only
                                        ' The six locals are refilled for each surface and reused
                                        ' across the loop.
                                        surface.getSurfaceLocation(surface, x1, y1, z1, x2, y2, z2)
                                        mdl.RoundAndChangeUnit(x1, y1, z1, x2, y2, z2, mdl.UnitChange)
                                        Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1),
                                                   CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", x1, x2, y1, y2, z1, z2, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), heat_flux.Functs,
                                                        heat_flux.Tables, heat_flux.Name)
                                        lstHeatFlux_Currents.Add(inpHFCurr)
                                    Case Else
                                        Dim lst2DElts As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(surface)
                                        If lst2DElts.Count = 0 Then
                                            User.PrintWarn("Heat Flux does not have any elements associated to it.")
                                        Else
                                            ' The group joins the shared eltGroups, so its number
                                            ' continues from whatever groups currents,
                                            ' temperatures or voltages added before.
                                            eltGroups.Add(New EltGroup(lst2DElts, EltGroup.EltGroupType.Misc))
                                            Dim grpID As Integer = eltGroups.Count
                                            Dim inpHFCurr As New inpHeatFlux_Current(dataStr, CStr(heat_flux.DataSW + 1),
                                                   CStr(heat_flux.Functs.Count + heat_flux.Tables.Count), "0", lst2DElts, CStr(mdl.getInpSurfDir(surface.GetGlobalDirection())), heat_flux.Functs,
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

        ''' <summary>
        ''' Builds the input links of every included model link, then sorts them into lstTLinks and
        ''' lstELinks. A link that is both thermal and electrical lands in both lists. Needs
        ''' CreateInpNodes first (links look up their nodes in dicInpNodes).
        ''' </summary>
        Public Sub CreateInpLinks()
            ' Links are first gathered locally and only then sorted. The same inpLink instance can
            ' therefore sit in both lstTLinks and lstELinks.
            Dim lstLinks As New List(Of inpLink)

            For Each lnk As GlbLink.Link In mdl.Links.Values
                If lnk.Include Then
                    ' One model link may yield several inpLinks. Each keeps its model link in lnk,
                    ' which the sorting below reads.
                    addInpLinksToList(lnk, lstLinks, lstNodes)
                End If
            Next

            For Each inpLnk As inpLink In lstLinks
                ' The thermal and electrical tests are independent. A link that passes neither
                ' ends up in no list and is dropped.
                If inpLnk.lnk.Thermal Then
                    lstTLinks.Add(inpLnk)
                End If

                ' Electric links are only listed when the electrical solve is on.
                If inpLnk.lnk.isElectrical AndAlso EMod.ModelVars.swElect Then
                    ' With DataConnTypeSW = 0 the material must be an electrical conductor. Any other
                    ' value (a 1D solid) is added without that check.
                    If inpLnk.lnk.DataConnTypeSW = 0 Then
                        ' A link with DataConnTypeSW 0 whose material is not an electrical
                        ' conductor stays out of lstELinks. It still stays in lstTLinks if it is
                        ' thermal.
                        If inpLnk.lnk.Mat.IsElecConductor Then
                            lstELinks.Add(inpLnk)
                        End If
                    Else
                        lstELinks.Add(inpLnk)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Converts included temperature conditions, then included external wires, into solver
        ''' input. When canUseNonLinkNodeInInput is True the temperature is fixed directly as point
        ''' sources or regions; otherwise a new input node carries the temperature and is linked to
        ''' the geometry.
        ''' </summary>
        Public Sub CreateInpTemperatures()
            ' These working variables are declared once for all temperatures. t1..t6 are reset for
            ' each temperature below, and i1B..i3B are overwritten by each lookup before they are
            ' used.
            Dim tVal As Single
            Dim tSVal As String
            Dim t1 As Double, t2 As Double, t3 As Double, t4 As Double, t5 As Double, t6 As Double
            Dim i1B As Integer, i2B As Integer, i3B As Integer

            For Each temp As BCTemp.Temperature In mdl.BCTemperatures.Values
                If temp.Include = False Then
                    Continue For
                End If

                tVal = temp.TempValue
                ' The value is converted to SI with the Temperature unit, then formatted into
                ' tSVal, which every record below shares.
                User.Convert_Value_To_SI(tVal, GlbUnitE.EnumUnitE.Temperature)
                tSVal = Utility.CSciStrInvariant(tVal, "#.00000000e+00")

                t1 = 0 : t2 = 0 : t3 = 0 : t4 = 0 : t5 = 0 : t6 = 0
                If temp.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                    ' canUseNonLinkNodeInInput chooses between fixing the value on the mesh (a
                    ' point source or region record) and creating a separate node joined to the
                    ' geometry by a thermal link.
                    If temp.canUseNonLinkNodeInInput Then
                        Select Case temp.GeomType
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                i1B = User.getMeshIJKOfLocation(temp.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                i2B = User.getMeshIJKOfLocation(temp.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                i3B = User.getMeshIJKOfLocation(temp.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                ' Temperature point sources pass 2 and 0 where currents pass "1",
                                ' "1" and voltages pass "2", "1". They carry the temperature
                                ' unit's multiplier and constant.
                                lstPointSources.Add(New inpPointSource(tSVal, i1B, i2B, i3B, 2, 0, temp.DataSW,
                                    EMod.TemperatureUnit.ConversionMult, EMod.TemperatureUnit.ConversionConst, temp.Functs, temp.Tables, temp.Name))
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                t1 = temp.X1 : t2 = temp.Y1 : t3 = temp.Z1
                                t4 = temp.X2 : t5 = temp.Y2 : t6 = temp.Z2
                                ' The region record gets the rounded, unit-changed corners, not
                                ' the stored ones.
                                mdl.RoundAndChangeUnit(t1, t2, t3, t4, t5, t6, mdl.UnitChange)
                                ' inpTempVolt takes axis pairs (x1, x2, y1, y2, z1, z2).
                                lstTempVolts.Add(New inpTempVolt(tSVal, temp.DataSW + 1, temp.Functs.Count + temp.Tables.Count,
                                                        0, 0, t1, t4, t2, t5, t3, t6, mdl.getInpPlnDir_Not_Curr_HFlux(temp.Direction), 1, temp.Functs, temp.Tables, temp.Name))
                            ' A Region_3D temperature that is fixed directly produces nothing.
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        End Select
                    Else
                        ' The node is added and the counter advanced before the link is built.
                        Dim trefNode As New inpNode(nextNodeID, temp)
                        lstNodes.Add(trefNode)
                        ' For example, if nextNodeID is 7, this node is 7 and the counter becomes
                        ' 8. The next node made anywhere in this class then takes 8.
                        nextNodeID = nextNodeID + 1
                        ' The link receives the stored X1..Z2 as they are, without
                        ' RoundAndChangeUnit, unlike the region records above.
                        Dim trefLink As New inpLink(temp, trefNode, temp.X1, temp.X2, temp.Y1, temp.Y2, temp.Z1, temp.Z2)
                        ' Only a 2D region sets Dir1. For a point or a 3D box it keeps what the
                        ' inpLink constructor gave it.
                        If temp.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                            trefLink.Dir1 = mdl.getInpPlnDir_Not_Curr_HFlux(temp.Direction)
                        End If
                        ' The link goes straight into lstTLinks without passing CreateInpLinks'
                        ' material checks.
                        lstTLinks.Add(trefLink)
                    End If
                Else
                    If temp.canUseNonLinkNodeInInput Then
                        Select Case temp.GeomType
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' Each point of the temperature gets its own point source, with
                                ' the same value, functions and tables.
                                For Each tPt As GlbGeom.Point_XYZ In temp.getAllPoints()
                                    i1B = User.getMeshIJKOfLocation(tPt.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                    i2B = User.getMeshIJKOfLocation(tPt.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                    i3B = User.getMeshIJKOfLocation(tPt.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                    lstPointSources.Add(New inpPointSource(tSVal, i1B, i2B, i3B, 2, 0, temp.DataSW,
                                        EMod.TemperatureUnit.ConversionMult, EMod.TemperatureUnit.ConversionConst, temp.Functs, temp.Tables, temp.Name))
                                Next
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                For Each tSurf As GlbSurface.Surface In temp.getAllSurfaces()
                                    ' A surface on a 3D block becomes a box region; on a 2D block an
                                    ' element group.
                                    Select Case tSurf.Block.direction2D
                                        Case GlbGeom.Direction2DEnum.ThreeD
                                            ' Coordinates are read from tSurf.X1..Z2 directly,
                                            ' whereas currents and voltages fill theirs through
                                            ' getSurfaceLocation.
                                            t1 = tSurf.X1 : t2 = tSurf.Y1 : t3 = tSurf.Z1
                                            t4 = tSurf.X2 : t5 = tSurf.Y2 : t6 = tSurf.Z2
                                            mdl.RoundAndChangeUnit(t1, t2, t3, t4, t5, t6, mdl.UnitChange)
                                            lstTempVolts.Add(New inpTempVolt(tSVal, temp.DataSW + 1, temp.Functs.Count + temp.Tables.Count,
                                                                    0, 0, t1, t4, t2, t5, t3, t6, mdl.getInpSurfDir(tSurf.GetGlobalDirection()), 1, temp.Functs, temp.Tables, temp.Name))
                                        Case Else 'two dimensional geometry
                                            Dim ptEltIds As List(Of GlbSolid2D.Solid2dElt) = solid2Dinfo.GetEltsOfSurface(tSurf)
                                            If ptEltIds.Count = 0 Then
                                                ' An empty element list only prints a warning; no
                                                ' group or record is made.
                                                User.PrintWarn("Temperature does not have any elements " &
                                                                    "associated to it.")
                                            Else
                                                eltGroups.Add(New EltGroup(ptEltIds, EltGroup.EltGroupType.Misc))
                                                ' The number is read after the Add, giving this
                                                ' group's 1-based position in the shared eltGroups.
                                                Dim tSrfId As Integer = eltGroups.Count
                                                lstTempVolts2D.Add(New inpTempVolt(tSVal, temp.DataSW + 1,
                                                                          temp.Functs.Count + temp.Tables.Count,
                                                                          0, 0, ptEltIds, mdl.getInpSurfDir(tSurf.GetGlobalDirection()), 1,
                                                                          temp.Functs, temp.Tables, temp.Name, tSrfId))
                                            End If
                                    End Select
                                Next
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        End Select
                    Else
                        ' Each point, surface or block gets its own node and link.
                        Select Case temp.GeomType
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' For example, a temperature with three points and nextNodeID 20
                                ' makes nodes 20, 21 and 22. Each is linked over a zero-size box
                                ' at its point, and the counter ends at 23.
                                For Each tPt As GlbGeom.Point_XYZ In temp.getAllPoints()
                                    Dim tptNode As New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tptNode)
                                    nextNodeID = nextNodeID + 1
                                    lstTLinks.Add(New inpLink(temp, tptNode, tPt.X, tPt.X, tPt.Y, tPt.Y, tPt.Z, tPt.Z))
                                Next
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                For Each tSurf As GlbSurface.Surface In temp.getAllSurfaces()
                                    Dim tptNode As New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tptNode)
                                    nextNodeID = nextNodeID + 1
                                    Dim tptLnk As New inpLink(temp, tptNode, tSurf.X1, tSurf.X2, tSurf.Y1, tSurf.Y2, tSurf.Z1, tSurf.Z2)
                                    ' Dir1 follows the surface's global direction, so each
                                    ' surface's link can face a different way.
                                    tptLnk.Dir1 = mdl.getInpSurfDir(tSurf.GetGlobalDirection())
                                    lstTLinks.Add(tptLnk)
                                Next
                            Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                                ' This is the only place in the method where a 3D region produces
                                ' output: each block gets its own node and a link over its box.
                                For Each blk As GlbBlk.Block In temp.getAllBlocks()
                                    Dim tNode As New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tNode)
                                    nextNodeID = nextNodeID + 1
                                    lstTLinks.Add(New inpLink(temp, tNode, blk.X1, blk.X2, blk.Y1, blk.Y2, blk.Z1, blk.Z2))
                                Next
                        End Select
                    End If
                End If
            Next

            ' Every included wire is handled here, whether or not MakeCurrBC is set, so each wire
            ' gets a thermal node and link.
            For Each wire As BCExternalWire.ExternalWire In mdl.BCExternalWires.Values
                If Not wire.Include Then
                    Continue For
                End If

                Dim lnkTemp As Single
                Dim nodeTemp As Single
                ' CreateBC gives nodeTemp (SI) for the wire's node and lnkTemp for its link.
                wire.CreateBC(nodeTemp, lnkTemp)
                ' Only nodeTemp is turned back from SI to the user unit before it reaches inpNode.
                ' lnkTemp is passed to inpLink as CreateBC returned it.
                User.Convert_Value_From_SI(nodeTemp, GlbUnitE.EnumUnitE.Temperature)

                ' Every node made for one wire is named "ExW-" & the wire name.
                If wire.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                    ' Wire nodes are built from a temperature and a name, whereas temperature and
                    ' voltage nodes take the BC object itself.
                    Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                    lstNodes.Add(tNode)
                    nextNodeID = nextNodeID + 1
                    ' As with temperatures, the plane link uses the stored corners without
                    ' rounding or unit change.
                    Dim tLnk As New inpLink(wire, lnkTemp, tNode, wire.X1, wire.X2, wire.Y1, wire.Y2, wire.Z1, wire.Z2)
                    If wire.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                        tLnk.Dir1 = mdl.getInpPlnDir_Not_Curr_HFlux(wire.Direction)
                    End If
                    lstTLinks.Add(tLnk)
                Else
                    Select Case wire.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            For Each wPt As GlbGeom.Point_XYZ In wire.getAllPoints()
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                ' A point gives a zero-size box: each start coordinate equals its
                                ' end coordinate.
                                lstTLinks.Add(New inpLink(wire, lnkTemp, tNode, wPt.X, wPt.X, wPt.Y, wPt.Y, wPt.Z, wPt.Z))
                            Next
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            For Each wSrf As GlbSurface.Surface In wire.getAllSurfaces()
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                Dim tLnk As New inpLink(wire, lnkTemp, tNode, wSrf.X1, wSrf.X2, wSrf.Y1, wSrf.Y2, wSrf.Z1, wSrf.Z2)
                                tLnk.Dir1 = mdl.getInpSurfDir(wSrf.GetGlobalDirection())
                                lstTLinks.Add(tLnk)
                            Next
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            ' Each block of a 3D-region wire gets its own node and a link over the
                            ' block's box.
                            For Each wBlk As GlbBlk.Block In wire.getAllBlocks()
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                lstTLinks.Add(New inpLink(wire, lnkTemp, tNode, wBlk.X1, wBlk.X2, wBlk.Y1, wBlk.Y2, wBlk.Z1, wBlk.Z2))
                            Next
                    End Select
                End If
            Next
        End Sub

        ''' <summary>
        ''' Turns each included voltage into point sources, temperature/voltage records ("1" as
        ''' SWElect) or a node with an electrical link. With the electric switch off, nothing is made.
        ''' </summary>
        Public Sub CreateInpVoltages()
            ' Voltages are built only with the electrical solve on. Otherwise no node, link or
            ' record is made and nextNodeID is left alone.
            If EMod.ModelVars.swElect Then
                For Each v As BCVoltage.Voltage In mdl.BCVoltages.Values
                    If v.Include Then
                        Dim Val1 As Single = v.VoltageValue
                        ' Val1 becomes SI and feeds value1. The point sources below ignore it.
                        User.Convert_Value_To_SI(Val1, GlbUnitE.EnumUnitE.Voltage)

                        ' value1 (SI) is used by region entries. Point sources pass the raw value
                        ' with the unit multiplier and constant instead.
                        Dim value1 As String = Utility.CSciStrInvariant(Val1, "#.00000000e+00")
                        Dim X1 As Double = 0.0R
                        Dim X2 As Double = 0.0R
                        Dim Y1 As Double = 0.0R
                        Dim Y2 As Double = 0.0R
                        Dim Z1 As Double = 0.0R
                        Dim Z2 As Double = 0.0R
                        ' canUseNonLinkNodeInInput is tested before PlaneSW, the reverse of
                        ' CreateInpTemperatures, but the same four combinations result.
                        If v.canUseNonLinkNodeInInput() Then
                            If v.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                                Select Case v.GeomType
                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                        Dim iP As Integer = User.getMeshIJKOfLocation(v.X1, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                        Dim jP As Integer = User.getMeshIJKOfLocation(v.Y1, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                        Dim kP As Integer = User.getMeshIJKOfLocation(v.Z1, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                        ' The raw VoltageValue is formatted with CStrInvariant,
                                        ' not the scientific pattern. The voltage unit's
                                        ' multiplier and constant travel with it, together with
                                        ' "2" and "1".
                                        Me.lstPointSources.Add(New inpPointSource(Utility.CStrInvariant(v.VoltageValue), CStr(iP), CStr(jP), CStr(kP), "2", "1", CStr(v.DataSW), CStr(EMod.VoltageUnit.ConversionMult), CStr(EMod.VoltageUnit.ConversionConst), v.Functs, v.Tables, v.Name))
                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                        X1 = v.X1
                                        Y1 = v.Y1
                                        Z1 = v.Z1
                                        X2 = v.X2
                                        Y2 = v.Y2
                                        Z2 = v.Z2
                                        Me.mdl.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, mdl.UnitChange)
                                        ' Voltage regions pass "1", "0" where temperatures pass 0,
                                        ' 0, and a trailing "0" where temperatures pass 1. For
                                        ' example, DataSW 1 with two tables and one function gives
                                        ' "2" and "3".
                                        lstTempVolts.Add(New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), CStr(1), CStr(0), X1, X2, Y1, Y2, Z1, Z2, CStr(mdl.getInpPlnDir_Not_Curr_HFlux(v.Direction)), CStr(0), v.Functs, v.Tables, v.Name))
                                End Select
                            Else
                                'more than one layer
                                Select Case v.GeomType
                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                        ' One point source per point (one per layer).
                                        For Each pt As GlbGeom.Point_XYZ In v.getAllPoints()
                                            Dim iP As Integer = User.getMeshIJKOfLocation(pt.X, EMod.MeshProperties.x1fm, EMod.MeshProperties.imax, True)
                                            Dim jP As Integer = User.getMeshIJKOfLocation(pt.Y, EMod.MeshProperties.x2fm, EMod.MeshProperties.jmax, True)
                                            Dim kP As Integer = User.getMeshIJKOfLocation(pt.Z, EMod.MeshProperties.x3fm, EMod.MeshProperties.kmax, True)
                                            ' Every point of the voltage becomes its own point
                                            ' source with the same raw value and unit factors.
                                            Me.lstPointSources.Add(New inpPointSource(Utility.CStrInvariant(v.VoltageValue), CStr(iP), CStr(jP), CStr(kP), "2", "1", CStr(v.DataSW), CStr(EMod.VoltageUnit.ConversionMult), CStr(EMod.VoltageUnit.ConversionConst), v.Functs, v.Tables, v.Name))
                                        Next

                                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                        For Each sf As GlbSurface.Surface In v.getAllSurfaces()
                                            ' Surfaces on 3D blocks are boxes; on 2D blocks element groups.
                                            If sf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                                ' getSurfaceLocation fills the six locals, which
                                                ' every surface of this voltage reuses.
                                                sf.getSurfaceLocation(sf, X1, Y1, Z1, X2, Y2, Z2)
                                                Me.mdl.RoundAndChangeUnit(X1, Y1, Z1, X2, Y2, Z2, mdl.UnitChange)
                                                lstTempVolts.Add(New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), "1", "0", X1, X2, Y1, Y2, Z1, Z2, CStr(mdl.getInpSurfDir(sf.GetGlobalDirection())), "0", v.Functs, v.Tables, v.Name))
                                            Else
                                                Dim matchedElts As List(Of GlbSolid2D.Solid2dElt) = Me.solid2Dinfo.GetEltsOfSurface(sf)
                                                If matchedElts.Count = 0 Then
                                                    ' An empty element list only prints a warning and
                                                    ' adds no group.
                                                    User.PrintWarn("Voltage does not have any elements associated to it.")
                                                Else
                                                    eltGroups.Add(New EltGroup(matchedElts, EltGroup.EltGroupType.Misc))
                                                    ' The ID is read after the Add, so it is the 1-based
                                                    ' number of this voltage's group in the shared
                                                    ' eltGroups.
                                                    Dim eltGroupID As Integer = eltGroups.Count
                                                    lstTempVolts2D.Add(New inpTempVolt(value1, CStr(v.DataSW + 1), CStr(v.Tables.Count + v.Functs.Count), "1", "0", matchedElts,
                                                                                 CStr(mdl.getInpSurfDir(sf.GetGlobalDirection())),
                                                                                 "0", v.Functs, v.Tables, v.Name, eltGroupID))
                                                End If
                                            End If
                                        Next
                                End Select
                            End If
                        ElseIf v.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.Yes Then
                            'this would be a node with a link
                            Dim nd As New inpNode(Me.nextNodeID, v)
                            Me.lstNodes.Add(nd)
                            Me.nextNodeID += 1
                            ' The link uses the stored corners unrounded. A point voltage gives a
                            ' link whose box is X1..X2 as stored.
                            Dim lk As New inpLink(v, nd, v.X1, v.X2, v.Y1, v.Y2, v.Z1, v.Z2)
                            If v.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                                lk.Dir1 = Me.mdl.getInpPlnDir_Not_Curr_HFlux(v.Direction)
                            End If
                            ' Voltage links go only into lstELinks, never into lstTLinks.
                            Me.lstELinks.Add(lk)
                        Else
                            Select Case v.GeomType
                                ' Only Point and Region_2D are handled here. A Region_3D voltage
                                ' that needs a node gets none.
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                    For Each vPt As GlbGeom.Point_XYZ In v.getAllPoints()
                                        Dim nd As New inpNode(Me.nextNodeID, v)
                                        Me.lstNodes.Add(nd)
                                        Me.nextNodeID += 1
                                        ' A zero-size box at the point, one node per point, each
                                        ' numbered from the shared counter.
                                        Me.lstELinks.Add(New inpLink(v, nd, vPt.X, vPt.X, vPt.Y, vPt.Y, vPt.Z, vPt.Z))
                                    Next
                                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                    For Each vSf As GlbSurface.Surface In v.getAllSurfaces()
                                        Dim nd As New inpNode(Me.nextNodeID, v)
                                        Me.lstNodes.Add(nd)
                                        Me.nextNodeID += 1
                                        Dim lk As New inpLink(v, nd, vSf.X1, vSf.X2, vSf.Y1, vSf.Y2, vSf.Z1, vSf.Z2)
                                        ' Dir1 comes from the surface's own global direction.
                                        lk.Dir1 = mdl.getInpSurfDir(vSf.GetGlobalDirection())
                                        Me.lstELinks.Add(lk)
                                    Next
                            End Select
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Removes the currents that the conduction post-processor found on non-conducting regions,
        ''' and the voltages it lists, from the heat flux/current, temperature/voltage and point
        ''' source lists. Any exception is passed on to the caller.
        ''' </summary>
        Public Sub ExcludeBadCurrVolts()
            ' The bare Throw rethrows the caught exception with its original stack trace.
            Try
                'There is a problem with currents being in the input without a Voltage applied to them
                'there is not a problem with Voltages without a current applied to them
                If EMod.ModelVars.swElect Then
                    ' If the post-processing form or its current name list is Nothing, nothing is
                    ' removed.
                    If Not GlbFormDeclaration.frmCndPost Is Nothing AndAlso Not GlbFormDeclaration.frmCndPost.nonCondCurrs Is Nothing Then
                        ' Matches are collected first and removed after the loops, because
                        ' removing from a List(Of T) during its For Each raises
                        ' InvalidOperationException.
                        Dim removeCurrs As New List(Of inpHeatFlux_Current)
                        Dim removeVolts As New List(Of inpTempVolt)
                        Dim removePointsources As New List(Of inpPointSource)

                        ' Only the first match per name is removed. Point sources are searched
                        ' only when no electric current of that name was found.
                        For Each currName As String In GlbFormDeclaration.frmCndPost.nonCondCurrs
                            Dim fnd As Boolean = False
                            ' Only lstHeatFlux_Currents is searched; group records in
                            ' lstHeatFlux_Currents2D are left as they are.
                            For Each c As inpHeatFlux_Current In Me.lstHeatFlux_Currents
                                ' Only SwElect "1" records match, so a heat flux record with the
                                ' same name is kept.
                                If c.SwElect = "1" AndAlso c.Name = currName Then
                                    removeCurrs.Add(c)
                                    fnd = True
                                    Exit For
                                End If
                            Next
                            If Not fnd Then
                                ' The point source search runs only when no current record matched
                                ' this name, and it stops at the first current point source with
                                ' that name.
                                For Each pointsource As inpPointSource In Me.lstPointSources
                                    If pointsource.isCurrent AndAlso pointsource.Name = currName Then
                                        removePointsources.Add(pointsource)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        For Each c As inpHeatFlux_Current In removeCurrs
                            ' List.Remove deletes one occurrence per call. If a repeated name
                            ' added the same item twice, the second call finds nothing and returns
                            ' False.
                            Me.lstHeatFlux_Currents.Remove(c)
                        Next

                        For Each voltName As String In GlbFormDeclaration.frmCndPost.nonCondVolts
                            Dim fnd As Boolean = False
                            ' Only lstTempVolts is searched; lstTempVolts2D entries remain.
                            For Each v As inpTempVolt In Me.lstTempVolts
                                ' Only SWElect "1" entries match, so temperature records with the
                                ' same name stay.
                                If v.SWElect = "1" AndAlso v.Name = voltName Then
                                    removeVolts.Add(v)
                                    fnd = True
                                    Exit For
                                End If
                            Next
                            If Not fnd Then
                                ' Voltage point sources are found through isVoltage and collected
                                ' into the same removal list as the current point sources.
                                For Each pointsource As inpPointSource In Me.lstPointSources
                                    If pointsource.isVoltage AndAlso pointsource.Name = voltName Then
                                        removePointsources.Add(pointsource)
                                        Exit For
                                    End If
                                Next
                            End If
                        Next

                        For Each v As inpTempVolt In removeVolts
                            Me.lstTempVolts.Remove(v)
                        Next

                        For Each v As inpPointSource In removePointsources
                            ' Point sources for both currents and voltages are removed in this
                            ' final pass, after every name has been looked up.
                            Me.lstPointSources.Remove(v)
                        Next
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Module
