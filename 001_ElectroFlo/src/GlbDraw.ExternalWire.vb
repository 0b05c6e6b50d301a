' Draws the on-screen marker for an external wire boundary condition in the three orthographic
' views (XY, XZ, YZ) and then refreshes the display. When PlaneSW is 1, the geometry comes
' straight from the wire's own corner coordinates X1..Z2. Otherwise it comes from the points or
' surfaces the wire returns. A point is drawn as a filled dot. A 2D region is drawn as an outline
' plus a row of arrows along each edge-on view, offset to the side given by the direction. The pen
' and brush are created per call and disposed in a Finally block, and RefreshGraphics runs only
' when drawing finishes without an exception.
Partial Module GlbDraw
    ''' <summary>
    ''' The temp flag defaults to True and is passed unchanged to every drawing helper, except
    ''' Draw_Surface in the multi-surface branch, which always receives False.
    ''' </summary>
    Public Sub Draw_ExternalWire(ByVal ExW As ElectroFlo.BCExternalWire.ExternalWire, Optional ByVal temp As Boolean = True)
        ' Returns before any pen, brush or refresh work, so nothing is drawn or refreshed while
        ' the user drawing switch is set.
        If User.DontDraw Then Exit Sub
        Dim ScreenD As Single
        Dim BeginArr As Single
        ' One highlight color is captured up front and used for every outline and arrow, so a
        ' whole boundary condition is drawn in a single color.
        Dim Color As Color = CMod.HighlightColor
        Dim BC As New Pen(Color)
        BC.Width = 2
        ' BeginArr is the arrow length in screen units: each arrow runs between a point on the
        ' face's edge-on line and a point 20 units off to one side.
        BeginArr = 20
        ' ScreenD is the screen spacing between neighbouring arrows; the loops below step by this
        ' amount along each edge-on line.
        ScreenD = 10
        ' Brush used only for the filled dots of point-type geometry.
        Dim FScreenD As New SolidBrush(GlbModel.CMod.HighlightColor)
        ' The Try starts after the pen and brush are created so that the Finally can always
        ' dispose both, including when the invalid-direction exception below is thrown.
        Try
        ' Each loop below has its own counter, but they are independent; each is reset by its own
        ' For statement.
        Dim i As Integer, j As Integer, k As Integer, m As Integer, n As Integer, o As Integer
        Dim q As Integer, x As Integer, y As Integer, z As Integer, r As Integer, s As Integer

        ' PlaneSW = 1 takes the single-region path, whose geometry is the wire's own X1,Y1,Z1 to
        ' X2,Y2,Z2 box; any other value takes the multi-entity path in the Else branch.
        If ExW.PlaneSW = 1 Then
            Select Case ExW.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    'draw Points at centriod location
                    Draw_PtBC(ExW.X1, ExW.Y1, ExW.Z1, FScreenD, temp)
                ' A planar region is drawn face-on as a rectangle in the one view where it has
                ' area, and edge-on as a line in the other two views; arrows are added only along
                ' those edge-on lines.
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' The direction picks the face-on view and the side of the edge-on lines where
                    ' the arrows start: for the negative directions the start point is at
                    ' +BeginArr in screen units, and for the positive directions at -BeginArr,
                    ' except in the mirrored Y and Z cases below.
                    Select Case ExW.Direction
                        Case GlbGeom.PlnDirEnum.Xneg
                            ' For an X-facing region, the YZ view shows it face-on, and the XY and
                            ' XZ views show it as lines at constant X.
                            DrawRectYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp) 'Top Line
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp)
                            'Top Line
                            For i = 0 To CSng(getXYy(ExW.Y1) - getXYy(ExW.Y2)) Step ScreenD
                                ' The loop walks down the screen from Y1's screen row, one arrow
                                ' every ScreenD units. Example: a screen span of 35 gives arrows
                                ' at offsets 0, 10, 20 and 30. If the span is negative, the loop
                                ' body never runs and only the closing arrow is drawn.
                                Arr_xy(getXYx(ExW.X1) + BeginArr, getXYy(ExW.Y1) - i, getXYx(ExW.X1), getXYy(ExW.Y1) - i, Color, temp)
                            Next
                            ' A closing arrow is placed exactly at Y2's screen row, because the
                            ' stepped loop usually stops short of the far end. This guarantees an
                            ' arrow at both ends of the line.
                            Arr_xy(getXYx(ExW.X1) + BeginArr, getXYy(ExW.Y2), getXYx(ExW.X1), getXYy(ExW.Y2), Color, temp)
                            'bot Line
                            For j = 0 To CSng(getXZz(ExW.Z1) - getXZz(ExW.Z2)) Step ScreenD
                                Arr_xz(getXZx(ExW.X1) + BeginArr, getXZz(ExW.Z1) - j, getXZx(ExW.X1), getXZz(ExW.Z1) - j, Color, temp)
                            Next
                            ' Same pattern for the XZ view: stepped arrows from Z1's screen
                            ' position toward Z2, then one closing arrow at Z2.
                            Arr_xz(getXZx(ExW.X1) + BeginArr, getXZz(ExW.Z2), getXZx(ExW.X1), getXZz(ExW.Z2), Color, temp)
                        ' For a Y-facing region, the XZ view is face-on. The XY-view arrows are
                        ' spread along X from X1 to X2 and offset vertically by BeginArr, while
                        ' the YZ-view arrows are stacked along Z.
                        Case GlbGeom.PlnDirEnum.Yneg
                            DrawRectXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp) 'Top Line
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            'Top Line
                            For k = 0 To CSng(getXYx(ExW.X2) - getXYx(ExW.X1)) Step ScreenD
                                ' In this case the arrows vary along x, so the loop span is the
                                ' screen width from X1 to X2 rather than a height.
                                Arr_xy(getXYx(ExW.X1) + k, getXYy(ExW.Y1) - BeginArr, getXYx(ExW.X1) + k, getXYy(ExW.Y1), Color, temp)
                            Next
                            Arr_xy(getXYx(ExW.X2), getXYy(ExW.Y1) - BeginArr, getXYx(ExW.X2), getXYy(ExW.Y1), Color, temp)
                            'bot Line
                            For m = 0 To CSng(getYZz(ExW.Z1) - getYZz(ExW.Z2)) Step ScreenD
                                Arr_yz(getYZy(ExW.Y1) + BeginArr, getYZz(ExW.Z1) - m, getYZy(ExW.Y1), getYZz(ExW.Z1) - m, Color, temp)
                            Next
                            Arr_yz(getYZy(ExW.Y1) + BeginArr, getYZz(ExW.Z2), getYZy(ExW.Y1), getYZz(ExW.Z2), Color, temp)
                        ' For a Z-facing region, the XY view is face-on. Arrows in both the XZ and
                        ' YZ views are spread horizontally and offset vertically from the Z1
                        ' screen position.
                        Case GlbGeom.PlnDirEnum.Zneg
                            DrawRectXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp) 'Top Line
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            'Top Line
                            For n = 0 To CSng(getXZx(ExW.X2) - getXZx(ExW.X1)) Step ScreenD
                                Arr_xz(getXZx(ExW.X1) + n, getXZz(ExW.Z1) - BeginArr, getXZx(ExW.X1) + n, getXZz(ExW.Z1), Color, temp)
                            Next
                            Arr_xz(getXZx(ExW.X2), getXZz(ExW.Z1) - BeginArr, getXZx(ExW.X2), getXZz(ExW.Z1), Color, temp)
                            'bot Line
                            For o = 0 To CSng(getYZy(ExW.Y2) - getYZy(ExW.Y1)) Step ScreenD
                                Arr_yz(getYZy(ExW.Y1) + o, getYZz(ExW.Z1) - BeginArr, getYZy(ExW.Y1) + o, getYZz(ExW.Z1), Color, temp)
                            Next
                            Arr_yz(getYZy(ExW.Y2), getYZz(ExW.Z1) - BeginArr, getYZy(ExW.Y2), getYZz(ExW.Z1), Color, temp)
                        ' This mirrors Xneg: the same rectangle and lines, but the arrows start at
                        ' -BeginArr, on the opposite side of the line.
                        Case GlbGeom.PlnDirEnum.Xpos
                            DrawRectYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp) 'Top Line
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp)
                            'Top Line
                            For q = 0 To CSng(getXYy(ExW.Y1) - getXYy(ExW.Y2)) Step ScreenD
                                Arr_xy(getXYx(ExW.X1) - BeginArr, getXYy(ExW.Y1) - q, getXYx(ExW.X1), getXYy(ExW.Y1) - q, Color, temp)
                            Next
                            Arr_xy(getXYx(ExW.X1) - BeginArr, getXYy(ExW.Y2), getXYx(ExW.X1), getXYy(ExW.Y2), Color, temp)
                            'bot Line
                            For x = 0 To CSng(getXZz(ExW.Z1) - getXZz(ExW.Z2)) Step ScreenD
                                Arr_xz(getXZx(ExW.X1) - BeginArr, getXZz(ExW.Z1) - x, getXZx(ExW.X1), getXZz(ExW.Z1) - x, Color, temp)
                            Next
                            Arr_xz(getXZx(ExW.X1) - BeginArr, getXZz(ExW.Z2), getXZx(ExW.X1), getXZz(ExW.Z2), Color, temp)
                        ' This mirrors Yneg: the arrow start points lie on the opposite side of
                        ' the edge-on lines, at +BeginArr in the XY view and -BeginArr in the YZ
                        ' view.
                        Case GlbGeom.PlnDirEnum.Ypos
                            DrawRectXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp) 'Top Line
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            'Top Line
                            For y = 0 To CSng(getXYx(ExW.X2) - getXYx(ExW.X1)) Step ScreenD
                                Arr_xy(getXYx(ExW.X1) + y, getXYy(ExW.Y1) + BeginArr, getXYx(ExW.X1) + y, getXYy(ExW.Y1), Color, temp)
                            Next
                            Arr_xy(getXYx(ExW.X2), getXYy(ExW.Y1) + BeginArr, getXYx(ExW.X2), getXYy(ExW.Y1), Color, temp)
                            'bot Line
                            For z = 0 To CSng(getYZz(ExW.Z1) - getYZz(ExW.Z2)) Step ScreenD
                                Arr_yz(getYZy(ExW.Y1) - BeginArr, getYZz(ExW.Z1) - z, getYZy(ExW.Y1), getYZz(ExW.Z1) - z, Color, temp)
                            Next
                            Arr_yz(getYZy(ExW.Y1) - BeginArr, getYZz(ExW.Z2), getYZy(ExW.Y1), getYZz(ExW.Z2), Color, temp)
                        ' This mirrors Zneg, with the arrows starting at +BeginArr screen units
                        ' instead of -BeginArr.
                        Case GlbGeom.PlnDirEnum.Zpos
                            DrawRectXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, BC, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, BC, temp) 'Top Line
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, BC, temp)
                            'Top Line
                            For r = 0 To CSng(getXZx(ExW.X2) - getXZx(ExW.X1)) Step ScreenD
                                Arr_xz(getXZx(ExW.X1) + r, getXZz(ExW.Z1) + BeginArr, getXZx(ExW.X1) + r, getXZz(ExW.Z1), Color, temp)
                            Next
                            Arr_xz(getXZx(ExW.X2), getXZz(ExW.Z1) + BeginArr, getXZx(ExW.X2), getXZz(ExW.Z1), Color, temp)
                            'bot Line
                            For s = 0 To CSng(getYZy(ExW.Y2) - getYZy(ExW.Y1)) Step ScreenD
                                Arr_yz(getYZy(ExW.Y1) + s, getYZz(ExW.Z1) + BeginArr, getYZy(ExW.Y1) + s, getYZz(ExW.Z1), Color, temp)
                            Next
                            Arr_yz(getYZy(ExW.Y2), getYZz(ExW.Z1) + BeginArr, getYZy(ExW.Y2), getYZz(ExW.Z1), Color, temp)
                        ' Any direction outside the six listed values aborts the draw. The Finally
                        ' still disposes the pen and brush, but RefreshGraphics is skipped and the
                        ' exception reaches the caller.
                        Case Else
                            Throw New Exception("Invalid Direction of Heat Flux")
                    End Select

            End Select
        Else

            ' Multi-entity path: geometry is gathered from the wire instead of read from its own
            ' corners. GeomType values other than Point and Region_2D draw nothing but still reach
            ' the refresh.
            Select Case ExW.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    'draw Points at centriod location
                    Dim All As List(Of GlbGeom.Point_XYZ) = ExW.getAllPoints()
                    ' Each point from getAllPoints gets its own dot; an empty list draws nothing.
                    For Each Pt As GlbGeom.Point_XYZ In All
                        Draw_PtBC(Pt.X, Pt.Y, Pt.Z, FScreenD, temp)
                    Next
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Surfaces are taken from getAllSurfaces. Arrow positions use the coordinates
                    ' of each surface's owning block, so a surface's face is located by the block
                    ' side named in its direction.
                    Dim All As List(Of GlbSurface.Surface) = ExW.getAllSurfaces()
                    For Each Srf As GlbSurface.Surface In All
                        ' Surfaces whose block's solid is not included are skipped entirely:
                        ' neither the outline nor the arrows are drawn.
                        If Srf.Block.Solid.Include Then
                            ' The surface outline is drawn with the shared 2-width pen before its
                            ' arrows.
                            Draw_Surface(Srf, BC, False)
                            Select Case Srf.Direction
                                ' X1 and X2 share one case and are split by the If. X2 places the
                                ' arrows on the block's X2 face with the start point at +BeginArr,
                                ' and X1 places them on the X1 face with the start point at
                                ' -BeginArr.
                                Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                    If Srf.Direction = GlbGeom.SurfDirEnum.X2 Then
                                        ' Arrows are stepped down the XY view from the block's Y1
                                        ' screen row toward Y2, with a closing arrow at Y2, as in
                                        ' the single-region path.
                                        For t As Integer = 0 To CSng(getXYy(Srf.Block.Y1) - getXYy(Srf.Block.Y2)) Step ScreenD
                                            Arr_xy(getXYx(Srf.Block.X2) + BeginArr, getXYy(Srf.Block.Y1) - t, getXYx(Srf.Block.X2), getXYy(Srf.Block.Y1) - t, Color, temp)
                                        Next
                                        Arr_xy(getXYx(Srf.Block.X2) + BeginArr, getXYy(Srf.Block.Y2), getXYx(Srf.Block.X2), getXYy(Srf.Block.Y2), Color, temp)
                                        For t As Integer = 0 To CSng(getXZz(Srf.Block.Z1) - getXZz(Srf.Block.Z2)) Step ScreenD
                                            Arr_xz(getXZx(Srf.Block.X2) + BeginArr, getXZz(Srf.Block.Z1) - t, getXZx(Srf.Block.X2), getXZz(Srf.Block.Z1) - t, Color, temp)
                                        Next
                                        Arr_xz(getXZx(Srf.Block.X2) + BeginArr, getXZz(Srf.Block.Z2), getXZx(Srf.Block.X2), getXZz(Srf.Block.Z2), Color, temp)
                                    Else
                                        For t As Integer = 0 To CSng(getXYy(Srf.Block.Y1) - getXYy(Srf.Block.Y2)) Step ScreenD
                                            Arr_xy(getXYx(Srf.Block.X1) - BeginArr, getXYy(Srf.Block.Y1) - t, getXYx(Srf.Block.X1), getXYy(Srf.Block.Y1) - t, Color, temp)
                                        Next
                                        Arr_xy(getXYx(Srf.Block.X1) - BeginArr, getXYy(Srf.Block.Y2), getXYx(Srf.Block.X1), getXYy(Srf.Block.Y2), Color, temp)
                                        For t As Integer = 0 To CSng(getXZz(Srf.Block.Z1) - getXZz(Srf.Block.Z2)) Step ScreenD
                                            Arr_xz(getXZx(Srf.Block.X1) - BeginArr, getXZz(Srf.Block.Z1) - t, getXZx(Srf.Block.X1), getXZz(Srf.Block.Z1) - t, Color, temp)
                                        Next
                                        Arr_xz(getXZx(Srf.Block.X1) - BeginArr, getXZz(Srf.Block.Z2), getXZx(Srf.Block.X1), getXZz(Srf.Block.Z2), Color, temp)
                                    End If
                                ' Y2 uses the block's Y2 coordinate, with the start point at
                                ' -BeginArr in the XY view and +BeginArr in the YZ view. Y1 uses
                                ' the Y1 coordinate with both offsets reversed.
                                Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                    If Srf.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                        ' Arrows here are spread along x across the block's screen
                                        ' width from X1 to X2, so a block narrower than ScreenD
                                        ' gets only the offset-0 arrow plus the closing arrow.
                                        For t As Integer = 0 To CSng(getXYx(Srf.Block.X2) - getXYx(Srf.Block.X1)) Step ScreenD
                                            Arr_xy(getXYx(Srf.Block.X1) + t, getXYy(Srf.Block.Y2) - BeginArr, getXYx(Srf.Block.X1) + t, getXYy(Srf.Block.Y2), Color, temp)
                                        Next
                                        Arr_xy(getXYx(Srf.Block.X2), getXYy(Srf.Block.Y2) - BeginArr, getXYx(Srf.Block.X2), getXYy(Srf.Block.Y2), Color, temp)
                                        For t As Integer = 0 To CSng(getYZz(Srf.Block.Z1) - getYZz(Srf.Block.Z2)) Step ScreenD
                                            Arr_yz(getYZy(Srf.Block.Y2) + BeginArr, getYZz(Srf.Block.Z1) - t, getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z1) - t, Color, temp)
                                        Next
                                        Arr_yz(getYZy(Srf.Block.Y2) + BeginArr, getYZz(Srf.Block.Z2), getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z2), Color, temp)
                                    Else
                                        For t As Integer = 0 To CSng(getXYx(Srf.Block.X2) - getXYx(Srf.Block.X1)) Step ScreenD
                                            Arr_xy(getXYx(Srf.Block.X1) + t, getXYy(Srf.Block.Y1) + BeginArr, getXYx(Srf.Block.X1) + t, getXYy(Srf.Block.Y1), Color, temp)
                                        Next
                                        ' CMod.HighlightColor is the same source the local Color
                                        ' was taken from, so this closing arrow matches the
                                        ' others.
                                        Arr_xy(getXYx(Srf.Block.X2), getXYy(Srf.Block.Y1) + BeginArr, getXYx(Srf.Block.X2), getXYy(Srf.Block.Y1), CMod.HighlightColor, temp)
                                        For t As Integer = 0 To CSng(getYZz(Srf.Block.Z1) - getYZz(Srf.Block.Z2)) Step ScreenD
                                            Arr_yz(getYZy(Srf.Block.Y1) - BeginArr, getYZz(Srf.Block.Z1) - t, getYZy(Srf.Block.Y1), getYZz(Srf.Block.Z1) - t, Color, temp)
                                        Next
                                        Arr_yz(getYZy(Srf.Block.Y1) - BeginArr, getYZz(Srf.Block.Z2), getYZy(Srf.Block.Y1), getYZz(Srf.Block.Z2), Color, temp)
                                    End If
                                ' Z2 uses the block's Z2 coordinate with the start point at
                                ' -BeginArr, and Z1 uses the Z1 coordinate with the start point at
                                ' +BeginArr. In both views the arrows are spread horizontally
                                ' across the block.
                                Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                    If Srf.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                        For t As Integer = 0 To CSng(getXZx(Srf.Block.X2) - getXZx(Srf.Block.X1)) Step ScreenD
                                            Arr_xz(getXZx(Srf.Block.X1) + t, getXZz(Srf.Block.Z2) - BeginArr, getXZx(Srf.Block.X1) + t, getXZz(Srf.Block.Z2), Color, temp)
                                        Next
                                        Arr_xz(getXZx(Srf.Block.X2), getXZz(Srf.Block.Z2) - BeginArr, getXZx(Srf.Block.X2), getXZz(Srf.Block.Z2), Color, temp)
                                        ' The YZ-view span is measured from the Y1 to the Y2
                                        ' screen position, mirroring the X1-to-X2 span used in the
                                        ' XZ view just above.
                                        For t As Integer = 0 To CSng(getYZy(Srf.Block.Y2) - getYZy(Srf.Block.Y1)) Step ScreenD
                                            Arr_yz(getYZy(Srf.Block.Y1) + t, getYZz(Srf.Block.Z2) - BeginArr, getYZy(Srf.Block.Y1) + t, getYZz(Srf.Block.Z2), Color, temp)
                                        Next
                                        Arr_yz(getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z2) - BeginArr, getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z2), Color, temp)
                                    Else
                                        For t As Integer = 0 To CSng(getXZx(Srf.Block.X2) - getXZx(Srf.Block.X1)) Step ScreenD
                                            Arr_xz(getXZx(Srf.Block.X1) + t, getXZz(Srf.Block.Z1) + BeginArr, getXZx(Srf.Block.X1) + t, getXZz(Srf.Block.Z1), Color, temp)
                                        Next
                                        Arr_xz(getXZx(Srf.Block.X2), getXZz(Srf.Block.Z1) + BeginArr, getXZx(Srf.Block.X2), getXZz(Srf.Block.Z1), Color, temp)
                                        For t As Integer = 0 To CSng(getYZy(Srf.Block.Y2) - getYZy(Srf.Block.Y1)) Step ScreenD
                                            Arr_yz(getYZy(Srf.Block.Y1) + t, getYZz(Srf.Block.Z1) + BeginArr, getYZy(Srf.Block.Y1) + t, getYZz(Srf.Block.Z1), Color, temp)
                                        Next
                                        Arr_yz(getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z1) + BeginArr, getYZy(Srf.Block.Y2), getYZz(Srf.Block.Z1), Color, temp)
                                    End If
                            End Select
                        End If
                    Next

            End Select
        End If
        Finally
            ' Both GDI objects are released here on every exit path from the Try block, whether
            ' drawing completed or an exception was thrown.
            BC.Dispose()
            FScreenD.Dispose()
        End Try
        ' The display is refreshed once after all markers are drawn, rather than after each arrow;
        ' this line is reached only when no exception escaped the Try block.
        RefreshGraphics()
    End Sub


End Module
