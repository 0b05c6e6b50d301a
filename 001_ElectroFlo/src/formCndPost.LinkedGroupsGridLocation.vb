Imports XPTable.Models


Imports ElectroFlo.CndTools

Partial Public Class formCndPost
    Inherits ControlTemplate

#Region "Connectivity Condictor Groups"
    'calculates the linked conductor groups.  Then, results stored in LinkCondReg dictionary
    'revision - fix bug with linked conductor groups series in b/w one another.  So, look
    'for wrong links
    'revision 2- Add special look for Node Conductor groups.  Note that the link only knows
    'abt the groups on either side of the link, including node groups rather than letting the
    'node groups figure out - the idea was to speed things up and provide the assoc of a link
    'with a resistance 

    ' this sub reads the link data in E model from the start
    Private Sub CalcGroupsLinkedCondGrid_new(ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo)
        Dim currentCnd As Integer = 0
        ' ReDim gives indices 0 to NumNodes, one entry per node, and resets every entry to False.
        Dim NumNodes As Integer = EMod.Nodes.Count - 1
        ReDim NodeCheckedArray(NumNodes)
        ' The division by NumLinks only happens inside the loop, so an empty link list never
        ' divides by zero.
        Dim NumLinks As Integer = EMod.Links.Count
        ' Both registers are rebuilt from scratch. Node entries are written while the links are
        ' walked, so a link that reads nodeCondReg only sees groups recorded by links earlier in
        ' EMod.Links order. The second pass below makes up for that.
        lnkCondReg.Clear()
        nodeCondReg.Clear()

        Dim j As Integer = 0
        For Each lnk As Link In EMod.Links.Values

            ' 0 means no conductor group. Every check below treats a zero group as not found.
            currentCnd = 0       'resets the current cnd gp for each link

            Dim groupNums As New List(Of Integer)

            j += 1

            Try
                ' Progress runs from 75 to 100 across the links. Example: with 200 links, link 50
                ' reports Floor(75 + 50 * 0.125) = 81. ReportProgress throws when the worker is
                ' not set to report progress; that exception is swallowed so the calculation
                ' carries on.
                BackgroundWorker1.ReportProgress(CInt(Math.Floor(75 + j * (25 / NumLinks))))
            Catch ex As Exception
                'do nothing
            End Try

            Dim hasCon1 As Boolean = False
            Dim hasCon2 As Boolean = False


            If lnk.Include AndAlso lnk.isElectrical Then

                'add the code to check for pull through elements and any solids 2Ds
                'this all works with the conductor groups assigned to each surface and solid2d
                'all we really have to do is find out the condutor that is connected to this
                'link... the central nodes will then pull the condictor in the direction that
                'the user reqeusted.  ALL I HAVE TO DO is get the cond groups for all
                'connected surfaces and solids2Ds w/ pull through elts...

                Dim tempGridInd As Integer

                Select Case lnk.AppReg1
                    Case LnkAR1Enum.Node

                        ' When both ends are nodes, there is no grid or element lookup. The link
                        ' only takes groups that nodeCondReg already holds, groupNums stays empty
                        ' and nothing is merged. If both nodes have a group, Node2's overwrites
                        ' Node1's.
                        If lnk.AppReg2 <> LnkAR2Enum.Node Then
                            Dim connectedNodes As List(Of Integer)
                            connectedNodes = New List(Of Integer)
                            ' Values returned by checkConnectedNodes go into groupNums as they
                            ' are, without passing through GrpAssocs.
                            connectedNodes = checkConnectedNodes(lnk.Node1, connectedNodes, currentCnd, lnk)

                            For Each node As Integer In connectedNodes
                                If Not groupNums.Contains(node) Then
                                    groupNums.Add(node)
                                End If
                            Next

                            'checks this block... 
                            If nodeCondReg.ContainsKey(lnk.Node1.Name) Then
                                If nodeCondReg(lnk.Node1.Name) <> 0 Then
                                    hasCon1 = True
                                End If
                            End If

                        Else

                            If nodeCondReg.ContainsKey(lnk.Node1.Name) Then
                                tempGridInd = nodeCondReg(lnk.Node1.Name)
                                If tempGridInd <> 0 Then
                                    hasCon1 = True
                                    currentCnd = tempGridInd
                                End If

                            End If

                            If nodeCondReg.ContainsKey(lnk.Node2.Name) Then
                                tempGridInd = nodeCondReg(lnk.Node2.Name)
                                If tempGridInd <> 0 Then
                                    hasCon2 = True
                                    currentCnd = tempGridInd
                                End If
                            End If
                        End If

                    Case LnkAR1Enum.XYZ
                        Dim Xind As Integer = 0
                        Dim Yind As Integer = 0
                        Dim Zind As Integer = 0
                        Dim XonBorder As Boolean = False
                        Dim YonBorder As Boolean = False
                        Dim ZonBorder As Boolean = False
                        'gets the condictor index for this location
                        getXYZGridLocation(lnk.GetGlbX1, lnk.GetGlbY1, lnk.GetGlbZ1, Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)
                        ' The border flags travel with the indices because getGridLocation returns
                        ' the cell below a point that lies on a keypoint. A zero cell means no
                        ' conductor was recorded there.
                        currentCnd = CondGrid(Xind, Yind, Zind)
                        If currentCnd = 0 Then
                            'this is where we want to call the search code that looks for
                            'a close element to this one (hopefully of the same type).
                            currentCnd = TryToGetCondGroup(Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)
                        End If

                        ' groupNums stores GrpAssocs values, not raw group numbers, so groups that
                        ' an earlier link already merged count only once.
                        If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                            groupNums.Add(GrpAssocs(currentCnd))
                        End If

                        If currentCnd <> 0 Then
                            hasCon1 = True
                        End If

                    Case LnkAR1Enum.Surface, LnkAR1Enum.SurfaceCenters
                        If lnk.Surfaces1.Count > 0 Then

                            'Need to find the condgroup for the first measured 
                            'element

                            Dim Xind As Integer = 0
                            Dim Yind As Integer = 0
                            Dim Zind As Integer = 0

                            Dim foundActiveBlock As Boolean = False
                            Dim blockIndex As Integer = 0
                            Dim firstSurface As Surface
                            ' Surfaces can belong to inactive blocks, so the first surface on an
                            ' included block is used. The loop body runs at least once and relies
                            ' on the Count check above. If no block is included, nothing on this
                            ' side is looked up.
                            Do
                                firstSurface = lnk.Surfaces1(blockIndex)
                                If firstSurface.Block.Solid.Include Then
                                    foundActiveBlock = True
                                End If
                                blockIndex += 1
                            Loop Until foundActiveBlock OrElse blockIndex >= lnk.Surfaces1.Count

                            If foundActiveBlock Then

                                ' Blocks with a 2D direction keep their groups on Solid2D elements
                                ' rather than in CondGrid, and only the first element is read. An
                                ' empty element list leaves currentCnd unchanged.
                                If firstSurface.Block.direction2D = Direction2DEnum.ThreeD Then

                                    getSurfaceGridLocation(firstSurface, Xind, Yind, Zind)
                                    currentCnd = CondGrid(Xind, Yind, Zind)
                                Else
                                    Dim s2delts As List(Of Solid2dElt)
                                    s2delts = s2dInfo.GetEltsOfSurface(firstSurface)
                                    If s2delts.Count > 0 Then
                                        currentCnd = s2delts(0).cndGrp
                                    End If
                                End If

                                If currentCnd <> 0 Then

                                    If Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                                        groupNums.Add(GrpAssocs(currentCnd))
                                    End If

                                    hasCon1 = True

                                End If
                                ' Every included surface is then checked, so a side spanning
                                ' several conductors contributes all of their groups to the merge.
                                ' The first surface is visited again here.
                                For Each s As Surface In lnk.Surfaces1
                                    If s.Block.Solid.Include Then

                                        ' tempCnd has no initializer. A local declared inside a
                                        ' loop body keeps its value from the previous iteration,
                                        ' so an empty Solid2D element list leaves the previous
                                        ' surface's group in tempCnd.
                                        Dim tempCnd As Integer

                                        If (s.Block.direction2D = Direction2DEnum.ThreeD) Then

                                            Dim Xind_s As Integer = 0
                                            Dim Yind_s As Integer = 0
                                            Dim Zind_s As Integer = 0

                                            getSurfaceGridLocation(s, Xind_s, Yind_s, Zind_s)
                                            tempCnd = CondGrid(Xind_s, Yind_s, Zind_s)
                                        Else
                                            Dim s2delts As List(Of Solid2dElt)
                                            s2delts = s2dInfo.GetEltsOfSurface(s)
                                            If s2delts.Count > 0 Then
                                                tempCnd = s2delts(0).cndGrp
                                            End If
                                        End If

                                        ' And does not short-circuit, so GrpAssocs(tempCnd) is
                                        ' evaluated even when tempCnd is 0. GrpAssocs must always
                                        ' have an entry at index 0.
                                        If Not groupNums.Contains(GrpAssocs(tempCnd)) And tempCnd <> 0 Then
                                            groupNums.Add(GrpAssocs(tempCnd))
                                        End If

                                        If tempCnd <> 0 Then
                                            hasCon1 = True
                                        End If

                                    End If
                                Next
                            End If


                        End If

                    Case LnkAR1Enum.BlockSurfaces

                        If lnk.Blocks1.Count > 0 Then

                            Dim Xind As Integer = 0
                            Dim Yind As Integer = 0
                            Dim Zind As Integer = 0

                            Dim foundActiveBlock As Boolean = False
                            Dim blockIndex As Integer = 0
                            Dim firstSurface As Surface
                            Do
                                ' The first included block is found through its X1 face, while all
                                ' six faces are scanned below.
                                firstSurface = lnk.Blocks1(blockIndex).X1Surf
                                If firstSurface.Block.Solid.Include Then
                                    foundActiveBlock = True
                                End If
                                blockIndex += 1
                            Loop Until foundActiveBlock OrElse blockIndex >= lnk.Blocks1.Count

                            If foundActiveBlock Then

                                If firstSurface.Block.direction2D = Direction2DEnum.ThreeD Then
                                    getSurfaceGridLocation(firstSurface, Xind, Yind, Zind)
                                    currentCnd = CondGrid(Xind, Yind, Zind)
                                Else
                                    Dim s2delts As List(Of Solid2dElt)
                                    s2delts = s2dInfo.GetEltsOfSurface(firstSurface)
                                    If s2delts.Count > 0 Then
                                        currentCnd = s2delts(0).cndGrp
                                    End If
                                End If

                                ' note that this previously did not include the check for currentCnd <> 0
                                ' but that would have added groupNum = 0 to the groupNums connected to the link if the
                                ' task is to add groups connected to the link
                                If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                                    groupNums.Add(GrpAssocs(currentCnd))
                                End If

                                If currentCnd <> 0 Then
                                    hasCon1 = True
                                End If

                                For Each b As Block In lnk.Blocks1
                                    If b.Solid.Include Then
                                        ' Checking the groupnum for all six surfaces of active elements

                                        For k As Integer = 1 To 6


                                            Dim s As Surface
                                            s = b.BSurfaces_array(k)
                                            Dim tempCnd As Integer
                                            If (b.direction2D = Direction2DEnum.ThreeD) Then

                                                Dim Xind_s As Integer = 0
                                                Dim Yind_s As Integer = 0
                                                Dim Zind_s As Integer = 0

                                                getSurfaceGridLocation(s, Xind_s, Yind_s, Zind_s)
                                                tempCnd = CondGrid(Xind_s, Yind_s, Zind_s)
                                            Else
                                                Dim s2delts As List(Of Solid2dElt)
                                                s2delts = s2dInfo.GetEltsOfSurface(s)
                                                If s2delts.Count > 0 Then
                                                    tempCnd = s2delts(0).cndGrp
                                                End If
                                            End If

                                            If Not groupNums.Contains(GrpAssocs(tempCnd)) And tempCnd <> 0 Then
                                                groupNums.Add(GrpAssocs(tempCnd))
                                            End If

                                            If tempCnd <> 0 Then
                                                hasCon1 = True
                                            End If

                                        Next

                                    End If
                                Next
                            End If


                        End If
                    Case LnkAR1Enum.Block, LnkAR1Enum.BlockCenters


                        If lnk.Blocks1.Count > 0 Then

                            Dim Xind As Integer = 0
                            Dim Yind As Integer = 0
                            Dim Zind As Integer = 0
                            Dim foundActiveBlock As Boolean = False
                            Dim blockIndex As Integer = 0
                            Dim firstBlock As Block
                            Do
                                firstBlock = lnk.Blocks1(blockIndex)
                                If firstBlock.Solid.Include Then
                                    foundActiveBlock = True
                                End If
                                blockIndex += 1
                            Loop Until foundActiveBlock OrElse blockIndex >= lnk.Blocks1.Count

                            If foundActiveBlock Then

                                If firstBlock.direction2D = Direction2DEnum.ThreeD Then
                                    ' Blocks are located by their centre point, so a block
                                    ' spanning several cells takes the group of the cell holding
                                    ' its centre. Example: X1 = 2, X2 = 6 gives 4.
                                    Dim blXc As Double = (firstBlock.X2 + firstBlock.X1) / 2.0
                                    Dim blYc As Double = (firstBlock.Y2 + firstBlock.Y1) / 2.0
                                    Dim blZc As Double = (firstBlock.Z2 + firstBlock.Z1) / 2.0
                                    Dim XonBorder As Boolean = False
                                    Dim YonBorder As Boolean = False
                                    Dim ZonBorder As Boolean = False
                                    getXYZGridLocation(blXc, blYc, blZc, Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)
                                    currentCnd = CondGrid(Xind, Yind, Zind)

                                Else
                                    Dim s2delts As List(Of Solid2dElt)
                                    s2delts = s2dInfo.GetEltsOfBlock(firstBlock)
                                    If s2delts.Count > 0 Then
                                        currentCnd = s2delts(0).cndGrp
                                    End If
                                End If

                                If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                                    groupNums.Add(GrpAssocs(currentCnd))
                                End If

                                If currentCnd <> 0 Then
                                    hasCon1 = True
                                End If

                                For Each b As Block In lnk.Blocks1
                                    If b.Solid.Include Then

                                        Dim tempCnd As Integer
                                        Dim Xind_s As Integer = 0
                                        Dim Yind_s As Integer = 0
                                        Dim Zind_s As Integer = 0
                                        If b.direction2D = Direction2DEnum.ThreeD Then
                                            Dim blXc As Double = (b.X2 + b.X1) / 2.0
                                            Dim blYc As Double = (b.Y2 + b.Y1) / 2.0
                                            Dim blZc As Double = (b.Z2 + b.Z1) / 2.0
                                            Dim XonBorder As Boolean = False
                                            Dim YonBorder As Boolean = False
                                            Dim ZonBorder As Boolean = False
                                            getXYZGridLocation(blXc, blYc, blZc, Xind_s, Yind_s, Zind_s, XonBorder, YonBorder, ZonBorder)
                                            tempCnd = CondGrid(Xind_s, Yind_s, Zind_s)

                                        Else
                                            Dim s2delts As List(Of Solid2dElt)
                                            s2delts = s2dInfo.GetEltsOfBlock(b)
                                            If s2delts.Count > 0 Then
                                                tempCnd = s2delts(0).cndGrp
                                            End If
                                        End If

                                        If Not groupNums.Contains(GrpAssocs(tempCnd)) And tempCnd <> 0 Then
                                            groupNums.Add(GrpAssocs(tempCnd))
                                        End If
                                        If tempCnd <> 0 Then
                                            hasCon1 = True
                                        End If

                                    End If
                                Next
                            End If

                        End If
                End Select

                Select Case lnk.AppReg2
                    Case LnkAR2Enum.Node

                        If lnk.AppReg1 <> LnkAR1Enum.Node Then
                            'If appReg1 is Node, then we already did this above
                            Dim connectedNodes As List(Of Integer)
                            connectedNodes = New List(Of Integer)
                            connectedNodes = checkConnectedNodes(lnk.Node2, connectedNodes, currentCnd, lnk)

                            For Each node As Integer In connectedNodes
                                If Not groupNums.Contains(node) Then
                                    groupNums.Add(node)
                                End If
                            Next

                            'checks this block
                            If nodeCondReg.ContainsKey(lnk.Node2.Name) Then
                                If nodeCondReg(lnk.Node2.Name) <> 0 Then
                                    hasCon2 = True
                                End If
                            End If
                        End If


                    Case LnkAR2Enum.XYZ
                        Dim Xind As Integer = 0
                        Dim Yind As Integer = 0
                        Dim Zind As Integer = 0
                        Dim XonBorder As Boolean = False
                        Dim YonBorder As Boolean = False
                        Dim ZonBorder As Boolean = False

                        ' NOTE FOR NODES - THE LOGIC IS DISTINCTLY CONFUSING ABOUT SETTING XONBORDER, YONBORDER, AND ZONBORDER
                        ' WHEN THE ELEMENT'S LOCATION IS ON BORDER BETWEEN TWO GRID CELLS
                        getXYZGridLocation(lnk.GetGlbX2, lnk.GetGlbY2, lnk.GetGlbZ2, Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)

                        currentCnd = CondGrid(Xind, Yind, Zind)

                        If currentCnd = 0 Then
                            'this is where we want to call the search code that looks for
                            'a close element to this one (hopefully of the same type).
                            currentCnd = TryToGetCondGroup(Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)
                        End If

                        If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                            groupNums.Add(GrpAssocs(currentCnd))
                        End If
                        If currentCnd <> 0 Then
                            hasCon2 = True
                        End If

                    Case LnkAR2Enum.Surface
                        If lnk.Surfaces2.Count > 0 Then

                            'Need to find the cndGroup for the first Active surface
                            'INSIDE a BLOCK.  A surface belongs to multiple blocks when
                            'it is found on the outside of a model.  For this reason, we
                            'must look for the condGrp associated with the _1 surface that
                            'belongs to an ACTIVE block.

                            Dim Xind As Integer = 0
                            Dim Yind As Integer = 0
                            Dim Zind As Integer = 0

                            Dim foundActiveBlock As Boolean = False
                            Dim blockIndex As Integer = 0
                            Dim firstSurface As Surface

                            ' THE SURFACES OF LINKS CONTAINS ALL BLOCKS SO IT IS POSSIBLE THAT
                            ' NONE OF THE BLOCKS ARE ACTIVE ON THE ENTIRE SIDE OF THE LINK IF
                            ' THE LINK ONLY COVERS INACTIVE COMPONENTS
                            Do
                                firstSurface = lnk.Surfaces2(blockIndex)
                                If firstSurface.Block.Solid.Include Then
                                    foundActiveBlock = True
                                End If
                                blockIndex += 1
                            Loop Until foundActiveBlock OrElse blockIndex >= lnk.Surfaces2.Count

                            If foundActiveBlock Then

                                If firstSurface.Block.direction2D = Direction2DEnum.ThreeD Then
                                    getSurfaceGridLocation(firstSurface, Xind, Yind, Zind)
                                    currentCnd = CondGrid(Xind, Yind, Zind)
                                Else
                                    Dim s2delts As List(Of Solid2dElt)
                                    s2delts = s2dInfo.GetEltsOfSurface(firstSurface)
                                    If s2delts.Count > 0 Then
                                        currentCnd = s2delts(0).cndGrp
                                    End If
                                End If

                                If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                                    groupNums.Add(GrpAssocs(currentCnd))
                                End If
                                If currentCnd <> 0 Then
                                    hasCon2 = True
                                End If

                                For Each s As Surface In lnk.Surfaces2
                                    If s.Block.Solid.Include Then
                                        Dim tempCnd As Integer
                                        If s.Block.direction2D = Direction2DEnum.ThreeD Then
                                            Dim Xind_s As Integer = 0
                                            Dim Yind_s As Integer = 0
                                            Dim Zind_s As Integer = 0
                                            getSurfaceGridLocation(s, Xind_s, Yind_s, Zind_s)
                                            tempCnd = CondGrid(Xind_s, Yind_s, Zind_s)

                                        Else
                                            Dim s2delts As List(Of Solid2dElt)
                                            s2delts = s2dInfo.GetEltsOfSurface(s)
                                            If s2delts.Count > 0 Then
                                                tempCnd = s2delts(0).cndGrp
                                            End If
                                        End If

                                        If Not groupNums.Contains(GrpAssocs(tempCnd)) And tempCnd <> 0 Then
                                            groupNums.Add(GrpAssocs(tempCnd))
                                        End If
                                        If tempCnd <> 0 Then
                                            hasCon2 = True
                                        End If

                                    End If
                                Next
                            End If

                        End If

                    Case LnkAR2Enum.Block
                        ' Side 2 of a Block link has a single Block2. When it is not included,
                        ' this side adds no group and hasCon2 stays False.
                        If lnk.Block2.Solid.Include Then

                            If lnk.Block2.direction2D = Direction2DEnum.ThreeD Then
                                Dim Xind As Integer = 0
                                Dim Yind As Integer = 0
                                Dim Zind As Integer = 0
                                Dim blXc As Double = (lnk.Block2.X2 + lnk.Block2.X1) / 2.0
                                Dim blYc As Double = (lnk.Block2.Y2 + lnk.Block2.Y1) / 2.0
                                Dim blZc As Double = (lnk.Block2.Z2 + lnk.Block2.Z1) / 2.0
                                Dim XonBorder As Boolean = False
                                Dim YonBorder As Boolean = False
                                Dim ZonBorder As Boolean = False
                                getXYZGridLocation(blXc, blYc, blZc, Xind, Yind, Zind, XonBorder, YonBorder, ZonBorder)
                                currentCnd = CondGrid(Xind, Yind, Zind)
                            Else
                                Dim s2delts As List(Of Solid2dElt)
                                s2delts = s2dInfo.GetEltsOfBlock(lnk.Block2)
                                If s2delts.Count > 0 Then
                                    currentCnd = s2delts(0).cndGrp
                                End If
                            End If

                            If currentCnd <> 0 AndAlso Not groupNums.Contains(GrpAssocs(currentCnd)) Then
                                groupNums.Add(GrpAssocs(currentCnd))
                            End If
                            If currentCnd <> 0 Then
                                hasCon2 = True
                            End If
                        End If
                End Select

                ' The merge rewrites associations for the whole grid, so groups joined by this
                ' link already appear merged to every later link.
                If groupNums.Count > 0 Then
                    ' groupNums holds associated group numbers, so the link is recorded under the
                    ' merged group rather than a raw grid value. When groupNums is empty,
                    ' currentCnd keeps whatever the last side set. For a link between two nodes,
                    ' that is the node group read from nodeCondReg.
                    currentCnd = groupNums(0)
                    setCondGridWithGrpNum(currentCnd, groupNums, s2dInfo)
                End If
            End If

            'links are still assuming a resistance at the bracket link nodes

            If lnkCondReg.ContainsKey(lnk.Name) Then
                lnkCondReg(lnk.Name) = currentCnd
            ElseIf hasCon1 AndAlso hasCon2 Then
                lnkCondReg.Add(lnk.Name, currentCnd)
            End If

            ' A node is only written when its own side of this link found a conductor. The value
            ' written is the link's group, which may have come from the other side.
            If lnk.AppReg1 = LnkAR1Enum.Node Then
                If hasCon1 Then
                    If nodeCondReg.ContainsKey(lnk.Node1.Name) Then
                        nodeCondReg(lnk.Node1.Name) = currentCnd
                    Else
                        nodeCondReg.Add(lnk.Node1.Name, currentCnd)
                    End If
                End If
            End If

            If lnk.AppReg2 = LnkAR2Enum.Node Then
                If hasCon2 Then
                    If nodeCondReg.ContainsKey(lnk.Node2.Name) Then
                        nodeCondReg(lnk.Node2.Name) = currentCnd
                    Else
                        nodeCondReg.Add(lnk.Node2.Name, currentCnd)
                    End If
                End If
            End If

        Next

        ' By now every node holds the group of the last link that wrote it. Links ending on a node
        ' take that final group, overwriting the first-pass value. When both ends are nodes, only
        ' Node1 is consulted. Entries are added here even for links whose sides did not both find
        ' a conductor.
        For Each lnk As Link In EMod.Links.Values
            ' Set link for nodes with no physical interpretations

            If lnk.Include AndAlso lnk.isElectrical Then
                If lnk.AppReg1 = LnkAR1Enum.Node Then
                    If nodeCondReg.ContainsKey(lnk.Node1.Name) Then
                        Dim grpNum As Integer = nodeCondReg(lnk.Node1.Name)
                        If lnkCondReg.ContainsKey(lnk.Name) Then
                            lnkCondReg(lnk.Name) = grpNum
                        Else
                            lnkCondReg.Add(lnk.Name, grpNum)
                        End If
                    End If
                ElseIf lnk.AppReg2 = LnkAR2Enum.Node Then
                    If nodeCondReg.ContainsKey(lnk.Node2.Name) Then
                        Dim grpNum As Integer = nodeCondReg(lnk.Node2.Name)
                        If lnkCondReg.ContainsKey(lnk.Name) Then
                            lnkCondReg(lnk.Name) = grpNum
                        Else
                            lnkCondReg.Add(lnk.Name, grpNum)
                        End If
                    End If

                End If
            End If
        Next

    End Sub
    'This subroutine combines the conductor groups in grpNumsToChange with grpnum_ into one group
    'and the new group number is grpnum_
    Private Sub setCondGridWithGrpNum(ByVal grpNum_ As Integer, ByVal grpNumsToChange As List(Of Integer), ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo)
        ' grpNumsToChange holds associated group numbers, matching what the caller collects in
        ' groupNums.
        For i_ As Integer = 0 To CondGrid.GetUpperBound(0)
            For j_ As Integer = 0 To CondGrid.GetUpperBound(1)
                For k_ As Integer = 0 To CondGrid.GetUpperBound(2)
                    ' CondGrid itself is never rewritten. A merge only redirects GrpAssocs
                    ' entries, so each cell keeps its original group number and its merged group
                    ' is GrpAssocs(CondGrid(i, j, k)). Every cell is visited for every link that
                    ' merges, so the cost grows with grid size times the number of links.
                    If grpNumsToChange.Contains(GrpAssocs(CondGrid(i_, j_, k_))) Then
                        GrpAssocs(CondGrid(i_, j_, k_)) = GrpAssocs(grpNum_)
                    End If
                Next

            Next

        Next

        ' Solid2D elements carry their own cndGrp outside CondGrid. Their associations have to be
        ' redirected here as well, or 2D blocks would stay in their old group.
        For Each s2delt As Solid2dElt In s2dInfo.Sol2dsElts
            If grpNumsToChange.Contains(GrpAssocs(s2delt.cndGrp)) Then
                GrpAssocs(s2delt.cndGrp) = GrpAssocs(grpNum_)
            End If
        Next

    End Sub

    Private Sub setCondGridWithGrpNum(ByVal grpNum_ As Integer, ByVal grpNumToChange As Integer)

        ' need to check all site associated with grpnums
        ' if the site is the grp to change
        ' change the association

        Dim grpToAssociate As Integer = GrpAssocs(grpNum_)
        Dim grpNumToChange_site As Integer = GrpAssocs(grpNumToChange)

        For i As Integer = 0 To GrpAssocs.Count - 1
            If GrpAssocs(i) = grpNumToChange_site Then
                GrpAssocs(i) = grpToAssociate
            End If
        Next


    End Sub

    ''' <summary>
    ''' Picks one cell just inside the block on the given face and midway across the other two axes.
    ''' Cell i spans keypoints i to i + 1, so a far face uses its key index minus 1. Example: Y1 =
    ''' 2, Y2 = 7 gives Floor(9 / 2) = 4, the middle of cells 2 to 6. Any other direction leaves the
    ''' outputs as the caller set them.
    ''' </summary>
    Private Sub getSurfaceGridLocation(ByVal surf As Surface, ByRef outXind_ As Integer, ByRef outYind_ As Integer, ByRef outZind_ As Integer)

        Select Case surf.GetGlobalDirection
            Case SurfDirEnum.X1
                outXind_ = surf.Block.getX1KeyIndex
                outYind_ = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
                outZind_ = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
            Case SurfDirEnum.X2
                outXind_ = surf.Block.getX2KeyIndex - 1
                outYind_ = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
                outZind_ = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
            Case SurfDirEnum.Y1
                outYind_ = surf.Block.getY1KeyIndex
                outXind_ = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                outZind_ = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
            Case SurfDirEnum.Y2
                outYind_ = surf.Block.getY2KeyIndex - 1
                outXind_ = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                outZind_ = Math.Floor((surf.Block.getZ1KeyIndex + surf.Block.getZ2KeyIndex) / 2)
            Case SurfDirEnum.Z1
                outZind_ = surf.Block.getZ1KeyIndex
                outXind_ = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                outYind_ = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
            Case SurfDirEnum.Z2
                outZind_ = surf.Block.getZ2KeyIndex - 1
                outXind_ = Math.Floor((surf.Block.getX1KeyIndex + surf.Block.getX2KeyIndex) / 2)
                outYind_ = Math.Floor((surf.Block.getY1KeyIndex + surf.Block.getY2KeyIndex) / 2)
        End Select


    End Sub

    ''' <summary>
    ''' Each axis is searched on its own. The border flags are only ever set to True, never cleared,
    ''' so callers must pass them in as False.
    ''' </summary>
    Private Sub getXYZGridLocation(ByVal x_ As Double, ByVal y_ As Double, ByVal z_ As Double, ByRef outXind_ As Integer, ByRef outYind_ As Integer, ByRef outZind_ As Integer, ByRef XonBorder As Boolean, ByRef YonBorder As Boolean, ByRef ZonBorder As Boolean)

        outXind_ = getGridLocation(x_, EMod.MeshProperties.KeyPntsX, XonBorder)
        outYind_ = getGridLocation(y_, EMod.MeshProperties.KeyPntsY, YonBorder)
        outZind_ = getGridLocation(z_, EMod.MeshProperties.KeyPntsZ, ZonBorder)

    End Sub

    ''' <summary>
    ''' Same search without tolerance. An exact match returns the cell below and no border flag
    ''' exists.
    ''' </summary>
    Private Function getGridLocation_old(ByVal val As Double, ByVal lst As List(Of Key)) As Integer

        Dim lower_ As Integer = 0
        Dim upper_ As Integer = lst.Count - 1

        While (lower_ <= upper_)
            Dim mid_ As Integer = Math.Floor((lower_ + upper_) / 2)

            If mid_ = 0 Then
                'we are at the search boarder for lower section
                If lst(mid_).XK < val Then
                    'if it equals, however, we want to have the higher index for upperboarder
                    'this is important because the links will assign to the cell where 
                    'keypoint is the upper boarder... but they see it as on the border and
                    'will assume that the component is to their right/above them... maybe? depends of oreitation
                    Return mid_
                Else
                    Exit While
                End If


            Else

                If lst(mid_).XK > val And lst(mid_ - 1).XK < val Then
                    'is the condition that we want.  This criteria means that we have found a match
                    'where we don't have the index .XK equal to the value... both on the border
                    Return mid_ - 1
                ElseIf lst(mid_).XK > val Then
                    upper_ = mid_ - 1
                ElseIf lst(mid_).XK = val Then
                    'this is where we hopefully match the lower border grid location
                    'if we have matches across a border (which is likely in this routine (reduce linear problem)
                    Return mid_ - 1
                ElseIf lst(mid_).XK < val Then
                    lower_ = mid_ + 1
                End If
            End If
        End While

        Throw New Exception("Value in XYZ point of link outside of the model keypoints")
    End Function

    ''' <summary>
    ''' Binary search for the cell whose keypoints bracket val, treating keys within Tolerance / 2
    ''' of val as equal. Keypoints must be ascending and there must be at least two. A point on a
    ''' keypoint returns the cell below it and sets onBorder. Example: keys 0, 1, 2, 3 and val 2
    ''' give cell 1 with onBorder True; val 1.5 gives cell 1 with onBorder False. Values beyond the
    ''' keypoints by more than Tolerance / 2 throw.
    ''' </summary>
    Private Function getGridLocation(ByVal val As Double, ByVal lst As List(Of Key), ByRef onBorder As Boolean) As Integer

        Dim lower_ As Integer = 0
        Dim upper_ As Integer = lst.Count - 1

        While (lower_ <= upper_)
            Dim mid_ As Integer = Math.Floor((lower_ + upper_) / 2)

            ' With mid_ at 0, the search has narrowed to the first two cells. A point up to key 1
            ' returns cell 0 here without setting onBorder.
            If mid_ = 0 Then

                'we are at the search boarder for lower section

                If lst(mid_ + 1).XK > val - EMod.Tolerance / 2 Then

                    'the upper border is in the range 
                    If lst(mid_).XK < val + EMod.Tolerance / 2 Then
                        'if it equals, however, we want to have the higher index for upperboarder
                        'this is important because the links will assign to the cell where 
                        'keypoint is the upper boarder... but they see it as on the border and
                        'will assume that the component is to their right/above them... maybe? depends of oreitation
                        Return mid_
                    ElseIf lst(mid_).XK > val - EMod.Tolerance / 2 AndAlso lst(mid_).XK < val + EMod.Tolerance / 2 Then
                        Return mid_
                    Else
                        Exit While
                    End If

                ElseIf lst.Count > 2 AndAlso lst(mid_ + 1).XK < val + EMod.Tolerance / 2 AndAlso lst(mid_ + 2).XK > val - EMod.Tolerance / 2 Then
                    Return mid_ + 1
                ElseIf lst(mid_ + 1).XK > val - EMod.Tolerance / 2 AndAlso lst(mid_ + 1).XK < val + EMod.Tolerance / 2 Then
                    onBorder = True
                    Return mid_
                Else
                    Exit While
                End If


            Else

                ' A match on the key at mid_ puts the point on the lower border of cell mid_, so
                ' the cell below is returned.
                If lst(mid_).XK > val - EMod.Tolerance / 2 AndAlso lst(mid_).XK < val + EMod.Tolerance / 2 Then
                    onBorder = True
                    Return mid_ - 1
                ElseIf lst(mid_ - 1).XK > val - EMod.Tolerance / 2 AndAlso lst(mid_ - 1).XK < val + EMod.Tolerance / 2 Then
                    If mid_ > 1 Then onBorder = True
                    Return Math.Max(mid_ - 2, 0)
                ElseIf lst(mid_).XK > val And lst(mid_ - 1).XK < val Then
                    'is the condition that we want.  This criteria means that we have found a match
                    'where we don't have the index .XK equal to the value... both on the border
                    Return mid_ - 1
                ElseIf lst(mid_).XK > val Then
                    upper_ = mid_ - 1
                ElseIf lst(mid_).XK < val Then
                    lower_ = mid_ + 1
                End If
            End If
        End While

        Throw New Exception("Value in XYZ point of link outside of the model keypoints")
    End Function

#End Region
End Class
