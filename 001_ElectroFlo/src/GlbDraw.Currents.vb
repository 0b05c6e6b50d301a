' Draws every visible, included current boundary condition of the current model onto either all
' views or a single 2D projection (XY, XZ or YZ), using the model's current color. Each boundary
' condition is drawn from one of two sources: its own stored corner coordinates, or the geometry
' points and surfaces it resolves to. Points become dots and 2D regions become outlines, each
' labeled with the boundary condition's name. Drawing work is handed to the module's DrawLine,
' DrawStr, DrawPSet and Draw_Surface helpers, which all receive the same pen and brush.
Partial Module GlbDraw


    ''' <summary>
    ''' The draw2d argument picks the target. All draws into every view, while XY, XZ or YZ draw
    ''' only into that projection. Every helper is called with False as its first flag, so all views
    ''' handled here get the same value for it.
    ''' </summary>
    Public Sub Draw_Currs(Optional ByVal draw2d As GlbDraw.Draw2DWindow = GlbDraw.Draw2DWindow.All)
        ' The pen and brush are created once per call and shared by every boundary condition drawn
        ' below. The Using blocks dispose them on every exit, including the early Exit Sub and the
        ' exception further down.
        Using CurPen As Pen = New Pen(GlbModel.CMod.CurrentColor)
        Using CurBrush As New SolidBrush(GlbModel.CMod.CurrentColor)

        ' An empty collection returns at once, so nothing is drawn and nothing is thrown.
        If GlbModel.CMod.BCCurrents.Count = 0 Then Exit Sub

        ' Values are visited in the dictionary's enumeration order, so later entries paint over
        ' earlier ones where they overlap.
        For Each blk As BCCurrent.Current In GlbModel.CMod.BCCurrents.Values
            ' The non-short-circuit And evaluates both properties. A boundary condition is drawn
            ' only when it is not hidden and is also included.
            If Not blk.Hidden And blk.Include Then

                ' With the plane switch on, the shape comes straight from the boundary condition's
                ' own X1..Z2 fields. Otherwise it is resolved through getAllPoints or
                ' getAllSurfaces in the Else branch.
                If blk.PlaneSW = ePlaneSW.ON Then
                    ' A GeomType other than Point or Region_2D matches no case and draws nothing.
                    Select Case blk.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            ' The All view uses Draw_PtBC with a Z coordinate. Each single
                            ' projection instead drops the axis it lacks and draws a size-10 dot.
                            If draw2d = Draw2DWindow.All Then
                                Draw_PtBC(blk.X1, blk.Y1, blk.Z1, CurBrush, False)
                            ElseIf draw2d = Draw2DWindow.XY Then
                                DrawPSetXY(blk.X1, blk.Y1, CurBrush, 10, False)
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                DrawPSetXZ(blk.X1, blk.Z1, CurBrush, 10, False)
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                DrawPSetYZ(blk.Y1, blk.Z1, CurBrush, 10, False)
                            End If
                        ' A planar region is drawn as a line from corner 1 to corner 2 in the two
                        ' projections that contain its normal axis, since it would appear edge-on
                        ' there. In the projection perpendicular to the normal, nothing is drawn.
                        ' For example, an X-normal region with draw2d = YZ draws nothing.
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'draw block:
                            Select Case blk.Direction
                                ' An X-normal region appears in XY and XZ.
                                Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then DrawLineXY(blk.X1, blk.Y1, blk.X2, blk.Y2, CurPen, False)
                                    ' The label sits at X1, halfway along the other axis. For Y1 =
                                    ' 2 and Y2 = 6 the name is placed at (X1, 4).
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, blk.X1, (blk.Y1 + blk.Y2) / 2, CurBrush, False, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then DrawLineXZ(blk.X1, blk.Z1, blk.X2, blk.Z2, CurPen, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, blk.X1, (blk.Z1 + blk.Z2) / 2, CurBrush, False, False)
                                ' A Y-normal region appears in XY and YZ. Its XY label is centered
                                ' in X at Y1, and its YZ label sits at Y1, centered in Z.
                                Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then DrawLineXY(blk.X1, blk.Y1, blk.X2, blk.Y2, CurPen, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, (blk.X1 + blk.X2) / 2, blk.Y1, CurBrush, False, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then DrawLineYZ(blk.Y1, blk.Z1, blk.Y2, blk.Z2, CurPen, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, blk.Y1, (blk.Z1 + blk.Z2) / 2, CurBrush, False, False)
                                ' A Z-normal region appears in XZ and YZ, and each label sits at
                                ' Z1 with the remaining axis centered.
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then DrawLineXZ(blk.X1, blk.Z1, blk.X2, blk.Z2, CurPen, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, (blk.X1 + blk.X2) / 2, blk.Z1, CurBrush, False, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then DrawLineYZ(blk.Y1, blk.Z1, blk.Y2, blk.Z2, CurPen, False)
                                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, (blk.Y1 + blk.Y2) / 2, blk.Z1, CurBrush, False, False)

                                ' Any direction outside the six plane directions aborts drawing of
                                ' all remaining boundary conditions. The pen and brush are still
                                ' disposed by the Using blocks.
                                Case Else
                                    Throw New Exception("Invalid Direction of Heat Flux")
                            End Select
                    End Select
                Else
                    ' With the plane switch off, the geometry comes from the model points or
                    ' surfaces the boundary condition resolves to. There can be several of each,
                    ' and each one is drawn separately.
                    Select Case blk.GeomType
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                            ' The point list is fetched once and reused by whichever view branch
                            ' runs.
                            Dim pts As List(Of GlbGeom.Point_XYZ) = blk.getAllPoints
                            If draw2d = Draw2DWindow.All Then
                                For Each p As GlbGeom.Point_XYZ In pts

                                    Draw_PtBC(p.X, p.Y, p.Z, CurBrush, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XY Then
                                For Each p As GlbGeom.Point_XYZ In pts
                                    DrawPSetXY(p.X, p.Y, CurBrush, 10, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                For Each p As GlbGeom.Point_XYZ In pts
                                    DrawPSetXZ(p.X, p.Z, CurBrush, 10, False)
                                Next
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                For Each p As GlbGeom.Point_XYZ In pts
                                    DrawPSetYZ(p.Y, p.Z, CurBrush, 10, False)
                                Next
                            End If
                        ' Each resolved surface is a face of a block. Its position comes from that
                        ' block's bounds, not from the boundary condition's own coordinates.
                        Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                            'find surface:
                            Dim srfcs As List(Of GlbSurface.Surface) = blk.getAllSurfaces
                            For Each srfc As GlbSurface.Surface In srfcs

                                ' Surfaces whose owning solid is excluded are skipped, even though
                                ' the boundary condition itself is included.
                                If (srfc.Block.Solid.Include) Then
                                    ' In the All view the full surface is drawn, then the name is
                                    ' written in the two projections that show the face edge-on.
                                    If draw2d = Draw2DWindow.All Then
                                        Draw_Surface(srfc, CurPen, False)
                                        ' A Direction matching none of the three axis pairs draws
                                        ' the surface with no label and throws nothing, unlike the
                                        ' plane-switch branch above.
                                        Select Case srfc.Direction
                                            ' An X1 face lies at the block's minimum X and an X2
                                            ' face at its maximum. That X becomes the label
                                            ' position, with the second axis centered. For
                                            ' example, a block with X2 = 10, Y1 = 0 and Y2 = 4
                                            ' labels an X2 face at (10, 2) in XY.
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.X1 Then
                                                    _temp = srfc.Block.X1
                                                Else
                                                    _temp = srfc.Block.X2
                                                End If
                                                DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, _temp, (srfc.Block.Y1 + srfc.Block.Y2) / 2, CurBrush, False, False)
                                                DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, _temp, (srfc.Block.Z1 + srfc.Block.Z2) / 2, CurBrush, False, False)
                                            ' Y faces are labeled in XY, centered in X, and in YZ,
                                            ' centered in Z, at the face's Y.
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Y1 Then
                                                    _temp = srfc.Block.Y1
                                                Else
                                                    _temp = srfc.Block.Y2
                                                End If
                                                DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, (srfc.Block.X1 + srfc.Block.X2) / 2, _temp, CurBrush, False, False)
                                                DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, _temp, (srfc.Block.Z1 + srfc.Block.Z2) / 2, CurBrush, False, False)
                                            ' Z faces are labeled in XZ, centered in X, and in YZ,
                                            ' centered in Y, at the face's Z.
                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                                    _temp = srfc.Block.Z1
                                                Else
                                                    _temp = srfc.Block.Z2
                                                End If
                                                DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, (srfc.Block.X1 + srfc.Block.X2) / 2, _temp, CurBrush, False, False)
                                                DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, (srfc.Block.Y1 + srfc.Block.Y2) / 2, _temp, CurBrush, False, False)
                                        End Select
                                    ElseIf draw2d = Draw2DWindow.XY Then
                                        ' In the XY-only view, only X and Y faces are labeled. A Z
                                        ' face still gets its outline but no name, because it has
                                        ' no case below.
                                        Draw_SurfaceXY(srfc, CurPen, False)
                                        Select Case srfc.Direction
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.X1 Then
                                                    _temp = srfc.Block.X1
                                                Else
                                                    _temp = srfc.Block.X2
                                                End If
                                                DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, _temp, (srfc.Block.Y1 + srfc.Block.Y2) / 2, CurBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Y1 Then
                                                    _temp = srfc.Block.Y1
                                                Else
                                                    _temp = srfc.Block.Y2
                                                End If
                                                DrawStrXY(blk.Name, GlbFormDeclaration.frmDraw3d_xy.Font, (srfc.Block.X1 + srfc.Block.X2) / 2, _temp, CurBrush, False, False)

                                        End Select

                                    ElseIf draw2d = Draw2DWindow.XZ Then
                                        ' In the XZ-only view, X and Z faces get labels and Y
                                        ' faces get only their outline.
                                        Draw_SurfaceXZ(srfc, CurPen, False)
                                        Select Case srfc.Direction
                                            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.X1 Then
                                                    _temp = srfc.Block.X1
                                                Else
                                                    _temp = srfc.Block.X2
                                                End If
                                                DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, _temp, (srfc.Block.Z1 + srfc.Block.Z2) / 2, CurBrush, False, False)
                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                                    _temp = srfc.Block.Z1
                                                Else
                                                    _temp = srfc.Block.Z2
                                                End If
                                                DrawStrXZ(blk.Name, GlbFormDeclaration.frmDraw3d_xz.Font, (srfc.Block.X1 + srfc.Block.X2) / 2, _temp, CurBrush, False, False)

                                        End Select

                                    ElseIf draw2d = Draw2DWindow.YZ Then
                                        ' In the YZ-only view, Y and Z faces get labels and X
                                        ' faces get only their outline.
                                        Draw_SurfaceYZ(srfc, CurPen, False)
                                        Select Case srfc.Direction
                                            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Y1 Then
                                                    _temp = srfc.Block.Y1
                                                Else
                                                    _temp = srfc.Block.Y2
                                                End If
                                                ' The face's Y is the horizontal coordinate and the
                                                ' block's mid-Z the vertical one, matching the
                                                ' argument order DrawStrYZ takes elsewhere in this
                                                ' method.
                                                DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, _temp, (srfc.Block.Z1 + srfc.Block.Z2) / 2, CurBrush, False, False)

                                            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                                                Dim _temp As Double
                                                If srfc.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                                    _temp = srfc.Block.Z1
                                                Else
                                                    _temp = srfc.Block.Z2
                                                End If
                                                ' For Z faces the horizontal coordinate is the
                                                ' block's mid-Y and the vertical one is the face's
                                                ' Z.
                                                DrawStrYZ(blk.Name, GlbFormDeclaration.frmDraw3d_yz.Font, (srfc.Block.Y1 + srfc.Block.Y2) / 2, _temp, CurBrush, False, False)
                                        End Select
                                    End If
                                End If
                            Next


                    End Select
                End If

            End If
        Next
        End Using
        End Using
    End Sub


End Module
