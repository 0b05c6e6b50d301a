' Draws a heat flux boundary condition into the three orthographic views (XY, XZ and YZ) in the
' highlight color. A planar flux (PlaneSW = 1) is drawn from its own coordinate box. The face-on
' view gets a rectangle. The two edge-on views get a line plus a row of short Arr_ segments every
' grid units, each starting gridOffset units off the plane and ending on it, with the start side
' set by Direction. Any other PlaneSW outlines each included surface in TSurfaces and puts the
' same row of segments on the matching face of that surface's block. One refresh follows all the
' drawing.
Partial Module GlbDraw
#Region "HeatFlux"

    ' ********************************************************************************************
    '   Draw_HFlux
    ' ********************************************************************************************
    Public Sub Draw_HFlux(ByVal hflux As BCHeatFlux.HeatFlux, Optional ByVal temp As Boolean = True)

        ' The check comes before the pen is created, so a suppressed draw allocates nothing and
        ' also skips the final RefreshGraphics.
        If User.DontDraw = True Then Exit Sub

        Dim grid As Single, gridOffset As Single
        ' The same color feeds the pen used for outlines and is passed separately to every Arr_
        ' call, which take a Color rather than a Pen.
        Dim color As Color = CMod.HighlightColor

        ' Using disposes the pen on every exit from the block, including the exception for an
        ' unknown Direction; on that path RefreshGraphics is never reached.
        Using myPen As New Pen(color)
        myPen.Width = 2

        ' gridOffset is the distance, in the units returned by the get.. view-mapping functions,
        ' from each segment's start to the plane; grid is the spacing between neighbouring
        ' segments along the edge.
        gridOffset = 20
        grid = 10


        ' PlaneSW = 1 selects the planar form, where the flux's own X1..Z2 give the geometry;
        ' every other value, including 0, falls to the surface-list branch.
        If hflux.PlaneSW = 1 Then

            ' Only the six PlnDirEnum values are handled; anything else reaches Case Else and
            ' throws.
            Select Case hflux.Direction
                Case GlbGeom.PlnDirEnum.Xneg

                    ' A plane facing X is seen face-on in the YZ view, so it gets a rectangle
                    ' there and only an edge line in the XY and XZ views.
                    Call DrawRectYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)
                    Call DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)

                    ' The loop bound is getXYy(Y1) - getXYy(Y2), so it walks from Y1 toward Y2 in
                    ' grid steps. Example: a span of 45 gives offsets 0, 10, 20, 30, 40, and the
                    ' call after the loop adds the last segment exactly at Y2, which the step
                    ' skips. A negative span makes the For loop run zero times, leaving only the
                    ' Y2 segment.
                    Dim i As Integer
                    'XY view  
                    For i = 0 To CInt(getXYy(hflux.Y1) - getXYy(hflux.Y2)) Step CInt(grid)
                        ' Each segment starts gridOffset to the right of getXYx(X1) and ends on
                        ' it; only X1 fixes the plane's position, X2 is not used here.
                        Call Arr_xy(getXYx(hflux.X1) + gridOffset, getXYy(hflux.Y1) - i, getXYx(hflux.X1), getXYy(hflux.Y1) - i, color, temp)
                    Next

                    Call Arr_xy(getXYx(hflux.X1) + gridOffset, getXYy(hflux.Y2), getXYx(hflux.X1), getXYy(hflux.Y2), color, temp)

                    'XZ view 
                    For i = 0 To CInt(getXZz(hflux.Z1) - getXZz(hflux.Z2)) Step CInt(grid)
                        ' Same pattern in the XZ view, stepping from Z1 toward Z2 with starts
                        ' offset to the right of getXZx(X1).
                        Call Arr_xz(getXZx(hflux.X1) + gridOffset, getXZz(hflux.Z1) - i, getXZx(hflux.X1), getXZz(hflux.Z1) - i, color, temp)
                    Next

                    ' Closing segment at Z2 for the same reason as the one at Y2 above.
                    Call Arr_xz(getXZx(hflux.X1) + gridOffset, getXZz(hflux.Z2), getXZx(hflux.X1), getXZz(hflux.Z2), color, temp)

                ' A plane facing Y is seen face-on in XZ, so the rectangle goes there and the XY
                ' and YZ views get edge lines with segments.
                Case GlbGeom.PlnDirEnum.Yneg

                    Call DrawRectXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)
                    Call DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)

                    ' Here the Integer control variable is bounded and stepped by Single values
                    ' without CInt, so they are converted implicitly; VB conversion rounds rather
                    ' than truncates, e.g. a span of 44.6 becomes 45. The same form recurs in the
                    ' other horizontal loops.
                    Dim j As Integer

                    'xy view 
                    For j = 0 To getXYx(hflux.X2) - getXYx(hflux.X1) Step grid
                        ' In the XY view the Y plane lies along x, so segments step from X1 toward
                        ' X2 and each starts at getXYy(Y1) - gridOffset.
                        Call Arr_xy(getXYx(hflux.X1) + j, getXYy(hflux.Y1) - gridOffset, getXYx(hflux.X1) + j, getXYy(hflux.Y1), color, temp)
                    Next

                    ' Final segment at X2 so the far end is always marked even when the span is
                    ' not a multiple of grid.
                    Call Arr_xy(getXYx(hflux.X2), getXYy(hflux.Y1) - gridOffset, getXYx(hflux.X2), getXYy(hflux.Y1), color, temp)

                    ' YZ view
                    For j = 0 To CInt(getYZz(hflux.Z1) - getYZz(hflux.Z2)) Step CInt(grid)
                        ' In the YZ view the segments instead step along z and start gridOffset to
                        ' the right of getYZy(Y1).
                        Call Arr_yz(getYZy(hflux.Y1) + gridOffset, getYZz(hflux.Z1) - j, getYZy(hflux.Y1), getYZz(hflux.Z1) - j, color, temp)
                    Next

                    Call Arr_yz(getYZy(hflux.Y1) + gridOffset, getYZz(hflux.Z2), getYZy(hflux.Y1), getYZz(hflux.Z2), color, temp)

                ' A plane facing Z is seen face-on in XY, so the rectangle goes there and segments
                ' appear in XZ and YZ, both stepping horizontally and starting at z1 - gridOffset.
                Case GlbGeom.PlnDirEnum.Zneg

                    Call DrawRectXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)
                    Call DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)

                    Dim k As Integer

                    'xz view
                    For k = 0 To getXZx(hflux.X2) - getXZx(hflux.X1) Step grid
                        Call Arr_xz(getXZx(hflux.X1) + k, getXZz(hflux.Z1) - gridOffset, getXZx(hflux.X1) + k, getXZz(hflux.Z1), color, temp)
                    Next

                    Call Arr_xz(getXZx(hflux.X2), getXZz(hflux.Z1) - gridOffset, getXZx(hflux.X2), getXZz(hflux.Z1), color, temp)

                    'yz veiw
                    For k = 0 To getYZy(hflux.Y2) - getYZy(hflux.Y1) Step grid
                        Call Arr_yz(getYZy(hflux.Y1) + k, getYZz(hflux.Z1) - gridOffset, getYZy(hflux.Y1) + k, getYZz(hflux.Z1), color, temp)

                    Next

                    Call Arr_yz(getYZy(hflux.Y2), getYZz(hflux.Z1) - gridOffset, getYZy(hflux.Y2), getYZz(hflux.Z1), color, temp)

                ' Mirrors Xneg with the sign of gridOffset flipped, so segments start to the left
                ' of the plane; Ypos and Zpos mirror their negative cases the same way.
                Case GlbGeom.PlnDirEnum.Xpos

                    Call DrawRectYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)
                    Call DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)

                    ' XY view 
                    Dim l As Integer
                    For l = 0 To CInt(getXYy(hflux.Y1) - getXYy(hflux.Y2)) Step CInt(grid)
                        Call Arr_xy(getXYx(hflux.X1) - gridOffset, getXYy(hflux.Y1) - l, getXYx(hflux.X1), getXYy(hflux.Y1) - l, color, temp)
                    Next

                    Call Arr_xy(getXYx(hflux.X1) - gridOffset, getXYy(hflux.Y2), getXYx(hflux.X1), getXYy(hflux.Y2), color, temp)

                    ' XZ view 
                    For l = 0 To CInt(getXZz(hflux.Z1) - getXZz(hflux.Z2)) Step CInt(grid)
                        Call Arr_xz(getXZx(hflux.X1) - gridOffset, getXZz(hflux.Z1) - l, getXZx(hflux.X1), getXZz(hflux.Z1) - l, color, temp)
                    Next

                    Call Arr_xz(getXZx(hflux.X1) - gridOffset, getXZz(hflux.Z2), getXZx(hflux.X1), getXZz(hflux.Z2), color, temp)

                ' Ypos: XY segments start at getXYy(Y1) + gridOffset and YZ segments at getYZy(Y1)
                ' - gridOffset, the reverse of Yneg.
                Case GlbGeom.PlnDirEnum.Ypos


                    Call DrawRectXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)
                    Call DrawLineXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)

                    Dim m As Integer

                    'XY veiw
                    For m = 0 To getXYx(hflux.X2) - getXYx(hflux.X1) Step grid
                        Call Arr_xy(getXYx(hflux.X1) + m, getXYy(hflux.Y1) + gridOffset, getXYx(hflux.X1) + m, getXYy(hflux.Y1), color, temp)
                    Next

                    Call Arr_xy(getXYx(hflux.X2), getXYy(hflux.Y1) + gridOffset, getXYx(hflux.X2), getXYy(hflux.Y1), color, temp)


                    ' YZ veiw 
                    For m = 0 To CInt(getYZz(hflux.Z1) - getYZz(hflux.Z2)) Step CInt(grid)
                        Call Arr_yz(getYZy(hflux.Y1) - gridOffset, getYZz(hflux.Z1) - m, getYZy(hflux.Y1), getYZz(hflux.Z1) - m, color, temp)
                    Next

                    Call Arr_yz(getYZy(hflux.Y1) - gridOffset, getYZz(hflux.Z2), getYZy(hflux.Y1), getYZz(hflux.Z2), color, temp)

                ' Zpos: both views start at z1 + gridOffset, the reverse of Zneg.
                Case GlbGeom.PlnDirEnum.Zpos

                    Call DrawRectXY(hflux.X1, hflux.Y1, hflux.X2, hflux.Y2, myPen, temp)
                    Call DrawLineXZ(hflux.X1, hflux.Z1, hflux.X2, hflux.Z2, myPen, temp)
                    Call DrawLineYZ(hflux.Y1, hflux.Z1, hflux.Y2, hflux.Z2, myPen, temp)

                    Dim n As Integer
                    'XZ veiw 
                    For n = 0 To getXZx(hflux.X2) - getXZx(hflux.X1) Step grid
                        Call Arr_xz(getXZx(hflux.X1) + n, getXZz(hflux.Z1) + gridOffset, getXZx(hflux.X1) + n, getXZz(hflux.Z1), color, temp)
                    Next

                    Call Arr_xz(getXZx(hflux.X2), getXZz(hflux.Z1) + gridOffset, getXZx(hflux.X2), getXZz(hflux.Z1), color, temp)

                    ' YZ veiw 
                    For n = 0 To getYZy(hflux.Y2) - getYZy(hflux.Y1) Step grid
                        Call Arr_yz(getYZy(hflux.Y1) + n, getYZz(hflux.Z1) + gridOffset, getYZy(hflux.Y1) + n, getYZz(hflux.Z1), color, temp)
                    Next

                    Call Arr_yz(getYZy(hflux.Y2), getYZz(hflux.Z1) + gridOffset, getYZy(hflux.Y2), getYZz(hflux.Z1), color, temp)

                Case Else

                    ' An unexpected Direction aborts the whole draw, after the outlines for
                    ' earlier surfaces may already have been drawn without a refresh.
                    Throw (New Exception("Invalid Direction of Heat Flux"))

            End Select

        Else

            ' Each surface is placed by its block's coordinates, not by the flux's own X1..Z2.
            For Each s As GlbSurface.Surface In hflux.TSurfaces

                ' Surfaces whose block solid is not included are skipped entirely, outline and
                ' segments alike.
                If s.Block.Solid.Include = True Then

                    ' The outline is drawn first, then the segments for that face on top of it.
                    Call Draw_Surface(s, myPen, temp)

                    Select Case s.Direction

                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2

                            Dim i As Integer
                            ' X2 faces are marked at Block.X2 with starts at +gridOffset; X1 faces
                            ' at Block.X1 with starts at -gridOffset, in both the XY and XZ views.
                            If s.Direction = GlbGeom.SurfDirEnum.X2 Then
                                For i = 0 To CInt(getXYy(s.Block.Y1) - getXYy(s.Block.Y2)) Step CInt(grid)
                                    Call Arr_xy(getXYx(s.Block.X2) + gridOffset, getXYy(s.Block.Y1) - i, getXYx(s.Block.X2), getXYy(s.Block.Y1) - i, color, temp)
                                Next

                                Call Arr_xy(getXYx(s.Block.X2) + gridOffset, getXYy(s.Block.Y2), getXYx(s.Block.X2), getXYy(s.Block.Y2), color, temp)

                                ' xz view
                                For i = 0 To CInt(getXZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(grid)
                                    Call Arr_xz(getXZx(s.Block.X2) + gridOffset, getXZz(s.Block.Z1) - i, getXZx(s.Block.X2), getXZz(s.Block.Z1) - i, color, temp)
                                Next

                                Call Arr_xz(getXZx(s.Block.X2) + gridOffset, getXZz(s.Block.Z2), getXZx(s.Block.X2), getXZz(s.Block.Z2), color, temp)

                            Else


                                For i = 0 To CInt(getXYy(s.Block.Y1) - getXYy(s.Block.Y2)) Step CInt(grid)
                                    Call Arr_xy(getXYx(s.Block.X1) - gridOffset, getXYy(s.Block.Y1) - i, getXYx(s.Block.X1), getXYy(s.Block.Y1) - i, color, temp)
                                Next

                                Call Arr_xy(getXYx(s.Block.X1) - gridOffset, getXYy(s.Block.Y2), getXYx(s.Block.X1), getXYy(s.Block.Y2), color, temp)

                                ' xz view
                                For i = 0 To CInt(getXZz(s.Block.Z1) - getXZz(s.Block.Z2)) Step CInt(grid)
                                    Call Arr_xz(getXZx(s.Block.X1) - gridOffset, getXZz(s.Block.Z1) - i, getXZx(s.Block.X1), getXZz(s.Block.Z1) - i, color, temp)
                                Next

                                Call Arr_xz(getXZx(s.Block.X1) - gridOffset, getXZz(s.Block.Z2), getXZx(s.Block.X1), getXZz(s.Block.Z2), color, temp)

                            End If

                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2

                            Dim i As Integer
                            ' Y2 faces are marked at Block.Y2, starting at -gridOffset in XY and
                            ' +gridOffset in YZ; Y1 faces use Block.Y1 with both signs reversed.
                            If s.Direction = GlbGeom.SurfDirEnum.Y2 Then

                                For i = 0 To getXYx(s.Block.X2) - getXYx(s.Block.X1) Step grid
                                    Call Arr_xy(getXYx(s.Block.X1) + i, getXYy(s.Block.Y2) - gridOffset, getXYx(s.Block.X1) + i, getXYy(s.Block.Y2), color, temp)
                                Next

                                Call Arr_xy(getXYx(s.Block.X2), getXYy(s.Block.Y2) - gridOffset, getXYx(s.Block.X2), getXYy(s.Block.Y2), color, temp)

                                For i = 0 To CInt(getYZz(s.Block.Z1) - getYZz(s.Block.Z2)) Step CInt(grid)
                                    Call Arr_yz(getYZy(s.Block.Y2) + gridOffset, getYZz(s.Block.Z1) - i, getYZy(s.Block.Y2), getYZz(s.Block.Z1) - i, color, temp)
                                Next

                                Call Arr_yz(getYZy(s.Block.Y2) + gridOffset, getYZz(s.Block.Z2), getYZy(s.Block.Y2), getYZz(s.Block.Z2), color, temp)

                            Else

                                For i = 0 To getXYx(s.Block.X2) - getXYx(s.Block.X1) Step grid
                                    Call Arr_xy(getXYx(s.Block.X1) + i, getXYy(s.Block.Y1) + gridOffset, getXYx(s.Block.X1) + i, getXYy(s.Block.Y1), color, temp)
                                Next

                                Call Arr_xy(getXYx(s.Block.X2), getXYy(s.Block.Y1) + gridOffset, getXYx(s.Block.X2), getXYy(s.Block.Y1), color, temp)

                                For i = 0 To CInt(getYZz(s.Block.Z1) - getYZz(s.Block.Z2)) Step CInt(grid)
                                    Call Arr_yz(getYZy(s.Block.Y1) - gridOffset, getYZz(s.Block.Z1) - i, getYZy(s.Block.Y1), getYZz(s.Block.Z1) - i, color, temp)
                                Next

                                Call Arr_yz(getYZy(s.Block.Y1) - gridOffset, getYZz(s.Block.Z2), getYZy(s.Block.Y1), getYZz(s.Block.Z2), color, temp)


                            End If

                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2


                            ' Z2 faces are marked at Block.Z2 with starts at -gridOffset in both
                            ' XZ and YZ; Z1 faces use Block.Z1 with +gridOffset.
                            If s.Direction = GlbGeom.SurfDirEnum.Z2 Then

                                Dim i As Integer

                                For i = 0 To getXZx(s.Block.X2) - getXZx(s.Block.X1) Step grid
                                    Call Arr_xz(getXZx(s.Block.X1) + i, getXZz(s.Block.Z2) - gridOffset, getXZx(s.Block.X1) + i, getXZz(s.Block.Z2), color, temp)
                                Next

                                Call Arr_xz(getXZx(s.Block.X2), getXZz(s.Block.Z2) - gridOffset, getXZx(s.Block.X2), getXZz(s.Block.Z2), color, temp)

                                ' Unlike the XZ loop above, this bound is wrapped in CInt, so both
                                ' spans are rounded to Integer before stepping.
                                For i = 0 To CInt(getYZy(s.Block.Y2) - getYZy(s.Block.Y1)) Step CInt(grid)
                                    Call Arr_yz(getYZy(s.Block.Y1) + i, getYZz(s.Block.Z2) - gridOffset, getYZy(s.Block.Y1) + i, getYZz(s.Block.Z2), color, temp)
                                Next

                                Call Arr_yz(getYZy(s.Block.Y2), getYZz(s.Block.Z2) - gridOffset, getYZy(s.Block.Y2), getYZz(s.Block.Z2), color, temp)

                            Else

                                Dim i As Integer

                                For i = 0 To getXZx(s.Block.X2) - getXZx(s.Block.X1) Step grid
                                    Call Arr_xz(getXZx(s.Block.X1) + i, getXZz(s.Block.Z1) + gridOffset, getXZx(s.Block.X1) + i, getXZz(s.Block.Z1), color, temp)
                                Next

                                Call Arr_xz(getXZx(s.Block.X2), getXZz(s.Block.Z1) + gridOffset, getXZx(s.Block.X2), getXZz(s.Block.Z1), color, temp)

                                For i = 0 To CInt(getYZy(s.Block.Y2) - getYZy(s.Block.Y1)) Step CInt(grid)
                                    Call Arr_yz(getYZy(s.Block.Y1) + i, getYZz(s.Block.Z1) + gridOffset, getYZy(s.Block.Y1) + i, getYZz(s.Block.Z1), color, temp)
                                Next

                                Call Arr_yz(getYZy(s.Block.Y2), getYZz(s.Block.Z1) + gridOffset, getYZy(s.Block.Y2), getYZz(s.Block.Z1), color, temp)

                            End If

                    End Select

                End If ' end if for include

            Next

        End If

        ' Called once after every segment is drawn, so the views update in a single refresh rather
        ' than once per call.
        Call RefreshGraphics()

        End Using

    End Sub


#End Region


End Module
