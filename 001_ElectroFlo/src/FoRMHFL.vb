''' <summary>
''' Lets the user create heat-flux boundary conditions and edit existing ones, working on the
''' model's BCHeatFluxes dictionary by building command strings and passing them to heat-flux and
''' other boundary-condition command objects. In create mode, ApplyButton gathers a plane region or
''' a list of surfaces and solids, plus a constant value or tables and functions, and creates one
''' flux. In modify mode, NameListBox lists the existing fluxes, selecting any loads the first one's
''' settings into the shared input controls, and the apply, include, hide, delete and copy/move
''' handlers act on every selected item, then redraw. The isRefreshing flag is raised whenever the
''' form fills its own controls, so change handlers that would otherwise send commands skip their
''' work. Plane corners are typed into permuted boxes where X1TextBox always holds the coordinate
''' along the plane's normal axis.
''' </summary>
Public Class FoRMHFL

    ''' <summary>
    ''' Guard raised by VisibleChanged and by the selection handler while they set controls from
    ''' model data, and lowered afterwards, so IncludeCheckBox, HideCheckBox and NameListBox
    ''' handlers can tell a programmatic change from a user edit.
    ''' </summary>
    Private isRefreshing As Boolean = False

    ''' <summary>
    ''' Builds the next default name as "HFlux_" plus the index that getNextNameIndexDict returns
    ''' for the heat-flux dictionary. Because the argument is ByRef and callers pass
    ''' NameTextBox.Text, VB copies the new value back into the text box property after the call.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "HFlux_" & GlbDefinition.User.getNextNameIndexDict("HFlux_", GlbModelE.EMod.BCHeatFluxes)
    End Sub


    ''' <summary>
    ''' Turns the three collapsible panels on together; they are only meaningful when something is
    ''' selected or when a new flux is being entered.
    ''' </summary>
    Private Sub EnablePanels()
        Me.CtlCollapse1.Enabled = True
        Me.CtlCollapse2.Enabled = True
        Me.CtlCollapse3.Enabled = True
    End Sub
    ''' <summary>
    ''' Called when the list has no selection, so the edit panels cannot send commands about
    ''' nothing.
    ''' </summary>
    Private Sub DisablePanels()
        Me.CtlCollapse1.Enabled = False
        Me.CtlCollapse2.Enabled = False
        Me.CtlCollapse3.Enabled = False
    End Sub

#Region " Form Event Handlers "

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        'This sub responds to the close button and removes the tab
        Try
            RemoveTab(TabFrmHFL)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub FoRMHFL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This sub loads the form.
        Try
            ' The two apply buttons used for editing stay hidden until the modify radio button is
            ' checked.
            ApplyDataButton.Visible = False
            ApplyPlaneButton.Visible = False
            ' Setting index 0 fires cbodir_SelectedIndexChanged, which sets the axis labels to X,
            ' Y, Z for the first direction.
            cbodir.SelectedIndex = 0
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        'This sub responds to the choice between creating and modifying
        Try
            If ModifyRadioButton.Checked = True Then
                ' Fills the list first so the panels can be disabled straight away if nothing ends
                ' up selected.
                RefreshListBox()
                ' The list panel takes the name panel's place on screen, since the two are never
                ' visible at the same time.
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                ApplyPlaneButton.Visible = True
                ApplyButton.Visible = False
                ' Centres the close button in the bottom panel once ApplyButton is hidden; for
                ' example, a 300-wide panel and an 80-wide button give Left = 110. The quotient is
                ' a Double that VB rounds when it stores it in Left.
                CloseButton.Left = (pnlBottom.Width - CloseButton.Width) / 2
                ' Each apply button sits 3 pixels below whichever panel is currently visible for
                ' geometry or for data, so that it lines up with the inputs it applies.
                If AssocRadioButton.Checked = True Then
                    ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                Else
                    ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                End If
                If ConstantRadioButton.Checked = True Then
                    ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height + 3
                Else
                    ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height + 3
                End If
                CtlCollapse3.Visible = True
            Else
                ' Create mode has no selection to depend on, so the panels are enabled whatever
                ' state the list left them in.
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                ' Starts each new entry with a fresh unique default name.
                newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                ApplyPlaneButton.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                ' CtlCollapse3 is shown only in modify mode, and the selection handler also shows
                ' it only for plane-based fluxes.
                CtlCollapse3.Visible = False
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged, AssocRadioButton.CheckedChanged
        'This sub controls switching between showing the region panel and the list of solids and surfaces
        Try
            If RegionRadioButton.Checked = True Then
                ' The region and association panels share one position, and only one is visible at
                ' a time.
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                ' The apply button only needs moving in modify mode, because in create mode it is
                ' hidden.
                If ModifyRadioButton.Checked = True Then
                    ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                End If
            Else
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                If ModifyRadioButton.Checked = True Then
                    ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                End If
                ' When surfaces and solids are being associated, the main window's surface radio
                ' button is checked to match.
                MDI3D.SurfaceRadioButton.Checked = True
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        'This sub switches the display from constant to variable
        Try
            If VariableRadioButton.Checked = True Then
                ' The table/function control takes the constant panel's position so that the
                ' layout below it stays the same.
                CtrlTabFuns1.Top = ConstantPanel.Top
                ConstantPanel.Visible = False
                CtrlTabFuns1.Visible = True
                If ModifyRadioButton.Checked = True Then ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height + 3
            Else
                CtrlTabFuns1.Visible = False
                ConstantPanel.Visible = True
                If ModifyRadioButton.Checked = True Then ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height + 3
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        'This sub issues the command to change the boundary condition to be included or not included.
        Try
            ' Skips when nothing is selected, or when the form itself is setting the checkbox
            ' while it loads a selection.
            If NameListBox.SelectedItems.Count = 0 OrElse isRefreshing Then Exit Sub
            Dim isDifferent As Boolean = False
            If ModifyRadioButton.Checked Then
                Dim gr As String = ""
                ' Builds one bracketed tag per selected flux; for example, fluxes A and B give
                ' "[HeatFlux A][HeatFlux B]".
                For count As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim hfl As BCHeatFlux.HeatFlux = NameListBox.SelectedItems.Item(count)
                    ' A command is sent only if at least one selected flux disagrees with the new
                    ' checkbox state; if every one already matches, nothing is sent.
                    If hfl.Include <> IncludeCheckBox.Checked Then isDifferent = True
                    gr &= "[HeatFlux " & hfl.Name & "]"
                Next
                If isDifferent = True Then
                    ' This new instance serves only to issue the command; the fluxes to change are
                    ' named in the string.
                    Dim command As New BCHeatFlux.HeatFlux
                    command.modify_BCs_include(gr, IncludeCheckBox.Checked)
                End If
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

#End Region

#Region " Control Event Handlers "

    Private Sub FoRMHFL_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        'This sub updates the tabs to block space and sensitivity analysis variables when the form is made to be visible.
        Try
            If Me.Visible = True Then
                ' Held true through the whole refresh, and the Finally lowers it even on error.
                ' This lets RefreshListBox trigger selection changes without the selection handler
                ' reloading fields or the checkbox handlers sending commands.
                isRefreshing = True
                ' Brings the table/function control up to date with the current model each time
                ' the form is shown.
                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                If ModifyRadioButton.Checked = True Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If
                If AssocRadioButton.Checked = True Then
                    MDI3D.SurfaceRadioButton.Checked = True
                End If
                ' Gives a fresh default name each time the form is shown, even in modify mode,
                ' where the name box is reloaded on the next selection.
                newName(NameTextBox.Text)
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try
    End Sub

    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        'This sub adjusts the hide checkbox and delete button to be at the bottom of the listbox when it resizes
        Try
            ' HidePanel follows the bottom edge of the list, 1 pixel below it, and only in modify
            ' mode, where the list is shown.
            If ModifyRadioButton.Checked Then HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try

    End Sub

    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckBox.CheckedChanged
        'This sub switches the controls between copy and move.
        Try
            ' The same button and the offset boxes serve both actions; the copy count panel is
            ' enabled only when copying.
            If CopyCheckBox.Checked = True Then
                CopyButton.Text = "Copy"
                CopyPanel.Enabled = True
            Else
                CopyButton.Text = "Move"
                CopyPanel.Enabled = False
            End If
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        'This sub creates a new heat flux given all the user's inputs
        Try
            Dim geom As String = ""
            Dim var As String = ""
            Dim typ, fun As Byte


            ' typ is 1 for a plane region and 0 for associated geometry, and fun is 0 for a
            ' constant value and 1 for tables or functions; the same codes are used in
            ' ApplyPlaneButton_Click and ApplyDataButton_Click.
            If RegionRadioButton.Checked = True Then
                typ = 1
                ' Checks the plane coordinates before anything is created, so an exception raised
                ' here skips creation through the Catch.
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)
            ElseIf AssocRadioButton.Checked = True Then
                typ = 0
                ' The associated geometry is sent as one bracketed list built from the multi-line
                ' text box.
                geom = "[" & User.getStringFromMLTextBox(SurfSolTextBox) & "]"
            End If
            If ConstantRadioButton.Checked = True Then
                fun = 0
                var = ""
            ElseIf VariableRadioButton.Checked = True Then
                fun = 1
                ' Variable data is sent as the bracketed names of the tables and functions in the
                ' list control.
                var = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If

            Dim nHFlux As New BCHeatFlux.HeatFlux
            If CreateRadioButton.Checked = True Then
                ' The X1 box holds the coordinate along the normal axis, so it goes into that
                ' axis's slot in both corners. For example, index 4 with X1=2, Y1=0, Y2=5, Z1=1
                ' and Z2=3 passes the corners (0,2,1) and (5,2,3). Any index outside 0 to 5 falls
                ' back to the X ordering.
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        nHFlux.create_heatflux(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, typ, geom, fun, var, IncludeCheckBox.Checked, HeatFluxTextBox.Text, cbodir.SelectedIndex)
                    Case 1, 4
                        nHFlux.create_heatflux(NameTextBox.Text, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, typ, geom, fun, var, IncludeCheckBox.Checked, HeatFluxTextBox.Text, cbodir.SelectedIndex)
                    Case 2, 5
                        nHFlux.create_heatflux(NameTextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, typ, geom, fun, var, IncludeCheckBox.Checked, HeatFluxTextBox.Text, cbodir.SelectedIndex)
                    Case Else
                        nHFlux.create_heatflux(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, typ, geom, fun, var, IncludeCheckBox.Checked, HeatFluxTextBox.Text, cbodir.SelectedIndex)
                End Select
            End If
            ' A new default name is prepared for the next flux, whether or not creation took
            ' place.
            newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            ' Clears the picked geometry so that the next flux does not take over this one's
            ' surfaces.
            SurfSolTextBox.Clear()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        'This sub responds to the selection of a heat flux from the list and display its parameters.
        Try
            ' An empty selection disables the panels and leaves the previous field values on
            ' screen.
            If NameListBox.SelectedItems.Count = 0 Then
                Me.DisablePanels()
                Exit Sub
            End If
            EnablePanels()
            ' During a refresh the panels are enabled but the fields are not reloaded, which
            ' avoids setting radio buttons and checkboxes halfway through a rebuild.
            If isRefreshing Then Exit Sub
            ' Only the first selected flux fills the fields, even when several are selected; the
            ' apply buttons then push those values to all of them.
            Dim hfl As BCHeatFlux.HeatFlux = NameListBox.SelectedItem
            NameTextBox.Text = hfl.Name

            ' PlaneSW = 1 marks a plane-region flux. Checking RegionRadioButton and setting cbodir
            ' fire their own handlers, which rearrange the panels and labels.
            If hfl.PlaneSW = 1 Then
                Me.CtlCollapse3.Visible = True
                RegionRadioButton.Checked = True
                ' The stored direction is used directly as the combo box index, so the enum values
                ' are assumed to match the order of the list entries.
                cbodir.SelectedIndex = hfl.Direction
                Select Case hfl.Direction
                    ' This reverses the permutation in ApplyButton_Click: the normal-axis
                    ' coordinate goes back into X1TextBox, and the other two axes fill the Y and Z
                    ' boxes.
                    Case GlbGeom.PlnDirEnum.Xpos, GlbGeom.PlnDirEnum.Xneg
                        XLabel.Text = "X"
                        YLabel.Text = "Y"
                        ZLabel.Text = "Z"
                        X1TextBox.Text = hfl.X1user
                        Y1TextBox.Text = hfl.Y1user
                        Z1TextBox.Text = hfl.Z1user
                        Y2TextBox.Text = hfl.Y2user
                        Z2TextBox.Text = hfl.Z2user
                    Case GlbGeom.PlnDirEnum.Ypos, GlbGeom.PlnDirEnum.Yneg
                        XLabel.Text = "Y"
                        YLabel.Text = "X"
                        ZLabel.Text = "Z"
                        X1TextBox.Text = hfl.Y1user
                        Y1TextBox.Text = hfl.X1user
                        Z1TextBox.Text = hfl.Z1user
                        Y2TextBox.Text = hfl.X2user
                        Z2TextBox.Text = hfl.Z2user
                    Case GlbGeom.PlnDirEnum.Zpos, GlbGeom.PlnDirEnum.Zneg
                        XLabel.Text = "Z"
                        YLabel.Text = "X"
                        ZLabel.Text = "Y"
                        X1TextBox.Text = hfl.Z1user
                        Y1TextBox.Text = hfl.X1user
                        Z1TextBox.Text = hfl.Y1user
                        Y2TextBox.Text = hfl.X2user
                        Z2TextBox.Text = hfl.Y2user
                    Case Else
                End Select
            Else
                Me.CtlCollapse3.Visible = False
                AssocRadioButton.Checked = True
                ' CurrentGeometry is rebuilt from the flux's surfaces, and the text box shows them
                ' separated by spaces.
                CurrentGeometry.Clear()
                For Each sfc As GlbSurface.Surface In hfl.TSurfaces
                    CurrentGeometry.Add(sfc)
                Next
                SurfSolTextBox.Text = GlbDefinition.User.getStringOfList(CurrentGeometry, " ")
            End If

            If hfl.DataSW = 1 Then
                VariableRadioButton.Checked = True
                ' The list control is refilled with tables first, then functions, which matches
                ' the order these appear in the variable data string.
                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For nTable As Integer = 0 To hfl.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(hfl.Tables(nTable))
                Next
                For nFunct As Integer = 0 To hfl.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(hfl.Functs(nFunct))
                Next
            Else
                ConstantRadioButton.Checked = True
                ' For a constant flux only the value is shown, and the table list keeps whatever
                ' it held before.
                HeatFluxTextBox.Text = hfl.HFlux
            End If
            ' Raised before HideCheckBox is set so that HideCheckBox_CheckedChanged returns
            ' without sending a hidden command.
            isRefreshing = True
            HideCheckBox.Checked = hfl.Hidden

            ' This fires IncludeCheckBox_CheckedChanged, which sends no command while
            ' isRefreshing is set.
            IncludeCheckBox.Checked = hfl.Include
            isRefreshing = False
            ' Clears every highlight, then highlights each selected flux, so the view matches the
            ' whole selection and not only the first item.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True)
            For Each hfl In NameListBox.SelectedItems
                GlbDrawE.Draw_HFlux(hfl, True)
            Next
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        'This sub moves or copies the selected boundary conditions
        Try
            Dim geom As String = ""
            Dim typ As Byte
            ' The same validation and geometry string as in creation are built once and applied to
            ' every selected flux.
            If RegionRadioButton.Checked = True Then
                typ = 1
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)
            ElseIf AssocRadioButton.Checked = True Then
                typ = 0
                geom = "[" & User.getStringFromMLTextBox(SurfSolTextBox) & "]"
            End If
            ' Each selected flux gets identical geometry under its own name, using the same corner
            ' permutation by direction as creation.
            For count As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim hfl As BCHeatFlux.HeatFlux = NameListBox.SelectedItems(count)
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        hfl.modify_heatflux_plane(hfl.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, typ, geom, cbodir.SelectedIndex)
                    Case 1, 4
                        hfl.modify_heatflux_plane(hfl.Name, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, typ, geom, cbodir.SelectedIndex)
                    Case 2, 5
                        hfl.modify_heatflux_plane(hfl.Name, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, typ, geom, cbodir.SelectedIndex)
                    Case Else
                        hfl.modify_heatflux_plane(hfl.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, typ, geom, cbodir.SelectedIndex)
                End Select
            Next
            User.resetTextBoxSelection()
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        'This sub causes the parameters of a heat flux to be changed to those specified by the user.
        Try
            Dim var As String = ""
            Dim fun As Byte
            ' Every selected flux receives the same data; HeatFluxTextBox.Text is passed even when
            ' fun is 1.
            If ConstantRadioButton.Checked = True Then
                fun = 0
                var = ""
            ElseIf VariableRadioButton.Checked = True Then
                fun = 1
                var = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If
            For count As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim hfl As BCHeatFlux.HeatFlux = NameListBox.SelectedItems(count)
                hfl.modify_heatflux_data(hfl.Name, fun, var, HeatFluxTextBox.Text)
            Next
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        'This sub removes the selected heat fluxes from existence
        Try
            Dim var As String = ""
            ' Walks the selection backwards, so the tags come out in reverse order; for example,
            ' selecting A then B gives "[HeatFlux B][HeatFlux A]" when the runtime type name is
            ' HeatFlux.
            For count As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim BC As GlbBC.BC = NameListBox.SelectedItems(count)
                ' The tag uses each item's runtime type name, so the deletion command names the
                ' boundary-condition type explicitly.
                var &= "[" & BC.GetType.Name & " " & BC.Name & "]"
            Next
            Dim command As New BCConvection.Convection
            command.delete_BCs(var)
            ' The list is refreshed after the deletion so that removed items disappear, and the
            ' panels are disabled if nothing stays selected.
            RefreshListBox()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        'This sub either moves the selected heat fluxes from their location to somewhere else or
        'copies them from their locations to someplace else.
        Try
            Dim var As String = ""
            ' Uses the same "[TypeName Name]" tag format as deletion, but in selection order.
            For count As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BC As GlbBC.BC = NameListBox.SelectedItems(count)
                var &= "[" & BC.GetType.Name & " " & BC.Name & "]"
            Next
            Dim command As New BCCurrent.Current
            If CopyCheckBox.Checked = True Then
                ' Copying adds new boundary conditions, so the list is refreshed; moving only
                ' changes positions, so the list stays as it is and only the drawing is updated.
                command.copy_BCs(var, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
                RefreshListBox()
            Else
                command.move_BCs(var, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub


    Public Sub RefreshListBox()

        ' Reloads the list from the heat-flux dictionary through the shared helper.
        User.RefreshListboxDict(NameListBox, GlbModelE.EMod.BCHeatFluxes, 10)
        ' If no selection survives the reload, the edit panels are turned off so that no later
        ' action can apply to an empty selection.
        If NameListBox.SelectedItems.Count = 0 Then DisablePanels()
    End Sub
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        'This sub changes the selected heat flux between being hidden and being visible
        Try
            ' An empty list text is treated as no selection; the handler also returns while the
            ' selection handler is loading values.
            If NameListBox.Text = "" OrElse isRefreshing Then Exit Sub
            Dim var As String = ""
            For count As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim hfl As BCHeatFlux.HeatFlux = NameListBox.SelectedItems(count)
                var &= "[HeatFlux " & hfl.Name & "]" 'heat flux
            Next
            Dim command As New BCHeatFlux.HeatFlux
            command.modify_BCs_hidden(var, HideCheckBox.Checked)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        'This sub changes the selected heat fluxes between being hidden and being visible
        Try
            Dim var As String = ""
            ' Acts on every heat flux in the model, not only the selected ones; with an empty
            ' dictionary the string is empty.
            For Each hfl As BCHeatFlux.HeatFlux In GlbModelE.EMod.BCHeatFluxes.Values
                var &= "[HeatFlux " & hfl.Name & "]" 'heat flux
            Next
            Dim command As New BCHeatFlux.HeatFlux
            command.modify_BCs_hidden(var, HideAllCheckBox.Checked)
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged

        Try
            ' Only the axis labels change here, and the box contents stay as they are. Indices
            ' outside 0 to 5 leave the labels unchanged.
            Select Case cbodir.SelectedIndex
                Case 0, 3 '-x,+x
                    XLabel.Text = "X"
                    YLabel.Text = "Y"
                    ZLabel.Text = "Z"
                Case 1, 4 '-y,+y
                    XLabel.Text = "Y"
                    YLabel.Text = "X"
                    ZLabel.Text = "Z"
                Case 2, 5 '-z,+z
                    XLabel.Text = "Z"
                    YLabel.Text = "X"
                    ZLabel.Text = "Y"
            End Select
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        'This sub responds to the reset button by clearing the text boxes so that the user can select easier.
        ResetRegion()
    End Sub
    ''' <summary>
    ''' Clears the five plane boxes but leaves the direction and the labels, so new coordinates can
    ''' be picked into empty boxes.
    ''' </summary>
    Private Sub ResetRegion()
        X1TextBox.Text = ""
        Y1TextBox.Text = ""
        Z1TextBox.Text = ""
        Y2TextBox.Text = ""
        Z2TextBox.Text = ""
        User.resetTextBoxSelection()
    End Sub

    Private Sub X1TextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        'This sub switches control of the system to the region panel and the X1 textbox. Any geometry picked
        'on the graphics window will be placed in the X1 textbox.
        Try
            ' The region boxes map X1 to TopMin, Y1 and Y2 to MidMin and MidMax, and Z1 and Z2 to
            ' BotMin and BotMax; this is where picks from the graphics window are routed.
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Y1TextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        'This sub switches control of the system to the region panel and the Y1 textbox. Any geometry picked
        'on the graphics window will be placed in the Y1 textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Z1TextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        'This sub switches control of the system to the region panel and the Z1 textbox. Any geometry picked
        'on the graphics window will be placed in the Z1 textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Y2TextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        'This sub switches control of the system to the region panel and the Y2 textbox. Any geometry picked
        'on the graphics window will be placed in the Y2 textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub Z2TextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        'This sub switches control of the system to the region panel and the Z2 textbox. Any geometry picked
        'on the graphics window will be placed in the Z2 textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

    Private Sub dXTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        'This sub switches control of the system to the copy(move) panel and the dx textbox.
        Try
            ' The three offset boxes map to xMove, yMove and zMove in the same way, and their
            ' values are read by CopyButton_Click.
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.xMove
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub dYTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        'This sub switches control of the system to the copy(move) panel and the dy textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.yMove
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub
    Private Sub dZTextBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        'This sub switches control of the system to the copy(move) panel and the dz textbox.
        Try
            GlbDefinition.User.TextBoxSelected = User_Functions.RegionTBEnum.zMove
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex)
        End Try
    End Sub

#End Region

End Class
