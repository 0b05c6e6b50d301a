' Finds the block, solid or surface edge under a 2D mouse position in one of three orthographic
' views, named by coords as "XY", "XZ" or "YZ", and then either redraws hover highlights or
' selects the hit. The scans cover every block of every solid in EMod.Solids that is not Hidden
' and has Include set. A block counts only if its extent strictly contains the point on that
' view's two axes. Hover routines rank hits by the distance from the block centre to the point,
' break exact ties by smallest projected area, and repaint only when the result differs from the
' module's LastBlock or LastSolid. Any other coords string finds nothing.
Partial Module GlbDrawE

    ''' <summary>
    ''' Hover handler for block picking: finds the single block under the cursor and repaints
    ''' highlights only if that block differs from LastBlock. The third coordinate is ignored in
    ''' each view; for "XY", z is never read.
    ''' </summary>
    Public Sub Mouse_Block(x As Double, y As Double, z As Double, coords As String)
        Dim p As New System.Drawing.Pen(EMod.MouseOverColor)
        p.Width = 2

        ' Stays Nothing when no block contains the point, and that Nothing is still compared with
        ' LastBlock below so the old hover highlight gets cleared.
        Dim BestBlock As GlbBlk.Block = Nothing

        Dim t As Single
        Dim x1, y1, z1 As Single
        ' -1 marks "no hit yet"; the first containing block is always accepted through the
        ' bestdist = -1 test.
        Dim bestdist As Single = -1
        ' Collects every block tied at the current best distance so the area rule below can choose
        ' between blocks whose centres are equally far away.
        Dim SameBlocks As List(Of GlbBlk.Block) = New List(Of GlbBlk.Block)


        If coords = "XY" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each con As GlbBlk.Block In solid.Components.Values
                        ' Strict comparisons mean a point lying exactly on a block boundary does
                        ' not hit that block.
                        If con.X1 < x And con.X2 > x And con.Y1 < y And con.Y2 > y Then
                            ' Centre of the block in the view plane; ranking by centre distance
                            ' rather than by containment alone favours the block whose middle is
                            ' nearest the cursor when blocks overlap.
                            x1 = (con.X2 + con.X1) / 2
                            y1 = (con.Y2 + con.Y1) / 2
                            t = GlbDefinition.User.dist(x1, y1, x, y)
                            ' A closer block or an equally close one passes this test; an equal
                            ' distance joins the tie list instead of replacing it.
                            If t <= bestdist Or bestdist = -1 Then
                                ' A strictly smaller distance discards earlier ties. On the first
                                ' hit it only clears an already empty list. Ties rely on exact
                                ' Single equality.
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(con)
                                bestdist = t
                                BestBlock = con
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.X1 < x And b.X2 > x And b.Z1 < z And b.Z2 > z Then
                            x1 = (b.X2 + b.X1) / 2
                            z1 = (b.Z2 + b.Z1) / 2
                            t = GlbDefinition.User.dist(x1, z1, x, z)
                            If t <= bestdist Or bestdist = -1 Then
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(b)
                                bestdist = t
                                BestBlock = b
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.Y1 < y And b.Y2 > y And b.Z1 < z And b.Z2 > z Then
                            y1 = (b.Y2 + b.Y1) / 2
                            z1 = (b.Z2 + b.Z1) / 2
                            t = GlbDefinition.User.dist(y1, z1, y, z)
                            If t <= bestdist Or bestdist = -1 Then
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(b)
                                bestdist = t
                                BestBlock = b
                            End If
                        End If
                    Next
                End If
            Next
        End If

        ' Tie-break by smallest projected area. Example: blocks X 0..10, Y 0..10 and X 2..8, Y
        ' 2..8 both have centre (5,5); at the point (5,6) both distances are equal, their areas
        ' are 100 and 36, so the inner 6x6 block wins.
        If SameBlocks.Count > 1 Then
            Dim Area As Double
            Dim minArea As Double = Double.MaxValue
            If coords = "XY" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.X2 - b.X1) * (b.Y2 - b.Y1)
                    If Area < minArea Then
                        minArea = Area
                        BestBlock = b
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.X2 - b.X1) * (b.Z2 - b.Z1)
                    If Area < minArea Then
                        minArea = Area
                        BestBlock = b
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.Y2 - b.Y1) * (b.Z2 - b.Z1)
                    If Area < minArea Then
                        minArea = Area
                        BestBlock = b
                    End If
                Next
            End If
        End If

        ' Reference comparison with module state avoids a full redraw on every mouse move while
        ' the cursor stays over the same block.
        If BestBlock IsNot LastBlock Then
            LastBlock = BestBlock
            ' Clears all highlights first, so both the hover and the selection have to be drawn
            ' again afterwards.
            Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)
            ' bestdist is still -1 only when nothing was hit; in that case the old hover is
            ' cleared but no new one is drawn.
            If bestdist <> -1 Then
                p.Color = EMod.MouseOverColor
                Draw_Block(BestBlock, p, False, True)
            End If

            ' Redraws the current selection in HighlightColor after the clear so it stays visible
            ' under the hover. Items whose owning solid lacks Include are skipped.
            p.Color = EMod.HighlightColor

            For Each Loc As Object In CurrentGeometry
                If TypeOf Loc Is GlbBlk.Block Then
                    If CType(Loc, GlbBlk.Block).Solid.Include Then Draw_Block(Loc, p, False, True)
                ElseIf TypeOf Loc Is GlbGeom.Solid Then
                    If CType(Loc, GlbGeom.Solid).Include Then Draw_SolidBlocks(Loc, p, True)
                ElseIf TypeOf Loc Is GlbSurface.Surface Then
                    If CType(Loc, GlbSurface.Surface).Block.Solid.Include Then Draw_Surface(Loc, p, True)
                End If
            Next

            RefreshGraphics()
        End If
        ' The pen is created on every call, so it is released here whether or not anything was
        ' drawn.
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Click handler for solid picking: the nearest solid comes from getClosestSolid_SetPossible,
    ''' and a non-Nothing result is selected by its string form.
    ''' </summary>
    Public Sub Click_Solid(x As Double, y As Double, z As Double, coords As String)
        Dim closest = getClosestSolid_SetPossible(x, y, z, coords)


        If closest IsNot Nothing Then
            Select_Solid(closest.ToString, True)
        End If

    End Sub


    ''' <summary>
    ''' Hover counterpart of Mouse_Block for whole solids. It runs the same containment,
    ''' centre-distance and area tie-break rules, but records the owning solid and highlights all of
    ''' its blocks.
    ''' </summary>
    Public Sub Mouse_Solid(x As Double, y As Double, z As Double, coords As String)
        Dim p As New System.Drawing.Pen(EMod.MouseOverColor)
        p.Width = 2
        Dim BestSolid As GlbGeom.Solid = Nothing

        Dim t, z1, x1, y1 As Single
        Dim bestdist As Single = -1
        ' Holds blocks, not solids, because the tie-break needs each block's own area; the winning
        ' block's Solid becomes the result.
        Dim SameBlocks As List(Of GlbBlk.Block) = New List(Of GlbBlk.Block)


        If coords = "XY" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each con As GlbBlk.Block In solid.Components.Values
                        If con.X1 < x And con.X2 > x And con.Y1 < y And con.Y2 > y Then
                            x1 = (con.X2 + con.X1) / 2
                            y1 = (con.Y2 + con.Y1) / 2
                            t = GlbDefinition.User.dist(x1, y1, x, y)
                            If t <= bestdist Or bestdist = -1 Then
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(con)
                                bestdist = t
                                ' The solid of the latest accepted block wins; with tied blocks
                                ' from different solids the area pass below makes the final
                                ' choice.
                                BestSolid = solid
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.X1 < x And b.X2 > x And b.Z1 < z And b.Z2 > z Then
                            x1 = (b.X2 + b.X1) / 2
                            z1 = (b.Z2 + b.Z1) / 2
                            t = GlbDefinition.User.dist(x1, z1, x, z)
                            If t <= bestdist Or bestdist = -1 Then
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(b)
                                bestdist = t
                                BestSolid = solid
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.Y1 < y And b.Y2 > y And b.Z1 < z And b.Z2 > z Then
                            y1 = (b.Y2 + b.Y1) / 2
                            z1 = (b.Z2 + b.Z1) / 2
                            t = GlbDefinition.User.dist(y1, z1, y, z)
                            If t <= bestdist Or bestdist = -1 Then
                                If t <> bestdist Then SameBlocks.Clear()
                                SameBlocks.Add(b)
                                bestdist = t
                                BestSolid = solid
                            End If
                        End If
                    Next
                End If
            Next
        End If

        If SameBlocks.Count > 1 Then
            Dim Area As Double
            Dim minArea As Double = Double.MaxValue
            If coords = "XY" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.X2 - b.X1) * (b.Y2 - b.Y1)
                    If Area < minArea Then
                        minArea = Area
                        ' Among equally distant blocks the solid owning the smallest one wins,
                        ' even if another solid owns larger blocks at the same distance.
                        BestSolid = b.Solid
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.X2 - b.X1) * (b.Z2 - b.Z1)
                    If Area < minArea Then
                        minArea = Area
                        BestSolid = b.Solid
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each b As GlbBlk.Block In SameBlocks
                    Area = (b.Y2 - b.Y1) * (b.Z2 - b.Z1)
                    If Area < minArea Then
                        minArea = Area
                        BestSolid = b.Solid
                    End If
                Next
            End If
        End If

        ' Same change test as in Mouse_Block but against LastSolid, so moving between blocks of
        ' one solid causes no repaint.
        If BestSolid IsNot LastSolid Then
            LastSolid = BestSolid

            Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

            ' Without a hit BestSolid is Nothing and only the selection is redrawn below.
            If bestdist <> -1 Then
                p.Color = EMod.MouseOverColor
                Draw_SolidBlocks(BestSolid, p, True)
            End If

            p.Color = EMod.HighlightColor

            For Each Loc As Object In CurrentGeometry
                If TypeOf Loc Is GlbBlk.Block Then
                    If CType(Loc, GlbBlk.Block).Solid.Include Then Draw_Block(Loc, p, False, True)
                ElseIf TypeOf Loc Is GlbGeom.Solid Then
                    If CType(Loc, GlbGeom.Solid).Include Then Draw_SolidBlocks(Loc, p, True)
                ElseIf TypeOf Loc Is GlbSurface.Surface Then
                    If CType(Loc, GlbSurface.Surface).Block.Solid.Include Then Draw_Surface(Loc, p, True)
                End If
            Next
            RefreshGraphics()
        End If
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the surface in lstSurfs whose face plane is nearest the point, measured only along
    ''' the axis normal to that face. minDist doubles as input and output: left at -1 it accepts any
    ''' surface; a caller's positive value admits only surfaces strictly closer. It ends holding the
    ''' winning distance, or is unchanged and the result is Nothing.
    ''' </summary>
    Public Function getClosestSurfaceEdge(lstSurfs As List(Of GlbSurface.Surface), x As Double, y As Double, z As Double, coords As String, Optional ByRef minDist As Double = -1) As GlbSurface.Surface
        Dim res As GlbSurface.Surface = Nothing
        Dim dist As Single

        ' Only faces whose normal lies in the view plane are measured; in "XY" these are the X and
        ' Y faces.
        If coords = "XY" Then
            For Each s In lstSurfs
                Select Case s.GetGlobalSurfDir()
                    Case GlbGeom.SurfDirEnum.X1
                        ' Distance from the face plane to the point along its normal. Example: an
                        ' X2 face at 10 with x = 7.5 gives 2.5, whatever y is.
                        dist = System.Math.Abs(s.Block.X1 - x)
                    Case GlbGeom.SurfDirEnum.X2
                        dist = System.Math.Abs(s.Block.X2 - x)
                    Case GlbGeom.SurfDirEnum.Y1
                        dist = System.Math.Abs(s.Block.Y1 - y)
                    Case GlbGeom.SurfDirEnum.Y2
                        dist = System.Math.Abs(s.Block.Y2 - y)
                End Select
                ' The strict < keeps the first of several equally near surfaces.
                If dist < minDist Or minDist = -1 Then
                    minDist = dist
                    res = s
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each s In lstSurfs
                Select Case s.GetGlobalSurfDir()
                    Case GlbGeom.SurfDirEnum.X1
                        dist = System.Math.Abs(s.Block.X1 - x)
                    Case GlbGeom.SurfDirEnum.X2
                        dist = System.Math.Abs(s.Block.X2 - x)
                    Case GlbGeom.SurfDirEnum.Z1
                        dist = System.Math.Abs(s.Block.Z1 - z)
                    Case GlbGeom.SurfDirEnum.Z2
                        dist = System.Math.Abs(s.Block.Z2 - z)
                End Select
                If dist < minDist Or minDist = -1 Then
                    minDist = dist
                    res = s
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each s In lstSurfs
                Select Case s.GetGlobalSurfDir()
                    Case GlbGeom.SurfDirEnum.Y1
                        dist = System.Math.Abs(s.Block.Y1 - y)
                    Case GlbGeom.SurfDirEnum.Y2
                        dist = System.Math.Abs(s.Block.Y2 - y)
                    Case GlbGeom.SurfDirEnum.Z1
                        dist = System.Math.Abs(s.Block.Z1 - z)
                    Case GlbGeom.SurfDirEnum.Z2
                        dist = System.Math.Abs(s.Block.Z2 - z)
                End Select
                If dist < minDist Or minDist = -1 Then
                    minDist = dist
                    res = s
                End If
            Next
        End If

        Return res
    End Function

    ''' <summary>
    ''' Click handler for edge picking: gathers candidate faces of every visible, included block
    ''' into PossibleSurfaces and selects the one whose plane is nearest the point.
    ''' </summary>
    Public Sub Click_Edge(x As Double, y As Double, z As Double, coords As String)
        ' PossibleSurfaces is module state, so after this call it holds only the candidates for
        ' this click.
        PossibleSurfaces.Clear()

        If coords = "XY" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        ' When the point lies within a block's X span, that block's two Y faces
                        ' are candidates, since they appear as horizontal edges across the cursor
                        ' column; the other axis pair works the same way. No containment on the
                        ' second axis is required.
                        If b.X1 < x And b.X2 > x Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                        If b.Y1 < y And b.Y2 > y Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.X1 < x And b.X2 > x Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                        If b.Z1 < z And b.Z2 > z Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each solid As GlbGeom.Solid In EMod.Solids
                If Not solid.Hidden And solid.Include Then
                    For Each b As GlbBlk.Block In solid.Components.Values
                        If b.Y1 < y And b.Y2 > y Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                        If b.Z1 < z And b.Z2 > z Then
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y1))
                            PossibleSurfaces.Add(b.getSurfofGlobalDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                    Next
                End If
            Next
        End If

        ' A click that finds no candidate edge goes to ClearGeometryIfShiftNotPressed.
        If PossibleSurfaces.Count = 0 Then
            ClearGeometryIfShiftNotPressed()
        Else
            ' Seeded with the first candidate so a lone candidate is selected without ranking and
            ' the area comparison below always has a surface to compare against.
            Dim minSurface As GlbSurface.Surface = PossibleSurfaces(0)
            Dim dist, minDist As Single

            If PossibleSurfaces.Count = 1 Then
                minSurface = PossibleSurfaces(0)
            ElseIf PossibleSurfaces.Count > 1 Then
                minDist = -1
                If coords = "XY" Then
                    For Each s In PossibleSurfaces
                        Select Case s.GetGlobalSurfDir()
                            Case GlbGeom.SurfDirEnum.X1
                                dist = System.Math.Abs(s.Block.X1 - x)
                            Case GlbGeom.SurfDirEnum.X2
                                dist = System.Math.Abs(s.Block.X2 - x)
                            Case GlbGeom.SurfDirEnum.Y1
                                dist = System.Math.Abs(s.Block.Y1 - y)
                            Case GlbGeom.SurfDirEnum.Y2
                                dist = System.Math.Abs(s.Block.Y2 - y)
                        End Select
                        ' Unlike getClosestSurfaceEdge, exact distance ties go to the larger
                        ' surface. Example: two faces each 0.5 away with areas 4 and 12 resolve to
                        ' the 12 face.
                        If dist < minDist OrElse minDist = -1 OrElse (dist = minDist AndAlso s.Area > minSurface.Area) Then
                            minDist = dist
                            minSurface = s
                        End If
                    Next
                ElseIf coords = "XZ" Then
                    For Each s In PossibleSurfaces
                        Select Case s.GetGlobalSurfDir()
                            Case GlbGeom.SurfDirEnum.X1
                                dist = System.Math.Abs(s.Block.X1 - x)
                            Case GlbGeom.SurfDirEnum.X2
                                dist = System.Math.Abs(s.Block.X2 - x)
                            Case GlbGeom.SurfDirEnum.Z1
                                dist = System.Math.Abs(s.Block.Z1 - z)
                            Case GlbGeom.SurfDirEnum.Z2
                                dist = System.Math.Abs(s.Block.Z2 - z)
                        End Select
                        If dist < minDist OrElse minDist = -1 OrElse (dist = minDist AndAlso s.Area > minSurface.Area) Then
                            minDist = dist
                            minSurface = s
                        End If
                    Next
                ElseIf coords = "YZ" Then
                    For Each s In PossibleSurfaces
                        Select Case s.GetGlobalSurfDir()
                            Case GlbGeom.SurfDirEnum.Y1
                                dist = System.Math.Abs(s.Block.Y1 - y)
                            Case GlbGeom.SurfDirEnum.Y2
                                dist = System.Math.Abs(s.Block.Y2 - y)
                            Case GlbGeom.SurfDirEnum.Z1
                                dist = System.Math.Abs(s.Block.Z1 - z)
                            Case GlbGeom.SurfDirEnum.Z2
                                dist = System.Math.Abs(s.Block.Z2 - z)
                        End Select
                        If dist < minDist OrElse minDist = -1 OrElse (dist = minDist AndAlso s.Area > minSurface.Area) Then
                            minDist = dist
                            minSurface = s
                        End If
                    Next
                End If
            End If

            ' The winner is selected through its string form, matching how Click_Solid selects
            ' solids.
            Select_Surface(minSurface.ToString(), True)
        End If
    End Sub

End Module
