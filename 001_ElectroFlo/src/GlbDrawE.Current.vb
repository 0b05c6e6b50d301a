' Draws a BCCurrent.Current in the XY, XZ and YZ views in the highlight color. A point current
' becomes a marker drawn by Draw_PtBC. A 2D region current becomes an outline plus a row of short
' arrows set at right angles to the face. When PlaneSW is 1, the geometry comes from the current's
' own X1..Z2 corners and its Direction; otherwise it comes from the points or surfaces the current
' returns, with each surface's block supplying the face coordinates. The pen and brush are created
' and disposed inside this one sub, and the display is refreshed once all drawing finishes.
Option Strict Off
Option Explicit On
Imports ElectroFlo
Imports VB = Microsoft.VisualBasic
Partial Module GlbDrawE
	
    ''' <summary>
    ''' The temp flag is passed unchanged to every point, rectangle, line and arrow call, and
    ''' defaults to True; Draw_Surface is the exception and always receives False.
    ''' </summary>
    Public Sub Draw_Curr(ByVal curr As BCCurrent.Current, Optional ByVal temp As Boolean = True)
        Dim Tcolor2 As System.Drawing.Color
        Dim pen1 As System.Drawing.Pen
        Dim loop3 As Integer
        Dim WidC As Single
        Dim DivC As Single
        Dim CSbrush As Drawing.SolidBrush

        ' Returning here also skips the RefreshGraphics call at the end, so nothing is drawn or
        ' refreshed while drawing is suppressed.
        If User.DontDraw Then Exit Sub

        Tcolor2 = EMod.HighlightColor
        ' The color is read once into Tcolor2 so outlines and arrows match; the 2-unit pen width
        ' applies to rectangles, lines and surface outlines, while arrows receive only the color.
        pen1 = New System.Drawing.Pen(Tcolor2)
        pen1.Width = 2

        ' WidC is the arrow length and DivC the gap between neighbouring arrows; both are added
        ' directly to the screen coordinates returned by the view helpers, so they are in screen
        ' units, not model units.
        WidC = 20
        DivC = 10
        ' The brush is used only by the point markers.
        CSbrush = New Drawing.SolidBrush(EMod.HighlightColor)
        ' The Try covers all drawing, so the pen and brush are released even when an unknown
        ' Direction throws below.
        Try

        ' PlaneSW = 1 draws from the current's stored corner coordinates; any other value draws
        ' from getAllPoints or getAllSurfaces instead.
        If curr.PlaneSW = 1 Then
            Select Case curr.GeomType
                ' Only the first corner X1, Y1, Z1 is used for a point; the second corner is
                ' ignored.
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    Draw_PtBC(curr.X1, curr.Y1, curr.Z1, CSbrush, temp)

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Direction decides which view shows the region face-on as a rectangle, which
                    ' two views show it edge-on as lines, and on which side of the face the arrows
                    ' start; each neg/pos pair makes the same rectangle and line calls and differs
                    ' only in the sign of the WidC offset.
                    Select Case curr.Direction
                        Case GlbGeom.PlnDirEnum.Xneg
                            'Rectangles
                            DrawRectYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            'Lines
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            ' Each arrow in the XY view runs from WidC past getXYx(X1) in screen x
                            ' back to the face, stepping DivC along screen y from Y1 toward Y2.
                            ' Because loop3 is an Integer, the span is converted to Integer: a
                            ' span of 35 gives offsets 0, 10, 20 and 30, and a span of zero or
                            ' less gives no arrows from the loop.
                            For loop3 = 0 To (getXYy(curr.Y1) - getXYy(curr.Y2)) Step DivC
                                Arr_xy(getXYx(curr.X1) + WidC, getXYy(curr.Y1) - loop3, getXYx(curr.X1), (getXYy(curr.Y1) - loop3), Tcolor2, temp)
                            Next
                            ' The stepping rarely lands exactly on Y2, so one more arrow is drawn
                            ' at the Y2 end; with a span of 35 this fills the gap after offset 30,
                            ' and for an empty span it is the only arrow.
                            Arr_xy(getXYx(curr.X1) + WidC, getXYy(curr.Y2), getXYx(curr.X1), getXYy(curr.Y2), Tcolor2, temp)
                            ' The XZ view uses the same pattern, stepping along screen z from Z1
                            ' toward Z2.
                            For loop3 = 0 To (getXZz(curr.Z1) - getXZz(curr.Z2)) Step DivC
                                Arr_xz(getXZx(curr.X1) + WidC, getXZz(curr.Z1) - loop3, getXZx(curr.X1), (getXZz(curr.Z1) - loop3), Tcolor2, temp)
                            Next
                            ' Closing arrow at the Z2 end of the XZ row, for the same reason as
                            ' the Y2 arrow above.
                            Arr_xz(getXZx(curr.X1) + WidC, (getXZz(curr.Z2)), getXZx(curr.X1), getXZz(curr.Z2), Tcolor2, temp)

                        ' Yneg puts the rectangle in the XZ view, with arrows stepping along x in
                        ' the XY view and along z in the YZ view.
                        Case GlbGeom.PlnDirEnum.Yneg
                            'Rectangles
                            DrawRectXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            'Lines
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            ' This row runs across x, so the span is X2 minus X1 in screen x, the
                            ' reverse of the Y1 minus Y2 order used for the vertical rows; each
                            ' arrow starts at getXYy(Y1) minus WidC.
                            For loop3 = 0 To (getXYx(curr.X2) - getXYx(curr.X1)) Step DivC
                                Arr_xy(getXYx(curr.X1) + loop3, getXYy(curr.Y1) - WidC, getXYx(curr.X1) + loop3, getXYy(curr.Y1), Tcolor2, temp)
                            Next
                            Arr_xy(getXYx(curr.X2), getXYy(curr.Y1) - WidC, getXYx(curr.X2), getXYy(curr.Y1), Tcolor2, temp)
                            ' In the YZ view the arrows start at getYZy(Y1) plus WidC and step
                            ' along z, ending with one more arrow at Z2.
                            For loop3 = 0 To (getYZz(curr.Z1) - getYZz(curr.Z2)) Step DivC
                                Arr_yz(getYZy(curr.Y1) + WidC, getYZz(curr.Z1) - loop3, getYZy(curr.Y1), (getYZz(curr.Z1) - loop3), Tcolor2, temp)
                            Next
                            Arr_yz(getYZy(curr.Y1) + WidC, (getYZz(curr.Z2)), getYZy(curr.Y1), getYZz(curr.Z2), Tcolor2, temp)


                        ' Zneg puts the rectangle in the XY view; in both the XZ and YZ views the
                        ' arrows start WidC below the face's screen z value.
                        Case GlbGeom.PlnDirEnum.Zneg
                            'Rectangles
                            DrawRectXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            'Lines
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            For loop3 = 0 To (getXZx(curr.X2) - getXZx(curr.X1)) Step DivC
                                Arr_xz(getXZx(curr.X1) + loop3, getXZz(curr.Z1) - WidC, getXZx(curr.X1) + loop3, getXZz(curr.Z1), Tcolor2, temp)
                            Next
                            Arr_xz(getXZx(curr.X2), getXZz(curr.Z1) - WidC, getXZx(curr.X2), (getXZz(curr.Z1)), Tcolor2, temp)
                            ' y is the horizontal axis of the YZ view, so this span is Y2 minus
                            ' Y1, in the same order as the x spans.
                            For loop3 = 0 To (getYZy(curr.Y2) - getYZy(curr.Y1)) Step DivC
                                Arr_yz(getYZy(curr.Y1) + loop3, getYZz(curr.Z1) - WidC, getYZy(curr.Y1) + loop3, getYZz(curr.Z1), Tcolor2, temp)
                            Next
                            Arr_yz(getYZy(curr.Y2), getYZz(curr.Z1) - WidC, getYZy(curr.Y2), getYZz(curr.Z1), Tcolor2, temp)

                        ' Xpos makes the same calls as Xneg, but the arrows start at getXYx(X1)
                        ' and getXZx(X1) minus WidC, which puts them on the other side of the
                        ' face.
                        Case GlbGeom.PlnDirEnum.Xpos
                            'Rectangles
                            DrawRectYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            'Lines
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            For loop3 = 0 To (getXYy(curr.Y1) - getXYy(curr.Y2)) Step DivC
                                Arr_xy(getXYx(curr.X1) - WidC, getXYy(curr.Y1) - loop3, getXYx(curr.X1), (getXYy(curr.Y1) - loop3), Tcolor2, temp)
                            Next
                            Arr_xy(getXYx(curr.X1) - WidC, getXYy(curr.Y2), getXYx(curr.X1), getXYy(curr.Y2), Tcolor2, temp)
                            For loop3 = 0 To (getXZz(curr.Z1) - getXZz(curr.Z2)) Step DivC
                                Arr_xz(getXZx(curr.X1) - WidC, getXZz(curr.Z1) - loop3, getXZx(curr.X1), (getXZz(curr.Z1) - loop3), Tcolor2, temp)
                            Next
                            Arr_xz(getXZx(curr.X1) - WidC, (getXZz(curr.Z2)), getXZx(curr.X1), getXZz(curr.Z2), Tcolor2, temp)

                        ' Ypos mirrors Yneg with both offsets reversed: plus WidC in XY screen y
                        ' and minus WidC in YZ screen y.
                        Case GlbGeom.PlnDirEnum.Ypos
                            'Rectangles
                            DrawRectXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            'Lines
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            For loop3 = 0 To (getXYx(curr.X2) - getXYx(curr.X1)) Step DivC
                                Arr_xy(getXYx(curr.X1) + loop3, getXYy(curr.Y1) + WidC, getXYx(curr.X1) + loop3, getXYy(curr.Y1), Tcolor2, temp)
                            Next
                            Arr_xy(getXYx(curr.X2), getXYy(curr.Y1) + WidC, getXYx(curr.X2), getXYy(curr.Y1), Tcolor2, temp)
                            For loop3 = 0 To (getYZz(curr.Z1) - getYZz(curr.Z2)) Step DivC
                                Arr_yz(getYZy(curr.Y1) - WidC, getYZz(curr.Z1) - loop3, getYZy(curr.Y1), (getYZz(curr.Z1) - loop3), Tcolor2, temp)
                            Next
                            Arr_yz(getYZy(curr.Y1) - WidC, (getYZz(curr.Z2)), getYZy(curr.Y1), getYZz(curr.Z2), Tcolor2, temp)

                        ' Zpos mirrors Zneg, with the arrows starting WidC above the face's screen
                        ' z value in both the XZ and YZ views.
                        Case GlbGeom.PlnDirEnum.Zpos
                            'Rectangles
                            DrawRectXY(curr.X1, curr.Y1, curr.X2, curr.Y2, pen1, temp)
                            'Lines
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, pen1, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, pen1, temp)
                            For loop3 = 0 To (getXZx(curr.X2) - getXZx(curr.X1)) Step DivC
                                Arr_xz(getXZx(curr.X1) + loop3, getXZz(curr.Z1) + WidC, getXZx(curr.X1) + loop3, getXZz(curr.Z1), Tcolor2, temp)
                            Next
                            Arr_xz(getXZx(curr.X2), getXZz(curr.Z1) + WidC, getXZx(curr.X2), (getXZz(curr.Z1)), Tcolor2, temp)
                            For loop3 = 0 To (getYZy(curr.Y2) - getYZy(curr.Y1)) Step DivC
                                Arr_yz(getYZy(curr.Y1) + loop3, getYZz(curr.Z1) + WidC, getYZy(curr.Y1) + loop3, getYZz(curr.Z1), Tcolor2, temp)
                            Next
                            Arr_yz(getYZy(curr.Y2), getYZz(curr.Z1) + WidC, getYZy(curr.Y2), getYZz(curr.Z1), Tcolor2, temp)

                        ' Any other Direction throws. The Finally still disposes the pen and
                        ' brush, but RefreshGraphics after the Try is skipped and the exception
                        ' reaches the caller.
                        Case Else
                            Throw New Exception("Invalid Direction of Heat Flux")
                    End Select
                ' Any other geometry type draws nothing in this branch, though the refresh still
                ' runs.
                Case Else

            End Select
        ElseIf curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point Then
            ' Each point returned by getAllPoints(False) gets its own marker; an empty collection
            ' draws nothing.
            For Each pt1 As Point_XYZ In curr.getAllPoints(False)
                Draw_PtBC(pt1.X, pt1.Y, pt1.Z, CSbrush, temp)
            Next

        ElseIf curr.GeomType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D Then
            ' Each surface is handled on its own, so a region made of several surfaces gets a
            ' separate outline and arrow row on each one.
            For Each sfc1 As Surface In curr.getAllSurfaces()
                ' A surface whose block solid is not included is skipped entirely, with no outline
                ' and no arrows.
                If sfc1.Block.Solid.Include Then
                    ' The global direction picks the block face that carries the arrows: X1, Y1
                    ' and Z1 use the block's first-corner coordinate, and X2, Y2 and Z2 use its
                    ' second.
                    Dim surfDir As GlbGeom.SurfDirEnum = sfc1.GetGlobalDirection()
                    ' The outline always receives False as its last argument, whatever temp is,
                    ' while the arrows still receive temp.
                    Draw_Surface(sfc1, pen1, False)
                    Select Case surfDir
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            ' On the X2 face the arrows start WidC beyond getXYx(X2) and
                            ' getXZx(X2) in screen x; on the X1 face they start WidC before X1.
                            ' Spacing and the closing arrow follow the same rule as in the PlaneSW
                            ' branch.
                            If surfDir = SurfDirEnum.X2 Then
                                For loop3 = 0 To (getXYy(sfc1.Block.Y1) - getXYy(sfc1.Block.Y2)) Step DivC
                                    Arr_xy(getXYx(sfc1.Block.X2) + WidC, getXYy(sfc1.Block.Y1) - loop3, getXYx(sfc1.Block.X2), (getXYy(sfc1.Block.Y1) - loop3), Tcolor2, temp)
                                Next
                                Arr_xy(getXYx(sfc1.Block.X2) + WidC, getXYy(sfc1.Block.Y2), getXYx(sfc1.Block.X2), getXYy(sfc1.Block.Y2), Tcolor2, temp)
                                For loop3 = 0 To (getXZz(sfc1.Block.Z1) - getXZz(sfc1.Block.Z2)) Step DivC
                                    Arr_xz(getXZx(sfc1.Block.X2) + WidC, getXZz(sfc1.Block.Z1) - loop3, getXZx(sfc1.Block.X2), (getXZz(sfc1.Block.Z1) - loop3), Tcolor2, temp)
                                Next
                                Arr_xz(getXZx(sfc1.Block.X2) + WidC, (getXZz(sfc1.Block.Z2)), getXZx(sfc1.Block.X2), getXZz(sfc1.Block.Z2), Tcolor2, temp)

                            Else
                                For loop3 = 0 To (getXYy(sfc1.Block.Y1) - getXYy(sfc1.Block.Y2)) Step DivC
                                    Arr_xy(getXYx(sfc1.Block.X1) - WidC, getXYy(sfc1.Block.Y1) - loop3, getXYx(sfc1.Block.X1), (getXYy(sfc1.Block.Y1) - loop3), Tcolor2, temp)
                                Next
                                Arr_xy(getXYx(sfc1.Block.X1) - WidC, getXYy(sfc1.Block.Y2), getXYx(sfc1.Block.X1), getXYy(sfc1.Block.Y2), Tcolor2, temp)
                                For loop3 = 0 To (getXZz(sfc1.Block.Z1) - getXZz(sfc1.Block.Z2)) Step DivC
                                    Arr_xz(getXZx(sfc1.Block.X1) - WidC, getXZz(sfc1.Block.Z1) - loop3, getXZx(sfc1.Block.X1), (getXZz(sfc1.Block.Z1) - loop3), Tcolor2, temp)
                                Next
                                Arr_xz(getXZx(sfc1.Block.X1) - WidC, getXZz(sfc1.Block.Z2), getXZx(sfc1.Block.X1), getXZz(sfc1.Block.Z2), Tcolor2, temp)

                            End If
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2

                            ' On the Y2 face, XY arrows start at getXYy(Y2) minus WidC and YZ
                            ' arrows at getYZy(Y2) plus WidC; the Y1 face below reverses both
                            ' signs.
                            If surfDir = SurfDirEnum.Y2 Then
                                For loop3 = 0 To (getXYx(sfc1.Block.X2) - getXYx(sfc1.Block.X1)) Step DivC
                                    Arr_xy(getXYx(sfc1.Block.X1) + loop3, getXYy(sfc1.Block.Y2) - WidC, getXYx(sfc1.Block.X1) + loop3, getXYy(sfc1.Block.Y2), Tcolor2, temp)
                                Next
                                Arr_xy(getXYx(sfc1.Block.X2), getXYy(sfc1.Block.Y2) - WidC, getXYx(sfc1.Block.X2), getXYy(sfc1.Block.Y2), Tcolor2, temp)
                                For loop3 = 0 To (getYZz(sfc1.Block.Z1) - getYZz(sfc1.Block.Z2)) Step DivC
                                    Arr_yz(getYZy(sfc1.Block.Y2) + WidC, getYZz(sfc1.Block.Z1) - loop3, getYZy(sfc1.Block.Y2), (getYZz(sfc1.Block.Z1) - loop3), Tcolor2, temp)
                                Next
                                Arr_yz(getYZy(sfc1.Block.Y2) + WidC, getYZz(sfc1.Block.Z2), getYZy(sfc1.Block.Y2), getYZz(sfc1.Block.Z2), Tcolor2, temp)

                            Else
                                ' The x span is again X2 minus X1 in screen x, so the XY row walks
                                ' right from X1 and is closed by an arrow at X2.
                                For loop3 = 0 To (getXYx(sfc1.Block.X2) - getXYx(sfc1.Block.X1)) Step DivC
                                    Arr_xy(getXYx(sfc1.Block.X1) + loop3, getXYy(sfc1.Block.Y1) + WidC, getXYx(sfc1.Block.X1) + loop3, getXYy(sfc1.Block.Y1), Tcolor2, temp)
                                Next
                                Arr_xy(getXYx(sfc1.Block.X2), getXYy(sfc1.Block.Y1) + WidC, getXYx(sfc1.Block.X2), getXYy(sfc1.Block.Y1), EMod.HighlightColor, temp)
                                For loop3 = 0 To (getYZz(sfc1.Block.Z1) - getYZz(sfc1.Block.Z2)) Step DivC
                                    Arr_yz(getYZy(sfc1.Block.Y1) - WidC, getYZz(sfc1.Block.Z1) - loop3, getYZy(sfc1.Block.Y1), (getYZz(sfc1.Block.Z1) - loop3), Tcolor2, temp)
                                Next
                                Arr_yz(getYZy(sfc1.Block.Y1) - WidC, getYZz(sfc1.Block.Z2), getYZy(sfc1.Block.Y1), getYZz(sfc1.Block.Z2), Tcolor2, temp)

                            End If
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2

                            ' On the Z2 face the arrows in both the XZ and YZ views start WidC
                            ' below the face's screen z value; the Z1 face below starts them WidC
                            ' above it.
                            If surfDir = SurfDirEnum.Z2 Then
                                For loop3 = 0 To (getXZx(sfc1.Block.X2) - getXZx(sfc1.Block.X1)) Step DivC
                                    Arr_xz(getXZx(sfc1.Block.X1) + loop3, getXZz(sfc1.Block.Z2) - WidC, getXZx(sfc1.Block.X1) + loop3, getXZz(sfc1.Block.Z2), Tcolor2, temp)
                                Next
                                Arr_xz(getXZx(sfc1.Block.X2), getXZz(sfc1.Block.Z2) - WidC, getXZx(sfc1.Block.X2), (getXZz(sfc1.Block.Z2)), Tcolor2, temp)
                                For loop3 = 0 To (getYZy(sfc1.Block.Y2) - getYZy(sfc1.Block.Y1)) Step DivC
                                    Arr_yz(getYZy(sfc1.Block.Y1) + loop3, getYZz(sfc1.Block.Z2) - WidC, getYZy(sfc1.Block.Y1) + loop3, getYZz(sfc1.Block.Z2), Tcolor2, temp)
                                Next
                                Arr_yz(getYZy(sfc1.Block.Y2), getYZz(sfc1.Block.Z2) - WidC, getYZy(sfc1.Block.Y2), (getYZz(sfc1.Block.Z2)), Tcolor2, temp)

                            Else
                                For loop3 = 0 To (getXZx(sfc1.Block.X2) - getXZx(sfc1.Block.X1)) Step DivC
                                    Arr_xz(getXZx(sfc1.Block.X1) + loop3, getXZz(sfc1.Block.Z1) + WidC, getXZx(sfc1.Block.X1) + loop3, getXZz(sfc1.Block.Z1), Tcolor2, temp)
                                Next
                                Arr_xz(getXZx(sfc1.Block.X2), getXZz(sfc1.Block.Z1) + WidC, getXZx(sfc1.Block.X2), getXZz(sfc1.Block.Z1), Tcolor2, temp)
                                For loop3 = 0 To (getYZy(sfc1.Block.Y2) - getYZy(sfc1.Block.Y1)) Step DivC
                                    Arr_yz(getYZy(sfc1.Block.Y1) + loop3, getYZz(sfc1.Block.Z1) + WidC, getYZy(sfc1.Block.Y1) + loop3, getYZz(sfc1.Block.Z1), Tcolor2, temp)
                                Next
                                Arr_yz(getYZy(sfc1.Block.Y2), getYZz(sfc1.Block.Z1) + WidC, getYZy(sfc1.Block.Y2), getYZz(sfc1.Block.Z1), Tcolor2, temp)

                            End If

                    End Select
                End If
            Next
        End If
        Finally
            ' Disposal runs whether drawing finished normally or threw, so the GDI pen and brush
            ' are always released.
            pen1.Dispose()
            CSbrush.Dispose()
        End Try

        ' The refresh runs only after a normal finish, once every outline and arrow for this
        ' current has been drawn.
        RefreshGraphics()
    End Sub

End Module
