''' <summary>
''' Lets the user create temperature boundary conditions and edit the ones held in
''' EMod.BCTemperatures, switching between a create layout and a modify layout with the Create and
''' Modify radio buttons. In create mode ApplyButton reads the whole form into one
''' create_temperature call. In modify mode, selecting list items loads the first selected item into
''' the controls, and the plane and data apply buttons then write their part to every selected item.
''' Geometry is either typed coordinates (point, 2D plane with a normal axis, or 3D box) or a list
''' of associated geometry names, and 2D plane fields are permuted by normal axis both when saved
''' and when reloaded. Batch actions (include, hide, delete, copy, move) pass bracketed "[Type
''' Name]" strings to BC methods, while isRefreshing stops the selection handler from overwriting
''' the form while it is being shown.
''' </summary>
Public Class formTmp
    INHERITS ControlTemplate

    ''' <summary>
    ''' Set only inside FoRMTMP_VisibleChanged and cleared in its Finally block, so it is True just
    ''' while the list is being reloaded on show.
    ''' </summary>
    Dim isRefreshing As Boolean = False 'Flag is used to avoid form's vars being overwritten when form is refreshing and doing selectiion changes, etc.

    ''' <summary>
    ''' Builds "Temp_" plus the next index that User.getNextNameIndexDict gives for that prefix in
    ''' EMod.BCTemperatures. Callers pass NameTextBox.Text; because a property passed ByRef is
    ''' copied back in VB, the text box receives the new name.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "Temp_" & User.getNextNameIndexDict("Temp_", EMod.BCTemperatures)
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmTmp)

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads or writes whichever geometry text box is on screen: the add/remove box while
    ''' pnlExtraSelect is visible, otherwise the region box. The setter copies only Value.Text into
    ''' that box, so the TextBox passed in is never stored.
    ''' </summary>
    Public Property SurfSolTextBox() As TextBox
        Get
            If CtlGeomSelect1.pnlExtraSelect.Visible Then
                Return CtlGeomSelect1.AddRemoveTextBox
            Else
                Return CtlGeomSelect1.RegionTextBox
            End If
        End Get
        Set(ByVal Value As TextBox)
            If CtlGeomSelect1.pnlExtraSelect.Visible Then
                CtlGeomSelect1.AddRemoveTextBox.Text = Value.Text
            Else
                CtlGeomSelect1.RegionTextBox.Text = Value.Text
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets index 0 on the normal-axis combo, so cbodir.Text is not empty when the region checks in
    ''' the apply handlers first run.
    ''' </summary>
    Private Sub FoRMTMP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3
            CtlPlane1.cbodir.SelectedIndex = 0
            pnlThCoefVariable.Visible = False
        Catch ex As Exception
            User.PrintErr(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Rearranges the form between modify layout (name list, separate plane and data apply panels,
    ''' copy/move panel, centred Close button) and create layout (name box with a fresh name, single
    ''' Apply button). The collapse bar is placed 3 pixels under whichever of the list or name panel
    ''' is showing.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                Call RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                pnlApplyData.Visible = True
                pnlApplyGeom.Visible = True

                ApplyButton.Visible = False
                ' The divisions here are floating point, and the result is converted to an integer
                ' Left; for a 200-wide panel and a 75-wide button this gives 100 - 37.5 = 62.5,
                ' which is then rounded.
                CloseButton.Left = BottomPanel.Width / 2 - CloseButton.Width / 2
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3

                pnlCopyMove.Visible = True
                ' Opens in modify mode with copy/move folded; in create mode the panel is hidden
                ' entirely.
                pnlCopyMove.Collapse()
            Else
                pnlCollapseBar.Enabled = True
                ListPanel.Visible = False
                NamePanel.Visible = True
                ' Going back to create mode always proposes a new unused name rather than keeping
                ' the name of the last selected item.
                Call newName(NameTextBox.Text)
                pnlApplyData.Visible = False
                pnlApplyGeom.Visible = False

                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3
                pnlCopyMove.Visible = False
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps between typed coordinates (RegionPanel) and picked geometry (CtlGeomSelect1).
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged
        Try
            If RegionRadioButton.Checked Then
                RegionPanel.Visible = True
                CtlGeomSelect1.Visible = False
                ' Choosing typed coordinates also sets point and key-plane selection in the MDI3D
                ' window and hides its point panel.
                MDI3D.PointRadioButton.Checked = True
                MDI3D.KeyPlanesRadioButton.Checked = True
                MDI3D.PointPanel.Visible = False
            Else
                RegionPanel.Visible = False
                CtlGeomSelect1.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the table/function list for a variable temperature or the constant value box, never
    ''' both.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbTempVariable.CheckedChanged
        Try
            If rdbTempVariable.Checked Then
                ConstantPanel.Visible = False
                pnlTempVariable.Visible = True
            Else
                pnlTempVariable.Visible = False
                ConstantPanel.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the include flag only in modify mode, and only if at least one selected item's Include
    ''' differs from the box. This keeps the handler quiet when the box is set from
    ''' NameListBox_SelectedIndexChanged to a value that already matches.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            Dim changed As Boolean = False
            If ModifyRadioButton.Checked Then
                Dim tempNames As String = ""
                For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim mytemp As BCTemp.Temperature = NameListBox.SelectedItems(i)
                    If mytemp.Include <> IncludeCheckBox.Checked Then changed = True
                    ' Builds one string such as "[Temperature Temp_1][Temperature Temp_2]" naming
                    ' every selected item.
                    tempNames = tempNames & "[Temperature " & mytemp.Name & "]"
                Next
                If changed = True Then
                    ' A fresh instance only carries the call. The targets are the names in tempNames.
                    Dim temp As New BCTemp.Temperature
                    temp.modify_BCs_include(tempNames, IncludeCheckBox.Checked)
                End If
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Runs each time the form becomes visible: it refreshes both table/function selectors, then
    ''' either reloads the list (modify) or resets the temperature box to the model default
    ''' EMod.ModelVars.Temp (create), and always proposes a new name.
    ''' </summary>
    Private Sub FoRMTMP_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                ' While True, list reloads made by RefreshListBox below still enable or disable
                ' the collapse bar but do not push a selected item's values into the controls.
                isRefreshing = True
                User.UpdateCtlTabsFunsOnForm(ctlTabFunTemp)
                User.UpdateCtlTabsFunsOnForm(ctlCondFunsTabs)
                If ModifyRadioButton.Checked Then
                    Call RefreshListBox()
                Else
                    TemperatureTextBox.Text = EMod.ModelVars.Temp
                    pnlCollapseBar.Enabled = True
                End If
                Call newName(NameTextBox.Text)
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            ' Cleared in Finally so that an exception during refresh cannot leave the selection
            ' handler disabled.
            isRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the hide panel 1 pixel and the collapse bar 3 pixels under the list when it resizes,
    ''' but only in modify layout, where the list is shown.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked Then
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Create-mode handler. It validates typed geometry, gathers geometry, temperature data and
    ''' thermal-coefficient settings as strings and switch values, and passes them all to one
    ''' create_temperature call. Any exception, including a failed check, goes to User.PrintErr and
    ''' nothing is created.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim myregions As String = ""
            Dim myTemps As String = ""
            ' Point, 2D region or 3D region, taken from whichever of the three radio buttons is
            ' checked; anything other than point or 2D counts as 3D.
            Dim planeSW As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            Dim myCondsw As String = "0"
            Dim myCondDataSW As String = "0"
            Dim myCondFunTabs As String = ""
            If rdbPoint.Checked Then
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked Then
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If

            ' 1 means typed coordinates, 0 means associated geometry. If neither radio button is
            ' checked, it keeps the Byte default 0 and myregions stays empty.
            Dim regionSW As Byte
            If RegionRadioButton.Checked Then
                regionSW = 1
                ' An empty normal axis is rejected for every shape, not only for the 2D plane,
                ' because this check comes before the shape is tested.
                If CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case planeSW
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)

                        End With
                End Select

            ElseIf AssocRadioButton.Checked Then
                regionSW = 0
                ' Joins the non-empty lines of the region box with single spaces inside brackets;
                ' lines "S1", "" and "B2" give "[S1 B2]". With no lines the result is "[]".
                myregions = "["
                For i As Integer = 0 To CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If CtlGeomSelect1.RegionTextBox.Lines(i) <> "" Then
                        myregions = myregions & CtlGeomSelect1.RegionTextBox.Lines(i) & " "
                    End If
                Next
                myregions = myregions.TrimEnd(" ")
                myregions = myregions & "]"
            End If


            ' 0 for constant, 1 for variable. For a variable temperature the selected table and
            ' function names are bracketed into myTemps.
            Dim Datasw As Byte

            If rdbTempConst.Checked Then
                Datasw = 0
                myTemps = ""
            ElseIf rdbTempVariable.Checked Then
                Datasw = 1
                myTemps = "[" & User.getNamesFromListBox(Me.ctlTabFunTemp.TabFunListBox) & "]"
            End If

            ' Every coordinate defaults to "0", so a point keeps x2, y2 and z2 at "0" and only the
            ' first corner is filled.
            Dim x1 As String = "0"
            Dim y1 As String = "0"
            Dim z1 As String = "0"
            Dim x2 As String = "0"
            Dim y2 As String = "0"
            Dim z2 As String = "0"

            ' Coordinates are read from the controls for the chosen shape even when associated
            ' geometry is selected.
            Select Case planeSW
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With Me.CtlPoint1
                        x1 = .X1TextBox.Text
                        y1 = .Y1TextBox.Text
                        z1 = .Z1TextBox.Text
                    End With
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    ' The combo index is compared with PlnDirEnum values, so the combo's items
                    ' must be in the same order as that enum. The plane control's X1 box holds the
                    ' plane's position on the normal axis, and Y1/Y2 and Z1/Z2 hold the two
                    ' in-plane ranges, so the normal coordinate is copied into both corners.
                    Select Case CtlPlane1.cbodir.SelectedIndex
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            x1 = CtlPlane1.X1TextBox.Text
                            y1 = CtlPlane1.Y1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.X1TextBox.Text
                            y2 = CtlPlane1.Y2TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                        ' Y-normal plane: the in-plane first range becomes X and the plane
                        ' position becomes Y. For X1=5, Y1=0, Y2=2, Z1=1, Z2=3 this gives (0,5,1)
                        ' to (2,5,3).
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            x1 = CtlPlane1.Y1TextBox.Text
                            y1 = CtlPlane1.X1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.Y2TextBox.Text
                            y2 = CtlPlane1.X1TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                        ' Z-normal plane: the first range becomes X, the second becomes Y, and the
                        ' plane position becomes Z in both corners.
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            x1 = CtlPlane1.Y1TextBox.Text
                            y1 = CtlPlane1.Z1TextBox.Text
                            z1 = CtlPlane1.X1TextBox.Text
                            x2 = CtlPlane1.Y2TextBox.Text
                            y2 = CtlPlane1.Z2TextBox.Text
                            z2 = CtlPlane1.X1TextBox.Text
                        ' Any other index is read with the X-normal layout.
                        Case Else
                            x1 = CtlPlane1.X1TextBox.Text
                            y1 = CtlPlane1.Y1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.X1TextBox.Text
                            y2 = CtlPlane1.Y2TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                    End Select
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Me.Ctl3DRegion1
                        x1 = .X1TextBox.Text
                        y1 = .Y1TextBox.Text
                        z1 = .Z1TextBox.Text
                        x2 = .X2TextBox.Text
                        y2 = .Y2TextBox.Text
                        z2 = .Z2TextBox.Text
                    End With
            End Select

            ' The conductance/convection coefficient is sent as string switches: myCondsw "1" when
            ' enabled, and myCondDataSW "1" with bracketed table/function names when variable;
            ' otherwise both stay "0" and the name list stays empty.
            If chkResSW.Checked Then
                myCondsw = "1"
                If rdbThCoefConstant.Checked Then
                    myCondDataSW = "0"
                    myCondFunTabs = ""
                Else
                    myCondDataSW = "1"
                    myCondFunTabs = "[" & User.getNamesFromListBox(ctlCondFunsTabs.TabFunListBox) & "]"
                End If
            Else
                myCondsw = "0"

            End If

            ' Only create mode builds a new temperature here. In modify mode ApplyButton is
            ' hidden, and the two panel buttons do the work.
            If Me.CreateRadioButton.Checked Then
                Dim mytemp As New BCTemp.Temperature
                mytemp.create_temperature(Me.NameTextBox.Text, x1, y1, z1, x2, y2, z2, regionSW, myregions, Datasw, myTemps, IncludeCheckBox.Checked, TemperatureTextBox.Text, CtlPlane1.cbodir.SelectedIndex, myCondsw, planeSW, myCondDataSW, txtThermCoef.Text, myCondFunTabs)
            End If
            ' After any apply, a fresh name is proposed and the picked geometry text is cleared,
            ' so a second click does not reuse them unchanged.
            Call newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            CtlGeomSelect1.RegionTextBox.Clear()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected temperature into every control. Setting the radio buttons and check
    ''' boxes fires their own handlers, which switch panel visibility and unit labels to match.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' The collapse bar tracks whether anything is selected, and this runs before the
            ' isRefreshing check, so it stays correct during refresh too.
            If NameListBox.SelectedItems.Count = 0 Then
                pnlCollapseBar.Enabled = False
                Exit Sub
            Else
                pnlCollapseBar.Enabled = True
            End If
            If isRefreshing Then Exit Sub

            ' SelectedItem is the first selected item; with several items selected, only its
            ' values are shown.
            Dim mytemp As BCTemp.Temperature = NameListBox.SelectedItem
            NameTextBox.Text = mytemp.Name
            Select Case mytemp.GeomType
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    rdbPoint.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    rdb2DRegion.Checked = True
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    rdb3DRegion.Checked = True
            End Select
            ' PlaneSW 1 means the item uses typed coordinates, so copy/move is enabled; associated
            ' geometry disables and collapses it.
            If mytemp.PlaneSW = 1 Then
                pnlCopyMove.Enabled = True

                RegionRadioButton.Checked = True
                Select Case mytemp.GeomType
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        With Me.CtlPoint1
                            .X1TextBox.Text = mytemp.X1
                            .Y1TextBox.Text = mytemp.Y1
                            .Z1TextBox.Text = mytemp.Z1
                        End With
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D


                        With Me.CtlPlane1
                            .cbodir.SelectedIndex = mytemp.Direction

                            ' Reverses the permutation used by the apply handlers: each axis
                            ' relabels the plane control's boxes and puts the plane position back
                            ' into X1. For a Y-normal plane X1TextBox gets Y1user, and Y2TextBox
                            ' gets x2user.
                            Select Case mytemp.Direction
                                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                                    .XLabel.Text = "X"
                                    .YLabel.Text = "Y"
                                    .ZLabel.Text = "Z"
                                    .X1TextBox.Text = mytemp.X1user
                                    .Y1TextBox.Text = mytemp.Y1user
                                    .Z1TextBox.Text = mytemp.Z1user
                                    .Y2TextBox.Text = mytemp.y2user
                                    .Z2TextBox.Text = mytemp.z2user

                                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                                    .XLabel.Text = "Y"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Z"
                                    .X1TextBox.Text = mytemp.Y1user
                                    .Y1TextBox.Text = mytemp.X1user
                                    .Z1TextBox.Text = mytemp.Z1user
                                    .Y2TextBox.Text = mytemp.x2user
                                    .Z2TextBox.Text = mytemp.z2user

                                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                                    .XLabel.Text = "Z"
                                    .YLabel.Text = "X"
                                    .ZLabel.Text = "Y"
                                    .X1TextBox.Text = mytemp.Z1user
                                    .Y1TextBox.Text = mytemp.X1user
                                    .Z1TextBox.Text = mytemp.Y1user
                                    .Y2TextBox.Text = mytemp.x2user
                                    .Z2TextBox.Text = mytemp.y2user
                            End Select
                        End With
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                        With Me.Ctl3DRegion1
                            .X1TextBox.Text = mytemp.X1user
                            .Y1TextBox.Text = mytemp.Y1user
                            .Z1TextBox.Text = mytemp.z1user
                            .X2TextBox.Text = mytemp.X2user
                            .Y2TextBox.Text = mytemp.Y2user
                            .Z2TextBox.Text = mytemp.Z2user
                        End With
                End Select
            Else
                pnlCopyMove.Collapse()
                pnlCopyMove.Enabled = False
                AssocRadioButton.Checked = True
                ' CurrentGeometry is rebuilt in the order surfaces, then blocks, then solids, and
                ' the region box shows it as one space-separated string.
                CurrentGeometry.Clear()
                For Each s As GlbSurface.Surface In mytemp.Surfaces
                    CurrentGeometry.Add(s)
                Next
                For Each b As GlbBlk.Block In mytemp.Blocks
                    CurrentGeometry.Add(b)
                Next
                For Each s As GlbGeom.Solid In mytemp.Solids
                    CurrentGeometry.Add(s)
                Next
                CtlGeomSelect1.RegionTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
            End If
            ' DataSW 1 reloads the table names first and then the function names into the
            ' selector; otherwise the constant value is shown.
            If mytemp.DataSW = 1 Then
                rdbTempVariable.Checked = True
                ctlTabFunTemp.TabFunListBox.Items.Clear()
                For i As Integer = 0 To mytemp.Tables.Count - 1
                    ctlTabFunTemp.TabFunListBox.Items.Add(mytemp.Tables(i))
                Next
                For i As Integer = 0 To mytemp.Functs.Count - 1
                    ctlTabFunTemp.TabFunListBox.Items.Add(mytemp.Functs(i))
                Next
            Else
                rdbTempConst.Checked = True
                TemperatureTextBox.Text = mytemp.TempValue
            End If

            ' The coefficient list is cleared only on the variable path; on the constant path its
            ' old contents stay but are hidden.
            If mytemp.CondSW = 1 Then
                chkResSW.Checked = True
                If mytemp.ThermCoef.DataSW = 0 Then
                    rdbThCoefConstant.Checked = True
                    txtThermCoef.Text = mytemp.ThermCoef.Value
                Else
                    rdbThCoefVariable.Checked = True
                    ctlCondFunsTabs.TabFunListBox.Items.Clear()
                    For i As Integer = 0 To mytemp.ThermCoef.Tables.Count - 1
                        ctlCondFunsTabs.TabFunListBox.Items.Add(mytemp.ThermCoef.Tables(i))
                    Next
                    For i As Integer = 0 To mytemp.ThermCoef.Functs.Count - 1
                        ctlCondFunsTabs.TabFunListBox.Items.Add(mytemp.ThermCoef.Functs(i))
                    Next
                End If
            Else
                chkResSW.Checked = False
            End If


            ' Setting these boxes fires HideCheckBox_CheckedChanged and
            ' IncludeCheckBox_CheckedChanged for the current selection.
            HideCheckBox.Checked = mytemp.Hidden
            IncludeCheckBox.Checked = mytemp.Include
            ' Existing highlights are cleared first, so that only the items now selected are drawn
            ' through Draw_Temp.
            Call Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)


            For Each Temp As BCTemp.Temperature In Me.NameListBox.SelectedItems
                Call Draw_Temp(Temp, True)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Modify-mode geometry update: it uses the same validation, region string and axis permutation
    ''' as ApplyButton, then calls modify_temperature_plane on each selected item with that item's
    ''' own name. No data fields are touched.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            Dim myregions As String = ""
            Dim planeSW As GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum
            If rdbPoint.Checked Then
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
            ElseIf rdb2DRegion.Checked Then
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
            Else
                planeSW = GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
            End If

            Dim regionSW As Byte
            If RegionRadioButton.Checked Then
                regionSW = 1
                If CtlPlane1.cbodir.Text = "" Then
                    Throw New Exception("Invalid Normal Axis")
                End If

                Select Case planeSW
                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                        User.check_point_coords(CtlPoint1.X1TextBox.Text, CtlPoint1.Y1TextBox.Text, CtlPoint1.Z1TextBox.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                        User.check_plane_coords(CtlPlane1.X1TextBox.Text, CtlPlane1.Y1TextBox.Text, CtlPlane1.Y2TextBox.Text, CtlPlane1.Z1TextBox.Text, CtlPlane1.Z2TextBox.Text, CtlPlane1.cbodir.Text)

                    Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D

                        With Ctl3DRegion1
                            User.check_region_coords(.X1TextBox.Text, .X2TextBox.Text, .Y1TextBox.Text, .Y2TextBox.Text, .Z1TextBox.Text, .Z2TextBox.Text)

                        End With
                End Select

            ElseIf AssocRadioButton.Checked Then
                regionSW = 0
                myregions = "["
                For i As Integer = 0 To CtlGeomSelect1.RegionTextBox.Lines.Length - 1
                    If CtlGeomSelect1.RegionTextBox.Lines(i) <> "" Then
                        myregions = myregions & CtlGeomSelect1.RegionTextBox.Lines(i) & " "
                    End If
                Next
                myregions = myregions.TrimEnd(" ")
                myregions = myregions & "]"
            End If


            Dim x1 As String = "0"
            Dim y1 As String = "0"
            Dim z1 As String = "0"
            Dim x2 As String = "0"
            Dim y2 As String = "0"
            Dim z2 As String = "0"


            Select Case planeSW
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Point
                    With Me.CtlPoint1
                        x1 = .X1TextBox.Text
                        y1 = .Y1TextBox.Text
                        z1 = .Z1TextBox.Text
                    End With
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_2D
                    Select Case CtlPlane1.cbodir.SelectedIndex
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            x1 = CtlPlane1.X1TextBox.Text
                            y1 = CtlPlane1.Y1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.X1TextBox.Text
                            y2 = CtlPlane1.Y2TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            x1 = CtlPlane1.Y1TextBox.Text
                            y1 = CtlPlane1.X1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.Y2TextBox.Text
                            y2 = CtlPlane1.X1TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            x1 = CtlPlane1.Y1TextBox.Text
                            y1 = CtlPlane1.Z1TextBox.Text
                            z1 = CtlPlane1.X1TextBox.Text
                            x2 = CtlPlane1.Y2TextBox.Text
                            y2 = CtlPlane1.Z2TextBox.Text
                            z2 = CtlPlane1.X1TextBox.Text
                        Case Else
                            x1 = CtlPlane1.X1TextBox.Text
                            y1 = CtlPlane1.Y1TextBox.Text
                            z1 = CtlPlane1.Z1TextBox.Text
                            x2 = CtlPlane1.X1TextBox.Text
                            y2 = CtlPlane1.Y2TextBox.Text
                            z2 = CtlPlane1.Z2TextBox.Text
                    End Select
                Case GlbBC.BCwPtSurfBlk.PtSrfBlkTypeEnum.Region_3D
                    With Me.Ctl3DRegion1
                        x1 = .X1TextBox.Text
                        y1 = .Y1TextBox.Text
                        z1 = .Z1TextBox.Text
                        x2 = .X2TextBox.Text
                        y2 = .Y2TextBox.Text
                        z2 = .Z2TextBox.Text
                    End With
            End Select

            ' Every selected item receives the same geometry; with nothing selected the loop does
            ' not run, and nothing changes.
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim mytemp As BCTemp.Temperature = NameListBox.SelectedItems(i)
                Call mytemp.modify_temperature_plane(mytemp.Name, x1, y1, z1, x2, y2, z2, regionSW, myregions, CtlPlane1.cbodir.SelectedIndex, planeSW)
            Next
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    
    ''' <summary>
    ''' Modify-mode data update: it builds the temperature and coefficient switches and name lists
    ''' as in ApplyButton and applies them to every selected item, leaving geometry unchanged.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try

            Dim myTemps As String = ""
            Dim Datasw As Byte


            If rdbTempConst.Checked Then
                Datasw = 0
                myTemps = ""
            ElseIf rdbTempVariable.Checked Then
                Datasw = 1
                myTemps = "[" & User.getNamesFromListBox(Me.ctlTabFunTemp.TabFunListBox) & "]"
            End If

            Dim myCondsw As String = "0"
            Dim myCondDataSW As String = "0"
            Dim myCondFunTabs As String = ""
            If chkResSW.Checked Then
                myCondsw = "1"
                If rdbThCoefConstant.Checked Then
                    myCondDataSW = "0"
                Else
                    myCondDataSW = "1"
                    myCondFunTabs = "[" & User.getNamesFromListBox(ctlCondFunsTabs.TabFunListBox) & "]"
                End If
            Else
                myCondsw = "0"

            End If

            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim mytemp As BCTemp.Temperature = NameListBox.SelectedItems(i)
                mytemp.modify_temperature_data(mytemp.Name, Datasw, myTemps, TemperatureTextBox.Text, myCondsw, myCondDataSW, txtThermCoef.Text, myCondFunTabs)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Collects each selected item as "[runtime type name, item name]" in reverse list order,
    ''' passes the whole string in one delete_BCs call, then reloads the list and redraws.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim myTemps As String = ""
            For i As Integer = Me.NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim mytemp As GlbBC.BC = NameListBox.SelectedItems(i)
                myTemps = myTemps & "[" & mytemp.GetType.Name & " " & mytemp.Name & "]"


            Next

            ' The call goes through a new Convection instance; which items are deleted comes from
            ' the names in myTemps, and each name carries its own runtime type.
            Dim myConv As New BCConvection.Convection
            Call myConv.delete_BCs(myTemps)
            RefreshListBox()
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same "[Type Name]" string for the selection, then copies or moves those items by
    ''' the dX, dY and dZ offsets through a new Current instance.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim mytemps As String = ""
            For i As Integer = 0 To Me.NameListBox.SelectedItems.Count - 1

                Dim mybc As GlbBC.BC = NameListBox.SelectedItems(i)
                mytemps = mytemps & "[" & mybc.GetType.Name & " " & mybc.Name & "]"
            Next
            Dim Current As New BCCurrent.Current
            ' Copy makes CopiesNumericUpDown.Value copies and reloads the list; move only redraws,
            ' since no items are added.
            If CtlCopyMove1.CopyCheckBox.Checked Then
                Call Current.copy_BCs(mytemps, CtlCopyMove1.dXTextBox.Text, CtlCopyMove1.dYTextBox.Text, CtlCopyMove1.dZTextBox.Text, CtlCopyMove1.CopiesNumericUpDown.Value)
                RefreshListBox()
            Else
                Call Current.move_BCs(mytemps, CtlCopyMove1.dXTextBox.Text, CtlCopyMove1.dYTextBox.Text, CtlCopyMove1.dZTextBox.Text)
            End If
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads NameListBox from EMod.BCTemperatures and restacks the collapse bar and bottom panel
    ''' 3 pixels apart under the list.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCTemperatures)
        pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
        BottomPanel.Top = pnlCollapseBar.Top + pnlCollapseBar.Height + 3
        ' An empty selection disables the collapse bar. A non-empty one leaves its state as it
        ' was; NameListBox_SelectedIndexChanged enables it.
        If NameListBox.SelectedItems.Count = 0 Then
            pnlCollapseBar.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Sends the hidden flag for every selected item in one modify_BCs_hidden call, then redraws.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' ListBox.Text is the selected item's text, so an empty value means nothing is
            ' selected and no call is made.
            If NameListBox.Text = "" Then Exit Sub
            Dim mytext As String = ""
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim mytemp As BCTemp.Temperature = NameListBox.SelectedItems(i)

                mytext = mytext & "[Temperature " & mytemp.Name & "]"
            Next
            Dim tmpBC As New BCTemp.Temperature
            Call tmpBC.modify_BCs_hidden(mytext, HideCheckBox.Checked)
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the box's state to every temperature in EMod.BCTemperatures, whatever is selected in
    ''' the list.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim mytemps As String = ""
            For Each temp As BCTemp.Temperature In EMod.BCTemperatures.Values
                mytemps = mytemps & "[Temperature " & temp.Name & "]"
            Next
            Dim tmpBC As New BCTemp.Temperature

            Call tmpBC.modify_BCs_hidden(mytemps, HideAllCheckBox.Checked)
            Call Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the plane editor only for 2D regions. In create mode the coefficient unit follows it:
    ''' convection while 2D is checked, conductance when it is unchecked.
    ''' </summary>
    Private Sub rdb2DRegion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdb2DRegion.CheckedChanged
        Try
            Dim rdb As RadioButton = sender
            CtlPlane1.Visible = rdb.Checked
            If Me.CreateRadioButton.Checked Then ChangeThermCoefLabel(rdb.Checked)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub rdbPoint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbPoint.CheckedChanged
        Try
            Dim rdb As RadioButton = sender
            CtlPoint1.Visible = rdb.Checked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A 3D region cannot use surfaces, so the surfaces option is disabled; if it was selected, the
    ''' choice moves to blocks first so that no disabled option stays checked.
    ''' </summary>
    Private Sub rdb3DRegion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdb3DRegion.CheckedChanged

        Try

            Dim rdb As RadioButton = sender
            Ctl3DRegion1.Visible = rdb.Checked
            If rdb.Checked Then
                If CtlGeomSelect1.rdbSurfaces.Checked Then
                    CtlGeomSelect1.rdbBlocks.Checked = True
                End If
                CtlGeomSelect1.rdbSurfaces.Enabled = False
            Else
                CtlGeomSelect1.rdbSurfaces.Enabled = True
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both the unit type and the shown unit name from EMod, so they always describe the same
    ''' unit.
    ''' </summary>
    Public Sub ChangeThermCoefLabel(ByVal bln2D As Boolean)
        If bln2D Then
            UnitLabelThermCoef.unitType = GlbUnitE.EnumUnitE.Convection
            UnitLabelThermCoef.Text = EMod.ConvectionUnit.Name
        Else
            UnitLabelThermCoef.unitType = GlbUnitE.EnumUnitE.Conductance
            UnitLabelThermCoef.Text = EMod.ConductanceUnit.Name
        End If
    End Sub

    Private Sub rdbThCoefVariable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbThCoefVariable.CheckedChanged
        Try
            Dim bln As Boolean = rdbThCoefVariable.Checked
            pnlThCoefConst.Visible = Not bln
            pnlThCoefVariable.Visible = bln
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides both coefficient panels when the coefficient is off. When on, it shows only the panel
    ''' for the current constant/variable choice, and the choice itself is shown only when the
    ''' coefficient is on.
    ''' </summary>
    Private Sub chkResSW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResSW.CheckedChanged
        Try
            Dim bln As Boolean = chkResSW.Checked
            If bln = False Then
                pnlThCoefVariable.Visible = False
                pnlThCoefConst.Visible = False
            Else
                If rdbThCoefConstant.Checked Then
                    pnlThCoefConst.Visible = bln
                Else
                    pnlThCoefVariable.Visible = bln
                End If
            End If
            pnlThermCoefDataSW.Visible = bln
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
End Class
