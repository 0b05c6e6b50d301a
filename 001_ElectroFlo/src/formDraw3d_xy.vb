''' <summary>
''' Shows the XY view of the model in PicBox and turns mouse input into view changes and selections.
''' A right-button drag draws a red rubber-band rectangle on the PicBox image and, on release, zooms
''' to it. A middle-button drag pans the view, with Timer1 applying each step while the button is
''' held. A left click converts the pixel to model coordinates and hands it to a selection routine
''' chosen by the active tab or radio buttons. Xleft, Ytop, Xright and Ybottom hold the visible
''' model window, which zoom and pan update and the resize handler recentres while XYZoomFlg is set.
''' </summary>
Public Class formDraw3d_xy

    ''' <summary>
    ''' Rubber-band corners in pixels: all four are set to the press point on right-button down, the
    ''' max pair follows the drag, and MouseUp puts them in ascending order. After a zoom they are
    ''' reset to cover the whole picture box.
    ''' </summary>
    Public xminZoom As Integer
    Public yminZoom As Integer
    Public xmaxZoom As Integer
    Public ymaxZoom As Integer

    ''' <summary>
    ''' Pan anchor (1) and current pointer (2) in pixels. Each timer tick pans by their difference
    ''' and then moves the anchor to the current point, so a tick applies only the motion since the
    ''' previous one.
    ''' </summary>
    Public x1Trans As Integer
    Public y1Trans As Integer
    Public x2Trans As Integer
    Public y2Trans As Integer

    ''' <summary>
    ''' Model-space bounds of the visible region. They are set from the zoom rectangle through
    ''' getXYxMod/getXYyMod, shifted by every pan step, and centred by the resize handler while a
    ''' zoom is active.
    ''' </summary>
    Public Xleft As Double
    Public Ytop As Double
    Public Xright As Double
    Public Ybottom As Double

    ''' <summary>
    ''' Translating is true only between middle-button down and up, and it switches Timer1_Tick into
    ''' panning. MouseOver lets the tick run hover highlighting and decides whether the timer
    ''' restarts after a pan.
    ''' </summary>
    Public Translating As Boolean = False
    Public MouseOver As Boolean = False
    ''' <summary>
    ''' Last pixel position recorded while neither the right nor the middle button is held; the
    ''' tick's hover lookup reads it.
    ''' </summary>
    Public MouseX As Double, MouseY As Double


    ''' <summary>
    ''' Makes the form a child of MDI3D and shows that parent. Any exception goes to User.PrintErr
    ''' instead of propagating.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
            MdiParent = MDI3D
            MDI3D.Show()

        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Both bitmaps are sized to the whole form, not to the picture box. The foreground image is
    ''' the layer MouseMove draws the rubber band on.
    ''' </summary>
    Private Sub formDraw3d_xy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Graph3d_xy = Me.CreateGraphics
            Dim Graph As New Bitmap(Me.Width, Me.Height)
            Dim BackGraph As New Bitmap(Me.Width, Me.Height)
            PicBox.Image = Graph
            PicBox.BackgroundImage = BackGraph
        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Starting Timer1 here is what drives hover highlighting in Timer1_Tick while the pointer is
    ''' inside the picture box.
    ''' </summary>
    Private Sub PicBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicBox.MouseEnter
        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            MouseOver = True
            Timer1.Start()


        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Right press anchors a zoom rectangle, middle press starts a pan and sets the shared
    ''' TransFlgXY, and left press selects at the clicked point with z fixed at 0 on the "XY" plane.
    ''' </summary>
    Private Sub PicBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseDown

        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            If e.Button = MouseButtons.Right Then

                xminZoom = e.X
                xmaxZoom = e.X
                yminZoom = e.Y
                ymaxZoom = e.Y

            ElseIf e.Button = MouseButtons.Middle Then
                TransFlgXY = True

                Translating = True
                x1Trans = e.X
                y1Trans = e.Y
                x2Trans = e.X
                y2Trans = e.Y

                Timer1.Start()

            ElseIf e.Button = MouseButtons.Left Then

                Dim xloc As Double = getXYxMod(e.X)
                Dim yloc As Double = getXYyMod(e.Y)


                MDI3D.XLocTextBox.Text = xloc
                MDI3D.YLocTextBox.Text = yloc

                ' If the selected tab's caption matches the key-plane or results tab, the click
                ' goes only to that form. The radio-button dispatch below is then skipped.
                If MDI3D.TabControl.TabCount > 0 Then
                    Select Case MDI3D.TabControl.SelectedTab.Text
                        Case TabFrmObjKey.Text
                            frmObjKey.SelectFirstKeyPlane(xloc, yloc, 0.0, "XY")
                            Exit Sub

                        Case TabFrmResults.Text
                            frmResults.SelectResultLocation(xloc, yloc, 0.0, "XY")
                            Exit Sub

                    End Select
                End If

                ' The radio buttons choose which Click_ routine receives the point. Only the XYZ
                ' mode snaps the coordinates through getKeyValueWithTolerance first.
                If MDI3D.ObjectRadioButton.Checked Then
                    If MDI3D.BlockRadioButton.Checked Then
                        Click_Block(xloc, yloc, 0.0, "XY")
                    ElseIf MDI3D.SolidRadioButton.Checked Then
                        Click_Solid(xloc, yloc, 0.0, "XY")
                    ElseIf MDI3D.LinkRadioButton.Checked Then
                        Click_Link(xloc, yloc, 0.0, "XY")
                    End If

                ElseIf MDI3D.SurfaceRadioButton.Checked Then
                    Click_Edge(xloc, yloc, 0.0, "XY")

                ElseIf MDI3D.LengthRadioButton.Checked Then
                    Click_Length(xloc, yloc, 0.0, "XY", 1)

                ElseIf MDI3D.PointRadioButton.Checked Then
                    If MDI3D.KeyPlanesRadioButton.Checked Then
                        Click_KeyPt(xloc, yloc, 0.0, "XY")
                    ElseIf MDI3D.XYZRadioButton.Checked Then
                        xloc = User.getKeyValueWithTolerance(xloc)
                        yloc = User.getKeyValueWithTolerance(yloc)
                        Click_XYZ(xloc, yloc, 0.0, "XY")
                    ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                        Click_Node(xloc, yloc, 0.0, "XY")
                    End If
                End If
            End If
        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Right drag redraws the rubber band, middle drag only records the pan target for the timer,
    ''' and any other movement records the hover position.
    ''' </summary>
    Private Sub PicBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseMove
        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            If e.Button = MouseButtons.Right Then

                Dim GraphicMap As Graphics


                xmaxZoom = e.X
                ymaxZoom = e.Y

                Dim x As Integer
                Dim width As Integer

                Dim y As Integer
                Dim height As Integer

                ' Normalises the rectangle so width and height are never negative, whichever way
                ' the mouse moved. For example, a press at (200,50) with the pointer at (120,90)
                ' gives x=120, width=80, y=50, height=40.
                If xminZoom < xmaxZoom Then
                    x = xminZoom
                    width = xmaxZoom - xminZoom
                Else
                    x = xmaxZoom
                    width = xminZoom - xmaxZoom
                End If

                If yminZoom < ymaxZoom Then
                    y = yminZoom
                    height = ymaxZoom - yminZoom
                Else
                    y = ymaxZoom
                    height = yminZoom - ymaxZoom
                End If


                ' Clearing the foreground image to transparent leaves only the current rectangle
                ' visible, and the background image is untouched. The image is reached through
                ' frmDraw3d_xy rather than Me.
                GraphicMap = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
                GraphicMap.Clear(Color.Transparent)
                GraphicMap.DrawRectangle(Pens.Red, x, y, width, height)
                GraphicMap.Dispose()

                Me.Refresh()

            ElseIf e.Button = MouseButtons.Middle Then
                x2Trans = e.X
                y2Trans = e.Y
            Else

                MouseX = e.X
                MouseY = e.Y
            End If


        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    Private Sub PicBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicBox.MouseUp
        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            If e.Button = MouseButtons.Right Then

                ' A rectangle narrower or shorter than clk (10 pixels) is treated as a plain
                ' click. Highlights are cleared, no zoom happens, and the zoom fields keep their
                ' press and release values.
                Dim clk As Integer = 10
                Dim width As Integer
                Dim height As Integer

                ' Swaps corners so min is the top-left and max the bottom-right before the model
                ' bounds are taken.
                If xmaxZoom < xminZoom Then
                    Dim temp As Integer = xmaxZoom
                    xmaxZoom = xminZoom
                    xminZoom = temp
                End If

                If ymaxZoom < yminZoom Then
                    Dim temp As Integer = ymaxZoom
                    ymaxZoom = yminZoom
                    yminZoom = temp
                End If

                width = xmaxZoom - xminZoom
                height = ymaxZoom - yminZoom

                If width < clk Or height < clk Then
                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.XY, False)
                    Exit Sub
                End If

                frmDraw3d_xy.Refresh()

                ' XYZoomFlg tells the resize handler to keep this window instead of calling
                ' FitView.
                XYZoomFlg = True
                ' The bounds are read before XYZoom changes the view, so the pixel-to-model
                ' mapping used here is the one the rectangle was drawn in.
                Xleft = getXYxMod(xminZoom)
                Ytop = getXYyMod(yminZoom)
                Xright = getXYxMod(xmaxZoom)
                Ybottom = getXYyMod(ymaxZoom)

                XYZoom(xminZoom, yminZoom, width, height)
                Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.XY, False)

                ' Resets the zoom corners to the full picture box once the zoom is applied.
                xminZoom = 0
                yminZoom = 0
                xmaxZoom = PicBox.Width
                ymaxZoom = PicBox.Height

            ElseIf e.Button = MouseButtons.Middle Then
                ' Stopping the timer first keeps a tick from applying the same motion again.
                ' x1Trans is the anchor as last advanced by the tick, so this final step covers
                ' only the remaining movement.
                Timer1.Stop()
                Translating = False


                XYTranslate(x1Trans, y1Trans, e.X, e.Y)

                ' Each bound is reduced by the model-space distance between the anchor and the
                ' release point, so the stored window follows the pan.
                Xleft -= (getXYxMod(e.X) - getXYxMod(x1Trans))
                Xright -= (getXYxMod(e.X) - getXYxMod(x1Trans))

                Ytop -= (getXYyMod(e.Y) - getXYyMod(y1Trans))
                Ybottom -= (getXYyMod(e.Y) - getXYyMod(y1Trans))

                ' The pan redraws every 2D window, while a zoom redraws only the XY one.
                Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.All, False)
                ' Restarts the timer only if the pointer is still over the picture box, so hover
                ' highlighting resumes.
                If MouseOver Then Timer1.Start()

            End If


        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Stopping the timer here ends hover highlighting once the pointer leaves.
    ''' </summary>
    Private Sub PicBox_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicBox.MouseLeave
        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            Timer1.Stop()
            MouseOver = False

        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' New form-sized bitmaps are assigned before the old ones are disposed, so PicBox never holds
    ''' a disposed image. This runs before the ModelsToBeDrawn check, so the bitmaps track the size
    ''' even with no model.
    ''' </summary>
    Private Sub formDraw3d_xy_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            Dim oldImage As Image = PicBox.Image
            Dim oldBackImage As Image = PicBox.BackgroundImage
            PicBox.Image = New Bitmap(Me.Width, Me.Height)
            PicBox.BackgroundImage = New Bitmap(Me.Width, Me.Height)
            If oldImage IsNot Nothing Then oldImage.Dispose()
            If oldBackImage IsNot Nothing Then oldBackImage.Dispose()
            If Not (User.ModelsToBeDrawn) Then Exit Sub
            If frmDraw3d_xy Is Nothing Then Exit Sub

            If XYZoomFlg = False Then
                'Window has been resized, and even minimised...
                FitView()

            Else

                ' Scale comes from the whole model's extents, but the offsets centre the saved
                ' window. Example: a 400x300 box with a model 100 wide and 50 high gives 50/300 <
                ' 100/400, so horizontal fit and XYScale=4. With both offsets zeroed, getXYx gives
                ' raw scaled positions. If xy1=40 and xy2=240, then xyXoffset=(400-200)/2-40=60
                ' places the window from 100 to 300.
                Dim pboxH As Single = frmDraw3d_xy.PicBox.Height
                Dim pboxW As Single = frmDraw3d_xy.PicBox.Width
                Dim xMin As Double = ModelsXmin
                Dim yMin As Double = ModelsYmin
                Dim xMax As Double = ModelsXmax
                Dim yHgt As Double = (ModelsYmax - yMin)
                Dim xWid As Double = (xMax - xMin)

                If (yHgt / pboxH > xWid / pboxW) Then
                    '-------- choose vertical fit ---------------

                    XYScale = (pboxH / yHgt)
                    xyXoffset = 0
                    xyYoffset = 0

                    Dim xy1 As Single = getXYx(Xleft)
                    Dim xy2 As Single = getXYx(Xright)
                    Dim xy3 As Single = getXYy(Ytop)
                    Dim xy4 As Single = getXYy(Ybottom)

                    xyXoffset = (pboxW - (xy2 - xy1)) / 2 - xy1
                    xyYoffset = (pboxH - (xy4 - xy3)) / 2 - xy3
                Else
                    '------------ choose horizontal fit ---------
                    XYScale = (pboxW / xWid)

                    xyXoffset = 0
                    xyYoffset = 0

                    Dim xy1 As Single = getXYx(Xleft)
                    Dim xy2 As Single = getXYx(Xright)
                    Dim xy3 As Single = getXYy(Ytop)
                    Dim xy4 As Single = getXYy(Ybottom)


                    xyXoffset = (pboxW - (xy2 - xy1)) / 2 - xy1
                    xyYoffset = (pboxH - (xy4 - xy3)) / 2 - xy3

                End If

                ' Redraws every window with highlights cleared so the new scale and offsets take
                ' effect.
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)


            End If
        Catch ex As System.Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub
    ''' <summary>
    ''' Fires repeatedly while the timer runs. It either applies the pending pan step or, when not
    ''' panning, performs hover lookup at the last recorded pointer position.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Try
            If Not (User.ModelsToBeDrawn) Then Exit Sub

            If Translating = True Then

                XYTranslate(x1Trans, y1Trans, x2Trans, y2Trans)

                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                Me.Refresh()

                ' The shift is measured with the mapping after XYTranslate, the same order MouseUp
                ' uses.
                Xleft -= (getXYxMod(x2Trans) - getXYxMod(x1Trans))
                Xright -= (getXYxMod(x2Trans) - getXYxMod(x1Trans))

                Ytop -= (getXYyMod(y2Trans) - getXYyMod(y1Trans))
                Ybottom -= (getXYyMod(y2Trans) - getXYyMod(y1Trans))

                x1Trans = x2Trans
                y1Trans = y2Trans

            ElseIf MouseOver Then

                ' Hover lookup happens only when User.MouseOverHighlight is enabled.
                If User.MouseOverHighlight = False Then Exit Sub

                Dim xloc As Double
                Dim yloc As Double

                ' Each mode converts the stored pointer to model coordinates and snaps it with
                ' getKeyValueWithTolerance. The Length and Point modes share the same key-point or
                ' node dispatch.
                If MDI3D.ObjectRadioButton.Checked Then
                    xloc = getXYxMod(MouseX)
                    yloc = getXYyMod(MouseY)
                    xloc = User.getKeyValueWithTolerance(xloc)
                    yloc = User.getKeyValueWithTolerance(yloc)

                    If MDI3D.SolidRadioButton.Checked Then


                        Mouse_Solid(xloc, yloc, 0.0, "XY")

                    ElseIf MDI3D.BlockRadioButton.Checked Then

                        Mouse_Block(xloc, yloc, 0.0, "XY")

                    End If

                ElseIf MDI3D.SurfaceRadioButton.Checked Then

                    xloc = getXYxMod(MouseX)
                    yloc = getXYyMod(MouseY)
                    xloc = User.getKeyValueWithTolerance(xloc)
                    yloc = User.getKeyValueWithTolerance(yloc)

                    Mouse_Surface(xloc, yloc, 0.0, "XY")

                ElseIf MDI3D.LengthRadioButton.Checked Then
                    xloc = getXYxMod(MouseX)
                    yloc = getXYyMod(MouseY)
                    xloc = User.getKeyValueWithTolerance(xloc)
                    yloc = User.getKeyValueWithTolerance(yloc)

                    If MDI3D.KeyPlanesRadioButton.Checked Then
                        Mouse_KeyPt(xloc, yloc, 0.0, "XY")

                    ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                        Mouse_Node(xloc, yloc, 0.0, "XY")

                    End If


                ElseIf MDI3D.PointRadioButton.Checked Then
                    xloc = getXYxMod(MouseX)
                    yloc = getXYyMod(MouseY)
                    xloc = User.getKeyValueWithTolerance(xloc)
                    yloc = User.getKeyValueWithTolerance(yloc)


                    If MDI3D.KeyPlanesRadioButton.Checked Then
                        Mouse_KeyPt(xloc, yloc, 0.0, "XY")

                    ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                        Mouse_Node(xloc, yloc, 0.0, "XY")

                    End If


                End If

                ' If no radio branch matched, xloc and yloc keep their default of 0 and the boxes
                ' show 0. Z is blanked because the XY pointer gives no depth.
                MDI3D.XLocTextBox.Text = xloc
                MDI3D.YLocTextBox.Text = yloc
                MDI3D.ZLocTextBox.Text = ""

            End If


        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub formDraw3d_xy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub PicBox_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicBox.MouseHover
        If MouseOver Then
        End If
    End Sub

End Class
