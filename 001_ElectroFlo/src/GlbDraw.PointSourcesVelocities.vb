Option Strict Off
Option Explicit On

Partial Module GlbDraw
	
	
	''' <summary>
	''' Marks every point source that is not hidden and is included. A source with PlaneSW = 1 is
	''' one point at (X1, Y1, Z1). Any other source is marked at the centre of each of its blocks,
	''' with a larger marker of size 10 instead of 4. The draw2d argument picks which of the three
	''' views receive markers and names.
	''' </summary>
	Public Sub Draw_PSources(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
		
        ' The brush is created before the count test, so the Exit Sub below still leaves through
        ' End Using and disposes it.
        Using PSolid As New SolidBrush(GlbModel.CMod.PointSourceColor)
        If GlbModel.CMod.BCPointSources.Count = 0 Then Exit Sub

        For Each PSS As BCPointSource.PointSource In GlbModel.CMod.BCPointSources.Values
            ' Not binds tighter than And, so this reads (Not Hidden) And Include, and both
            ' operands are evaluated.
            If Not PSS.Hidden And PSS.Include Then
                ' PlaneSW = 1 places the source at its stored coordinates, and each view drops the
                ' axis it does not show.
                If PSS.PlaneSW = 1 Then
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawPSetXY(PSS.X1, PSS.Y1, PSolid, 4, False)
                        ' The name is anchored at the same model point as the marker, converted to
                        ' Single for the string helper.
                        DrawStrXY(PSS.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(PSS.X1), CSng(PSS.Y1), PSolid, False, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawPSetXZ(PSS.X1, PSS.Z1, PSolid, 4, False)
                        DrawStrXZ(PSS.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(PSS.X1), CSng(PSS.Z1), PSolid, False, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        DrawPSetYZ(PSS.Y1, PSS.Z1, PSolid, 4, False)
                        DrawStrYZ(PSS.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(PSS.Y1), CSng(PSS.Z1), PSolid, False, False)
                    End If
                Else
                    ' Based on point for now: center of Block
                    If draw2d = Draw2DWindow.All Then
                        ' For All, each block is drawn in every view in one pass; the ElseIf
                        ' branches below repeat the same centre arithmetic for a single view.
                        For Each Block As GlbBlk.Block In PSS.Blocks
                            ' Blocks whose solid is not included are skipped, so a source whose
                            ' blocks are all excluded draws nothing.
                            If Block.Solid.Include() Then
                                ' The marker sits at the block centre, for example X1 = 2 and X2 =
                                ' 6 give an x of 4, and the same averaging is applied to each axis
                                ' shown.
                                DrawPSetXY((Block.X1 + Block.X2) / 2, (Block.Y1 + Block.Y2) / 2, PSolid, 10, False)
                                DrawPSetXZ((Block.X1 + Block.X2) / 2, (Block.Z1 + Block.Z2) / 2, PSolid, 10, False)
                                DrawPSetYZ((Block.Y1 + Block.Y2) / 2, (Block.Z1 + Block.Z2) / 2, PSolid, 10, False)
                                DrawStrXY(PSS.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((Block.X1 + Block.X2) / 2), CSng((Block.Y1 + Block.Y2) / 2), PSolid, False, False)
                                DrawStrXZ(PSS.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((Block.X1 + Block.X2) / 2), CSng((Block.Z1 + Block.Z2) / 2), PSolid, False, False)
                                DrawStrYZ(PSS.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((Block.Y1 + Block.Y2) / 2), CSng((Block.Z1 + Block.Z2) / 2), PSolid, False, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.XY Then
                        ' Same centres and label as the All branch, limited to the XY view.
                        For Each Block As GlbBlk.Block In PSS.Blocks
                            If Block.Solid.Include() Then
                                DrawPSetXY((Block.X1 + Block.X2) / 2, (Block.Y1 + Block.Y2) / 2, PSolid, 10, False)
                                DrawStrXY(PSS.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((Block.X1 + Block.X2) / 2), CSng((Block.Y1 + Block.Y2) / 2), PSolid, False, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.XZ Then
                        ' Same centres and label as the All branch, limited to the XZ view.
                        For Each Block As GlbBlk.Block In PSS.Blocks
                            If Block.Solid.Include() Then
                                DrawPSetXZ((Block.X1 + Block.X2) / 2, (Block.Z1 + Block.Z2) / 2, PSolid, 10, False)
                                DrawStrXZ(PSS.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((Block.X1 + Block.X2) / 2), CSng((Block.Z1 + Block.Z2) / 2), PSolid, False, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.YZ Then
                        ' Same centres and label as the All branch, limited to the YZ view.
                        For Each Block As GlbBlk.Block In PSS.Blocks
                            If Block.Solid.Include() Then
                                DrawPSetYZ((Block.Y1 + Block.Y2) / 2, (Block.Z1 + Block.Z2) / 2, PSolid, 10, False)
                                DrawStrYZ(PSS.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((Block.Y1 + Block.Y2) / 2), CSng((Block.Z1 + Block.Z2) / 2), PSolid, False, False)
                            End If
                        Next
                    End If
                End If
            End If
        Next
        End Using

    End Sub

    ''' <summary>
    ''' Highlights one velocity boundary on all three views. The view facing the boundary gets its
    ''' rectangle, the two edge-on views get the boundary line and its name, and a row of arrows is
    ''' laid along each line. The temp flag is forwarded unchanged to every drawing call.
    ''' </summary>
    Public Sub Draw_Vel(ByVal vel As BCVelocity.Velocity, Optional ByVal temp As Boolean = True)

        ' Returns before any pen or brush is created, so nothing needs disposing on this path.
        If GlbDefinition.User.DontDraw Then Exit Sub

        ' One colour feeds the pen, the brush, and the Arr_* calls, which take a Color rather than
        ' a pen.
        Dim MnCol As Color = GlbModel.CMod.HighlightColor
        Using mpen As New Pen(MnCol)
        Using msolid As New SolidBrush(MnCol)

        Dim xoffset, yoffset As Single

        ' Only this single-item highlight widens the pen; Draw_Vels keeps the pen's default width.
        mpen.Width = 2
        yoffset = 20
        xoffset = 10
        ' Figure out the offset direction
        If vel.ae < 0 Then yoffset = -yoffset


        ' Direction selects the axis the boundary faces: 0 is X, 1 is Y and 2 is Z. The view
        ' perpendicular to that axis gets the rectangle, and the other two show the boundary
        ' edge-on.
        Select Case vel.Direction
            Case 0
                ' Direction 0 puts the face in the YZ view; XY and XZ show it as a line at X1,
                ' with the name at the middle of the Y or Z span.
                DrawRectYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, mpen, temp)
                DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, mpen, temp)
                DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, mpen, temp)
                DrawStrXY(vel.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(vel.X1), CSng((vel.Y1 + vel.Y2) / 2), msolid, temp, False)
                DrawStrXZ(vel.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(vel.X1), CSng((vel.Z1 + vel.Z2) / 2), msolid, temp, False)
                ' Arrows are spaced xoffset apart down the converted Y span. For example a 35-unit
                ' span gives arrows at tN = 0, 10, 20 and 30. If the difference is negative the
                ' loop body never runs and only the end arrow below is drawn. The arrow head is
                ' offset by yoffset times xVecN and yVecN of the velocity components, with the y
                ' term subtracted.
                For tN As Integer = 0 To CInt(getXYy(vel.Y1) - getXYy(vel.Y2)) Step xoffset
                    Arr_xy(getXYx(vel.X1), getXYy(vel.Y1) - tN, getXYx(vel.X1) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y1) - tN - yoffset * yVecN(vel.XVec, vel.YVec), MnCol, temp)
                Next
                ' A final arrow at Y2 covers the far end, which the stepped loop misses whenever
                ' the span is not a multiple of xoffset.
                Arr_xy(getXYx(vel.X1), getXYy(vel.Y2), getXYx(vel.X1) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y2) - yoffset * yVecN(vel.XVec, vel.YVec), MnCol, temp)
                ' Same stepping in the XZ view along Z, using the X and Z velocity components.
                For tN As Integer = 0 To CInt(getXZz(vel.Z1) - getXZz(vel.Z2)) Step xoffset
                    Arr_xz(getXZx(vel.X1), getXZz(vel.Z1) - tN, getXZx(vel.X1) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - tN - yoffset * yVecN(vel.XVec, vel.ZVec), MnCol, temp)
                Next
                Arr_xz(getXZx(vel.X1), getXZz(vel.Z2), getXZx(vel.X1) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z2) - yoffset * yVecN(vel.XVec, vel.ZVec), MnCol, temp)
            ' Direction 1 puts the face in the XZ view; XY and YZ show it edge-on at Y1.
            Case 1
                DrawRectXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, mpen, temp)
                DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, mpen, temp)
                DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, mpen, temp)
                DrawStrXY(vel.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((vel.X1 + vel.X2) / 2), CSng(vel.Y1), msolid, temp, False)
                DrawStrYZ(vel.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(vel.Y1), CSng((vel.Z1 + vel.Z2) / 2), msolid, temp, False)
                ' Along X the difference is taken as X2 minus X1, the reverse order of the Y and Z
                ' spans, so arrows step forward from X1.
                For tN As Integer = 0 To CInt(getXYx(vel.X2) - getXYx(vel.X1)) Step xoffset
                    Arr_xy(getXYx(vel.X1) + tN, getXYy(vel.Y1), getXYx(vel.X1) + tN + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y1) - yoffset * yVecN(vel.XVec, vel.YVec), MnCol, temp)
                Next
                ' End arrow at (X2, Y2), closing the row at the far end of the XY line.
                Arr_xy(getXYx(vel.X2), getXYy(vel.Y2), getXYx(vel.X2) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y2) - yoffset * yVecN(vel.XVec, vel.YVec), MnCol, temp)
                ' Along Z in the YZ view, using the Y and Z velocity components.
                For tN As Integer = 0 To CInt(getYZz(vel.Z1) - getYZz(vel.Z2)) Step xoffset
                    Arr_yz(getYZy(vel.Y1), getYZz(vel.Z1) - tN, getYZy(vel.Y1) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - tN - yoffset * yVecN(vel.YVec, vel.ZVec), MnCol, temp)
                Next
                Arr_yz(getYZy(vel.Y1), getYZz(vel.Z2), getYZy(vel.Y1) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z2) - yoffset * yVecN(vel.YVec, vel.ZVec), MnCol, temp)
            ' Direction 2 puts the face in the XY view; XZ and YZ show it edge-on at Z1.
            Case 2
                DrawRectXY(vel.X1, vel.Y1, vel.X2, vel.Y2, mpen, temp)
                DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, mpen, temp)
                DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, mpen, temp)
                DrawStrXZ(vel.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((vel.X1 + vel.X2) / 2), CSng(vel.Z1), msolid, temp, False)
                DrawStrYZ(vel.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((vel.Y1 + vel.Y2) / 2), CSng(vel.Z1), msolid, temp, False)
                ' Arrows step from X1 toward X2 at height Z1 in the XZ view.
                For tN As Integer = 0 To CInt(getXZx(vel.X2) - getXZx(vel.X1)) Step xoffset
                    Arr_xz(getXZx(vel.X1) + tN, getXZz(vel.Z1), getXZx(vel.X1) + tN + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - yoffset * yVecN(vel.XVec, vel.ZVec), MnCol, temp)
                Next
                Arr_xz(getXZx(vel.X2), getXZz(vel.Z1), getXZx(vel.X2) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - yoffset * yVecN(vel.XVec, vel.ZVec), MnCol, temp)
                ' Arrows step from Y1 toward Y2 at height Z1 in the YZ view.
                For tN As Integer = 0 To CInt(getYZy(vel.Y2) - getYZy(vel.Y1)) Step xoffset
                    Arr_yz(getYZy(vel.Y1) + tN, getYZz(vel.Z1), getYZy(vel.Y1) + tN + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - yoffset * yVecN(vel.YVec, vel.ZVec), MnCol, temp)
                Next
                Arr_yz(getYZy(vel.Y2), getYZz(vel.Z1), getYZy(vel.Y2) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - yoffset * yVecN(vel.YVec, vel.ZVec), MnCol, temp)
            Case Else
                ' Any other Direction throws after the Using blocks release the pen and brush, and
                ' RefreshGraphics is not reached.
                Throw New Exception("Invalid Direction of Velocity")
        End Select
        ' One refresh after all primitives are issued, rather than one per primitive.
        RefreshGraphics()
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Draws every velocity that is not hidden and is included, in the model's velocity colour,
    ''' only in the edge-on views allowed by draw2d. No face rectangles are drawn, and temp is
    ''' always False. Unlike Draw_Vel, this routine does not call RefreshGraphics itself.
    ''' </summary>
    Public Sub Draw_Vels(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Dim xoffset, yoffset As Single
        Dim mrgb As Color = GlbModel.CMod.VelocityColor
        Using mpen As New Pen(mrgb)
        Using msolid As New SolidBrush(mrgb)
        ' These are starting values only; yoffset is reassigned for every velocity below.
        yoffset = 20
        xoffset = 10

        ' Exiting here still disposes the pen and brush through the enclosing Using blocks.
        If GlbModel.CMod.BCVelocities.Count = 0 Then Exit Sub

        For Each vel As BCVelocity.Velocity In GlbModel.CMod.BCVelocities.Values
            If Not vel.Hidden And vel.Include Then
                ' Resetting yoffset on every pass keeps a negative ae on one velocity from
                ' flipping the arrows of the ones after it.
                If vel.ae < 0 Then yoffset = -20 Else yoffset = 20
                ' Only the two edge-on views are handled per direction, so for example a Direction
                ' 0 velocity draws nothing when draw2d is YZ.
                Select Case vel.Direction
                    Case 0
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                            DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, mpen, False)
                            DrawStrXY(vel.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(vel.X1), CSng((vel.Y1 + vel.Y2) / 2), msolid, False, False)
                            ' Same arrow stepping as Draw_Vel: one arrow every xoffset units down
                            ' the converted Y span, then one at Y2.
                            For tN As Integer = 0 To CInt(getXYy(vel.Y1) - getXYy(vel.Y2)) Step xoffset
                                Arr_xy(getXYx(vel.X1), getXYy(vel.Y1) - tN, getXYx(vel.X1) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y1) - tN - yoffset * yVecN(vel.XVec, vel.YVec), mrgb, False)
                            Next
                            Arr_xy(getXYx(vel.X1), getXYy(vel.Y2), getXYx(vel.X1) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y2) - yoffset * yVecN(vel.XVec, vel.YVec), mrgb, False)
                        End If
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                            DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, mpen, False)
                            DrawStrXZ(vel.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(vel.X1), CSng((vel.Z1 + vel.Z2) / 2), msolid, False, False)
                            For tN As Integer = 0 To CInt(getXZz(vel.Z1) - getXZz(vel.Z2)) Step xoffset
                                Arr_xz(getXZx(vel.X1), getXZz(vel.Z1) - tN, getXZx(vel.X1) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - tN - yoffset * yVecN(vel.XVec, vel.ZVec), mrgb, False)
                            Next
                            Arr_xz(getXZx(vel.X1), getXZz(vel.Z2), getXZx(vel.X1) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z2) - yoffset * yVecN(vel.XVec, vel.ZVec), mrgb, False)
                        End If
                    ' Direction 1 is drawn in XY along X and in YZ along Z.
                    Case 1
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                            DrawLineXY(vel.X1, vel.Y1, vel.X2, vel.Y2, mpen, False)
                            DrawStrXY(vel.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((vel.X1 + vel.X2) / 2), CSng(vel.Y1), msolid, False, False)
                            For tN As Integer = 0 To CInt(getXYx(vel.X2) - getXYx(vel.X1)) Step xoffset
                                Arr_xy(getXYx(vel.X1) + tN, getXYy(vel.Y1), getXYx(vel.X1) + tN + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y1) - yoffset * yVecN(vel.XVec, vel.YVec), mrgb, False)
                            Next
                            Arr_xy(getXYx(vel.X2), getXYy(vel.Y2), getXYx(vel.X2) + yoffset * xVecN(vel.XVec, vel.YVec), getXYy(vel.Y2) - yoffset * yVecN(vel.XVec, vel.YVec), mrgb, False)
                        End If
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                            DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, mpen, False)
                            DrawStrYZ(vel.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(vel.Y1), CSng((vel.Z1 + vel.Z2) / 2), msolid, False, False)
                            For tN As Integer = 0 To CInt(getYZz(vel.Z1) - getYZz(vel.Z2)) Step xoffset
                                Arr_yz(getYZy(vel.Y1), getYZz(vel.Z1) - tN, getYZy(vel.Y1) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - tN - yoffset * yVecN(vel.YVec, vel.ZVec), mrgb, False)
                            Next
                            Arr_yz(getYZy(vel.Y1), getYZz(vel.Z2), getYZy(vel.Y1) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z2) - yoffset * yVecN(vel.YVec, vel.ZVec), mrgb, False)
                        End If
                    ' Direction 2 is drawn in XZ along X and in YZ along Y.
                    Case 2
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                            DrawLineXZ(vel.X1, vel.Z1, vel.X2, vel.Z2, mpen, False)
                            DrawStrXZ(vel.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((vel.X1 + vel.X2) / 2), CSng(vel.Z1), msolid, False, False)
                            For tN As Integer = 0 To CInt(getXZx(vel.X2) - getXZx(vel.X1)) Step xoffset
                                Arr_xz(getXZx(vel.X1) + tN, getXZz(vel.Z1), getXZx(vel.X1) + tN + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - yoffset * yVecN(vel.XVec, vel.ZVec), mrgb, False)
                            Next
                            Arr_xz(getXZx(vel.X2), getXZz(vel.Z1), getXZx(vel.X2) + yoffset * xVecN(vel.XVec, vel.ZVec), getXZz(vel.Z1) - yoffset * yVecN(vel.XVec, vel.ZVec), mrgb, False)
                        End If
                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                            DrawLineYZ(vel.Y1, vel.Z1, vel.Y2, vel.Z2, mpen, False)
                            DrawStrYZ(vel.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((vel.Y1 + vel.Y2) / 2), CSng(vel.Z1), msolid, False, False)
                            For tN As Integer = 0 To CInt(getYZy(vel.Y2) - getYZy(vel.Y1)) Step xoffset
                                Arr_yz(getYZy(vel.Y1) + tN, getYZz(vel.Z1), getYZy(vel.Y1) + tN + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - yoffset * yVecN(vel.YVec, vel.ZVec), mrgb, False)
                            Next
                            Arr_yz(getYZy(vel.Y2), getYZz(vel.Z1), getYZy(vel.Y2) + yoffset * xVecN(vel.YVec, vel.ZVec), getYZz(vel.Z1) - yoffset * yVecN(vel.YVec, vel.ZVec), mrgb, False)
                        End If
                    Case Else
                        ' Throwing here abandons the loop, so velocities after the bad one are not
                        ' drawn.
                        Throw New Exception("Invalid Direction of Velocity")
                End Select
            End If
        Next
        End Using
        End Using

    End Sub

    ''' <summary>
    ''' Highlights one resistance boundary in the highlight colour. With PlaneSW = 1 it is drawn as
    ''' a rectangle in the facing view and as lines in the other two. Otherwise each surface of an
    ''' included block is outlined and labelled separately.
    ''' </summary>
    Public Sub Draw_Resist(ByVal resist As BCResist.Resistance, Optional ByVal temp As Boolean = True)

        ' Returns before any pen or brush is created.
        If GlbDefinition.User.DontDraw Then Exit Sub

        Using mpen As New Pen(GlbModel.CMod.HighlightColor)
        mpen.Width = 2
        Using msolid As New SolidBrush(GlbModel.CMod.HighlightColor)

        ' Direction pairs map to a view: X faces use YZ, Y faces use XZ and Z faces use XY.
        ' Negative and positive senses are drawn the same.
        If resist.PlaneSW = 1 Then ' entirely 3d Resistance
            Select Case resist.Direction
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    DrawRectYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, mpen, temp)
                    DrawLineXY(resist.X1, resist.Y1, resist.X2, resist.Y2, mpen, temp)
                    DrawLineXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, mpen, temp)
                    ' The label sits at X1 and mid-height, for example Y1 = 0 and Y2 = 10 give y =
                    ' 5.
                    DrawStrXY(resist.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(resist.X1), CSng((resist.Y1 + resist.Y2) / 2), msolid, temp, False)
                    DrawStrXZ(resist.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(resist.X1), CSng((resist.Z1 + resist.Z2) / 2), msolid, temp, False)
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    DrawRectXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, mpen, temp)
                    DrawLineXY(resist.X1, resist.Y1, resist.X2, resist.Y2, mpen, temp)
                    DrawLineYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, mpen, temp)
                    DrawStrXY(resist.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((resist.X1 + resist.X2) / 2), CSng(resist.Y1), msolid, temp, False)
                    DrawStrYZ(resist.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(resist.Y1), CSng((resist.Z1 + resist.Z2) / 2), msolid, temp, False)
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    DrawRectXY(resist.X1, resist.Y1, resist.X2, resist.Y2, mpen, temp)
                    DrawLineXZ(resist.X1, resist.Z1, resist.X2, resist.Z2, mpen, temp)
                    DrawLineYZ(resist.Y1, resist.Z1, resist.Y2, resist.Z2, mpen, temp)
                    DrawStrXZ(resist.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((resist.X1 + resist.X2) / 2), CSng(resist.Z1), msolid, temp, False)
                    DrawStrYZ(resist.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((resist.Y1 + resist.Y2) / 2), CSng(resist.Z1), msolid, temp, False)
                ' Only this PlaneSW = 1 branch throws on an unhandled direction; the surface
                ' branch below has no Case Else.
                Case Else
                    Throw New Exception("Invalid Axis of resisterature")
            End Select
        Else
            ' Each surface is drawn on its own, so one resistance can leave several labelled
            ' outlines.
            For Each Surface As GlbSurface.Surface In resist.TSurfaces
                If Surface.Block.Solid.Include() Then
                    ' Draw_Surface receives the same width-2 highlight pen and temp flag as the
                    ' rest of this routine.
                    Draw_Surface(Surface, mpen, temp)
                    ' The name goes in the two views that see the face edge-on. It sits on the
                    ' face plane and at the block midpoint along the other axis. A direction
                    ' outside these cases still gets its outline but no label.
                    Select Case Surface.Direction
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            Dim x As Double
                            ' X1 means the block's low-X face and X2 its high-X face, so the label
                            ' sits on the matching side.
                            If Surface.Direction = GlbGeom.SurfDirEnum.X1 Then
                                x = Surface.Block.X1
                            Else
                                x = Surface.Block.X2
                            End If
                            DrawStrXY(resist.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(x), CSng((Surface.Block.Y1 + Surface.Block.Y2) / 2), msolid, temp, False)
                            DrawStrXZ(resist.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(x), CSng((Surface.Block.Z1 + Surface.Block.Z2) / 2), msolid, temp, False)
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            Dim y As Double
                            If Surface.Direction = GlbGeom.SurfDirEnum.Y1 Then
                                y = Surface.Block.Y1
                            Else
                                y = Surface.Block.Y2
                            End If
                            DrawStrXY(resist.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((Surface.Block.X1 + Surface.Block.X2) / 2), CSng(y), msolid, temp, False)
                            DrawStrYZ(resist.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(y), CSng((Surface.Block.Z1 + Surface.Block.Z2) / 2), msolid, temp, False)
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            Dim z As Double
                            If Surface.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                z = Surface.Block.Z1
                            Else
                                z = Surface.Block.Z2
                            End If
                            DrawStrXZ(resist.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((Surface.Block.X1 + Surface.Block.X2) / 2), CSng(z), msolid, temp, False)
                            DrawStrYZ(resist.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((Surface.Block.Y1 + Surface.Block.Y2) / 2), CSng(z), msolid, temp, False)
                    End Select
                End If
            Next
        End If
        ' One refresh after all outlines and labels, for either branch.
        RefreshGraphics()
        End Using
        End Using

    End Sub

End Module
