' Drives the panel for creating, editing, copying, moving, hiding and deleting current boundary
' conditions. In Create mode the user picks a geometry kind (point, 2D region or 3D region) and a
' placement. The placement is either typed coordinates or a list of named surfaces, blocks and
' solids. The data is either a constant value or a list of tables and functions. ApplyButton turns
' these controls into bracketed strings and switch bytes and passes them to BCCurrent.Current. In
' Modify mode, selecting list entries loads the first selected current back into the same
' controls, and the apply, hide, include, copy and delete handlers act on every selected entry.
' Each event handler catches its own exceptions and reports them through User.PrintErr, so a
' failed check or call stops that handler and leaves the model unchanged by it.
Imports OGLshell

Public Class formCurrent
    Inherits ControlTemplate

    ''' <summary>
    ''' Set while the form is being shown and its list refilled, so NameListBox_SelectedIndexChanged
    ''' skips loading a current into the controls during that refill.
    ''' </summary>
    Private isRefreshing As Boolean = False

    Private Sub newName(ByRef name_ As String)

        ' The caller passes NameTextBox.Text, a property, ByRef; Visual Basic copies the new value
        ' back into the property, so the text box shows the generated name. An index of 3 would
        ' give "Curr_3".
        name_ = "Curr_" & GlbDefinition.User.getNextNameIndexDict("Curr_", EMod.BCCurrents)

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        Try
            ' Closing only removes this form's tab; no pending input is applied.
            RemoveTab(TabFrmCurrent)
        Catch ex As Exception
            User.PrintErr(ex)

        End Try

    End Sub

    Public Property SurfSolTextBox() As TextBox
        Get
            ' Returns whichever geometry-selection text box is currently shown: the add/remove box
            ' when the extra selection panel is visible, otherwise the region box.
            If (CtlGeomSelect1.pnlExtraSelect.Visible = True) Then
                Return CtlGeomSelect1.AddRemoveTextBox
            Else
                Return CtlGeomSelect1.RegionTextBox
            End If
        End Get
        Set(ByVal value As TextBox)
            ' Only the Text of value is copied, so a null value raises an exception here.
            If (CtlGeomSelect1.pnlExtraSelect.Visible = True) Then
                CtlGeomSelect1.AddRemoveTextBox.Text = value.Text
            Else
                CtlGeomSelect1.RegionTextBox.Text = value.Text
            End If
        End Set
    End Property

    ' 3D Change ******************************************************************************************************************************
    Private Sub FoRMCurrent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Places the collapse bar 3 pixels below the name panel, the layout Create mode uses.
            pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3
            ' Index 0 is the direction that ApplyButton_Click maps with the first box as the X
            ' coordinate of the plane.
            CtlPlane1.cbodir.SelectedIndex = 0  '3/18/2008
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ' 3D Change ******************************************************************************************************************************
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try

            If Me.ModifyRadioButton.Checked = True Then
                ' The list is filled before it is shown, so the user never sees stale entries.
                RefreshListBox()

                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True

                pnlApplyData.Visible = True
                pnlApplyGeom.Visible = True
                ApplyButton.Visible = False
                ' Centres Close once Apply is hidden: a 300-pixel panel and an 80-pixel button
                ' give Left = 150 - 40 = 110.
                CloseButton.Left = (BottomPanel.Width / 2) - CloseButton.Width / 2

                'make room above RegionPanel
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3

                pnlCopyMove.Visible = True
                ' Copy/move tools are offered only in Modify mode, and they start collapsed.
                pnlCopyMove.Collapse()

            Else ' "Create" is checked

                pnlCollapseBar.Enabled = True

                ListPanel.Visible = False
                NamePanel.Visible = True
                ' Each return to Create mode proposes a fresh default name.
                newName(NameTextBox.Text)
                pnlApplyData.Visible = False
                pnlApplyGeom.Visible = False
                ' Close sits 3 pixels to the right of the Apply button, which is visible again.
                CloseButton.Left = (ApplyButton.Left + ApplyButton.Width) + 3
                ApplyButton.Visible = True

                pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3

                pnlCopyMove.Visible = False

            End If

            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ' 3D Change ******************************************************************************************************************************
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            If Me.RegionRadioButton.Checked Then
                Me.RegionPanel.Visible = True
                Me.CtlGeomSelect1.Visible = False
                ' Coordinate entry replaces the geometry picker; the main window's point and
                ' key-plane options are checked and its point panel is hidden.
                MDI3D.PointRadioButton.Checked = True
                MDI3D.KeyPlanesRadioButton.Checked = True
                MDI3D.PointPanel.Visible = False

                pnlData.CaptionTitle = "Current"
            Else
                RegionPanel.Visible = False
                CtlGeomSelect1.Visible = True

                ' With named geometry the caption tells whether the value applies per surface (2D
                ' region) or per point (point or 3D region).
                If rdb2DRegion.Checked = True Then
                    pnlData.CaptionTitle = "Current per surface"
                Else
                    pnlData.CaptionTitle = "Current per point"
                End If

            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub VariableRadioButton_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            ' Exactly one of the constant-value panel and the tables/functions panel is visible.
            If Me.VariableRadioButton.Checked Then
                Me.ConstantPanel.Visible = False
                Me.pnlVariable.Visible = True
            Else
                Me.pnlVariable.Visible = False
                Me.ConstantPanel.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged


        Try
            ' This also stops the handler when the selection handler changes the box with nothing
            ' selected.
            If Me.NameListBox.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            Dim named As Boolean = False

            If Me.ModifyRadioButton.Checked = True Then
                Dim name_ As String
                name_ = ""

                For j As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1

                    With CType(Me.NameListBox.SelectedItems(j), BCCurrent.Current)

                        ' A request is needed only if some selected current's flag differs from
                        ' the box. Loading a single current's own flag in
                        ' NameListBox_SelectedIndexChanged therefore sends nothing.
                        If .Include <> Me.IncludeCheckBox.Checked Then
                            named = True
                        End If
                        ' Two selected currents A and B give "[Current A][Current B]".
                        name_ &= "[Current " & .Name & "]"
                    End With
                Next

                If (named = True) Then
                    Dim process As New BCCurrent.Current
                    process.modify_BCs_include(name_, Me.IncludeCheckBox.Checked)
                End If
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub


    Private Sub FoRMCurrent_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                ' The flag is cleared in Finally, even when a step below throws.
                isRefreshing = True
                ' The tables/functions control is refreshed on each show, before any entry can be
                ' loaded into it.
                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                If Me.ModifyRadioButton.Checked = True Then
                    Me.RefreshListBox()
                Else
                    Me.pnlCollapseBar.Enabled = True
                End If
                ' The default name is regenerated on every show, whichever mode is active.
                newName(Me.NameTextBox.Text)
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)

        Finally
            isRefreshing = False

        End Try
    End Sub

    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked Then
                ' Keeps the hide panel 1 pixel and the collapse bar 3 pixels below the list when
                ' the list changes height in Modify mode.
                Me.HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try

            Dim named As String
            Dim currentFuns As String
            Dim planeSW As Byte
            Dim dataSW As Byte

            named = ""
            currentFuns = ""

            ' 3D region is the fallback when neither point nor 2D region is checked.
            Dim ptSrfBlkType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum

            If rdbPoint.Checked = True Then
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked = True Then
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If

            If Me.RegionRadioButton.Checked Then

                ' planeSW 1 marks a placement given by coordinates; 0 marks one given by named
                ' geometry.
                planeSW = 1

                'check input
                If CtlPlane1.cbodir.Text = "" Then
                    ' The exception is caught at the end of this handler and printed, so nothing
                    ' is created.
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case ptSrfBlkType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point

                        ' Validation reads the raw text boxes, before the 2D remapping further
                        ' down.
                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D

                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select

            ElseIf Me.AssocRadioButton.Checked Then

                planeSW = 0

                ' Non-empty lines of the region box are joined by single spaces inside brackets:
                ' lines "S1", "", "B2" give "[S1 B2]". An empty box gives "[]".
                named = "["
                For j As Integer = 0 To Me.CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If Me.CtlGeomSelect1.RegionTextBox.Lines(j) <> "" Then
                        named = named & Me.CtlGeomSelect1.RegionTextBox.Lines(j) & " "
                    End If
                Next
                named = named.TrimEnd(" ")
                named = named & "]"

            End If
            If (Me.ConstantRadioButton.Checked = True) Then
                ' dataSW 0 with an empty list means a constant current, whose value is taken from
                ' CurrentTextBox.
                dataSW = 0
                currentFuns = ""
            ElseIf (Me.VariableRadioButton.Checked = True) Then
                dataSW = 1
                ' dataSW 1 means the current comes from the tables and functions listed in the
                ' control, wrapped in brackets.
                currentFuns = "[" & User.getNamesFromListBox(Me.CtrlTabFuns1.TabFunListBox) & "]"
            End If

            ' Coordinates default to "0"; a point sets only the first corner, so the second corner
            ' stays "0", "0", "0".
            Dim x1user As String = "0"
            Dim y1user As String = "0"
            Dim z1user As String = "0"
            Dim x2user As String = "0"
            Dim y2user As String = "0"
            Dim z2user As String = "0"


            Select Case ptSrfBlkType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With CtlPoint1
                        x1user = .X1TextBox.Text
                        y1user = .Y1TextBox.Text
                        z1user = .Z1TextBox.Text
                    End With

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    With Me.CtlPlane1

                        ' For the X-normal directions (indexes 0 and 3), X1 holds the plane's X
                        ' and is used for both corners, while Y1..Y2 and Z1..Z2 span the
                        ' rectangle.
                        Select Case .cbodir.SelectedIndex
                            Case 0, 3
                                x1user = .X1TextBox.Text
                                y1user = .Y1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .X1TextBox.Text        'assoc with X = 0 plane
                                y2user = .Y2TextBox.Text
                                z2user = .Z2TextBox.Text

                            ' For the Y-normal directions the box holding the plane's Y is X1, and
                            ' the Y boxes hold X. With X1=5, Y1=0, Y2=2, Z1=1, Z2=3 the corners
                            ' are (0,5,1) and (2,5,3).
                            Case 1, 4
                                x1user = .Y1TextBox.Text
                                y1user = .X1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .Y2TextBox.Text        'assoc with Y = 0 plane
                                y2user = .X1TextBox.Text
                                z2user = .Z2TextBox.Text

                            ' For the Z-normal directions X1 holds Z, the Y boxes hold X and the Z
                            ' boxes hold Y. With X1=4, Y1=0, Y2=2, Z1=1, Z2=3 the corners are
                            ' (0,1,4) and (2,3,4).
                            Case 2, 5
                                x1user = .Y1TextBox.Text
                                y1user = .Z1TextBox.Text
                                z1user = .X1TextBox.Text
                                x2user = .Y2TextBox.Text        'assoc with Z = 0 plane
                                y2user = .Z2TextBox.Text
                                z2user = .X1TextBox.Text

                            ' Any other index, including -1 when no direction is selected, is read
                            ' like the X-normal case.
                            Case Else
                                x1user = .X1TextBox.Text
                                y1user = .Y1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .X1TextBox.Text        'assoc with X = 0 plane
                                y2user = .Y2TextBox.Text
                                z2user = .Z2TextBox.Text

                        End Select
                    End With

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Ctl3DRegion1

                        x1user = .X1TextBox.Text
                        y1user = .Y1TextBox.Text
                        z1user = .Z1TextBox.Text

                        x2user = .X2TextBox.Text
                        y2user = .Y2TextBox.Text
                        z2user = .Z2TextBox.Text

                    End With
            End Select

            ' Only Create mode builds a new current; in Modify mode the Apply button is hidden and
            ' edits go through the plane and data apply buttons.
            If Me.CreateRadioButton.Checked = True Then

                Dim process As New BCCurrent.Current
                process.create_Current(NameTextBox.Text, x1user, y1user, z1user, x2user, y2user, z2user, planeSW, named, dataSW, currentFuns, Me.IncludeCheckBox.Checked, Me.CurrentTextBox.Text, Me.CtlPlane1.cbodir.SelectedIndex, ptSrfBlkType)


            End If

            ' Whether or not something was created, the name advances and the region box is
            ' emptied for the next entry.
            newName(Me.NameTextBox.Text)
            User.resetTextBoxSelection()
            Me.CtlGeomSelect1.RegionTextBox.Clear()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' The geometry and data panels are usable only while at least one entry is selected.
            If NameListBox.SelectedItems.Count = 0 Then
                pnlCollapseBar.Enabled = False
                Exit Sub
            Else
                pnlCollapseBar.Enabled = True
            End If

            ' During a refill the selection may change, but the controls are not overwritten.
            If isRefreshing Then Exit Sub

            Dim current_ As BCCurrent.Current
            ' With several entries selected, SelectedItem is the first one, and only its values
            ' fill the controls.
            current_ = Me.NameListBox.SelectedItem

            Me.NameTextBox.Text = current_.Name

            ' Setting the geometry-kind button first fires its CheckedChanged handler, which shows
            ' the matching coordinate control before it is filled.
            Select Case current_.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    rdbPoint.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    rdb2DRegion.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    rdb3DRegion.Checked = True
            End Select

            If current_.PlaneSW = 1 Then
                pnlCopyMove.Enabled = True

                ' This fires RegionRadioButton_CheckedChanged, which swaps the geometry picker for
                ' the coordinate panel.
                Me.RegionRadioButton.Checked = True

                Select Case current_.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        With Me.CtlPoint1

                            .X1TextBox.Text = current_.X1
                            .Y1TextBox.Text = current_.Y1
                            .Z1TextBox.Text = current_.Z1

                        End With

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        With Me.CtlPlane1
                            ' The stored direction is used directly as the combo index, the same
                            ' index ApplyButton_Click used when saving.
                            .cbodir.SelectedIndex = current_.Direction
                            Select Case current_.Direction
                                ' Labels and boxes follow the inverse of ApplyButton_Click's
                                ' remapping, so saving again without edits gives back the same
                                ' corners.
                                Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                                    .XLabel.Text = "X"
                                    .YLabel.Text = "Y"
                                    .ZLabel.Text = "Z"

                                    .X1TextBox.Text = current_.X1user
                                    .Y1TextBox.Text = current_.Y1user
                                    .Z1TextBox.Text = current_.Z1user

                                    .Y2TextBox.Text = current_.Y2user
                                    .Z2TextBox.Text = current_.Z2user

                                ' The first box shows Y, the plane's position, and the two ranges
                                ' show X and Z.
                                Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                                    .XLabel.Text = "Y"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Z"

                                    .X1TextBox.Text = current_.Y1user
                                    .Y1TextBox.Text = current_.X1user
                                    .Z1TextBox.Text = current_.Z1user

                                    .Y2TextBox.Text = current_.X2user
                                    .Z2TextBox.Text = current_.Z2user

                                ' The first box shows Z, the plane's position, and the two ranges
                                ' show X and Y.
                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    .XLabel.Text = "Z"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Y"

                                    .X1TextBox.Text = current_.Z1user
                                    .Y1TextBox.Text = current_.X1user
                                    .Z1TextBox.Text = current_.Y1user

                                    .Y2TextBox.Text = current_.X2user
                                    .Z2TextBox.Text = current_.Y2user

                            End Select
                        End With

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Ctl3DRegion1

                            .X1TextBox.Text = current_.X1user
                            .Y1TextBox.Text = current_.Y1user
                            .Z1TextBox.Text = current_.Z1user

                            .X2TextBox.Text = current_.X2user
                            .Y2TextBox.Text = current_.Y2user
                            .Z2TextBox.Text = current_.Z2user

                        End With
                End Select

            Else
                ' Copy and move are not offered for currents tied to named geometry.
                pnlCopyMove.Collapse()
                pnlCopyMove.Enabled = False

                Me.AssocRadioButton.Checked = True

                ' Surfaces come first, then blocks, then solids, all joined by spaces into the
                ' region box.
                CurrentGeometry.Clear()
                For j As Integer = 0 To current_.Surfaces.Count - 1
                    CurrentGeometry.Add(current_.Surfaces(j))
                Next
                For j As Integer = 0 To current_.Blocks.Count - 1
                    CurrentGeometry.Add(current_.Blocks(j))
                Next
                For j As Integer = 0 To current_.Solids.Count - 1
                    CurrentGeometry.Add(current_.Solids(j))
                Next


                Me.CtlGeomSelect1.RegionTextBox.Text = User.getStringOfList(CurrentGeometry, " ")

            End If

            If current_.DataSW = 1 Then
                Me.VariableRadioButton.Checked = True

                ' Tables are listed before functions; the list is cleared first, so no entries
                ' from a previously shown current remain.
                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For j As Integer = 0 To current_.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(current_.Tables(j))
                Next
                For j As Integer = 0 To current_.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(current_.Functs(j))
                Next
            Else
                Me.ConstantRadioButton.Checked = True
                ' The constant value is shown only for a constant current; in variable mode
                ' CurrentTextBox keeps its earlier text.
                Me.CurrentTextBox.Text = current_.CurrentValue
            End If

            ' Setting these boxes can fire their CheckedChanged handlers, which send hide or
            ' include requests for the selection.
            Me.HideCheckBox.Checked = current_.Hidden
            Me.IncludeCheckBox.Checked = current_.Include

            ' Old highlights are cleared, then every selected current is drawn, not only the one
            ' loaded into the controls.
            Draw_Model(DrawEnum.Clear_Highlights)

            For Each item As Object In NameListBox.SelectedItems
                Draw_Curr(CType(item, BCCurrent.Current))
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try

            Dim named As String
            named = ""

            Dim ptSrfBlkType As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            Dim planeSW As Byte

            If rdbPoint.Checked = True Then
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked = True Then
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                ptSrfBlkType = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If


            ' Input is checked exactly as in ApplyButton_Click; a failed check throws, is printed,
            ' and no selected current is changed.
            If Me.RegionRadioButton.Checked Then

                planeSW = 1

                'check input
                If CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case ptSrfBlkType

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point

                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D

                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)
                        End With
                End Select


            ElseIf Me.AssocRadioButton.Checked Then

                planeSW = 0

                named = "["
                For j As Integer = 0 To Me.CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If Me.CtlGeomSelect1.RegionTextBox.Lines(j) <> "" Then
                        named = named & Me.CtlGeomSelect1.RegionTextBox.Lines(j) & " "
                    End If
                Next
                named = named.TrimEnd(" ")
                named = named & "]"

            End If

            Dim x1user As String = "0"
            Dim y1user As String = "0"
            Dim z1user As String = "0"
            Dim x2user As String = "0"
            Dim y2user As String = "0"
            Dim z2user As String = "0"

            Select Case ptSrfBlkType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With CtlPoint1
                        x1user = .X1TextBox.Text
                        y1user = .Y1TextBox.Text
                        z1user = .Z1TextBox.Text
                    End With

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    With CtlPlane1

                        Select Case CtlPlane1.cbodir.SelectedIndex
                            Case 0, 3
                                x1user = .X1TextBox.Text
                                y1user = .Y1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .X1TextBox.Text        'assoc with X = 0 plane
                                y2user = .Y2TextBox.Text
                                z2user = .Z2TextBox.Text

                            Case 1, 4
                                x1user = .Y1TextBox.Text
                                y1user = .X1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .Y2TextBox.Text        'assoc with Y = 0 plane
                                y2user = .X1TextBox.Text
                                z2user = .Z2TextBox.Text

                            Case 2, 5
                                x1user = .Y1TextBox.Text
                                y1user = .Z1TextBox.Text
                                z1user = .X1TextBox.Text
                                x2user = .Y2TextBox.Text        'assoc with Z = 0 plane
                                y2user = .Z2TextBox.Text
                                z2user = .X1TextBox.Text

                            Case Else
                                x1user = .X1TextBox.Text
                                y1user = .Y1TextBox.Text
                                z1user = .Z1TextBox.Text
                                x2user = .X1TextBox.Text        'assoc with X = 0 plane
                                y2user = .Y2TextBox.Text
                                z2user = .Z2TextBox.Text

                        End Select
                    End With

                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Ctl3DRegion1

                        x1user = .X1TextBox.Text
                        y1user = .Y1TextBox.Text
                        z1user = .Z1TextBox.Text

                        x2user = .X2TextBox.Text
                        y2user = .Y2TextBox.Text
                        z2user = .Z2TextBox.Text

                    End With
            End Select

            ' Each selected current receives the same geometry and keeps its own name.
            For j As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim Current_ As BCCurrent.Current = NameListBox.SelectedItems.Item(j)
                Current_.modify_Current_plane(Current_.Name, x1user, y1user, z1user, x2user, y2user, z2user, planeSW, named, Me.CtlPlane1.cbodir.SelectedIndex, ptSrfBlkType)
            Next
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim currentFuns As String
            Dim dataSW As Byte
            currentFuns = ""

            ' The data switch and the table/function string follow the same rules as in
            ' ApplyButton_Click.
            If Me.ConstantRadioButton.Checked Then
                dataSW = 0
                currentFuns = ""
            ElseIf Me.VariableRadioButton.Checked Then
                dataSW = 1
                currentFuns = "[" & User.getNamesFromListBox(Me.CtrlTabFuns1.TabFunListBox) & "]"
            End If


            ' Each selected current receives the same data; CurrentTextBox is passed even in
            ' variable mode.
            For j As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim Current_ As BCCurrent.Current = NameListBox.SelectedItems.Item(j)

                Current_.modify_Current_data(Current_.Name, dataSW, currentFuns, Me.CurrentTextBox.Text)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try

            Dim delete As BCConvection.Convection
            Dim name_ As String

            name_ = ""

            ' The selection is walked from last to first, so "[Type Name]" pieces are joined in
            ' reverse list order.
            For j As Integer = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1

                With CType(Me.NameListBox.SelectedItems(j), GlbBC.BC)
                    ' Type.Name has no namespace, so a BCCurrent.Current entry named A gives
                    ' "[Current A]".
                    name_ &= "[" & .GetType.Name & " " & .Name & "]"
                End With

            Next

            delete = New BCConvection.Convection
            delete.delete_BCs(CStr(name_))
            ' The list is refilled and the model redrawn so deleted entries disappear from both.
            Me.RefreshListBox()
            Draw_Model(DrawEnum.BC_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim process As BCCurrent.Current
            Dim name_ As String

            name_ = ""
            For j As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1
                With CType(Me.NameListBox.SelectedItems(j), GlbBC.BC)
                    name_ &= "[" & .GetType.Name & " " & .Name & "]"
                End With
            Next
            process = New BCCurrent.Current

            'copy or move the data
            If Me.CtlCopyMove1.CopyCheckBox.Checked Then
                ' The number of copies comes from the numeric up-down, offset by the same dX, dY
                ' and dZ strings as a move.
                process.copy_BCs(name_, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, Me.CtlCopyMove1.dZTextBox.Text, Me.CtlCopyMove1.CopiesNumericUpDown.Value)
                ' The list is refreshed only after a copy, which adds entries; a move keeps the
                ' same entries.
                Me.RefreshListBox()
            Else
                process.move_BCs(name_, Me.CtlCopyMove1.dXTextBox.Text, Me.CtlCopyMove1.dYTextBox.Text, Me.CtlCopyMove1.dZTextBox.Text)
            End If
            ' Both copy and move change geometry on screen, so the model is redrawn either way.
            Draw_Model(DrawEnum.BC_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Public Sub RefreshListBox()

        ' Refills the list from the current dictionary.
        User.RefreshListboxDict(NameListBox, EMod.BCCurrents)

        ' The collapse bar goes 3 pixels below the list, and the bottom panel 3 pixels below that
        ' bar.
        pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
        BottomPanel.Top = pnlCollapseBar.Top + pnlCollapseBar.Height + 3

        If NameListBox.SelectedItems.Count = 0 Then
            ' A refill can leave nothing selected, so the panels that need a selection are
            ' disabled.
            pnlCollapseBar.Enabled = False
        End If
    End Sub

    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' A ListBox's Text is the selected item's text, so an empty value means there is
            ' nothing to hide.
            If Me.NameListBox.Text = "" Then Exit Sub

            Dim name_ As String
            name_ = ""

            For j As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1

                With CType(Me.NameListBox.SelectedItems(j), BCCurrent.Current)
                    name_ &= "[Current " & .Name & "]"
                End With
            Next

            Dim process As New BCCurrent.Current
            ' The request is sent on every change of the box, including changes made by
            ' NameListBox_SelectedIndexChanged, and the model is redrawn.
            process.modify_BCs_hidden(name_, Me.HideCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim name_ As String
            name_ = ""

            ' Every current in the dictionary gets the flag, whether it is selected or not.
            For Each Current_ As BCCurrent.Current In EMod.BCCurrents.Values
                name_ &= "[Current " & Current_.Name & "]"
            Next

            Dim process As New BCCurrent.Current
            process.modify_BCs_hidden(name_, Me.HideAllCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    ' 3D Change ******************************************************************************************************************************
    Private Sub rdb2DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb2DRegion.CheckedChanged
        Try
            Dim currRadioButton As RadioButton = CType(sender, RadioButton)
            ' CheckedChanged fires both when a button is checked and when it is unchecked, so the
            ' 2D plane control is shown only while this button is checked.
            CtlPlane1.Visible = currRadioButton.Checked

            If AssocRadioButton.Checked Then

                ' The caption is refreshed on both check and uncheck, so moving from 2D to 3D
                ' region also updates it.
                If rdb2DRegion.Checked = True Then
                    pnlData.CaptionTitle = "Current per surface"
                Else
                    pnlData.CaptionTitle = "Current per point"
                End If

            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    ' 3D Change ******************************************************************************************************************************
    Private Sub rdbPoint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPoint.CheckedChanged
        Try
            Dim currRadioButton As RadioButton = CType(sender, RadioButton)
            ' The point control is shown only while this button is checked.
            CtlPoint1.Visible = currRadioButton.Checked

            If AssocRadioButton.Checked Then
                ' Same caption rule as the 2D handler, so leaving Point for another kind also
                ' updates the caption.
                If rdb2DRegion.Checked = True Then
                    pnlData.CaptionTitle = "Current per surface"
                Else
                    pnlData.CaptionTitle = "Current per point"
                End If

            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    ' 3D Change ******************************************************************************************************************************
    Private Sub rdb3DRegion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdb3DRegion.CheckedChanged
        Try
            Dim currRadioButton As RadioButton = CType(sender, RadioButton)
            ' The 3D region control is shown only while this button is checked.
            Ctl3DRegion1.Visible = currRadioButton.Checked


            If currRadioButton.Checked Then


                ' Surfaces can't be chosen for a 3D region: a surface choice moves to blocks, and
                ' the surface option is disabled.
                If CtlGeomSelect1.rdbSurfaces.Checked Then
                    CtlGeomSelect1.rdbBlocks.Checked = True
                End If
                CtlGeomSelect1.rdbSurfaces.Enabled = False
            Else
                ' Leaving 3D region makes surfaces selectable again.
                CtlGeomSelect1.rdbSurfaces.Enabled = True
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
