' Turns a click in one of three 2D views (the XY, XZ or YZ plane, named by coords) into the
' selection of a block face or a link, and keeps the shared selection state in step.
' Click_Surface_Face gathers the faces of visible, included blocks whose extent contains the
' click. It picks the one whose block centre lies nearest and passes that face's name to
' Select_Surface. Click_Link asks getClosestLink, which scores every visible link through
' isLinkCloser, and hands the winner to Select_Link. Select_Surface and Select_Block share
' PossibleSurfaces, PossibleBlocks, CurrentGeometry and MDI3D.PossibleComboBox, treat Shift as
' add-or-toggle, and then redraw the highlights.
Partial Module GlbDrawE
    ''' <summary>
    ''' x, y and z are the click in model coordinates, and only the two axes named by coords are
    ''' read, so the third may hold anything. A coords value other than "XY", "XZ" or "YZ" leaves
    ''' the candidate list empty and ends in the no-hit path.
    ''' </summary>
    Public Sub Click_Surface_Face(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim srf As GlbSurface.Surface
        Dim d As Double
        Dim x_split As Double
        Dim y_split As Double
        Dim z_split As Double

        ' PossibleSurfaces is module state that Select_Surface later uses to fill the combo box,
        ' so it is reset here before each pick.
        PossibleSurfaces.Clear()
        If coords = "XY" Then
            ' In the XY view the normal is Z, so a block is hit when the click lies strictly
            ' inside its X and Y extent, and both of its Z faces become candidates. Because the
            ' comparisons are strict, a click exactly on a block edge misses it: for a block
            ' spanning X 0..10 and Y 2..4, a click at (5, 4) is rejected because 4 < 4 fails.
            For Each s As GlbGeom.Solid In EMod.Solids
                ' Blocks of hidden solids and of solids not included are skipped, so they can
                ' never be picked by clicking.
                If Not s.Hidden() And s.Include() Then
                    For Each b As GlbBlk.Block In s.Components.Values
                        If b.X1 < x And b.X2 > x And _
                            b.Y1 < y And b.Y2 > y Then

                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            ' In the XZ view the normal is Y, so the test uses X and Z and the two Y faces are the
            ' candidates.
            For Each s As GlbGeom.Solid In EMod.Solids
                If Not s.Hidden() And s.Include() Then
                    For Each b As GlbBlk.Block In s.Components.Values
                        If b.X1 < x And b.X2 > x And _
                            b.Z1 < z And b.Z2 > z Then

                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            ' In the YZ view the normal is X, so the test uses Y and Z and the two X faces are the
            ' candidates.
            For Each s As GlbGeom.Solid In EMod.Solids
                If Not s.Hidden() And s.Include() Then
                    For Each b As GlbBlk.Block In s.Components.Values
                        If b.Y1 < y And b.Y2 > y And _
                            b.Z1 < z And b.Z2 > z Then

                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        End If
        ' When nothing is under the cursor, the outcome is left to ClearGeometryIfShiftNotPressed
        ' and Select_Surface is not reached.
        If PossibleSurfaces.Count = 0 Then
            ClearGeometryIfShiftNotPressed()
            Exit Sub
        End If
        srf = PossibleSurfaces(0)
        If PossibleSurfaces.Count = 1 Then
            srf = PossibleSurfaces(0)
        ElseIf PossibleSurfaces.Count > 1 Then
            ' d = -1 means no distance yet. Since distances are not negative, the first candidate
            ' always wins, and later ones replace it only when strictly nearer. Both faces of one
            ' block share the same centre, so between them the one added first, the lower face, is
            ' kept.
            d = -1
            If coords = "XY" Then
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    ' Candidates are ranked by the centre of their owning block in the view plane,
                    ' not by the face itself, and the coordinate along the normal axis is set to
                    ' zero and unused. For a block spanning X 2..8 and Y 0..4 the centre is (5,
                    ' 2).
                    x_split = (PossibleSurfaces(i).Block.X2 + PossibleSurfaces(i).Block.X1) / 2.0
                    y_split = (PossibleSurfaces(i).Block.Y2 + PossibleSurfaces(i).Block.Y1) / 2.0
                    z_split = 0.0
                    ' new_d is a Single, so the distance is rounded to single precision before the
                    ' comparison. Two blocks whose centres are almost equally far may then compare
                    ' as equal, and the earlier one stays.
                    Dim new_d As Single = User.dist(x_split, y_split, x, y)
                    If new_d < d Or d = -1 Then
                        d = new_d
                        srf = PossibleSurfaces(i)
                    End If
                Next
            ElseIf coords = "XZ" Then
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    x_split = (PossibleSurfaces(i).Block.X2 + PossibleSurfaces(i).Block.X1) / 2.0
                    y_split = 0.0
                    z_split = (PossibleSurfaces(i).Block.Z2 + PossibleSurfaces(i).Block.Z1) / 2.0
                    ' This is the same ranking as in the XY view, with Z in place of Y.
                    Dim new_d As Single = User.dist(x_split, z_split, x, z)
                    If new_d < d Or d = -1 Then
                        d = new_d
                        srf = PossibleSurfaces(i)
                    End If
                Next
            ElseIf coords = "YZ" Then
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    x_split = 0
                    y_split = (PossibleSurfaces(i).Block.Y2 + PossibleSurfaces(i).Block.Y1) / 2.0
                    z_split = (PossibleSurfaces(i).Block.Z2 + PossibleSurfaces(i).Block.Z1) / 2.0
                    ' This is the same ranking, using Y and Z.
                    Dim new_d As Single = User.dist(y_split, z_split, y, z)
                    If new_d < d Or d = -1 Then
                        d = new_d
                        srf = PossibleSurfaces(i)
                    End If
                Next
            End If
        End If
        ' The chosen surface is passed by name and resolved again inside Select_Surface. True
        ' keeps PossibleSurfaces, so every face under the cursor appears in the combo box for the
        ' user to switch to.
        Select_Surface(srf.ToString(), True)
    End Sub
    ''' <summary>
    ''' (a, b) is the click in the view plane and (a1, b1)-(a2, b2) is one candidate segment, scored
    ''' by the nearest of its midpoint and its two ends. minDist is the running best shared by the
    ''' caller across all links and is updated in place; -1 means none yet, so the first call always
    ''' returns True. True means at least one of the three points beat the best so far, which lets
    ''' the caller take this link as the current winner. Swapping the two ends gives the same
    ''' result.
    ''' </summary>
    Private Function isLinkCloser(ByVal a As Double, ByVal b As Double, ByVal a1 As Double, ByVal b1 As Double, ByVal a2 As Double, ByVal b2 As Double, ByRef minDist As Double) As Boolean
        Dim returnedValue As Boolean
        Dim midA As Double
        Dim midB As Double
        Dim currDist As Double
        returnedValue = False
        ' For ends (0, 0) and (4, 2) the midpoint is (2, 1), so a click near the centre of a long
        ' link still finds it even when both ends are far away.
        midA = (a1 + a2) / 2.0
        midB = (b1 + b2) / 2.0
        currDist = User.dist(midA, midB, a, b)
        ' Each of the three checks compares against minDist as already lowered by the checks
        ' before it, so a later point only counts if it beats an earlier point of the same segment
        ' too.
        If currDist < minDist Or minDist = -1 Then
            minDist = currDist
            returnedValue = True
        End If
        currDist = User.dist(a1, b1, a, b)
        If currDist < minDist Or minDist = -1 Then
            minDist = currDist
            returnedValue = True
        End If
        Dim dA As Double, dB As Double
        dA = Math.Abs(a2 - a)
        dB = Math.Abs(b2 - b)
        currDist = User.dist(a2, b2, a, b)
        If currDist < minDist Or minDist = -1 Then
            minDist = currDist
            returnedValue = True
        End If
        Return returnedValue
    End Function
    ''' <summary>
    ''' Returns the visible, included link whose midpoint or either end lies nearest the click in
    ''' the plane given by coords. It returns Nothing when there are no links, none qualify, or
    ''' coords is none of the three view names. Each end comes from one of three sources, chosen by
    ''' its AppReg value: the GetGlb coordinates, a node's coordinates, or the midpoint of each
    ''' surface attached to that end.
    ''' </summary>
    Public Function getClosestLink(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbLink.Link
        Dim closestLink As GlbLink.Link

        Dim x_split As Double
        Dim y_split As Double
        Dim z_split As Double
        Dim d As Double

        Dim a As Single
        Dim b As Single
        Dim c As Single

        ' This is the early exit for an empty model. A model whose links are all hidden or
        ' excluded instead falls through the loops and returns Nothing.
        If EMod.Links.Count = 0 Then
            Return Nothing
        End If
        closestLink = Nothing
        ' d is the running best distance passed by reference to every isLinkCloser call, so the
        ' comparison spans all links, not just one. closestLink is replaced whenever a call
        ' reports a new best.
        d = -1
        If coords = "XY" Then
            For Each lnk As GlbLink.Link In EMod.Links.Values
                If lnk.Include() AndAlso Not lnk.Hidden() Then
                    ' End 1 and end 2 are classified separately, giving nine branches per view. An
                    ' AppReg1 or AppReg2 value outside the listed cases skips the link.
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            If isLinkCloser(x, y, lnk.GetGlbX1(), lnk.GetGlbY1(), lnk.GetGlbX2(), lnk.GetGlbY2(), d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(x, y, lnk.GetGlbX1(), lnk.GetGlbY1(), lnk.Node2.X, lnk.Node2.Y, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' A surface end contributes one candidate segment per attached
                            ' surface, each ending at that surface's midpoint. Surfaces on
                            ' excluded solids are skipped, so if all of them are excluded this
                            ' link is never scored.
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    ' getSurfaceMidPt fills x_split, y_split and z_split for this
                                    ' view, and only the two in-plane values are passed on.
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, y, lnk.GetGlbX1(), lnk.GetGlbY1(), x_split, y_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            If isLinkCloser(x, y, lnk.Node1.X, lnk.Node1.Y, lnk.GetGlbX2(), lnk.GetGlbY2(), d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(x, y, lnk.Node1.X, lnk.Node1.Y, lnk.Node2.X, lnk.Node2.Y, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, y, lnk.Node1.X, lnk.Node1.Y, x_split, y_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, y, x_split, y_split, lnk.GetGlbX2(), lnk.GetGlbY2(), d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, y, x_split, y_split, lnk.Node2.X, lnk.Node2.Y, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            ' Surface-to-surface links are scored over every pair made of an
                            ' included surface from end 1 and one from end 2. With 2 and 3
                            ' surfaces that is 6 segments, each tested at three points.
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    For Each srf2 As GlbSurface.Surface In lnk.Surfaces2
                                        If srf2.Block.Solid.Include() Then
                                            ' a, b and c are Singles, so the midpoint of the
                                            ' second surface is held at single precision.
                                            srf2.getSurfaceMidPt(coords, a, b, c)
                                            If isLinkCloser(x, y, x_split, y_split, a, b, d) Then
                                                closestLink = lnk
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        ElseIf coords = "XZ" Then
            ' The XZ view uses the same scheme, with X and Z as the plane axes.
            For Each lnk As GlbLink.Link In EMod.Links.Values
                If lnk.Include() AndAlso Not lnk.Hidden() Then
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            If isLinkCloser(x, z, lnk.GetGlbX1(), lnk.GetGlbZ1(), lnk.GetGlbX2(), lnk.GetGlbZ2(), d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(x, z, lnk.GetGlbX1(), lnk.GetGlbZ1(), lnk.Node2.X, lnk.Node2.Z, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, z, lnk.GetGlbX1(), lnk.GetGlbZ1(), x_split, z_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            ' The ends are passed in the other order here. isLinkCloser scores
                            ' both ends and the midpoint alike, so the result is the same.
                            If isLinkCloser(x, z, lnk.GetGlbX2(), lnk.GetGlbZ2(), lnk.Node1.X, lnk.Node1.Z, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(x, z, lnk.Node1.X, lnk.Node1.Z, lnk.Node2.X, lnk.Node2.Z, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, z, x_split, z_split, lnk.Node1.X, lnk.Node1.Z, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, z, lnk.GetGlbX2(), lnk.GetGlbZ2(), x_split, z_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(x, z, lnk.Node2.X, lnk.Node2.Z, x_split, z_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    For Each srf2 As GlbSurface.Surface In lnk.Surfaces2
                                        If srf2.Block.Solid.Include() Then
                                            srf2.getSurfaceMidPt(coords, a, b, c)
                                            ' a and c are the X and Z of the end-2 surface
                                            ' midpoint in this view.
                                            If isLinkCloser(x, z, a, c, x_split, z_split, d) Then
                                                closestLink = lnk
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        ElseIf coords = "YZ" Then
            ' The YZ view uses the same scheme, with Y and Z as the plane axes.
            For Each lnk As GlbLink.Link In EMod.Links.Values
                If lnk.Include() AndAlso Not lnk.Hidden() Then
                    If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            If isLinkCloser(y, z, lnk.GetGlbY1(), lnk.GetGlbZ1(), lnk.GetGlbY2(), lnk.GetGlbZ2(), d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(y, z, lnk.GetGlbY1(), lnk.GetGlbZ1(), lnk.Node2.Y, lnk.Node2.Z, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(y, z, lnk.GetGlbY1(), lnk.GetGlbZ1(), y_split, z_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            If isLinkCloser(y, z, lnk.Node1.Y, lnk.Node1.Z, lnk.GetGlbY2(), lnk.GetGlbZ2(), d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            If isLinkCloser(y, z, lnk.Node1.Y, lnk.Node1.Z, lnk.Node2.Y, lnk.Node2.Z, d) Then
                                closestLink = lnk
                            End If
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces2
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(y, z, lnk.Node1.Y, lnk.Node1.Z, y_split, z_split, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        End If
                    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
                        If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(y, z, y_split, z_split, lnk.GetGlbY2(), lnk.GetGlbZ2(), d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    If isLinkCloser(y, z, y_split, z_split, lnk.Node2.Y, lnk.Node2.Z, d) Then
                                        closestLink = lnk
                                    End If
                                End If
                            Next
                        ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
                            For Each srf As GlbSurface.Surface In lnk.Surfaces1
                                If srf.Block.Solid.Include() Then
                                    srf.getSurfaceMidPt(coords, x_split, y_split, z_split)
                                    For Each srf2 As GlbSurface.Surface In lnk.Surfaces2
                                        If srf2.Block.Solid.Include() Then
                                            srf2.getSurfaceMidPt(coords, a, b, c)
                                            ' b and c are the Y and Z of the end-2 surface
                                            ' midpoint.
                                            If isLinkCloser(y, z, y_split, z_split, b, c, d) Then
                                                closestLink = lnk
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If
        ' The result is the link from the last call that lowered d. Ties keep the earlier link,
        ' because isLinkCloser needs a strictly smaller distance.
        Return closestLink
    End Function
    Public Sub Click_Link(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim closestLink As GlbLink.Link

        ' When no link qualifies, the current selection is left untouched, unlike a surface click
        ' that misses.
        closestLink = getClosestLink(x, y, z, coords)
        If Not closestLink Is Nothing Then
            Select_Link(closestLink)
        End If
        Exit Sub
    End Sub
    Public Sub Select_Link(ByVal lnk As GlbLink.Link)
        ' A link always replaces the whole selection. Shift is not consulted here and no highlight
        ' is drawn; only the text boxes are refreshed.
        CurrentGeometry.Clear()
        CurrentGeometry.Add(lnk)
        MDI3D.setTextBoxesWithSelections(True)
    End Sub
    ''' <summary>
    ''' closestSurfaceStr is a surface name resolved through User.getSurfFromName. When
    ''' otherPossibleSurfaces is False, the candidate list is reduced to this surface alone; True
    ''' keeps the faces gathered by Click_Surface_Face. Without Shift the selection becomes just
    ''' this surface. With Shift the surface is added, or removed if it is already selected, so
    ''' repeated Shift clicks toggle it.
    ''' </summary>
    Public Sub Select_Surface(ByVal closestSurfaceStr As String, ByVal otherPossibleSurfaces As Boolean)
        Dim closestSurface As GlbSurface.Surface
        Dim pn As Drawing.Pen

        ' An empty name does nothing, leaving the selection, the combo box and the highlights as
        ' they were.
        If closestSurfaceStr = "" Then
            Exit Sub
        End If

        closestSurface = User.getSurfFromName(closestSurfaceStr)
        If Not otherPossibleSurfaces Then
            PossibleSurfaces.Clear()
        End If

        ' The combo box is rebuilt from PossibleSurfaces each time, so it always mirrors the
        ' current candidates.
        MDI3D.PossibleComboBox.Items.Clear()

        If User.ShiftIsPressed() = False Then
            CurrentGeometry.Clear()
        End If

        ' This makes sure the chosen surface is listed even when it was passed in directly rather
        ' than found by a click.
        If Not PossibleSurfaces.Contains(closestSurface) Then
            PossibleSurfaces.Add(closestSurface)
        End If
        For Each srf As GlbSurface.Surface In PossibleSurfaces
            MDI3D.PossibleComboBox.Items.Add(srf)
        Next
        ' This branch is only reached with Shift held when the surface is already selected.
        ' Without Shift the selection was just cleared, so Contains is False and the surface is
        ' added. After a removal the combo box has no selected item.
        If CurrentGeometry.Contains(closestSurface) And User.ShiftIsPressed() Then
            CurrentGeometry.Remove(closestSurface)
        Else
            CurrentGeometry.Add(closestSurface)
            MDI3D.PossibleComboBox.SelectedItem = closestSurface
        End If
        pn = New Drawing.Pen(EMod.HighlightColor)
        pn.Width = 2.0
        ' Highlights are wiped and every selected surface is redrawn, so surfaces added
        ' earlier with Shift stay highlighted and a removed one loses its highlight.
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)
        pn.Color = EMod.HighlightColor
        ' Surfaces whose solid is excluded stay in CurrentGeometry but are not highlighted. Other
        ' entries, such as blocks or links added by other selections, are ignored here.
        For Each obj In CurrentGeometry
            If TypeOf obj Is GlbSurface.Surface Then
                If CType(obj, GlbSurface.Surface).Block.Solid.Include() Then
                    Draw_Surface(obj, pn, True)
                End If
            End If
        Next
        ' The pen is disposed after drawing so its GDI resources are released.
        pn.Dispose()
        MDI3D.setTextBoxesWithSelections(True)
        RefreshGraphics()
    End Sub
    ''' <summary>
    ''' This is the block counterpart of Select_Surface, using PossibleBlocks and the same Shift
    ''' rule. closestBlockStr holds a solid name, then a dot, then the block's key in that solid's
    ''' Components.
    ''' </summary>
    Public Sub Select_Block(ByVal closestBlockStr As String, ByVal otherPossibleBlocks As Boolean)
        Dim closestBlock As GlbBlk.Block
        Dim pn As Drawing.Pen

        Dim splitstring As String()
        If closestBlockStr = "" Then
            Exit Sub
        End If
        ' For "S1.B2" the solid "S1" is looked up and then its component "B2". Only the first two
        ' dot-separated parts are used, so anything after a further dot is dropped.
        splitstring = closestBlockStr.Split(".")
        closestBlock = EMod.Solid_GetByName(splitstring(0)).Components(splitstring(1))

        If Not otherPossibleBlocks Then
            PossibleBlocks.Clear()
        End If

        MDI3D.PossibleComboBox.Items.Clear()
        If User.ShiftIsPressed() = False Then
            CurrentGeometry.Clear()
        End If
        ' Highlights are cleared before the selection changes, and new ones are drawn below only
        ' in the branch that adds a block.
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)
        If Not PossibleBlocks.Contains(closestBlock) Then
            PossibleBlocks.Add(closestBlock)
        End If
        For Each blk As GlbBlk.Block In PossibleBlocks
            MDI3D.PossibleComboBox.Items.Add(blk)
        Next
        If CurrentGeometry.Contains(closestBlock) And User.ShiftIsPressed() Then
            CurrentGeometry.Remove(closestBlock)
        Else
            pn = New Drawing.Pen(EMod.HighlightColor)
            pn.Width = 2.0
            CurrentGeometry.Add(closestBlock)
            MDI3D.PossibleComboBox.SelectedItem = closestBlock
            pn.Color = EMod.HighlightColor
            ' Every selected block of an included solid is redrawn with the highlight pen, so
            ' earlier Shift selections stay marked alongside the new one.
            For Each obj In CurrentGeometry
                If TypeOf obj Is GlbBlk.Block Then
                    If CType(obj, GlbBlk.Block).Solid.Include() Then
                        Draw_Block(obj, pn, False, True)
                    End If
                End If
            Next
            pn.Dispose()
        End If
        ' The text boxes and the display are refreshed on both paths, whether a block was added or
        ' removed.
        MDI3D.setTextBoxesWithSelections(True)
        RefreshGraphics()
    End Sub

End Module
