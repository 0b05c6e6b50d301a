' Draws temperature boundary conditions of the model into the drawing views in two ways: Draw_Temp
' draws a single temperature in the highlight colour, and Draw_Temps draws every visible, included
' temperature in the temperature colour. Both routines first branch on PlaneSW. When it equals 1,
' the shape is built straight from the stored X1..Z2 corner coordinates; otherwise the temperature
' is asked for lists of points, surfaces or blocks, and each item is drawn in turn. Inside either
' branch the geometry type (point, 2D region or 3D region) picks the primitive, and Draw_Temps can
' also restrict output to a single 2D view. Each call creates its own pen and brush and releases
' them through a Using block.
Partial Module GlbDrawE

#Region " Draw Temperature "
    '*****************************************************************************
    Public Sub Draw_Temp(ByVal temp As BCTemp.Temperature, Optional ByVal temporary As Boolean = True)
        ' 2021/05/11

        If GlbDefinition.User.DontDraw Then Exit Sub

        ' The colour is read from the model's highlight setting, so this drawing differs from the
        ' TemperatureColor used by Draw_Temps whenever the two settings differ.
        Dim color As System.Drawing.Color = GlbModelE.EMod.HighlightColor
        ' Pen and brush share one colour: the pen draws lines, rectangles, regions, surfaces and
        ' blocks, while the brush fills point markers and labels. Both are disposed at End Using,
        ' even when the invalid-axis exception leaves the sub early.
        Using pen As New System.Drawing.Pen(color), brush As New System.Drawing.SolidBrush(color)
        ' Width 2 applies to every outline this call draws, whereas Draw_Temps leaves its pen at
        ' the default width of 1.
        pen.Width = 2

        ' With PlaneSW equal to 1 the shape comes from the temperature's own corner fields X1..Z2;
        ' any other value goes to the else branch, which asks the temperature for its geometry
        ' lists instead.
        If temp.PlaneSW = 1 Then
            Select Case temp.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' A point uses only the first corner, and X2, Y2 and Z2 are ignored.
                    Draw_PtBC(temp.X1, temp.Y1, temp.Z1, brush, temporary)
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Direction picks which view shows the region face-on. It is outlined as a
                    ' rectangle in the view lacking the direction's axis and as a line segment in
                    ' the two views containing that axis.
                    Select Case temp.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            DrawRectYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, pen, temporary)
                            DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, pen, temporary)
                            DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, pen, temporary)
                            ' Labels are placed at X1 and halfway along the other axis; for Y1 = 2
                            ' and Y2 = 6 the XY label lands at Y = 4. No label is drawn in the
                            ' face-on view.
                            DrawStrXY(temp.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng(temp.X1), CSng((temp.Y1 + temp.Y2) / 2), brush, temporary, False)
                            DrawStrXZ(temp.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng(temp.X1), CSng((temp.Z1 + temp.Z2) / 2), brush, temporary, False)
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            DrawRectXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, pen, temporary)
                            DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, pen, temporary)
                            DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, pen, temporary)
                            DrawStrXY(temp.Name, GlbFormDeclaration.frmDraw3d_xy.Font, CSng((temp.X1 + temp.X2) / 2), CSng(temp.Y1), brush, temporary, False)
                            DrawStrYZ(temp.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng(temp.Y1), CSng((temp.Z1 + temp.Z2) / 2), brush, temporary, False)
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            DrawRectXY(temp.X1, temp.Y1, temp.X2, temp.Y2, pen, temporary)
                            DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, pen, temporary)
                            DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, pen, temporary)
                            DrawStrXZ(temp.Name, GlbFormDeclaration.frmDraw3d_xz.Font, CSng((temp.X1 + temp.X2) / 2), CSng(temp.Z1), brush, temporary, False)
                            DrawStrYZ(temp.Name, GlbFormDeclaration.frmDraw3d_yz.Font, CSng((temp.Y1 + temp.Y2) / 2), CSng(temp.Z1), brush, temporary, False)
                        Case Else
                            ' A 2D region with any other direction raises here, so the sub is left
                            ' before RefreshGraphics runs.
                            Throw New Exception("Invalid Axis of Temperature")
                    End Select
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    ' A 3D region is handed whole to Draw_Region instead of being split per view,
                    ' as Draw_Temps does.
                    Draw_Region(temp.X1, temp.Y1, temp.Z1, temp.X2, temp.Y2, temp.Z2, pen, temporary, False)
                ' Unrecognised geometry types draw nothing, but RefreshGraphics still runs
                ' afterwards.
                Case Else
                    ' do nothing
            End Select
        Else
            Select Case temp.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' getAllPoints is called with False, and each returned point gets the same
                    ' Draw_PtBC marker as the single-point case above.
                    Dim ptList As List(Of GlbGeom.Point_XYZ) = temp.getAllPoints(False)
                    For Each pt As GlbGeom.Point_XYZ In ptList
                        Draw_PtBC(pt.X, pt.Y, pt.Z, brush, temporary)
                    Next
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' Each surface returned by the temperature is drawn through Draw_Surface with
                    ' the same pen and temporary flag.
                    Dim srfList As List(Of GlbSurface.Surface) = temp.getAllSurfaces
                    For Each srf As GlbSurface.Surface In srfList
                        Draw_Surface(srf, pen, temporary)
                    Next
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    Dim blkList As List(Of GlbBlk.Block) = temp.getAllBlocks
                    For Each blk As GlbBlk.Block In blkList
                        ' Blocks are drawn with False as the third argument, and the caller's
                        ' temporary flag is passed last.
                        Draw_Block(blk, pen, False, temporary)
                    Next
                Case Else
                    ' do nothing
            End Select
        End If
        ' RefreshGraphics runs once, after every primitive has been drawn and while the pen and
        ' brush are still undisposed inside the Using block.
        RefreshGraphics()
        End Using
    End Sub
    '*****************************************************************************
    Public Sub Draw_Temps(Optional ByVal draw2d As Draw2DWindow = ElectroFlo.GlbDrawE.Draw2DWindow.All)
        ' 2021/05/11; 05/14

        Dim color As System.Drawing.Color = GlbModelE.EMod.TemperatureColor
        ' Unlike Draw_Temp, this routine neither checks User.DontDraw nor calls RefreshGraphics,
        ' and it passes False wherever Draw_Temp passes its temporary flag.
        Using pen As New System.Drawing.Pen(color), brush As New System.Drawing.SolidBrush(color)

        ' The pen and brush already exist at this check; Exit Sub inside the Using block still
        ' disposes them.
        If GlbModelE.EMod.BCTemperatures.Count = 0 Then Exit Sub

        For Each tempv As Object In GlbModelE.EMod.BCTemperatures.Values

            ' Values are read as Object and cast one at a time, so an entry that is not a
            ' BCTemp.Temperature makes CType throw and ends the loop.
            Dim tempx As BCTemp.Temperature = CType(tempv, BCTemp.Temperature)

            ' A temperature is drawn only when it is neither hidden nor excluded.
            If (tempx.Hidden = True Or tempx.Include = False) Then Continue For

            If tempx.PlaneSW = 1 Then
                Select Case tempx.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        ' In All mode a point gets the full Draw_PtBC marker. A single-view mode
                        ' passes 10 to the matching DrawPSet routine with only that view's two
                        ' coordinates; for example, XZ uses X1 and Z1.
                        If draw2d = Draw2DWindow.All Then
                            Draw_PtBC(tempx.X1, tempx.Y1, tempx.Z1, brush, False)
                        ElseIf (draw2d = Draw2DWindow.XY) Then
                            DrawPSetXY(tempx.X1, tempx.Y1, brush, 10, False)
                        ElseIf (draw2d = Draw2DWindow.XZ) Then
                            DrawPSetXZ(tempx.X1, tempx.Z1, brush, 10, False)
                        ElseIf (draw2d = Draw2DWindow.YZ) Then
                            DrawPSetYZ(tempx.Y1, tempx.Z1, brush, 10, False)
                        End If
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        ' Only the two views that show the region edge-on are drawn here, with no
                        ' face-on rectangle as in Draw_Temp. So with draw2d = YZ and Direction =
                        ' Xpos, nothing at all is drawn for this temperature.
                        Select Case tempx.Direction
                            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XY) Then
                                    DrawLineXY(tempx.X1, tempx.Y1, tempx.X2, tempx.Y2, pen, False)
                                    ' The label goes at X1 and the midpoint of the second axis,
                                    ' matching the placement in Draw_Temp.
                                    DrawStrXY(tempx.Name, GlbFormDeclaration.frmDraw3d_xy.Font, tempx.X1, (tempx.Y1 + tempx.Y2) / 2, brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XZ) Then
                                    DrawLineXZ(tempx.X1, tempx.Z1, tempx.X2, tempx.Z2, pen, False)
                                    DrawStrXZ(tempx.Name, GlbFormDeclaration.frmDraw3d_xz.Font, tempx.X1, (tempx.Z1 + tempx.Z2) / 2, brush, False, False)
                                End If
                            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XY) Then
                                    DrawLineXY(tempx.X1, tempx.Y1, tempx.X2, tempx.Y2, pen, False)
                                    DrawStrXY(tempx.Name, GlbFormDeclaration.frmDraw3d_xy.Font, (tempx.X1 + tempx.X2) / 2, tempx.Y1, brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.YZ) Then
                                    DrawLineYZ(tempx.Y1, tempx.Z1, tempx.Y2, tempx.Z2, pen, False)
                                    DrawStrYZ(tempx.Name, GlbFormDeclaration.frmDraw3d_yz.Font, tempx.Y1, (tempx.Z1 + tempx.Z2) / 2, brush, False, False)
                                End If
                            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XZ) Then
                                    DrawLineXZ(tempx.X1, tempx.Z1, tempx.X2, tempx.Z2, pen, False)
                                    DrawStrXZ(tempx.Name, GlbFormDeclaration.frmDraw3d_xz.Font, (tempx.X1 + tempx.X2) / 2, tempx.Z1, brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.YZ) Then
                                    DrawLineYZ(tempx.Y1, tempx.Z1, tempx.Y2, tempx.Z2, pen, False)
                                    DrawStrYZ(tempx.Name, GlbFormDeclaration.frmDraw3d_yz.Font, (tempx.Y1 + tempx.Y2) / 2, tempx.Z1, brush, False, False)
                                End If
                            Case Else
                                ' Throwing here also stops the loop, so temperatures later in the
                                ' collection are not drawn.
                                Throw New Exception("Invalid Axis of Temperature")
                        End Select
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        ' In plane mode a 3D region becomes one rectangle per selected view, with
                        ' the label centred in it; for X1 = 0, X2 = 4, Y1 = 0 and Y2 = 2 the XY
                        ' label sits at (2, 1).
                        With tempx
                            If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XY) Then
                                DrawRectXY(.X1, .Y1, .X2, .Y2, pen, False)
                                DrawStrXY(.Name, GlbFormDeclaration.frmDraw3d_xy.Font, (.X1 + .X2) / 2, (.Y1 + .Y2) / 2, brush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.XZ) Then
                                DrawRectXZ(.X1, .Z1, .X2, .Z2, pen, False)
                                DrawStrXZ(.Name, GlbFormDeclaration.frmDraw3d_xz.Font, (.X1 + .X2) / 2, (.Z1 + .Z2) / 2, brush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse (draw2d = Draw2DWindow.YZ) Then
                                DrawRectYZ(.Y1, .Z1, .Y2, .Z2, pen, False)
                                DrawStrYZ(.Name, GlbFormDeclaration.frmDraw3d_yz.Font, (.Y1 + .Y2) / 2, (.Z1 + .Z2) / 2, brush, False, False)
                            End If
                        End With
                    ' Other geometry types are skipped without drawing.
                    Case Else
                        ' do nothing
                End Select
            Else
                ' Outside plane mode each geometry list is fetched once, and draw2d then decides
                ' which routine every item goes through: the full routine for All, or the XY, XZ
                ' or YZ variant.
                Select Case tempx.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        Dim ptList As List(Of GlbGeom.Point_XYZ) = tempx.getAllPoints(False)
                        If draw2d = Draw2DWindow.All Then
                            For Each pt As GlbGeom.Point_XYZ In ptList
                                Draw_PtBC(pt.X, pt.Y, pt.Z, brush, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XY) Then
                            For Each pt As GlbGeom.Point_XYZ In ptList
                                DrawPSetXY(pt.X, pt.Y, brush, 10, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XZ) Then
                            For Each pt As GlbGeom.Point_XYZ In ptList
                                DrawPSetXZ(pt.X, pt.Z, brush, 10, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.YZ) Then
                            For Each pt As GlbGeom.Point_XYZ In ptList
                                DrawPSetYZ(pt.Y, pt.Z, brush, 10, False)
                            Next
                        End If
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        Dim srfList As List(Of GlbSurface.Surface) = tempx.getAllSurfaces
                        ' Surfaces follow the same All-or-single-view pattern as points, using
                        ' Draw_Surface or its per-view counterparts.
                        If draw2d = Draw2DWindow.All Then
                            For Each srf As GlbSurface.Surface In srfList
                                Draw_Surface(srf, pen, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XY) Then
                            For Each srf As GlbSurface.Surface In srfList
                                Draw_SurfaceXY(srf, pen, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XZ) Then
                            For Each srf As GlbSurface.Surface In srfList
                                Draw_SurfaceXZ(srf, pen, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.YZ) Then
                            For Each srf As GlbSurface.Surface In srfList
                                Draw_SurfaceYZ(srf, pen, False)
                            Next
                        End If
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        ' Every block call in this branch passes False for both trailing
                        ' arguments, whatever the view.
                        Dim blkList As List(Of GlbBlk.Block) = tempx.getAllBlocks()
                        If draw2d = Draw2DWindow.All Then
                            For Each blk As GlbBlk.Block In blkList
                                Draw_Block(blk, pen, False, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XY) Then
                            For Each blk As GlbBlk.Block In blkList
                                Draw_BlockXY(blk, pen, False, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.XZ) Then
                            For Each blk As GlbBlk.Block In blkList
                                Draw_BlockXZ(blk, pen, False, False)
                            Next
                        ElseIf (draw2d = Draw2DWindow.YZ) Then
                            For Each blk As GlbBlk.Block In blkList
                                Draw_BlockYZ(blk, pen, False, False)
                            Next
                        End If
                    ' Unrecognised geometry types draw nothing, and the loop moves on to the next
                    ' temperature.
                    Case Else
                        ' do nothing
                End Select
            End If

        Next

        End Using
    End Sub


#End Region


End Module
