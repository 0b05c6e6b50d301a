' Draws model overlays into the three orthographic 2D windows (XY, XZ and YZ) and, for links,
' optionally into the 3D view: key-plane grid lines, coordinate-frame arrows with axis letters,
' links, vias and boundary conditions. Every public routine takes an optional Draw2DWindow
' selector that limits output to one window or lets it go to all three. Colours come from EMod,
' and the pens and brushes built from them are created at the start of each pass and disposed at
' its end. Links flow from Draw_Links, which picks a pen by link type, through Draw_Link, which
' resolves each start point, to Draw_Link_helper, which resolves the end point and chooses a line,
' a point or a 3D line. Draw_BCs gates each boundary-condition family on an MDI3D checkbox, while
' Draw_BC dispatches a single BC by its runtime type.
Imports Kitware.VTK
Imports ElectroFlo.BCCurrent
Imports ElectroFlo.BCConvection
Imports ElectroFlo.BCHeatFlux
Imports ElectroFlo.BCHeatedVolume
Imports ElectroFlo.BCTemp
Imports ElectroFlo.BCPointSource
Imports ElectroFlo.BCRadiation
Imports ElectroFlo.BCResist
Imports ElectroFlo.BCVelocity
Imports ElectroFlo.BCVoltage
Imports ElectroFlo.GlbModelE

Partial Module GlbDrawE

#Region "Lines/Planes"

    ''' <summary>
    ''' Each key point along one axis becomes a line spanning the first-to-last key values of the
    ''' other axis shown in that window. For example, KeyPntsX at 0, 5 and 10 with KeyPntsY at 0 and
    ''' 20 give the XY window vertical lines at x=0, 5 and 10 running from y=0 to 20, plus
    ''' horizontal lines at y=0 and 20 running from x=0 to 10.
    ''' </summary>
    Public Sub Draw_ModelKeyPlanes(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Dim pen As New System.Drawing.Pen(EMod.KeyPlaneColor)
        ' Thin pen so the key-plane grid stays visually below the model geometry drawn with wider
        ' pens.
        pen.Width = 0.8F

        Dim yymn, zzmn, xxmn As Double
        Dim yymx, zzmx, xxmx As Double

        ' An axis needs at least two key points to define an extent; with fewer, its min/max stay
        ' 0 and every line that would span that axis is skipped.
        Dim hasValidKeyPntsX As Boolean = EMod.MeshProperties.KeyPntsX.Count > 1
        Dim hasValidKeyPntsY As Boolean = EMod.MeshProperties.KeyPntsY.Count > 1
        Dim hasValidKeyPntsZ As Boolean = EMod.MeshProperties.KeyPntsZ.Count > 1

        If hasValidKeyPntsX Then
            xxmn = EMod.FirstXkeyVal
            xxmx = EMod.LastXkeyVal
        End If

        If hasValidKeyPntsY Then
            yymn = EMod.FirstYkeyVal
            yymx = EMod.LastYkeyVal
        End If

        If hasValidKeyPntsZ Then
            zzmn = EMod.FirstZkeyVal
            zzmx = EMod.LastZkeyVal
        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then

            ' Lines placed at X key positions span the Y extent, so the guard tests the Y key
            ' points, not the X ones; the same crossing pattern holds for each pair below.
            If hasValidKeyPntsY Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 1

                    DrawLineXY(EMod.MeshProperties.KeyPntsX(i).XK, yymn, EMod.MeshProperties.KeyPntsX(i).XK, yymx, pen)
                Next
            End If

            If hasValidKeyPntsX Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 1

                    DrawLineXY(xxmn, EMod.MeshProperties.KeyPntsY(i).XK, xxmx, EMod.MeshProperties.KeyPntsY(i).XK, pen)
                Next
            End If

        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then

            If hasValidKeyPntsZ Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsX.Count - 1

                    DrawLineXZ(EMod.MeshProperties.KeyPntsX(i).XK, zzmn, EMod.MeshProperties.KeyPntsX(i).XK, zzmx, pen)
                Next
            End If

            If hasValidKeyPntsX Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 1

                    DrawLineXZ(xxmn, EMod.MeshProperties.KeyPntsZ(i).XK, xxmx, EMod.MeshProperties.KeyPntsZ(i).XK, pen)
                Next
            End If

        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then

            If hasValidKeyPntsZ Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsY.Count - 1

                    DrawLineYZ(EMod.MeshProperties.KeyPntsY(i).XK, zzmn, EMod.MeshProperties.KeyPntsY(i).XK, zzmx, pen)
                Next
            End If

            If hasValidKeyPntsY Then
                For i As Integer = 0 To EMod.MeshProperties.KeyPntsZ.Count - 1

                    DrawLineYZ(yymn, EMod.MeshProperties.KeyPntsZ(i).XK, yymx, EMod.MeshProperties.KeyPntsZ(i).XK, pen)
                Next
            End If

        End If
        ' The pen is created per call, so it is released here once all three windows are done.
        pen.Dispose()
    End Sub
#End Region


#Region "Coord_Frame"

    ''' <summary>
    ''' For each visible frame, computes the origin in each window's pixel space and two arrows of
    ''' length ax, one pointing right and one pointing up, with label spots beside their tips. It
    ''' then relabels and flips the arrows according to the frame's Xdir/Ydir orientation and
    ''' finally paints labels and arrows into the selected windows.
    ''' </summary>
    Public Sub Draw_CrdFrms(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        'get global location of frames and draw them in pic box
        If EMod.CoordFrames.Count >= 1 Then

            Dim ymax, ymin, zmax, zmin As Double
            ymax = ModelsYmax
            ymin = ModelsYmin
            zmax = ModelsZmax
            zmin = ModelsZmin

            'frame origins in the xy, xz and yz windows
            Dim crdfrmXYpt, crdfrmXZpt, crdfrmYZpt As System.Drawing.PointF
            'arrow end points
            Dim xyXpt, xyYpt, xzXpt, xzZpt, yzYpt, yzZpt As System.Drawing.PointF
            'label points
            Dim xyXlabPt, xyYlabPt, xzXlabPt, xzZlabPt, yzYlabPt, yzZlabPt As System.Drawing.PointF

            ' The labels are set only inside the orientation branches below; they are declared
            ' outside the frame loop, so their values carry from one frame to the next.
            Dim crdfrmYlab, crdfrmZlab, crdfrmXlab As String

            crdfrmYlab = ""
            crdfrmZlab = ""
            crdfrmXlab = ""

            Dim ax As Single

            ' The arrow length comes from the XY picture box width alone and is reused for the XZ
            ' and YZ windows; for example, a width of 400 gives ax = 20 pixels.
            ax = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05 ' arrow length is 5 percent of the picture box width

            '*** now define text properties for frames ***
            Dim twidth, theigth As Single
            ' Nominal text cell size, used only to offset label positions from the arrows; it is
            ' not measured from the font.
            twidth = 10 'text width
            theigth = 14 'text height

            Dim crdFrm As GlbBlk.CoordFrame
            For coframecount As Integer = 0 To EMod.CoordFrames.Count - 1 Step 1
                crdFrm = EMod.CoordFrames(coframecount)
                ' Hidden frames are skipped entirely, including their labels.
                If crdFrm.Hidden = False Then

                    '*** sort out the xy plane ***
                    crdfrmXYpt.X = getXYx(crdFrm.X)
                    crdfrmXYpt.Y = getXYy(crdFrm.Y)
                    ' The horizontal arrow shares the origin's screen Y and the vertical arrow
                    ' shares its screen X; their other coordinate is set further down once the ax
                    ' offset is applied.
                    xyXpt.Y = crdfrmXYpt.Y
                    xyYpt.X = crdfrmXYpt.X
                    ' The label of the vertical arrow is centred horizontally on it, and the label
                    ' of the horizontal arrow is centred vertically on its line.
                    xyYlabPt.X = crdfrmXYpt.X - twidth / 2
                    xyXlabPt.Y = crdfrmXYpt.Y - theigth / 2

                    '*** sort out the xz plane ***
                    crdfrmXZpt.X = getXZx(crdFrm.X)
                    crdfrmXZpt.Y = getXZz(crdFrm.Z)
                    xzXpt.Y = crdfrmXZpt.Y
                    xzZpt.X = crdfrmXZpt.X
                    xzZlabPt.X = crdfrmXZpt.X - twidth / 2
                    xzXlabPt.Y = crdfrmXZpt.Y - theigth / 2

                    '*** get coordinate frame in yz plane ***
                    crdfrmYZpt.X = getYZy(crdFrm.Y)
                    crdfrmYZpt.Y = getYZz(crdFrm.Z)
                    yzYpt.Y = crdfrmYZpt.Y
                    yzZpt.X = crdfrmYZpt.X
                    yzZlabPt.X = crdfrmYZpt.X - twidth / 2
                    yzYlabPt.Y = crdfrmYZpt.Y - theigth / 2

                    '*** now move frames so that they are not coinciadent with block ***
                    xyXpt.X = crdfrmXYpt.X + ax
                    ' Screen Y grows downward, so subtracting ax makes the vertical arrow point
                    ' up. For example, origin (100,200) with ax=20 gives the horizontal tip
                    ' (120,200) and the vertical tip (100,180).
                    xyYpt.Y = crdfrmXYpt.Y - ax

                    xzXpt.X = crdfrmXZpt.X + ax
                    xzZpt.Y = crdfrmXZpt.Y - ax

                    yzYpt.X = crdfrmYZpt.X + ax
                    yzZpt.Y = crdfrmYZpt.Y - ax

                    ' The horizontal arrow's label starts at its tip, and the vertical arrow's
                    ' label sits one text height above its tip; continuing the example, that puts
                    ' it at y=166.
                    xyXlabPt.X = xyXpt.X
                    xyYlabPt.Y = xyYpt.Y - theigth

                    xzXlabPt.X = xzXpt.X
                    xzZlabPt.Y = xzZpt.Y - theigth

                    yzYlabPt.X = yzYpt.X
                    yzZlabPt.Y = yzZpt.Y - theigth

                    ' Xdir and Ydir name the global axis along which the frame's local X and Y
                    ' point. Each branch writes the local axis letter onto the arrow of the
                    ' matching global axis and calls xneg/yneg/zneg for every global axis carrying
                    ' a negative local axis. For example, "X+"/"Z+" labels the global Z arrow "Y"
                    ' and the global Y arrow "Z", then flips Y because local Z = X × Z = −Y under
                    ' the right-hand rule.
                    If crdFrm.Xdir = "X+" Then
                        'X is plotted so assign it's label
                        crdfrmXlab = "X"
                        If crdFrm.Ydir = "Y+" Then
                            'Y is plotted so assign it's label
                            crdfrmYlab = "Y"
                            crdfrmZlab = "Z"
                        ElseIf crdFrm.Ydir = "Y-" Then
                            crdfrmYlab = "Y"
                            crdfrmZlab = "Z"
                            'arrowheads point in a negative direction need to 
                            'change arrowhead base poionts (labelbase points in 
                            'negative direction are at the arrowhead point)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        ElseIf crdFrm.Ydir = "Z+" Then
                            crdfrmZlab = "Y"
                            crdfrmYlab = "Z"
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                        ElseIf crdFrm.Ydir = "Z-" Then
                            crdfrmZlab = "Y"
                            crdfrmYlab = "Z"
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        End If

                    ElseIf crdFrm.Xdir = "X-" Then

                        'X is plotted so assign it's label
                        crdfrmXlab = "X"
                        If crdFrm.Ydir = "Y+" Then
                            'Y is plotted so assign it's label
                            crdfrmYlab = "Y"
                            crdfrmZlab = "Z"
                            'arrowheads point in a negative direction need to 
                            'change arrowhead base poionts (labelbase points in 
                            'negative direction are at the arrowhead point)
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            ' Local X is −X and local Y is +Y, so local Z = (−X) × Y = −Z; the
                            ' global X and Z arrows flip.
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)


                        ElseIf crdFrm.Ydir = "Y-" Then
                            'Y is plotted so assign it's label
                            crdfrmYlab = "Y"
                            crdfrmZlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                        ElseIf crdFrm.Ydir = "Z+" Then
                            crdfrmZlab = "Y"
                            crdfrmYlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)


                        ElseIf crdFrm.Ydir = "Z-" Then
                            crdfrmZlab = "Y"
                            crdfrmYlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        End If


                    ElseIf crdFrm.Xdir = "Y+" Then
                        crdfrmYlab = "X"
                        If crdFrm.Ydir = "X+" Then
                            crdfrmXlab = "Y"
                            crdfrmZlab = "Z"
                            ' Local X along +Y and local Y along +X give local Z = Y × X = −Z, so
                            ' only the global Z arrows flip.
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        ElseIf crdFrm.Ydir = "X-" Then
                            crdfrmXlab = "Y"
                            crdfrmZlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)

                        ElseIf crdFrm.Ydir = "Z+" Then
                            crdfrmZlab = "Y"
                            crdfrmXlab = "Z"

                        ElseIf crdFrm.Ydir = "Z-" Then
                            crdfrmZlab = "Y"
                            crdfrmXlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        End If


                    ElseIf crdFrm.Xdir = "Y-" Then
                        crdfrmYlab = "X"
                        If crdFrm.Ydir = "X+" Then
                            crdfrmXlab = "Y"
                            crdfrmZlab = "Z"
                            'arrowheads point in a negative direction need to 
                            'change arrowhead base poionts (labelbase points in 
                            'negative direction are at the arrowhead point)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)


                        ElseIf crdFrm.Ydir = "X-" Then
                            crdfrmXlab = "Y"
                            crdfrmZlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)

                        ElseIf crdFrm.Ydir = "Z+" Then
                            crdfrmZlab = "Y"
                            crdfrmXlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)


                        ElseIf crdFrm.Ydir = "Z-" Then
                            crdfrmZlab = "Y"
                            crdfrmXlab = "Z"
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        End If
                    ElseIf crdFrm.Xdir = "Z+" Then
                        crdfrmZlab = "X"
                        If crdFrm.Ydir = "X+" Then
                            crdfrmXlab = "Y"
                            crdfrmYlab = "Z"
                        ElseIf crdFrm.Ydir = "X-" Then
                            crdfrmXlab = "Y"
                            crdfrmYlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)

                        ElseIf crdFrm.Ydir = "Y+" Then
                            crdfrmYlab = "Y"
                            crdfrmXlab = "Z"
                            ' Local X along +Z and local Y along +Y give local Z = Z × Y = −X, so
                            ' only the global X arrows flip.
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)

                        ElseIf crdFrm.Ydir = "Y-" Then
                            crdfrmYlab = "Y"
                            crdfrmXlab = "Z"
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                        End If
                    ElseIf crdFrm.Xdir = "Z-" Then
                        crdfrmZlab = "X"
                        If crdFrm.Ydir = "X+" Then
                            crdfrmXlab = "Y"
                            crdfrmYlab = "Z"
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        ElseIf crdFrm.Ydir = "X-" Then
                            crdfrmXlab = "Y"
                            crdfrmYlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)

                        ElseIf crdFrm.Ydir = "Y+" Then
                            crdfrmYlab = "Y"
                            crdfrmXlab = "Z"
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)

                        ElseIf crdFrm.Ydir = "Y-" Then
                            crdfrmYlab = "Y"
                            crdfrmXlab = "Z"
                            xneg(xyXpt, xzXpt, xyXlabPt, xzXlabPt)
                            yneg(xyYpt, yzYpt, xyYlabPt, yzYlabPt)
                            zneg(xzZpt, yzZpt, xzZlabPt, yzZlabPt)
                        End If

                    End If

                    'draw in appropirate win32 windows
                    Dim g As System.Drawing.Graphics
                    ' Arrow endpoints go to Arr_xy/Arr_xz/Arr_yz through these scratch locals and
                    ' are written back into the points after each call, so the points end up
                    ' holding whatever the call leaves in them.
                    Dim ax1, yy1, ax2, yy2 As Single

                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        ' Labels are painted straight onto the picture box's background bitmap
                        ' through a Graphics object that is disposed before the arrows are drawn.
                        g = Graphics.FromImage(GlbFormDeclaration.frmDraw3d_xy.PicBox.BackgroundImage)
                        g.DrawString(crdfrmXlab, frmDraw3d_xy.Font, System.Drawing.Brushes.White, xyXlabPt.X, xyXlabPt.Y)
                        g.DrawString(crdfrmYlab, frmDraw3d_xy.Font, System.Drawing.Brushes.White, xyYlabPt.X, xyYlabPt.Y)
                        g.Dispose()

                        ax1 = crdfrmXYpt.X
                        yy1 = crdfrmXYpt.Y
                        ax2 = xyXpt.X
                        yy2 = xyXpt.Y
                        Arr_xy(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        xyXpt.Y = yy2
                        xyXpt.X = ax2
                        crdfrmXYpt.Y = yy1
                        crdfrmXYpt.X = ax1
                        ax1 = crdfrmXYpt.X
                        yy1 = crdfrmXYpt.Y
                        ax2 = xyYpt.X
                        yy2 = xyYpt.Y
                        Arr_xy(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        xyYpt.Y = yy2
                        xyYpt.X = ax2
                        crdfrmXYpt.Y = yy1
                        crdfrmXYpt.X = ax1

                    End If

                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        ' Same sequence for the XZ window: letters first, then the arrow along
                        ' global X, then the arrow along global Z, both from the frame origin.
                        g = Graphics.FromImage(GlbFormDeclaration.frmDraw3d_xz.PicBox.BackgroundImage)
                        g.DrawString(crdfrmXlab, GlbFormDeclaration.frmDraw3d_xz.Font, System.Drawing.Brushes.White, xzXlabPt.X, xzXlabPt.Y)
                        g.DrawString(crdfrmZlab, GlbFormDeclaration.frmDraw3d_xz.Font, System.Drawing.Brushes.White, xzZlabPt.X, xzZlabPt.Y)
                        g.Dispose()

                        ax1 = crdfrmXZpt.X
                        yy1 = crdfrmXZpt.Y
                        ax2 = xzXpt.X
                        yy2 = xzXpt.Y
                        Arr_xz(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        xzXpt.Y = yy2
                        xzXpt.X = ax2
                        crdfrmXZpt.Y = yy1
                        crdfrmXZpt.X = ax1
                        ax1 = crdfrmXZpt.X
                        yy1 = crdfrmXZpt.Y
                        ax2 = xzZpt.X
                        yy2 = xzZpt.Y
                        Arr_xz(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        xzZpt.Y = yy2
                        xzZpt.X = ax2
                        crdfrmXZpt.Y = yy1
                        crdfrmXZpt.X = ax1

                    End If

                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        ' Same sequence for the YZ window, where global Y is the horizontal axis
                        ' and global Z the vertical one.
                        g = Graphics.FromImage(GlbFormDeclaration.frmDraw3d_yz.PicBox.BackgroundImage)
                        g.DrawString(crdfrmYlab, GlbFormDeclaration.frmDraw3d_yz.Font, System.Drawing.Brushes.White, yzYlabPt.X, yzYlabPt.Y)
                        g.DrawString(crdfrmZlab, GlbFormDeclaration.frmDraw3d_yz.Font, System.Drawing.Brushes.White, yzZlabPt.X, yzZlabPt.Y)
                        g.Dispose()


                        ax1 = crdfrmYZpt.X
                        yy1 = crdfrmYZpt.Y
                        ax2 = yzYpt.X
                        yy2 = yzYpt.Y
                        Arr_yz(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        yzYpt.Y = yy2
                        yzYpt.X = ax2
                        crdfrmYZpt.Y = yy1
                        crdfrmYZpt.X = ax1
                        ax1 = crdfrmYZpt.X
                        yy1 = crdfrmYZpt.Y
                        ax2 = yzZpt.X
                        yy2 = yzZpt.Y
                        Arr_yz(ax1, yy1, ax2, yy2, EMod.CoordFrameColor)
                        yzZpt.Y = yy2
                        yzZpt.X = ax2
                        crdfrmYZpt.Y = yy1
                        crdfrmYZpt.X = ax1

                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the global X arrow through the origin in both the XY and XZ windows. The tip was set
    ''' at origin+ax, so subtracting 2*ax moves it to origin−ax; for example, origin 100 with ax=20
    ''' takes the tip from 120 to 80, and the label one text width further left to 70. It must run
    ''' only once per frame, after the tips are set, or the tip lands at origin−3ax.
    ''' </summary>
    Private Sub xneg(ByRef xyx As System.Drawing.PointF, ByRef xzx As System.Drawing.PointF, _
                     ByRef xyxlab As System.Drawing.PointF, ByRef xzxlab As System.Drawing.PointF)

        Dim ax, twidth As Single
        ' Recomputed exactly as in Draw_CrdFrms so the mirror distance matches the original arrow
        ' length.
        ax = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05 ' arrow length is 5 percent of the picture box width
        twidth = 10 'text width

        xyx.X = xyx.X - 2 * ax
        xzx.X = xzx.X - 2 * ax
        xyxlab.X = xyx.X - twidth
        xzxlab.X = xzx.X - twidth

    End Sub

    ''' <summary>
    ''' Flips the global Y arrow. In the XY window Y is vertical, so the tip moves from origin−ax to
    ''' origin+ax (pointing down on screen) and the label sits at the new tip. In the YZ window Y is
    ''' horizontal, so the tip moves from origin+ax to origin−ax and the label goes one text width
    ''' left of it.
    ''' </summary>
    Private Sub yneg(ByRef xyy As System.Drawing.PointF, ByRef yzx As System.Drawing.PointF, _
                     ByRef xyylab As System.Drawing.PointF, ByRef yzxlab As System.Drawing.PointF)

        Dim ax, twidth As Single
        ax = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05 ' arrow length is 5 percent of the picture box width
        twidth = 10 'text width

        xyy.Y = xyy.Y + 2 * ax
        yzx.X = yzx.X - 2 * ax
        xyylab.Y = xyy.Y
        yzxlab.X = yzx.X - twidth

    End Sub


    'to be used for z- negative point direction in both xz and yz windows
    Private Sub zneg(ByRef xzy As System.Drawing.PointF, ByRef yzy As System.Drawing.PointF, _
                     ByRef xzylab As System.Drawing.PointF, ByRef yzylab As System.Drawing.PointF)

        ' Z is vertical in both the XZ and YZ windows, so both tips move from origin−ax to
        ' origin+ax, pointing down on screen, and each label is placed at its new tip.
        Dim ax As Single
        ax = GlbFormDeclaration.frmDraw3d_xy.PicBox.Width * 0.05 ' arrow length is 5 percent of the picture box width

        xzy.Y = xzy.Y + 2 * ax
        yzy.Y = yzy.Y + 2 * ax
        xzylab.Y = xzy.Y
        yzylab.Y = yzy.Y

    End Sub
#End Region

#Region "Draw_Link"

    ''' <summary>
    ''' Resolves the link's end point from AppReg2 and draws from the given start point to it. Block
    ''' ends use the block centre, so a block spanning X1=0 to X2=4 gives x2=2. Node ends use the
    ''' node position, surface ends use a mid point, and XYZ ends use global coordinates. Any other
    ''' AppReg2 value leaves the end at (0,0,0).
    ''' </summary>
    Public Sub Draw_Link_helper(ByVal x1 As Double, _
                                ByVal y1 As Double, _
                                ByVal z1 As Double, _
                                ByVal lnk As GlbLink.Link, _
                                ByVal pen As System.Drawing.Pen, _
                                ByVal brush As System.Drawing.SolidBrush, _
                                Optional ByVal temp As Boolean = False, _
                                Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All, _
                                Optional ByVal draw3d As Boolean = False)

        Dim x2, y2, z2 As Double

        Select Case lnk.AppReg2
            Case GlbLink.LnkAR2Enum.Block

                Dim blk As GlbBlk.Block = lnk.Block2
                x2 = (blk.X1 + blk.X2) * 0.5
                y2 = (blk.Y1 + blk.Y2) * 0.5
                z2 = (blk.Z1 + blk.Z2) * 0.5

            Case GlbLink.LnkAR2Enum.Node

                x2 = lnk.Node2.X
                y2 = lnk.Node2.Y
                z2 = lnk.Node2.Z

            Case GlbLink.LnkAR2Enum.Surface
                ' Only the first entry of Surfaces2 is used, so a link ending on several surfaces
                ' draws to a single end point and needs at least one entry here.
                lnk.Surfaces2(0).getSurfaceMidPt("XYZ", x2, y2, z2)

            Case GlbLink.LnkAR2Enum.XYZ
                x2 = lnk.GetGlbX2
                y2 = lnk.GetGlbY2
                z2 = lnk.GetGlbZ2

        End Select

        ' With draw3d set, one OpenGL line is made in the pen's RGB colour and tagged with the
        ' link's text, but only when both ends are visible. Otherwise the 2D path draws a line
        ' when both ends are visible, a size-4 point at whichever single end is visible, and
        ' nothing when neither is.
        If draw3d Then
            '*** Also Daw3d STMT
            If lnk.IsAR2Visible AndAlso lnk.IsAR1Visible Then
                frmDraw3D.OGLControl.makeLine(x1, y1, z1, x2, y2, z2, pen.Color.R, pen.Color.G, pen.Color.B, True, lnk.ToString)
            End If
        Else
            'not drawing to Draw3D
            'draw link to glb2d picboxes and 2d vtk picboxes
            If lnk.IsAR1Visible Then

                '*** If you see link make it a shorter line. ***
                '*** If you see end point then make it an end point.
                If lnk.IsAR2Visible Then

                    DrawLine(x1, y1, z1, x2, y2, z2, pen, temp, draw2d)

                Else
                    DrawPSet(x1, y1, z1, brush, temp, draw2d, 4)

                End If

            Else
                If lnk.IsAR2Visible Then

                    DrawPSet(x2, y2, z2, brush, temp, draw2d, 4)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resolves start points from AppReg1 and calls Draw_Link_helper once per start entity, so a
    ''' link with several start blocks or surfaces appears as a fan of lines meeting at the same end
    ''' point.
    ''' </summary>
    Sub Draw_Link(ByVal lnk As GlbLink.Link, _
                  ByVal pen As System.Drawing.Pen, _
                  ByVal brush As System.Drawing.SolidBrush, _
                  Optional ByVal temp As Boolean = False, _
                  Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All, _
                  Optional ByVal draw3d As Boolean = False)

        Dim x1, y1, z1 As Double

        Select Case lnk.AppReg1
            Case GlbLink.LnkAR1Enum.BlockCenters, GlbLink.LnkAR1Enum.Block


                For Each blk As GlbBlk.Block In lnk.Blocks1

                    x1 = (blk.X1 + blk.X2) * 0.5 'start of the first link point
                    y1 = (blk.Y1 + blk.Y2) * 0.5
                    z1 = (blk.Z1 + blk.Z2) * 0.5

                    Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
                Next

            ' Every block contributes one start point per face mid point; for example, two blocks
            ' give 12 lines to the end point.
            Case GlbLink.LnkAR1Enum.BlockSurfaces

                For Each blk As GlbBlk.Block In lnk.Blocks1

                    ' BSurfaces_array is read with indices 1 to 6, one per block face.
                    For s As Integer = 1 To 6
                        'this plots a link at each surface mid pt
                        With blk.BSurfaces_array(s)

                            'start the first link point
                            .getSurfaceMidPt("XYZ", x1, y1, z1)
                            Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
                        End With
                    Next

                Next

            Case GlbLink.LnkAR1Enum.Node

                '**node App1 entity ***

                x1 = lnk.Node1.X
                y1 = lnk.Node1.Y
                z1 = lnk.Node1.Z
                Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)

            Case GlbLink.LnkAR1Enum.SurfaceCenters, GlbLink.LnkAR1Enum.Surface

                For Each sf As GlbSurface.Surface In lnk.Surfaces1
                    sf.getSurfaceMidPt("XYZ", x1, y1, z1)
                    Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)
                Next

            Case GlbLink.LnkAR1Enum.XYZ

                x1 = lnk.GetGlbX1
                y1 = lnk.GetGlbY1
                z1 = lnk.GetGlbZ1
                Draw_Link_helper(x1, y1, z1, lnk, pen, brush, temp, draw2d, draw3d)

        End Select
    End Sub


    ''' <summary>
    ''' A single pass over all links. It returns at once when there are none; otherwise it builds
    ''' three pen/brush pairs of width 2, picks one pair per link, and disposes them all after the
    ''' loop.
    ''' </summary>
    Sub Draw_Links(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        If EMod.Links.Count = 0 Then
            'Model has no links. Nothing to draw
            Exit Sub
        End If

        Dim thermpen As System.Drawing.Pen
        Dim thermbrush As System.Drawing.SolidBrush

        Dim elecpen As System.Drawing.Pen
        Dim elecbrush As System.Drawing.SolidBrush

        Dim penused As System.Drawing.Pen
        Dim brushused As System.Drawing.SolidBrush

        Dim thermelecpen As System.Drawing.Pen
        Dim thermelecbrush As System.Drawing.SolidBrush


        thermpen = New System.Drawing.Pen(EMod.LinkThermalColor)
        thermbrush = New System.Drawing.SolidBrush(EMod.LinkThermalColor)
        thermpen.Width = 2

        elecpen = New System.Drawing.Pen(EMod.LinkElectricalColor)
        elecbrush = New System.Drawing.SolidBrush(EMod.LinkElectricalColor)
        elecpen.Width = 2

        thermelecpen = New System.Drawing.Pen(EMod.LinkThermElectricColor)
        thermelecbrush = New System.Drawing.SolidBrush(EMod.LinkThermElectricColor)
        thermelecpen.Width = 2

        For Each lnk As GlbLink.Link In EMod.Links.Values
            ' Only links that are both included and not hidden are drawn.
            If lnk.Include = True AndAlso lnk.Hidden = False Then

                ' Links that are both electrical and thermal are tested first. And (not AndAlso)
                ' evaluates both flags every time. Any link that is not electrical falls to the
                ' thermal colours, whatever its Thermal flag says.
                If lnk.isElectrical = True And lnk.Thermal = True Then
                    penused = thermelecpen
                    brushused = thermelecbrush
                ElseIf lnk.isElectrical = True Then
                    penused = elecpen
                    brushused = elecbrush
                Else
                    penused = thermpen
                    brushused = thermbrush
                End If

                ' temp and draw3d are both False, so this pass always draws to the 2D windows
                ' only.
                Draw_Link(lnk, penused, brushused, False, draw2d, False)


            End If
        Next

        thermpen.Dispose()
        thermbrush.Dispose()
        elecpen.Dispose()
        elecbrush.Dispose()
        thermelecpen.Dispose()
        thermelecbrush.Dispose()

    End Sub
#End Region

#Region "via"
    ''' <summary>
    ''' A via is drawn as an axis-aligned segment. It starts at getXYZ and ends where the coordinate
    ''' along vi.dir reaches xx, which is Surface2's X1/Y1/Z1 or Cpt2. The segment appears only in
    ''' the two windows containing that axis, since in the third it would collapse to a point. For
    ''' example, dir X from (1,2,3) with xx=5 gives (1,2)-(5,2) in XY and (1,3)-(5,3) in XZ.
    ''' </summary>
    Sub Draw_Via(ByVal vi As GlbVia.Via, ByVal pen As System.Drawing.Pen, _
                 Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' Vias whose InputInclude is False draw nothing.
        If vi.InputInclude Then

            Dim x1, y1, z1, xx As Double
            x1 = 0
            y1 = 0
            z1 = 0


            '*** set global locations of points. ** set end value
            If vi.AppReg2 = GlbVia.ViaAREnum.Surface Then
                Select Case vi.dir
                    Case GlbVia.XYZDirEnum.X
                        xx = vi.Surface2.X1

                    Case GlbVia.XYZDirEnum.Y
                        xx = vi.Surface2.Y1

                    Case GlbVia.XYZDirEnum.Z
                        xx = vi.Surface2.Z1

                End Select
            ElseIf vi.AppReg2 = GlbVia.ViaAREnum.XYZ Then
                xx = vi.Cpt2
            End If
            '** set start point
            If vi.AppReg1 = GlbVia.ViaAREnum.Surface Then
                ' A surface-start via with more than one point is skipped entirely rather than
                ' drawn from one of them.
                If vi.Points.Count <= 1 Then
                    'has one start point
                Else
                    'skip drawing junk (should not happen or could have been deleted)
                    Exit Sub
                End If
                vi.getXYZ(x1, y1, z1)

            ElseIf vi.AppReg1 = GlbVia.ViaAREnum.XYZ Then
                vi.getXYZ(x1, y1, z1)
            End If

            ' If dir matches no case, nothing is drawn even though the start and end values were
            ' computed.
            Select Case vi.dir
                Case GlbVia.XYZDirEnum.X
                    '*** pic box xy
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawLineXY(x1, y1, xx, y1, pen)
                    End If

                    '*** pic box xz
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawLineXZ(x1, z1, xx, z1, pen)
                    End If


                Case GlbVia.XYZDirEnum.Y
                    '*** pic box xy
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                        DrawLineXY(x1, y1, x1, xx, pen)
                    End If

                    '*** pic box yz
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        ' DrawLineYZ takes (y,z) pairs, so for a Y-direction via y runs from y1 to
                        ' xx while z stays at z1.
                        DrawLineYZ(y1, z1, xx, z1, pen)
                    End If

                Case GlbVia.XYZDirEnum.Z
                    '*** pic box xz
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
                        DrawLineXZ(x1, z1, x1, xx, pen)
                    End If


                    '*** pic box yz
                    If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
                        ' For a Z-direction via the YZ line keeps y1 fixed and runs z from z1 to
                        ' xx.
                        DrawLineYZ(y1, z1, y1, xx, pen)
                    End If

            End Select

        End If

    End Sub


    ''' <summary>
    ''' One pen in EMod.ViaColor is shared by every via and disposed after the loop; the include
    ''' filter is applied per via inside Draw_Via.
    ''' </summary>
    Sub Draw_Vias(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        Dim penv As New System.Drawing.Pen(EMod.ViaColor)
        For Each vi As GlbVia.Via In EMod.Vias.Values()
            Draw_Via(vi, penv, draw2d)
        Next vi
        penv.Dispose()

    End Sub
#End Region

#Region "BC's"

    ''' <summary>
    ''' Each of the ten condition families is drawn only when its MDI3D checkbox is ticked, in the
    ''' fixed order below. Fans, vents and flowbars are drawn afterwards on every call, whatever the
    ''' checkboxes say.
    ''' </summary>
    Sub Draw_BCs(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        With MDI3D


            If .TempCheckBox.Checked = True Then
                Draw_Temps(draw2d)
            End If

            If .HeatFluxCheckBox.Checked = True Then
                Draw_HFluxes(draw2d)
            End If

            If .HeatedVolCheckBox.Checked = True Then
                Draw_HVols(draw2d)
            End If

            If .ConvectionCheckBox.Checked = True Then
                Draw_Convs(draw2d)
            End If

            If .AmbRadCheckBox.Checked = True Then
                Draw_Rads(draw2d)
            End If

            If .PointSourceCheckBox.Checked = True Then
                Draw_PSources(draw2d)
            End If


            If .VelocityCheckBox.Checked = True Then
                Draw_Vels(draw2d)
            End If

            If .PlaneResistCheckBox.Checked = True Then
                Draw_Resists(draw2d)
            End If

            If .CurrentCheckBox.Checked = True Then
                Draw_Currs(draw2d)
            End If

            If .VoltageCheckBox.Checked = True Then
                Draw_Volts(draw2d)
            End If

        End With

        Draw_Fans(draw2d)
        Draw_Vents(draw2d)
        Draw_Flowbars(draw2d)

    End Sub


    ''' <summary>
    ''' Dispatches on runtime type through a TypeOf chain where the first match wins, so a BC class
    ''' deriving from an earlier listed class would go to that earlier handler. A type not listed
    ''' draws nothing. The temp flag is forwarded unchanged to each handler.
    ''' </summary>
    Public Sub Draw_BC(ByVal bc As GlbBC.BC, Optional ByVal temp As Boolean = False)

        ' As a MIDDLE AUTHORITY DRAW ROUTINE, you MUST increment this list
        ' with any new BC class that you create in Glb_BC

        If TypeOf bc Is Temperature Then
            Draw_Temp(CType(bc, Temperature), temp)

        ElseIf TypeOf bc Is Current Then
            Draw_Curr(CType(bc, Current), temp)

        ElseIf TypeOf bc Is Convection Then
            Draw_Conv(CType(bc, Convection), temp)

        ElseIf TypeOf bc Is HeatFlux Then
            Draw_HFlux(CType(bc, HeatFlux), temp)

        ElseIf TypeOf bc Is HeatedVolume Then
            Draw_HVol(CType(bc, HeatedVolume), temp)

        ElseIf TypeOf bc Is PointSource Then
            Draw_PSource(CType(bc, PointSource), temp)

        ElseIf TypeOf bc Is Radiation Then
            Draw_Rad(CType(bc, Radiation), temp)

        ElseIf TypeOf bc Is Resistance Then
            Draw_Resist(CType(bc, Resistance), temp)

        ElseIf TypeOf bc Is Velocity Then
            Draw_Vel(CType(bc, Velocity), temp)

        ElseIf TypeOf bc Is Voltage Then
            Draw_Volt(CType(bc, Voltage), temp)

        End If
    End Sub

#End Region

End Module
