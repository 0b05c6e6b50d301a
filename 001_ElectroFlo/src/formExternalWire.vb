' Creates, edits, hides, copies, moves and deletes external-wire boundary conditions held in
' EMod.BCExternalWires. The Create/Modify radio pair switches the layout: Create shows a name box
' and ApplyButton, while Modify shows NameListBox with separate panels for applying geometry and
' data. Geometry comes either from typed coordinates (a point, a 2D plane with a normal-axis
' combo, or a 3D box) or from surfaces, blocks and solids listed in CtlGeomSelect1. Both routes
' reduce to six coordinate strings, a PlaneSW flag and a bracketed surf_list. Selecting a list
' item copies a wire back into the controls, and the isRefreshing flag stops that programmatic
' copy from being written back through the checkbox handlers.
Imports ElectroFlo.GlbUtilityE
Imports ElectroFlo.GlbDefinition
Public Class formExternalWire
    ''' <summary>
    ''' Builds the next free name with the "ExW_" prefix from the index that User derives from the
    ''' existing wires dictionary. Callers pass NameTextBox.Text, and because VB copies a ByRef
    ''' property argument back out after the call, the text box shows the new name.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "ExW_" & CStr(User.getNextNameIndexDict("ExW_", EMod.BCExternalWires))
    End Sub
    ''' <summary>
    ''' Closing removes the form's tab rather than disposing the form. A failure is reported through
    ''' PrintErr instead of being raised.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmExternalWire)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Set while controls are filled from code, in VisibleChanged and around the Hide/Include
    ''' assignments in NameListBox_SelectedIndexChanged. The checkbox and list handlers return early
    ''' while it is True, so refilling the form does not push values back into the model.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Returns whichever selection box CtlGeomSelect1 is currently showing: the add/remove box when
    ''' its extra panel is visible, otherwise the region box. The setter copies only the Text of the
    ''' given box into that visible box and does not replace the control.
    ''' </summary>
    Public Property SurfSolTextBox() As TextBox
        Get
            If CtlGeomSelect1.pnlExtraSelect.Visible Then
                Return CtlGeomSelect1.AddRemoveTextBox
            Else
                Return CtlGeomSelect1.RegionTextBox
            End If
        End Get
        Set(ByVal value As TextBox)
            If CtlGeomSelect1.pnlExtraSelect.Visible Then
                CtlGeomSelect1.AddRemoveTextBox.Text = value.Text
            Else
                CtlGeomSelect1.RegionTextBox.Text = value.Text
            End If
        End Set
    End Property
    ''' <summary>
    ''' Places the collapse bar just under the name panel to match Create mode, defaults the
    ''' normal-axis combo to its first entry, and fills WiresComboBox with the names of the wire
    ''' library files.
    ''' </summary>
    Private Sub FoRMExternalWire_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3

            CtlPlane1.cbodir.SelectedIndex = 0

            Dim sFileNames As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
            ' Lists only top-level "*.dat" files under PthGUI & "Libraries\Wires\"; files in
            ' subfolders are not offered.
            sFileNames = My.Computer.FileSystem.GetFiles( _
                PthGUI & "Libraries\Wires\", _
                Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.dat")
            For Each wireFile In sFileNames
                ' The last part of the split path is the file name (either separator, as Mono
                ' returns "/").
                Dim pathParts() As String = wireFile.Split("\/".ToCharArray)
                ' A path with no separator in it gives a single part and is skipped. For a path
                ' ending in "\Wires\thin.dat" the last part is "thin.dat" and the combo gets
                ' "thin".
                If pathParts.Length > 1 Then
                    Me.WiresComboBox.Items.Add(System.IO.Path.GetFileNameWithoutExtension(pathParts(pathParts.Length - 1)))
                End If
            Next
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches between Create and Modify layouts. Modify reloads the list, puts the list panel
    ''' where the name panel was, shows the geometry and data apply panels, hides ApplyButton and
    ''' shows the copy/move panel folded. Create restores the name panel, proposes a fresh name and
    ''' hides the modify-only panels.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                pnlApplyData.Visible = True
                pnlApplyGeom.Visible = True
                ApplyButton.Visible = False
                ' With ApplyButton hidden, Close is centred in the bottom panel. For example, a
                ' panel 200 wide and a button 80 wide give Left = 100 - 40 = 60.
                CloseButton.Left = CInt((BottomPanel.Width / 2) - (CloseButton.Width / 2))
                ' The collapse bar is kept 3 pixels below whichever top panel is visible;
                ' NameListBox_SizeChanged and RefreshListBox repeat this rule when the list grows.
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
                pnlCopyMove.Visible = True
                pnlCopyMove.Collapse()
            Else
                pnlCollapseBar.Enabled = True
                ListPanel.Visible = False
                NamePanel.Visible = True
                newName(NameTextBox.Text)
                pnlApplyData.Visible = False
                pnlApplyGeom.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3
                pnlCopyMove.Visible = False
            End If
            ' The text-box selection is reset in both branches, after the visible panels have
            ' changed.
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Region mode shows the coordinate panels and hides the geometry picker. It also sets the 3D
    ''' window to point picking on key planes with its point panel hidden. Association mode does the
    ''' reverse, and the caption becomes plural because a single wire can cover many picked
    ''' entities.
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            If RegionRadioButton.Checked Then
                RegionPanel.Visible = True
                CtlGeomSelect1.Visible = False
                MDI3D.PointRadioButton.Checked = True
                MDI3D.KeyPlanesRadioButton.Checked = True
                MDI3D.PointPanel.Visible = False
                pnlData.CaptionTitle = "External Wire"
            Else
                RegionPanel.Visible = False
                CtlGeomSelect1.Visible = True
                pnlData.CaptionTitle = "External Wire(s)"
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the Include flag for every selected wire in one call, in Modify mode only. It returns
    ''' early with no selection or during a refresh.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            If isRefreshing Then Exit Sub
            Dim diffit As Boolean = False
            If ModifyRadioButton.Checked Then
                Dim name_str As String = ""
                For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim ExternalWire As BCExternalWire.ExternalWire = NameListBox.SelectedItems.Item(i)
                    ' The model is changed only if at least one selected wire's Include differs
                    ' from the box. If every selected wire already matches, nothing is sent.
                    If ExternalWire.Include <> IncludeCheckBox.Checked Then
                        diffit = True
                    End If
                    ' Each wire adds a "[ExternalWire name]" token. Wires named A and B give
                    ' "[ExternalWire A][ExternalWire B]", the list format that the modify_BCs_*
                    ' calls take.
                    name_str = name_str & "[ExternalWire " & ExternalWire.Name & "]"
                Next
                If diffit Then
                    ' A new, empty ExternalWire instance is used only to reach modify_BCs_include;
                    ' the wires themselves are chosen by the names in name_str.
                    Dim bcobj As BCExternalWire.ExternalWire = New BCExternalWire.ExternalWire
                    bcobj.modify_BCs_include(name_str, IncludeCheckBox.Checked)
                End If

            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' When the form becomes visible it reloads the list in Modify mode, proposes a new name, and
    ''' in Create mode fills the temperature box from the model temperature.
    ''' </summary>
    Private Sub FoRMExternalWire_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                ' isRefreshing stays True for the whole refresh, so selection events raised by
                ' RefreshListBox stop after updating pnlCollapseBar. The Finally block clears the
                ' flag even if an error is caught.
                isRefreshing = True
                If ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    pnlCollapseBar.Enabled = True
                End If
                newName(NameTextBox.Text)
                If CreateRadioButton.Checked Then
                    ' Converts the model temperature to the display unit as temp * ConversionMult
                    ' + ConversionConst. For example, temp 10 with a multiplier of 2 and a
                    ' constant of 5 shows 25. The numeric result is assigned to Text by implicit
                    ' conversion.
                    TemperatureTextbox.Text = EMod.ModelVars.temp * EMod.TemperatureUnit.ConversionMult + EMod.TemperatureUnit.ConversionConst
                End If
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub
    ''' <summary>
    ''' Only in Modify mode, keeps HidePanel 1 pixel under the list and the collapse bar 3 pixels
    ''' under the list panel when the list is resized.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked Then
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new wire from the form. In Modify mode the button is hidden, and a click would
    ''' only reach the steps after creation: a new name, a selection reset and clearing the region
    ''' box.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        ' PlaneSW defaults to 0 when neither Region nor Assoc is checked, and surf_list then stays
        ' "".
        Dim PlaneSW As Byte
        Try
            Dim surf_list As String = ""
            Dim enumGeomType As BCwPtSurfBlk.PtSrfBlkTypeEnum
            ' The geometry kind follows the three radio buttons. Anything other than Point or 2D
            ' Region counts as a 3D region.
            If rdbPoint.Checked Then
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked Then
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If
            ' Region mode (PlaneSW = 1) requires a normal axis to be chosen and runs the User
            ' coordinate check that matches the geometry kind. Any exception thrown here skips
            ' creation and goes to PrintErr.
            If RegionRadioButton.Checked Then
                PlaneSW = 1
                If CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case enumGeomType
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select
            Else
                ' Association mode (PlaneSW = 0) joins the non-empty lines of the region box with
                ' single spaces and wraps them in brackets. Lines "S1", "" and "B2" give "[S1
                ' B2]", and an empty box gives "[]".
                If AssocRadioButton.Checked Then
                    PlaneSW = 0
                    surf_list = "["
                    For surf_i As Integer = 0 To CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                        If CtlGeomSelect1.RegionTextBox.Lines(surf_i) <> "" Then
                            surf_list = surf_list & CtlGeomSelect1.RegionTextBox.Lines(surf_i) & " "
                        End If
                    Next
                    ' Removes the space left after the last entry before the closing bracket is
                    ' added.
                    surf_list = surf_list.TrimEnd(CType(" ", Char))
                    surf_list = surf_list & "]"
                End If

            End If
            'Attempt to define the plane/surfaces/blocks/solids
            Dim PlaneX1 As String = "0"
            Dim PlaneY1 As String = "0"
            Dim PlaneZ1 As String = "0"
            Dim PlaneX2 As String = "0"
            Dim PlaneY2 As String = "0"
            Dim PlaneZ2 As String = "0"
            ' Coordinates start as "0", so values that a geometry kind does not use (the second
            ' corner for a point) are passed as "0". This step runs in association mode too, so
            ' typed coordinates are sent along with surf_list.
            Select Case enumGeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With CtlPoint1
                        PlaneX1 = .X1TextBox.Text
                        PlaneY1 = .Y1TextBox.Text
                        PlaneZ1 = .Z1TextBox.Text
                    End With
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' In the plane control the first box holds the coordinate on the normal axis,
                    ' and it is copied into both corners along that axis. For index 1 or 4,
                    ' X1TextBox = 5, Y1 = 0, Y2 = 10, Z1 = 0, Z2 = 2 gives corners (0,5,0) and
                    ' (10,5,2). The mapping is the reverse of the one
                    ' NameListBox_SelectedIndexChanged uses when it loads a wire.
                    Select Case CtlPlane1.cbodir.SelectedIndex
                        Case 0, 3
                            PlaneX1 = CtlPlane1.X1TextBox.Text
                            PlaneY1 = CtlPlane1.Y1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.X1TextBox.Text
                            PlaneY2 = CtlPlane1.Y2TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                        Case 1, 4
                            PlaneX1 = CtlPlane1.Y1TextBox.Text
                            PlaneY1 = CtlPlane1.X1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.Y2TextBox.Text
                            PlaneY2 = CtlPlane1.X1TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                        Case 2, 5
                            PlaneX1 = CtlPlane1.Y1TextBox.Text
                            PlaneY1 = CtlPlane1.Z1TextBox.Text
                            PlaneZ1 = CtlPlane1.X1TextBox.Text
                            PlaneX2 = CtlPlane1.Y2TextBox.Text
                            PlaneY2 = CtlPlane1.Z2TextBox.Text
                            PlaneZ2 = CtlPlane1.X1TextBox.Text
                        ' With no axis selected (index -1) the boxes are read in X order; region
                        ' mode has already thrown for an empty combo.
                        Case Else
                            PlaneX1 = CtlPlane1.X1TextBox.Text
                            PlaneY1 = CtlPlane1.Y1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.X1TextBox.Text
                            PlaneY2 = CtlPlane1.Y2TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                    End Select
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Ctl3DRegion1
                        PlaneX1 = .X1TextBox.Text
                        PlaneY1 = .Y1TextBox.Text
                        PlaneZ1 = .Z1TextBox.Text
                        PlaneX2 = .X2TextBox.Text
                        PlaneY2 = .Y2TextBox.Text
                        PlaneZ2 = .Z2TextBox.Text
                    End With
            End Select

            'Check the other parameters now
            Dim termSize As String = ""
            Dim term_type As String = ""
            ' Terminal choice: user-defined passes type "3" with the typed size, while the two
            ' fixed options pass types "2" and "1" with set areas. With no option checked, both
            ' strings are "".
            If Me.RadioButtonUser.Checked Then
                term_type = "3"
                termSize = Me.TermSizeTextbox.Text
            ElseIf Me.RadioButton800.Checked Then
                term_type = "2"
                termSize = "6.4"   'mm2
            ElseIf Me.RadioButton280.Checked Then
                termSize = "2.24"  'mm2
                term_type = "1"
            End If
            If CreateRadioButton.Checked Then
                Dim ExternalWire As New BCExternalWire.ExternalWire
                Dim crimp As Single
                ' Assigning the text to a Single converts it implicitly, so non-numeric resistance
                ' text raises an error that is reported by PrintErr and stops creation. -1 is
                ' passed in place of a resistance when the crimp box is clear.
                If CheckBoxCrimp.Checked = True Then
                    crimp = ResistanceTextBox.Text
                Else
                    crimp = -1.0
                End If
                ' Sends the name, corners, PlaneSW, surf_list, flags, data fields, axis index and
                ' geometry kind as an integer. CreateBC then builds the condition; its two Single
                ' outputs are not used here.
                ExternalWire.create_ExternalWire(NameTextBox.Text, PlaneX1, PlaneY1, PlaneZ1, PlaneX2, PlaneY2, PlaneZ2, _
                        PlaneSW, surf_list, IncludeCheckBox.Checked, CurrentTextBox.Text, TemperatureTextbox.Text, WiresComboBox.Text, crimp, _
                        term_type, termSize, CtlPlane1.cbodir.SelectedIndex, CInt(enumGeomType), CheckBoxCurrent.Checked)
                Dim dummy1 As Single, dummy2 As Single
                ExternalWire.CreateBC(dummy1, dummy2)
            End If
            ' After a create, a fresh name is proposed and the association box is emptied, ready
            ' for the next wire.
            newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            Me.CtlGeomSelect1.RegionTextBox.Clear()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the first selected wire into the controls and highlights every selected wire. The
    ''' collapse bar is enabled only while something is selected, and that is updated even during a
    ''' refresh, before the isRefreshing check.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If Me.NameListBox.SelectedItems.Count = 0 Then
                pnlCollapseBar.Enabled = False
                Exit Sub
            Else
                pnlCollapseBar.Enabled = True
            End If
            If isRefreshing Then Exit Sub
            Dim ExternalWire As BCExternalWire.ExternalWire = CType(Me.NameListBox.SelectedItem, BCExternalWire.ExternalWire)
            NameTextBox.Text = ExternalWire.Name
            ' Setting a geometry radio button here fires its CheckedChanged handler, which shows
            ' the matching coordinate control.
            Select Case ExternalWire.GeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    rdbPoint.Checked = True
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    rdb2DRegion.Checked = True
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    rdb3DRegion.Checked = True
            End Select

            ' PlaneSW = 1 marks a wire defined by coordinates. Copy/move is enabled only for these
            ' wires, and checking RegionRadioButton also runs its handler, which changes the 3D
            ' window's picking mode.
            If ExternalWire.PlaneSW = 1 Then  'Plane selected
                pnlCopyMove.Enabled = True
                RegionRadioButton.Checked = True
                Select Case ExternalWire.GeomType
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        With CtlPoint1
                            .X1TextBox.Text = CStr(ExternalWire.X1)
                            .Y1TextBox.Text = CStr(ExternalWire.Y1)
                            .Z1TextBox.Text = CStr(ExternalWire.z1)
                        End With
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        With CtlPlane1
                            ' The combo index is taken directly from Direction, and each axis pair
                            ' is labelled so that the first box holds the normal-axis coordinate.
                            ' For a Y-normal wire, X1TextBox shows Y1user and Y1/Y2 show
                            ' X1user/X2user, which ApplyButton and ApplyPlaneButton map back.
                            .cbodir.SelectedIndex = ExternalWire.Direction
                            Select Case ExternalWire.Direction
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                    .XLabel.Text = "X"
                                    .YLabel.Text = "Y"
                                    .ZLabel.Text = "Z"
                                    .X1TextBox.Text = CStr(ExternalWire.X1user)
                                    .Y1TextBox.Text = CStr(ExternalWire.Y1user)
                                    .Z1TextBox.Text = CStr(ExternalWire.Z1user)
                                    .Y2TextBox.Text = CStr(ExternalWire.Y2user)
                                    .Z2TextBox.Text = CStr(ExternalWire.Z2user)
                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                    .XLabel.Text = "Y"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Z"
                                    .X1TextBox.Text = CStr(ExternalWire.Y1user)
                                    .Y1TextBox.Text = CStr(ExternalWire.X1user)
                                    .Z1TextBox.Text = CStr(ExternalWire.Z1user)
                                    .Y2TextBox.Text = CStr(ExternalWire.X2user)
                                    .Z2TextBox.Text = CStr(ExternalWire.Z2user)
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    .XLabel.Text = "Z"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Y"
                                    .X1TextBox.Text = CStr(ExternalWire.Z1user)
                                    .Y1TextBox.Text = CStr(ExternalWire.X1user)
                                    .Z1TextBox.Text = CStr(ExternalWire.Y1user)
                                    .Y2TextBox.Text = CStr(ExternalWire.X2user)
                                    .Z2TextBox.Text = CStr(ExternalWire.Y2user)
                            End Select
                        End With
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Ctl3DRegion1
                            .X1TextBox.Text = CStr(ExternalWire.X1user)
                            .Y1TextBox.Text = CStr(ExternalWire.Y1user)
                            .Z1TextBox.Text = CStr(ExternalWire.Z1user)
                            .X2TextBox.Text = CStr(ExternalWire.X2user)
                            .Y2TextBox.Text = CStr(ExternalWire.Y2user)
                            .Z2TextBox.Text = CStr(ExternalWire.Z2user)
                        End With
                End Select
            Else
                ' Associated wires have copy/move folded and disabled. CurrentGeometry is rebuilt
                ' from the wire's surfaces, then blocks, then solids, and shown space-separated in
                ' the region box.
                pnlCopyMove.Collapse()
                pnlCopyMove.Enabled = False
                AssocRadioButton.Checked = True
                CurrentGeometry.Clear()
                For Each surf As GlbSurface.Surface In ExternalWire.Surfaces
                    CurrentGeometry.Add(surf)
                Next
                For Each blk As GlbBlk.Block In ExternalWire.Blocks
                    CurrentGeometry.Add(blk)
                Next
                For Each soli As GlbGeom.Solid In ExternalWire.Solids
                    CurrentGeometry.Add(soli)
                Next
                CtlGeomSelect1.RegionTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
            End If

            CurrentTextBox.Text = CStr(ExternalWire.current)
            ' Only Hide and Include are wrapped in isRefreshing, because their handlers write to
            ' the model. The crimp, current and terminal controls have handlers that change only
            ' visibility.
            isRefreshing = True
            HideCheckBox.Checked = ExternalWire.Hidden
            IncludeCheckBox.Checked = ExternalWire.Include
            isRefreshing = False
            CheckBoxCurrent.Checked = ExternalWire.MakeCurrBC
            CheckBoxCrimp.Checked = ExternalWire.Crimp_flag
            ' term_type 1 and 2 select the fixed options; every other value, including 3, selects
            ' the user-defined size.
            If ExternalWire.term_type = 1 Then
                RadioButton280.Checked = True
                RadioButton800.Checked = False
                RadioButtonUser.Checked = False
            ElseIf ExternalWire.term_type = 2 Then
                RadioButton280.Checked = False
                RadioButton800.Checked = True
                RadioButtonUser.Checked = False
            Else
                RadioButton280.Checked = False
                RadioButton800.Checked = False
                RadioButtonUser.Checked = True
            End If
            TermSizeTextbox.Text = CStr(ExternalWire.term_area_inp)
            ResistanceTextBox.Text = CStr(ExternalWire.cont_res)
            TemperatureTextbox.Text = CStr(ExternalWire.ambient)
            WiresComboBox.Text = ExternalWire.Data_file

            'Highlight
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            For Each term As BCExternalWire.ExternalWire In NameListBox.SelectedItems
                Draw_ExternalWire(term, True)
            Next
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the geometry in the form to every selected wire, keeping each wire's name. The
    ''' validation, surf_list and coordinate mapping are the same as in ApplyButton_Click, so any
    ''' change there has to be made here as well.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Dim PlaneSW As Byte
        Try
            Dim surf_list As String = ""
            Dim enumGeomType As BCwPtSurfBlk.PtSrfBlkTypeEnum
            If rdbPoint.Checked Then
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked Then
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                enumGeomType = BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If
            ' Region mode checks the axis and coordinates, and association mode builds "[a b ...]"
            ' from the non-empty lines of the region box.
            If RegionRadioButton.Checked Then
                PlaneSW = 1
                If CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case enumGeomType
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)
                    Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select
            Else
                If AssocRadioButton.Checked Then
                    PlaneSW = 0
                    surf_list = "["
                    For surf_i As Integer = 0 To CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                        If CtlGeomSelect1.RegionTextBox.Lines(surf_i) <> "" Then
                            surf_list = surf_list & CtlGeomSelect1.RegionTextBox.Lines(surf_i) & " "
                        End If
                    Next
                    surf_list = surf_list.TrimEnd(CType(" ", Char))
                    surf_list = surf_list & "]"
                End If
            End If
            'Attempt to define the plane/surfaces/blocks/solids
            Dim PlaneX1 As String = "0"
            Dim PlaneY1 As String = "0"
            Dim PlaneZ1 As String = "0"
            Dim PlaneX2 As String = "0"
            Dim PlaneY2 As String = "0"
            Dim PlaneZ2 As String = "0"
            ' The same textbox-to-corner mapping as on create, with the first plane box copied
            ' into both corners along the normal axis.
            Select Case enumGeomType
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With CtlPoint1
                        PlaneX1 = .X1TextBox.Text
                        PlaneY1 = .Y1TextBox.Text
                        PlaneZ1 = .Z1TextBox.Text
                    End With
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    Select Case CtlPlane1.cbodir.SelectedIndex
                        Case 0, 3
                            PlaneX1 = CtlPlane1.X1TextBox.Text
                            PlaneY1 = CtlPlane1.Y1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.X1TextBox.Text
                            PlaneY2 = CtlPlane1.Y2TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                        Case 1, 4
                            PlaneX1 = CtlPlane1.Y1TextBox.Text
                            PlaneY1 = CtlPlane1.X1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.Y2TextBox.Text
                            PlaneY2 = CtlPlane1.X1TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                        Case 2, 5
                            PlaneX1 = CtlPlane1.Y1TextBox.Text
                            PlaneY1 = CtlPlane1.Z1TextBox.Text
                            PlaneZ1 = CtlPlane1.X1TextBox.Text
                            PlaneX2 = CtlPlane1.Y2TextBox.Text
                            PlaneY2 = CtlPlane1.Z2TextBox.Text
                            PlaneZ2 = CtlPlane1.X1TextBox.Text
                        Case Else
                            PlaneX1 = CtlPlane1.X1TextBox.Text
                            PlaneY1 = CtlPlane1.Y1TextBox.Text
                            PlaneZ1 = CtlPlane1.Z1TextBox.Text
                            PlaneX2 = CtlPlane1.X1TextBox.Text
                            PlaneY2 = CtlPlane1.Y2TextBox.Text
                            PlaneZ2 = CtlPlane1.Z2TextBox.Text
                    End Select
                Case BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Ctl3DRegion1
                        PlaneX1 = .X1TextBox.Text
                        PlaneY1 = .Y1TextBox.Text
                        PlaneZ1 = .Z1TextBox.Text
                        PlaneX2 = .X2TextBox.Text
                        PlaneY2 = .Y2TextBox.Text
                        PlaneZ2 = .Z2TextBox.Text
                    End With
            End Select
            'Modify the selected items
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim ExternalWire As BCExternalWire.ExternalWire = NameListBox.SelectedItems.Item(i)
                ExternalWire.modify_ExternalWire_plane(ExternalWire.Name, PlaneX1, PlaneY1, PlaneZ1, PlaneX2, PlaneY2, PlaneZ2, _
                                                       PlaneSW, surf_list, CtlPlane1.cbodir.SelectedIndex, CInt(enumGeomType))
            Next
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the data fields (current, temperature, wire file, crimp resistance, terminal and
    ''' current flag) to every selected wire, then rebuilds each condition with CreateBC.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim termsize As String = ""
            Dim term_type As String = ""
            ' The terminal type and size follow the same rules as on create.
            If Me.RadioButtonUser.Checked Then
                term_type = "3"
                termsize = Me.TermSizeTextbox.Text
            ElseIf Me.RadioButton800.Checked Then
                term_type = "2"
                termsize = "6.4"   'mm2
            ElseIf Me.RadioButton280.Checked Then
                termsize = "2.24"  'mm2
                term_type = "1"
            End If
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim ExternalWire As BCExternalWire.ExternalWire = NameListBox.SelectedItems.Item(i)
                Dim resist As Single
                ' CSng throws on non-numeric resistance text. Because this happens inside the
                ' loop, wires updated before the error keep their new data and the rest are not
                ' changed.
                If CheckBoxCrimp.Checked = True Then
                    resist = CSng(ResistanceTextBox.Text)
                Else
                    resist = -1.0F
                End If
                ExternalWire.modify_ExternalWire_data(ExternalWire.Name, CurrentTextBox.Text, TemperatureTextbox.Text, WiresComboBox.Text, resist, term_type, termsize, CheckBoxCurrent.Checked)
                Dim dummy1 As Single, dummy2 As Single
                ExternalWire.CreateBC(dummy1, dummy2)
            Next

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected condition in a single call. The tokens use the runtime type name, for
    ''' example "[ExternalWire ExW_3]", and are collected from the last selected item back to the
    ''' first.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim name As String = ""
            For ii As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim BC As GlbBC.BC = CType(NameListBox.SelectedItems.Item(ii), GlbBC.BC)
                name = name & "[" & BC.GetType.Name & " " & BC.Name & "]"
            Next
            ' delete_BCs is reached through a new Convection instance; only the names in the token
            ' string choose what gets deleted.
            Dim BCs As New BCConvection.Convection
            BCs.delete_BCs(name)
            ' The list is reloaded and the model redrawn so the deleted wires disappear from both.
            RefreshListBox()
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected wires, or moves them when the copy box is clear, by the offsets dX, dY
    ''' and dZ; a copy also uses the count from CopiesNumericUpDown.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim name As String = ""
            For ii As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BC As GlbBC.BC = CType(NameListBox.SelectedItems.Item(ii), GlbBC.BC)
                name = name & "[" & BC.GetType.Name & " " & BC.Name & "]"
            Next

            Dim bcobj As New BCExternalWire.ExternalWire
            If CtlCopyMove1.CopyCheckBox.Checked = True Then
                bcobj.copy_BCs(name, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, Me.CtlCopyMove1.dZTextBox.Text, Me.CtlCopyMove1.CopiesNumericUpDown.Value)
                ' Only copying adds entries, so the list is reloaded after a copy alone; a move
                ' keeps the same names.
                RefreshListBox()
            Else
                bcobj.move_BCs(name, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, Me.CtlCopyMove1.dZTextBox.Text)
            End If
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads NameListBox from the wires dictionary and stacks the collapse bar and bottom panel 3
    ''' pixels apart below the list panel. Called by the Modify switch, VisibleChanged, Delete and
    ''' Copy.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCExternalWires, ctlList.ctlListCapacityEnum.ManyItems)
        pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
        BottomPanel.Top = pnlCollapseBar.Top + pnlCollapseBar.Height + 3
        ' An empty selection after reloading disables the collapse bar, since there is no wire to
        ' edit.
        If NameListBox.SelectedItems.Count = 0 Then
            pnlCollapseBar.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes the Hide flag for the selected wires and redraws the model. It returns early when the
    ''' list has no current text or during a refresh.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            If NameListBox.Text = "" Then Exit Sub
            If isRefreshing Then Exit Sub

            Dim name_str As String = ""
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim ExternalWire As BCExternalWire.ExternalWire = NameListBox.SelectedItems.Item(i)
                name_str = name_str & "[ExternalWire " & ExternalWire.Name & "]"
            Next
            Dim bcobj As BCExternalWire.ExternalWire = New BCExternalWire.ExternalWire
            bcobj.modify_BCs_hidden(name_str, HideCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the hidden flag on every wire in the dictionary, not only the selected ones, and
    ''' redraws. An empty dictionary passes an empty name string.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim name_str As String = ""
            For Each bcc As BCExternalWire.ExternalWire In EMod.BCExternalWires.Values
                name_str = name_str & "[ExternalWire " & bcc.Name & "]"
            Next
            Dim bcobj As BCExternalWire.ExternalWire = New BCExternalWire.ExternalWire
            bcobj.modify_BCs_hidden(name_str, HideAllCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the plane control only while 2D Region is checked. In association mode the data
    ''' caption says per surface for 2D regions and per point otherwise.
    ''' </summary>
    Private Sub rdb2DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb2DRegion.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)
            Me.CtlPlane1.Visible = rdb.Checked
            If AssocRadioButton.Checked Then
                If rdb2DRegion.Checked Then
                    pnlData.CaptionTitle = "Current per surface"
                Else
                    pnlData.CaptionTitle = "Current per point"
                End If
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Switching between geometry kinds fires this handler and the 2D one, because one button
    ''' clears as the other checks. Both set the caption from rdb2DRegion, so the result is the same
    ''' whichever runs last.
    ''' </summary>
    Private Sub rdbPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPoint.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)
            CtlPoint1.Visible = rdb.Checked
            If AssocRadioButton.Checked Then
                If rdb2DRegion.Checked Then
                    pnlData.CaptionTitle = "Current per surface"
                Else
                    pnlData.CaptionTitle = "Current per point"
                End If
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' A 3D region cannot use surfaces, so the picker's surface option is disabled and a surface
    ''' selection changes to blocks. Leaving 3D enables the option again.
    ''' </summary>
    Private Sub rdb3DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb3DRegion.CheckedChanged
        Try
            Dim rdb As RadioButton = CType(sender, RadioButton)
            Me.Ctl3DRegion1.Visible = rdb.Checked
            If rdb.Checked = True Then
                If CtlGeomSelect1.rdbSurfaces.Checked Then
                    CtlGeomSelect1.rdbBlocks.Checked = True
                End If
                CtlGeomSelect1.rdbSurfaces.Enabled = False
            Else
                CtlGeomSelect1.rdbSurfaces.Enabled = True
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The contact-resistance panel is visible only while the crimp box is checked, matching the -1
    ''' sent when it is clear.
    ''' </summary>
    Private Sub CheckBoxCrimp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxCrimp.CheckedChanged
        If CheckBoxCrimp.Checked Then
            Me.ContactPanel.Visible = True
        Else
            Me.ContactPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The terminal size box is shown only for the user-defined terminal, the only option that
    ''' reads TermSizeTextbox.
    ''' </summary>
    Private Sub RadioButtonUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonUser.CheckedChanged
        If RadioButtonUser.Checked Then
            Me.SizePanel.Visible = True
        Else
            Me.SizePanel.Visible = False
        End If
    End Sub
End Class
