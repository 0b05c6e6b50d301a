' Works out which conductor groups each circuit node reaches, and checks that geometry tied to
' named objects and boundary conditions lies on conductors. checkConnectedNodes walks a node's
' included links and maps each linked block, surface or point to a group. 3D geometry is looked up
' in CondGrid and 2D geometry in the s2dInfo elements. It collects the distinct GrpAssocs values,
' recurses through node-to-node links and records a group number per node name in nodeCondReg. The
' three Check functions add messages to a caller's error list and return True when any checked
' geometry is not conductive. LoadElectricalConnection refreshes s2dInfo before CalcGrid_new, and
' the reload button shows a loading window and starts BackgroundWorker1.
Imports ElectroFlo.GlbSolid2D
Imports ElectroFlo.GlbIO

Partial Public Class formCndPost : Inherits ElectroFlo.ControlTemplate


#Region " Post Functions "
    ' 10 Aug 2010 - altered to allow multiple groups in same conductor
    Private Function checkConnectedNodes(ByVal nod_ As GlbLink.Node, ByVal lstGrpNums As List(Of Integer), ByVal grpNum As Integer, ByVal ignoreLink As GlbLink.Link) As List(Of Integer)
        ' The node's position in the model's node list indexes NodeCheckedArray, which holds one
        ' visited flag per node across the whole walk.
        Dim i As Integer = GlbModelE.EMod.Nodes.IndexOf(nod_)
        ' A node already visited returns the list unchanged. Because of this, a loop of
        ' node-to-node links ends instead of recursing forever, and a visited node adds no groups
        ' for its caller.
        If NodeCheckedArray(i) Then
            Return lstGrpNums
        Else
            'mark as true
            NodeCheckedArray(i) = True
            ' Counts only the links that reached at least one conductor. If it is still zero after
            ' the loop, the node is recorded with group 0.
            Dim NumNeighbors As Integer = 0

            For Each lnk As GlbLink.Link In nod_.Links
                ' Links that are switched off are skipped. The link used to arrive at this node
                ' (ignoreLink) is also skipped, so it is not examined again from this side.
                If lnk.Include AndAlso Not Object.ReferenceEquals(lnk, ignoreLink) Then
                    ' AppReg1 selects what the link's first end is attached to. Each branch below
                    ' turns that geometry into a conductor group number, where 0 means no
                    ' conductor.
                    Select Case lnk.AppReg1
                        Case GlbLink.LnkAR1Enum.Block
                            Dim xindex As Integer = 0
                            Dim yindex As Integer = 0
                            Dim zindex As Integer = 0

                            Dim xflip As Boolean = False
                            Dim yflip As Boolean = False
                            Dim zflip As Boolean = False

                            Dim ptx As Double
                            Dim pty As Double
                            Dim ptz As Double
                            ' foundGrp holds a CondGrid or cndGrp value. Any nonzero value is
                            ' treated as a conductor hit by the If foundGrp test below.
                            Dim foundGrp As Integer

                            Dim blnBlocksAssignedToCnd As Boolean = False
                            For Each blk As GlbBlk.Block In lnk.Blocks1
                                If blk.Solid.Include Then
                                    If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                        ' The block's point location is converted to grid cell
                                        ' indices. The flip outputs are filled but not read in
                                        ' this method.
                                        blk.getBlockPointLocation(blk, ptx, pty, ptz)
                                        getXYZGridLocation(ptx, pty, ptz, xindex, yindex, zindex, xflip, yflip, zflip)
                                        foundGrp = CondGrid(xindex, yindex, zindex)
                                    Else
                                        ' A block that is not 3D has no CondGrid cells here. The
                                        ' first element s2dInfo returns for the block supplies the
                                        ' group for the whole block.
                                        Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfBlock(blk)
                                        If Elts.Count > 0 Then
                                            foundGrp = Elts(0).cndGrp
                                        End If
                                    End If
                                    If foundGrp Then
                                        blnBlocksAssignedToCnd = True
                                        ' The raw group is mapped through GrpAssocs before it is
                                        ' stored, and Contains keeps the list distinct. For
                                        ' example, if grid groups 4 and 7 both map to 2, the list
                                        ' gains 2 only once.
                                        If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                            lstGrpNums.Add(GrpAssocs(foundGrp))
                                        End If
                                    End If
                                End If
                            Next

                            ' A link whose blocks are all excluded or all non-conductive adds no
                            ' neighbour and nothing to the list.
                            If Not blnBlocksAssignedToCnd Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                            End If

                        ' Works the same way as the Block branch, but samples each block at its
                        ' centre. For 2D blocks it uses GetEltsOfBlockCenter.
                        Case GlbLink.LnkAR1Enum.BlockCenters
                            Dim xindex As Integer = 0
                            Dim yindex As Integer = 0
                            Dim zindex As Integer = 0

                            Dim xflip As Boolean = False
                            Dim yflip As Boolean = False
                            Dim zflip As Boolean = False

                            Dim ptx As Double
                            Dim pty As Double
                            Dim ptz As Double
                            Dim foundGrp As Integer

                            Dim blnBlocksAssignedToCnd As Boolean = False
                            For Each blk As GlbBlk.Block In lnk.Blocks1
                                If blk.Solid.Include Then
                                    If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                        blk.getBlockCenterLocation(blk, ptx, pty, ptz)
                                        getXYZGridLocation(ptx, pty, ptz, xindex, yindex, zindex, xflip, yflip, zflip)
                                        foundGrp = CondGrid(xindex, yindex, zindex)
                                    Else
                                        Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfBlockCenter(blk)
                                        If Elts.Count > 0 Then
                                            foundGrp = Elts(0).cndGrp
                                        End If
                                    End If
                                    If foundGrp Then
                                        blnBlocksAssignedToCnd = True
                                        If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                            lstGrpNums.Add(GrpAssocs(foundGrp))
                                        End If
                                    End If
                                End If
                            Next

                            If Not blnBlocksAssignedToCnd Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                            End If

                        Case GlbLink.LnkAR1Enum.BlockSurfaces
                            ' A BlockSurfaces link with an empty block list is skipped before any
                            ' lookup.
                            If lnk.Blocks1.Count <= 0 Then
                                Continue For
                            End If

                            Dim blnBlocksAssignedToCnd As Boolean = False
                            For Each blk As GlbBlk.Block In lnk.Blocks1
                                If blk.Solid.Include Then
                                    ' All six faces of each included block are sampled, using
                                    ' BSurfaces_array indices 1 to 6. One conductive face is
                                    ' enough to count the link as a neighbour.
                                    For i2 As Integer = 1 To 6
                                        Dim surf As GlbSurface.Surface = blk.BSurfaces_array(i2)
                                        Dim xindex As Integer = 0
                                        Dim yindex As Integer = 0
                                        Dim zindex As Integer = 0

                                        Dim foundGrp As Integer
                                        If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                            ' In 3D, the face is mapped to a single grid cell and
                                            ' that cell's group is read.
                                            getSurfaceGridLocation(surf, xindex, yindex, zindex)
                                            foundGrp = CondGrid(xindex, yindex, zindex)
                                        Else
                                            Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfSurface(surf)
                                            If Elts.Count > 0 Then
                                                foundGrp = Elts(0).cndGrp
                                            End If
                                        End If

                                        If foundGrp Then
                                            blnBlocksAssignedToCnd = True
                                            If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                                lstGrpNums.Add(GrpAssocs(foundGrp))
                                            End If
                                        End If
                                    Next
                                End If
                            Next

                            If Not blnBlocksAssignedToCnd Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                            End If

                        Case GlbLink.LnkAR1Enum.Node
                            ' When the first end is a node, AppReg2 decides what the other end
                            ' attaches to.
                            Select Case lnk.AppReg2
                                Case GlbLink.LnkAR2Enum.Node
                                    ' A fresh list collects only the groups reached through the
                                    ' other node. The recursion passes lnk as ignoreLink and uses
                                    ' the same grpNum, so the other node is also entered in
                                    ' nodeCondReg.
                                    Dim nodeconnections As New List(Of Integer)
                                    If Object.ReferenceEquals(lnk.Node1, nod_) Then
                                        nodeconnections = checkConnectedNodes(lnk.Node2, nodeconnections, grpNum, lnk)
                                    Else
                                        nodeconnections = checkConnectedNodes(lnk.Node1, nodeconnections, grpNum, lnk)
                                    End If
                                    ' Groups found through the other node are merged into this
                                    ' node's list, and duplicates are dropped.
                                    For Each item As Integer In nodeconnections
                                        If Not lstGrpNums.Contains(item) Then
                                            lstGrpNums.Add(item)
                                        End If
                                    Next
                                    ' An empty result means the other node was already visited or
                                    ' reaches no conductor. Either way, the link does not count as
                                    ' a neighbour.
                                    If nodeconnections.Count <= 0 Then
                                        Continue For
                                    Else
                                        NumNeighbors = NumNeighbors + 1
                                    End If
                                Case GlbLink.LnkAR2Enum.Block
                                    Dim xindex As Integer = 0
                                    Dim yindex As Integer = 0
                                    Dim zindex As Integer = 0
                                    Dim xflip As Boolean = False
                                    Dim yflip As Boolean = False
                                    Dim zflip As Boolean = False
                                    ' The far end is a single block. If its solid is excluded, the
                                    ' link is skipped without counting.
                                    With lnk.Block2
                                        If .Solid.Include Then
                                            Dim ptx As Double
                                            Dim pty As Double
                                            Dim ptz As Double
                                            Dim foundGrp As Integer

                                            Dim blnBlocksAssignedToCnd As Boolean = False
                                            If .direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                                .getBlockPointLocation(lnk.Block2, ptx, pty, ptz)
                                                getXYZGridLocation(ptx, pty, ptz, xindex, yindex, zindex, xflip, yflip, zflip)
                                                foundGrp = CondGrid(xindex, yindex, zindex)
                                            Else
                                                Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfBlock(lnk.Block2)
                                                If Elts.Count > 0 Then
                                                    foundGrp = Elts(0).cndGrp
                                                End If
                                            End If

                                            If foundGrp Then
                                                blnBlocksAssignedToCnd = True
                                                If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                                    lstGrpNums.Add(GrpAssocs(foundGrp))
                                                End If
                                            End If

                                            If Not blnBlocksAssignedToCnd Then
                                                Continue For
                                            Else
                                                NumNeighbors = NumNeighbors + 1
                                            End If
                                        Else
                                            Continue For
                                        End If
                                    End With
                                Case GlbLink.LnkAR2Enum.Surface
                                    ' A link to an empty surface list is skipped.
                                    If lnk.Surfaces2.Count <= 0 Then
                                        Continue For
                                    End If

                                    Dim blnBlocksAssignedToCnd As Boolean = False
                                    ' Each surface is judged by its own block's solid and its
                                    ' 2D/3D direction. Any one conductive surface makes the link
                                    ' count.
                                    For Each surf As GlbSurface.Surface In lnk.Surfaces2
                                        If surf.Block.Solid.Include Then
                                            Dim xindex As Integer = 0
                                            Dim yindex As Integer = 0
                                            Dim zindex As Integer = 0

                                            Dim foundGrp As Integer
                                            If surf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                                getSurfaceGridLocation(surf, xindex, yindex, zindex)
                                                foundGrp = CondGrid(xindex, yindex, zindex)
                                            Else
                                                Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfSurface(surf)
                                                If Elts.Count > 0 Then
                                                    foundGrp = Elts(0).cndGrp
                                                End If
                                            End If

                                            If foundGrp Then
                                                blnBlocksAssignedToCnd = True
                                                If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                                    lstGrpNums.Add(GrpAssocs(foundGrp))
                                                End If
                                            End If
                                        End If
                                    Next
                                    If Not blnBlocksAssignedToCnd Then
                                        Continue For
                                    Else
                                        NumNeighbors = NumNeighbors + 1
                                    End If
                                Case GlbLink.LnkAR2Enum.XYZ
                                    Dim xindex As Integer = 0
                                    Dim yindex As Integer = 0
                                    Dim zindex As Integer = 0
                                    Dim xflip As Boolean = False
                                    Dim yflip As Boolean = False
                                    Dim zflip As Boolean = False

                                    ' The far end is a point. Its global coordinates are mapped to
                                    ' a grid cell, and a cell value of 0 means the point touches
                                    ' no conductor.
                                    getXYZGridLocation(lnk.GetGlbX2, lnk.GetGlbY2, lnk.GetGlbZ2, xindex, yindex, zindex, xflip, yflip, zflip)
                                    Dim foundGrp As Integer = CondGrid(xindex, yindex, zindex)
                                    If foundGrp = 0 Then
                                        Continue For
                                    Else
                                        NumNeighbors = NumNeighbors + 1
                                        If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                            lstGrpNums.Add(GrpAssocs(foundGrp))
                                        End If
                                    End If
                            End Select

                        ' 12 Mar 2010 - added surface centers
                        ' 12 Mar 2010 - added XYZ
                        Case GlbLink.LnkAR1Enum.Surface
                            ' A surface link with no surfaces is skipped before the scan.
                            If lnk.Surfaces1.Count <= 0 Then
                                Continue For
                            End If
                            Dim blnBlocksAssignedToCnd As Boolean = False
                            For Each surf As GlbSurface.Surface In lnk.Surfaces1
                                If surf.Block.Solid.Include Then
                                    Dim xindex As Integer = 0
                                    Dim yindex As Integer = 0
                                    Dim zindex As Integer = 0

                                    Dim foundGrp As Integer
                                    ' In 3D, each surface maps to one grid cell. Otherwise, the
                                    ' first 2D element of the surface gives the group.
                                    If surf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                        getSurfaceGridLocation(surf, xindex, yindex, zindex)
                                        foundGrp = CondGrid(xindex, yindex, zindex)
                                    Else
                                        Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfSurface(surf)
                                        If Elts.Count > 0 Then
                                            foundGrp = Elts(0).cndGrp
                                        End If
                                    End If

                                    If foundGrp Then
                                        blnBlocksAssignedToCnd = True
                                        If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                            lstGrpNums.Add(GrpAssocs(foundGrp))
                                        End If
                                    End If
                                End If
                            Next

                            If Not blnBlocksAssignedToCnd Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                            End If

                        ' Works like the Surface branch but samples surface centres in 2D through
                        ' GetEltsOfSurfaceCenter. An empty surface list leaves the flag False, so
                        ' the link is skipped.
                        Case GlbLink.LnkAR1Enum.SurfaceCenters
                            Dim xindex As Integer = 0
                            Dim yindex As Integer = 0
                            Dim zindex As Integer = 0
                            Dim blnBlocksAssignedToCnd As Boolean = False
                            For Each surf As GlbSurface.Surface In lnk.Surfaces1
                                If surf.Block.Solid.Include Then
                                    Dim foundGrp As Integer
                                    If surf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                                        getSurfaceGridLocation(surf, xindex, yindex, zindex)
                                        foundGrp = CondGrid(xindex, yindex, zindex)
                                    Else
                                        Dim Elts As List(Of GlbSolid2D.Solid2dElt) = Me.s2dInfo.GetEltsOfSurfaceCenter(surf)
                                        If Elts.Count > 0 Then
                                            foundGrp = Elts(0).cndGrp
                                        End If
                                    End If

                                    If foundGrp Then
                                        blnBlocksAssignedToCnd = True
                                        If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                            lstGrpNums.Add(GrpAssocs(foundGrp))
                                        End If
                                    End If
                                End If
                            Next

                            If Not blnBlocksAssignedToCnd Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                            End If

                        Case GlbLink.LnkAR1Enum.XYZ
                            Dim xindex As Integer = 0
                            Dim yindex As Integer = 0
                            Dim zindex As Integer = 0
                            Dim xflip As Boolean = False
                            Dim yflip As Boolean = False
                            Dim zflip As Boolean = False

                            ' The link's first end is itself a point, resolved in the same way as
                            ' the XYZ far end above.
                            getXYZGridLocation(lnk.GetGlbX1, lnk.GetGlbY1, lnk.GetGlbZ1, xindex, yindex, zindex, xflip, yflip, zflip)
                            Dim foundGrp As Integer = CondGrid(xindex, yindex, zindex)
                            If foundGrp = 0 Then
                                Continue For
                            Else
                                NumNeighbors = NumNeighbors + 1
                                If Not lstGrpNums.Contains(GrpAssocs(foundGrp)) Then
                                    lstGrpNums.Add(GrpAssocs(foundGrp))
                                End If
                            End If
                    End Select
                End If
            Next

            ' A node with no conductive link is recorded as group 0 whatever grpNum was passed.
            ' For example, a node linked only to non-conductive blocks gets nodeCondReg(name) = 0.
            If NumNeighbors < 1 Then
                'reset grpnum to zero
                grpNum = 0
            End If
            ' The entry is keyed by node name. An existing entry is overwritten, so nodes sharing
            ' a name keep the last value written.
            If nodeCondReg.ContainsKey(nod_.Name) Then
                nodeCondReg(nod_.Name) = grpNum
            Else
                nodeCondReg.Add(nod_.Name, grpNum)
            End If
            ' The same list object that was passed in is returned, now extended with this node's
            ' groups.
            Return lstGrpNums
        End If
    End Function

#End Region

#Region " Load Electrical Connections "
    Private Sub ReloadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadButton.Click
        Try
            ' The start time is kept in t1 for use elsewhere in the class.
            t1 = Now
            ' Each click builds a new plain form with a single label and keeps it in frmLoading,
            ' so the catch block below can close it.
            frmLoading = New Form
            frmLoading.Text = "Electric Connection"
            Dim lbl As New Label
            lbl.Width = frmLoading.Width
            lbl.Text = "Loading Electrical Connection..."
            frmLoading.Controls.Add(lbl)
            frmLoading.Show()
            ' The work itself runs on BackgroundWorker1. RunWorkerAsync throws if the worker is
            ' already busy, and the catch then reports the error and closes the loading form.
            BackgroundWorker1.RunWorkerAsync()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
            If Not frmLoading Is Nothing Then frmLoading.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both options are passed through unchanged to CalcGrid_new, along with the refreshed 2D
    ''' element info.
    ''' </summary>
    Public Sub LoadElectricalConnection(Optional ByVal blnUseBlksForMatGrid As Boolean = False, Optional ByVal blnCheckLinks As Boolean = True)
        GlbModelE.EMod.Block_Priority()
        ' s2dInfo is cleared first, so a model without inpInfo passes Nothing to CalcGrid_new
        ' instead of info from an earlier load.
        Me.s2dInfo = Nothing
        If Not GlbModelE.EMod.inpInfo Is Nothing Then
            Me.s2dInfo = GlbModelE.EMod.inpInfo.solid2Dinfo
        End If
        Me.CalcGrid_new(blnUseBlksForMatGrid, blnCheckLinks, Me.s2dInfo)
    End Sub
    ''' <summary>
    ''' The function returns True if any included surface has no conductive cell or element, and it
    ''' adds one message per such surface. Surfaces of excluded solids are ignored, and an empty
    ''' list returns False.
    ''' </summary>
    Private Function CheckSurfsCond(ByVal surfs As List(Of GlbSurface.Surface), ByRef lstErrs As List(Of String), ByVal objName As String, ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo) As Boolean
        CheckSurfsCond = False
        For Each surf As GlbSurface.Surface In surfs
            If surf.Block.Solid.Include Then
                If surf.Block.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    Dim dir As GlbGeom.SurfDirEnum = surf.GetGlobalDirection

                    ' The surface's global direction picks the axis. Cells are scanned in the
                    ' layer at the block's first key index on that axis, over the other two axes
                    ' from first key index up to second key index minus one. For example, Y keys 2
                    ' to 5 give cells 2, 3 and 4.
                    Select Case dir
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Dim x As Integer = surf.Block.getX1KeyIndex
                            For j As Integer = surf.Block.getY1KeyIndex To surf.Block.getY2KeyIndex - 1
                                For k As Integer = surf.Block.getZ1KeyIndex To surf.Block.getZ2KeyIndex - 1
                                    ' Any nonzero cell marks the surface as conductive and jumps
                                    ' past the error message.
                                    If Me.CondGrid(x, j, k) Then
                                        GoTo NextSurface
                                    End If
                                Next
                            Next
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            Dim y As Integer = surf.Block.getY1KeyIndex
                            For i As Integer = surf.Block.getX1KeyIndex To surf.Block.getX2KeyIndex - 1
                                For k As Integer = surf.Block.getZ1KeyIndex To surf.Block.getZ2KeyIndex - 1
                                    If Me.CondGrid(i, y, k) Then
                                        GoTo NextSurface
                                    End If
                                Next
                            Next
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            Dim z As Integer = surf.Block.getZ1KeyIndex
                            For i As Integer = surf.Block.getX1KeyIndex To surf.Block.getX2KeyIndex - 1
                                For j As Integer = surf.Block.getY1KeyIndex To surf.Block.getY2KeyIndex - 1
                                    If Me.CondGrid(i, j, z) Then
                                        GoTo NextSurface
                                    End If
                                Next
                            Next
                    End Select
                Else
                    ' For a 2D block, the surface counts as conductive when its first element has
                    ' a nonzero cndGrp.
                    Dim Elts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfSurface(surf)
                    If Elts.Count > 0 Then
                        If Elts(0).cndGrp Then GoTo NextSurface
                    End If
                End If
                ' This line is reached when no conductive cell was found. That includes empty
                ' index ranges, directions not listed above, and 2D surfaces with no elements.
                lstErrs.Add(surf.ToString & " is associated to " & objName & ", but it is not a conductor")
                CheckSurfsCond = True
            End If
' This label is shared by every early exit for a conductive surface.
NextSurface:
        Next
    End Function
    ''' <summary>
    ''' Works like CheckSurfsCond but scans the block's whole cell volume. It returns True and adds
    ''' a message for each included block with no conductive cell.
    ''' </summary>
    Private Function CheckBlocksCond(ByVal blks As List(Of GlbBlk.Block), ByRef lstErrs As List(Of String), ByVal objName As String, ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo) As Boolean
        CheckBlocksCond = False
        For Each blk As GlbBlk.Block In blks
            If blk.Solid.Include Then
                If blk.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    ' For example, a block with X keys 1 to 3, Y keys 0 to 1 and Z keys 4 to 6
                    ' checks cells (1..2, 0, 4..5). The first nonzero cell clears the block.
                    For i As Integer = blk.getX1KeyIndex To blk.getX2KeyIndex - 1
                        For j As Integer = blk.getY1KeyIndex To blk.getY2KeyIndex - 1
                            For k As Integer = blk.getZ1KeyIndex To blk.getZ2KeyIndex - 1
                                If Me.CondGrid(i, j, k) Then
                                    GoTo NextBlock
                                End If
                            Next
                        Next
                    Next
                Else
                    ' For a 2D block, the first element's cndGrp decides the result for the whole
                    ' block.
                    Dim Elts As List(Of GlbSolid2D.Solid2dElt) = s2dInfo.GetEltsOfBlock(blk)
                    If Elts.Count > 0 Then
                        If Elts(0).cndGrp Then GoTo NextBlock
                    End If
                End If
                lstErrs.Add(blk.ToString & " is associated to " & objName & ", but it is not a conductor")
                CheckBlocksCond = True
            End If
NextBlock:
        Next
    End Function
    ''' <summary>
    ''' Only Region_2D conditions are checked, and any other geometry type returns False. The result
    ''' is True when part or all of the region is not a conductor.
    ''' </summary>
    Private Function CheckCurrVoltForNonCondAss(ByVal bc As GlbBC.BCwPtSurfBlk, ByRef lstErrs As List(Of String), ByRef s2dInfo As GlbSolid2D.Solid2dEltInfo) As Boolean
        CheckCurrVoltForNonCondAss = False
        If bc.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
            If bc.PlaneSW = GlbBC.BCwPtSurfBlk.PlaneSwEnum.No Then
                ' With PlaneSW set to No, the region is checked surface by surface. The object
                ' name is built from the runtime type name and bc.Name.
                CheckCurrVoltForNonCondAss = Me.CheckSurfsCond(bc.Surfaces, lstErrs, bc.GetType.Name & " " & bc.Name, s2dInfo)
            Else
                ' SurfsAllBound stays True only while every cell checked is non-conductive.
                ' SurfsAllCond stays True only while every cell checked is conductive.
                Dim SurfsAllBound As Boolean = True
                Dim SurfsAllCond As Boolean = True
                Select Case bc.Direction
                    Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                        ' This picks which side of the plane to sample. For a Current, Xpos reads
                        ' the cell layer at the plane's X key index and Xneg reads the layer just
                        ' below it. Other condition types use the opposite sides.
                        If (TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Xpos) _
                        OrElse (Not TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Xneg) Then
                            Dim x As Integer = bc.getX1KeyIndex
                            For j As Integer = bc.getY1KeyIndex To bc.getY2KeyIndex - 1
                                For k As Integer = bc.getZ1KeyIndex To bc.getZ2KeyIndex - 1
                                    If Me.CondGrid(x, j, k) Then
                                        SurfsAllBound = False
                                    Else
                                        SurfsAllCond = False
                                    End If
                                    ' Once both flags are False the region is known to be mixed,
                                    ' so scanning stops.
                                    If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                Next
                            Next
                        Else
                            Dim x As Integer = bc.getX1KeyIndex
                            ' A plane at key index 0 has no cell layer below it. The region is
                            ' then counted as not all conductive, and SurfsAllBound stays True,
                            ' which leads to the whole-region message.
                            If x < 1 Then
                                SurfsAllCond = False
                            Else
                                ' For example, with the plane at X key 3 and a Current pointing
                                ' Xneg, the cells read are those with x = 2.
                                x -= 1
                                For j As Integer = bc.getY1KeyIndex To bc.getY2KeyIndex - 1
                                    For k As Integer = bc.getZ1KeyIndex To bc.getZ2KeyIndex - 1
                                        If Me.CondGrid(x, j, k) Then
                                            SurfsAllBound = False
                                        Else
                                            SurfsAllCond = False
                                        End If
                                        If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                    Next
                                Next
                            End If
                        End If
                    Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                        ' Applies the same side rule as the X case, here along Y.
                        If (TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Ypos) _
                        OrElse (Not TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Yneg) Then
                            Dim y1 As Integer = bc.getY1KeyIndex
                            For i As Integer = bc.getX1KeyIndex To bc.getX2KeyIndex - 1
                                For k As Integer = bc.getZ1KeyIndex To bc.getZ2KeyIndex - 1
                                    If Me.CondGrid(i, y1, k) Then
                                        SurfsAllBound = False
                                    Else
                                        SurfsAllCond = False
                                    End If
                                    If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                Next
                            Next
                        Else
                            Dim y As Integer = bc.getY1KeyIndex
                            ' A Y plane at index 0 has nothing below it and is handled as the X
                            ' case is.
                            If y < 1 Then
                                SurfsAllCond = False
                            Else
                                y -= 1
                                For i As Integer = bc.getX1KeyIndex To bc.getX2KeyIndex - 1
                                    For k As Integer = bc.getZ1KeyIndex To bc.getZ2KeyIndex - 1
                                        If Me.CondGrid(i, y, k) Then
                                            SurfsAllBound = False
                                        Else
                                            SurfsAllCond = False
                                        End If
                                        If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                    Next
                                Next
                            End If
                        End If
                    Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                        ' Applies the same side rule along Z.
                        If (TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Zpos) _
                        OrElse (Not TypeOf bc Is BCCurrent.Current AndAlso bc.Direction = GlbGeom.PlnDirEnum.Zneg) Then
                            Dim z1 As Integer = bc.getZ1KeyIndex
                            For i As Integer = bc.getX1KeyIndex To bc.getX2KeyIndex - 1
                                For j As Integer = bc.getY1KeyIndex To bc.getY2KeyIndex - 1
                                    If Me.CondGrid(i, j, z1) Then
                                        SurfsAllBound = False
                                    Else
                                        SurfsAllCond = False
                                    End If
                                    If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                Next
                            Next
                        Else
                            Dim z As Integer = bc.getZ1KeyIndex
                            ' A Z plane at index 0 is handled as the X and Y cases are.
                            If z < 1 Then
                                SurfsAllCond = False
                            Else
                                z -= 1
                                For i As Integer = bc.getX1KeyIndex To bc.getX2KeyIndex - 1
                                    For j As Integer = bc.getY1KeyIndex To bc.getY2KeyIndex - 1
                                        If Me.CondGrid(i, j, z) Then
                                            SurfsAllBound = False
                                        Else
                                            SurfsAllCond = False
                                        End If
                                        If Not SurfsAllBound And Not SurfsAllCond Then GoTo done_iter
                                    Next
                                Next
                            End If
                        End If
                End Select
done_iter:
                ' No message is added while SurfsAllCond is still True. That includes empty index
                ' ranges and a Direction that matches none of the cases.
                If Not SurfsAllCond Then
                    CheckCurrVoltForNonCondAss = True
                    ' If every cell read was non-conductive, or the plane had no cell layer, the
                    ' whole region is reported. Otherwise only part of it is reported.
                    If SurfsAllBound Then
                        lstErrs.Add("Region of " & bc.GetType.Name & " " & bc.Name & " is not a conductor")
                    Else
                        lstErrs.Add("Part of the region of " & bc.GetType.Name & " " & bc.Name & " is not a conductor")
                    End If
                End If
            End If
        End If
    End Function
#End Region

End Class
