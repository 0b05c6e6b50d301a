' Draws heat-flux, heated-volume and convection boundary conditions onto the three orthogonal 2D
' views (XY, XZ, YZ) and the full view. Each routine first picks between two geometry modes: when
' an item's PlaneSW is 1 it is drawn from its own X1..Z2 coordinates, otherwise it is drawn
' through the model surfaces, blocks or solids it is attached to, skipping any whose solid is
' excluded. Draw_HFluxes and Draw_HVols walk every entry in the EMod collections in the set
' colours and can be limited to one view through Draw2DWindow. Draw_HVol and Draw_Conv highlight a
' single item with a 2-pixel pen in the highlight colour, return early when User.DontDraw is set
' and end with RefreshGraphics. Pens and brushes are created per call inside Using blocks, so
' early exits and thrown exceptions still dispose them.
Partial Module GlbDrawE

#Region " Draw Window Objects "


    '
    '******************************************************************************
    '* Procedure: Draw_HFluxes
    '*
    '* Description:
    '*  draws the heat fluxes on the computational grid
    '*
    '* Tested: 2/F
    '******************************************************************************
    '
    Public Sub Draw_HFluxes(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        'Note: the inputs to the Draw_Line procedure must be in data coordinates

        'set the global color of heat fluxes pen
        Using Pen As New System.Drawing.Pen(EMod.HeatFluxColor), Brush As New System.Drawing.SolidBrush(EMod.HeatFluxColor)

        ' Returning here is inside the Using block, so the pen and brush created just above are
        ' still disposed; with no fluxes nothing is drawn.
        If EMod.BCHeatFluxes.Count = 0 Then Exit Sub

        ' Only fluxes that are not hidden and are included get drawn; in VB Not binds tighter than
        ' And, so the test below reads (Not Hidden) And Include.
        For Each Tflux As BCHeatFlux.HeatFlux In EMod.BCHeatFluxes.Values
            'first check the hidden and include status of fluxes so 
            '  we will not draw them when they are hidden or 
            '  excluded
            If (Not Tflux.Hidden And Tflux.Include) Then
                ' PlaneSW of 1 draws the flux from its own coordinates; any other value falls to
                ' the surface branch below, which draws the attached surfaces and places no name
                ' label.
                If Tflux.PlaneSW = 1 Then
                    'draw on appropriate 2D windows
                    'note: this hard-coded section assumes that x=1, y=2, z=3 for locs
                    Select Case Tflux.Direction
                        ' A flux facing along x is drawn as a line in the XY and XZ views and not
                        ' at all in YZ. The name sits at X1 and halfway along the other axis, e.g.
                        ' X1=X2=2, Y1=0, Y2=4 labels at (2, 2) in XY.
                        Case PlnDirEnum.Xpos, PlnDirEnum.Xneg 'is this in xy or xz or both planes, plot there
                            ' Each view is drawn when draw2d is All or names that view, so one
                            ' call can redraw a single window.
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                DrawLineXY(Tflux.X1, Tflux.Y1, Tflux.X2, Tflux.Y2, Pen, False)
                                ' CSng narrows the Double data coordinates to Single for the
                                ' string routines, while the line routines take them unchanged.
                                DrawStrXY(Tflux.Name, frmDraw3d_xy.Font, CSng(Tflux.X1), CSng((Tflux.Y1 + Tflux.Y2) / 2), Brush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(Tflux.X1, Tflux.Z1, Tflux.X2, Tflux.Z2, Pen, False)
                                DrawStrXZ(Tflux.Name, frmDraw3d_xz.Font, CSng(Tflux.X1), CSng((Tflux.Z1 + Tflux.Z2) / 2), Brush, False, False)
                            End If
                        ' A flux facing along y is drawn as a line in XY and YZ; in XY the label
                        ' sits at Y1 and midway along x, in YZ at Y1 and midway along z.
                        Case PlnDirEnum.Ypos, PlnDirEnum.Yneg
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                                DrawLineXY(Tflux.X1, Tflux.Y1, Tflux.X2, Tflux.Y2, Pen, False)
                                DrawStrXY(Tflux.Name, frmDraw3d_xy.Font, CSng((Tflux.X1 + Tflux.X2) / 2), CSng(Tflux.Y1), Brush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(Tflux.Y1, Tflux.Z1, Tflux.Y2, Tflux.Z2, Pen, False)
                                DrawStrYZ(Tflux.Name, frmDraw3d_yz.Font, CSng(Tflux.Y1), CSng((Tflux.Z1 + Tflux.Z2) / 2), Brush, False, False)
                            End If
                        ' A flux facing along z is drawn as a line in XZ and YZ, with the label at
                        ' Z1 and midway along x or y.
                        Case PlnDirEnum.Zpos, PlnDirEnum.Zneg
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                                DrawLineXZ(Tflux.X1, Tflux.Z1, Tflux.X2, Tflux.Z2, Pen, False)
                                DrawStrXZ(Tflux.Name, frmDraw3d_xz.Font, CSng((Tflux.X1 + Tflux.X2) / 2), CSng(Tflux.Z1), Brush, False, False)
                            End If
                            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                                DrawLineYZ(Tflux.Y1, Tflux.Z1, Tflux.Y2, Tflux.Z2, Pen, False)
                                DrawStrYZ(Tflux.Name, frmDraw3d_yz.Font, CSng((Tflux.Y1 + Tflux.Y2) / 2), CSng(Tflux.Z1), Brush, False, False)
                            End If
                        ' Any other direction throws; the exception leaves the loop so later
                        ' fluxes are not drawn, and the Using block still disposes the pen and
                        ' brush.
                        Case Else
                            Throw New Exception("Invalid Direction of Heat Flux")
                    End Select
                Else
                    'plot the surfaces associated with the heat flux set
                    If draw2d = Draw2DWindow.All Then
                        ' For the full view Draw_Surface draws each surface; the single-view
                        ' branches below use the matching per-window surface routine instead.
                        For Each Surf As GlbSurface.Surface In Tflux.TSurfaces
                            ' Surfaces on blocks whose owning solid is excluded are skipped, so a
                            ' flux partly on excluded geometry shows only its remaining surfaces.
                            If (Surf.Block.Solid.Include) Then
                                'draws the red triangle inside the block
                                'the purpose is to show which direction
                                'the heat flux is being applied
                                Draw_Surface(Surf, Pen, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.XY Then
                        For Each Surf As GlbSurface.Surface In Tflux.TSurfaces
                            If (Surf.Block.Solid.Include) Then
                                Draw_SurfaceXY(Surf, Pen, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.XZ Then
                        For Each Surf As GlbSurface.Surface In Tflux.TSurfaces
                            If (Surf.Block.Solid.Include) Then
                                Draw_SurfaceXZ(Surf, Pen, False)
                            End If
                        Next
                    ElseIf draw2d = Draw2DWindow.YZ Then
                        For Each Surf As GlbSurface.Surface In Tflux.TSurfaces
                            If (Surf.Block.Solid.Include) Then
                                Draw_SurfaceYZ(Surf, Pen, False)
                            End If
                        Next
                    End If
                End If
            End If
        Next
        End Using
    End Sub 'Draw_HFluxes

    ''' <summary>
    ''' Highlights one heated volume on every view at once with a 2-pixel pen in the highlight
    ''' colour; there is no view filter and no name label, and temp is forwarded unchanged to each
    ''' drawing call.
    ''' </summary>
    Public Sub Draw_HVol(ByVal hvol As BCHeatedVolume.HeatedVolume, Optional ByVal temp As Boolean = True)
        ' With drawing switched off for the user the routine does nothing, not even the refresh at
        ' the end.
        If User.DontDraw Then Exit Sub
        Using Pen As New System.Drawing.Pen(EMod.HighlightColor)
        Pen.Width = 2
        ' Coordinate mode: the X1..Z2 box is projected as a rectangle into each of the three
        ' views.
        If (hvol.PlaneSW = 1) Then
            ' draw on all three 2D windows
            DrawRectXY(hvol.X1, hvol.Y1, hvol.X2, hvol.Y2, Pen, temp)
            DrawRectXZ(hvol.X1, hvol.Z1, hvol.X2, hvol.Z2, Pen, temp)
            DrawRectYZ(hvol.Y1, hvol.Z1, hvol.Y2, hvol.Z2, Pen, temp)
        Else
            ' draw if blocks boolean or solids boolean is selected
            If (hvol.blnBlocks) Then
                ' draw all blocks
                For Each blk As Block In hvol.Blocks
                    ' Blocks whose solid is excluded are skipped.
                    If (blk.Solid.Include) Then
                        Draw_Block(blk, Pen, False, temp)
                    End If
                Next
            Else
                ' draw all solids
                For Each sol As Solid In hvol.Solids
                    ' In solids mode each solid is drawn whole by Draw_Solid, gated only by its
                    ' own Include flag.
                    If (sol.Include) Then Draw_Solid(sol, Pen, temp)
                Next
            End If
        End If
        ' Repaints once after all drawing so the highlight becomes visible; the set-drawing
        ' routines in this module do not call this themselves.
        RefreshGraphics()
        End Using
    End Sub

    'DRAW HEATED VOLUMES
    Public Sub Draw_HVols(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        'exit routine if no heated volumes are defined
        If EMod.BCHeatedVolumes.Count = 0 Then Exit Sub
        ' Outline pen and label brush share the heated-volume colour, so each name matches its
        ' outline.
        Using Pen As New System.Drawing.Pen(EMod.HeatedVolumeColor), Brush As New System.Drawing.SolidBrush(EMod.HeatedVolumeColor)

        For Each hvol As BCHeatedVolume.HeatedVolume In EMod.BCHeatedVolumes.Values
            ' Hidden or excluded volumes are skipped; by operator precedence this is (Not Hidden)
            ' And Include.
            If Not hvol.Hidden And hvol.Include Then
                ' Coordinate mode: a rectangle in each selected view, labelled at its centre, e.g.
                ' X1=0, X2=4, Y1=2, Y2=6 puts the name at (2, 4) in XY.
                If (hvol.PlaneSW = 1) Then
                    ' draw on all three 2D windows
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawRectXY(hvol.X1, hvol.Y1, hvol.X2, hvol.Y2, Pen, False)
                        DrawStrXY(hvol.Name, frmDraw3d_xy.Font, _
                                  CSng((hvol.X1 + hvol.X2) / 2), _
                                  CSng((hvol.Y1 + hvol.Y2) / 2), _
                                  Brush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawRectXZ(hvol.X1, hvol.Z1, hvol.X2, hvol.Z2, Pen, False)
                        DrawStrXZ(hvol.Name, frmDraw3d_xz.Font, _
                                    CSng((hvol.X1 + hvol.X2) / 2), _
                                    CSng((hvol.Z1 + hvol.Z2) / 2), _
                                    Brush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        DrawRectYZ(hvol.Y1, hvol.Z1, hvol.Y2, hvol.Z2, Pen, False)
                        DrawStrYZ(hvol.Name, frmDraw3d_yz.Font, _
                                    CSng((hvol.Y1 + hvol.Y2) / 2), _
                                    CSng((hvol.Z1 + hvol.Z2) / 2), _
                                    Brush, False, False)
                    End If
                Else
                    ' draw if blocks boolean or solids boolean is selected
                    If (hvol.blnBlocks) Then
                        ' draw all blocks
                        If draw2d = Draw2DWindow.All Then
                            ' Each block with an included solid is drawn and the volume's name is
                            ' repeated at that block's centre in each view, so a volume on three
                            ' blocks shows its name three times per window.
                            For Each blk As Block In hvol.Blocks
                                If (blk.Solid.Include) Then
                                    Draw_Block(blk, Pen, False, False)
                                    DrawStrXY(hvol.Name, frmDraw3d_xy.Font, _
                                                CSng((blk.X1 + blk.X2) / 2), _
                                                CSng((blk.Y1 + blk.Y2) / 2), _
                                                Brush, False, False)
                                    DrawStrXZ(hvol.Name, frmDraw3d_xz.Font, _
                                                CSng((blk.X1 + blk.X2) / 2), _
                                                CSng((blk.Z1 + blk.Z2) / 2), _
                                                Brush, False, False)
                                    DrawStrYZ(hvol.Name, frmDraw3d_yz.Font, _
                                                CSng((blk.Y1 + blk.Y2) / 2), _
                                                CSng((blk.Z1 + blk.Z2) / 2), _
                                                Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XY Then
                            For Each blk As Block In hvol.Blocks
                                If (blk.Solid.Include) Then
                                    Draw_BlockXY(blk, Pen, False, False)
                                    DrawStrXY(hvol.Name, frmDraw3d_xy.Font, _
                                                CSng((blk.X1 + blk.X2) / 2), _
                                                CSng((blk.Y1 + blk.Y2) / 2), _
                                                Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XZ Then
                            For Each blk As Block In hvol.Blocks
                                If (blk.Solid.Include) Then
                                    Draw_BlockXZ(blk, Pen, False, False)
                                    DrawStrXZ(hvol.Name, frmDraw3d_xz.Font, _
                                                CSng((blk.X1 + blk.X2) / 2), _
                                                CSng((blk.Z1 + blk.Z2) / 2), _
                                                Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.YZ Then
                            For Each blk As Block In hvol.Blocks
                                If (blk.Solid.Include) Then
                                    Draw_BlockYZ(blk, Pen, False, False)
                                    DrawStrYZ(hvol.Name, frmDraw3d_yz.Font, _
                                                CSng((blk.Y1 + blk.Y2) / 2), _
                                                CSng((blk.Z1 + blk.Z2) / 2), _
                                                Brush, False, False)
                                End If
                            Next
                        End If
                    Else
                        ' draw all solids
                        If draw2d = Draw2DWindow.All Then
                            ' Solids mode: every component block of an included solid is drawn
                            ' with no further check, and one label goes at the centre of the
                            ' solid's min/max extent, e.g. Xmin=1, Xmax=5 gives x=3.
                            For Each sol As Solid In hvol.Solids
                                If (sol.Include) Then
                                    ' Components is iterated through its Values, so each stored
                                    ' block is visited once whatever its key.
                                    For Each blk As Block In sol.Components.Values
                                        Draw_Block(blk, Pen, False, False)
                                    Next
                                    DrawStrXY(hvol.Name, frmDraw3d_xy.Font, _
                                                CSng((sol.Xmin + sol.Xmax) / 2), _
                                                CSng((sol.Ymin + sol.Ymax) / 2), _
                                                Brush, False, False)
                                    DrawStrXZ(hvol.Name, frmDraw3d_xz.Font, _
                                                CSng((sol.Xmin + sol.Xmax) / 2), _
                                                CSng((sol.Zmin + sol.Zmax) / 2), _
                                                Brush, False, False)
                                    DrawStrYZ(hvol.Name, frmDraw3d_yz.Font, _
                                                CSng((sol.Ymin + sol.Ymax) / 2), _
                                                CSng((sol.Zmin + sol.Zmax) / 2), _
                                                Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XY Then
                            ' The single-view branches follow the same rule but draw only that
                            ' window's block projections and label.
                            For Each sol As Solid In hvol.Solids
                                If (sol.Include) Then
                                    For Each blk As Block In sol.Components.Values
                                        Draw_BlockXY(blk, Pen, False, False)
                                    Next
                                    DrawStrXY(hvol.Name, frmDraw3d_xy.Font, _
                                               CSng((sol.Xmin + sol.Xmax) / 2), _
                                               CSng((sol.Ymin + sol.Ymax) / 2), _
                                               Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.XZ Then
                            For Each sol As Solid In hvol.Solids
                                If (sol.Include) Then
                                    For Each blk As Block In sol.Components.Values
                                        Draw_BlockXZ(blk, Pen, False, False)
                                    Next
                                    DrawStrXZ(hvol.Name, frmDraw3d_xz.Font, _
                                               CSng((sol.Xmin + sol.Xmax) / 2), _
                                               CSng((sol.Zmin + sol.Zmax) / 2), _
                                               Brush, False, False)
                                End If
                            Next
                        ElseIf draw2d = Draw2DWindow.YZ Then
                            For Each sol As Solid In hvol.Solids
                                If (sol.Include) Then
                                    For Each blk As Block In sol.Components.Values
                                        Draw_BlockYZ(blk, Pen, False, False)
                                    Next
                                    DrawStrYZ(hvol.Name, frmDraw3d_yz.Font, _
                                               CSng((sol.Ymin + sol.Ymax) / 2), _
                                               CSng((sol.Zmin + sol.Zmax) / 2), _
                                               Brush, False, False)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
        End Using
    End Sub  'Draw_HVols

    ''' <summary> sub highlights a convection with a pen </summary>
    ''' <remarks> highlights only the first surface of a convection </remarks>
    Public Sub Draw_Conv(ByVal conv As BCConvection.Convection, Optional ByVal temp As Boolean = True)
        'this procedure draws highlights a single convection with a pen
        If User.DontDraw Then Exit Sub
        ' Pen and brush share the highlight colour; a width of 2 makes the highlight stand out
        ' over outlines drawn with default-width pens elsewhere in this module.
        Using Pen As New System.Drawing.Pen(EMod.HighlightColor), Brush As New System.Drawing.SolidBrush(EMod.HighlightColor)
        Pen.Width = 2

        ' Coordinate mode: the face is a rectangle in the view it faces and a line in the two
        ' views that see it edge-on, and only those two views get a label.
        If conv.PlaneSW = 1 Then 'is this in xy or xz or both planes, plot there
            'note: this hard-coded section assumes that x=1, y=2, z=3 for locs
            Select Case conv.Direction
                ' An x-facing convection is a rectangle in YZ and lines in XY and XZ, labelled at
                ' x1 and midway along y or z.
                Case PlnDirEnum.Xneg, PlnDirEnum.Xpos 'is this in xy or xz or both planes, plot there
                    DrawRectYZ(conv.y1, conv.z1, conv.y2, conv.z2, Pen, temp)
                    DrawLineXY(conv.x1, conv.y1, conv.x2, conv.y2, Pen, temp)
                    DrawLineXZ(conv.x1, conv.z1, conv.x2, conv.z2, Pen, temp)
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(conv.x1), CSng((conv.y1 + conv.y2) / 2), Brush, temp, False)
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(conv.x1), CSng((conv.z1 + conv.z2) / 2), Brush, temp, False)
                ' A y-facing convection is a rectangle in XZ and lines in XY and YZ, labelled at
                ' y1 and midway along the other axis.
                Case PlnDirEnum.Ypos, PlnDirEnum.Yneg
                    DrawRectXZ(conv.x1, conv.z1, conv.x2, conv.z2, Pen, temp)
                    DrawLineXY(conv.x1, conv.y1, conv.x2, conv.y2, Pen, temp)
                    DrawLineYZ(conv.y1, conv.z1, conv.y2, conv.z2, Pen, temp)
                    DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((conv.x1 + conv.x2) / 2), CSng(conv.y1), Brush, temp, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(conv.y1), CSng((conv.z1 + conv.z2) / 2), Brush, temp, False)
                ' A z-facing convection is a rectangle in XY and lines in XZ and YZ, labelled at
                ' z1 and midway along x or y.
                Case PlnDirEnum.Zpos, PlnDirEnum.Zneg
                    DrawRectXY(conv.x1, conv.y1, conv.x2, conv.y2, Pen, temp)
                    DrawLineXZ(conv.x1, conv.z1, conv.x2, conv.z2, Pen, temp)
                    DrawLineYZ(conv.y1, conv.z1, conv.y2, conv.z2, Pen, temp)
                    DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((conv.x1 + conv.x2) / 2), CSng(conv.z1), Brush, temp, False)
                    DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((conv.y1 + conv.y2) / 2), CSng(conv.z1), Brush, temp, False)
                ' An unknown direction throws before anything is drawn for this convection, so
                ' RefreshGraphics is not reached.
                Case Else
                    Throw New Exception("Invalid Direction of Convection")
            End Select
        Else
            ' Surface mode draws and labels each attached surface whose block's solid is included,
            ' passing temp through to every call.
            For Each Surf As GlbSurface.Surface In conv.TSurfaces
                If (Surf.Block.Solid.Include) Then
                    ' draws a triangle in a 3D block to 
                    ' indicate which direction the convection 
                    ' is being applied
                    Draw_Surface(Surf, Pen, temp)
                    ' place the name
                    Dim dirEnum As SurfDirEnum = Surf.GetGlobalDirection
                    ' The label goes on the block face the surface lies on, at that face's fixed
                    ' coordinate and the block's centre along the other axis, e.g. an X2 surface
                    ' on a block with X2=5, Y1=2, Y2=6 labels at (5, 4) in XY. A direction
                    ' matching none of these cases gets no label.
                    Select Case (dirEnum)
                        Case SurfDirEnum.X1, SurfDirEnum.X2
                            ' locX holds the face's x position so the XY and XZ labels sit on that
                            ' face rather than at the block centre.
                            Dim locX As Double
                            If dirEnum = SurfDirEnum.X1 Then
                                locX = Surf.Block.X1
                            Else
                                locX = Surf.Block.X2
                            End If
                            DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng(locX), CSng((Surf.Block.Y1 + Surf.Block.Y2) / 2), Brush, temp, False)
                            DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng(locX), CSng((Surf.Block.Z1 + Surf.Block.Z2) / 2), Brush, temp, False)
                        Case SurfDirEnum.Y1, SurfDirEnum.Y2
                            Dim locY As Double
                            If dirEnum = SurfDirEnum.Y1 Then
                                locY = Surf.Block.Y1
                            Else
                                locY = Surf.Block.Y2
                            End If
                            DrawStrXY(conv.Name, frmDraw3d_xy.Font, CSng((Surf.Block.X1 + Surf.Block.X2) / 2), CSng(locY), Brush, temp, False)
                            DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng(locY), CSng((Surf.Block.Z1 + Surf.Block.Z2) / 2), Brush, temp, False)
                        Case SurfDirEnum.Z1, SurfDirEnum.Z2
                            Dim locZ As Double
                            If dirEnum = SurfDirEnum.Z1 Then
                                locZ = Surf.Block.Z1
                            Else
                                locZ = Surf.Block.Z2
                            End If
                            DrawStrXZ(conv.Name, frmDraw3d_xz.Font, CSng((Surf.Block.X1 + Surf.Block.X2) / 2), CSng(locZ), Brush, temp, False)
                            DrawStrYZ(conv.Name, frmDraw3d_yz.Font, CSng((Surf.Block.Y1 + Surf.Block.Y2) / 2), CSng(locZ), Brush, temp, False)
                    End Select
                End If
            Next
        End If
        ' Repaints once after all lines, rectangles, surfaces and labels for this convection are
        ' drawn.
        RefreshGraphics()
        End Using
    End Sub 'Draw_Conv

#End Region

End Module
