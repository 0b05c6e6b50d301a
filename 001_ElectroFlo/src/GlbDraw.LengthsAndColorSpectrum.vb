' Handles clicks in the three orthographic views (XY, XZ, YZ): it echoes picked coordinates,
' writes them into region text boxes, measures distances between two picks and builds color lists.
' Fill_BlockBoxWithPoint and Get_Length both keep their pick state in the module-level FirstCoords
' and FirstPointX/Y/Z, so a pending first pick left by one is seen by the other. FirstPointDone is
' shared the same way by both box-filling routines. Click_Length picks a snapping mode from the
' MDI3D radio buttons, passes the snapped point to Get_Length, and then either shows the lengths
' or marks the first pick. CreateColorSpectrum, interpColor and AddColors build color sequences,
' either in SpectrumColors or in a list the caller supplies.
Partial Module GlbDraw

#Region "   Variable Declarations   "

#Region "   Region Drawing Details  "

#End Region

#Region "   Color Spectrum  "
    'used to create a spectrtum of colors ie)red, orange, yellow, green, blue, purple
#End Region

#End Region

    ''' <summary>
    ''' Echoes only the two coordinates visible in the given view; any coords value other than "XY",
    ''' "XZ" or "YZ" prints nothing.
    ''' </summary>
    Sub PrintLocationToSession(ByVal coords As String, ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If coords = "XY" Then
            User.PrintComment("Point X = " & x & " , Y = " & y, False)
        ElseIf coords = "XZ" Then
            User.PrintComment("Point X = " & x & " , Z = " & z, False)
        ElseIf coords = "YZ" Then
            User.PrintComment("Point Y = " & y & " , Z = " & z, False)
        End If
    End Sub

    ''' <summary>
    ''' Writes the two lengths that lie in the view's plane and leaves the third box untouched; each
    ''' Single is converted to text implicitly.
    ''' </summary>
    Sub Fill_BoxesWithLengths(ByVal xLength As Single, ByVal yLength As Single, ByVal zLength As Single, ByVal xBox As TextBox, ByVal yBox As TextBox, ByVal zBox As TextBox, ByVal coords As String, Optional ByVal comment As Boolean = True)
        Select Case coords
            Case "XY"
                xBox.Text = xLength
                yBox.Text = yLength
            Case "XZ"
                xBox.Text = xLength
                zBox.Text = zLength
            Case "YZ"
                yBox.Text = yLength
                zBox.Text = zLength
        End Select
    End Sub
    ''' <summary>
    ''' If the user has focused one of the six region boxes, only that box is filled. Otherwise a
    ''' block corner is built from picks in two different views. The first pick fills its plane's
    ''' two axes and is remembered in FirstCoords. A pick in another view fills only the axis the
    ''' first view lacked, then clears FirstCoords and flips FirstPointDone so the next corner goes
    ''' to the "2" boxes. Example: with FirstPointDone False, a click at (1,2) in XY sets x1=1 and
    ''' y1=2; a later click with z=5 in XZ sets z1=5 and moves on to the second corner.
    ''' </summary>
    Sub Fill_BlockBoxWithPoint(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByRef x1Box As TextBox, ByRef y1Box As TextBox, ByRef z1Box As TextBox, ByRef x2Box As TextBox, ByRef y2Box As TextBox, ByRef z2Box As TextBox, ByVal coords As String)
        ' Top maps to the X boxes, Mid to Y and Bot to Z; Min means the first corner and Max the
        ' second.
        If User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin Then
            x1Box.Text = x
        ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax Then
            x2Box.Text = x
        ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin Then
            y1Box.Text = y
        ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax Then
            y2Box.Text = y
        ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin Then
            z1Box.Text = z
        ElseIf User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax Then
            z2Box.Text = z
        Else
            Dim blnKeepFirstCoords As Boolean = False
            ' An empty FirstCoords means no corner is half-done, so this pick starts one.
            If FirstCoords = "" Then
                If coords = "XY" Then
                    If FirstPointDone = False Then
                        x1Box.Text = x
                        y1Box.Text = y
                    Else
                        x2Box.Text = x
                        y2Box.Text = y
                    End If
                ElseIf coords = "XZ" Then
                    If FirstPointDone = False Then
                        x1Box.Text = x
                        z1Box.Text = z
                    Else
                        x2Box.Text = x
                        z2Box.Text = z
                    End If
                ElseIf coords = "YZ" Then
                    If FirstPointDone = False Then
                        y1Box.Text = y
                        z1Box.Text = z
                    Else
                        y2Box.Text = y
                        z2Box.Text = z
                    End If
                End If

                ' Remembered so that a following pick in a different view knows which axis is
                ' still missing.
                FirstCoords = coords
                FirstPointX = x
                FirstPointY = y
                FirstPointZ = z
            Else
                ' A corner is pending, and what this pick adds depends on which view started it.
                If FirstCoords = "XY" Then
                    If coords = "XY" Then
                        ' A repeat pick in the same view replaces the pending corner's in-plane
                        ' values and keeps the corner open instead of completing it.
                        blnKeepFirstCoords = True
                        FirstPointX = x
                        FirstPointY = y
                        If FirstPointDone = False Then
                            x1Box.Text = x
                            y1Box.Text = y
                        Else
                            x2Box.Text = x
                            y2Box.Text = y
                        End If
                    ElseIf coords = "XZ" Then
                        ' XZ and YZ both supply Z, the one axis an XY pick lacks.
                        If FirstPointDone = False Then
                            z1Box.Text = z
                        Else
                            z2Box.Text = z
                        End If
                    ElseIf coords = "YZ" Then
                        If FirstPointDone = False Then
                            z1Box.Text = z
                        Else
                            z2Box.Text = z
                        End If
                    End If
                    ' Z is stored for every follow-up pick, including a same-view repeat.
                    FirstPointZ = z
                ElseIf FirstCoords = "XZ" Then
                    If coords = "XY" Then
                        If FirstPointDone = False Then
                            y1Box.Text = y
                        Else
                            y2Box.Text = y
                        End If
                    ElseIf coords = "XZ" Then
                        blnKeepFirstCoords = True
                        FirstPointX = x
                        FirstPointZ = z
                        If FirstPointDone = False Then
                            x1Box.Text = x
                            z1Box.Text = z
                        Else
                            x2Box.Text = x
                            z2Box.Text = z
                        End If
                    ElseIf coords = "YZ" Then
                        If FirstPointDone = False Then
                            y1Box.Text = y
                        Else
                            y2Box.Text = y
                        End If
                    End If
                    FirstPointY = y
                ElseIf FirstCoords = "YZ" Then
                    If coords = "XY" Then
                        If FirstPointDone = False Then
                            x1Box.Text = x
                        Else
                            x2Box.Text = x
                        End If
                    ElseIf coords = "XZ" Then
                        If FirstPointDone = False Then
                            x1Box.Text = x
                        Else
                            x2Box.Text = x
                        End If
                    ElseIf coords = "YZ" Then
                        blnKeepFirstCoords = True
                        FirstPointY = y
                        FirstPointZ = z
                        If FirstPointDone = False Then
                            y1Box.Text = y
                            z1Box.Text = z
                        Else
                            y2Box.Text = y
                            z2Box.Text = z
                        End If
                    End If
                    FirstPointX = x
                End If ' END making blocks

                ' Only a pick from a different view completes the corner: the state resets and
                ' FirstPointDone flips, so the next pair of picks fills the other corner.
                If blnKeepFirstCoords = False Then
                    FirstCoords = ""

                    If FirstPointDone = True Then
                        FirstPointDone = False
                    Else
                        FirstPointDone = True
                    End If
                End If
            End If ' END keeping track of first or second point
        End If ' END Texboxes
    End Sub
    ''' <summary>
    ''' Fills a plane region's boxes. dir names the plane's normal axis, and topbox holds the
    ''' plane's position on that axis. The mid and bot boxes hold its extent on the other two axes:
    ''' Y,Z for X; X,Z for Y; X,Y for Z. A focused box takes the matching coordinate. Otherwise, a
    ''' click in a view that shows the normal axis sets topbox, and a click in the view lying in the
    ''' plane fills both extents, alternating min and max through FirstPointDone.
    ''' </summary>
    Sub Fill_PlaneBoxWithPoint(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByRef topbox As TextBox, ByRef midMinbox As TextBox, ByRef midMaxbox As TextBox, ByRef botMinbox As TextBox, ByRef botMaxbox As TextBox, ByVal dir As String, ByVal coords As String)
        Select Case dir
            Case "-X", "+X", "X"
                Select Case coords
                    Case "XY"
                        ' In the XY view an X-normal plane appears edge-on, so a click can give
                        ' its X position or its Y extent, but never Z.
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = y
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = y
                            Case Else
                                topbox.Text = x
                        End Select
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = z
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = z
                            Case Else
                                topbox.Text = x
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = y
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = y
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = z
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = z
                            Case Else
                                ' Toggling here makes consecutive clicks fill min, then max, then
                                ' min again; the flag is the same one Fill_BlockBoxWithPoint uses.
                                If FirstPointDone Then
                                    midMaxbox.Text = y
                                    botMaxbox.Text = z
                                    FirstPointDone = False
                                Else
                                    midMinbox.Text = y
                                    botMinbox.Text = z
                                    FirstPointDone = True
                                End If
                        End Select
                End Select
            ' Same scheme as the X case, with X as the mid axis.
            Case "-Y", "+Y", "Y"
                Select Case coords
                    Case "XY"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = x
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = x
                            Case Else
                                topbox.Text = y
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = z
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = z
                            Case Else
                                topbox.Text = y
                        End Select
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = x
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = x
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = z
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = z
                            Case Else
                                If FirstPointDone Then
                                    midMaxbox.Text = x
                                    botMaxbox.Text = z
                                    FirstPointDone = False
                                Else
                                    midMinbox.Text = x
                                    botMinbox.Text = z
                                    FirstPointDone = True
                                End If
                        End Select
                End Select
            Case "-Z", "+Z", "Z"
                Select Case coords
                    Case "XZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = x
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = x
                            Case Else
                                topbox.Text = z
                        End Select
                    Case "YZ"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = y
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = y
                            Case Else
                                topbox.Text = z
                        End Select
                    ' XY is the in-plane view for a Z plane, so X goes to mid and Y to bot; the
                    ' flag flips before the boxes are written, which gives the same result as the
                    ' other axes.
                    Case "XY"
                        Select Case User.TextBoxSelected
                            Case User_Functions.RegionTBEnum.MidMin
                                midMinbox.Text = x
                            Case User_Functions.RegionTBEnum.MidMax
                                midMaxbox.Text = x
                            Case User_Functions.RegionTBEnum.BotMin
                                botMinbox.Text = y
                            Case User_Functions.RegionTBEnum.BotMax
                                botMaxbox.Text = y
                            Case Else
                                If FirstPointDone Then
                                    FirstPointDone = False
                                    midMaxbox.Text = x
                                    botMaxbox.Text = y
                                Else
                                    FirstPointDone = True
                                    midMinbox.Text = x
                                    botMinbox.Text = y
                                End If
                        End Select
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Snaps the raw pick according to the checked mode, then feeds it to Get_Length. When a length
    ''' comes back, the per-axis lengths go to Set_BoxesWithLengths. When -1 comes back, because
    ''' this was a first pick or because grid mode set nothing, the point is marked with a highlight
    ''' dot in its view. Get_Length is always called with 1 here, so results are per-axis rather
    ''' than diagonal.
    ''' </summary>
    Sub Click_Length(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal coords As String, ByVal dimension As Byte)
        'dimension = 1 if one click, 2 if box of two clicks
        '################
        'PURPOSE:
        'This Sub is the main code for finding the length between two clicks on a designated grid
        '################

        Dim dLength As Single = -1
        ' Filled by Get_Length with per-axis lengths; any axis the view does not show stays -1.
        Dim xNew, yNew, zNew As Single


        ' The grid branch is empty, so dLength stays -1 and each click in that mode only draws a
        ' marker at the raw point.
        If MDI3D.XYZRadioButton.Checked = True Then

            dLength = Get_Length(x, y, z, coords, xNew, yNew, zNew, 1)

        ElseIf MDI3D.KeyPlanesRadioButton.Checked = True Then
            Dim newX As Single = 0
            Dim newY As Single = 0
            Dim newZ As Single = 0
            ' Replaces the raw pick with the nearest key point; x, y and z are overwritten below
            ' so the marker is drawn at the snapped spot.
            getClosestKeyPt(x, y, z, coords, newX, newY, newZ)

            dLength = Get_Length(newX, newY, newZ, coords, xNew, yNew, zNew, 1)
            x = newX
            y = newY
            z = newZ
        ElseIf MDI3D.ElmtCtrRadioButton.Checked = True Then
            Dim newX As Single = 0, newY As Single = 0, newZ As Single = 0
            ' Same as the key-point branch, but snapping to the nearest node.
            getClosestNode(x, y, z, coords, newX, newY, newZ)
            dLength = Get_Length(newX, newY, newZ, coords, xNew, yNew, zNew, 1)
            x = newX
            y = newY
            z = newZ
        ElseIf MDI3D.GridRadioButton.Checked = True Then
        End If

        ' -1 is Get_Length's signal that a first pick was stored and nothing was measured; a
        ' measured length is an absolute value and so never negative.
        If dLength <> -1 Then

            ' Passes the per-axis lengths, not the returned maximum.
            Set_BoxesWithLengths(xNew, yNew, zNew, coords)

        Else
            ' Despite its name this is a brush; it is disposed after the Select, so each click
            ' creates and releases its own.
            Dim gpen As New SolidBrush(CMod.HighlightColor)
            Select Case coords
                Case "XY"
                    DrawPSetXY(x, y, gpen, 4, False)
                    'refresh
                    GlbFormDeclaration.frmDraw3d_xy.Refresh()
                Case "XZ"
                    DrawPSetXZ(x, z, gpen, 4, False)
                    'refresh
                    GlbFormDeclaration.frmDraw3d_xz.Refresh()
                Case "YZ"
                    DrawPSetYZ(y, z, gpen, 4, False)
                    'refresh
                    GlbFormDeclaration.frmDraw3d_yz.Refresh()
                ' An empty view name draws nothing.
                Case ""
                    'do nothing
            End Select 'End coordinator
            gpen.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Measures in two calls. The first call stores the pick in FirstCoords and FirstPointX/Y/Z and
    ''' returns -1. The next call in the same view measures from the stored pick, draws a highlight
    ''' line, clears FirstCoords and returns the larger per-axis distance. A call in a different
    ''' view discards the stored pick and starts over. Example in XY: picks (1,2) then (4,6) give
    ''' xLength 3 and yLength 4 and return 4; with a dimension other than 1, XY returns the diagonal
    ''' 5 without drawing.
    ''' </summary>
    Function Get_Length(ByVal x As Single, ByVal y As Single, ByVal z As Single, ByVal coords As String, ByRef xLength As Single, ByRef yLength As Single, ByRef zLength As Single, ByVal dimension As Byte) As Single
        'dimension = 1 if one click, 2 if box of two clicks
        '################
        'PURPOSE:
        'This Sub is the main code for finding the length between two clicks on a designated grid
        '################
        Dim dLength As Single = -1
        ' Reset first, so on a first pick every axis reads -1 to the caller, and after a
        ' measurement the axis the view does not show still reads -1.
        xLength = -1
        yLength = -1
        zLength = -1

        '#### Start of length finding
        If FirstCoords = "" Then 'this is the first point
            FirstCoords = coords
            FirstPointX = x
            FirstPointY = y
            FirstPointZ = z
            'exit out of sub since there isnt 2 points.   functions ahead withh rely
            'on a 1st and 2nd point
            Return dLength
        Else
            ' Picks from different views are never compared; the new pick simply becomes the first
            ' point.
            If FirstCoords <> coords Then
                FirstCoords = coords
                FirstPointX = x
                FirstPointY = y
                FirstPointZ = z
                'exit out of sub since there isnt 2 points.   functions ahead withh rely
                'on a 1st and 2nd point
                Return dLength
            End If
        End If

        ' Pen for the measuring line; Using disposes it on each Return inside the block.
        Using gpen As New System.Drawing.Pen(CMod.HighlightColor)
        gpen.Width = 2

        ' Each branch clears FirstCoords, so the next call starts a fresh measurement.
        If FirstCoords = "XY" Then
            FirstCoords = ""
            If dimension = 1 Then
                xLength = Math.Abs(FirstPointX - x)
                yLength = Math.Abs(FirstPointY - y)
                DrawLineXY((FirstPointX), (FirstPointY), (x), (y), gpen, True)
                'refresh
                GlbFormDeclaration.frmDraw3d_xy.Refresh()
                ' On a tie the X length is returned.
                If xLength >= yLength Then
                    Return xLength
                Else
                    Return yLength
                End If
            Else
                ' Only XY has the diagonal case; xLength and yLength stay -1 on this path.
                dLength = Math.Sqrt(Math.Pow(Math.Abs(FirstPointX - x), 2) + Math.Pow(Math.Abs(FirstPointY - y), 2))
                Return dLength
            End If ' dimension
        ElseIf FirstCoords = "XZ" Then
            ' XZ and YZ ignore dimension and always measure per axis.
            FirstCoords = ""
            xLength = Math.Abs(FirstPointX - x)
            zLength = Math.Abs(FirstPointZ - z)
            DrawLineXZ((FirstPointX), (FirstPointZ), (x), (z), gpen, True)
            'refresh
            GlbFormDeclaration.frmDraw3d_xz.Refresh()
            If xLength >= zLength Then
                Return xLength
            Else
                Return zLength
            End If

        ElseIf FirstCoords = "YZ" Then
            FirstCoords = ""
            yLength = Math.Abs(FirstPointY - y)
            zLength = Math.Abs(FirstPointZ - z)
            DrawLineYZ((FirstPointY), (FirstPointZ), (y), (z), gpen, True)
            'refresh
            GlbFormDeclaration.frmDraw3d_yz.Refresh()
            If yLength >= zLength Then
                Return yLength
            Else
                Return zLength
            End If
        End If
        End Using
    End Function

    ''' <summary>
    ''' Rebuilds SpectrumColors from red through yellow, green and cyan to blue in steps of 5 per
    ''' channel. Because 255 is a multiple of 5, each corner color is hit exactly. The first three
    ''' legs add 51 colors each and the last adds 52, giving 205 in all and ending at pure blue
    ''' (0,0,255).
    ''' </summary>
    Public Sub CreateColorSpectrum()
        SpectrumColors.Clear()
        Dim R As Short = 255
        Dim G As Short = 0
        Dim B As Short = 0
        Dim A As Short = 255

        'red to yellow
        Do While G < 255
            ' Each leg adds its color before stepping, so the color at which one loop stops
            ' becomes the next leg's first entry and appears only once.
            Dim colorFromRGB As Color = Color.FromArgb(A, R, G, B)
            SpectrumColors.Add(colorFromRGB)
            G += 5
        Loop
        'yellow to green
        Do While R > 0
            Dim colorFromRGB As Color = Color.FromArgb(A, R, G, B)
            SpectrumColors.Add(colorFromRGB)
            R -= 5
        Loop
        'green to cyan
        Do While B < 255
            Dim colorFromRGB As Color = Color.FromArgb(A, R, G, B)
            SpectrumColors.Add(colorFromRGB)
            B += 5
        Loop
        'cyan to blue
        Do While G >= 0
            ' The test is >= 0, so G = 0 is included; G ends at -5, which is never added.
            Dim colorFromRGB As Color = Color.FromArgb(A, R, G, B)
            SpectrumColors.Add(colorFromRGB)
            G -= 5
        Loop

    End Sub

    ''' <summary>
    ''' Blends two RGB colors linearly by ratio, where 0 gives the first color and 1 the second.
    ''' Each channel is clamped to 0..255, so a ratio outside 0..1 saturates instead of reaching
    ''' Color.FromArgb out of range. Example: R1=255, R2=0 and ratio 0.25 give 191.25, stored as
    ''' 191.
    ''' </summary>
    Public Function interpColor(ByVal R1 As Integer, ByVal G1 As Integer, ByVal B1 As Integer, ByVal R2 As Integer, ByVal G2 As Integer, ByVal B2 As Integer, ByVal ratio As Single) As Color
        Dim R As Integer = R1
        Dim G As Integer = G1
        Dim B As Integer = B1
        Dim A As Integer = 255
        Dim colorFromRGB As Color
        ' The Single result is converted to Integer on assignment, which rounds to the nearest
        ' whole number, with halves going to even.
        R = R1 + ((R2 - R1) * ratio)
        G = G1 + ((G2 - G1) * ratio)
        B = B1 + ((B2 - B1) * ratio)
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
        colorFromRGB = Color.FromArgb(255, R, G, B)
        Return colorFromRGB
    End Function

    ''' <summary>
    ''' Appends a gradient from the first color to the second: the start color, then interpColor at
    ''' ratio, 2×ratio and so on while below 1, then the end color. Example: ratio 0.25 adds the
    ''' start color, blends at 0.25, 0.5 and 0.75, then the end color, five colors in all. When
    ''' chaining segments, passing blnAddFirst False keeps the shared end color from being added
    ''' twice.
    ''' </summary>
    Public Sub AddColors(ByRef lstColors As List(Of Color), ByVal R1 As Integer, ByVal G1 As Integer, ByVal B1 As Integer, _
        ByVal R2 As Integer, ByVal G2 As Integer, ByVal B2 As Integer, ByVal ratio As Single, _
        Optional ByVal blnAddFirst As Boolean = True, Optional ByVal blnAddLast As Boolean = True)

        Dim A As Integer = 255

        If blnAddFirst = True Then
            lstColors.Add(Color.FromArgb(A, R1, G1, B1))
        End If

        Dim x As Single = ratio
        ' ratio must be positive; at zero or below, x never reaches 1 and the loop never ends.
        Do While x < 1
            Dim c As Color = interpColor(R1, G1, B1, R2, G2, B2, x)
            lstColors.Add(c)
            x += ratio
        Loop

        If blnAddLast = True Then
            lstColors.Add(Color.FromArgb(A, R2, G2, B2))
        End If

    End Sub


End Module
