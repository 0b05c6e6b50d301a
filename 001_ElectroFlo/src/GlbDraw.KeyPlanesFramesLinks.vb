' Draws three kinds of model overlay into the 2D projection windows: key-plane grid lines,
' coordinate-frame axis arrows with letter labels, and link lines between a link's two application
' regions. Each public routine takes a Draw2DWindow selector, where All draws into the XY, XZ and
' YZ views and any other value draws only the named view. The coordinate-frame code first computes
' origin, arrow-tip and label points in pixels for every view, then lets xneg, yneg and zneg
' mirror tips and labels by reference before anything is drawn. Draw_Link walks the points of the
' first region and calls Draw_Link_helper once per point, which resolves the second region's point
' and draws a line or a dot; Draw_Link_old covers Surface, Node and XYZ regions with midpoints
' computed inline.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Partial Module GlbDraw

  ''' <summary>
  ''' Each key coordinate of one axis becomes a line across the span of the other axis in the view,
  ''' from its First to its Last key value; for example, with X keys 0, 5, 10 and Y keys running 0
  ''' to 4, the XY view gets vertical lines at x = 0, 5 and 10, each from y = 0 to y = 4.
  ''' </summary>
  Public Sub Draw_ModelKeyPlanes(Optional ByVal draw2d As GlbDraw.Draw2DWindow = Draw2DWindow.All)
    Dim pen As New Pen(GlbModel.CMod.KeyPlaneColor)
    pen.Width = 0.8
    Dim XkeyValues As Boolean
    Dim YkeyValues As Boolean
    Dim ZkeyValues As Boolean
    ' An axis needs at least two key points to give a span, and each flag gates the lines that
    ' cross that axis, not the axis's own lines; a single X key is still drawn in XY if Y has a
    ' span.
    XkeyValues = GlbModel.CMod.MeshProperties.KeyPntsX.Count > 1
    YkeyValues = GlbModel.CMod.MeshProperties.KeyPntsY.Count > 1
    ZkeyValues = GlbModel.CMod.MeshProperties.KeyPntsZ.Count > 1

    ' The min and max values stay 0 when the flag is False, but they are read only inside blocks
    ' guarded by that same flag.
    Dim XkeyMax, XkeyMin As Single
    If XkeyValues Then
      XkeyMin = GlbModel.CMod.FirstXkeyVal
      XkeyMax = GlbModel.CMod.LastXkeyVal
    End If

    Dim YkeyMax, YkeyMin As Single
    If YkeyValues Then
      YkeyMin = GlbModel.CMod.FirstYkeyVal
      YkeyMax = GlbModel.CMod.LastYkeyVal
    End If

    Dim ZkeyMax, ZkeyMin As Single
    If ZkeyValues Then
      ZkeyMin = GlbModel.CMod.FirstZkeyVal
      ZkeyMax = GlbModel.CMod.LastZkeyVal
    End If
    Dim k As Integer
    If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY) Then
      If YkeyValues Then
        ' Every key point list stores its coordinate in the field XK, whichever axis it belongs
        ' to.
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsX.Count - 1
          DrawLineXY(GlbModel.CMod.MeshProperties.KeyPntsX(k).XK, YkeyMin, GlbModel.CMod.MeshProperties.KeyPntsX(k).XK, YkeyMax, pen, False)
        Next
      End If
      If XkeyValues Then
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsY.Count - 1
          DrawLineXY(XkeyMin, GlbModel.CMod.MeshProperties.KeyPntsY(k).XK, XkeyMax, GlbModel.CMod.MeshProperties.KeyPntsY(k).XK, pen, False)
        Next
      End If
    End If

    If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ) Then
      If ZkeyValues Then
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsX.Count - 1
          DrawLineXZ(GlbModel.CMod.MeshProperties.KeyPntsX(k).XK, ZkeyMin, GlbModel.CMod.MeshProperties.KeyPntsX(k).XK, ZkeyMax, pen, False)
        Next
      End If
      If XkeyValues Then
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsZ.Count - 1
          DrawLineXZ(XkeyMin, GlbModel.CMod.MeshProperties.KeyPntsZ(k).XK, XkeyMax, GlbModel.CMod.MeshProperties.KeyPntsZ(k).XK, pen, False)
        Next
      End If
    End If

    If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ) Then
      If ZkeyValues Then
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsY.Count - 1
          DrawLineYZ(GlbModel.CMod.MeshProperties.KeyPntsY(k).XK, ZkeyMin, GlbModel.CMod.MeshProperties.KeyPntsY(k).XK, ZkeyMax, pen, False)
        Next
      End If
      If YkeyValues Then
        For k = 0 To GlbModel.CMod.MeshProperties.KeyPntsZ.Count - 1
          DrawLineYZ(YkeyMin, GlbModel.CMod.MeshProperties.KeyPntsZ(k).XK, YkeyMax, GlbModel.CMod.MeshProperties.KeyPntsZ(k).XK, pen, False)
        Next
      End If
    End If
    ' One pen serves all three views and is released only after the last view is drawn.
    pen.Dispose()


  End Sub


  Public Sub Draw_CrdFrms(Optional ByVal draw2d As GlbDraw.Draw2DWindow = Draw2DWindow.All)
    ' The loop starts at index 1, so entry 0 is never drawn, and a list with fewer than two
    ' entries leaves nothing to draw.
    If GlbModel.CMod.CoordFrames.Count < 2 Then Return

    Dim arr As Single
    Dim xydia, xzdia, yzdia As Single
    Dim ydir, xylines, xzlines, yzlines As String
    Dim R1, R1a, R1b, R2, R2ab, R3, R3a, R3b, R4, R4a, R4b, R5, R5a, R5b, R6, R6a, R6b As PointF
    Dim xylinesAD, xzlinesAD, yzlinesAD As String
    Dim Ymax, Ymin, ZMax, Zmin As Single

    Ymax = ModelsYmax
    Ymin = ModelsYmin
    ZMax = ModelsZmax
    Zmin = ModelsZmin


    ' The label strings are set once, before the loop, and the table below overwrites only the
    ' ones a matched Xdir/Ydir pair assigns, so a pair not listed keeps the previous frame's
    ' letters.
    xylines = ""
    xzlines = ""
    ydir = ""
    'gets origins of xy and xz locations "R" as we move them if needed
    arr = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05
    ' The arrow length arr (set just above) is 5% of the XY picture box width and is used in all
    ' three views; xydia and yzdia are pixel offsets that keep the labels clear of the arrow tips.
    xydia = 10
    yzdia = 14
    For K = 1 To GlbModel.CMod.CoordFrames.Count - 1
      ' R1 is the frame origin in XY pixels; R2 and R4 become the horizontal and vertical arrow
      ' tips, and R3 and R5 become their labels.
      R1.X = getXYx(GlbModel.CMod.CoordFrames(K).X)
      R1.Y = getXYy(GlbModel.CMod.CoordFrames(K).Y)
      R2.Y = R1.Y
      R4.X = R1.X
      R5.X = R1.X - xydia / 2
      R3.Y = R1.Y - yzdia / 2

      ' R6 is the origin in the XZ view, with tips R5b and R4b and labels R3b and R6b, following
      ' the same pattern as XY.
      R6.X = getXZx(GlbModel.CMod.CoordFrames(K).X)
      R6.Y = getXZz(GlbModel.CMod.CoordFrames(K).Z)
      R5b.Y = R6.Y
      R4b.X = R6.X
      R6b.X = R6.X - xydia / 2
      R3b.Y = R6.Y - yzdia / 2

      ' R1a is the origin in the YZ view, with tips R2ab and R5a and labels R3a and R6a.
      R1a.X = getYZy(GlbModel.CMod.CoordFrames(K).Y)
      R1a.Y = getYZz(GlbModel.CMod.CoordFrames(K).Z)
      R2ab.Y = R1a.Y
      R5a.X = R1a.X
      R6a.X = R1a.X - xydia / 2
      R3a.Y = R1a.Y - yzdia / 2


      ' Tips are placed only after the origins are known. With R1 = (200,150) and arr = 30, R2 =
      ' (230,150), R4 = (200,120), R3 = (230,143) and R5 = (195,106).
      R2.X = R1.X + arr
      R4.Y = R1.Y - arr
      R5b.X = R6.X + arr
      R4b.Y = R6.Y - arr

      R2ab.X = R1a.X + arr
      R5a.Y = R1a.Y - arr

      R3.X = R2.X
      R5.Y = R4.Y - yzdia
      R3b.X = R5b.X
      R6b.Y = R4b.Y - yzdia

      R3a.X = R2ab.X
      R6a.Y = R5a.Y - yzdia
      ' The table names the frame axis that lies along each global axis and mirrors every arrow
      ' whose frame axis points the negative way, with the frame Z axis taken as X × Y. For Xdir
      ' "X+" and Ydir "Z+", frame Z = X × Z = −Y, so yneg flips the global Y arrows and they are
      ' labelled "Z". xylines labels both X arrows, xzlines labels both Y arrows, and ydir labels
      ' both Z arrows.
      If GlbModel.CMod.CoordFrames(K).Xdir = "X+" Then
        xylines = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "Y+" Then
          xzlines = "Y"
          ydir = "Z"
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y-" Then
          xzlines = "Y"
          ydir = "Z"
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z+" Then
          ydir = "Y"
          xzlines = "Z"
          yneg(R4, R2ab, R5, R3a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z-" Then
          ydir = "Y"
          xzlines = "Z"
          zneg(R4b, R5a, R6b, R6a)
        End If
      ElseIf GlbModel.CMod.CoordFrames(K).Xdir = "X-" Then
        xylines = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "Y+" Then
          xzlines = "Y"
          ydir = "Z"
          xneg(R2, R5b, R3, R3b)
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y-" Then
          xzlines = "Y"
          ydir = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z+" Then
          ydir = "Y"
          xzlines = "Z"
          xneg(R2, R5b, R3, R3b)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z-" Then
          ydir = "Y"
          xzlines = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        End If
      ElseIf GlbModel.CMod.CoordFrames(K).Xdir = "Y+" Then
        xzlines = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "X+" Then
          xylines = "Y"
          ydir = "Z"
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "X-" Then
          xylines = "Y"
          ydir = "Z"
          xneg(R2, R5b, R3, R3b)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z+" Then
          ydir = "Y"
          xylines = "Z"
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z-" Then
          ydir = "Y"
          xylines = "Z"
          xneg(R2, R5b, R3, R3b)
          zneg(R4b, R5a, R6b, R6a)
        End If
      ElseIf GlbModel.CMod.CoordFrames(K).Xdir = "Y-" Then
        xzlines = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "X+" Then
          xylines = "Y"
          ydir = "Z"
          yneg(R4, R2ab, R5, R3a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "X-" Then
          xylines = "Y"
          ydir = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z+" Then
          ydir = "Y"
          xylines = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Z-" Then
          ydir = "Y"
          xylines = "Z"
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        End If
      ElseIf GlbModel.CMod.CoordFrames(K).Xdir = "Z+" Then
        ydir = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "X+" Then
          xylines = "Y"
          xzlines = "Z"
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "X-" Then
          xylines = "Y"
          xzlines = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y+" Then
          xzlines = "Y"
          xylines = "Z"
          xneg(R2, R5b, R3, R3b)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y-" Then
          xzlines = "Y"
          xylines = "Z"
          yneg(R4, R2ab, R5, R3a)
        End If
      ElseIf GlbModel.CMod.CoordFrames(K).Xdir = "Z-" Then
        ydir = "X"
        If GlbModel.CMod.CoordFrames(K).Ydir = "X+" Then
          xylines = "Y"
          xzlines = "Z"
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "X-" Then
          xylines = "Y"
          xzlines = "Z"
          xneg(R2, R5b, R3, R3b)
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y+" Then
          xzlines = "Y"
          xylines = "Z"
          zneg(R4b, R5a, R6b, R6a)
        ElseIf GlbModel.CMod.CoordFrames(K).Ydir = "Y-" Then
          xzlines = "Y"
          xylines = "Z"
          xneg(R2, R5b, R3, R3b)
          yneg(R4, R2ab, R5, R3a)
          zneg(R4b, R5a, R6b, R6a)
        End If
      End If
      ' Labels are written straight onto each picture box's BackgroundImage, so that image must
      ' exist; the Graphics object is released before the Arr_ calls draw the arrows.
      Dim g As System.Drawing.Graphics
      If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY) Then
        g = System.Drawing.Graphics.FromImage(GlbFormDeclaration.frmDraw3d_xy.PicBox.BackgroundImage)
        g.DrawString(xylines, GlbFormDeclaration.frmDraw3d_xy.Font, Brushes.White, R3.X, R3.Y)
        g.DrawString(xzlines, GlbFormDeclaration.frmDraw3d_xy.Font, Brushes.White, R5.X, R5.Y)
        g.Dispose()
        g = Nothing

        ' The arrows run from the origin to the tips as left by the direction table, so a mirrored
        ' tip makes its arrow point the opposite way.
        Arr_xy(R1.X, R1.Y, R2.X, R2.Y, GlbModel.CMod.CoordFrameColor, False)
        'DRAW Y arrow
        Arr_xy(R1.X, R1.Y, R4.X, R4.Y, GlbModel.CMod.CoordFrameColor, False)
      End If
      If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ) Then
        g = System.Drawing.Graphics.FromImage(GlbFormDeclaration.frmDraw3d_xz.PicBox.BackgroundImage)
        g.DrawString(xylines, GlbFormDeclaration.frmDraw3d_xz.Font, Brushes.White, R3b.X, R3b.Y)
        g.DrawString(ydir, GlbFormDeclaration.frmDraw3d_xz.Font, Brushes.White, R6b.X, R6b.Y)
        g.Dispose()
        g = Nothing
        'draw x arrow
        Arr_xz(R6.X, R6.Y, R5b.X, R5b.Y, GlbModel.CMod.CoordFrameColor, False)
        'draw z arrow
        Arr_xz(R6.X, R6.Y, R4b.X, R4b.Y, GlbModel.CMod.CoordFrameColor, False)
      End If
      If (draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ) Then
        g = System.Drawing.Graphics.FromImage(GlbFormDeclaration.frmDraw3d_yz.PicBox.BackgroundImage)
        g.DrawString(xzlines, GlbFormDeclaration.frmDraw3d_yz.Font, Brushes.White, R3a.X, R3a.Y)
        g.DrawString(ydir, GlbFormDeclaration.frmDraw3d_yz.Font, Brushes.White, R6a.X, R6a.Y)
        g.Dispose()
        g = Nothing
        'draw y arrow
        Arr_yz(R1a.X, R1a.Y, R2ab.X, R2ab.Y, GlbModel.CMod.CoordFrameColor, False)
        'draw z arrow
        Arr_yz(R1a.X, R1a.Y, R5a.X, R5a.Y, GlbModel.CMod.CoordFrameColor, False)
      End If
    Next
  End Sub
  'all these n-X functions adjust the arrow to move the XY coordinate frames if needed
  Private Sub xneg(ByRef xyx As PointF, ByRef xzx As PointF, ByRef xyxlab As PointF, ByRef xzxlab As PointF)
    ' arr is recomputed from the same XY picture width used in Draw_CrdFrms, so the 2·arr shift
    ' moves a tip from origin+arr to origin−arr. With R1.X = 200 and arr = 30, R2.X goes from 230
    ' to 170, and the label moves to 160 while keeping its Y.
    Dim arr As Single = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05
    Dim xydia As Single = 10
    xyx.X = xyx.X - 2 * arr
    xzx.X = xzx.X - 2 * arr
    xyxlab.X = xyx.X - xydia
    xzxlab.X = xzx.X - xydia
  End Sub

  ''' <summary>
  ''' The XY vertical tip moves from origin−arr to origin+arr and its label takes the new tip's Y,
  ''' while the YZ horizontal tip mirrors left and its label sits xydia before it.
  ''' </summary>
  Private Sub yneg(ByRef xyy As PointF, ByRef yzx As PointF, ByRef xyylab As PointF, ByRef yzxlab As PointF)
    Dim arr As Single = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05
    Dim xydia As Single = 10
    xyy.Y = xyy.Y + 2 * arr
    yzx.X = yzx.X - 2 * arr

    xyylab.Y = xyy.Y
    yzxlab.X = yzx.X - xydia
  End Sub

  ''' <summary>
  ''' The vertical tips in the XZ and YZ views both move down by 2·arr, mirroring them below the
  ''' origin, and each label is put level with its new tip.
  ''' </summary>
  Private Sub zneg(ByRef xzy As PointF, ByRef yzy As PointF, ByRef xzylab As PointF, ByRef yzylab As PointF)
    Dim arr As Single = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05
    Dim yzdia As Single = 14
    xzy.Y = xzy.Y + 2 * arr
    yzy.Y = yzy.Y + 2 * arr
    xzylab.Y = xzy.Y
    yzylab.Y = yzy.Y
  End Sub

  'draw link
  'this draws the line from the primary surface (the one that feeds the link)
  'the lines extend from the anchor point on the surface to the 2nd feed point
  Public Sub Draw_Link_old(ByVal lnk As GlbLink.Link, ByVal pen As System.Drawing.Pen, ByVal brush As System.Drawing.SolidBrush, Optional ByVal temp As Boolean = False, Optional ByVal draw2d As GlbDraw.Draw2DWindow = Draw2DWindow.All)
    Dim X1, X1a, X1b, Y1, Y1a, Y1b, Z1, Z1a, Z1b, X2, X2a, X2b, Y2, Y2a, Y2b, Z2, Z2a, Z2b As Single


    'old code--- I don't think I ever draw CoordFrm to Link,  just points to link 
    If lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface And lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then
      'when drawing Link from surface to surface, vector start from surface 1 and goes to the surface center on surface 2
      For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
        If srf1.Block.Solid.Include Then
          'get midpoint of each surface
          X1 = (srf1.X1 + srf1.X2) / 2
          Y1 = (srf1.Y1 + srf1.Y2) / 2
          Z1 = (srf1.Z1 + srf1.Z2) / 2
          For Each srf2 As GlbSurface.Surface In lnk.Surfaces2
            If srf2.Block.Solid.Include Then
              'get midpoint of each surface
              X2 = (srf2.X1 + srf2.X2) / 2
              Y2 = (srf2.Y1 + srf2.Y2) / 2
              Z2 = (srf2.Z1 + srf2.Z2) / 2
              DrawLine(X1, Y1, Z1, X2, Y2, Z2, pen, temp, draw2d)
            End If
          Next
        End If
      Next

    ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Surface Then
      For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
        If srf1.Block.Solid.Include Then
          'get midpoint of each surface
          X1 = (srf1.X1 + srf1.X2) / 2
          Y1 = (srf1.Y1 + srf1.Y2) / 2
          Z1 = (srf1.Z1 + srf1.Z2) / 2
          ' The endpoint stays at 0,0,0 unless the second region is Node or XYZ.
          X2 = 0
          Y2 = 0
          Z2 = 0
          If lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
            X2 = lnk.Node2.X
            Y2 = lnk.Node2.Y
            Z2 = lnk.Node2.Z
          ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
            X2 = CSng(lnk.X2)
            Y2 = CSng(lnk.Y2)
            Z2 = CSng(lnk.Z2)
          End If
          DrawLine(X1, Y1, Z1, X2, Y2, Z2, pen, temp, draw2d)
        End If
      Next

    ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Surface Then

      For Each srf2 As GlbSurface.Surface In lnk.Surfaces2

        If srf2.Block.Solid.Include Then

          'get midpoint of each surface
          X2 = (srf2.X1 + srf2.X2) / 2
          Y2 = (srf2.Y1 + srf2.Y2) / 2
          Z2 = (srf2.Z1 + srf2.Z2) / 2

          X1 = 0
          Y1 = 0
          Z1 = 0

          If lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
            X1 = lnk.Node1.X
            Y1 = lnk.Node1.Y
            Z1 = lnk.Node1.Z
          ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
            X1 = CSng(lnk.X1)
            Y1 = CSng(lnk.Y1)
            Z1 = CSng(lnk.Z1)
          End If
          ' The line here starts at the surface midpoint on region 2 and ends at the region-1
          ' point, the reverse order of the other branches.
          DrawLine(X2, Y2, Z2, X1, Y1, Z1, pen, temp, draw2d)
        End If
      Next

    Else

      X1 = 0
      Y1 = 0
      Z1 = 0
      X2 = 0
      Y2 = 0
      Z2 = 0
      If lnk.AppReg1 = GlbLink.LnkAR1Enum.XYZ Then
        X1 = CSng(lnk.X1)
        Y1 = CSng(lnk.Y1)
        Z1 = CSng(lnk.Z1)
      ElseIf lnk.AppReg1 = GlbLink.LnkAR1Enum.Node Then
        X1 = lnk.Node1.X
        Y1 = lnk.Node1.Y
        Z1 = lnk.Node1.Z
      End If
      If lnk.AppReg2 = GlbLink.LnkAR2Enum.XYZ Then
        X2 = CSng(lnk.X2)
        Y2 = CSng(lnk.Y2)
        Z2 = CSng(lnk.Z2)
      ElseIf lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
        X2 = lnk.Node2.X
        Y2 = lnk.Node2.Y
        Z2 = lnk.Node2.Z
      End If
      DrawLine(X1, Y1, Z1, X2, Y2, Z2, pen, temp, draw2d)
    End If
    ' A size-4 dot marks each end that is not a Surface, drawn at the link's own X/Y/Z fields even
    ' when that end is a Node.
    If lnk.AppReg1 <> GlbLink.LnkAR1Enum.Surface Then
      DrawPSet(lnk.X1, lnk.Y1, lnk.Z1, brush, temp, draw2d, 4)
    End If
    If lnk.AppReg2 <> GlbLink.LnkAR2Enum.Surface Then
      DrawPSet(lnk.X2, lnk.Y2, lnk.Z2, brush, temp, draw2d, 4)
    End If
  End Sub

  'new and improved!

  Public Sub Draw_Link_helper(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal lnk As GlbLink.Link, ByVal pen As System.Drawing.Pen, ByVal brush As System.Drawing.SolidBrush, Optional ByVal temp As Boolean = False, Optional ByVal draw2d As GlbDraw.Draw2DWindow = Draw2DWindow.All, Optional draw3d As Boolean = False)
    Dim x2, y2, z2 As Double
    'will be looping through points in AppReg1 and 
    'for each going to draw link line to points in AppReg2
    Select Case lnk.AppReg2
      Case Is = GlbLink.LnkAR2Enum.Block
        Dim b As GlbBlk.Block
        b = lnk.Block2
        ' A block centre is the average of opposite corners; X1 = 2 and X2 = 6 give 4.
        x2 = (b.X1 + b.X2) * 0.5
        y2 = (b.Y1 + b.Y2) * 0.5
        z2 = (b.Z1 + b.Z2) * 0.5

      Case Is = GlbLink.LnkAR2Enum.Node
        x2 = lnk.Node2.X
        y2 = lnk.Node2.Y
        z2 = lnk.Node2.Z

      Case Is = GlbLink.LnkAR2Enum.Surface
        Dim srf As GlbSurface.Surface
        srf = lnk.Surfaces2(0)
        srf.getSurfaceMidPt("XYZ", x2, y2, z2)


      Case Is = GlbLink.LnkAR2Enum.XYZ
        x2 = lnk.X2
        y2 = lnk.Y2
        z2 = lnk.Z2
    End Select

    ' With draw3d set, the point is resolved but nothing is drawn.
    If draw3d Then
    Else
      ' A Node target gets a dot at the region-1 point instead of a line; every other target gets
      ' a line from the region-1 point to the resolved point.
      If lnk.AppReg2 = GlbLink.LnkAR2Enum.Node Then
        DrawPSet(x1, y1, z1, brush, temp, draw2d, 4)
      Else
        DrawLine(x1, y1, z1, x2, y2, z2, pen, temp, draw2d)
      End If
    End If


  End Sub

  ''' <summary>
  ''' Produces one region-1 point per block centre, per block face, per node, per surface midpoint
  ''' or per stored XYZ, and hands each point to Draw_Link_helper. Unlike Draw_Link_old, it does not
  ''' filter on Solid.Include, and an AppReg1 value not listed draws nothing.
  ''' </summary>
  Public Sub Draw_Link(ByVal lnk As GlbLink.Link, ByVal pen As System.Drawing.Pen, ByVal brush As System.Drawing.SolidBrush, Optional ByVal temp As Boolean = False, Optional ByVal draw2d As GlbDraw.Draw2DWindow = Draw2DWindow.All, Optional draw3d As Boolean = False)
    Dim x1, y1, z1 As Double

    Select Case lnk.AppReg1

      Case Is = GlbLink.LnkAR1Enum.Block, GlbLink.LnkAR1Enum.BlockCenters
        For Each b As GlbBlk.Block In lnk.Blocks1
          x1 = (b.X1 + b.X2) * 0.5
          y1 = (b.Y1 + b.Y2) * 0.5
          z1 = (b.Z1 + b.Z2) * 0.5
          Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
        Next


      Case Is = GlbLink.LnkAR1Enum.BlockSurfaces

        Dim srf As GlbSurface.Surface

        For Each b As GlbBlk.Block In lnk.Blocks1
          ' Faces are read from BSurfaces_array at indices 1 through 6, so each block adds six
          ' link lines.
          For isrf = 1 To 6
            srf = b.BSurfaces_array(isrf)
            srf.getSurfaceMidPt("XYZ", x1, y1, z1)
            Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
          Next
        Next

      Case Is = GlbLink.LnkAR1Enum.Node
        x1 = lnk.Node1.X
        y1 = lnk.Node1.Y
        z1 = lnk.Node1.Z
        Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)


      Case Is = GlbLink.LnkAR1Enum.SurfaceCenters, GlbLink.LnkAR1Enum.Surface
        For Each srf1 As GlbSurface.Surface In lnk.Surfaces1
          srf1.getSurfaceMidPt("XYZ", x1, y1, z1)
          Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
        Next

      Case Is = GlbLink.LnkAR1Enum.XYZ
        x1 = lnk.X1
        y1 = lnk.Y1
        z1 = lnk.Z1
        Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
    End Select

  End Sub


End Module
