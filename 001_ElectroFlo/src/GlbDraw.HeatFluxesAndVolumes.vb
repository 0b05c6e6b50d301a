' Draws the heat-flux, heated-volume and convection boundary conditions of GlbModel.CMod into the
' XY, XZ and YZ drawing windows, as lines, rectangles, block and solid outlines and name labels.
' Draw_HFluxes and Draw_HVols walk every entry of their model collection and skip hidden or
' excluded ones, and a Draw2DWindow argument chooses which windows they draw into. Draw_HVol and
' Draw_Conv instead highlight one given item in all three windows with a 2-pixel highlight pen,
' pass their temp flag through to the drawing helpers, and end with RefreshGraphics; both return
' at once when User.DontDraw is set. Each pen and brush is created per call and disposed in a
' Finally block.
Option Strict On
Option Explicit On 

Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Module GlbDraw

#Region "Draw Heat Flux"

    ''' <summary>
    ''' Each included, visible flux is drawn either as a plane (PlaneSW = 1) or as the set of block
    ''' surfaces it covers, in the heat-flux colour. With the default of All, every window that the
    ''' geometry shows up in gets drawn.
    ''' </summary>
    Public Sub Draw_HFluxes(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim solidbrush1 As SolidBrush
        ' Pen and brush are made before the Try, so the Finally below disposes them even on the
        ' empty-collection exit and on the invalid-direction throw.
        Dim pen1 As New Pen(GlbModel.CMod.HeatFluxColor)
        solidbrush1 = New SolidBrush(GlbModel.CMod.HeatFluxColor)
        Try

        ' This early exit sits inside the Try, so the pen and brush made above are still disposed.
        If (GlbModel.CMod.BCHeatFluxes.Count = 0) Then Exit Sub

        For Each Hflux As BCHeatFlux.HeatFlux In GlbModel.CMod.BCHeatFluxes.Values
            ' Not binds tighter than And, so this reads (Not Hidden) And Include: a flux must be
            ' both visible and included.
            If Not Hflux.Hidden And Hflux.Include Then
                ' A plane flux is drawn only in the two windows where the plane lies edge-on and
                ' projects to a line; the window facing it head-on gets nothing.
                If Hflux.PlaneSW = 1 Then 'Draw Plane HeatFlux
                    Select Case Hflux.Direction

                        ' A plane facing along X is labelled at X1 and halfway along the other
                        ' axis; for example, with Y1 = 0 and Y2 = 4 the XY label sits at (X1, 2).
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                DrawLineXY(Hflux.X1, Hflux.Y1, Hflux.X2, Hflux.Y2, pen1, False)
                                DrawStrXY(Hflux.Name, frmDraw3d_xy.Font, CSng(Hflux.X1), CSng((Hflux.Y1 + Hflux.Y2) / 2), solidbrush1, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(Hflux.X1, Hflux.Z1, Hflux.X2, Hflux.Z2, pen1, False)
                                DrawStrXZ(Hflux.Name, frmDraw3d_xz.Font, CSng(Hflux.X1), CSng((Hflux.Z1 + Hflux.Z2) / 2), solidbrush1, False, False)
                            End If

                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                DrawLineXY(Hflux.X1, Hflux.Y1, Hflux.X2, Hflux.Y2, pen1, False)
                                DrawStrXY(Hflux.Name, frmDraw3d_xy.Font, CSng((Hflux.X1 + Hflux.X2) / 2), CSng(Hflux.Y1), solidbrush1, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(Hflux.Y1, Hflux.Z1, Hflux.Y2, Hflux.Z2, pen1, False)
                                DrawStrYZ(Hflux.Name, frmDraw3d_yz.Font, CSng(Hflux.Y1), CSng((Hflux.Z1 + Hflux.Z2) / 2), solidbrush1, False, False)
                            End If

                        ' For a Z-facing plane the label moves to Z1 on the vertical axis and is
                        ' centred horizontally, e.g. X1 = 1, X2 = 5 puts the XZ label at (3, Z1).
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(Hflux.X1, Hflux.Z1, Hflux.X2, Hflux.Z2, pen1, False)
                                DrawStrXZ(Hflux.Name, frmDraw3d_xz.Font, CSng((Hflux.X1 + Hflux.X2) / 2), CSng(Hflux.Z1), solidbrush1, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(Hflux.Y1, Hflux.Z1, Hflux.Y2, Hflux.Z2, pen1, False)
                                DrawStrYZ(Hflux.Name, frmDraw3d_yz.Font, CSng((Hflux.Y1 + Hflux.Y2) / 2), CSng(Hflux.Z1), solidbrush1, False, False)
                            End If

                        ' An unknown direction aborts the whole loop, so any fluxes after this one
                        ' are not drawn; the Finally still disposes the pen and brush.
                        Case Else
                            Throw New Exception("Invalid Direction of Heat Flux")
                    End Select
                Else
                    ' Surface-based fluxes get no name label. A Draw2DWindow value other than the
                    ' four handled here draws nothing for them.
                    If draw2d = Draw2DWindow.All Then

                        ' A surface is drawn only when the solid owning its block is included,
                        ' whatever the flux's own Include value.
                        For Each surf In Hflux.TSurfaces
                            If surf.Block.Solid.Include Then Draw_Surface(surf, pen1, False)
                        Next

                    ElseIf draw2d = Draw2DWindow.XY Then

                        For Each surf In Hflux.TSurfaces
                            If surf.Block.Solid.Include Then Draw_SurfaceXY(surf, pen1, False)
                        Next

                    ElseIf draw2d = Draw2DWindow.XZ Then

                        For Each surf In Hflux.TSurfaces
                            If surf.Block.Solid.Include Then Draw_SurfaceXZ(surf, pen1, False)
                        Next

                    ElseIf draw2d = Draw2DWindow.YZ Then

                        For Each surf In Hflux.TSurfaces
                            If surf.Block.Solid.Include Then Draw_SurfaceYZ(surf, pen1, False)
                        Next

                    End If

                End If
            End If
        Next
        Finally
            ' Both GDI objects are released here on every path out of the Try.
            pen1.Dispose()
            solidbrush1.Dispose()
        End Try
    End Sub

#End Region

#Region "Draw Heated Volume"
    ''' <summary>
    ''' Unlike Draw_HVols, this draws one volume without checking Hidden or Include, and draws no
    ''' name label.
    ''' </summary>
    Public Sub Draw_HVol(ByVal hvol As BCHeatedVolume.HeatedVolume, Optional ByVal temp As Boolean = True)
        ' Returning here comes before the pen is created, so there is nothing to dispose.
        If GlbDefinition.User.DontDraw Then Exit Sub
        'Draws a Solid or Plane Heated Volume at the location
        Dim pen1 As Pen
        'Draws plane in all three 2d planes
        pen1 = New Pen(GlbModel.CMod.HighlightColor)
        pen1.Width = 2
        Try
        ' A plane volume is outlined as a rectangle in all three windows, whatever direction it
        ' faces.
        If hvol.PlaneSW = 1 Then
            DrawRectXY(hvol.X1, hvol.Y1, hvol.X2, hvol.Y2, pen1, temp)
            DrawRectXZ(hvol.X1, hvol.Z1, hvol.X2, hvol.Z2, pen1, temp)
            DrawRectYZ(hvol.Y1, hvol.Z1, hvol.Y2, hvol.Z2, pen1, temp)

        Else
            ' blnBlocks chooses between the volume's Blocks and its Solids list; each element is
            ' skipped when its solid is excluded.
            If hvol.blnBlocks Then
                For Each bl In hvol.Blocks
                    If bl.Solid.Include Then Draw_Block(bl, pen1, False, temp)
                Next
            Else
                'Draw the solids
                For Each so In hvol.Solids
                    If so.Include Then Draw_Solid(so, pen1, temp)
                Next
            End If
        End If
        ' The refresh runs only after drawing completes; if a helper throws, no refresh happens
        ' but the pen is still disposed.
        RefreshGraphics()
        Finally
            pen1.Dispose()
        End Try
    End Sub
    '****************************************
    'Purpose: Draws heated volumes throughout
    'Inputs:  draw2d - Draw2DWindow window to draw on

    Public Sub Draw_HVols(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' This check comes before any GDI object is created, so exiting here needs no cleanup.
        If GlbModel.CMod.BCHeatedVolumes.Count = 0 Then Exit Sub

        Dim solidbrush1, NameBrush As SolidBrush
        Dim pen1 As Pen = New Pen(GlbModel.CMod.HeatedVolumeColor)
        solidbrush1 = New SolidBrush(GlbModel.CMod.HeatedVolumeColor)
        ' NameBrush is the same object as solidbrush1, not a copy, so only solidbrush1 is disposed
        ' in the Finally; disposing both would dispose one brush twice.
        NameBrush = solidbrush1
        Try

        'Volumes
        For Each HeatVol As BCHeatedVolume.HeatedVolume In GlbModel.CMod.BCHeatedVolumes.Values
            If Not HeatVol.Hidden And HeatVol.Include Then
                ' A plane heated volume gets a rectangle plus a label at the rectangle's centre in
                ' each selected window, e.g. X 0..10 and Y 2..6 label the XY view at (5, 4).
                If HeatVol.PlaneSW = 1 Then 'Draw Plane Heated Volume
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                        DrawRectXY(HeatVol.X1, HeatVol.Y1, HeatVol.X2, HeatVol.Y2, pen1, False)
                        DrawStrXY(HeatVol.Name, frmDraw3d_xy.Font, CSng((HeatVol.X1 + HeatVol.X2) / 2), CSng((HeatVol.Y1 + HeatVol.Y2) / 2), NameBrush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                        DrawRectXZ(HeatVol.X1, HeatVol.Z1, HeatVol.X2, HeatVol.Z2, pen1, False)
                        DrawStrXZ(HeatVol.Name, frmDraw3d_xz.Font, CSng((HeatVol.X1 + HeatVol.X2) / 2), CSng((HeatVol.Z1 + HeatVol.Z2) / 2), NameBrush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                        DrawRectYZ(HeatVol.Y1, HeatVol.Z1, HeatVol.Y2, HeatVol.Z2, pen1, False)
                        DrawStrYZ(HeatVol.Name, frmDraw3d_yz.Font, CSng((HeatVol.Y1 + HeatVol.Y2) / 2), CSng((HeatVol.Z1 + HeatVol.Z2) / 2), NameBrush, False, False)
                    End If
                Else 'Draw Solid Heated Volume
                    ' A block-based volume is labelled once per included block at that block's
                    ' centre, so a volume spread over several blocks shows its name several times.
                    If HeatVol.blnBlocks Then

                        ' For All, Draw_Block outlines the block in every window, and one label is
                        ' written into each of the three windows.
                        If draw2d = Draw2DWindow.All Then
                            For Each block In HeatVol.Blocks
                                If block.Solid.Include Then
                                    Draw_Block(block, pen1, False, False)
                                    DrawStrXY(HeatVol.Name, frmDraw3d_xy.Font, CSng((block.X1 + block.X2) / 2), CSng((block.Y1 + block.Y2) / 2), NameBrush, False, False)
                                    DrawStrXZ(HeatVol.Name, frmDraw3d_xz.Font, CSng((block.X1 + block.X2) / 2), CSng((block.Z1 + block.Z2) / 2), NameBrush, False, False)
                                    DrawStrYZ(HeatVol.Name, frmDraw3d_yz.Font, CSng((block.Y1 + block.Y2) / 2), CSng((block.Z1 + block.Z2) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XY Then
                            For Each block In HeatVol.Blocks
                                If block.Solid.Include Then
                                    Draw_BlockXY(block, pen1, False, False)
                                    DrawStrXY(HeatVol.Name, frmDraw3d_xy.Font, CSng((block.X1 + block.X2) / 2), CSng((block.Y1 + block.Y2) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XZ Then
                            For Each block In HeatVol.Blocks
                                If block.Solid.Include Then
                                    Draw_BlockXZ(block, pen1, False, False)
                                    DrawStrXZ(HeatVol.Name, frmDraw3d_xz.Font, CSng((block.X1 + block.X2) / 2), CSng((block.Z1 + block.Z2) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.YZ Then
                            For Each block In HeatVol.Blocks
                                If block.Solid.Include Then
                                    Draw_BlockYZ(block, pen1, False, False)
                                    DrawStrYZ(HeatVol.Name, frmDraw3d_yz.Font, CSng((block.Y1 + block.Y2) / 2), CSng((block.Z1 + block.Z2) / 2), NameBrush, False, False)
                                End If
                            Next
                        End If
                    Else
                        ' A solid-based volume draws every component block of each included solid,
                        ' then labels the solid once at the centre of its Xmin..Xmax, Ymin..Ymax,
                        ' Zmin..Zmax range.
                        If draw2d = Draw2DWindow.All Then
                            For Each solid In HeatVol.Solids
                                If solid.Include Then
                                    ' Components are drawn without any Include test of their own;
                                    ' only the parent solid's Include decides.
                                    For Each comp In solid.Components.Values
                                        Draw_Block(comp, pen1, False, False)
                                    Next
                                    DrawStrXY(HeatVol.Name, frmDraw3d_xy.Font, CSng((solid.Xmin + solid.Xmax) / 2), CSng((solid.Ymin + solid.Ymax) / 2), NameBrush, False, False)
                                    DrawStrXZ(HeatVol.Name, frmDraw3d_xz.Font, CSng((solid.Xmin + solid.Xmax) / 2), CSng((solid.Zmin + solid.Zmax) / 2), NameBrush, False, False)
                                    DrawStrYZ(HeatVol.Name, frmDraw3d_yz.Font, CSng((solid.Ymin + solid.Ymax) / 2), CSng((solid.Zmin + solid.Zmax) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XY Then
                            For Each solid In HeatVol.Solids
                                If solid.Include Then
                                    For Each comp In solid.Components.Values
                                        Draw_BlockXY(comp, pen1, False, False)
                                    Next
                                    DrawStrXY(HeatVol.Name, frmDraw3d_xy.Font, CSng((solid.Xmin + solid.Xmax) / 2), CSng((solid.Ymin + solid.Ymax) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XZ Then
                            For Each solid In HeatVol.Solids
                                If solid.Include Then
                                    For Each comp In solid.Components.Values
                                        Draw_BlockXZ(comp, pen1, False, False)
                                    Next
                                    DrawStrXZ(HeatVol.Name, frmDraw3d_xz.Font, CSng((solid.Xmin + solid.Xmax) / 2), CSng((solid.Zmin + solid.Zmax) / 2), NameBrush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.YZ Then
                            For Each solid In HeatVol.Solids
                                If solid.Include Then
                                    For Each comp In solid.Components.Values
                                        Draw_BlockYZ(comp, pen1, False, False)
                                    Next
                                    DrawStrYZ(HeatVol.Name, frmDraw3d_yz.Font, CSng((solid.Ymin + solid.Ymax) / 2), CSng((solid.Zmin + solid.Zmax) / 2), NameBrush, False, False)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
        Finally
            ' NameBrush is not disposed separately because it refers to solidbrush1.
            pen1.Dispose()
            solidbrush1.Dispose()
        End Try
    End Sub

#End Region

#Region "Convection"
    ''' <summary>
    ''' Highlights one convection condition; unlike the heat-volume routines, temp is passed to the
    ''' label calls too, not only to the shape calls.
    ''' </summary>
    Public Sub Draw_Conv(ByVal conv As BCConvection.Convection, Optional ByVal temp As Boolean = True)
        If GlbDefinition.User.DontDraw Then Exit Sub
        'Draw convection cond
        Dim solidbrush1 As SolidBrush
        Dim pen1 As Pen
        pen1 = New Pen(GlbModel.CMod.HighlightColor)
        solidbrush1 = New SolidBrush(GlbModel.CMod.HighlightColor)
        pen1.Width = 2
        Try
        ' A plane convection is drawn as a rectangle in the window facing it and as lines plus
        ' labels in the two windows where it is edge-on.
        If conv.PlaneSW = 1 Then
            Select Case conv.Direction
                ' An X-facing plane appears as a YZ rectangle; its XY and XZ labels sit at X1,
                ' centred along Y or Z.
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    DrawRectYZ(conv.Y1, conv.Z1, conv.Y2, conv.Z2, pen1, temp)
                    DrawLineXY(conv.X1, conv.Y1, conv.X2, conv.Y2, pen1, temp)
                    DrawLineXZ(conv.X1, conv.Z1, conv.X2, conv.Z2, pen1, temp)
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(conv.X1), CSng((conv.Y1 + conv.Y2) / 2), solidbrush1, temp, False)
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(conv.X1), CSng((conv.Z1 + conv.Z2) / 2), solidbrush1, temp, False)
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    DrawRectXZ(conv.X1, conv.Z1, conv.X2, conv.Z2, pen1, temp)
                    DrawLineXY(conv.X1, conv.Y1, conv.X2, conv.Y2, pen1, temp)
                    DrawLineYZ(conv.Y1, conv.Z1, conv.Y2, conv.Z2, pen1, temp)
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((conv.X1 + conv.X2) / 2), CSng(conv.Y1), solidbrush1, temp, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(conv.Y1), CSng((conv.Z1 + conv.Z2) / 2), solidbrush1, temp, False)
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    DrawRectXY(conv.X1, conv.Y1, conv.X2, conv.Y2, pen1, temp)
                    DrawLineXZ(conv.X1, conv.Z1, conv.X2, conv.Z2, pen1, temp)
                    DrawLineYZ(conv.Y1, conv.Z1, conv.Y2, conv.Z2, pen1, temp)
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((conv.X1 + conv.X2) / 2), CSng(conv.Z1), solidbrush1, temp, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((conv.Y1 + conv.Y2) / 2), CSng(conv.Z1), solidbrush1, temp, False)
                ' The throw skips RefreshGraphics, but the Finally still disposes the pen and
                ' brush.
                Case Else
                    Throw New Exception("Invalid Direction of Convection")
            End Select
        Else
            ' Each surface of an included solid is outlined and then labelled in the two windows
            ' where the face is seen edge-on.
            For Each surf In conv.TSurfaces
                If surf.Block.Solid.Include Then
                    Draw_Surface(surf, pen1, temp)
                    Dim x, y, z As Double
                    ' The label sits on the face itself: an X1 face uses the block's X1 and an X2
                    ' face its X2, centred on the other axis. For example, a block with X 0..10
                    ' and Y 0..4 and an X2 face is labelled in XY at (10, 2).
                    Select Case surf.Direction
                        Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                            If surf.Direction = GlbGeom.SurfDirEnum.X1 Then
                                x = surf.Block.X1
                            Else
                                x = surf.Block.X2
                            End If
                            DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(x), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), solidbrush1, temp, False)
                            DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(x), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), solidbrush1, temp, False)
                        Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                            If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then
                                y = surf.Block.Y1
                            Else
                                y = surf.Block.Y2
                            End If
                            DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(y), solidbrush1, temp, False)
                            DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), solidbrush1, temp, False)
                        ' A direction outside these six cases still has its surface drawn above,
                        ' but gets no label.
                        Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                            If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then
                                z = surf.Block.Z1
                            Else
                                z = surf.Block.Z2
                            End If
                            DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(z), solidbrush1, temp, False)
                            DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(z), solidbrush1, temp, False)
                    End Select
                End If
            Next
        End If

        ' Refreshes once after all shapes and labels are drawn, rather than once per element.
        RefreshGraphics()
        Finally
            pen1.Dispose()
            solidbrush1.Dispose()
        End Try

    End Sub
#End Region

End Module
