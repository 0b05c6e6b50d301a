' Converts model links, temperature boundary conditions and external wires into the input records
' (inpLink, inpNode, inpPointSource, inpTempVolt) that clsInput collects in its lists.
' addInpLinksToList builds side 1 of each link record from the link's region-1 geometry and keeps
' the record only when setLinkReg2Values also fills side 2. CreateInpTemperatures turns each
' included temperature either into direct point-source or region records, or into a new node plus
' a link from that node to the geometry. It does the same node-plus-link step for each included
' external wire. Both methods share eltGroups, where two-dimensional element lists are stored and
' referenced by their 1-based position, and nextNodeID, which numbers every node created here.
Option Explicit On
Imports System.Math

Imports ElectroFlo.GlbDefinition

Partial Module GlbModel


#Region " clsInput class "
    Public Partial Class clsInput

#Region " Add inp links to list "
        ''' <summary>
        ''' Adds zero or more inpLink records to lstILinks for one model link, one record per
        ''' geometry item of region 1. Coordinates go into X1L..Z1R and the element group into
        ''' eltGrp1. Each record is appended only when setLinkReg2Values returns True, so a link
        ''' whose region 2 cannot be resolved adds nothing. Items whose two-dimensional element list
        ''' is empty give a warning and are skipped.
        ''' </summary>
        Public Sub addInpLinksToList(ByVal lnk As GlbLink.Link,
                                     ByRef lstILinks As List(Of inpLink),
                                     ByVal lstInpNodes As List(Of GlbModel.clsInput.inpNode))
            Dim inpLnk As inpLink, surf As Surface
            Dim lstTEltIds As List(Of GlbSolid2D.Solid2dElt)
            Dim eltGrpID As Integer

            Dim blk As Block, i As Integer

            ' AppReg1 selects how region 1 is described: surfaces, a single XYZ point, a model
            ' node, blocks, block centers, the six faces of blocks, or surface centers.
            Select Case lnk.AppReg1
                Case LnkAR1Enum.Surface
                    For Each surf In lnk.Surfaces1
                        ' Each surface gets its own record. ID1 = 0 marks side 1 as geometry
                        ' rather than a model node.
                        inpLnk = New inpLink(lnk, Me)
                        inpLnk.coef_NonSI = lnk.ThermCoef
                        inpLnk.ID1 = 0
                        ' The owning block's direction2D decides between a coordinate box
                        ' (three-dimensional) and a list of solid 2D elements.
                        If surf.Block.direction2D = Direction2DEnum.ThreeD Then
                            inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                            ' In three dimensions Flg1 carries the face direction from
                            ' getInpSurfDir, and the surface corners fill the left (X1L..) and
                            ' right (X1R..) coordinates.
                            inpLnk.Flg1 = CMod.getInpSurfDir(surf.Direction)
                            inpLnk.X1L = surf.X1
                            inpLnk.Y1L = surf.Y1
                            inpLnk.Z1L = surf.Z1
                            inpLnk.X1R = surf.X2
                            inpLnk.Y1R = surf.Y2
                            inpLnk.Z1R = surf.Z2
                            ' Side 2 is filled from the same link and is looked up through
                            ' dicInpNodes and solid2Dinfo. A False result drops this record.
                            If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(inpLnk)
                            End If
                        Else
                            inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                            ' For two-dimensional surfaces Flg1 is fixed at 1. Side 1 is then
                            ' defined by an element group, not by coordinates.
                            inpLnk.Flg1 = 1
                            lstTEltIds = solid2Dinfo.GetEltsOfSurface(surf)
                            ' An empty element list means the surface has no mesh elements. The
                            ' warning is printed and no record is added for this surface.
                            If lstTEltIds.Count = 0 Then
                                User.PrintWarn("Link Region 1 does not have any elements " & _
                                                    "associated to it.")
                            Else
                                ' Storing the list and then reading Count gives a 1-based group
                                ' ID. For example, with 2 groups already stored, this Add makes
                                ' Count 3 and eltGrp1 = 3.
                                eltGroups.Add(lstTEltIds)
                                eltGrpID = eltGroups.Count
                                inpLnk.eltGrp1 = eltGrpID
                                If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(inpLnk)
                                End If
                            End If
                        End If
                    Next
                ' A single point link makes exactly one record. Only the left coordinates are
                ' used, and the right corner is zeroed.
                Case LnkAR1Enum.XYZ
                    inpLnk = New inpLink(lnk, Me)
                    inpLnk.coef_NonSI = lnk.ThermCoef
                    inpLnk.Type1 = inpLink.InpLinkTypeEnum.Point
                    inpLnk.ID1 = 0
                    inpLnk.Flg1 = 0
                    inpLnk.X1L = lnk.X1
                    inpLnk.Y1L = lnk.Y1
                    inpLnk.Z1L = lnk.Z1
                    inpLnk.X1R = 0
                    inpLnk.Y1R = 0
                    inpLnk.Z1R = 0
                    If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                        lstILinks.Add(inpLnk)
                    End If
                Case LnkAR1Enum.Node
                    inpLnk = New inpLink(lnk, Me)
                    inpLnk.coef_NonSI = lnk.ThermCoef
                    inpLnk.Type1 = inpLink.InpLinkTypeEnum.Node
                    ' ID1 is the 1-based position of the node in mdl.Nodes. For example, the third
                    ' node gives 3.
                    inpLnk.ID1 = mdl.Nodes.IndexOf(lnk.Node1) + 1
                    ' The matching input node is looked up by the model node's name, so
                    ' dicInpNodes must already hold every linked node.
                    inpLnk.iNode1 = dicInpNodes.Item(lnk.Node1.Name)
                    inpLnk.Flg1 = 0
                    inpLnk.X1L = 0
                    inpLnk.Y1L = 0
                    inpLnk.Z1L = 0
                    inpLnk.X1R = 0
                    inpLnk.Y1R = 0
                    inpLnk.Z1R = 0
                    If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                        lstILinks.Add(inpLnk)
                    End If
                ' Blocks follow the same three-dimensional/two-dimensional split as surfaces, but
                ' Flg1 stays 0 in both branches. The block's opposite corners form the box.
                Case LnkAR1Enum.Block
                    For Each blk In lnk.Blocks1
                        inpLnk = New inpLink(lnk, Me)
                        inpLnk.coef_NonSI = lnk.ThermCoef
                        inpLnk.ID1 = 0
                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                            inpLnk.Flg1 = 0
                            inpLnk.X1L = blk.X1
                            inpLnk.Y1L = blk.Y1
                            inpLnk.Z1L = blk.Z1
                            inpLnk.X1R = blk.X2
                            inpLnk.Y1R = blk.Y2
                            inpLnk.Z1R = blk.Z2
                            If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(inpLnk)
                            End If
                        Else
                            inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                            inpLnk.Flg1 = 0
                            lstTEltIds = solid2Dinfo.GetEltsOfBlock(blk)
                            If lstTEltIds.Count = 0 Then
                                User.PrintWarn("Link Region 1 does not have any elements " & _
                                                    "associated to it.")
                            Else
                                eltGroups.Add(lstTEltIds)
                                eltGrpID = eltGroups.Count
                                inpLnk.eltGrp1 = eltGrpID
                                If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(inpLnk)
                                End If
                            End If
                        End If
                    Next

                ' Block centers become Point records. In three dimensions the block supplies one
                ' location, and in two dimensions the elements at the block center form a group.
                Case LnkAR1Enum.BlockCenters
                    For Each blk In lnk.Blocks1
                        inpLnk = New inpLink(lnk, Me)
                        inpLnk.coef_NonSI = lnk.ThermCoef
                        inpLnk.ID1 = 0
                        inpLnk.Flg1 = 0
                        inpLnk.Type1 = inpLink.InpLinkTypeEnum.Point
                        If blk.direction2D = Direction2DEnum.ThreeD Then
                            ' The block writes its point location into the X1L, Y1L and Z1L
                            ' arguments, and the right corner stays zero.
                            blk.getBlockPointLocation(blk, inpLnk.X1L, inpLnk.Y1L, inpLnk.Z1L)
                            inpLnk.X1R = 0
                            inpLnk.Y1R = 0
                            inpLnk.Z1R = 0
                            If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(inpLnk)
                            End If
                        Else
                            lstTEltIds = solid2Dinfo.GetEltsOfBlockCenter(blk)
                            If lstTEltIds.Count = 0 Then
                                User.PrintWarn("Link Region 1 does not have any elements " & _
                                                    "associated to it.")
                            Else
                                eltGroups.Add(lstTEltIds)
                                eltGrpID = eltGroups.Count
                                inpLnk.eltGrp1 = eltGrpID
                                If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(inpLnk)
                                End If
                            End If
                        End If
                    Next
                Case LnkAR1Enum.BlockSurfaces
                    For Each blk In lnk.Blocks1
                        ' Every block contributes six records, one per face, read from the 1-based
                        ' BSurfaces_array.
                        For i = 1 To 6
                            surf = blk.BSurfaces_array(i)
                            inpLnk = New inpLink(lnk, Me)
                            inpLnk.coef_NonSI = lnk.ThermCoef
                            inpLnk.ID1 = 0
                            If blk.direction2D = Direction2DEnum.ThreeD Then
                                inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                                ' The face direction gives Flg1 here just as in the Surface case,
                                ' so each of the six faces keeps its own orientation.
                                inpLnk.Flg1 = mdl.getInpSurfDir(surf.Direction)
                                inpLnk.X1L = surf.X1
                                inpLnk.Y1L = surf.Y1
                                inpLnk.Z1L = surf.Z1
                                inpLnk.X1R = surf.X2
                                inpLnk.Y1R = surf.Y2
                                inpLnk.Z1R = surf.Z2
                                If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(inpLnk)
                                End If
                            Else
                                inpLnk.Type1 = inpLink.InpLinkTypeEnum.Region
                                inpLnk.Flg1 = 1
                                lstTEltIds = solid2Dinfo.GetEltsOfSurface(surf)
                                If lstTEltIds.Count = 0 Then
                                    User.PrintWarn("Link Region 1 does not have any elements " & _
                                                    "associated to it.")
                                Else
                                    eltGroups.Add(lstTEltIds)
                                    eltGrpID = eltGroups.Count
                                    inpLnk.eltGrp1 = eltGrpID
                                    If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                        lstILinks.Add(inpLnk)
                                    End If
                                End If
                            End If
                        Next
                    Next
                ' Surface centers give Point records. In three dimensions the surface supplies the
                ' location, and otherwise the elements at the surface center become a group.
                Case LnkAR1Enum.SurfaceCenters
                    For Each surf In lnk.Surfaces1
                        inpLnk = New inpLink(lnk, Me)
                        inpLnk.coef_NonSI = lnk.ThermCoef
                        inpLnk.Type1 = inpLink.InpLinkTypeEnum.Point
                        inpLnk.ID1 = 0
                        inpLnk.Flg1 = 0
                        If surf.Block.direction2D = Direction2DEnum.ThreeD Then
                            surf.getSurfacePointLocation(surf, inpLnk.X1L, inpLnk.Y1L, inpLnk.Z1L)
                            inpLnk.X1R = 0
                            inpLnk.Y1R = 0
                            inpLnk.Z1R = 0
                            If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                lstILinks.Add(inpLnk)
                            End If
                        Else
                            lstTEltIds = solid2Dinfo.GetEltsOfSurfaceCenter(surf)
                            If lstTEltIds.Count = 0 Then
                                User.PrintWarn("Link Region 1 does not have any elements " & _
                                                "associated to it.")
                            Else
                                eltGroups.Add(lstTEltIds)
                                eltGrpID = eltGroups.Count
                                inpLnk.eltGrp1 = eltGrpID
                                If inpLnk.setLinkReg2Values(lnk, dicInpNodes, solid2Dinfo) Then
                                    lstILinks.Add(inpLnk)
                                End If
                            End If
                        End If
                    Next
            End Select
        End Sub
#End Region

#Region " CreateInpTemperatures Sub (CC)"
        ''' <summary>
        ''' Builds input records for every included temperature boundary condition and external
        ''' wire. Records go into lstPointSources, lstTempVolts, lstTempVolts2D, lstNodes and
        ''' lstTLinks. Each node created here takes the current nextNodeID, which is then
        ''' incremented, so created node IDs are consecutive. Element lists for two-dimensional
        ''' surfaces are appended to eltGroups and referenced by their 1-based position.
        ''' </summary>
        Public Sub CreateInpTemperatures()
            Dim temp As BCTemp.Temperature
            Dim ptIDs As Integer
            Dim tVal As Single
            Dim tSVal As String, ptSource As inpPointSource, blkSurfBlk As BCwPtSurfBlk.PtSrfBlkTypeEnum

            Dim t1 As Double, t2 As Double, t3 As Double, t4 As Double, t5 As Double, t6 As Double

            Dim tvolt As inpTempVolt, tvolt2D As inpTempVolt

            Dim i1B As Integer, i2B As Integer, i3B As Integer

            Dim trefLink As inpLink
            Dim trefNode As inpNode

            Dim ipt As Integer, tPt As GlbGeom.Point_XYZ
            Dim iSurf As Integer, tSurf As Surface
            Dim ptEltIds As List(Of GlbSolid2D.Solid2dElt)
            Dim tSrfId As Integer

            Dim tptLnk As inpLink, tptNode As inpNode

            Dim lstPts As List(Of GlbGeom.Point_XYZ)
            Dim lstSrfs As List(Of Surface)

            For Each temp In mdl.BCTemperatures.Values
                ' Excluded temperatures produce no records and consume no node IDs.
                If temp.Include = False Then
                    Continue For
                End If

                tVal = temp.ad
                ' The value is converted to SI and then stored as a scientific string. For
                ' example, 300 becomes "3.00000000e+02".
                User.Convert_Value_To_SI(tVal, GlbUnit.EnumUnit.Temperature)
                tSVal = Format(tVal, "#.00000000e+00")

                ' The coordinate scratch values are reset for each temperature, so nothing from
                ' the previous iteration carries over.
                t1 = 0 : t2 = 0 : t3 = 0 : t4 = 0 : t5 = 0 : t6 = 0
                ptIDs = 0
                ' PlaneSW = 1 uses the single box or point held in the temperature's own X1..Z2
                ' fields. Other values expand the temperature into all of its points, surfaces or
                ' blocks.
                If temp.PlaneSW = 1 Then
                    ' When canUseNonLinkNodeInInput is True, the temperature is written directly
                    ' as a point source or region record. Otherwise a node with the temperature is
                    ' created and linked to the geometry.
                    If temp.canUseNonLinkNodeInInput Then
                        blkSurfBlk = temp.GeomType
                        Select Case blkSurfBlk
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' Each coordinate is mapped to a mesh index along its own axis,
                                ' using that axis's face positions (x1fm, x2fm, x3fm) and cell
                                ' count (imax, jmax, kmax).
                                i1B = User.getMeshIJKOfLocation( _
                                        temp.X1, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                i2B = User.getMeshIJKOfLocation( _
                                        temp.Y1, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                i3B = User.getMeshIJKOfLocation( _
                                            temp.Z1, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                ' The source carries the SI string, the mesh indices, the
                                ' temperature unit's conversion multiplier and constant, and the
                                ' functions and tables that describe the value.
                                ptSource = New inpPointSource(tSVal, i1B, i2B, i3B, 2, 0, temp.DataSW, _
                                    CMod.TemperatureUnit.ConversionMult, CMod.TemperatureUnit.ConversionConst, temp.Functs, temp.Tables, temp.Name)
                                lstPointSources.Add(ptSource)
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                t1 = temp.X1 : t2 = temp.Y1 : t3 = temp.Z1
                                t4 = temp.X2 : t5 = temp.Y2 : t6 = temp.Z2
                                ' Rounding and unit change act on the local copies t1..t6, so the
                                ' temperature's stored coordinates are left as they are.
                                mdl.RoundAndChangeUnit(t1, t2, t3, t4, t5, t6, mdl.UnitChange)
                                ' The box is passed as axis pairs (X1, X2, Y1, Y2, Z1, Z2). The
                                ' data switch is passed as DataSW + 1, and the count is the number
                                ' of functions plus tables.
                                tvolt = New inpTempVolt(tSVal, temp.DataSW + 1, temp.Functs.Count + temp.Tables.Count, _
                                                        0, 0, t1, t4, t2, t5, t3, t6, mdl.getInpPlnDir_Not_Curr_HFlux(temp.Direction), 1, temp.Functs, temp.Tables, temp.Name)
                                lstTempVolts.Add(tvolt)
                            ' A three-dimensional region creates no record on this path.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        End Select
                    Else
                        ' The node takes the current nextNodeID before the counter advances, which
                        ' keeps IDs unique across temperatures and wires.
                        trefNode = New inpNode(nextNodeID, temp)
                        lstNodes.Add(trefNode)
                        nextNodeID = nextNodeID + 1
                        ' The link uses the temperature's unrounded coordinates, ordered as axis
                        ' pairs, and ties the new node to that box.
                        trefLink = New inpLink(temp, trefNode, temp.X1, temp.X2, temp.Y1, temp.Y2, temp.Z1, temp.Z2)
                        ' Only two-dimensional regions get a plane direction in Flg1. Other
                        ' geometry keeps the value set by the constructor.
                        If temp.GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                            trefLink.Flg1 = mdl.getInpPlnDir_Not_Curr_HFlux(temp.Direction)
                        End If
                        lstTLinks.Add(trefLink)
                    End If
                Else
                    If temp.canUseNonLinkNodeInInput Then
                        blkSurfBlk = temp.GeomType
                        Select Case blkSurfBlk
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                'getting all cc points
                                lstPts = temp.getAllPoints()
                                For ipt = 0 To lstPts.Count - 1
                                    tPt = lstPts(ipt)
                                    i1B = User.getMeshIJKOfLocation( _
                                            tPt.X, CMod.MeshProperties.x1fm, CMod.MeshProperties.imax, True)
                                    i2B = User.getMeshIJKOfLocation( _
                                            tPt.Y, CMod.MeshProperties.x2fm, CMod.MeshProperties.jmax, True)
                                    i3B = User.getMeshIJKOfLocation( _
                                            tPt.Z, CMod.MeshProperties.x3fm, CMod.MeshProperties.kmax, True)
                                    ptSource = New inpPointSource(tSVal, i1B, i2B, i3B, 2, 0, temp.DataSW, _
                                        CMod.TemperatureUnit.ConversionMult, CMod.TemperatureUnit.ConversionConst, temp.Functs, temp.Tables, temp.Name)
                                    lstPointSources.Add(ptSource)
                                Next
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                lstSrfs = temp.getAllSurfaces()
                                For iSurf = 0 To lstSrfs.Count - 1
                                    tSurf = lstSrfs(iSurf)
                                    ' The direction2D of each surface's block decides the record
                                    ' kind, so one temperature can produce both box records and
                                    ' element-group records.
                                    Select Case tSurf.Block.direction2D
                                        Case Direction2DEnum.ThreeD
                                            t1 = tSurf.X1 : t2 = tSurf.Y1 : t3 = tSurf.Z1
                                            t4 = tSurf.X2 : t5 = tSurf.Y2 : t6 = tSurf.Z2
                                            ' As above, the rounded and unit-changed copies of the
                                            ' surface corners form the box, and the face direction
                                            ' comes from getInpSurfDir.
                                            mdl.RoundAndChangeUnit(t1, t2, t3, t4, t5, t6, mdl.UnitChange)
                                            tvolt = New inpTempVolt(tSVal, temp.DataSW + 1, temp.Functs.Count + temp.Tables.Count, _
                                                                    0, 0, t1, t4, t2, t5, t3, t6, CMod.getInpSurfDir(tSurf.Direction), 1, temp.Functs, temp.Tables, temp.Name)
                                            lstTempVolts.Add(tvolt)
                                        Case Else 'two dimensional geometry
                                            ptEltIds = solid2Dinfo.GetEltsOfSurface(tSurf)
                                            ' A surface without elements gives a warning, and no
                                            ' record is added for it.
                                            If ptEltIds.Count = 0 Then
                                                User.PrintWarn("Temperature does not have any elements " & _
                                                                    "associated to it.")
                                            Else
                                                ' The group ID is the new Count after Add. It is
                                                ' passed to the two-dimensional record together with
                                                ' the element list itself.
                                                eltGroups.Add(ptEltIds)
                                                tSrfId = eltGroups.Count
                                                tvolt2D = New inpTempVolt(tSVal, temp.DataSW + 1, _
                                                                          temp.Functs.Count + temp.Tables.Count, _
                                                                          0, 0, ptEltIds, CMod.getInpSurfDir(tSurf.Direction), 1, _
                                                                          temp.Functs, temp.Tables, temp.Name, tSrfId)
                                                lstTempVolts2D.Add(tvolt2D)
                                            End If
                                    End Select
                                Next
                            ' Three-dimensional regions are again skipped on the direct path.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                       End Select
                    Else
                        ' On the node-plus-link path each geometry item gets its own node and
                        ' link. For example, three surfaces add three nodes and three links, and
                        ' nextNodeID grows by 3.
                        Select Case temp.GeomType
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                lstPts = temp.getAllPoints()
                                For ipt = 0 To lstPts.Count - 1
                                    tPt = lstPts(ipt)
                                    tptNode = New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tptNode)
                                    nextNodeID = nextNodeID + 1
                                    ' A point is passed as a zero-size box whose two corners are
                                    ' the same point.
                                    tptLnk = New inpLink(temp, tptNode, tPt.X, tPt.X, tPt.Y, tPt.Y, tPt.Z, tPt.Z)
                                    lstTLinks.Add(tptLnk)
                                Next
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                lstSrfs = temp.getAllSurfaces()
                                For iSurf = 0 To lstSrfs.Count - 1
                                    tSurf = lstSrfs(iSurf)
                                    tptNode = New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tptNode)
                                    nextNodeID = nextNodeID + 1
                                    tptLnk = New inpLink(temp, tptNode, tSurf.X1, tSurf.X2, tSurf.Y1, tSurf.Y2, tSurf.Z1, tSurf.Z2)
                                    ' Surface links carry the face direction in Flg1 so that the
                                    ' linked face is oriented.
                                    tptLnk.Flg1 = CMod.getInpSurfDir(tSurf.Direction)
                                    lstTLinks.Add(tptLnk)
                                Next
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                                ' Each block becomes a link to its full box, without any direction
                                ' flag.
                                Dim lstBlks As List(Of Block) = temp.getAllBlocks()
                                For Each blk As Block In lstBlks
                                    Dim tNode As New inpNode(nextNodeID, temp)
                                    lstNodes.Add(tNode)
                                    nextNodeID = nextNodeID + 1
                                    Dim tLnk As New inpLink(temp, tNode, blk.X1, blk.X2, _
                                        blk.Y1, blk.Y2, blk.Z1, blk.Z2)
                                    lstTLinks.Add(tLnk)
                                Next
                            ' Other geometry types add nothing.
                            Case Else
                        End Select
                    End If
                End If
            Next

            ' External wires always take the node-plus-link path. Each node is named "ExW-"
            ' followed by the wire name.
            For Each wire As BCExternalWire.ExternalWire In mdl.BCExternalWires.Values
                If Not wire.Include Then
                    Continue For
                End If

                Dim lnkTemp As Single
                Dim nodeTemp As Single

                ' CreateBC supplies the node value and the link value used below.
                wire.CreateBC(nodeTemp, lnkTemp)

                ' The string is taken before the node value is converted from SI, so it holds the
                ' value as CreateBC returned it.
                tSVal = Format(nodeTemp, "#.00000000e+00")
                User.Convert_Value_From_SI(nodeTemp, GlbUnit.EnumUnit.Temperature)

                t1 = 0 : t2 = 0 : t3 = 0 : t4 = 0 : t5 = 0 : t6 = 0
                ptIDs = 0

                ' PlaneSW = 1 uses the wire's own box. Otherwise the wire is expanded into its
                ' points, surfaces or blocks, as for temperatures.
                If wire.PlaneSW = 1 Then
                    Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                    lstNodes.Add(tNode)
                    nextNodeID = nextNodeID + 1
                    Dim tLnk As New inpLink(wire, lnkTemp, tNode, wire.X1, wire.X2, _
                                            wire.Y1, wire.Y2, wire.Z1, wire.Z2)
                    ' As for temperatures, only a two-dimensional region sets the plane direction
                    ' in Flg1.
                    If wire.GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                        tLnk.Flg1 = mdl.getInpPlnDir_Not_Curr_HFlux(wire.Direction)
                    End If
                    lstTLinks.Add(tLnk)
                Else
                    Select Case wire.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            'getting all cc points
                            Dim lstWPts As List(Of GlbGeom.Point_XYZ) = wire.getAllPoints()
                            For Each wPt As GlbGeom.Point_XYZ In lstWPts
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                ' Each wire point becomes a zero-size box, and every link carries
                                ' the same link value lnkTemp.
                                Dim tLnk As New inpLink(wire, lnkTemp, tNode, wPt.X, wPt.X, _
                                    wPt.Y, wPt.Y, wPt.Z, wPt.Z)
                                lstTLinks.Add(tLnk)
                            Next
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            Dim lstWSrfs As List(Of Surface) = wire.getAllSurfaces()
                            For Each wSrf As Surface In lstWSrfs
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                Dim tLnk As New inpLink(wire, lnkTemp, tNode, wSrf.X1, wSrf.X2, _
                                                        wSrf.Y1, wSrf.Y2, wSrf.Z1, wSrf.Z2)
                                ' Each wire surface link is oriented by its face direction.
                                tLnk.Flg1 = CMod.getInpSurfDir(wSrf.Direction)
                                lstTLinks.Add(tLnk)
                            Next
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            Dim lstWBlks As List(Of Block) = wire.getAllBlocks()
                            For Each wBlk As Block In lstWBlks
                                Dim tNode As New inpNode(nextNodeID, nodeTemp, "ExW-" & wire.Name)
                                lstNodes.Add(tNode)
                                nextNodeID = nextNodeID + 1
                                Dim tLnk As New inpLink(wire, lnkTemp, tNode, wBlk.X1, wBlk.X2, _
                                    wBlk.Y1, wBlk.Y2, wBlk.Z1, wBlk.Z2)
                                lstTLinks.Add(tLnk)
                            Next
                        ' Wires of any other geometry type add nothing.
                        Case Else
                    End Select
                End If
            Next

        End Sub
#End Region

    End Class
#End Region


End Module
