' Draws the outlines and name labels of resistance and voltage boundary conditions onto the XY, XZ
' and YZ 2D views, using the colours held in CMod. Draw_Resists walks every resistance in
' CMod.BCResistances and draws each one either from its own corner coordinates or from the block
' faces in its TSurfaces list, limited to the views chosen by the draw2d argument. Draw_Volt draws
' one voltage in highlight colour, passes its temp flag on to each primitive, and then refreshes
' the graphics. Both methods rely on the shared DrawLine/DrawStr/Draw_Surface helpers and on the
' frmDraw3d_* forms for label fonts.
Partial Module GlbDraw

#Region "Draw Resistances and Voltage"
    ''' <summary>
    ''' Unlike Draw_Volt, this method never calls RefreshGraphics and always passes False as the
    ''' temp flag to the drawing helpers, so it draws onto the regular views rather than a temporary
    ''' overlay.
    ''' </summary>
    Public Sub Draw_Resists(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        ' The pen and brush share CMod.ResistanceColor, so lines and labels always match; the
        ' Using blocks dispose both even on the early Exit Sub or a thrown exception.
        Using aPen As Pen = New Pen(CMod.ResistanceColor)
        aPen.Width = 2

        Using aBrush As SolidBrush = New SolidBrush(CMod.ResistanceColor)
        Dim BlockResist As BCResist.Resistance
        Dim Surf As Surface

        ' An empty collection exits at once; the Using blocks still dispose the pen and brush.
        If CMod.BCResistances.Count = 0 Then Exit Sub

        For Each BlockResist In CMod.BCResistances.Values
            ' Only resistances that are both visible and included are drawn; all others are
            ' skipped silently.
            If (BlockResist.Hidden = False) And (BlockResist.Include = True) Then
                ' When PlaneSW is 1 the resistance is drawn from its own X1..Z2 coordinates; any
                ' other value falls through to drawing each surface in TSurfaces.
                If BlockResist.PlaneSW = 1 Then
                    Select Case BlockResist.Direction
                        ' An X-direction resistance appears edge-on in the XY and XZ views, so it
                        ' is drawn as a line there and not drawn at all in YZ. The label sits at
                        ' X1 and the midpoint of the other axis, e.g. X1=2, Y1=0, Y2=4 puts it at
                        ' (2, 2) in XY.
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                DrawLineXY(BlockResist.X1, BlockResist.Y1, BlockResist.X2, BlockResist.Y2, aPen, False)
                                DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, BlockResist.X1, (BlockResist.Y1 + BlockResist.Y2) / 2, aBrush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(BlockResist.X1, BlockResist.Z1, BlockResist.X2, BlockResist.Z2, aPen, False)
                                DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, BlockResist.X1, (BlockResist.Z1 + BlockResist.Z2) / 2, aBrush, False, False)
                            End If
                        ' A Y-direction resistance is drawn in XY and YZ only, with its label
                        ' placed at Y1 and the midpoint of the other axis in each view.
                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                DrawLineXY(BlockResist.X1, BlockResist.Y1, BlockResist.X2, BlockResist.Y2, aPen, False)
                                DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, (BlockResist.X1 + BlockResist.X2) / 2, BlockResist.Y1, aBrush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(BlockResist.Y1, BlockResist.Z1, BlockResist.Y2, BlockResist.Z2, aPen, False)
                                DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, BlockResist.Y1, (BlockResist.Z1 + BlockResist.Z2) / 2, aBrush, False, False)
                            End If
                        ' A Z-direction resistance is drawn in XZ and YZ only, with its label
                        ' placed at Z1 and the midpoint of X or Y.
                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(BlockResist.X1, BlockResist.Z1, BlockResist.X2, BlockResist.Z2, aPen, False)
                                DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, (BlockResist.X1 + BlockResist.X2) / 2, BlockResist.Z1, aBrush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(BlockResist.Y1, BlockResist.Z1, BlockResist.Y2, BlockResist.Z2, aPen, False)
                                DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, (BlockResist.Y1 + BlockResist.Y2) / 2, BlockResist.Z1, aBrush, False, False)
                            End If
                        Case Else
                            ' Any other direction aborts the whole loop, so resistances later in
                            ' the collection are not drawn either.
                            Throw New Exception("Invalid Axis of resistance")
                    End Select
                Else
                    ' Each face is labelled at the face's own coordinate on its normal axis and at
                    ' the midpoint of its block along the other axis.
                    For Each Surf In BlockResist.TSurfaces
                        ' Faces whose owning block's solid is excluded are skipped, even though
                        ' the resistance itself is included.
                        If Surf.Block.Solid.Include = True Then
                            ' With All selected, Draw_Surface draws the face in every view, and
                            ' each label goes only into the two views where the face is seen
                            ' edge-on.
                            If draw2d = Draw2DWindow.All Then
                                Draw_Surface(Surf, aPen, False)
                                ' X1/Y1/Z1 faces take the block's lower coordinate and X2/Y2/Z2
                                ' faces the upper one; e.g. an X2 face of a block spanning X 1..3,
                                ' Y 0..6 is labelled at (3, 3) in XY.
                                Select Case Surf.Direction
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim x_dir As Double
                                        If Surf.Direction = SurfDirEnum.X1 Then
                                            x_dir = Surf.Block.X1
                                        Else
                                            x_dir = Surf.Block.X2
                                        End If
                                        DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, x_dir, (Surf.Block.Y1 + Surf.Block.Y2) / 2, aBrush, False, False)
                                        DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, x_dir, (Surf.Block.Z1 + Surf.Block.Z2) / 2, aBrush, False, False)

                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim y_dir As Double
                                        If Surf.Direction = SurfDirEnum.Y1 Then
                                            y_dir = Surf.Block.Y1
                                        Else
                                            y_dir = Surf.Block.Y2
                                        End If
                                        DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, (Surf.Block.X1 + Surf.Block.X2) / 2, y_dir, aBrush, False, False)
                                        DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, y_dir, (Surf.Block.Z1 + Surf.Block.Z2) / 2, aBrush, False, False)

                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim z_dir As Double
                                        If Surf.Direction = SurfDirEnum.Z1 Then
                                            z_dir = Surf.Block.Z1
                                        Else
                                            z_dir = Surf.Block.Z2
                                        End If
                                        DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, (Surf.Block.X1 + Surf.Block.X2) / 2, z_dir, aBrush, False, False)
                                        DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, (Surf.Block.Y1 + Surf.Block.Y2) / 2, z_dir, aBrush, False, False)
                                End Select
                            ElseIf draw2d = Draw2DWindow.XY Then
                                ' A single view draws only that projection; a face whose normal
                                ' matches the view's missing axis lies flat in the view and gets
                                ' no label.
                                Draw_SurfaceXY(Surf, aPen, False)
                                Select Case Surf.Direction
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim x_dir As Double
                                        If Surf.Direction = SurfDirEnum.X1 Then
                                            x_dir = Surf.Block.X1
                                        Else
                                            x_dir = Surf.Block.X2
                                        End If
                                        DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, x_dir, (Surf.Block.Y1 + Surf.Block.Y2) / 2, aBrush, False, False)

                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim y_dir As Double
                                        If Surf.Direction = SurfDirEnum.Y1 Then
                                            y_dir = Surf.Block.Y1
                                        Else
                                            y_dir = Surf.Block.Y2
                                        End If
                                        DrawStrXY(BlockResist.Name, frmDraw3d_xy.Font, (Surf.Block.X1 + Surf.Block.X2) / 2, y_dir, aBrush, False, False)

                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        ' Do Nothing for pt on plane
                                End Select
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                ' Same pattern for the XZ view: X and Z faces are labelled, Y
                                ' faces lie flat in this view.
                                Draw_SurfaceXZ(Surf, aPen, False)
                                Select Case Surf.Direction
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim x_dir As Double
                                        If Surf.Direction = SurfDirEnum.X1 Then
                                            x_dir = Surf.Block.X1
                                        Else
                                            x_dir = Surf.Block.X2
                                        End If
                                        DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, x_dir, (Surf.Block.Z1 + Surf.Block.Z2) / 2, aBrush, False, False)

                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim z_dir As Double
                                        If Surf.Direction = SurfDirEnum.Z1 Then
                                            z_dir = Surf.Block.Z1
                                        Else
                                            z_dir = Surf.Block.Z2
                                        End If
                                        DrawStrXZ(BlockResist.Name, frmDraw3d_xz.Font, (Surf.Block.X1 + Surf.Block.X2) / 2, z_dir, aBrush, False, False)

                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        ' Do Nothing for pt on plane
                                End Select
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                ' Same pattern for the YZ view: Y and Z faces are labelled, X
                                ' faces lie flat in this view.
                                Draw_SurfaceYZ(Surf, aPen, False)
                                Select Case Surf.Direction
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim y_dir As Double
                                        If Surf.Direction = SurfDirEnum.Y1 Then
                                            y_dir = Surf.Block.Y1
                                        Else
                                            y_dir = Surf.Block.Y2
                                        End If
                                        DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, y_dir, (Surf.Block.Z1 + Surf.Block.Z2) / 2, aBrush, False, False)

                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim z_dir As Double
                                        If Surf.Direction = SurfDirEnum.Z1 Then
                                            z_dir = Surf.Block.Z1
                                        Else
                                            z_dir = Surf.Block.Z2
                                        End If
                                        DrawStrYZ(BlockResist.Name, frmDraw3d_yz.Font, (Surf.Block.Y1 + Surf.Block.Y2) / 2, z_dir, aBrush, False, False)

                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        ' Do Nothing for pt on plane
                                End Select
                            End If
                        End If
                    Next Surf
                End If
            End If
        Next BlockResist
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Draws one voltage in CMod.HighlightColor, whether it is a point, a 2D region or a 3D region.
    ''' The temp argument, defaulting to True, is forwarded unchanged to every drawing helper.
    ''' </summary>
    Public Sub Draw_Volt(ByVal volt As BCVoltage.Voltage, Optional ByVal temp As Boolean = True)
        ' When User.DontDraw is set nothing is drawn and no refresh happens; the pen and brush are
        ' never created.
        If User.DontDraw = True Then Exit Sub

        Using aPen As Pen = New Pen(CMod.HighlightColor)
        aPen.Width = 2

        Using aBrush As SolidBrush = New SolidBrush(CMod.HighlightColor)

        ' As in Draw_Resists, PlaneSW = 1 uses the voltage's own coordinates, while any other
        ' value asks the voltage for its points, surfaces or blocks.
        If volt.PlaneSW = 1 Then
            With volt
                Select Case .GeomType
                    ' A point is drawn once at X1, Y1, Z1; X2..Z2 are ignored.
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        Draw_PtBC(.X1, .Y1, .Z1, aBrush, temp)
                    ' A 2D region is drawn as a rectangle in the view facing its plane and as
                    ' lines in the two views that see it edge-on, with labels only in those two.
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        Select Case .Direction
                            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                DrawRectYZ(.Y1, .Z1, .Y2, .Z2, aPen, temp)
                                DrawLineXY(.X1, .Y1, .X2, .Y2, aPen, temp)
                                DrawLineXZ(.X1, .Z1, .X2, .Z2, aPen, temp)
                                DrawStrXY(.Name, frmDraw3d_xy.Font, .X1, (.Y1 + .Y2) / 2, aBrush, temp, False)
                                DrawStrXZ(.Name, frmDraw3d_xz.Font, .X1, (.Z1 + .Z2) / 2, aBrush, temp, False)
                            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                DrawRectXZ(.X1, .Z1, .X2, .Z2, aPen, temp)
                                DrawLineXY(.X1, .Y1, .X2, .Y2, aPen, temp)
                                DrawLineYZ(.Y1, .Z1, .Y2, .Z2, aPen, temp)
                                ' The label sits at the X midpoint and at Y1, e.g. X1=1, X2=5,
                                ' Y1=3 gives (3, 3) in XY.
                                DrawStrXY(.Name, frmDraw3d_xy.Font, (.X1 + .X2) / 2, .Y1, aBrush, temp, False)
                                DrawStrYZ(.Name, frmDraw3d_yz.Font, .Y1, (.Z1 + .Z2) / 2, aBrush, temp, False)
                            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                DrawRectXY(.X1, .Y1, .X2, .Y2, aPen, temp)
                                DrawLineXZ(.X1, .Z1, .X2, .Z2, aPen, temp)
                                DrawLineYZ(.Y1, .Z1, .Y2, .Z2, aPen, temp)
                                DrawStrXZ(.Name, frmDraw3d_xz.Font, (.X1 + .X2) / 2, .Z1, aBrush, temp, False)
                                DrawStrYZ(.Name, frmDraw3d_yz.Font, (.Y1 + .Y2) / 2, .Z1, aBrush, temp, False)
                            Case Else
                                ' An unknown direction throws before RefreshGraphics is reached;
                                ' the Using blocks still dispose the pen and brush.
                                Throw New Exception("Invalid direction of Voltage")
                        End Select
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        ' A 3D region is drawn from its two corners with the extra flag False; a
                        ' GeomType matching no case draws nothing but still reaches the refresh.
                        Draw_Region(.X1, .Y1, .Z1, .X2, .Y2, .Z2, aPen, temp, False)
                End Select
            End With
        Else
            ' In this branch no name labels are drawn, only the shapes returned by the voltage.
            Select Case volt.GeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    Dim all_pts As List(Of Point_XYZ) = volt.getAllPoints()
                    For Each a_pt As Point_XYZ In all_pts
                        Draw_PtBC(a_pt.X, a_pt.Y, a_pt.Z, aBrush, temp)
                    Next
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    Dim all_surfs As List(Of Surface) = volt.getAllSurfaces()
                    For Each a_surf As Surface In all_surfs
                        Draw_Surface(a_surf, aPen, temp)
                    Next
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    Dim allBlocks As List(Of Block) = volt.getAllBlocks()
                    For Each a_blk As Block In allBlocks
                        ' Each block is drawn with False as its extra flag, with temp still
                        ' forwarded.
                        Draw_Block(a_blk, aPen, False, temp)
                    Next
            End Select
        End If
        ' One refresh after all shapes are drawn, so they appear together rather than one at a
        ' time.
        RefreshGraphics()
        End Using
        End Using
    End Sub
#End Region

End Module
