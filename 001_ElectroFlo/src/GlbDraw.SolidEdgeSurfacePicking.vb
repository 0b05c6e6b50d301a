Partial Module GlbDraw

    'Finds closest solid and block under the mouse and highlights it
    Public Sub Mouse_Solid(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        ' Hover pick for one 2D view. coords names the plane ("XY", "XZ" or "YZ") and the third
        ' coordinate is ignored. Any other value matches no block. Hidden solids and solids with
        ' Include False are skipped.
        Dim p As New System.Drawing.Pen(CMod.MouseOverColor)
        p.Width = 2

        Dim MinDist As Single
        Dim MinSol As GlbGeom.Solid = Nothing
        ' -1 means no block has matched yet. It stays -1 when the click is inside no block.
        Dim MinDistScaled As Single = -1
        Dim DistX As Single, DistY As Single, DistZ As Single
        Dim CenterX As Single, CenterY As Single, CenterZ As Single

        Dim lstBlocks As New List(Of GlbBlk.Block)

        Select Case coords

            Case "XY"

                For Each Sol As GlbGeom.Solid In CMod.Solids

                    If Sol.Hidden = False And Sol.Include = True Then

                        ' Containment is strict, so a click exactly on a block boundary does not
                        ' count as inside that block.
                        For Each blk As GlbBlk.Block In Sol.Components.Values

                            'find if click is inside blocks x and y dimension
                            If blk.X1 < x And blk.X2 > x And blk.Y1 < y And blk.Y2 > y Then

                                'get center of the block
                                CenterX = (blk.X2 + blk.X1) / 2
                                CenterY = (blk.Y2 + blk.Y1) / 2

                                'find how far you clicked from center
                                DistX = Math.Abs(CenterX - x)
                                DistY = Math.Abs(CenterY - y)

                                'finds actual distance (not scaled)
                                MinDist = Math.Sqrt((Math.Pow(DistX, 2)) + (Math.Pow(DistY, 2)))

                                'If this is the closest block so far add it to list
                                If MinDist <= MinDistScaled Or MinDistScaled = -1 Then
                                    ' An equal distance adds to the tied list, and a strictly
                                    ' smaller one starts the list over. Distances are Single, so a
                                    ' tie means exact equality after rounding. Example: block X
                                    ' 0..10, Y 0..4, click (3,2) gives center (5,2) and distance
                                    ' 2.
                                    If MinDist <> MinDistScaled Then
                                        lstBlocks.Clear()
                                    End If
                                    lstBlocks.Add(blk)
                                    MinDistScaled = MinDist
                                    MinSol = Sol
                                End If
                            End If

                        Next
                    End If
                Next

            Case "XZ"

                For Each Sol As GlbGeom.Solid In CMod.Solids

                    If Sol.Hidden = False And Sol.Include = True Then

                        For Each blk As GlbBlk.Block In Sol.Components.Values

                            'find if click is inside blocks x and Z dimension
                            If blk.X1 < x And blk.X2 > x And blk.Z1 < z And blk.Z2 > z Then

                                'get center of the block
                                CenterX = (blk.X2 + blk.X1) / 2
                                CenterZ = (blk.Z2 + blk.Z1) / 2

                                'find how far you clicked from center
                                DistX = Math.Abs(CenterX - x)
                                DistZ = Math.Abs(CenterZ - z)

                                'finds actual distance (not scaled)
                                MinDist = Math.Sqrt((Math.Pow(DistX, 2)) + (Math.Pow(DistZ, 2)))

                                'If this is the closest block so far add it to list
                                If MinDist <= MinDistScaled Or MinDistScaled = -1 Then
                                    If MinDist <> MinDistScaled Then
                                        lstBlocks.Clear()
                                    End If
                                    lstBlocks.Add(blk)
                                    MinDistScaled = MinDist
                                    MinSol = Sol
                                End If
                            End If

                        Next
                    End If
                Next

            Case "YZ"

                For Each Sol As GlbGeom.Solid In CMod.Solids

                    If Sol.Hidden = False And Sol.Include = True Then

                        For Each blk As GlbBlk.Block In Sol.Components.Values

                            'find if click is inside blocks y and Z dimension
                            If blk.Y1 < y And blk.Y2 > y And blk.Z1 < z And blk.Z2 > z Then

                                'get center of the block
                                CenterY = (blk.Y2 + blk.Y1) / 2
                                CenterZ = (blk.Z2 + blk.Z1) / 2

                                'find how far you clicked from center
                                DistY = Math.Abs(CenterY - y)
                                DistZ = Math.Abs(CenterZ - z)

                                'finds actual distance (not scaled)
                                MinDist = Math.Sqrt((Math.Pow(DistY, 2)) + (Math.Pow(DistZ, 2)))

                                'If this is the closest block so far add it to list
                                If MinDist <= MinDistScaled Or MinDistScaled = -1 Then
                                    If MinDist <> MinDistScaled Then
                                        lstBlocks.Clear()
                                    End If
                                    lstBlocks.Add(blk)
                                    MinDistScaled = MinDist
                                    MinSol = Sol
                                End If
                            End If

                        Next
                    End If
                Next
        End Select

        ' Ties on center distance go to the block with the smallest area in the view plane, and
        ' equal areas keep the earlier block. Example: two blocks both 2 from the click, with
        ' areas 40 and 12, give the solid of the 12 block. MinSol is replaced with that block's
        ' Solid, which can differ from the last tied Sol.
        If lstBlocks.Count > 1 Then
            Dim Area As Double
            Dim smallestArea As Double = Double.MaxValue
            If coords = "XY" Then
                For Each blk As GlbBlk.Block In lstBlocks
                    Area = (blk.X2 - blk.X1) * (blk.Y2 - blk.Y1)
                    If Area < smallestArea Then
                        smallestArea = Area
                        MinSol = blk.Solid
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each blk As GlbBlk.Block In lstBlocks
                    Area = (blk.X2 - blk.X1) * (blk.Z2 - blk.Z1)
                    If Area < smallestArea Then
                        smallestArea = Area
                        MinSol = blk.Solid
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each blk As GlbBlk.Block In lstBlocks
                    Area = (blk.Y2 - blk.Y1) * (blk.Z2 - blk.Z1)
                    If Area < smallestArea Then
                        smallestArea = Area
                        MinSol = blk.Solid
                    End If
                Next
            End If
        End If

        ' Nothing changes while the pointer stays over the same solid, or over none, so the clear
        ' and redraw are skipped. It also means CurrentGeometry is only redrawn here when the
        ' hovered solid changes.
        If ReferenceEquals(MinSol, LastSolid) Then
            p.Dispose()
            Exit Sub
        End If

        ' Updated before drawing, so it holds Nothing after the pointer leaves all solids and the
        ' next hover over a solid redraws.
        LastSolid = MinSol

        'Undo old click
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        'Redo solid (It gets cleared with the block)
        'Determines if click was outside all solids
        If MinDistScaled <> -1 Then

            ' MinSol is Nothing exactly when MinDistScaled stayed -1, so this guard keeps Nothing
            ' out of Draw_SolidBlocks.
            p.Color = CMod.MouseOverColor
            Draw_SolidBlocks(MinSol, p, True)

        End If

        ' Selected items are drawn after the hovered solid, so they are painted last.
        p.Color = CMod.HighlightColor
        For Each Obj As Object In CurrentGeometry
            If TypeOf Obj Is GlbBlk.Block Then
                ' Items whose solid has Include False stay in CurrentGeometry but are not drawn.
                If CType(Obj, GlbBlk.Block).Solid.Include = True Then
                    Draw_Block(Obj, p, False, True)
                End If
            ElseIf TypeOf Obj Is GlbGeom.Solid Then
                If CType(Obj, GlbGeom.Solid).Include = True Then
                    Draw_SolidBlocks(Obj, p, True)
                End If
            ElseIf TypeOf Obj Is GlbSurface.Surface Then
                If CType(Obj, GlbSurface.Surface).Block.Solid.Include = True Then
                    Draw_Surface(Obj, p, True)
                End If
            End If
        Next
        ' The view is refreshed once, after all highlights are drawn.
        RefreshGraphics()
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the surface whose edge line lies nearest the point, measured only along the axis its
    ''' Direction faces. Example: an X2 surface with Block.X2 = 5 and x = 3.5 gives 1.5. minDist is
    ''' read and written: -1 means no bound, otherwise only surfaces strictly closer than the value
    ''' passed in count. Nothing is returned if none does or the list is empty. The winning distance
    ''' is written back, so a caller can carry it across several lists. Ties keep the earlier
    ''' surface.
    ''' </summary>
    Public Function getClosestSurfaceEdge(ByVal lstSurfs As List(Of GlbSurface.Surface), _
                                          ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String, _
                                          Optional ByRef minDist As Double = -1) As GlbSurface.Surface

        Dim MinSurf As GlbSurface.Surface = Nothing
        Dim Dist As Single

        If coords = "XY" Then
            For Each surf As GlbSurface.Surface In lstSurfs
                'gets the disatnce of the clicked point from the edge of hte block for the surface
                Select Case surf.Direction
                    Case GlbGeom.SurfDirEnum.X1
                        Dist = Math.Abs(surf.Block.X1 - x)
                    Case GlbGeom.SurfDirEnum.X2
                        Dist = Math.Abs(surf.Block.X2 - x)
                    Case GlbGeom.SurfDirEnum.Y1
                        Dist = Math.Abs(surf.Block.Y1 - y)
                    Case GlbGeom.SurfDirEnum.Y2
                        Dist = Math.Abs(surf.Block.Y2 - y)


                End Select

                If Dist < minDist Or minDist = -1 Then
                    minDist = Dist
                    MinSurf = surf
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each surf As GlbSurface.Surface In lstSurfs
                'gets the disatnce of the clicked point from the edge of hte block for the surface
                Select Case surf.Direction
                    Case GlbGeom.SurfDirEnum.X1
                        Dist = Math.Abs(surf.Block.X1 - x)
                    Case GlbGeom.SurfDirEnum.X2
                        Dist = Math.Abs(surf.Block.X2 - x)
                    Case GlbGeom.SurfDirEnum.Z1
                        Dist = Math.Abs(surf.Block.Z1 - z)
                    Case GlbGeom.SurfDirEnum.Z2
                        Dist = Math.Abs(surf.Block.Z2 - z)
                End Select

                If Dist < minDist Or minDist = -1 Then
                    minDist = Dist
                    MinSurf = surf
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each surf As GlbSurface.Surface In lstSurfs
                'gets the disatnce of the clicked point from the edge of hte block for the surface
                Select Case surf.Direction
                    Case GlbGeom.SurfDirEnum.Y1
                        Dist = Math.Abs(surf.Block.Y1 - y)
                    Case GlbGeom.SurfDirEnum.Y2
                        Dist = Math.Abs(surf.Block.Y2 - y)
                    Case GlbGeom.SurfDirEnum.Z1
                        Dist = Math.Abs(surf.Block.Z1 - z)
                    Case GlbGeom.SurfDirEnum.Z2
                        Dist = Math.Abs(surf.Block.Z2 - z)
                End Select

                If Dist < minDist Or minDist = -1 Then
                    minDist = Dist
                    MinSurf = surf
                End If
            Next
        End If
        Return MinSurf
    End Function

    ''' <summary>
    ''' A block offers its two edges along one axis when the click lies strictly inside its span on
    ''' the other axis, so the click need not be inside the block. A block containing the click
    ''' offers all four. Example in XY: block X 0..4, Y 0..2 and click (1,5) add Y1 at distance 5
    ''' and Y2 at distance 3 only.
    ''' </summary>
    Public Sub Click_Edge(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        ' Cleared first so candidates from an earlier click never count.
        PossibleSurfaces.Clear()
        If coords = "XY" Then
            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.X1 < x And blk.X2 > x Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y2))

                        End If

                        If blk.Y1 < y And blk.Y2 > y Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X2))

                        End If

                    Next
                End If
            Next
        ElseIf coords = "XZ" Then

            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.X1 < x And blk.X2 > x Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z2))

                        End If

                        If blk.Z1 < z And blk.Z2 > z Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X2))

                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then

            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.Y1 < y And blk.Y2 > y Then

                            'Passes the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z2))

                        End If


                        If blk.Z1 < z And blk.Z2 > z Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y2))

                        End If

                    Next

                End If
            Next
        End If

        ' With no candidate nothing is selected, and the selection is cleared unless Shift is
        ' held.
        If PossibleSurfaces.Count = 0 Then
            ClearGeometryIfShiftNotPressed()
            Exit Sub
        End If

        ' Starting from the first candidate keeps MinSurf from being Nothing, which the Area
        ' comparison in the tie test relies on.
        Dim MinSurf As GlbSurface.Surface = PossibleSurfaces(0)

        If PossibleSurfaces.Count = 1 Then

            'only one surface generated so it's the surface the mouse intersected
            MinSurf = PossibleSurfaces(0)

        ElseIf PossibleSurfaces.Count > 1 Then

            'find the closest surface edge, on a tie the smallest surface
            Dim Dist As Single
            Dim MinDist As Single = -1
            If coords = "XY" Then
                For Each surf As GlbSurface.Surface In PossibleSurfaces
                    'gets the disatnce of the clicked point from the edge of hte block for the surface
                    Select Case surf.Direction
                        Case GlbGeom.SurfDirEnum.X1
                            Dist = Math.Abs(surf.Block.X1 - x)
                        Case GlbGeom.SurfDirEnum.X2
                            Dist = Math.Abs(surf.Block.X2 - x)
                        Case GlbGeom.SurfDirEnum.Y1
                            Dist = Math.Abs(surf.Block.Y1 - y)
                        Case GlbGeom.SurfDirEnum.Y2
                            Dist = Math.Abs(surf.Block.Y2 - y)
                    End Select

                    ' OrElse lets the first candidate pass on MinDist = -1. On equal distance the
                    ' smaller Area wins. On equal distance and equal area the earlier candidate
                    ' stays.
                    If Dist < MinDist OrElse MinDist = -1 OrElse (Dist = MinDist AndAlso surf.Area < MinSurf.Area) Then
                        MinDist = Dist
                        MinSurf = surf
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each surf As GlbSurface.Surface In PossibleSurfaces
                    'gets the disatnce of the clicked point from the edge of hte block for the surface
                    Select Case surf.Direction
                        Case GlbGeom.SurfDirEnum.X1
                            Dist = Math.Abs(surf.Block.X1 - x)
                        Case GlbGeom.SurfDirEnum.X2
                            Dist = Math.Abs(surf.Block.X2 - x)
                        Case GlbGeom.SurfDirEnum.Z1
                            Dist = Math.Abs(surf.Block.Z1 - z)
                        Case GlbGeom.SurfDirEnum.Z2
                            Dist = Math.Abs(surf.Block.Z2 - z)
                    End Select

                    If Dist < MinDist OrElse MinDist = -1 OrElse (Dist = MinDist AndAlso surf.Area < MinSurf.Area) Then
                        MinDist = Dist
                        MinSurf = surf
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each surf As GlbSurface.Surface In PossibleSurfaces
                    'gets the disatnce of the clicked point from the edge of hte block for the surface
                    Select Case surf.Direction
                        Case GlbGeom.SurfDirEnum.Y1
                            Dist = Math.Abs(surf.Block.Y1 - y)
                        Case GlbGeom.SurfDirEnum.Y2
                            Dist = Math.Abs(surf.Block.Y2 - y)
                        Case GlbGeom.SurfDirEnum.Z1
                            Dist = Math.Abs(surf.Block.Z1 - z)
                        Case GlbGeom.SurfDirEnum.Z2
                            Dist = Math.Abs(surf.Block.Z2 - z)
                    End Select

                    If Dist < MinDist OrElse MinDist = -1 OrElse (Dist = MinDist AndAlso surf.Area < MinSurf.Area) Then
                        MinDist = Dist
                        MinSurf = surf
                    End If
                Next
            End If

        End If

        'first point of the selection has been clicked, start drawing with cursor selection
        Select_Surface(MinSurf.ToString, True)

    End Sub

    'Selects a surface rectangle that was clicked on
    Public Sub Click_Surface_Face(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String)

        ' Candidates are the two faces normal to the view axis of each block whose rectangle
        ' strictly contains the click: Z1/Z2 in XY, Y1/Y2 in XZ and X1/X2 in YZ.
        PossibleSurfaces.Clear()
        If coords = "XY" Then
            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.X1 < x And blk.X2 > x And blk.Y1 < y And blk.Y2 > y Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then

            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.X1 < x And blk.X2 > x And blk.Z1 < z And blk.Z2 > z Then

                            'Pass the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                    Next
                End If
            Next

        ElseIf coords = "YZ" Then
            'go through all blocks, if this block found add surfaces
            For Each Sol As GlbGeom.Solid In CMod.Solids

                If Sol.Hidden = False And Sol.Include = True Then

                    For Each blk As GlbBlk.Block In Sol.Components.Values

                        'find if click is inside blocks x and y dimension
                        If blk.Y1 < y And blk.Y2 > y And blk.Z1 < z And blk.Z2 > z Then

                            'Passes the surface if the dimension fits and you are within
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(blk.getSurfofDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        End If

        If PossibleSurfaces.Count = 0 Then
            ClearGeometryIfShiftNotPressed()
            Exit Sub
        End If

        Dim MinDist As Single = -1

        Dim MinSurf As GlbSurface.Surface = PossibleSurfaces(0)

        If PossibleSurfaces.Count = 1 Then

            'only one surface generated so it's the surface the mouse intersected
            MinSurf = PossibleSurfaces(0)

        ElseIf PossibleSurfaces.Count > 1 Then
            'find the surface whose center is closest to the point
            Dim Dist As Single
            Dim cX As Single, cY As Single, cZ As Single
            Dim OriginY As Single, OriginZ As Single, OriginX As Single
            If coords = "XY" Then
                ' The distance is taken from the block's center in the view plane, so the two
                ' faces of one block always share it and tie. Strict < keeps the one added first
                ' (Z1 before Z2 in XY). Blocks stacked along the view axis with the same footprint
                ' also tie, and the first one found in CMod.Solids order wins. Example: block X
                ' 0..4, Y 0..2, click (1,1) gives center (2,1) and distance 1.
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    'gets the disatnce of the clicked point from the center of hte surface
                    OriginX = (PossibleSurfaces(i).Block.X2 + PossibleSurfaces(i).Block.X1) / 2
                    OriginY = (PossibleSurfaces(i).Block.Y2 + PossibleSurfaces(i).Block.Y1) / 2

                    cX = Math.Abs(OriginX - x)
                    cY = Math.Abs(OriginY - y)

                    Dist = Math.Sqrt((cX ^ 2) + (cY ^ 2))

                    If Dist < MinDist Or MinDist = -1 Then
                        MinDist = Dist
                        MinSurf = PossibleSurfaces(i)
                    End If
                Next
            ElseIf coords = "XZ" Then
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    'gets the disatnce of the clicked point from the center of hte surface
                    OriginX = (PossibleSurfaces(i).Block.X2 + PossibleSurfaces(i).Block.X1) / 2
                    OriginZ = (PossibleSurfaces(i).Block.Z2 + PossibleSurfaces(i).Block.Z1) / 2

                    cX = Math.Abs(OriginX - x)
                    cZ = Math.Abs(OriginZ - z)

                    Dist = Math.Sqrt((cX ^ 2) + (cZ ^ 2))

                    If Dist < MinDist Or MinDist = -1 Then
                        MinDist = Dist
                        MinSurf = PossibleSurfaces(i)
                    End If
                Next
            ElseIf coords = "YZ" Then
                For i As Integer = 0 To PossibleSurfaces.Count - 1
                    'gets the disatnce of the clicked point from the center of hte surface
                    OriginY = (PossibleSurfaces(i).Block.Y2 + PossibleSurfaces(i).Block.Y1) / 2
                    OriginZ = (PossibleSurfaces(i).Block.Z2 + PossibleSurfaces(i).Block.Z1) / 2

                    cY = Math.Abs(OriginY - y)
                    cZ = Math.Abs(OriginZ - z)

                    Dist = Math.Sqrt((cY ^ 2) + (cZ ^ 2))

                    If Dist < MinDist Or MinDist = -1 Then
                        MinDist = Dist
                        MinSurf = PossibleSurfaces(i)
                    End If
                Next
            End If

        End If

        'first point of the selection has been clicked, start drawing with cursor selection
        Select_Surface(MinSurf.ToString, True)

    End Sub

    ''' <summary>
    ''' Tests the point (a,b) against the midpoint and both ends of the link from (a1,b1) to
    ''' (a2,b2), sampling only these three points. minDist is read and written with -1 as no bound.
    ''' It ends as the smallest of its incoming value and the three distances, and True means at
    ''' least one of them beat the incoming value. Example: link (0,0)-(4,0) and point (2,3) give a
    ''' midpoint distance of 3 and end distances of 3.61, so minDist goes from -1 to 3.
    ''' </summary>
    Private Function isLinkCloser(ByVal a As Double, ByVal b As Double, _
                                  ByVal a1 As Double, ByVal b1 As Double, _
                                  ByVal a2 As Double, ByVal b2 As Double, _
                                  ByRef minDist As Double) As Boolean

        Dim lDist As Double, lDistScaled As Double
        Dim isCloser As Boolean = False

        'Checks middle of surface link.

        'find how far you clicked from point
        Dim cenA As Double = (a1 + a2) / 2
        Dim cenB As Double = (b1 + b2) / 2

        lDist = Math.Abs(cenA - a)
        lDistScaled = Math.Abs(cenB - b)

        'finds actual distance (not scaled)
        Dim tempDist As Double = Math.Sqrt((Math.Pow(lDist, 2)) + (Math.Pow(lDistScaled, 2)))

        'If this is the closest link so far remember it
        If tempDist < minDist Or minDist = -1 Then
            minDist = tempDist
            isCloser = True
        End If

        'Checks first point of surface

        'find how far you clicked from point
        lDist = Math.Abs(a1 - a)
        lDistScaled = Math.Abs(b1 - b)

        'finds actual distance (not scaled)
        tempDist = Math.Sqrt((Math.Pow(lDist, 2)) + (Math.Pow(lDistScaled, 2)))

        'If this is the closest link so far remember it
        If tempDist < minDist Or minDist = -1 Then
            minDist = tempDist
            isCloser = True
        End If


        'Checks second point of surface 

        'find how far you clicked from point
        lDist = Math.Abs(a2 - a)
        lDistScaled = Math.Abs(b2 - b)

        'finds actual distance (not scaled)
        tempDist = Math.Sqrt((Math.Pow(lDist, 2)) + (Math.Pow(lDistScaled, 2)))

        'If this is the closest link so far remember it
        If tempDist < minDist Or minDist = -1 Then
            minDist = tempDist
            isCloser = True
        End If

        Return isCloser


    End Function

End Module
