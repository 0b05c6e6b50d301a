' Hosts the 3D control OGLControl inside Panel1 and routes this form's menu, toolbar and
' activation events to it: model import and export by format, view orientation, zoom, pan and
' rotate modes, and hidden-line switching. Draw rebuilds the scene from the blocks in
' EMod.Blk_Ordered and the links in EMod.Links, while DrawResults rebuilds it with each box
' coloured by values from eresult. The toolbar's pushed states mirror the control's DegenerateMode
' and Mode, and SelectionChanged reads them back on activation. The constructor must finish
' InitializeComponent before the control is added and its views are initialised.
Option Strict Off
Option Explicit On

Namespace IE

Partial Public Class formDraw3D
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the format of the latest import or export request, set just before it is passed to
    ''' OGLControl.
    ''' </summary>
    Protected myModelFormat As ModelFormat
    Protected Shared myNbOfChildren As Integer

    ''' <summary>
    ''' InitializeComponent gets one retry; only if the second attempt also fails is a message
    ''' shown, carrying both the first and second errors. The form becomes an MDI child of MDI3D
    ''' only when the Dock3D preference is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
        Catch ex As Exception
            Try
                InitializeComponent()
            Catch ex2 As Exception
                MsgBox("The 3D Window was unable to initialize. Please contact support for guidance to fix this problem." & vbCrLf & vbCrLf & _
                           "Internal Error: " & ex2.Message & vbCrLf & ex2.StackTrace & vbCrLf & ex.Message & vbCrLf & ex2.ToString)
            End Try
        End Try
        Try
            If prefs.Dock3D Then 'docking MDI3D and 3DWindow
                MdiParent = MDI3D
            End If
        Catch ex As Exception
            MsgBox("Setting MDIparent crashes")
        End Try

        ' Each of these steps has its own Try, so a failure in one still lets the later ones run.
        ' Errors adding or showing the control are swallowed; view initialisation errors are reported.
        Try
            Panel1.Controls.Add(Me.OGLControl)
        Catch ex As Exception
        End Try
        Try
            Me.OGLControl.Show()
        Catch ex As Exception
        End Try
        Try
            Me.OGLControl.InitView()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
        Try
            Me.OGLControl.InitV3D()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
        ' The fill dock, default cursor and visible toolbar are applied even if the steps above
        ' failed; toolBarView.Visible being True is what later lets the Activated handler resync
        ' the buttons.
        Me.OGLControl.Dock = DockStyle.Fill
        Me.Cursor = Cursors.Default
        toolBarView.Visible = True
    End Sub

    ''' <summary>
    ''' If the first message loop throws, a fresh form is run once more; an exception from that
    ''' second run is not caught.
    ''' </summary>
    <STAThread()> _
    Private Shared Sub Main()
        Try
            System.Windows.Forms.Application.Run(New formDraw3D)
        Catch e As Exception
            System.Windows.Forms.Application.Run(New formDraw3D)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the active MDI child, and only when this form has at least one.
    ''' </summary>
    Private Sub menuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Me.MdiChildren.Length > 0 Then
                Me.ActiveMdiChild.Close()
            End If
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each import handler records the format in myModelFormat and then asks the control to import
    ''' in that format; any error is only logged through User.PrintWarn.
    ''' </summary>
    Private Sub ImportBRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.BREP
            OGLControl.ImportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ImportIges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.IGES
            OGLControl.ImportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ImportStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.STEP
            OGLControl.ImportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Export handlers follow the same pattern as the imports, with STL and IMAGE available only
    ''' for export.
    ''' </summary>
    Private Sub ExportBRep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.BREP
            Me.OGLControl.ExportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ExportIges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.IGES
            Me.OGLControl.ExportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ExportStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.STEP
            Me.OGLControl.ExportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ExportStl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.STL
            Me.OGLControl.ExportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub ExportImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            myModelFormat = ModelFormat.IMAGE
            Me.OGLControl.ExportModel(myModelFormat)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the control's selection state when the import menu opens; the result of
    ''' IsObjectSelected is not used here.
    ''' </summary>
    Private Sub FileImport_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            OGLControl.View.IsObjectSelected()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub menuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Close()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Private Sub File_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub menuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Cascade and tile arrange this form's own MDI children, not the 3D view.
    ''' </summary>
    Private Sub WindowCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            LayoutMdi(MdiLayout.Cascade)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub


    Private Sub WindowTile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            LayoutMdi(MdiLayout.TileVertical)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Syncs the toolbar with the control's state, and only when this form has MDI children. Under
    ''' Option Strict Off, a nonzero child count converts to True.
    ''' </summary>
    Public Sub SelectionChanged()
        If Me.MdiChildren.Length Then
            Me.OGLControl.View.IsObjectSelected()
            ' DegenerateMode True shows HlrOn pushed, False shows HlrOff pushed, so exactly one of
            ' the pair is always down.
            If Me.OGLControl.DegenerateMode Then
                HlrOff.Pushed = False
                HlrOn.Pushed = True
            Else
                HlrOff.Pushed = True
                HlrOn.Pushed = False
            End If
            ' ZoomWin is released whenever the mode is no longer WindowZooming at this point.
            If Me.OGLControl.Mode <> CurrentAction3d.CurAction3d_WindowZooming Then ZoomWin.Pushed = False
        End If
    End Sub

    ''' <summary>
    ''' Buttons are dispatched by their position in toolBarView.Buttons, so reordering buttons in
    ''' the designer changes which action each one triggers. Modes set here take effect in the
    ''' control's own mouse handling, while the named views apply at once.
    ''' </summary>
    Private Sub toolBarView_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolBarView.ButtonClick
        Try
            Select Case toolBarView.Buttons.IndexOf(e.Button)
                Case 0 'ZoomAll
                    Me.OGLControl.View.ZoomAllView()
                Case 1 'ZoomWin
                    Me.OGLControl.Mode = CurrentAction3d.CurAction3d_WindowZooming
                    ZoomWin.Pushed = True
                Case 2 'ZoomProg
                    Me.OGLControl.Mode = CurrentAction3d.CurAction3d_DynamicZooming
                Case 3 'Pan
                    Me.OGLControl.Mode = CurrentAction3d.CurAction3d_DynamicPanning
                Case 4 'PanGlo
                    ' The current view scale is stored in Zoom before global panning starts,
                    ' giving that mode a reference scale.
                    Me.OGLControl.Zoom = Me.OGLControl.View.Scale
                    Me.OGLControl.Mode = CurrentAction3d.CurAction3d_GlobalPanning
                Case 5 'Front
                    Me.OGLControl.View.FrontView()
                Case 6 'Back
                    Me.OGLControl.View.BackView()
                Case 7 'Top
                    Me.OGLControl.View.TopView()
                Case 8 'Bottom
                    Me.OGLControl.View.BottomView()
                Case 9 'Left
                    Me.OGLControl.View.LeftView()
                Case 10 'Right
                    Me.OGLControl.View.RightView()
                Case 11 'Axo
                    Me.OGLControl.View.AxoView()
                Case 12 'Rot
                    Me.OGLControl.Mode = CurrentAction3d.CurAction3d_DynamicRotation
                Case 13 'Reset
                    Me.OGLControl.View.Reset()
                Case 14 'HlrOn
                    Me.OGLControl.View.SetDegenerateModeOn()
                    ' DegenerateMode is stored on the control as well as applied to the view,
                    ' because SelectionChanged rebuilds the button states from this flag.
                    Me.OGLControl.DegenerateMode = True
                    HlrOff.Pushed = False
                    HlrOn.Pushed = True
                Case 15 'HlrOff
                    Me.OGLControl.View.SetDegenerateModeOff()
                    Me.OGLControl.DegenerateMode = False
                    HlrOn.Pushed = False
                    HlrOff.Pushed = True
                ' Buttons 16 and 17 set display modes 0 and 1 on the control.
                Case 16
                    Me.OGLControl.SetDisplayMode(0)
                Case 17
                    Me.OGLControl.SetDisplayMode(1)
            End Select
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' On activation the toolbar is resynced, but only once the constructor has made it visible,
    ''' and then the control's background colour is reapplied.
    ''' </summary>
    Private Sub formDraw3D_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If toolBarView.Visible Then
                SelectionChanged()
            End If
            OGLControl.SetBackGroundColor()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the scene and adds one object per included block: a box for ThreeD blocks, a flat
    ''' surface for the TwoDX, TwoDY and TwoDZ directions. An object is filled unless the block is
    ''' wireframe and visible unless its solid is hidden. Each block's ToString value is passed as
    ''' its label.
    ''' </summary>
    Public Sub Draw()
        'definemode
        frmDraw3D.OGLControl.SelectionMode("SOLID")
        ' Existing objects are deleted first, so repeated calls replace the scene rather than
        ' stacking copies.
        Me.OGLControl.DeleteObjects()

        For Each b As GlbBlk.Block In EMod.Blk_Ordered
            If b.Solid.Include Then

                Select Case b.direction2D
                    Case GlbGeom.Direction2DEnum.ThreeD
                        With b
                            Me.OGLControl.makebox(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, (Not .wireframe), .transparent, Not b.Solid.Hidden, .ToString)
                        End With
                    Case GlbGeom.Direction2DEnum.TwoDX
                        With b
                            Me.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, (Not .wireframe), .transparent, Not b.Solid.Hidden, .ToString)
                        End With
                    Case GlbGeom.Direction2DEnum.TwoDY
                        With b
                            Me.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, (Not .wireframe), .transparent, Not b.Solid.Hidden, .ToString)
                        End With
                    Case GlbGeom.Direction2DEnum.TwoDZ
                        With b
                            Me.OGLControl.makeSurface(.X1, .Y1, .Z1, .X2, .Y2, .Z2, .Color.R, .Color.G, .Color.B, (Not .wireframe), .transparent, Not b.Solid.Hidden, .ToString)
                        End With
                End Select

            End If
        Next b
        ' Links are drawn after all blocks and before ZoomAllView, so the zoom fits the whole
        ' model.
        Draw_Links()
        Me.OGLControl.View.ZoomAllView()
        ' Selection starts in SOLID mode for the rebuild and switches to FACE only when the
        ' surface radio button in MDI3D is checked.
        If MDI3D.SurfaceRadioButton.Checked Then
            frmDraw3D.OGLControl.SelectionMode("FACE")
        End If
    End Sub

    ''' <summary>
    ''' Clears the scene and redraws result boxes for the chosen object type, defaulting to blocks
    ''' coloured by maximum temperature. Solid and Part go through the same block drawing as Block.
    ''' For example, Element with TempAvg draws element boxes, while Element with any other type
    ''' outside the listed four draws nothing.
    ''' </summary>
    Public Sub DrawResults(Optional ByVal objType As formResults3D.ObjTypeEnum = formResults3D.ObjTypeEnum.Block, Optional ByVal resType As formResults3D.ResTypeEnum = formResults3D.ResTypeEnum.TempMax)
        Dim numBoxes As Integer = 0
        Me.OGLControl.DeleteObjects()

        Select Case objType
            Case formResults3D.ObjTypeEnum.Element
                Select Case resType
                    ' Only these four result types draw elements. Any other leaves numBoxes at 0 and
                    ' the view empty.
                    Case formResults3D.ResTypeEnum.TempMax, formResults3D.ResTypeEnum.TempMin, formResults3D.ResTypeEnum.TempAvg, formResults3D.ResTypeEnum.Power_Total
                        numBoxes = Draw_ResultBoxes_Elements()
                End Select

            Case formResults3D.ObjTypeEnum.Block
                numBoxes = Draw_ResultBoxes_Blocks(resType)
            Case formResults3D.ObjTypeEnum.Solid
                numBoxes = Draw_ResultBoxes_Blocks(resType)
            Case formResults3D.ObjTypeEnum.Part
                numBoxes = Draw_ResultBoxes_Blocks(resType)
        End Select
        ' DrawAll runs only when at least one box was added, but the view is zoomed to fit either
        ' way.
        If numBoxes > 0 Then Me.OGLControl.DrawAll()
        Me.OGLControl.View.ZoomAllView()
    End Sub

    ''' <summary>
    ''' Returns the number of element boxes added. For each ThreeD block whose solid is not hidden,
    ''' the surface elements from eresult are drawn filled, opaque and visible, coloured by element
    ''' temperature and labelled with the owning block's ToString value. The block's Include flag is
    ''' not checked here.
    ''' </summary>
    Public Function Draw_ResultBoxes_Elements() As Integer
        Dim numBoxes As Integer = 0
        With Me.OGLControl
            For Each b As GlbBlk.Block In EMod.Blk_Ordered
                If Not b.Solid.Hidden And b.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    Dim e As List(Of GlbResultsE.Results.ElementResult) = eresult.getSurfaceElements(b)
                    For Each v As GlbResultsE.Results.ElementResult In e
                        Dim c As Color = eresult.getTempColor(v.Temp)
                        ' Each element is drawn as the box of its cell, so it shows on any block face.
                        .makebox(v.X1, v.y1, v.z1, v.X2, v.y2, v.z2, c.R, c.G, c.B, True, False, True, b.ToString)
                        numBoxes += 1
                    Next
                End If
            Next b
        End With
        Return numBoxes
    End Function

    ''' <summary>
    ''' Returns the number of result boxes added for included, non-hidden ThreeD blocks. Whether
    ''' block results exist is judged only from the first block in EMod.Blk_Ordered, so that list
    ''' must contain at least one entry.
    ''' </summary>
    Public Function Draw_ResultBoxes_Blocks(ByVal resType As formResults3D.ResTypeEnum) As Integer
        Dim numBoxes As Integer = 0
        'definemode
        frmDraw3D.OGLControl.SelectionMode("SOLID")

        ' Without stored block results, each box is coloured by sampling eresult's temperature at
        ' a point computed from the block coordinates, and resType is ignored.
        If EMod.Blk_Ordered(0).bResult Is Nothing Then
            For Each b As GlbBlk.Block In EMod.Blk_Ordered
                If b.Solid.Include And Not b.Solid.Hidden And b.direction2D = GlbGeom.Direction2DEnum.ThreeD Then
                    With b
                        Dim resultValue As Single = eresult.getTempAtPoint(.X1 + (.X2 / 2), .Y1 + (.Y2 / 2), .Z1 + (.Z2 / 2))
                        Dim col As Color = eresult.getTempColor(resultValue)
                        Me.OGLControl.makebox(.X1, .Y1, .Z1, .X2, .Y2, .Z2, col.R, col.G, col.B, True, False, True, .ToString)
                        numBoxes += 1
                    End With
                End If
            Next b
            ' The warning is printed once, after the loop, rather than once per block.
            User.PrintWarn("Block result values not loaded. Please make sure you have the latest solver.")

        Else
            ' With stored results, the value comes from each block's bResult. For example, TempMax
            ' with Temp_Max 85 gives getTempColor(85), while Power_Total uses getResultColor with
            ' the power scale instead of the temperature scale.
            For Each b As GlbBlk.Block In EMod.Blk_Ordered
                If (b.Solid.Include = True) And (b.Solid.Hidden = False) And (b.direction2D = GlbGeom.Direction2DEnum.ThreeD) Then

                    With b
                        Dim resultValue As Single
                        ' White and a resultValue of 0 stay in place for any result type not listed
                        ' below, so such blocks are drawn white.
                        Dim col As Color = Color.White
                        Select Case resType
                            Case formResults3D.ResTypeEnum.Power_Total
                                resultValue = b.bResult.Power
                                col = eresult.getResultColor(resultValue, GlbResultsE.Results.ResultType.Power_Total)
                            Case formResults3D.ResTypeEnum.TempAvg
                                resultValue = b.bResult.Temp_Avg
                                col = eresult.getTempColor(resultValue)
                            Case formResults3D.ResTypeEnum.TempMax
                                resultValue = b.bResult.Temp_Max
                                col = eresult.getTempColor(resultValue)
                            Case formResults3D.ResTypeEnum.TempMin
                                resultValue = b.bResult.Temp_Min
                                col = eresult.getTempColor(resultValue)
                        End Select
                        Me.OGLControl.makebox(.X1, .Y1, .Z1, .X2, .Y2, .Z2, col.R, col.G, col.B, True, False, True, .ToString)
                        numBoxes += 1
                    End With
                End If
            Next b

        End If

        Return numBoxes

    End Function

    ''' <summary>
    ''' Sets a fixed transparency level of 50 on the whole view.
    ''' </summary>
    Public Sub Transparency()
        Me.OGLControl.View.SetTransparency(50)
    End Sub

    ''' <summary>
    ''' Draws every included, non-hidden link in all 2D windows through GlbDrawE.Draw_Link, using a
    ''' 2-pixel pen and a matching brush. A link that is both electrical and thermal gets the
    ''' thermo-electric colour, one that is only electrical gets the electrical colour, and every
    ''' other link, including one with neither flag, gets the thermal colour.
    ''' </summary>
    Public Sub Draw_Links()
        Dim penThermal As New Pen(EMod.LinkThermalColor)
        Dim brushThermal As New SolidBrush(EMod.LinkThermalColor)
        penThermal.Width = 2
        Dim penElectrical As New Pen(EMod.LinkElectricalColor)
        Dim brushElectrical As New SolidBrush(EMod.LinkElectricalColor)
        penElectrical.Width = 2
        Dim penThermElectric As New Pen(EMod.LinkThermElectricColor)
        Dim brushThermElectric As New SolidBrush(EMod.LinkThermElectricColor)
        penThermElectric.Width = 2

        Dim CurPen As Pen
        Dim CurBrush As SolidBrush
        For Each lLink As GlbLink.Link In EMod.Links.Values
            With lLink
                If .Include AndAlso .Hidden = False Then
                    If lLink.isElectrical And lLink.Thermal Then
                        CurPen = penThermElectric
                        CurBrush = brushThermElectric
                    ElseIf lLink.isElectrical Then
                        CurPen = penElectrical
                        CurBrush = brushElectrical
                    Else
                        CurPen = penThermal
                        CurBrush = brushThermal
                    End If
                    GlbDrawE.Draw_Link(lLink, CurPen, CurBrush, False, GlbDrawE.Draw2DWindow.All, True)
                End If
            End With
        Next lLink
        ' Pens and brushes are created per call and disposed only after the loop, so each
        ' Draw_Link call must finish with them before returning.
        penThermal.Dispose() : brushThermal.Dispose()
        penElectrical.Dispose() : brushElectrical.Dispose()
        penThermElectric.Dispose() : brushThermElectric.Dispose()
    End Sub

End Class
End Namespace
