' Hosts the 3D viewer held in myView and turns mouse, keyboard and context-menu input into viewer
' calls and model selection. MouseDown records the press point and starts either a rotation or a
' selection drag, depending on SelectMode3D, the modifier keys and myCurrentMode. MouseMove keeps
' the latest point and either drives an incremental rotate, zoom or pan or redraws the rubber
' band. MouseUp finishes the action: it turns a click or a box into a space-separated name list
' from the viewer, and MultiFillText rebuilds CurrentGeometry from that list before the parent
' formDraw3D is told through SelectionChanged. The remaining public methods wrap viewer calls for
' building boxes, lines, surfaces and meshes, visibility, color, display mode and file import and
' export.
Imports OGLshell
Imports System.Math
Imports System.IO
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbDrawE
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbBlk
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbResultsE
Imports ElectroFlo.GlbFormDeclaration

Namespace IE
Public Class OGLControl

    ''' <summary>
    ''' When True and Ctrl is not held, a left press starts a click or rubber-band selection and a
    ''' right press opens a context menu. When False, only a left press does anything, and it starts
    ''' a rotation. MultiInputEvent and InputEvent set it back to True on frmDraw3D's control when
    ''' they recover from a failed pick.
    ''' </summary>
    Public SelectMode3D As Boolean

    Private myView As New OGLshell
    ''' <summary>
    ''' Decides how MouseMove and MouseUp treat a left-button drag. MouseUp returns it to
    ''' CurAction3d_Nothing after a zoom, pan or rotation ends, so the next drag is a selection
    ''' again. Callers set it through the Mode property.
    ''' </summary>
    Protected myCurrentMode As CurrentAction3d
    ''' <summary>
    ''' Set by KeyDown and cleared by KeyUp. MouseUp and MouseMove read this field rather than
    ''' Control.ModifierKeys, so Shift or Ctrl only counts if this control received the KeyDown.
    ''' </summary>
    Protected myCurrentPressedKey As CurrentPressedKey
    ''' <summary>
    ''' Zoom factor handed to Place when a global pan ends. It is written only through the Zoom
    ''' property.
    ''' </summary>
    Protected myCurZoom As Single
    ''' <summary>
    ''' Starts True. Before a rotation starts, the viewer is switched to degenerate mode only when
    ''' this is False. When a rotation ends, the viewer is switched to the mode this flag names and
    ''' the flag keeps its value.
    ''' </summary>
    Protected myDegenerateModeIsOn As Boolean
    ''' <summary>
    ''' myXmin and myYmin keep the point where the button went down. myXmax and myYmax follow the
    ''' latest pointer position; they serve as the previous point for incremental zoom and pan and
    ''' as the far corner of the rubber band.
    ''' </summary>
    Protected myXmin, myYmin, myXmax, myYmax As Integer

    ''' <summary>
    ''' Press point captured by DragEvent or MultiDragEvent with state -1. It is used as the first
    ''' corner when the box selection is resolved on release.
    ''' </summary>
    Protected theButtonDownX As Integer
    Protected theButtonDownY As Integer



    Protected theRectDownX As Integer
    Protected theRectDownY As Integer
    ''' <summary>
    ''' True while DrawRectangle has lines painted on the control; DrawRectangle reads it to choose
    ''' between erasing and drawing.
    ''' </summary>
    Protected IsRectVisible As Boolean
    ''' <summary>
    ''' Transparency factor. Multiplied by CInt(Transparent), which is -1 for True in Visual Basic,
    ''' it gives 0.7 for a transparent shape and 0 for an opaque one.
    ''' </summary>
    Private Const TransPerct As Single = -0.7

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        myView = New OGLshell
        'Add any initialization after the InitializeComponent() call.

        myCurrentMode = CurrentAction3d.CurAction3d_Nothing
        myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Nothing
        ' The degenerate flag begins set, so the first rotation does not switch the viewer into
        ' degenerate mode.
        myDegenerateModeIsOn = True
        IsRectVisible = False

    End Sub 'New


    ''' <summary>
    ''' Binds the viewer to this control's window handle, so it can only run once the handle exists.
    ''' A False result and a thrown exception are both reported in a message box and are not
    ''' rethrown.
    ''' </summary>
    Public Sub InitV3D()

        Try
            If Not myView.InitViewer(Me.Handle) Then _
                MessageBox.Show("Fatal Error during the graphic initialisation", _
                        "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            'init failed, lets do something
            MsgBox("Fatal Error during the graphic initialisation: InitViewer crashes: " & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the viewer's own success flag; unlike ImportExport, exceptions are not caught here.
    ''' </summary>
    Public Function ImportBRep(ByVal filename As String) As Boolean
        Return myView.ImportBrep(filename)
    End Function

    ''' <summary>
    ''' Each resize calls UpdateView; failures are logged through User.PrintWarn instead of escaping
    ''' the event.
    ''' </summary>
    Private Sub Form2_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            myView.UpdateView()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Same RedrawView-then-UpdateView order as RefreshOGL, but exceptions are logged so a viewer
    ''' error cannot escape the paint handler.
    ''' </summary>
    Private Sub Form2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            myView.RedrawView()
            myView.UpdateView()
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try


    End Sub
    ''' <summary>
    ''' Public form of the paint sequence for callers that changed the scene; here viewer exceptions
    ''' propagate to the caller.
    ''' </summary>
    Public Sub RefreshOGL()
        myView.RedrawView()
        myView.UpdateView()
    End Sub

    ''' <summary>
    ''' Records the press point as both corners, then decides what the press starts. With selection
    ''' on and Ctrl not held: a left press in idle mode records the drag start (Shift picks the
    ''' multi path), in rotation mode starts a rotation and in window-zoom mode shows the hand
    ''' cursor; a right press opens a menu; a middle press rotates. Otherwise a left press starts a
    ''' rotation, and that is the branch a Ctrl+left press takes.
    ''' </summary>
    Private Sub Form2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            myXmin = e.X
            myYmin = e.Y
            myXmax = e.X
            myYmax = e.Y

            'This part deal with Multi Select
            Dim currentKeys As Short
            ' ModifierKeys keeps the modifier flags in the high word, so dividing by 65536 gives 1
            ' for Shift, 2 for Ctrl and 4 for Alt, with sums for combinations. For example,
            ' Shift+Ctrl gives 3, which reaches the plain DragEvent call below.
            currentKeys = CType((Control.ModifierKeys \ 65536), Short)

            If SelectMode3D = True And currentKeys <> 2 Then
                Select Case e.Button

                    Case MouseButtons.Left

                        If currentKeys = 2 Then 'Only CTrL
                            myCurrentMode = CurrentAction3d.CurAction3d_DynamicZooming


                        Else
                            Select Case myCurrentMode
                                Case CurrentAction3d.CurAction3d_Nothing
                                    If currentKeys = 1 Then 'Shift
                                        ' State -1 only records the start point; the selection
                                        ' itself happens in MouseUp.
                                        MultiDragEvent(myXmax, myYmax, -1)
                                    Else 'No keys
                                        DragEvent(myXmax, myYmax, -1)
                                    End If
                                Case CurrentAction3d.CurAction3d_DynamicRotation
                                    If myDegenerateModeIsOn = False Then
                                        myView.SetDegenerateModeOn()
                                    End If
                                    myView.StartRotation(e.X, e.Y)

                                Case CurrentAction3d.CurAction3d_WindowZooming
                                    Me.Cursor = Cursors.Hand


                            End Select
                        End If
                    Case MouseButtons.Right
                        If currentKeys = 2 Then
                            If myDegenerateModeIsOn = False Then
                                myView.SetDegenerateModeOn()
                            End If
                            myView.StartRotation(e.X, e.Y)

                        Else
                            ' Right press without Ctrl: which menu appears depends on the viewer's
                            ' selection, see Popup.
                            Popup(e.X, e.Y)
                        End If


                    Case MouseButtons.Middle

                        If myDegenerateModeIsOn = False Then
                            myView.SetDegenerateModeOn()
                        End If
                        myView.StartRotation(e.X, e.Y)

                End Select

            Else
                ' Old code without multi select....should be eventually kept for simple mode

                Select Case e.Button
                    ' Ctrl held or selection off: the left button rotates. The rotation continues
                    ' in MouseMove through its Ctrl branch or the DynamicRotation mode.
                    Case MouseButtons.Left
                        If myDegenerateModeIsOn = False Then
                            myView.SetDegenerateModeOn()
                        End If
                        myView.StartRotation(e.X, e.Y)

                End Select
            End If

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub


#Region " Scientific Mode "
    ''' <summary>
    ''' Shift wins when both Shift and Ctrl are down. Any key press that carries one of them records
    ''' it.
    ''' </summary>
    Private Sub Form2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.Shift = True Then
                myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Shift
            ElseIf e.Control = True Then
                myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Ctrl

            End If
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Any key release clears the recorded modifier, even if another modifier is still held; the
    ''' next KeyDown sets it again.
    ''' </summary>
    Private Sub Form2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Nothing
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub

#End Region



    ''' <summary>
    ''' State -1 records the press corner. State 1 runs a Shift box selection over the normalized
    ''' rectangle and hands the names to MultiFillText. Any other state does nothing. Exceptions are
    ''' not caught here; they reach the mouse handler, which logs them.
    ''' </summary>
    Protected Sub MultiDragEvent(ByVal x As Integer, ByVal y As Integer, ByVal theState As Integer)

        If theState = -1 Then
            theButtonDownX = x
            theButtonDownY = y
        Else
            'If The left Mouse button was released then locate and display What the mouse pointed at.
            Dim myMulti As String = ""
            If theState = 1 Then
                ' Min and Max order the corners whatever the drag direction. Pressed at (50,80)
                ' and released at (20,100), the box is (20,80)-(50,100).
                myMulti = myView.ShiftSelect(Min(theButtonDownX, x), Min(theButtonDownY, y), Max(theButtonDownX, x), Max(theButtonDownY, y))


                MultiFillText(myMulti)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds CurrentGeometry from the viewer's space-separated name list, replacing the previous
    ''' selection, then updates the MDI3D selection text boxes and redraws. The number of
    ''' dot-separated parts decides the kind: one part is a solid, two a block, three a surface, and
    ''' names with more parts are ignored. Example: "S1 S2.B3" adds solid S1 and block S2.B3; it
    ''' adds solid S2 instead of the block when the object and solid radio buttons are both checked.
    ''' </summary>
    Public Sub MultiFillText(ByRef Objects As String)
        ' MultiFillText gets all of the objects which are passed to it
        ' as Objects into CurrentGeometry to be displayed
        Dim mypen As New Drawing.Pen(EMod.HighlightColor)
        CurrentGeometry.Clear()

        Dim mySelected() As String
        ' Consecutive spaces give empty entries, which the check below skips.
        mySelected = Objects.Split(" ")
        For i As Integer = 0 To mySelected.Length - 1
            'mySelected is a list of solid/block/surface names (1 - 3 dots)
            If mySelected(i).TrimEnd("") <> "" Then
                Dim myPieces() As String
                myPieces = mySelected(i).Split(".")
                If myPieces.Length = 1 Then
                    'It is just a solid
                    'currentGeometry is a list of objects -- either a solid (or surface?) from GMesh or a Block
                    Dim mySolid As Solid
                    mySolid = EMod.Solid_GetByName(myPieces(0))
                    ' Unknown solid names are skipped rather than added as Nothing.
                    If mySolid IsNot Nothing Then CurrentGeometry.Add(mySolid)

                ElseIf myPieces.Length = 2 Then
                    'It is a block (which should be a component of a solid - so we need to get block)
                    If My.Forms.MDI3D.ObjectRadioButton.Checked = True AndAlso My.Forms.MDI3D.SolidRadioButton.Checked = True Then
                        Dim mySolid As Solid
                        mySolid = EMod.Solid_GetByName(myPieces(0))
                        ' Several blocks of one solid collapse to a single entry, because the
                        ' solid is added only when it is not already listed.
                        If Not CurrentGeometry.Contains(mySolid) Then CurrentGeometry.Add(mySolid)
                    Else
                        ' The lookup takes the full dotted name, not the split pieces.
                        CurrentGeometry.Add(User.getBlockFromName(mySelected(i)))
                    End If

                ElseIf myPieces.Length = 3 Then
                    'It's a surface -- nothing should call MultiFillText for surface right now though.
                    CurrentGeometry.Add(User.getSurfFromName(mySelected(i)))

                End If
            End If
        Next


        ' Runs after the loop so the text boxes reflect the whole selection at once.
        My.Forms.MDI3D.setTextBoxesWithSelections(True)

        GlbDrawE.RefreshGraphics()
    End Sub
    ''' <summary>
    ''' Single-select counterpart of MultiDragEvent. State -1 records the press corner; state 1 asks
    ''' the viewer for the names inside the normalized box and replaces CurrentGeometry with them.
    ''' Errors are logged here rather than passed up.
    ''' </summary>
    Protected Sub DragEvent(ByVal x As Integer, ByVal y As Integer, ByVal theState As Integer)


        Try

            If theState = -1 Then
                ' Button down
                theButtonDownX = x
                theButtonDownY = y


            ElseIf theState = 1 Then
                'If The left Mouse button was released then locate and display What the mouse pointed at.
                Dim myMulti As String = ""
                myMulti = myView.Select(Min(theButtonDownX, x), Min(theButtonDownY, y), Max(theButtonDownX, x), Max(theButtonDownY, y))


                MultiFillText(myMulti)

            End If


        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' The object menu appears only when the viewer reports a selection and surface picking is off;
    ''' otherwise the general menu is shown at the click point.
    ''' </summary>
    Protected Sub Popup(ByVal x As Integer, ByVal y As Integer)
        Dim ptCurrent As New Drawing.Point(x, y)
        If myView.IsObjectSelected AndAlso My.Forms.MDI3D.SurfaceRadioButton.Checked = False Then myPopupObject.Show(Me, ptCurrent) Else myPopup.Show(Me, ptCurrent)


    End Sub

    ''' <summary>
    ''' Finishes whatever MouseDown and MouseMove began, then notifies the parent formDraw3D through
    ''' SelectionChanged. A left release with Ctrl recorded returns before that call and before any
    ''' mode handling.
    ''' </summary>
    Private Sub Form2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Try
            Select Case e.Button


                Case MouseButtons.Left
                    If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Ctrl Then 'end ctrl = rotate
                        Exit Sub
                    End If 'end ctrl=rotate


                    Select Case myCurrentMode
                        Case CurrentAction3d.CurAction3d_Nothing


                            ' A release at the press point counts as a click and picks under the
                            ' cursor. When surface picking is on and results have been read, the
                            ' click does nothing here. Any movement makes it a box selection
                            ' instead.
                            If e.X = myXmin AndAlso e.Y = myYmin Then
                                myXmax = e.X
                                myYmax = e.Y
                                If My.Forms.MDI3D.SurfaceRadioButton.Checked = True AndAlso currentResult IsNot Nothing AndAlso currentResult.ResultsRead = True Then
                                Else
                                    If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Shift Then
                                        MultiInputEvent(myXmax, myYmax)
                                    Else
                                        InputEvent(myXmax, myYmax)
                                    End If

                                End If

                            Else
                                myXmax = e.X
                                myYmax = e.Y


                                ' DrawRectangle(False) always erases, so the rubber band is
                                ' removed before the box is resolved.
                                Me.DrawRectangle(False)

                                If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Shift Then
                                    MultiDragEvent(myXmax, myYmax, 1)

                                Else
                                    DragEvent(myXmax, myYmax, 1)
                                End If


                            End If

                        ' The zoom was applied step by step in MouseMove, so release only returns
                        ' to idle; dynamic panning below works the same way.
                        Case CurrentAction3d.CurAction3d_DynamicZooming
                            myCurrentMode = CurrentAction3d.CurAction3d_Nothing


                        Case CurrentAction3d.CurAction3d_WindowZooming
                            myXmax = e.X
                            myYmax = e.Y


                            Me.DrawRectangle(False)

                            Dim myExtraPix As Integer
                            myExtraPix = 1
                            ' Fits the view only when the box is wider and taller than one pixel.
                            ' A drag from (10,10) to (11,40) is ignored, while one to (12,12) fits
                            ' the view to the box.
                            If (Math.Abs(myXmax - myXmin) > myExtraPix) AndAlso _
                                (Math.Abs(myYmax - myYmin) > myExtraPix) _
                                Then
                                myView.WindowFitAll(myXmin, myYmin, myXmax, myYmax)
                            End If

                            ' Restores the cursor from the hand set in MouseDown.
                            Me.Cursor = Cursors.Default
                            CType(Me.ParentForm, formDraw3D).SelectionChanged()


                            myCurrentMode = CurrentAction3d.CurAction3d_Nothing


                        Case CurrentAction3d.CurAction3d_DynamicPanning


                            myCurrentMode = CurrentAction3d.CurAction3d_Nothing


                        Case CurrentAction3d.CurAction3d_GlobalPanning
                            ' Place uses the zoom stored through the Zoom property. A release, not
                            ' a drag, is what moves the view in a global pan.
                            myView.Place(e.X, e.Y, myCurZoom)
                            myCurrentMode = CurrentAction3d.CurAction3d_Nothing

                        Case CurrentAction3d.CurAction3d_DynamicRotation

                            ' Rotation ends: the viewer is switched to the degenerate mode the
                            ' flag records, and the flag itself keeps its value.
                            myCurrentMode = CurrentAction3d.CurAction3d_Nothing
                            If Not myDegenerateModeIsOn Then
                                myView.SetDegenerateModeOff()
                                myDegenerateModeIsOn = False
                            Else
                                myView.SetDegenerateModeOn()
                                myDegenerateModeIsOn = True
                            End If

                    End Select


                Case MouseButtons.Right
                    ' A right release applies the same degenerate-mode restore as the end of a
                    ' rotation, covering drags made with the right button.
                    If Not myDegenerateModeIsOn Then
                        myView.SetDegenerateModeOff()
                        myDegenerateModeIsOn = False
                    Else
                        myView.SetDegenerateModeOn()
                        myDegenerateModeIsOn = True
                    End If
            End Select

            ' Runs for every button except a Ctrl+left release, which exited above.
            CType(Me.ParentForm, formDraw3D).SelectionChanged()

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
    Public Sub SetLightPosition(ByVal x As Single, ByVal y As Single, ByVal z As Single)
    End Sub

    Public Sub SelectionMode(ByVal Mode As String)
        ' The mode string is passed unchanged; this file uses "SOLID" and "FACE".
        myView.SelectionMode(Mode)
    End Sub
    Public Sub FitView()
        myView.ZoomAllView()
    End Sub
    Public Sub UnSelectAllObjects()
        myView.UnSelectAllObjects()
    End Sub
    Public Function numSelected() As Integer
        Return myView.numSelected
    End Function
    ''' <summary>
    ''' Import is True to read Filename and False to write it. Exceptions are reported with
    ''' User.PrintErr, and the function then returns its default value, False.
    ''' </summary>
    Public Function ImportExport(ByVal Filename As String, ByVal Format As ModelFormat, ByVal Import As Boolean) As Boolean
        Try
            Return myView.TranslateModel(Filename, Format, Import)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Function
    Public Function STLTOBLK(ByVal Name As String, ByVal iStart As Integer) As Boolean
        Return myView.ExportSTL(Name, iStart)
    End Function

    ''' <summary>
    ''' Shows only the named solids. It switches the shared control to solid picking, hides
    ''' everything, then adds one box per component block, with each solid in its own KnownColor. It
    ''' then draws, fits the view and switches back to face picking if surface mode is on.
    ''' </summary>
    Public Sub ShowCADPart(ByVal SName As List(Of String))

        frmDraw3D.OGLControl.SelectionMode("SOLID")

        myView.HideObjects()

        ' Colors walk the KnownColor values from 38 and wrap to 28 after passing 167. A value
        ' equal to the background is skipped: if 38 matched the background, the first solid gets
        ' 39 and the next starts at 40.
        Dim iColor As Integer = 38
        For Each imp As String In SName
            Dim RGBColor As Drawing.Color = Drawing.Color.FromKnownColor(CType(iColor, Drawing.KnownColor))
            If EMod.BackgroundColor = RGBColor Then
                iColor = iColor + 1
                RGBColor = Drawing.Color.FromKnownColor(CType(iColor, Drawing.KnownColor))
            End If
            iColor = iColor + 1
            If iColor > 167 Then iColor = 28


            For Each bk As Block In EMod.Solid_GetByName(imp).Components.Values
                ' Each box is shaded, opaque and shown, and is named by the block's ToString.
                makebox(bk.X1, bk.Y1, bk.Z1, bk.X2, bk.Y2, bk.Z2, RGBColor.R, RGBColor.G, RGBColor.B, True, False, True, bk.ToString)
                bk = Nothing
            Next

        Next

        DrawAll()

        View.ZoomAllView()
        If My.Forms.MDI3D.SurfaceRadioButton.Checked = True Then frmDraw3D.OGLControl.SelectionMode("FACE")

    End Sub

    Public Sub RemoveSelCAD()

    End Sub
    Public Sub ShowCad(ByVal i As Integer)

        ' The index is passed unchanged; the view is fitted to everything afterwards.
        myView.DisplayCAD(i)
        View.ZoomAllView()

    End Sub
    ''' <summary>
    ''' Shift-click: reads the viewer's selection and rebuilds CurrentGeometry from it. On failure
    ''' it resets the picking mode to match the MDI3D radio buttons (SOLID for solid or block, FACE
    ''' for surface) and re-enables 3D selection on frmDraw3D's control. It then tries once more,
    ''' and a second failure is only logged.
    ''' </summary>
    Protected Sub MultiInputEvent(ByVal x As Integer, ByVal y As Integer)
        Try

            Dim myMulti As String = ""
            myMulti = myView.ShiftSelectObj
            MultiFillText(myMulti)


        Catch ex As Exception
            Try
                If My.Forms.MDI3D.SolidRadioButton.Checked = True OrElse My.Forms.MDI3D.BlockRadioButton.Checked = True Then

                    frmDraw3D.OGLControl.SelectionMode("SOLID")

                    frmDraw3D.OGLControl.SelectMode3D = True

                ElseIf My.Forms.MDI3D.SurfaceRadioButton.Checked = True Then

                    frmDraw3D.OGLControl.SelectionMode("FACE")

                    frmDraw3D.OGLControl.SelectMode3D = True
                End If


                Dim myMulti1 As String = ""
                myMulti1 = myView.ShiftSelectObj
                MultiFillText(myMulti1)
            Catch ex10 As Exception
                User.PrintWarn(ex.Message & ex10.StackTrace)

            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Plain-click counterpart of MultiInputEvent, with the same single retry after restoring the
    ''' picking mode.
    ''' </summary>
    Protected Sub InputEvent(ByVal x As Integer, ByVal y As Integer)
        Try

            Dim myMulti As String = ""
            myMulti = myView.SelectObj
            MultiFillText(myMulti)


        Catch ex As Exception
            Try
                If My.Forms.MDI3D.SolidRadioButton.Checked = True OrElse My.Forms.MDI3D.BlockRadioButton.Checked = True Then

                    frmDraw3D.OGLControl.SelectionMode("SOLID")

                    frmDraw3D.OGLControl.SelectMode3D = True

                ElseIf My.Forms.MDI3D.SurfaceRadioButton.Checked = True Then

                    frmDraw3D.OGLControl.SelectionMode("FACE")

                    frmDraw3D.OGLControl.SelectMode3D = True
                End If

                Dim myMulti1 As String = ""
                myMulti1 = myView.SelectObj
                MultiFillText(myMulti1)
            Catch ex10 As Exception
                User.PrintWarn(ex.Message & ex10.StackTrace)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rubber-band helper that paints straight onto the window with GDI+. Calling it with False, or
    ''' with True while a rectangle is already flagged visible, erases by updating the viewer. Only
    ''' True with nothing visible draws the four edges between the press corner and the latest
    ''' point. MouseMove therefore calls it with False and then True on each move, so the band
    ''' follows the pointer.
    ''' </summary>
    Private Sub DrawRectangle(ByVal draw As Boolean)
        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
        Dim myPen As Pen = Nothing


        'IsRectVisible is used as a flag of the previous state
        'draw indicates the currect state


        If IsRectVisible OrElse (Not draw) Then
            ' Erase Rectangle
            myView.UpdateView()
            IsRectVisible = False
        Else

            If draw Then 'weird way of checking the lastone but just use
                myPen = New Pen(ForeColor.White)
            End If
            ' draw Rectangle()
            IsRectVisible = True
            g.DrawLine(myPen, myXmin, myYmin, myXmax, myYmin)
            g.DrawLine(myPen, myXmin, myYmin, myXmin, myYmax)
            g.DrawLine(myPen, myXmax, myYmin, myXmax, myYmax)
            g.DrawLine(myPen, myXmin, myYmax, myXmax, myYmax)
        End If
        ' Pen and Graphics are disposed on every path; the pen exists only on the drawing path.
        If myPen IsNot Nothing Then myPen.Dispose()
        g.Dispose()


    End Sub
    ''' <summary>
    ''' With the left button held, Ctrl rotates directly; otherwise the mode decides. Idle and
    ''' window-zoom redraw the rubber band, dynamic zoom and pan step from the previous point, and
    ''' rotation continues. The middle button rotates, or zooms with Ctrl, and the right button pans
    ''' with Ctrl. With no button held, the latest point is stored and passed to MoveTo.
    ''' </summary>
    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Try


            If e.Button = MouseButtons.Left Then
                If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Ctrl Then 'rotate 
                    myView.Rotation(e.X, e.Y)
                    myXmax = e.X
                    myYmax = e.Y
                    ' Exits before the mode switch so a Ctrl drag never draws a rubber band.
                    Exit Sub
                End If


                Select Case myCurrentMode

                    Case CurrentAction3d.CurAction3d_Nothing
                        DrawRectangle(False)
                        myXmax = e.X
                        myYmax = e.Y
                        DrawRectangle(True)

                    Case CurrentAction3d.CurAction3d_DynamicZooming
                        ' Zoom receives the previous and the current point, so each move applies
                        ' only the step since the last event.
                        myView.Zoom(myXmax, myYmax, e.X, e.Y)
                        myXmax = e.X
                        myYmax = e.Y

                    Case CurrentAction3d.CurAction3d_WindowZooming
                        DrawRectangle(False)
                        myXmax = e.X
                        myYmax = e.Y
                        DrawRectangle(True)

                    Case CurrentAction3d.CurAction3d_DynamicPanning
                        ' Screen y grows downward, so dy is reversed: moving from (100,100) to
                        ' (110,90) pans by (10,10).
                        myView.Pan(e.X - myXmax, myYmax - e.Y)
                        myXmax = e.X
                        myYmax = e.Y

                    Case CurrentAction3d.CurAction3d_DynamicRotation
                        myView.Rotation(e.X, e.Y)
                        myView.RedrawView()

                End Select
            ElseIf e.Button = MouseButtons.Middle Then
                If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Ctrl Then
                    myView.Zoom(myXmax, myYmax, e.X, e.Y)
                    myXmax = e.X
                    myYmax = e.Y
                Else
                    myView.Rotation(e.X, e.Y)
                    myXmax = e.X
                    myYmax = e.Y

                End If


            ElseIf e.Button = MouseButtons.Right Then
                If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Ctrl Then
                    myView.Pan(e.X - myXmax, myYmax - e.Y)
                    myXmax = e.X
                    myYmax = e.Y


                End If

            Else  'END of mouse button that was pressed section
                myXmax = e.X
                myYmax = e.Y

                If myCurrentPressedKey = CurrentPressedKey.CurPressedKey_Shift Then
                    MultiMoveEvent(e.X, e.Y)
                Else
                    MoveEvent(e.X, e.Y)

                End If
                'End of SHIFT key modifier.
            End If


        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub
    Protected Sub MultiMoveEvent(ByVal x As Integer, ByVal y As Integer)
        'Multi move Event
        myView.MoveTo(x, y)
    End Sub
    Protected Sub MoveEvent(ByVal x As Integer, ByVal y As Integer)
        myView.MoveTo(x, y)
    End Sub

    Public Sub SetDisplayMode(ByVal aMode As Integer)
        myView.SetDisplayMode(aMode)
    End Sub

    ''' <summary>
    ''' Seeds the color dialog with the viewer's current object or background color. On OK, an
    ''' object color goes to each Solid in CurrentGeometry, and a Block colors its whole parent
    ''' solid. A background color goes to both the viewer and EMod.BackgroundColor. Model redraws
    ''' are skipped while frmImportGeom is shown, and UpdateCurrentViewer runs whether or not the
    ''' dialog was confirmed.
    ''' </summary>
    Public Sub ChangeColor(ByVal IsObjectColor As Boolean)
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        If IsObjectColor Then
            R = myView.GetObjColR()
            G = myView.GetObjColG()
            B = myView.GetObjColB()
        Else
            R = myView.GetBGColR()
            G = myView.GetBGColG()
            B = myView.GetBGColB()
        End If

        Dim myColorDialog As New ColorDialog
        myColorDialog.Color = Drawing.Color.FromArgb(R, G, B)
        If myColorDialog.ShowDialog() = DialogResult.OK Then
            Dim col As System.Drawing.Color = myColorDialog.Color
            R = col.R
            G = col.G
            B = col.B
            If IsObjectColor Then
                If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                    For Each obj In CurrentGeometry
                        If TypeOf obj Is Block Then
                            CType(obj, Block).Solid.SetColor(col)
                        ElseIf TypeOf obj Is Solid Then
                            CType(obj, Solid).SetColor(col)
                        End If
                    Next
                    GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
                End If
            Else

                myView.SetBackgroundColor(R, G, B)
                ' EMod keeps the color so SetBackGroundColor can reapply it and ShowCADPart can
                ' avoid it.
                EMod.BackgroundColor = col

                If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                    GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
                End If

            End If

        End If
        myView.UpdateCurrentViewer()  'redraw on screen
    End Sub
    Public Sub DeleteObjects()
        myView.DeleteAllObjects()
    End Sub
    Public Sub HideAll()
        myView.HideObjects()
    End Sub

    ''' <summary>
    ''' Takes two opposite corners, but the viewer is given an origin and extents: corners (1,2,3)
    ''' and (4,6,3) become origin (1,2,3) with size 3, 4, 0. On an exception it collects garbage,
    ''' waits 20 ms and retries once. A second failure logs the extents with the first exception's
    ''' message.
    ''' </summary>
    Public Sub makebox(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, _
    ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, _
    ByVal RColor As Integer, ByVal GColor As Integer, ByVal BColor As Integer, _
    ByVal Shaded As Boolean, ByVal Transparent As Boolean, ByVal Show As Boolean, ByVal Name As String)
        Dim sh As Integer, sw As Integer
        Dim tr As Single
        sh = User.bool01(Shaded)
        sw = User.bool01(Show)
        tr = CInt(Transparent) * TransPerct
        Try
            myView.MakeBox(x1, y1, z1, x2 - x1, y2 - y1, z2 - z1, RColor, GColor, BColor, sh, tr, sw, Name)
        Catch ex As Exception
            System.GC.Collect()
            System.Threading.Thread.Sleep(20)
            Try
                myView.MakeBox(x1, y1, z1, x2 - x1, y2 - y1, z2 - z1, RColor, GColor, BColor, sh, tr, sw, Name)
            Catch ex2 As Exception
                User.PrintWarn("Block: " & Name & " has dx = " & (x2 - x1) & " dy = " & (y2 - y1) & " dz = " & (z2 - z1) & vbCrLf & ex.Message)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shape kind 1 gets both end points as given, not as extents, and its shading and transparency
    ''' arguments are fixed at 1. It uses the same collect, wait and retry handling as makebox.
    ''' </summary>
    Public Sub makeLine(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, _
        ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, _
        ByVal RColor As Integer, ByVal GColor As Integer, ByVal BColor As Integer, _
        ByVal Show As Boolean, ByVal Name As String)
        Dim sw As Integer
        sw = User.bool01(Show)
        Try
            myView.MakeShape(1, x1, y1, z1, x2, y2, z2, RColor, GColor, BColor, 1, 1, sw, Name)
        Catch ex As Exception
            System.GC.Collect()
            System.Threading.Thread.Sleep(20)
            Try
                myView.MakeShape(1, x1, y1, z1, x2, y2, z2, RColor, GColor, BColor, 1, 1, sw, Name)
            Catch ex2 As Exception
                User.PrintWarn("Line: " & Name & " has dx = " & (x2 - x1) & " dy = " & (y2 - y1) & " dz = " & (z2 - z1) & vbCrLf & ex.Message)
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shape kind 2 gets its corners as given. -1 * CInt(Shaded) turns True into 1 and False into
    ''' 0. It uses the same single retry as makebox.
    ''' </summary>
    Public Sub makeSurface(ByVal x1 As Single, ByVal y1 As Single, ByVal z1 As Single, _
        ByVal x2 As Single, ByVal y2 As Single, ByVal z2 As Single, _
        ByVal RColor As Integer, ByVal GColor As Integer, ByVal BColor As Integer, _
        ByVal Shaded As Boolean, ByVal Transparent As Boolean, ByVal Show As Boolean, ByVal Name As String)
        Dim sh As Integer, sw As Integer
        Dim tr As Single

        sh = User.bool01(Shaded)
        sw = User.bool01(Show)
        tr = TransPerct * CInt(Transparent)
        Try
            myView.MakeShape(2, x1, y1, z1, x2, y2, z2, RColor, GColor, BColor, -1 * CInt(Shaded), tr, sw, Name)
        Catch ex As Exception
            System.GC.Collect()
            System.Threading.Thread.Sleep(20)
            Try
                myView.MakeShape(2, x1, y1, z1, x2, y2, z2, RColor, GColor, BColor, -1 * CInt(Shaded), CInt(Transparent) * TransPerct, sw, Name)
            Catch ex2 As Exception
                User.PrintWarn("Surface: " & Name & " has dx = " & (x2 - x1) & " dy = " & (y2 - y1) & " dz = " & (z2 - z1) & vbCrLf & ex.Message)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Arrays are passed unchanged, and a mesh with numElts of 0 or less never reaches the viewer.
    ''' </summary>
    Public Sub MakeMesh(ByVal numElts As Integer, ByVal X1s() As Single, ByVal Y1s() As Single, ByVal Z1s() As Single, _
   ByVal X2s() As Single, ByVal Y2s() As Single, ByVal Z2s() As Single, _
   ByVal Rc() As Integer, ByVal Gc() As Integer, ByVal Bc() As Integer, _
   ByVal Normals As Integer())
        If numElts > 0 Then
            myView.MakeMesh(numElts, X1s, Y1s, Z1s, X2s, Y2s, Z2s, Rc, Gc, Bc, Normals)
        End If
    End Sub
    ''' <summary>
    ''' Passes the point, index, color and normal arrays straight to the viewer; no counts or
    ''' lengths are checked here.
    ''' </summary>
    Public Sub MakeMeshTri(ByVal numElts As Integer, ByVal numPnts As Integer, ByVal X1s() As Single, ByVal Y1s() As Single, ByVal Z1s() As Single,
                                   ByVal Tri1() As Integer, ByVal Tri2() As Integer, ByVal Tri3() As Integer,
                                   ByVal Rc() As Integer, ByVal Gc() As Integer, ByVal Bc() As Integer, ByVal NX() As Single, ByVal NY() As Single, ByVal NZ() As Single)
        myView.MakeMeshTri(numElts, numPnts, X1s, Y1s, Z1s, Tri1, Tri2, Tri3, Rc, Gc, Bc, NX, NY, NZ)
    End Sub
    ''' <summary>
    ''' The Hide, Color, Draw and Delete wrappers below differ only in the dimension code sent with
    ''' the name: 3 for the 3D variant, 2 for 2D and 1 for Link. Each reports failures with
    ''' User.PrintErr(ex, True) and does not rethrow.
    ''' </summary>
    Public Sub Hide3DObject(ByVal Name As String)
        Try
            myView.HideObject(Name, 3)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Hide2DObject(ByVal Name As String)
        Try
            myView.HideObject(Name, 2)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub HideLinkObject(ByVal Name As String)
        Try
            myView.HideObject(Name, 1)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Color3DObject(ByVal Name As String, ByVal col As System.Drawing.Color)
        Try
            ' Only R, G and B reach the viewer; the color's alpha is dropped.
            myView.ColorObject(Name, col.R, col.G, col.B, 3)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Color2DObject(ByVal Name As String, ByVal col As System.Drawing.Color)
        Try
            myView.ColorObject(Name, col.R, col.G, col.B, 2)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub ColorLinkObject(ByVal Name As String, ByVal col As System.Drawing.Color)
        Try
            myView.ColorObject(Name, col.R, col.G, col.B, 1)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub

    Public Sub Draw3DObject(ByVal Name As String)
        Try
            myView.DrawObject(Name, 3)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Draw2DObject(ByVal Name As String)
        Try
            myView.DrawObject(Name, 2)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub DrawLinkObject(ByVal Name As String)
        Try
            myView.DrawObject(Name, 1)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Delete3DObject(ByVal Name As String)
        Try
            myView.DeleteObject(Name, 3)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub Delete2DObject(ByVal Name As String)
        Try
            myView.DeleteObject(Name, 2)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    Public Sub DeleteLinkObject(ByVal Name As String)
        Try
            myView.DeleteObject(Name, 1)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Selected is turned into an integer flag with User.bool01 before it reaches the viewer.
    ''' </summary>
    Public Sub SelectObject(ByVal Name As String, ByVal Dimension As Integer, ByVal Selected As Boolean)
        Dim sw As Integer
        sw = User.bool01(Selected)
        Try
            myView.SelectObject(Name, Dimension, sw)
        Catch ex As Exception
            User.PrintErr(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Retries once on failure; an exception from the second attempt propagates to the caller.
    ''' </summary>
    Public Sub DrawAll()
        Try
            myView.DrawAll()
        Catch ex As Exception
            myView.DrawAll()
        End Try
    End Sub

    ''' <summary>
    ''' Offers a file dialog filtered for the chosen format and imports the picked file. Formats map
    ''' to viewer codes BREP 0, CSFDB 1, STEP 2 and IGES 3; any other format keeps code 10 and an
    ''' empty filter. Start folders are built from the CASROOT environment variable. The view is
    ''' fitted to everything even when the dialog is cancelled.
    ''' </summary>
    Public Sub ImportModel(ByVal format As ModelFormat)

        Dim format_int As Integer = 10
        Dim dlgImport As New OpenFileDialog
        Dim algoRoot As String
        algoRoot = System.Environment.GetEnvironmentVariable("CASROOT") & "\..\data"
        Dim filter As String = ""
        Select Case format
            Case ModelFormat.BREP
                dlgImport.InitialDirectory = algoRoot & "\occ"
                format_int = 0
                filter = "BREP Files (*.brep *.rle)|*.brep; *.rle"
            Case ModelFormat.CSFDB
                format_int = 1
                filter = "CSFDB Files (*.csfdb)|*.csfdb"
            Case ModelFormat.STEP
                dlgImport.InitialDirectory = algoRoot & "\step"
                format_int = 2
                filter = "STEP Files (*.stp *.step)|*.stp; *.step"
            Case ModelFormat.IGES
                dlgImport.InitialDirectory = algoRoot & "\iges"
                format_int = 3
                filter = "IGES Files (*.igs *.iges)|*.igs; *.iges"
        End Select
        ' All files is always appended, so any extension can be picked and the viewer's return
        ' value decides success.
        dlgImport.Filter = filter & "|All files (*.*)|*.*"
        If dlgImport.ShowDialog = DialogResult.OK Then
            Dim FileName As String = dlgImport.FileName
            If FileName = "" Then
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            If myView.TranslateModel(FileName, format_int, True) = False Then
                MessageBox.Show("Cann't read this file", _
                    "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Me.Cursor = Cursors.Default
        End If
        myView.ZoomAllView()

    End Sub
    ''' <summary>
    ''' Save-side counterpart of ImportModel that also maps VRML to 4, STL to 5 and IMAGE to 6. The
    ''' filter has no All files entry, and an unmatched format keeps code 10 with an empty filter.
    ''' The view is not refitted afterwards.
    ''' </summary>
    Public Sub ExportModel(ByVal format As ModelFormat)

        Dim format_int As Integer = 10
        Dim dlgExport As New SaveFileDialog
        Dim algoRoot As String
        algoRoot = System.Environment.GetEnvironmentVariable("CASROOT") & "\..\data"
        Dim filter As String = ""
        Select Case format
            Case ModelFormat.BREP
                dlgExport.InitialDirectory = algoRoot & "\occ"
                format_int = 0
                filter = "BREP Files (*.brep *.rle)|*.brep; *.rle"
            Case ModelFormat.CSFDB
                format_int = 1
                filter = "CSFDB Files (*.csfdb)|*.csfdb"
            Case ModelFormat.STEP
                dlgExport.InitialDirectory = algoRoot & "\step"
                format_int = 2
                filter = "STEP Files (*.stp *.step)|*.step; *.stp"
            Case ModelFormat.IGES
                dlgExport.InitialDirectory = algoRoot & "\iges"
                format_int = 3
                filter = "IGES Files (*.igs *.iges)| *.iges; *.igs"
            Case ModelFormat.VRML
                dlgExport.InitialDirectory = algoRoot & "\vrml"
                format_int = 4
                filter = "VRML Files (*.vrml)|*.vrml"
            Case ModelFormat.STL
                dlgExport.InitialDirectory = algoRoot & "\stl"
                format_int = 5
                filter = "STL Files (*.stl)|*.stl"

            Case ModelFormat.IMAGE
                dlgExport.InitialDirectory = algoRoot & "\images"
                format_int = 6
                filter = "Images Files (*.bmp *.gif *.xwd)| *.bmp; *.gif; *.xwd"

        End Select
        dlgExport.Filter = filter
        If dlgExport.ShowDialog = DialogResult.OK Then
            Dim szFileName As String = dlgExport.FileName
            If szFileName <> "" Then
                Me.Cursor = Cursors.WaitCursor
                If myView.TranslateModel(szFileName, format_int, False) = False Then
                    MessageBox.Show("Cann't write this file", _
                        "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub
    Private Sub ContextColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextColor.Click
        Try
            ChangeColor(True)
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Background color item: updates the viewer first, then lets ChangeColor(False) pick and apply
    ''' a new background.
    ''' </summary>
    Private Sub menuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuItem1.Click
        Try

            '* this statement updates the view with new background color ( Myview.UpdatecurrentViewer() is called in side the changeColor function) 
            myView.UpdateCurrentViewer()

            ChangeColor(False)

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' Switches the viewer to display mode 0, then sets the wireframe flag on each selected Block,
    ''' or on every component Block of a selected Solid, and redraws the model. While frmImportGeom
    ''' is shown, only the viewer mode changes.
    ''' </summary>
    Private Sub ContextWireframe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextWireframe.Click
        Try
            SetDisplayMode(0)
            myView.UpdateCurrentViewer()
            'used to be myView.Redrawview; not AIS_Issues
            CType(Me.ParentForm, formDraw3D).SelectionChanged()
            If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                For Each obj In CurrentGeometry
                    If TypeOf obj Is Block Then
                        CType(obj, Block).wireframe = True
                    ElseIf TypeOf obj Is Solid Then
                        With CType(obj, Solid)
                            For Each bk In .Components.Values
                                bk.wireframe = True
                            Next
                        End With
                    End If
                Next
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
            End If
        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Same steps as the wireframe handler, using display mode 1 and clearing the flag.
    ''' </summary>
    Private Sub ContextShading_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextShading.Click
        Try
            SetDisplayMode(1)
            myView.UpdateCurrentViewer()
            'used to be myView.RedrawView
            CType(Me.ParentForm, formDraw3D).SelectionChanged()
            If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                For Each obj In CurrentGeometry
                    If TypeOf obj Is Block Then
                        CType(obj, Block).wireframe = False
                    ElseIf TypeOf obj Is Solid Then
                        With CType(obj, Solid)
                            For Each bk In .Components.Values
                                bk.wireframe = False
                            Next
                        End With
                    End If
                Next
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
            End If

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets viewer transparency 7 plus the transparent flag on the selected blocks;
    ''' ContMenOpq_Click undoes both with 0 and False.
    ''' </summary>
    Private Sub ContMenTranc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContMenTranc.Click
        Try

            myView.SetTransparency(7)
            If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                For Each smo In CurrentGeometry
                    If TypeOf smo Is Block Then
                        CType(smo, Block).transparent = True
                    ElseIf TypeOf smo Is Solid Then
                        With CType(smo, Solid)
                            For Each bk In .Components.Values
                                bk.transparent = True
                            Next
                        End With
                    End If
                Next
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
            End If

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Hides rather than deletes: a selected Solid is hidden, and a selected Block hides its whole
    ''' parent Solid. While frmImportGeom is shown, the viewer hides its own selection instead. This
    ''' handler passes Geometry_Change, where the display handlers pass View_Change.
    ''' </summary>
    Private Sub ContMenDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContMenDelete.Click
        Try

            If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                For Each blk In CurrentGeometry
                    If TypeOf blk Is Solid Then
                        CType(blk, Solid).SetHidden(True)
                    ElseIf TypeOf blk Is Block Then
                        CType(blk, Block).Solid.SetHidden(True)
                    End If
                Next
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)
            Else
                myView.HideSelected()
            End If


        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Menu items follow the viewer's display mode. Mode 0 enables only Shading, 1 disables Shading
    ''' and enables the rest, and 10 enables all; -1 and any other value leave the items as they
    ''' were.
    ''' </summary>
    Private Sub myPopupObject_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles myPopupObject.Popup
        Try
            Select Case myView.DisplayMode()

                Case 0
                    ContextWireframe.Enabled = False
                    ContextShading.Enabled = True
                    ContMenTranc.Enabled = False
                    ContMenOpq.Enabled = False
                Case 1
                    ContextShading.Enabled = False
                    ContextWireframe.Enabled = True
                    ContMenTranc.Enabled = True
                    ContMenOpq.Enabled = True
                Case 10
                    ContextShading.Enabled = True
                    ContextWireframe.Enabled = True
                    ContMenTranc.Enabled = True
                    ContMenOpq.Enabled = True
                Case -1

            End Select


        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Exposes the shared viewer; assigning a new one redirects every method of this control to it.
    ''' </summary>
    Public Property View() As OGLshell
        Get
            Return Me.myView
        End Get
        Set(ByVal value As OGLshell)
            Me.myView = value
        End Set
    End Property

    Public Sub InitView()

        myView.InitOCCViewer()

    End Sub
    ''' <summary>
    ''' Pushes EMod.BackgroundColor, which ChangeColor keeps current, to the viewer.
    ''' </summary>
    Public Sub SetBackGroundColor()

        Dim R As Integer


        Dim G As Integer


        Dim B As Integer

        R = EMod.BackgroundColor.R
        G = EMod.BackgroundColor.G
        B = EMod.BackgroundColor.B

        myView.SetBackgroundColor(R, G, B)
    End Sub

    ''' <summary>
    ''' Passes another shell to this viewer's SetAISContext. Inside this method the parameter named
    ''' View hides the View property.
    ''' </summary>
    Public Sub SetContext(ByVal View As OGLshell)

        Me.myView.SetAISContext(View)

    End Sub

    ''' <summary>
    ''' Lets callers start window zoom, panning or rotation; MouseUp resets it to idle once the
    ''' action ends.
    ''' </summary>
    Public Property Mode() As CurrentAction3d
        Get
            Return myCurrentMode
        End Get
        Set(ByVal value As CurrentAction3d)
            myCurrentMode = value
        End Set
    End Property


    ''' <summary>
    ''' Write-only; the stored value is read only by the global pan in MouseUp.
    ''' </summary>
    Public WriteOnly Property Zoom() As Single
        Set(ByVal value As Single)
            myCurZoom = value
        End Set
    End Property

    ''' <summary>
    ''' Changing the flag does not touch the viewer; it takes effect at the next rotation start or
    ''' end.
    ''' </summary>
    Public Property DegenerateMode() As Boolean
        Get
            Return Me.myDegenerateModeIsOn
        End Get
        Set(ByVal Value As Boolean)
            Me.myDegenerateModeIsOn = Value
        End Set
    End Property

    ''' <summary>
    ''' Opaque counterpart of ContMenTranc_Click: viewer transparency 0 and the transparent flag
    ''' cleared on the selected blocks.
    ''' </summary>
    Private Sub ContMenOpq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContMenOpq.Click
        Try

            myView.SetTransparency(0)
            If frmImportGeom Is Nothing OrElse Not frmImportGeom.Visible Then
                For Each smo In CurrentGeometry
                    If TypeOf smo Is Block Then
                        CType(smo, Block).transparent = False
                    ElseIf TypeOf smo Is Solid Then
                        With CType(smo, Solid)
                            For Each bk In .Components.Values
                                bk.transparent = False
                            Next
                        End With
                    End If
                Next
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.View_Change, True, GlbDrawE.Draw2DWindow.All, False)
            End If

        Catch ex As Exception
            User.PrintWarn(ex.Message & ex.StackTrace)
        End Try

    End Sub
End Class
End Namespace
