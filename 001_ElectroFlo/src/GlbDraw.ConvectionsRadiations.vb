' Draws the model's boundary conditions (convections, radiations and point sources) onto the three
' orthographic 2D views, XY, XZ and YZ, using the module's per-view line, rectangle, string, point
' and surface primitives. Draw_Convs and Draw_Rads walk the shared CMod collections and draw every
' entry that is not hidden and is included, each in its own colour. The Draw2DWindow argument
' limits them to one view or all three, and their temp flag is always False. Draw_Rad and
' Draw_PSource instead highlight one item in CMod.HighlightColor, pass the caller's temp flag to
' every primitive, skip all drawing when User.DontDraw is set, and end with RefreshGraphics. A
' condition is either a plane (PlaneSW = 1, drawn from its own X1..Z2 box) or a set of block faces
' or blocks, and any face or block whose solid is not included is skipped.
Partial Module GlbDraw

  '***********************************************************
  Sub Draw_Convs(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
    '***********************************************************
    Dim conv As BCConvection.Convection
    Dim surf As GlbSurface.Surface
    ' The pen and brush both use ConvectionColor, and the Using block disposes them on every exit,
    ' including the early Exit Sub below and the exception thrown for an unknown direction.
    Using pen As New Pen(CMod.ConvectionColor), Brush As New SolidBrush(CMod.ConvectionColor)

    ' An empty collection ends the method before the loop; the pen and brush are still disposed by
    ' Using.
    If CMod.BCConvections.Count = 0 Then Exit Sub

    '-------------------------
    'Surface convections
    For Each conv In CMod.BCConvections.Values
      ' Only entries that are not hidden and are included are drawn; every other entry is passed
      ' over without a line or a label.
      If Not conv.Hidden And conv.Include Then

        ' PlaneSW = 1 marks a convection defined by its own bounding box; any other value takes
        ' the branch that draws the block surfaces listed in TSurfaces.
        If conv.PlaneSW = 1 Then '### Plane convection
          'draw the plane
          Select Case conv.Direction
            ' A plane facing X is seen edge-on in the XY and XZ views, so it is drawn there as a
            ' line. The YZ view, where it would be face-on, gets nothing from this routine.
            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                DrawLineXY(conv.X1, conv.Y1, conv.X2, conv.Y2, pen, False)
                ' The label sits at the plane's X1 and halfway along Y. For example, Y1 = 2 and Y2
                ' = 6 put it at Y = 4. Values are narrowed to Single for the text routine.
                DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(conv.X1), CSng((conv.Y1 + conv.Y2) / 2), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                DrawLineXZ(conv.X1, conv.Z1, conv.X2, conv.Z2, pen, False)
                DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(conv.X1), CSng((conv.Z1 + conv.Z2) / 2), Brush, False, False)
              End If
            ' A plane facing Y is edge-on in XY and YZ. In XY it is labelled at mid X and Y1; in
            ' YZ it is labelled at Y1 and mid Z.
            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                DrawLineXY(conv.X1, conv.Y1, conv.X2, conv.Y2, pen, False)
                DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((conv.X1 + conv.X2) / 2), CSng(conv.Y1), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                DrawLineYZ(conv.Y1, conv.Z1, conv.Y2, conv.Z2, pen, False)
                DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(conv.Y1), CSng((conv.Z1 + conv.Z2) / 2), Brush, False, False)
              End If
            ' A plane facing Z is edge-on in XZ and YZ, and each label sits at Z1 and halfway
            ' along the view's other axis.
            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                DrawLineXZ(conv.X1, conv.Z1, conv.X2, conv.Z2, pen, False)
                DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((conv.X1 + conv.X2) / 2), CSng(conv.Z1), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                DrawLineYZ(conv.Y1, conv.Z1, conv.Y2, conv.Z2, pen, False)
                DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((conv.Y1 + conv.Y2) / 2), CSng(conv.Z1), Brush, False, False)
              End If
            ' Any direction other than the six plane values aborts the whole pass with an
            ' exception, so convections later in the collection are not drawn.
            Case Else
              Throw New Exception("Invalid Direction of convection")
          End Select
        Else '### Convection on surface
          ' Surface convections are drawn face by face. A face whose block belongs to a solid that
          ' is not included is skipped, label and all.
          For Each surf In conv.TSurfaces
            If surf.Block.Solid.Include Then
              ' With all views selected, Draw_Surface draws the face in every view, and the name
              ' is written in the two views where the face is edge-on.
              If draw2d = Draw2DWindow.All Then
                Draw_Surface(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    ' The face's fixed coordinate comes from its block: X1 for an X1 face, X2 for
                    ' an X2 face. For example, a block spanning X 0..4 and Y 2..6 puts an X2 face
                    ' label at (4, 4) in XY.
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(X), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), Brush, False, False)
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(X), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Y), Brush, False, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(Y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Z), Brush, False, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(Z), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.XY Then
                ' XY view only: Draw_SurfaceXY draws just this projection. X and Y faces are
                ' labelled; Z faces are drawn without a label.
                Draw_SurfaceXY(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(X), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Y), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.XZ Then
                ' XZ view only: X and Z faces get a label, while Y faces are drawn unlabelled.
                Draw_SurfaceXZ(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(X), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Z), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.YZ Then
                ' YZ view only: Y and Z faces get a label, while X faces are drawn unlabelled.
                Draw_SurfaceYZ(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(Y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(Z), Brush, False, False)
                End Select
              End If
            End If
          Next
        End If

      End If
    Next
    End Using

  End Sub

  '***********************************************************
  Sub Draw_Rad(ByVal rad As BCRadiation.Radiation, Optional ByVal temp As Boolean = True)
    '***********************************************************
    Dim surf As GlbSurface.Surface

    ' With User.DontDraw set, nothing is drawn and RefreshGraphics is not called.
    If User.DontDraw Then Exit Sub

    ' The highlight colour sets the selected radiation apart from those drawn in RadiationColor by
    ' Draw_Rads.
    Using pen As New Pen(CMod.HighlightColor), Brush As New SolidBrush(CMod.HighlightColor)

    ' A width of 2 makes the highlight thicker than the default one-unit pens used by the bulk
    ' routines.
    pen.Width = 2
    '-------------------------
    If rad.PlaneSW = 1 Then
      ' Unlike Draw_Rads, a plane is drawn in all three views: as a rectangle in the view where it
      ' is face-on and as lines in the two views where it is edge-on.
      Select Case rad.Direction
        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
          ' An X-facing plane is face-on in YZ, so its Y and Z extents form the rectangle there.
          DrawRectYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, pen, temp)
          DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, pen, temp)
          DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, pen, temp)
          DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng(rad.X1), CSng((rad.Y1 + rad.Y2) / 2), Brush, temp, False)
          DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng(rad.X1), CSng((rad.Z1 + rad.Z2) / 2), Brush, temp, False)
        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
          ' A Z-facing plane is face-on in XY, and its labels go into the two edge-on views.
          DrawRectXY(rad.X1, rad.Y1, rad.X2, rad.Y2, pen, temp)
          DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, pen, temp)
          DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, pen, temp)
          DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng((rad.X1 + rad.X2) / 2), CSng(rad.Z1), Brush, temp, False)
          DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng((rad.Y1 + rad.Y2) / 2), CSng(rad.Z1), Brush, temp, False)
        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
          ' A Y-facing plane is face-on in XZ.
          DrawRectXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, pen, temp)
          DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, pen, temp)
          DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, pen, temp)
          DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng((rad.X1 + rad.X2) / 2), CSng(rad.Y1), Brush, temp, False)
          DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng(rad.Y1), CSng((rad.Z1 + rad.Z2) / 2), Brush, temp, False)
        ' An unknown direction throws before RefreshGraphics, and Using still disposes the pen and
        ' brush.
        Case Else
          Throw New Exception("Invalid Axis of radiation")
      End Select
    Else
      ' Each face of an included solid is drawn in all views and labelled in the two views where
      ' it is edge-on, using the same positions as the all-views case of Draw_Rads.
      For Each surf In rad.TSurfaces
        If surf.Block.Solid.Include Then
          Draw_Surface(surf, pen, temp)
          Select Case surf.Direction
            Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
              Dim X As Double
              If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
              DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng(X), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), Brush, temp, False)
              DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng(X), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, temp, False)
            Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
              Dim Y As Double
              If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
              DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Y), Brush, temp, False)
              DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng(Y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, temp, False)
            Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
              Dim Z As Double
              If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
              DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Z), Brush, temp, False)
              DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(Z), Brush, temp, False)
          End Select
        End If
      Next
    End If
    '-------------------------

    RefreshGraphics()
    End Using

  End Sub

  '***********************************************************
  Sub Draw_Rads(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
    '***********************************************************
    Dim rad As BCRadiation.Radiation
    Dim surf As GlbSurface.Surface
    ' The structure matches Draw_Convs branch for branch, with RadiationColor and the radiation
    ' collection, so labelling rules changed there have a direct counterpart here.
    Using pen As New Pen(CMod.RadiationColor), Brush As New SolidBrush(CMod.RadiationColor)

    ' No radiations means an early return, with the pen and brush still disposed by Using.
    If CMod.BCRadiations.Count = 0 Then Exit Sub

    '-------------------------
    'Surface radiations
    For Each rad In CMod.BCRadiations.Values
      If Not rad.Hidden And rad.Include Then

        ' PlaneSW = 1 selects the bounding-box form; any other value draws the radiation's block
        ' surfaces.
        If rad.PlaneSW = 1 Then '### Plane radiation
          'draw the plane
          Select Case rad.Direction
            ' An X-facing plane is drawn only as edge-on lines in XY and XZ. Unlike Draw_Rad, it
            ' gets no face-on rectangle in YZ.
            Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, pen, False)
                DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng(rad.X1), CSng((rad.Y1 + rad.Y2) / 2), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, pen, False)
                DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng(rad.X1), CSng((rad.Z1 + rad.Z2) / 2), Brush, False, False)
              End If
            Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                DrawLineXY(rad.X1, rad.Y1, rad.X2, rad.Y2, pen, False)
                DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng((rad.X1 + rad.X2) / 2), CSng(rad.Y1), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, pen, False)
                DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng(rad.Y1), CSng((rad.Z1 + rad.Z2) / 2), Brush, False, False)
              End If
            Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                DrawLineXZ(rad.X1, rad.Z1, rad.X2, rad.Z2, pen, False)
                DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng((rad.X1 + rad.X2) / 2), CSng(rad.Z1), Brush, False, False)
              End If
              If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                DrawLineYZ(rad.Y1, rad.Z1, rad.Y2, rad.Z2, pen, False)
                DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng((rad.Y1 + rad.Y2) / 2), CSng(rad.Z1), Brush, False, False)
              End If
            Case Else
              ' Any other direction throws and stops the pass, leaving later radiations undrawn.
              Throw New Exception("Invalid Direction of Radiation")
          End Select
        Else '### Radiation on surface
          ' A face is skipped when its block's solid is not included.
          For Each surf In rad.TSurfaces
            If surf.Block.Solid.Include Then
              ' With all views selected, each face is drawn everywhere and labelled in both
              ' edge-on views. With a single view, faces perpendicular to that view are drawn but
              ' not labelled.
              If draw2d = Draw2DWindow.All Then
                Draw_Surface(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng(X), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), Brush, False, False)
                    DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng(X), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Y), Brush, False, False)
                    DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng(Y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Z), Brush, False, False)
                    DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(Z), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.XY Then
                ' XY view: only X and Y faces get a name.
                Draw_SurfaceXY(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng(X), CSng((surf.Block.Y1 + surf.Block.Y2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrXY(rad.Name, frmDraw3d_xy.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Y), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.XZ Then
                ' XZ view: only X and Z faces get a name.
                Draw_SurfaceXZ(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.X1, GlbGeom.SurfDirEnum.X2
                    Dim X As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.X1 Then X = surf.Block.X1 Else X = surf.Block.X2
                    DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng(X), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrXZ(rad.Name, frmDraw3d_xz.Font, CSng((surf.Block.X1 + surf.Block.X2) / 2), CSng(Z), Brush, False, False)
                End Select
              ElseIf draw2d = Draw2DWindow.YZ Then
                ' YZ view: only Y and Z faces get a name.
                Draw_SurfaceYZ(surf, pen, False)
                Select Case surf.Direction
                  Case GlbGeom.SurfDirEnum.Y1, GlbGeom.SurfDirEnum.Y2
                    Dim Y As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Y1 Then Y = surf.Block.Y1 Else Y = surf.Block.Y2
                    DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng(Y), CSng((surf.Block.Z1 + surf.Block.Z2) / 2), Brush, False, False)
                  Case GlbGeom.SurfDirEnum.Z1, GlbGeom.SurfDirEnum.Z2
                    Dim Z As Double
                    If surf.Direction = GlbGeom.SurfDirEnum.Z1 Then Z = surf.Block.Z1 Else Z = surf.Block.Z2
                    DrawStrYZ(rad.Name, frmDraw3d_yz.Font, CSng((surf.Block.Y1 + surf.Block.Y2) / 2), CSng(Z), Brush, False, False)
                End Select
              End If
            End If
          Next
        End If

      End If
    Next
    End Using

  End Sub

  '***********************************************************
  Sub Draw_PtBC(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, _
  ByVal brush As Brush, Optional ByVal temp As Boolean = True)
    '***********************************************************
    DrawPSetXY(X, Y, brush, 10, temp)
    ' Each view gets the point's projection as a dot of size 10, with the coordinate normal to
    ' that view dropped. The brush belongs to the caller, so it is not disposed here.
    DrawPSetXZ(X, Z, brush, 10, temp)
    DrawPSetYZ(Y, Z, brush, 10, temp)
  End Sub

  '***********************************************************
  Sub Draw_PSource(ByVal psrc As BCPointSource.PointSource, Optional ByVal temp As Boolean = True)
    '***********************************************************
    If User.DontDraw Then Exit Sub

    ' Unlike Draw_PtBC, this routine creates its own brush and disposes it when done.
    Using Brush As New SolidBrush(CMod.HighlightColor)
    Dim blk As GlbBlk.Block

    ' A plane point source is marked at the single point (X1, Y1, Z1); X2, Y2 and Z2 play no part.
    If psrc.PlaneSW = 1 Then
      DrawPSetXY(psrc.X1, psrc.Y1, Brush, 10, temp)
      DrawPSetXZ(psrc.X1, psrc.Z1, Brush, 10, temp)
      DrawPSetYZ(psrc.Y1, psrc.Z1, Brush, 10, temp)
    Else
      ' Otherwise one dot marks the centre of each block whose solid is included. For example, a
      ' block spanning X 0..4, Y 2..6 and Z 1..3 is marked at (2, 4, 2) in its three projections.
      For Each blk In psrc.Blocks
        If blk.Solid.Include Then
          DrawPSetXY((blk.X1 + blk.X2) / 2, (blk.Y1 + blk.Y2) / 2, Brush, 10, temp)
          DrawPSetXZ((blk.X1 + blk.X2) / 2, (blk.Z1 + blk.Z2) / 2, Brush, 10, temp)
          DrawPSetYZ((blk.Y1 + blk.Y2) / 2, (blk.Z1 + blk.Z2) / 2, Brush, 10, temp)
        End If
      Next
    End If

    ' The refresh runs once, after every dot has been drawn.
    RefreshGraphics()
    End Using
  End Sub

End Module
