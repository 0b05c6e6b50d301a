' Draws every visible and included voltage boundary condition held in EMod.BCVoltages, either in
' the 3D view or in one 2D projection (XY, XZ or YZ) chosen by the draw2d argument. A voltage with
' PlaneSW equal to 1 is drawn directly from its own corner coordinates X1..Z2. Any other PlaneSW
' value draws the points, surfaces or blocks that the voltage expands into. One pen and one brush
' in EMod.VoltageColor are created per call and shared by every helper call. They are disposed in
' the Finally block, whether drawing completes or an exception is raised.
Option Strict On
Option Explicit On
Imports System.Math

Partial Module GlbDrawE

#Region "Showing and drawing Boundary Conditions"

    ''' <summary>
    ''' Renders all voltages for one view request. With the default All, points go to the 3D point
    ''' drawer, and regions are drawn in every 2D projection where they apply. With XY, XZ or YZ,
    ''' only that projection is drawn. A voltage whose GeomType matches none of the three cases is
    ''' skipped silently, because the Select has no Case Else.
    ''' </summary>
    Public Sub Draw_Volts(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        ' The pen and brush are created before the Try, so the Finally block only runs once both
        ' exist. They are shared by every voltage drawn in this call.
        Dim thePen As New System.Drawing.Pen(EMod.VoltageColor)
        thePen.Width = 1
        Dim theBrush As New System.Drawing.SolidBrush(EMod.VoltageColor)
        Try

        'if there are points in the list
        If EMod.BCVoltages.Count <> 0 Then

            'look through each point
            For Each AVolt As BCVoltage.Voltage In EMod.BCVoltages.Values
                'if point is not set hidden
                If Not AVolt.Hidden And AVolt.Include Then

                    ' PlaneSW selects between two ways of drawing. The value 1 uses the voltage's
                    ' stored X1..Z2 extent. Any other value asks the voltage for its expanded
                    ' geometry through getAllPoints, getAllSurfaces or getAllBlocks.
                    If AVolt.PlaneSW = 1 Then
                        'get its type
                        Select Case AVolt.GeomType
                            ' A single point is drawn in exactly one place. In the 2D cases the
                            ' coordinate along the viewing axis is dropped: XY ignores Z1, XZ
                            ' ignores Y1 and YZ ignores X1. The 10 passed to DrawPSet is the same
                            ' size used for every 2D point in this method.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                If draw2d = Draw2DWindow.All Then
                                    Draw_PtBC(AVolt.X1, AVolt.Y1, AVolt.Z1, theBrush, False)
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    DrawPSetXY(AVolt.X1, AVolt.Y1, theBrush, 10, False)
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    DrawPSetXZ(AVolt.X1, AVolt.Z1, theBrush, 10, False)
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    DrawPSetYZ(AVolt.Y1, AVolt.Z1, theBrush, 10, False)
                                End If
                            ' A 2D region is a plane whose normal is given by Direction. It is
                            ' drawn only as a line, and only in the two projections that contain
                            ' its normal axis. An X-facing plane therefore appears in XY and XZ,
                            ' and nothing is drawn for it in YZ.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                Select Case AVolt.Direction
                                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                        'draw the plane
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                            DrawLineXY(AVolt.X1, AVolt.Y1, AVolt.X2, AVolt.Y2, thePen, False)
                                            ' The label sits at the plane's X1 and halfway along
                                            ' the other axis. For example, Y1=0 and Y2=4 place the
                                            ' name at y=2. Positions are narrowed from Double to
                                            ' Single with CSng for the text calls.
                                            DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng(AVolt.X1), CSng((AVolt.Y1 + AVolt.Y2) / 2), theBrush, False, False)
                                        End If
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                            DrawLineXZ(AVolt.X1, AVolt.Z1, AVolt.X2, AVolt.Z2, thePen, False)
                                            DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng(AVolt.X1), CSng((AVolt.Z1 + AVolt.Z2) / 2), theBrush, False, False)
                                        End If
                                    ' A Y-facing plane is drawn in XY and YZ only. Its label is
                                    ' centred along X or Z and placed at the plane's Y1.
                                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                            DrawLineXY(AVolt.X1, AVolt.Y1, AVolt.X2, AVolt.Y2, thePen, False)
                                            DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng((AVolt.X1 + AVolt.X2) / 2), CSng(AVolt.Y1), theBrush, False, False)
                                        End If
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                            DrawLineYZ(AVolt.Y1, AVolt.Z1, AVolt.Y2, AVolt.Z2, thePen, False)
                                            DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng(AVolt.Y1), CSng((AVolt.Z1 + AVolt.Z2) / 2), theBrush, False, False)
                                        End If
                                    ' A Z-facing plane is drawn in XZ and YZ only. Its label is
                                    ' centred along X or Y and placed at the plane's Z1.
                                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                            DrawLineXZ(AVolt.X1, AVolt.Z1, AVolt.X2, AVolt.Z2, thePen, False)
                                            DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng((AVolt.X1 + AVolt.X2) / 2), CSng(AVolt.Z1), theBrush, False, False)
                                        End If
                                        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                            DrawLineYZ(AVolt.Y1, AVolt.Z1, AVolt.Y2, AVolt.Z2, thePen, False)
                                            DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng((AVolt.Y1 + AVolt.Y2) / 2), CSng(AVolt.Z1), theBrush, False, False)
                                        End If
                                    ' Any other direction value throws. The exception leaves the
                                    ' loop, so the remaining voltages are not drawn. The Finally
                                    ' block still disposes the pen and brush before the exception
                                    ' reaches the caller.
                                    Case Else 'They've added a new axis and failed to plan temperature
                                        Throw New Exception("Invalid Axis of Temperature")
                                End Select
                            ' A 3D region is drawn as a rectangle in each requested projection,
                            ' with its name at the rectangle's centre. For example, X1=0, X2=10,
                            ' Y1=2 and Y2=6 put the XY label at (5, 4).
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                                With AVolt
                                    'draw the plane
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawRectXY(.X1, .Y1, .X2, .Y2, thePen, False)
                                        DrawStrXY(.Name, frmDraw3d_xy.Font, CSng((.X1 + .X2) / 2), CSng((.Y1 + .Y2) / 2), theBrush, False, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawRectXZ(.X1, .Z1, .X2, .Z2, thePen, False)
                                        DrawStrXZ(.Name, frmDraw3d_xz.Font, CSng((.X1 + .X2) / 2), CSng((.Z1 + .Z2) / 2), theBrush, False, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawRectYZ(.Y1, .Z1, .Y2, .Z2, thePen, False)
                                        DrawStrYZ(.Name, frmDraw3d_yz.Font, CSng((.Y1 + .Y2) / 2), CSng((.Z1 + .Z2) / 2), theBrush, False, False)
                                    End If
                                End With
                        End Select

                    Else
                        'get its type
                        Select Case AVolt.GeomType
                            ' In expanded mode a point voltage can yield several points, and each
                            ' one is drawn with the same per-view rules as the single-point case
                            ' above.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                                'draw only the end points
                                Dim allPoints As List(Of GlbGeom.Point_XYZ) = AVolt.getAllPoints(False)
                                ' The view test is made once per voltage, and the loop sits inside
                                ' each branch. Only one projection's point routine runs for the
                                ' whole list.
                                If draw2d = Draw2DWindow.All Then
                                    For Each pntLV As GlbGeom.Point_XYZ In allPoints
                                        Draw_PtBC(pntLV.X, pntLV.Y, pntLV.Z, theBrush, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    For Each pntLV As GlbGeom.Point_XYZ In allPoints
                                        DrawPSetXY(pntLV.X, pntLV.Y, theBrush, 10, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    For Each pntLV As GlbGeom.Point_XYZ In allPoints
                                        DrawPSetXZ(pntLV.X, pntLV.Z, theBrush, 10, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    For Each pntLV As GlbGeom.Point_XYZ In allPoints
                                        DrawPSetYZ(pntLV.Y, pntLV.Z, theBrush, 10, False)
                                    Next
                                End If

                            ' Each surface from getAllSurfaces is drawn separately. Its name label
                            ' is placed on the face of the surface's Block that its global
                            ' direction selects.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                                'draw the surface
                                Dim allSurfaces As List(Of GlbSurface.Surface) = AVolt.getAllSurfaces()
                                For Each aSurf As GlbSurface.Surface In allSurfaces
                                    ' The direction picks which side of the Block the label sits
                                    ' on. X1 uses Block.X1 and X2 uses Block.X2, and Y and Z work
                                    ' the same way. The other coordinate is the midpoint of the
                                    ' Block along the remaining in-view axis.
                                    Dim aDir As GlbGeom.SurfDirEnum = aSurf.GetGlobalDirection
                                    ' In the All view the surface is drawn once by Draw_Surface
                                    ' and then labelled in the two projections that contain its
                                    ' normal axis. An X face gets labels in XY and XZ, for
                                    ' example.
                                    If draw2d = Draw2DWindow.All Then
                                        'make the tip of the surface is highlighted
                                        Draw_Surface(aSurf, thePen, False)
                                        Select Case aDir
                                            ' Worked example: an X2 surface on a block spanning X
                                            ' 3..5, Y 0..8 and Z 1..3 gets its label at (5, 4) in
                                            ' XY and at (5, 2) in XZ.
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim x1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.X1 Then
                                                    x1 = aSurf.Block.X1
                                                Else
                                                    x1 = aSurf.Block.X2
                                                End If
                                                DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng(x1), CSng((aSurf.Block.Y1 + aSurf.Block.Y2) / 2), theBrush, False, False)
                                                DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng(x1), CSng((aSurf.Block.Z1 + aSurf.Block.Z2) / 2), theBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim y1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Y1 Then
                                                    y1 = aSurf.Block.Y1
                                                Else
                                                    y1 = aSurf.Block.Y2
                                                End If
                                                DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng((aSurf.Block.X1 + aSurf.Block.X2) / 2), CSng(y1), theBrush, False, False)
                                                DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng(y1), CSng((aSurf.Block.Z1 + aSurf.Block.Z2) / 2), theBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim z1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Z1 Then
                                                    z1 = aSurf.Block.Z1
                                                Else
                                                    z1 = aSurf.Block.Z2
                                                End If
                                                DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng((aSurf.Block.X1 + aSurf.Block.X2) / 2), CSng(z1), theBrush, False, False)
                                                DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng((aSurf.Block.Y1 + aSurf.Block.Y2) / 2), CSng(z1), theBrush, False, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.XY Then
                                        ' In the XY projection only X- and Y-facing surfaces
                                        ' receive a label. A Z-facing surface is still drawn by
                                        ' Draw_SurfaceXY but has no matching Case, so it stays
                                        ' unlabelled.
                                        Draw_SurfaceXY(aSurf, thePen, False)
                                        Select Case aDir
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim x1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.X1 Then
                                                    x1 = aSurf.Block.X1
                                                Else
                                                    x1 = aSurf.Block.X2
                                                End If
                                                DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng(x1), CSng((aSurf.Block.Y1 + aSurf.Block.Y2) / 2), theBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim y1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Y1 Then
                                                    y1 = aSurf.Block.Y1
                                                Else
                                                    y1 = aSurf.Block.Y2
                                                End If
                                                DrawStrXY(AVolt.Name, frmDraw3d_xy.Font, CSng((aSurf.Block.X1 + aSurf.Block.X2) / 2), CSng(y1), theBrush, False, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.XZ Then
                                        ' In the XZ projection only X- and Z-facing surfaces are
                                        ' labelled. Y-facing surfaces are drawn without a name.
                                        Draw_SurfaceXZ(aSurf, thePen, False)
                                        Select Case aDir
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim x1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.X1 Then
                                                    x1 = aSurf.Block.X1
                                                Else
                                                    x1 = aSurf.Block.X2
                                                End If
                                                DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng(x1), CSng((aSurf.Block.Z1 + aSurf.Block.Z2) / 2), theBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim z1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Z1 Then
                                                    z1 = aSurf.Block.Z1
                                                Else
                                                    z1 = aSurf.Block.Z2
                                                End If
                                                DrawStrXZ(AVolt.Name, frmDraw3d_xz.Font, CSng((aSurf.Block.X1 + aSurf.Block.X2) / 2), CSng(z1), theBrush, False, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.YZ Then
                                        ' In the YZ projection only Y- and Z-facing surfaces are
                                        ' labelled. X-facing surfaces are drawn without a name.
                                        Draw_SurfaceYZ(aSurf, thePen, False)
                                        Select Case aDir
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim y1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Y1 Then
                                                    y1 = aSurf.Block.Y1
                                                Else
                                                    y1 = aSurf.Block.Y2
                                                End If
                                                DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng(y1), CSng((aSurf.Block.Z1 + aSurf.Block.Z2) / 2), theBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim z1 As Double
                                                If aDir = GlbGeom.SurfDirEnum.Z1 Then
                                                    z1 = aSurf.Block.Z1
                                                Else
                                                    z1 = aSurf.Block.Z2
                                                End If
                                                ' For a Z face in YZ, the label is centred along Y
                                                ' and placed on the Z side that the direction
                                                ' selected. For example, Z2 on a block with Y 0..6
                                                ' and Z 1..3 places it at (3, 3).
                                                DrawStrYZ(AVolt.Name, frmDraw3d_yz.Font, CSng((aSurf.Block.Y1 + aSurf.Block.Y2) / 2), CSng(z1), theBrush, False, False)
                                        End Select
                                    End If
                                Next

                            ' In expanded mode a 3D region is drawn block by block, and the blocks
                            ' inside the region are drawn as well. Unlike the PlaneSW=1 branch, no
                            ' name label is drawn for these blocks.
                            Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                                'draw all of the blocks including the ones that are inside
                                Dim allBlocks As List(Of GlbBlk.Block) = AVolt.getAllBlocks()
                                ' As in the point case, the view is tested once. Each branch then
                                ' draws the whole block list through that projection's block
                                ' routine, passing the shared pen.
                                If draw2d = Draw2DWindow.All Then
                                    For Each aBlock As GlbBlk.Block In allBlocks
                                        Draw_Block(aBlock, thePen, False, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    For Each aBlock As GlbBlk.Block In allBlocks
                                        Draw_BlockXY(aBlock, thePen, False, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    For Each aBlock As GlbBlk.Block In allBlocks
                                        Draw_BlockXZ(aBlock, thePen, False, False)
                                    Next
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    For Each aBlock As GlbBlk.Block In allBlocks
                                        Draw_BlockYZ(aBlock, thePen, False, False)
                                    Next
                                End If
                        End Select
                    End If
                End If
            Next
        End If
        Finally
            ' The Finally block releases the pen and brush created for this call, both after
            ' normal completion and after the direction exception above.
            thePen.Dispose()
            theBrush.Dispose()
        End Try
    End Sub


#End Region

End Module
