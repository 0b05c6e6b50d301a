' Draws convection and radiation boundary conditions and point sources onto the three orthographic
' 2D views (XY, XZ, YZ), as lines, rectangles, surface outlines, name labels and point markers.
' Each condition is drawn in one of two ways chosen by its PlaneSW flag: either as a plane given
' by its own X1..Z2 coordinates and a Direction, or as the list of block surfaces or blocks it is
' attached to. Draw_Convs and Draw_Rads repaint every visible, included condition in the model
' colours, and can limit the work to one view through the draw2d argument. Draw_Rad and
' Draw_PSource highlight a single item in the highlight colour and pass the caller's temp flag
' through, then call RefreshGraphics so the marks show at once.
Option Explicit On
Imports Kitware.VTK

Partial Module GlbDrawE
#Region "Secondary Methods after Interface"

    Public Sub Draw_Convs(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' The pen and brush are created once for the whole pass and shared by every convection;
        ' the Using block disposes them on every way out, including the early Exit Sub and any
        ' exception thrown below.
        Using p As New Pen(EMod.ConvectionColor), lbr As New SolidBrush(EMod.ConvectionColor)

        ' An empty collection exits at once; the Using block still disposes the pen and brush.
        If EMod.BCConvections.Count = 0 Then Exit Sub
        For Each Conv As BCConvection.Convection In EMod.BCConvections.Values
            ' A convection is drawn only when it is both not hidden and included; either flag
            ' alone is enough to skip it. Both sides of this And are always evaluated.
            If Conv.Hidden = False And Conv.Include Then
                ' PlaneSW = 1 means the convection is a plane given by its own corner coordinates;
                ' any other value means it is defined by the block surfaces in TSurfaces.
                If Conv.PlaneSW = 1 Then
                    Select Case Conv.Direction
                        ' An X-direction plane sits at x = X1 and is seen edge-on in XY and XZ,
                        ' where it shows as a line. Its label goes at that x and halfway along the
                        ' other axis, e.g. X1 = 2, Y1 = 0, Y2 = 4 puts the XY label at (2, 2). The
                        ' YZ view, which faces the plane, draws nothing for it here.
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                Call DrawLineXY(Conv.X1, Conv.Y1, Conv.X2, Conv.Y2, p, False)
                                Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, Conv.X1, (Conv.Y1 + Conv.Y2) / 2, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                Call DrawLineXZ(Conv.X1, Conv.Z1, Conv.X2, Conv.Z2, p, False)
                                Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, Conv.X1, (Conv.Z1 + Conv.Z2) / 2, lbr, False, False)
                            End If
                        ' A Y-direction plane sits at y = Y1 and shows as a line in XY and YZ; in
                        ' XY the label is centred on x, and in YZ it sits at Y1 with z at the
                        ' midpoint.
                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                Call DrawLineXY(Conv.X1, Conv.Y1, Conv.X2, Conv.Y2, p, False)
                                Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, (Conv.X1 + Conv.X2) / 2, Conv.Y1, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                Call DrawLineYZ(Conv.Y1, Conv.Z1, Conv.Y2, Conv.Z2, p, False)
                                Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, Conv.Y1, (Conv.Z1 + Conv.Z2) / 2, lbr, False, False)
                            End If
                        ' A Z-direction plane sits at z = Z1 and shows as a line in XZ and YZ,
                        ' with the label at Z1 and the other axis at its midpoint. XY gets
                        ' nothing.
                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                Call DrawLineXZ(Conv.X1, Conv.Z1, Conv.X2, Conv.Z2, p, False)
                                Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, (Conv.X1 + Conv.X2) / 2, Conv.Z1, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                Call DrawLineYZ(Conv.Y1, Conv.Z1, Conv.Y2, Conv.Z2, p, False)
                                Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, (Conv.Y1 + Conv.Y2) / 2, Conv.Z1, lbr, False, False)
                            End If
                        ' Any other Direction value aborts the whole pass, so convections later in
                        ' the collection are not drawn.
                        Case Else
                            Throw New Exception("Invalid Direction of convection")
                    End Select
                Else
                    ' Surface-defined convection: every attached surface is drawn separately, and
                    ' each one gets its own copy of the name label.
                    For Each srf As Surface In Conv.TSurfaces
                        ' Surfaces on blocks whose solid is not included are skipped, even though
                        ' the convection itself is included.
                        If srf.Block.Solid.Include Then
                            ' The global face direction picks which block coordinate the face lies
                            ' on: X1/Y1/Z1 faces use the block's lower bound on that axis, and
                            ' X2/Y2/Z2 faces use the upper bound.
                            Dim sfd As SurfDirEnum = srf.GetGlobalDirection
                            ' With All, the surface is outlined in every view and labelled in the
                            ' two views where the face is seen edge-on.
                            If draw2d = Draw2DWindow.All Then
                                Call Draw_Surface(srf, p, False)
                                ' Example: a block spanning X 0..5, Y 1..3, Z 0..2 with an X2 face
                                ' puts the XY label at (5, 2) and the XZ label at (5, 1).
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, xpos, (srf.Block.Y1 + srf.Block.Y2) / 2, lbr, False, False)
                                        Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, xpos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, ypos, lbr, False, False)
                                        Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, ypos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, zpos, lbr, False, False)
                                        Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, zpos, lbr, False, False)

                                End Select
                            ElseIf draw2d = Draw2DWindow.XY Then
                                ' For a single view the surface outline is drawn whatever its
                                ' direction. A face gets a label only if the view shows it
                                ' edge-on; in XY, a Z-facing surface is outlined but not labelled.
                                Call Draw_SurfaceXY(srf, p, False)
                                ' Only X and Y faces are labelled in XY; other directions fall
                                ' through the Select without a label.
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, xpos, (srf.Block.Y1 + srf.Block.Y2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrXY(Conv.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, ypos, lbr, False, False)
                                End Select
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                ' In the XZ view only X and Z faces are labelled; Y faces are
                                ' outlined but get no label.
                                Call Draw_SurfaceXZ(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, xpos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)

                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrXZ(Conv.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, zpos, lbr, False, False)

                                End Select
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                ' In the YZ view only Y and Z faces are labelled; X faces are
                                ' outlined but get no label.
                                Call Draw_SurfaceYZ(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, ypos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrYZ(Conv.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, zpos, lbr, False, False)

                                End Select
                            End If
                        End If
                    Next
                End If
            End If
        Next
        End Using

    End Sub

    ''' <summary>
    ''' Highlights one radiation condition in every view at once. There is no draw2d filter, and the
    ''' caller's temp flag is passed to every drawing call.
    ''' </summary>
    Public Sub Draw_Rad(ByVal rad As BCRadiation.Radiation, Optional ByVal temp As Boolean = True)
        '          Caution, draw right on screen, have to refresh to clear
        If GlbDefinition.User.DontDraw Then Exit Sub

        ' Unlike Draw_Rads, the model's highlight colour is used here, not the radiation colour.
        ' Width 2 makes the highlight stand out over the normal one-pass drawing.
        Using p As New Pen(EMod.HighlightColor), lbr As New SolidBrush(EMod.HighlightColor)
        p.Width = 2
        ' In plane mode the view that faces the plane gets a rectangle over the plane's extent,
        ' and the two edge-on views get a line and a label, positioned as in Draw_Convs.
        If rad.PlaneSW = 1 Then
            Select Case rad.Direction
                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                    ' An X-direction plane is drawn as a Y1..Y2 by Z1..Z2 rectangle in YZ and as
                    ' lines at x = X1 in XY and XZ.
                    Call DrawRectYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, p, temp)
                    Call DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, p, temp)
                    Call DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, p, temp)
                    Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, rad.X1, (rad.Y1 + rad.Y2) / 2, lbr, temp, False)
                    Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, rad.X1, (rad.Z1 + rad.Z2) / 2, lbr, temp, False)
                Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                    ' A Y-direction plane faces the XZ view, so the rectangle goes there and the
                    ' lines go in XY and YZ.
                    Call DrawRectXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, p, temp)
                    Call DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, p, temp)
                    Call DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, p, temp)
                    Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, (rad.X1 + rad.X2) / 2, rad.Y1, lbr, temp, False)
                    Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, rad.Y1, (rad.Z1 + rad.Z2) / 2, lbr, temp, False)
                Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                    ' A Z-direction plane faces the XY view, so the rectangle goes there and the
                    ' lines go in XZ and YZ.
                    Call DrawRectXY(rad.X1, rad.Y1, rad.X2, rad.Y2, p, temp)
                    Call DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, p, temp)
                    Call DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, p, temp)
                    Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, (rad.X1 + rad.X2) / 2, rad.Z1, lbr, temp, False)
                    Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, (rad.Y1 + rad.Y2) / 2, rad.Z1, lbr, temp, False)
                ' The exception leaves before RefreshGraphics, so anything already drawn in this
                ' call may not be refreshed; the Using block still disposes the pen and brush.
                Case Else
                    Throw New Exception("Invalid Axis of radiation")
            End Select
        Else
            ' Surface mode always uses Draw_Surface for all views, and labels each face in its two
            ' edge-on views, the same way as the All case of Draw_Rads.
            For Each srf As Surface In rad.TSurfaces
                If srf.Block.Solid.Include Then
                    Dim sfd As SurfDirEnum = srf.GetGlobalDirection
                    Call Draw_Surface(srf, p, temp)
                    Select Case sfd
                        Case SurfDirEnum.X1, SurfDirEnum.X2
                            Dim xpos As Double
                            If sfd = SurfDirEnum.X1 Then
                                xpos = srf.Block.X1
                            Else
                                xpos = srf.Block.X2
                            End If
                            Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, xpos, (srf.Block.Y1 + srf.Block.Y2) / 2, lbr, temp, False)
                            Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, xpos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, temp, False)
                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                            Dim ypos As Double
                            If sfd = SurfDirEnum.Y1 Then
                                ypos = srf.Block.Y1
                            Else
                                ypos = srf.Block.Y2
                            End If
                            Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, ypos, lbr, temp, False)
                            Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, ypos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, temp, False)
                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                            Dim zpos As Double
                            If sfd = SurfDirEnum.Z1 Then
                                zpos = srf.Block.Z1
                            Else
                                zpos = srf.Block.Z2
                            End If
                            Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, zpos, lbr, temp, False)
                            Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, zpos, lbr, temp, False)

                    End Select
                End If
            Next
        End If
        ' The refresh runs inside the Using block, after all drawing for this radiation is done,
        ' so the highlight shows without waiting for a full repaint.
        Call RefreshGraphics()
        End Using
    End Sub

    ''' <summary>
    ''' Same traversal and placement rules as Draw_Convs, applied to the radiation collection and
    ''' drawn in the radiation colour.
    ''' </summary>
    Public Sub Draw_Rads(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Using p As New Pen(EMod.RadiationColor), lbr As New SolidBrush(EMod.RadiationColor)


        ' An empty collection exits at once; the pen and brush are still disposed by the Using
        ' block.
        If EMod.BCRadiations.Count = 0 Then Exit Sub
        For Each rad As BCRadiation.Radiation In EMod.BCRadiations.Values
            ' Hidden or excluded radiations are skipped; both conditions must pass for a radiation
            ' to be drawn.
            If rad.Hidden = False And rad.Include Then
                ' PlaneSW = 1 selects the coordinate-plane form; otherwise the radiation is drawn
                ' from its TSurfaces list.
                If rad.PlaneSW = 1 Then
                    Select Case rad.Direction
                        ' X-direction plane: a line in XY and XZ at x = X1, labelled at the
                        ' midpoint of the other axis. Nothing is drawn in YZ.
                        Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                Call DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, p, False)
                                Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, rad.X1, (rad.Y1 + rad.Y2) / 2, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                Call DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, p, False)
                                Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, rad.X1, (rad.Z1 + rad.Z2) / 2, lbr, False, False)
                            End If
                        ' Y-direction plane: lines in XY and YZ at y = Y1. The XY label is centred
                        ' on x, and the YZ label is centred on z.
                        Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                                Call DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, p, False)
                                Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, (rad.X1 + rad.X2) / 2, rad.Y1, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                Call DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, p, False)
                                Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, rad.Y1, (rad.Z1 + rad.Z2) / 2, lbr, False, False)
                            End If
                        ' Z-direction plane: lines in XZ and YZ at z = Z1, labelled at the
                        ' midpoint of x or y. Nothing is drawn in XY.
                        Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                                Call DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, p, False)
                                Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, (rad.X1 + rad.X2) / 2, rad.Z1, lbr, False, False)
                            End If
                            If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                                Call DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, p, False)
                                Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, (rad.Y1 + rad.Y2) / 2, rad.Z1, lbr, False, False)
                            End If
                        ' An unknown direction stops the loop with an exception, leaving the later
                        ' radiations undrawn for this pass.
                        Case Else
                            Throw New Exception("Invalid Direction of Radiation")
                    End Select
                Else
                    ' Each attached surface of an included solid is outlined and labelled
                    ' separately, so a radiation spanning several surfaces shows its name several
                    ' times.
                    For Each srf As Surface In rad.TSurfaces
                        If srf.Block.Solid.Include Then
                            Dim sfd As SurfDirEnum = srf.GetGlobalDirection
                            ' Example for All: a Y1 face on a block spanning X 2..6 and Z 0..4,
                            ' with Y1 = 1, is labelled at (4, 1) in XY and at (1, 2) in YZ.
                            If draw2d = Draw2DWindow.All Then
                                Call Draw_Surface(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, xpos, (srf.Block.Y1 + srf.Block.Y2) / 2, lbr, False, False)
                                        Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, xpos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, ypos, lbr, False, False)
                                        Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, ypos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, zpos, lbr, False, False)
                                        Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, zpos, lbr, False, False)
                                End Select
                            ElseIf draw2d = Draw2DWindow.XY Then
                                ' In XY only X and Y faces get a label; Z faces are outlined only.
                                Call Draw_SurfaceXY(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, xpos, (srf.Block.Y1 + srf.Block.Y2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrXY(rad.Name, frmDraw3d_xy.Font, (srf.Block.X1 + srf.Block.X2) / 2, ypos, lbr, False, False)
                                End Select
                            ElseIf draw2d = Draw2DWindow.XZ Then
                                ' In XZ only X and Z faces get a label; Y faces are outlined only.
                                Call Draw_SurfaceXZ(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.X1, SurfDirEnum.X2
                                        Dim xpos As Double
                                        If sfd = SurfDirEnum.X1 Then
                                            xpos = srf.Block.X1
                                        Else
                                            xpos = srf.Block.X2
                                        End If
                                        Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, xpos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrXZ(rad.Name, frmDraw3d_xz.Font, (srf.Block.X1 + srf.Block.X2) / 2, zpos, lbr, False, False)
                                End Select
                            ElseIf draw2d = Draw2DWindow.YZ Then
                                ' In YZ only Y and Z faces get a label; X faces are outlined only.
                                Call Draw_SurfaceYZ(srf, p, False)
                                Select Case sfd
                                    Case SurfDirEnum.Y1, SurfDirEnum.Y2
                                        Dim ypos As Double
                                        If sfd = SurfDirEnum.Y1 Then
                                            ypos = srf.Block.Y1
                                        Else
                                            ypos = srf.Block.Y2
                                        End If
                                        Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, ypos, (srf.Block.Z1 + srf.Block.Z2) / 2, lbr, False, False)
                                    Case SurfDirEnum.Z1, SurfDirEnum.Z2
                                        Dim zpos As Double
                                        If sfd = SurfDirEnum.Z1 Then
                                            zpos = srf.Block.Z1
                                        Else
                                            zpos = srf.Block.Z2
                                        End If
                                        Call DrawStrYZ(rad.Name, frmDraw3d_yz.Font, (srf.Block.Y1 + srf.Block.Y2) / 2, zpos, lbr, False, False)
                                End Select
                            End If
                        End If
                    Next
                End If
            End If
        Next
        End Using

    End Sub

    ''' <summary>
    ''' Draws a point BC
    ''' </summary>
    Public Sub Draw_PtBC(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal brush As Brush, Optional ByVal temp As Boolean = True)
        ' The same 3D point is projected onto all three views as a size-10 marker by dropping the
        ' missing axis in each. The brush belongs to the caller and is not disposed here.
        Call DrawPSetXY(X, Y, brush, 10, temp)
        Call DrawPSetXZ(X, Z, brush, 10, temp)
        Call DrawPSetYZ(Y, Z, brush, 10, temp)
    End Sub

    ''' <summary>
    ''' Highlights one point source as markers in every view, using the highlight colour, then
    ''' refreshes so the markers show at once.
    ''' </summary>
    Public Sub Draw_PSource(ByVal psrc As BCPointSource.PointSource, Optional ByVal temp As Boolean = True)
        ' When the user setting turns drawing off, nothing is drawn and nothing is refreshed.
        If GlbDefinition.User.DontDraw Then Exit Sub
        Using lbr As New SolidBrush(EMod.HighlightColor)

        ' In coordinate mode only the first corner (X1, Y1, Z1) is used as the point location.
        If psrc.PlaneSW = 1 Then
            Call DrawPSetXY(psrc.X1, psrc.Y1, lbr, 10, temp)
            Call DrawPSetXZ(psrc.X1, psrc.Z1, lbr, 10, temp)
            Call DrawPSetYZ(psrc.Y1, psrc.Z1, lbr, 10, temp)
        Else
            ' Otherwise each attached block whose solid is included gets a marker at its centre;
            ' blocks of excluded solids are skipped.
            For Each blk As Block In psrc.Blocks
                If blk.Solid.Include Then
                    ' The centre is the midpoint of each axis range, e.g. a block spanning X 0..4,
                    ' Y 2..6, Z 1..3 is marked at (2, 4) in XY, (2, 2) in XZ and (4, 2) in YZ.
                    Call DrawPSetXY((blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, lbr, 10, temp)
                    Call DrawPSetXZ((blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, lbr, 10, temp)
                    Call DrawPSetYZ((blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, lbr, 10, temp)
                End If
            Next
        End If

        ' The refresh runs once, after all markers are drawn, including the case where no block
        ' qualified.
        Call RefreshGraphics()
        End Using


    End Sub


#End Region
End Module
