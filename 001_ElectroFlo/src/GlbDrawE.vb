' Holds the shared drawing state for the three orthographic 2D views (XY, XZ, YZ) and the routines
' that repaint them from the loaded models. Draw_Model is the entry point: it clears the highlight
' overlay and the background, colours and prioritises every model's blocks, resets unlocked zooms,
' then paints the grid, shadow elements, each drawn model's layers and finally the highlighted
' current geometry. Model content goes onto each picture box's BackgroundImage, while highlights
' go onto its Image overlay, which is cleared to transparent. Many routines work on the global
' EMod, so loops over GlbModels repoint EMod at each model and restore it afterwards. The
' Models*min/max properties give the key-point extent across all models.
Partial Module GlbDrawE
    Public LinePen As Pen = New Pen(Color.Blue)
    Public Graph3d_yz As Graphics
    Public Graph3d_xz As Graphics
    Public Graph3d_xy As Graphics
    Public GraphOGL As Graphics
    Public ColorSpecE As Graphics
    ''' <summary>
    ''' Zoom factors, one per 2D view, all starting at the same value as DefaultZoom.
    ''' </summary>
    Public DefaultZoom As Single = 0.8
    Public ZoomXY As Double = 0.8
    Public ZoomXZ As Double = 0.8
    Public ZoomYZ As Double = 0.8
    ''' <summary>
    ''' Models whose key planes are painted by Draw_Model; membership is checked per model on every
    ''' redraw.
    ''' </summary>
    Public KeyModelsDrawn As List(Of EModel) = New List(Of EModel)
    Public MeshModelsDrawn As List(Of EModel) = New List(Of EModel)
    ''' <summary>
    ''' Current colouring mode; it is read through Color_Type and changed only through SetColorType,
    ''' so a change can trigger recolouring.
    ''' </summary>
    Private _Color_type As formColor.ColorByEnum = formColor.ColorByEnum.Solid
    Public PossibleBlocks As List(Of Block) = New List(Of Block)
    Public PossibleSolids As List(Of Solid) = New List(Of Solid)
    Public PossibleSurfaces As List(Of Surface) = New List(Of Surface)
    ''' <summary>
    ''' Mixed list of selected Block, Solid and Surface objects that Draw_CurrentGeometry paints in
    ''' the highlight colour; items of any other type are ignored there.
    ''' </summary>
    Public CurrentGeometry As List(Of Object) = New List(Of Object)
    Public FirstPointDone As Boolean = False
    Public FirstCoords As String = ""
    Public DefaultColor As System.Drawing.Color = Color.Cyan
    Public SpectrumEColors As List(Of Drawing.Color) = New List(Of Drawing.Color)
    Public lstSpectrumEColors As List(Of Drawing.Color) = New List(Of Drawing.Color)
    ''' <summary>
    ''' Per-view scale and offsets used with the zoom state for the 2D views.
    ''' </summary>
    Public XYScale As Double
    Public XZScale As Double
    Public YZScale As Double
    Public xyXoffset As Double
    Public xzXoffset As Double
    Public xyYoffset As Double
    Public yzYoffset As Double
    Public xzZoffset As Double
    Public yzZoffset As Double
    ''' <summary>
    ''' When a view's flag is False, Draw_Model calls that view's zoom reset before painting, so
    ''' setting it keeps the user's zoom across redraws.
    ''' </summary>
    Public XYZoomFlg As Boolean
    Public XZZoomFlg As Boolean
    Public YZZoomFlg As Boolean
    Public TransFlgXY As Boolean
    Public TransFlgXZ As Boolean
    Public TransFlgYZ As Boolean
    ''' <summary>
    ''' When this equals 1, Draw_Model skips clearing the three background images before painting.
    ''' </summary>
    Public INoClrDrSR As Byte
    Public FirstPointX As Double
    Public FirstPointY As Double
    Public FirstPointZ As Double
    Public LastBlock As Block
    Public LastSolid As Solid
    Public LastSurface As Surface
    Public LastPointX As Double
    Public LastPointY As Double
    Public LoadingSoDontDraw As Boolean

    Public Function Color_Type() As formColor.ColorByEnum
        Return _Color_type
    End Function

    ''' <summary>
    ''' Does nothing when the requested mode equals the current one, so repeated calls do not
    ''' recolour. Only the current model EMod is recoloured, not every entry in GlbModels, and
    ''' recolouring can be suppressed with ReColorBlocks = False while the mode still changes.
    ''' </summary>
    Public Sub SetColorType(ByVal colType_ As formColor.ColorByEnum, Optional ReColorBlocks As Boolean = True)
        If colType_ <> _Color_type Then
            _Color_type = colType_
            If EMod IsNot Nothing Then
                If ReColorBlocks Then EMod.ReColorBlocks()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the smallest first X key value over all models that have X key points, or 0 when
    ''' none has any. With two models whose first X key values are 2 and -1, index ends on the
    ''' second model and the result is -1. Models without key points are skipped, so they never pull
    ''' the result toward 0.
    ''' </summary>
    Public ReadOnly Property ModelsXmin() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsX.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).FirstXkeyVal < GlbModels.Item(index).FirstXkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsXmin = 0
            Else
                ModelsXmin = GlbModels.Item(index).FirstXkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same scan as ModelsXmin but keeps the model with the largest last X key value; 0 when no
    ''' model has X key points.
    ''' </summary>
    Public ReadOnly Property ModelsXmax() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsX.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).LastXkeyVal > GlbModels.Item(index).LastXkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsXmax = 0
            Else
                ModelsXmax = GlbModels.Item(index).LastXkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Smallest first Y key value across models with Y key points, or 0 if there are none.
    ''' </summary>
    Public ReadOnly Property ModelsYmin() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsY.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).FirstYkeyVal < GlbModels.Item(index).FirstYkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsYmin = 0
            Else
                ModelsYmin = GlbModels.Item(index).FirstYkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Largest last Y key value across models with Y key points, or 0 if there are none.
    ''' </summary>
    Public ReadOnly Property ModelsYmax() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsY.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).LastYkeyVal > GlbModels.Item(index).LastYkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsYmax = 0
            Else
                ModelsYmax = GlbModels.Item(index).LastYkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Smallest first Z key value across models with Z key points, or 0 if there are none.
    ''' </summary>
    Public ReadOnly Property ModelsZmin() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsZ.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).FirstZkeyVal < GlbModels.Item(index).FirstZkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsZmin = 0
            Else
                ModelsZmin = GlbModels.Item(index).FirstZkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Largest last Z key value across models with Z key points, or 0 if there are none.
    ''' </summary>
    Public ReadOnly Property ModelsZmax() As Double
        Get
            Dim index As Integer = -1
            For i As Integer = 0 To GlbModels.Count - 1
                If GlbModels.Item(i).MeshProperties.KeyPntsZ.Count > 0 Then
                    If index = -1 Then
                        index = i
                    ElseIf GlbModels.Item(i).LastZkeyVal > GlbModels.Item(index).LastZkeyVal Then
                        index = i
                    End If
                End If
            Next
            If index = -1 Then
                ModelsZmax = 0
            Else
                ModelsZmax = GlbModels.Item(index).LastZkeyVal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Fills the whole image with one colour through a short-lived Graphics, which the Using block
    ''' disposes even if Clear throws.
    ''' </summary>
    Private Sub ClearImage(ByVal img As Image, ByVal clr As Color)
        Using g As Graphics = Graphics.FromImage(img)
            g.Clear(clr)
        End Using
    End Sub

    ''' <summary>
    ''' Wipes the highlight overlay (PicBox.Image) of the chosen views to transparent, leaving the
    ''' model drawing in BackgroundImage intact. Any exception, for instance from an image that is
    ''' not yet set, is caught and ignored so drawing can proceed.
    ''' </summary>
    Public Sub ClearHighlights(Optional ByVal draw2D As Draw2DWindow = Draw2DWindow.All)
        Try
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY Then ClearImage(frmDraw3d_xy.PicBox.Image, Color.Transparent)
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ Then ClearImage(frmDraw3d_xz.PicBox.Image, Color.Transparent)
            If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ Then ClearImage(frmDraw3d_yz.PicBox.Image, Color.Transparent)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the background to the current model's background colour by default, or the
    ''' transparent overlay when blnBackground is False.
    ''' </summary>
    Public Sub ClearXY(Optional blnBackground As Boolean = True)
        If blnBackground Then
            ClearImage(frmDraw3d_xy.PicBox.BackgroundImage, EMod.BackgroundColor)
        Else
            ClearImage(frmDraw3d_xy.PicBox.Image, Drawing.Color.Transparent)
        End If
    End Sub

    Public Sub ClearXZ(Optional blnBackground As Boolean = True)
        If blnBackground Then
            ClearImage(frmDraw3d_xz.PicBox.BackgroundImage, EMod.BackgroundColor)
        Else
            ClearImage(frmDraw3d_xz.PicBox.Image, Drawing.Color.Transparent)
        End If
    End Sub

    Public Sub ClearYZ(Optional blnBackground As Boolean = True)
        If blnBackground Then
            ClearImage(frmDraw3d_yz.PicBox.BackgroundImage, EMod.BackgroundColor)
        Else
            ClearImage(frmDraw3d_yz.PicBox.Image, Drawing.Color.Transparent)
        End If
    End Sub

    ''' <summary>
    ''' Central redraw for the 2D views, with optional 3D update. Order matters: highlights and
    ''' backgrounds are cleared first, the grid and shadow elements are drawn under the models, and
    ''' the current geometry is drawn last so it sits on top. DrawType selects shortcuts:
    ''' Change_Result only refreshes, and only Geometry_Change or Force_Draw reach the 3D update at
    ''' the end.
    ''' </summary>
    Public Sub Draw_Model(Optional DrawType As DrawEnum = DrawEnum.Geometry_Change,
                          Optional refresh As Boolean = True,
                          Optional draw2D As Draw2DWindow = Draw2DWindow.All,
                          Optional Recreate3D As Boolean = False)
        ' A global switch lets callers suppress every redraw; nothing is cleared in that case.
        If User.DontDraw Then Exit Sub

        ClearHighlights(draw2D)

        If DrawType = DrawEnum.Change_Result Then
            If refresh Then Call RefreshGraphics()
            Exit Sub
        End If

        ' When the results tab is open and the view's normal axis matches the results form's
        ' selected axis (XY view with Z checked, XZ with Y, YZ with X), the results form repaints
        ' instead and the model drawing is skipped.
        If MDI3D.TabControl.Contains(frmResults) Then
            If (draw2D = Draw2DWindow.XY AndAlso frmResults.ZRadioButton.Checked) OrElse
                (draw2D = Draw2DWindow.XZ AndAlso frmResults.YRadioButton.Checked) OrElse
                (draw2D = Draw2DWindow.YZ AndAlso frmResults.XRadioButton.Checked) Then
                frmResults.DrawAll()
                Exit Sub
            End If
        End If

        ' A failure while clearing any background aborts the whole redraw, so no half-cleared view
        ' gets painted over.
        If INoClrDrSR <> 1 Then
            Try
                If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY Then
                    ClearImage(frmDraw3d_xy.PicBox.BackgroundImage, EMod.BackgroundColor)
                End If
                If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ Then
                    ClearImage(frmDraw3d_xz.PicBox.BackgroundImage, EMod.BackgroundColor)
                End If
                If draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ Then
                    ClearImage(frmDraw3d_yz.PicBox.BackgroundImage, EMod.BackgroundColor)
                End If
            Catch ex As Exception
                Exit Sub
            End Try

        End If

        ' With no models to draw, the views are just refreshed; if the current model also has no X
        ' key points its ordered block list is emptied and the 3D view is rebuilt, except on a
        ' plain Refresh.
        If Not User.ModelsToBeDrawn Then
            If refresh Then Call RefreshGraphics()

            If EMod.MeshProperties.KeyPntsX.Count = 0 Then
                EMod.Blk_Ordered.Clear()
                If DrawType <> DrawEnum.Refresh Then
                    frmDraw3D.Draw()
                End If
            End If
            Exit Sub
        End If

        ' Block_Color and Block_Priority run with EMod pointed at each model in turn; EMod is
        ' restored afterwards so the caller's current model is unchanged.
        Dim oldEmod As EModel = EMod

        For Each mod_ As EModel In GlbModels
            EMod = mod_
            mod_.Block_Color()
            mod_.Block_Priority()
        Next

        EMod = oldEmod

        ' Only views whose zoom flag is False get their zoom reset, and only those being redrawn.
        If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XY) Then
            If Not XYZoomFlg Then Call ResetXYZoom()
        End If

        If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.XZ) Then
            If Not XZZoomFlg Then Call ResetXZZoom()
        End If

        If (draw2D = Draw2DWindow.All OrElse draw2D = Draw2DWindow.YZ) Then
            If Not YZZoomFlg Then Call ResetYZZoom()
        End If

        Draw_Grid(draw2D)

        Draw_ShadowElts_Nodes(draw2D)

        oldEmod = EMod

        ' Per-model layers are painted in a fixed order, mesh, key planes, blocks, axes, frames,
        ' links, vias, boundary conditions, so later layers cover earlier ones. Models with
        ' ModelToBeDrawn False are skipped entirely.
        For Each mod_ As EModel In GlbModels
            EMod = mod_
            If mod_.ModelToBeDrawn Then
                Call Draw_ModelMesh(draw2D)
                If KeyModelsDrawn.Contains(mod_) Then Call Draw_ModelKeyPlanes(draw2D)
                Call Draw_Blocks(draw2D)
                Call Draw_Axes(draw2D)
                Call Draw_CrdFrms(draw2D)
                Call Draw_Links(draw2D)
                Call Draw_Vias(draw2D)
                Call Draw_BCs(draw2D)
            End If
        Next

        ' Restored before the highlight pass, because Draw_CurrentGeometry takes its highlight
        ' colour from EMod.
        EMod = oldEmod

        Draw_CurrentGeometry(draw2D)

        If refresh Then
            Call RefreshGraphics()
        End If

        ' Force_Draw always updates the 3D view, Geometry_Change only when the AutoUpdate3D
        ' preference is set. Recreate3D rebuilds the 3D scene; otherwise the existing scene is
        ' only refitted to the view.
        Select Case DrawType
            Case DrawEnum.Geometry_Change, DrawEnum.Force_Draw
                If DrawType = DrawEnum.Force_Draw OrElse prefs.AutoUpdate3D Then
                    If Recreate3D Then
                        Call frmDraw3D.Draw()
                    Else
                        Call frmDraw3D.OGLControl.FitView()
                    End If
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Paints every item in CurrentGeometry with a pen in the current model's highlight colour.
    ''' Visibility follows the Include flag of the owning solid: a block through its Solid, a
    ''' surface through its Block's Solid. For all views it uses the combined Draw_Block,
    ''' Draw_SolidBlocks and Draw_Surface routines, while a single view walks a solid's component
    ''' blocks itself.
    ''' </summary>
    Public Sub Draw_CurrentGeometry(Optional draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim hilitePen As Pen = New Pen(EMod.HighlightColor)
        If draw2d = Draw2DWindow.All Then
            For Each item As Object In CurrentGeometry
                If TypeOf item Is Block Then
                    If CType(item, Block).Solid.Include Then Call Draw_Block(CType(item, Block), hilitePen, False, True)
                ElseIf TypeOf item Is Solid Then
                    If CType(item, Solid).Include Then Call Draw_SolidBlocks(CType(item, Solid), hilitePen, True)
                ElseIf TypeOf item Is Surface Then
                    If CType(item, Surface).Block.Solid.Include Then Call Draw_Surface(CType(item, Surface), hilitePen, True)
                End If
            Next
        ElseIf draw2d = Draw2DWindow.XY Then
            For Each item As Object In CurrentGeometry
                If TypeOf item Is Block Then
                    If CType(item, Block).Solid.Include Then Call Draw_BlockXY(CType(item, Block), hilitePen, False, True)
                ElseIf TypeOf item Is Solid Then
                    ' In the XY branch each component block is tested through its own Solid's
                    ' Include flag, whereas the XZ and YZ branches test the selected solid once
                    ' before looping.
                    For Each blk As Block In CType(item, Solid).Components.Values
                        If blk.Solid.Include Then Call Draw_BlockXY(blk, hilitePen, False, True)
                    Next
                ElseIf TypeOf item Is Surface Then
                    If CType(item, Surface).Block.Solid.Include Then Call Draw_SurfaceXY(CType(item, Surface), hilitePen, True)
                End If
            Next
        ElseIf draw2d = Draw2DWindow.XZ Then
            For Each item As Object In CurrentGeometry
                If TypeOf item Is Block Then
                    If CType(item, Block).Solid.Include Then Call Draw_BlockXZ(CType(item, Block), hilitePen, False, True)
                ElseIf TypeOf item Is Solid Then
                    If CType(item, Solid).Include Then
                        For Each blk As Block In CType(item, Solid).Components.Values
                            Call Draw_BlockXZ(blk, hilitePen, False, True)
                        Next
                    End If
                ElseIf TypeOf item Is Surface Then
                    If CType(item, Surface).Block.Solid.Include Then Call Draw_SurfaceXZ(CType(item, Surface), hilitePen, True)
                End If
            Next
        ElseIf draw2d = Draw2DWindow.YZ Then
            For Each item As Object In CurrentGeometry
                If TypeOf item Is Block Then
                    If CType(item, Block).Solid.Include Then Call Draw_BlockYZ(CType(item, Block), hilitePen, False, True)
                ElseIf TypeOf item Is Solid Then
                    If CType(item, Solid).Include Then
                        For Each blk As Block In CType(item, Solid).Components.Values
                            Call Draw_BlockYZ(blk, hilitePen, False, True)
                        Next
                    End If
                ElseIf TypeOf item Is Surface Then
                    If CType(item, Surface).Block.Solid.Include Then Call Draw_SurfaceYZ(CType(item, Surface), hilitePen, True)
                End If
            Next
        End If

        ' The pen is created per call and released here once all items are drawn.
        hilitePen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a square grid with spacing equal to the current model's tolerance over the middle 80
    ''' percent of each chosen view, only while the grid check box is ticked. Screen fractions are
    ''' converted to model coordinates, snapped to grid multiples, and stepped through in model
    ''' units.
    ''' </summary>
    Public Sub Draw_Grid(Optional draw2d As Draw2DWindow = Draw2DWindow.All)
        If Not MDI3D.GridCheckBox.Checked Then
            Exit Sub
        End If

        Dim clrGridColor As Color = Color.Blue
        Dim gridPen As Pen = New Pen(clrGridColor)
        Dim gridSpacing As Single = EMod.Tolerance

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
            ' The pixel column at one tenth of the width and the row at nine tenths of the height
            ' (screen rows grow downward, so this is the lower edge) become the grid's model-space
            ' left and bottom bounds.
            Dim xLeft As Single = getXYxMod(frmDraw3d_xy.PicBox.Width / 10)
            Dim xRight As Single = getXYxMod(frmDraw3d_xy.PicBox.Width * 9 / 10)
            Dim yBottom As Single = getXYyMod(frmDraw3d_xy.PicBox.Height * 9 / 10)
            Dim yTop As Single = getXYyMod(frmDraw3d_xy.PicBox.Height / 10)

            ' Moves the start up to the next multiple of the tolerance: with xLeft 3.7 and
            ' tolerance 1, 3.7 minus 0.7 plus 1 gives 4. A value already on a multiple, such as 4,
            ' moves to 5.
            xLeft = xLeft - (xLeft Mod EMod.Tolerance) + EMod.Tolerance
            yBottom = yBottom - (yBottom Mod EMod.Tolerance) + EMod.Tolerance

            ' Vertical lines step rightward from the snapped left edge; the loop ends at the last
            ' step not beyond xRight.
            For i As Single = xLeft To xRight Step gridSpacing
                Call DrawLineXY(i, yBottom, i, yTop, gridPen, False)
            Next

            ' Horizontal lines step upward in model units from the snapped bottom toward yTop,
            ' each spanning the unsnapped right bound.
            For j As Single = yBottom To yTop Step gridSpacing
                Call DrawLineXY(xLeft, j, xRight, j, gridPen, False)
            Next
        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
            Dim xLeft As Single = getXZxMod(frmDraw3d_xz.PicBox.Width / 10)
            Dim xRight As Single = getXZxMod(frmDraw3d_xz.PicBox.Width * 9 / 10)
            Dim zBottom As Single = getXZzMod(frmDraw3d_xz.PicBox.Height * 9 / 10)
            Dim zTop As Single = getXZzMod(frmDraw3d_xz.PicBox.Height / 10)

            ' The XZ view snaps X and Z starts in the same way as the XY view.
            xLeft = xLeft - (xLeft Mod EMod.Tolerance) + EMod.Tolerance
            zBottom = zBottom - (zBottom Mod EMod.Tolerance) + EMod.Tolerance

            For i As Single = xLeft To xRight Step gridSpacing
                Call DrawLineXZ(i, zBottom, i, zTop, gridPen, False)
            Next

            For j As Single = zBottom To zTop Step gridSpacing
                Call DrawLineXZ(xLeft, j, xRight, j, gridPen, False)
            Next
        End If

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
            Dim yLeft As Single = getYZyMod(frmDraw3d_yz.PicBox.Width / 10)
            Dim yRight As Single = getYZyMod(frmDraw3d_yz.PicBox.Width * 9 / 10)
            Dim zBottom As Single = getYZzMod(frmDraw3d_yz.PicBox.Height * 9 / 10)
            Dim zTop As Single = getYZzMod(frmDraw3d_yz.PicBox.Height / 10)

            ' The YZ view uses Y as its horizontal axis and Z as its vertical one, with the same
            ' snapping.
            yLeft = yLeft - (yLeft Mod EMod.Tolerance) + EMod.Tolerance
            zBottom = zBottom - (zBottom Mod EMod.Tolerance) + EMod.Tolerance
            For i As Single = yLeft To yRight Step gridSpacing
                Call DrawLineYZ(i, zBottom, i, zTop, gridPen, False)
            Next

            For j As Single = zBottom To zTop Step gridSpacing
                Call DrawLineYZ(yLeft, j, yRight, j, gridPen, False)
            Next
        End If
        ' Released once all requested views are drawn.
        gridPen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a small labelled axis triad in the lower-left corner of each chosen view, placed in
    ''' pixel coordinates from the picture box size rather than model coordinates, so it ignores
    ''' zoom and pan. Labels go onto the background image; the arrows are drawn through Arr_xy,
    ''' Arr_xz and Arr_yz.
    ''' </summary>
    Public Sub Draw_Axes(Optional draw2d As Draw2DWindow = Draw2DWindow.All)
        Dim axislength As Single
        Dim axislengthyz As Single
        Dim axislengthxz As Single
        Dim axisXOSpce As Single
        Dim axisYOSpce As Single
        Dim axisXyzOSpce As Single
        Dim axisYyzOSpce As Single
        Dim axisXxzOSpce As Single
        Dim axisYxzOSpce As Single
        Dim TmpXO As Single
        Dim TmpY0 As Single
        Dim clrAxis As Brush = Brushes.White

        ' Labels are white by default and switch to black when the model background is bright
        ' (brightness above 0.7) so they stay readable.
        If EMod.BackgroundColor.GetBrightness > 0.7 Then clrAxis = Brushes.Black

        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XY Then
            ' The origin sits at 5 percent of the width and 95 percent of the height, and each
            ' arrow is one fifteenth of the width long. For a 600 by 400 box the origin is (30,
            ' 380) and the length is 40.
            axisXOSpce = 0.05 * frmDraw3d_xy.PicBox.Width
            axisYOSpce = 0.95 * frmDraw3d_xy.PicBox.Height
            axislength = frmDraw3d_xy.PicBox.Width / 15

            ' The form's ForeColor is chosen from the form's own BackColor, black giving white,
            ' anything else black; this is separate from the label brush, which follows the model
            ' background.
            If ColorTranslator.ToOle(frmDraw3d_xy.BackColor) = RGB(0, 0, 0) Then
                frmDraw3d_xy.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))
            Else
                frmDraw3d_xy.ForeColor = ColorTranslator.FromOle(RGB(000, 000, 000))
            End If

            Dim gr_xy As Graphics = Graphics.FromImage(frmDraw3d_xy.PicBox.BackgroundImage)
            ' The horizontal label sits 1.25 arrow lengths right of the origin and a quarter
            ' length up; the vertical label sits 1.75 lengths up. In the 600-wide example the X
            ' label is drawn at (80, 370).
            gr_xy.DrawString("X", frmDraw3d_xy.Font, clrAxis, axisXOSpce + axislength * 1.25, axisYOSpce - axislength * 0.25)
            gr_xy.DrawString("Y", frmDraw3d_xy.Font, clrAxis, axisXOSpce - axislength * 0.05, axisYOSpce - axislength * 1.75)
            gr_xy.Dispose()

            ' The vertical arrow runs upward from the origin because smaller pixel rows are higher
            ' on screen.
            TmpY0 = axisYOSpce - axislength
            Arr_xy(axisXOSpce, axisYOSpce, axisXOSpce, TmpY0, Color.Red, False)
            TmpXO = axisXOSpce + axislength
            Arr_xy(axisXOSpce, axisYOSpce, TmpXO, axisYOSpce, Color.Red, False)
        End If

        ' The XZ view repeats the layout, with Z on the vertical arrow.
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.XZ Then
            axisXxzOSpce = 0.05 * frmDraw3d_xz.PicBox.Width
            axisYxzOSpce = 0.95 * frmDraw3d_xz.PicBox.Height
            axislengthxz = frmDraw3d_xz.PicBox.Width / 15

            If ColorTranslator.ToOle(frmDraw3d_xz.BackColor) = RGB(0, 0, 0) Then
                frmDraw3d_xz.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))
            Else
                frmDraw3d_xz.ForeColor = ColorTranslator.FromOle(RGB(000, 000, 000))
            End If

            Dim gr_xz As Graphics = Graphics.FromImage(frmDraw3d_xz.PicBox.BackgroundImage)
            gr_xz.DrawString("X", frmDraw3d_xz.Font, clrAxis, axisXxzOSpce + axislengthxz * 1.25, axisYxzOSpce - axislengthxz * 0.25)
            gr_xz.DrawString("Z", frmDraw3d_xz.Font, clrAxis, axisXxzOSpce - axislengthxz * 0.05, axisYxzOSpce - axislengthxz * 1.75)
            gr_xz.Dispose()

            TmpY0 = axisYxzOSpce - axislengthxz
            Arr_xz(axisXxzOSpce, axisYxzOSpce, axisXxzOSpce, TmpY0, Color.Red, False)
            TmpXO = axisXxzOSpce + axislengthxz
            Arr_xz(axisXxzOSpce, axisYxzOSpce, TmpXO, axisYxzOSpce, Color.Red, False)
        End If

        ' The YZ view repeats the layout, with Y on the horizontal arrow and Z on the vertical
        ' one.
        If draw2d = Draw2DWindow.All OrElse draw2d = Draw2DWindow.YZ Then
            axisXyzOSpce = 0.05 * frmDraw3d_yz.PicBox.Width
            axisYyzOSpce = 0.95 * frmDraw3d_yz.PicBox.Height
            axislengthyz = frmDraw3d_yz.PicBox.Width / 15

            If ColorTranslator.ToOle(frmDraw3d_yz.BackColor) = RGB(0, 0, 0) Then
                frmDraw3d_yz.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))
            Else
                frmDraw3d_yz.ForeColor = ColorTranslator.FromOle(RGB(000, 000, 000))
            End If
            Dim gr_yz As Graphics = Graphics.FromImage(frmDraw3d_yz.PicBox.BackgroundImage)
            gr_yz.DrawString("Y", frmDraw3d_yz.Font, clrAxis, axisXyzOSpce + axislengthyz * 1.25, axisYyzOSpce - axislengthyz * 0.25)
            gr_yz.DrawString("Z", frmDraw3d_yz.Font, clrAxis, axisXyzOSpce - axislengthyz * 0.05, axisYyzOSpce - axislengthyz * 1.75)
            gr_yz.Dispose()

            TmpY0 = axisYyzOSpce - axislengthyz
            Arr_yz(axisXyzOSpce, axisYyzOSpce, axisXyzOSpce, TmpY0, Color.Red, False)
            TmpXO = axisXyzOSpce + axislengthyz
            Arr_yz(axisXyzOSpce, axisYyzOSpce, TmpXO, axisYyzOSpce, Color.Red, False)
        End If
    End Sub

End Module
