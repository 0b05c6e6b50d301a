''' <summary>
''' Creates and edits planar resistance boundary conditions, each defined either by a coordinate
''' plane or by a set of selected surfaces, with a constant or table/function value that is thermal
''' or electrical. In create mode ApplyButton gathers the controls and calls create_resistance. In
''' modify mode NameListBox lists the entries of EMod.BCResistances, and selecting entries loads the
''' first one back into the controls. ApplyPlaneButton and ApplyDataButton then write geometry and
''' data separately to every selected entry. Hide, include, delete, copy and move pass batch calls a
''' string of "[Type Name]" tokens, and isRefreshing stops selection events from overwriting the
''' controls while VisibleChanged refreshes the list.
''' </summary>
Public Class formPlnRth
    Inherits ElectroFlo.ControlTemplate
    ''' <summary>
    ''' Values of Resistance.DataSW and ThermElecSW as this panel writes them.
    ''' </summary>
    Private Enum EnumDataSW As Byte
        ''' <summary>
        ''' Compared against Resistance.DataSW when an entry is loaded; the apply handlers send the
        ''' matching 0 or 1 as RCVcallerSW.
        ''' </summary>
        Constant = 0
        ParamList = 1
    End Enum
    ''' <summary>
    ''' Compared against Resistance.ThermElecSW on load; the apply handlers send the same values as
    ''' the strings "0" and "1".
    ''' </summary>
    Private Enum EnumThermElecSW As Byte
        Thermal = 0
        Electrical = 1
    End Enum
    ''' <summary>
    ''' True only while VisibleChanged refreshes the panel, so the SelectedIndexChanged raised by
    ''' RefreshListBox enables the panels but does not reload the controls; the Finally block clears
    ''' it even after an error.
    ''' </summary>
    Private isRefreshing As Boolean = False

    ''' <summary>
    ''' Writes a fresh "Res_" name plus the next index from EMod.BCResistances into the ByRef
    ''' argument; when a text box's Text is passed, VB copies the result back into the property.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "Res_" & User.getNextNameIndexDict("Res_", EMod.BCResistances)
    End Sub

    ''' <summary>
    ''' Return the proper text box for the selected Surface or Region or Vol
    ''' </summary>
    Public Property SurfSolTextBox() As TextBox
        Get
            ' Chooses AddRemoveTextBox while the extra selection panel is shown, otherwise
            ' RegionTextBox; the setter copies only the Text of the given box and never replaces
            ' the control.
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
    ''' The three collapsible sections are always switched together; they are disabled when nothing
    ''' is selected in modify mode, and re-enabled on selection or on return to create mode.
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
            RemoveTab(TabFrmPlnRth)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the unit shown beside the resistance value to area-based electrical or thermal
    ''' resistance, following the radio button.
    ''' </summary>
    Private Sub ElectricalRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElectricalRadioButton.CheckedChanged
        Try
            If ElectricalRadioButton.Checked() Then
                UnitLabel1.unitType = EnumUnitE.Area_Elec_Resist

            Else
                UnitLabel1.unitType = EnumUnitE.Area_Therm_Resist

            End If

            ' Hiding and then showing the label puts it through a visibility change after unitType
            ' is set.
            UnitLabel1.Hide()
            UnitLabel1.Show()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens in create mode, with the region section and the modify-only buttons hidden; setting
    ''' index 0 raises cbodir_SelectedIndexChanged, so the coordinate labels start as X, Y, Z.
    ''' </summary>
    Private Sub formPlnRth_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CtlCollapse3.Visible = False
            ApplyDataButton.Visible = False
            pnlPlaneApply.Visible = False
            cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Modify mode reloads the list, puts ListPanel where NamePanel was, and swaps ApplyButton for
    ''' the separate plane and data apply buttons; create mode reverses this and creates a new
    ''' default name.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                RefreshListBox()

                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                pnlPlaneApply.Visible = True
                ApplyButton.Visible = False
                ' Centres Close in the bottom bar, for example a width of 200 with an 80-wide
                ' button gives 100 - 40 = 60.
                CloseButton.Left = pnlBottom.Width / 2 - CloseButton.Width / 2

                ' ApplyDataButton sits 3 pixels below whichever value panel is visible, the
                ' constant box or the table/function list.
                If ConstantRadioButton.Checked Then
                    ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height() + 3
                Else
                    ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height() + 3
                End If

                CtlCollapse3.Visible = True

            Else
                ' Panels may have been disabled by an empty selection in modify mode, so they are
                ' re-enabled before creating.
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                pnlPlaneApply.Visible = False
                ' Close is placed 3 pixels to the right of ApplyButton once that button is visible
                ' again.
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                CtlCollapse3.Visible = False
            End If

            User.resetTextBoxSelection()

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both radio buttons. Region mode defines the plane by coordinates and sets the 3D
    ''' view to point picking with its point panel hidden; association mode shows the surface list
    ''' and sets the view to surface picking.
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged, AssocRadioButton.CheckedChanged
        Try
            If RegionRadioButton.Checked Then
                ' RegionPanel takes AssocPanel's position, so the two panels share one spot and
                ' only one is visible.
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                MDI3D.PointRadioButton.Checked = True
                MDI3D.PointPanel.Hide()
            Else
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                MDI3D.SurfaceRadioButton.Checked = True
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    ''' <summary>
    ''' The table/function control takes ConstantPanel's position; ApplyDataButton only needs moving
    ''' in modify mode because it is hidden in create mode.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            If VariableRadioButton.Checked() Then
                CtrlTabFuns1.Top = ConstantPanel.Top
                ConstantPanel.Visible = False
                CtrlTabFuns1.Visible = True
                If ModifyRadioButton.Checked Then
                    ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height() + 3
                End If
            Else
                CtrlTabFuns1.Visible = False
                ConstantPanel.Visible = True
                If ModifyRadioButton.Checked Then
                    ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height() + 3
                End If
            End If

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only acts in modify mode, and writes only when at least one selected resistance differs from
    ''' the box. All selected names are sent together, for example Res_1 and Res_2 give "[Resistance
    ''' Res_1][Resistance Res_2]".
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then
                Return
            End If
            Dim changed As Boolean = False
            If ModifyRadioButton.Checked Then
                ' only change if box is different from the current BC settings
                Dim nOldCond As String = ""

                For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                    Dim BCr As BCResist.Resistance = NameListBox.SelectedItems(i)
                    If BCr.Include <> IncludeCheckBox.Checked Then
                        changed = True
                    End If

                    nOldCond += "[Resistance " & BCr.Name & "]"
                Next
                If changed Then
                    ' A new Resistance object is used to make the batch call; the targets come
                    ' from the condition string.
                    Dim BCr As New BCResist.Resistance
                    BCr.modify_BCs_include(nOldCond, IncludeCheckBox.Checked)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' When the panel is shown, it refreshes the table/function list, reloads the resistance list
    ''' in modify mode or enables the panels in create mode, restores surface picking for
    ''' association mode, and makes a new default name.
    ''' </summary>
    Private Sub formPlnRth_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Visible Then
                isRefreshing = True
                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                If ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If
                If AssocRadioButton.Checked Then
                    MDI3D.SurfaceRadioButton.Checked = True
                End If
                newName(NameTextBox.Text)
            End If
            ' Runs both when the panel is shown and when it is hidden.
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Keeps HidePanel 1 pixel below the list as the list resizes, in modify mode only.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked Then
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The same checkbox decides in CopyButton_Click whether to copy or move; CopyPanel is enabled
    ''' only for copying.
    ''' </summary>
    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyCheckBox.CheckedChanged
        Try
            If CopyCheckBox.Checked Then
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
    ''' Builds the arguments for a new resistance from the controls. The surface/plane flag, the
    ''' geometry string and the data reference are chosen separately, then the coordinates are
    ''' reordered by direction.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim RCVcallerSW As Byte
            Dim RCVsurfSolSW As Byte
            Dim RCVvariableref_ As String = ""

            Dim nPlaneOldCond As String = ""

            ' Region mode sends flag 1 and passes the five coordinate boxes and the direction text
            ' to User.check_plane_coords before anything is created; association mode sends flag 0
            ' and the selected surfaces in brackets. If neither button is checked, the Byte keeps
            ' its default of 0 and the string stays empty.
            If RegionRadioButton.Checked Then
                RCVsurfSolSW = 1
                'Build Plane List
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)


            ElseIf AssocRadioButton.Checked Then
                RCVsurfSolSW = 0
                'Build Surface List
                nPlaneOldCond = "[" + User.getStringFromMLTextBox(CtlGeomSelect1.RegionTextBox) + "]"

            End If

            ' Constant data sends caller flag 0 with no reference; variable data sends 1 with the
            ' listed table and function names in brackets.
            If ConstantRadioButton.Checked = True Then
                RCVcallerSW = 0
                RCVvariableref_ = ""

            ElseIf VariableRadioButton.Checked = True Then
                RCVcallerSW = 1
                RCVvariableref_ = "[" + User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) + "]"
            End If

            Dim RCVthermelecsw As String = "0"
            If ElectricalRadioButton.Checked Then
                RCVthermelecsw = "1"
            End If

            Dim BCr As BCResist.Resistance = New BCResist.Resistance
            ' ApplyButton is visible only in create mode, so this branch is the normal path.
            If CreateRadioButton.Checked Then 'Just Applying New Data

                ' The boxes follow the plane's own frame: X1 is the position on the normal axis,
                ' Y1/Y2 and Z1/Z2 are the ranges on the other two axes. They are passed as two
                ' corners in the same order the loader reads back. For index 1 with X1=2, Y1=0,
                ' Y2=5, Z1=1, Z2=3, the corners are (0,2,1) and (5,2,3).
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        BCr.create_resistance(NameTextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Y1TextBox.Text, _
                                                        Z1TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Y2TextBox.Text, _
                                                        Z2TextBox.Text, _
                                                        RCVsurfSolSW, nPlaneOldCond, _
                                                        RCVcallerSW, _
                                                        RCVvariableref_, IncludeCheckBox.Checked, _
                                                        ResistanceTextBox.Text, _
                                                        cbodir.SelectedIndex, RCVthermelecsw)
                    Case 1, 4
                            BCr.create_resistance(NameTextBox.Text, _
                                                        Y1TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Z1TextBox.Text, _
                                                        Y2TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Z2TextBox.Text, _
                                                        RCVsurfSolSW, nPlaneOldCond, _
                                                        RCVcallerSW, _
                                                        RCVvariableref_, IncludeCheckBox.Checked, _
                                                        ResistanceTextBox.Text, _
                                                        cbodir.SelectedIndex, RCVthermelecsw)
                    ' Z-normal planes take their X range from the Y boxes and their Y range from
                    ' the Z boxes, and use X1 for both Z values.
                    Case 2, 5
                            BCr.create_resistance(NameTextBox.Text, _
                                                        Y1TextBox.Text, _
                                                        Z1TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Y2TextBox.Text, _
                                                        Z2TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        RCVsurfSolSW, nPlaneOldCond, _
                                                        RCVcallerSW, _
                                                        RCVvariableref_, IncludeCheckBox.Checked, _
                                                        ResistanceTextBox.Text, _
                                                        cbodir.SelectedIndex, RCVthermelecsw)
                    ' Any other index, including -1 with nothing selected, is handled like an
                    ' X-normal plane.
                    Case Else
                    BCr.create_resistance(NameTextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Y1TextBox.Text, _
                                                        Z1TextBox.Text, _
                                                        X1TextBox.Text, _
                                                        Y2TextBox.Text, _
                                                        Z2TextBox.Text, _
                                                        RCVsurfSolSW, nPlaneOldCond, _
                                                        RCVcallerSW, _
                                                        RCVvariableref_, IncludeCheckBox.Checked, _
                                                        ResistanceTextBox.Text, _
                                                        cbodir.SelectedIndex, RCVthermelecsw)
                End Select
            End If

            'resets the name to a standard name in the text box
            newName(NameTextBox.Text)
            ' The coordinate boxes keep their values for the next entry; only the picking state
            ' and the surface selection boxes are cleared.
            User.resetTextBoxSelection()

            CtlGeomSelect1.AddRemoveTextBox.Clear()
            CtlGeomSelect1.RegionTextBox.Clear()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' With nothing selected the panels are disabled. During a refresh the panels are enabled but
    ''' the controls are not reloaded; otherwise the first selected entry fills the controls and
    ''' every selected entry is highlighted.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
                Return
            Else
                EnablePanels()
                If isRefreshing Then Return
            End If

            Dim BCr As BCResist.Resistance = NameListBox.SelectedItem
            NameTextBox.Text = BCr.Name

            ' A plane stored as a point-defined type is loaded into the coordinate boxes; any
            ' other type is treated as a surface association.
            If BCr.PlaneSW = GlbBC.EFType.Point Then

                CtlCollapse3.Visible = True
                ' Checking this raises RegionRadioButton_CheckedChanged, which also switches the
                ' 3D view to point picking.
                RegionRadioButton.Checked = True
                ' Stored directions 0 to 5 fold onto the three layouts, for example 4 Mod 3 = 1
                ' shows the Y layout; the new index also raises cbodir_SelectedIndexChanged.
                cbodir.SelectedIndex = BCr.Direction Mod 3 'X=0, Y=1, Z=2

                ' Reverses the coordinate reordering in ApplyButton_Click, so the normal-axis
                ' value goes back into X1TextBox and the other two ranges into the Y and Z boxes.
                Select Case BCr.Direction
                    Case PlnDirEnum.Xneg, PlnDirEnum.Xpos
                        XLabel.Text = "X"
                        YLabel.Text = "Y"
                        ZLabel.Text = "Z"
                        X1TextBox.Text = BCr.X1user
                        Y1TextBox.Text = BCr.Y1user
                        Z1TextBox.Text = BCr.Z1user

                        Y2TextBox.Text = BCr.Y2user
                        Z2TextBox.Text = BCr.Z2user

                    Case PlnDirEnum.Yneg, PlnDirEnum.Ypos
                        XLabel.Text = "Y"
                        YLabel.Text = "X"
                        ZLabel.Text = "Z"
                        X1TextBox.Text = BCr.Y1user
                        Y1TextBox.Text = BCr.X1user
                        Z1TextBox.Text = BCr.Z1user

                        Y2TextBox.Text = BCr.X2user
                        Z2TextBox.Text = BCr.Z2user
                    Case PlnDirEnum.Zneg, PlnDirEnum.Zpos
                        XLabel.Text = "Z"
                        YLabel.Text = "X"
                        ZLabel.Text = "Y"
                        X1TextBox.Text = BCr.Z1user
                        Y1TextBox.Text = BCr.X1user
                        Z1TextBox.Text = BCr.Y1user

                        Y2TextBox.Text = BCr.X2user
                        Z2TextBox.Text = BCr.Y2user
                End Select

            Else
                ' Copies the stored surfaces into the shared CurrentGeometry list and shows them
                ' space-separated in the region box.
                CtlCollapse3.Visible = False
                AssocRadioButton.Checked = True
                CurrentGeometry.Clear()
                For Each Surf As GlbSurface.Surface In BCr.TSurfaces
                    CurrentGeometry.Add(Surf)
                Next

                CtlGeomSelect1.RegionTextBox.Text = User.getStringOfList(CurrentGeometry, " ")
            End If

            ' Tables are listed before functions, replacing whatever the control held.
            If BCr.DataSW = EnumDataSW.ParamList Then 'Tabular Data
                VariableRadioButton.Checked = True

                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For i As Integer = 0 To BCr.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(BCr.Tables(i))
                Next
                For i As Integer = 0 To BCr.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(BCr.Functs(i))
                Next

            Else

                ConstantRadioButton.Checked = True
                ResistanceTextBox.Text = BCr.Resist
            End If

            ' Assigning Checked raises CheckedChanged only when the value changes, and those
            ' handlers then send the value for every selected resistance.
            HideCheckBox.Checked = BCr.Hidden
            IncludeCheckBox.Checked = BCr.Include

            If BCr.ThermElecSW = EnumThermElecSW.Electrical Then
                ElectricalRadioButton.Checked = True
            Else
                ThermalRadioButton.Checked = True
            End If

            ' Old highlights are cleared first, so only the current selection stays highlighted.
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

            For Each Rsi As BCResist.Resistance In NameListBox.SelectedItems
                Draw_Resist(Rsi, True)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the geometry of each selected resistance, keeping its name, with the same flag,
    ''' validation and coordinate reordering as ApplyButton_Click.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            Dim RCVsurfSolSW As Byte
            Dim nPlaneOldCond As String = ""

            If RegionRadioButton.Checked Then
                RCVsurfSolSW = 1
                User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)

            ElseIf AssocRadioButton.Checked Then
                RCVsurfSolSW = 0
                nPlaneOldCond = "[" + User.getStringFromMLTextBox(CtlGeomSelect1.RegionTextBox) + "]"

            End If


            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BCr As BCResist.Resistance = NameListBox.SelectedItems(i)

                Select Case cbodir.SelectedIndex
                    Case 0, 3

                        BCr.modify_resistance_plane(BCr.Name, X1TextBox.Text, Y1TextBox.Text, _
                           Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                            RCVsurfSolSW, nPlaneOldCond, cbodir.SelectedIndex)
                    Case 1, 4

                        BCr.modify_resistance_plane(BCr.Name, Y1TextBox.Text, X1TextBox.Text, _
                           Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, _
                            RCVsurfSolSW, nPlaneOldCond, cbodir.SelectedIndex)
                    Case 2, 5

                        BCr.modify_resistance_plane(BCr.Name, Y1TextBox.Text, Z1TextBox.Text, _
                           X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, _
                            RCVsurfSolSW, nPlaneOldCond, cbodir.SelectedIndex)
                    Case Else
                        BCr.modify_resistance_plane(BCr.Name, X1TextBox.Text, Y1TextBox.Text, _
                        Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, _
                         RCVsurfSolSW, nPlaneOldCond, cbodir.SelectedIndex)
                End Select
            Next
            User.resetTextBoxSelection()


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the value data of each selected resistance. Thermal sends "0" and anything else
    ''' sends "1"; every entry gets the same caller flag, reference and resistance text.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim RCVcallerSW As Byte
            Dim RCVvariableref_ As String = ""
            Dim RCVthermelecsw As String = "0"

            If ThermalRadioButton.Checked Then
                RCVthermelecsw = "0"
            Else
                RCVthermelecsw = "1"
            End If

            If ConstantRadioButton.Checked = True Then
                RCVcallerSW = 0
                RCVvariableref_ = ""
            ElseIf VariableRadioButton.Checked = True Then
                RCVcallerSW = 1
                RCVvariableref_ = "[" + User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) + "]"
            End If

            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BCr As BCResist.Resistance = NameListBox.SelectedItems(i)
                BCr.modify_resistance_data(BCr.Name, RCVcallerSW, RCVvariableref_, _
                                                   ResistanceTextBox.Text, RCVthermelecsw)
            Next

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each token uses the item's runtime type name, for example "[Resistance Res_3]". The
    ''' selection is walked from the end, so the tokens come out in reverse order.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim nOldCond As String = ""

            For i As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim BCr As GlbBC.BC = NameListBox.SelectedItems(i)
                nOldCond += "[" & BCr.GetType.Name & " " & BCr.Name & "]"
            Next

            ' A new Convection object is created to make the delete_BCs call with the built
            ' string.
            Dim BCc As New BCConvection.Convection
            BCc.delete_BCs(nOldCond)

            ' The list is reloaded so deleted names disappear; an empty result then disables the
            ' panels through RefreshListBox.
            RefreshListBox()

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copying passes the dX/dY/dZ offsets and the number of copies, then reloads the list because
    ''' new entries exist. Moving passes only the offsets and leaves the list as it is; both redraw
    ''' the model.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim nOldCond As String = ""

            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BCr As GlbBC.BC = NameListBox.SelectedItems(i)
                nOldCond += "[" & BCr.GetType.Name & " " & BCr.Name & "]"
            Next
            Dim BCc As New BCCurrent.Current
            If CopyCheckBox.Checked Then

                BCc.copy_BCs(nOldCond, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
                RefreshListBox()
            Else

                BCc.move_BCs(nOldCond, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If


            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Repopulates the list from EMod.BCResistances and disables the editing panels if no item
    ''' remains selected.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, EMod.BCResistances)
        If NameListBox.SelectedItems.Count = 0 Then
            DisablePanels()
        End If
    End Sub

    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try

            ' Empty list text means no current selection, so there is nothing to hide.
            If NameListBox.Text = "" Then Return
            Dim nOldCond As String = ""

            For i As Integer = 0 To NameListBox.SelectedItems.Count - 1
                Dim BCr As BCResist.Resistance = NameListBox.SelectedItems(i)
                nOldCond += "[Resistance " & BCr.Name & "]"
            Next
            Dim Rsi As New BCResist.Resistance
            Rsi.modify_BCs_hidden(nOldCond, HideCheckBox.Checked)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)


        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies to every resistance in EMod.BCResistances, selected or not; an empty dictionary
    ''' passes an empty string.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim nOldCond As String = ""

            For Each BCr As BCResist.Resistance In EMod.BCResistances.Values
                nOldCond += "[Resistance " & BCr.Name & "]"
            Next

            Dim Rsi As New BCResist.Resistance
            Rsi.modify_BCs_hidden(nOldCond, HideAllCheckBox.Checked)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the boxes so that the first always holds the normal-axis position: X planes read X,
    ''' Y, Z; Y planes read Y, X, Z; Z planes read Z, X, Y.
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

    ''' <summary>
    ''' This is the handler wired to CloseButton; it removes the panel's tab.
    ''' </summary>
    Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmPlnRth)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ResetRegion()
    End Sub

    ''' <summary>
    ''' There are only five boxes because X1 supplies both ends of the normal axis.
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
    ''' Each coordinate box records itself in User.TextBoxSelected when clicked, mapping X1, Y1, Z1,
    ''' Y2 and Z2 to TopMin, MidMin, BotMin, MidMax and BotMax.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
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

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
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

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The offset boxes for copy and move record themselves the same way, as xMove, yMove and
    ''' zMove.
    ''' </summary>
    Private Sub dXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.xMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.yMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.zMove
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

End Class
