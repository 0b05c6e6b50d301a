' Draws the marker for a current boundary condition in the XY, XZ and YZ views, using the model's
' highlight color. A point condition becomes a point marker drawn by Draw_PtBC. A 2-D condition
' becomes an outline plus rows of evenly spaced arrows, and the condition's direction decides
' which side of the face the arrows start from. When PlaneSW is 1, the geometry comes from the
' condition's own corner coordinates and Direction; otherwise it comes from the points or block
' surfaces the condition expands to. A local pen and brush are disposed before one RefreshGraphics
' call at the end.
Option Strict On
Option Explicit On

Imports System
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Module GlbDraw

#Region "Draw Current Boundary Conditions"

    ''' <summary>
    ''' curr supplies PlaneSW, GeomType, Direction and the corner coordinates, or the points and
    ''' surfaces it expands to. temp is passed unchanged to every drawing call except the
    ''' region-mode surface outline. Nothing is returned: the effect is the drawing plus a refresh,
    ''' and the refresh is skipped if an exception escapes.
    ''' </summary>
    Sub Draw_Curr(ByVal curr As BCCurrent.Current, Optional ByVal temp As Boolean = True)
        ' Returning here, before the pen and brush exist, leaves nothing to dispose and triggers
        ' no refresh.
        If GlbDefinition.User.DontDraw Then Exit Sub
        'Declaration
        Dim myColor As Color = GlbModel.CMod.HighlightColor
        Dim myPen As New Pen(myColor)
        myPen.Width = 2
        ' Arrow length in mapped drawing coordinates. Each arrow starts this far from the face
        ' coordinate and ends on it; for example, Xneg arrows in the XY view run from x+20 to x.
        Dim length As Single = 20
        ' Spacing between arrows along an edge. The loops use it through CInt as their Step, so it
        ' must stay a whole number above zero, or the loops would never advance.
        Dim marks As Single = 10
        Dim myBrush As New SolidBrush(GlbModel.CMod.HighlightColor)
        ' The Try only guards disposal. If an invalid direction throws, the Finally still frees
        ' the pen and brush, but RefreshGraphics after End Try does not run.
        Try

        'Draw
        If curr.PlaneSW = 1 Then 'Plane
            ' In plane mode only Point and Region_2D are drawn. Any other GeomType draws nothing,
            ' although the refresh still runs.
            Select Case curr.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' A point condition uses only the first corner (X1, Y1, Z1).
                    Draw_PtBC(curr.X1, curr.Y1, curr.Z1, myBrush, temp)
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Direction picks which face rectangle is drawn and which side the arrows come
                    ' from. The rectangle shows the face in its own plane, and the arrow rows go
                    ' in the two views where the face appears as a line.
                    Select Case curr.Direction
                        ' The Xneg face lies in YZ. In the XY and XZ views its arrows start at
                        ' mapped X1 plus length and end on X1.
                        Case GlbGeom.PlnDirEnum.Xneg 'YZ surface
                            DrawRectYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)

                            ' Arrows are placed every marks units from mapped Y1 toward mapped Y2.
                            ' Example: a span of 35 gives i = 0, 10, 20, 30, so the loop never
                            ' reaches 35 and the arrow after the loop marks the Y2 end. If the
                            ' span is negative, the loop body never runs and only that closing
                            ' arrow is drawn.
                            For i As Integer = 0 To CInt(getXYy(curr.Y1) - getXYy(curr.Y2)) Step CInt(marks)
                                Arr_xy((getXYx(curr.X1) + length), (getXYy(curr.Y1) - i), getXYx(curr.X1), (getXYy(curr.Y1) - i), myColor, temp)
                            Next
                            ' Closing arrow exactly at Y2, so both ends of the edge are marked
                            ' whether or not the span is a multiple of marks.
                            Arr_xy((getXYx(curr.X1) + length), getXYy(curr.Y2), getXYx(curr.X1), getXYy(curr.Y2), myColor, temp)

                            ' The same spacing rule in the XZ view, stepping from Z1 toward Z2 at
                            ' the face's X.
                            For j As Integer = 0 To CInt(getXZz(curr.Z1) - getXZz(curr.Z2)) Step CInt(marks)
                                Arr_xz((getXZx(curr.X1) + length), (getXZz(curr.Z1) - j), getXZx(curr.X1), (getXZz(curr.Z1) - j), myColor, temp)
                            Next
                            Arr_xz((getXZx(curr.X1) + length), getXZz(curr.Z2), getXZx(curr.X1), getXZz(curr.Z2), myColor, temp)

                        ' The Yneg face lies in XZ. Its XY arrows are vertical and start length
                        ' before mapped Y1, while its YZ arrows are horizontal and start length
                        ' beyond mapped Y1.
                        Case GlbGeom.PlnDirEnum.Yneg 'XZ surface
                            DrawRectXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)

                            ' Steps along X from X1 to X2, with one vertical arrow per step ending
                            ' on mapped Y1.
                            For i As Integer = 0 To CInt(getXYx(curr.X2) - getXYx(curr.X1)) Step CInt(marks)
                                Arr_xy((getXYx(curr.X1) + i), (getXYy(curr.Y1) - length), (getXYx(curr.X1) + i), getXYy(curr.Y1), myColor, temp)
                            Next
                            Arr_xy(getXYx(curr.X2), (getXYy(curr.Y1) - length), getXYx(curr.X2), getXYy(curr.Y1), myColor, temp)

                            ' YZ row: horizontal arrows ending on mapped Y1, spaced downward from
                            ' Z1.
                            For j As Integer = 0 To CInt(getYZz(curr.Z1) - getXZz(curr.Z2)) Step CInt(marks)
                                Arr_yz((getYZy(curr.Y1) + length), (getYZz(curr.Z1) - j), getYZy(curr.Y1), (getYZz(curr.Z1) - j), myColor, temp)
                            Next
                            Arr_yz((getYZy(curr.Y1) + length), getYZz(curr.Z2), getYZy(curr.Y1), getYZz(curr.Z2), myColor, temp)

                        ' The Zneg face lies in XY. Its arrows are vertical in both the XZ and YZ
                        ' views, start length before mapped Z1 and end on it.
                        Case GlbGeom.PlnDirEnum.Zneg 'XY
                            DrawRectXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)
                            ' Across X in the XZ view, stepping from X1 toward X2, with a closing
                            ' arrow at X2.
                            For i As Integer = 0 To CInt(getXZx(curr.X2) - getXZx(curr.X1)) Step CInt(marks)
                                Arr_xz((getXZx(curr.X1) + i), (getXZz(curr.Z1) - length), (getXZx(curr.X1) + i), getXZz(curr.Z1), myColor, temp)
                            Next
                            Arr_xz(getXZx(curr.X2), (getXZz(curr.Z1) - length), getXZx(curr.X2), getXZz(curr.Z1), myColor, temp)

                            ' Across Y in the YZ view, stepping upward from Y1 toward Y2, not
                            ' downward as the Z-spaced rows of the X and Y faces do.
                            For j As Integer = 0 To CInt(getYZy(curr.Y2) - getYZy(curr.Y1)) Step CInt(marks)
                                Arr_yz((getYZy(curr.Y1) + j), (getYZz(curr.Z1) - length), (getYZy(curr.Y1) + j), getYZz(curr.Z1), myColor, temp)
                            Next
                            Arr_yz(getYZy(curr.Y2), (getYZz(curr.Z1) - length), getYZy(curr.Y2), getYZz(curr.Z1), myColor, temp)

                        ' Mirrors Xneg, except arrows start at mapped X1 minus length, so they
                        ' come from the opposite side.
                        Case GlbGeom.PlnDirEnum.Xpos 'YZ surface
                            DrawRectYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)

                            For i As Integer = 0 To CInt(getXYy(curr.Y1) - getXYy(curr.Y2)) Step CInt(marks)
                                Arr_xy((getXYx(curr.X1) - length), (getXYy(curr.Y1) - i), getXYx(curr.X1), (getXYy(curr.Y1) - i), myColor, temp)
                            Next
                            Arr_xy((getXYx(curr.X1) - length), getXYy(curr.Y2), getXYx(curr.X1), getXYy(curr.Y2), myColor, temp)

                            For j As Integer = 0 To CInt(getXZz(curr.Z1) - getXZz(curr.Z2)) Step CInt(marks)
                                Arr_xz((getXZx(curr.X1) - length), (getXZz(curr.Z1) - j), getXZx(curr.X1), (getXZz(curr.Z1) - j), myColor, temp)
                            Next
                            Arr_xz((getXZx(curr.X1) - length), getXZz(curr.Z2), getXZx(curr.X1), getXZz(curr.Z2), myColor, temp)

                        ' Mirrors Yneg with both offset signs flipped: XY arrows start at Y1 plus
                        ' length, and YZ arrows start at Y1 minus length.
                        Case GlbGeom.PlnDirEnum.Ypos 'XZ surface
                            DrawRectXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)
                            DrawLineXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)

                            For i As Integer = 0 To CInt(getXYx(curr.X2) - getXYx(curr.X1)) Step CInt(marks)
                                Arr_xy((getXYx(curr.X1) + i), (getXYy(curr.Y1) + length), (getXYx(curr.X1) + i), getXYy(curr.Y1), myColor, temp)
                            Next
                            Arr_xy(getXYx(curr.X2), (getXYy(curr.Y1) + length), getXYx(curr.X2), getXYy(curr.Y1), myColor, temp)

                            For j As Integer = 0 To CInt(getYZz(curr.Z1) - getXZz(curr.Z2)) Step CInt(marks)
                                Arr_yz((getYZy(curr.Y1) - length), (getYZz(curr.Z1) - j), getYZy(curr.Y1), (getYZz(curr.Z1) - j), myColor, temp)
                            Next
                            Arr_yz((getYZy(curr.Y1) - length), getYZz(curr.Z2), getYZy(curr.Y1), getYZz(curr.Z2), myColor, temp)

                        ' Mirrors Zneg, except arrows in both views start at mapped Z1 plus
                        ' length.
                        Case GlbGeom.PlnDirEnum.Zpos  'XY surface
                            DrawRectXY(curr.X1, curr.Y1, curr.X2, curr.Y2, myPen, temp)
                            DrawLineXZ(curr.X1, curr.Z1, curr.X2, curr.Z2, myPen, temp)
                            DrawLineYZ(curr.Y1, curr.Z1, curr.Y2, curr.Z2, myPen, temp)

                            For i As Integer = 0 To CInt(getXZx(curr.X2) - getXZx(curr.X1)) Step CInt(marks)
                                Arr_xz((getXZx(curr.X1) + i), (getXZz(curr.Z1) + length), (getXZx(curr.X1) + i), getXZz(curr.Z1), myColor, temp)
                            Next
                            Arr_xz(getXZx(curr.X2), (getXZz(curr.Z1) + length), getXZx(curr.X2), getXZz(curr.Z1), myColor, temp)

                            For j As Integer = 0 To CInt(getYZy(curr.Y2) - getYZy(curr.Y1)) Step CInt(marks)
                                Arr_yz((getYZy(curr.Y1) + j), (getYZz(curr.Z1) + length), (getYZy(curr.Y1) + j), getYZz(curr.Z1), myColor, temp)
                            Next
                            Arr_yz(getYZy(curr.Y2), (getYZz(curr.Z1) + length), getYZy(curr.Y2), getYZz(curr.Z1), myColor, temp)

                        ' Any other direction is rejected. The Finally still disposes the drawing
                        ' objects, and the exception reaches the caller without a refresh.
                        Case Else
                            Throw New Exception("Invalid Direction of Heat Flux")

                    End Select
            End Select
        Else 'Region
            ' In region mode the geometry comes from what the condition expands to, not from its
            ' own corners, so one condition can mark many points or block faces.
            Select Case curr.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' Each point returned by getAllPoints gets its own marker with the shared
                    ' brush.
                    For Each pt As GlbGeom.Point_XYZ In curr.getAllPoints
                        Draw_PtBC(pt.X, pt.Y, pt.Z, myBrush, temp)
                    Next
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Each surface is drawn from its owning block's corners, and its Direction
                    ' says which face of that block it is.
                    For Each s As GlbSurface.Surface In curr.getAllSurfaces
                        ' Surfaces whose block solid is not included are skipped entirely, with
                        ' neither outline nor arrows.
                        If s.Block.Solid.Include Then
                            ' The outline always receives False as its last argument, whereas
                            ' every arrow below receives the caller's temp.
                            Draw_Surface(s, myPen, False)

                            Select Case s.Direction
                                ' X2 arrows sit on Block.X2 and start length beyond it; X1 arrows
                                ' sit on Block.X1 and start length before it. The two faces are
                                ' therefore approached from opposite sides.
                                Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                    If s.Direction = GlbGeom.SurfDirEnum.X2 Then
                                        ' Same spacing and closing-arrow rule as in plane mode:
                                        ' steps of marks from mapped Y1 toward Y2, then one arrow
                                        ' exactly at Y2.
                                        For i As Integer = 0 To CInt(getXYy(s.Block.Y1) - getXYy(s.Block.Y2)) Step CInt(marks)
                                            Arr_xy((getXYx(s.Block.X2) + length), (getXYy(s.Block.Y1) - i), getXYx(s.Block.X2), (getXYy(s.Block.Y1) - i), myColor, temp)
                                        Next
                                        Arr_xy((getXYx(s.Block.X2) + length), getXYy(s.Block.Y2), getXYx(s.Block.X2), getXYy(s.Block.Y2), myColor, temp)

                                        For j As Integer = 0 To CInt(getXZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(marks)
                                            Arr_xz((getXZx(s.Block.X2) + length), (getXZz(s.Block.Z1) - j), getXZx(s.Block.X2), (getXZz(s.Block.Z1) - j), myColor, temp)
                                        Next
                                        Arr_xz((getXZx(s.Block.X2) + length), getXZz(s.Block.Z2), getXZx(s.Block.X2), getXZz(s.Block.Z2), myColor, temp)
                                    Else
                                        For i As Integer = 0 To CInt(getXYy(s.Block.Y1) - getXYy(s.Block.Y2)) Step CInt(marks)
                                            Arr_xy((getXYx(s.Block.X1) - length), (getXYy(s.Block.Y1) - i), getXYx(s.Block.X1), (getXYy(s.Block.Y1) - i), myColor, temp)
                                        Next
                                        Arr_xy((getXYx(s.Block.X1) - length), getXYy(s.Block.Y2), getXYx(s.Block.X1), getXYy(s.Block.Y2), myColor, temp)

                                        For j As Integer = 0 To CInt(getXZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(marks)
                                            Arr_xz((getXZx(s.Block.X1) - length), (getXZz(s.Block.Z1) - j), getXZx(s.Block.X1), (getXZz(s.Block.Z1) - j), myColor, temp)
                                        Next
                                        Arr_xz((getXZx(s.Block.X1) - length), getXZz(s.Block.Z2), getXZx(s.Block.X1), getXZz(s.Block.Z2), myColor, temp)
                                    End If

                                ' For Y faces the two views use opposite offset signs. Y2 starts
                                ' XY arrows length before mapped Y2 and YZ arrows length beyond
                                ' it; Y1 reverses both.
                                Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                    If s.Direction = GlbGeom.SurfDirEnum.Y2 Then
                                        For i As Integer = 0 To CInt(getXYx(s.Block.X2) - getXYx(s.Block.X1)) Step CInt(marks)
                                            Arr_xy((getXYx(s.Block.X1) + i), (getXYy(s.Block.Y2) - length), (getXYx(s.Block.X1) + i), getXYy(s.Block.Y2), myColor, temp)
                                        Next
                                        Arr_xy(getXYx(s.Block.X2), (getXYy(s.Block.Y2) - length), getXYx(s.Block.X2), getXYy(s.Block.Y2), myColor, temp)

                                        ' YZ row for the Y2 face, spaced from Z1 toward Z2 and
                                        ' ending on mapped Y2.
                                        For j As Integer = 0 To CInt(getYZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(marks)
                                            Arr_yz((getYZy(s.Block.Y2) + length), (getYZz(s.Block.Z1) - j), getYZy(s.Block.Y2), (getYZz(s.Block.Z1) - j), myColor, temp)
                                        Next
                                        Arr_yz((getYZy(s.Block.Y2) + length), getYZz(s.Block.Z2), getYZy(s.Block.Y2), getYZz(s.Block.Z2), myColor, temp)
                                    Else
                                        For i As Integer = 0 To CInt(getXYx(s.Block.X2) - getXYx(s.Block.X1)) Step CInt(marks)
                                            Arr_xy((getXYx(s.Block.X1) + i), (getXYy(s.Block.Y1) + length), (getXYx(s.Block.X1) + i), getXYy(s.Block.Y1), myColor, temp)
                                        Next
                                        ' This closing arrow reads the highlight color directly,
                                        ' which is the same value myColor holds.
                                        Arr_xy(getXYx(s.Block.X2), (getXYy(s.Block.Y1) + length), getXYx(s.Block.X2), getXYy(s.Block.Y1), GlbModel.CMod.HighlightColor, temp)

                                        For j As Integer = 0 To CInt(getYZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(marks)
                                            Arr_yz((getYZy(s.Block.Y1) - length), (getYZz(s.Block.Z1) - j), getYZy(s.Block.Y1), (getYZz(s.Block.Z1) - j), myColor, temp)
                                        Next
                                        Arr_yz((getYZy(s.Block.Y1) - length), getYZz(s.Block.Z2), getYZy(s.Block.Y1), getYZz(s.Block.Z2), myColor, temp)
                                    End If


                                ' Z2 arrows start length before mapped Z2 in both the XZ and YZ
                                ' views, while Z1 arrows start length beyond mapped Z1.
                                Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                    If s.Direction = GlbGeom.SurfDirEnum.Z2 Then
                                        ' Across X in the XZ view at the face's Z, closed by an
                                        ' arrow at X2.
                                        For i As Integer = 0 To CInt(getXZx(s.Block.X2) - getXZx(s.Block.X1)) Step CInt(marks)
                                            Arr_xz((getXZx(s.Block.X1) + i), (getXZz(s.Block.Z2) - length), (getXZx(s.Block.X1) + i), getXZz(s.Block.Z2), myColor, temp)
                                        Next
                                        Arr_xz(getXZx(s.Block.X2), (getXZz(s.Block.Z2) - length), getXZx(s.Block.X2), getXZz(s.Block.Z2), myColor, temp)

                                        ' Across Y in the YZ view from Y1 to Y2 at the face's Z,
                                        ' closed by an arrow at Y2.
                                        For j As Integer = 0 To CInt(getYZy(s.Block.Y2) - getYZy(s.Block.Y1)) Step CInt(marks)
                                            Arr_yz((getYZy(s.Block.Y1) + j), (getYZz(s.Block.Z2) - length), (getYZy(s.Block.Y1) + j), getYZz(s.Block.Z2), myColor, temp)
                                        Next
                                        Arr_yz(getYZy(s.Block.Y2), (getYZz(s.Block.Z2) - length), getYZy(s.Block.Y2), getYZz(s.Block.Z2), myColor, temp)
                                    Else
                                        For i As Integer = 0 To CInt(getXZx(s.Block.X2) - getXZx(s.Block.X1)) Step CInt(marks)
                                            Arr_xz((getXZx(s.Block.X1) + i), (getXZz(s.Block.Z1) + length), (getXZx(s.Block.X1) + i), getXZz(s.Block.Z1), myColor, temp)
                                        Next
                                        Arr_xz(getXZx(s.Block.X2), (getXZz(s.Block.Z1) + length), getXZx(s.Block.X2), getXZz(s.Block.Z1), myColor, temp)

                                        For j As Integer = 0 To CInt(getYZy(s.Block.Y2) - getYZy(s.Block.Y1)) Step CInt(marks)
                                            Arr_yz((getYZy(s.Block.Y1) + j), (getYZz(s.Block.Z1) + length), (getYZy(s.Block.Y1) + j), getYZz(s.Block.Z1), myColor, temp)
                                        Next
                                        Arr_yz(getYZy(s.Block.Y2), (getYZz(s.Block.Z1) + length), getYZy(s.Block.Y2), getYZz(s.Block.Z1), myColor, temp)
                                    End If
                            End Select

                        End If
                    Next
            End Select
        End If

        Finally
            ' Runs on every exit from the Try, including the invalid-direction exception, so the
            ' pen and brush are released before control leaves.
            myPen.Dispose()
            myBrush.Dispose()
        End Try

        ' One refresh after all drawing, so the whole marker shows up together. It is reached only
        ' when no exception was thrown.
        RefreshGraphics()
    End Sub

#End Region


End Module
