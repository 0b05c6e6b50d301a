' Draws model objects onto the three orthographic 2D views (XY, XZ and YZ) using shared point,
' line, rectangle, oval and string primitives: external wires, sensors, link nodes and fans.
' Draw_ExternalWires draws every visible, included external wire from the model collection and can
' be limited to one view. The other three methods draw a single object in the highlight color,
' return early when User.DontDraw is set, and end with RefreshGraphics. External wires and fans
' with PlaneSW = 1 are drawn from their own X1..Z2 bounds; otherwise they are drawn from derived
' points, surfaces or blocks, keeping only those whose solid is included. The temp flag is passed
' unchanged to every primitive, and name labels sit at midpoints of the drawn geometry.
Partial Module GlbDraw
#Region " Draw All "

    ''' <summary>
    ''' draw2d picks the target view; All draws every projection, while XY, XZ or YZ draws only that
    ''' view. Unlike the single-object methods below, this one does not check User.DontDraw and does
    ''' not call RefreshGraphics itself.
    ''' </summary>
    Public Sub Draw_ExternalWires(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        ' Pen and brush share the thermal link color. The Using block disposes them on every exit
        ' path, including the early Exit Sub and the exception thrown for a bad direction.
        Using penLink_temp As System.Drawing.Pen = New Pen(CMod.LinkThermalColor), _
              Brush As SolidBrush = New SolidBrush(GlbModel.CMod.LinkThermalColor)

        '' Check for Zero wire count
        If CMod.BCExternalWires.Count = 0 Then
            ' The Using block still disposes the pen and brush on this early exit.
            Exit Sub
        End If

        ' Wires are visited in the dictionary's value order, so a later wire draws over an earlier
        ' one where they overlap.
        For Each ExternalWire As BCExternalWire.ExternalWire In GlbModel.CMod.BCExternalWires.Values

            ' With Boolean operands, Not binds tighter than And, so this reads (Not Hidden) And
            ' Include: a wire is drawn only when it is visible and included.
            If Not ExternalWire.Hidden And ExternalWire.Include Then
                ' PlaneSW = 1 draws from the wire's own coordinates. Any other value draws from
                ' the points or surfaces the wire derives through getAllPoints and getAllSurfaces.
                If ExternalWire.PlaneSW = 1 Then
                    Select Case ExternalWire.GeomType
                        ' In the All case, Draw_PtBC receives all three coordinates. Single views
                        ' drop the axis normal to that view, so XY uses X1 and Y1.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            ' .. Draw it
                            If draw2d = Draw2DWindow.All Then
                                ' Draw_PtBC takes the full 3D point, so the projection into each
                                ' view happens inside that call, not here.
                                Draw_PtBC(ExternalWire.X1, ExternalWire.Y1, ExternalWire.Z1, Brush, False)
                            ElseIf draw2d = Draw2DWindow.XY Then
                                DrawPSetXY(ExternalWire.X1, ExternalWire.Y1, Brush, , False)
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                DrawPSetXZ(ExternalWire.X1, ExternalWire.Z1, Brush, , False)
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                DrawPSetYZ(ExternalWire.Y1, ExternalWire.Z1, Brush, , False)
                            End If

                        ' A GeomType other than Point or Region_2D matches no Case and draws
                        ' nothing.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            ' The plane's normal axis decides where it appears. It is edge-on, and
                            ' drawn as a line, in the two views that contain that axis, and
                            ' nothing is drawn in the view where it is face-on. For example, an
                            ' X-normal plane appears in XY and XZ but not in YZ.
                            Select Case ExternalWire.Direction
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(ExternalWire.X1, ExternalWire.Y1, ExternalWire.X2, ExternalWire.Y2, penLink_temp, False)
                                        ' The label sits on the plane's fixed X at the middle of
                                        ' its Y span. With Y1 = 2 and Y2 = 6, it is drawn at y =
                                        ' 4.
                                        DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, ExternalWire.X1, (ExternalWire.Y1 + ExternalWire.Y2) / 2, Brush, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(ExternalWire.X1, ExternalWire.Z1, ExternalWire.X2, ExternalWire.Z2, penLink_temp, False)
                                        DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, ExternalWire.X1, (ExternalWire.Z1 + ExternalWire.Z2) / 2, Brush, False)
                                    End If
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(ExternalWire.X1, ExternalWire.Y1, ExternalWire.X2, ExternalWire.Y2, penLink_temp, False)
                                        ' For a Y-normal plane, the label moves to the middle of
                                        ' the X span and stays on the fixed Y1.
                                        DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, (ExternalWire.X1 + ExternalWire.X2) / 2, ExternalWire.Y1, Brush, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(ExternalWire.Y1, ExternalWire.Z1, ExternalWire.Y2, ExternalWire.Z2, penLink_temp, False)
                                        DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, ExternalWire.Y1, (ExternalWire.Z1 + ExternalWire.Z2) / 2, Brush, False)
                                    End If
                                ' A Z-normal plane is edge-on in XZ and YZ, and its labels sit on
                                ' Z1 at the middle of the other axis.
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(ExternalWire.X1, ExternalWire.Z1, ExternalWire.X2, ExternalWire.Z2, penLink_temp, False)
                                        DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, (ExternalWire.X1 + ExternalWire.X2) / 2, ExternalWire.Z1, Brush, False)
                                    End If

                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(ExternalWire.Y1, ExternalWire.Z1, ExternalWire.Y2, ExternalWire.Z2, penLink_temp, False)
                                        DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, (ExternalWire.Y1 + ExternalWire.Y2) / 2, ExternalWire.Z1, Brush, False)
                                    End If
                                Case Else
                                    ' Any other direction aborts the whole call, so wires later in
                                    ' the collection are not drawn. The Using block still disposes
                                    ' the pen and brush.
                                    Throw New Exception("Invalid Direction of External Wire")
                            End Select
                    End Select
                Else

                    Select Case ExternalWire.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point

                            ' Each derived point is drawn as a point marker, and no label is drawn
                            ' for point wires.
                            Dim Points As List(Of Point_XYZ) = ExternalWire.getAllPoints

                            ' draw all points of the external wire
                            If draw2d = Draw2DWindow.All Then
                                For Each Point As Point_XYZ In Points
                                    Draw_PtBC(Point.X, Point.Y, Point.Z, Brush, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each Point As Point_XYZ In Points
                                    DrawPSetXY(Point.X, Point.Y, Brush, , False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each Point As Point_XYZ In Points
                                    DrawPSetXZ(Point.X, Point.Z, Brush, , False)
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each Point As Point_XYZ In Points
                                    DrawPSetYZ(Point.Y, Point.Z, Brush, , False)
                                Next
                            End If

                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D

                            ' draw all surfaces of the external wire
                            Dim Surfaces As List(Of Surface) = ExternalWire.getAllSurfaces

                            ' A wire may cover several surfaces, and each one is drawn and labeled
                            ' separately, so a name can appear several times.
                            For Each Surface As Surface In Surfaces

                                ' A surface whose block's solid is excluded is skipped entirely,
                                ' outline and label alike.
                                If Surface.Block.Solid.Include Then

                                    If draw2d = Draw2DWindow.All Then
                                        ' In All mode, one Draw_Surface call covers the outline,
                                        ' and each label goes only to the two views where the
                                        ' surface is edge-on.
                                        Draw_Surface(Surface, penLink_temp, False)

                                        ' The surface direction picks which face of its block the
                                        ' label sits on: X1 uses Block.X1 and X2 uses Block.X2.
                                        ' The other coordinate is the midpoint of the block. For a
                                        ' block with X1 = 0, X2 = 10, Y1 = 0 and Y2 = 4, an X2
                                        ' surface is labeled at (10, 2) in XY.
                                        Select Case Surface.Direction
                                            Case SurfDirEnum.X1, SurfDirEnum.X2
                                                Dim X As Double
                                                If Surface.Direction = SurfDirEnum.X1 Then
                                                    X = Surface.Block.X1
                                                Else
                                                    X = Surface.Block.X2
                                                End If
                                                DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, X, (Surface.Block.Y1 + Surface.Block.Y2) / 2, Brush, False)
                                                DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, X, (Surface.Block.Z1 + Surface.Block.Z2) / 2, Brush, False)
                                            Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                Dim Y As Double
                                                If Surface.Direction = SurfDirEnum.Y1 Then
                                                    Y = Surface.Block.Y1
                                                Else
                                                    Y = Surface.Block.Y2
                                                End If
                                                DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, (Surface.Block.X1 + Surface.Block.X2) / 2, Y, Brush, False)
                                                DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, Y, (Surface.Block.Z1 + Surface.Block.Z2) / 2, Brush, False)
                                            Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                Dim Z As Double
                                                If Surface.Direction = SurfDirEnum.Z1 Then
                                                    Z = Surface.Block.Z1
                                                Else
                                                    Z = Surface.Block.Z2
                                                End If
                                                DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, (Surface.Block.X1 + Surface.Block.X2) / 2, Z, Brush, False)
                                                DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, (Surface.Block.Y1 + Surface.Block.Y2) / 2, Z, Brush, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.XY Then
                                        ' XY-only mode labels only X- and Y-facing surfaces, which
                                        ' are the ones seen edge-on in this view.
                                        Draw_SurfaceXY(Surface, penLink_temp, False)
                                        Select Case Surface.Direction
                                            Case SurfDirEnum.X1, SurfDirEnum.X2
                                                Dim X As Double
                                                If Surface.Direction = SurfDirEnum.X1 Then
                                                    X = Surface.Block.X1
                                                Else
                                                    X = Surface.Block.X2
                                                End If
                                                DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, X, (Surface.Block.Y1 + Surface.Block.Y2) / 2, Brush, False)
                                            Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                Dim Y As Double
                                                If Surface.Direction = SurfDirEnum.Y1 Then
                                                    Y = Surface.Block.Y1
                                                Else
                                                    Y = Surface.Block.Y2
                                                End If
                                                DrawStrXY(ExternalWire.Name, frmDraw3d_xy.Font, (Surface.Block.X1 + Surface.Block.X2) / 2, Y, Brush, False)
                                            ' Z-facing surfaces get an outline here but no label,
                                            ' which matches the All branch, where they are labeled
                                            ' only in XZ and YZ.
                                            Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.XZ Then
                                        Draw_SurfaceXZ(Surface, penLink_temp, False)
                                        ' Y-facing surfaces have no Case here, so in the XZ view
                                        ' they are outlined but not labeled.
                                        Select Case Surface.Direction
                                            Case SurfDirEnum.X1, SurfDirEnum.X2
                                                Dim X As Double
                                                If Surface.Direction = SurfDirEnum.X1 Then
                                                    X = Surface.Block.X1
                                                Else
                                                    X = Surface.Block.X2
                                                End If
                                                DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, X, (Surface.Block.Z1 + Surface.Block.Z2) / 2, Brush, False)
                                            Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                Dim Z As Double
                                                If Surface.Direction = SurfDirEnum.Z1 Then
                                                    Z = Surface.Block.Z1
                                                Else
                                                    Z = Surface.Block.Z2
                                                End If
                                                DrawStrXZ(ExternalWire.Name, frmDraw3d_xz.Font, (Surface.Block.X1 + Surface.Block.X2) / 2, Z, Brush, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.YZ Then
                                        Draw_SurfaceYZ(Surface, penLink_temp, False)
                                        ' X-facing surfaces have no Case here, so in the YZ view
                                        ' they are outlined but not labeled.
                                        Select Case Surface.Direction
                                            Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                Dim Y As Double
                                                If Surface.Direction = SurfDirEnum.Y1 Then
                                                    Y = Surface.Block.Y1
                                                Else
                                                    Y = Surface.Block.Y2
                                                End If
                                                DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, Y, (Surface.Block.Z1 + Surface.Block.Z2) / 2, Brush, False)
                                            Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                Dim Z As Double
                                                If Surface.Direction = SurfDirEnum.Z1 Then
                                                    Z = Surface.Block.Z1
                                                Else
                                                    Z = Surface.Block.Z2
                                                End If
                                                DrawStrYZ(ExternalWire.Name, frmDraw3d_yz.Font, (Surface.Block.Y1 + Surface.Block.Y2) / 2, Z, Brush, False)
                                        End Select
                                    End If
                                End If

                            Next


                    End Select
                End If

            End If


        Next

        End Using
    End Sub
#End Region

#Region "Sensor Points"
    ''' <summary>
    ''' Draws one sensor in all three views in the highlight color, with temp defaulting to True.
    ''' Nothing is drawn when User.DontDraw is set.
    ''' </summary>
    Public Sub Draw_SensorPoint(ByVal SP As Sensor, Optional ByVal temp As Boolean = True)
        If User.DontDraw Then Exit Sub

        Dim Brush As New SolidBrush(CMod.HighlightColor)
        ' All coordinates start at zero, so a sensor type that matches no Case draws nothing but
        ' still triggers RefreshGraphics.
        Dim X1 As Single = 0, X2 As Single
        Dim Y1 As Single = 0, Y2 As Single
        Dim Z1 As Single = 0, Z2 As Single

        X2 = 0
        Y2 = 0
        Z2 = 0

        Dim XCenter As Single = 0, YCenter As Single = 0, ZCenter As Single = 0

        Select Case SP.Type
            Case Sensor.STypeEnum.Point
                ' Double coordinates are narrowed to Single. A point sensor's label is drawn on
                ' the point itself in each view.
                X1 = CSng(SP.X1) : Y1 = CSng(SP.Y1) : Z1 = CSng(SP.Z1)

                DrawPSetXY(X1, Y1, Brush, , temp)
                DrawPSetXZ(X1, Z1, Brush, , temp)
                DrawPSetYZ(Y1, Z1, Brush, , temp)
                DrawStrXY(SP.Name, frmDraw3d_xy.Font, X1, Y1, Brush, temp)
                DrawStrXZ(SP.Name, frmDraw3d_xz.Font, X1, Z1, Brush, temp)
                DrawStrYZ(SP.Name, frmDraw3d_yz.Font, Y1, Z1, Brush, temp)
            ' Plane and Region sensors share one path: an axis-aligned rectangle from the bounds
            ' in each view. A plane with equal coordinates on its normal axis, such as X1 = X2,
            ' passes zero width to the XY and XZ rectangles.
            Case Sensor.STypeEnum.Plane, Sensor.STypeEnum.Region
                Dim Pen As New Pen(CMod.HighlightColor)

                X1 = CSng(SP.X1) : X2 = CSng(SP.X2)
                Y1 = CSng(SP.Y1) : Y2 = CSng(SP.Y2)
                Z1 = CSng(SP.Z1) : Z2 = CSng(SP.Z2)


                DrawRectXY(X1, Y1, X2, Y2, Pen, temp)
                DrawRectXZ(X1, Z1, X2, Z2, Pen, temp)
                DrawRectYZ(Y1, Z1, Y2, Z2, Pen, temp)

                ' The label goes at the center of the box. X1 = 1 and X2 = 5 give XCenter = 3,
                ' computed in Single arithmetic.
                XCenter = (X1 + X2) / 2
                YCenter = (Y1 + Y2) / 2
                ZCenter = (Z1 + Z2) / 2

                DrawStrXY(SP.Name, frmDraw3d_xy.Font, XCenter, YCenter, Brush, temp)
                DrawStrXZ(SP.Name, frmDraw3d_xz.Font, XCenter, ZCenter, Brush, temp)
                DrawStrYZ(SP.Name, frmDraw3d_yz.Font, YCenter, ZCenter, Brush, temp)
        End Select

        ' The refresh runs after all three views are drawn, so the sensor shows up in one update.
        RefreshGraphics()
    End Sub
#End Region

#Region "Links"
    ''' <summary>
    ''' Marks a link node as a point in all three views, with no label. Here temp defaults to False,
    ''' whereas the sensor and fan methods default it to True.
    ''' </summary>
    Public Sub Draw_Node(ByVal nod As GlbLink.Node, Optional ByVal temp As Boolean = False)
        If User.DontDraw Then Exit Sub
        Dim Brush As New SolidBrush(CMod.HighlightColor)

        DrawPSetXY(nod.X, nod.Y, Brush, , temp)
        DrawPSetXZ(nod.X, nod.Z, Brush, , temp)
        DrawPSetYZ(nod.Y, nod.Z, Brush, , temp)

        RefreshGraphics()
    End Sub
#End Region
#Region "Fans"
    ''' <summary>
    ''' Draws one fan outline in the highlight color with a 2-pixel pen, plus a circle for circular
    ''' fans. Nothing is drawn when User.DontDraw is set.
    ''' </summary>
    Public Sub Draw_Fan(ByVal fn As BCFan.Fan, Optional ByVal temp As Boolean = True)
        If User.DontDraw Then Exit Sub

        Dim Pen As New Pen(CMod.HighlightColor)
        Pen.Width = 2

        ' PlaneSW = 1 draws the fan's own bounds as a rectangle in every view. Otherwise each
        ' included block is drawn through Draw_Block with the same pen.
        If fn.PlaneSW = 1 Then
            DrawRectXY(fn.X1, fn.Y1, fn.X2, fn.Y2, Pen, temp)
            DrawRectXZ(fn.X1, fn.Z1, fn.X2, fn.Z2, Pen, temp)
            DrawRectYZ(fn.Y1, fn.Z1, fn.Y2, fn.Z2, Pen, temp)

        Else
            For Each block As GlbBlk.Block In fn.Blocks
                If block.Solid.Include Then
                    Draw_Block(block, Pen, , temp)
                End If
            Next

        End If

        ' Circular fans get an oval on top of the rectangular outline.
        If fn.blnCircular Then
            ' Draw Circular
            If fn.PlaneSW = 1 Then

                ' A plane fan's oval goes only in the view where the plane is face-on and fills
                ' the fan's bounding rectangle. An X-normal fan is drawn in YZ. A direction
                ' outside these Cases draws no oval.
                Select Case fn.Direction
                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                        DrawOvalYZ(fn.Y1, fn.Z1, fn.Y2, fn.Z2, Pen, temp)
                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                        DrawOvalXZ(fn.X1, fn.Z1, fn.X2, fn.Z2, Pen, temp)
                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                        DrawOvalXY(fn.X1, fn.Y1, fn.X2, fn.Y2, Pen, temp)
                End Select
            Else
                ' A block fan gets one circle per included block. Its center is the block center
                ' shifted by Coff1 on the first in-plane axis and Coff2 on the second, with a
                ' diameter of 2 * Radius.
                For Each blk As GlbBlk.Block In fn.Blocks
                    If blk.Solid.Include Then
                        ' These are declared inside the loop, and each Case fills only the pair of
                        ' axes its view uses.
                        Dim y1blk, y2blk, z1blk, z2blk As Double
                        Dim x1blk, x2blk, x3blk, x4blk As Double

                        Select Case fn.Direction
                            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                ' Example: block Y1 = 0, Y2 = 10, Coff1 = 1 and Radius = 2 give
                                ' center 5 + 1 = 6, so y1blk = 4 and y2blk = 8.
                                y1blk = (blk.Y1 + blk.Y2) / 2 + fn.Coff1 - fn.Radius
                                y2blk = y1blk + 2 * fn.Radius
                                z1blk = (blk.Z1 + blk.Z2) / 2 + fn.Coff2 - fn.Radius
                                z2blk = z1blk + 2 * fn.Radius
                                DrawOvalYZ(y1blk, z1blk, y2blk, z2blk, Pen, temp)
                            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                ' For a Y-normal fan, Coff1 shifts X and Coff2 shifts Z.
                                x1blk = (blk.X1 + blk.X2) / 2 + fn.Coff1 - fn.Radius
                                x2blk = x1blk + 2 * fn.Radius
                                z1blk = (blk.Z1 + blk.Z2) / 2 + fn.Coff2 - fn.Radius
                                z2blk = z1blk + 2 * fn.Radius
                                DrawOvalXZ(x1blk, z1blk, x2blk, z2blk, Pen, temp)
                            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                ' For a Z-normal fan, Coff1 shifts X and Coff2 shifts Y. The
                                ' circle is drawn in XY.
                                x3blk = (blk.X1 + blk.X2) / 2 + fn.Coff1 - fn.Radius
                                x4blk = x3blk + 2 * fn.Radius
                                y1blk = (blk.Y1 + blk.Y2) / 2 + fn.Coff2 - fn.Radius
                                y2blk = y1blk + 2 * fn.Radius
                                DrawOvalXY(x3blk, y1blk, x4blk, y2blk, Pen, temp)
                        End Select
                    End If
                Next
            End If

        End If

        ' The refresh runs once, after the outline and any circles are drawn.
        RefreshGraphics()
    End Sub

#End Region

End Module
