' Draws every visible, included voltage boundary condition in CMod.BCVoltages in the voltage
' colour, either into all views or into one chosen 2D projection. Draw_Volts walks the collection
' once and shares a single pen and brush across every shape. Its first branch is on PlaneSW: a
' value of 1 draws the condition straight from its stored corner coordinates X1..Z2. Any other
' value expands the condition into its points, surfaces or blocks and draws each one. Within each
' path, GeomType picks markers, lines or rectangles, and draw2d picks which projections get
' output. Labels use the Font of the matching 2D form.
Partial Module GlbDraw
#Region "Drawing Voltages"
    ''' <summary>
    ''' With the default All, every projection is drawn in one call, and point conditions use
    ''' Draw_PtBC instead of the per-plane DrawPSet calls. Passing XY, XZ or YZ limits output to
    ''' that single view.
    ''' </summary>
    Public Sub Draw_Volts(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim V As BCVoltage.Voltage
        ' The Using block disposes the pen and brush on every way out: normal completion, the
        ' early Exit Sub for an empty collection, and the exception thrown for an unknown plane
        ' direction.
        Using pen As New System.Drawing.Pen(CMod.VoltageColor), brush As New SolidBrush(CMod.VoltageColor)
        pen.Width = 1
        ' With no voltages there is nothing to draw, so the method returns before the loop.
        If CMod.BCVoltages.Count = 0 Then Exit Sub
        For Each V In CMod.BCVoltages.Values
            ' A condition is drawn only when it is both not hidden and included. Any condition
            ' failing either test is skipped entirely, with no marker and no label.
            If V.Hidden = False And V.Include = True Then
                ' PlaneSW equal to 1 selects drawing from the condition's own X1..Z2 coordinates.
                ' Every other value falls through to the Else branch, which asks the condition for
                ' its expanded geometry instead.
                If V.PlaneSW = 1 Then
                    Select Case V.GeomType
                        ' A point condition is marked at X1, Y1, Z1 only; X2, Y2 and Z2 are not
                        ' used here.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point 'BC is a point
                            If draw2d = Draw2DWindow.All Then
                                Draw_PtBC(V.X1, V.Y1, V.Z1, brush, False)
                            ElseIf draw2d = Draw2DWindow.XY Then
                                DrawPSetXY(V.X1, V.Y1, brush, 10, False)
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                DrawPSetXZ(V.X1, V.Z1, brush, 10, False)
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                DrawPSetYZ(V.Y1, V.Z1, brush, 10, False)
                            End If
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D 'BC is a plane
                            ' Direction decides which two projections receive a line and label.
                            ' The projection named by the Direction axis gets nothing; for
                            ' example, an Xneg or Xpos plane is drawn only in XY and XZ, never in
                            ' YZ.
                            Select Case V.Direction
                                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(V.X1, V.Y1, V.X2, V.Y2, pen, False)
                                        ' The label sits at X1 and halfway along the Y span. For
                                        ' example, Y1 = 0 and Y2 = 4 place it at (X1, 2).
                                        DrawStrXY(V.Name, frmDraw3d_xy.Font, V.X1, (V.Y1 + V.Y2) / 2, brush, False, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(V.X1, V.Z1, V.X2, V.Z2, pen, False)
                                        DrawStrXZ(V.Name, frmDraw3d_xz.Font, V.X1, (V.Z1 + V.Z2) / 2, brush, False, False)
                                    End If
                                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                        DrawLineXY(V.X1, V.Y1, V.X2, V.Y2, pen, False)
                                        ' For Y-facing planes the roles swap: X is averaged and Y1
                                        ' is held. For example, X1 = 2 and X2 = 6 place the label
                                        ' at (4, Y1).
                                        DrawStrXY(V.Name, frmDraw3d_xy.Font, (V.X1 + V.X2) / 2, V.Y1, brush, False, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(V.Y1, V.Z1, V.Y2, V.Z2, pen, False)
                                        DrawStrYZ(V.Name, frmDraw3d_yz.Font, V.Y1, (V.Z1 + V.Z2) / 2, brush, False, False)
                                    End If
                                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                        DrawLineXZ(V.X1, V.Z1, V.X2, V.Z2, pen, False)
                                        DrawStrXZ(V.Name, frmDraw3d_xz.Font, (V.X1 + V.X2) / 2, V.Z1, brush, False, False)
                                    End If
                                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                        DrawLineYZ(V.Y1, V.Z1, V.Y2, V.Z2, pen, False)
                                        DrawStrYZ(V.Name, frmDraw3d_yz.Font, (V.Y1 + V.Y2) / 2, V.Z1, brush, False, False)
                                    End If
                                ' Any unrecognised Direction throws and ends the whole drawing
                                ' pass, so voltages later in the collection are not drawn.
                                Case Else
                                    Throw New Exception("Invalid Axis of Temperature")
                            End Select
                        ' A 3D region is drawn as a rectangle in every selected projection, with
                        ' its name at the rectangle's centre. For example, X1 = 0, X2 = 2, Y1 = 1
                        ' and Y2 = 5 put the XY label at (1, 3). A GeomType matching none of the
                        ' three cases draws nothing, since this Select has no Case Else.
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            With V
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                    DrawRectXY(.X1, .Y1, .X2, .Y2, pen, False)
                                    DrawStrXY(.Name, frmDraw3d_xy.Font, (.X1 + .X2) / 2, (.Y1 + .Y2) / 2, brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                    DrawRectXZ(.X1, .Z1, .X2, .Z2, pen, False)
                                    DrawStrXZ(.Name, frmDraw3d_xz.Font, (.X1 + .X2) / 2, (.Z1 + .Z2) / 2, brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                    DrawRectYZ(.Y1, .Z1, .Y2, .Z2, pen, False)
                                    DrawStrYZ(.Name, frmDraw3d_yz.Font, (.Y1 + .Y2) / 2, (.Z1 + .Z2) / 2, brush, False, False)
                                End If
                            End With
                    End Select
                Else 'Planes of BC wasn't selected to be drawn, therefore draw all
                    ' In this branch the condition's geometry comes from the getAll* calls rather
                    ' than from X1..Z2. Each returned element is drawn separately, so one
                    ' condition can yield many shapes.
                    Select Case V.GeomType
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point 'BC is a point
                            ' Each expanded point is drawn with the same calls as the single-point
                            ' case above, chosen by draw2d.
                            Dim Points As List(Of Point_XYZ) = V.getAllPoints
                            If draw2d = Draw2DWindow.All Then
                                For Each P As Point_XYZ In Points
                                    Draw_PtBC(P.X, P.Y, P.Z, brush, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each P As Point_XYZ In Points
                                    DrawPSetXY(P.X, P.Y, brush, 10, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each P As Point_XYZ In Points
                                    DrawPSetXZ(P.X, P.Z, brush, 10, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each P As Point_XYZ In Points
                                    DrawPSetYZ(P.Y, P.Z, brush, 10, False)
                                Next
                            End If
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D 'BC is a plane
                            ' Each surface is drawn and then labelled on its owning block's face.
                            ' A direction ending in 1 takes the block's lower-named coordinate,
                            ' and one ending in 2 takes the higher-named one. For example, Y2 on a
                            ' block with Y1 = 0, Y2 = 3, X1 = 1 and X2 = 5 puts the XY label at
                            ' (3, 3).
                            Dim Surfaces As List(Of Surface) = V.getAllSurfaces
                            For Each S As Surface In Surfaces
                                ' When drawing all views, the face is labelled in the two
                                ' projections that contain its fixed axis, mirroring the Direction
                                ' cases in the PlaneSW = 1 branch.
                                If draw2d = Draw2DWindow.All Then
                                    Draw_Surface(S, pen, False)
                                    Select Case S.Direction
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim surfX As Double
                                            If S.Direction = SurfDirEnum.X1 Then surfX = S.Block.X1 Else surfX = S.Block.X2
                                            DrawStrXY(V.Name, frmDraw3d_xy.Font, surfX, (S.Block.Y1 + S.Block.Y2) / 2, brush, False, False)
                                            DrawStrXZ(V.Name, frmDraw3d_xz.Font, surfX, (S.Block.Z1 + S.Block.Z2) / 2, brush, False, False)
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim surfY As Double
                                            If S.Direction = SurfDirEnum.Y1 Then surfY = S.Block.Y1 Else surfY = S.Block.Y2
                                            DrawStrXY(V.Name, frmDraw3d_xy.Font, (S.Block.X1 + S.Block.X2) / 2, surfY, brush, False, False)
                                            DrawStrYZ(V.Name, frmDraw3d_yz.Font, surfY, (S.Block.Z1 + S.Block.Z2) / 2, brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim surfZ As Double
                                            If S.Direction = SurfDirEnum.Z1 Then surfZ = S.Block.Z1 Else surfZ = S.Block.Z2
                                            DrawStrXZ(V.Name, frmDraw3d_xz.Font, (S.Block.X1 + S.Block.X2) / 2, surfZ, brush, False, False)
                                            DrawStrYZ(V.Name, frmDraw3d_yz.Font, (S.Block.Y1 + S.Block.Y2) / 2, surfZ, brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    ' In the XY view only X and Y faces get a label; Z faces are
                                    ' still drawn by Draw_SurfaceXY but remain unnamed.
                                    Draw_SurfaceXY(S, pen, False)
                                    Select Case S.Direction
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim surfX As Double
                                            If S.Direction = SurfDirEnum.X1 Then surfX = S.Block.X1 Else surfX = S.Block.X2
                                            DrawStrXY(V.Name, frmDraw3d_xy.Font, surfX, (S.Block.Y1 + S.Block.Y2) / 2, brush, False, False)
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim surfY As Double
                                            If S.Direction = SurfDirEnum.Y1 Then surfY = S.Block.Y1 Else surfY = S.Block.Y2
                                            DrawStrXY(V.Name, frmDraw3d_xy.Font, (S.Block.X1 + S.Block.X2) / 2, surfY, brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    ' In the XZ view only X and Z faces are labelled; Y faces are
                                    ' drawn without a name.
                                    Draw_SurfaceXZ(S, pen, False)
                                    Select Case S.Direction
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim surfX As Double
                                            If S.Direction = SurfDirEnum.X1 Then surfX = S.Block.X1 Else surfX = S.Block.X2
                                            DrawStrXZ(V.Name, frmDraw3d_xz.Font, surfX, (S.Block.Z1 + S.Block.Z2) / 2, brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim surfZ As Double
                                            If S.Direction = SurfDirEnum.Z1 Then surfZ = S.Block.Z1 Else surfZ = S.Block.Z2
                                            DrawStrXZ(V.Name, frmDraw3d_xz.Font, (S.Block.X1 + S.Block.X2) / 2, surfZ, brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    ' In the YZ view only Y and Z faces are labelled; X faces are
                                    ' drawn without a name.
                                    Draw_SurfaceYZ(S, pen, False)
                                    Select Case S.Direction
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim surfY As Double
                                            If S.Direction = SurfDirEnum.Y1 Then surfY = S.Block.Y1 Else surfY = S.Block.Y2
                                            DrawStrYZ(V.Name, frmDraw3d_yz.Font, surfY, (S.Block.Z1 + S.Block.Z2) / 2, brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim surfZ As Double
                                            If S.Direction = SurfDirEnum.Z1 Then surfZ = S.Block.Z1 Else surfZ = S.Block.Z2
                                            DrawStrYZ(V.Name, frmDraw3d_yz.Font, (S.Block.Y1 + S.Block.Y2) / 2, surfZ, brush, False, False)
                                    End Select
                                End If
                            Next
                        Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                            ' Expanded blocks are drawn with no name label in any view, unlike the
                            ' 3D region case in the PlaneSW = 1 branch. The two False flags are
                            ' passed identically for every projection.
                            Dim Blocks As List(Of Block) = V.getAllBlocks
                            If draw2d = Draw2DWindow.All Then
                                For Each B As Block In Blocks
                                    Draw_Block(B, pen, False, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each B As Block In Blocks
                                    Draw_BlockXY(B, pen, False, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each B As Block In Blocks
                                    Draw_BlockXZ(B, pen, False, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each B As Block In Blocks
                                    Draw_BlockYZ(B, pen, False, False)
                                Next
                            End If
                    End Select
                End If
            End If
        Next V
        End Using
    End Sub
#End Region


End Module
