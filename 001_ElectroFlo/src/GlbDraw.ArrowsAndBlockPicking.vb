' Draws text labels and arrows onto the three orthographic views (xy, xz, yz), and resolves a
' pointer position to the model block or solid under it for hovering and selection. The arrow
' helpers take model coordinates and map them to pixels with each view's getXY/getXZ/getYZ
' converters. They then pass the result to an Arr_ routine, which draws a shaft and two barbs onto
' either the picture box's overlay image or its background image. Picking scans the components of
' every visible, included solid for rectangles that contain the point in the chosen plane, prefers
' the block whose centre is nearest, and breaks exact ties by smallest area. PossibleBlocks,
' PossibleSolids, CurrentGeometry and LastBlock are shared state, and getClosestSolid_SetPossible
' relies on getClosestBlock_SetPossible filling PossibleBlocks first.
Partial Module GlbDraw
#Region "General Drawing"

    ''' <summary>
    ''' Writes the text onto the xz view's background image. Horizontally it starts at half the box
    ''' width, shifted left by the character count rather than a measured pixel width; vertically it
    ''' sits at 95% of the box height. Graphics.FromImage creates a new Graphics each call, so it is
    ''' disposed here.
    ''' </summary>
    Public Sub DrawYStrBottomMid(ByVal str As String)
        Dim g As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)

        g.DrawString(str, frmDraw3d_xz.Font, Brushes.White, frmDraw3d_xz.PicBox.Width * 0.5 - str.Length, frmDraw3d_xz.PicBox.Height * 0.95)
        g.Dispose()
        g = Nothing

    End Sub
    ''' <summary>
    ''' Uses the same placement as DrawYStrBottomMid but draws on the xy view's background image.
    ''' For example, a 200x100 box and a 4-character string put the text origin at (96, 95).
    ''' </summary>
    Public Sub DrawZStrBottomMid(ByVal str As String)
        Dim g As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)

        g.DrawString(str, frmDraw3d_xy.Font, Brushes.White, frmDraw3d_xy.PicBox.Width * 0.5 - str.Length, frmDraw3d_xy.PicBox.Height * 0.95)
        g.Dispose()
        g = Nothing

    End Sub
    ''' <summary>
    ''' Converts both endpoints from model to xy pixel coordinates, then draws through Arr_xy. Only
    ''' the pen's colour is passed on; its width and style have no effect.
    ''' </summary>
    Public Sub DrawArrowXY(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        x1 = getXYx(x1) : x2 = getXYx(x2)
        y1 = getXYy(y1) : y2 = getXYy(y2)
        Arr_xy(x1, y1, x2, y2, pen.Color, temp)

    End Sub
    ''' <summary>
    ''' Converts both endpoints to xz pixel coordinates, then draws through Arr_xz using only the
    ''' pen's colour.
    ''' </summary>
    Public Sub DrawArrowXZ(ByVal x1 As Single, ByVal z1 As Single, ByVal x2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        x1 = getXZx(x1) : x2 = getXZx(x2)
        z1 = getXZz(z1) : z2 = getXZz(z2)
        Arr_xz(x1, z1, x2, z2, pen.Color, temp)

    End Sub
    ''' <summary>
    ''' Converts both endpoints to yz pixel coordinates. Arr_yz receives the y values in its X
    ''' parameters and the z values in its Y parameters.
    ''' </summary>
    Public Sub DrawArrowYZ(ByVal y1 As Single, ByVal z1 As Single, ByVal y2 As Single, ByVal z2 As Single, ByVal pen As Pen, Optional ByVal temp As Boolean = False)
        y1 = getYZy(y1) : y2 = getYZy(y2)
        z1 = getYZz(z1) : z2 = getYZz(z2)

        Arr_yz(y1, z1, y2, z2, pen.Color, temp)
    End Sub
    ''' <summary>
    ''' Draws a shaft from (X1,Y1) to (X2,Y2), given in pixels, plus two barbs at the end point.
    ''' Each barb is spread 20 degrees to one side of the shaft direction and is dis/3.5 long. When
    ''' temp is set it draws on PicBox.Image, the overlay layer; otherwise it draws on the
    ''' BackgroundImage.
    ''' </summary>
    Public Sub Arr_xz(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByVal color As Color, Optional ByVal temp As Boolean = False)
        'calculates arrow dementions from the start location and given end drag location
        Dim a, b, d, c1, c2, dis, l, radius, angle, RefAngle, pi As Double
        Dim h1, h2, o1, o2 As Single
        Dim image As Image
        Dim Pixel50th As Double
        Dim pen As Pen
        Dim ArrowAngle As Integer

        pi = 3.141592654 : ArrowAngle = 20
        dis = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2) 'pythagorian theoromn
        ' A zero-length arrow has no direction and would divide by zero below. Returning here also
        ' happens before the pen is created, so nothing is left undisposed.
        If dis = 0 Then Exit Sub

        ' a is the cosine of the shaft's angle to the horizontal, in 0..1. Abs folds every
        ' direction into one quadrant, and the real quadrant is restored later from the signs of
        ' X2-X1 and Y2-Y1.
        a = Math.Abs(X2 - X1) / dis
        ' A horizontal shaft gives a = 1, or a hair above it through rounding. There the square
        ' root below would be zero or negative, so the angle is set directly.
        If a < 1.00001 And a > 0.99999 Then 'if true the value will be greater than one
            If Y2 > Y1 Then
                angle = 90
            Else
                angle = 90
            End If
        Else
            ' atan(a/sqrt(1-a^2)) equals asin(a), so the angle is measured from the vertical. For
            ' example, dx=3 and dy=4 give dis=5, a=0.6 and an angle of about 36.87 degrees.
            angle = Math.Atan(a / Math.Sqrt(-(a ^ 2) + 1)) * 180 / pi 'get angle from the reclinear line in degrees
        End If

        ' b and d are the barb directions 20 degrees either side of the shaft; in the example b is
        ' about 16.87 and d about 56.87. b goes negative whenever the shaft is within 20 degrees
        ' of vertical.
        b = angle - ArrowAngle : d = angle + ArrowAngle

        ' Barb length scales with the shaft at about 28.6% of it, so dis=5 gives barbs of about
        ' 1.43 pixels.
        Pixel50th = dis / 3.5

        ' h and o are the horizontal and vertical offsets of each barb tip from the end point; h1
        ' is forced positive so its sign comes only from the branch chosen below. In the example
        ' h1 is about 0.41, o1 about 1.37, h2 about 1.20 and o2 about 0.78.
        h1 = Math.Abs(Pixel50th * System.Math.Sin(b * pi / 180))
        o1 = Pixel50th * System.Math.Cos(b * pi / 180)


        l = (h1 ^ 2) + (o1 ^ 2)

        h2 = Pixel50th * System.Math.Sin(d * pi / 180)
        o2 = Pixel50th * System.Math.Cos(d * pi / 180)

        c2 = (h2 ^ 2) + (o2 ^ 2)

        pen = New Pen(color)

        If temp Then
            image = frmDraw3d_xz.PicBox.Image
        Else
            image = frmDraw3d_xz.PicBox.BackgroundImage
        End If

        ' Drawing goes straight into the chosen image's pixels, so the arrow persists in that
        ' layer until something redraws it.
        Dim g As Graphics = Graphics.FromImage(image)
        g.DrawLine(pen, X1, Y1, X2, Y2)

        ' The signs of X2-X1 and Y2-Y1 decide which way each offset is applied, so that both barbs
        ' point back toward the start; a zero difference falls into the >= branch. A vertical
        ' shaft of barb length L gives b=-20 and d=20, with h1=h2≈0.34L and o1=o2≈0.94L, and the
        ' b<0 branch mirrors them either side of the shaft.
        If X2 >= X1 Then
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)

                Else
                    ' For a horizontal shaft pointing right, the angle is 90, b=70 and d=110. o2
                    ' comes out negative (about -0.34L), so the barbs land at Y2-0.34L and
                    ' Y2+0.34L, both 0.94L behind the tip.
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)


                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                End If
            End If
        Else
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                End If
            End If
        End If

        ' Both the Graphics and the Pen were created here, so both are released here.
        g.Dispose() : pen.Dispose()
        g = Nothing

    End Sub
    ''' <summary>
    ''' Follows the same steps as Arr_xz but targets the yz view. X1/X2 carry the y pixel
    ''' coordinates and Y1/Y2 the z ones, as DrawArrowYZ passes them.
    ''' </summary>
    Public Sub Arr_yz(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByVal color As Color, Optional ByVal temp As Boolean = False)
        'calculates arrow dementions from the start location and given end drag location
        Dim a, b, d, c1, c2, dis, l, radius, angle, RefAngle, pi As Double
        Dim h1, h2, o1, o2 As Single
        Dim image As Image
        Dim Pixel50th As Double
        Dim pen As Pen
        Dim ArrowAngle As Integer

        pi = 3.141592654 : ArrowAngle = 20
        dis = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2) 'pythagorian theoromn
        ' A zero-length shaft exits before any pen or Graphics exists.
        If dis = 0 Then Exit Sub

        a = Math.Abs(X2 - X1) / dis
        If a < 1.00001 And a > 0.99999 Then 'if true the value will be greater than one
            If Y2 > Y1 Then
                angle = 90
            Else
                angle = 90
            End If
        Else
            angle = Math.Atan(a / Math.Sqrt(-(a ^ 2) + 1)) * 180 / pi 'get angle from the reclinear line in degrees
        End If

        b = angle - ArrowAngle : d = angle + ArrowAngle

        Pixel50th = dis / 3.5

        h1 = Math.Abs(Pixel50th * System.Math.Sin(b * pi / 180))
        o1 = Pixel50th * System.Math.Cos(b * pi / 180)


        l = (h1 ^ 2) + (o1 ^ 2)

        h2 = Pixel50th * System.Math.Sin(d * pi / 180)
        o2 = Pixel50th * System.Math.Cos(d * pi / 180)

        c2 = (h2 ^ 2) + (o2 ^ 2)

        pen = New Pen(color)

        ' temp selects the overlay image instead of the persistent background.
        If temp Then
            image = frmDraw3d_yz.PicBox.Image
        Else
            image = frmDraw3d_yz.PicBox.BackgroundImage
        End If

        Dim g As Graphics = Graphics.FromImage(image)
        g.DrawLine(pen, X1, Y1, X2, Y2)

        If X2 >= X1 Then
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)


                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                End If
            End If
        Else
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                End If
            End If
        End If

        g.Dispose() : pen.Dispose()
        g = Nothing

    End Sub
    ''' <summary>
    ''' Follows the same steps as Arr_xz but draws on the xy view's images.
    ''' </summary>
    Public Sub Arr_xy(ByRef X1 As Single, ByRef Y1 As Single, ByRef X2 As Single, ByRef Y2 As Single, ByVal color As Color, Optional ByVal temp As Boolean = False)
        'calculates arrow dementions from the start location and given end drag location
        Dim a, b, d, c1, c2, dis, l, radius, angle, RefAngle, pi As Double
        Dim h1, h2, o1, o2 As Single
        Dim image As Image
        Dim Pixel50th As Double
        Dim pen As Pen
        Dim ArrowAngle As Integer

        pi = 3.141592654 : ArrowAngle = 20
        dis = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2) 'pythagorian theoromn
        ' A zero-length shaft exits before any pen or Graphics exists.
        If dis = 0 Then Exit Sub

        a = Math.Abs(X2 - X1) / dis
        If a < 1.00001 And a > 0.99999 Then 'if true the value will be greater than one
            If Y2 > Y1 Then
                angle = 90
            Else
                angle = 90
            End If
        Else
            angle = Math.Atan(a / Math.Sqrt(-(a ^ 2) + 1)) * 180 / pi 'get angle from the reclinear line in degrees
        End If

        b = angle - ArrowAngle : d = angle + ArrowAngle

        Pixel50th = dis / 3.5

        h1 = Math.Abs(Pixel50th * System.Math.Sin(b * pi / 180))
        o1 = Pixel50th * System.Math.Cos(b * pi / 180)


        l = (h1 ^ 2) + (o1 ^ 2)

        h2 = Pixel50th * System.Math.Sin(d * pi / 180)
        o2 = Pixel50th * System.Math.Cos(d * pi / 180)

        c2 = (h2 ^ 2) + (o2 ^ 2)

        pen = New Pen(color)

        ' temp selects the overlay image instead of the persistent background.
        If temp Then
            image = frmDraw3d_xy.PicBox.Image
        Else
            image = frmDraw3d_xy.PicBox.BackgroundImage
        End If


        Dim g As Graphics = Graphics.FromImage(image)
        g.DrawLine(pen, X1, Y1, X2, Y2)

        If X2 >= X1 Then
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 - o2)


                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 - h2, Y2 + o2)

                End If
            End If
        Else
            If Y2 >= Y1 Then
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 - o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 - o2)

                End If
            Else
                If b < 0 Then
                    g.DrawLine(pen, X2, Y2, X2 - h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                Else
                    g.DrawLine(pen, X2, Y2, X2 + h1, Y2 + o1)
                    g.DrawLine(pen, X2, Y2, X2 + h2, Y2 + o2)

                End If
            End If
        End If

        g.Dispose() : pen.Dispose()
        g = Nothing

    End Sub
#End Region

#Region "Mouse Functions"
    ''' <summary>
    ''' Empties the selection unless Shift is held, so a Shift-click keeps the existing selection.
    ''' Highlights are redrawn either way.
    ''' </summary>
    Private Sub ClearGeometryIfShiftNotPressed()
        If GlbDefinition.User.ShiftIsPressed = False Then CurrentGeometry.Clear()
        Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
    End Sub
    ''' <summary>
    ''' Finds the block under the point and returns its owning solid. Along the way it fills
    ''' PossibleSolids with the distinct solids of every block that contained the point.
    ''' </summary>
    Public Function getClosestSolid_SetPossible(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbGeom.Solid
        Dim block As GlbBlk.Block
        Dim solid As GlbGeom.Solid = Nothing

        ' Cleared first, so a miss leaves the list empty instead of holding the previous pick's
        ' solids.
        PossibleSolids.Clear()
        block = getClosestBlock_SetPossible(x, y, z, coords)

        ' On a miss, getClosestBlock_SetPossible has already cleared the selection (unless Shift
        ' is held) and redrawn.
        If block Is Nothing Then Return Nothing

        ' Several candidate blocks can share one solid, so each solid is added once, in the order
        ' its first block was found.
        For Each possible As GlbBlk.Block In PossibleBlocks
            If PossibleSolids.Contains(possible.Solid) = False Then PossibleSolids.Add(possible.Solid)
        Next

        solid = block.Solid

        Return solid
    End Function
    ''' <summary>
    ''' coords names the view plane: "XY", "XZ" or "YZ". The coordinate outside that plane is
    ''' ignored, and any other string finds no candidates, so the selection is cleared and Nothing
    ''' is returned.
    ''' </summary>
    Public Function getClosestBlock_SetPossible(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String) As GlbBlk.Block
        Dim block As GlbBlk.Block = Nothing
        Dim i, j As Integer
        Dim distance, xd, yd, last_distance, a1, a2, a3 As Single
        Dim equal_distance_blocks As List(Of GlbBlk.Block) 'mainly used to work with blocks that have been drawn on top of other blocks

        ' PossibleBlocks is shared and is read by getClosestSolid_SetPossible afterwards. It ends
        ' up holding every block under the point, not only the winner.
        PossibleBlocks.Clear()

        If coords = "XY" Then
            For Each solid As GlbGeom.Solid In CMod.Solids
                ' Blocks of hidden or excluded solids can never be picked.
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        ' The comparisons are strict, so a point lying exactly on a block edge
                        ' does not hit that block.
                        If comp.X1 < x And comp.X2 > x And comp.Y1 < y And comp.Y2 > y Then
                            PossibleBlocks.Add(comp)
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each solid As GlbGeom.Solid In CMod.Solids
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        If comp.X1 < x And comp.X2 > x And comp.Z1 < z And comp.Z2 > z Then
                            PossibleBlocks.Add(comp)
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each solid As GlbGeom.Solid In CMod.Solids
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        If comp.Y1 < y And comp.Y2 > y And comp.Z1 < z And comp.Z2 > z Then
                            PossibleBlocks.Add(comp)
                        End If
                    Next
                End If
            Next
        End If

        equal_distance_blocks = New List(Of GlbBlk.Block)

        ' Missing every block counts as clicking empty space and deselects, unless Shift is held.
        If PossibleBlocks.Count = 0 Then ClearGeometryIfShiftNotPressed() : Return Nothing
        block = PossibleBlocks(0)

        If PossibleBlocks.Count = 1 Then
            block = PossibleBlocks(0)
        ElseIf PossibleBlocks.Count > 1 Then
            ' -1 marks that no distance has been recorded yet; real distances are never negative.
            last_distance = -1

            If coords = "XY" Then
                For i = 0 To PossibleBlocks.Count - 1
                    xd = (PossibleBlocks(i).X2 + PossibleBlocks(i).X1) / 2
                    yd = (PossibleBlocks(i).Y2 + PossibleBlocks(i).Y1) / 2
                    a1 = Math.Abs(xd - x)
                    a2 = Math.Abs(yd - y)

                    distance = Math.Sqrt((a1 ^ 2 + a2 ^ 2))
                    ' <= keeps ties: an equal distance is appended to the tie list, while a
                    ' smaller one restarts it. Distances are Singles, so only exactly equal centre
                    ' distances tie.
                    If distance <= last_distance Or last_distance = -1 Then
                        If distance <> last_distance Then equal_distance_blocks.Clear()
                        equal_distance_blocks.Add(PossibleBlocks(i))
                        last_distance = distance
                        block = PossibleBlocks(i)
                    End If
                Next
            ElseIf coords = "XZ" Then
                For i = 0 To PossibleBlocks.Count - 1
                    xd = (PossibleBlocks(i).X2 + PossibleBlocks(i).X1) / 2
                    yd = (PossibleBlocks(i).Z2 + PossibleBlocks(i).Z1) / 2
                    a1 = Math.Abs(xd - x)
                    a2 = Math.Abs(yd - z)

                    distance = Math.Sqrt((a1 ^ 2 + a2 ^ 2))
                    If distance <= last_distance Or last_distance = -1 Then
                        If distance <> last_distance Then equal_distance_blocks.Clear()
                        equal_distance_blocks.Add(PossibleBlocks(i))
                        last_distance = distance
                        block = PossibleBlocks(i)
                    End If
                Next
            ElseIf coords = "YZ" Then
                For i = 0 To PossibleBlocks.Count - 1
                    xd = (PossibleBlocks(i).Y2 + PossibleBlocks(i).Y1) / 2
                    yd = (PossibleBlocks(i).Z2 + PossibleBlocks(i).Z1) / 2
                    a2 = Math.Abs(xd - y)
                    a3 = Math.Abs(yd - z)

                    distance = Math.Sqrt((a2 ^ 2 + a3 ^ 2))
                    If distance <= last_distance Or last_distance = -1 Then
                        If distance <> last_distance Then equal_distance_blocks.Clear()
                        equal_distance_blocks.Add(PossibleBlocks(i))
                        last_distance = distance
                        block = PossibleBlocks(i)
                    End If
                Next
            End If
        End If

        ' With a single candidate the tie list stays empty and this step is skipped. Otherwise the
        ' smallest area wins: a point at (5,5) inside a 0..10 square and a 4..6 square ties both
        ' at distance 0, and areas of 100 and 4 pick the small block drawn on top. The strict <
        ' keeps the first-found block among equal areas.
        If equal_distance_blocks.Count > 1 Then
            Dim lowest_area As Double = Double.MaxValue, area As Double

            If coords = "XY" Then
                For Each b As GlbBlk.Block In equal_distance_blocks
                    area = (b.X2 - b.X1) * (b.Y2 - b.Y1)
                    If area < lowest_area Then
                        lowest_area = area
                        block = b
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each b As GlbBlk.Block In equal_distance_blocks
                    area = (b.X2 - b.X1) * (b.Z2 - b.Z1)
                    If area < lowest_area Then
                        lowest_area = area
                        block = b
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each b As GlbBlk.Block In equal_distance_blocks
                    area = (b.Y2 - b.Y1) * (b.Z2 - b.Z1)
                    If area < lowest_area Then
                        lowest_area = area
                        block = b
                    End If
                Next
            End If
        End If

        Return block
    End Function 'gets the closest blk to the loc
    ''' <summary>
    ''' A miss selects nothing, but the lookup has already cleared the selection unless Shift is
    ''' held. The block is passed to Select_Block by its string form.
    ''' </summary>
    Public Sub Click_Block(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim block As GlbBlk.Block

        block = getClosestBlock_SetPossible(x, y, z, coords)
        If block IsNot Nothing Then Select_Block(block.ToString, True)
    End Sub
    ''' <summary>
    ''' Repeats the nearest-centre and smallest-area search of getClosestBlock_SetPossible inline,
    ''' without touching PossibleBlocks or the selection. It then redraws the hover and selection
    ''' highlights.
    ''' </summary>
    Public Sub Mouse_Block(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        '************************
        'this function will change the color of the closest to cursor block to the mouse over color!
        '************************

        Dim pen As New Pen(CMod.MouseOverColor) : pen.Width = 2
        Dim i, j As Integer
        Dim other, dis, xd, yd, last_dis, xd1, yd1, yd2 As Single
        Dim last_area, area As Double
        Dim block As GlbBlk.Block = Nothing
        Dim equal_dist_blks As List(Of GlbBlk.Block) 'mainly used to work with blocks that have been drawn on top of other blocks

        ' -1 means no block has been found yet.
        last_dis = -1 : equal_dist_blks = New List(Of GlbBlk.Block)

        If coords = "XY" Then 'x and y
            For Each solid As GlbGeom.Solid In CMod.Solids
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        If comp.X1 < x And comp.X2 > x And comp.Y1 < y And comp.Y2 > y Then
                            xd = (comp.X2 + comp.X1) / 2 : xd1 = Math.Abs(xd - x)
                            yd = (comp.Y2 + comp.Y1) / 2 : yd1 = Math.Abs(yd - y)

                            dis = Math.Sqrt((xd1 ^ 2 + yd1 ^ 2))
                            If dis <= last_dis Or last_dis = -1 Then 'gets the closest block
                                If dis <> last_dis Then equal_dist_blks.Clear()
                                equal_dist_blks.Add(comp)
                                last_dis = dis
                                block = comp
                            End If
                        End If
                    Next 'block
                End If
            Next 'solid
        ElseIf coords = "XZ" Then 'x and z
            For Each solid As GlbGeom.Solid In CMod.Solids
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        If comp.X1 < x And comp.X2 > x And comp.Z1 < z And comp.Z2 > z Then
                            xd = (comp.X2 + comp.X1) / 2 : xd1 = Math.Abs(xd - x)
                            yd = (comp.Z2 + comp.Z1) / 2 : yd1 = Math.Abs(yd - z)

                            dis = Math.Sqrt(((xd1) ^ 2 + (yd1) ^ 2))
                            If dis <= last_dis Or last_dis = -1 Then 'gets the closest block
                                If dis <> last_dis Then equal_dist_blks.Clear()
                                equal_dist_blks.Add(comp)
                                last_dis = dis
                                block = comp
                            End If
                        End If
                    Next 'block
                End If
            Next 'solid
        ElseIf coords = "YZ" Then 'y and z
            For Each solid As GlbGeom.Solid In CMod.Solids
                If solid.Hidden = False And solid.Include() = True Then
                    For Each comp As GlbBlk.Block In solid.Components.Values
                        If comp.Y1 < y And comp.Y2 > y And comp.Z1 < z And comp.Z2 > z Then
                            yd = (comp.Y2 + comp.Y1) / 2 : yd1 = Math.Abs(yd - y)
                            other = (comp.Z2 + comp.Z1) / 2 : yd2 = Math.Abs(other - z)

                            dis = Math.Sqrt((yd1 ^ 2 + yd2 ^ 2))
                            If dis <= last_dis Or last_dis = -1 Then 'gets the closest block
                                If dis <> last_dis Then equal_dist_blks.Clear()
                                equal_dist_blks.Add(comp)
                                last_dis = dis
                                block = comp
                            End If
                        End If
                    Next 'block
                End If
            Next 'solid
        End If

        ' Exact distance ties go to the smallest area in the plane, as in
        ' getClosestBlock_SetPossible.
        If equal_dist_blks.Count > 1 Then 'handles the same level arguments
            last_area = Double.MaxValue

            If coords = "XY" Then 'x and y
                For Each b As GlbBlk.Block In equal_dist_blks
                    area = (b.X2 - b.X1) * (b.Y2 - b.Y1)
                    If area < last_area Then
                        last_area = area
                        block = b
                    End If
                Next
            ElseIf coords = "XZ" Then 'x and z
                For Each b As GlbBlk.Block In equal_dist_blks
                    area = (b.X2 - b.X1) * (b.Z2 - b.Z1)
                    If area < last_area Then
                        last_area = area
                        block = b
                    End If
                Next
            ElseIf coords = "YZ" Then 'y and z
                For Each b As GlbBlk.Block In equal_dist_blks
                    area = (b.Y2 - b.Y1) * (b.Z2 - b.Z1)
                    If area < last_area Then
                        last_area = area
                        block = b
                    End If
                Next
            End If
        End If

        ' LastBlock remembers the hovered block between calls, and an unchanged result (including
        ' Nothing twice in a row) skips the redraw. Moving off every block yields Nothing, which
        ' differs from a previous block and so clears the hover.
        If block Is LastBlock Then pen.Dispose() : Exit Sub 'prevents flickering
        ' Clearing highlights also wipes the selection outlines, which is why CurrentGeometry is
        ' redrawn below.
        LastBlock = block : Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        ' last_dis stays -1 only when no block contains the point, in which case block is Nothing.
        If last_dis <> -1 Then 'draw highlighted block 
            pen.Color = CMod.MouseOverColor
            Draw_Block(block, pen, False, True)
        End If

        pen.Color = CMod.HighlightColor

        ' CurrentGeometry can mix blocks, solids and surfaces. Each is redrawn in the highlight
        ' colour only if its owning solid is included, and because it is drawn after the hover
        ' outline, it is drawn over it.
        For Each P As Object In CurrentGeometry
            If TypeOf (P) Is GlbBlk.Block Then
                If DirectCast(P, GlbBlk.Block).Solid.Include Then
                    Draw_Block(P, pen, False, True)
                End If
            ElseIf TypeOf (P) Is GlbGeom.Solid Then
                If DirectCast(P, GlbGeom.Solid).Include Then
                    Draw_SolidBlocks(P, pen, True)
                End If
            ElseIf TypeOf (P) Is GlbSurface.Surface Then
                If DirectCast(P, GlbSurface.Surface).Block.Solid.Include Then
                    Draw_Surface(P, pen, True)
                End If
            End If
        Next

        RefreshGraphics()
        pen.Dispose()
    End Sub
    ''' <summary>
    ''' Selects the solid that owns the nearest block, by its string form, and refreshes
    ''' PossibleSolids along the way. A miss selects nothing, but the selection has already been
    ''' cleared unless Shift is held.
    ''' </summary>
    Public Sub Click_Solid(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Dim solid As GlbGeom.Solid

        solid = getClosestSolid_SetPossible(x, y, z, coords)
        If solid IsNot Nothing Then Select_Solid(solid.ToString, True)
    End Sub
#End Region
End Module
