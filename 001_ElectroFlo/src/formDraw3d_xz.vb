''' <summary>
''' Drives a drawing window for the XZ plane: right-drag draws a rubber-band rectangle and on
''' release zooms to it, middle-drag pans the view, and left-click converts the pixel to model X and
''' Z and passes it to a selection routine chosen by MDI3D's tab and radio buttons. The
''' xminZoom..zmaxZoom fields carry the rectangle across MouseDown, MouseMove and MouseUp, and
''' x1Trans..z2Trans carry the pan anchor and latest point to Timer1_Tick. Xleft, Xright, Ztop and
''' Zbottom track the visible model extents so SizeChanged can re-centre a zoomed view. MouseEnter
''' and MouseLeave toggle MouseOver and Timer1; when not panning, the timer runs hover-highlight
''' routines at the last mouse position. The mouse and timer handlers return early when
''' User.ModelsToBeDrawn() is false.
''' </summary>
Public Class formDraw3d_xz
    ''' <summary>
    ''' Rubber-band corners in PicBox pixels: MouseDown sets both pairs to the press point,
    ''' MouseMove moves only the max pair, and MouseUp swaps them so min &lt;= max before use.
    ''' </summary>
    Public xminZoom As Integer
    Public zminZoom As Integer
    Public xmaxZoom As Integer
    Public zmaxZoom As Integer
    ' Coordinates for translation
    Public x1Trans As Integer
    ''' <summary>
    ''' x1Trans/z1Trans is the pan anchor and x2Trans/z2Trans the latest middle-drag point; each
    ''' timer tick applies their difference and then moves the anchor up to the latest point.
    ''' </summary>
    Public z1Trans As Integer
    Public x2Trans As Integer
    Public z2Trans As Integer
    ' Mimimum and Maximum Values for the scaling of the model
    Public Xleft As Single
    ''' <summary>
    ''' Set from the zoom rectangle, shifted by the model-space drag distance on each pan step, and
    ''' read by SizeChanged to re-centre when XZZoomFlg is set.
    ''' </summary>
    Public Ztop As Single
    Public Xright As Single
    Public Zbottom As Single
    ''' <summary>
    ''' True only between a middle press and its release; Timer1_Tick tests it first, so hover
    ''' highlighting is skipped while panning.
    ''' </summary>
    Public Translating As Boolean = False
    ''' <summary>
    ''' Set on MouseEnter and cleared on MouseLeave; MouseUp reads it to decide whether to restart
    ''' Timer1 after a pan.
    ''' </summary>
    Public MouseOver As Boolean = False
    ''' <summary>
    ''' Last pixel position from moves made without the right or middle button; Timer1_Tick reads
    ''' these through Me because same-named locals shadow them there and in PicBox_MouseDown.
    ''' </summary>
    Public MouseX As Single
    Public MouseY As Single
    '==============================================
    '  NAME: NEW
    '--------------------------------------------------------------
    'DESCRIPTION: All actions that are defined when the 3D window is
    '             is first triggered go in here.
    '===============================================
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MDI3D
        ' Constructing this form therefore also shows the MDI3D parent.
        MDI3D.Show()
    End Sub
    '==============================================
    '  NAME:  formDraw3d_xz_Load
    '===============================================
    Private Sub formDraw3d_xz_Load(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles MyBase.Load
        Try
            GlbDrawE.Graph3d_xz = Me.CreateGraphics
            ' Both layers are sized to the form, not to PicBox; the foreground Image is the layer
            ' MouseMove clears to transparent and draws the zoom rectangle on, leaving
            ' BackgroundImage untouched.
            Dim BMP As Bitmap = New Bitmap(Me.Width, Me.Height)
            Dim BMP2 As Bitmap = New Bitmap(Me.Width, Me.Height)
            PicBox.Image = BMP
            PicBox.BackgroundImage = BMP2
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  Picbox_MouseDown
    '===============================================
    Private Sub PicBox_MouseDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
                                 Handles PicBox.MouseDown
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' User pressed the right mouse button
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' Both corners start at the press point, so a click with no movement gives a 0x0
                ' rectangle, which MouseUp treats as too small and only clears highlights.
                xminZoom = e.X
                xmaxZoom = e.X
                zminZoom = e.Y
                zmaxZoom = e.Y
                ' User pressed the middle mouse button
            ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
                ' Anchor and current point both start at the press point, so a tick before any
                ' movement translates by zero; the timer then applies the drag continuously
                ' instead of only on release.
                TransFlgXZ = True
                Translating = True
                x1Trans = e.X
                z1Trans = e.Y
                x2Trans = e.X
                z2Trans = e.Y
                Timer1.Start()
                ' User pressed the left mouse button
            ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                ' Get the Coordinates being clicked on
                Dim MouseX As Double = getXZxMod(e.X)
                Dim MouseY As Double = getXZzMod(e.Y)
                ' Update the Form to display mouse location
                MDI3D.XLocTextBox.Text = MouseX
                MDI3D.ZLocTextBox.Text = MouseY
                ' When the key-plane or results tab is selected the click goes to that form and
                ' the method returns, so the radio-button logic below only runs for other tabs.
                If MDI3D.TabControl.TabCount > 0 Then
                    Select Case MDI3D.TabControl.SelectedTab.Text
                        ' Logic for tab frmObjKey
                        Case TabFrmObjKey.Text
                            frmObjKey.SelectFirstKeyPlane(MouseX, 0, MouseY, "XZ")
                            Exit Sub
                            ' Logic for tab frmResults
                        Case TabFrmResults.Text
                            frmResults.SelectResultLocation(MouseX, 0, MouseY, "XZ")
                            Exit Sub
                    End Select
                End If
                ' Logic for objects
                If MDI3D.ObjectRadioButton.Checked Then
                    ' If Block is selected
                    If MDI3D.BlockRadioButton.Checked Then
                        Click_Block(MouseX, 0, MouseY, "XZ")
                        ' If Solid is selected
                    ElseIf MDI3D.SolidRadioButton.Checked Then
                        Click_Solid(MouseX, 0, MouseY, "XZ")
                        ' If Link is selected
                    ElseIf MDI3D.LinkRadioButton.Checked Then
                        Click_Link(MouseX, 0, MouseY, "XZ")
                    End If
                    ' Logic for faces selected
                ElseIf MDI3D.SurfaceRadioButton.Checked Then
                    Click_Edge(MouseX, 0, MouseY, "XZ")
                    ' Logic for lengths selected
                ElseIf MDI3D.LengthRadioButton.Checked Then
                    ' Like the other click paths except the XYZ one, the coordinates are passed
                    ' here without snapping.
                    Click_Length(MouseX, 0, MouseY, "XZ", 1)
                ElseIf MDI3D.PointRadioButton.Checked Then
                    If MDI3D.KeyPlanesRadioButton.Checked Then
                        Click_KeyPt(MouseX, 0, MouseY, "XZ")
                    ElseIf MDI3D.XYZRadioButton.Checked Then
                        ' Only the XYZ point path snaps the coordinates with
                        ' getKeyValueWithTolerance before dispatching.
                        MouseX = GlbDefinition.User.getKeyValueWithTolerance(MouseX)
                        MouseY = GlbDefinition.User.getKeyValueWithTolerance(MouseY)
                        Click_XYZ(MouseX, 0, MouseY, "XZ")
                    ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                        Click_Node(MouseX, 0, MouseY, "XZ")
                    End If
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  Picbox_MouseMove
    '===============================================
    Private Sub PicBox_MouseMove(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.MouseEventArgs) _
                                 Handles PicBox.MouseMove
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' User pressed the right mouse button
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim xmin2 As Integer
                Dim zmin2 As Integer
                Dim width As Integer
                Dim height As Integer
                ' The rectangle is normalised for drawing without changing the stored corners;
                ' e.g. press at (50,80), move to (20,100) gives xmin2=20, width=30, zmin2=80,
                ' height=20.
                xmaxZoom = e.X
                zmaxZoom = e.Y

                If xminZoom < xmaxZoom Then
                    xmin2 = xminZoom
                    width = xmaxZoom - xminZoom
                Else
                    xmin2 = xmaxZoom
                    width = xminZoom - xmaxZoom
                End If
                If zminZoom < zmaxZoom Then
                    zmin2 = zminZoom
                    height = zmaxZoom - zminZoom
                Else
                    zmin2 = zmaxZoom
                    height = zminZoom - zmaxZoom
                End If
                Dim g As Graphics
                ' Drawing goes through frmDraw3d_xz rather than Me; clearing to transparent first
                ' erases the previous rectangle so only the current one is shown.
                g = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
                g.Clear(Color.Transparent)
                g.DrawRectangle(Pens.Red, xmin2, zmin2, width, height)
                g.Dispose()
                Me.Refresh()
                ' User pressed the middle mouse button
            ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
                ' Only recorded here; Timer1_Tick performs the actual translation.
                x2Trans = e.X
                z2Trans = e.Y
                ' User did not press the middle or right mouse buttons
            Else
                ' Any move without the right or middle button held, including left-drag, updates
                ' the hover position.
                MouseX = e.X
                MouseY = e.Y
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  Picbox_MouseUp
    '===============================================
    Private Sub PicBox_MouseUp(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs) _
                               Handles PicBox.MouseUp
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' User pressed the right mouse button
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim minWidth As Integer = 10
                Dim width As Integer
                Dim height As Integer
                Dim tempxmin As Integer
                Dim tempzmin As Integer

                ' Swapping makes min <= max, e.g. a drag from (120,40) to (30,90) becomes x
                ' 30..120 and z 40..90, so width=90 and height=50.
                If xmaxZoom < xminZoom Then
                    tempxmin = xmaxZoom
                    xmaxZoom = xminZoom
                    xminZoom = tempxmin
                End If

                If zmaxZoom < zminZoom Then
                    tempzmin = zmaxZoom
                    zmaxZoom = zminZoom
                    zminZoom = tempzmin
                End If

                width = xmaxZoom - xminZoom
                height = zmaxZoom - zminZoom

                ' A side under 10 pixels counts as a click, not a zoom: highlights are cleared and
                ' the view and stored extents stay as they were.
                If width < minWidth Or height < minWidth Then
                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.XZ, False)
                Else
                    frmDraw3d_xz.Refresh()
                    ' With XZZoomFlg set, SizeChanged re-centres on the stored extents instead of
                    ' calling FitView.
                    XZZoomFlg = True
                    ' The extents are read from the pixel corners before XZZoom runs, so they
                    ' match the view the rectangle was drawn on.
                    Xleft = getXZxMod(xminZoom)
                    Ztop = getXZzMod(zminZoom)
                    Xright = getXZxMod(xmaxZoom)
                    Zbottom = getXZzMod(zmaxZoom)
                    XZZoom(xminZoom, zminZoom, width, height)
                    Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.XZ, False)
                    ' After zooming, the rubber-band fields are reset to the whole PicBox.
                    xminZoom = 0
                    zminZoom = 0
                    xmaxZoom = PicBox.Width
                    zmaxZoom = PicBox.Height
                End If
                ' User pressed the middle mouse button
            ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
                ' The final step translates from the anchor, which earlier ticks have already
                ' advanced, to the release point, so only the movement since the last tick is
                ' applied here.
                Translating = False
                Timer1.Stop()
                ' Translate the model, translate the minimum and maximum values
                ' appropriately, and redraw the model
                XZTranslate(x1Trans, z1Trans, e.X, e.Y)
                ' Both edges shift by the same model distance; e.g. if getXZxMod gives 5.0 at
                ' release and 3.0 at the anchor, Xleft and Xright each drop by 2.0.
                Xleft -= (getXZxMod(e.X) - getXZxMod(x1Trans))
                Xright -= (getXZxMod(e.X) - getXZxMod(x1Trans))
                Ztop -= (getXZzMod(e.Y) - getXZzMod(z1Trans))
                Zbottom -= (getXZzMod(e.Y) - getXZzMod(z1Trans))
                Draw_Model(DrawEnum.View_Change, True, Draw2DWindow.XZ, False)
                ' Restarting only while the cursor is still over PicBox resumes hover highlighting
                ' that panning suspended.
                If MouseOver Then Timer1.Start()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  formDraw3d_xz_SizeChanged
    '===============================================
    Private Sub formDraw3d_xz_SizeChanged(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles MyBase.SizeChanged
        Try
            ' New bitmaps are assigned before the old ones are disposed, so PicBox never holds a
            ' disposed image; this runs even when no models are loaded.
            Dim oldImage As Image = PicBox.Image
            Dim oldBackground As Image = PicBox.BackgroundImage
            PicBox.Image = New Bitmap(Me.Width, Me.Height)
            PicBox.BackgroundImage = New Bitmap(Me.Width, Me.Height)
            If oldImage IsNot Nothing Then oldImage.Dispose()
            If oldBackground IsNot Nothing Then oldBackground.Dispose()
            ' Do nothing in this procedue if no models are loaded
            If (Not User.ModelsToBeDrawn()) OrElse frmDraw3d_xz Is Nothing Then Exit Sub
            ' An unzoomed view is simply refitted; a zoomed view keeps its extents and is only
            ' rescaled and re-centred.
            If XZZoomFlg = False Then
                FitView()
            Else
                Dim scrXlen, scrZlen As Single
                Dim xlen, zlen As Double

                scrZlen = frmDraw3d_xz.PicBox.Height
                scrXlen = frmDraw3d_xz.PicBox.Width

                Dim xmin, xmax, zmin, zmax As Double
                xmin = ModelsXmin
                zmin = ModelsZmin
                xmax = ModelsXmax
                zmax = ModelsZmax
                zlen = zmax - zmin
                xlen = xmax - xmin

                ' The axis needing more model units per pixel sets the scale, e.g. zlen=100 on 500
                ' px is 0.2 and xlen=300 on 600 px is 0.5, so XZScale = 600/300 = 2.
                If ((zlen / scrZlen) > (xlen / scrXlen)) Then
                    XZScale = scrZlen / zlen
                    ' Offsets are zeroed before getXZx/getXZz convert the stored extents, and
                    ' those results then give the new offsets.
                    xzXoffset = 0
                    xzZoffset = 0
                    Dim Xl As Double = getXZx(Xleft)
                    Dim Xr As Double = getXZx(Xright)
                    Dim Zt As Double = getXZz(Ztop)
                    Dim Zb As Double = getXZz(Zbottom)
                    ' The offset centres the stored span, e.g. scrXlen=600, Xl=100, Xr=400 gives
                    ' (600-300)/2-100 = 50; the two branches differ only in XZScale.
                    xzXoffset = ((scrXlen - (Xr - Xl)) / 2) - Xl
                    xzZoffset = ((scrZlen - (Zb - Zt)) / 2) - Zt
                Else
                    XZScale = scrXlen / xlen
                    xzXoffset = 0
                    xzZoffset = 0
                    Dim Xl As Double = getXZx(Xleft)
                    Dim Xr As Double = getXZx(Xright)
                    Dim Zt As Double = getXZz(Ztop)
                    Dim Zb As Double = getXZz(Zbottom)
                    xzXoffset = ((scrXlen - (Xr - Xl)) / 2) - Xl
                    xzZoffset = ((scrZlen - (Zb - Zt)) / 2) - Zt
                End If
                ' Every window is redrawn, not just this one.
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  Timer1_Tick
    '===============================================
    Private Sub Timer1_Tick(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) _
                            Handles Timer1.Tick
        ' Exceptions here are caught without calling User.PrintErr, unlike the other handlers, so
        ' a failing tick shows nothing.
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' Each tick translates from the anchor to the latest point and then moves the anchor
            ' there, so successive ticks apply only new movement and the total equals the drag.
            If Translating Then
                XZTranslate(x1Trans, z1Trans, x2Trans, z2Trans)
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                Me.Refresh()
                ' The model-space extents shift with the view so a later SizeChanged re-centres on
                ' what is actually visible.
                Xleft -= (getXZxMod(x2Trans) - getXZxMod(x1Trans))
                Xright -= (getXZxMod(x2Trans) - getXZxMod(x1Trans))
                Ztop -= (getXZzMod(z2Trans) - getXZzMod(z1Trans))
                Zbottom -= (getXZzMod(z2Trans) - getXZzMod(z1Trans))
                x1Trans = x2Trans
                z1Trans = z2Trans
            ElseIf MouseOver Then
                ' With the object radio button checked, only Solid and Block have hover routines;
                ' with Link selected nothing is highlighted.
                If User.MouseOverHighlight() Then
                    Dim MouseX As Double
                    Dim MouseY As Double
                    If MDI3D.ObjectRadioButton.Checked Then
                        ' Get the Coordinates being clicked on
                        MouseX = getXZxMod(Me.MouseX)
                        MouseY = getXZzMod(Me.MouseY)
                        ' Make sure the coordinates are on a key value
                        MouseX = GlbDefinition.User.getKeyValueWithTolerance(MouseX)
                        MouseY = GlbDefinition.User.getKeyValueWithTolerance(MouseY)
                        ' If Solid is selected
                        If MDI3D.SolidRadioButton.Checked Then
                            Mouse_Solid(MouseX, 0, MouseY, "XZ")
                            ' If Block is selected
                        ElseIf MDI3D.BlockRadioButton.Checked Then
                            Mouse_Block(MouseX, 0, MouseY, "XZ")
                        End If
                    ElseIf MDI3D.SurfaceRadioButton.Checked Then
                        ' Get the Coordinates being clicked on
                        MouseX = getXZxMod(Me.MouseX)
                        MouseY = getXZzMod(Me.MouseY)
                        ' Make sure the coordinates are on a key value
                        MouseX = GlbDefinition.User.getKeyValueWithTolerance(MouseX)
                        MouseY = GlbDefinition.User.getKeyValueWithTolerance(MouseY)
                        Mouse_Surface(MouseX, 0, MouseY, "XZ")
                    ElseIf MDI3D.LengthRadioButton.Checked Then
                        ' Get the Coordinates being clicked on
                        MouseX = getXZxMod(Me.MouseX)
                        MouseY = getXZzMod(Me.MouseY)
                        ' Make sure the coordinates are on a key value
                        MouseX = GlbDefinition.User.getKeyValueWithTolerance(MouseX)
                        MouseY = GlbDefinition.User.getKeyValueWithTolerance(MouseY)
                        If MDI3D.KeyPlanesRadioButton.Checked Then
                            Mouse_KeyPt(MouseX, 0, MouseY, "XZ")
                        ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                            Mouse_Node(MouseX, 0, MouseY, "XZ")
                        End If
                    ElseIf MDI3D.PointRadioButton.Checked Then
                        ' Get the Coordinates being clicked on
                        MouseX = getXZxMod(Me.MouseX)
                        MouseY = getXZzMod(Me.MouseY)
                        ' Make sure the coordinates are on a key value
                        MouseX = GlbDefinition.User.getKeyValueWithTolerance(MouseX)
                        MouseY = GlbDefinition.User.getKeyValueWithTolerance(MouseY)
                        If MDI3D.KeyPlanesRadioButton.Checked Then
                            Mouse_KeyPt(MouseX, 0, MouseY, "XZ")
                        ElseIf MDI3D.ElmtCtrRadioButton.Checked Then
                            Mouse_Node(MouseX, 0, MouseY, "XZ")
                        End If
                    End If
                    ' These boxes update whenever highlighting is on; if no radio branch matched,
                    ' the locals keep their default 0 and 0 is shown.
                    MDI3D.XLocTextBox.Text = MouseX
                    MDI3D.YLocTextBox.Text = ""
                    MDI3D.ZLocTextBox.Text = MouseY
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    '==============================================
    '  NAME:  PicBox_MouseEnter
    '===============================================
    Private Sub PicBox_MouseEnter(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles Picbox.MouseEnter
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' The timer runs while the cursor is over PicBox so hover highlighting can follow
            ' MouseX/MouseY.
            MouseOver = True
            Timer1.Start()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    '==============================================
    '  NAME:  PicBox_MouseLeave
    '===============================================
    Private Sub PicBox_MouseLeave(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles Picbox.MouseLeave
        Try
            ' Do nothing in this procedue if no models are loaded
            If Not User.ModelsToBeDrawn() Then Exit Sub
            ' Stopping the timer here ends hover highlighting and any timer-driven panning until
            ' the cursor returns or a pan is released.
            Timer1.Stop()
            MouseOver = False
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
