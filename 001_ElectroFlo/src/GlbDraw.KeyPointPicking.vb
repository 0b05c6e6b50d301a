' Mouse hover and click picking for the 2D views, where coords names the view plane ("XY", "XZ" or
' "YZ") and x, y, z give the cursor position in the same units as block bounds and key
' coordinates. The hover routines find one of three targets: the block face nearest the cursor,
' the block whose footprint contains the cursor, or the nearest mesh key point. Each then clears
' highlights through Draw_Model, draws the target in the model's mouse-over color and refreshes.
' LastSurface and LastPointX/LastPointY hold the previous hover target, so moving over the same
' target returns before any redraw. The click routines clear highlights and pass snapped or raw
' coordinates on to Set_BoxesWithPoints.
Partial Module GlbDraw

#Region "Mouse Move Samples"

    ''' <summary>
    ''' Highlights the block face whose edge, as seen in the view plane, lies nearest the cursor,
    ''' then redraws the current selection in the highlight color on top.
    ''' </summary>
    Public Sub Mouse_Edge(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String)
        Dim viewList As New List(Of GlbSurface.Surface)
        Dim surf As GlbSurface.Surface
        Dim drawPen As Pen

        drawPen = New Pen(GlbModel.CMod.MouseOverColor)
        drawPen.Width = 2

        surf = Nothing
        Dim closest As Single = -1

        ' A block contributes the two faces bounding one axis only while the cursor lies inside
        ' its span on the other in-plane axis. Those faces then appear as edges running past the
        ' cursor, so in XY a cursor inside X1..X2 adds the Y1/Y2 faces.
        If coords = "XY" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        ' The comparisons are strict, so a cursor exactly on a block's bound adds
                        ' no faces for that axis.
                        If bl.X1 < x And bl.X2 > x Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Y1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                        If bl.Y1 < y And bl.Y2 > y Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.X1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        If bl.X1 < x And bl.X2 > x Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Z1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                        If bl.Z1 < z And bl.Z2 > z Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.X1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.X2))
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        If bl.Y1 < y And bl.Y2 > y Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Z1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Z2))
                        End If
                        If bl.Z1 < z And bl.Z2 > z Then
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Y1))
                            viewList.Add(bl.getSurfofDir(GlbGeom.SurfDirEnum.Y2))
                        End If
                    Next
                End If
            Next
        End If

        ' With no candidate faces the method leaves LastSurface and the display untouched.
        If viewList.Count = 0 Then drawPen.Dispose() : Exit Sub

        ' Serves as the comparison baseline for the Area tie-break before any candidate has been
        ' accepted.
        surf = viewList(0)

        Dim distance As Single
        If viewList.Count = 1 Then
            surf = viewList(0)
        ElseIf viewList.Count > 1 Then
            If coords = "XY" Then
                For Each testsurf As GlbSurface.Surface In viewList
                    Select Case testsurf.Direction
                        ' Distance is measured only along the face's normal axis. For example,
                        ' with the cursor at x = 2.3 on a block spanning 2 to 5, X1 scores 0.3 and
                        ' X2 scores 2.7.
                        Case GlbGeom.SurfDirEnum.X1 : distance = Math.Abs(testsurf.Block.X1 - x)
                        Case GlbGeom.SurfDirEnum.X2 : distance = Math.Abs(testsurf.Block.X2 - x)
                        Case GlbGeom.SurfDirEnum.Y1 : distance = Math.Abs(testsurf.Block.Y1 - y)
                        Case GlbGeom.SurfDirEnum.Y2 : distance = Math.Abs(testsurf.Block.Y2 - y)
                    End Select
                    ' AndAlso binds tighter than OrElse, so a face is taken when it is strictly
                    ' nearer, when it is the first one seen, or when it ties the best distance and
                    ' has a larger Area than the current pick. Among equal-area ties, the earliest
                    ' face in the list is kept.
                    If distance < closest Or closest = -1 OrElse distance = closest AndAlso testsurf.Area > surf.Area Then
                        closest = distance
                        surf = testsurf
                    End If
                Next
            ElseIf coords = "XZ" Then
                For Each testsurf As GlbSurface.Surface In viewList
                    Select Case testsurf.Direction
                        Case GlbGeom.SurfDirEnum.X1 : distance = Math.Abs(testsurf.Block.X1 - x)
                        Case GlbGeom.SurfDirEnum.X2 : distance = Math.Abs(testsurf.Block.X2 - x)
                        Case GlbGeom.SurfDirEnum.Z1 : distance = Math.Abs(testsurf.Block.Z1 - z)
                        Case GlbGeom.SurfDirEnum.Z2 : distance = Math.Abs(testsurf.Block.Z2 - z)
                    End Select
                    If distance < closest Or closest = -1 OrElse distance = closest AndAlso testsurf.Area > surf.Area Then
                        closest = distance
                        surf = testsurf
                    End If
                Next
            ElseIf coords = "YZ" Then
                For Each testsurf As GlbSurface.Surface In viewList
                    Select Case testsurf.Direction
                        Case GlbGeom.SurfDirEnum.Y1 : distance = Math.Abs(testsurf.Block.Y1 - y)
                        Case GlbGeom.SurfDirEnum.Y2 : distance = Math.Abs(testsurf.Block.Y2 - y)
                        Case GlbGeom.SurfDirEnum.Z1 : distance = Math.Abs(testsurf.Block.Z1 - z)
                        Case GlbGeom.SurfDirEnum.Z2 : distance = Math.Abs(testsurf.Block.Z2 - z)
                    End Select
                    If distance < closest Or closest = -1 OrElse distance = closest AndAlso testsurf.Area > surf.Area Then
                        closest = distance
                        surf = testsurf
                    End If
                Next
            End If
        End If

        ' Hovering over the same face object as last time returns here, which prevents a full
        ' clear and redraw on every mouse move.
        If ReferenceEquals(surf, LastSurface) = True Then drawPen.Dispose() : Exit Sub
        LastSurface = surf

        ' Highlights are cleared before anything is drawn. Otherwise the previously hovered face
        ' would stay drawn in the mouse-over color.
        Draw_Model(DrawEnum.Clear_Highlights, False, Draw2DWindow.All, False)

        If closest <> -1 Then
            drawPen.Color = GlbModel.CMod.MouseOverColor
            Draw_Surface(surf, drawPen, True)
        End If
        ' The pen is switched only after the hovered face has been drawn, so selected items drawn
        ' next appear over it in the highlight color. Items whose solid is not included are
        ' skipped.
        drawPen.Color = GlbModel.CMod.HighlightColor

        'for all items in current geometry, draw as is
        For Each thing As Object In CurrentGeometry
            If TypeOf (thing) Is GlbBlk.Block Then
                If CType(thing, GlbBlk.Block).Solid.Include Then Draw_Block(thing, drawPen, False, True)
            ElseIf TypeOf (thing) Is GlbGeom.Solid Then
                If CType(thing, GlbGeom.Solid).Include Then Draw_SolidBlocks(thing, drawPen, True)
            ElseIf TypeOf (thing) Is GlbSurface.Surface Then
                If CType(thing, GlbSurface.Surface).Block.Solid.Include Then _
                    Draw_Surface(thing, drawPen, True)
            End If
        Next

        RefreshGraphics()
        drawPen.Dispose()
    End Sub


    ''' <summary>
    ''' Highlights the block whose rectangle in the view plane contains the cursor, choosing by the
    ''' distance from the cursor to the rectangle's centre. The highlighted item is the block face
    ''' perpendicular to the view axis rather than an edge.
    ''' </summary>
    Public Sub Mouse_Surface_Face(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String)
        Dim distance, dx, dy, dz, xMid, yMid, zMid As Single
        Dim surf As GlbSurface.Surface
        Dim drawPen As Pen

        drawPen = New Pen(GlbModel.CMod.MouseOverColor)
        drawPen.Width = 2

        surf = Nothing
        Dim closest As Single = -1

        If coords = "XY" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        ' Containment is strict on both axes. For a block spanning X 0 to 4 and Y
                        ' 0 to 2 with the cursor at (1, 1), the centre is (2, 1) and the distance
                        ' is 1. Where blocks overlap, the first block with the smallest such
                        ' distance wins.
                        If bl.X1 < x And bl.X2 > x And bl.Y1 < y And bl.Y2 > y Then
                            xMid = (bl.X2 + bl.X1) / 2
                            yMid = (bl.Y2 + bl.Y1) / 2
                            dx = Math.Abs(xMid - x)
                            dy = Math.Abs(yMid - y)

                            distance = Math.Sqrt(dx ^ 2 + dy ^ 2)
                            If distance < closest Or closest = -1 Then
                                closest = distance
                                ' In XY the face facing the view is Z1. XZ and YZ use Y1 and X1 in
                                ' the same way.
                                surf = bl.getSurfofDir(GlbGeom.SurfDirEnum.Z1)
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "XZ" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        If bl.X1 < x And bl.X2 > x And bl.Z1 < z And bl.Z2 > z Then
                            xMid = (bl.X2 + bl.X1) / 2
                            zMid = (bl.Z2 + bl.Z1) / 2
                            dx = Math.Abs(xMid - x)
                            dz = Math.Abs(zMid - z)

                            distance = Math.Sqrt(dx ^ 2 + dz ^ 2)
                            If distance < closest Or closest = -1 Then
                                closest = distance
                                surf = bl.getSurfofDir(GlbGeom.SurfDirEnum.Y1)
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf coords = "YZ" Then
            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                If sol.Hidden = False And sol.Include = True Then
                    For Each bl As GlbBlk.Block In sol.Components.Values
                        If bl.Y1 < y And bl.Y2 > y And bl.Z1 < z And bl.Z2 > z Then
                            yMid = (bl.Y2 + bl.Y1) / 2
                            zMid = (bl.Z2 + bl.Z1) / 2
                            dy = Math.Abs(yMid - y)
                            dz = Math.Abs(zMid - z)

                            distance = Math.Sqrt(dy ^ 2 + dz ^ 2)
                            If distance < closest Or closest = -1 Then
                                closest = distance
                                surf = bl.getSurfofDir(GlbGeom.SurfDirEnum.X1)
                            End If
                        End If
                    Next
                End If
            Next
        End If
        ' When no block contains the cursor, surf stays Nothing. If the last hover did find a
        ' face, LastSurface is set to Nothing and the highlights are cleared without drawing a
        ' hovered face, because closest is still -1.
        If ReferenceEquals(surf, LastSurface) = True Then drawPen.Dispose() : Exit Sub
        LastSurface = surf

        Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

        If closest <> -1 Then
            drawPen.Color = GlbModel.CMod.MouseOverColor
            Draw_Surface(surf, drawPen, False)
        End If
        drawPen.Color = GlbModel.CMod.HighlightColor

        For Each thing As Object In CurrentGeometry
            If TypeOf (thing) Is GlbBlk.Block Then
                If CType(thing, GlbBlk.Block).Solid.Include Then Draw_Block(thing, drawPen, False, False)
            ElseIf TypeOf (thing) Is GlbGeom.Solid Then
                If CType(thing, GlbGeom.Solid).Include Then Draw_SolidBlocks(thing, drawPen, False)
            ElseIf TypeOf (thing) Is GlbSurface.Surface Then
                If CType(thing, GlbSurface.Surface).Block.Solid.Include Then Draw_Surface(thing, drawPen, False)
            End If
        Next

        RefreshGraphics()
        drawPen.Dispose()
    End Sub

    ''' <summary>
    ''' Surface hover shares the edge-picking behaviour. The Double arguments are narrowed to
    ''' Mouse_Edge's Single parameters.
    ''' </summary>
    Public Sub Mouse_Surface(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Mouse_Edge(x, y, z, coords)
    End Sub

    ''' <summary>
    ''' Snaps the cursor to the nearest key coordinate on each of the two in-plane axes by a linear
    ''' scan of the matching key list. Only those two ByRef outputs are written; the out-of-plane
    ''' output keeps whatever value the caller passed in.
    ''' </summary>
    Public Sub getClosestKeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String, ByRef xKey As Double, ByRef yKey As Double, ByRef zKey As Double)
        Dim distance, dxprev, dyprev, dzprev As Single
        distance = -1
        dxprev = -1
        dyprev = -1
        dzprev = -1
        If coords = "XY" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsX
                    distance = Math.Abs(key.XK - x)
                    ' A strict comparison means the first key in list order wins a tie. An empty
                    ' list leaves that output unchanged.
                    If distance < dxprev Or dxprev = -1 Then
                        dxprev = distance
                        xKey = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsY
                    distance = Math.Abs(key.XK - y)
                    If distance < dyprev Or dyprev = -1 Then
                        dyprev = distance
                        yKey = key.XK
                    End If
                Next
            End With
        ElseIf coords = "XZ" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsX
                    distance = Math.Abs(key.XK - x)
                    If distance < dxprev Or dxprev = -1 Then
                        dxprev = distance
                        xKey = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsZ
                    distance = Math.Abs(key.XK - z)
                    If distance < dzprev Or dzprev = -1 Then
                        dzprev = distance
                        zKey = key.XK
                    End If
                Next
            End With
        ElseIf coords = "YZ" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsY
                    distance = Math.Abs(key.XK - y)
                    If distance < dyprev Or dyprev = -1 Then
                        dyprev = distance
                        yKey = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsZ
                    distance = Math.Abs(key.XK - z)
                    If distance < dzprev Or dzprev = -1 Then
                        dzprev = distance
                        zKey = key.XK
                    End If
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Binary search that returns the index of the key whose XK is nearest val, which holds only if
    ''' lst is sorted ascending by XK. An empty list skips the loop and returns 0.
    ''' </summary>
    Public Function getClosestKeyPlane(ByVal val As Double, ByVal lst As List(Of GlbKey.Key)) As Integer
        'finds the key coordinate that is closest to val
        Dim min As Integer = 0
        Dim index As Integer
        Dim max As Integer = lst.Count - 1

        While min <= max
            index = Math.Floor((min + max) / 2)
            ' At the first index the search no longer narrows. It returns 0 when val is at or
            ' below the first key, and otherwise compares the first key with the second.
            If index = 0 Then
                If lst(index).XK >= val Then Return index
                If index + 1 >= lst.Count OrElse Math.Abs(lst(index).XK - val) < Math.Abs(lst(index + 1).XK - val) Then Return index
                Return index + 1
            Else
                ' When val falls strictly between two neighbours, the nearer one is returned and
                ' an exact tie goes to the lower index. With keys 0, 1, 3, 7 and val 2.6, the
                ' search moves from index 1 to index 2 and returns 2, since 0.4 is less than 1.6.
                If lst(index).XK > val And lst(index - 1).XK < val Then 'check to see which is actually closest
                    If Math.Abs(lst(index).XK - val) < Math.Abs(lst(index - 1).XK - val) Then Return index
                    Return index - 1
                ElseIf lst(index).XK > val Then
                    max = index - 1
                ElseIf lst(index).XK = val Then
                    Return index
                ElseIf lst(index).XK < val Then
                    min = index + 1
                End If
            End If
        End While
        ' The loop ends only when val lies above every key visited. For example, val 9 against
        ' keys 0, 1, 3, 7 ends with index 3, the last key.
        Return index
    End Function

    ''' <summary>
    ''' Handles a click by snapping the cursor to the nearest key point, marking it with the
    ''' highlight brush and filling the location boxes for the view's two axes.
    ''' </summary>
    Public Sub Click_KeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        Dim highlightBrush As SolidBrush

        Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

        highlightBrush = New SolidBrush(GlbModel.CMod.HighlightColor)

        Dim xval As Double
        Dim yval As Double
        Dim zval As Double

        ' The out-of-plane local is never set by getClosestKeyPt, so it reaches
        ' Set_BoxesWithPoints as 0.
        getClosestKeyPt(x, y, z, coords, xval, yval, zval)

        If coords = "XY" Then
            DrawPSetXY(xval, yval, highlightBrush, 4, False)
            MDI3D.XLocTextBox.Text = xval
            MDI3D.YLocTextBox.Text = yval
        ElseIf coords = "XZ" Then
            DrawPSetXZ(xval, zval, highlightBrush, 4, False)
            MDI3D.XLocTextBox.Text = xval
            MDI3D.ZLocTextBox.Text = zval
        ElseIf coords = "YZ" Then
            DrawPSetYZ(yval, zval, highlightBrush, 4, False)
            MDI3D.YLocTextBox.Text = yval
            MDI3D.ZLocTextBox.Text = zval
        End If
        Set_BoxesWithPoints(xval, yval, zval, coords)

        RefreshGraphics()
    End Sub

    ''' <summary>
    ''' Hover counterpart of Click_KeyPt. It repeats the same nearest-key scans inline in Single
    ''' precision and draws the snapped point in the mouse-over color.
    ''' </summary>
    Public Sub Mouse_KeyPt(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        Dim distance, dxprev, dyprev, dzprev As Single
        Dim xval As Single
        Dim mouseBrush As Brush
        Dim yval, zval As Single

        distance = -1
        dxprev = -1
        dyprev = -1
        dzprev = -1

        mouseBrush = New SolidBrush(GlbModel.CMod.MouseOverColor)

        If coords = "XY" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsX
                    distance = Math.Abs(key.XK - x)
                    If distance < dxprev Or dxprev = -1 Then
                        dxprev = distance
                        xval = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsY
                    distance = Math.Abs(key.XK - y)
                    If distance < dyprev Or dyprev = -1 Then
                        dyprev = distance
                        yval = key.XK
                    End If
                Next
            End With
            ' LastPointX and LastPointY hold whichever two in-plane coordinates the view uses, so
            ' in YZ they store y and z. An unchanged snapped point returns before clearing or
            ' drawing.
            If LastPointX = xval And LastPointY = yval Then mouseBrush.Dispose() : Exit Sub
            LastPointX = xval
            LastPointY = yval

            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            DrawPSetXY(xval, yval, mouseBrush, 4, True)
        ElseIf coords = "XZ" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsX
                    distance = Math.Abs(key.XK - x)
                    If distance < dxprev Or dxprev = -1 Then
                        dxprev = distance
                        xval = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsZ
                    distance = Math.Abs(key.XK - z)
                    If distance < dzprev Or dzprev = -1 Then
                        dzprev = distance
                        zval = key.XK
                    End If
                Next
            End With
            If LastPointX = xval And LastPointY = zval Then mouseBrush.Dispose() : Exit Sub
            LastPointX = xval
            LastPointY = zval

            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            DrawPSetXZ(xval, zval, mouseBrush, 4, True)
        ElseIf coords = "YZ" Then
            With GlbModel.CMod.MeshProperties
                For Each key As GlbKey.Key In .KeyPntsY
                    distance = Math.Abs(key.XK - y)
                    If distance < dyprev Or dyprev = -1 Then
                        dyprev = distance
                        yval = key.XK
                    End If
                Next
                For Each key As GlbKey.Key In .KeyPntsZ
                    distance = Math.Abs(key.XK - z)
                    If distance < dzprev Or dzprev = -1 Then
                        dzprev = distance
                        zval = key.XK
                    End If
                Next
            End With
            If LastPointX = yval And LastPointY = zval Then mouseBrush.Dispose() : Exit Sub
            LastPointX = yval
            LastPointY = zval

            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            DrawPSetYZ(yval, zval, mouseBrush, 4, True)
        End If

        RefreshGraphics()
        mouseBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Handles a click with no snapping, passing the raw cursor coordinates straight to
    ''' Set_BoxesWithPoints after clearing highlights.
    ''' </summary>
    Public Sub Click_XYZ(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
        Set_BoxesWithPoints(x, y, z, coords)
        RefreshGraphics()
    End Sub

#End Region

End Module
