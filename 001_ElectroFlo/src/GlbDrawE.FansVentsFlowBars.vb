' Draws boundary-condition markers (fans, vents and flow bars) into the three orthographic 2D
' views (XY, XZ and YZ), plus two small vector-scaling helpers and a view reset. Each bulk routine
' reads its collection from EMod, skips items that are hidden or not included, and hands the
' geometry to per-view primitives (DrawRect*, DrawLine*, DrawOval*, FillRect*, Draw_Block*). The
' Draw2DWindow argument picks the target: All paints every view in one pass, and XY, XZ or YZ
' repaints only that view. Items with PlaneSW = 1 are drawn from their own coordinates, while the
' others are drawn from their list of blocks, keeping only blocks whose Solid.Include is set. The
' single-item routines Draw_Vent and Draw_FlowBar use a 2-pixel highlight pen, honour the user's
' DontDraw flag and call RefreshGraphics themselves, and FitView clears the zoom and translate
' state before a full redraw.
Partial Module GlbDrawE


#Region " Draw Boundary Condition "

    ''' <summary>
    ''' Draws every fan whose Hidden flag is False and whose Include flag is set. A circular fan
    ''' gets an oval only in the view whose plane holds its disc, which is chosen by Direction (Z
    ''' selects XY, Y selects XZ, X selects YZ). It is drawn as crossed lines in the other two
    ''' views. A rectangular fan is drawn as an outline with both diagonals. The trailing False
    ''' passed to every primitive here is the same parameter that Draw_Vent fills from its temp
    ''' argument.
    ''' </summary>
    Public Sub Draw_Fans(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        'Drawing for Fan
        If EMod.BCFans Is Nothing OrElse EMod.BCFans.Count = 0 Then Exit Sub
        ' One pen and one brush serve every fan in this call and are disposed after the loop.
        Dim Fan_Pen As New Pen(EMod.FanColor)
        Dim Fan_Brush As New SolidBrush(EMod.FanColor)
        Dim Fan As BCFan.Fan
        For Each Fan In EMod.BCFans.Values
            ' Plain And evaluates both flags for every fan. A fan is drawn only when it is not
            ' hidden and is also included.
            If Fan.Hidden = False And Fan.Include Then
                ' PlaneSW = 1 takes the planar path drawn from the fan's own coordinates. Any
                ' other value falls to the block-based Else branch.
                If Fan.PlaneSW = 1 Then
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        ' A circular fan facing Z lies flat in XY, so its bounds box becomes the
                        ' oval. In All mode the XZ and YZ views also get crossed lines that use
                        ' Width1..Width2 as the Z extent. For example, X bounds 0..2 with Width1 5
                        ' and Width2 6 give XZ lines (0,5)-(2,6) and (0,6)-(2,5).
                        If Fan.blnCircular = True AndAlso (Fan.Direction = GlbGeom.PlnDirEnum.Zneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Zpos) Then
                            DrawOvalXY(CSng(Fan.X1Bounds), CSng(Fan.Y1Bounds), CSng(Fan.X2Bounds), CSng(Fan.Y2Bounds), Fan_Pen, False)
                            If draw2d = Draw2DWindow.All Then
                                DrawLineXZ(Fan.X1Bounds, Fan.Width1, Fan.X2Bounds, Fan.Width2, Fan_Pen, False)
                                DrawLineXZ(Fan.X1Bounds, Fan.Width2, Fan.X2Bounds, Fan.Width1, Fan_Pen, False)
                                DrawLineYZ(Fan.Y1Bounds, Fan.Width1, Fan.Y2Bounds, Fan.Width2, Fan_Pen, False)
                                DrawLineYZ(Fan.Y1Bounds, Fan.Width2, Fan.Y2Bounds, Fan.Width1, Fan_Pen, False)
                            End If
                        ElseIf Fan.blnCircular = False Then
                            DrawRectXY(Fan.X1, Fan.Y1, Fan.X2, Fan.Y2, Fan_Pen, False)
                            DrawLineXY(Fan.X1, Fan.Y1, Fan.X2, Fan.Y2, Fan_Pen, False)
                            DrawLineXY(Fan.X1, Fan.Y2, Fan.X2, Fan.Y1, Fan_Pen, False)
                        Else
                            DrawLineXY(Fan.X1Bounds, Fan.Y1Bounds, Fan.X2Bounds, Fan.Y2Bounds, Fan_Pen, False)
                            DrawLineXY(Fan.X1Bounds, Fan.Y2Bounds, Fan.X2Bounds, Fan.Y1Bounds, Fan_Pen, False)
                        End If
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        ' This repeats the XY scheme for the XZ view: the oval appears only for a
                        ' Y-facing fan. In All mode the XY and YZ crosses use Width1..Width2 as
                        ' the Y extent.
                        If Fan.blnCircular = True AndAlso (Fan.Direction = GlbGeom.PlnDirEnum.Yneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Ypos) Then
                            DrawOvalXZ(CSng(Fan.X1Bounds), CSng(Fan.Z1Bounds), CSng(Fan.X2Bounds), CSng(Fan.Z2Bounds), Fan_Pen, False)
                            If draw2d = Draw2DWindow.All Then
                                DrawLineXY(Fan.X1Bounds, Fan.Width1, Fan.X2Bounds, Fan.Width2, Fan_Pen, False)
                                DrawLineXY(Fan.X1Bounds, Fan.Width2, Fan.X2Bounds, Fan.Width1, Fan_Pen, False)
                                DrawLineYZ(Fan.Width1, Fan.Z1Bounds, Fan.Width2, Fan.Z2Bounds, Fan_Pen, False)
                                DrawLineYZ(Fan.Width1, Fan.Z2Bounds, Fan.Width2, Fan.Z1Bounds, Fan_Pen, False)
                            End If
                        ElseIf Fan.blnCircular = False Then
                            DrawRectXZ(Fan.X1, Fan.Z1, Fan.X2, Fan.Z2, Fan_Pen, False)
                            DrawLineXZ(Fan.X1, Fan.Z1, Fan.X2, Fan.Z2, Fan_Pen, False)
                            DrawLineXZ(Fan.X1, Fan.Z2, Fan.X2, Fan.Z1, Fan_Pen, False)
                        Else
                            DrawLineXZ(Fan.X1Bounds, Fan.Z1Bounds, Fan.X2Bounds, Fan.Z2Bounds, Fan_Pen, False)
                            DrawLineXZ(Fan.X1Bounds, Fan.Z2Bounds, Fan.X2Bounds, Fan.Z1Bounds, Fan_Pen, False)
                        End If
                    End If
                    ' Unlike XY and XZ, this branch leaves through Continue For after the oval. YZ
                    ' is the last view handled for a planar fan, so skipping ahead only moves on
                    ' to the next fan.
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        ' The YZ oval is drawn only when Direction is Xneg or Xpos.
                        If Fan.blnCircular = True Then
                            If Fan.Direction = GlbGeom.PlnDirEnum.Xneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Xpos Then
                                DrawOvalYZ(CSng(Fan.Y1Bounds), CSng(Fan.Z1Bounds), CSng(Fan.Y2Bounds), CSng(Fan.Z2Bounds), Fan_Pen, False)
                                ' In a YZ-only redraw the fan is finished once its oval is drawn.
                                ' In All mode the XY and XZ crosses follow, using Width1..Width2
                                ' as the X extent.
                                If draw2d <> Draw2DWindow.All Then Continue For
                                DrawLineXY(Fan.Width1, Fan.Y1Bounds, Fan.Width2, Fan.Y2Bounds, Fan_Pen, False)
                                DrawLineXY(Fan.Width1, Fan.Y2Bounds, Fan.Width2, Fan.Y1Bounds, Fan_Pen, False)
                                DrawLineXZ(Fan.Width1, Fan.Z1Bounds, Fan.Width2, Fan.Z2Bounds, Fan_Pen, False)
                                DrawLineXZ(Fan.Width1, Fan.Z2Bounds, Fan.Width2, Fan.Z1Bounds, Fan_Pen, False)
                                Continue For
                            End If
                        End If
                        ' This is reached by rectangular fans and by circular fans that do not
                        ' face X, which show edge-on in YZ.
                        If Fan.blnCircular = False Then
                            DrawRectYZ(Fan.Y1, Fan.Z1, Fan.Y2, Fan.Z2, Fan_Pen, False)
                            DrawLineYZ(Fan.Y1, Fan.Z1, Fan.Y2, Fan.Z2, Fan_Pen, False)
                            DrawLineYZ(Fan.Y1, Fan.Z2, Fan.Y2, Fan.Z1, Fan_Pen, False)
                        Else
                            DrawLineYZ(Fan.Y1Bounds, Fan.Z1Bounds, Fan.Y2Bounds, Fan.Z2Bounds, Fan_Pen, False)
                            DrawLineYZ(Fan.Y1Bounds, Fan.Z2Bounds, Fan.Y2Bounds, Fan.Z1Bounds, Fan_Pen, False)
                        End If
                    End If
                Else  'if planeSW =0
                    ' This is the block-based path for an All-views paint. Each included block of
                    ' the fan gets its own marker, so a fan made of several blocks shows several
                    ' markers.
                    If draw2d = Draw2DWindow.All Then
                        If Fan.blnCircular = True Then
                            ' For a circular fan the oval is placed per block. Its centre is the
                            ' block midpoint shifted by Coff1/Coff2, and Radius turns it into a
                            ' bounding square. For example, Y1 0, Y2 4, Coff1 1 and Radius 0.5
                            ' give Cntr1 = 2 + 1 - 0.5 = 2.5 and Cntr1b = 3.5, so the oval spans
                            ' 2.5..3.5 centred on 3.
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Dim Cntr1, Cntr2 As Double
                                    Dim Cntr1b, Cntr2b As Double
                                    ' Direction picks the plane that receives the oval. The other
                                    ' two views get crossed lines whose extent along the facing
                                    ' axis is Width1..Width2 and whose other extent is the oval's
                                    ' square.
                                    Select Case Fan.Direction
                                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                            Cntr1 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr2b = Cntr2 + 2 * Fan.Radius
                                            DrawOvalYZ(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                            DrawLineXY(Fan.Width1, Cntr1, Fan.Width2, Cntr1b, Fan_Pen, False)
                                            DrawLineXY(Fan.Width1, Cntr1b, Fan.Width2, Cntr1, Fan_Pen, False)
                                            DrawLineXZ(Fan.Width1, Cntr2, Fan.Width2, Cntr2b, Fan_Pen, False)
                                            DrawLineXZ(Fan.Width1, Cntr2b, Fan.Width2, Cntr2, Fan_Pen, False)
                                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                            Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr2b = Cntr2 + 2 * Fan.Radius
                                            DrawOvalXZ(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                            DrawLineXY(Cntr1, Fan.Width1, Cntr1b, Fan.Width2, Fan_Pen, False)
                                            DrawLineXY(Cntr1, Fan.Width2, Cntr1b, Fan.Width1, Fan_Pen, False)
                                            DrawLineYZ(Fan.Width1, Cntr2, Fan.Width2, Cntr2b, Fan_Pen, False)
                                            DrawLineYZ(Fan.Width1, Cntr2b, Fan.Width2, Cntr2, Fan_Pen, False)
                                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                            Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            Cntr2 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr2b = Cntr2 + 2 * Fan.Radius
                                            DrawOvalXY(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                            DrawLineXZ(Cntr1, Fan.Width1, Cntr1b, Fan.Width2, Fan_Pen, False)
                                            DrawLineXZ(Cntr1, Fan.Width2, Cntr1b, Fan.Width1, Fan_Pen, False)
                                            DrawLineYZ(Cntr2, Fan.Width1, Cntr2b, Fan.Width2, Fan_Pen, False)
                                            DrawLineYZ(Cntr2, Fan.Width2, Cntr2b, Fan.Width1, Fan_Pen, False)
                                    End Select
                                End If
                            Next Blk
                        Else
                            ' For a rectangular block, Draw_Block outlines the block in all views,
                            ' and each view then gets both diagonals of the block's full extent.
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Draw_Block(Blk, Fan_Pen, False, False)
                                    DrawLineXY(Blk.X1, Blk.Y1, Blk.X2, Blk.Y2, Fan_Pen, False)
                                    DrawLineXY(Blk.X1, Blk.Y2, Blk.X2, Blk.Y1, Fan_Pen, False)    'draw X
                                    DrawLineXZ(Blk.X1, Blk.Z1, Blk.X2, Blk.Z2, Fan_Pen, False)
                                    DrawLineXZ(Blk.X1, Blk.Z2, Blk.X2, Blk.Z1, Fan_Pen, False)    'draw X
                                    DrawLineYZ(Blk.Y1, Blk.Z1, Blk.Y2, Blk.Z2, Fan_Pen, False)
                                    DrawLineYZ(Blk.Y1, Blk.Z2, Blk.Y2, Blk.Z1, Fan_Pen, False)    'draw X
                                End If
                            Next Blk
                        End If
                    End If
                    ' This is a single-view XY redraw. A circular fan facing Z draws only its
                    ' ovals, and Continue For then skips the XZ and YZ tests, which cannot match
                    ' while draw2d is XY.
                    If draw2d = Draw2DWindow.XY Then
                        If Fan.blnCircular = True Then
                            If Fan.Direction = GlbGeom.PlnDirEnum.Zneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Zpos Then
                                For Each Blk As Block In Fan.blocks
                                    If Blk.Solid.Include Then
                                        Dim Cntr1, Cntr2 As Double
                                        Dim Cntr1b, Cntr2b As Double
                                        Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                        Cntr1b = Cntr1 + 2 * Fan.Radius
                                        Cntr2 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff2 - Fan.Radius
                                        Cntr2b = Cntr2 + 2 * Fan.Radius
                                        DrawOvalXY(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                    End If
                                Next Blk
                                Continue For
                            End If
                        End If
                        ' Rectangular blocks are outlined, and the X spans the square of side
                        ' 2*Radius around the offset centre rather than the block corners used in
                        ' the All branch.
                        If Fan.blnCircular = False Then
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Draw_BlockXY(Blk, Fan_Pen, False, False)
                                    Dim Cntr1, Cntr2 As Double
                                    Dim Cntr1b, Cntr2b As Double
                                    Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                    Cntr1b = Cntr1 + 2 * Fan.Radius
                                    Cntr2 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff2 - Fan.Radius
                                    Cntr2b = Cntr2 + 2 * Fan.Radius
                                    DrawLineXY(Cntr1, Cntr2, Cntr1b, Cntr2b, Fan_Pen, False)    'draw X
                                    DrawLineXY(Cntr1, Cntr2b, Cntr1b, Cntr2, Fan_Pen, False)    'draw X
                                End If
                            Next Blk
                        Else
                            ' This branch handles circular fans not facing Z, which are seen
                            ' edge-on here. An X-facing fan crosses Width1..Width2 on X against
                            ' the oval's Y range, and a Y-facing fan crosses the oval's X range
                            ' against Width1..Width2 on Y. The block outline is drawn after the
                            ' lines.
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Select Case Fan.Direction
                                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                            Dim Cntr1, Cntr1b As Double
                                            Cntr1 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            DrawLineXY(Fan.Width1, Cntr1, Fan.Width2, Cntr1b, Fan_Pen, False)
                                            DrawLineXY(Fan.Width1, Cntr1b, Fan.Width2, Cntr1, Fan_Pen, False)
                                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                            Dim Cntr1, Cntr1b As Double
                                            Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            DrawLineXY(Cntr1, Fan.Width1, Cntr1b, Fan.Width2, Fan_Pen, False)
                                            DrawLineXY(Cntr1, Fan.Width2, Cntr1b, Fan.Width1, Fan_Pen, False)
                                    End Select
                                    Draw_BlockXY(Blk, Fan_Pen, False, False)
                                End If
                            Next Blk
                        End If
                    End If
                    ' This is a single-view XZ redraw with the same layout as XY: only Y-facing
                    ' circular fans get ovals, and they leave early through Continue For.
                    If draw2d = Draw2DWindow.XZ Then
                        If Fan.blnCircular = True Then
                            If Fan.Direction = GlbGeom.PlnDirEnum.Yneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Ypos Then
                                For Each Blk As Block In Fan.blocks
                                    If Blk.Solid.Include Then
                                        Dim Cntr1, Cntr2, Cntr1b, Cntr2b As Double
                                        Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                        Cntr1b = Cntr1 + 2 * Fan.Radius
                                        Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                        Cntr2b = Cntr2 + 2 * Fan.Radius
                                        DrawOvalXZ(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                    End If
                                Next Blk
                                Continue For
                            End If
                        End If
                        ' Rectangular blocks are outlined, and an X is drawn over the 2*Radius
                        ' square around the offset centre in X and Z.
                        If Fan.blnCircular = False Then
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Dim Cntr1, Cntr2, Cntr1b, Cntr2b As Double
                                    Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                    Cntr1b = Cntr1 + 2 * Fan.Radius
                                    Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                    Cntr2b = Cntr2 + 2 * Fan.Radius
                                    Draw_BlockXZ(Blk, Fan_Pen, False, False)
                                    DrawLineXZ(Cntr1, Cntr2, Cntr1b, Cntr2b, Fan_Pen, False)    'draw X
                                    DrawLineXZ(Cntr1, Cntr2b, Cntr1b, Cntr2, Fan_Pen, False)    'draw X
                                End If
                            Next Blk
                        Else
                            ' Edge-on circular fans use Width1..Width2 along their facing axis: X
                            ' for Xneg/Xpos and Z for Zneg/Zpos.
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Select Case Fan.Direction
                                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                            Dim Cntr2, Cntr2b As Double
                                            Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr2b = Cntr2 + 2 * Fan.Radius
                                            DrawLineXZ(Fan.Width1, Cntr2, Fan.Width2, Cntr2b, Fan_Pen, False)
                                            DrawLineXZ(Fan.Width2, Cntr2, Fan.Width1, Cntr2b, Fan_Pen, False)
                                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                            Dim Cntr1, Cntr1b As Double
                                            Cntr1 = (Blk.X1 + Blk.X2) / 2 + Fan.Coff1 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            DrawLineXZ(Cntr1, Fan.Width1, Cntr1b, Fan.Width2, Fan_Pen, False)
                                            DrawLineXZ(Cntr1, Fan.Width2, Cntr1b, Fan.Width1, Fan_Pen, False)
                                    End Select
                                    Draw_BlockXZ(Blk, Fan_Pen, False, False)
                                End If
                            Next Blk
                        End If
                    End If
                    ' Single-view redraw of the YZ window. Ovals are drawn only for Direction Xneg
                    ' or Xpos, matching the planar case.
                    If draw2d = Draw2DWindow.YZ Then
                        ' Only X-facing circular fans get ovals, and each uses the block's Y and Z
                        ' midpoints plus Coff1/Coff2.
                        If Fan.blnCircular = True Then
                            If Fan.Direction = GlbGeom.PlnDirEnum.Xneg OrElse Fan.Direction = GlbGeom.PlnDirEnum.Xpos Then
                                For Each Blk As Block In Fan.blocks
                                    If Blk.Solid.Include Then
                                        Dim Cntr1, Cntr2, Cntr1b, Cntr2b As Double
                                        Cntr1 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff1 - Fan.Radius
                                        Cntr1b = Cntr1 + 2 * Fan.Radius
                                        Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                        Cntr2b = Cntr2 + 2 * Fan.Radius
                                        DrawOvalYZ(CSng(Cntr1), CSng(Cntr2), CSng(Cntr1b), CSng(Cntr2b), Fan_Pen, False)
                                    End If
                                Next Blk
                                Continue For
                            End If
                        End If
                        ' Rectangular blocks are outlined, and an X is drawn over the 2*Radius
                        ' square around the offset centre in Y and Z.
                        If Fan.blnCircular = False Then
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Dim Cntr1, Cntr2, Cntr1b, Cntr2b As Double
                                    Cntr1 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff1 - Fan.Radius
                                    Cntr1b = Cntr1 + 2 * Fan.Radius
                                    Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                    Cntr2b = Cntr2 + 2 * Fan.Radius
                                    Draw_BlockYZ(Blk, Fan_Pen, False, False)
                                    DrawLineYZ(Cntr1, Cntr2, Cntr1b, Cntr2b, Fan_Pen, False)    'draw X
                                    DrawLineYZ(Cntr1, Cntr2b, Cntr1b, Cntr2, Fan_Pen, False)    'draw X
                                End If
                            Next Blk
                        Else
                            ' Edge-on circular fans use Width1..Width2 along their facing axis: Y
                            ' for Yneg/Ypos and Z for Zneg/Zpos.
                            For Each Blk As Block In Fan.blocks
                                If Blk.Solid.Include Then
                                    Select Case Fan.Direction
                                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                            Dim Cntr2, Cntr2b As Double
                                            Cntr2 = (Blk.Z1 + Blk.Z2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr2b = Cntr2 + 2 * Fan.Radius
                                            DrawLineYZ(Fan.Width1, Cntr2, Fan.Width2, Cntr2b, Fan_Pen, False)
                                            DrawLineYZ(Fan.Width1, Cntr2b, Fan.Width2, Cntr2, Fan_Pen, False)
                                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                            Dim Cntr1, Cntr1b As Double
                                            Cntr1 = (Blk.Y1 + Blk.Y2) / 2 + Fan.Coff2 - Fan.Radius
                                            Cntr1b = Cntr1 + 2 * Fan.Radius
                                            DrawLineYZ(Cntr1, Fan.Width1, Cntr1b, Fan.Width2, Fan_Pen, False)
                                            DrawLineYZ(Cntr1, Fan.Width2, Cntr1b, Fan.Width1, Fan_Pen, False)
                                    End Select
                                    Draw_BlockYZ(Blk, Fan_Pen, False, False)
                                End If
                            Next Blk
                        End If
                    End If
                End If
            End If
        Next Fan
        ' Each call creates fresh GDI+ objects, so they are released here and not carried to the
        ' next call.
        Fan_Pen.Dispose()
        Fan_Brush.Dispose()
    End Sub

    ''' <summary>
    ''' Highlights one vent with a 2-pixel pen in HighlightColor, whatever its Hidden and Include
    ''' flags are. A planar vent gets a rectangle in all three views, and any other vent has each
    ''' included block outlined. The temp argument, True by default, is passed to every primitive.
    ''' RefreshGraphics is called before the pen is released so the highlight shows at once.
    ''' </summary>
    Public Sub Draw_Vent(ByVal vnt As BCVent.Vent, Optional ByVal temp As Boolean = True)
        ' While the user's DontDraw flag is set, the method returns before creating the pen or
        ' refreshing.
        If glbDefinition.User.DontDraw Then Exit Sub
        Dim Pen1 As New Pen(EMod.HighlightColor)
        Pen1.Width = 2
        If vnt.PlaneSW = 1 Then
            DrawRectXY(vnt.X1, vnt.Y1, vnt.X2, vnt.Y2, Pen1, temp)
            DrawRectXZ(vnt.X1, vnt.Z1, vnt.X2, vnt.Z2, Pen1, temp)
            DrawRectYZ(vnt.Y1, vnt.Z1, vnt.Y2, vnt.Z2, Pen1, temp)
        Else
            For Each Blk As GlbBlk.Block In vnt.Blocks
                If Blk.Solid.Include Then Draw_Block(Blk, Pen1, False, temp)
            Next Blk
        End If
        RefreshGraphics()
        Pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Draws every vent whose Hidden flag is False and whose Include flag is set, in VentColor.
    ''' Each one is outlined with the pen and covered by a cross-hatch brush over the same extent.
    ''' The draw2d argument works as in Draw_Fans: All paints every view, and a single value
    ''' repaints only that view.
    ''' </summary>
    Public Sub Draw_Vents(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        'Drawing for Vent
        If EMod.BCVents Is Nothing OrElse EMod.BCVents.Count = 0 Then Exit Sub
        Dim Vent_Pen As New Pen(EMod.VentColor)
        ' The hatch brush has only a foreground colour, so the space between the hatch lines keeps
        ' the HatchBrush default background colour.
        Dim Vent_Brush As New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, EMod.VentColor)
        Dim vent As BCVent.Vent
        For Each vent In EMod.BCVents.Values
            If vent.Hidden = False And vent.Include Then
                ' A planar vent is drawn from its own coordinates. Each view gets an outline and a
                ' hatch fill of the vent's projection onto that plane.
                If vent.PlaneSW = 1 Then
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawRectXY(vent.X1, vent.Y1, vent.X2, vent.Y2, Vent_Pen, False)
                        FillRectXY(vent.X1, vent.Y1, vent.X2, vent.Y2, Vent_Brush, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawRectXZ(vent.X1, vent.Z1, vent.X2, vent.Z2, Vent_Pen, False)
                        FillRectXZ(vent.X1, vent.Z1, vent.X2, vent.Z2, Vent_Brush, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        DrawRectYZ(vent.Y1, vent.Z1, vent.Y2, vent.Z2, Vent_Pen, False)
                        FillRectYZ(vent.Y1, vent.Z1, vent.Y2, vent.Z2, Vent_Brush, False)
                    End If
                Else ' for a volumetric vent
                    ' In All mode, Draw_Block outlines the block in every view, and three fills
                    ' cover its extent in XY, XZ and YZ.
                    If draw2d = Draw2DWindow.All Then
                        For Each Blk As GlbBlk.Block In vent.Blocks
                            If Blk.Solid.Include Then
                                Draw_Block(Blk, Vent_Pen, False, False)
                                FillRectXY(Blk.X1, Blk.Y1, Blk.X2, Blk.Y2, Vent_Brush, False)    ' fill X
                                FillRectXZ(Blk.X1, Blk.Z1, Blk.X2, Blk.Z2, Vent_Brush, False)    ' fill X
                                FillRectYZ(Blk.Y1, Blk.Z1, Blk.Y2, Blk.Z2, Vent_Brush, False)    ' fill X
                            End If
                        Next Blk
                    End If
                    ' A single-view redraw outlines and hatches each included block only in the
                    ' requested view.
                    If draw2d = Draw2DWindow.XY Then
                        For Each Blk As GlbBlk.Block In vent.Blocks
                            If Blk.Solid.Include Then
                                Draw_BlockXY(Blk, Vent_Pen, False, False)    ' draw X Y
                                FillRectXY(Blk.X1, Blk.Y1, Blk.X2, Blk.Y2, Vent_Brush, False)    ' fill X
                            End If
                        Next Blk
                    End If
                    If draw2d = Draw2DWindow.XZ Then
                        For Each Blk As GlbBlk.Block In vent.Blocks
                            If Blk.Solid.Include Then
                                Draw_BlockXZ(Blk, Vent_Pen, False, False)    ' draw X
                                FillRectXZ(Blk.X1, Blk.Z1, Blk.X2, Blk.Z2, Vent_Brush, False)    ' Fill X
                            End If
                        Next Blk
                    End If
                    If draw2d = Draw2DWindow.YZ Then
                        For Each Blk As GlbBlk.Block In vent.Blocks
                            If Blk.Solid.Include Then
                                Draw_BlockYZ(Blk, Vent_Pen, False, False)    ' Draw X
                                FillRectYZ(Blk.Y1, Blk.Z1, Blk.Y2, Blk.Z2, Vent_Brush, False)    ' Fill X
                            End If
                        Next Blk
                    End If
                End If
            End If
        Next vent
        ' The pen and hatch brush are released once all vents are drawn.
        Vent_Pen.Dispose()
        Vent_Brush.Dispose()
    End Sub

    ''' <summary>
    ''' Highlights one flow bar segment by segment with a 2-pixel HighlightColor pen. Each segment
    ''' is drawn as an axis-aligned run. Only the end point's coordinate along the segment's axis is
    ''' used, and the other two coordinates come from the start point. For example, start (1,2,3)
    ''' and end (4,2,3) on an X segment give DrawXSeg(1, 4, 2, 3). RefreshGraphics is called once
    ''' after all segments.
    ''' </summary>
    Public Sub Draw_FlowBar(ByVal fb As BCFlowBarE.EFlowBarE, Optional ByVal temp As Boolean = True)
        ' While the user's DontDraw flag is set, nothing is drawn and no pen is created.
        If glbDefinition.User.DontDraw Then Exit Sub
        Dim highlight As Pen
        highlight = New Pen(EMod.HighlightColor)
        highlight.Width = 2

        Dim Start, End1 As BCFlowBarE.EFlowBarE.FBPoint
        Dim x1, y1, z1 As Double
        Dim x2, y2, z2 As Double
        For Each seg As BCFlowBarE.EFlowBarE.FBSegment In fb.lstFBSegments
            Start = seg.ptStart
            End1 = seg.ptEnd

            'Now start and end points for segment are known.
            Start.GetXYZGlb(x1, y1, z1, "")
            End1.GetXYZGlb(x2, y2, z2, "")
            ' Both the negative and positive direction of an axis map to the same drawing call.
            ' The order start→end is passed unchanged, so the sign of the direction does not alter
            ' the call.
            Select Case seg.Direction
                Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Xneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Xpos
                    'Pass values for an X segment.
                    DrawXSeg(x1, x2, y1, z1, highlight, temp)
                Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Yneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Ypos
                    'Pass values for a Y segment.
                    DrawYSeg(y1, y2, x1, z1, highlight, temp)
                Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Zneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Zpos
                    'Pass values for a Z segment.
                    DrawZSeg(z1, z2, x1, y1, highlight, temp)
            End Select
        Next seg

        ' The refresh runs once per flow bar, not once per segment.
        RefreshGraphics()
        highlight.Dispose()
    End Sub

    ''' <summary>
    ''' Draws every flow bar whose Include flag is set and whose Hidden flag is not, in HeatExColor,
    ''' using the same per-segment mapping as Draw_FlowBar. A segment is left out only in the view
    ''' that looks straight along it: X segments in YZ, Y segments in XZ and Z segments in XY. No
    ''' view is excluded in All mode, so every segment is drawn.
    ''' </summary>
    Public Sub Draw_Flowbars(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' A missing or empty list exits before the pen is created.
        If EMod.lstFlowBars Is Nothing OrElse EMod.lstFlowBars.Count = 0 Then Exit Sub
        Dim String_Pen As New Pen(EMod.HeatExColor)
        Dim FB As BCFlowBarE.EFlowBarE
        For Each FB In EMod.lstFlowBars
            If FB.Include AndAlso Not FB.Hidden Then
                'loop through segments of the flow bar.
                Dim Start, End1 As BCFlowBarE.EFlowBarE.FBPoint
                Dim x1, y1, z1 As Double
                Dim x2, y2, z2 As Double
                For Each seg As BCFlowBarE.EFlowBarE.FBSegment In FB.lstFBSegments
                    Start = seg.ptStart
                    End1 = seg.ptEnd

                    'Now start and end points for segment are known.
                    Start.GetXYZGlb(x1, y1, z1, "")
                    End1.GetXYZGlb(x2, y2, z2, "")
                    Select Case seg.Direction
                        Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Xneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Xpos
                            ' An X segment would collapse to a point in the YZ view, so it is
                            ' drawn in every mode except YZ.
                            If draw2d <> Draw2DWindow.YZ Then
                                'Pass values for an X segment.
                                DrawXSeg(x1, x2, y1, z1, String_Pen, False)
                            End If
                        Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Yneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Ypos
                            ' A Y segment runs along the XZ viewing axis, so it is skipped only
                            ' for XZ.
                            If draw2d <> Draw2DWindow.XZ Then
                                'Pass values for a Y segment.
                                DrawYSeg(y1, y2, x1, z1, String_Pen, False)
                            End If
                        Case BCFlowBarE.EFlowBarE.FBPlnDirEnum.Zneg, BCFlowBarE.EFlowBarE.FBPlnDirEnum.Zpos
                            ' A Z segment runs along the XY viewing axis, so it is skipped only
                            ' for XY.
                            If draw2d <> Draw2DWindow.XY Then
                                'Pass values for a Z segment.
                                DrawZSeg(z1, z2, x1, y1, String_Pen, False)
                            End If
                    End Select
                Next seg
            End If
        Next FB
        ' The single pen serves all flow bars and is released after the loop.
        String_Pen.Dispose()

    End Sub

#End Region

#Region " Draw Functions "

    ''' <summary>
    ''' Divides x by the magnitude of whichever component is larger, so the larger component of (x,
    ''' y) maps to ±1 and the smaller to a fraction. For example, x = 3 and y = -6 give temp = -6
    ''' and a result of 3 / 6 = 0.5. A zero vector returns 0 instead of dividing by zero.
    ''' </summary>
    Private Function xVecN(ByVal x As Double, ByVal y As Double) As Double
        'Unit vector in x-direction
        'x = x length of vector
        'y = y length of vector
        Dim temp As Single
        temp = 0
        ' When |x| equals |y|, x is chosen. Both have the same magnitude, so the divisor is the
        ' same either way.
        If Math.Abs(x) < Math.Abs(y) Then
            temp = CSng(y)
        Else
            temp = CSng(x)
        End If
        If temp = 0 Then
            xVecN = 0
        Else
            xVecN = x / Math.Abs(temp)
        End If
    End Function

    ''' <summary>
    ''' Works like xVecN but returns the y component. For example, x = 3 and y = -6 give -6 / 6 =
    ''' -1, so together with xVecN the pair (0.5, -1) keeps the direction of (3, -6) with its
    ''' largest component at magnitude 1. A zero vector gives 0.
    ''' </summary>
    Private Function yVecN(ByVal x As Double, ByVal y As Double) As Double
        'Unit vector in y-direction
        'x = x length of vector
        'y = y length of vector
        Dim temp As Double = 0
        If Math.Abs(x) < Math.Abs(y) Then
            temp = y
        Else
            temp = x
        End If
        If temp = 0 Then
            yVecN = 0
        Else
            yVecN = y / Math.Abs(temp)
        End If
    End Function

    ''' <summary>
    ''' Resets all three 2D views and redraws the whole model. LoadingSoDontDraw is cleared first,
    ''' then the multi-function level, the zoom flags, the translate flags and each window's zoom.
    ''' Draw_Model runs only after all of that, so the redraw is made with the reset state.
    ''' </summary>
    Public Sub FitView()
        LoadingSoDontDraw = False

        'reset multiFunc views
        glbDefinition.User.resetMultiFuncLevel()

        ' The zoom flags for all three windows are cleared together so no window keeps a zoomed
        ' state through the redraw.
        XYZoomFlg = False
        XZZoomFlg = False
        YZZoomFlg = False

        TransFlgXY = False  'Translate the XY window.
        TransFlgXZ = False  'Translate the XZ window.
        TransFlgYZ = False  'Translate the YZ window.

        ' The per-window zoom resets come after the flags and before the redraw so Draw_Model
        ' works from the reset zoom of every window.
        ResetXYZoom()
        ResetXZZoom()
        ResetYZZoom()
        ' A View_Change draw covers all windows through Draw2DWindow.All, unlike the per-view
        ' repaints the draw2d arguments above allow.
        Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)
    End Sub

#End Region

End Module
