' Draws resistance and voltage boundary conditions onto the XY, XZ and YZ projection windows.
' Draw_Resists visits every visible, included resistance and draws it in one of two ways: as a
' plane taken from its own corner coordinates, or as each of its surfaces that lies on an included
' solid. Each drawn resistance is labelled with its name. Draw_Volt highlights a single voltage,
' choosing a point, 2D-region or 3D-region drawing from its geometry type, and then refreshes the
' graphics. Both methods build a pen and brush from module colours and release them in a Finally
' block, so they are disposed even when an invalid direction throws.
Imports ElectroFlo.GlbGeom
Imports XPTable.Models

Partial Module GlbDrawE
    ''' <summary>
    ''' The draw2d argument chooses which projection windows receive output. All draws every view
    ''' where the resistance is visible, while XY, XZ or YZ limits drawing to that single window.
    ''' The method never calls RefreshGraphics itself, so the caller has to refresh after drawing.
    ''' </summary>
    Public Sub Draw_Resists(Optional draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim D_Pen As New Pen(EMod.ResistanceColor)
        D_Pen.Width = 2
        Dim D_Brush As New System.Drawing.SolidBrush(EMod.ResistanceColor)
        ' The Try starts only after the pen and brush exist, so the Finally block can always
        ' dispose both of them, including when the Case Else below throws.
        Try

        ' An empty collection draws nothing and skips the loop entirely.
        If EMod.BCResistances.Count <> 0 Then
            For Each Resistance As BCResist.Resistance In EMod.BCResistances.Values
                ' A resistance is drawn only when it is both not hidden and included. If either
                ' flag fails, the resistance is skipped in every window.
                If Resistance.Hidden = False And Resistance.Include = True Then
                    ' When PlaneSW equals 1, the resistance's own X1..Z2 corners define a plane
                    ' that is seen edge-on. Any other value draws the surfaces in its TSurfaces
                    ' list instead.
                    If Resistance.PlaneSW = 1 Then
                        ' Direction gives the plane's normal axis. The plane shows as a line only
                        ' in the two views that contain that axis, so the third view is never
                        ' drawn here. For example, an X-direction resistance appears in XY and XZ
                        ' but not in YZ.
                        Select Case Resistance.Direction
                            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                    DrawLineXY(Resistance.X1, Resistance.Y1, Resistance.X2, Resistance.Y2, D_Pen, False)
                                    ' The label sits on the plane's constant X1 and halfway along
                                    ' Y. With Y1 = 0 and Y2 = 4, the name is drawn at (X1, 2).
                                    DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, Resistance.X1, (Resistance.Y1 + Resistance.Y2) / 2, D_Brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                    DrawLineXZ(Resistance.X1, Resistance.Z1, Resistance.X2, Resistance.Z2, D_Pen, False)
                                    DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, Resistance.X1, (Resistance.Z1 + Resistance.Z2) / 2, D_Brush, False, False)
                                End If
                            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                    DrawLineXY(Resistance.X1, Resistance.Y1, Resistance.X2, Resistance.Y2, D_Pen, False)
                                    ' For a Y-normal plane, the label moves to the X midpoint at
                                    ' the constant Y1. With X1 = 2 and X2 = 6, it is drawn at (4,
                                    ' Y1).
                                    DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, (Resistance.X1 + Resistance.X2) / 2, Resistance.Y1, D_Brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                    DrawLineYZ(Resistance.Y1, Resistance.Z1, Resistance.Y2, Resistance.Z2, D_Pen, False)
                                    DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, Resistance.Y1, (Resistance.Z1 + Resistance.Z2) / 2, D_Brush, False, False)
                                End If
                            Case PlnDirEnum.Zpos, PlnDirEnum.Zneg
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                    DrawLineXZ(Resistance.X1, Resistance.Z1, Resistance.X2, Resistance.Z2, D_Pen, False)
                                    DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, (Resistance.X1 + Resistance.X2) / 2, Resistance.Z1, D_Brush, False, False)
                                End If
                                If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                    DrawLineYZ(Resistance.Y1, Resistance.Z1, Resistance.Y2, Resistance.Z2, D_Pen, False)
                                    DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, (Resistance.Y1 + Resistance.Y2) / 2, Resistance.Z1, D_Brush, False, False)
                                End If
                            ' Any other direction throws. The exception leaves the loop, so the
                            ' remaining resistances are not drawn. The Finally block still
                            ' disposes the pen and brush.
                            Case Else
                                Throw New Exception("Invalid Axis of resistance")
                        End Select
                    Else
                        ' Surfaces whose block's solid is excluded are skipped, even though the
                        ' resistance itself is included.
                        For Each S In Resistance.TSurfaces
                            If S.Block.Solid.Include = True Then
                                ' The global direction names the block face that the surface lies
                                ' on. The 1 variants take the block's first coordinate, and the 2
                                ' variants take its second.
                                Dim SDirection As SurfDirEnum = S.GetGlobalDirection
                                ' With All, the whole surface is drawn through Draw_Surface. The
                                ' label then goes into the two views where that face is seen
                                ' edge-on, placed at the face's constant coordinate and the
                                ' midpoint of the other axis.
                                If draw2d = Draw2DWindow.All Then
                                    Draw_Surface(S, D_Pen, False)
                                    Select Case SDirection
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim xconst As Double
                                            ' Picks the face position. For a block with X1 = 1 and
                                            ' X2 = 3, an X2 surface is labelled at x = 3, halfway
                                            ' between the block's Y (or Z) bounds.
                                            If SDirection = SurfDirEnum.X1 Then
                                                xconst = S.Block.X1
                                            Else
                                                xconst = S.Block.X2
                                            End If
                                            DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, xconst, (S.Block.Y1 + S.Block.Y2) / 2, D_Brush, False, False)
                                            DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, xconst, (S.Block.Z1 + S.Block.Z2) / 2, D_Brush, False, False)
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim yconst As Double
                                            If SDirection = SurfDirEnum.Y1 Then
                                                yconst = S.Block.Y1
                                            Else
                                                yconst = S.Block.Y2
                                            End If
                                            DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, (S.Block.X1 + S.Block.X2) / 2, yconst, D_Brush, False, False)
                                            DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, yconst, (S.Block.Z1 + S.Block.Z2) / 2, D_Brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim zconst As Double
                                            If SDirection = SurfDirEnum.Z1 Then
                                                zconst = S.Block.Z1
                                            Else
                                                zconst = S.Block.Z2
                                            End If
                                            DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, (S.Block.X1 + S.Block.X2) / 2, zconst, D_Brush, False, False)
                                            DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, (S.Block.Y1 + S.Block.Y2) / 2, zconst, D_Brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.XY Then
                                    ' With a single window selected, only the surface outline for
                                    ' that view is drawn. A label is added only for faces seen
                                    ' edge-on there; here in XY, Z faces get no Case and stay
                                    ' unlabelled.
                                    Draw_SurfaceXY(S, D_Pen, False)
                                    Select Case SDirection
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim xconst As Double
                                            If SDirection = SurfDirEnum.X1 Then
                                                xconst = S.Block.X1
                                            Else
                                                xconst = S.Block.X2
                                            End If
                                            DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, xconst, (S.Block.Y1 + S.Block.Y2) / 2, D_Brush, False, False)
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim yconst As Double
                                            If SDirection = SurfDirEnum.Y1 Then
                                                yconst = S.Block.Y1
                                            Else
                                                yconst = S.Block.Y2
                                            End If
                                            DrawStrXY(Resistance.Name, frmDraw3d_xy.Font, (S.Block.X1 + S.Block.X2) / 2, yconst, D_Brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.XZ Then
                                    ' In the XZ view, Y faces fall through the Select without a
                                    ' label, but their outline is still drawn.
                                    Draw_SurfaceXZ(S, D_Pen, False)
                                    Select Case SDirection
                                        Case SurfDirEnum.X1, SurfDirEnum.X2
                                            Dim xconst As Double
                                            If SDirection = SurfDirEnum.X1 Then
                                                xconst = S.Block.X1
                                            Else
                                                xconst = S.Block.X2
                                            End If
                                            DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, xconst, (S.Block.Z1 + S.Block.Z2) / 2, D_Brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim zconst As Double
                                            If SDirection = SurfDirEnum.Z1 Then
                                                zconst = S.Block.Z1
                                            Else
                                                zconst = S.Block.Z2
                                            End If
                                            DrawStrXZ(Resistance.Name, frmDraw3d_xz.Font, (S.Block.X1 + S.Block.X2) / 2, zconst, D_Brush, False, False)
                                    End Select
                                ElseIf draw2d = Draw2DWindow.YZ Then
                                    ' In the YZ view, X faces are drawn but not labelled, because
                                    ' YZ only shows Y and Z faces edge-on.
                                    Draw_SurfaceYZ(S, D_Pen, False)
                                    Select Case SDirection
                                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                            Dim yconst As Double
                                            If SDirection = SurfDirEnum.Y1 Then
                                                yconst = S.Block.Y1
                                            Else
                                                yconst = S.Block.Y2
                                            End If
                                            DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, yconst, (S.Block.Z1 + S.Block.Z2) / 2, D_Brush, False, False)
                                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                            Dim zconst As Double
                                            If SDirection = SurfDirEnum.Z1 Then
                                                zconst = S.Block.Z1
                                            Else
                                                zconst = S.Block.Z2
                                            End If
                                            DrawStrYZ(Resistance.Name, frmDraw3d_yz.Font, (S.Block.Y1 + S.Block.Y2) / 2, zconst, D_Brush, False, False)
                                    End Select
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        End If
        Finally
            ' Runs on both normal completion and exceptions, so the GDI pen and brush are released
            ' on every path out of the Try.
            D_Pen.Dispose()
            D_Brush.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Draws the voltage in the highlight colour, and temp is passed through to every drawing call.
    ''' Unlike Draw_Resists, this method draws in all views and ends with a refresh.
    ''' </summary>
    Public Sub Draw_Volt(volt As BCVoltage.Voltage, Optional temp As Boolean = True)
        ' Leaving this early means no pen or brush is created and no refresh happens while the
        ' user setting is on.
        If GlbDefinition.User.DontDraw Then Exit Sub
        Dim HPen As New Pen(EMod.HighlightColor)
        HPen.Width = 2
        Dim HBrush As New System.Drawing.SolidBrush(EMod.HighlightColor)
        Try
        ' When PlaneSW equals 1, the voltage's own coordinates are drawn directly. Otherwise its
        ' geometry is enumerated further down.
        If volt.PlaneSW = 1 Then
            With volt
                Select Case .GeomType
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        Draw_PtBC(.X1, .Y1, .Z1, HBrush, temp)
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        ' A 2D region is drawn as a full rectangle in the view perpendicular to
                        ' its normal and as edge lines in the other two views. For example, an
                        ' X-normal region shows as a rectangle from (Y1, Z1) to (Y2, Z2) in YZ.
                        Select Case .Direction
                            Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                                DrawRectYZ(.Y1, .Z1, .Y2, .Z2, HPen, temp)
                                DrawLineXY(.X1, .Y1, .X2, .Y2, HPen, temp)
                                DrawLineXZ(.X1, .Z1, .X2, .Z2, HPen, temp)

                                ' The name is labelled only in the two edge-on views, at the
                                ' constant X1 and the midpoint of the other axis.
                                DrawStrXY(.Name, frmDraw3d_xy.Font, .X1, (.Y1 + .Y2) / 2, HBrush, temp, False)
                                DrawStrXZ(.Name, frmDraw3d_xz.Font, .X1, (.Z1 + .Z2) / 2, HBrush, temp, False)

                            Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                                DrawRectXZ(.X1, .Z1, .X2, .Z2, HPen, temp)
                                DrawLineXY(.X1, .Y1, .X2, .Y2, HPen, temp)
                                DrawLineYZ(.Y1, .Z1, .Y2, .Z2, HPen, temp)
                                DrawStrXY(.Name, frmDraw3d_xy.Font, (.X1 + .X2) / 2, .Y1, HBrush, temp, False)
                                DrawStrYZ(.Name, frmDraw3d_yz.Font, .Y1, (.Z1 + .Z2) / 2, HBrush, temp, False)

                            Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                                DrawRectXY(.X1, .Y1, .X2, .Y2, HPen, temp)
                                DrawLineXZ(.X1, .Z1, .X2, .Z2, HPen, temp)
                                DrawLineYZ(.Y1, .Z1, .Y2, .Z2, HPen, temp)
                                DrawStrXZ(.Name, frmDraw3d_xz.Font, (.X1 + .X2) / 2, .Z1, HBrush, temp, False)
                                DrawStrYZ(.Name, frmDraw3d_yz.Font, (.Y1 + .Y2) / 2, .Z1, HBrush, temp, False)

                            ' This throws before RefreshGraphics is reached. The Finally block
                            ' still disposes the highlight pen and brush.
                            Case Else
                                Throw New Exception("Invalid direction of Voltage")
                        End Select
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        ' The 3D region is drawn as a box between the two corner points. Its last
                        ' argument is fixed at False, while temp is still passed through.
                        Draw_Region((.X1), (.Y1), (.Z1), (.X2), .Y2, .Z2, HPen, temp, False)
                End Select
            End With
        Else
            ' When PlaneSW is not 1, each point, surface or block collected from the voltage is
            ' drawn in full. The geometry type decides which collection is used.
            Select Case volt.GeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    For Each C In volt.getAllPoints(False)
                        Draw_PtBC(C.X, C.Y, C.Z, HBrush, temp)
                    Next
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    For Each S In volt.getAllSurfaces()
                        Draw_Surface(S, HPen, temp)
                    Next
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    For Each B In volt.getAllBlocks()
                        ' Blocks are drawn with Draw_Block, whose third argument is fixed at
                        ' False.
                        Draw_Block(B, HPen, False, temp)
                    Next
            End Select
        End If
        ' A single refresh after all drawing shows the highlight at once. Because it sits inside
        ' the Try, an exception skips it.
        RefreshGraphics()
        Finally
            HPen.Dispose()
            HBrush.Dispose()
        End Try
    End Sub
End Module
