Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module GlbDrawE

#Region "Importing Arrow"

    ''' <summary>
    ''' Marks an x position in the two views that show x with white triangles at the top and bottom
    ''' edges, drawn into the foreground Image. Tips are at 10% and 90% of the height, with bases 15
    ''' px from the edge and 30 px wide. On a 400-pixel-high view the top tip is at 40 and its base
    ''' at 15, so both triangles point inward. Below 150 pixels of height the tips lie beyond the
    ''' bases.
    ''' </summary>
    Public Sub DrawXmemberArrows(ByVal x As Single)
        Dim pen1 As New Pen(System.Drawing.Color.White)
        Dim x1, x2 As Single
        x1 = getXYx(x)
        x2 = getXZx(x)

        Dim ArrowLength As Integer = 15
        Dim ArrowWidth As Integer = 15

        Dim g1 As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
        g1.DrawLine(pen1, x1, frmDraw3d_xy.PicBox.Height * 0.1F, x1 + ArrowWidth, ArrowLength)
        g1.DrawLine(pen1, x1, frmDraw3d_xy.PicBox.Height * 0.1F, x1 - ArrowWidth, ArrowLength)
        g1.DrawLine(pen1, x1 - ArrowWidth, ArrowLength, x1 + ArrowWidth, ArrowLength)
        g1.DrawLine(pen1, x1, frmDraw3d_xy.PicBox.Height * 0.9F, x1 + ArrowWidth, frmDraw3d_xy.PicBox.Height - ArrowLength)
        g1.DrawLine(pen1, x1, frmDraw3d_xy.PicBox.Height * 0.9F, x1 - ArrowWidth, frmDraw3d_xy.PicBox.Height - ArrowLength)
        g1.DrawLine(pen1, x1 - ArrowWidth, frmDraw3d_xy.PicBox.Height - ArrowLength, x1 + ArrowWidth, frmDraw3d_xy.PicBox.Height - ArrowLength)

        Dim g2 As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
        g2.DrawLine(pen1, x2, frmDraw3d_xz.PicBox.Height * 0.1F, x2 + ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, x2, frmDraw3d_xz.PicBox.Height * 0.1F, x2 - ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, x2 - ArrowWidth, ArrowLength, x2 + ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, x2, frmDraw3d_xz.PicBox.Height * 0.9F, x2 + ArrowWidth, frmDraw3d_xz.PicBox.Height - ArrowLength)
        g2.DrawLine(pen1, x2, frmDraw3d_xz.PicBox.Height * 0.9F, x2 - ArrowWidth, frmDraw3d_xz.PicBox.Height - ArrowLength)
        g2.DrawLine(pen1, x2 - ArrowWidth, frmDraw3d_xz.PicBox.Height - ArrowLength, x2 + ArrowWidth, frmDraw3d_xz.PicBox.Height - ArrowLength)
        g1.Dispose()
        g2.Dispose()
        pen1.Dispose()
    End Sub
    ''' <summary>
    ''' Same marks for a y position. In the xy view y is the vertical pixel axis, so the triangles
    ''' sit at the left and right edges with tips at 10% and 90% of width. In the yz view y is
    ''' horizontal, so they sit at the top and bottom.
    ''' </summary>
    Public Sub DrawYmemberArrows(ByVal y As Single)
        Dim pen1 As New Pen(System.Drawing.Color.White)
        Dim y1, y2 As Single
        y1 = getXYy(y)
        y2 = getYZy(y)

        Dim ArrowLength As Integer = 15
        Dim ArrowWidth As Integer = 15

        Dim g1 As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
        g1.DrawLine(pen1, ArrowLength, y1 - ArrowWidth, frmDraw3d_xy.PicBox.Width * 0.1F, y1)
        g1.DrawLine(pen1, ArrowLength, y1 + ArrowWidth, frmDraw3d_xy.PicBox.Width * 0.1F, y1)
        g1.DrawLine(pen1, ArrowLength, y1 - ArrowWidth, ArrowLength, y1 + ArrowWidth)
        g1.DrawLine(pen1, frmDraw3d_xy.PicBox.Width - ArrowLength, y1 - ArrowWidth, frmDraw3d_xy.PicBox.Width * 0.9F, y1)
        g1.DrawLine(pen1, frmDraw3d_xy.PicBox.Width - ArrowLength, y1 + ArrowWidth, frmDraw3d_xy.PicBox.Width * 0.9F, y1)
        g1.DrawLine(pen1, frmDraw3d_xy.PicBox.Width - ArrowLength, y1 - ArrowWidth, frmDraw3d_xy.PicBox.Width - ArrowLength, y1 + ArrowWidth)

        Dim g2 As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
        g2.DrawLine(pen1, y2, frmDraw3d_yz.PicBox.Height * 0.1F, y2 + ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, y2, frmDraw3d_yz.PicBox.Height * 0.1F, y2 - ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, y2 - ArrowWidth, ArrowLength, y2 + ArrowWidth, ArrowLength)
        g2.DrawLine(pen1, y2, frmDraw3d_yz.PicBox.Height * 0.9F, y2 + ArrowWidth, frmDraw3d_yz.PicBox.Height - ArrowLength)
        g2.DrawLine(pen1, y2, frmDraw3d_yz.PicBox.Height * 0.9F, y2 - ArrowWidth, frmDraw3d_yz.PicBox.Height - ArrowLength)
        g2.DrawLine(pen1, y2 - ArrowWidth, frmDraw3d_yz.PicBox.Height - ArrowLength, y2 + ArrowWidth, frmDraw3d_yz.PicBox.Height - ArrowLength)
        g1.Dispose()
        g2.Dispose()
        pen1.Dispose()
    End Sub
    ''' <summary>
    ''' z is the vertical pixel axis in both the xz and yz views, so the triangles sit at the left
    ''' and right edges of each.
    ''' </summary>
    Public Sub DrawZmemberArrows(ByVal z As Single)
        Dim pen1 As New Pen(System.Drawing.Color.White)
        Dim z1, z2 As Single
        z1 = getXZz(z)
        z2 = getYZz(z)

        Dim ArrowLength As Integer = 15
        Dim ArrowWidth As Integer = 15

        Dim g1 As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
        g1.DrawLine(pen1, ArrowLength, z1 - ArrowWidth, frmDraw3d_xz.PicBox.Width * 0.1F, z1)
        g1.DrawLine(pen1, ArrowLength, z1 + ArrowWidth, frmDraw3d_xz.PicBox.Width * 0.1F, z1)
        g1.DrawLine(pen1, ArrowLength, z1 - ArrowWidth, ArrowLength, z1 + ArrowWidth)
        g1.DrawLine(pen1, frmDraw3d_xz.PicBox.Width - ArrowLength, z1 - ArrowWidth, frmDraw3d_xz.PicBox.Width * 0.9F, z1)
        g1.DrawLine(pen1, frmDraw3d_xz.PicBox.Width - ArrowLength, z1 + ArrowWidth, frmDraw3d_xz.PicBox.Width * 0.9F, z1)
        g1.DrawLine(pen1, frmDraw3d_xz.PicBox.Width - ArrowLength, z1 - ArrowWidth, frmDraw3d_xz.PicBox.Width - ArrowLength, z1 + ArrowWidth)

        Dim g2 As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
        g2.DrawLine(pen1, ArrowLength, z2 - ArrowWidth, frmDraw3d_yz.PicBox.Width * 0.1F, z2)
        g2.DrawLine(pen1, ArrowLength, z2 + ArrowWidth, frmDraw3d_yz.PicBox.Width * 0.1F, z2)
        g2.DrawLine(pen1, ArrowLength, z2 - ArrowWidth, ArrowLength, z2 + ArrowWidth)
        g2.DrawLine(pen1, frmDraw3d_yz.PicBox.Width - ArrowLength, z2 - ArrowWidth, frmDraw3d_yz.PicBox.Width * 0.9F, z2)
        g2.DrawLine(pen1, frmDraw3d_yz.PicBox.Width - ArrowLength, z2 + ArrowWidth, frmDraw3d_yz.PicBox.Width * 0.9F, z2)
        g2.DrawLine(pen1, frmDraw3d_yz.PicBox.Width - ArrowLength, z2 - ArrowWidth, frmDraw3d_yz.PicBox.Width - ArrowLength, z2 + ArrowWidth)
        g1.Dispose()
        g2.Dispose()
        pen1.Dispose()
    End Sub
    ''' <summary>
    ''' Writes into the yz view's BackgroundImage at 95% of the height. On a 400-pixel view the text
    ''' starts 20 px above the bottom, so a taller font is cut off. The start moves left of centre
    ''' by only one pixel per character: a 10-character string starts 10 px left of centre.
    ''' </summary>
    Public Sub DrawXStrBottomMid(ByVal str As String)
        Dim G As Graphics
        G = Graphics.FromImage(frmDraw3d_yz.PicBox.BackgroundImage)
        G.DrawString(str, frmDraw3d_yz.Font, Brushes.White, frmDraw3d_yz.PicBox.Width * 0.5 - str.Length, frmDraw3d_yz.PicBox.Height * 0.95)
        G.Dispose()
    End Sub
    ''' <summary>
    ''' Same placement as DrawXStrBottomMid, on the xz view.
    ''' </summary>
    Public Sub DrawYStrBottomMid(ByVal str As String)
        Dim G As Graphics
        G = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)
        G.DrawString(str, frmDraw3d_xz.Font, Brushes.White, frmDraw3d_xz.PicBox.Width * 0.5 - str.Length, frmDraw3d_xz.PicBox.Height * 0.95)
        G.Dispose()
    End Sub
    ''' <summary>
    ''' Same placement as DrawXStrBottomMid, on the xy view.
    ''' </summary>
    Public Sub DrawZStrBottomMid(ByVal str As String)
        Dim G As Graphics
        G = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)
        G.DrawString(str, frmDraw3d_xy.Font, Brushes.White, frmDraw3d_xy.PicBox.Width * 0.5 - str.Length, frmDraw3d_xy.PicBox.Height * 0.95)
        G.Dispose()
    End Sub
    Public Sub DrawArrowXY(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        'just draw, don't change real world coordinates
        x1 = getXYx(x1)
        x2 = getXYx(x2)
        y1 = getXYy(y1)
        y2 = getXYy(y2)
        ' Only the pen's colour reaches the drawing; its width and dash style are dropped.
        Arr_xy(x1, y1, x2, y2, pen.Color, temp)
    End Sub
    Public Sub DrawArrowXZ(ByVal x1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        'just draw, don't change real world coordinates
        x1 = getXZx(x1)
        x2 = getXZx(x2)
        z1 = getXZz(z1)
        z2 = getXZz(z2)
        Arr_xz(x1, z1, x2, z2, pen.Color, temp)
    End Sub
    Public Sub DrawArrowYZ(ByVal y1 As Single, ByVal z1 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        'just draw, don't change real world coordinates
        y1 = getYZy(y1)
        y2 = getYZy(y2)
        z1 = getYZz(z1)
        z2 = getYZz(z2)
        Arr_yz(y1, z1, y2, z2, pen.Color, temp)
    End Sub
    ''' <summary>
    ''' Draws an arrow from (X1, Y1) to (X2, Y2) in xz view pixels, with a two-stroke head at the
    ''' second point. X and Y here are the horizontal and vertical pixel axes of the view, not model
    ''' axes. The ByRef arguments are only read.
    ''' </summary>
    Public Sub Arr_xz(ByRef X1 As Single, _
                      ByRef Y1 As Single, _
                      ByRef X2 As Single, _
                      ByRef Y2 As Single, _
                      ByVal color As System.Drawing.Color, _
                      Optional ByVal temp As Boolean = False)

        'in this region, with angel as x-degree (88~92) from x axis
        '   cos x = BC/BD
        '   sin x = AC/BD
        'in this region, with angel as X-degree (8~12) from Y axis
        '   cos X = AC/BD
        '   sin X = BC/BD
        '
        '5_______4
        '|       |
        '|       |
        '|       |
        'B|_______|A
        '
        '
        'In the graph above, line BA is supposedly the line directed
        'from point B, B=(X1,Y1), to A, A=(x2,y2)
        ',of length sqrt((X2-X1)^2 + (Y2-Y1)^2)
        'Let lineLength be that length, and the angle CBZs bethe angle of the
        ' angel that line BA makes with the X-axis, CBZ=Atn(Sqr(-(X-AX!^2)+1)/X!)
        '
        'Also, let line BC be parallel to line AA1
        'then line AA1 is thus of length 3 times the length of line BA,
        'line AC is thus of length twice the length of line BA.
        'Points 1, 5 are drawn perpendicular to line AB and are of length 1,
        ' then they each make de line ABC a a minimum
        ' of (1/sqrt(5))~=.45 times their length away from either point
        '
        'Since tangent angle CBZ as the angle of the line with respect to
        'the x axis, then angle X is simply 90 degrees less angle CBZ...

        Const Pi As Double = 3.141592654 '180 degrees will always equal Pi radians

        'find angle of line BA with respect to the X axis
        Dim lineLength, CBZ1, X1_1, X5_1, Y5_1 As Double
        Dim headStrokeLength As Double
        Dim X4, Y4, HeadX1, HeadY1 As Single

        'tangent is undefined, so get angle from other relationship
        lineLength = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
        ' A zero-length arrow has no direction and would divide by zero below. It draws nothing at
        ' all, not even a point.
        If lineLength <> 0 Then
            X1_1 = Math.Abs(X2 - X1) / lineLength
            ' For a horizontal line X1_1 is 1, and the denominator below would be zero. The band
            ' of 0.00001 also catches values rounded just above 1, where the square root would be
            ' taken of a negative number.
            If (X1_1 < 1.00001 And X1_1 > 0.99999) Then
                CBZ1 = 90
            Else
                ' X1_1 is the cosine of the line's angle to the x axis, so cos/sqrt(1-cos²) is the
                ' cotangent of that angle, and CBZ1 is the angle from the vertical axis, in
                ' degrees from 0 to 90. Example: dx=3 and dy=4 give X1_1=0.6 and CBZ1≈36.87. A
                ' vertical line gives 0.
                CBZ1 = Math.Atan(X1_1 / Math.Sqrt(-(X1_1 ^ 2) + 1)) * 180 / Pi
            End If

            ' The two head strokes lie 20 degrees either side of the line's angle from the
            ' vertical. CBZ1 comes from Abs(dx), so it is always 0 to 90. The real direction of
            ' each stroke is set by the quadrant branches below.
            X5_1 = CBZ1 - 20
            Y5_1 = CBZ1 + 20

            ' Each head stroke is a fixed fraction of the arrow length, so short arrows get small
            ' heads. A 70-pixel arrow gets 20-pixel strokes.
            headStrokeLength = lineLength / (3.5)

            ' Abs drops the sign of the sine when CBZ1 is under 20 degrees. The X5_1 < 0 branches
            ' put it back by adding HeadX1 instead of subtracting it. So within each quadrant the
            ' x offset of this stroke is the same signed length·sin(CBZ1-20).
            HeadX1 = Math.Abs((headStrokeLength) * (Math.Sin(((X5_1 * Pi) / 180))))
            HeadY1 = (headStrokeLength) * (Math.Cos(((X5_1 * Pi) / 180)))
            Math.Pow(HeadX1, 2)
            Math.Pow(HeadY1, 2)

            X4 = (headStrokeLength) * (Math.Sin(((Y5_1 * Pi) / 180)))
            Y4 = (headStrokeLength) * (Math.Cos(((Y5_1 * Pi) / 180)))
            Math.Pow(X4, 2)
            Math.Pow(Y4, 2)


            Dim pend As New Pen(color)
            Dim img As Image
            ' With temp, the arrow goes onto the foreground Image, which a PictureBox paints over
            ' its BackgroundImage. Otherwise it is drawn into the BackgroundImage.
            If temp Then
                img = frmDraw3d_xz.PicBox.Image
            Else
                img = frmDraw3d_xz.PicBox.BackgroundImage
            End If
            Dim g As Graphics = Graphics.FromImage(img)
            g.DrawLine(pend, X1, Y1, X2, Y2)

            ' Offsets are subtracted on an axis where the arrow runs in the positive direction and
            ' added where it runs negative. So the head sits at the tip (X2, Y2) and opens back
            ' toward (X1, Y1) whichever way the arrow runs.
            If X2 >= X1 Then
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    End If
                End If
            Else
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    End If
                End If
            End If
            g.Dispose()
            pend.Dispose()
            g = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same arrow geometry as Arr_xz, drawn on the yz view.
    ''' </summary>
    Public Sub Arr_yz(ByRef X1 As Single, _
                      ByRef Y1 As Single, _
                      ByRef X2 As Single, _
                      ByRef Y2 As Single, _
                      ByVal color As System.Drawing.Color, _
                      Optional ByVal temp As Boolean = False)

        'in this region, with angle as x-degree (88~92) from x axis
        '   cos x = BC/BD
        '   sin x = AC/BD
        'in this region, with angle as X-degree (8~12) from Y axis
        '   cos X = AC/BD
        '   sin X = BC/BD
        '
        '5_______4
        '|       |
        '|       |
        '|       |
        'B|_______|A
        '
        '
        'In the graph above, line BA is supposedly the line directed
        'from point B, B=(X1,Y1), to A, A=(x2,y2)
        ',of length sqrt((X2-X1)^2 + (Y2-Y1)^2)
        'Let lineLength be that length, and the angle CBZs be the angle of the
        ' angel that line BA makes with the X-axis, CBZ=Atn(Sqr(-(X-AX!^2)+1)/X!)
        '
        'Also, let line BC be parallel to line AA1
        'then line AA1 is thus of length 3 times the length of line BA,
        'line AC is thus of length twice the length of line BA.
        'Points 1, 5 are drawn perpendicular to line AB and are of length 1,
        ' then they each make de line ABC a a minimum
        ' of (1/sqrt(5))~=.45 times their length away from either point
        '
        'Since tangent angle CBZ as the angle of the line with respect to
        'the x axis, then angle X is simply 90 degrees less angle CBZ...

        Const Pi As Double = 3.141592654 '180 degrees will always equal Pi radians

        'find angle of line BA with respect to the X axis
        Dim lineLength, CBZ1, X1_1, X5_1, Y5_1 As Double
        Dim headStrokeLength As Double
        Dim X4, Y4, HeadX1, HeadY1 As Single

        'tangent is undefined, so get angle from other relationship
        lineLength = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
        If lineLength <> 0 Then
            X1_1 = Math.Abs(X2 - X1) / lineLength
            If (X1_1 < 1.00001 And X1_1 > 0.99999) Then
                CBZ1 = 90
            Else
                CBZ1 = Math.Atan(X1_1 / Math.Sqrt(-(X1_1 ^ 2) + 1)) * 180 / Pi
            End If

            X5_1 = CBZ1 - 20
            Y5_1 = CBZ1 + 20

            headStrokeLength = lineLength / (3.5)

            HeadX1 = Math.Abs((headStrokeLength) * (Math.Sin(((X5_1 * Pi) / 180))))
            HeadY1 = (headStrokeLength) * (Math.Cos(((X5_1 * Pi) / 180)))
            Math.Pow(HeadX1, 2)
            Math.Pow(HeadY1, 2)

            X4 = (headStrokeLength) * (Math.Sin(((Y5_1 * Pi) / 180)))
            Y4 = (headStrokeLength) * (Math.Cos(((Y5_1 * Pi) / 180)))
            Math.Pow(X4, 2)
            Math.Pow(Y4, 2)

            Dim pend As New Pen(color)
            Dim img As Image
            If temp Then
                img = frmDraw3d_yz.PicBox.Image
            Else
                img = frmDraw3d_yz.PicBox.BackgroundImage
            End If
            Dim g As Graphics = Graphics.FromImage(img)
            g.DrawLine(pend, X1, Y1, X2, Y2)

            If X2 >= X1 Then
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    End If
                End If
            Else
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    End If
                End If
            End If
            g.Dispose()
            pend.Dispose()
            g = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Same arrow geometry as Arr_xz, drawn on the xy view.
    ''' </summary>
    Public Sub Arr_xy(ByRef X1 As Single, _
                      ByRef Y1 As Single, _
                      ByRef X2 As Single, _
                      ByRef Y2 As Single, _
                      ByVal color As System.Drawing.Color, _
                      Optional ByVal temp As Boolean = False)

        'in this region, with angle as x-degree (88~92) from x axis
        '   cos x = BC/BD
        '   sin x = AC/BD
        'in this region, with angle as X-degree (8~12) from Y axis
        '   cos X = AC/BD
        '   sin X = BC/BD
        '
        '5_______4
        '|       |
        '|       |
        '|       |
        'B|_______|A
        '
        '
        'In the graph above, line BA is supposedly the line directed
        'from point B, B=(X1,Y1), to A, A=(x2,y2)
        ',of length sqrt((X2-X1)^2 + (Y2-Y1)^2)
        'Let lineLength be that length, and the angle CBZs bethe angle of the
        ' angel that line BA makes with the X-axis, CBZ=Atn(Sqr(-(X-AX!^2)+1)/X!)
        '
        'Also, let line BC be parallel to line AA1
        'then line AA1 is thus of length 3 times the length of line BA,
        'line AC is thus of length twice the length of line BA.
        'Points 1, 5 are drawn perpendicular to line AB and are of length 1,
        ' then they each make de line ABC a a minimum
        ' of (1/sqrt(5))~=.45 times their length away from either point
        '
        'Since tangent angle CBZ as the angle of the line with respect to
        'the x axis, then angle X is simply 90 degrees less angle CBZ...

        Const Pi As Double = 3.141592654 '180 degrees will always equal Pi radians

        'find angle of line BA with respect to the X axis
        Dim lineLength, CBZ1, X1_1, X5_1, Y5_1 As Double
        Dim headStrokeLength As Double
        Dim X4, Y4, HeadX1, HeadY1 As Single

        'tangent is undefined, so get angle from other relationship
        lineLength = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
        If lineLength <> 0 Then
            X1_1 = Math.Abs(X2 - X1) / lineLength
            If (X1_1 < 1.00001 And X1_1 > 0.99999) Then
                CBZ1 = 90
            Else
                CBZ1 = Math.Atan(X1_1 / Math.Sqrt(-(X1_1 ^ 2) + 1)) * 180 / Pi
            End If

            X5_1 = CBZ1 - 20
            Y5_1 = CBZ1 + 20

            headStrokeLength = lineLength / (3.5)

            HeadX1 = Math.Abs((headStrokeLength) * (Math.Sin(((X5_1 * Pi) / 180))))
            HeadY1 = (headStrokeLength) * (Math.Cos(((X5_1 * Pi) / 180)))
            Math.Pow(HeadX1, 2)
            Math.Pow(HeadY1, 2)

            X4 = (headStrokeLength) * (Math.Sin(((Y5_1 * Pi) / 180)))
            Y4 = (headStrokeLength) * (Math.Cos(((Y5_1 * Pi) / 180)))
            Math.Pow(X4, 2)
            Math.Pow(Y4, 2)


            Dim pend As New Pen(color)
            Dim img As Image
            If temp Then
                img = frmDraw3d_xy.PicBox.Image
            Else
                img = frmDraw3d_xy.PicBox.BackgroundImage
            End If
            Dim g As Graphics = Graphics.FromImage(img)
            g.DrawLine(pend, X1, Y1, X2, Y2)

            If X2 >= X1 Then
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 - X4, Y2 + Y4)
                    End If
                End If
            Else
                If Y2 >= Y1 Then
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 - HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 - Y4)
                    End If
                Else
                    If (X5_1 < 0) Then
                        g.DrawLine(pend, X2, Y2, X2 - HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    Else
                        g.DrawLine(pend, X2, Y2, X2 + HeadX1, Y2 + HeadY1)
                        g.DrawLine(pend, X2, Y2, X2 + X4, Y2 + Y4)
                    End If
                End If
            End If
            g.Dispose()
            pend.Dispose()
            g = Nothing
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Holding Shift keeps the current selection so a click can add to it. Highlights are cleared
    ''' in every view either way.
    ''' </summary>
    Private Sub ClearGeometryIfShiftNotPressed()
        If Not GlbDefinition.User.ShiftIsPressed Then
            CurrentGeometry.Clear()
        End If
        Draw_Model( _
            DrawEnum.Clear_Highlights, _
            True, _
            GlbDrawE.Draw2DWindow.All, _
            False)
    End Sub
    ''' <summary>
    ''' Returns the solid of the block chosen by getClosestBlock_SetPossible. Fills PossibleSolids
    ''' with each distinct solid of the candidate blocks, in first-seen order. Both lists are
    ''' cleared on every call, so a miss leaves them empty.
    ''' </summary>
    Public Function getClosestSolid_SetPossible(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbGeom.Solid
        Dim S As GlbGeom.Solid = Nothing
        Dim B As GlbBlk.Block
        PossibleSolids.Clear()

        B = getClosestBlock_SetPossible(x, y, z, coords)

        If B Is Nothing Then 'Then no blocks found 
            getClosestSolid_SetPossible = Nothing 'set possible solids cleared earlier under function.
            Exit Function
        End If

        'This should fill the possible solids
        For Each block As GlbBlk.Block In PossibleBlocks
            ' Several blocks can belong to one solid. Contains keeps each solid in the list once.
            If Not PossibleSolids.Contains(block.Solid) Then
                PossibleSolids.Add(block.Solid)
            End If
        Next

        S = B.Solid
        getClosestSolid_SetPossible = S 'should be same as getClosestBlock function
    End Function
    ''' <summary>
    ''' Collects every block of a solid that is not Hidden and has Include set, whose projection on
    ''' the given view contains the click. They go into PossibleBlocks in solid and component order.
    ''' Returns the one whose centre is nearest in that view. PossibleBlocks is cleared on every
    ''' call.
    ''' </summary>
    Public Function getClosestBlock_SetPossible(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbBlk.Block
        Dim S As GlbGeom.Solid
        Dim B As GlbBlk.Block
        Dim closestBlock As GlbBlk.Block = Nothing
        PossibleBlocks.Clear()

        ' coords must be exactly "XY", "XZ" or "YZ". Any other value finds no blocks and takes the
        ' empty path below.
        If coords = "XY" Then
            For Each S In EMod.Solids
                If Not S.Hidden And S.Include Then
                    For Each B In S.Components.Values
                        ' The inequalities are strict, so a click exactly on a block face matches
                        ' nothing. The coordinate along the view's depth is ignored, so every
                        ' block under the cursor at any depth is a candidate.
                        If B.X1 < x And B.X2 > x _
                            And B.Y1 < y And B.Y2 > y Then
                            PossibleBlocks.Add(B)
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each S In EMod.Solids
                If Not S.Hidden And S.Include Then
                    For Each B In S.Components.Values
                        If B.X1 < x And B.X2 > x _
                            And B.Z1 < z And B.Z2 > z Then
                            PossibleBlocks.Add(B)
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each S In EMod.Solids
                If Not S.Hidden And S.Include Then
                    For Each B In S.Components.Values
                        If B.Y1 < y And B.Y2 > y _
                            And B.Z1 < z And B.Z2 > z Then
                            PossibleBlocks.Add(B)
                        End If
                    Next
                End If
            Next
        End If

        Dim secondpossibleBlocks As New List(Of GlbBlk.Block)
        ' A miss clears the highlights in all views and, unless Shift is held, the current
        ' selection. The caller gets Nothing.
        If PossibleBlocks.Count = 0 Then
            ClearGeometryIfShiftNotPressed()
            getClosestBlock_SetPossible = Nothing
            Exit Function
        End If
        'choose closest one
        closestBlock = PossibleBlocks(0)

        Dim BlockCenterX As Single
        Dim BlockCenterY As Single
        Dim i As Integer
        ' With one candidate, secondpossibleBlocks stays empty and the tie-break is skipped.
        If PossibleBlocks.Count = 1 Then
            closestBlock = PossibleBlocks(0)
        ElseIf PossibleBlocks.Count > 1 Then
            Dim distance, tempdistance As Single
            distance = -1 'negative not possible since distance is always a number > 0
            If coords = "XY" Then
                For i = 0 To PossibleBlocks.Count - 1
                    BlockCenterX = (PossibleBlocks.Item(i).X2 + PossibleBlocks.Item(i).X1) / 2
                    BlockCenterY = (PossibleBlocks.Item(i).Y2 + PossibleBlocks.Item(i).Y1) / 2
                    tempdistance = User.dist(BlockCenterX, BlockCenterY, x, y)
                    ' distance starts at -1, so the first candidate is always taken. A strictly
                    ' nearer centre restarts the tie list, and an equal one joins it. closestBlock
                    ' ends as the last tied block.
                    If tempdistance <= distance Or distance = -1 Then 'smallest one should be A, if all 3 are equal, then that point is the smallest for now.
                        If tempdistance <> distance Then secondpossibleBlocks.Clear()
                        secondpossibleBlocks.Add(PossibleBlocks.Item(i))
                        distance = tempdistance
                        closestBlock = PossibleBlocks.Item(i)
                    End If
                Next
            ElseIf coords = "XZ" Then
                Dim BlockCenterZ As Single
                For i = 0 To PossibleBlocks.Count - 1
                    BlockCenterX = (PossibleBlocks.Item(i).X2 + PossibleBlocks.Item(i).X1) / 2
                    BlockCenterZ = (PossibleBlocks.Item(i).Z2 + PossibleBlocks.Item(i).Z1) / 2
                    tempdistance = User.dist(BlockCenterX, BlockCenterZ, x, z)
                    If tempdistance <= distance Or distance = -1 Then 'smallest one should be A, if all 3 are equal, then that point is the smallest for now.
                        If tempdistance <> distance Then secondpossibleBlocks.Clear()
                        secondpossibleBlocks.Add(PossibleBlocks.Item(i))
                        distance = tempdistance
                        closestBlock = PossibleBlocks.Item(i)
                    End If
                Next
            ElseIf coords = "YZ" Then
                Dim BlockCenterZ As Single
                For i = 0 To PossibleBlocks.Count - 1
                    BlockCenterY = (PossibleBlocks.Item(i).Y2 + PossibleBlocks.Item(i).Y1) / 2
                    BlockCenterZ = (PossibleBlocks.Item(i).Z2 + PossibleBlocks.Item(i).Z1) / 2
                    tempdistance = User.dist(BlockCenterY, BlockCenterZ, y, z)
                    If tempdistance <= distance Or distance = -1 Then 'smallest one should be A, if all 3 are equal, then that point is the smallest for now.
                        If tempdistance <> distance Then secondpossibleBlocks.Clear()
                        secondpossibleBlocks.Add(PossibleBlocks.Item(i))
                        distance = tempdistance
                        closestBlock = PossibleBlocks.Item(i)
                    End If
                Next
            End If
        End If
        ' Ties happen only on exactly equal Single distances, such as blocks sharing a centre.
        ' Then the block with the smallest projected area wins: a 4x4 block inside a 10x10 one
        ' with the same centre is chosen. Equal areas keep the earliest tied block, since the test
        ' is strict.
        If secondpossibleBlocks.Count > 1 Then 'average out slightly since blocks "surround" each other geometrically or otherwise and results will always be ambiguous.
            'To choose better, either smallest geometry could be considered and chosen as a better choice.
            Dim averageV As Double = Double.MaxValue
            If coords = "XY" Then
                For Each blk As GlbBlk.Block In secondpossibleBlocks
                    Dim t As Double = (blk.X2 - blk.X1) * (blk.Y2 - blk.Y1)
                    If t < averageV Then
                        averageV = t
                        closestBlock = blk
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each blk As GlbBlk.Block In secondpossibleBlocks
                    Dim t As Double = (blk.X2 - blk.X1) * (blk.Z2 - blk.Z1)
                    If t < averageV Then
                        averageV = t
                        closestBlock = blk
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each blk As GlbBlk.Block In secondpossibleBlocks
                    Dim t As Double = (blk.Y2 - blk.Y1) * (blk.Z2 - blk.Z1)
                    If t < averageV Then
                        averageV = t
                        closestBlock = blk
                    End If
                Next
            End If
        End If
        getClosestBlock_SetPossible = closestBlock
    End Function

    ''' <summary>
    ''' Selects the chosen block by its string form. A miss selects nothing, and the search has
    ''' already cleared highlights and, without Shift, the selection.
    ''' </summary>
    Public Sub Click_Block(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim bb As GlbBlk.Block = getClosestBlock_SetPossible(x, y, z, coords)
        If Not bb Is Nothing Then
            Select_Block(bb.ToString, True)
        End If
    End Sub

End Module
