' Draws the marker for one external-wire boundary condition in three projected 2D views (XY, XZ,
' YZ), and does nothing when User.DontDraw is set. When PlaneSW is 1 the condition's own box
' coordinates are used: a point marker for point geometry, or, for a 2D region, an outline
' rectangle in the view that faces the direction, edge lines in the other two views, and rows of
' arrows every 10 pixels pointing at the face. Any other PlaneSW walks the points or surfaces the
' condition resolves to, outlines each included surface and arrows its block face according to the
' surface's global direction. The pen and brush made here are released in Finally, and
' RefreshGraphics runs once after all drawing unless an exception skips it. The temp flag is
' passed to every drawing helper.
Partial Module GlbDrawE


#Region "Draw External BC"
    ''' <summary>
    ''' ExW is read without a Nothing check once drawing is enabled, so the caller must supply a
    ''' condition; temp defaults to True.
    ''' </summary>
    Public Sub Draw_ExternalWire(ByVal ExW As BCExternalWire.ExternalWire, Optional ByVal temp As Boolean = True)
        Dim Bcolor As Color
        ' Exits before any pen or brush exists, so nothing needs disposing on this path.
        If User.DontDraw Then Exit Sub

        ' Bcolor colours the arrows; the outline pen and the point brush are built from the same
        ' highlight colour.
        Bcolor = EMod.HighlightColor
        Dim bluePen As Pen = New Pen(Bcolor)
        bluePen.Width = 2
        ' xLength is the arrow length and xSpace the spacing between arrows, both in screen pixels
        ' rather than model units.
        Dim xLength As Single = 20 ' pixels
        Dim xSpace As Single = 10 'pixels
        ' Screen-pixel offset along the face, measured from the first corner, for the arrow being
        ' drawn.
        Dim xGap As Integer
        Dim BCPolyColor As New SolidBrush(EMod.HighlightColor)
        Try
        ' PlaneSW 1 draws straight from the condition's X1..Z2 box; a GeomType other than Point or
        ' Region_2D matches no case and draws nothing.
        If ExW.PlaneSW = 1 Then
            Select Case ExW.GeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    Draw_PtBC(ExW.X1, ExW.Y1, ExW.Z1, BCPolyColor, temp)
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' The direction picks the view that shows the face as a rectangle and the
                    ' screen side the arrows come from.
                    Select Case ExW.Direction
                        ' Xneg: the face is a rectangle in YZ and an edge in XY and XZ; arrows
                        ' start xLength pixels to the right of X1 and end on it.
                        Case PlnDirEnum.Xneg
                            DrawRectYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)

                            ' Example: if Y1 maps to screen y 200 and Y2 to 155, xGap takes 0, 10,
                            ' 20, 30 and 40, giving arrows at y 200 down to 160. If the span is
                            ' negative, the loop is skipped.
                            For xGap = 0 To getXYy(ExW.Y1) - getXYy(ExW.Y2) Step xSpace
                                Arr_xy(getXYx(ExW.X1) + xLength, getXYy(ExW.Y1) - xGap, getXYx(ExW.X1), getXYy(ExW.Y1) - xGap, Bcolor, temp)
                            Next
                            ' Closing arrow at the Y2 end, because the stepped loop only lands
                            ' there when the span is a multiple of xSpace.
                            Arr_xy(getXYx(ExW.X1) + xLength, getXYy(ExW.Y2), getXYx(ExW.X1), getXYy(ExW.Y2), Bcolor, temp)

                            ' Same arrow row in the XZ view, stepping from Z1 towards Z2.
                            For xGap = 0 To getXZz(ExW.Z1) - getXZz(ExW.Z2) Step xSpace
                                Arr_xz(getXZx(ExW.X1) + xLength, getXZz(ExW.Z1) - xGap, getXZx(ExW.X1), getXZz(ExW.Z1) - xGap, Bcolor, temp)
                            Next
                            Arr_xz(getXZx(ExW.X1) + xLength, getXZz(ExW.Z2), getXZx(ExW.X1), getXZz(ExW.Z2), Bcolor, temp)
                        ' Yneg: rectangle in XZ; XY arrows start xLength above Y1 on screen and YZ
                        ' arrows start to the right of Y1.
                        Case PlnDirEnum.Yneg
                            DrawRectXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)

                            ' Steps left to right across the X span, so X2 must map right of X1
                            ' for any arrows to appear besides the closing one.
                            For xGap = 0 To getXYx(ExW.X2) - getXYx(ExW.X1) Step xSpace
                                Arr_xy(getXYx(ExW.X1) + xGap, getXYy(ExW.Y1) - xLength, getXYx(ExW.X1) + xGap, getXYy(ExW.Y1), Bcolor, temp)
                            Next

                            ' Closing arrow at the X2 end, for spans that are not a multiple of
                            ' xSpace.
                            Arr_xy(getXYx(ExW.X2), getXYy(ExW.Y1) - xLength, getXYx(ExW.X2), getXYy(ExW.Y1), Bcolor, temp)

                            ' The YZ view gets a vertical row of horizontal arrows along the Z
                            ' span.
                            For xGap = 0 To getYZz(ExW.Z1) - getYZz(ExW.Z2) Step xSpace
                                Arr_yz(getYZy(ExW.Y1) + xLength, getYZz(ExW.Z1) - xGap, getYZy(ExW.Y1), getYZz(ExW.Z1) - xGap, Bcolor, temp)
                            Next

                            Arr_yz(getYZy(ExW.Y1) + xLength, getYZz(ExW.Z2), getYZy(ExW.Y1), getYZz(ExW.Z2), Bcolor, temp)
                        ' Zneg: rectangle in XY; both the XZ and YZ arrows start xLength above Z1
                        ' on screen and point down onto it.
                        Case PlnDirEnum.Zneg
                            DrawRectXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)

                            For xGap = 0 To getXZx(ExW.X2) - getXZx(ExW.X1) Step xSpace
                                Arr_xz(getXZx(ExW.X1) + xGap, getXZz(ExW.Z1) - xLength, getXZx(ExW.X1) + xGap, getXZz(ExW.Z1), Bcolor, temp)
                            Next

                            Arr_xz(getXZx(ExW.X2), getXZz(ExW.Z1) - xLength, getXZx(ExW.X2), getXZz(ExW.Z1), Bcolor, temp)


                            ' Steps across the Y span from Y1 to Y2 in the YZ view.
                            For xGap = 0 To getYZy(ExW.Y2) - getYZy(ExW.Y1) Step xSpace
                                Arr_yz(getYZy(ExW.Y1) + xGap, getYZz(ExW.Z1) - xLength, getYZy(ExW.Y1) + xGap, getYZz(ExW.Z1), Bcolor, temp)
                            Next

                            Arr_yz(getYZy(ExW.Y2), getYZz(ExW.Z1) - xLength, getYZy(ExW.Y2), getYZz(ExW.Z1), Bcolor, temp)
                        ' Xpos mirrors Xneg: arrows start xLength to the left of X1 instead of to
                        ' the right.
                        Case PlnDirEnum.Xpos
                            DrawRectYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)

                            For xGap = 0 To getXYy(ExW.Y1) - getXYy(ExW.Y2) Step xSpace
                                Arr_xy(getXYx(ExW.X1) - xLength, getXYy(ExW.Y1) - xGap, getXYx(ExW.X1), getXYy(ExW.Y1) - xGap, Bcolor, temp)
                            Next

                            Arr_xy(getXYx(ExW.X1) - xLength, getXYy(ExW.Y2), getXYx(ExW.X1), getXYy(ExW.Y2), Bcolor, temp)

                            For xGap = 0 To getXZz(ExW.Z1) - getXZz(ExW.Z2) Step xSpace
                                Arr_xz(getXZx(ExW.X1) - xLength, getXZz(ExW.Z1) - xGap, getXZx(ExW.X1), getXZz(ExW.Z1) - xGap, Bcolor, temp)
                            Next

                            Arr_xz(getXZx(ExW.X1) - xLength, getXZz(ExW.Z2), getXZx(ExW.X1), getXZz(ExW.Z2), Bcolor, temp)
                        ' Ypos mirrors Yneg: XY arrows start below Y1 and YZ arrows start to the
                        ' left of Y1.
                        Case PlnDirEnum.Ypos
                            DrawRectXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)
                            DrawLineXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)

                            For xGap = 0 To getXYx(ExW.X2) - getXYx(ExW.X1) Step xSpace
                                Arr_xy(getXYx(ExW.X1) + xGap, getXYy(ExW.Y1) + xLength, getXYx(ExW.X1) + xGap, getXYy(ExW.Y1), Bcolor, temp)
                            Next

                            Arr_xy(getXYx(ExW.X2), getXYy(ExW.Y1) + xLength, getXYx(ExW.X2), getXYy(ExW.Y1), Bcolor, temp)

                            For xGap = 0 To getYZz(ExW.Z1) - getYZz(ExW.Z2) Step xSpace
                                Arr_yz(getYZy(ExW.Y1) - xLength, getYZz(ExW.Z1) - xGap, getYZy(ExW.Y1), getYZz(ExW.Z1) - xGap, Bcolor, temp)
                            Next

                            Arr_yz(getYZy(ExW.Y1) - xLength, getYZz(ExW.Z2), getYZy(ExW.Y1), getYZz(ExW.Z2), Bcolor, temp)
                        ' Zpos mirrors Zneg: arrows start xLength below Z1 in both the XZ and YZ
                        ' views.
                        Case PlnDirEnum.Zpos
                            DrawRectXY(ExW.X1, ExW.Y1, ExW.X2, ExW.Y2, bluePen, temp)
                            DrawLineXZ(ExW.X1, ExW.Z1, ExW.X2, ExW.Z2, bluePen, temp)
                            DrawLineYZ(ExW.Y1, ExW.Z1, ExW.Y2, ExW.Z2, bluePen, temp)

                            For xGap = 0 To getXZx(ExW.X2) - getXZx(ExW.X1) Step xSpace
                                Arr_xz(getXZx(ExW.X1) + xGap, getXZz(ExW.Z1) + xLength, getXZx(ExW.X1) + xGap, getXZz(ExW.Z1), Bcolor, temp)
                            Next

                            Arr_xz(getXZx(ExW.X2), getXZz(ExW.Z1) + xLength, getXZx(ExW.X2), getXZz(ExW.Z1), Bcolor, temp)

                            For xGap = 0 To getYZy(ExW.Y2) - getYZy(ExW.Y1) Step xSpace
                                Arr_yz(getYZy(ExW.Y1) + xGap, getYZz(ExW.Z1) + xLength, getYZy(ExW.Y1) + xGap, getYZz(ExW.Z1), Bcolor, temp)

                            Next

                            Arr_yz(getYZy(ExW.Y2), getYZz(ExW.Z1) + xLength, getYZy(ExW.Y2), getYZz(ExW.Z1), Bcolor, temp)
                        Case Else ' default
                            ' Raised inside Try, so Finally still disposes the pen and brush, but
                            ' RefreshGraphics is skipped and the exception reaches the caller.
                            Throw New Exception("Invalid Direction of Heat Flux")
                    End Select

            End Select
        Else
            ' Any PlaneSW other than 1 draws the resolved geometry instead of the condition's own
            ' box.
            Select Case ExW.GeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' Each resolved point gets the same marker as the single-point case above.
                    For Each pt As Point_XYZ In ExW.getAllPoints(False)
                        Draw_PtBC(pt.X, pt.Y, pt.Z, BCPolyColor, temp)
                    Next
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    For Each srfBC As Surface In ExW.getAllSurfaces

                        ' Surfaces whose block's Solid is not included are skipped entirely, with
                        ' no outline and no arrows.
                        If srfBC.Block.Solid.Include Then
                            Dim SrfDirEnumTemp As SurfDirEnum
                            SrfDirEnumTemp = srfBC.GetGlobalDirection
                            ' The outline is drawn with False as its third argument whatever temp
                            ' is, while every arrow below still receives temp.
                            Draw_Surface(srfBC, bluePen, False)

                            Select Case SrfDirEnumTemp
                                ' Arrows are placed on the block face named by the global
                                ' direction: X2 faces get arrows starting xLength right of block
                                ' X2, and X1 faces get arrows starting xLength left of block X1.
                                Case SurfDirEnum.X1, SurfDirEnum.X2
                                    If SrfDirEnumTemp = SurfDirEnum.X2 Then
                                        For xGap = 0 To getXYy(srfBC.Block.Y1) - getXYy(srfBC.Block.Y2) Step xSpace
                                            Arr_xy(getXYx(srfBC.Block.X2) + xLength, getXYy(srfBC.Block.Y1) - xGap, getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y1) - xGap, Bcolor, temp)
                                        Next
                                        ' Closing arrow at block Y2, completing the XY row for a
                                        ' span that is not a multiple of xSpace.
                                        Arr_xy(getXYx(srfBC.Block.X2) + xLength, getXYy(srfBC.Block.Y2), getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y2), Bcolor, temp)
                                        For xGap = 0 To getXZz(srfBC.Block.Z1) - getXZz(srfBC.Block.Z2) Step xSpace
                                            Arr_xz(getXZx(srfBC.Block.X2) + xLength, getXZz(srfBC.Block.Z1) - xGap, getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z1) - xGap, Bcolor, temp)
                                        Next

                                        Arr_xz(getXZx(srfBC.Block.X2) + xLength, getXZz(srfBC.Block.Z2), getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z2), Bcolor, temp)

                                    Else
                                        ' X1 face: the same two rows as for X2, mirrored to the
                                        ' left of block X1.
                                        For xGap = 0 To getXYy(srfBC.Block.Y1) - getXYy(srfBC.Block.Y2) Step xSpace
                                            Arr_xy(getXYx(srfBC.Block.X1) - xLength, getXYy(srfBC.Block.Y1) - xGap, getXYx(srfBC.Block.X1), getXYy(srfBC.Block.Y1) - xGap, Bcolor, temp)
                                        Next
                                        Arr_xy(getXYx(srfBC.Block.X1) - xLength, getXYy(srfBC.Block.Y2), getXYx(srfBC.Block.X1), getXYy(srfBC.Block.Y2), Bcolor, temp)
                                        For xGap = 0 To getXZz(srfBC.Block.Z1) - getXZz(srfBC.Block.Z2) Step xSpace
                                            Arr_xz(getXZx(srfBC.Block.X1) - xLength, getXZz(srfBC.Block.Z1) - xGap, getXZx(srfBC.Block.X1), getXZz(srfBC.Block.Z1) - xGap, Bcolor, temp)
                                        Next
                                        Arr_xz(getXZx(srfBC.Block.X1) - xLength, getXZz(srfBC.Block.Z2), getXZx(srfBC.Block.X1), getXZz(srfBC.Block.Z2), Bcolor, temp)
                                    End If

                                ' Y2 faces get XY arrows from above block Y2 and YZ arrows from
                                ' the right of it; Y1 faces get XY arrows from below block Y1 and
                                ' YZ arrows from the left of it.
                                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                    If SrfDirEnumTemp = SurfDirEnum.Y2 Then
                                        For xGap = 0 To getXYx(srfBC.Block.X2) - getXYx(srfBC.Block.X1) Step xSpace
                                            Arr_xy(getXYx(srfBC.Block.X1) + xGap, getXYy(srfBC.Block.Y2) - xLength, getXYx(srfBC.Block.X1) + xGap, getXYy(srfBC.Block.Y2), Bcolor, temp)
                                        Next
                                        Arr_xy(getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y2) - xLength, getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y2), Bcolor, temp)
                                        For xGap = 0 To getYZz(srfBC.Block.Z1) - getYZz(srfBC.Block.Z2) Step xSpace
                                            Arr_yz(getYZy(srfBC.Block.Y2) + xLength, getYZz(srfBC.Block.Z1) - xGap, getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z1) - xGap, Bcolor, temp)
                                        Next
                                        Arr_yz(getYZy(srfBC.Block.Y2) + xLength, getYZz(srfBC.Block.Z2), getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z2), Bcolor, temp)
                                    Else
                                        For xGap = 0 To getXYx(srfBC.Block.X2) - getXYx(srfBC.Block.X1) Step xSpace
                                            Arr_xy(getXYx(srfBC.Block.X1) + xGap, getXYy(srfBC.Block.Y1) + xLength, getXYx(srfBC.Block.X1) + xGap, getXYy(srfBC.Block.Y1), Bcolor, temp)
                                        Next
                                        ' Reads EMod.HighlightColor again instead of Bcolor; both
                                        ' give the colour as read at the start unless it changes
                                        ' during the draw.
                                        Arr_xy(getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y1) + xLength, getXYx(srfBC.Block.X2), getXYy(srfBC.Block.Y1), EMod.HighlightColor, temp)
                                        For xGap = 0 To getYZz(srfBC.Block.Z1) - getYZz(srfBC.Block.Z2) Step xSpace
                                            Arr_yz(getYZy(srfBC.Block.Y1) - xLength, getYZz(srfBC.Block.Z1) - xGap, getYZy(srfBC.Block.Y1), getYZz(srfBC.Block.Z1) - xGap, Bcolor, temp)
                                        Next
                                        Arr_yz(getYZy(srfBC.Block.Y1) - xLength, getYZz(srfBC.Block.Z2), getYZy(srfBC.Block.Y1), getYZz(srfBC.Block.Z2), Bcolor, temp)

                                    End If

                                ' Z2 faces get arrows from above block Z2 in XZ and YZ; Z1 faces
                                ' get arrows from below block Z1.
                                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                    If SrfDirEnumTemp = SurfDirEnum.Z2 Then
                                        For xGap = 0 To getXZx(srfBC.Block.X2) - getXZx(srfBC.Block.X1) Step xSpace
                                            Arr_xz(getXZx(srfBC.Block.X1) + xGap, getXZz(srfBC.Block.Z2) - xLength, getXZx(srfBC.Block.X1) + xGap, getXZz(srfBC.Block.Z2), Bcolor, temp)
                                        Next
                                        Arr_xz(getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z2) - xLength, getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z2), Bcolor, temp)

                                        ' YZ row for the Z2 face, stepping across the block's Y
                                        ' span.
                                        For xGap = 0 To getYZy(srfBC.Block.Y2) - getYZy(srfBC.Block.Y1) Step xSpace
                                            Arr_yz(getYZy(srfBC.Block.Y1) + xGap, getYZz(srfBC.Block.Z2) - xLength, getYZy(srfBC.Block.Y1) + xGap, getYZz(srfBC.Block.Z2), Bcolor, temp)
                                        Next
                                        Arr_yz(getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z2) - xLength, getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z2), Bcolor, temp)
                                    Else
                                        ' Z1 face: XZ arrows start xLength below block Z1 on
                                        ' screen.
                                        For xGap = 0 To getXZx(srfBC.Block.X2) - getXZx(srfBC.Block.X1) Step xSpace
                                            Arr_xz(getXZx(srfBC.Block.X1) + xGap, getXZz(srfBC.Block.Z1) + xLength, getXZx(srfBC.Block.X1) + xGap, getXZz(srfBC.Block.Z1), Bcolor, temp)
                                        Next
                                        Arr_xz(getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z1) + xLength, getXZx(srfBC.Block.X2), getXZz(srfBC.Block.Z1), Bcolor, temp)

                                        ' YZ row for the Z1 face, using the same Y span as the Z2
                                        ' case.
                                        For xGap = 0 To getYZy(srfBC.Block.Y2) - getYZy(srfBC.Block.Y1) Step xSpace
                                            Arr_yz(getYZy(srfBC.Block.Y1) + xGap, getYZz(srfBC.Block.Z1) + xLength, getYZy(srfBC.Block.Y1) + xGap, getYZz(srfBC.Block.Z1), Bcolor, temp)
                                        Next
                                        Arr_yz(getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z1) + xLength, getYZy(srfBC.Block.Y2), getYZz(srfBC.Block.Z1), Bcolor, temp)
                                    End If
                            End Select
                        End If
                    Next ' For Each srfBC As Surface In ExW

            End Select
        End If

        ' One refresh after all markers are drawn, rather than one per arrow; reached only when
        ' nothing threw.
        RefreshGraphics()
        Finally
            ' Runs on every path past the DontDraw check, including the invalid-direction
            ' exception, so these GDI objects never outlive the call.
            bluePen.Dispose()
            BCPolyColor.Dispose()
        End Try
    End Sub
#End Region

End Module
