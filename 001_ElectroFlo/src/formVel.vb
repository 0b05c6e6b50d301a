''' <summary>
''' Creates and edits the velocity boundary conditions held in EMod.BCVelocities. Each one sits on
''' an axis-aligned plane and has a direction index, a direction vector, and either a constant speed
''' or a list of tables and functions. In create mode the editor boxes build one new item through
''' create_Velocity. In modify mode the form lists existing items, loads the first selected one into
''' the editor, and writes changes back in separate plane and data steps; it also sets include,
''' hidden, copy, move and delete for all selected items at once. Direction indices 0 to 5 form
''' three axis pairs (0/3, 1/4, 2/5) that decide which box holds the plane's normal coordinate, and
''' the labels, the create and plane calls and the read-back all share that box-to-axis mapping. The
''' isRefreshing flag, set while the form becomes visible, keeps list reloads from overwriting the
''' editor.
''' </summary>
Public Class formVel

    ''' <summary>
    ''' True only while formVel_VisibleChanged refreshes the list; it stops
    ''' NameListBox_SelectedIndexChanged from overwriting the editor.
    ''' </summary>
    Private isRefreshing As Boolean = False

    ''' <summary>
    ''' Builds the next free name as "Vel_" plus an index from getNextNameIndexDict over the
    ''' velocity dictionary. Callers pass NameTextBox.Text ByRef; Visual Basic passes a property
    ''' through a temporary and writes it back after the call, so the text box receives the new
    ''' name.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "Vel_" & GlbDefinition.User.getNextNameIndexDict("Vel_", EMod.BCVelocities)
    End Sub

    ''' <summary>
    ''' Enabling the three collapse panels makes the editor usable; DisablePanels is the
    ''' counterpart, called whenever modify mode has no selection.
    ''' </summary>
    Private Sub EnablePanels()
        CtlCollapse1.Enabled = True
        CtlCollapse2.Enabled = True
        CtlCollapse3.Enabled = True
    End Sub
    Private Sub DisablePanels()
        CtlCollapse1.Enabled = False
        CtlCollapse2.Enabled = False
        CtlCollapse3.Enabled = False
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            RemoveTab(TabFrmVel)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub formVel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Only create-mode controls are shown at start; the modify-only panel and apply
            ' buttons appear when ModifyRadioButton is checked.
            CtlCollapse3.Visible = False
            ApplyDataButton.Visible = False
            ApplyPlaneButton.Visible = False
            ' Setting the index raises cbodir_SelectedIndexChanged, which labels the boxes X, Y, Z
            ' and fills the vector boxes with 1, 0, 0.
            cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    

    ''' <summary>
    ''' This runs on both check and uncheck, because switching to Create unchecks this button and
    ''' raises the event again. In modify mode the list takes the name box's place and the apply
    ''' buttons sit 3 pixels under their panels; in create mode a fresh name is generated.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked = True Then
                ' The list is reloaded before the layout changes so that DisablePanels grays the
                ' editor when the reload leaves nothing selected.
                RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                ApplyPlaneButton.Visible = True
                ApplyButton.Visible = False
                ' With ApplyButton hidden, Close is centred in the bottom panel; in create mode it
                ' sits 3 pixels right of ApplyButton instead.
                CloseButton.Left = (BottomPanel.Width / 2) - (CloseButton.Width / 2)
                ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                ApplyDataButton.Top = SpecVelPanel.Top + SpecVelPanel.Height + 3
                CtlCollapse3.Visible = True
            Else
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                ApplyPlaneButton.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True

                CtlCollapse3.Visible = False

            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' The table and function control takes the constant panel's place at the same Top. Both
    ''' branches recompute ApplyDataButton's Top from SpecVelPanel after the panels swap, and only
    ''' in modify mode, where that button is shown.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            If VariableRadioButton.Checked = True Then
                CtrlTabFuns1.Top = ConstantPanel.Top
                ConstantPanel.Visible = False
                CtrlTabFuns1.Visible = True
                If ModifyRadioButton.Checked = True Then
                    ApplyDataButton.Top = SpecVelPanel.Top + SpecVelPanel.Height + 3
                End If
            Else
                CtrlTabFuns1.Visible = False
                ConstantPanel.Visible = True
                If ModifyRadioButton.Checked = True Then
                    ApplyDataButton.Top = SpecVelPanel.Top + SpecVelPanel.Height + 3
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' A change is sent only when at least one selected item's flag differs from the box. For
    ''' example, two items with Include True and False and the box checked set included to True and
    ''' send "[Velocity a][Velocity b]" with True in one call. In create mode nothing is sent;
    ''' ApplyButton reads the box later.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            Dim included As Boolean = False
            If ModifyRadioButton.Checked = True Then
                Dim nmList As String = ""
                For j = 0 To NameListBox.SelectedItems.Count - 1
                    Dim vel_ As BCVelocity.Velocity = NameListBox.SelectedItems(j)
                    If vel_.Include <> IncludeCheckBox.Checked Then included = True
                    nmList = nmList & "[Velocity " & vel_.Name & "]"
                Next
                If included = True Then
                    Dim bcobj As New BCVelocity.Velocity
                    bcobj.modify_BCs_include(nmList, IncludeCheckBox.Checked)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each time the form becomes visible it updates the table and function control, reloads the
    ''' list in modify mode and generates a fresh name. The Finally clears isRefreshing even after
    ''' an exception, so later selections still load into the editor.
    ''' </summary>
    Private Sub formVel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                isRefreshing = True
                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                If ModifyRadioButton.Checked = True Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If
                newName(NameTextBox.Text)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub

    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked = True Then
                ' HidePanel is kept 1 pixel below the list whenever the list resizes in modify
                ' mode.
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Checked means Copy with the copy-count panel enabled. Unchecked turns the same button into
    ''' Move and disables that panel, so CopyButton_Click reads the count only when copying.
    ''' </summary>
    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckBox.CheckedChanged
        Try
            If CopyCheckBox.Checked = True Then
                CopyButton.Text = "Copy"
                CopyPanel.Enabled = True
            Else
                CopyButton.Text = "Move"
                CopyPanel.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' A velocity is created only while Create mode is checked; in any other mode the click just
    ''' regenerates the name and resets the text-box selection. Argument order follows the direction
    ''' pair: the first box, labelled with the normal axis, fills both slots for that axis. For
    ''' index 1 the slots get Y1, X1, Z1, Y2, X1, Z2, so X1TextBox holds the Y coordinate and goes
    ''' second and fifth.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim dataSW As Byte
            Dim strtable As String = ""
            If ConstantRadioButton.Checked = True Then
                ' dataSW 0 means a constant speed with an empty table list. If neither radio is
                ' checked, the Byte stays at its default of 0.
                dataSW = 0
                strtable = ""
            ElseIf VariableRadioButton.Checked = True Then
                dataSW = 1
                ' For dataSW 1, the table names are wrapped in brackets.
                strtable = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If

            Dim VelCreate As New BCVelocity.Velocity
            If CreateRadioButton.Checked = True Then
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        ' The check compares text, so only the exact string "0" warns. Answering
                        ' No abandons creation and keeps the current name. Indices 0 and 3 use the
                        ' X layout, with X1TextBox passed first and fourth.
                        If XVecTextBox.Text = "0" Then
                            If User.PrintWarn("The velocity is in the X direction, but the X vector is 0. Are you sure you would like to do this?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                        VelCreate.create_Velocity(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, dataSW, strtable, IncludeCheckBox.Checked, VelocityTextBox.Text, cbodir.SelectedIndex, XVecTextBox.Text, YVecTextBox.Text, ZVecTextBox.Text)
                    Case 1, 4
                        If YVecTextBox.Text = "0" Then
                            If User.PrintWarn("The velocity is in the Y direction, but the Y vector is 0. Are you sure you would like to do this?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                        VelCreate.create_Velocity(NameTextBox.Text, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, dataSW, strtable, IncludeCheckBox.Checked, VelocityTextBox.Text, cbodir.SelectedIndex, XVecTextBox.Text, YVecTextBox.Text, ZVecTextBox.Text)
                    Case 2, 5
                        If ZVecTextBox.Text = "0" Then
                            If User.PrintWarn("The velocity is in the Z direction, but the Z vector is 0. Are you sure you would like to do this?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                        ' For Z (indices 2 and 5) X1TextBox is passed third and sixth, Y1 and Y2
                        ' fill the first and fourth slots, and Z1 and Z2 the second and fifth,
                        ' matching the labels Z, X, Y.
                        VelCreate.create_Velocity(NameTextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, dataSW, strtable, IncludeCheckBox.Checked, VelocityTextBox.Text, cbodir.SelectedIndex, XVecTextBox.Text, YVecTextBox.Text, ZVecTextBox.Text)
                    ' Any other index, including -1 when cbodir has no selection, uses the X
                    ' layout without a vector warning.
                    Case Else
                        VelCreate.create_Velocity(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, dataSW, strtable, IncludeCheckBox.Checked, VelocityTextBox.Text, cbodir.SelectedIndex, XVecTextBox.Text, YVecTextBox.Text, ZVecTextBox.Text)
                End Select
            End If
            ' A new name is generated after creation, so the next Apply starts from a fresh name.
            newName(NameTextBox.Text)
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected item into the editor and highlights every selected item. With no
    ''' selection the panels are disabled; during a refresh the panels are enabled but the editor
    ''' boxes keep their contents.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
                Exit Sub
            Else
                EnablePanels()
                If isRefreshing = True Then Exit Sub
            End If

            Dim vel_ As BCVelocity.Velocity = NameListBox.SelectedItem
            NameTextBox.Text = vel_.Name

            CtlCollapse3.Visible = True

            ' Setting cbodir raises cbodir_SelectedIndexChanged, whose SetVectors call overwrites
            ' the vector boxes with a unit vector, so the stored vectors must be copied after this
            ' line. When the index is unchanged no event fires, which is why the labels are also
            ' set below.
            cbodir.SelectedIndex = vel_.Direction

            XVecTextBox.Text = vel_.XVec
            YVecTextBox.Text = vel_.YVec
            ZVecTextBox.Text = vel_.ZVec
            ' The boxes follow the same mapping as create and plane apply. For direction 1 the
            ' first box gets Y1user, the second and fourth get X1user and X2user, and the third
            ' and fifth get Z1user and Z2user. No box shows a second value for the normal axis,
            ' and directions outside 0 to 5 leave labels and boxes untouched.
            Select Case vel_.Direction
                Case 0, 3
                    XLabel.Text = "X"
                    YLabel.Text = "Y"
                    ZLabel.Text = "Z"
                    X1TextBox.Text = CStr(vel_.X1user)
                    Y1TextBox.Text = CStr(vel_.Y1user)
                    Z1TextBox.Text = CStr(vel_.Z1user)
                    Y2TextBox.Text = CStr(vel_.Y2user)
                    Z2TextBox.Text = CStr(vel_.Z2user)
                Case 1, 4
                    XLabel.Text = "Y"
                    YLabel.Text = "X"
                    ZLabel.Text = "Z"
                    X1TextBox.Text = CStr(vel_.Y1user)
                    Y1TextBox.Text = CStr(vel_.X1user)
                    Z1TextBox.Text = CStr(vel_.Z1user)
                    Y2TextBox.Text = CStr(vel_.X2user)
                    Z2TextBox.Text = CStr(vel_.Z2user)
                Case 2, 5
                    XLabel.Text = "Z"
                    YLabel.Text = "X"
                    ZLabel.Text = "Y"
                    X1TextBox.Text = CStr(vel_.Z1user)
                    Y1TextBox.Text = CStr(vel_.X1user)
                    Z1TextBox.Text = CStr(vel_.Y1user)
                    Y2TextBox.Text = CStr(vel_.X2user)
                    Z2TextBox.Text = CStr(vel_.Y2user)
            End Select

            ' A tabulated item (DataSW 1) shows its tables, then its functions; the speed box always
            ' holds the constant speed in VelocityValue.
            If vel_.DataSW = 1 Then
                ' Checking the radio raises VariableRadioButton_CheckedChanged, which shows the
                ' table and function list before it is refilled here.
                VariableRadioButton.Checked = True
                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For j As Integer = 0 To vel_.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(vel_.Tables(j))
                Next
                For j As Integer = 0 To vel_.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(vel_.Functs(j))
                Next
            Else
                ConstantRadioButton.Checked = True
            End If
            VelocityTextBox.Text = CStr(vel_.VelocityValue)

            ' When these values change they raise HideCheckBox_CheckedChanged and
            ' IncludeCheckBox_CheckedChanged, which pass the flags on for the selected items.
            HideCheckBox.Checked = vel_.Hidden
            IncludeCheckBox.Checked = vel_.Include

            ' Existing highlights are cleared once, then each selected item is drawn highlighted;
            ' the loop reuses vel_ as its control variable.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            For Each vel_ In NameListBox.SelectedItems
                Draw_Vel(vel_, True)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the plane boxes to every selected item. It uses the form's current direction index,
    ''' not each item's stored Direction, with the same box-to-axis mapping as ApplyButton. The
    ''' zero-vector check reads the item's stored vector and only informs; the plane is written
    ''' anyway.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            For i = 0 To NameListBox.SelectedItems.Count - 1
                Dim vel_ As BCVelocity.Velocity = NameListBox.SelectedItems(i)
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        If vel_.XVec = 0 Then
                            User.PrintWarn("The velocity is in the X direction, but the X vector is 0. Please fix the X Vector and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                        vel_.modify_Velocity_plane(vel_.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, cbodir.SelectedIndex)
                    Case 1, 4
                        If vel_.YVec = 0 Then
                            User.PrintWarn("The velocity is in the Y direction, but the Y vector is 0. Please fix the Y Vector and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                        vel_.modify_Velocity_plane(vel_.Name, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, cbodir.SelectedIndex)
                    Case 2, 5
                        If vel_.ZVec = 0 Then
                            User.PrintWarn("The velocity is in the Z direction, but the Z vector is 0. Please fix the Z Vector and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                        vel_.modify_Velocity_plane(vel_.Name, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, cbodir.SelectedIndex)
                    Case Else
                        vel_.modify_Velocity_plane(vel_.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, cbodir.SelectedIndex)
                End Select
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the speed mode, table list, speed and vector boxes to every selected item, with
    ''' dataSW and strtable computed once and shared. The warning uses each item's stored Direction,
    ''' covers only 0, 1 and 2, matches only the exact text "0", and never stops the update.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim dataSW As Byte
            Dim strtable As String = ""
            If ConstantRadioButton.Checked = True Then
                dataSW = 0
                strtable = ""
            ElseIf VariableRadioButton.Checked = True Then
                dataSW = 1
                strtable = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If

            For j = 0 To NameListBox.SelectedItems.Count - 1
                Dim vel_ As BCVelocity.Velocity = NameListBox.SelectedItems(j)

                Select Case vel_.Direction
                    Case 0
                        If XVecTextBox.Text = "0" Then
                            User.PrintWarn("The velocity is in the X direction, but the X vector is 0. Please fix and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                    Case 1
                        If YVecTextBox.Text = "0" Then
                            User.PrintWarn("The velocity is in the Y direction, but the Y vector is 0. Please fix and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                    Case 2
                        If ZVecTextBox.Text = "0" Then
                            User.PrintWarn("The velocity is in the Z direction, but the Z vector is 0. Please fix and click Apply if this is incorrect.", MsgBoxStyle.Exclamation)
                        End If
                End Select

                vel_.modify_Velocity_data(vel_.Name, dataSW, strtable, VelocityTextBox.Text, XVecTextBox.Text, YVecTextBox.Text, ZVecTextBox.Text)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim nmList As String = ""
            ' One delete call removes all selected items, each listed as "[type name]" from its
            ' runtime type, built from the last selected item to the first. The list is then
            ' reloaded and the model redrawn.
            For j = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bc_ As BC = NameListBox.SelectedItems(j)
                nmList = nmList & "[" & bc_.GetType.Name & " " & bc_.Name & "]"
            Next

            Dim bcobj As New BCConvection.Convection
            bcobj.delete_BCs(nmList)
            RefreshListBox()

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies or moves all selected items by the dX, dY and dZ offsets in one call; a copy also
    ''' passes CopiesNumericUpDown's value as text. The list is reloaded only after a copy, and both
    ''' paths redraw.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim nmList As String = ""
            For j = 0 To NameListBox.SelectedItems.Count - 1
                Dim bc_ As BC = NameListBox.SelectedItems(j)
                nmList = nmList & "[" & bc_.GetType.Name & " " & bc_.Name & "]"
            Next

            Dim bcobj As New BCCurrent.Current
            If CopyCheckBox.Checked = True Then
                bcobj.copy_BCs(nmList, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CStr(CopiesNumericUpDown.Value))
                RefreshListBox()
            Else
                bcobj.move_BCs(nmList, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the list from EMod.BCVelocities. If nothing ends up selected the editor panels are
    ''' disabled; a remaining selection goes through NameListBox_SelectedIndexChanged, which
    ''' isRefreshing may cut short.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCVelocities, 10)
        If NameListBox.SelectedItems.Count = 0 Then DisablePanels()
    End Sub

    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' NameListBox.Text is empty when nothing is selected, so the handler then does
            ' nothing. Otherwise every selected item gets the hidden flag in one call and the
            ' model is redrawn.
            If NameListBox.Text = "" Then Exit Sub
            Dim nmList As String = ""
            For j = 0 To NameListBox.SelectedItems.Count - 1
                Dim vel_ As BCVelocity.Velocity = NameListBox.SelectedItems(j)
                nmList = nmList & "[Velocity " & vel_.Name & "]"
            Next

            Dim bcobj As New BCVelocity.Velocity
            bcobj.modify_BCs_hidden(nmList, HideCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim nmList As String = ""
            ' Applies the box's state to every velocity in the dictionary, selected or not; an
            ' empty dictionary yields an empty name list.
            For Each bc_ As BCVelocity.Velocity In EMod.BCVelocities.Values
                nmList = nmList & "[Velocity " & bc_.Name & "]"
            Next
            Dim bcobj As New BCVelocity.Velocity
            bcobj.modify_BCs_hidden(nmList, HideAllCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            ' The labels show which real axis each box row holds, and the first row is always the
            ' normal axis of the direction pair. SetVectors then resets the vector boxes to that
            ' axis, replacing any typed vector.
            Select Case cbodir.SelectedIndex
                Case 0, 3
                    XLabel.Text = "X"
                    YLabel.Text = "Y"
                    ZLabel.Text = "Z"
                Case 1, 4
                    XLabel.Text = "Y"
                    YLabel.Text = "X"
                    ZLabel.Text = "Z"
                Case 2, 5
                    XLabel.Text = "Z"
                    YLabel.Text = "X"
                    ZLabel.Text = "Y"
            End Select
            SetVectors(cbodir.SelectedIndex)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the vector boxes to a unit vector along the pair's axis; for example, 4 gives 0, 1, 0.
    ''' Both members of a pair get the same positive vector, and any other value leaves the boxes
    ''' unchanged.
    ''' </summary>
    Public Sub SetVectors(ByVal dir As Byte)
        Select Case dir
            Case 0, 3
                XVecTextBox.Text = "1"
                YVecTextBox.Text = "0"
                ZVecTextBox.Text = "0"
            Case 1, 4
                XVecTextBox.Text = "0"
                YVecTextBox.Text = "1"
                ZVecTextBox.Text = "0"
            Case 2, 5
                XVecTextBox.Text = "0"
                YVecTextBox.Text = "0"
                ZVecTextBox.Text = "1"
        End Select
    End Sub

    Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Removes this form's tab; this handler is the one wired to CloseButton.Click.
            RemoveTab(TabFrmVel)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ' Clears only the five coordinate boxes; name, speed, vectors and direction keep their
            ' values.
            X1TextBox.Text = ""
            Y1TextBox.Text = ""
            Y2TextBox.Text = ""
            Z1TextBox.Text = ""
            Z2TextBox.Text = ""
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            ' Each coordinate box stores its role in User.TextBoxSelected when clicked: X1 is
            ' TopMin, Y1 and Y2 are MidMin and MidMax, Z1 and Z2 are BotMin and BotMax.
            ' ApplyButton and ResetButton call resetTextBoxSelection afterwards.
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the temperature form in create mode for a 2D region and fills its plane control from
    ''' this form. For directions 0 to 2 it picks the paired index 3 to 5 when vector and speed
    ''' agree in sign (a zero vector counts as negative, a zero speed as positive), otherwise 0 to
    ''' 2. For X with vector "1": speed "-2" gives index 0, speed "5" gives index 3.
    ''' </summary>
    Private Sub btnDefTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefTemp.Click
        Try
            AddTab(TabFrmTmp, frmTmp, "Temperature", FormEnum.Tmp)
            frmTmp.RegionRadioButton.Checked = True
            frmTmp.rdb2DRegion.Checked = True
            frmTmp.CreateRadioButton.Checked = True

            Dim isNegative As Boolean = False 'Determines if the velo is in the negative direction
            ' A non-numeric speed leaves isNegative False, so it counts as non-negative.
            If IsNumeric(VelocityTextBox.Text) = True Then
                ' These comparisons convert text to numbers implicitly. A non-numeric vector box
                ' raises a conversion error, which the Catch reports after the temperature tab is
                ' already open.
                If VelocityTextBox.Text < 0 Then isNegative = True
            End If
            Select Case cbodir.SelectedIndex
                Case 0
                    If (XVecTextBox.Text > 0 AndAlso isNegative = False) OrElse (XVecTextBox.Text <= 0 AndAlso isNegative = True) Then
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 3
                    Else
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 0
                    End If
                Case 1
                    If (YVecTextBox.Text > 0 AndAlso isNegative = False) OrElse (YVecTextBox.Text <= 0 AndAlso isNegative = True) Then
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 4
                    Else
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 1
                    End If
                Case 2
                    If (ZVecTextBox.Text > 0 AndAlso isNegative = False) OrElse (ZVecTextBox.Text <= 0 AndAlso isNegative = True) Then
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 5
                    Else
                        frmTmp.CtlPlane1.cbodir.SelectedIndex = 2
                    End If
            End Select

            ' For indices the Select Case above does not cover, this line sets the temperature
            ' form's direction to this form's own index. The plane boxes below are copied as they stand,
            ' so the two forms share the same box-to-axis mapping.
            If cbodir.SelectedIndex > 2 Then frmTmp.CtlPlane1.cbodir.SelectedIndex = frmVel.cbodir.SelectedIndex
            frmTmp.CtlPlane1.X1TextBox.Text = frmVel.X1TextBox.Text
            frmTmp.CtlPlane1.Y1TextBox.Text = frmVel.Y1TextBox.Text
            frmTmp.CtlPlane1.Y2TextBox.Text = frmVel.Y2TextBox.Text
            frmTmp.CtlPlane1.Z1TextBox.Text = frmVel.Z1TextBox.Text
            frmTmp.CtlPlane1.Z2TextBox.Text = frmVel.Z2TextBox.Text
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
