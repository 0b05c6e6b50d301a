' Draws mesh objects into three orthogonal 2D views (XY, XZ and YZ): solid outlines on one grid
' slice, single blocks, shadow elements with their nodes, and shadow blocks. A Draw2DWindow
' argument picks one view or All. Each routine turns 3D extents into view coordinates by passing
' the matching pair of X, Y or Z values to that view's DrawLine, DrawRect, FillRect or DrawPSet
' helper. Grid drawing reads the key-point lists in CMod.MeshProperties together with BlockGrid,
' so both must describe the same mesh when Draw_Solids_SingleColor runs. Draw_Blocks_SingleColor
' and Draw_SolidBlocks pass each block to Draw_Block or a per-view variant, which chooses a
' rectangle, a hatched fill or a single line.
Partial Module GlbDraw

    ''' <summary>
    ''' Outlines every solid found in one slice of BlockGrid. A cell edge is drawn only where the
    ''' neighbouring cell holds no block or belongs to a different Solid object, so edges shared by
    ''' cells of the same solid are skipped and each solid shows only its outer boundary. planeEltID
    ''' is the fixed grid index of the slice: the third index in XY, the second in XZ and the first
    ''' in YZ. With All, the same number therefore picks a slice along a different axis in each
    ''' view. The pen is built from col and disposed at the end.
    ''' </summary>
    Public Sub Draw_Solids_SingleColor(ByVal planeEltID As Integer, ByVal col As Color, ByVal draw2d As Draw2DWindow)

        Dim pen As New Pen(col)

        'Draw XY Plane
        If draw2d = Draw2DWindow.XY OrElse draw2d = Draw2DWindow.All Then
            ' Cell i spans key points i and i + 1, hence the upper bound Count - 2: with 5 X key
            ' points the cells are 0 to 3. With fewer than 2 key points the loop does not run and
            ' nothing is drawn.
            For i As Integer = 0 To CMod.MeshProperties.KeyPntsX.Count - 2
                For j As Integer = 0 To CMod.MeshProperties.KeyPntsY.Count - 2
                    ' BlockGrid is indexed (x, y, z) here. An empty cell, or a block whose Solid
                    ' is Nothing, leaves sol_ij as Nothing and draws nothing for that cell.
                    Dim blk_ij As Block = BlockGrid(i, j, planeEltID)
                    Dim sol_ij As Solid = Nothing
                    If blk_ij IsNot Nothing Then
                        sol_ij = blk_ij.Solid
                    End If
                    ' Each occupied cell tests its four sides on its own, so a single isolated
                    ' cell gets all four edges and a cell deep inside a solid gets none.
                    If sol_ij IsNot Nothing Then

                        'bottom line
                        If j > 0 Then
                            ' Interior row: the bottom edge is drawn only when the cell below is
                            ' empty or belongs to another solid.
                            Dim blk_bottom As Block = BlockGrid(i, j - 1, planeEltID)
                            ' Solids are compared by reference, so two distinct Solid objects
                            ' count as different even if their contents match. Cells of one solid
                            ' must share the same instance to merge.
                            If blk_bottom Is Nothing OrElse Not Object.ReferenceEquals(blk_bottom.Solid, sol_ij) Then
                                DrawLineXY(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsY(j).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsY(j).XK, _
                                           pen, False)
                            End If
                        Else
                            ' Row 0 lies on the mesh boundary, so its bottom edge is always drawn,
                            ' at the first Y key point.
                            DrawLineXY(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsY(0).XK, _
                                       CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsY(0).XK, _
                                       pen, False)
                        End If

                        'top line
                        If j < CMod.MeshProperties.KeyPntsY.Count - 2 Then
                            ' The cell above exists only while j is below the last cell index
                            ' Count - 2. Otherwise the else branch draws the mesh's top boundary.
                            Dim blk_top As Block = BlockGrid(i, j + 1, planeEltID)
                            If blk_top Is Nothing OrElse Not Object.ReferenceEquals(blk_top.Solid, sol_ij) Then
                                DrawLineXY(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' The last row's top edge is drawn at CMod.LastYkeyVal instead of
                            ' being read from KeyPntsY(j + 1).
                            DrawLineXY(CMod.MeshProperties.KeyPntsX(i).XK, CMod.LastYkeyVal, _
                                       CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.LastYkeyVal, _
                                       pen, False)
                        End If

                        'left line
                        If i > 0 Then
                            ' Left neighbour test. As with rows, a vertical edge between two cells
                            ' of the same solid is not drawn.
                            Dim blk_left As Block = BlockGrid(i - 1, j, planeEltID)
                            If blk_left Is Nothing OrElse Not Object.ReferenceEquals(blk_left.Solid, sol_ij) Then
                                DrawLineXY(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsY(j).XK, _
                                           CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' Column 0 is on the boundary, so its left edge is drawn
                            ' unconditionally at the first X key point.
                            DrawLineXY(CMod.MeshProperties.KeyPntsX(0).XK, CMod.MeshProperties.KeyPntsY(j).XK, _
                                       CMod.MeshProperties.KeyPntsX(0).XK, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                       pen, False)
                        End If

                        'right line
                        If i < CMod.MeshProperties.KeyPntsX.Count - 2 Then
                            ' The right neighbour exists only while i is below the last column
                            ' index Count - 2.
                            Dim blk_right As Block = BlockGrid(i + 1, j, planeEltID)
                            If blk_right Is Nothing OrElse Not Object.ReferenceEquals(blk_right.Solid, sol_ij) Then
                                DrawLineXY(CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsY(j).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' The last column's right edge uses CMod.LastXkeyVal, mirroring the
                            ' top-edge case.
                            DrawLineXY(CMod.LastXkeyVal, CMod.MeshProperties.KeyPntsY(j).XK, _
                                       CMod.LastXkeyVal, CMod.MeshProperties.KeyPntsY(j + 1).XK, _
                                       pen, False)
                        End If

                    End If 'if blk_ij is not nothing
                Next 'j (y index)
            Next 'i (x index)
        End If


        'Draw the XZ Plane
        If draw2d = Draw2DWindow.XZ OrElse draw2d = Draw2DWindow.All Then
            ' XZ view: the same edge test, with k running over Z cells as the view's vertical axis
            ' and planeEltID fixed as the Y index.
            For i As Integer = 0 To CMod.MeshProperties.KeyPntsX.Count - 2
                For k As Integer = 0 To CMod.MeshProperties.KeyPntsZ.Count - 2
                    Dim blk_ik As Block = BlockGrid(i, planeEltID, k)
                    Dim sol_ik As Solid = Nothing
                    If blk_ik IsNot Nothing Then
                        sol_ik = blk_ik.Solid
                    End If
                    ' Same gate as in XY: only cells whose block has a Solid get edges.
                    If sol_ik IsNot Nothing Then

                        'bottom line
                        If k > 0 Then
                            ' Bottom and top here mean the k - 1 and k + 1 neighbours along Z.
                            Dim blk_bottom As Block = BlockGrid(i, planeEltID, k - 1)
                            If blk_bottom Is Nothing OrElse Not Object.ReferenceEquals(blk_bottom.Solid, sol_ik) Then
                                DrawLineXZ(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           pen, False)
                            End If
                        Else
                            DrawLineXZ(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsZ(0).XK, _
                                       CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsZ(0).XK, _
                                       pen, False)
                        End If

                        'top line
                        If k < CMod.MeshProperties.KeyPntsZ.Count - 2 Then
                            Dim blk_top As Block = BlockGrid(i, planeEltID, k + 1)
                            If blk_top Is Nothing OrElse Not Object.ReferenceEquals(blk_top.Solid, sol_ik) Then
                                DrawLineXZ(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' The top of the last Z cell uses CMod.LastZkeyVal rather than a
                            ' KeyPntsZ entry.
                            DrawLineXZ(CMod.MeshProperties.KeyPntsX(i).XK, CMod.LastZkeyVal, _
                                       CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.LastZkeyVal, _
                                       pen, False)
                        End If

                        'left line
                        If i > 0 Then
                            Dim blk_left As Block = BlockGrid(i - 1, planeEltID, k)
                            If blk_left Is Nothing OrElse Not Object.ReferenceEquals(blk_left.Solid, sol_ik) Then
                                DrawLineXZ(CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsX(i).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            DrawLineXZ(CMod.MeshProperties.KeyPntsX(0).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                       CMod.MeshProperties.KeyPntsX(0).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                       pen, False)
                        End If

                        'right line
                        If i < CMod.MeshProperties.KeyPntsX.Count - 2 Then
                            ' The right neighbour is the i + 1 cell along X. For the last X column
                            ' the else branch draws at CMod.LastXkeyVal.
                            Dim blk_right As Block = BlockGrid(i + 1, planeEltID, k)
                            If blk_right Is Nothing OrElse Not Object.ReferenceEquals(blk_right.Solid, sol_ik) Then
                                DrawLineXZ(CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsX(i + 1).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            DrawLineXZ(CMod.LastXkeyVal, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                       CMod.LastXkeyVal, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                       pen, False)
                        End If

                    End If 'if blk_ik is not nothing
                Next 'k (z index)
            Next 'i (x index)
        End If


        'Draw the YZ Plane
        If draw2d = Draw2DWindow.YZ OrElse draw2d = Draw2DWindow.All Then
            ' YZ view: j runs along the horizontal axis and k along the vertical one, with
            ' planeEltID fixed as the X index. Left and right therefore mean the j - 1 and j + 1
            ' cells.
            For j As Integer = 0 To CMod.MeshProperties.KeyPntsY.Count - 2
                For k As Integer = 0 To CMod.MeshProperties.KeyPntsZ.Count - 2
                    Dim blk_jk As Block = BlockGrid(planeEltID, j, k)
                    Dim sol_jk As Solid = Nothing
                    If blk_jk IsNot Nothing Then
                        sol_jk = blk_jk.Solid
                    End If
                    ' Only cells that hold a solid are outlined, as in the other two views.
                    If sol_jk IsNot Nothing Then

                        'bottom line
                        If k > 0 Then
                            Dim blk_bottom As Block = BlockGrid(planeEltID, j, k - 1)
                            If blk_bottom Is Nothing OrElse Not Object.ReferenceEquals(blk_bottom.Solid, sol_jk) Then
                                DrawLineYZ(CMod.MeshProperties.KeyPntsY(j).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           pen, False)
                            End If
                        Else
                            DrawLineYZ(CMod.MeshProperties.KeyPntsY(j).XK, CMod.MeshProperties.KeyPntsZ(0).XK, _
                                       CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.MeshProperties.KeyPntsZ(0).XK, _
                                       pen, False)
                        End If

                        'top line
                        If k < CMod.MeshProperties.KeyPntsZ.Count - 2 Then
                            ' Above means the k + 1 cell along Z. The last Z row is closed at
                            ' CMod.LastZkeyVal.
                            Dim blk_top As Block = BlockGrid(planeEltID, j, k + 1)
                            If blk_top Is Nothing OrElse Not Object.ReferenceEquals(blk_top.Solid, sol_jk) Then
                                DrawLineYZ(CMod.MeshProperties.KeyPntsY(j).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            DrawLineYZ(CMod.MeshProperties.KeyPntsY(j).XK, CMod.LastZkeyVal, _
                                       CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.LastZkeyVal, _
                                       pen, False)
                        End If

                        'left line
                        If j > 0 Then
                            Dim blk_left As Block = BlockGrid(planeEltID, j - 1, k)
                            If blk_left Is Nothing OrElse Not Object.ReferenceEquals(blk_left.Solid, sol_jk) Then
                                DrawLineYZ(CMod.MeshProperties.KeyPntsY(j).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsY(j).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' First Y column: its left edge lies on the mesh boundary and is
                            ' always drawn.
                            DrawLineYZ(CMod.MeshProperties.KeyPntsY(0).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                       CMod.MeshProperties.KeyPntsY(0).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                       pen, False)
                        End If

                        'right line
                        If j < CMod.MeshProperties.KeyPntsY.Count - 2 Then
                            Dim blk_right As Block = BlockGrid(planeEltID, j + 1, k)
                            If blk_right Is Nothing OrElse Not Object.ReferenceEquals(blk_right.Solid, sol_jk) Then
                                DrawLineYZ(CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                           CMod.MeshProperties.KeyPntsY(j + 1).XK, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                           pen, False)
                            End If
                        Else
                            ' The last Y cell's right edge uses CMod.LastYkeyVal, the same value
                            ' that closes the top of the XY view.
                            DrawLineYZ(CMod.LastYkeyVal, CMod.MeshProperties.KeyPntsZ(k).XK, _
                                       CMod.LastYkeyVal, CMod.MeshProperties.KeyPntsZ(k + 1).XK, _
                                       pen, False)
                        End If

                    End If 'if blk_jk is not nothing
                Next 'k (z index)
            Next 'j (y index)
        End If

        ' Disposed once, after whichever views were drawn, because one pen serves all three views.
        pen.Dispose()

    End Sub

    ''' <summary>
    ''' Draws each block in blks in one colour. The routine is chosen once from draw2d: All goes
    ''' through Draw_Block for every view, and a single view goes to Draw_BlockXY, Draw_BlockXZ or
    ''' Draw_BlockYZ. fill and temp keep their defaults, so blocks are outlined only. An empty list,
    ''' or a draw2d value other than the four tested, draws nothing.
    ''' </summary>
    Public Sub Draw_Blocks_SingleColor(ByVal blks As List(Of Block), ByVal col As Color, Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Dim pen As New Pen(col)

        ' Branching before the loop means each block is handled by one routine only, and the
        ' draw2d test runs once rather than once per block.
        If draw2d = Draw2DWindow.All Then
            For Each blk As Block In blks
                Draw_Block(blk, pen)
            Next
        ElseIf draw2d = Draw2DWindow.XY Then
            For Each blk As Block In blks
                Draw_BlockXY(blk, pen)
            Next
        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each blk As Block In blks
                Draw_BlockXZ(blk, pen)
            Next
        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each blk As Block In blks
                Draw_BlockYZ(blk, pen)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws one block in all three views. For a Block, direction2D picks the shape per view.
    ''' ThreeD gives a rectangle in every view. TwoDX, TwoDY or TwoDZ gives the full rectangle only
    ''' in the view that lacks that axis (YZ, XZ or XY), and a line from (X1,Y1) to (X2,Y2)
    ''' projected into each of the other two. fill replaces outlines with a forward-diagonal hatch
    ''' in the pen's colour; lines are never filled. temp is passed unchanged to every helper.
    ''' </summary>
    Public Sub Draw_Block(ByVal block As BlockBase, ByVal pen As Pen, Optional ByVal fill As Boolean = False, Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then

            Dim blk As Block = CType(block, Block)

            ' A direction2D value that matches no Case draws nothing for this block.
            Select Case blk.direction2D
                Case Direction2DEnum.ThreeD
                    If fill = False Then
                        DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                        DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                        DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    Else
                        ' One hatch brush serves all three fills and is disposed after them.
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXY(block.X1, block.Y1, block.X2, block.Y2, brush, temp)
                        FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, brush, temp)
                        FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, brush, temp)
                        brush.Dispose()
                    End If
                Case Direction2DEnum.TwoDX
                    ' Example: a TwoDX block with X1=0, Y1=5, X2=10, Y2=5 draws the segment
                    ' (0,5)-(10,5) in XY rather than a rectangle.
                    DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                    DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    If fill = False Then
                        DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, brush, temp)
                    End If
                Case Direction2DEnum.TwoDY
                    DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                    DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                    If fill = False Then
                        DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, brush, temp)
                    End If
                Case Direction2DEnum.TwoDZ
                    DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                    DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    If fill = False Then
                        DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXY(block.X1, block.Y1, block.X2, block.Y2, brush, temp)
                    End If
            End Select

        Else
            ' Other BlockBase types are never tested for direction2D. They always get the same
            ' three rectangles or fills as a ThreeD block.
            If fill = False Then
                DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
            Else
                Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXY(block.X1, block.Y1, block.X2, block.Y2, brush, temp)
                FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, brush, temp)
                FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, brush, temp)
            End If
        End If

    End Sub

    ''' <summary>
    ''' XY-only form of Draw_Block. ThreeD and TwoDZ blocks, and non-Block bases, get a rectangle or
    ''' hatch. TwoDX and TwoDY blocks get a single line from (X1,Y1) to (X2,Y2). fill has no effect
    ''' on the line case.
    ''' </summary>
    Public Sub Draw_BlockXY(ByVal block As BlockBase, ByVal pen As Pen, Optional ByVal fill As Boolean = False, Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then

            Dim blk As Block = CType(block, Block)

            Select Case blk.direction2D
                Case Direction2DEnum.ThreeD, Direction2DEnum.TwoDZ
                    If fill = False Then
                        DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXY(block.X1, block.Y1, block.X2, block.Y2, brush, temp)
                    End If
                Case Direction2DEnum.TwoDX, Direction2DEnum.TwoDY
                    DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
            End Select

        Else

            If fill = False Then
                DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
            Else
                Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXY(block.X1, block.Y1, block.X2, block.Y2, brush, temp)
            End If

        End If

    End Sub

    ''' <summary>
    ''' XZ-only form of Draw_Block. ThreeD and TwoDY blocks, and non-Block bases, get a rectangle or
    ''' hatch. TwoDX and TwoDZ blocks get a single line from (X1,Z1) to (X2,Z2).
    ''' </summary>
    Public Sub Draw_BlockXZ(ByVal block As BlockBase, ByVal pen As Pen, Optional ByVal fill As Boolean = False, Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then

            Dim blk As Block = CType(block, Block)

            Select Case blk.direction2D
                Case Direction2DEnum.ThreeD, Direction2DEnum.TwoDY
                    If fill = False Then
                        DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, brush, temp)
                    End If
                Case Direction2DEnum.TwoDX, Direction2DEnum.TwoDZ
                    DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
            End Select

        Else

            If fill = False Then
                DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
            Else
                Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, brush, temp)
            End If

        End If

    End Sub

    ''' <summary>
    ''' YZ-only form of Draw_Block. ThreeD and TwoDX blocks, and non-Block bases, get a rectangle or
    ''' hatch. TwoDY and TwoDZ blocks get a single line from (Y1,Z1) to (Y2,Z2).
    ''' </summary>
    Public Sub Draw_BlockYZ(ByVal block As BlockBase, ByVal pen As Pen, Optional ByVal fill As Boolean = False, Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then

            Dim blk As Block = CType(block, Block)

            Select Case blk.direction2D
                Case Direction2DEnum.ThreeD, Direction2DEnum.TwoDX
                    If fill = False Then
                        DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                    Else
                        Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, brush, temp)
                    End If
                Case Direction2DEnum.TwoDY, Direction2DEnum.TwoDZ
                    DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
            End Select

        Else

            If fill = False Then
                DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
            Else
                Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, pen.Color)
                FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, brush, temp)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Outlines every block of a solid in all three views through Draw_Block. fill stays False and
    ''' temp is forwarded. The loop variable converts each value of sol.Components to Block. An
    ''' empty Components collection draws nothing.
    ''' </summary>
    Public Sub Draw_SolidBlocks(ByVal sol As Solid, ByVal pen As Pen, Optional ByVal temp As Boolean = False)

        For Each blk As Block In sol.Components.Values
            Draw_Block(blk, pen, , temp)
        Next

    End Sub

    ''' <summary>
    ''' Draws the elements and nodes of proj.MSData as gray rectangles and white points. Each
    ''' element appears only in the view facing its direction: Xneg or Xpos in YZ, Yneg or Ypos in
    ''' XZ, Zneg or Zpos in XY. Node1 and Node3 are used as opposite corners of the rectangle.
    ''' Elements are drawn first, so the node points are drawn after them.
    ''' </summary>
    Public Sub Draw_ShadowElts_Nodes(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        'Elements
        Dim elementPen As New Pen(Color.Gray)
        For Each elt As MultiSysData.Element In proj.MSData.lstElts
            ' An element whose dir matches none of these Cases is not drawn. A matching element is
            ' skipped when its view is not selected.
            Select Case elt.dir
                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        ' Only Node1 and Node3 are read, as diagonal corners. The node values are
                        ' taken through skeyX, skeyY and skeyZ, each via ValNK.
                        DrawRectYZ(elt.Node1.skeyY.ValNK, elt.Node1.skeyZ.ValNK, elt.Node3.skeyY.ValNK, elt.Node3.skeyZ.ValNK, elementPen, False)
                    End If
                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawRectXZ(elt.Node1.skeyX.ValNK, elt.Node1.skeyZ.ValNK, elt.Node3.skeyX.ValNK, elt.Node3.skeyZ.ValNK, elementPen, False)
                    End If
                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawRectXY(elt.Node1.skeyX.ValNK, elt.Node1.skeyY.ValNK, elt.Node3.skeyX.ValNK, elt.Node3.skeyY.ValNK, elementPen, False)
                    End If
            End Select
        Next
        elementPen.Dispose()

        'Nodes
        Dim nodeBrush As SolidBrush = CType(System.Drawing.Brushes.White, SolidBrush)

        ' Nodes are looped once per selected view, so with All each node is drawn three times,
        ' once in each view, as a size-4 point.
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
            For Each nd As MultiSysData.EltNode In proj.MSData.lstEltNodes
                DrawPSetXY(nd.skeyX.ValNK, nd.skeyY.ValNK, nodeBrush, 4, False)
            Next
        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
            For Each nd As MultiSysData.EltNode In proj.MSData.lstEltNodes
                DrawPSetXZ(nd.skeyX.ValNK, nd.skeyZ.ValNK, nodeBrush, 4, False)
            Next
        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
            For Each nd As MultiSysData.EltNode In proj.MSData.lstEltNodes
                DrawPSetYZ(nd.skeyY.ValNK, nd.skeyZ.ValNK, nodeBrush, 4, False)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws every entry of CMod.ShadowBlocks in all three views as a gray hatch fill, then a gray
    ''' dashed outline, then calls Draw_ShadowKeys. There is no view argument, so all three views
    ''' are always drawn. An empty ShadowBlocks list still draws the shadow keys.
    ''' </summary>
    Public Sub Draw_ShadowBlocks()

        Dim shadowPen As New Pen(System.Drawing.Color.Gray)
        shadowPen.DashStyle = Drawing2D.DashStyle.Dash

        For Each sblk As ShadowBlock In CMod.ShadowBlocks
            ' A new hatch brush is created for each shadow block and disposed at the end of the
            ' same iteration.
            Dim brush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.ForwardDiagonal, Color.Gray)
            FillRectXY(sblk.X1, sblk.Y1, sblk.X2, sblk.Y2, brush, False)
            FillRectYZ(sblk.Y1, sblk.Z1, sblk.Y2, sblk.Z2, brush, False)
            FillRectXZ(sblk.X1, sblk.Z1, sblk.X2, sblk.Z2, brush, False)
            brush.Dispose()
        Next

        'Drawing Shadow Outline must be done after drawing the fill so fill is behind outline
        For Each sblk As ShadowBlock In CMod.ShadowBlocks
            ' The same dashed pen draws all outlines and is disposed only after this second pass.
            DrawRectXY(sblk.X1, sblk.Y1, sblk.X2, sblk.Y2, shadowPen, False)
            DrawRectYZ(sblk.Y1, sblk.Z1, sblk.Y2, sblk.Z2, shadowPen, False)
            DrawRectXZ(sblk.X1, sblk.Z1, sblk.X2, sblk.Z2, shadowPen, False)
        Next
        shadowPen.Dispose()

        ' Called after both passes, so the shadow keys are drawn after the fills and outlines.
        Draw_ShadowKeys()

    End Sub

End Module
