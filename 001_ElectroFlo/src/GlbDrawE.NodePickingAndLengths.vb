' Turns a mouse position on a 2-D view plane into the nearest cell centre along that plane's two
' axes, and sends picked lengths either to the text boxes of the active form or to the session
' output. getClosestNode does the nearest-centre search; Click_Node calls it and marks the result
' in blue, while Mouse_Node repeats the same search inline and marks it in orange. Mouse_Node
' keeps the last highlighted pair in LastPointX/LastPointY so that hovering inside the same cell
' causes no redraw. Set_BoxesWithLengths picks target boxes from the selected tab and falls back
' to PrintLengthToSession. The plane is always passed as one of the exact strings "XY", "XZ" or
' "YZ"; any other spelling matches no branch.
Imports System.Drawing
Imports System.Windows.Forms
Imports ElectroFlo.GlbDrawE.Draw2DWindow
Imports ElectroFlo.GlbDefinition.User_Functions
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbMsH

Partial Module GlbDrawE

    ''' <summary>
    ''' For the two axes named by coords, finds the centre of the cell nearest to the given position
    ''' and writes it to the matching ByRef outputs. A centre is the midpoint of two neighbouring
    ''' face coordinates, or of two neighbouring key points when the mesh checkbox is disabled. The
    ''' output for the third axis is never assigned, so it keeps the caller's value. If coords is
    ''' not one of the three plane names, or there is neither a mesh nor key points, no output is
    ''' assigned at all.
    ''' </summary>
    Public Sub getClosestNode(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String, ByRef xNode As Single, ByRef yNode As Single, ByRef zNode As Single)
        Dim tmpDistX, tmpDistY, tmpDistZ As Single
        ' -1 marks "no candidate yet", so the first centre is always accepted; real distances come
        ' from Math.Abs and are never negative.
        Dim minDistX As Double = -1
        Dim minDistY As Double = -1
        Dim minDistZ As Double = -1
        Dim nodeTmp As Single
        ' An enabled mesh checkbox selects the generated face arrays; otherwise the key-point
        ' lists are used, but only if the X list has at least one entry.
        If MDI3D.MeshCheckBox.Enabled Then
            If coords = "XY" Then
                With EMod.MeshProperties
                    For i = 0 To .imax - 1
                        ' The loop reads entry i+1, so x1fm must hold at least imax+1 face
                        ' positions for imax cells. Example: faces 0, 1 and 3 give centres 0.5 and
                        ' 2.
                        nodeTmp = (.x1fm(i) + .x1fm(i + 1)) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        ' The strict less-than keeps the first of two equally distant centres.
                        ' Example: with centres 0.5 and 2 and x = 1.6, the distances are 1.1 and
                        ' 0.4, so xNode ends as 2.
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For j = 0 To .jmax - 1
                        nodeTmp = (.x2fm(j) + .x2fm(j + 1)) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                End With
            ElseIf coords = "XZ" Then
                With EMod.MeshProperties
                    For i = 0 To .imax - 1
                        nodeTmp = (.x1fm(i) + .x1fm(i + 1)) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .kmax - 1
                        nodeTmp = (.x3fm(k) + .x3fm(k + 1)) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
            ElseIf coords = "YZ" Then
                With EMod.MeshProperties
                    For j = 0 To .jmax - 1
                        nodeTmp = (.x2fm(j) + .x2fm(j + 1)) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .kmax - 1
                        nodeTmp = (.x3fm(k) + .x3fm(k + 1)) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
            End If
        ElseIf EMod.MeshProperties.KeyPntsX.Count > 0 Then
            ' Key-point mode. Only the X list's count was checked above; a Y or Z list with fewer
            ' than two entries just skips its loop and leaves that output unchanged.
            If coords = "XY" Then
                With EMod.MeshProperties
                    ' Runs to Count-2 because each step pairs point i with point i+1. A single key
                    ' point gives no centre, and xNode is left as passed in.
                    For i = 0 To .KeyPntsX.Count - 2
                        nodeTmp = (.KeyPntsX(i).XK + .KeyPntsX(i + 1).XK) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    ' Y centres come from the XK field of the Y key points, the same field the X
                    ' list uses.
                    For j = 0 To .KeyPntsY.Count - 2
                        nodeTmp = (.KeyPntsY(j).XK + .KeyPntsY(j + 1).XK) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                End With
            ElseIf coords = "XZ" Then
                With EMod.MeshProperties
                    For i = 0 To .KeyPntsX.Count - 2
                        nodeTmp = (.KeyPntsX(i).XK + .KeyPntsX(i + 1).XK) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .KeyPntsZ.Count - 2
                        nodeTmp = (.KeyPntsZ(k).XK + .KeyPntsZ(k + 1).XK) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
            ElseIf coords = "YZ" Then
                With EMod.MeshProperties
                    For j = 0 To .KeyPntsY.Count - 2
                        nodeTmp = (.KeyPntsY(j).XK + .KeyPntsY(j + 1).XK) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .KeyPntsZ.Count - 2
                        nodeTmp = (.KeyPntsZ(k).XK + .KeyPntsZ(k + 1).XK) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a click: clears earlier highlights, snaps the click to the nearest cell centre,
    ''' marks it, copies the two in-plane values to the location boxes, and passes all three values
    ''' on to Set_BoxesWithPoints.
    ''' </summary>
    Public Sub Click_Node(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)
        ' Highlights are cleared before the new marker is drawn, so only one picked node stays
        ' visible.
        Draw_Model(DrawEnum.Clear_Highlights, True, All, False)

        ' These locals start at 0. When getClosestNode finds nothing, the marker and the text
        ' boxes therefore show 0 for both axes.
        Dim xNode, yNode, zNode As Single
        getClosestNode(x, y, z, coords, xNode, yNode, zNode)
        If coords = "XY" Then
            DrawPSetXY(xNode, yNode, Brushes.Blue, 4, False)
            ' Assigning a Single to Text uses Visual Basic's implicit conversion with default
            ' number formatting.
            MDI3D.XLocTextBox.Text = xNode
            MDI3D.YLocTextBox.Text = yNode
        ElseIf coords = "XZ" Then
            DrawPSetXZ(xNode, zNode, Brushes.Blue, 4, False)
            MDI3D.XLocTextBox.Text = xNode
            MDI3D.ZLocTextBox.Text = zNode
        ElseIf coords = "YZ" Then
            DrawPSetYZ(yNode, zNode, Brushes.Blue, 4, False)
            MDI3D.YLocTextBox.Text = yNode
            MDI3D.ZLocTextBox.Text = zNode
        End If
        ' All three values are passed even though only two were set for the plane; the third is 0
        ' here.
        Set_BoxesWithPoints(xNode, yNode, zNode, coords)
        ' Redraws the view once, after both the clear and the new marker are done.
        RefreshGraphics()
    End Sub

    ''' <summary>
    ''' Hover version of the node pick. It repeats getClosestNode's search inline with Single
    ''' minimums, and redraws only when the snapped pair differs from the pair highlighted last
    ''' time.
    ''' </summary>
    Public Sub Mouse_Node(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        Dim xNode, yNode, zNode As Single
        Dim nodeTmp As Single
        Dim tmpDistX, tmpDistY, tmpDistZ As Single
        ' These minimums are Single, while getClosestNode uses Double; they start at the same -1
        ' sentinel.
        Dim minDistX As Single = -1
        Dim minDistY As Single = -1
        Dim minDistZ As Single = -1

        ' Hover markers are orange, which tells them apart from the blue marker drawn by
        ' Click_Node.
        Dim color As Brush = Brushes.Orange

        ' Uses the same choice of source as getClosestNode: the mesh face arrays when the checkbox
        ' is enabled, else key points if any X points exist.
        If MDI3D.MeshCheckBox.Enabled Then
            If coords = "XY" Then
                With EMod.MeshProperties
                    For i = 0 To .imax - 1
                        nodeTmp = (.x1fm(i) + .x1fm(i + 1)) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For j = 0 To .jmax - 1
                        nodeTmp = (.x2fm(j) + .x2fm(j + 1)) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                End With
                ' Mouse moves within one cell give the same pair, so the method exits before
                ' clearing and redrawing. This also skips RefreshGraphics.
                If (LastPointX = xNode And LastPointY = yNode) Then Exit Sub
                ' Saves the pair before drawing, so the next mouse move can be compared against
                ' it.
                LastPointX = xNode
                LastPointY = yNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetXY(xNode, yNode, color, 4, True)
            ElseIf coords = "XZ" Then
                With EMod.MeshProperties
                    For i = 0 To .imax - 1
                        nodeTmp = (.x1fm(i) + .x1fm(i + 1)) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .kmax - 1
                        nodeTmp = (.x3fm(k) + .x3fm(k + 1)) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
                ' For XZ, LastPointY holds the Z value; the two fields always store the plane's
                ' first and second axis, not X and Y literally.
                If (LastPointX = xNode And LastPointY = zNode) Then Exit Sub
                LastPointX = xNode
                LastPointY = zNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetXZ(xNode, zNode, color, 4, True)
            ElseIf coords = "YZ" Then
                With EMod.MeshProperties
                    For j = 0 To .jmax - 1
                        nodeTmp = (.x2fm(j) + .x2fm(j + 1)) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .kmax - 1
                        nodeTmp = (.x3fm(k) + .x3fm(k + 1)) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
                ' For YZ, LastPointX holds the Y value and LastPointY holds Z.
                If (LastPointX = yNode And LastPointY = zNode) Then Exit Sub
                LastPointX = yNode
                LastPointY = zNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetYZ(yNode, zNode, color, 4, True)
            End If
            ' Reached after any mesh-mode branch that did not exit early, including an
            ' unrecognised coords value where nothing was drawn.
            RefreshGraphics()
        ElseIf EMod.MeshProperties.KeyPntsX.Count > 0 Then
            ' The key-point branches mirror the mesh branches, using midpoints of neighbouring key
            ' points in place of face midpoints.
            If coords = "XY" Then
                With EMod.MeshProperties
                    For i = 0 To .KeyPntsX.Count - 2
                        nodeTmp = (.KeyPntsX(i).XK + .KeyPntsX(i + 1).XK) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For j = 0 To .KeyPntsY.Count - 2
                        nodeTmp = (.KeyPntsY(j).XK + .KeyPntsY(j + 1).XK) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                End With
                ' The same early exit as in mesh mode, so repeated positions cause no redraw here
                ' either.
                If (LastPointX = xNode And LastPointY = yNode) Then Exit Sub
                LastPointX = xNode
                LastPointY = yNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetXY(xNode, yNode, color, 4, True)
            ElseIf coords = "XZ" Then
                With EMod.MeshProperties
                    For i = 0 To .KeyPntsX.Count - 2
                        nodeTmp = (.KeyPntsX(i).XK + .KeyPntsX(i + 1).XK) / 2
                        tmpDistX = Math.Abs(nodeTmp - x)
                        If tmpDistX < minDistX Or minDistX = -1 Then
                            minDistX = tmpDistX
                            xNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .KeyPntsZ.Count - 2
                        nodeTmp = (.KeyPntsZ(k).XK + .KeyPntsZ(k + 1).XK) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
                If (LastPointX = xNode And LastPointY = zNode) Then Exit Sub
                LastPointX = xNode
                LastPointY = zNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetXZ(xNode, zNode, color, 4, True)
            ElseIf coords = "YZ" Then
                With EMod.MeshProperties
                    For j = 0 To .KeyPntsY.Count - 2
                        nodeTmp = (.KeyPntsY(j).XK + .KeyPntsY(j + 1).XK) / 2
                        tmpDistY = Math.Abs(nodeTmp - y)
                        If tmpDistY < minDistY Or minDistY = -1 Then
                            minDistY = tmpDistY
                            yNode = nodeTmp
                        End If
                    Next
                    For k = 0 To .KeyPntsZ.Count - 2
                        nodeTmp = (.KeyPntsZ(k).XK + .KeyPntsZ(k + 1).XK) / 2
                        tmpDistZ = Math.Abs(nodeTmp - z)
                        If tmpDistZ < minDistZ Or minDistZ = -1 Then
                            minDistZ = tmpDistZ
                            zNode = nodeTmp
                        End If
                    Next
                End With
                If (LastPointX = yNode And LastPointY = zNode) Then Exit Sub
                LastPointX = yNode
                LastPointY = zNode
                Draw_Model(DrawEnum.Clear_Highlights, True, All, False)
                DrawPSetYZ(yNode, zNode, color, 4, True)
            End If
            ' When neither the mesh nor key points are available, the method does nothing and no
            ' refresh happens.
            RefreshGraphics()
        End If
    End Sub

    Public Sub ResetPointClick()
        ' Clears the stored plane name and the first-point flag, so the next pick starts with
        ' empty values.
        FirstCoords = ""
        FirstPointDone = False
    End Sub

    ''' <summary>
    ''' Sets the length within the box based on the pick
    ''' </summary>
    ''' <param name="xLength">X Length in global coords</param>
    ''' <param name="yLength">Y Length in global coords</param>
    ''' <param name="zLength">Z Length in global coords</param>
    Public Sub Set_BoxesWithLengths(ByVal xLength As Single, ByVal yLength As Single, ByVal zLength As Single, ByVal coords As String)

        ' Which boxes receive the lengths depends only on the caption of the selected tab,
        ' compared with each form tab's Text; the first matching Case wins.
        With MDI3D.TabControl
            If .TabCount > 0 Then
                ' With no tab open, the Else branch at the end sends the lengths to the session
                ' output instead.
                Select Case .SelectedTab.Text
                    Case TabFrmGeom.Text
                        If User.TextBoxSelected = RegionTBEnum.Extrude_Dist Then
                            ' The first character of the axis combo, in lower case, picks the
                            ' length. Any value not starting with x or y falls to the Z length.
                            Select Case frmGeom.cboExtrAxis.Text.ToLower()(0)
                                Case "x"c
                                    frmGeom.ExDistTextBox.Text = xLength
                                Case "y"c
                                    frmGeom.ExDistTextBox.Text = yLength
                                Case Else
                                    frmGeom.ExDistTextBox.Text = zLength
                            End Select
                        Else
                            ' Dimension index 0 does not fill the width/depth/height boxes; the
                            ' lengths are printed to the session instead.
                            If frmGeom.ComboBox_Dimension.SelectedIndex <> 0 Then
                                Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeom.WidthXTextBox, frmGeom.DepthYTextBox, frmGeom.HeightZTextBox, coords, True)
                            Else
                                PrintLengthToSession(coords, xLength, yLength, zLength)
                            End If
                        End If
                    Case TabFrmGeomMod.Text
                        If frmGeomMod.pnlMainBasic.Visible Then
                            ' In the basic panel, an enabled and expanded copy/move section takes
                            ' the lengths into its move boxes; otherwise they go to the size
                            ' boxes. These calls pass False as the last argument, where the other
                            ' tabs pass True.
                            If frmGeomMod.CtlCollapseCopyMove1.Enabled And frmGeomMod.CtlCollapseCopyMove1.blnExpanded Then
                                Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.XMTextBox, frmGeomMod.YMTextBox, frmGeomMod.ZMTextBox, coords, False)
                            Else
                                Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.WidthXTextBox, frmGeomMod.DepthYTextBox, frmGeomMod.HeightZTextBox, coords, False)
                            End If
                        Else
                            If User.TextBoxSelected = RegionTBEnum.Extrude_Dist Then
                                Select Case frmGeomMod.cboExtrAxis.Text.ToLower()(0)
                                    Case "x"c
                                        frmGeomMod.ExtDistTextBox.Text = xLength
                                    Case "y"c
                                        frmGeomMod.ExtDistTextBox.Text = yLength
                                    Case Else
                                        frmGeomMod.ExtDistTextBox.Text = zLength
                                End Select
                            Else
                                ' Outside the basic panel, lengths that are not an extrude
                                ' distance go to the second set of move boxes.
                                Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.XM2TextBox, frmGeomMod.YM2TextBox, frmGeomMod.ZM2TextBox, coords, False)

                            End If
                        End If
                    Case TabFrmHtRg.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmHtRg.dXTextBox, frmHtRg.dYTextBox, frmHtRg.dZTextBox, coords, True)
                    Case TabFrmTmp.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmTmp.CtlCopyMove1.dXTextBox, frmTmp.CtlCopyMove1.dYTextBox, frmTmp.CtlCopyMove1.dZTextBox, coords, True)
                    Case TabFrmHFL.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmHFL.dXTextBox, frmHFL.dYTextBox, frmHFL.dZTextBox, coords, True)
                    Case TabFrmCnv.Text
                        If User.TextBoxSelected = RegionTBEnum.CharLength Then
                            ' A characteristic length takes the largest of the three. Example: (2,
                            ' -1, 5) gives 5, so a -1 for an unused axis has no effect when the
                            ' others are positive.
                            frmCnv.CharLengthTextBox.Text = Math.Max(Math.Max(xLength, yLength), zLength)
                        Else
                            Fill_BoxesWithLengths(xLength, yLength, zLength, frmCnv.dXTextBox, frmCnv.dYTextBox, frmCnv.dZTextBox, coords, True)
                        End If
                    Case TabFrmCnvRst.Text
                        ' On this tab a pick only sets the characteristic length; with any other
                        ' box selected it is dropped without printing.
                        If User.TextBoxSelected = RegionTBEnum.CharLength Then
                            frmCnvRst.CharLengthTextBox.Text = Math.Max(Math.Max(xLength, yLength), zLength)
                        End If
                    Case TabFrmRx.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmRx.dXTextBox, frmRx.dYTextBox, frmRx.dZTextBox, coords, True)
                    Case TabFrmPlnRth.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmPlnRth.dXTextBox, frmPlnRth.dYTextBox, frmPlnRth.dZTextBox, coords, True)
                    Case TabFrmVolt.Text
                        With frmVolt
                            Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                        End With
                    Case TabFrmCurrent.Text
                        With frmCurrent
                            Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                        End With
                    Case TabFrmCoord.Text
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmCoord.dXTextBox, frmCoord.dYTextBox, frmCoord.dZTextBox, coords, True)
                    Case TabFrmNet.Text
                        With frmNet
                            Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                        End With
                    Case TabFrmGrpAsmPrt.Text
                        With frmGrpAsmPrt
                            ' Only Translate mode takes the lengths. In other modes the pick is
                            ' dropped and nothing is logged.
                            Select Case .curMode
                                Case formGrpAsmPrt.grpAsmPrtCMode.Translate
                                    Fill_BoxesWithLengths(xLength, yLength, zLength, .XMTextBox, .YMTextBox, .ZMTextBox, coords, True)
                            End Select
                        End With
                    Case Else
                        ' Tabs not listed above fall through to the session output.
                        PrintLengthToSession(coords, xLength, yLength, zLength)
                End Select
            Else
                PrintLengthToSession(coords, xLength, yLength, zLength)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes one line to the session: the two in-plane lengths, the result of User.dist on them
    ''' with a zero origin, and their product as the area. The plane is taken from a -1 sentinel in
    ''' the lengths, not from the coords argument.
    ''' </summary>
    Public Sub PrintLengthToSession(ByVal coords As String, ByVal xLength As Double, ByVal yLength As Double, ByVal zLength As Double)
        Dim lengthString As String
        Dim areaString As String
        ' An X length of -1 selects YZ. This test comes first, so if both X and Y are -1 the line
        ' is still reported as YZ.
        If xLength = -1 Then
            lengthString = User.FormatEFlo(User.dist(yLength, zLength, 0, 0))
            ' Example: Y = 3 and Z = 4 give an area of 12; both are formatted by User.FormatEFlo
            ' before printing.
            areaString = User.FormatEFlo(yLength * zLength)
            User.PrintComment("YZ Length is ( " & yLength & " , " & zLength & " ) -> " & lengthString & " --- Area = " & areaString, False)
        ElseIf yLength = -1 Then
            lengthString = User.FormatEFlo(User.dist(xLength, zLength, 0, 0))
            areaString = User.FormatEFlo(xLength * zLength)
            User.PrintComment("XZ Length is ( " & xLength & " , " & zLength & " ) -> " & lengthString & " --- Area = " & areaString, False)
        Else
            ' Any other input is reported as XY, and the Z length is ignored even when it is not
            ' -1.
            lengthString = User.FormatEFlo(User.dist(xLength, yLength, 0, 0))
            areaString = User.FormatEFlo(xLength * yLength)
            ' The raw lengths are joined with default number formatting; only the derived length
            ' and area go through FormatEFlo.
            User.PrintComment("XY Length is ( " & xLength & " , " & yLength & " ) -> " & lengthString & " --- Area = " & areaString, False)
        End If
    End Sub

End Module
