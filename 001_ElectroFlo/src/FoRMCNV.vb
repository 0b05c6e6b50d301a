' Drives the convection boundary-condition tab. In create mode it gathers plane or surface
' placement, a coefficient or correlation, optional multiplier tables/functions and an ambient
' temperature, and passes them as strings to Create_Convection. In modify mode a list of existing
' convections replaces the name field: selecting one entry loads its stored values into the same
' controls, and ApplyPlaneButton and ApplyDataButton write placement and data separately. Bulk
' actions (hide, include, delete, copy/move) send a string of bracketed [Type Name] tokens to one
' call and then redraw the model. Resize_form lays the form out for the current mode after most
' toggles.
Imports System.Drawing.Drawing2D
''' <summary>
''' Tab form for convection boundary conditions. CtlCollapse1 to CtlCollapse3 are the collapsible
''' sections; the third holds the controls that still apply when several conditions are selected at
''' once.
''' </summary>
Public Class FoRMCNV
    Inherits ControlTemplate

    ''' <summary>
    ''' Writes the next free "Cnv_" name, built from the index that getNextNameIndexDict returns for
    ''' EMod.BCConvections, into the caller's variable. Callers pass NameTextBox.Text; Visual Basic
    ''' copies a ByRef property argument back on return, so the text box is updated in place.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "Cnv_" & CStr(GlbDefinition.User.getNextNameIndexDict("Cnv_", EMod.BCConvections))
    End Sub

    ''' <summary>
    ''' Together with DisablePanels, switches all three sections at once.
    ''' NameListBox_SelectedIndexChanged then re-enables individual sections when it needs a mixed
    ''' state.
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

    ''' <summary>
    ''' Runs whenever the check state changes, including when NameListBox_SelectedIndexChanged
    ''' copies a stored Hidden flag into the box. The hidden flag is applied to every selected
    ''' convection in one call.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Dim j As Integer
        Dim bcItem As BCConvection.Convection
        Dim ListofNames As String

        Try

            ' With no text in the list box there is no selection to apply the flag to.
            If NameListBox.Text = "" Then Exit Sub

            ListofNames = ""
            ' ReCreate ALL Appropriate BCs Based on LISTBOX Selections -----------------
            For j = 0 To NameListBox.SelectedItems.Count - 1
                ' Builds one token per selected item; for items A and B the result is "[Convection
                ' A][Convection B]".
                bcItem = NameListBox.SelectedItems(j)
                ListofNames = ListofNames & "[" & "Convection" & " " & bcItem.Name & "]"
            Next

            ' This Convection instance is created only to call modify_BCs_hidden; the targets are
            ' named in ListofNames.
            Dim bc As New BCConvection.Convection
            bc.modify_BCs_hidden(ListofNames, HideCheckBox.Checked)

            ' Redraws every 2D window so the change in visibility shows at once.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' Unlike HideCheckBox, this applies to every convection in the model and ignores the list
    ''' selection.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Dim bcItem As BCConvection.Convection
        Dim ListofNames As String

        Try

            ListofNames = ""
            ' ReCreate ALL Appropriate BCs Based on LISTBOX Selections -----------------
            For Each bcItem In EMod.BCConvections.Values
                ListofNames = ListofNames & "[" & "Convection" & " " & bcItem.Name & "]"
            Next

            Dim bc As New BCConvection.Convection
            bc.modify_BCs_hidden(ListofNames, HideAllCheckBox.Checked)

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by both radio buttons, so it runs twice per switch, once for the button losing its
    ''' check and once for the button gaining it. The layout is read from RegionRadioButton each
    ''' time, so both calls give the same result.
    ''' </summary>
    Private Sub AssocRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssocRadioButton.CheckedChanged, RegionRadioButton.CheckedChanged
        ' Returns early while no model exists, before any panels are touched.
        If EMod Is Nothing Then Exit Sub
        Try
            If RegionRadioButton.Checked = True Then
                ' The region panel takes the association panel's slot, so only one of the two is
                ' ever shown in that position.
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                ' In modify mode the plane Apply button sits 3 pixels below whichever panel is
                ' visible.
                If ModifyRadioButton.Checked = True Then ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
            Else
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                If ModifyRadioButton.Checked = True Then ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                ' Association mode switches the 3D window to surface picking so that surfaces can
                ' be chosen for the list.
                MDI3D.SurfaceRadioButton.Checked = True
            End If

            Resize_form()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Also runs when this button is unchecked (create mode), so the form layout is rebuilt in both
    ''' directions; the list is reloaded only on entry to modify mode.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then RefreshListBox()
            Resize_form()
            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Central layout routine. In modify mode it shows the list, the two partial Apply buttons and
    ''' the third section, and enables sections only if something is selected. In create mode it
    ''' shows the name field with a fresh default name and the single ApplyButton.
    ''' </summary>
    Private Sub Resize_form()

        If ModifyRadioButton.Checked = True Then
            CtlCollapse1.Expand()
            CtlCollapse2.Expand()
            CtlCollapse3.Visible = True

            ListPanel.Left = NamePanel.Left
            NamePanel.Visible = False
            ListPanel.Visible = True
            ApplyDataButton.Visible = True
            ApplyPlaneButton.Visible = True
            ApplyButton.Visible = False
            ' Centres Close in the bottom panel: with a panel width of 300 and a button width of
            ' 80, Left = 150 - 40 = 110.
            CloseButton.Left = CInt((BottomPanel.Width / 2) - (CloseButton.Width / 2))
            If AssocRadioButton.Checked Then
                ApplyPlaneButton.Top = (AssocPanel.Top + AssocPanel.Height + 3)
            Else
                ApplyPlaneButton.Top = (RegionPanel.Top + RegionPanel.Height + 3)
            End If
            ApplyDataButton.Top = TambGroupBox.Top + TambGroupBox.Height + 3

            ' With nothing selected in modify mode, the sections stay disabled so no data can be
            ' applied without a target.
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
            Else
                EnablePanels()
            End If
        Else
            EnablePanels()

            ListPanel.Visible = False
            NamePanel.Visible = True
            ' Each switch into create mode proposes the next free name.
            newName(NameTextBox.Text)
            ApplyDataButton.Visible = False
            ApplyPlaneButton.Visible = False
            ' In create mode Close sits 3 pixels to the right of ApplyButton instead of being
            ' centred.
            CloseButton.Left = (ApplyButton.Left + ApplyButton.Width + 3)
            ApplyButton.Visible = True
            CtlCollapse3.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Closes this form by removing its tab.
    ''' </summary>
    Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmCnv)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Resize_form runs first so the mode-dependent layout exists before the correlation and
    ''' constant panels are aligned to the same width and left edge.
    ''' </summary>
    Private Sub FoRMCNV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Resize_form()

            PanelCorrelation.Width = ConstantPanel.Width
            ConstantPanel.Left = PanelCorrelation.Left
            ' Selecting index 0 raises cbodir_SelectedIndexChanged, which sets the X/Y/Z labels
            ' for the first direction.
            cbodir.SelectedIndex = 0

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shared by the three coefficient-source buttons. Constant shows the fixed-value panel.
    ''' Library and User show the correlation panel, fill the combo from the global list or from the
    ''' model's own correlations, and select the first entry or clear the text. Only the User source
    ''' shows DefineButton.
    ''' </summary>
    Private Sub LibraryUserConstantRadioButtons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConstantRadioButton.CheckedChanged, UserRadioButton.CheckedChanged, LibraryRadioButton.CheckedChanged
        Dim i, correls_size As Integer

        Try
            If EMod Is Nothing Then Exit Sub

            If Me.ConstantRadioButton.Checked = True Then
                PanelCorrelation.Visible = False
                ConstantPanel.Visible = True

            ElseIf Me.LibraryRadioButton.Checked = True Then
                PanelCorrelation.Visible = True
                ConstantPanel.Visible = False
                DefineButton.Visible = False
                CorrelationComboBox.Items.Clear()

                ' UPDATE from MODEL GLOBAL Library Correlation list -------------------

                correls_size = GlbCorrels.Count - 1
                ' Copies each global library correlation into the combo by index.
                For i = 0 To correls_size
                    CorrelationComboBox.Items.Add(GlbCorrels.Item(i))
                Next

                If CorrelationComboBox.Items.Count > 0 Then
                    CorrelationComboBox.SelectedIndex = 0
                Else
                    CorrelationComboBox.Text = ""
                End If

            Else
                PanelCorrelation.Visible = True
                ConstantPanel.Visible = False
                DefineButton.Visible = True

                ' UPDATE from MODEL User Defined Correlation list

                CorrelationComboBox.Items.Clear()
                ' User-defined correlations come from the model dictionary, in its enumeration
                ' order.
                For Each corr As GlbBC.Correlation In EMod.BCCorrels_Model.Values
                    CorrelationComboBox.Items.Add(corr)
                Next

                If CorrelationComboBox.Items.Count > 0 Then
                    CorrelationComboBox.SelectedIndex = 0
                Else
                    CorrelationComboBox.Text = ""
                End If
            End If

            Resize_form()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds a new convection from the form and passes it to Create_Convection. Numbers are passed
    ''' as strings, switches as bytes or strings. Any conversion or validation exception ends in the
    ''' Catch before a condition is created. h and char_size keep their default 0 when their branch
    ''' does not set them, so CStr gives "0".
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Dim planeswitch As Byte
        Dim max_multswitch As Byte
        Dim h, char_size As Single

        Try
            Dim plane_pts, TabFunsMult_vector, TabFunsTamb_vector, TambNodeVector, correl_vector As String
            plane_pts = ""
            TabFunsMult_vector = ""
            TabFunsTamb_vector = ""
            TambNodeVector = ""
            Dim correlSW, tambSW As Byte
            Dim tambient As String
            tambient = ""
            Dim veloc As Single
            veloc = 0

            ' Region mode: planeswitch 1, and the coordinates go to User.check_plane_coords; if
            ' that call throws, nothing is created.
            If RegionRadioButton.Checked = True Then
                planeswitch = 1
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)

            ElseIf AssocRadioButton.Checked = True Then
                ' Association mode: planeswitch 0, and the non-blank lines of SurfSolTextBox are
                ' joined with spaces inside brackets. Lines "S1", "", "S2" give "[S1 S2 " before
                ' the trailing space is trimmed and "]" is added.
                planeswitch = 0

                plane_pts = "["
                For i As Integer = 0 To SurfSolTextBox.Lines.Length - 1
                    If CStr(SurfSolTextBox.Lines(i)) <> "" Then plane_pts = plane_pts & SurfSolTextBox.Lines(i) & " "
                Next

                User.TrimBlankSpaceFromEnd(plane_pts)
                plane_pts = plane_pts & "]"
            End If

            correl_vector = ""

            ' correlSW 0 is a constant coefficient from ResistanceTextBox, 1 a library correlation
            ' and 2 a user correlation; the same codes are read back as CorrSW when an entry is
            ' loaded.
            If ConstantRadioButton.Checked = True Then
                h = CSng(ResistanceTextBox.Text)
                correlSW = 0
            Else
                If LibraryRadioButton.Checked = True Then
                    correlSW = 1
                Else
                    correlSW = 2
                End If

                char_size = CSng(CharLengthTextBox.Text)
                correl_vector = CorrelationComboBox.Text
                ' Velocity is read only when the selected correlation needs it; otherwise 0 is
                ' sent. A null SelectedItem would throw here and go to the Catch.
                If CType(CorrelationComboBox.SelectedItem, GlbBC.Correlation).NeedsVelocity Then veloc = CSng(VelocityTextBox.Text)
            End If

            ' With the multiplier enabled, the names of every table or function in the multiplier
            ' list are joined into a bracketed, space-separated vector, e.g. "[T1 F2]".
            If ckbConvMult.Checked = True Then
                max_multswitch = 1
                TabFunsMult_vector = "["
                For i As Integer = 0 To CtrlTabFunsCnvMult.TabFunListBox.Items.Count - 1
                    TabFunsMult_vector = TabFunsMult_vector & CType(CtrlTabFunsCnvMult.TabFunListBox.Items.Item(i), EFlo_Object).Name & " "
                Next

                User.TrimBlankSpaceFromEnd(TabFunsMult_vector)
                TabFunsMult_vector = TabFunsMult_vector & "]"

            Else
                max_multswitch = 0
            End If

            ' tambSW 0 sends the constant ambient text; 1 sends a bracketed list of table/function
            ' names. TambNodeVector is still "" when it is passed.
            If ConstAmbRadioButton.Checked = True Then
                tambient = TambientTB.Text
                tambSW = 0
            Else
                TabFunsTamb_vector = "["
                For i As Integer = 0 To CtrlTabFunsTamb.TabFunListBox.Items.Count - 1
                    TabFunsTamb_vector = TabFunsTamb_vector & CType(CtrlTabFunsTamb.TabFunListBox.Items.Item(i), EFlo_Object).Name & " "
                Next

                User.TrimBlankSpaceFromEnd(TabFunsTamb_vector)
                TabFunsTamb_vector = TabFunsTamb_vector & "]"

                tambSW = CType(1, Byte)
            End If

            ' Create New Convection Boundary Condition ----------------------------------------
            Dim bc As New BCConvection.Convection

            ' Runs only in create mode; the new name is regenerated afterwards either way.
            If CreateRadioButton.Checked Then
                ' Text boxes are mapped to axes by direction. X1TextBox always holds the fixed
                ' coordinate of the plane, and Y1/Y2 and Z1/Z2 hold the two spanned ranges. For
                ' index 1 or 4 with X1=5, Y1=0, Y2=2, Z1=1, Z2=3, the call gets (0,5,1) to
                ' (2,5,3).
                Select Case cbodir.SelectedIndex
                    Case 0, 3 : bc.Create_Convection(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                             X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                             CStr(planeswitch), plane_pts, CStr(max_multswitch), _
                             TabFunsMult_vector, CStr(IncludeCheckBox.Checked), _
                             CStr(h), CStr(char_size), correl_vector, CStr(cbodir.SelectedIndex), _
                             tambSW, tambient, TambNodeVector, correlSW, _
                             veloc, TabFunsTamb_vector)
                    Case 1, 4 : bc.Create_Convection(NameTextBox.Text, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, _
                            Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, _
                            CStr(planeswitch), plane_pts, CStr(max_multswitch), _
                            TabFunsMult_vector, CStr(IncludeCheckBox.Checked), _
                            CStr(h), CStr(char_size), correl_vector, CStr(cbodir.SelectedIndex), _
                            tambSW, tambient, TambNodeVector, correlSW, _
                            veloc, TabFunsTamb_vector)
                    ' Index 2 or 5: the fixed value in X1TextBox becomes Z, the Y1/Y2 boxes give X
                    ' and the Z1/Z2 boxes give Y, matching the Z, X, Y labels set in
                    ' cbodir_SelectedIndexChanged.
                    Case 2, 5 : bc.Create_Convection(NameTextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, _
                            Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, _
                            CStr(planeswitch), plane_pts, CStr(max_multswitch), _
                            TabFunsMult_vector, CStr(IncludeCheckBox.Checked), _
                            CStr(h), CStr(char_size), correl_vector, CStr(cbodir.SelectedIndex), _
                            tambSW, tambient, TambNodeVector, correlSW, _
                            veloc, TabFunsTamb_vector)
                    Case Else : bc.Create_Convection(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                      X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                      CStr(planeswitch), plane_pts, CStr(max_multswitch), _
                      TabFunsMult_vector, CStr(IncludeCheckBox.Checked), _
                      CStr(h), CStr(char_size), correl_vector, CStr(cbodir.SelectedIndex), _
                            tambSW, tambient, TambNodeVector, correlSW, _
                            veloc, TabFunsTamb_vector)
                End Select
            End If
            ' After a create attempt the form gets a fresh default name and an empty surface list,
            ' ready for the next condition.
            newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            SurfSolTextBox.Clear()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Constant ambient shows the fixed-temperature panel. Variable ambient moves the
    ''' table/function control into that panel's slot and shows it instead. NodePanel is only ever
    ''' hidden here.
    ''' </summary>
    Private Sub RadioButtonVarAmb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConstAmbRadioButton.CheckedChanged, VarAmbRadioButton.CheckedChanged
        Try

            If EMod Is Nothing Then Exit Sub

            If ConstAmbRadioButton.Checked = True Then
                NodePanel.Visible = False
                CtrlTabFunsTamb.Visible = False
                ConstTempPanel.Visible = True

            Else
                CtrlTabFunsTamb.Top = ConstTempPanel.Top
                CtrlTabFunsTamb.Visible = True
                ConstTempPanel.Visible = False
            End If

            ' Keeps the data Apply button 3 pixels below the ambient group, whose height can
            ' change with the mode.
            If ModifyRadioButton.Checked = True Then _
              ApplyDataButton.Top = TambGroupBox.Top + TambGroupBox.Height + 3

            Resize_form()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' True only while FoRMCNV_VisibleChanged runs, so that list refreshes started there do not
    ''' reload a single selected entry into the fields.
    ''' </summary>
    Private isRefreshing As Boolean = False

    ''' <summary>
    ''' Each time the tab is shown, the table/function pickers and the node combo are refilled from
    ''' the model. The list is reloaded in modify mode; in create mode the ambient temperature takes
    ''' the model default and every section is enabled.
    ''' </summary>
    Private Sub FoRMCNV_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible Then
                ' Add flag to avoid jump between tabs
                isRefreshing = True

                User.UpdateCtlTabsFunsOnForm(Me.CtrlTabFunsCnvMult)
                User.UpdateCtlTabsFunsOnForm(Me.CtrlTabFunsTamb)
                ' isRefreshing is already set at this point, before any refresh below can raise
                ' NameListBox selection events.
                User.UpdateNodesCbo(Me.NodeComboBox)

                If ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    TambientTB.Text = EMod.ModelVars.Temp
                    EnablePanels()
                End If

                ' Association mode needs surface picking in the 3D window again after the tab is
                ' reshown.
                If AssocRadioButton.Checked Then MDI3D.SurfaceRadioButton.Checked = True

                newName(NameTextBox.Text)
            End If
            ' Runs whether the tab is being shown or hidden.
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            ' Reset refresh flag
            isRefreshing = False
        End Try

    End Sub


    ''' <summary>
    ''' More than one selected: only the third section stays usable, expanded. None selected: all
    ''' sections are disabled. Exactly one: unless a refresh is in progress, every stored property
    ''' of that convection is copied into the controls and the convection alone is highlighted.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Dim currConv As BCConvection.Convection

        Try
            If NameListBox.SelectedItems.Count > 1 Then
                EnablePanels()
                CtlCollapse1.Collapse()
                CtlCollapse2.Collapse()
                CtlCollapse3.Expand()
                CtlCollapse1.Enabled = False
                CtlCollapse2.Enabled = False
                CtlCollapse3.Enabled = True
            ElseIf NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
            Else
                ' Only the single-selection load is skipped during a refresh; the multi and empty
                ' cases above still adjust the panels.
                If isRefreshing Then Exit Sub
                EnablePanels()
                CtlCollapse1.Expand()
                CtlCollapse2.Expand()

                CtlCollapse1.Enabled = True
                CtlCollapse2.Enabled = True
                CtlCollapse3.Enabled = True

                currConv = NameListBox.SelectedItem
                NameTextBox.Text = currConv.Name
                ' Setting these boxes raises their CheckedChanged handlers. IncludeCheckBox then
                ' makes no call, since the value already matches.
                HideCheckBox.Checked = currConv.Hidden
                IncludeCheckBox.Checked = currConv.Include

                ' PlaneSW 1 is a region plane: the stored coordinates are put back in the boxes
                ' using the reverse of the axis mapping in ApplyButton_Click. For a Y-direction
                ' plane, Y1user goes to X1TextBox and X1user/X2user go to Y1/Y2.
                If currConv.PlaneSW = 1 Then
                    CtlCollapse3.Enabled = True
                    RegionRadioButton.Checked = True
                    cbodir.SelectedIndex = currConv.Direction
                    Select Case currConv.Direction
                        Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                            XLabel.Text = "X"
                            YLabel.Text = "Y"
                            ZLabel.Text = "Z"
                            X1TextBox.Text = currConv.X1user
                            Y1TextBox.Text = currConv.Y1user
                            Z1TextBox.Text = currConv.Z1user
                            Y2TextBox.Text = currConv.Y2user
                            Z2TextBox.Text = currConv.Z2user
                        Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                            XLabel.Text = "Y"
                            YLabel.Text = "X"
                            ZLabel.Text = "Z"
                            X1TextBox.Text = currConv.Y1user
                            Y1TextBox.Text = currConv.X1user
                            Z1TextBox.Text = currConv.Z1user
                            Y2TextBox.Text = currConv.X2user
                            Z2TextBox.Text = currConv.Z2user
                        Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                            XLabel.Text = "Z"
                            YLabel.Text = "X"
                            ZLabel.Text = "Y"
                            X1TextBox.Text = currConv.Z1user
                            Y1TextBox.Text = currConv.X1user
                            Z1TextBox.Text = currConv.Y1user
                            Y2TextBox.Text = currConv.X2user
                            Z2TextBox.Text = currConv.Y2user
                        Case Else
                    End Select
                Else
                    ' A surface-associated convection cannot use the third section, so it is
                    ' collapsed and disabled. Its surfaces are copied into CurrentGeometry and
                    ' listed in the text box as a space-separated string.
                    CtlCollapse3.Collapse()
                    CtlCollapse3.Enabled = False

                    AssocRadioButton.Checked = True
                    CurrentGeometry.Clear()
                    For Each surface As GlbSurface.Surface In currConv.TSurfaces
                        CurrentGeometry.Add(surface)
                    Next

                    SurfSolTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
                End If

                If currConv.CorrSW = 0 Then
                    ' Checking a source button raises
                    ' LibraryUserConstantRadioButtons_CheckedChanged, which refills the combo
                    ' first. RefreshCorrelBox then rebuilds it before the stored correlation is
                    ' selected.
                    ConstantRadioButton.Checked = True
                    ResistanceTextBox.Text = currConv.Hvalue

                ElseIf currConv.CorrSW = 1 Then
                    LibraryRadioButton.Checked = True
                    RefreshCorrelBox()
                    CorrelationComboBox.SelectedItem = currConv.Correl
                    CharLengthTextBox.Text = currConv.CharLength
                    VelocityTextBox.Text = currConv.Velocity

                ElseIf currConv.CorrSW = 2 Then
                    UserRadioButton.Checked = True
                    RefreshCorrelBox()
                    CorrelationComboBox.SelectedItem = currConv.Correl
                    CharLengthTextBox.Text = currConv.CharLength
                    VelocityTextBox.Text = currConv.Velocity
                End If

                ' DataSW 0 means no multiplier. Otherwise the multiplier list is rebuilt with
                ' tables first, then functions.
                If currConv.DataSW = 0 Then
                    ckbConvMult.Checked = False
                Else
                    ckbConvMult.Checked = True
                    CtrlTabFunsCnvMult.TabFunListBox.Items.Clear()
                    For Each tb As GlbBC.VarTable In currConv.Tables
                        CtrlTabFunsCnvMult.TabFunListBox.Items.Add(tb)
                    Next

                    For Each vf As GlbBC.VarFunct In currConv.Functs
                        CtrlTabFunsCnvMult.TabFunListBox.Items.Add(vf)
                    Next
                End If

                ' TambSW 0 is a constant ambient, 1 a list of tables and functions, and any other
                ' value an ambient taken from a node whose name goes into NodeComboBox.
                If currConv.TambSW = 0 Then
                    ConstAmbRadioButton.Checked = True
                    TambientTB.Text = currConv.Tambient
                Else
                    If currConv.TambSW = 1 Then
                        VarAmbRadioButton.Checked = True
                        CtrlTabFunsTamb.TabFunListBox.Items.Clear()

                        For Each tb As GlbBC.VarTable In currConv.Tamb.Tables
                            CtrlTabFunsTamb.TabFunListBox.Items.Add(tb)
                        Next

                        For Each vf As GlbBC.VarFunct In currConv.Tamb.Functs
                            CtrlTabFunsTamb.TabFunListBox.Items.Add(vf)
                        Next
                    Else
                        VarAmbRadioButton.Checked = True
                        NodeComboBox.Text = currConv.TNode.Name
                    End If
                End If

                ' Clears existing highlights, then draws the selected convection highlighted.
                GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
                For Each selConv As BCConvection.Convection In NameListBox.SelectedItems
                    GlbDrawE.Draw_Conv(selConv, True)
                Next
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Replaces any open correlation dialog with a modal one opened on the current correlation.
    ''' After it closes, the combo is refilled only when it shows user-defined correlations.
    ''' </summary>
    Private Sub CorrelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorrelButton.Click
        Try
            If frmCorr IsNot Nothing Then frmCorr.Close()
            frmCorr = New formCorr(Me.LibraryRadioButton.Checked, Me.CorrelationComboBox.Text)
            frmCorr.ShowDialog()
            If Me.UserRadioButton.Checked = True Then Me.RefreshCorrelBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the correlation dialog with no starting correlation to define a new one, then always
    ''' refreshes the combo so the result can be chosen.
    ''' </summary>
    Private Sub DefineButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefineButton.Click
        Try
            If frmCorr IsNot Nothing Then frmCorr.Close()
            frmCorr = New formCorr(False, "")
            frmCorr.ShowDialog()
            RefreshCorrelBox()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' Refills the combo from the library or from the model, depending on the radio buttons. The
    ''' previously selected object stays selected if the new list contains it; otherwise index 0 is
    ''' selected, and with an empty list the text is cleared.
    ''' </summary>
    Private Sub RefreshCorrelBox()
        Dim prevcorrel As GlbBC.Correlation

        prevcorrel = CorrelationComboBox.SelectedItem
        CorrelationComboBox.Items.Clear()

        If Me.LibraryRadioButton.Checked = True Then
            For Each corr As GlbBC.Correlation In GlbModelE.GlbCorrels
                CorrelationComboBox.Items.Add(corr)
            Next
        Else
            For Each corr As GlbBC.Correlation In EMod.BCCorrels_Model.Values
                CorrelationComboBox.Items.Add(corr)
            Next
        End If

        If CorrelationComboBox.Items.Count > 0 Then
            If prevcorrel IsNot Nothing AndAlso CorrelationComboBox.Items.Contains(prevcorrel) Then
                CorrelationComboBox.SelectedItem = prevcorrel
            Else
                CorrelationComboBox.SelectedIndex = 0
            End If
        Else
            CorrelationComboBox.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The multiplier list can be edited only while the box is checked; the multiplier vector is
    ''' read only in that state.
    ''' </summary>
    Private Sub ckbConvMult_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbConvMult.CheckedChanged
        Try
            If ckbConvMult.Checked Then
                CtrlTabFunsCnvMult.Enabled = True
            Else
                CtrlTabFunsCnvMult.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every selected condition in one call. Each token carries the runtime type name, e.g.
    ''' "[Convection Cnv_3]", and items are listed in reverse selection order. Afterwards the list
    ''' is reloaded and the model redrawn.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Dim bcItem As GlbBC.BC
        Dim ListofNames As String

        Try

            ' Save ALL names in delete list ------------------------------------------------
            ListofNames = ""
            For i As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                bcItem = NameListBox.SelectedItems(i)
                ListofNames = ListofNames & "[" & bcItem.GetType.Name & " " & bcItem.Name & "]"
            Next

            Dim bc As New BCConvection.Convection
            bc.delete_BCs(ListofNames)

            RefreshListBox()

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Shows the velocity field only for a selected correlation whose NeedsVelocity is set. With no
    ''' selection it is hidden.
    ''' </summary>
    Private Sub CorrelationComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorrelationComboBox.SelectedIndexChanged
        Try

            If CorrelationComboBox.SelectedItem Is Nothing Then
                VelocityPanel.Visible = False
            Else
                If CType(CorrelationComboBox.SelectedItem, GlbBC.Correlation).NeedsVelocity Then
                    VelocityPanel.Visible = True
                Else
                    VelocityPanel.Visible = False
                End If
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites only the placement of the single selected convection. Association mode keeps the
    ''' stored coordinates and sends switch "0" with the bracketed surface list. Region mode
    ''' validates the boxes and sends them with the same axis mapping as ApplyButton_Click, switch
    ''' "1" and an empty surface list.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try


            Dim bc As BCConvection.Convection = CType(NameListBox.SelectedItem, BCConvection.Convection)

            If Me.AssocRadioButton.Checked = True Then
                Dim plane_pts As String
                plane_pts = "["
                For i As Integer = 0 To SurfSolTextBox.Lines.Length - 1
                    If CStr(SurfSolTextBox.Lines(i)) <> "" Then plane_pts = plane_pts & SurfSolTextBox.Lines(i) & " "
                Next

                User.TrimBlankSpaceFromEnd(plane_pts)
                plane_pts = plane_pts & "]"

                bc.modify_Convection_plane(bc.Name, bc.X1, bc.Y1, bc.Z1, bc.X2, bc.Y2, bc.Z2, "0", plane_pts, cbodir.SelectedIndex)
            Else

                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)

                Select Case cbodir.SelectedIndex
                    Case 0, 3 : bc.modify_Convection_plane(bc.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                            X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, "1", "", cbodir.SelectedIndex)
                    Case 1, 4 : bc.modify_Convection_plane(bc.Name, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, _
                             Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, "1", "", cbodir.SelectedIndex)
                    Case 2, 5 : bc.modify_Convection_plane(bc.Name, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, _
                           Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, "1", "", cbodir.SelectedIndex)
                    Case Else : bc.modify_Convection_plane(bc.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                            X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, "1", "", cbodir.SelectedIndex)
                End Select
            End If

            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try


    End Sub

    ''' <summary>
    ''' Rewrites only the coefficient, multiplier and ambient data of the selected convection,
    ''' building the same values as ApplyButton_Click. tambnode_vector is always sent empty, and h
    ''' stays 0 when a correlation is used.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Dim max_multswitch As Byte
        Dim h, char_size As Single

        Try

            Dim tabfunsmult_vector, tabfunstamb_vector, tambnode_vector As String

            tabfunsmult_vector = ""
            tabfunstamb_vector = ""
            tambnode_vector = ""

            Dim correl_switch, tamb_switch As Byte
            Dim tambient As String
            tambient = ""
            Dim veloc As Single
            veloc = 0

            Dim bc As BCConvection.Convection = CType(NameListBox.SelectedItem, BCConvection.Convection)
            Dim corrstring As String
            corrstring = ""

            If ConstantRadioButton.Checked = True Then
                h = CSng(ResistanceTextBox.Text)
                correl_switch = 0

            ElseIf LibraryRadioButton.Checked = True Then
                correl_switch = 1
                char_size = CSng(CharLengthTextBox.Text)
                corrstring = CorrelationComboBox.Text
                ' As in create mode, a null combo selection throws here and goes to the Catch
                ' instead of modifying anything.
                If CType(CorrelationComboBox.SelectedItem, GlbBC.Correlation).NeedsVelocity Then veloc = CSng(VelocityTextBox.Text)
            Else
                correl_switch = 2
                char_size = CSng(CharLengthTextBox.Text)
                corrstring = CorrelationComboBox.Text
                If CType(CorrelationComboBox.SelectedItem, GlbBC.Correlation).NeedsVelocity Then veloc = CSng(VelocityTextBox.Text)
            End If

            If ckbConvMult.Checked = True Then
                max_multswitch = 1
                tabfunsmult_vector = "["
                For i As Integer = 0 To CtrlTabFunsCnvMult.TabFunListBox.Items.Count - 1
                    tabfunsmult_vector = tabfunsmult_vector & CType(CtrlTabFunsCnvMult.TabFunListBox.Items.Item(i), EFlo_Object).Name & " "
                Next

                User.TrimBlankSpaceFromEnd(tabfunsmult_vector)
                tabfunsmult_vector = tabfunsmult_vector & "]"

            Else
                max_multswitch = 0
            End If

            If ConstAmbRadioButton.Checked = True Then
                tambient = TambientTB.Text
                tamb_switch = 0

            Else
                tabfunstamb_vector = "["
                For i As Integer = 0 To CtrlTabFunsTamb.TabFunListBox.Items.Count - 1
                    tabfunstamb_vector = tabfunstamb_vector & CType(CtrlTabFunsTamb.TabFunListBox.Items.Item(i), EFlo_Object).Name & " "
                Next

                User.TrimBlankSpaceFromEnd(tabfunstamb_vector)
                tabfunstamb_vector = tabfunstamb_vector & "]"
                tamb_switch = CType(1, Byte)
            End If


            ' The convection is found by name; the instance taken from the list is only used for
            ' its Name.
            bc.modify_Convection_data(bc.Name, max_multswitch, tabfunsmult_vector, h, _
                                      char_size, corrstring, tamb_switch, tambient, _
                                      tambnode_vector, correl_switch, veloc, tabfunstamb_vector)

            'note that corrstring can be "" for data switch method

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Copies or moves every selected condition by dX/dY/dZ, depending on CopyCheckBox. The Current
    ''' instance is used only to reach the bulk methods; the targets are named in the type-tagged
    ''' token string. Only the copy path reloads the list.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Dim ListofNames As String
        Dim bcItem As GlbBC.BC
        Try

            ListofNames = ""
            ' Save ALL names in copy/move list ------------------------------------------------
            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                bcItem = NameListBox.SelectedItems(i)
                ListofNames = ListofNames & "[" & bcItem.GetType.Name & " " & bcItem.Name & "]"
            Next

            Dim bc As New BCCurrent.Current
            If Me.CopyCheckBox.Checked = True Then
                bc.copy_BCs(ListofNames, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
                RefreshListBox()
            Else
                bc.move_BCs(ListofNames, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If

            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Relabels the shared button and enables the copy-count panel only in copy mode.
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
    ''' Reloads the list from the model's convections and keeps the hide panel 3 pixels below it.
    ''' The sections are disabled when the reload leaves nothing selected.
    ''' </summary>
    Private Sub RefreshListBox()

        User.RefreshListboxDict(NameListBox, EMod.BCConvections, 10)
        HidePanel.Top = NameListBox.Top + NameListBox.Height + 3

        If NameListBox.SelectedItems.Count = 0 Then
            DisablePanels()
        End If
    End Sub

    ''' <summary>
    ''' Opens the node tab in create mode.
    ''' </summary>
    Private Sub CreateNode1Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNode1Button.Click
        AddTab(TabFrmNode, frmNode, "Node", FormEnum.Node)
        frmNode.CreateRadioButton.Checked = True
    End Sub

    ''' <summary>
    ''' Relabels the three coordinate rows for the chosen direction. Index pairs 0/3, 1/4 and 2/5
    ''' share a layout, with the fixed axis always on the top row.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try

            Select Case cbodir.SelectedIndex
                Case 0, 3 : XLabel.Text = "X" : YLabel.Text = "Y" : ZLabel.Text = "Z"
                Case 1, 4 : XLabel.Text = "Y" : YLabel.Text = "X" : ZLabel.Text = "Z"
                Case 2, 5 : XLabel.Text = "Z" : YLabel.Text = "X" : ZLabel.Text = "Y"
            End Select

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ResetRegion()

    End Sub

    ''' <summary>
    ''' Clears the five region coordinate boxes and the active-field marker; the direction is kept.
    ''' </summary>
    Private Sub ResetRegion()

        X1TextBox.Text = ""
        Y1TextBox.Text = ""
        Z1TextBox.Text = ""
        Y2TextBox.Text = ""
        Z2TextBox.Text = ""

        User.resetTextBoxSelection()

    End Sub

    ''' <summary>
    ''' Each coordinate box records its slot in User.TextBoxSelected when clicked. The top row has
    ''' only a minimum, while the middle and bottom rows have a minimum and a maximum.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMin

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMin

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMin

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMax

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMax

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' The move offsets and the characteristic length record their own slots in the same way.
    ''' </summary>
    Private Sub dXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.xMove

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub dYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.yMove

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub dZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.zMove

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub CharLengthTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CharLengthTextBox.Click
        Try
            User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.CharLength

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Applies the include flag to all selected convections, only in modify mode. The bulk call is
    ''' made only when at least one of them differs from the box, so copying a stored flag into the
    ''' box when an entry is loaded makes no call.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Dim j As Integer
        Dim bcItem As BCConvection.Convection
        Dim ListofNames As String
        Dim m_modified As Boolean

        Try
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub

            m_modified = False

            If ModifyRadioButton.Checked = True Then
                ' ReCreate ALL Appropriate BCs Based on LISTBOX Selections -----------------
                ListofNames = ""
                For j = 0 To NameListBox.SelectedItems.Count - 1
                    bcItem = NameListBox.SelectedItems(j)
                    If bcItem.Include <> IncludeCheckBox.Checked Then m_modified = True
                    ListofNames = ListofNames & "[" & "Convection" & " " & bcItem.Name & "]"
                Next

                If m_modified Then
                    Dim bc As New BCConvection.Convection
                    bc.modify_BCs_include(ListofNames, IncludeCheckBox.Checked)
                End If
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try


    End Sub

End Class
