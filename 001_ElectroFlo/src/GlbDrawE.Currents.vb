' Draws every visible, included current boundary condition from EMod.BCCurrents, either in the 3D
' view with labels on the 2D planes, or in a single 2D projection window, using one pen and one
' brush in EMod.CurrentColor. Each current takes one of two paths. When PlaneSW is 1, its own
' X1..Z2 coordinates are drawn directly as a point, or as a line labelled with its name. Otherwise
' its geometry is expanded through getAllPoints or getAllSurfaces, and each piece is drawn and
' labelled from its block's bounds.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Partial Module GlbDrawE

  ''' <summary>
  ''' The draw2d argument picks the target. All draws points and surfaces in 3D and labels on every
  ''' relevant plane, while XY, XZ or YZ restricts drawing to that one projection.
  ''' </summary>
  Public Sub Draw_Currs(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
    ' Using disposes the pen and brush on every exit, including the early Exit Sub and the
    ' exception thrown for a bad direction.
    Using color As New Drawing.Pen(EMod.CurrentColor), colorbrush As New Drawing.SolidBrush(EMod.CurrentColor)

    If EMod.BCCurrents.Count = 0 Then Exit Sub

    For Each Current As BCCurrent.Current In EMod.BCCurrents.Values
      With Current
        ' A current is skipped when it is Hidden or when Include is False.
        If Not (.Hidden Or (Not .Include)) Then
          ' Any PlaneSW value other than 1 goes to the Else branch, which resolves geometry
          ' through the current's points or surfaces.
          If .PlaneSW = 1 Then
            ' Only Point and Region_2D geometry are handled here, so a current of any other
            ' GeomType draws nothing.
            Select Case .GeomType
              Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                ' Points use Draw_PtBC with all three coordinates for All. A single window instead
                ' gets a size-10 point from the two coordinates of its plane.
                If draw2d = Draw2DWindow.All Then
                  Draw_PtBC(.X1, .Y1, .Z1, colorbrush, False)
                ElseIf draw2d = Draw2DWindow.XY Then
                  DrawPSetXY(.X1, .Y1, colorbrush, 10, False)
                ElseIf draw2d = Draw2DWindow.XZ Then
                  DrawPSetXZ(.X1, .Z1, colorbrush, 10, False)
                ElseIf draw2d = Draw2DWindow.YZ Then
                  DrawPSetYZ(.Y1, .Z1, colorbrush, 10, False)
                End If
              Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                Select Case .Direction
                  ' An X-direction region is drawn as a line from point 1 to point 2 in XY and XZ
                  ' only, with the name at X1 and halfway along the other axis. For example, Y1=0
                  ' and Y2=4 put the XY label at (X1, 2).
                  Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                      DrawLineXY(.X1, .Y1, .X2, .Y2, color, False)
                      DrawStrXY(.Name, frmDraw3d_xy.Font, .X1, (.Y1 + .Y2) / 2.0#, colorbrush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                      DrawLineXZ(.X1, .Z1, .X2, .Z2, color, False)
                      DrawStrXZ(.Name, frmDraw3d_xz.Font, .X1, (.Z1 + .Z2) / 2.0#, colorbrush, False, False)
                    End If
                  ' A Y-direction region appears in XY and YZ. Its label sits at Y1, midway along
                  ' X or Z.
                  Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XY Then
                      DrawLineXY(.X1, .Y1, .X2, .Y2, color, False)
                      DrawStrXY(.Name, frmDraw3d_xy.Font, (.X1 + .X2) / 2.0#, .Y1, colorbrush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                      DrawLineYZ(.Y1, .Z1, .Y2, .Z2, color, False)
                      DrawStrYZ(.Name, frmDraw3d_yz.Font, .Y1, (.Z1 + .Z2) / 2.0#, colorbrush, False, False)
                    End If
                  ' A Z-direction region appears in XZ and YZ. Its label sits at Z1, midway along
                  ' X or Y.
                  Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.XZ Then
                      DrawLineXZ(.X1, .Z1, .X2, .Z2, color, False)
                      DrawStrXZ(.Name, frmDraw3d_xz.Font, (.X1 + .X2) / 2.0#, .Z1, colorbrush, False, False)
                    End If
                    If draw2d = Draw2DWindow.All Or draw2d = Draw2DWindow.YZ Then
                      DrawLineYZ(.Y1, .Z1, .Y2, .Z2, color, False)
                      DrawStrYZ(.Name, frmDraw3d_yz.Font, (.Y1 + .Y2) / 2.0#, .Z1, colorbrush, False, False)
                    End If
                  Case Else
                    ' An unrecognised direction aborts the whole pass, so currents later in the
                    ' collection are not drawn.
                    Throw New Exception("Invalid Direction of Heat Flux")
                End Select
            End Select
          Else
            Select Case .GeomType
              Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                ' Each returned point is drawn with the same routine the PlaneSW = 1 branch uses
                ' for a single point.
                Dim Pts As List(Of Point_XYZ) = .getAllPoints(False)
                If draw2d = Draw2DWindow.All Then
                  For Each Pt As Point_XYZ In Pts
                    Draw_PtBC(Pt.X, Pt.Y, Pt.Z, colorbrush, False)
                  Next
                ElseIf draw2d = Draw2DWindow.XY Then
                  For Each Pt As Point_XYZ In Pts
                    DrawPSetXY(Pt.X, Pt.Y, colorbrush, 10, False)
                  Next
                ElseIf draw2d = Draw2DWindow.XZ Then
                  For Each Pt As Point_XYZ In Pts
                    DrawPSetXZ(Pt.X, Pt.Z, colorbrush, 10, False)
                  Next
                ElseIf draw2d = Draw2DWindow.YZ Then
                  For Each Pt As Point_XYZ In Pts
                    DrawPSetYZ(Pt.Y, Pt.Z, colorbrush, 10, False)
                  Next
                End If
              Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                Dim srfs As List(Of Surface) = .getAllSurfaces

                For Each Srf As Surface In srfs

                  ' Surfaces on a block whose solid is excluded are neither drawn nor labelled.
                  If Srf.Block.Solid.Include = False Then Continue For

                  ' The global direction picks which face of the block carries the label. X1, Y1
                  ' and Z1 select the block's lower bound, and X2, Y2 and Z2 the upper bound.
                  Dim dir As SurfDirEnum = Srf.GetGlobalDirection

                  ' In All mode the surface is drawn in 3D, and the name goes on the two planes
                  ' that contain the face's normal axis. For a face X2 on a block spanning X 1..3,
                  ' Y 0..4 and Z 2..6, the labels land at (3, 2) in XY and at (3, 4) in XZ.
                  If draw2d = Draw2DWindow.All Then
                    Draw_Surface(Srf, color, False)
                    Select Case dir
                      Case SurfDirEnum.X1, SurfDirEnum.X2
                        Dim x1 As Double = If(dir = SurfDirEnum.X1, Srf.Block.X1, Srf.Block.X2)
                        DrawStrXY(Current.Name, frmDraw3d_xy.Font, x1, (Srf.Block.Y1 + Srf.Block.Y2) / 2.0#, colorbrush, False, False)
                        DrawStrXZ(Current.Name, frmDraw3d_xz.Font, x1, (Srf.Block.Z1 + Srf.Block.Z2) / 2.0#, colorbrush, False, False)
                      Case SurfDirEnum.Y1, SurfDirEnum.Y2
                        Dim y1 As Double = If(dir = SurfDirEnum.Y1, Srf.Block.Y1, Srf.Block.Y2)
                        DrawStrXY(Current.Name, frmDraw3d_xy.Font, (Srf.Block.X1 + Srf.Block.X2) / 2.0#, y1, colorbrush, False, False)
                        DrawStrYZ(Current.Name, frmDraw3d_yz.Font, y1, (Srf.Block.Z1 + Srf.Block.Z2) / 2.0#, colorbrush, False, False)
                      Case SurfDirEnum.Z1, SurfDirEnum.Z2
                        Dim z1 As Double = If(dir = SurfDirEnum.Z1, Srf.Block.Z1, Srf.Block.Z2)
                        DrawStrXZ(Current.Name, frmDraw3d_xz.Font, (Srf.Block.X1 + Srf.Block.X2) / 2.0#, z1, colorbrush, False, False)
                        DrawStrYZ(Current.Name, frmDraw3d_yz.Font, (Srf.Block.Y1 + Srf.Block.Y2) / 2.0#, z1, colorbrush, False, False)
                    End Select
                  ElseIf draw2d = Draw2DWindow.XY Then
                    Draw_SurfaceXY(Srf, color, False)
                    Select Case dir
                      Case SurfDirEnum.X1, SurfDirEnum.X2
                        Dim x1 As Double = If(dir = SurfDirEnum.X1, Srf.Block.X1, Srf.Block.X2)
                        DrawStrXY(Current.Name, frmDraw3d_xy.Font, x1, (Srf.Block.Y1 + Srf.Block.Y2) / 2.0#, colorbrush, False, False)
                      Case SurfDirEnum.Y1, SurfDirEnum.Y2
                        Dim y1 As Double = If(dir = SurfDirEnum.Y1, Srf.Block.Y1, Srf.Block.Y2)
                        DrawStrXY(Current.Name, frmDraw3d_xy.Font, (Srf.Block.X1 + Srf.Block.X2) / 2.0#, y1, colorbrush, False, False)
                    End Select
                  ElseIf draw2d = Draw2DWindow.XZ Then
                    Draw_SurfaceXZ(Srf, color, False)
                    Select Case dir
                      Case SurfDirEnum.X1, SurfDirEnum.X2
                        Dim x1 As Double = If(dir = SurfDirEnum.X1, Srf.Block.X1, Srf.Block.X2)
                        DrawStrXZ(Current.Name, frmDraw3d_xz.Font, x1, (Srf.Block.Z1 + Srf.Block.Z2) / 2.0#, colorbrush, False, False)
                      Case SurfDirEnum.Z1, SurfDirEnum.Z2
                        Dim z1 As Double = If(dir = SurfDirEnum.Z1, Srf.Block.Z1, Srf.Block.Z2)
                        DrawStrXZ(Current.Name, frmDraw3d_xz.Font, (Srf.Block.X1 + Srf.Block.X2) / 2.0#, z1, colorbrush, False, False)
                    End Select
                  ElseIf draw2d = Draw2DWindow.YZ Then
                    Draw_SurfaceYZ(Srf, color, False)
                    Select Case dir
                      Case SurfDirEnum.Y1, SurfDirEnum.Y2
                        Dim y1 As Double = If(dir = SurfDirEnum.Y1, Srf.Block.Y1, Srf.Block.Y2)
                        DrawStrYZ(Current.Name, frmDraw3d_yz.Font, y1, (Srf.Block.Z1 + Srf.Block.Z2) / 2.0#, colorbrush, False, False)
                      Case SurfDirEnum.Z1, SurfDirEnum.Z2
                        Dim z1 As Double = If(dir = SurfDirEnum.Z1, Srf.Block.Z1, Srf.Block.Z2)
                        DrawStrYZ(Current.Name, frmDraw3d_yz.Font, (Srf.Block.Y1 + Srf.Block.Y2) / 2.0#, z1, colorbrush, False, False)
                    End Select
                  End If
                Next

            End Select
          End If
        End If
      End With
    Next

    End Using
  End Sub
End Module
