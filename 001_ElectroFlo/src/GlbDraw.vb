' Renders the current models into three orthographic 2D views (XY, XZ, YZ) and holds the shared
' drawing state: scales, offsets, zoom flags, selection lists and colour settings. Each view's
' picture box has two layers: a BackgroundImage, cleared to the model background colour, and an
' Image overlay, cleared to transparent for highlights. Draw_Model is the entry point. It clears
' highlights, may hand off to the results plane, clears backgrounds, recolours every model, resets
' unzoomed views, draws grid and shadow, then draws each model's mesh, blocks, axes, links, vias
' and BCs, and finally draws the current-geometry highlights. Most routines read the global CMod,
' so Draw_Model points CMod at each model in turn and restores it afterwards. The
' ModelsX/Y/Zmin/max properties give the key-point extent across all models.
Partial Module GlbDraw

#Region "Declarations"

    Public Graph3d_yz As Graphics 'Clip_x since rotated
    Public Graph3d_xz As Graphics 'Clip_y since rotated
    Public Graph3d_xy As Graphics
    Public GraphOGL As Graphics
    Public ColorSpec As Graphics

    Public XYScale, XZScale, YZScale As Double
    Public xyXoffset, xzXoffset As Double
    Public xyYoffset, xzZoffset, yzYoffset, yzZoffset As Double
    ''' <summary>
    ''' When a view's flag is False, Draw_Model calls that view's zoom reset before drawing it, so a
    ''' custom zoom survives a redraw only while the flag is True.
    ''' </summary>
    Public XYZoomFlg, XZZoomFlg, YZZoomFlg As Boolean
    Public TransFlgXY, TransFlgXZ, TransFlgYZ As Boolean
    ''' <summary>
    ''' When this equals 1, Draw_Model skips clearing the three background images, so new drawing
    ''' lands on top of what was already there.
    ''' </summary>
    Public INoClrDrSR As Byte
    Public FirstPointX, FirstPointY, FirstPointZ As Single
    Public LastBlock As Block
    Public LastSolid As Solid
    Public LastSurface As Surface
    Public LastPointX, LastPointY As Single
    Public LoadingSoDontDraw As Boolean

    Public LinePen As Pen = New Pen(Color.Blue)
    Public DefaultZoom As Single = 0.8
    Public ZoomXY As Single = 0.8
    Public ZoomXZ As Single = 0.8
    Public ZoomYZ As Single = 0.8
    ''' <summary>
    ''' Draw_Model draws key planes only for models held in this list; every other drawn model gets
    ''' its mesh and blocks without key planes.
    ''' </summary>
    Public KeyModelsDrawn As List(Of Model) = New List(Of Model)
    Public MeshModelsDrawn As List(Of Model) = New List(Of Model)

    ''' <summary>
    ''' Backing field for the colour mode; change it through SetColorType so that a real change also
    ''' recolours the current model's blocks.
    ''' </summary>
    Private _Color_type As formColor.ColorByEnum = formColor.ColorByEnum.Solid

    Public PossibleBlocks As List(Of Block) = New List(Of Block)
    Public PossibleSolids As List(Of Solid) = New List(Of Solid)
    Public PossibleSurfaces As List(Of Surface) = New List(Of Surface)
    ''' <summary>
    ''' Holds a mix of Block, Solid and Surface objects that Draw_CurrentGeometry draws in the
    ''' highlight colour; objects of any other type are ignored there.
    ''' </summary>
    Public CurrentGeometry As List(Of Object) = New List(Of Object)
    Public FirstPointDone As Boolean = False
    Public FirstCoords As String = ""
    Public DefaultColor As Color = Color.Cyan
    Public SpectrumColors As List(Of Color) = New List(Of Color)
    Public lstSpectrumColors As List(Of Color) = New List(Of Color)

    Function Color_Type() As formColor.ColorByEnum
        Return _Color_type
    End Function
    ''' <summary>
    ''' Recolours only when the mode actually changes, so setting the same value twice costs
    ''' nothing; if CMod is Nothing the new mode is stored and no recolour happens.
    ''' </summary>
    Sub SetColorType(ByVal colType_ As formColor.ColorByEnum)
        If colType_ <> _Color_type Then
            _Color_type = colType_
            If CMod IsNot Nothing Then
                CMod.ReColorBlocks()
            End If
        End If
    End Sub


#End Region


#Region "Functions"


    ''' <summary>
    ''' Picks the model with the smallest FirstXkeyVal, counting only models that have at least one
    ''' X key point. The strict comparison keeps the earlier model on ties. For models with
    ''' FirstXkeyVal 2 and -1 plus one with no key points, it returns -1; with no qualifying model
    ''' it returns 0.
    ''' </summary>
    Public ReadOnly Property ModelsXmin() As Double
        Get
            Dim indexOfMinPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsX.Count > 0 Then
                    If indexOfMinPrevious = -1 Then
                        indexOfMinPrevious = i
                    ElseIf GlbModels(i).FirstXkeyVal < GlbModels(indexOfMinPrevious).FirstXkeyVal Then
                        indexOfMinPrevious = i
                    End If
                End If
            Next
            If indexOfMinPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMinPrevious).FirstXkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same scan as ModelsXmin but keeps the largest LastXkeyVal, e.g. 5 and 9 give 9; returns 0
    ''' when no model has X key points.
    ''' </summary>
    Public ReadOnly Property ModelsXmax() As Double
        Get
            Dim indexOfMaxPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsX.Count > 0 Then
                    If indexOfMaxPrevious = -1 Then
                        indexOfMaxPrevious = i
                    ElseIf GlbModels(i).LastXkeyVal > GlbModels(indexOfMaxPrevious).LastXkeyVal Then
                        indexOfMaxPrevious = i
                    End If
                End If
            Next
            If indexOfMaxPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMaxPrevious).LastXkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Y counterpart of ModelsXmin, using KeyPntsY and FirstYkeyVal; returns 0 when no model has Y
    ''' key points.
    ''' </summary>
    Public ReadOnly Property ModelsYmin() As Double
        Get
            Dim indexOfMinPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsY.Count > 0 Then
                    If indexOfMinPrevious = -1 Then
                        indexOfMinPrevious = i
                    ElseIf GlbModels(i).FirstYkeyVal < GlbModels(indexOfMinPrevious).FirstYkeyVal Then
                        indexOfMinPrevious = i
                    End If
                End If
            Next
            If indexOfMinPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMinPrevious).FirstYkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Y counterpart of ModelsXmax, using LastYkeyVal over models that have Y key points, else 0.
    ''' </summary>
    Public ReadOnly Property ModelsYmax() As Double
        Get
            Dim indexOfMaxPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsY.Count > 0 Then
                    If indexOfMaxPrevious = -1 Then
                        indexOfMaxPrevious = i
                    ElseIf GlbModels(i).LastYkeyVal > GlbModels(indexOfMaxPrevious).LastYkeyVal Then
                        indexOfMaxPrevious = i
                    End If
                End If
            Next
            If indexOfMaxPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMaxPrevious).LastYkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Z counterpart of ModelsXmin, using KeyPntsZ and FirstZkeyVal, else 0.
    ''' </summary>
    Public ReadOnly Property ModelsZmin() As Double
        Get
            Dim indexOfMinPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsZ.Count > 0 Then
                    If indexOfMinPrevious = -1 Then
                        indexOfMinPrevious = i
                    ElseIf GlbModels(i).FirstZkeyVal < GlbModels(indexOfMinPrevious).FirstZkeyVal Then
                        indexOfMinPrevious = i
                    End If
                End If
            Next
            If indexOfMinPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMinPrevious).FirstZkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Z counterpart of ModelsXmax, using LastZkeyVal, else 0.
    ''' </summary>
    Public ReadOnly Property ModelsZmax() As Double
        Get
            Dim indexOfMaxPrevious As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels(i).MeshProperties.KeyPntsZ.Count > 0 Then
                    If indexOfMaxPrevious = -1 Then
                        indexOfMaxPrevious = i
                    ElseIf GlbModels(i).LastZkeyVal > GlbModels(indexOfMaxPrevious).LastZkeyVal Then
                        indexOfMaxPrevious = i
                    End If
                End If
            Next
            If indexOfMaxPrevious = -1 Then
                Return 0
            Else
                Return GlbModels(indexOfMaxPrevious).LastZkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Clears only the transparent overlay (Image), leaving the background drawing intact. All
    ''' three views share one Try, so an exception in one view, such as a missing image, silently
    ''' stops the later views from being cleared.
    ''' </summary>
    Sub ClearHighlights(Optional ByVal draw2D As Draw2DWindow = Draw2DWindow.All)
        Try
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY Then
                Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
                graph.Clear(Color.Transparent)
                graph.Dispose()
            End If
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ Then
                Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
                graph.Clear(Color.Transparent)
                graph.Dispose()
            End If
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ Then
                Dim graph As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
                graph.Clear(Color.Transparent)
                graph.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub
    
    ''' <summary>
    ''' True clears the background layer to CMod's background colour, which needs CMod to be set;
    ''' False clears the overlay to transparent. Unlike ClearHighlights, exceptions are not caught
    ''' here.
    ''' </summary>
    Sub ClearXY(Optional ByVal blnBackground As Boolean = True)
        If blnBackground Then
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)
            graph.Clear(CMod.BackgroundColor)
            graph.Dispose()
        Else
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.Image)
            graph.Clear(Color.Transparent)
            graph.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' XZ counterpart of ClearXY, with the same two-layer choice.
    ''' </summary>
    Sub ClearXZ(Optional ByVal blnBackground As Boolean = True)
        If blnBackground Then
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)
            graph.Clear(CMod.BackgroundColor)
            graph.Dispose()
        Else
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.Image)
            graph.Clear(Color.Transparent)
            graph.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' YZ counterpart of ClearXY, with the same two-layer choice.
    ''' </summary>
    Sub ClearYZ(Optional ByVal blnBackground As Boolean = True)
        If blnBackground Then
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.BackgroundImage)
            graph.Clear(CMod.BackgroundColor)
            graph.Dispose()
        Else
            Dim graph As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.Image)
            graph.Clear(Color.Transparent)
            graph.Dispose()
        End If
    End Sub

    Sub Draw_Model(Optional ByVal DrawType As DrawEnum = DrawEnum.Geometry_Change, Optional ByVal refresh As Boolean = True, Optional ByVal draw2D As Draw2DWindow = Draw2DWindow.All, Optional ByVal Recreate3D As Boolean = False)
        'draw2D identifies which picture box's graphic(s) are being request to be drawn in.  If drawType =   GeometryChange we want to redraw everything in the picture boxes, drawType = Selection we are not redrawing the background and grid lines, draw 2D windows will highlight which object or objects what have been selected on one or all of the 2D graphics.

        Dim TmpModel, LoopedModel As Model

        ' Returns before anything else, so even highlight clearing and refresh are suppressed.
        If User.DontDraw Then Exit Sub

        ' Highlights are cleared for every draw type, which is why a Clear_Highlights request
        ' needs only an optional refresh afterwards.
        ClearHighlights(draw2D)
        If DrawType = DrawEnum.Clear_Highlights Then
            If refresh Then RefreshGraphics()
            Exit Sub
        End If
        'ResultsOnly mode redraw special
        If MDI3D.TabControl.Contains(frmResults) Then
            If ((draw2D = Draw2DWindow.XY AndAlso frmResults.ZRadioButton.Checked) OrElse
                (draw2D = Draw2DWindow.XZ AndAlso frmResults.YRadioButton.Checked) OrElse
                (draw2D = Draw2DWindow.YZ AndAlso frmResults.XRadioButton.Checked)) Then
                frmResults.DrawXYZPlane()
                Exit Sub
            End If
        End If

        ' If any background clear throws, the routine exits at once and draws nothing more for
        ' this call.
        If GlbDraw.INoClrDrSR <> 1 Then
            Try
                If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY) Then
                    Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)
                    graph.Clear(CMod.BackgroundColor)
                    graph.Dispose()
                End If
                If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ) Then
                    Dim graph As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)
                    graph.Clear(CMod.BackgroundColor)
                    graph.Dispose()
                End If
                If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ) Then
                    Dim graph As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.BackgroundImage)
                    graph.Clear(CMod.BackgroundColor)
                    graph.Dispose()
                End If
            Catch ex As Exception
                Exit Sub
            End Try
        End If

        If User.ModelsToBeDrawn Then
            ' CMod is pointed at each model while its colours and priorities are computed, then
            ' restored, so the caller's current model is the same after the loop.
            Dim saveModel As Model = CMod

            For Each TmpModel In GlbModels
                CMod = TmpModel
                TmpModel.Block_Color()
                TmpModel.Block_Priority()
            Next
            CMod = saveModel

            ' Zoom is reset only for the views being drawn and only when that view is not zoomed.
            If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY) Then
                If Not XYZoomFlg Then ResetXYZoom()
            End If
            If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ) Then
                If Not XZZoomFlg Then ResetXZZoom()
            End If
            If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ) Then
                If Not YZZoomFlg Then ResetYZZoom()
            End If
            ' Grid and shadow elements are drawn once, before the per-model loop, not once per
            ' model.
            Draw_Grid(draw2D)
            Draw_ShadowElts_Nodes(draw2D)

            ' Each routine in the loop reads CMod, so CMod is set to the model being drawn and
            ' restored after. Draw_Axes does not depend on CMod, so the axis triad is repainted at
            ' the same screen spot for every drawn model.
            saveModel = CMod
            For Each LoopedModel In GlbModels
                CMod = LoopedModel

                If Not LoopedModel.ModelToBeDrawn Then Continue For

                Draw_ModelMesh(draw2D)
                If KeyModelsDrawn.Contains(LoopedModel) Then Draw_ModelKeyPlanes(draw2D)

                Draw_Blocks(draw2D)
            
                Draw_Axes(draw2D)
                Draw_Links(draw2D)
                Draw_Vias(draw2D)
                Draw_BCs(draw2D)

            Next
            CMod = saveModel

            ' Drawn after all models, so the highlights are laid over the model geometry.
            Draw_CurrentGeometry(draw2D)

            If refresh Then RefreshGraphics()

        Else
            ' With no models to draw, only a refresh happens. CMod must then be set, and its
            ' ordered block list is emptied when it has no X key points.
            If refresh Then RefreshGraphics()
            If CMod.MeshProperties.KeyPntsX.Count = 0 Then CMod.Blk_Ordered.Clear()
        End If
    End Sub

    ''' <summary>
    ''' One pen in CMod's highlight colour is shared by every object and disposed at the end. An
    ''' object is drawn only when the solid that owns it is marked Include. The All branch hands
    ''' whole solids to Draw_SolidBlocks, while the single-view branches loop over the solid's
    ''' component blocks themselves.
    ''' </summary>
    Sub Draw_CurrentGeometry(Optional draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim tmpObject As Object
        Dim highlightPen As New Pen(CMod.HighlightColor)

        If draw2d = Draw2DWindow.All Then
            For Each tmpObject In CurrentGeometry
                If TypeOf tmpObject Is Block Then
                    If DirectCast(tmpObject, Block).Solid.Include Then
                        Draw_Block(tmpObject, highlightPen, , True)
                    End If
                ElseIf TypeOf tmpObject Is Solid Then
                    If DirectCast(tmpObject, Solid).Include Then
                        Draw_SolidBlocks(tmpObject, highlightPen, True)
                    End If
                ElseIf TypeOf tmpObject Is Surface Then
                    If DirectCast(tmpObject, Surface).Block.Solid.Include Then
                        Draw_Surface(tmpObject, highlightPen, True)
                    End If
                End If
            Next
        ElseIf draw2d = Draw2DWindow.XY Then
            For Each tmpObject In CurrentGeometry
                If TypeOf tmpObject Is Block Then
                    If DirectCast(tmpObject, Block).Solid.Include Then
                        Draw_BlockXY(tmpObject, highlightPen, , True)
                    End If
                ElseIf TypeOf tmpObject Is Solid Then
                    For Each tmpBlock As Block In DirectCast(tmpObject, Solid).Components.Values
                        If tmpBlock.Solid.Include Then
                            Draw_BlockXY(tmpBlock, highlightPen, , True)
                        End If
                    Next
                ElseIf TypeOf tmpObject Is Surface Then
                    If DirectCast(tmpObject, Surface).Block.Solid.Include Then
                        Draw_SurfaceXY(tmpObject, highlightPen, True)
                    End If
                End If
            Next
        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each tmpObject In CurrentGeometry
                If TypeOf tmpObject Is Block Then
                    If DirectCast(tmpObject, Block).Solid.Include Then
                        Draw_BlockXZ(tmpObject, highlightPen, , True)
                    End If
                ElseIf TypeOf tmpObject Is Solid Then
                    If DirectCast(tmpObject, Solid).Include Then
                        For Each tmpBlock As Block In DirectCast(tmpObject, Solid).Components.Values
                            Draw_BlockXZ(tmpBlock, highlightPen, , True)
                        Next
                    End If
                ElseIf TypeOf tmpObject Is Surface Then
                    If DirectCast(tmpObject, Surface).Block.Solid.Include Then
                        Draw_SurfaceXZ(tmpObject, highlightPen, True)
                    End If
                End If
            Next
        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each tmpObject In CurrentGeometry
                If TypeOf tmpObject Is Block Then
                    If DirectCast(tmpObject, Block).Solid.Include Then
                        Draw_BlockYZ(tmpObject, highlightPen, , True)
                    End If
                ElseIf TypeOf tmpObject Is Solid Then
                    If DirectCast(tmpObject, Solid).Include Then
                        For Each tmpBlock As Block In DirectCast(tmpObject, Solid).Components.Values
                            Draw_BlockYZ(tmpBlock, highlightPen, , True)
                        Next
                    End If
                ElseIf TypeOf tmpObject Is Surface Then
                    If DirectCast(tmpObject, Surface).Block.Solid.Include Then
                        Draw_SurfaceYZ(tmpObject, highlightPen, True)
                    End If
                End If
            Next
        End If
        highlightPen.Dispose()
    End Sub

    Sub Draw_Grid(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)

        ' Nothing is drawn unless the grid check box is ticked. Line spacing is CMod.Tolerance, so
        ' a small tolerance on a large view produces many lines.
        If MDI3D.GridCheckBox.Checked Then
            Dim gridColor As Color = Color.Blue
            Dim gridPen As New Pen(gridColor)
            Dim tol As Single = CMod.Tolerance

            If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
                Dim i, xmin, xmax, ymin, ymax As Single
                ' The grid spans the inner 80% of the picture box: pixel positions at 10% and 90%
                ' of width and height are converted to model coordinates.
                xmin = getXYxMod(frmDraw3d_xy.PicBox.Width / 10)
                xmax = getXYxMod(frmDraw3d_xy.PicBox.Width * 9 / 10)
                ymax = getXYyMod(frmDraw3d_xy.PicBox.Height * 9 / 10)
                ymin = getXYyMod(frmDraw3d_xy.PicBox.Height / 10)

                ' Snaps the start to the next multiple of Tolerance above the value. For example,
                ' xmin 3.7 with tolerance 0.5 gives 3.7 - 0.2 + 0.5 = 4.0. A zero tolerance makes
                ' the floating-point Mod return NaN, so neither loop runs.
                xmin = CSng(xmin - xmin Mod CDbl(CMod.Tolerance) + CDbl(CMod.Tolerance))
                ymax = CSng(ymax - ymax Mod CDbl(CMod.Tolerance) + CDbl(CMod.Tolerance))

                i = xmin
                Do While i <= xmax
                    DrawLineXY(i, ymax, i, ymin, gridPen)
                    i = i + tol
                Loop

                ' Horizontal lines run from ymax upward to ymin, so they appear only when the
                ' converted ymax is not greater than ymin, as happens when model y falls as pixel
                ' y grows.
                i = ymax
                Do While i <= ymin
                    DrawLineXY(xmin, i, xmax, i, gridPen)
                    i = i + tol
                Loop
            End If
            gridPen.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Draws a small labelled arrow pair in the lower-left corner of each requested view. The
    ''' origin is at 5% of width and 95% of height, and each arm is width/15 long. For a 600x400 box
    ''' the origin is (30,380) and the arm 40, giving arrows to (30,340) and (70,380), an X label at
    ''' (80,370) and a Y label at (28,310).
    ''' </summary>
    Sub Draw_Axes(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim x1x, y1x, x_x, y_x, x1y, y1y, x_y, y_y, x1z, y1z, x_z, y_z As Single 'x1= x center pt; x_= x end point
        Dim length_x, length_y, length_z As Single
        Dim ygauge As Single
        Dim graph As Graphics

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
            x1x = 0.05 * frmDraw3d_xy.PicBox.Width
            y1y = 0.95 * frmDraw3d_xy.PicBox.Height
            length_x = frmDraw3d_xy.PicBox.Width / 15

            ' ForeColor is switched to white on a black form background and to black otherwise,
            ' but the labels below always use a white brush and the arrows are always red.
            If ColorTranslator.ToOle(frmDraw3d_xy.BackColor) = RGB(0, 0, 0) Then    'black background
                frmDraw3d_xy.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255)) 'white line
            Else
                frmDraw3d_xy.ForeColor = ColorTranslator.FromOle(RGB(0, 0, 0)) 'black line
            End If

            graph = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)
            graph.DrawString("X", frmDraw3d_xy.Font, Brushes.White, x1x + length_x * 1.25, y1y - length_x * 0.25)
            graph.DrawString("Y", frmDraw3d_xy.Font, Brushes.White, x1x - length_x * 0.05, y1y - length_x * 1.75)
            graph.Dispose()

            ' ygauge is reused: first as the y end of the vertical arrow, then as the x end of the
            ' horizontal arrow.
            ygauge = y1y - length_x
            Arr_xy(x1x, y1y, x1x, ygauge, Color.Red)
            ygauge = x1x + length_x
            Arr_xy(x1x, y1y, ygauge, y1y, Color.Red)
        End If

        ' XZ copy of the XY triad, with the horizontal arrow labelled X and the vertical one
        ' labelled Z.
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
            x1z = 0.05 * frmDraw3d_xz.PicBox.Width
            y1z = 0.95 * frmDraw3d_xz.PicBox.Height
            length_z = frmDraw3d_xz.PicBox.Width / 15
            If ColorTranslator.ToOle(frmDraw3d_xz.BackColor) = RGB(0, 0, 0) Then 'Black background
                frmDraw3d_xz.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255)) 'white line
            Else
                frmDraw3d_xz.ForeColor = ColorTranslator.FromOle(RGB(0, 0, 0)) 'black line
            End If

            graph = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)
            graph.DrawString("X", frmDraw3d_xz.Font, Brushes.White, x1z + length_z * 1.25, y1z - length_z * 0.25)
            graph.DrawString("Z", frmDraw3d_xz.Font, Brushes.White, x1z - length_z * 0.05, y1z - length_z * 1.75)
            graph.Dispose()

            ygauge = y1z - length_z
            Arr_xz(x1z, y1z, x1z, ygauge, Color.Red)
            ygauge = x1z + length_z
            Arr_xz(x1z, y1z, ygauge, y1z, Color.Red)
        End If

        ' YZ version reuses y1y from the XY block for its own origin height, which is safe because
        ' the XY block has finished with it.
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
            ' A 2D coordinate system is displayed in the lower left of each 2D plane
            x1y = 0.05 * frmDraw3d_yz.PicBox.Width
            y1y = 0.95 * frmDraw3d_yz.PicBox.Height
            length_y = frmDraw3d_yz.PicBox.Width / 15
            If ColorTranslator.ToOle(frmDraw3d_yz.BackColor) = RGB(0, 0, 0) Then
                frmDraw3d_yz.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))
            Else
                frmDraw3d_yz.ForeColor = ColorTranslator.FromOle(RGB(0, 0, 0))
            End If

            graph = Graphics.FromImage(frmDraw3d_yz.PicBox.BackgroundImage)
            graph.DrawString("Y", frmDraw3d_yz.Font, Brushes.White, x1y + length_y * 1.25, y1y - length_y * 0.25)
            graph.DrawString("Z", frmDraw3d_yz.Font, Brushes.White, x1y - length_y * 0.05, y1y - length_y * 1.75)

            graph.Dispose()

            ygauge = y1y - length_y
            Arr_yz(x1y, y1y, x1y, ygauge, Color.Red)
            ygauge = x1y + length_y
            Arr_yz(x1y, y1y, ygauge, y1y, Color.Red)
        End If


    End Sub

    ''' <summary>
    ''' Draws CMod's blocks in Blk_Ordered order, so where blocks overlap the later ones are painted
    ''' over earlier ones. Blocks whose solid is hidden or not marked Include are skipped. An empty
    ''' list returns at once.
    ''' </summary>
    Sub Draw_Blocks(Optional ByVal draw2d As Draw2DWindow = Draw2DWindow.All)
        If (CMod.Blk_Ordered.Count = 0) Then Exit Sub

        Dim tmp As Block, blockPen As Pen

        If draw2d = Draw2DWindow.All Then
            For Each tmp In CMod.Blk_Ordered
                ' Each block gets its own pen in its own colour, created and disposed within the
                ' iteration so no pen outlives the loop.
                If tmp.Solid.Hidden = False And tmp.Solid.Include Then
                    blockPen = New Pen(tmp.Color)
                    Draw_Block(tmp, blockPen, , )
                    blockPen.Dispose()
                End If
            Next
            ' The GoTo only jumps to the end of the routine, where nothing else runs; it acts as
            ' an early exit once the matching view is drawn.
            GoTo EndRoutine
        ElseIf draw2d = Draw2DWindow.XY Then
            For Each tmp In CMod.Blk_Ordered
                If tmp.Solid.Hidden = False And tmp.Solid.Include Then
                    blockPen = New Pen(tmp.Color)
                    Draw_BlockXY(tmp, blockPen, , )
                    blockPen.Dispose()
                End If
            Next
            GoTo EndRoutine
        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each tmp In CMod.Blk_Ordered
                If tmp.Solid.Hidden = False And tmp.Solid.Include Then
                    blockPen = New Pen(tmp.Color)
                    Draw_BlockXZ(tmp, blockPen, , )
                    blockPen.Dispose()
                End If
            Next
            GoTo EndRoutine
        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each tmp In CMod.Blk_Ordered
                If tmp.Solid.Hidden = False And tmp.Solid.Include Then
                    blockPen = New Pen(tmp.Color)
                    Draw_BlockYZ(tmp, blockPen, , )
                    blockPen.Dispose()
                End If
            Next
            GoTo EndRoutine
        End If

EndRoutine:
    End Sub

#End Region

End Module
