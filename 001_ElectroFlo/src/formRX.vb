' Dialog that creates, edits, hides, includes, deletes, copies and moves radiation boundary
' conditions held in EMod.BCRadiations. Each radiation either lies on an axis-aligned plane region
' (plane switch 1) or is tied to listed surfaces or solids (plane switch 0). Its ambient
' temperature and its view factor are each either a constant or a set of tables and functions
' (data switches 0 or 1). In Create mode ApplyButton builds a new radiation. In Modify mode the
' list box selection drives the panels, and ApplyPlaneButton and ApplyDataButton push geometry and
' data separately to every selected item. Changes go through Radiation and other BC helper
' objects, and the model is redrawn after edits that change what is shown.
Imports ElectroFlo.GlbModelE
Imports ElectroFlo.GlbDrawE
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbGeom
Imports ElectroFlo.GlbBC
Imports ElectroFlo.BCCurrent
Imports ElectroFlo.BCConvection
Imports ElectroFlo.BCRadiation
Imports ElectroFlo.GlbUtilityE
Imports ElectroFlo.GlbLoadE
Imports ElectroFlo.GlbSurface
Imports ElectroFlo.GlbFormDeclaration

Public Class formRX

#Region "Name Generator"

    ''' <summary>
    ''' name_ is ByRef, so passing NameTextBox.Text writes the next free "Rad_" name straight back
    ''' into the text box through VB's copy-in/copy-out of properties. The index comes from the
    ''' names already in EMod.BCRadiations.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "Rad_" & User.getNextNameIndexDict("Rad_", EMod.BCRadiations)
    End Sub

#End Region

#Region "Enable and disable panels"

    ''' <summary>
    ''' The three collapsible sections hold the per-radiation settings. In Modify mode they are
    ''' disabled whenever nothing is selected, so edits cannot be made without a target.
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

#End Region

#Region "Close Form"

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmRx)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Radiation Form Functions"

    ''' <summary>
    ''' Starts in Create mode with surface association. The plane and data apply buttons and the
    ''' third section exist only for Modify mode. The view-factor panel is placed 3 pixels below the
    ''' constant-temperature panel, offset by TambPanel's own top. The direction combo defaults to
    ''' index 0, which gives the X labelling in cbodir_SelectedIndexChanged.
    ''' </summary>
    Private Sub formRX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            AssocPanel.Visible = True
            RegionPanel.Visible = False
            ApplyDataButton.Visible = False
            ApplyPlaneButton.Visible = False
            CtlCollapse3.Visible = False
            VFPanel.Top = TambPanel.Top + ConstantPanel.Top + ConstantPanel.Height + 3
            cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Create Modify RadioButton"

    ''' <summary>
    ''' Switches between Create (name entry plus ApplyButton) and Modify (list of existing
    ''' radiations plus separate plane and data apply buttons). Only the checked branch rebuilds the
    ''' list. The unchecked branch fills in a fresh default name.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked = True Then
                Call RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                ApplyPlaneButton.Visible = True
                ApplyButton.Visible = False
                ' Centres Close in the bottom panel. For example, a 300-wide panel and an 80-wide
                ' button give Left = 150 - 40 = 110.
                CloseButton.Left = pnlBottom.Width / 2 - CloseButton.Width / 2
                ' ApplyPlaneButton sits 3 pixels under whichever geometry panel is visible, so its
                ' position depends on the association/region choice as well as the mode.
                If AssocRadioButton.Checked = True Then
                    ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                Else
                    ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                End If
                ApplyDataButton.Top = VFPanel.Top + VFPanel.Height + 3
                CtlCollapse3.Visible = True
            Else
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                Call newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                ApplyPlaneButton.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                CtlCollapse3.Visible = False
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Includes Functions"

    ''' <summary>
    ''' Handles both radio buttons of the pair, so one switch raises it twice (once for the button
    ''' that unchecks, once for the one that checks). Branching on RegionRadioButton.Checked makes
    ''' both calls end in the same layout. It does nothing while EMod is Nothing.
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged, AssocRadioButton.CheckedChanged
        Try
            If EMod Is Nothing = True Then Exit Sub
            If RegionRadioButton.Checked = True Then
                ' The region panel takes the association panel's place rather than stacking under
                ' it.
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                If ModifyRadioButton.Checked = True Then ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
            Else
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                If ModifyRadioButton.Checked = True Then ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                ' Keeps the main 3D window's SurfaceRadioButton checked whenever this form is in
                ' surface-association mode.
                MDI3D.SurfaceRadioButton.Checked = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Variables Radio Buttons"

    ''' <summary>
    ''' Swaps the constant-value panel for the table/function picker in the same spot. VFPanel is
    ''' restacked under TambPanel in both branches. ApplyDataButton is only repositioned in Modify
    ''' mode, because only then is it visible.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            If VariableRadioButton.Checked = True Then
                CtrlTabFuns1.Top = ConstantPanel.Top
                ConstantPanel.Visible = False
                CtrlTabFuns1.Visible = True
                VFPanel.Top = TambPanel.Top + TambPanel.Height + 3
                If ModifyRadioButton.Checked = True Then ApplyDataButton.Top = VFPanel.Top + VFPanel.Height + 3
            Else
                CtrlTabFuns1.Visible = False
                ConstantPanel.Visible = True
                VFPanel.Top = TambPanel.Top + TambPanel.Height + 3
                If ModifyRadioButton.Checked = True Then ApplyDataButton.Top = VFPanel.Top + VFPanel.Height + 3
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Include in Analysis Checkboxes"

    ''' <summary>
    ''' Sends an include change only in Modify mode, and only when at least one selected radiation
    ''' differs from the box. Setting the box while loading a selection therefore does not resend
    ''' values that already match. For example, two selected radiations that are both included and a
    ''' box turned on give check_change False and no call.
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            Dim check_change As Boolean = False
            If ModifyRadioButton.Checked = True Then
                Dim BCNames As String = ""
                For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim rad As Radiation = NameListBox.SelectedItems.Item(i)
                    If rad.Include <> IncludeCheckBox.Checked Then
                        check_change = True
                    End If
                    ' Each selected radiation adds one "[Radiation name]" entry, so the list reads
                    ' like "[Radiation Rad_1][Radiation Rad_2]".
                    BCNames = BCNames & "[Radiation " & rad.Name & "]"
                Next
                If check_change = True Then
                    ' A fresh Radiation is used only to reach modify_BCs_include. The radiations
                    ' to change are named in BCNames.
                    Dim temp_Radiation As New Radiation
                    temp_Radiation.modify_BCs_include(BCNames, CStr(IncludeCheckBox.Checked))
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "formRX_VisibleChanged"

    ''' <summary>
    ''' True while the form is being shown and refreshed. NameListBox_SelectedIndexChanged reads it
    ''' and stops after enabling the panels, so the selection events raised by RefreshListBox
    ''' neither reload every field nor redraw highlights.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Runs each time the form becomes visible, because the model may have changed while it was
    ''' hidden. Both table/function pickers are refreshed. Modify mode reloads the list, and Create
    ''' mode seeds the ambient temperature from the model's temperature. The flag is cleared in
    ''' Finally so an error cannot leave selection handling switched off.
    ''' </summary>
    Private Sub formRX_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                isRefreshing = True

                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsVF)


                If ModifyRadioButton.Checked = True Then
                    Call RefreshListBox()
                Else
                    TambientTextBox.Text = CStr(EMod.ModelVars.Temp)
                    Call EnablePanels()
                End If
                If AssocRadioButton.Checked Then MDI3D.SurfaceRadioButton.Checked = True
                ' A new default name is produced in both modes. In Modify mode NameTextBox is
                ' hidden, so this only matters after switching back to Create.
                Call newName(NameTextBox.Text)
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False 'cut large runs times tremendously for refreshing
        End Try
    End Sub


#End Region

#Region "Name ListBox Sizing"

    ''' <summary>
    ''' Keeps HidePanel 1 pixel below the list as the list resizes, but only in Modify mode, where
    ''' the list is shown.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked = True Then
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Copy Move Checkbox"

    ''' <summary>
    ''' The same button copies or moves. Only copying uses CopyPanel, which holds the copy count, so
    ''' the panel is disabled in move mode.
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

#End Region

#Region "Apply Button"

    ''' <summary>
    ''' Builds every argument for create_radiation from the controls. Geometry is either plane
    ''' coordinates (Rplanesw 1, checked by check_plane_coords first) or a bracketed surface/solid
    ''' list (Rplanesw 0). The temperature and view-factor data are each either constant (0, empty
    ''' list) or variable (1, bracketed table/function names). A radiation is created only when
    ''' CreateRadioButton is checked.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim surfs_solids As String = ""
            Dim Rplanesw As Byte
            Dim VfcnDatasw As Byte
            If RegionRadioButton.Checked = True Then
                Rplanesw = 1
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)
            ElseIf AssocRadioButton.Checked = True Then
                Rplanesw = 0
                surfs_solids = "[" & User.getStringFromMLTextBox(SurfSolTextBox) & "]"
            End If

            Dim RDatasw As Byte
            Dim funts As String = ""

            If ConstantRadioButton.Checked = True Then
                RDatasw = 0
                funts = ""
            ElseIf VariableRadioButton.Checked = True Then
                RDatasw = 1
                funts = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If

            Dim funts2 As String = ""

            If ConstantVRadioButton.Checked = True Then
                VfcnDatasw = 0
                funts2 = ""
            ElseIf VariableVRadioButton.Checked = True Then
                VfcnDatasw = 1
                funts2 = "[" & User.getNamesFromListBox(CtrlTabFunsVF.TabFunListBox) & "]"
            End If

            Dim aRadiation As New Radiation

            ' The form has one constant-coordinate box (X1TextBox) and two ranges. The direction
            ' decides which model axis each box feeds. For a Y plane (index 1 or 4) the labels
            ' read Y, X, Z, so X1TextBox becomes both y values and Y1/Y2 become the x range. For
            ' example, X1=5, Y1=0, Y2=2 create a plane at y=5 spanning x 0..2.
            If CreateRadioButton.Checked = True Then
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        aRadiation.create_radiation(NameTextBox.Text, _
                                           X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                                           X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                                           Rplanesw, surfs_solids, RDatasw, funts, _
                                           IncludeCheckBox.Checked, EmissivityTextBox.Text, _
                                           cbodir.SelectedIndex, TambientTextBox.Text, ViewFactorTextBox.Text, VfcnDatasw, funts2)
                    Case 1, 4
                        aRadiation.create_radiation(NameTextBox.Text, _
                                           Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, _
                                           Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, _
                                           Rplanesw, surfs_solids, RDatasw, funts, _
                                           IncludeCheckBox.Checked, EmissivityTextBox.Text, _
                                           cbodir.SelectedIndex, TambientTextBox.Text, ViewFactorTextBox.Text, VfcnDatasw, funts2)
                    Case 2, 5
                        aRadiation.create_radiation(NameTextBox.Text, _
                                           Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, _
                                           Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, _
                                           Rplanesw, surfs_solids, RDatasw, funts, _
                                           IncludeCheckBox.Checked, EmissivityTextBox.Text, _
                                           cbodir.SelectedIndex, TambientTextBox.Text, ViewFactorTextBox.Text, VfcnDatasw, funts2)
                    ' An index outside 0..5, including -1 when nothing is chosen, falls back to
                    ' the X-plane mapping.
                    Case Else
                        aRadiation.create_radiation(NameTextBox.Text, _
                                           X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                                           X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                                           Rplanesw, surfs_solids, RDatasw, funts, _
                                           IncludeCheckBox.Checked, EmissivityTextBox.Text, _
                                           cbodir.SelectedIndex, TambientTextBox.Text, ViewFactorTextBox.Text, VfcnDatasw, funts2)
                End Select

            End If
            ' Prepares the next default name and clears the association list so the next radiation
            ' starts empty.
            Call newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            SurfSolTextBox.Clear()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Highlight"

    ''' <summary>
    ''' Loads the first selected radiation into every control and highlights all selected
    ''' radiations. With no selection it only disables the panels. While isRefreshing is set it
    ''' stops right after enabling them. Setting the radio buttons here also fires their
    ''' CheckedChanged handlers, which rearrange the panels to match the radiation.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then
                Call DisablePanels()
                Exit Sub
            Else
                Call EnablePanels()
                If isRefreshing = True Then Exit Sub
            End If
            Dim rad As Radiation = NameListBox.SelectedItem

            NameTextBox.Text = rad.Name

            'Region/Surface
            If rad.PlaneSW = 1 Then
                CtlCollapse3.Visible = True
                RegionRadioButton.Checked = True
                ' The stored direction is reused as the combo index, so PlnDirEnum values and
                ' combo positions must line up. The text boxes are filled with the inverse of the
                ' mapping ApplyButton uses, so loading and then applying returns the same
                ' coordinates.
                cbodir.SelectedIndex = rad.Direction
                Select Case rad.Direction
                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                        XLabel.Text = "X" : YLabel.Text = "Y" : ZLabel.Text = "Z"
                        X1TextBox.Text = rad.X1user : Y1TextBox.Text = rad.Y1user : Z1TextBox.Text = rad.Z1user : Y2TextBox.Text = rad.Y2user : Z2TextBox.Text = rad.Z2user
                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                        XLabel.Text = "Y" : YLabel.Text = "X" : ZLabel.Text = "Z"
                        X1TextBox.Text = rad.Y1user : Y1TextBox.Text = rad.X1user : Z1TextBox.Text = rad.Z1user : Y2TextBox.Text = rad.X2user : Z2TextBox.Text = rad.Z2user
                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                        XLabel.Text = "Z" : YLabel.Text = "X" : ZLabel.Text = "Y"
                        X1TextBox.Text = rad.Z1user : Y1TextBox.Text = rad.X1user : Z1TextBox.Text = rad.Y1user : Y2TextBox.Text = rad.X2user : Z2TextBox.Text = rad.Y2user
                End Select
            Else
                CtlCollapse3.Visible = False
                AssocRadioButton.Checked = True
                ' CurrentGeometry is cleared and refilled with this radiation's surfaces, then
                ' shown space-separated in SurfSolTextBox.
                CurrentGeometry.Clear()
                For Each surf As Surface In rad.TSurfaces
                    CurrentGeometry.Add(surf)
                Next
                SurfSolTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
            End If
            'Get Functions
            If rad.DataSW = 1 Then
                VariableRadioButton.Checked = True
                ' Tables are listed before functions, which fixes the order of the names that
                ' ApplyDataButton later reads back from this list.
                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For i As Integer = 0 To rad.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(rad.Tables(i))
                Next
                For i As Integer = 0 To rad.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(rad.Functs(i))
                Next
            Else
                ConstantRadioButton.Checked = True
                TambientTextBox.Text = CStr(rad.Tambient)
            End If

            'Get Functions ViewFactor
            If rad.DataVFSW = 1 Then
                VariableVRadioButton.Checked = True
                CtrlTabFunsVF.TabFunListBox.Items.Clear()
                For i As Integer = 0 To rad.VTables.Count - 1
                    CtrlTabFunsVF.TabFunListBox.Items.Add(rad.VTables(i))
                Next
                For i As Integer = 0 To rad.VFuncts.Count - 1
                    CtrlTabFunsVF.TabFunListBox.Items.Add(rad.VFuncts(i))
                Next
            Else
                ConstantVRadioButton.Checked = True
                ViewFactorTextBox.Text = CStr(rad.ViewFactor)
            End If

            'Other
            HideCheckBox.Checked = rad.Hidden
            IncludeCheckBox.Checked = rad.Include
            EmissivityTextBox.Text = CStr(rad.Emissivity)


            'Highlight Radiation(s)
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
            For Each selRad As Radiation In NameListBox.SelectedItems
                Draw_Rad(selRad, True)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Apply Plane Button"

    ''' <summary>
    ''' Applies only the geometry settings to every selected radiation, keeping each one's name. It
    ''' uses the same direction-to-axis mapping as ApplyButton. Every selected item receives
    ''' identical coordinates or the same surface list.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            Dim surfs_solids As String = ""
            Dim Rplanesw As Byte
            If RegionRadioButton.Checked = True Then
                Rplanesw = 1
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)
            ElseIf AssocRadioButton.Checked = True Then
                Rplanesw = 0
                surfs_solids = "[" & User.getStringFromMLTextBox(SurfSolTextBox) & "]"
            End If

            'Creates the settings for which the radiation(s) are modified on
            For index As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim rad As Radiation = NameListBox.SelectedItems.Item(index)


                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        rad.modify_radiation_plane(rad.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, Rplanesw, surfs_solids, cbodir.SelectedIndex)
                    Case 1, 4
                        rad.modify_radiation_plane(rad.Name, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, Rplanesw, surfs_solids, cbodir.SelectedIndex)
                    Case 2, 5
                        rad.modify_radiation_plane(rad.Name, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, Rplanesw, surfs_solids, cbodir.SelectedIndex)
                    Case Else
                        rad.modify_radiation_plane(rad.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, Rplanesw, surfs_solids, cbodir.SelectedIndex)
                End Select
            Next
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Apply Data Button"

    ''' <summary>
    ''' Applies only the temperature and view-factor data (switches, function lists, emissivity,
    ''' ambient temperature and view factor) to every selected radiation. The values are read once,
    ''' so all selected items get the same settings.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim RDatasw As Byte
            Dim funts As String = ""
            If ConstantRadioButton.Checked = True Then
                RDatasw = 0
                funts = ""
            ElseIf VariableRadioButton.Checked = True Then
                RDatasw = 1
                funts = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If

            Dim VfcnDatasw As Byte
            Dim funts2 As String = ""
            If ConstantVRadioButton.Checked = True Then
                VfcnDatasw = 0
                funts2 = ""
            ElseIf VariableVRadioButton.Checked = True Then
                VfcnDatasw = 1
                funts2 = "[" & User.getNamesFromListBox(CtrlTabFunsVF.TabFunListBox) & "]"
            End If

            For index As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim rad As Radiation = NameListBox.SelectedItems.Item(index)
                rad.modify_radiation_data(rad.Name, RDatasw, funts, EmissivityTextBox.Text, TambientTextBox.Text, ViewFactorTextBox.Text, VfcnDatasw, funts2)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Delete Button"

    ''' <summary>
    ''' Builds one "[TypeName Name]" entry per selected BC using its runtime type name, deletes them
    ''' in a single delete_BCs call, then rebuilds the list and redraws the boundary conditions. The
    ''' list is read from last to first, which only changes the order of the entries.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim BCNames As String = ""
            For index As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim selBC As BC = NameListBox.SelectedItems.Item(index)
                BCNames = BCNames & "[" & selBC.GetType.Name & " " & selBC.Name & "]"
            Next
            Dim sConvection As New Convection
            sConvection.delete_BCs(BCNames)
            Call RefreshListBox()
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Copy or Mirror"

    ''' <summary>
    ''' Copies (with the count from CopiesNumericUpDown) or moves the selected BCs by the dX/dY/dZ
    ''' offsets in one call. Only copying adds items, so only it rebuilds the list. Both cases
    ''' redraw.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim BCNames As String = ""
            For index As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim selBC As BC = NameListBox.SelectedItems.Item(index)
                BCNames = BCNames & "[" & selBC.GetType.Name & " " & selBC.Name & "]"
            Next
            Dim sCurrent As New Current
            If CopyCheckBox.Checked = True Then
                sCurrent.copy_BCs(BCNames, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
                Call RefreshListBox()
            Else
                sCurrent.move_BCs(BCNames, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region


#Region "Refresh ListBox"

    ''' <summary>
    ''' Rebuilds the list from EMod.BCRadiations. If no item remains selected afterwards, the panels
    ''' are disabled to match the selection handler's empty case.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCRadiations, 10)
        If NameListBox.SelectedItems.Count = 0 Then Call DisablePanels()
    End Sub

#End Region

#Region "Hide"

    ''' <summary>
    ''' Exits when the list shows no selected text. Otherwise it applies the box state to every
    ''' selected radiation in one call and redraws.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            If NameListBox.Text = "" Then Exit Sub
            Dim BCNames As String = ""
            For index As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim rad As Radiation = NameListBox.SelectedItems.Item(index)
                BCNames = BCNames & "[Radiation " & rad.Name & "]"
            Next
            Dim temp_Radiation As New Radiation
            temp_Radiation.modify_BCs_hidden(BCNames, CStr(HideCheckBox.Checked))
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hides or shows every radiation in the model, whether or not it is selected or listed.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim BCNames As String = ""
            For Each rad As Radiation In EMod.BCRadiations.Values
                BCNames = BCNames & "[Radiation " & rad.Name & "]"
            Next
            Dim temp_Radiation As New Radiation
            temp_Radiation.modify_BCs_hidden(BCNames, CStr(HideAllCheckBox.Checked))
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "cbodir_SelectedIndexChanged"

    ''' <summary>
    ''' Relabels the three coordinate rows so that the first row always names the plane's constant
    ''' axis. The ApplyButton and selection mappings rely on this labelling.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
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
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Variables Radio Buttons VF"

    ''' <summary>
    ''' Only swaps the view-factor constant panel and function picker. VFPanel keeps its position,
    ''' so ApplyDataButton is re-placed under it only in Modify mode.
    ''' </summary>
    Private Sub VariableVRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableVRadioButton.CheckedChanged
        Try
            If VariableVRadioButton.Checked = True Then
                CtrlTabFunsVF.Top = ConstantVPanel.Top
                ConstantVPanel.Visible = False
                CtrlTabFunsVF.Visible = True
                If ModifyRadioButton.Checked = True Then
                    ApplyDataButton.Top = VFPanel.Top + VFPanel.Height + 3
                End If
            Else
                CtrlTabFunsVF.Visible = False
                ConstantVPanel.Visible = True
                If ModifyRadioButton.Checked = True Then
                    ApplyDataButton.Top = VFPanel.Top + VFPanel.Height + 3
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region "Reset Region"

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Call ResetRegion()
    End Sub

    ''' <summary>
    ''' Blanks all five plane coordinate boxes and clears the text box selection kept in User.
    ''' </summary>
    Private Sub ResetRegion()
        X1TextBox.Text = ""
        Y1TextBox.Text = ""
        Z1TextBox.Text = ""
        Y2TextBox.Text = ""
        Z2TextBox.Text = ""
        User.resetTextBoxSelection()
    End Sub

#End Region

#Region "Region Actions"

    ''' <summary>
    ''' Each coordinate and offset box stores its own RegionTBEnum value in User.TextBoxSelected
    ''' when clicked, so shared code in User can tell which field is active. The row names (Top,
    ''' Mid, Bot) follow the box rows rather than fixed axes, since the axis of each row depends on
    ''' the direction.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub

    Private Sub dXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.xMove : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub dYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.yMove : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub
    Private Sub dZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        Try : User.TextBoxSelected = User_Functions.RegionTBEnum.zMove : Catch ex As Exception : User.PrintErr(ex, False, "") : End Try
    End Sub

#End Region

End Class
