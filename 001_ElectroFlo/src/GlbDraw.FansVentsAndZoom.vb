' Draws fans, vents and flow bars into the three orthographic views (XY, XZ and YZ). It also keeps
' each view's zoom and pan state and converts between model coordinates and picture-box pixels.
' The drawing routines read their objects from CMod and hand rectangles, lines and ovals to the
' module's per-plane Draw/Fill helpers, limited to the views chosen by a Draw2DWindow argument.
' The zoom routines first turn a selected pixel rectangle into model coordinates with the *Mod
' inverse functions under the current zoom. They then set a new zoom factor, zero the offsets,
' project the rectangle forward again and pick offsets that centre it. The translate routines add
' drag deltas to those same offsets, and FitView clears every flag and redraws the whole model.
Partial Module GlbDraw


#Region "Draw Fans"

    ''' <summary>
    ''' For each visible, included fan, PlaneSW = 1 draws from the fan's own X1..Z2 extents; any
    ''' other value draws from its FL.Blocks list. Rectangular shapes get both diagonals as a cross.
    ''' Circular shapes appear as an oval only in the view whose normal matches FL.Direction. When
    ''' all windows are drawn, that oval also gets crossed diagonals across Width1..Width2 in the
    ''' other two views.
    ''' </summary>
    Public Sub Draw_Fans(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        ' Returns before any pen is created, so an empty or missing collection allocates nothing.
        If CMod.BCFans Is Nothing Then Exit Sub
        If CMod.BCFans.Count = 0 Then Exit Sub
        Dim FanPen As New Pen(CMod.FanColor)


        Dim FanBrush As New SolidBrush(CMod.FanColor)


        Dim FL As BCFan.Fan
        For Each FL In CMod.BCFans.Values
            ' Hidden fans and fans whose Include flag is False are skipped completely; they draw
            ' in no view.
            If Not FL.Hidden And FL.Include Then

                If FL.PlaneSW = 1 Then
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        ' A circular fan facing Z shows as an oval in the XY view; every other fan
                        ' falls through to the rectangle-and-cross drawing below.
                        If FL.blnCircular Then
                            If FL.Direction = PlnDirEnum.Zneg OrElse FL.Direction = PlnDirEnum.Zpos Then
                                DrawOvalXY(FL.X1, FL.Y1, FL.X2, FL.Y2, FanPen, False)
                                ' When only the XY window is being redrawn, the side-view crosses
                                ' are skipped, since their targets are other windows.
                                If draw2d <> Draw2DWindow.All Then
                                    GoTo Skip1
                                End If
                                ' Width1..Width2 is the fan's thickness along Z, drawn as crossed
                                ' diagonals in XZ and YZ. Control then jumps to Skip1, so the XZ
                                ' and YZ blocks below still run their own rectangle drawing for
                                ' this fan.
                                DrawLineXZ(FL.X1, FL.Width1, FL.X2, FL.Width2, FanPen, False)
                                DrawLineXZ(FL.X1, FL.Width2, FL.X2, FL.Width1, FanPen, False)
                                DrawLineYZ(FL.Y1, FL.Width1, FL.Y2, FL.Width2, FanPen, False)
                                DrawLineYZ(FL.Y1, FL.Width2, FL.Y2, FL.Width1, FanPen, False)
                                GoTo Skip1
                            End If
                        End If
                        ' Reached for non-circular fans and for circular fans not facing Z, giving
                        ' a rectangle with both diagonals in the XY plane.
                        DrawRectXY(FL.X1, FL.Y1, FL.X2, FL.Y2, FanPen, False)
                        DrawLineXY(FL.X1, FL.Y1, FL.X2, FL.Y2, FanPen, False)
                        DrawLineXY(FL.X1, FL.Y2, FL.X2, FL.Y1, FanPen, False)
                    End If
' Each SkipN label is the common continuation after a view is done. GoTo lands here so the next
' view is still tested in All mode.
Skip1:
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        If FL.blnCircular Then
                            If FL.Direction = PlnDirEnum.Yneg OrElse FL.Direction = PlnDirEnum.Ypos Then
                                DrawOvalXZ(FL.X1, FL.Z1, FL.X2, FL.Z2, FanPen, False)
                                If draw2d <> Draw2DWindow.All Then
                                    GoTo Skip2
                                End If
                                DrawLineXY(FL.X1, FL.Width1, FL.X2, FL.Width2, FanPen, False)
                                DrawLineXY(FL.X1, FL.Width2, FL.X2, FL.Width1, FanPen, False)
                                DrawLineYZ(FL.Width1, FL.Z1, FL.Width2, FL.Z2, FanPen, False)
                                DrawLineYZ(FL.Width1, FL.Z2, FL.Width2, FL.Z1, FanPen, False)
                                GoTo Skip2
                            End If
                        End If
                        DrawRectXZ(FL.X1, FL.Z1, FL.X2, FL.Z2, FanPen, False)
                        DrawLineXZ(FL.X1, FL.Z1, FL.X2, FL.Z2, FanPen, False)
                        DrawLineXZ(FL.X1, FL.Z2, FL.X2, FL.Z1, FanPen, False)
                    End If
Skip2:
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        If FL.blnCircular Then
                            If FL.Direction = PlnDirEnum.Xneg OrElse FL.Direction = PlnDirEnum.Xpos Then
                                DrawOvalYZ(FL.Y1, FL.Z1, FL.Y2, FL.Z2, FanPen, False)
                                If draw2d <> Draw2DWindow.All Then
                                    GoTo Skip3
                                End If
                                DrawLineXY(FL.Width1, FL.Y1, FL.Width2, FL.Y2, FanPen, False)
                                DrawLineXY(FL.Width1, FL.Y2, FL.Width2, FL.Y1, FanPen, False)
                                DrawLineXZ(FL.Width1, FL.Z1, FL.Width2, FL.Z2, FanPen, False)
                                DrawLineXZ(FL.Width1, FL.Z2, FL.Width2, FL.Z1, FanPen, False)
                                GoTo Skip3
                            End If
                        End If
                        DrawRectYZ(FL.Y1, FL.Z1, FL.Y2, FL.Z2, FanPen, False)
                        DrawLineYZ(FL.Y1, FL.Z1, FL.Y2, FL.Z2, FanPen, False)
                        DrawLineYZ(FL.Y1, FL.Z2, FL.Y2, FL.Z1, FanPen, False)
                    End If
Skip3:
                Else
                    ' Block-based fans in All mode are drawn in every plane at once, and each
                    ' branch ends with Continue For so the single-window branches below never run
                    ' for the same fan.
                    If draw2d = Draw2DWindow.All Then
                        If FL.blnCircular Then
                            ' Each included block gets its own oval, so a fan spread over several
                            ' blocks draws one circle per block.
                            For Each bb As Block In FL.Blocks
                                If bb.Solid.Include Then
                                    Select Case FL.Direction
                                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                            ' The oval's bounding box is the block centre, moved
                                            ' by Coff1/Coff2, minus Radius. Example: block Y 0..2,
                                            ' Coff1 = 0.5, Radius = 0.25 gives y = 1 + 0.5 - 0.25
                                            ' = 1.25 and yend = 1.75.
                                            Dim y As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff1 - FL.Radius
                                            Dim yend As Double = y + 2 * FL.Radius
                                            Dim z As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                            Dim zend As Double = z + 2 * FL.Radius
                                            DrawOvalYZ(y, z, yend, zend, FanPen, False)
                                            DrawLineXY(FL.Width1, y, FL.Width2, yend, FanPen, False)
                                            DrawLineXY(FL.Width1, yend, FL.Width2, y, FanPen, False)
                                            DrawLineXZ(FL.Width1, z, FL.Width2, zend, FanPen, False)
                                            DrawLineXZ(FL.Width1, zend, FL.Width2, z, FanPen, False)
                                            ' This Continue For belongs to the inner block loop,
                                            ' so it moves to the next block, not the next fan.
                                            Continue For
                                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                            Dim x As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                            Dim xend As Double = x + 2 * FL.Radius
                                            Dim z As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                            Dim zend As Double = z + 2 * FL.Radius
                                            DrawOvalXZ(x, z, xend, zend, FanPen, False)
                                            DrawLineXY(x, FL.Width1, xend, FL.Width2, FanPen, False)
                                            DrawLineXY(x, FL.Width2, xend, FL.Width1, FanPen, False)
                                            DrawLineYZ(FL.Width1, z, FL.Width2, zend, FanPen, False)
                                            DrawLineYZ(FL.Width1, zend, FL.Width2, z, FanPen, False)
                                            Continue For
                                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                            Dim x As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                            Dim xend As Double = x + 2 * FL.Radius
                                            Dim y As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff2 - FL.Radius
                                            Dim yend As Double = y + 2 * FL.Radius
                                            DrawOvalXY(x, y, xend, yend, FanPen, False)
                                            DrawLineXZ(x, FL.Width1, xend, FL.Width2, FanPen, False)
                                            DrawLineXZ(x, FL.Width2, xend, FL.Width1, FanPen, False)
                                            DrawLineYZ(y, FL.Width1, yend, FL.Width2, FanPen, False)
                                            DrawLineYZ(y, FL.Width2, yend, FL.Width1, FanPen, False)
                                            Continue For
                                    End Select
                                End If
                            Next
                            ' After the inner loop, Continue For moves to the next fan, so
                            ' circular fans never reach the block-outline drawing below.
                            Continue For
                        End If
                        For Each bb As Block In FL.Blocks
                            If bb.Solid.Include Then
                                ' Non-circular block fans get the full block outline from
                                ' Draw_Block plus corner-to-corner diagonals of the block in each
                                ' of the three planes.
                                Draw_Block(bb, FanPen, False, False)
                                DrawLineXY(bb.X1, bb.Y1, bb.X2, bb.Y2, FanPen, False)
                                DrawLineXY(bb.X1, bb.Y2, bb.X2, bb.Y1, FanPen, False)
                                DrawLineXZ(bb.X1, bb.Z1, bb.X2, bb.Z2, FanPen, False)
                                DrawLineXZ(bb.X1, bb.Z2, bb.X2, bb.Z1, FanPen, False)
                                DrawLineYZ(bb.Y1, bb.Z1, bb.Y2, bb.Z2, FanPen, False)
                                DrawLineYZ(bb.Y1, bb.Z2, bb.Y2, bb.Z1, FanPen, False)
                            End If
                        Next
                        Continue For
                    End If
                    If draw2d = Draw2DWindow.XY Then
                        If FL.blnCircular Then
                            ' In the XY-only window, a circular fan facing Z draws just its ovals.
                            ' Circular fans facing other directions fall through to the outline
                            ' drawing below.
                            If FL.Direction = PlnDirEnum.Zneg OrElse FL.Direction = PlnDirEnum.Zpos Then
                                For Each bb As Block In FL.Blocks
                                    If bb.Solid.Include Then
                                        Dim xcen As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                        Dim xend As Double = xcen + 2 * FL.Radius
                                        Dim ycen As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff2 - FL.Radius
                                        Dim yend As Double = ycen + 2 * FL.Radius
                                        DrawOvalXY(xcen, ycen, xend, yend, FanPen, False)
                                    End If
                                Next
                                Continue For
                            End If
                        End If
                        ' The cross here is not drawn across the block's corners. It spans a
                        ' 2*Radius square placed at the block centre plus Coff1/Coff2, unlike the
                        ' All-mode cross, which uses the block corners.
                        For Each bb As Block In FL.Blocks
                            If bb.Solid.Include Then
                                Draw_BlockXY(bb, FanPen, False, False)
                                ' Example: block X 0..4, Coff1 = 0, Radius = 1 gives xcen = 2 - 1
                                ' = 1 and xend = 3, a cross two units wide centred on the block.
                                Dim xcen As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                Dim xend As Double = xcen + 2 * FL.Radius
                                Dim ycen As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff2 - FL.Radius
                                Dim yend As Double = ycen + 2 * FL.Radius
                                DrawLineXY(xcen, ycen, xend, yend, FanPen, False)
                                DrawLineXY(xcen, yend, xend, ycen, FanPen, False)

                            End If
                        Next
                        Continue For
                    End If
                    ' The XZ-only window repeats the XY logic with X and Z. Coff1 moves X, Coff2
                    ' moves Z, and only fans facing Y get ovals.
                    If draw2d = Draw2DWindow.XZ Then
                        If FL.blnCircular Then
                            If FL.Direction = PlnDirEnum.Yneg OrElse FL.Direction = PlnDirEnum.Ypos Then
                                For Each bb As Block In FL.Blocks
                                    If bb.Solid.Include Then
                                        Dim xcen As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                        Dim xend As Double = xcen + 2 * FL.Radius
                                        Dim zcen As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                        Dim zend As Double = zcen + 2 * FL.Radius
                                        DrawOvalXZ(xcen, zcen, xend, zend, FanPen, False)
                                    End If
                                Next
                                Continue For
                            End If
                        End If
                        For Each bb As Block In FL.Blocks
                            If bb.Solid.Include Then
                                Dim xcen As Double = (bb.X1 + bb.X2) / 2 + FL.Coff1 - FL.Radius
                                Dim xend As Double = xcen + 2 * FL.Radius
                                Dim zcen As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                Dim zend As Double = zcen + 2 * FL.Radius
                                Draw_BlockXZ(bb, FanPen, False, False)
                                DrawLineXZ(xcen, zcen, xend, zend, FanPen, False)
                                DrawLineXZ(xcen, zend, xend, zcen, FanPen, False)
                            End If
                        Next
                        Continue For
                    End If
                    ' The YZ-only window applies the same pattern to Y and Z. Here Coff1 moves Y,
                    ' Coff2 moves Z, and only fans facing X get ovals.
                    If draw2d = Draw2DWindow.YZ Then
                        If FL.blnCircular Then
                            If FL.Direction = PlnDirEnum.Xneg OrElse FL.Direction = PlnDirEnum.Xpos Then
                                For Each bb As Block In FL.Blocks
                                    If bb.Solid.Include Then
                                        Dim ycen As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff1 - FL.Radius
                                        Dim yend As Double = ycen + 2 * FL.Radius
                                        Dim zcen As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                        Dim zend As Double = zcen + 2 * FL.Radius
                                        DrawOvalYZ(ycen, zcen, yend, zend, FanPen, False)
                                    End If
                                Next
                                Continue For
                            End If
                        End If
                        For Each bb As Block In FL.Blocks
                            If bb.Solid.Include Then
                                Dim ycen As Double = (bb.Y1 + bb.Y2) / 2 + FL.Coff1 - FL.Radius
                                Dim yend As Double = ycen + 2 * FL.Radius
                                Dim zcen As Double = (bb.Z1 + bb.Z2) / 2 + FL.Coff2 - FL.Radius
                                Dim zend As Double = zcen + 2 * FL.Radius
                                Draw_BlockYZ(bb, FanPen, False, False)
                                DrawLineYZ(ycen, zcen, yend, zend, FanPen, False)
                                DrawLineYZ(ycen, zend, yend, zcen, FanPen, False)
                            End If
                        Next
                        Continue For
                    End If
                End If
            End If
        Next
        ' The pen and brush are created once per call and freed after all fans, so every helper
        ' call above shares the same GDI objects.
        FanPen.Dispose()
        FanBrush.Dispose()
    End Sub

#End Region

#Region "Draw Vents"

    ''' <summary>
    ''' Highlights one vent with a 2-pixel HighlightColor pen in all three views. The temp flag is
    ''' passed through to each drawing helper, and the views are repainted before the pen is freed.
    ''' </summary>
    Public Sub Draw_Vent(ByVal vnt As BCVent.Vent, Optional ByVal temp As Boolean = True)
        ' With User.DontDraw set, nothing is drawn or refreshed.
        If User.DontDraw Then Exit Sub

        Dim ventsolidPen As New Pen(CMod.HighlightColor)
        ventsolidPen.Width = 2
        ' A planar vent is outlined in all three planes from its own extents. A block-based vent
        ' outlines each included block through Draw_Block.
        If vnt.PlaneSW = 1 Then
            DrawRectXY(vnt.X1, vnt.Y1, vnt.X2, vnt.Y2, ventsolidPen, temp)
            DrawRectXZ(vnt.X1, vnt.Z1, vnt.X2, vnt.Z2, ventsolidPen, temp)
            DrawRectYZ(vnt.Y1, vnt.Z1, vnt.Y2, vnt.Z2, ventsolidPen, temp)
        Else
            For Each bb As Block In vnt.Blocks
                If bb.Solid.Include Then
                    Draw_Block(bb, ventsolidPen, False, temp)
                End If
            Next
        End If


        ' The repaint happens while the pen is still alive, and it covers all three views even
        ' though only one vent changed.
        RefreshGraphics()
        ventsolidPen.Dispose()


    End Sub

    ''' <summary>
    ''' Draws every visible, included vent as an outline plus a cross-hatched fill in VentColor.
    ''' Planes or blocks are chosen by PlaneSW, and views are filtered by draw2d, the same way
    ''' Draw_Fans does it.
    ''' </summary>
    Public Sub Draw_Vents(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        If CMod.BCVents Is Nothing Then Exit Sub
        If CMod.BCVents.Count = 0 Then Exit Sub
        Dim VentPen As New Pen(CMod.VentColor)
        Dim VentBrush As New Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, CMod.VentColor)
        Dim vent As BCVent.Vent
        For Each vent In CMod.BCVents.Values
            If Not vent.Hidden And vent.Include Then


                ' A planar vent is tested view by view with independent Ifs, so in All mode it
                ' fills in all three planes.
                If vent.PlaneSW = 1 Then
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawRectXY(vent.X1, vent.Y1, vent.X2, vent.Y2, VentPen, False)
                        FillRectXY(vent.X1, vent.Y1, vent.X2, vent.Y2, VentBrush, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawRectXZ(vent.X1, vent.Z1, vent.X2, vent.Z2, VentPen, False)
                        FillRectXZ(vent.X1, vent.Z1, vent.X2, vent.Z2, VentBrush, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        DrawRectYZ(vent.Y1, vent.Z1, vent.Y2, vent.Z2, VentPen, False)
                        FillRectYZ(vent.Y1, vent.Z1, vent.Y2, vent.Z2, VentBrush, False)
                    End If
                Else
                    ' For block vents in All mode, each included block is outlined once and filled
                    ' in all three planes. The Continue For after the loop then moves on to the
                    ' next vent.
                    If draw2d = Draw2DWindow.All Then
                        For Each bb As Block In vent.Blocks
                            If bb.Solid.Include Then


                                Draw_Block(bb, VentPen, False, False)


                                FillRectXY(bb.X1, bb.Y1, bb.X2, bb.Y2, VentBrush, False)
                                FillRectXZ(bb.X1, bb.Z1, bb.X2, bb.Z2, VentBrush, False)
                                FillRectYZ(bb.Y1, bb.Z1, bb.Y2, bb.Z2, VentBrush, False)
                            End If
                        Next
                        Continue For
                    End If
                    ' Each single-window branch outlines and fills only that plane's projection of
                    ' the block, then moves to the next vent.
                    If draw2d = Draw2DWindow.XY Then
                        For Each bb As Block In vent.Blocks
                            If bb.Solid.Include Then


                                Draw_BlockXY(bb, VentPen, False, False)
                                FillRectXY(bb.X1, bb.Y1, bb.X2, bb.Y2, VentBrush, False)


                            End If
                        Next
                        Continue For
                    End If
                    If draw2d = Draw2DWindow.XZ Then
                        For Each bb As Block In vent.Blocks
                            If bb.Solid.Include Then


                                Draw_BlockXZ(bb, VentPen, False, False)
                                FillRectXZ(bb.X1, bb.Z1, bb.X2, bb.Z2, VentBrush, False)


                            End If
                        Next
                        Continue For
                    End If
                    If draw2d = Draw2DWindow.YZ Then
                        For Each bb As Block In vent.Blocks
                            If bb.Solid.Include Then


                                Draw_BlockYZ(bb, VentPen, False, False)
                                FillRectYZ(bb.Y1, bb.Z1, bb.Y2, bb.Z2, VentBrush, False)


                            End If
                        Next
                        Continue For
                    End If
                End If
            End If
        Next
        VentPen.Dispose()
        VentBrush.Dispose()

    End Sub

#End Region

#Region "Draw FlowBar"


    ''' <summary>
    ''' Each flow-bar segment is treated as axis-aligned. Its direction chooses which coordinate
    ''' runs from ptStart to ptEnd, and the other two come from ptStart alone. The views are then
    ''' repainted.
    ''' </summary>
    Public Sub Draw_FlowBar(ByVal fb As BCFlowBar.EFlowBar, Optional ByVal temp As Boolean = True)
        If User.DontDraw Then Exit Sub

        Dim FBarSolidPen As New Pen(CMod.HighlightColor)
        FBarSolidPen.Width = 2
        For Each seg As BCFlowBar.EFlowBar.FBSegment In fb.lstFBSegments
            Dim pt1 As BCFlowBar.EFlowBar.FBPoint = seg.ptStart
            Dim pt2 As BCFlowBar.EFlowBar.FBPoint = seg.ptEnd

            Select Case seg.Direction
                Case BCFlowBar.EFlowBar.FBPlnDirEnum.Xneg, BCFlowBar.EFlowBar.FBPlnDirEnum.Xpos
                    ' Example: an X segment from (1, 2, 3) to (5, y, z) is drawn from X = 1 to X =
                    ' 5 at Y = 2, Z = 3, whatever the end point's Y and Z are.
                    DrawXSeg(pt1.X, pt2.X, pt1.Y, pt1.Z, FBarSolidPen, temp)

                Case BCFlowBar.EFlowBar.FBPlnDirEnum.Yneg, BCFlowBar.EFlowBar.FBPlnDirEnum.Ypos
                    DrawYSeg(pt1.Y, pt2.Y, pt1.X, pt1.Z, FBarSolidPen, temp)

                Case BCFlowBar.EFlowBar.FBPlnDirEnum.Zneg, BCFlowBar.EFlowBar.FBPlnDirEnum.Zpos
                    DrawZSeg(pt1.Z, pt2.Z, pt1.X, pt1.Y, FBarSolidPen, temp)

            End Select
        Next

        RefreshGraphics()
        FBarSolidPen.Dispose()

    End Sub


#End Region

#Region "Zooming and Translating"

    ''' <summary>
    ''' Divides x by the larger magnitude of x and y, so both results lie in -1..1. Example: (3, -4)
    ''' gives m = -4 and 3/4 = 0.75. Ties use x, and (0, 0) returns 0 instead of dividing by zero.
    ''' </summary>
    Private Function xVecN(ByVal x As Single, ByVal y As Single) As Single
        Dim m As Single = 0
        If Math.Abs(x) < Math.Abs(y) Then
            m = y
        Else
            m = x
        End If
        If m = 0 Then Return 0
        Return CSng(x / Math.Abs(m))
    End Function

    ''' <summary>
    ''' Companion to xVecN with the same divisor choice, returning y scaled by the larger magnitude.
    ''' For (3, -4) this gives -1.
    ''' </summary>
    Private Function yVecN(ByVal x As Single, ByVal y As Single) As Single
        Dim m As Single = 0
        If Math.Abs(x) < Math.Abs(y) Then
            m = y
        Else
            m = x
        End If
        If m = 0 Then Return 0
        Return CSng(y / Math.Abs(m))
    End Function


    ''' <summary>
    ''' Returns all three views to the unzoomed, unpanned state. It clears the loading flag, the
    ''' multi-function level and the zoom and translate flags, resets each view's zoom, then redraws
    ''' every window as a view change.
    ''' </summary>
    Public Sub FitView()
        LoadingSoDontDraw = False
        User.resetMultiFuncLevel()
        XYZoomFlg = False
        XZZoomFlg = False
        YZZoomFlg = False
        TransFlgXY = False
        TransFlgXZ = False
        TransFlgYZ = False
        ResetXYZoom()
        ResetXZZoom()
        ResetYZZoom()
        Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)


    End Sub

    ''' <summary>
    ''' x and y are the top-left pixel of a selected rectangle in the XY picture box, and
    ''' regionWidth/regionHeight are its pixel size. The routine sets ZoomXY and the XY offsets so
    ''' that rectangle fills the box, centred.
    ''' </summary>
    Public Sub XYZoom(ByVal x As Integer, ByVal y As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
        Dim pcWidth, pcHeight As Single
        Dim Width, Height, longAxis As Single
        Dim xStart, yStart As Single
        Dim xEnd, yEnd As Single
        Dim xModRatio, yModRatio As Single
        Dim xStartPt, yStartPt As Integer
        Dim xEndPt, yEndPt As Integer


        ' Leaves zoom and offsets untouched when there is no model to draw.
        If Not User.ModelsToBeDrawn Then Exit Sub

        Dim modXmin As Single = CSng(ModelsXmin)
        Dim modXmax As Single = CSng(ModelsXmax)
        Dim modYmin As Single = CSng(ModelsYmin)
        Dim modYmax As Single = CSng(ModelsYmax)


        XYZoomFlg = True

        'compute the size of the original model
        Height = modYmax - modYmin
        longAxis = CSng(Height * XYScale)
        Width = modXmax - modXmin
        longAxis = CSng(Width * XYScale)

        'compute the starting end ending corners of the region mapped into actual world coordinates
        xStart = CSng(getXYxMod(x))
        yStart = CSng(getXYyMod(y))
        xEnd = CSng(getXYxMod(regionWidth + x))
        yEnd = CSng(getXYyMod(regionHeight + y))


        'compute the height/width ratios of the region and window
        xModRatio = xEnd - xStart
        yModRatio = yStart - yEnd
        pcHeight = GlbFormDeclaration.frmDraw3d_xy.PicBox.Height
        pcWidth = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width

        ' Compares how much each axis could be magnified. Example: a box 800x600 and a region
        ' 200x100 give 600/100 = 6 > 800/200 = 4, so width limits the zoom and this branch scales
        ' from the region's model width.
        If pcHeight / regionHeight > pcWidth / regionWidth Then
            'the region is "wider" than the view; it makes sense to
            'locate the horizontal regions edge along the horizontal window
            'edge with the vertical centered and the other points
            'in accord with the selection

            'compute the new scale
            If Width > Height Then
                ' The new zoom is 0.8 times the longer model extent divided by the region's model
                ' span. Example: model width 10 and region width 2 give ZoomXY = 4.
                ZoomXY = CSng(0.8 * Width / xModRatio)
            Else
                ZoomXY = CSng(0.8 * Height / xModRatio)
            End If

            ' Offsets are zeroed so getXYx and getXYy return the unshifted positions under the new
            ' zoom, from which the centring offset is measured.
            xyXoffset = 0
            xyYoffset = 0

            'compute the new start and end points
            xStartPt = CInt(getXYx(xStart))
            xEndPt = CInt(getXYx(xEnd))
            yStartPt = CInt(getXYy(yStart))
            yEndPt = CInt(getXYy(yEnd))

            'compute the translation
            xyXoffset = CSng((pcWidth - (xEndPt - xStartPt)) / 2 - xStartPt)
            xyYoffset = CSng((pcHeight - (yEndPt - yStartPt)) / 2 - yStartPt)
            Exit Sub
        End If

        'the oposite is the probable case
        'compute the new scale
        If Width > Height Then
            ' Height-limited case: the zoom is taken from the region's model height, and the same
            ' zero-then-centre steps follow.
            ZoomXY = CSng(0.8 * Width / yModRatio)
        Else
            ZoomXY = CSng(0.8 * Height / yModRatio)
        End If
        xyXoffset = 0
        xyYoffset = 0

        'compute the new start and end points
        xStartPt = CInt(getXYx(xStart))
        xEndPt = CInt(getXYx(xEnd))
        yStartPt = CInt(getXYy(yStart))
        yEndPt = CInt(getXYy(yEnd))

        'compute the translation
        xyXoffset = CSng((pcWidth - (xEndPt - xStartPt)) / 2 - xStartPt)
        xyYoffset = CSng((pcHeight - (yEndPt - yStartPt)) / 2 - yStartPt)
    End Sub
    ''' <summary>
    ''' Same procedure as XYZoom for the XZ box, with z as the vertical pixel axis and the results
    ''' stored in ZoomXZ, xzXoffset and xzZoffset.
    ''' </summary>
    Public Sub XZZoom(ByVal x As Integer, ByVal z As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
        Dim pcWidth, pcHeight As Single
        Dim Width, Height, longAxis As Single
        Dim xStart, zStart As Single
        Dim xEnd, zEnd As Single
        Dim xModRatio, zModRatio As Single
        Dim xStartPt, zStartPt As Integer
        Dim xEndPt, zEndPt As Integer



        If Not User.ModelsToBeDrawn Then Exit Sub

        Dim modXmin As Single = CSng(ModelsXmin)
        Dim modXmax As Single = CSng(ModelsXmax)
        Dim modZmin As Single = CSng(ModelsZmin)
        Dim modZmax As Single = CSng(ModelsZmax)


        XZZoomFlg = True
        'compute the size of the original model
        Height = modZmax - modZmin
        longAxis = CSng(Height * XZScale)
        Width = modXmax - modXmin
        longAxis = CSng(Width * XZScale)

        'compute the starting end ending corners of the region mapped into actual world coordinates
        xStart = CSng(getXZxMod(x))
        zStart = CSng(getXZzMod(z))
        xEnd = CSng(getXZxMod(regionWidth + x))
        zEnd = CSng(getXZzMod(regionHeight + z))


        'compute the height/width ratios of the region and window
        xModRatio = xEnd - xStart
        zModRatio = zStart - zEnd
        pcHeight = GlbFormDeclaration.frmDraw3d_xz.PicBox.Height
        pcWidth = GlbFormDeclaration.frmDraw3d_xz.PicBox.Width

        ' Width-limited case for XZ; the scale comes from the region's X span in model units.
        If pcHeight / regionHeight > pcWidth / regionWidth Then

            If Width > Height Then
                ZoomXZ = CSng(0.8 * Width / xModRatio)
            Else
                ZoomXZ = CSng(0.8 * Height / xModRatio)
            End If
            xzXoffset = 0
            xzZoffset = 0

            xStartPt = CInt(getXZx(xStart))
            xEndPt = CInt(getXZx(xEnd))
            zStartPt = CInt(getXZz(zStart))
            zEndPt = CInt(getXZz(zEnd))

            xzXoffset = CSng((pcWidth - (xEndPt - xStartPt)) / 2 - xStartPt)
            xzZoffset = CSng((pcHeight - (zEndPt - zStartPt)) / 2 - zStartPt)
            Exit Sub
        End If

        'the oposite is the probable case
        'compute the new scale
        If Width > Height Then
            ZoomXZ = CSng(0.8 * Width / zModRatio)
        Else
            ZoomXZ = CSng(0.8 * Height / zModRatio)
        End If
        xzXoffset = 0
        xzZoffset = 0

        'compute the new start and end points
        xStartPt = CInt(getXZx(xStart))
        xEndPt = CInt(getXZx(xEnd))
        zStartPt = CInt(getXZz(zStart))
        zEndPt = CInt(getXZz(zEnd))

        'compute the translation
        xzXoffset = CSng((pcWidth - (xEndPt - xStartPt)) / 2 - xStartPt)
        xzZoffset = CSng((pcHeight - (zEndPt - zStartPt)) / 2 - zStartPt)
    End Sub

    ''' <summary>
    ''' Same procedure as XYZoom for the YZ box. Model Y runs horizontally and Z vertically, and the
    ''' results go into ZoomYZ, yzYoffset and yzZoffset.
    ''' </summary>
    Public Sub YZZoom(ByVal y As Integer, ByVal z As Integer, ByVal regionWidth As Integer, ByVal regionHeight As Integer)
        Dim pcWidth, pcHeight As Single
        Dim Width, Height, longAxis As Single
        Dim yStart, zStart As Single
        Dim yEnd, zEnd As Single
        Dim yModRatio, zModRatio As Single
        Dim yStartPt, zStartPt As Integer
        Dim yEndPt, zEndPt As Integer


        If Not User.ModelsToBeDrawn Then Exit Sub

        Dim modYmin As Single = CSng(ModelsYmin)
        Dim modYmax As Single = CSng(ModelsYmax)
        Dim modZmin As Single = CSng(ModelsZmin)
        Dim modZmax As Single = CSng(ModelsZmax)


        YZZoomFlg = True
        Height = modZmax - modZmin
        longAxis = CSng(Height * YZScale)
        Width = modYmax - modYmin
        longAxis = CSng(Width * YZScale)

        yStart = CSng(getYZyMod(y))
        zStart = CSng(getYZzMod(z))
        yEnd = CSng(getYZyMod(regionWidth + y))
        zEnd = CSng(getYZzMod(regionHeight + z))


        yModRatio = yEnd - yStart
        zModRatio = zStart - zEnd
        pcHeight = GlbFormDeclaration.frmDraw3d_yz.PicBox.Height
        pcWidth = GlbFormDeclaration.frmDraw3d_yz.PicBox.Width

        ' Width-limited case for YZ; the scale comes from the region's Y span.
        If pcHeight / regionHeight > pcWidth / regionWidth Then

            If Width > Height Then
                ZoomYZ = CSng(0.8 * Width / yModRatio)
            Else
                ZoomYZ = CSng(0.8 * Height / yModRatio)
            End If
            yzYoffset = 0
            yzZoffset = 0

            yStartPt = CInt(getYZy(yStart))
            yEndPt = CInt(getYZy(yEnd))
            zStartPt = CInt(getYZz(zStart))
            zEndPt = CInt(getYZz(zEnd))

            yzYoffset = CSng((pcWidth - (yEndPt - yStartPt)) / 2 - yStartPt)
            yzZoffset = CSng((pcHeight - (zEndPt - zStartPt)) / 2 - zStartPt)
            Exit Sub
        End If

        'the oposite is the probable case
        'compute the new scale
        If Width > Height Then
            ZoomYZ = CSng(0.8 * Width / zModRatio)
        Else
            ZoomYZ = CSng(0.8 * Height / zModRatio)
        End If
        yzYoffset = 0
        yzZoffset = 0

        'compute the new start and end points
        yStartPt = CInt(getYZy(yStart))
        yEndPt = CInt(getYZy(yEnd))
        zStartPt = CInt(getYZz(zStart))
        zEndPt = CInt(getYZz(zEnd))

        yzYoffset = CSng((pcWidth - (yEndPt - yStartPt)) / 2 - yStartPt)
        yzZoffset = CSng((pcHeight - (zEndPt - zStartPt)) / 2 - zStartPt)
    End Sub
    ''' <summary>
    ''' Pans the XY view by the pixel drag from (x1, y1) to (x2, y2). Example: dragging from (100,
    ''' 50) to (130, 40) moves the offsets by +30 and -10. Zoom is untouched.
    ''' </summary>
    Public Sub XYTranslate(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        xyXoffset = xyXoffset + (x2 - x1)
        xyYoffset = xyYoffset + (y2 - y1)
    End Sub

    ''' <summary>
    ''' Pans the XZ view by adding the drag delta to its offsets.
    ''' </summary>
    Public Sub XZTranslate(ByVal x1 As Integer, ByVal z1 As Integer, ByVal x2 As Integer, ByVal z2 As Integer)
        xzXoffset = xzXoffset + (x2 - x1)
        xzZoffset = xzZoffset + (z2 - z1)
    End Sub

    ''' <summary>
    ''' Pans the YZ view by adding the drag delta to its offsets.
    ''' </summary>
    Public Sub YZTranslate(ByVal y1 As Integer, ByVal z1 As Integer, ByVal y2 As Integer, ByVal z2 As Integer)
        yzYoffset = yzYoffset + (y2 - y1)
        yzZoffset = yzZoffset + (z2 - z1)
    End Sub


#End Region

#Region "Refresh graphics"

    ''' <summary>
    ''' Control.Refresh invalidates and repaints each of the three view forms at once, in the order
    ''' XY, XZ, YZ.
    ''' </summary>
    Public Sub RefreshGraphics()
        GlbFormDeclaration.frmDraw3d_xy.Refresh()
        GlbFormDeclaration.frmDraw3d_xz.Refresh()
        GlbFormDeclaration.frmDraw3d_yz.Refresh()
    End Sub

#End Region


#Region "Get Model To View or View to Model"

    ''' <summary>
    ''' Model X to XY pixel: distance from the model minimum, times XYScale and ZoomXY, plus the pan
    ''' offset. Example: scale 20, zoom 1, xmin 0, offset 10 maps x = 5 to 110.
    ''' </summary>
    Public Function getXYx(ByVal x As Double) As Single
        Dim xMin As Single = CSng(ModelsXmin)
        Return CSng(XYScale * ZoomXY * (x - xMin) + xyXoffset)
    End Function

    ''' <summary>
    ''' Model Y to XY pixel, measured down from yMax so larger Y appears higher. Example: yMin 0,
    ''' yMax 10, scale 20, zoom 1, offset 0 maps y = 10 to 0 and y = 0 to 200.
    ''' </summary>
    Public Function getXYy(ByVal y As Double) As Single
        Dim yMax As Single = CSng(ModelsYmax)
        Dim yMin As Single = CSng(ModelsYmin)
        Return CSng(XYScale * ZoomXY * (yMax - yMin - (y - yMin)) + xyYoffset)
    End Function

    ''' <summary>
    ''' XZ horizontal mapping, the same form as getXYx but with XZScale, ZoomXZ and xzXoffset.
    ''' </summary>
    Public Function getXZx(ByVal x As Double) As Single
        Dim xMin As Single = CSng(ModelsXmin)
        Return CSng(XZScale * ZoomXZ * (x - xMin) + xzXoffset)
    End Function

    ''' <summary>
    ''' XZ vertical mapping, flipped about zMax like getXYy, so zMax lands on xzZoffset.
    ''' </summary>
    Public Function getXZz(ByVal z As Double) As Single
        Dim zMax As Single = CSng(ModelsZmax)
        Dim zMin As Single = CSng(ModelsZmin)
        Return CSng(XZScale * ZoomXZ * (zMax - zMin - (z - zMin)) + xzZoffset)
    End Function

    ''' <summary>
    ''' YZ horizontal mapping for model Y, using YZScale, ZoomYZ and yzYoffset.
    ''' </summary>
    Public Function getYZy(ByVal y As Double) As Single
        Dim yMin As Single = CSng(ModelsYmin)
        Return CSng(YZScale * ZoomYZ * (y - yMin) + yzYoffset)
    End Function

    ''' <summary>
    ''' YZ vertical mapping, flipped about zMax, using yzZoffset.
    ''' </summary>
    Public Function getYZz(ByVal z As Double) As Single
        Dim zMax As Single = CSng(ModelsZmax)
        Dim zMin As Single = CSng(ModelsZmin)
        Return CSng(YZScale * ZoomYZ * (zMax - zMin - (z - zMin)) + yzZoffset)
    End Function

    ''' <summary>
    ''' Inverse of getXYx: removes the offset, divides by XYScale*ZoomXY and adds xMin back. With
    ''' the numbers in getXYx, pixel 110 returns 5.
    ''' </summary>
    Public Function getXYxMod(ByVal x As Double) As Double
        Dim xMin As Single = CSng(ModelsXmin)

        Return CDbl((x - xyXoffset) / (XYScale * ZoomXY) + xMin)
    End Function

    ''' <summary>
    ''' Inverse of getXYy: yMax minus the unshifted pixel distance divided by the scale. Example:
    ''' with yMin 0, yMax 10, scale 20, zoom 1, offset 0, pixel 50 returns 7.5.
    ''' </summary>
    Public Function getXYyMod(ByVal y As Double) As Double
        Dim yMax As Single = CSng(ModelsYmax)
        Dim yMin As Single = CSng(ModelsYmin)
        Return CDbl(yMax - yMin - (y - xyYoffset) / (XYScale * ZoomXY) + yMin)
    End Function

    ''' <summary>
    ''' Inverse of getXZx, used by XZZoom to turn selection pixels into model X.
    ''' </summary>
    Public Function getXZxMod(ByVal x As Double) As Double
        Dim xMin As Single = CSng(ModelsXmin)
        Return CDbl((x - xzXoffset) / (XZScale * ZoomXZ) + xMin)
    End Function

    ''' <summary>
    ''' Inverse of getXZz: zMax minus the scaled pixel distance below the offset, matching the flip
    ''' in getXZz.
    ''' </summary>
    Public Function getXZzMod(ByVal z As Double) As Double
        Dim zMax As Single = CSng(ModelsZmax)
        Dim zMin As Single = CSng(ModelsZmin)
        Return CDbl(zMax - zMin - (z - xzZoffset) / (XZScale * ZoomXZ) + zMin)
    End Function


#End Region

End Module
