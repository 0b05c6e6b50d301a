' Draws the model's links, vias and boundary conditions onto the XY, XZ and YZ projection views,
' and draws temperature conditions in full detail. Routines for a whole collection build pens and
' brushes from the colors in CMod, walk a CMod collection, skip hidden or excluded items, and hand
' each item to a routine that calls the DrawLine, DrawRect, DrawStr and DrawPSet helpers for the
' chosen views. The draw2d argument picks a single view or All. Draw_BCs uses the check boxes on
' the MDI3D form to choose which condition families to draw. Draw_BC routes one condition to its
' drawing routine by runtime type. Draw_Temp draws one temperature condition in the highlight
' color and then refreshes the graphics.
Partial Module GlbDraw
#Region " Draw Links "
    ''' <summary>
    ''' Each link that is included and not hidden is drawn in one of three colors: thermal-electric
    ''' if it is both electrical and thermal, electrical if it is only electrical, and thermal
    ''' otherwise. The three pen and brush pairs are shared by all links and disposed after the
    ''' loop.
    ''' </summary>
    Public Sub Draw_Links(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        ' Returns before any pen or brush is created, so an empty collection has nothing to
        ' dispose.
        If CMod.Links.Count = 0 Then Exit Sub

        Dim redpen As Pen = New Pen(CMod.LinkThermalColor) ' Thermal BC
        Dim redbrush As SolidBrush = New SolidBrush(CMod.LinkThermalColor) ' Thermal BC
        redpen.Width = 2

        Dim bluepen As Pen = New Pen(CMod.LinkElectricalColor) ' Electrical BC
        Dim bluebrush As SolidBrush = New SolidBrush(CMod.LinkElectricalColor) ' Electrical BC
        bluepen.Width = 2

        Dim purplepen As Pen = New Pen(CMod.LinkThermElectricColor) ' Thermal-Electrical BC
        Dim purplebrush As SolidBrush = New SolidBrush(CMod.LinkThermElectricColor)
        purplepen.Width = 2

        Dim dpen As Pen ' drawing pen
        Dim dbrush As Brush ' drawing brush
        For Each lk As GlbLink.Link In CMod.Links.Values
            If lk.Include AndAlso Not lk.Hidden Then
                ' The combined case has to be tested first, or links that are both electrical and
                ' thermal would take the electrical-only branch and be drawn in the electrical
                ' color. "And" does not short-circuit, so both flags are read.
                If lk.isElectrical And lk.Thermal Then
                    dpen = purplepen : dbrush = purplebrush ' It is a thermal and electrical plane
                ElseIf lk.isElectrical Then ' It is only a electrical plane
                    dpen = bluepen : dbrush = bluebrush
                Else  ' It is only a thermal plane
                    ' A link flagged as neither electrical nor thermal also ends up here and is
                    ' drawn in the thermal color.
                    dpen = redpen : dbrush = redbrush
                End If

                ' The omitted arguments keep Draw_Link's defaults; only the pen, the brush and the
                ' view choice are passed.
                Draw_Link(lk, dpen, dbrush, , draw2d, )
            End If
        Next
        redpen.Dispose() : redbrush.Dispose()
        bluepen.Dispose() : bluebrush.Dispose()
        purplepen.Dispose() : purplebrush.Dispose()

    End Sub
#End Region

#Region " Draw Vias "
    ''' <summary>
    ''' Draws a via as a segment along its direction axis. One end is the via point that getXYZ
    ''' returns into x2f, y2f and z2f. The other end is x1f, a single coordinate on the via axis
    ''' taken from the second application region. Example: dir = Y, AppReg2 = Surface with
    ''' Surface2.Y1 = 5, and via point (1, 2, 3) give a segment in the XY view from (1, 2) to (1,
    ''' 5).
    ''' </summary>
    Public Sub Draw_Via(ByVal vi As GlbVia.Via, ByVal pen As Pen, Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        If Not vi.InputInclude Then Exit Sub

        Dim x2f As Double = 0, y2f As Double = 0, z2f As Double = 0 'Final
        Dim x1f As Double 'Initial

        ' x1f stays 0 when AppReg2 is neither Surface nor XYZ, and the segment then runs to the
        ' axis origin.
        x1f = 0

        ' For a surface end, the far end is the surface's first-corner coordinate on the via axis.
        If vi.AppReg2 = GlbVia.ViaAREnum.Surface Then
            If vi.dir = GlbVia.XYZDirEnum.X Then
                x1f = vi.Surface2.X1
            ElseIf vi.dir = GlbVia.XYZDirEnum.Y Then
                x1f = vi.Surface2.Y1
            ElseIf vi.dir = GlbVia.XYZDirEnum.Z Then
                x1f = vi.Surface2.Z1
            End If
        ElseIf vi.AppReg2 = GlbVia.ViaAREnum.XYZ Then
            x1f = vi.Cpt2
        End If

        If vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
            ' When the first region is a surface that holds more than one point, no segment is
            ' drawn.
            If vi.Points.Count > 1 Then Exit Sub ' via applied on a region, and not a point
            vi.getXYZ(x2f, y2f, z2f)
        ElseIf vi.AppReg1 = GlbVia.ViaAREnum.XYZ Then
            ' If AppReg1 is neither Surface nor XYZ, x2f, y2f and z2f keep their initial 0.
            vi.getXYZ(x2f, y2f, z2f)
        End If

        ' Each direction is drawn only in the two views that contain its axis. The view that looks
        ' down the axis would show just a point, so a draw2d value naming that view draws nothing.
        Select Case vi.dir
            Case GlbVia.XYZDirEnum.X
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then DrawLineXY(x2f, y2f, x1f, y2f, pen, False)
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then DrawLineXZ(x2f, z2f, x1f, z2f, pen, False)
            Case GlbVia.XYZDirEnum.Y
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then DrawLineXY(x2f, y2f, x2f, x1f, pen, False)
                ' In the YZ view the segment runs along Y from y2f to x1f at a fixed z2f.
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then DrawLineYZ(y2f, z2f, x1f, z2f, pen, False)
            Case GlbVia.XYZDirEnum.Z
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then DrawLineXZ(x2f, z2f, x2f, x1f, pen, False)
                ' For a Z via, x1f is the far Z coordinate, so it takes the second-point Z
                ' position here.
                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then DrawLineYZ(y2f, z2f, y2f, x1f, pen, False)
        End Select

    End Sub

    ''' <summary>
    ''' A single pen serves every via. Draw_Via skips vias whose InputInclude is off, so no filter
    ''' is needed here.
    ''' </summary>
    Public Sub Draw_Vias(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim vi As GlbVia.Via
        Dim viaPen As Pen = New Pen(CMod.ViaColor)
        For Each vi In CMod.Vias.Values
            Draw_Via(vi, viaPen, draw2d)
        Next
        viaPen.Dispose()
    End Sub

#End Region
#Region " Draw BCs "
    ''' <summary>
    ''' Reads the check boxes on the default MDI3D form instance and draws only the checked
    ''' condition families. Fans and vents are always drawn. Families drawn later paint over earlier
    ''' ones wherever they overlap.
    ''' </summary>
    Public Sub Draw_BCs(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim ac As MDI3D = My.Forms.MDI3D

        If ac.TempCheckBox.Checked = True Then Draw_Temps(draw2d)
        If ac.HeatFluxCheckBox.Checked = True Then Draw_HFluxes(draw2d)
        If ac.HeatedVolCheckBox.Checked = True Then Draw_HVols(draw2d)
        If ac.ConvectionCheckBox.Checked = True Then Draw_Convs(draw2d)
        If ac.AmbRadCheckBox.Checked = True Then Draw_Rads(draw2d)
        If ac.PointSourceCheckBox.Checked = True Then Draw_PSources(draw2d)
        If ac.VelocityCheckBox.Checked = True Then Draw_Vels(draw2d)

        If ac.PlaneResistCheckBox.Checked = True Then Draw_Resists(draw2d)
        If ac.CurrentCheckBox.Checked = True Then Draw_Currs(draw2d)
        If ac.VoltageCheckBox.Checked = True Then Draw_Volts(draw2d)

        Draw_Fans(draw2d)
        Draw_Vents(draw2d)
    End Sub
#End Region
#Region " Draw Specific BC "
    ''' <summary>
    ''' Routes a condition to its routine by its runtime type, and the first matching TypeOf test
    ''' wins. A condition of any other type draws nothing. The base-typed bc is handed to the
    ''' specific routines through implicit narrowing, which compiles only with Option Strict Off.
    ''' The temp flag defaults to False here, while Draw_Temp's own default is True.
    ''' </summary>
    Public Sub Draw_BC(ByVal bc As GlbBC.BC, Optional ByVal temp As Boolean = False)
        If TypeOf bc Is BCTemp.Temperature Then
            Draw_Temp(bc, temp)

        ElseIf TypeOf bc Is BCCurrent.Current Then
            Draw_Curr(bc, temp)

        ElseIf TypeOf bc Is BCConvection.Convection Then
            Draw_Conv(bc, temp)

        ElseIf TypeOf bc Is BCHeatFlux.HeatFlux Then
            Draw_HFlux(bc, temp)

        ElseIf TypeOf bc Is BCHeatedVolume.HeatedVolume Then
            Draw_HVol(bc, temp)

        ElseIf TypeOf bc Is BCPointSource.PointSource Then
            Draw_PSource(bc, temp)

        ElseIf TypeOf bc Is BCRadiation.Radiation Then
            Draw_Rad(bc, temp)

        ElseIf TypeOf bc Is BCResist.Resistance Then
            Draw_Resist(bc, temp)

        ElseIf TypeOf bc Is BCVelocity.Velocity Then
            Draw_Vel(bc, temp)

        ElseIf TypeOf bc Is BCVoltage.Voltage Then
            Draw_Volt(bc, temp)
        End If
    End Sub
#End Region
#Region " Draw Temperature "
    ''' <summary>
    ''' Draws a single temperature condition in the highlight color, in every view whatever draw2d
    ''' would be, and then refreshes the graphics. Nothing is drawn while User.DontDraw is set. The
    ''' temporary flag is passed to each drawing helper.
    ''' </summary>
    Public Sub Draw_Temp(ByVal temp As BCTemp.Temperature, Optional ByVal temporary As Boolean = True)
        If User.DontDraw Then Exit Sub

        Dim WhitePen As Pen = New Pen(CMod.HighlightColor) ' Thermal BC
        Dim WhiteBrush As SolidBrush = New SolidBrush(CMod.HighlightColor) ' Thermal BC
        WhitePen.Width = 2
        Try

        ' When PlaneSW is 1, the geometry comes from the X1..Z2 fields stored on the condition.
        ' Otherwise it comes from the points, surfaces or blocks the condition returns through its
        ' getAll methods.
        If temp.PlaneSW = 1 Then
            Select Case temp.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    Draw_PtBC(temp.X1, temp.Y1, temp.Z1, WhiteBrush, temporary)

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' For a 2D region, the view that faces the plane normal gets a rectangle, the
                    ' two other views get the plane edge-on as a line, and the labels sit at the
                    ' middle of the in-plane extent. Example: a Zpos plane with X from 0 to 10, Y
                    ' from 0 to 4 and Z = 2 gives a rectangle (0,0)-(10,4) in the XY view and an
                    ' XZ label at (5, 2).
                    Select Case temp.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            DrawRectYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, WhitePen, temporary)
                            DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, WhitePen, temporary)
                            DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, WhitePen, temporary)
                            DrawStrXY(temp.Name, frmDraw3d_xy.Font, temp.X1, (temp.Y1 + temp.Y2) / 2, WhiteBrush, temporary)
                            DrawStrXZ(temp.Name, frmDraw3d_xz.Font, temp.X1, (temp.Z1 + temp.Z2) / 2, WhiteBrush, temporary)

                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            DrawRectXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, WhitePen, temporary)
                            DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, WhitePen, temporary)
                            DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, WhitePen, temporary)
                            DrawStrXY(temp.Name, frmDraw3d_xy.Font, (temp.X1 + temp.X2) / 2, temp.Y1, WhiteBrush, temporary)
                            DrawStrYZ(temp.Name, frmDraw3d_yz.Font, temp.Y1, (temp.Z1 + temp.Z2) / 2, WhiteBrush, temporary)

                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            DrawRectXY(temp.X1, temp.Y1, temp.X2, temp.Y2, WhitePen, temporary)
                            DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, WhitePen, temporary)
                            DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, WhitePen, temporary)
                            DrawStrXZ(temp.Name, frmDraw3d_xz.Font, (temp.X1 + temp.X2) / 2, temp.Z1, WhiteBrush, temporary)
                            DrawStrYZ(temp.Name, frmDraw3d_yz.Font, (temp.Y1 + temp.Y2) / 2, temp.Z1, WhiteBrush, temporary)

                        Case Else
                            ' The throw skips RefreshGraphics, and the Finally block still
                            ' disposes the pen and brush.
                            Throw New Exception("Invalid Axis of Temperature")
                    End Select

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    ' A 3D region is drawn through Draw_Region from its two opposite corners.
                    Draw_Region(temp.X1, temp.Y1, temp.Z1, temp.X2, temp.Y2, temp.Z2, WhitePen, temporary)
            End Select

        Else
            Select Case temp.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    ' Each point the condition returns is marked separately.
                    Dim Pts As List(Of GlbGeom.Point_XYZ) = temp.getAllPoints
                    For Each pt As GlbGeom.Point_XYZ In Pts
                        Draw_PtBC(pt.X, pt.Y, pt.Z, WhiteBrush, temporary)
                    Next

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    Dim Sfs As List(Of GlbSurface.Surface) = temp.getAllSurfaces
                    For Each sf As GlbSurface.Surface In Sfs
                        Draw_Surface(sf, WhitePen, temporary)
                    Next

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    Dim Blks As List(Of GlbBlk.Block) = temp.getAllBlocks
                    For Each bk As GlbBlk.Block In Blks
                        Draw_Block(bk, WhitePen, , temporary)
                    Next

            End Select
        End If

        ' Sits inside the Try block, so the refresh runs only when every drawing call above has
        ' succeeded.
        RefreshGraphics()
        Finally
            WhitePen.Dispose()
            WhiteBrush.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Draws every included, non-hidden temperature condition in the temperature color, limited to
    ''' one view unless draw2d is All. For a 2D plane region it draws only the two edge-on lines and
    ''' draws no rectangle in the facing view, unlike Draw_Temp. It also does not call
    ''' RefreshGraphics.
    ''' </summary>
    Public Sub Draw_Temps(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim brownpen As Pen = New Pen(CMod.TemperatureColor) ' Thermal BC
        Dim brownbrush As SolidBrush = New SolidBrush(CMod.TemperatureColor) ' Thermal BC
        Try
        ' Exit Sub inside Try still runs the Finally block, so the pen and brush are disposed on
        ' an empty collection too.
        If CMod.BCTemperatures.Count = 0 Then Exit Sub


        For Each temp As BCTemp.Temperature In CMod.BCTemperatures.Values
            ' "And" does not short-circuit, so both flags are evaluated for every condition.
            If Not temp.Hidden And temp.Include Then
                If temp.PlaneSW = 1 Then
                    Select Case temp.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            ' With All, Draw_PtBC is given the full 3D point. With a single view,
                            ' DrawPSet gets only the two coordinates that view shows.
                            If draw2d = Draw2DWindow.All Then
                                Draw_PtBC(temp.X1, temp.Y1, temp.Z1, brownbrush)
                            ElseIf draw2d = Draw2DWindow.XY Then
                                DrawPSetXY(temp.X1, temp.Y1, brownbrush, , False)
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                DrawPSetXZ(temp.X1, temp.Z1, brownbrush, , False)
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                DrawPSetYZ(temp.Y1, temp.Z1, brownbrush, , False)
                            End If
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            Select Case temp.Direction
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                    ' An X-normal plane is drawn only in the XY and XZ views, so
                                    ' with draw2d = YZ it draws nothing. The same pattern holds
                                    ' for the Y and Z cases below.
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, brownpen)
                                        DrawStrXY(temp.Name, frmDraw3d_xy.Font, temp.X1, (temp.Y1 + temp.Y2) / 2, brownbrush)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, brownpen)
                                        DrawStrXZ(temp.Name, frmDraw3d_xz.Font, temp.X1, (temp.Z1 + temp.Z2) / 2, brownbrush)
                                    End If
                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(temp.X1, temp.Y1, temp.X2, temp.Y2, brownpen)
                                        DrawStrXY(temp.Name, frmDraw3d_xy.Font, (temp.X1 + temp.X2) / 2, temp.Y1, brownbrush)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, brownpen)
                                        DrawStrYZ(temp.Name, frmDraw3d_yz.Font, temp.Y1, (temp.Z1 + temp.Z2) / 2, brownbrush)
                                    End If
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(temp.X1, temp.Z1, temp.X2, temp.Z2, brownpen)
                                        DrawStrXZ(temp.Name, frmDraw3d_xz.Font, (temp.X1 + temp.X2) / 2, temp.Z1, brownbrush)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(temp.Y1, temp.Z1, temp.Y2, temp.Z2, brownpen)
                                        DrawStrYZ(temp.Name, frmDraw3d_yz.Font, (temp.Y1 + temp.Y2) / 2, temp.Z1, brownbrush)
                                    End If
                                Case Else
                                    ' The throw ends the loop, so the remaining conditions are not
                                    ' drawn. The Finally block still disposes the pen and brush.
                                    Throw New Exception("Invalid Axis of Temperature")
                            End Select
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            ' A 3D region is drawn as its projected rectangle in each selected
                            ' view, with the label at the rectangle's center. Example: X from 0 to
                            ' 10 and Y from 2 to 6 put the XY label at (5, 4).
                            With temp
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                    DrawRectXY(.X1, .Y1, .X2, .Y2, brownpen)
                                    DrawStrXY(.Name, frmDraw3d_xy.Font, (.X1 + .X2) / 2, (.Y1 + .Y2) / 2, brownbrush)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                    DrawRectXZ(.X1, .Z1, .X2, .Z2, brownpen)
                                    DrawStrXZ(.Name, frmDraw3d_xz.Font, (.X1 + .X2) / 2, (.Z1 + .Z2) / 2, brownbrush)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                    DrawRectYZ(.Y1, .Z1, .Y2, .Z2, brownpen)
                                    DrawStrYZ(.Name, frmDraw3d_yz.Font, (.Y1 + .Y2) / 2, (.Z1 + .Z2) / 2, brownbrush)
                                End If
                            End With
                    End Select
                Else
                    ' For referenced geometry, each entity is passed to the whole-model routine
                    ' when draw2d is All, or to the routine for the one selected view.
                    Select Case temp.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            Dim Pts As List(Of GlbGeom.Point_XYZ) = temp.getAllPoints
                            If draw2d = Draw2DWindow.All Then
                                For Each pt As GlbGeom.Point_XYZ In Pts
                                    Draw_PtBC(pt.X, pt.Y, pt.Z, brownbrush)
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each pt As GlbGeom.Point_XYZ In Pts
                                    DrawPSetXY(pt.X, pt.Y, brownbrush, , False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each pt As GlbGeom.Point_XYZ In Pts
                                    DrawPSetXZ(pt.X, pt.Z, brownbrush, , False)
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each pt As GlbGeom.Point_XYZ In Pts
                                    DrawPSetYZ(pt.Y, pt.Z, brownbrush, , False)
                                Next
                            End If
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            Dim Sfs As List(Of GlbSurface.Surface) = temp.getAllSurfaces
                            If draw2d = Draw2DWindow.All Then
                                For Each sf As GlbSurface.Surface In Sfs
                                    ' The trailing commas leave the remaining optional arguments
                                    ' at their defaults, so these drawings are not marked
                                    ' temporary as they are in Draw_Temp.
                                    Draw_Surface(sf, brownpen, )
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each sf As GlbSurface.Surface In Sfs
                                    Draw_SurfaceXY(sf, brownpen, )
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each sf As GlbSurface.Surface In Sfs
                                    Draw_SurfaceXZ(sf, brownpen, )
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each sf As GlbSurface.Surface In Sfs
                                    Draw_SurfaceYZ(sf, brownpen, )
                                Next
                            End If
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            Dim Blks As List(Of GlbBlk.Block) = temp.getAllBlocks
                            If draw2d = Draw2DWindow.All Then
                                For Each bk As GlbBlk.Block In Blks
                                    Draw_Block(bk, brownpen, , )
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each bk As GlbBlk.Block In Blks
                                    Draw_BlockXY(bk, brownpen, , )
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each bk As GlbBlk.Block In Blks
                                    Draw_BlockXZ(bk, brownpen, , )
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each bk As GlbBlk.Block In Blks
                                    Draw_BlockYZ(bk, brownpen, , )
                                Next
                            End If
                    End Select
                End If
            End If
        Next
        Finally
            ' Runs on a normal finish, on the early exit and on a thrown exception, so the pen and
            ' brush are always released.
            brownpen.Dispose()
            brownbrush.Dispose()
        End Try
    End Sub
#End Region
End Module
