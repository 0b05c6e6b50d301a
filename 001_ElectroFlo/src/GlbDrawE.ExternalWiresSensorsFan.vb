' Draws boundary-condition and highlight overlays onto three orthographic 2D views (XY, XZ and YZ)
' by calling shared DrawPSet*, DrawLine*, DrawRect*, DrawOval*, DrawStr* and surface/block
' helpers. Draw_ExternalWires walks every external wire in EMod.BCExternalWires and draws it as
' points, edge lines or covered surfaces, labelled with its name; its Draw2DWindow argument limits
' output to one view or allows all. Draw_SensorPoint, Draw_Node and Draw_Fan each draw a single
' object in EMod.HighlightColor, return at once when User.DontDraw is set, and call
' RefreshGraphics when finished. Their temp flag is passed to the helpers unchanged, while
' Draw_ExternalWires always passes False and never refreshes. Every brush and pen is created
' inside the call and disposed before it returns.
Option Strict On
Option Explicit On

Partial Module GlbDrawE

    '==========================================================================
    Public Sub Draw_ExternalWires(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        '
        Using SolidBrshforFont As New Drawing.SolidBrush(EMod.LinkThermalColor), _
              PenforWire As New Drawing.Pen(EMod.LinkThermalColor)

        ' An empty collection draws nothing; the loop below would do nothing anyway, so this check
        ' only skips the enumeration.
        If EMod.BCExternalWires.Count <> 0 Then
            For Each WireTemp As BCExternalWire.ExternalWire In EMod.BCExternalWires.Values
                ' A wire is drawn only when it is not hidden and is included; And evaluates both
                ' properties every time, with no short-circuit.
                If WireTemp.Hidden = False And WireTemp.Include Then 'has to not be hidden
                    ' Any PlaneSW other than 1 falls to the Else branch, which expands the wire
                    ' into all of its points or surfaces.
                    If WireTemp.PlaneSW = 1 Then  'then it is a point or single block
                        ' Only Point and Region_2D geometry are handled; a wire with any other
                        ' GeomType is skipped silently.
                        Select Case WireTemp.GeomType
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' With All, the 3D point helper draws the point; a single-view
                                ' request draws a size-10 dot using just the two coordinates of
                                ' that plane.
                                If draw2d = Draw2DWindow.All Then
                                    Draw_PtBC(WireTemp.X1, WireTemp.Y1, WireTemp.Z1, SolidBrshforFont, False)
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    DrawPSetXY(WireTemp.X1, WireTemp.Y1, SolidBrshforFont, 10, False)
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    DrawPSetXZ(WireTemp.X1, WireTemp.Z1, SolidBrshforFont, 10, False)
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    DrawPSetYZ(WireTemp.Y1, WireTemp.Z1, SolidBrshforFont, 10, False)
                                End If
                            ' A single-block region is drawn as a line from (X1,Y1,Z1) to
                            ' (X2,Y2,Z2), only in the two views whose axes include the plane's
                            ' direction axis and never in the view facing it. In the XZ view, the
                            ' label goes at the midpoint of the other axis and at the first
                            ' coordinate of the direction axis; for example, X1=0, X2=4, Z1=2
                            ' gives (2, 2).
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                Select Case WireTemp.Direction
                                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                            DrawLineXZ(WireTemp.X1, WireTemp.Z1, WireTemp.X2, WireTemp.Z2, _
                                                        PenforWire, False)

                                            DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng((WireTemp.X1 + WireTemp.X2) / 2), CSng(WireTemp.Z1), SolidBrshforFont, False, False)
                                        End If

                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                            DrawLineYZ(WireTemp.Y1, WireTemp.Z1, WireTemp.Y2, WireTemp.Z2, _
                                                        PenforWire, False)

                                            DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng((WireTemp.Y1 + WireTemp.Y2) / 2), CSng(WireTemp.Z1), SolidBrshforFont, False, False)
                                        End If

                                    ' For Y-direction planes, the XY label sits at the X midpoint
                                    ' and Y1. The YZ label instead sits at Y1 and the Z midpoint,
                                    ' so it lands at the middle of the Z extent. For example,
                                    ' Y1=1, Z1=0, Z2=6 gives (1, 3).
                                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                            DrawLineXY(WireTemp.X1, WireTemp.Y1, WireTemp.X2, WireTemp.Y2, _
                                                    PenforWire, False)

                                            DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng((WireTemp.X1 + WireTemp.X2) / 2), CSng(WireTemp.Y1), SolidBrshforFont, False, False)
                                        End If
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                            DrawLineYZ(WireTemp.Y1, WireTemp.Z1, WireTemp.Y2, WireTemp.Z2, _
                                                       PenforWire, False)

                                            DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng(WireTemp.Y1), CSng((WireTemp.Z1 + WireTemp.Z2) / 2), SolidBrshforFont, False, False)
                                        End If
                                    ' X-direction planes are drawn in XY and XZ, each labelled at
                                    ' X1 and at the midpoint of the other in-plane axis.
                                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                            DrawLineXY(WireTemp.X1, WireTemp.Y1, WireTemp.X2, WireTemp.Y2, _
                                                       PenforWire, False)

                                            DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng(WireTemp.X1), CSng((WireTemp.Y1 + WireTemp.Y2) / 2), SolidBrshforFont, False, False)
                                        End If

                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                            'draw z
                                            DrawLineXZ(WireTemp.X1, WireTemp.Z1, WireTemp.X2, WireTemp.Z2, _
                                                       PenforWire, False)

                                            DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng(WireTemp.X1), CSng((WireTemp.Z1 + WireTemp.Z2) / 2), SolidBrshforFont, False, False)
                                        End If

                                    ' An unrecognised direction throws, which stops drawing for
                                    ' every remaining wire; the Using block still disposes the
                                    ' brush and pen.
                                    Case Else
                                        Throw New Exception("Invalid Direction of External Wire")
                                End Select
                        End Select

                    Else 'more than one block
                        ' Filled only by the Point case below; the Region_2D case works from
                        ' surfaces instead.
                        Dim allPointstemp As List(Of Point_XYZ)
                        Select Case WireTemp.GeomType
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                ' Every point the wire covers is drawn with the same per-view rule
                                ' as the single-point case above.
                                allPointstemp = WireTemp.getAllPoints(False)
                                If draw2d = Draw2DWindow.All Then
                                    For Each PT As Point_XYZ In allPointstemp
                                        Draw_PtBC(PT.X, PT.Y, PT.Z, SolidBrshforFont, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    For Each PT As Point_XYZ In allPointstemp
                                        DrawPSetXY(PT.X, PT.Y, SolidBrshforFont, 10, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    For Each PT As Point_XYZ In allPointstemp
                                        DrawPSetXZ(PT.X, PT.Z, SolidBrshforFont, 10, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    For Each PT As Point_XYZ In allPointstemp
                                        DrawPSetYZ(PT.Y, PT.Z, SolidBrshforFont, 10, False)
                                    Next
                                End If

                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D

                                ' Each surface the wire covers is drawn only when the solid owning
                                ' its block is included, so surfaces on excluded solids get
                                ' neither outline nor label.
                                Dim allSrftemp As List(Of Surface) = WireTemp.getAllSurfaces
                                For Each srf As Surface In allSrftemp

                                    If srf.Block.Solid.Include() Then
                                        ' The surface's global direction decides which views get a
                                        ' label and which face coordinate of the block anchors it,
                                        ' X1 versus X2 and so on.
                                        Dim dirtemp As SurfDirEnum = srf.GetGlobalDirection
                                        If draw2d = Draw2DWindow.All Then
                                            ' With All, the surface outline is drawn once by
                                            ' Draw_Surface, then labelled in the two views whose
                                            ' axes contain the face normal. For example, an X2
                                            ' face of a block spanning X 1..3 and Y 0..4 is
                                            ' labelled at (3, 2) in XY.
                                            Draw_Surface(srf, PenforWire, False)
                                            Select Case dirtemp
                                                Case SurfDirEnum.X1, SurfDirEnum.X2

                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.X1 Then
                                                        CurAxistemp = srf.Block.X1
                                                    Else
                                                        CurAxistemp = srf.Block.X2
                                                    End If

                                                    'draw y
                                                    DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng(CurAxistemp), CSng((srf.Block.Y1 + srf.Block.Y2) / 2), SolidBrshforFont, False, False)
                                                    'draw z
                                                    DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng(CurAxistemp), CSng((srf.Block.Z1 + srf.Block.Z2) / 2), SolidBrshforFont, False, False)
                                                ' Y faces are labelled at the X midpoint and the Y
                                                ' face coordinate in XY, and at the Y face
                                                ' coordinate and the Z midpoint in YZ.
                                                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Y1 Then
                                                        CurAxistemp = srf.Block.Y1
                                                    Else
                                                        CurAxistemp = srf.Block.Y2
                                                    End If

                                                    DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng((srf.Block.X1 + srf.Block.X2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)
                                                    DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng(CurAxistemp), CSng((srf.Block.Z1 + srf.Block.Z2) / 2), SolidBrshforFont, False, False)
                                                ' Z faces are labelled at the Z face coordinate,
                                                ' with the X midpoint in XZ and the Y midpoint in
                                                ' YZ.
                                                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Z1 Then
                                                        CurAxistemp = srf.Block.Z1
                                                    Else
                                                        CurAxistemp = srf.Block.Z2
                                                    End If

                                                    DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng((srf.Block.X1 + srf.Block.X2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)
                                                    DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng((srf.Block.Y1 + srf.Block.Y2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)
                                            End Select
                                        ElseIf draw2d = Draw2DWindow.XY Then
                                            ' In the XY view, only X and Y faces are labelled; Z
                                            ' faces are still outlined but get no name.
                                            Draw_SurfaceXY(srf, PenforWire, False)
                                            Select Case dirtemp
                                                Case SurfDirEnum.X1, SurfDirEnum.X2

                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.X1 Then
                                                        CurAxistemp = srf.Block.X1
                                                    Else
                                                        CurAxistemp = srf.Block.X2
                                                    End If

                                                    'draw y
                                                    DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng(CurAxistemp), CSng((srf.Block.Y1 + srf.Block.Y2) / 2), SolidBrshforFont, False, False)

                                                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Y1 Then
                                                        CurAxistemp = srf.Block.Y1
                                                    Else
                                                        CurAxistemp = srf.Block.Y2
                                                    End If

                                                    DrawStrXY(WireTemp.Name, frmDraw3d_xy.Font, CSng((srf.Block.X1 + srf.Block.X2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)

                                            End Select
                                        ElseIf draw2d = Draw2DWindow.XZ Then

                                            ' In the XZ view, X and Z faces are labelled; Y faces
                                            ' are outlined without a name.
                                            Draw_SurfaceXZ(srf, PenforWire, False)
                                            Select Case dirtemp

                                                Case SurfDirEnum.X1, SurfDirEnum.X2

                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.X1 Then
                                                        CurAxistemp = srf.Block.X1
                                                    Else
                                                        CurAxistemp = srf.Block.X2
                                                    End If

                                                    DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng(CurAxistemp), CSng((srf.Block.Z1 + srf.Block.Z2) / 2), SolidBrshforFont, False, False)
                                                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Z1 Then
                                                        CurAxistemp = srf.Block.Z1
                                                    Else
                                                        CurAxistemp = srf.Block.Z2
                                                    End If

                                                    DrawStrXZ(WireTemp.Name, frmDraw3d_xz.Font, CSng((srf.Block.X1 + srf.Block.X2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)
                                            End Select
                                        ElseIf draw2d = Draw2DWindow.YZ Then

                                            ' In the YZ view, Y and Z faces are labelled; X faces
                                            ' are outlined without a name.
                                            Draw_SurfaceYZ(srf, PenforWire, False)
                                            Select Case dirtemp

                                                Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Y1 Then
                                                        CurAxistemp = srf.Block.Y1
                                                    Else
                                                        CurAxistemp = srf.Block.Y2
                                                    End If
                                                    DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng(CurAxistemp), CSng((srf.Block.Z1 + srf.Block.Z2) / 2), SolidBrshforFont, False, False)
                                                Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                                    Dim CurAxistemp As Double

                                                    If dirtemp = SurfDirEnum.Z1 Then
                                                        CurAxistemp = srf.Block.Z1
                                                    Else
                                                        CurAxistemp = srf.Block.Z2
                                                    End If
                                                    DrawStrYZ(WireTemp.Name, frmDraw3d_yz.Font, CSng((srf.Block.Y1 + srf.Block.Y2) / 2), CSng(CurAxistemp), SolidBrshforFont, False, False)
                                            End Select
                                        End If
                                    End If
                                Next
                        End Select

                    End If
                End If
            Next
        End If
        End Using

    End Sub

    '==========================================================================

    Public Sub Draw_SensorPoint(ByVal SP As SensorE, Optional ByVal temp As Boolean = True)
        ' When drawing is turned off, nothing is drawn, no brush is created and the graphics are
        ' not refreshed.
        If User.DontDraw Then Exit Sub

        Dim Brsh As Drawing.SolidBrush, XCent, XCentEnd, YCent, YCentEnd As Single
        Dim ZCent, ZCentEnd As Single

        ' One brush serves both the point dots and the name labels, and is disposed only after the
        ' refresh at the end.
        Brsh = New Drawing.SolidBrush(EMod.HighlightColor)
        ' Nothing assigned to a Single is 0. A Point sensor uses only the start coordinates, so the
        ' end values stay 0.
        XCent = Nothing
        YCent = Nothing
        ZCent = Nothing
        XCentEnd = Nothing
        YCentEnd = Nothing
        ZCentEnd = Nothing

        With SP
            ' Sensor types other than Point, Plane and Region draw nothing, but the graphics are
            ' still refreshed below.
            Select Case .Type
                ' A point sensor is drawn as a size-10 dot in each view, with its name placed at
                ' the same coordinates.
                Case SensorE.STypeEnum.Point

                    XCent = CSng(.X1)
                    YCent = CSng(.Y1)
                    ZCent = CSng(.Z1)

                    DrawPSetXY(XCent, YCent, Brsh, 10, temp)
                    DrawPSetXZ(XCent, ZCent, Brsh, 10, temp)
                    DrawPSetYZ(YCent, ZCent, Brsh, 10, temp)

                    DrawStrXY(.Name, frmDraw3d_xy.Font, XCent, YCent, Brsh, temp, False)
                    DrawStrXZ(.Name, frmDraw3d_xz.Font, XCent, ZCent, Brsh, temp, False)
                    DrawStrYZ(.Name, frmDraw3d_yz.Font, YCent, ZCent, Brsh, temp, False)

                ' Plane and Region sensors are drawn the same way, as a box in each of the three
                ' views.
                Case SensorE.STypeEnum.Plane, SensorE.STypeEnum.Region

                    ' This pen is used only for the three rectangles, so it is disposed right
                    ' after them; the labels use the brush instead.
                    Dim Pen As New Drawing.Pen(EMod.HighlightColor)

                    XCent = CSng(.X1)
                    XCentEnd = CSng(.X2)

                    YCent = CSng(.Y1)
                    YCentEnd = CSng(.Y2)

                    ZCent = CSng(.Z1)
                    ZCentEnd = CSng(.Z2)

                    ' Each rectangle helper gets the start and end corners as given, so Plane and
                    ' Region sensors follow the same path here.
                    DrawRectXY(XCent, YCent, XCentEnd, YCentEnd, Pen, temp)
                    DrawRectXZ(XCent, ZCent, XCentEnd, ZCentEnd, Pen, temp)
                    DrawRectYZ(YCent, ZCent, YCentEnd, ZCentEnd, Pen, temp)
                    Pen.Dispose()

                    ' Labels are centred on the box; for example, X1=2 and X2=6 place the label at
                    ' X=4.
                    Dim XMid As Single = (XCent + XCentEnd) / 2
                    Dim YMid As Single = (YCent + YCentEnd) / 2
                    Dim ZMid As Single = (ZCent + ZCentEnd) / 2

                    DrawStrXY(.Name, frmDraw3d_xy.Font, XMid, YMid, Brsh, temp, False)
                    DrawStrXZ(.Name, frmDraw3d_xz.Font, XMid, ZMid, Brsh, temp, False)
                    DrawStrYZ(.Name, frmDraw3d_yz.Font, YMid, ZMid, Brsh, temp, False)

            End Select

        End With

        ' Runs for every sensor type, including types that drew nothing.
        RefreshGraphics()
        Brsh.Dispose()

    End Sub

    '============================================================================

    Public Sub Draw_Node(ByVal nod As GlbLink.Node, Optional ByVal temp As Boolean = False)
        ' A node is shown only as size-10 dots in the three views, with no label, and the graphics
        ' are refreshed straight away.
        If User.DontDraw Then Exit Sub

        Dim SBrush As New Drawing.SolidBrush(EMod.HighlightColor)

        DrawPSetXY(nod.X, nod.Y, SBrush, 10, temp)
        DrawPSetXZ(nod.X, nod.Z, SBrush, 10, temp)
        DrawPSetYZ(nod.Y, nod.Z, SBrush, 10, temp)
        RefreshGraphics()
        SBrush.Dispose()
    End Sub

    '============================================================================

    Public Sub Draw_Fan(ByVal fn As BCFan.Fan, Optional ByVal temp As Boolean = True)

        If User.DontDraw Then Exit Sub

        Dim Pen As New Drawing.Pen(EMod.HighlightColor)

        ' Width 2 applies to every rectangle, block outline and oval this call draws.
        Pen.Width = 2                                               'sets the current width to 2

        'Draw the highlighted block
        If fn.PlaneSW = 1 Then
            ' A single-block circular fan is boxed by its Bounds coordinates, while a rectangular
            ' one uses X1..Z2 directly.
            If fn.blnCircular = True Then
                DrawRectXY(fn.X1Bounds, fn.Y1Bounds, fn.X2Bounds, fn.Y2Bounds, Pen, temp)
                DrawRectXZ(fn.X1Bounds, fn.Z1Bounds, fn.X2Bounds, fn.Z2Bounds, Pen, temp)
                DrawRectYZ(fn.Y1Bounds, fn.Z1Bounds, fn.Y2Bounds, fn.Z2Bounds, Pen, temp)
            Else
                DrawRectXY(fn.X1, fn.Y1, fn.X2, fn.Y2, Pen, temp)
                DrawRectXZ(fn.X1, fn.Z1, fn.X2, fn.Z2, Pen, temp)
                DrawRectYZ(fn.Y1, fn.Z1, fn.Y2, fn.Z2, Pen, temp)
            End If
        Else
            ' For a multi-block fan, each block whose solid is included is drawn through
            ' Draw_Block; blocks on excluded solids are skipped.
            For Each blk As Block In fn.Blocks
                If blk.Solid.Include = True Then Draw_Block(blk, Pen, False, temp)
            Next blk
        End If

        ' Only circular fans get an oval. It is drawn in the one view facing the fan's direction,
        ' and any other direction draws no oval.
        If fn.blnCircular Then
            If fn.PlaneSW = 1 Then
                ' An X direction draws the oval in YZ, a Y direction in XZ and a Z direction in
                ' XY, each inside the fan's Bounds box.
                Select Case fn.Direction
                    Case PlnDirEnum.Xpos, PlnDirEnum.Xneg
                        DrawOvalYZ(CSng(fn.Y1Bounds), CSng(fn.Z1Bounds), CSng(fn.Y2Bounds), CSng(fn.Z2Bounds), Pen, temp)
                    Case PlnDirEnum.Ypos, PlnDirEnum.Yneg
                        DrawOvalXZ(CSng(fn.X1Bounds), CSng(fn.Z1Bounds), CSng(fn.X2Bounds), CSng(fn.Z2Bounds), Pen, temp)
                    Case PlnDirEnum.Zpos, PlnDirEnum.Zneg
                        DrawOvalXY(CSng(fn.X1Bounds), CSng(fn.Y1Bounds), CSng(fn.X2Bounds), CSng(fn.Y2Bounds), Pen, temp)
                End Select
            Else
                ' X and Y here are the two in-plane coordinates of whichever view is chosen, not
                ' global X and Y.
                Dim X, Y As Double
                For Each blk As Block In fn.Blocks
                    If blk.Solid.Include = True Then
                        Dim X2, Y2 As Double
                        Select Case fn.Direction
                            Case PlnDirEnum.Xpos, PlnDirEnum.Xneg
                                ' The circle centre is the block's face centre shifted by Coff1
                                ' and Coff2; X and Y are the lower corner of the square of side
                                ' 2*Radius around it. For example, block Y 0..4 with Coff1=1 and
                                ' Radius=1 gives centre 3, X=2 and X2=4.
                                X = (blk.Y1 + blk.Y2) / 2 + fn.Coff1 - fn.Radius
                                Y = (blk.Z1 + blk.Z2) / 2 + fn.Coff2 - fn.Radius
                                X2 = X + 2 * fn.Radius
                                Y2 = Y + 2 * fn.Radius
                                DrawOvalYZ(CSng(X), CSng(Y), CSng(X2), CSng(Y2), Pen, temp)
                            Case PlnDirEnum.Ypos, PlnDirEnum.Yneg
                                X = (blk.X1 + blk.X2) / 2 + fn.Coff1 - fn.Radius
                                Y = (blk.Z1 + blk.Z2) / 2 + fn.Coff2 - fn.Radius
                                X2 = X + 2 * fn.Radius
                                Y2 = Y + 2 * fn.Radius
                                DrawOvalXZ(CSng(X), CSng(Y), CSng(X2), CSng(Y2), Pen, temp)
                            Case PlnDirEnum.Zpos, PlnDirEnum.Zneg
                                X = (blk.X1 + blk.X2) / 2 + fn.Coff1 - fn.Radius
                                Y = (blk.Y1 + blk.Y2) / 2 + fn.Coff2 - fn.Radius
                                X2 = X + 2 * fn.Radius
                                Y2 = Y + 2 * fn.Radius
                                DrawOvalXY(CSng(X), CSng(Y), CSng(X2), CSng(Y2), Pen, temp)
                        End Select
                    End If
                Next
            End If
        End If

        ' The screen is refreshed before the pen is disposed, so the pen stays valid through every
        ' drawing call above.
        RefreshGraphics()       'refresh the screen
        Pen.Dispose()

    End Sub

    '============================================================================
End Module
