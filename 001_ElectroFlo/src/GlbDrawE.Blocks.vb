' Renders the model's blocks and solids as outlines or hatched fills in the three orthographic
' views (XY, XZ and YZ), plus a gray layer of mesh elements and their nodes. Draw_Blocks and
' Draw_Blocks_SingleColor pick a routine from the Draw2DWindow argument and hand each block to
' Draw_Block, Draw_BlockXY, Draw_BlockXZ or Draw_BlockYZ. Those routines use the block's
' direction2D to decide whether it appears as a rectangle or as an edge-on line.
' Draw_Solids_SingleColor works differently: it walks the key-point grid of one plane through
' BlockGrid and draws only the cell edges that separate different solids, which gives each solid's
' outline. All routines read shared state from EMod and projE.MSData and draw through the
' unqualified DrawLine, DrawRect, FillRect and DrawPSet helpers.
Option Strict Off
Option Explicit On

Imports XPTable.Models
Imports System.Drawing.Drawing2D
Imports ElectroFlo.GlbGeom
Imports System.Runtime.InteropServices.Marshal

Partial Module GlbDrawE

    ''' <summary>
    ''' Draws every visible block of EMod.Blk_Ordered in its own color. With All, each block goes to
    ''' Draw_Block for all three views at once; otherwise it goes to the routine for the chosen
    ''' window. The four branches differ only in the routine they call, so a change to the
    ''' visibility rule must be made in each of them.
    ''' </summary>
    Public Sub Draw_Blocks(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' An empty ordered list means there is nothing to draw, so the method returns before any
        ' pen is created.
        If EMod.Blk_Ordered.Count = 0 Then Return

        If draw2d = Draw2DWindow.All Then
            For Each blk In EMod.Blk_Ordered
                ' A block is drawn only when its owning solid is not hidden and is marked for
                ' inclusion. Not binds tighter than And, so this reads (Not Hidden) And Include.
                ' Both flags are read through blk.Solid, so every block in the list must have a
                ' Solid.
                If Not blk.Solid.Hidden And blk.Solid.Include Then
                    ' A fresh pen per block carries that block's color and is disposed right after
                    ' the draw, so no pen outlives its iteration.
                    Dim pen = New Pen(blk.Color)
                    Draw_Block(blk, pen, Temp:=False)
                    pen.Dispose()
                End If
            Next

        ElseIf draw2d = Draw2DWindow.XY Then
            For Each blk In EMod.Blk_Ordered
                If Not blk.Solid.Hidden And blk.Solid.Include Then
                    Dim pen = New Pen(blk.Color)
                    Draw_BlockXY(blk, pen, Temp:=False)
                    pen.Dispose()
                End If
            Next

        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each blk In EMod.Blk_Ordered
                If Not blk.Solid.Hidden And blk.Solid.Include Then
                    Dim pen = New Pen(blk.Color)
                    Draw_BlockXZ(blk, pen, Temp:=False)
                    pen.Dispose()
                End If
            Next

        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each blk In EMod.Blk_Ordered
                If Not blk.Solid.Hidden And blk.Solid.Include Then
                    Dim pen = New Pen(blk.Color)
                    Draw_BlockYZ(blk, pen, Temp:=False)
                    pen.Dispose()
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Outlines the solids that cut one grid plane, all in one color. planeEltID is the index on
    ''' the axis the view leaves out: the Z index for XY, the Y index for XZ and the X index for YZ.
    ''' With All, the same number therefore picks a different plane in each view. An edge is drawn
    ''' only where the neighbouring cell belongs to another solid or to none, so grid lines inside a
    ''' solid vanish and only its boundary remains.
    ''' </summary>
    Public Sub Draw_Solids_SingleColor(ByVal planeEltID As Integer,
                                       ByVal col As Color,
                                       ByVal draw2d As GlbDrawE.Draw2DWindow)

        ' One pen serves all three view passes and is disposed at the very end.
        Dim pen = New Pen(col)

        If draw2d = Draw2DWindow.XY OrElse
            draw2d = Draw2DWindow.All Then

            ' Key points split each axis into Count-1 cells, so the loops run from 0 to Count-2.
            ' With four X key points the cells are xx = 0, 1 and 2, and cell 2 spans KeyPntsX(2)
            ' to KeyPntsX(3). Fewer than two key points on an axis gives no iterations.
            For xx = 0 To EMod.MeshProperties.KeyPntsX.Count - 2
                For yy = 0 To EMod.MeshProperties.KeyPntsY.Count - 2
                    '
                    'this routine finds the belonging Sol
                    Dim blk = BlockGrid(xx, yy, planeEltID)
                    Dim Sol As Solid = Nothing
                    ' An empty grid cell yields no block and therefore no solid, so that cell
                    ' draws nothing.
                    If blk IsNot Nothing Then Sol = blk.Solid
                    '
                    'things here are resolved now.  draw
                    If Sol IsNot Nothing Then
                        '
                        '2 lines down xy
                        If yy > 0 Then
                            ' Inner edge on the low-Y side: it is drawn when the cell at yy-1 is
                            ' empty or belongs to a different Solid object. Object identity, not
                            ' equality, is compared. Two distinct solids therefore always get a
                            ' border between them, and that border is drawn once from each side.
                            Dim belongToAbove = BlockGrid(xx, yy - 1, planeEltID)
                            If belongToAbove Is Nothing OrElse
                            Not ReferenceEquals(belongToAbove.Solid, Sol) Then
                                DrawLineXY(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsY(yy).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsY(yy).XK, pen, Temp:=False)
                            End If
                        Else
                            ' The first row has no neighbour below index 0, so its low-Y edge is
                            ' always drawn, at KeyPntsY(0).
                            DrawLineXY(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsY(0).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsY(0).XK, pen, Temp:=False)
                        End If

                        ' High-Y edge: an inner neighbour exists only while yy is below the last
                        ' cell index, Count-2.
                        If yy < EMod.MeshProperties.KeyPntsY.Count - 2 Then
                            Dim belongToUnder = BlockGrid(xx, yy + 1, planeEltID)
                            If belongToUnder Is Nothing OrElse
                            Not ReferenceEquals(belongToUnder.Solid, Sol) Then
                                DrawLineXY(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsY(yy + 1).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsY(yy + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            ' In the last row the outer edge is drawn at EMod.LastYkeyVal rather
                            ' than at KeyPntsY(yy + 1). The same pattern closes every axis in all
                            ' three views.
                            DrawLineXY(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.LastYkeyVal,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.LastYkeyVal, pen, Temp:=False)
                        End If

                        '
                        '2 lines across xy
                        If xx > 0 Then
                            ' The left and right edges repeat the neighbour test along X, drawing
                            ' vertical segments from KeyPntsY(yy) to KeyPntsY(yy + 1).
                            Dim belongToLeft = BlockGrid(xx - 1, yy, planeEltID)
                            If belongToLeft Is Nothing OrElse
                            Not ReferenceEquals(belongToLeft.Solid, Sol) Then
                                DrawLineXY(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsY(yy).XK,
                                       EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsY(yy + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineXY(EMod.MeshProperties.KeyPntsX(0).XK, EMod.MeshProperties.KeyPntsY(yy).XK,
                                       EMod.MeshProperties.KeyPntsX(0).XK, EMod.MeshProperties.KeyPntsY(yy + 1).XK, pen, Temp:=False)
                        End If

                        ' High-X edge at KeyPntsX(xx + 1): it is drawn when the cell at xx+1 holds
                        ' a different solid or none.
                        If xx < EMod.MeshProperties.KeyPntsX.Count - 2 Then
                            Dim belongToRight = BlockGrid(xx + 1, yy, planeEltID)
                            If belongToRight Is Nothing OrElse
                            Not ReferenceEquals(belongToRight.Solid, Sol) Then
                                DrawLineXY(EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsY(yy).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsY(yy + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            ' Example: with four X key points, xx = 2 is the last cell, so its
                            ' right edge is drawn at EMod.LastXkeyVal without any neighbour test.
                            DrawLineXY(EMod.LastXkeyVal, EMod.MeshProperties.KeyPntsY(yy).XK,
                                       EMod.LastXkeyVal, EMod.MeshProperties.KeyPntsY(yy + 1).XK, pen, Temp:=False)
                        End If
                    End If
                Next
            Next
        End If

        '
        'xz
        If draw2d = Draw2DWindow.XZ OrElse
            draw2d = Draw2DWindow.All Then

            ' XZ view: the same outline rule applies, with planeEltID as the Y index in BlockGrid
            ' and zz taking the role yy has in the XY pass.
            For xx = 0 To EMod.MeshProperties.KeyPntsX.Count - 2
                For zz = 0 To EMod.MeshProperties.KeyPntsZ.Count - 2
                    '
                    'this routine finds the belonging Sol
                    Dim blk = BlockGrid(xx, planeEltID, zz)
                    Dim Sol As Solid = Nothing
                    If blk IsNot Nothing Then Sol = blk.Solid
                    '
                    'things here are resolved now.  draw
                    If Sol IsNot Nothing Then
                        '
                        '2 lines down xz
                        If zz > 0 Then
                            ' Neighbour on the low-Z side of the cell; the horizontal segment runs
                            ' along X at KeyPntsZ(zz).
                            Dim belongToAbove = BlockGrid(xx, planeEltID, zz - 1)
                            If belongToAbove Is Nothing OrElse
                            Not ReferenceEquals(belongToAbove.Solid, Sol) Then
                                DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsZ(zz).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsZ(0).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsZ(0).XK, pen, Temp:=False)
                        End If

                        ' A high-Z neighbour exists only while zz is below Count-2 of the Z key
                        ' points.
                        If zz < EMod.MeshProperties.KeyPntsZ.Count - 2 Then
                            Dim belongToUnder = BlockGrid(xx, planeEltID, zz + 1)
                            If belongToUnder Is Nothing OrElse
                            Not ReferenceEquals(belongToUnder.Solid, Sol) Then
                                DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            ' The last Z row closes at EMod.LastZkeyVal.
                            DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.LastZkeyVal,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.LastZkeyVal, pen, Temp:=False)
                        End If

                        '
                        '2 lines across xz
                        If xx > 0 Then
                            Dim belongToLeft = BlockGrid(xx - 1, planeEltID, zz)
                            If belongToLeft Is Nothing OrElse
                            Not ReferenceEquals(belongToLeft.Solid, Sol) Then
                                DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsX(xx).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineXZ(EMod.MeshProperties.KeyPntsX(0).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsX(0).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                        End If

                        If xx < EMod.MeshProperties.KeyPntsX.Count - 2 Then
                            Dim belongToRight = BlockGrid(xx + 1, planeEltID, zz)
                            If belongToRight Is Nothing OrElse
                            Not ReferenceEquals(belongToRight.Solid, Sol) Then
                                DrawLineXZ(EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsX(xx + 1).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineXZ(EMod.LastXkeyVal, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.LastXkeyVal, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                        End If
                    End If
                Next
            Next
        End If

        '
        'yz
        If draw2d = Draw2DWindow.YZ OrElse
            draw2d = Draw2DWindow.All Then

            ' YZ view: planeEltID is now the X index, yy runs along the horizontal axis and zz
            ' along the vertical one.
            For yy = 0 To EMod.MeshProperties.KeyPntsY.Count - 2
                For zz = 0 To EMod.MeshProperties.KeyPntsZ.Count - 2
                    '
                    'this routine finds the belonging Sol
                    Dim blk = BlockGrid(planeEltID, yy, zz)
                    Dim Sol As Solid = Nothing
                    If blk IsNot Nothing Then Sol = blk.Solid
                    '
                    'things here are resolved now.  draw
                    If Sol IsNot Nothing Then
                        '
                        '2 lines down yz
                        If zz > 0 Then
                            ' Low-Z neighbour; edges in this pass are drawn with DrawLineYZ in (Y,
                            ' Z) order.
                            Dim belongToAbove = BlockGrid(planeEltID, yy, zz - 1)
                            If belongToAbove Is Nothing OrElse
                            Not ReferenceEquals(belongToAbove.Solid, Sol) Then
                                DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.MeshProperties.KeyPntsZ(zz).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy).XK, EMod.MeshProperties.KeyPntsZ(0).XK,
                                       EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.MeshProperties.KeyPntsZ(0).XK, pen, Temp:=False)
                        End If

                        If zz < EMod.MeshProperties.KeyPntsZ.Count - 2 Then
                            Dim belongToUnder = BlockGrid(planeEltID, yy, zz + 1)
                            If belongToUnder Is Nothing OrElse
                            Not ReferenceEquals(belongToUnder.Solid, Sol) Then
                                DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK,
                                       EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy).XK, EMod.LastZkeyVal,
                                       EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.LastZkeyVal, pen, Temp:=False)
                        End If

                        '
                        '2 lines across yz
                        If yy > 0 Then
                            ' Along Y the neighbours are yy-1 and yy+1; each vertical segment
                            ' spans KeyPntsZ(zz) to KeyPntsZ(zz + 1).
                            Dim belongToLeft = BlockGrid(planeEltID, yy - 1, zz)
                            If belongToLeft Is Nothing OrElse
                            Not ReferenceEquals(belongToLeft.Solid, Sol) Then
                                DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsY(yy).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            DrawLineYZ(EMod.MeshProperties.KeyPntsY(0).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsY(0).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                        End If

                        If yy < EMod.MeshProperties.KeyPntsY.Count - 2 Then
                            Dim belongToRight = BlockGrid(planeEltID, yy + 1, zz)
                            If belongToRight Is Nothing OrElse
                            Not ReferenceEquals(belongToRight.Solid, Sol) Then
                                DrawLineYZ(EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.MeshProperties.KeyPntsY(yy + 1).XK, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                            End If
                        Else
                            ' The last Y column closes at EMod.LastYkeyVal.
                            DrawLineYZ(EMod.LastYkeyVal, EMod.MeshProperties.KeyPntsZ(zz).XK,
                                       EMod.LastYkeyVal, EMod.MeshProperties.KeyPntsZ(zz + 1).XK, pen, Temp:=False)
                        End If
                    End If
                Next
            Next
        End If
        ' The pen is released only after all requested views are drawn, because every pass shares
        ' it.
        pen.Dispose()
    End Sub


    ''' <summary>
    ''' Draws the given blocks with one shared pen of color col, using the same per-view dispatch as
    ''' Draw_Blocks. No Hidden or Include check is made, so every block in blks is drawn; an empty
    ''' list draws nothing.
    ''' </summary>
    Public Sub Draw_Blocks_SingleColor(ByVal blks As List(Of Block),
                                       ByVal col As Color,
                                       Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Dim pen = New Pen(col)

        If draw2d = Draw2DWindow.All Then
            For Each blk In blks
                Draw_Block(blk, pen, Temp:=False)
            Next

        ElseIf draw2d = Draw2DWindow.XY Then
            For Each blk In blks
                Draw_BlockXY(blk, pen, Temp:=False)
            Next

        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each blk In blks
                Draw_BlockXZ(blk, pen, Temp:=False)
            Next

        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each blk In blks
                Draw_BlockYZ(blk, pen, Temp:=False)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Draws one block in all three views, as outlines or, with fill set, as forward-diagonal
    ''' hatching in the pen's color. For a Block, a flat block appears as a rectangle in the view
    ''' that faces it and as a line in the two views that see it edge-on. A ThreeD block appears as
    ''' a rectangle in every view, and a direction2D value that matches no Case draws nothing.
    ''' </summary>
    Public Sub Draw_Block(ByVal block As BlockBase,
                          ByVal pen As Pen,
                          Optional ByVal fill As Boolean = False,
                          Optional ByVal temp As Boolean = False)

        ' Only Block carries direction2D. Any other BlockBase falls to the Else branch and is
        ' drawn as a box in all three views.
        If TypeOf block Is Block Then
            Dim blk = DirectCast(block, Block)

            Select Case blk.direction2D

                Case Direction2DEnum.TwoDX, Direction2DEnum.TwoDY, Direction2DEnum.TwoDZ

                    ' For the three flat kinds, the flat axis is found from the coordinates, not
                    ' from the enum. X1 = X2 is tested first, then Y1 = Y2, and anything else is
                    ' treated as flat in Z. A block with X1 = X2 appears as a rectangle in YZ and
                    ' collapses to a line in XY and XZ.
                    If blk.X1 = blk.X2 Then
                        DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                        DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)

                        If Not fill Then
                            DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                        Else
                            Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                            FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, HB, temp)
                        End If

                    ElseIf blk.Y1 = blk.Y2 Then
                        ' Flat in Y: the area faces the XZ view, and the other two views see only
                        ' the edge.
                        DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                        DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)

                        If Not fill Then
                            DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                        Else
                            Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                            FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, HB, temp)
                        End If

                    Else
                        ' Neither X nor Y is degenerate, so the block is drawn as flat in Z, with
                        ' its area in the XY view.
                        DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                        DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)

                        If Not fill Then
                            DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                        Else
                            Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                            FillRectXY(block.X1, block.Y1, block.X2, block.Y2, HB, temp)
                        End If
                    End If

                ' ThreeD blocks have extent on every axis, so each view gets a full rectangle. In
                ' fill mode, one hatch brush serves all three views and is disposed after them.
                Case Direction2DEnum.ThreeD

                    If Not fill Then
                        DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                        DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                        DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    Else
                        Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXY(block.X1, block.Y1, block.X2, block.Y2, HB, temp)
                        FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, HB, temp)
                        FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, HB, temp)
                        HB.Dispose()
                    End If
            End Select

        Else

            If Not fill Then
                DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
            Else
                Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXY(block.X1, block.Y1, block.X2, block.Y2, HB, temp)
                FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, HB, temp)
                FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, HB, temp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one block in the XY view only. Unlike Draw_Block, the enum alone decides the shape
    ''' here. TwoDZ and ThreeD have area in XY, while TwoDX and TwoDY are seen edge-on and drawn as
    ''' the line from (X1, Y1) to (X2, Y2). The XZ and YZ versions follow the same scheme: the axis
    ''' named by TwoD is the one the block is flat along.
    ''' </summary>
    Public Sub Draw_BlockXY(ByVal block As BlockBase,
                          ByVal pen As Pen,
                          Optional ByVal fill As Boolean = False,
                          Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then
            Dim blk = DirectCast(block, Block)

            Select Case blk.direction2D

                Case Direction2DEnum.TwoDZ, Direction2DEnum.ThreeD

                    If Not fill Then
                        DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
                    Else
                        Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXY(block.X1, block.Y1, block.X2, block.Y2, HB, temp)
                    End If

                ' The fill flag has no effect for edge-on blocks, since only a line is drawn.
                Case Direction2DEnum.TwoDX, Direction2DEnum.TwoDY
                    DrawLineXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)


            End Select

        Else

            If Not fill Then
                DrawRectXY(block.X1, block.Y1, block.X2, block.Y2, pen, temp)
            Else
                Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXY(block.X1, block.Y1, block.X2, block.Y2, HB, temp)
            End If
        End If
    End Sub
    ''' <summary>
    ''' XZ counterpart: TwoDY and ThreeD show an area here, while TwoDZ and TwoDX show only a line
    ''' from (X1, Z1) to (X2, Z2).
    ''' </summary>
    Public Sub Draw_BlockXZ(ByVal block As BlockBase,
                          ByVal pen As Pen,
                          Optional ByVal fill As Boolean = False,
                          Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then
            Dim blk = DirectCast(block, Block)

            Select Case blk.direction2D

                Case Direction2DEnum.TwoDY, Direction2DEnum.ThreeD

                    If Not fill Then
                        DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
                    Else
                        Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, HB, temp)
                    End If

                Case Direction2DEnum.TwoDZ, Direction2DEnum.TwoDX
                    DrawLineXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)

            End Select

        Else

            If Not fill Then
                DrawRectXZ(block.X1, block.Z1, block.X2, block.Z2, pen, temp)
            Else
                Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                FillRectXZ(block.X1, block.Z1, block.X2, block.Z2, HB, temp)
            End If
        End If
    End Sub
    ''' <summary>
    ''' YZ counterpart: TwoDX and ThreeD show an area, while TwoDY and TwoDZ show a line from (Y1,
    ''' Z1) to (Y2, Z2). Non-Block bases always show a rectangle.
    ''' </summary>
    Public Sub Draw_BlockYZ(ByVal block As BlockBase,
                          ByVal pen As Pen,
                          Optional ByVal fill As Boolean = False,
                          Optional ByVal temp As Boolean = False)

        If TypeOf block Is Block Then
            Dim blk = DirectCast(block, Block)

            Select Case blk.direction2D

                Case Direction2DEnum.TwoDX, Direction2DEnum.ThreeD

                    If Not fill Then
                        DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
                    Else
                        Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                        FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, HB, temp)
                    End If

                Case Direction2DEnum.TwoDY, Direction2DEnum.TwoDZ
                    DrawLineYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)

            End Select

        Else

            If Not fill Then
                DrawRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, pen, temp)
            Else
                Dim HB As New Drawing2D.HatchBrush(HatchStyle.ForwardDiagonal, pen.Color)
                FillRectYZ(block.Y1, block.Z1, block.Y2, block.Z2, HB, temp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws every component block of a solid in all three views with the caller's pen, which this
    ''' method does not dispose. temp is passed straight through to Draw_Block, and fill stays off.
    ''' </summary>
    Public Sub Draw_SolidBlocks(ByVal sol As Solid,
                          ByVal pen As Pen,
                          Optional ByVal temp As Boolean = False)

        ' Components is enumerated by its Values, so the order follows that collection and each
        ' stored block is drawn once.
        For Each blk In sol.Components.Values
            Draw_Block(blk, pen, Temp:=temp)
        Next
    End Sub

    ''' <summary>
    ''' Draws the mesh elements of projE.MSData as gray rectangles, each in the one view chosen by
    ''' its direction. It then marks every element node as a white point of size 4 in each requested
    ''' view.
    ''' </summary>
    Public Sub Draw_ShadowElts_Nodes(Optional ByVal draw2d As GlbDrawE.Draw2DWindow = GlbDrawE.Draw2DWindow.All)

        Dim shadowPen = New Pen(Color.Gray)
        ' Brushes.White is a shared stock brush that this method does not own, so it is left
        ' undisposed, while shadowPen is disposed after the element loop.
        Dim nodeBrush As SolidBrush = Brushes.White

        'we need to do this from this point because we want the shadows to show through the block until you click on it, then it disappears
        'at that point, you have to see the actual trace the handles were tracking.
        For Each elt In projE.MSData.lstElts
            ' elt.dir selects the view for each element: Xpos or Xneg draws it in YZ, Y directions
            ' in XZ, and Z directions in XY. No other view shows it. Node1 and Node3 supply the
            ' opposite corners of the rectangle.
            Select Case elt.dir
                Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                    If draw2d = Draw2DWindow.YZ OrElse draw2d = Draw2DWindow.All Then
                        DrawRectYZ(elt.Node1.skeyY.ValNK, elt.Node1.skeyZ.ValNK, elt.Node3.skeyY.ValNK, elt.Node3.skeyZ.ValNK, shadowPen, Temp:=False)
                    End If
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    If draw2d = Draw2DWindow.XZ OrElse draw2d = Draw2DWindow.All Then
                        DrawRectXZ(elt.Node1.skeyX.ValNK, elt.Node1.skeyZ.ValNK, elt.Node3.skeyX.ValNK, elt.Node3.skeyZ.ValNK, shadowPen, Temp:=False)
                    End If
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    If draw2d = Draw2DWindow.XY OrElse draw2d = Draw2DWindow.All Then
                        DrawRectXY(elt.Node1.skeyX.ValNK, elt.Node1.skeyY.ValNK, elt.Node3.skeyX.ValNK, elt.Node3.skeyY.ValNK, shadowPen, Temp:=False)
                    End If
            End Select
        Next
        shadowPen.Dispose()

        'same for nodes
        If draw2d = Draw2DWindow.XY OrElse draw2d = Draw2DWindow.All Then
            ' Each node pass walks the full node list once per requested view, plotting the two
            ' coordinates that view shows.
            For Each node In projE.MSData.lstEltNodes
                DrawPSetXY(node.skeyX.ValNK, node.skeyY.ValNK, nodeBrush, 4, Temp:=False)
            Next
        End If

        If draw2d = Draw2DWindow.XZ OrElse draw2d = Draw2DWindow.All Then
            For Each node In projE.MSData.lstEltNodes
                DrawPSetXZ(node.skeyX.ValNK, node.skeyZ.ValNK, nodeBrush, 4, Temp:=False)
            Next
        End If

        If draw2d = Draw2DWindow.YZ OrElse draw2d = Draw2DWindow.All Then
            For Each node In projE.MSData.lstEltNodes
                DrawPSetYZ(node.skeyY.ValNK, node.skeyZ.ValNK, nodeBrush, 4, Temp:=False)
            Next
        End If

    End Sub


End Module
