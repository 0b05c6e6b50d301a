' Snaps a cursor position in one of the three 2D views (plane given as "XY", "XZ" or "YZ") to a
' nearby node, then draws it and routes measured lengths into the open editing tab. Candidate
' nodes are midpoints of consecutive entries: the mesh arrays x1fm/x2fm/x3fm when
' MDI3D.MeshCheckBox is enabled, otherwise the key point lists KeyPntsX/Y/Z. Click_Node uses
' getClosestNode, draws a blue point, fills the location boxes and calls Set_BoxesWithPoints.
' Mouse_Node repeats the same search inline and keeps the last snapped pair in the shared
' LastPointX/LastPointY so it only redraws the orange hover point when the pair changes.
' Set_BoxesWithLengths picks target text boxes by the selected tab's caption and falls back to
' PrintLengthToSession, which treats a length of -1 as the axis that is not in the plane.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic

Partial Module GlbDraw

    ''' <summary>
    ''' Returns, per in-plane axis, the midpoint of two consecutive grid or key point values nearest
    ''' the given coordinate, and leaves the out-of-plane output and any axis without candidates
    ''' untouched. Example: x1fm = {0, 2, 5} with imax = 2 gives midpoints 1 and 3.5; for x = 3 the
    ''' distances are 2 and 0.5, so xNode becomes 3.5. An unknown coords string or a list with fewer
    ''' than two points also leaves the outputs as the caller passed them.
    ''' </summary>
    Public Sub getClosestNode(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String, _
                           ByRef xNode As Single, ByRef yNode As Single, ByRef zNode As Single)

        Dim tempX As Single, tempY As Single, tempZ As Single

        Dim tempVar As Single

        ' -1 marks "no candidate yet". A real distance from Math.Abs is never negative, so the
        ' first candidate always replaces it. Because the test is a strict "<", the earlier
        ' midpoint wins a tie.
        Dim diffX As Single = -1
        Dim xIdx As Integer

        Dim diffY As Single = -1
        Dim yIdx As Integer

        Dim diffZ As Single = -1
        Dim zIdx As Integer

        'Go through all key points to find the closest nodes
        If MDI3D.MeshCheckBox.Enabled Then

            ' In mesh mode each loop reads index i + 1 up to imax (or jmax, kmax), so each array
            ' must hold at least one more entry than its count.
            If coords = "XY" Then

                With CMod.MeshProperties
                    For xIdx = 0 To .imax - 1
                        tempVar = (.x1fm(xIdx) + .x1fm(xIdx + 1)) / 2

                        tempX = Math.Abs(tempVar - x)
                        If (tempX < diffX) Or (diffX = -1) Then
                            diffX = tempX
                            xNode = tempVar       'Closer in X
                        End If
                    Next

                    For yIdx = 0 To .jmax - 1
                        tempVar = (.x2fm(yIdx) + .x2fm(yIdx + 1)) / 2

                        tempY = Math.Abs(tempVar - y)
                        If (tempY < diffY) Or (diffY = -1) Then
                            diffY = tempY
                            yNode = tempVar       'Closer in Y
                        End If
                    Next
                End With

            ElseIf coords = "XZ" Then

                With CMod.MeshProperties
                    For xIdx = 0 To .imax - 1
                        tempVar = (.x1fm(xIdx) + .x1fm(xIdx + 1)) / 2

                        tempX = Math.Abs(tempVar - x)
                        If (tempX < diffX) Or (diffX = -1) Then
                            diffX = tempX
                            xNode = tempVar       'Closer in X
                        End If
                    Next

                    For zIdx = 0 To .kmax - 1
                        tempVar = (.x3fm(zIdx) + .x3fm(zIdx + 1)) / 2

                        tempZ = Math.Abs(tempVar - z)
                        If (tempZ < diffZ) Or (diffZ = -1) Then
                            diffZ = tempZ
                            zNode = tempVar       'Closer in Z
                        End If
                    Next
                End With

            ElseIf coords = "YZ" Then

                With CMod.MeshProperties
                    For yIdx = 0 To .jmax - 1
                        tempVar = (.x2fm(yIdx) + .x2fm(yIdx + 1)) / 2

                        tempY = Math.Abs(tempVar - y)
                        If (tempY < diffY) Or (diffY = -1) Then
                            diffY = tempY
                            yNode = tempVar       'Closer in Y
                        End If
                    Next

                    For zIdx = 0 To .kmax - 1
                        tempVar = (.x3fm(zIdx) + .x3fm(zIdx + 1)) / 2

                        tempZ = Math.Abs(tempVar - z)
                        If (tempZ < diffZ) Or (diffZ = -1) Then
                            diffZ = tempZ
                            zNode = tempVar       'Closer in Z
                        End If
                    Next
                End With

            End If

        Else

            ' Only KeyPntsX is checked here. An empty Y or Z list simply makes its loop run zero
            ' times (0 To -2), leaving that output unchanged.
            If CMod.MeshProperties.KeyPntsX.Count > 0 Then

                If coords = "XY" Then

                    With CMod.MeshProperties
                        ' Stopping at Count - 2 keeps KeyPntsX(xIdx + 1) in range. With n key
                        ' points there are n - 1 midpoints, and a single key point yields none.
                        For xIdx = 0 To .KeyPntsX.Count - 2
                            tempVar = (.KeyPntsX(xIdx).XK + .KeyPntsX(xIdx + 1).XK) / 2

                            tempX = Math.Abs(tempVar - x)
                            If (tempX < diffX) Or (diffX = -1) Then
                                diffX = tempX
                                xNode = tempVar       'Closer in X
                            End If
                        Next

                        For yIdx = 0 To .KeyPntsY.Count - 2
                            tempVar = (.KeyPntsY(yIdx).XK + .KeyPntsY(yIdx + 1).XK) / 2

                            tempY = Math.Abs(tempVar - y)
                            If (tempY < diffY) Or (diffY = -1) Then
                                diffY = tempY
                                yNode = tempVar       'Closer in Y
                            End If
                        Next
                    End With

                ElseIf coords = "XZ" Then

                    With CMod.MeshProperties
                        For xIdx = 0 To .KeyPntsX.Count - 2
                            tempVar = (.KeyPntsX(xIdx).XK + .KeyPntsX(xIdx + 1).XK) / 2

                            tempX = Math.Abs(tempVar - x)
                            If (tempX < diffX) Or (diffX = -1) Then
                                diffX = tempX
                                xNode = tempVar       'Closer in X
                            End If
                        Next

                        For zIdx = 0 To .KeyPntsZ.Count - 2
                            tempVar = (.KeyPntsZ(zIdx).XK + .KeyPntsZ(zIdx + 1).XK) / 2

                            tempZ = Math.Abs(tempVar - z)
                            If (tempZ < diffZ) Or (diffZ = -1) Then
                                diffZ = tempZ
                                zNode = tempVar       'Closer in Z
                            End If
                        Next
                    End With

                ElseIf coords = "YZ" Then

                    With CMod.MeshProperties
                        For yIdx = 0 To .KeyPntsY.Count - 2
                            tempVar = (.KeyPntsY(yIdx).XK + .KeyPntsY(yIdx + 1).XK) / 2

                            tempY = Math.Abs(tempVar - y)
                            If (tempY < diffY) Or (diffY = -1) Then
                                diffY = tempY
                                yNode = tempVar       'Closer in Y
                            End If
                        Next

                        For zIdx = 0 To .KeyPntsZ.Count - 2
                            tempVar = (.KeyPntsZ(zIdx).XK + .KeyPntsZ(zIdx + 1).XK) / 2

                            tempZ = Math.Abs(tempVar - z)
                            If (tempZ < diffZ) Or (diffZ = -1) Then
                                diffZ = tempZ
                                zNode = tempVar       'Closer in Z
                            End If
                        Next
                    End With

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles a click in a 2D view: clears old highlights, snaps the click, draws the snapped
    ''' point in blue with size 4, shows the two in-plane coordinates and passes all three values
    ''' on.
    ''' </summary>
    Public Sub Click_Node(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        ' These start at 0, and getClosestNode never assigns the out-of-plane axis, so that value
        ' reaches Set_BoxesWithPoints as 0.
        Dim tempX As Single, tempY As Single, tempZ As Single

        ' Clearing comes before drawing, so the new blue point is not wiped by the clear.
        Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
        getClosestNode(CSng(x), CSng(y), CSng(z), coords, tempX, tempY, tempZ)

        ' Only the two boxes for the clicked plane are overwritten. The third location box keeps
        ' whatever it showed before.
        If coords = "XY" Then

            DrawPSetXY(tempX, tempY, Brushes.Blue, 4, False)

            MDI3D.XLocTextBox.Text = CStr(tempX)
            MDI3D.YLocTextBox.Text = CStr(tempY)

        ElseIf coords = "XZ" Then

            DrawPSetXZ(tempX, tempZ, Brushes.Blue, 4, False)

            MDI3D.XLocTextBox.Text = CStr(tempX)
            MDI3D.ZLocTextBox.Text = CStr(tempZ)

        ElseIf coords = "YZ" Then

            DrawPSetYZ(tempY, tempZ, Brushes.Blue, 4, False)

            MDI3D.YLocTextBox.Text = CStr(tempY)
            MDI3D.ZLocTextBox.Text = CStr(tempZ)

        End If

        ' Receives the snapped values together with coords, so the plane is passed along with the
        ' three numbers.
        Set_BoxesWithPoints(tempX, tempY, tempZ, coords)

        ' Runs on every click, whether or not the coords string matched a plane.
        RefreshGraphics()

    End Sub

    ''' <summary>
    ''' Hover handler with the same nearest-midpoint search as getClosestNode, written inline. It
    ''' compares the result with LastPointX/LastPointY so highlights are cleared and redrawn only
    ''' when the snapped node changes. The Double inputs are mixed with Single midpoints, and with
    ''' Option Strict Off the distances are narrowed to Single on assignment.
    ''' </summary>
    Public Sub Mouse_Node(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String)

        Dim tempVar As Single
        Dim tempX As Single, tempY As Single, tempZ As Single

        Dim color As Brush = Brushes.Orange

        ' Same -1 sentinel as in getClosestNode. The node values start at 0 when no candidate
        ' exists, so an empty axis snaps to 0.
        Dim diffX As Single = -1, xNode As Single, xIdx As Integer
        Dim diffY As Single = -1, yNode As Single, yIdx As Integer
        Dim diffZ As Single = -1, zNode As Single, zIdx As Integer

        'Go through all key points to find the closest nodes
        If MDI3D.MeshCheckBox.Enabled Then

            If coords = "XY" Then

                With CMod.MeshProperties
                    For xIdx = 0 To .imax - 1
                        tempVar = (.x1fm(xIdx) + .x1fm(xIdx + 1)) / 2

                        tempX = Math.Abs(tempVar - x)
                        If (tempX < diffX) Or (diffX = -1) Then
                            diffX = tempX
                            xNode = tempVar       'Closer in X
                        End If
                    Next

                    For yIdx = 0 To .jmax - 1
                        tempVar = (.x2fm(yIdx) + .x2fm(yIdx + 1)) / 2

                        tempY = Math.Abs(tempVar - y)
                        If (tempY < diffY) Or (diffY = -1) Then
                            diffY = tempY
                            yNode = tempVar       'Closer in Y
                        End If
                    Next
                End With

                'If everything is the same, don't refresh
                If LastPointX = xNode And LastPointY = yNode Then Exit Sub

                ' Saved before drawing, so the next mouse move over the same cell takes the early
                ' exit and does no redraw.
                LastPointX = xNode : LastPointY = yNode

                ' The last argument to DrawPSetXY is True here but False in Click_Node. That is
                ' the only call difference besides the orange colour.
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                DrawPSetXY(xNode, yNode, color, 4, True)

            ElseIf coords = "XZ" Then

                With CMod.MeshProperties
                    For xIdx = 0 To .imax - 1
                        tempVar = (.x1fm(xIdx) + .x1fm(xIdx + 1)) / 2

                        tempX = Math.Abs(tempVar - x)
                        If (tempX < diffX) Or (diffX = -1) Then
                            diffX = tempX
                            xNode = tempVar       'Closer in X
                        End If
                    Next


                    For zIdx = 0 To .kmax - 1
                        tempVar = (.x3fm(zIdx) + .x3fm(zIdx + 1)) / 2

                        tempZ = Math.Abs(tempVar - z)
                        If (tempZ < diffZ) Or (diffZ = -1) Then
                            diffZ = tempZ
                            zNode = tempVar       'Closer in Z
                        End If
                    Next
                End With

                'If everything is the same, don't refresh
                If LastPointX = xNode And LastPointY = zNode Then Exit Sub

                ' LastPointY holds the Z node in this plane. The two shared fields store whichever
                ' two axes the current plane uses, not literally X and Y.
                LastPointX = xNode : LastPointY = zNode

                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                DrawPSetXZ(xNode, zNode, color, 4, True)

            ElseIf coords = "YZ" Then

                With CMod.MeshProperties
                    For yIdx = 0 To .jmax - 1
                        tempVar = (.x2fm(yIdx) + .x2fm(yIdx + 1)) / 2

                        tempY = Math.Abs(tempVar - y)
                        If (tempY < diffY) Or (diffY = -1) Then
                            diffY = tempY
                            yNode = tempVar       'Closer in Y
                        End If
                    Next

                    For zIdx = 0 To .kmax - 1
                        tempVar = (.x3fm(zIdx) + .x3fm(zIdx + 1)) / 2

                        tempZ = Math.Abs(tempVar - z)
                        If (tempZ < diffZ) Or (diffZ = -1) Then
                            diffZ = tempZ
                            zNode = tempVar       'Closer in Z
                        End If
                    Next
                End With

                'If everything is the same, don't refresh
                If LastPointX = yNode And LastPointY = zNode Then Exit Sub

                ' In the YZ plane LastPointX holds the Y node and LastPointY the Z node.
                LastPointX = yNode : LastPointY = zNode

                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                DrawPSetYZ(yNode, zNode, color, 4, True)

            End If
            ' Reached only when one of the branches above did not exit early. An unmatched coords
            ' string still refreshes, with no redraw.
            RefreshGraphics()

        Else

            ' With no X key points nothing is drawn or refreshed, even in the YZ plane, which does
            ' not use X.
            If CMod.MeshProperties.KeyPntsX.Count > 0 Then

                If coords = "XY" Then

                    With CMod.MeshProperties
                        For xIdx = 0 To .KeyPntsX.Count - 2
                            tempVar = (.KeyPntsX(xIdx).XK + .KeyPntsX(xIdx + 1).XK) / 2

                            tempX = Math.Abs(tempVar - x)
                            If (tempX < diffX) Or (diffX = -1) Then
                                diffX = tempX
                                xNode = tempVar       'Closer in X
                            End If
                        Next

                        For yIdx = 0 To .KeyPntsY.Count - 2
                            tempVar = (.KeyPntsY(yIdx).XK + .KeyPntsY(yIdx + 1).XK) / 2

                            tempY = Math.Abs(tempVar - y)
                            If (tempY < diffY) Or (diffY = -1) Then
                                diffY = tempY
                                yNode = tempVar       'Closer in Y
                            End If
                        Next
                    End With

                    'If everything is the same, don't refresh
                    If LastPointX = xNode And LastPointY = yNode Then Exit Sub

                    ' Same bookkeeping as the mesh branch, so switching between mesh and key point
                    ' mode shares one last-point record.
                    LastPointX = xNode : LastPointY = yNode

                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                    DrawPSetXY(xNode, yNode, color, 4, True)

                ElseIf coords = "XZ" Then

                    With CMod.MeshProperties
                        For xIdx = 0 To .KeyPntsX.Count - 2
                            tempVar = (.KeyPntsX(xIdx).XK + .KeyPntsX(xIdx + 1).XK) / 2

                            tempX = Math.Abs(tempVar - x)
                            If (tempX < diffX) Or (diffX = -1) Then
                                diffX = tempX
                                xNode = tempVar       'Closer in X
                            End If
                        Next

                        For zIdx = 0 To .KeyPntsZ.Count - 2
                            tempVar = (.KeyPntsZ(zIdx).XK + .KeyPntsZ(zIdx + 1).XK) / 2

                            tempZ = Math.Abs(tempVar - z)
                            If (tempZ < diffZ) Or (diffZ = -1) Then
                                diffZ = tempZ
                                zNode = tempVar       'Closer in Z
                            End If
                        Next
                    End With

                    'If everything is the same, don't refresh
                    If LastPointX = xNode And LastPointY = zNode Then Exit Sub

                    LastPointX = xNode : LastPointY = zNode

                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                    DrawPSetXZ(xNode, zNode, color, 4, True)

                ElseIf coords = "YZ" Then

                    With CMod.MeshProperties
                        For yIdx = 0 To .KeyPntsY.Count - 2
                            tempVar = (.KeyPntsY(yIdx).XK + .KeyPntsY(yIdx + 1).XK) / 2

                            tempY = Math.Abs(tempVar - y)
                            If (tempY < diffY) Or (diffY = -1) Then
                                diffY = tempY
                                yNode = tempVar       'Closer in Y
                            End If
                        Next

                        For zIdx = 0 To .KeyPntsZ.Count - 2
                            tempVar = (.KeyPntsZ(zIdx).XK + .KeyPntsZ(zIdx + 1).XK) / 2

                            tempZ = Math.Abs(tempVar - z)
                            If (tempZ < diffZ) Or (diffZ = -1) Then
                                diffZ = tempZ
                                zNode = tempVar       'Closer in Z
                            End If
                        Next
                    End With

                    'If everything is the same, don't refresh
                    If LastPointX = yNode And LastPointY = zNode Then Exit Sub

                    LastPointX = yNode : LastPointY = zNode

                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                    DrawPSetYZ(yNode, zNode, color, 4, True)

                End If
                ' Inside the key point check, so the view refreshes only when X key points exist
                ' and the node changed.
                RefreshGraphics()

            End If

        End If

    End Sub


    ''' <summary>
    ''' Returns the two shared fields FirstCoords and FirstPointDone to empty and False.
    ''' </summary>
    Public Sub ResetPointClick()

        FirstCoords = ""
        FirstPointDone = False

    End Sub

    ''' <summary>
    ''' Sends measured lengths to the text boxes of whichever tab is selected in MDI3D. A caller
    ''' passes -1 for the axis outside the plane, which PrintLengthToSession relies on. When no tab
    ''' is open, or no case applies, the lengths are printed through PrintLengthToSession instead.
    ''' </summary>
    Public Sub Set_BoxesWithLengths(ByVal xLength As Single, ByVal yLength As Single, ByVal zLength As Single, ByVal coords As String)

        'Set's a text box to the given number
        Dim boxCount As Integer

        Dim OpenTabName As String

        boxCount = MDI3D.TabControl.TabCount

        If boxCount > 0 Then

            ' Tabs are matched by caption text against each form's tab, so the first Case whose
            ' text matches wins.
            OpenTabName = MDI3D.TabControl.SelectedTab.Text

            Select Case OpenTabName
                Case TabFrmGeom.Text
                    ' While the extrude distance box is selected, only that one box is written and
                    ' the method returns, skipping the dimension boxes below.
                    If (User.TextBoxSelected = User_Functions.RegionTBEnum.Extrude_Dist) Then

                        ' Only the first letter of the axis combo, lowercased, is used. Any letter
                        ' other than x or y selects zLength.
                        Dim ExtDir As Char = frmGeom.cboExtrAxis.Text.ToLower.Chars(0)
                        Select Case ExtDir
                            Case "x"c
                                frmGeom.ExDistTextBox.Text = CStr(xLength)
                            Case "y"c
                                frmGeom.ExDistTextBox.Text = CStr(yLength)
                            Case Else
                                frmGeom.ExDistTextBox.Text = CStr(zLength)
                        End Select
                        Exit Sub
                    End If

                    ' The Fill_BoxesWithLengths flag is True here, as the existing comment notes.
                    ' With the first dimension option (index 0) selected, nothing is filled and
                    ' the lengths are printed instead.
                    If frmGeom.ComboBox_Dimension.SelectedIndex <> 0 Then
                        ' Rounds even if the option is hidden
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeom.WidthXTextBox, frmGeom.HeightYTextBox, frmGeom.DepthZTextBox, coords, True)
                    Else
                        PrintLengthToSession(coords, xLength, yLength, zLength)
                    End If

                Case TabFrmGeomMod.Text
                    ' With the basic panel visible, the move boxes are filled when the expanded
                    ' copy/move control is enabled. Otherwise the size boxes are filled. Both use
                    ' a False flag.
                    If frmGeomMod.pnlMainBasic.Visible Then
                        If frmGeomMod.CtlCollapseCopyMove1.Enabled And frmGeomMod.CtlCollapseCopyMove1.blnExpanded Then
                            Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.XMTextBox, frmGeomMod.YMTextBox, frmGeomMod.ZMTextBox, coords, False)
                        Else
                            Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.WidthXTextBox, frmGeomMod.HeightYTextBox, frmGeomMod.DepthZTextBox, coords, False)
                        End If
                    Else
                        ' Outside the basic panel, the extrude distance follows the same
                        ' axis-letter rule as frmGeom. Otherwise the XM2/YM2/ZM2 boxes are filled.
                        If (User.TextBoxSelected = User_Functions.RegionTBEnum.Extrude_Dist) Then

                            Select Case frmGeomMod.cboExtrAxis.Text.ToLower.Chars(0)
                                Case "x"c
                                    frmGeomMod.ExtDistTextBox.Text = CStr(xLength)
                                Case "y"c
                                    frmGeomMod.ExtDistTextBox.Text = CStr(yLength)
                                Case Else
                                    frmGeomMod.ExtDistTextBox.Text = CStr(zLength)
                            End Select

                            Exit Sub

                        Else
                            Fill_BoxesWithLengths(xLength, yLength, zLength, frmGeomMod.XM2TextBox, frmGeomMod.YM2TextBox, frmGeomMod.ZM2TextBox, coords, False)
                        End If
                    End If

                Case TabFrmHtRg.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmHtRg.dXTextBox, frmHtRg.dYTextBox, frmHtRg.dZTextBox, coords, True)

                Case TabFrmTmp.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmTmp.CtlCopyMove1.dXTextBox, frmTmp.CtlCopyMove1.dYTextBox, frmTmp.CtlCopyMove1.dZTextBox, coords, True)

                Case TabFrmHFL.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmHFL.dXTextBox, frmHFL.dYTextBox, frmHFL.dZTextBox, coords, True)

                Case TabFrmCnv.Text

                    ' A characteristic length takes the largest of the three values, so the -1 for
                    ' the unused axis never wins. Example: (2, 5, -1) writes 5.
                    If (User.TextBoxSelected = User_Functions.RegionTBEnum.CharLength) Then

                        frmCnv.CharLengthTextBox.Text = CStr(Math.Max(Math.Max(xLength, yLength), zLength))

                    Else
                        'Fill them with a rounded number, but as if the option is hidden
                        Fill_BoxesWithLengths(xLength, yLength, zLength, frmCnv.dXTextBox, frmCnv.dYTextBox, frmCnv.dZTextBox, coords, True)
                    End If

                Case TabFrmCnvRst.Text
                    ' On this tab only the characteristic length box is handled. Any other
                    ' selected box leaves everything unchanged and prints nothing.
                    If (User.TextBoxSelected = User_Functions.RegionTBEnum.CharLength) Then

                        frmCnvRst.CharLengthTextBox.Text = CStr(Math.Max(Math.Max(xLength, yLength), zLength))

                    End If

                Case TabFrmRx.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmRx.dXTextBox, frmRx.dYTextBox, frmRx.dZTextBox, coords, True)

                Case TabFrmPlnRth.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmPlnRth.dXTextBox, frmPlnRth.dYTextBox, frmPlnRth.dZTextBox, coords, True)

                Case TabFrmVolt.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    With frmVolt
                        Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                    End With

                Case TabFrmCurrent.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    With frmCurrent
                        Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                    End With

                Case TabFrmCoord.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    Fill_BoxesWithLengths(xLength, yLength, zLength, frmCoord.dXTextBox, frmCoord.dYTextBox, frmCoord.dZTextBox, coords, True)

                Case TabFrmNet.Text
                    'Fill them with a rounded number, but as if the option is hidden
                    With frmNet
                        Fill_BoxesWithLengths(xLength, yLength, zLength, .CtlCopyMove1.dXTextBox, .CtlCopyMove1.dYTextBox, .CtlCopyMove1.dZTextBox, coords, True)
                    End With

                Case TabFrmGrpAsmPrt.Text
                    With frmGrpAsmPrt
                        ' Only Translate mode fills the move boxes. Every other mode does nothing
                        ' with the lengths.
                        Select Case .curMode
                            Case formGrpAsmPrt.grpAsmPrtCMode.Translate
                                Fill_BoxesWithLengths(xLength, yLength, zLength, .XMTextBox, .YMTextBox, .ZMTextBox, coords, True)
                            Case Else
                        End Select
                    End With

                ' Any tab not listed above reports the lengths in the session log instead of
                ' filling a form.
                Case Else
                    PrintLengthToSession(coords, xLength, yLength, zLength)

            End Select

        Else
            ' Reached when the tab control has no tabs, so SelectedTab is never read while it
            ' could be empty.
            PrintLengthToSession(coords, xLength, yLength, zLength)
        End If

    End Sub

    ''' <summary>
    ''' Prints a plane length message through User.PrintComment. The plane is inferred from which
    ''' length is -1, not from coords. X is tested before Y, and every other case, including Z = -1
    ''' or no -1 at all, is reported as XY using only x and y.
    ''' </summary>
    Public Sub PrintLengthToSession(ByVal coords As String, ByVal xLength As Double, ByVal yLength As Double, ByVal zLength As Double)

        ' The result of User.dist is stored as Single before formatting, so the formatted value
        ' carries Single precision even though the inputs are Double.
        Dim length As Single
        Dim formatted As String

        If xLength = -1 Then

            ' Example: x = -1, y = 3, z = 4 takes this branch, passing 3 and 4 with two zeros to
            ' User.dist. The message then shows "( 3 , 4 )" followed by the formatted length.
            length = User.dist(yLength, zLength, 0, 0)
            formatted = User.FormatEFlo(length)
            User.PrintComment("YZ Length is ( " & CStr(yLength) & " , " & CStr(zLength) & " ) -> " & formatted, False)

        ElseIf yLength = -1 Then

            length = User.dist(xLength, zLength, 0, 0)
            formatted = User.FormatEFlo(length)
            User.PrintComment("XZ Length is ( " & CStr(xLength) & " , " & CStr(zLength) & " ) -> " & formatted, False)

        Else

            ' A Z value of -1 ends up here unchanged and is simply ignored, so an XY measurement
            ' prints x and y only.
            length = User.dist(xLength, yLength, 0, 0)
            formatted = User.FormatEFlo(length)
            User.PrintComment("XY Length is ( " & CStr(xLength) & " , " & CStr(yLength) & " ) -> " & formatted, False)

        End If


    End Sub

End Module
