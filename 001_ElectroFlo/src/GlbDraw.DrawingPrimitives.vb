' Draws lines, rectangles, points, triangles, ovals, text and marker arrows onto three
' orthographic views of a 3D model held in the forms frmDraw3d_xy, frmDraw3d_xz and frmDraw3d_yz.
' Each view has its own scale, zoom and pixel offsets, which ResetXYZoom, ResetXZZoom and
' ResetYZZoom set from the model extents (ModelsXmin..ModelsZmax) and the PictureBox size. So the
' reset for a view should run before anything is drawn in it, and again whenever the extents or
' box size change. Most routines take a temp flag that picks the PictureBox's foreground Image
' layer instead of its BackgroundImage. The 3D DrawLine and DrawPSet routines fan out to the
' per-view routines according to a Draw2DWindow selector.
Option Strict Off
Option Explicit On

Partial Friend Module GlbDraw

    ''' <summary>
    ''' Inverts the YZ horizontal mapping, turning a pixel column back into a model y. For example,
    ''' with YZScale 4, ZoomYZ 0.8, yzYoffset 40 and pixel 200, it gives (200-40)/3.2 = 50 above
    ''' ModelsYmin. It is only consistent with drawing while the YZ scale and offsets are unchanged.
    ''' </summary>
    Public Function getYZyMod(ByVal y As Double) As Double
        Dim ModelsYmin As Single = GlbDraw.ModelsYmin
        getYZyMod = (y - yzYoffset) / (YZScale * ZoomYZ) + ModelsYmin
    End Function

    ''' <summary>
    ''' Inverts the YZ vertical mapping, turning a pixel row back into a model z. Rows grow
    ''' downward, so the result counts down from the top of the model.
    ''' </summary>
    Public Function getYZzMod(ByVal z As Double) As Double
        Dim ModelsZmax As Single = GlbDraw.ModelsZmax : Dim ModelsZmin As Single = GlbDraw.ModelsZmin
        ' The -ModelsZmin and +ModelsZmin cancel, so this is ModelsZmax - (z -
        ' yzZoffset)/(YZScale*ZoomYZ), the inverse of the z formula in getRectYZ and DrawOvalYZ.
        getYZzMod = ModelsZmax - ModelsZmin - (z - yzZoffset) / (YZScale * ZoomYZ) + ModelsZmin
    End Function

    ''' <summary>
    ''' Fits the model's X/Y extent into the XY PictureBox. The scale comes from whichever dimension
    ''' is tighter, and the drawing is then shrunk by ZoomXY. The fit is centred, unless a
    ''' translation flag keeps the current offsets.
    ''' </summary>
    Public Sub ResetXYZoom()

        ' Does nothing when no models are to be drawn or the XY form does not exist. In that case
        ' the earlier scale and offsets stay in force.
        If GlbDefinition.User.ModelsToBeDrawn = False Then Exit Sub
        If frmDraw3d_xy Is Nothing Then Exit Sub

        'drawing width in pixels without scale bar
        Dim DrawHeight As Single = frmDraw3d_xy.PicBox.Height 'in pixels
        Dim DrawWidth As Single = frmDraw3d_xy.PicBox.Width 'in pixels
        Dim ModelsHeight As Single 'in meters
        Dim ModelsWidth As Single 'in meters

        ' Extents are copied into Single locals, so all of the ratio arithmetic below runs in
        ' single precision.
        Dim TempD0 As Single = ModelsXmin
        Dim TempD1 As Single = ModelsYmin
        Dim TempD2 As Single = ModelsXmax
        Dim TempD3 As Single = ModelsYmax

        ModelsHeight = TempD3 - TempD1
        ModelsWidth = TempD2 - TempD0

        ZoomXY = 0.8 'Zoom drawing of line so that lines avoid being bisected by edge of window

        ' Compares metres per pixel in each direction and lets the larger one set the scale, so
        ' the whole model fits. If the model is flat in Y (height 0), the left side is 0 and the
        ' width branch is taken.
        If ModelsHeight / DrawHeight > ModelsWidth / DrawWidth Then 'height fills to drawing box
            XYScale = DrawHeight / ModelsHeight
            ' When TransFlgXY is set, only the scale is recomputed. The existing offsets are kept,
            ' so a translated view stays where it was.
            If Not TransFlgXY Then
                ' Centres the zoomed model horizontally and leaves an equal (1-ZoomXY)/2 margin
                ' top and bottom. xyScale is the same variable as XYScale, because Visual Basic
                ' names are case-insensitive.
                xyXoffset = DrawWidth / 2 - ModelsWidth * xyScale * ZoomXY / 2
                xyYoffset = DrawHeight * (1 - ZoomXY) / 2
            End If
        Else 'width fills drawing box
            XYScale = DrawWidth / ModelsWidth ' scaleto drawing box width
            If Not TransFlgXY Then
                ' Example: for a 400x300 box and a 100 m by 50 m model, 0.25 > 0.167 selects this
                ' branch. XYScale is 4, xyXoffset is 400*0.2/2 = 40, and xyYoffset is 150 -
                ' 50*4*0.8/2 = 70. The drawn area is therefore 320x160, centred in the box.
                xyXoffset = DrawWidth * (1 - ZoomXY) / 2
                xyYoffset = DrawHeight / 2 - ModelsHeight * xyScale * ZoomXY / 2
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same fitting as ResetXYZoom, applied to the X/Z extent of the XZ PictureBox. Here Z plays
    ''' the vertical role and sets xzZoffset.
    ''' </summary>
    Public Sub ResetXZZoom()

        If GlbDefinition.User.ModelsToBeDrawn = False Then Exit Sub
        If frmDraw3d_xz Is Nothing Then Exit Sub

        'drawing width in pixels without scale bar
        Dim DrawHeight As Single = frmDraw3d_xz.PicBox.Height 'in pixels
        Dim DrawWidth As Single = frmDraw3d_xz.PicBox.Width 'in pixels
        Dim ModelsHeight As Single 'in meters
        Dim ModelsWidth As Single 'in meters

        Dim TempD0 As Single = ModelsXmin
        Dim TempD1 As Single = ModelsZmin
        Dim TempD2 As Single = ModelsXmax
        Dim TempD3 As Single = ModelsZmax


        ModelsHeight = TempD3 - TempD1
        ModelsWidth = TempD2 - TempD0

        ZoomXZ = 0.8 'Zoom drawing of line so that lines avoid being bisected by edge of window

        If ModelsHeight / DrawHeight > ModelsWidth / DrawWidth Then 'height fills to drawing box
            XZScale = DrawHeight / ModelsHeight
            If Not TransFlgXZ Then
                xzXoffset = DrawWidth / 2 - ModelsWidth * xzScale * ZoomXZ / 2
                xzZoffset = DrawHeight * (1 - ZoomXZ) / 2
            End If
        Else 'width fills drawing box
            XZScale = DrawWidth / ModelsWidth ' scaleto drawing box width
            If Not TransFlgXZ Then
                xzXoffset = DrawWidth * (1 - ZoomXZ) / 2
                xzZoffset = DrawHeight / 2 - ModelsHeight * xzScale * ZoomXZ / 2
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same fitting for the YZ PictureBox. Model Y runs across the box and model Z runs down it, so
    ''' yzYoffset is the horizontal offset and yzZoffset the vertical one.
    ''' </summary>
    Public Sub ResetYZZoom()

        If GlbDefinition.User.ModelsToBeDrawn = False Then Exit Sub
        If frmDraw3d_yz Is Nothing Then Exit Sub

        'drawing width in pixels without scale bar
        Dim DrawHeight As Single = frmDraw3d_yz.PicBox.Height 'in pixels
        Dim DrawWidth As Single = frmDraw3d_yz.PicBox.Width 'in pixels
        Dim ModelsHeight As Single 'in meters
        Dim ModelsWidth As Single 'in meters

        Dim TempD0 As Single = ModelsYmin
        Dim TempD1 As Single = ModelsZmin
        Dim TempD2 As Single = ModelsYmax
        Dim TempD3 As Single = ModelsZmax

        ModelsHeight = TempD3 - TempD1
        ModelsWidth = TempD2 - TempD0

        ZoomYZ = 0.8 'Zoom drawing of line so that lines avoid being bisected by edge of window

        If ModelsHeight / DrawHeight > ModelsWidth / DrawWidth Then 'height fills to drawing box
            YZScale = DrawHeight / ModelsHeight
            If Not TransFlgYZ Then
                yzYoffset = DrawWidth / 2 - ModelsWidth * YZScale * ZoomYZ / 2
                yzZoffset = DrawHeight * (1 - ZoomYZ) / 2
            End If
        Else 'width fills drawing box
            YZScale = DrawWidth / ModelsWidth ' scaleto drawing box width
            If Not TransFlgYZ Then
                yzYoffset = DrawWidth * (1 - ZoomYZ) / 2
                yzZoffset = DrawHeight / 2 - ModelsHeight * YZScale * ZoomYZ / 2
            End If
        End If

    End Sub

    ''' <summary>
    ''' Outlines the axis-aligned rectangle with corners (x1,y1) and (x2,y2) in the XY view, using
    ''' getRectXY for the pixel rectangle. The corners must be ordered low to high, as getRectXY
    ''' requires.
    ''' </summary>
    Public Sub DrawRectXY(ByVal x1 As Double, _
                          ByVal y1 As Double, _
                          ByVal x2 As Double, _
                          ByVal y2 As Double, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws a rectangle in the xy2DGui given two opposing corners and a pen reference

        Dim img As System.Drawing.Image
        ' temp selects the PictureBox.Image layer, which the control paints over BackgroundImage.
        ' Temporary marks can then be replaced without redrawing the background.
        ' Graphics.FromImage throws if the chosen image is Nothing.
        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        ' Nothing here invalidates the PictureBox, so the new pixels appear only when the control
        ' next repaints.
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawRectangle(pen, getRectXY(x1, y1, x2, y2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' XZ counterpart of DrawRectXY: z takes the vertical role and the rectangle comes from
    ''' getRectXZ.
    ''' </summary>
    Public Sub DrawRectXZ(ByVal x1 As Double, _
                          ByVal z1 As Double, _
                          ByVal x2 As Double, _
                          ByVal z2 As Double, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws a rectangle in the XZ2DGui given two opposing corners and a pen reference

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawRectangle(pen, getRectXZ(x1, z1, x2, z2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' YZ counterpart of DrawRectXY: y runs across and z down, with the rectangle from getRectYZ.
    ''' </summary>
    Public Sub DrawRectYZ(ByVal y1 As Double, _
                          ByVal z1 As Double, _
                          ByVal y2 As Double, _
                          ByVal z2 As Double, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws a rectangle in the yz2DGui given two opposing corners and a pen reference

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawRectangle(pen, getRectYZ(y1, z1, y2, z2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Solid-fills the rectangle between two model corners in the XY view. It uses the same
    ''' getRectXY pixel mapping and the same temp layer choice as DrawRectXY.
    ''' </summary>
    Public Sub FillRectXY(ByVal x1 As Double, _
                          ByVal y1 As Double, _
                          ByVal x2 As Double, _
                          ByVal y2 As Double, _
                          ByVal brush As System.Drawing.Brush, _
                          Optional ByVal temp As Boolean = False)
        'Fills a rectangle in the xy2DGui given two opposing corners and a brush reference

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.FillRectangle(brush, getRectXY(x1, y1, x2, y2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' XZ counterpart of FillRectXY, using getRectXZ.
    ''' </summary>
    Public Sub FillRectXZ(ByVal x1 As Double, _
                          ByVal z1 As Double, _
                          ByVal x2 As Double, _
                          ByVal z2 As Double, _
                          ByVal brush As System.Drawing.Brush, _
                          Optional ByVal temp As Boolean = False)
        'Fills a rectangle in the XZ2DGui given two opposing corners and a brush reference

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.FillRectangle(brush, getRectXZ(x1, z1, x2, z2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' YZ counterpart of FillRectXY, using getRectYZ.
    ''' </summary>
    Public Sub FillRectYZ(ByVal y1 As Double, _
                          ByVal z1 As Double, _
                          ByVal y2 As Double, _
                          ByVal z2 As Double, _
                          ByVal brush As System.Drawing.Brush, _
                          Optional ByVal temp As Boolean = False)
        'Fills a rectangle in the YZ2DGui given two opposing corners and a brush reference

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.FillRectangle(brush, getRectYZ(y1, z1, y2, z2))
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Maps a model-space rectangle into integer pixel coordinates of the XY view, using the scale,
    ''' zoom and offsets set by ResetXYZoom. Model x grows to the right, while model y is flipped
    ''' because pixel rows grow downward.
    ''' </summary>
    Public Function getRectXY(ByVal x1 As Double, _
                              ByVal y1 As Double, _
                              ByVal x2 As Double, _
                              ByVal y2 As Double) As Rectangle

        ' Calculates the pixel coordinates of the bounding (top-left) corner of a rectangle and its width/height
        ' Returns a rectangle with xy1 corner at top-left position (size based on conversion)
        Dim x, y, width, height As Integer

        Dim ModelsXmin As Single = GlbDraw.ModelsXmin : Dim ModelsYmin As Single = GlbDraw.ModelsYmin
        Dim ModelsXmax As Single = GlbDraw.ModelsXmax : Dim ModelsYmax As Single = GlbDraw.ModelsYmax

        ' The top-left pixel corner is built from x1 and y2, because the larger y sits higher on
        ' screen. It expects x1 <= x2 and y1 <= y2; swapped corners give a negative width or
        ' height. Assigning the Double to an Integer rounds it under Option Strict Off.
        x = XYScale * ZoomXY * (x1 - ModelsXmin) + xyXoffset
        y = XYScale * ZoomXY * (ModelsYmax - y2) + xyYoffset
        ' Ceiling keeps a positive but thin rectangle at least one pixel wide. For example, a 0.1
        ' m width at scale 4 and zoom 0.8 is 0.32 pixels, which becomes 1.
        width = Math.Ceiling(XYScale * ZoomXY * (x2 - x1))
        height = Math.Ceiling(XYScale * ZoomXY * (y2 - y1))

        getRectXY = New Rectangle(x, y, width, height)

    End Function

    ''' <summary>
    ''' Same mapping as getRectXY for the XZ view. The top edge comes from z2 measured down from
    ''' ModelsZmax.
    ''' </summary>
    Public Function getRectXZ(ByVal x1 As Double, _
                              ByVal z1 As Double, _
                              ByVal x2 As Double, _
                              ByVal z2 As Double) As Rectangle

        'Calculates the pixel coordinates of the bounding (top-left) corner of a rectangle and its width/height
        'Returns a rectangle with xz1 corner at top-left position (size based on conversion)
        Dim x, z, width, height As Integer

        Dim ModelsXmin As Single = GlbDraw.ModelsXmin : Dim ModelsZmin As Single = GlbDraw.ModelsZmin
        Dim ModelsXmax As Single = GlbDraw.ModelsXmax : Dim ModelsZmax As Single = GlbDraw.ModelsZmax

        x = XZScale * ZoomXZ * (x1 - ModelsXmin) + xzXoffset
        z = XZScale * ZoomXZ * (ModelsZmax - z2) + xzZoffset
        width = Math.Ceiling(xzScale * ZoomXZ * (x2 - x1))
        height = Math.Ceiling(xzScale * ZoomXZ * (z2 - z1))

        getRectXZ = New Rectangle(x, z, width, height)

    End Function

    ''' <summary>
    ''' Same mapping as getRectXY for the YZ view. Model y is horizontal and z2 gives the top edge.
    ''' </summary>
    Public Function getRectYZ(ByVal y1 As Double, _
                              ByVal z1 As Double, _
                              ByVal y2 As Double, _
                              ByVal z2 As Double) As Rectangle

        'Calculates the pixel coordinates of the bounding (top-left) corner of a rectangle and its width/height
        'Returns a rectangle with yz1 corner at top-left position (size based on conversion)
        Dim y, z, width, height As Integer

        Dim ModelsYmin As Single = GlbDraw.ModelsYmin : Dim ModelsZmin As Single = GlbDraw.ModelsZmin
        Dim ModelsYmax As Single = GlbDraw.ModelsYmax : Dim ModelsZmax As Single = GlbDraw.ModelsZmax

        y = YZScale * ZoomYZ * (y1 - ModelsYmin) + yzYoffset
        z = YZScale * ZoomYZ * (ModelsZmax - z2) + yzZoffset
        width = Math.Ceiling(YZScale * ZoomYZ * (y2 - y1))
        height = Math.Ceiling(YZScale * ZoomYZ * (z2 - z1))

        getRectYZ = New Rectangle(y, z, width, height)

    End Function

    ''' <summary>
    ''' Draws a straight line between two model points in the XY view. Both endpoints are converted
    ''' with getXYx and getXYy into Single pixel coordinates, so the line keeps sub-pixel positions,
    ''' unlike the rounded rectangles.
    ''' </summary>
    Public Sub DrawLineXY(ByVal x1 As Double, _
                          ByVal y1 As Double, _
                          ByVal x2 As Double, _
                          ByVal y2 As Double, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws a line in the xy2DGui given world coordinates and a pen reference

        Dim img As System.Drawing.Image
        Dim xPt1, yPt1, xPt2, yPt2 As Single
        xPt1 = getXYx(x1) : yPt1 = getXYy(y1)
        xPt2 = getXYx(x2) : yPt2 = getXYy(y2)

        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawLine(pen, xPt1, yPt1, xPt2, yPt2)
        grafx.Dispose()

    End Sub

    Public Sub DrawLineXZ(ByVal x1 As Double, _
                          ByVal z1 As Double, _
                          ByVal x2 As Double, _
                          ByVal z2 As Double, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws a line in the xz2DGui given world coordinates and a pen reference

        Dim img As System.Drawing.Image
        Dim xPt1, zPt1, xPt2, zPt2 As Single
        xPt1 = getXZx(x1) : zPt1 = getXZz(z1)
        xPt2 = getXZx(x2) : zPt2 = getXZz(z2)

        ' As in DrawLineXY, temp chooses the foreground Image over the BackgroundImage; the
        ' endpoints come from getXZx and getXZz.
        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawLine(pen, xPt1, zPt1, xPt2, zPt2)
        grafx = Nothing

    End Sub
    Public Sub DrawLineYZ(ByVal y1 As Double, _
                      ByVal z1 As Double, _
                      ByVal y2 As Double, _
                      ByVal z2 As Double, _
                      ByVal pen As System.Drawing.Pen, _
                      Optional ByVal temp As Boolean = False)
        'Draws a line in the YZ2DGui given world coordinates and a pen reference

        Dim img As System.Drawing.Image
        Dim yPt1, zPt1, yPt2, zPt2 As Single
        ' Endpoints for the YZ view come from getYZy for the horizontal position and getYZz for
        ' the vertical one.
        yPt1 = getYZy(y1) : zPt1 = getYZz(z1)
        yPt2 = getYZy(y2) : zPt2 = getYZz(z2)

        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawLine(pen, yPt1, zPt1, yPt2, zPt2)
        grafx = Nothing

    End Sub
    ''' <summary>
    ''' Projects one 3D segment into the views selected by draw2d. Each view drops one coordinate:
    ''' XY ignores z, XZ ignores y and YZ ignores x. All draws in every view, and any other selector
    ''' value outside the three named views draws nothing.
    ''' </summary>
    Public Sub DrawLine(ByVal x1 As Double, _
                        ByVal y1 As Double, _
                        ByVal z1 As Double, _
                        ByVal x2 As Double, _
                        ByVal y2 As Double, _
                        ByVal z2 As Double, _
                        ByVal pen As System.Drawing.Pen, _
                        ByVal temp As Boolean, _
                        ByVal draw2d As Draw2DWindow)
        'Draws a line in each of the 2d Guis given 2 sets of 3D world coordinates
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then DrawLineXY(x1, y1, x2, y2, pen, temp)
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then DrawLineXZ(x1, z1, x2, z2, pen, temp)
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then DrawLineYZ(y1, z1, y2, z2, pen, temp)
    End Sub
    ''' <summary>
    ''' A segment parallel to x is drawn only in XY and XZ. In the YZ view it would collapse to a
    ''' single point, so that view is skipped.
    ''' </summary>
    Public Sub DrawXSeg(ByVal X1 As Double, _
                        ByVal X2 As Double, _
                        ByVal Y As Double, _
                        ByVal Z As Double, _
                        ByVal pen As System.Drawing.Pen, _
                        ByVal temp As Boolean)
        'Draws a line in both xy2DGui and xz2Dgui given a seg.x1, seg.x2, seg.y, seg.z
        DrawLineXY(X1, Y, X2, Y, pen, temp)
        DrawLineXZ(X1, Z, X2, Z, pen, temp)
    End Sub

    ''' <summary>
    ''' A segment parallel to y appears as a vertical line in XY and as a horizontal line in YZ. It
    ''' is not drawn in XZ, where it would be a point.
    ''' </summary>
    Public Sub DrawYSeg(ByVal Y1 As Double, _
                        ByVal Y2 As Double, _
                        ByVal X As Double, _
                        ByVal Z As Double, _
                        ByVal pen As System.Drawing.Pen, _
                        ByVal temp As Boolean)
        'Draws a line in both xy2DGui and yz2Dgui given a seg.y1, seg.y2, seg.x, seg.z
        DrawLineXY(X, Y1, X, Y2, pen, temp)
        DrawLineYZ(Y1, Z, Y2, Z, pen, temp)
    End Sub

    ''' <summary>
    ''' A segment parallel to z is a vertical line in both XZ and YZ. It is not drawn in XY, where
    ''' it would be a point.
    ''' </summary>
    Public Sub DrawZSeg(ByVal Z1 As Double, _
                        ByVal Z2 As Double, _
                        ByVal X As Double, _
                        ByVal Y As Double, _
                        ByVal pen As System.Drawing.Pen, _
                        ByVal temp As Boolean)
        'Draws a line in both xz2DGui and yz2DGui given a seg.z1, seg.z2, seg.x and seg.y
        DrawLineXZ(X, Z1, X, Z2, pen, temp)
        DrawLineYZ(Y, Z1, Y, Z2, pen, temp)
    End Sub

    ''' <summary>
    ''' Marks a model point in the XY view as a filled circle diam pixels across. Because diam is a
    ''' Byte, the size is limited to 0 to 255 pixels.
    ''' </summary>
    Public Sub DrawPSetXY(ByVal x1 As Double, _
                          ByVal y1 As Double, _
                          ByVal brush As Brush, _
                          Optional ByVal diam As Byte = 4, _
                          Optional ByVal temp As Boolean = False)

        Dim img As System.Drawing.Image
        Dim xPt, yPt As Single
        xPt = getXYx(x1) : yPt = getXYy(y1)

        ' Moves the circle's bounding box up and left by half the diameter so the circle is
        ' centred on the point. For example, the default diam 4 at pixel (100,50) gives a box at
        ' (98,48) that is 4x4.
        xPt -= diam / 2#
        yPt -= diam / 2#

        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        grafx.FillEllipse(brush, xPt, yPt, diam, diam)
        grafx = Nothing

    End Sub

    Public Sub DrawPSetXZ(ByVal x1 As Double, _
                          ByVal z1 As Double, _
                          ByVal brush As Brush, _
                          Optional ByVal diam As Byte = 4, _
                          Optional ByVal temp As Boolean = False)

        Dim img As System.Drawing.Image
        Dim xPt, zPt As Single
        ' Same centring as DrawPSetXY, with the vertical position taken from getXZz.
        xPt = getXZx(x1) : zPt = getXZz(z1)

        xPt -= diam / 2#
        zPt -= diam / 2#

        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        grafx.FillEllipse(brush, xPt, zPt, diam, diam)
        grafx = Nothing

    End Sub
    Public Sub DrawPSetYZ(ByVal y1 As Double, _
                      ByVal z1 As Double, _
                      ByVal brush As Brush, _
                      Optional ByVal diam As Byte = 4, _
                      Optional ByVal temp As Boolean = False)

        Dim img As System.Drawing.Image
        Dim yPt, zPt As Single
        ' Same centring as DrawPSetXY, using the YZ conversions getYZy and getYZz.
        yPt = getYZy(y1) : zPt = getYZz(z1)

        yPt -= diam / 2#
        zPt -= diam / 2#

        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        grafx.FillEllipse(brush, yPt, zPt, diam, diam)
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Marks one 3D point in each view chosen by draw2d, dropping the coordinate that each view
    ''' does not show. The diameter is passed unchanged to every per-view call.
    ''' </summary>
    Public Sub DrawPSet(ByVal x1 As Double, _
                        ByVal y1 As Double, _
                        ByVal z1 As Double, _
                        ByVal brush As Brush, _
                        ByVal temp As Boolean, _
                        ByVal draw2d As Draw2DWindow, _
                        Optional ByVal diam As Byte = 4)
        'Draws a point in each of the 2d Guis given a set of 3D world coordinates
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then DrawPSetXY(x1, y1, brush, diam, temp)
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then DrawPSetXZ(x1, z1, brush, diam, temp)
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then DrawPSetYZ(y1, z1, brush, diam, temp)
    End Sub

    ''' <summary>
    ''' Writes text in the XY view, with the top-left corner of the text at the projected model
    ''' point.
    ''' </summary>
    Public Sub DrawStrXY(ByVal str As String, _
                         ByVal font As Font, _
                         ByVal x1 As Single, _
                         ByVal y1 As Single, _
                         ByVal color As Brush, _
                         Optional ByVal temp As Boolean = False, _
                         Optional ByVal background As Boolean = False)

        Dim img As System.Drawing.Image
        Dim xPt, yPt As Single
        xPt = getXYx(x1) : yPt = getXYy(y1)

        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        ' The optional backing box is only an estimate of the text size: 8 pixels per character by
        ' 15 pixels, not measured from the font. For example, "Node12" gets a 48x15 box filled
        ' with CMod.BackgroundColor. Using disposes the brush afterwards.
        If background Then
            Using bgBrush As New SolidBrush(CMod.BackgroundColor)
                grafx.FillRectangle(bgBrush, xPt, yPt, str.Length * 8, 15)
            End Using
        End If
        grafx.DrawString(str, font, color, xPt, yPt)
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' XZ counterpart of DrawStrXY; the text anchor comes from getXZx and getXZz.
    ''' </summary>
    Public Sub DrawStrXZ(ByVal str As String, _
                        ByVal font As Font, _
                        ByVal x1 As Single, _
                        ByVal z1 As Single, _
                        ByVal color As Brush, _
                        Optional ByVal temp As Boolean = False, _
                        Optional ByVal background As Boolean = False)

        Dim img As System.Drawing.Image
        Dim xPt, zPt As Single
        xPt = getXZx(x1) : zPt = getXZz(z1)

        Dim mybrush As New System.Drawing.SolidBrush(LinePen.Color)

        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        ' Uses the same 8-pixels-per-character by 15-pixel estimate for the backing box as
        ' DrawStrXY.
        If background Then grafx.FillRectangle(New SolidBrush(CMod.BackgroundColor), xPt, zPt, str.Length * 8, 15)
        grafx.DrawString(str, font, color, xPt, zPt)
        grafx = Nothing

    End Sub
    ''' <summary>
    ''' YZ counterpart of DrawStrXY; the text anchor comes from getYZy and getYZz.
    ''' </summary>
    Public Sub DrawStrYZ(ByVal str As String, _
                        ByVal font As Font, _
                        ByVal y1 As Single, _
                        ByVal z1 As Single, _
                        ByVal color As Brush, _
                        Optional ByVal temp As Boolean = False, _
                        Optional ByVal background As Boolean = False)

        Dim img As System.Drawing.Image
        Dim yPt, zPt As Single
        yPt = getYZy(y1) : zPt = getYZz(z1)

        Dim mybrush As New System.Drawing.SolidBrush(LinePen.Color)

        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As Graphics = Graphics.FromImage(img)
        If background Then grafx.FillRectangle(New SolidBrush(CMod.BackgroundColor), yPt, zPt, str.Length * 8, 15)
        grafx.DrawString(str, font, color, yPt, zPt)
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Outlines a triangle as three separate DrawLineXY calls, the last one closing back to the
    ''' first point. The Single arguments widen to Double for DrawLineXY.
    ''' </summary>
    Public Sub DrawTriXY(ByVal x1 As Single, _
                         ByVal y1 As Single, _
                         ByVal x2 As Single, _
                         ByVal y2 As Single, _
                         ByVal x3 As Single, _
                         ByVal y3 As Single, _
                         ByVal pen As System.Drawing.Pen, _
                         Optional ByVal temp As Boolean = False)
        'Draws a triangle in the xy2DGui given 3 pts and a pen reference

        DrawLineXY(x1, y1, x2, y2, pen, temp)
        DrawLineXY(x2, y2, x3, y3, pen, temp)
        DrawLineXY(x3, y3, x1, y1, pen, temp)

    End Sub

    ''' <summary>
    ''' XZ triangle built from three DrawLineXZ edges, each going to the temp or background layer as
    ''' chosen.
    ''' </summary>
    Public Sub DrawTriXZ(ByVal x1 As Single, _
                         ByVal z1 As Single, _
                         ByVal x2 As Single, _
                         ByVal z2 As Single, _
                         ByVal x3 As Single, _
                         ByVal z3 As Single, _
                         ByVal pen As System.Drawing.Pen, _
                         Optional ByVal temp As Boolean = False)
        'Draws a triangle in the xz2DGui given 3 pts and a pen reference

        DrawLineXZ(x1, z1, x2, z2, pen, temp)
        DrawLineXZ(x2, z2, x3, z3, pen, temp)
        DrawLineXZ(x3, z3, x1, z1, pen, temp)

    End Sub
    ''' <summary>
    ''' YZ triangle built from three DrawLineYZ edges.
    ''' </summary>
    Public Sub DrawTriYZ(ByVal y1 As Single, _
                     ByVal z1 As Single, _
                     ByVal y2 As Single, _
                     ByVal z2 As Single, _
                     ByVal y3 As Single, _
                     ByVal z3 As Single, _
                     ByVal pen As System.Drawing.Pen, _
                     Optional ByVal temp As Boolean = False)
        'Draws a triangle in the yz2DGui given 3 pts and a pen reference

        DrawLineYZ(y1, z1, y2, z2, pen, temp)
        DrawLineYZ(y2, z2, y3, z3, pen, temp)
        DrawLineYZ(y3, z3, y1, z1, pen, temp)

    End Sub

    ''' <summary>
    ''' Draws the ellipse inscribed in the box whose opposite model corners are (x1,y1) and (x2,y2).
    ''' It applies the same pixel mapping as getRectXY, but stays in Single without rounding.
    ''' </summary>
    Public Sub DrawOvalXY(ByVal x1 As Single, _
                          ByVal y1 As Single, _
                          ByVal x2 As Single, _
                          ByVal y2 As Single, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws an oval in the xy2DGui given 2 pts, min and max points on circle

        Dim ModelsXmin As Single = GlbDraw.ModelsXmin : Dim ModelsYmin As Single = GlbDraw.ModelsYmin
        Dim ModelsXmax As Single = GlbDraw.ModelsXmax : Dim ModelsYmax As Single = GlbDraw.ModelsYmax

        Dim xPt, yPt, rectWidth, rectHeight As Single
        ' As in getRectXY, the top-left pixel corner uses x1 and the larger y2, so the corners
        ' must be ordered low to high.
        xPt = XYScale * ZoomXY * (x1 - ModelsXmin) + xyXoffset
        yPt = XYScale * ZoomXY * (ModelsYmax - y2) + xyYoffset
        rectWidth = XYScale * ZoomXY * (x2 - x1)
        rectHeight = XYScale * ZoomXY * (y2 - y1)

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_xy.PicBox.Image
        Else
            img = frmDraw3d_xy.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawEllipse(pen, xPt, yPt, rectWidth, rectHeight)
        grafx = Nothing

    End Sub

    Public Sub DrawOvalXZ(ByVal x1 As Single, _
                          ByVal z1 As Single, _
                          ByVal x2 As Single, _
                          ByVal z2 As Single, _
                          ByVal pen As System.Drawing.Pen, _
                          Optional ByVal temp As Boolean = False)
        'Draws an oval in the xz2DGui given 2 pts, min and max points on circle

        Dim ModelsXmin As Single = GlbDraw.ModelsXmin : Dim ModelsZmin As Single = GlbDraw.ModelsZmin
        Dim ModelsXmax As Single = GlbDraw.ModelsXmax : Dim ModelsZmax As Single = GlbDraw.ModelsZmax

        Dim xPt, zPt, rectWidth, rectHeight As Single
        ' XZ version of the ellipse bounding box: the top edge is measured down from ModelsZmax
        ' using z2.
        xPt = XZScale * ZoomXZ * (x1 - ModelsXmin) + xzXoffset
        zPt = XZScale * ZoomXZ * (ModelsZmax - z2) + xzZoffset
        rectWidth = XZScale * ZoomXZ * (x2 - x1)
        rectHeight = XZScale * ZoomXZ * (z2 - z1)

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_xz.PicBox.Image
        Else
            img = frmDraw3d_xz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawEllipse(pen, xPt, zPt, rectWidth, rectHeight)
        grafx = Nothing

    End Sub
    Public Sub DrawOvalYZ(ByVal y1 As Single, _
                      ByVal z1 As Single, _
                      ByVal y2 As Single, _
                      ByVal z2 As Single, _
                      ByVal pen As System.Drawing.Pen, _
                      Optional ByVal temp As Boolean = False)
        'Draws an oval in the yz2DGui given 2 pts, min and max points on circle

        Dim ModelsYmin As Single = GlbDraw.ModelsYmin : Dim ModelsZmin As Single = GlbDraw.ModelsZmin
        Dim ModelsYmax As Single = GlbDraw.ModelsYmax : Dim ModelsZmax As Single = GlbDraw.ModelsZmax

        Dim yPt, zPt, rectWidth, rectHeight As Single
        ' YZ version: y1 sets the left edge and z2 the top edge, both scaled by YZScale and
        ' ZoomYZ.
        yPt = YZScale * ZoomYZ * (y1 - ModelsYmin) + yzYoffset
        zPt = YZScale * ZoomYZ * (ModelsZmax - z2) + yzZoffset
        rectWidth = YZScale * ZoomYZ * (y2 - y1)
        rectHeight = YZScale * ZoomYZ * (z2 - z1)

        Dim img As System.Drawing.Image
        If temp Then
            img = frmDraw3d_yz.PicBox.Image
        Else
            img = frmDraw3d_yz.PicBox.BackgroundImage
        End If
        Dim grafx As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(img)
        grafx.DrawEllipse(pen, yPt, zPt, rectWidth, rectHeight)
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Marks model x with a pair of white triangular arrows, one at the top and one at the bottom
    ''' edge, in both the XY and XZ views. It always draws on the foreground Image layer, so that
    ''' layer must exist in both boxes.
    ''' </summary>
    Public Sub DrawXmemberArrows(ByVal x As Single)
        'Draws two opposing arrows at the x axis in the xy and xz 2d graphics

        Dim mypen As New Pen(Color.White)
        Dim x1, z1 As Single, y1 As Integer, xDelta As Integer
        ' x1 holds the pixel column in the XY view and z1 holds the same model x converted with
        ' getXZx for the XZ view.
        x1 = getXYx(x) : z1 = getXZx(x)
        y1 = 15
        xDelta = 15

        Dim grafx As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
        ' In the top arrow, the apex sits at 10% of the box height and the base is a 30-pixel-wide
        ' line at row 15. For example, with height 300 the apex is at row 30, below the base, so
        ' the arrow points into the drawing.
        grafx.DrawLine(mypen, x1, frmDraw3d_xy.PicBox.Height * 0.1F, x1 + xDelta, y1)
        grafx.DrawLine(mypen, x1, frmDraw3d_xy.PicBox.Height * 0.1F, x1 - xDelta, y1)
        grafx.DrawLine(mypen, x1 - xDelta, y1, x1 + xDelta, y1)

        ' The bottom arrow mirrors the top one: its apex is at 90% of the height and its base at
        ' Height-15, so it points upward into the drawing.
        grafx.DrawLine(mypen, x1, frmDraw3d_xy.PicBox.Height * 0.9F, x1 + xDelta, frmDraw3d_xy.PicBox.Height - y1)
        grafx.DrawLine(mypen, x1, frmDraw3d_xy.PicBox.Height * 0.9F, x1 - xDelta, frmDraw3d_xy.PicBox.Height - y1)
        grafx.DrawLine(mypen, x1 - xDelta, frmDraw3d_xy.PicBox.Height - y1, x1 + xDelta, frmDraw3d_xy.PicBox.Height - y1)
        grafx.Dispose()

        ' The same pair of arrows is repeated in the XZ view at column z1, with rows taken from
        ' that box's own height.
        grafx = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
        grafx.DrawLine(mypen, z1, frmDraw3d_xz.PicBox.Height * 0.1F, z1 + xDelta, y1)
        grafx.DrawLine(mypen, z1, frmDraw3d_xz.PicBox.Height * 0.1F, z1 - xDelta, y1)
        grafx.DrawLine(mypen, z1 - xDelta, y1, z1 + xDelta, y1)

        grafx.DrawLine(mypen, z1, frmDraw3d_xz.PicBox.Height * 0.9F, z1 + xDelta, frmDraw3d_xz.PicBox.Height - y1)
        grafx.DrawLine(mypen, z1, frmDraw3d_xz.PicBox.Height * 0.9F, z1 - xDelta, frmDraw3d_xz.PicBox.Height - y1)
        grafx.DrawLine(mypen, z1 - xDelta, frmDraw3d_xz.PicBox.Height - y1, z1 + xDelta, frmDraw3d_xz.PicBox.Height - y1)
        grafx.Dispose()
        mypen.Dispose()

    End Sub

    ''' <summary>
    ''' Marks model y with a pair of white arrows: one pair at the left and right edges of the XY
    ''' view, and one pair at the top and bottom edges of the YZ view. It draws on the foreground
    ''' Image layer.
    ''' </summary>
    Public Sub DrawYmemberArrows(ByVal y As Single)
        'Draws two opposing arrows at the y axis in the yz and xy 2d graphics

        Dim mypen As New Pen(Color.White)
        Dim y225, y225In As Single, z225 As Integer, yDelta As Integer
        y225 = getXYy(y) : y225In = getYZy(y)
        z225 = 15
        yDelta = 15

        Dim grafx As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
        ' In XY the arrows are horizontal. The base is a 30-pixel-tall line at column 15 and the
        ' apex is at 10% of the width. For example, with width 400 the apex is at column 40,
        ' pointing in at row y225.
        grafx.DrawLine(mypen, z225, y225 - yDelta, frmDraw3d_xy.PicBox.Width * 0.1F, y225)
        grafx.DrawLine(mypen, z225, y225 + yDelta, frmDraw3d_xy.PicBox.Width * 0.1F, y225)
        grafx.DrawLine(mypen, z225, y225 - yDelta, z225, y225 + yDelta)

        ' The right-hand arrow mirrors the left one, with its base at Width-15 and its apex at 90%
        ' of the width.
        grafx.DrawLine(mypen, frmDraw3d_xy.PicBox.Width - z225, y225 - yDelta, frmDraw3d_xy.PicBox.Width * 0.9F, y225)
        grafx.DrawLine(mypen, frmDraw3d_xy.PicBox.Width - z225, y225 + yDelta, frmDraw3d_xy.PicBox.Width * 0.9F, y225)
        grafx.DrawLine(mypen, frmDraw3d_xy.PicBox.Width - z225, y225 - yDelta, frmDraw3d_xy.PicBox.Width - z225, y225 + yDelta)
        grafx = Nothing

        ' In YZ, model y is a column, so the arrows are vertical, as in DrawXmemberArrows, centred
        ' on y225In.
        grafx = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
        grafx.DrawLine(mypen, y225In, frmDraw3d_yz.PicBox.Height * 0.1F, y225In + yDelta, z225)
        grafx.DrawLine(mypen, y225In, frmDraw3d_yz.PicBox.Height * 0.1F, y225In - yDelta, z225)
        grafx.DrawLine(mypen, y225In - yDelta, z225, y225In + yDelta, z225)

        grafx.DrawLine(mypen, y225In, frmDraw3d_yz.PicBox.Height * 0.9F, y225In + yDelta, frmDraw3d_yz.PicBox.Height - z225)
        grafx.DrawLine(mypen, y225In, frmDraw3d_yz.PicBox.Height * 0.9F, y225In - yDelta, frmDraw3d_yz.PicBox.Height - z225)
        grafx.DrawLine(mypen, y225In - yDelta, frmDraw3d_yz.PicBox.Height - z225, y225In + yDelta, frmDraw3d_yz.PicBox.Height - z225)
        grafx = Nothing

    End Sub
    ''' <summary>
    ''' Marks model z with pairs of horizontal white arrows at the left and right edges of the XZ
    ''' and YZ views. It draws on the foreground Image layer.
    ''' </summary>
    Public Sub DrawZmemberArrows(ByVal z As Single)
        'Draws two opposing arrows at the z axis in the xz and yz 2d graphics

        Dim mypen As New Pen(Color.White)
        Dim z225, z225In As Single, y225 As Integer, zDelta As Integer
        z225 = getXZz(z) : z225In = getYZz(z)
        y225 = 15
        zDelta = 15


        ' In XZ the arrows point inward to row z225. Their bases are at columns 15 and Width-15
        ' and their apexes at 10% and 90% of the width.
        Dim grafx As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
        grafx.DrawLine(mypen, y225, z225 - zDelta, frmDraw3d_xz.PicBox.Width * 0.1F, z225)
        grafx.DrawLine(mypen, y225, z225 + zDelta, frmDraw3d_xz.PicBox.Width * 0.1F, z225)
        grafx.DrawLine(mypen, y225, z225 - zDelta, y225, z225 + zDelta)

        grafx.DrawLine(mypen, frmDraw3d_xz.PicBox.Width - y225, z225 - zDelta, frmDraw3d_xz.PicBox.Width * 0.9F, z225)
        grafx.DrawLine(mypen, frmDraw3d_xz.PicBox.Width - y225, z225 + zDelta, frmDraw3d_xz.PicBox.Width * 0.9F, z225)
        grafx.DrawLine(mypen, frmDraw3d_xz.PicBox.Width - y225, z225 - zDelta, frmDraw3d_xz.PicBox.Width - y225, z225 + zDelta)
        grafx = Nothing

        ' The same left and right arrows are drawn in YZ at row z225In, which comes from getYZz.
        grafx = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
        grafx.DrawLine(mypen, y225, z225In - zDelta, frmDraw3d_yz.PicBox.Width * 0.1F, z225In)
        grafx.DrawLine(mypen, y225, z225In + zDelta, frmDraw3d_yz.PicBox.Width * 0.1F, z225In)
        grafx.DrawLine(mypen, y225, z225In - zDelta, y225, z225In + zDelta)

        grafx.DrawLine(mypen, frmDraw3d_yz.PicBox.Width - y225, z225In - zDelta, frmDraw3d_yz.PicBox.Width * 0.9F, z225In)
        grafx.DrawLine(mypen, frmDraw3d_yz.PicBox.Width - y225, z225In + zDelta, frmDraw3d_yz.PicBox.Width * 0.9F, z225In)
        grafx.DrawLine(mypen, frmDraw3d_yz.PicBox.Width - y225, z225In - zDelta, frmDraw3d_yz.PicBox.Width - y225, z225In + zDelta)
        grafx = Nothing

    End Sub

    ''' <summary>
    ''' Writes a white caption near the bottom centre of the YZ view's BackgroundImage, using that
    ''' form's font.
    ''' </summary>
    Public Sub DrawXStrBottomMid(ByVal str As String)
        'Draws a string in the bottom mid region on the backgroundimage
        Dim BkgrdImage As System.Drawing.Image
        BkgrdImage = frmDraw3d_yz.PicBox.BackgroundImage
        Dim grafx As Graphics = Graphics.FromImage(BkgrdImage)
        ' The x position shifts left by only one pixel per character from the centre, so the text
        ' starts near mid-width. The y position is 95% of the height; for example, a 400x300 box
        ' with "Plan" puts the text at (196,285).
        grafx.DrawString(str, frmDraw3d_yz.Font, Brushes.White, frmDraw3d_yz.PicBox.Width * 0.5 - str.Length, frmDraw3d_yz.PicBox.Height * 0.95)
        grafx = Nothing
    End Sub

End Module
