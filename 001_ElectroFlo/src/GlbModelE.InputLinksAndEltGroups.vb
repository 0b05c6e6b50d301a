' Filters the model's electrical and thermal input links and renumbers the nodes they join.
' SetLinksInActiveRegions marks the electrical links whose active conductor region has boundary
' conditions and whose two ends lie on conductors. It drops the unmarked ones, then drops any
' thermal or electrical link with an end touching fluid; both checks read the material and
' conductor grids through key-point indices. AddNodesToLists then flags the nodes still reached by
' the surviving links, builds the thermal and electrical node lists, and rewrites node end IDs as
' 1-based positions in those lists, so it relies on the filtering having run first. inpLink holds
' one link's two ends, each a node, a point or a box region, plus its coefficients; its
' constructors build it from a model link or from a temperature, voltage or external-wire boundary
' condition, with the node as the second end.
Partial Module GlbModelE

#Region "inpLink"

    Partial Class clsInputE

        ''' <summary>
        ''' Returns False as soon as either end of the link touches a cell whose material is fluid,
        ''' and True otherwise. A point end checks the one cell its coordinates map to, and a region
        ''' end checks every cell of its box. Ends of any other type, such as nodes, are not
        ''' checked, so a link between two nodes always passes.
        ''' </summary>
        Public Function AreBothEndsOfTheLinkNonFluid(ByVal ilnk As inpLink) As Boolean

            Select Case ilnk.Type1
                Case inpLink.InpLinkTypeEnum.Point
                    ' Each coordinate is mapped through getLowerKeyPtIndexOfLocation on that
                    ' axis's key points, and the three indices pick one cell of MatGrid.
                    Dim idX As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)
                    Dim idY As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)
                    Dim idZ As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)

                    If MaterialE.isMaterialFluid(MatGrid(idX, idY, idZ)) Then Return False

                Case inpLink.InpLinkTypeEnum.Region

                    ' Both corners of the box are turned into key-point indices the same way,
                    ' giving the cell range scanned below.
                    Dim idX1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)
                    Dim idY1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)
                    Dim idZ1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)

                    Dim idX2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X2, EMod.MeshProperties.KeyPntsX)
                    Dim idY2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y2, EMod.MeshProperties.KeyPntsY)
                    Dim idZ2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z2, EMod.MeshProperties.KeyPntsZ)

                    ' A face is flat in the axis its direction Dir1 names (1 to 3 for X to Z,
                    ' negative when it looks down that axis), and it checks the layer of cells on
                    ' its solid side: below its key when it looks up the axis, above it when it
                    ' looks down.
                    If idX1 = idX2 AndAlso Math.Abs(ilnk.Dir1) = 1 Then idX1 = Math.Max(EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idX2 = idX1 + 1
                    ' Worked for Y with key points 0, 1, 2, 3 and a face at 2: the closest key has
                    ' index 2, so Dir1 = 2 gives the range 1 to 1 (the cell below the face) and
                    ' Dir1 = -2 gives cell 2 (above it). Without this step idY1 = idY2 would make
                    ' the loop below run zero times, and the face would check nothing. Math.Max
                    ' keeps index 0 for a face on the first key that looks up the axis.
                    If idY1 = idY2 AndAlso Math.Abs(ilnk.Dir1) = 2 Then idY1 = Math.Max(EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idY2 = idY1 + 1
                    ' Only the axis named by Dir1 is adjusted; a flat box whose Dir1 is 0 or names
                    ' another axis keeps an empty range and passes.
                    If idZ1 = idZ2 AndAlso Math.Abs(ilnk.Dir1) = 3 Then idZ1 = Math.Max(EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idZ2 = idZ1 + 1

                    ' Set by any fluid cell; the scan does not stop early, so every cell of the
                    ' box is visited.
                    Dim hasFluidBeginning As Boolean = False
                    ' Cells run from the lower key point of the first corner to one before that of
                    ' the second.
                    For i As Int32 = idX1 To idX2 - 1
                        For j As Int32 = idY1 To idY2 - 1
                            For k As Int32 = idZ1 To idZ2 - 1
                                If MaterialE.isMaterialFluid(MatGrid(i, j, k)) Then hasFluidBeginning = True
                            Next
                        Next
                    Next
                    If hasFluidBeginning Then Return False
            End Select

            ' The second end is checked the same way with the pt2 coordinates, but without the
            ' face adjustment, so a flat box at this end gives an empty range and passes.
            Select Case ilnk.Type2
                Case inpLink.InpLinkTypeEnum.Point
                    Dim idX As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X1, EMod.MeshProperties.KeyPntsX)
                    Dim idY As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y1, EMod.MeshProperties.KeyPntsY)
                    Dim idZ As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z1, EMod.MeshProperties.KeyPntsZ)

                    If MaterialE.isMaterialFluid(MatGrid(idX, idY, idZ)) Then Return False

                Case inpLink.InpLinkTypeEnum.Region

                    Dim idX1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X1, EMod.MeshProperties.KeyPntsX)
                    Dim idY1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y1, EMod.MeshProperties.KeyPntsY)
                    Dim idZ1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z1, EMod.MeshProperties.KeyPntsZ)

                    Dim idX2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X2, EMod.MeshProperties.KeyPntsX)
                    Dim idY2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y2, EMod.MeshProperties.KeyPntsY)
                    Dim idZ2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z2, EMod.MeshProperties.KeyPntsZ)

                    Dim hasFluidEnd As Boolean = False
                    ' If a pair of corners shares a key index, idX2 - 1 is below idX1 and this
                    ' loop runs zero times.
                    For i As Int32 = idX1 To idX2 - 1
                        For j As Int32 = idY1 To idY2 - 1
                            For k As Int32 = idZ1 To idZ2 - 1
                                If MaterialE.isMaterialFluid(MatGrid(i, j, k)) Then hasFluidEnd = True
                            Next
                        Next
                    Next
                    If hasFluidEnd Then Return False
            End Select
            ' Reached only when no checked end touched fluid.
            Return True

        End Function

        ''' <summary>
        ''' Returns True only when both ends sit on electrical conductors. An end given by an
        ''' element group is decided by the cndGrp of its elements, and an end given by coordinates
        ''' is decided by CondGrid, where 0 marks a cell with no conductor. Node ends and other
        ''' types pass unchecked.
        ''' </summary>
        Public Function AreBothEndsOfTheLinkConductors(ByVal ilnk As inpLink) As Boolean

            Select Case ilnk.Type1
                Case inpLink.InpLinkTypeEnum.Point
                    ' eltGrp1 is a 1-based group number, so group n is read at index n - 1; 0
                    ' means the end has no group and is located by its coordinates.
                    If ilnk.eltGrp1 <> 0 Then
                        Dim eltGrp As EltGroup = EMod.inpInfo.eltGroups(ilnk.eltGrp1 - 1)
                        Dim hasCndBeginning As Boolean = False
                        ' For a point end one conducting element is enough: the scan stops at the
                        ' first element with a nonzero cndGrp. An empty group finds none and
                        ' fails.
                        For Each elt In eltGrp.elts
                            If elt.cndGrp <> 0 Then
                                hasCndBeginning = True
                                Exit For
                            End If
                        Next
                        If Not hasCndBeginning Then Return False
                    Else
                        Dim idX As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)
                        Dim idY As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)
                        Dim idZ As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)

                        ' CondGrid is indexed by the same key-point indices as MatGrid.
                        If frmCndPost.CondGrid(idX, idY, idZ) = 0 Then Return False
                    End If
                Case inpLink.InpLinkTypeEnum.Region
                    ' Region ends are stricter than point ends: a single non-conducting element or
                    ' cell fails the end.
                    Dim hasNonCndBeginning As Boolean = False

                    If ilnk.eltGrp1 <> 0 Then
                        Dim eltGrp As EltGroup = EMod.inpInfo.eltGroups(ilnk.eltGrp1 - 1)
                        ' Every element must have a nonzero cndGrp; an empty group has nothing to
                        ' fail and so passes.
                        For Each elt In eltGrp.elts
                            If elt.cndGrp = 0 Then hasNonCndBeginning = True
                        Next
                    Else
                        Dim idX1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)
                        Dim idY1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)
                        Dim idZ1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)

                        Dim idX2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1X2, EMod.MeshProperties.KeyPntsX)
                        Dim idY2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Y2, EMod.MeshProperties.KeyPntsY)
                        Dim idZ2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt1Z2, EMod.MeshProperties.KeyPntsZ)

                        ' As in the fluid check, a face checks the cells on its solid side.
                        If idX1 = idX2 AndAlso Math.Abs(ilnk.Dir1) = 1 Then idX1 = Math.Max(EMod.MeshProperties.KeyPntsX.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1X1, EMod.MeshProperties.KeyPntsX)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idX2 = idX1 + 1
                        If idY1 = idY2 AndAlso Math.Abs(ilnk.Dir1) = 2 Then idY1 = Math.Max(EMod.MeshProperties.KeyPntsY.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1Y1, EMod.MeshProperties.KeyPntsY)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idY2 = idY1 + 1
                        If idZ1 = idZ2 AndAlso Math.Abs(ilnk.Dir1) = 3 Then idZ1 = Math.Max(EMod.MeshProperties.KeyPntsZ.IndexOf(User.getClosestKeyPtOfLocation(ilnk.pt1Z1, EMod.MeshProperties.KeyPntsZ)) - If(ilnk.Dir1 > 0, 1, 0), 0) : idZ2 = idZ1 + 1
                        ' A box whose corners share a key index on some axis, other than the face
                        ' case adjusted above, checks no cells and passes.
                        For i As Int32 = idX1 To idX2 - 1
                            For j As Int32 = idY1 To idY2 - 1
                                For k As Int32 = idZ1 To idZ2 - 1
                                    If frmCndPost.CondGrid(i, j, k) = 0 Then hasNonCndBeginning = True
                                Next
                            Next
                        Next
                    End If
                    If hasNonCndBeginning Then Return False
            End Select

            ' End 2 follows the same rules using eltGrp2 and the pt2 coordinates, without the face
            ' adjustment for flat regions.
            Select Case ilnk.Type2
                Case inpLink.InpLinkTypeEnum.Point
                    If ilnk.eltGrp2 <> 0 Then
                        Dim eltGrp As EltGroup = EMod.inpInfo.eltGroups(ilnk.eltGrp2 - 1)
                        Dim hasCndEnd As Boolean = False
                        For Each elt In eltGrp.elts
                            If elt.cndGrp <> 0 Then
                                hasCndEnd = True
                                Exit For
                            End If
                        Next
                        If Not hasCndEnd Then Return False
                    Else
                        Dim idX As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X1, EMod.MeshProperties.KeyPntsX)
                        Dim idY As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y1, EMod.MeshProperties.KeyPntsY)
                        Dim idZ As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z1, EMod.MeshProperties.KeyPntsZ)

                        If frmCndPost.CondGrid(idX, idY, idZ) = 0 Then Return False
                    End If
                Case inpLink.InpLinkTypeEnum.Region
                    Dim hasNonCndEnd As Boolean = False

                    If ilnk.eltGrp2 <> 0 Then
                        Dim eltGrp As EltGroup = EMod.inpInfo.eltGroups(ilnk.eltGrp2 - 1)
                        For Each elt In eltGrp.elts
                            If elt.cndGrp = 0 Then hasNonCndEnd = True
                        Next
                    Else
                        Dim idX1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X1, EMod.MeshProperties.KeyPntsX)
                        Dim idY1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y1, EMod.MeshProperties.KeyPntsY)
                        Dim idZ1 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z1, EMod.MeshProperties.KeyPntsZ)

                        Dim idX2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2X2, EMod.MeshProperties.KeyPntsX)
                        Dim idY2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Y2, EMod.MeshProperties.KeyPntsY)
                        Dim idZ2 As Int32 = User.getLowerKeyPtIndexOfLocation(ilnk.pt2Z2, EMod.MeshProperties.KeyPntsZ)

                        For i As Int32 = idX1 To idX2 - 1
                            For j As Int32 = idY1 To idY2 - 1
                                For k As Int32 = idZ1 To idZ2 - 1
                                    If frmCndPost.CondGrid(i, j, k) = 0 Then hasNonCndEnd = True
                                Next
                            Next
                        Next
                    End If
                    If hasNonCndEnd Then Return False
            End Select
            Return True

        End Function

        ''' <summary>
        ''' Decides which links survive into the calculation. With electrical analysis on, an
        ''' electrical link is marked used when its conductor region maps through GrpAssocs to a
        ''' region with boundary conditions and both its ends are conductors; links already marked
        ''' stay marked. Every unmarked electrical link is then dropped with one warning, and
        ''' afterwards any thermal or electrical link with a fluid end is dropped with a second
        ''' warning. AddNodesToLists reads the flags and lists left here.
        ''' </summary>
        Public Sub SetLinksInActiveRegions()


            If EMod.ModelVars.swElect Then
                'assign the ActiveRegions to ELinks
                Dim lstRegCondWbc As List(Of Int32) = frmCndPost.getCondRegionsWithBCs
                For Each lnk In lstELinks
                    ' Links built from boundary conditions carry no model link; they are skipped
                    ' here and keep the ElectricalUsed their constructor gave them, which is True
                    ' for voltage links.
                    If lnk.lnk Is Nothing Then Continue For

                    'it is possible that the region has been deactivated
                    If Not frmCndPost.lnkCondReg.ContainsKey(lnk.lnk.Name) Then Continue For

                    ' lnkCondReg gives the link's conductor region by link name, and GrpAssocs
                    ' maps that region to the one looked up in the list.
                    Dim actRegion As Int32 = frmCndPost.GrpAssocs(frmCndPost.lnkCondReg(lnk.lnk.Name))
                    If lstRegCondWbc.Contains(actRegion) = True Then
                        If AreBothEndsOfTheLinkConductors(lnk) Then
                            lnk.ElectricalUsed = True
                        End If
                    End If
                Next
            End If

            'remove ELinks not associated to any conductor
            Dim strDel As String = ""
            ' Links are gathered first and removed afterwards, since removing from lstELinks
            ' inside its own For Each would break the enumeration.
            Dim lstELinksDel As New List(Of inpLink)
            For Each ilnk In lstELinks
                ' When swElect is off nothing was marked above, so only links marked by their
                ' constructors survive this step.
                If ilnk.ElectricalUsed = False Then
                    lstELinksDel.Add(ilnk)
                End If
            Next
            For Each ilnk In lstELinksDel
                lstELinks.Remove(ilnk)
                ' Names are joined with a trailing ", ", and the warning prints only when at least
                ' one name was collected.
                strDel += ilnk.Name & ", "
            Next
            If strDel <> "" Then
                User.PrintWarn("The following links are not associated to electrical conductors have been ignored as electrical links: " & strDel, MsgBoxStyle.Exclamation)
            End If

            'remove links associated to fluid
            Dim strDelT As String = ""
            ' Walking from the last index down means a removal shifts only items already visited,
            ' so no link is skipped.
            For i As Int32 = lstTLinks.Count - 1 To 0 Step -1
                Dim ilnk As inpLink = lstTLinks(i)
                If AreBothEndsOfTheLinkNonFluid(ilnk) = False Then
                    strDelT += ilnk.Name & ", "
                    lstTLinks.Remove(ilnk)
                End If
            Next
            ' Electrical links that passed the conductor check can still be dropped here if an end
            ' touches fluid; thermal and electrical names share one warning.
            For i As Int32 = lstELinks.Count - 1 To 0 Step -1
                Dim ilnk As inpLink = lstELinks(i)
                If AreBothEndsOfTheLinkNonFluid(ilnk) = False Then
                    strDelT += ilnk.Name & ", "
                    lstELinks.Remove(ilnk)
                End If
            Next
            If strDelT <> "" Then
                User.PrintWarn("The following links are associated to fluid and have been ignored: " & strDelT, MsgBoxStyle.Exclamation)
            End If


        End Sub

        ''' <summary>
        ''' Builds the thermal and electrical node lists and renumbers link ends against them. It
        ''' first flags each node that a used electrical link or any thermal link names as an end,
        ''' then appends the flagged nodes in lstNodes order, so list positions follow that order.
        ''' It relies on SetLinksInActiveRegions having run, because the flags read ElectricalUsed
        ''' and only the links still left in the lists.
        ''' </summary>
        Public Sub AddNodesToLists()

            'assign nodes to T or E lists and indices
            For Each nd In lstNodes
                ' Nodes with no model node are not flagged and so never enter either list.
                If nd.nd Is Nothing = False Then
                    ' Link ID1 and ID2 are compared against ndID, the node's 1-based position in
                    ' EMod.Nodes.
                    Dim ndID As Int32 = EMod.Nodes.IndexOf(nd.nd) + 1
                    'eliminate nodes which are not associated to ELinks or TLinks
                    'determine whether a node is associated to a link used in calculations
                    For Each lnk In lstELinks
                        If lnk.ElectricalUsed = True Then
                            ' Either end matching is enough; a node reached by several links is
                            ' simply flagged again.
                            If lnk.ID1 = ndID OrElse lnk.ID2 = ndID Then
                                nd.blnElectricalUsed = True
                            End If
                        End If
                    Next
                    For Each lnk In lstTLinks
                        If lnk.ID1 = ndID OrElse lnk.ID2 = ndID Then
                            nd.blnThermalUsed = True
                        End If
                    Next
                End If
            Next

            ' Worked example: lstNodes A, B, C with A thermal only, B both and C electrical only
            ' gives lstTNodes A, B and lstENodes B, C, with B.ID_Thermal = 2 and C.ID_Thermal = 0.
            For Each nd In lstNodes
                'electrical node
                If nd.blnThermalUsed = True Then
                    lstTNodes.Add(nd)
                End If
                If nd.blnElectricalUsed = True Then
                    If nd.blnThermalUsed = True Then
                        ' The thermal add just above runs first, so IndexOf finds the node and
                        ' ID_Thermal is its 1-based thermal position; 0 marks an electrical node
                        ' with no thermal counterpart.
                        nd.ID_Thermal = lstTNodes.IndexOf(nd) + 1
                    Else
                        nd.ID_Thermal = 0
                    End If
                    lstENodes.Add(nd)
                End If
            Next


            ' Node ends are rewritten from EMod.Nodes positions to 1-based positions in lstENodes;
            ' a node absent from the list gives IndexOf -1 and so ID 0. Point and region ends keep
            ' their IDs.
            For Each lnk In lstELinks
                If lnk.ElectricalUsed = True Then
                    If lnk.Type1 = inpLink.InpLinkTypeEnum.Node Then lnk.ID1 = lstENodes.IndexOf(lnk.iNode1) + 1
                    If lnk.Type2 = inpLink.InpLinkTypeEnum.Node Then lnk.ID2 = lstENodes.IndexOf(lnk.iNode2) + 1
                End If
            Next

            ' Thermal node ends are renumbered against lstTNodes the same way, without any
            ' ElectricalUsed check.
            For Each lnk In lstTLinks
                If lnk.Type1 = inpLink.InpLinkTypeEnum.Node Then lnk.ID1 = lstTNodes.IndexOf(lnk.iNode1) + 1
                If lnk.Type2 = inpLink.InpLinkTypeEnum.Node Then lnk.ID2 = lstTNodes.IndexOf(lnk.iNode2) + 1
            Next

        End Sub

        ''' <summary>
        ''' Groups 2D solid elements under one purpose tag; links refer to a group by its 1-based
        ''' position in EMod.inpInfo.eltGroups.
        ''' </summary>
        Public Class EltGroup

            ''' <summary>
            ''' Read by AreBothEndsOfTheLinkConductors, which tests each element's cndGrp.
            ''' </summary>
            Public elts As List(Of GlbSolid2D.Solid2dElt)
            Public Enum EltGroupType
                Misc
                ThermalLink
                ElecLink
                ThermElecLink
            End Enum
            Public type As EltGroupType

            Sub New(ByVal elts_ As List(Of GlbSolid2D.Solid2dElt), ByVal type_ As EltGroupType)
                Me.elts = elts_
                Me.type = type_
            End Sub

        End Class

        Partial Public Class inpLink

            ''' <summary>
            ''' Shown in the removal warnings; constructors built from boundary conditions prefix it
            ''' with "Temp-", "Volt-" or "ExW-".
            ''' </summary>
            Public Name As String
            'obsolete copy to a lnk---------------------------------------------
            Public coef_NonSI As Single
            Public elecRes_NonSI As Single

            ''' <summary>
            ''' Node, Point or Region as handled in this code; a node end uses iNode1 and ID1, the
            ''' others the pt1 corners.
            ''' </summary>
            Public Type1 As InpLinkTypeEnum
            Public iNode1 As inpNode
            ''' <summary>
            ''' For a node end, a 1-based node number that AddNodesToLists rewrites to a position in
            ''' the thermal or electrical node list.
            ''' </summary>
            Public ID1 As Int32
            ''' <summary>
            ''' Its sign and axis (1 to 3 for X to Z) tell the fluid and conductor checks which side
            ''' of a flat region to test.
            ''' </summary>
            Public Dir1 As Int32 'Only possible to specify via the old inpLinkMatC or when submeshing link gives importance to the original link interface
            ''' <summary>
            ''' First corner of end 1; a point end uses only these three.
            ''' </summary>
            Public pt1X1 As Double
            Public pt1Y1 As Double
            Public pt1Z1 As Double
            ''' <summary>
            ''' Second corner of end 1, used only by region ends.
            ''' </summary>
            Public pt1X2 As Double
            Public pt1Y2 As Double
            Public pt1Z2 As Double

            Public Type2 As InpLinkTypeEnum
            Public iNode2 As inpNode
            Public ID2 As Int32
            Public Dir2 As Int32 'Only possible to specify via the old inpLinkMatC or when submeshing link gives importance to the original link interface
            Public pt2X1 As Double
            Public pt2Y1 As Double
            Public pt2Z1 As Double
            Public pt2X2 As Double
            Public pt2Y2 As Double
            Public pt2Z2 As Double

            ''' <summary>
            ''' The model link this input came from; Nothing for links built from boundary
            ''' conditions.
            ''' </summary>
            Public lnk As Link

            ''' <summary>
            ''' Set by SetLinksInActiveRegions or by the voltage constructor; unmarked electrical
            ''' links are removed there.
            ''' </summary>
            Public ElectricalUsed As Boolean

            ''' <summary>
            ''' 1 means the coefficient varies and CoefFuncts and CoefTables hold its data in place
            ''' of coef_NonSI.
            ''' </summary>
            Public CoefDataSW As Byte
            Public CoefFuncts As New List(Of VarFunct)
            Public CoefTables As New List(Of VarTable)
            ''' <summary>
            ''' The same switch for the electrical resistance, with EResFuncts and EResTables.
            ''' </summary>
            Public EResDataSW As Byte
            Public EResFuncts As New List(Of VarFunct)
            Public EResTables As New List(Of VarTable)
            ''' <summary>
            ''' 1-based position of the link's material in lstInpMaterials, or 0 when it is absent.
            ''' </summary>
            Public MID As Int32
            Public Length_SI As Double
            Public Area_SI As Double

            ''' <summary>
            ''' Read as a 1-based index into EMod.inpInfo.eltGroups; 0 sends the conductor check to
            ''' CondGrid instead.
            ''' </summary>
            Public eltGrp1 As Int32 'group number for a region (element face), 0 for fluent elt groups
            Public eltGrp2 As Int32 'group number for a region (element face), 0 for fluent elt groups

            Dim _thermal As Boolean
            Dim _electrical As Boolean

            Public vCndGrp As Int32

            'constructors
            Public Sub New(ByVal lnk As Link, ByVal inp As clsInputE)
                ' Builds from a model link: data switch 0 takes material, length and area, and any
                ' other switch takes the electrical and thermal variable data; the end fields are
                ' not set here.
                Me.lnk = lnk

                If lnk.DataConnTypeSW = 0 Then
                    ' IndexOf gives -1 for a material not in the list, so MID becomes 0.
                    MID = inp.lstInpMaterials.IndexOf(lnk.Mat) + 1
                    Length_SI = lnk.Length_Opt * EMod.UnitChange
                    ' Area has two length dimensions, so UnitChange is applied twice; with
                    ' UnitChange 0.001 an area of 200 becomes 0.0002.
                    Area_SI = lnk.Cross_Sect_Area * EMod.UnitChange * EMod.UnitChange
                Else
                    'assign info for electrical analysis
                    If lnk.Electrical Then
                        ' The resistance is copied as given, with no unit conversion.
                        elecRes_NonSI = lnk.ElecResist
                        If lnk.VariableElec Then
                            EResDataSW = 1
                            ' The lists are assigned by reference, so this link shares them with
                            ' the model link.
                            EResFuncts = lnk.ElecFuncts
                            EResTables = lnk.ElecTables
                        End If
                    End If


                    'assign free convection factor data
                    If lnk.VariableTherm Then
                        CoefDataSW = 1
                        CoefFuncts = lnk.ThermFuncts
                        CoefTables = lnk.ThermTables
                    End If
                End If

                Name = lnk.Name
            End Sub

            ''' <summary>
            ''' Builds a link for a boundary condition on a shape: end 2 is the given node, end 1 is
            ''' the point or box. The parameters come as X1, X2, Y1, Y2, Z1, Z2, not corner by
            ''' corner.
            ''' </summary>
            Public Sub New(ByVal bcwp As BCwPtSurfBlk, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Me.Type2 = InpLinkTypeEnum.Node
                ' The node's ID_Thermal at the time the link is built.
                Me.ID2 = ind.ID_Thermal
                Me.iNode2 = ind

                'fill link information with BCwPtSurfBlk information
                Select Case bcwp.GeomType
                    ' A point keeps only the first corner; region kinds of any dimension keep both
                    ' corners, so a 1D or 2D region is a box flat in two or one axes.
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        Me.Type1 = InpLinkTypeEnum.Point
                        pt1X1 = X1
                        pt1Y1 = Y1
                        pt1Z1 = Z1
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_1D, BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D, BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        Me.Type1 = InpLinkTypeEnum.Region
                        pt1X1 = X1
                        pt1Y1 = Y1
                        pt1Z1 = Z1
                        pt1X2 = X2
                        pt1Y2 = Y2
                        pt1Z2 = Z2
                End Select
                Me._thermal = True
            End Sub

            Public Sub New(ByVal temp As Temperature, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                ' Delegates to the shape constructor through the base type, then fills in the
                ' coefficient.
                Me.New(CType(temp, BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)
                Me._thermal = True

                If temp.CondSW = 1 Then 'temperature boundary condition
                    'conduction coefficient
                    If temp.ThermCoef.DataSW = 0 Then
                        ' CondSW 1 takes the coefficient from ThermCoef, as a constant when DataSW
                        ' is 0 and as variable data otherwise.
                        coef_NonSI = temp.ThermCoef.Value
                    Else
                        CoefDataSW = 1
                        CoefFuncts = temp.ThermCoef.Functs
                        CoefTables = temp.ThermCoef.Tables
                    End If
                Else 'link model
                    ' Otherwise the link gets a very large coefficient, 1e10 in SI, so it adds
                    ' almost no thermal resistance. It is converted per area (convection) for a 2D
                    ' region, which spreads over a face, and as a total conductance for the other
                    ' shapes.
                    coef_NonSI = 1.0E+10
                    If temp.GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                        User.Convert_Value_From_SI(coef_NonSI, EnumUnitE.Convection)
                    Else
                        User.Convert_Value_From_SI(coef_NonSI, EnumUnitE.Conductance)
                    End If
                End If

                Name = "Temp-" & temp.Name
            End Sub

            Public Sub New(ByVal volt As Voltage, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                Me.New(CType(volt, BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)

                ' DataSW 1 copies the variable resistance data; a constant of exactly 0 leaves
                ' elecRes_NonSI at its default.
                If volt.ResistVar.DataSW = 1 Then
                    Me.EResDataSW = 1
                    Me.EResFuncts = volt.ResistVar.Functs
                    Me.EResTables = volt.ResistVar.Tables
                Else
                    If volt.ResistVar.Value <> 0.0! Then
                        Me.elecRes_NonSI = volt.ResistVar.Value
                    End If
                End If

                ' Marked used from the start, and since lnk stays Nothing, SetLinksInActiveRegions
                ' skips its conductor check and keeps it; only a fluid end can drop it.
                Me.ElectricalUsed = True
                Me._electrical = True
                Name = "Volt-" & volt.Name
            End Sub

            Public Sub New(ByVal ExW As ExternalWire, ByVal conductance As Single, ByVal ind As inpNode, ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double, ByVal Z1 As Double, ByVal Z2 As Double)
                ' conductance is taken in SI units, since it is divided by SI lengths and then
                ' converted from SI.
                Me.New(CType(ExW, BCwPtSurfBlk), ind, X1, X2, Y1, Y2, Z1, Z2)

                'if it is a rectangular surface put it into the thickness of the potential wire
                If ExW.GeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
                    ' For a rectangle, the extent below 1e-9 m is the face normal, and conductance
                    ' divided by the area of the other two extents gives a per-area coefficient.
                    ' Example: X1 = X2, Y extent 0.02 m, Z extent 0.05 m and conductance 10 give
                    ' 10 / 0.001 = 10000, then converted to user convection units.
                    Dim thk1 As Single = Math.Abs(X2 - X1)
                    Dim thk2 As Single = Math.Abs(Y2 - Y1)
                    Dim thk3 As Single = Math.Abs(Z2 - Z1)
                    User.Convert_Value_To_SI(thk1, EnumUnitE.Length)
                    User.Convert_Value_To_SI(thk2, EnumUnitE.Length)
                    User.Convert_Value_To_SI(thk3, EnumUnitE.Length)

                    'calculate an effectove conduction coefficient
                    If thk1 < 0.000000001 Then
                        Me.coef_NonSI = conductance / (thk2 * thk3)
                    ElseIf thk2 < 0.000000001 Then
                        Me.coef_NonSI = conductance / (thk1 * thk3)
                    ElseIf thk3 < 0.000000001 Then
                        Me.coef_NonSI = conductance / (thk2 * thk1)
                    End If
                    User.Convert_Value_From_SI(Me.coef_NonSI, EnumUnitE.Convection)
                Else
                    ' Points and other regions use the conductance directly as a total, converted
                    ' from SI.
                    Me.coef_NonSI = conductance
                    User.Convert_Value_From_SI(Me.coef_NonSI, EnumUnitE.Conductance)
                End If

                Me._thermal = True
                Name = "ExW-" & ExW.Name
            End Sub

        End Class


    End Class

#End Region 'inpLink

End Module
