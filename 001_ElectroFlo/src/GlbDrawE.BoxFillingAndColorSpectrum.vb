' Turns mouse clicks in the three orthogonal views (XY, XZ, YZ) into text box values, measured
' lengths and highlight marks, and builds color ramps as lists of colors. Clicks are paired
' through shared module state: FirstCoords names the view of a pending first click,
' FirstPointX/Y/Z hold its point, and FirstPointDone picks whether the next point goes to the min
' or the max set of boxes. Click_Length snaps the click according to the mode radio buttons on
' MDI3D, then Get_Length either stores the point and returns -1 or completes the pair, draws the
' measured line and returns the larger axis distance. The block and plane fill routines write a
' single coordinate when User.TextBoxSelected names a box, and otherwise split a corner across
' views or alternate between min and max points. The color routines build a fixed red-to-blue
' spectrum in SpectrumEColors and interpolate linearly between two RGB colors into a caller's
' list.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Drawing.Drawing2D
Partial Module GlbDrawE

    ''*******************************************************************
    ' Name:	    PrintLocationToSession
    ' Inputs:   coords
    '           x
    '           y
    '           z
    ' Outputs:  
    ' Process:	Prints the current mouse location to the text field
    ' Update:   
    ''*******************************************************************
    Public Sub PrintLocationToSession(coords As String, x As Double, y As Double, z As Double)
        ' Only the two coordinates visible in the named view are printed; any coords value other
        ' than XY, XZ or YZ prints nothing.
        If coords = "XY" Then
            User.PrintComment("Point X = " & x & " , Y = " & y, False)
        ElseIf coords = "XZ" Then
            User.PrintComment("Point X = " & x & " , Z = " & z, False)
        ElseIf coords = "YZ" Then
            User.PrintComment("Point Y = " & y & " , Z = " & z, False)
        End If
    End Sub

    ''*******************************************************************
    ' Name:	    Fill_BoxesWithLengths
    ' Inputs:   xLength
    '           yLength
    '           zLength
    '           xBox
    '           yBox
    '           zBox
    '           coords
    ' Outputs:  
    ' Process:	Fills the proper boxes with the length
    ' Update:   
    ''*******************************************************************
    Public Sub Fill_BoxesWithLengths(xLength As Single, yLength As Single, zLength As Single, ByVal xBox As TextBox, ByVal yBox As TextBox, _
                                 ByVal zBox As TextBox, ByVal coords As String, Optional comment As Boolean = True)

        ' Each view writes only the two lengths it can measure, and the third box keeps its text.
        ' Get_Length leaves the unmeasured axis at -1, so that value never reaches a box here. An
        ' unknown view string changes no box.
        Select Case coords
            Case "XY"
                xBox.Text = CStr(xLength)
                yBox.Text = CStr(yLength)
            Case "XZ"
                xBox.Text = CStr(xLength)
                zBox.Text = CStr(zLength)
            Case "YZ"
                yBox.Text = CStr(yLength)
                zBox.Text = CStr(zLength)
        End Select
    End Sub

    ''*******************************************************************
    ' Name:	    Fill_BlockBoxWithPoint
    ' Inputs:   x
    '           y
    '           z
    '           x1Box
    '           y1Box
    '           z1Box
    '           x2Box
    '           y2Box
    '           z2Box
    '           coords
    ' Outputs:  
    ' Process:	Fills the proper blockBox with the given point
    ' Update:   
    ''*******************************************************************
    Public Sub Fill_BlockBoxWithPoint(x As Double, y As Double, z As Double, ByRef x1Box As TextBox, ByRef y1Box As TextBox, _
                                      ByRef z1Box As TextBox, ByRef x2Box As TextBox, ByRef y2Box As TextBox, _
                                      ByRef z2Box As TextBox, ByVal coords As String)

        ' An explicitly selected region box takes precedence: only that one coordinate is written,
        ' and the two-click corner logic and its shared state are left untouched. The Top, Mid and
        ' Bot boxes take x, y and z respectively.
        Select Case User.TextBoxSelected
            Case User.RegionTBEnum.TopMin
                x1Box.Text = CStr(x)
            Case User.RegionTBEnum.TopMax
                x2Box.Text = CStr(x)
            Case User.RegionTBEnum.MidMin
                y1Box.Text = CStr(y)
            Case User.RegionTBEnum.MidMax
                y2Box.Text = CStr(y)
            Case User.RegionTBEnum.BotMin
                z1Box.Text = CStr(z)
            Case User.RegionTBEnum.BotMax
                z2Box.Text = CStr(z)
            Case Else
                ' boolSecondPoint marks a repeat click in the same view as the pending one. Such a
                ' click keeps the pair open instead of completing the corner.
                Dim boolSecondPoint As Boolean = False

                ' No pending click: write the two coordinates this view shows into the min set
                ' (x1/y1/z1), or into the max set once FirstPointDone is True. Then remember the
                ' view and point, so a later click in another view can supply the missing third
                ' coordinate.
                If FirstCoords = "" Then
                    If coords = "XY" Then
                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                            y1Box.Text = CStr(y)
                        Else
                            x2Box.Text = CStr(x)
                            y2Box.Text = CStr(y)
                        End If

                    ElseIf coords = "XZ" Then
                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                            z1Box.Text = CStr(z)
                        Else
                            x2Box.Text = CStr(x)
                            z2Box.Text = CStr(z)
                        End If

                    ElseIf coords = "YZ" Then
                        If FirstPointDone = False Then
                            y1Box.Text = CStr(y)
                            z1Box.Text = CStr(z)
                        Else
                            y2Box.Text = CStr(y)
                            z2Box.Text = CStr(z)
                        End If

                    End If

                    FirstCoords = coords
                    FirstPointX = x
                    FirstPointY = y
                    FirstPointZ = z

                    Exit Sub
                End If


                ' A pending click exists. A click in a different view fills only the coordinate
                ' the first view lacked; for example, a first XY click at (1, 2) followed by an XZ
                ' click at z = 5 gives x1 = 1, y1 = 2 and z1 = 5. A click in the same view
                ' replaces the pending point and rewrites its two boxes.
                If FirstCoords = "XY" Then
                    If coords = "XY" Then
                        boolSecondPoint = True
                        FirstPointX = x
                        FirstPointY = y

                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                            y1Box.Text = CStr(y)
                        Else
                            x2Box.Text = CStr(x)
                            y2Box.Text = CStr(y)
                        End If
                    ElseIf coords = "XZ" Then
                        If FirstPointDone = False Then
                            z1Box.Text = CStr(z)
                        Else
                            z2Box.Text = CStr(z)
                        End If
                    ElseIf coords = "YZ" Then
                        If FirstPointDone = False Then
                            z1Box.Text = CStr(z)
                        Else
                            z2Box.Text = CStr(z)
                        End If
                    End If
                    ' The clicked z is stored whichever inner branch ran, so FirstPointZ always
                    ' holds the latest click's value.
                    FirstPointZ = z

                ElseIf FirstCoords = "XZ" Then
                    If coords = "XY" Then
                        If FirstPointDone = False Then
                            y1Box.Text = CStr(y)
                        Else
                            y2Box.Text = CStr(y)
                        End If
                    ElseIf coords = "XZ" Then
                        boolSecondPoint = True
                        FirstPointX = x
                        FirstPointZ = z
                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                            z1Box.Text = CStr(z)
                        Else
                            x2Box.Text = CStr(x)
                            z2Box.Text = CStr(z)
                        End If
                    ElseIf coords = "YZ" Then
                        If FirstPointDone = False Then
                            y1Box.Text = CStr(y)
                        Else
                            y2Box.Text = CStr(y)
                        End If
                    End If
                    FirstPointY = y
                ElseIf FirstCoords = "YZ" Then
                    If coords = "XY" Then
                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                        Else
                            x2Box.Text = CStr(x)
                        End If
                    ElseIf coords = "XZ" Then
                        If FirstPointDone = False Then
                            x1Box.Text = CStr(x)
                        Else
                            x2Box.Text = CStr(x)
                        End If
                    ElseIf coords = "YZ" Then
                        boolSecondPoint = True
                        FirstPointY = y
                        FirstPointZ = z
                        If FirstPointDone = False Then
                            y1Box.Text = CStr(y)
                            z1Box.Text = CStr(z)
                        Else
                            y2Box.Text = CStr(y)
                            z2Box.Text = CStr(z)
                        End If
                    End If
                    FirstPointX = x
                End If

                ' A cross-view click completes the corner: clear the pending view and flip
                ' FirstPointDone, so the next corner fills the other box set and corners alternate
                ' between min and max. Same-view repeats skip this step and stay pending.
                If boolSecondPoint = False Then
                    FirstCoords = ""

                    If FirstPointDone = True Then
                        FirstPointDone = False
                    Else
                        FirstPointDone = True
                    End If

                End If
        End Select
    End Sub

    ''*******************************************************************
    ' Name:	    Fill_PlaneBoxWithPoint
    ' Inputs:   x
    '           y
    '           z
    '           topbox
    '           midMinbox
    '           midMaxbox
    '           botMinbox
    '           botMaxbox
    '           dir
    '           coords
    ' Outputs:  
    ' Process:	Fills the proper plane boxes with the given point
    ' Update:   
    ''*******************************************************************
    Public Sub Fill_PlaneBoxWithPoint(x As Double, y As Double, z As Double, ByRef topbox As TextBox, ByRef midMinbox As TextBox, _
                                      ByRef midMaxbox As TextBox, ByRef botMinbox As TextBox, ByRef botMaxbox As TextBox, _
                                      ByVal dir As String, ByVal coords As String)

        ' dir names the plane's normal axis, with or without a sign. topbox receives the plane's
        ' position along that axis, read from a view that shows the axis. The mid and bot boxes
        ' receive the in-plane ranges, read from the view that lies in the plane.
        Select Case dir
            Case "-X", "+X", "X"
                ' For an X normal, the mid boxes hold y and the bot boxes hold z.
                Select Case coords
                    Case "XY"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(y)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(y)
                            ' Any other selection, including a Bot box whose coordinate this view
                            ' cannot supply, writes x as the plane position.
                            Case Else
                                topbox.Text = CStr(x)
                        End Select
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(z)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(z)
                            Case Else
                                topbox.Text = CStr(x)
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(y)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(y)
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(z)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(z)
                            ' With no box selected, clicks in the plane's own view alternate: the
                            ' first fills both min boxes and sets FirstPointDone, and the next
                            ' fills both max boxes and clears it. This is the same flag that
                            ' Fill_BlockBoxWithPoint toggles.
                            Case Else
                                If FirstPointDone = True Then
                                    midMaxbox.Text = CStr(y)
                                    botMaxbox.Text = CStr(z)
                                    FirstPointDone = False
                                Else
                                    midMinbox.Text = CStr(y)
                                    botMinbox.Text = CStr(z)
                                    FirstPointDone = True
                                End If
                        End Select
                End Select

            ' For a Y normal, the mid boxes hold x and the bot boxes hold z; a selection the view
            ' cannot supply falls through to the plane position y.
            Case "-Y", "+Y", "Y"
                Select Case coords
                    Case "XY"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(x)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(x)
                            Case Else
                                topbox.Text = CStr(y)
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(z)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(z)
                            Case Else
                                topbox.Text = CStr(y)
                        End Select
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(x)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(x)
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(z)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(z)
                            Case Else
                                If FirstPointDone = True Then
                                    midMaxbox.Text = CStr(x)
                                    botMaxbox.Text = CStr(z)
                                    FirstPointDone = False
                                Else
                                    midMinbox.Text = CStr(x)
                                    botMinbox.Text = CStr(z)
                                    FirstPointDone = True
                                End If
                        End Select
                End Select

            ' For a Z normal, the mid boxes hold x and the bot boxes hold y. The YZ view feeds
            ' only the bot (y) range and the plane position z.
            Case "-Z", "+Z", "Z"
                Select Case coords
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(x)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(x)
                            Case Else
                                topbox.Text = CStr(z)
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(y)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(y)
                            Case Else
                                topbox.Text = CStr(z)
                        End Select
                    Case "XY"
                        Select Case User.TextBoxSelected
                            Case User.RegionTBEnum.MidMin
                                midMinbox.Text = CStr(x)
                            Case User.RegionTBEnum.MidMax
                                midMaxbox.Text = CStr(x)
                            Case User.RegionTBEnum.BotMin
                                botMinbox.Text = CStr(y)
                            Case User.RegionTBEnum.BotMax
                                botMaxbox.Text = CStr(y)
                            Case Else
                                ' Same min/max alternation as the other axes. Here the flag is
                                ' flipped before the boxes are written, which gives the same
                                ' result.
                                If FirstPointDone = True Then
                                    FirstPointDone = False
                                    midMaxbox.Text = CStr(x)
                                    botMaxbox.Text = CStr(y)
                                Else
                                    FirstPointDone = True
                                    midMinbox.Text = CStr(x)
                                    botMinbox.Text = CStr(y)
                                End If
                        End Select
                End Select
        End Select
    End Sub

    ''*******************************************************************
    ' Name:	    Click_Length
    ' Inputs:   x
    '           y
    '           z
    '           coords
    ' Outputs:  
    ' Process:  Handles click in keyPlanes mode or free mode
    ' Update:   
    ''*******************************************************************
    Public Sub Click_Length(x As Double, y As Double, z As Double, coords As String, dimension As Byte)
        Dim xLength As Single
        Dim yLength As Single
        Dim zLength As Single
        Dim length As Single

        ' -1 means no completed measurement. It also remains if none of the three mode buttons is
        ' checked, so such a click is only marked.
        length = -1


        ' Free mode measures from the raw clicked point.
        If MDI3D.XYZRadioButton.Checked Then

            length = Get_Length(x, y, z, coords, xLength, yLength, zLength, 1)

        ElseIf MDI3D.KeyPlanesRadioButton.Checked Then

            Dim xClosest As Single = 0
            Dim yClosest As Single = 0
            Dim zClosest As Single = 0

            ' Key-planes mode snaps the click to the nearest key point, returned through the three
            ' ByRef outputs. The snapped point is what gets measured and, below, marked.
            getClosestKeyPt(x, y, z, coords, xClosest, yClosest, zClosest)

            length = Get_Length(xClosest, yClosest, zClosest, coords, xLength, yLength, zLength, 1)

            ' Overwriting the by-value parameters leaves the caller unaffected but makes a
            ' first-click marker appear at the snapped position rather than under the cursor.
            x = xClosest
            y = yClosest
            z = zClosest

        ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
            Dim xnode As Single = 0
            Dim ynode As Single = 0
            Dim znode As Single = 0

            ' Element-center mode snaps to the nearest node instead and reuses the snapped point
            ' in the same way.
            getClosestNode(x, y, z, coords, xnode, ynode, znode)

            length = Get_Length(xnode, ynode, znode, coords, xLength, yLength, zLength, 1)

            x = xnode
            y = ynode
            z = znode

        End If

        ' A value other than -1 means Get_Length just completed a pair, so the per-axis lengths
        ' are pushed to the boxes. Otherwise this was a first click, and a size-4 highlight dot is
        ' drawn in the clicked view, which is then refreshed.
        If length <> -1 Then
            Set_BoxesWithLengths(xLength, yLength, zLength, coords)
        Else
            Dim PointBrush As New SolidBrush(EMod.HighlightColor)

            Select Case coords
                Case "XY"
                    DrawPSetXY(x, y, PointBrush, 4, False)
                    frmDraw3d_xy.Refresh()
                Case "XZ"
                    DrawPSetXZ(x, z, PointBrush, 4, False)
                    frmDraw3d_xz.Refresh()
                Case "YZ"
                    DrawPSetYZ(y, z, PointBrush, 4, False)
                    frmDraw3d_yz.Refresh()
            End Select
            PointBrush.Dispose()
        End If
    End Sub

    ''*******************************************************************
    ' Name:	    GetLength
    ' Inputs:   x: conversion from mouse click screen coordinates in x
    '           y: conversion from mouse click screen coordinates in y
    ' Outputs:  
    ' Process:	Handles global click functionality
    ' Update:   June 5, 2012
    ''*******************************************************************
    Public Function Get_Length(x As Double, y As Double, z As Double, ByVal coords As String, ByRef xLength As Single, ByRef yLength As Single, ByRef zLength As Single, dimension As Byte) As Double
        Dim length As Double
        Dim PointLine As Pen

        ' Axes this call does not measure keep -1, a value that the Abs differences below can
        ' never produce.
        xLength = -1
        yLength = -1
        zLength = -1

        ' On a first click, or a click in a different view from the pending one, that click
        ' becomes the new start point and -1 is returned. Switching views therefore restarts the
        ' measurement rather than mixing coordinates from two views. This state is shared with
        ' Fill_BlockBoxWithPoint.
        If FirstCoords = "" Then
            FirstCoords = coords
            FirstPointX = x
            FirstPointY = y
            FirstPointZ = z
            length = -1
        ElseIf FirstCoords <> coords Then
            FirstCoords = coords
            FirstPointX = x
            FirstPointY = y
            FirstPointZ = z
            length = -1
        Else
            ' Second click in the same view: the pair is consumed by clearing FirstCoords, and the
            ' two in-plane distances are measured.
            PointLine = New Pen(EMod.HighlightColor)
            PointLine.Width = 2

            If FirstCoords = "XY" Then
                FirstCoords = ""

                ' With dimension 1 the result is the larger axis distance: a first click at (1, 2)
                ' and a second at (4, 3) give xLength 3, yLength 1 and a result of 3. Any other
                ' dimension returns User.dist of the two points, draws no line and leaves xLength
                ' and yLength at -1.
                If dimension = 1 Then
                    xLength = Math.Abs(FirstPointX - x)
                    yLength = Math.Abs(FirstPointY - y)

                    ' The measured segment is drawn in the highlight color, and the view is
                    ' refreshed to show it.
                    DrawLineXY(FirstPointX, FirstPointY, x, y, PointLine, True)
                    frmDraw3d_xy.Refresh()

                    If xLength >= yLength Then
                        length = xLength
                    Else
                        length = yLength
                    End If
                Else
                    length = User.dist(FirstPointX, FirstPointY, x, y)
                End If

            ElseIf FirstCoords = "XZ" Then
                FirstCoords = ""
                ' The XZ and YZ views ignore dimension; they always take the larger axis distance
                ' and draw the line.
                xLength = Math.Abs(FirstPointX - x)
                zLength = Math.Abs(FirstPointZ - z)

                DrawLineXZ(FirstPointX, FirstPointZ, x, z, PointLine, True)
                frmDraw3d_xz.Refresh()

                If xLength >= zLength Then
                    length = xLength
                Else
                    length = zLength
                End If

            ElseIf FirstCoords = "YZ" Then
                FirstCoords = ""
                yLength = Math.Abs(FirstPointY - y)
                zLength = Math.Abs(FirstPointZ - z)

                DrawLineYZ(FirstPointY, FirstPointZ, y, z, PointLine, True)
                frmDraw3d_yz.Refresh()

                If yLength >= zLength Then
                    length = yLength
                Else
                    length = zLength
                End If
            End If
            ' The pen exists only in this branch, so it is disposed here.
            PointLine.Dispose()
        End If
        Get_Length = length
    End Function
    
    ''' <summary>
    ''' Rebuilds SpectrumEColors from scratch as an opaque ramp from red through yellow, green and
    ''' cyan to blue, changing one channel by 5 per entry. Because 255 = 51 × 5, each leg lands
    ''' exactly on its end color.
    ''' </summary>
    Public Sub CreateColorSpectrumE()
        SpectrumEColors.Clear()

        ' Start from Red up to Yellow
        Dim ColorA As Short = 255
        Dim ColorR As Short = 255
        Dim ColorG As Short = 0
        Dim ColorB As Short = 0

        ' Green rises from 0 to 250, giving 51 entries that start at pure red. Pure yellow is not
        ' added here; it starts the next leg.
        Do While ColorG < 255

            Dim Color As Color
            Color = color.FromArgb(ColorA, ColorR, ColorG, ColorB)
            SpectrumEColors.Add(Color)

            ColorG = ColorG + 5

        Loop

        ' From Yellow down to Green
        Do While ColorR > 0

            ' Red falls from 255 to 5 while green stays at 255, giving 51 entries that start at
            ' yellow.
            Dim Color As Color
            Color = color.FromArgb(ColorA, ColorR, ColorG, ColorB)
            SpectrumEColors.Add(Color)

            ColorR = ColorR - 5

        Loop

        ' From Green to Cyan
        Do While ColorB < 255

            ' Blue rises from 0 to 250, giving 51 entries that start at pure green.
            Dim Color As Color
            Color = color.FromArgb(ColorA, ColorR, ColorG, ColorB)
            SpectrumEColors.Add(Color)

            ColorB = ColorB + 5

        Loop

        ' From Cyan to Blue
        Do While ColorG >= 0

            ' The >= 0 test includes green 0, so this leg has 52 entries and ends on pure blue,
            ' for 205 colors in total. Green finishes at -5 but is not used again.
            Dim Color As Color
            Color = color.FromArgb(ColorA, ColorR, ColorG, ColorB)
            SpectrumEColors.Add(Color)

            ColorG = ColorG - 5

        Loop

    End Sub

    ''' <summary>
    ''' Blends color 1 toward color 2 channel by channel and returns an opaque color; a ratio of 0
    ''' gives color 1 and a ratio of 1 gives color 2.
    ''' </summary>
    Public Function interpColor(R1 As Integer, G1 As Integer, B1 As Integer, R2 As Integer, G2 As Integer, B2 As Integer, ratio As Single) As Color
        Dim R As Integer = R1
        Dim G As Integer = G1
        Dim B As Integer = B1

        ' Under Option Strict Off, the Single result is implicitly converted to Integer, rounding
        ' to nearest with ties to even. For example, R1 = 255, R2 = 0 and ratio 0.5 give 127.5,
        ' which becomes 128.
        R = R1 + (R2 - R1) * ratio
        G = G1 + (G2 - G1) * ratio
        B = B1 + (B2 - B1) * ratio

        ' Clamping keeps each channel within FromArgb's 0 to 255 range when ratio lies outside 0
        ' to 1 or the inputs themselves are out of range.
        If R > 255 Then
            R = 255
        ElseIf R < 0 Then
            R = 0
        End If
        If G > 255 Then
            G = 255
        ElseIf G < 0 Then
            G = 0
        End If
        If B > 255 Then
            B = 255
        ElseIf B < 0 Then
            B = 0
        End If

        interpColor = Color.FromArgb(255, R, G, B)

    End Function

    ''' <summary>
    ''' Appends to the caller's list without clearing it: color 1, then colors at ratio, 2 × ratio
    ''' and so on while below 1, then color 2. ratio is a step size; for example, 0.25 adds interior
    ''' colors at 0.25, 0.5 and 0.75, five colors in all with both ends. ratio must be positive for
    ''' the loop to end. The two flags let consecutive calls avoid adding a shared boundary color
    ''' twice.
    ''' </summary>
    Public Sub AddColors(ByRef lstColors As List(Of Color), R1 As Integer, G1 As Integer, B1 As Integer, R2 As Integer, G2 As Integer, B2 As Integer, ratio As Single, Optional blnAddFirst As Boolean = True, Optional blnAddLast As Boolean = True)
        ' Endpoints are fully opaque, matching the interpolated colors.
        Dim A As Integer = 255

        If blnAddFirst Then
            'Add the first color: color1
            lstColors.Add(Color.FromArgb(A, R1, G1, B1))
        End If

        'Interpolate and add the middle colors
        Dim ratio_step As Single
        ratio_step = ratio
        ' Interior colors stop as soon as the accumulated step reaches 1, so color 2 is added only
        ' by the blnAddLast branch.
        Do While ratio_step < 1
            lstColors.Add(interpColor(R1, G1, B1, R2, G2, B2, ratio_step))

            ratio_step = ratio_step + ratio
        Loop

        If blnAddLast Then
            'Add the last color: color2
            lstColors.Add(Color.FromArgb(A, R2, G2, B2))
        End If

    End Sub

End Module
