' Draws boundary-condition markers for pressure point sources, velocity inlets and flow
' resistances onto the three orthogonal 2D views (XY, XZ and YZ), with pens and brushes created
' and disposed inside each call by Using blocks. Draw_PSources and Draw_Vels walk the whole EMod
' collections, skip items that are hidden or not included, and can be limited to one view through
' the draw2d argument. Draw_Vel and Draw_Resist draw one object in EMod.HighlightColor, pass their
' temp flag on to every draw call, and return without drawing when User.DontDraw is set. Velocity
' inlets get a row of arrows spaced Amp apart along the face edge, plus one closing arrow at the
' far end. Objects whose PlaneSW is not 1 are drawn per block or per surface instead of from their
' own corner coordinates, and only the two single-object routines end with RefreshGraphics.
Partial Module GlbDrawE
#Region " 1.0 Subroutines, Sources and Vents "
    '****************************************************************
    Public Sub Draw_PSources(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        '****************************************************************
        '   Draw pressure sources
        '****************************************************************
        Using color1 As SolidBrush = New SolidBrush(EMod.PointSourceColor)
        ' With an empty collection nothing is drawn, but the brush above is still created and
        ' disposed by its Using block.
        If EMod.BCPointSources.Count <> 0 Then
            Dim pSrc As BCPointSource.PointSource
            For Each pSrc In EMod.BCPointSources.Values
                ' A source is drawn only when it is not hidden and is included; And evaluates both
                ' properties for every source, unlike AndAlso, so each property is read even when
                ' the first test already fails.
                If Not pSrc.Hidden And pSrc.Include Then
                    ' A PlaneSW of 1 places the source at its own X1, Y1, Z1 point with a size
                    ' argument of 4. Any other value draws it at the centre of each of its
                    ' included blocks with a size argument of 10, so one source never takes both
                    ' forms.
                    If pSrc.PlaneSW = 1 Then
                        ' The three view checks are independent Ifs, so All draws the point and
                        ' the name in every view, while XY, XZ or YZ draws only in that one view.
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                            '_______________ Plot the XY plane _________________________________
                            DrawPSetXY(pSrc.X1, pSrc.Y1, color1, 4)
                            DrawStrXY(pSrc.Name, frmDraw3d_xy.Font, pSrc.X1, pSrc.Y1, color1, , False)
                        End If
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                            '_______________ Plot the XZ plane _________________________________
                            DrawPSetXZ(pSrc.X1, pSrc.Z1, color1, 4)
                            DrawStrXZ(pSrc.Name, frmDraw3d_xz.Font, pSrc.X1, pSrc.Z1, color1, , False)
                        End If
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                            '_______________ Plot the YZ plane _________________________________
                            DrawPSetYZ(pSrc.Y1, pSrc.Z1, color1, 4)
                            DrawStrYZ(pSrc.Name, frmDraw3d_yz.Font, pSrc.Y1, pSrc.Z1, color1, , False)
                        End If
                    Else
                        ' For block-based sources the view choice is an ElseIf chain around the
                        ' block loop. All draws markers and names in all three views in one pass,
                        ' and a draw2d value that matches none of the four branches draws nothing.
                        If draw2d = Draw2DWindow.All Then
                            For Each blk In pSrc.Blocks
                                If blk.Solid.Include Then
                                    ' The marker sits at the block centre, the mean of opposite
                                    ' corners: a block from X1 = 2 to X2 = 6 and Y1 = 0 to Y2 = 4
                                    ' is marked at (4, 2) in the XY view. Only blocks whose Solid
                                    ' is included are drawn, so a source whose blocks are all
                                    ' excluded leaves no mark.
                                    DrawPSetXY((blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, color1, 10)
                                    DrawPSetXZ((blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, color1, 10)
                                    DrawPSetYZ((blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, color1, 10)
                                    DrawStrXY(pSrc.Name, frmDraw3d_xy.Font, (blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, color1, , False)
                                    DrawStrXZ(pSrc.Name, frmDraw3d_xz.Font, (blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, color1, , False)
                                    DrawStrYZ(pSrc.Name, frmDraw3d_yz.Font, (blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, color1, , False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XY Then
                            ' The single-view branches repeat the same centre calculation but call
                            ' only the XY, XZ or YZ routines, leaving the other two views
                            ' untouched.
                            For Each blk In pSrc.Blocks
                                If blk.Solid.Include Then
                                    DrawPSetXY((blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, color1, 10)
                                    DrawStrXY(pSrc.Name, frmDraw3d_xy.Font, (blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, color1, , False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XZ Then
                            For Each blk In pSrc.Blocks
                                If blk.Solid.Include Then
                                    DrawPSetXZ((blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, color1, 10)
                                    DrawStrXZ(pSrc.Name, frmDraw3d_xz.Font, (blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, color1, , False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.YZ Then
                            For Each blk In pSrc.Blocks
                                If blk.Solid.Include Then
                                    DrawPSetYZ((blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, color1, 10)
                                    DrawStrYZ(pSrc.Name, frmDraw3d_yz.Font, (blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, color1, , False)
                                End If
                            Next
                        End If
                    End If
                End If
            Next
        End If
        End Using
    End Sub
    '****************************************************************
    Public Sub Draw_Vel(ByVal vel As BCVelocity.Velocity,
                        Optional ByVal temp As Boolean = True)
        '****************************************************************
        '   Sub to draw boundary conditions variable on 3D Grid
        '****************************************************************
        If Not User.DontDraw Then
            ' This single-object routine uses the highlight colour, whereas Draw_Vels draws every
            ' inlet in EMod.VelocityColor.
            Dim color1 As Color = EMod.HighlightColor
            Using Pn As Pen = New Pen(color1)
            Using Sb As SolidBrush = New SolidBrush(color1)
            ' Face rectangles and edge lines are two units wide here; Draw_Vels leaves its pen at
            ' the default width of 1.
            Pn.Width = 2
            ' Amp is used only as the step of every arrow loop below, after CInt turns it into 10.
            ' Len is the factor applied to the xVecN and yVecN results and sets how far each arrow
            ' reaches from the edge.
            Dim Amp As Single                   '<--- Vector Arrows "Amplitude"
            Dim Len As Single                   '<--- Vector Arrows "Amplitude"
            Len = 20
            Amp = 10
            ' A negative VelocityValue reverses every arrow by flipping the sign of Len, not the direction
            ' components.
            If vel.VelocityValue < 0 Then Len = -Len
            ' Direction 0, 1 and 2 select the axis the inlet faces. The face is drawn as a
            ' rectangle in the view that lies in its plane, and each of the two other views gets
            ' an edge line, the name and a row of arrows.
            Select Case vel.Direction
                Case 0 'X
                    '_______________  Draw the YZ plane _______________________________
                    DrawRectYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, Pn, temp)
                    '_______________  Draw the XY plane _______________________________
                    DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, Pn, temp)
                    '_______________  Draw the XZ plane _______________________________
                    DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, Pn, temp)
                    '_______________  Draw the name  __________________________________
                    DrawStrXY(vel.Name, frmDraw3d_xy.Font, vel.X1, (vel.Y1 + vel.Y2) / 2, Sb, temp, False)
                    ' For an X-facing inlet the name sits at X1, halfway along the face edge; Y1 =
                    ' 0 and Y2 = 3 put it at Y = 1.5 in the XY view.
                    DrawStrXZ(vel.Name, frmDraw3d_xz.Font, vel.X1, (vel.Z1 + vel.Z2) / 2, Sb, temp, False)
                    Dim PX As Single, PY1 As Single, PX2 As Single, PY2 As Single
                    ' Arrows are laid from the Y1 end, one every 10 units of the getXYy
                    ' difference: if getXYy(Y1) - getXYy(Y2) is 35, i runs 0, 10, 20 and 30,
                    ' giving four arrows. CInt rounds the span first, and a negative span skips
                    ' the loop, leaving only the closing arrow.
                    For i = 0 To CInt(getXYy(vel.Y1) - getXYy(vel.Y2)) Step CInt(Amp)
                        PX = getXYx(vel.X1)
                        PY1 = getXYy(vel.Y1) - i
                        ' Each arrow starts on the edge and ends Len times the xVecN and yVecN
                        ' results away, from the X and Y direction components for this view. The x
                        ' offset is added while the y offset is subtracted, and a negative Len
                        ' reverses both.
                        PX2 = getXYx(vel.X1) + Len * xVecN(vel.XVec, vel.YVec)
                        PY2 = getXYy(vel.Y1) - i - Len * yVecN(vel.XVec, vel.YVec)
                        Arr_xy(PX, PY1, PX2, PY2, color1, temp)
                    Next
                    ' One more arrow is drawn at the Y2 end, so the far end gets an arrow even
                    ' when the span is not a multiple of 10. The names swap roles here: PY2 and
                    ' PY1 hold x values, PX2 and PX hold y values, passed to Arr_xy as start x,
                    ' start y, end x, end y.
                    PY2 = getXYx(vel.X1)
                    PX2 = getXYy(vel.Y2)
                    PY1 = getXYx(vel.X1) + Len * xVecN(vel.XVec, vel.YVec)
                    PX = getXYy(vel.Y2) - Len * yVecN(vel.XVec, vel.YVec)
                    Arr_xy(PY2, PX2, PY1, PX, color1, temp)
                    ' The XZ view repeats the same spacing over the Z span, with the X and Z
                    ' direction components given to xVecN and yVecN, and closes with an arrow at
                    ' Z2.
                    For i = 0 To CInt(getXZz(vel.Z1) - getXZz(vel.Z2)) Step CInt(Amp)
                        PX = getXZx(vel.X1)
                        PY1 = getXZz(vel.Z1) - i
                        PX2 = getXZx(vel.X1) + Len * xVecN(vel.XVec, vel.ZVec)
                        PY2 = getXZz(vel.Z1) - i - Len * yVecN(vel.XVec, vel.ZVec)
                        Arr_xz(PX, PY1, PX2, PY2, color1, temp)
                    Next
                    PY2 = getXZx(vel.X1)
                    PX2 = getXZz(vel.Z2)
                    PY1 = getXZx(vel.X1) + Len * xVecN(vel.XVec, vel.ZVec)
                    PX = getXZz(vel.Z2) - Len * yVecN(vel.XVec, vel.ZVec)
                    Arr_xz(PY2, PX2, PY1, PX, color1, temp)
                Case 1 'Y
                    '_______________  Draw the XZ plane _______________________________
                    DrawRectXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, Pn, temp)
                    '_______________  Draw the XY plane _______________________________
                    DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, Pn, temp)
                    '_______________  Draw the YZ plane _______________________________
                    DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, Pn, temp)
                    '_______________  Draw the name  __________________________________
                    DrawStrXY(vel.Name, frmDraw3d_xy.Font, (vel.X1 + vel.X2) / 2, vel.Y1, Sb, temp, False)
                    DrawStrYZ(vel.Name, frmDraw3d_yz.Font, vel.Y1, (vel.Z1 + vel.Z2) / 2, Sb, temp, False)
                    Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                    ' A Y-facing inlet's XY edge runs along X, so i is added to the x value while
                    ' y stays at Y1. The span is getXYx(X2) - getXYx(X1), subtracted in the
                    ' opposite order to the Y and Z spans, and a span of 20 gives arrows at
                    ' offsets 0, 10 and 20.
                    For i = 0 To CInt(getXYx(vel.X2) - getXYx(vel.X1)) Step CInt(Amp)
                        PX1 = getXYx(vel.X1) + i
                        PY1 = getXYy(vel.Y1)
                        PX2 = getXYx(vel.X1) + i + Len * xVecN(vel.XVec, vel.YVec)
                        PY2 = getXYy(vel.Y1) - Len * yVecN(vel.XVec, vel.YVec)
                        Arr_xy(PX1, PY1, PX2, PY2, color1, temp)
                    Next
                    ' The closing XY arrow for a Y-facing inlet starts at the X2, Y2 corner, while
                    ' the stepped arrows all used Y1.
                    PY2 = getXYx(vel.X2)
                    PX2 = getXYy(vel.Y2)
                    PY1 = getXYx(vel.X2) + Len * xVecN(vel.XVec, vel.YVec)
                    PX1 = getXYy(vel.Y2) - Len * yVecN(vel.XVec, vel.YVec)
                    Arr_xy(PY2, PX2, PY1, PX1, color1, temp)
                    ' In the YZ view the row steps from Z1 towards Z2 at a fixed Y1, using the Y
                    ' and Z direction components, and the closing arrow below sits at Y1, Z2.
                    For i = 0 To CInt(getYZz(vel.Z1) - getYZz(vel.Z2)) Step CInt(Amp)
                        PX1 = getYZy(vel.Y1)
                        PY1 = getYZz(vel.Z1) - i
                        PX2 = getYZy(vel.Y1) + Len * xVecN(vel.YVec, vel.ZVec)
                        PY2 = getYZz(vel.Z1) - i - Len * yVecN(vel.YVec, vel.ZVec)
                        Arr_yz(PX1, PY1, PX2, PY2, color1, temp)
                    Next
                    PY2 = getYZy(vel.Y1)
                    PX2 = getYZz(vel.Z2)
                    PY1 = getYZy(vel.Y1) + Len * xVecN(vel.YVec, vel.ZVec)
                    PX1 = getYZz(vel.Z2) - Len * yVecN(vel.YVec, vel.ZVec)
                    Arr_yz(PY2, PX2, PY1, PX1, color1, temp)
                Case 2 'Z
                    '_______________  Draw the XY plane _______________________________
                    DrawRectXY(vel.X1, vel.Y1, vel.X2, vel.Y2, Pn, temp)
                    '_______________  Draw the XZ plane _______________________________
                    DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, Pn, temp)
                    '_______________  Draw the YZ plane _______________________________
                    DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, Pn, temp)
                    '_______________  Draw the name  __________________________________
                    DrawStrXZ(vel.Name, frmDraw3d_xz.Font, (vel.X1 + vel.X2) / 2, vel.Z1, Sb, temp, False)
                    DrawStrYZ(vel.Name, frmDraw3d_yz.Font, (vel.Y1 + vel.Y2) / 2, vel.Z1, Sb, temp, False)
                    Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                    ' For a Z-facing inlet both rows step along the horizontal axis of their view,
                    ' X in XZ and Y in YZ, holding Z at Z1.
                    For i = 0 To CInt(getXZx(vel.X2) - getXZx(vel.X1)) Step CInt(Amp)
                        PX1 = getXZx(vel.X1) + i
                        PY1 = getXZz(vel.Z1)
                        PX2 = getXZx(vel.X1) + i + Len * xVecN(vel.XVec, vel.ZVec)
                        PY2 = getXZz(vel.Z1) - Len * yVecN(vel.XVec, vel.ZVec)
                        Arr_xz(PX1, PY1, PX2, PY2, color1, temp)
                    Next
                    ' Both closing arrows of this case stay at Z1 and move to the X2 or Y2 end.
                    PY2 = getXZx(vel.X2)
                    PX2 = getXZz(vel.Z1)
                    PY1 = getXZx(vel.X2) + Len * xVecN(vel.XVec, vel.ZVec)
                    PX1 = getXZz(vel.Z1) - Len * yVecN(vel.XVec, vel.ZVec)
                    Arr_xz(PY2, PX2, PY1, PX1, color1, temp)
                    For i = 0 To CInt(getYZy(vel.Y2) - getYZy(vel.Y1)) Step CInt(Amp)
                        PX1 = getYZy(vel.Y1) + i
                        PY1 = getYZz(vel.Z1)
                        PX2 = getYZy(vel.Y1) + i + Len * xVecN(vel.YVec, vel.ZVec)
                        PY2 = getYZz(vel.Z1) - Len * yVecN(vel.YVec, vel.ZVec)
                        Arr_yz(PX1, PY1, PX2, PY2, color1, temp)
                    Next
                    PY2 = getYZy(vel.Y2)
                    PX2 = getYZz(vel.Z1)
                    PY1 = getYZy(vel.Y2) + Len * xVecN(vel.YVec, vel.ZVec)
                    PX1 = getYZz(vel.Z1) - Len * yVecN(vel.YVec, vel.ZVec)
                    Arr_yz(PY2, PX2, PY1, PX1, color1, temp)
                Case Else
                    ' Any Direction other than 0, 1 or 2 throws before anything is drawn for this
                    ' inlet. The Using blocks still dispose the pen and brush, and RefreshGraphics
                    ' is not reached.
                    Throw New Exception("Invalid Direction of Velocity")
            End Select
            ' The views are refreshed once, after the face, edges, names and all arrows are drawn.
            RefreshGraphics()
            End Using
            End Using
        End If
    End Sub
    '****************************************************************
    Public Sub Draw_Vels(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        '****************************************************************
        '   Draw velocities
        '****************************************************************
        Dim color1 As Color = EMod.VelocityColor
        ' One pen and one brush serve every inlet in the loop. This routine passes False as the
        ' temp flag to every call, never checks User.DontDraw and does not call RefreshGraphics.
        Using Pn As Pen = New Pen(color1)
        Using Sb As SolidBrush = New SolidBrush(color1)
        ' Len starts at 20 and is reassigned for each inlet below; Amp stays 10 and sets only the
        ' arrow spacing.
        Dim Len As Single = 20                   '<--- Vector Arrows "Amplitude"
        Dim Amp As Single = 10                   '<--- Vector Arrows "Amplitude"
        If EMod.BCVelocities.Count <> 0 Then
            For Each vel In EMod.BCVelocities.Values
                ' Hidden or excluded inlets are skipped, and And reads both flags for every inlet.
                If Not vel.Hidden And vel.Include Then
                    ' Len is shared by every inlet in the loop, so it is set both ways each time.
                    ' Setting it only when VelocityValue is negative would leave all later inlets reversed.
                    If vel.VelocityValue < 0 Then Len = -20 Else Len = 20
                    ' Unlike Draw_Vel, no rectangle is drawn in the face's own plane. An X-facing
                    ' inlet appears only in XY and XZ, a Y-facing one in XY and YZ, a Z-facing one
                    ' in XZ and YZ, so choosing the view that lies in the face plane draws nothing
                    ' for that inlet.
                    Select Case vel.Direction
                        Case 0 'X
                            '_______________  Draw the XY plane _______________________________
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, Pn, False)
                                '_______________  Draw the name  __________________________________
                                DrawStrXY(vel.Name, frmDraw3d_xy.Font, vel.X1, (vel.Y1 + vel.Y2) / 2, Sb, , False)
                                ' The coordinate variables are declared inside each view block, so
                                ' each block has its own set; the arithmetic matches Draw_Vel's X
                                ' case but draws only when draw2d allows that view.
                                Dim PX As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                For i = 0 To CInt(getXYy(vel.Y1) - getXYy(vel.Y2)) Step CInt(Amp)
                                    PX = getXYx(vel.X1)
                                    PY1 = getXYy(vel.Y1) - i
                                    PX2 = getXYx(vel.X1) + Len * xVecN(vel.XVec, vel.YVec)
                                    PY2 = getXYy(vel.Y1) - i - Len * yVecN(vel.XVec, vel.YVec)
                                    Arr_xy(PX, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getXYx(vel.X1)
                                PX2 = getXYy(vel.Y2)
                                PY1 = getXYx(vel.X1) + Len * xVecN(vel.XVec, vel.YVec)
                                PX = getXYy(vel.Y2) - Len * yVecN(vel.XVec, vel.YVec)
                                Arr_xy(PY2, PX2, PY1, PX, color1, False)
                            End If
                            '_______________  Draw the XZ plane _______________________________
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, Pn, False)
                                DrawStrXZ(vel.Name, frmDraw3d_xz.Font, vel.X1, (vel.Z1 + vel.Z2) / 2, Sb, , False)
                                Dim PX As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                For i = 0 To CInt(getXZz(vel.Z1) - getXZz(vel.Z2)) Step CInt(Amp)
                                    PX = getXZx(vel.X1)
                                    PY1 = getXZz(vel.Z1) - i
                                    PX2 = getXZx(vel.X1) + Len * xVecN(vel.XVec, vel.ZVec)
                                    PY2 = getXZz(vel.Z1) - i - Len * yVecN(vel.XVec, vel.ZVec)
                                    Arr_xz(PX, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getXZx(vel.X1)
                                PX2 = getXZz(vel.Z2)
                                PY1 = getXZx(vel.X1) + Len * xVecN(vel.XVec, vel.ZVec)
                                PX = getXZz(vel.Z2) - Len * yVecN(vel.XVec, vel.ZVec)
                                Arr_xz(PY2, PX2, PY1, PX, color1, False)
                            End If
                        Case 1 'Y
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                '_______________  Draw the XY plane _______________________________
                                DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, Pn, False)
                                DrawStrXY(vel.Name, frmDraw3d_xy.Font, (vel.X1 + vel.X2) / 2, vel.Y1, Sb, , False)
                                Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                ' Y-facing inlets step along X in the XY view; as in Draw_Vel, a
                                ' span of 20 gives arrows at offsets 0, 10 and 20 from X1, and the
                                ' closing arrow is placed at X2 with Y2.
                                For i = 0 To CInt(getXYx(vel.X2) - getXYx(vel.X1)) Step CInt(Amp)
                                    PX1 = getXYx(vel.X1) + i
                                    PY1 = getXYy(vel.Y1)
                                    PX2 = getXYx(vel.X1) + i + Len * xVecN(vel.XVec, vel.YVec)
                                    PY2 = getXYy(vel.Y1) - Len * yVecN(vel.XVec, vel.YVec)
                                    Arr_xy(PX1, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getXYx(vel.X2)
                                PX2 = getXYy(vel.Y2)
                                PY1 = getXYx(vel.X2) + Len * xVecN(vel.XVec, vel.YVec)
                                PX1 = getXYy(vel.Y2) - Len * yVecN(vel.XVec, vel.YVec)
                                Arr_xy(PY2, PX2, PY1, PX1, color1, False)
                            End If
                            '_______________  Draw the YZ plane _______________________________
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, Pn, False)
                                DrawStrYZ(vel.Name, frmDraw3d_yz.Font, vel.Y1, (vel.Z1 + vel.Z2) / 2, Sb, , False)
                                Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                ' The YZ row for a Y-facing inlet steps from Z1 towards Z2 at a
                                ' fixed Y1, as in Draw_Vel's Y case.
                                For i = 0 To CInt(getYZz(vel.Z1) - getYZz(vel.Z2)) Step CInt(Amp)
                                    PX1 = getYZy(vel.Y1)
                                    PY1 = getYZz(vel.Z1) - i
                                    PX2 = getYZy(vel.Y1) + Len * xVecN(vel.YVec, vel.ZVec)
                                    PY2 = getYZz(vel.Z1) - i - Len * yVecN(vel.YVec, vel.ZVec)
                                    Arr_yz(PX1, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getYZy(vel.Y1)
                                PX2 = getYZz(vel.Z2)
                                PY1 = getYZy(vel.Y1) + Len * xVecN(vel.YVec, vel.ZVec)
                                PX1 = getYZz(vel.Z2) - Len * yVecN(vel.YVec, vel.ZVec)
                                Arr_yz(PY2, PX2, PY1, PX1, color1, False)
                            End If
                        Case 2 'Z
                            '_______________  Draw the XZ plane _______________________________
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, Pn, False)
                                DrawStrXZ(vel.Name, frmDraw3d_xz.Font, (vel.X1 + vel.X2) / 2, vel.Z1, Sb, , False)
                                Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                ' Z-facing inlets step along X in the XZ view and along Y in the
                                ' YZ view, always at Z1.
                                For i = 0 To CInt(getXZx(vel.X2) - getXZx(vel.X1)) Step CInt(Amp)
                                    PX1 = getXZx(vel.X1) + i
                                    PY1 = getXZz(vel.Z1)
                                    PX2 = getXZx(vel.X1) + i + Len * xVecN(vel.XVec, vel.ZVec)
                                    PY2 = getXZz(vel.Z1) - Len * yVecN(vel.XVec, vel.ZVec)
                                    Arr_xz(PX1, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getXZx(vel.X2)
                                PX2 = getXZz(vel.Z1)
                                PY1 = getXZx(vel.X2) + Len * xVecN(vel.XVec, vel.ZVec)
                                PX1 = getXZz(vel.Z1) - Len * yVecN(vel.XVec, vel.ZVec)
                                Arr_xz(PY2, PX2, PY1, PX1, color1, False)
                            End If
                            '_______________  Draw the YZ plane _______________________________
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, Pn, False)
                                DrawStrYZ(vel.Name, frmDraw3d_yz.Font, (vel.Y1 + vel.Y2) / 2, vel.Z1, Sb, , False)
                                Dim PX1 As Single, PY1 As Single, PX2 As Single, PY2 As Single
                                For i = 0 To CInt(getYZy(vel.Y2) - getYZy(vel.Y1)) Step CInt(Amp)
                                    PX1 = getYZy(vel.Y1) + i
                                    PY1 = getYZz(vel.Z1)
                                    PX2 = getYZy(vel.Y1) + i + Len * xVecN(vel.YVec, vel.ZVec)
                                    PY2 = getYZz(vel.Z1) - Len * yVecN(vel.YVec, vel.ZVec)
                                    Arr_yz(PX1, PY1, PX2, PY2, color1, False)
                                Next
                                PY2 = getYZy(vel.Y2)
                                PX2 = getYZz(vel.Z1)
                                PY1 = getYZy(vel.Y2) + Len * xVecN(vel.YVec, vel.ZVec)
                                PX1 = getYZz(vel.Z1) - Len * yVecN(vel.YVec, vel.ZVec)
                                Arr_yz(PY2, PX2, PY1, PX1, color1, False)
                            End If
                        Case Else
                            ' An invalid Direction throws out of the whole loop, so inlets later
                            ' in the collection are not drawn; the Using blocks still dispose the
                            ' pen and brush.
                            Throw New Exception("Invalid Direction of Velocity")
                    End Select
                End If
            Next
        End If
        End Using
        End Using
    End Sub
    '****************************************************************
    Public Sub Draw_Resist(ByVal resist As BCResist.Resistance,
                           Optional ByVal temp As Boolean = True)
        '****************************************************************
        '   Sub to draw flow Resistance
        '****************************************************************
        If Not User.DontDraw Then
            ' Resistances use the highlight colour and a two-unit pen, as Draw_Vel does, but no
            ' arrows are drawn.
            Using Pn As Pen = New Pen(EMod.HighlightColor)
            Pn.Width = 2
            Using Sb As SolidBrush = New SolidBrush(EMod.HighlightColor)
            ' A PlaneSW of 1 draws the resistance from its own corner coordinates; any other value
            ' draws it surface by surface from TSurfaces.
            If resist.PlaneSW = 1 Then
                ' The negative and positive directions of an axis draw identically. Only the axis
                ' decides which view gets the rectangle and which two get the edge lines and
                ' labels.
                Select Case resist.Direction
                    Case Is = GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                        '_______________  Draw the YZ plane _______________________________
                        DrawRectYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, Pn, temp)
                        '_______________  Draw the XY plane _______________________________
                        DrawLineXY(resist.X1, resist.Y1, resist.X2, resist.Y2, Pn, temp)
                        '_______________  Draw the XZ plane _______________________________
                        DrawLineXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, Pn, temp)
                        '_______________  Draw the name  __________________________________
                        DrawStrXY(resist.Name, frmDraw3d_xy.Font, resist.X1, (resist.Y1 + resist.Y2) / 2, Sb, temp, False)
                        DrawStrXZ(resist.Name, frmDraw3d_xz.Font, resist.X1, (resist.Z1 + resist.Z2) / 2, Sb, temp, False)
                    Case Is = GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        '_______________  Draw the XZ plane _______________________________
                        DrawRectXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, Pn, temp)
                        '_______________  Draw the XY plane _______________________________
                        DrawLineXY(resist.X1, resist.Y1, resist.X2, resist.Y2, Pn, temp)
                        '_______________  Draw the YZ plane _______________________________
                        DrawLineYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, Pn, temp)
                        '_______________  Draw the name  __________________________________
                        DrawStrXY(resist.Name, frmDraw3d_xy.Font, (resist.X1 + resist.X2) / 2, resist.Y1, Sb, temp, False)
                        DrawStrYZ(resist.Name, frmDraw3d_yz.Font, resist.Y1, (resist.Z1 + resist.Z2) / 2, Sb, temp, False)
                    Case Is = GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                        '_______________  Draw the XY plane _______________________________
                        DrawRectXY(resist.X1, resist.Y1, resist.X2, resist.Y2, Pn, temp)
                        '_______________  Draw the XZ plane _______________________________
                        DrawLineXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, Pn, temp)
                        '_______________  Draw the YZ plane _______________________________
                        DrawLineYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, Pn, temp)
                        '_______________  Draw the name  __________________________________
                        DrawStrXZ(resist.Name, frmDraw3d_xz.Font, (resist.X1 + resist.X2) / 2, resist.Z1, Sb, temp, False)
                        DrawStrYZ(resist.Name, frmDraw3d_yz.Font, (resist.Y1 + resist.Y2) / 2, resist.Z1, Sb, temp, False)
                    Case Else
                        ' Any direction outside the six listed throws before anything is drawn,
                        ' and RefreshGraphics is not reached.
                        Throw New Exception("Invalid Axis of resisterature")
                End Select
            Else 'resist.PlaneSW <> 1
                ' temp1 is a Double, from the # suffix, holding the face coordinate of the current
                ' surface; it is separate from the Boolean temp parameter.
                Dim temp1#
                For Each srf In resist.TSurfaces
                    ' Surfaces whose block's Solid is not included are skipped entirely, with no
                    ' outline and no label.
                    If srf.Block.Solid.Include() Then
                        ' The global direction of the surface picks which face of its block
                        ' carries the label.
                        Dim dir As GlbGeom.SurfDirEnum = srf.GetGlobalDirection
                        ' Draw_Surface draws the surface with the shared pen before the label is
                        ' placed.
                        Draw_Surface(srf, Pn, temp)
                        ' The Select has no Case Else, so a direction outside the six listed still
                        ' gets its surface drawn but no label.
                        Select Case dir
                            ' An X1 or X2 face is labelled at that face's X with Y and Z centred:
                            ' a block from Y1 = 0 to Y2 = 8 gets its XY label at Y = 4, and only
                            ' the XY and XZ views get the label.
                            Case Is = GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                If dir = GlbGeom.SurfDirEnum.X1 Then
                                    temp1 = srf.Block.X1
                                Else
                                    temp1 = srf.Block.X2
                                End If
                                DrawStrXY(resist.Name, frmDraw3d_xy.Font, temp1, (srf.Block.Y1 + srf.Block.Y2) / 2, Sb, temp, False)
                                DrawStrXZ(resist.Name, frmDraw3d_xz.Font, temp1, (srf.Block.Z1 + srf.Block.Z2) / 2, Sb, temp, False)
                            ' Y faces are labelled at Y1 or Y2 with X or Z centred, in the XY and
                            ' YZ views only.
                            Case Is = GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                If dir = GlbGeom.SurfDirEnum.Y1 Then
                                    temp1 = srf.Block.Y1
                                Else
                                    temp1 = srf.Block.Y2
                                End If
                                DrawStrXY(resist.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, temp1, Sb, temp, False)
                                DrawStrYZ(resist.Name, frmDraw3d_yz.Font, temp1, (srf.Block.Z1 + srf.Block.Z2) / 2, Sb, temp, False)
                            ' Z faces are labelled at Z1 or Z2 with X or Y centred, in the XZ and
                            ' YZ views only.
                            Case Is = GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                If dir = GlbGeom.SurfDirEnum.Z1 Then
                                    temp1 = srf.Block.Z1
                                Else
                                    temp1 = srf.Block.Z2
                                End If
                                DrawStrXZ(resist.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, temp1, Sb, temp, False)
                                DrawStrYZ(resist.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, temp1, Sb, temp, False)
                        End Select
                    End If
                Next
            End If
            ' The views refresh once, after the corner-based shape or all included surfaces and
            ' their labels are drawn.
            RefreshGraphics()
            End Using
            End Using
        End If
    End Sub
#End Region
End Module
