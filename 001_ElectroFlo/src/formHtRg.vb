' Drives a form for creating and editing heated-volume boundary conditions, which are placed
' either as a box given by six coordinates or by a list of associated blocks or solids. The heat
' is either a constant value or a set of table and function names. In create mode, ApplyButton
' sends one create call built from the controls; in modify mode, the list of existing items drives
' ApplyPlaneButton, ApplyDataButton, delete, copy/move, hide and include, each passing the
' selected names as one string. Whenever the location type changes, the handlers also switch the
' main window's selection mode to match. The isRefreshing field lets code fill the controls
' without some change handlers sending modify calls back to the model.
Imports ElectroFlo.BCHeatedVolume
Imports ElectroFlo.GlbUtilityE
Imports ElectroFlo.GlbFormDeclaration

Public Class formHtRg
    Inherits ControlTemplate

    ''' <summary>
    ''' Because name_ is ByRef, passing a control's Text property writes the new "HVol_" plus
    ''' next-index name straight back into that box.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "HVol_" & User.getNextNameIndexDict("HVol_", GlbModelE.EMod.BCHeatedVolumes)
    End Sub
    ''' <summary>
    ''' Enables the three collapsible panels together; NameListBox_SelectedIndexChanged then turns
    ''' CtlCollapse1 back off when more than one item is selected.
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
            RemoveTab(TabFrmHtRg)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Both modify-mode apply buttons start hidden; ModifyRadioButton_CheckedChanged shows them and
    ''' places them under the active panels.
    ''' </summary>
    Private Sub formHtRg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ApplyDataButton.Visible = False
            ApplyPlaneButton.Visible = False
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Handles both location radio buttons, so one switch runs it twice; each run looks only at
    ''' RegionRadioButton, so both runs reach the same layout.
    ''' </summary>
    Private Sub AssocRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssocRadioButton.CheckedChanged, _
        RegionRadioButton.CheckedChanged
        Try
            ' Skipped while MDI3D is initializing.
            If MDI3D.Initializing = True Then Exit Sub
            If RegionRadioButton.Checked Then 'REGION
                ' The region panel takes the association panel's spot, so only one of the two
                ' occupies that place at a time.
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                ' In modify mode, ApplyPlaneButton follows the visible location panel with a
                ' 3-pixel gap.
                If ModifyRadioButton.Checked Then
                    ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                End If
                ' Region entry puts the main window into point and key-plane selection and hides
                ' its point options panel.
                MDI3D.PointRadioButton.Checked = True
                MDI3D.KeyPlanesRadioButton.Checked = True
                MDI3D.PointPanel.Hide()
                PerBlkSolRadioButton.Text = "per Region"
            Else
                ' Association entry puts the main window into object selection, matching blocks or
                ' solids to BlocksRadioButton.
                MDI3D.ObjectRadioButton.Checked = True
                If BlocksRadioButton.Checked Then
                    MDI3D.BlockRadioButton.Checked = True
                Else
                    MDI3D.SolidRadioButton.Checked = True
                End If
                MDI3D.ObjectPanel.Hide()
                If BlocksRadioButton.Checked Then 'ASSOC BLOCKS
                    PerBlkSolRadioButton.Text = "per Block"
                Else 'ASSOC SOLIDS
                    PerBlkSolRadioButton.Text = "per Solid"
                End If
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                If ModifyRadioButton.Checked Then
                    ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Switches between modify layout (list, two apply buttons, centred close button) and create
    ''' layout (name box, ApplyButton, fresh default name).
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If ModifyRadioButton.Checked Then
                RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                ApplyPlaneButton.Visible = True
                ApplyButton.Visible = False
                ' Centres the close button: for a 300-pixel panel and an 80-pixel button, Left =
                ' 150 - 40 = 110.
                CloseButton.Left = CInt((pnlBottom.Width / 2) - (CloseButton.Width / 2))
                If AssocRadioButton.Checked Then
                    ApplyPlaneButton.Top = AssocPanel.Top + AssocPanel.Height + 3
                Else
                    ApplyPlaneButton.Top = RegionPanel.Top + RegionPanel.Height + 3
                End If
                If ConstantRadioButton.Checked Then
                    ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height + 3
                Else
                    ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height + 3
                End If
                ' SelectedItem is the first selected item; CtlCollapse3 shows only when it is
                ' region-based (PlaneSW = 1) and stays hidden with no selection.
                If NameListBox.SelectedItems.Count > 0 Then
                    If CType(NameListBox.SelectedItem, HeatedVolume).PlaneSW = 1 Then
                        CtlCollapse3.Visible = True
                    Else
                        CtlCollapse3.Visible = False
                    End If
                Else
                    CtlCollapse3.Visible = False
                End If
            Else
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                ApplyPlaneButton.Visible = False
                ' In create mode, the close button sits just right of ApplyButton with a 3-pixel
                ' gap.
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
    ''' Stacks the table/function control in the constant panel's spot, and in modify mode keeps
    ''' ApplyDataButton 3 pixels below whichever one is visible.
    ''' </summary>
    Private Sub VariableRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VariableRadioButton.CheckedChanged
        Try
            If VariableRadioButton.Checked Then
                CtrlTabFuns1.Top = ConstantPanel.Top
                ConstantPanel.Visible = False
                CtrlTabFuns1.Visible = True
                If ModifyRadioButton.Checked Then
                    ApplyDataButton.Top = CtrlTabFuns1.Top + CtrlTabFuns1.Height + 3
                End If
            Else
                CtrlTabFuns1.Visible = False
                ConstantPanel.Visible = True
                If ModifyRadioButton.Checked Then
                    ApplyDataButton.Top = ConstantPanel.Top + ConstantPanel.Height + 3
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub CloseButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmHtRg)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' In modify mode, sends the include flag for all selected items in one call, e.g.
    ''' "[HeatedVolume A][HeatedVolume B]".
    ''' </summary>
    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Dim modify As Boolean
        Try
            'see if name box has a selected name otherwise, exit procedure
            If NameListBox.SelectedItems.Count = 0 Then Exit Sub
            modify = False
            If ModifyRadioButton.Checked Then
                Dim names As String = ""
                For i As Int32 = 0 To NameListBox.SelectedItems.Count - 1
                    Dim h As HeatedVolume = CType(NameListBox.SelectedItems.Item(i), HeatedVolume)
                    ' A call is made only if at least one selected item differs from the box, so
                    ' loading an item's own value into the box sends nothing.
                    If h.Include <> IncludeCheckBox.Checked Then
                        modify = True
                    End If
                    names += "[HeatedVolume " & h.Name & "]"
                Next
                If modify Then
                    ' A fresh instance serves only as the target of the batch call; the items are
                    ' identified by the names string.
                    Dim hv As New HeatedVolume
                    hv.modify_BCs_include(names, IncludeCheckBox.Checked)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' On each show, reloads tables/functions and the list, gives a fresh default name and resets
    ''' the main window's selection mode to the current location type.
    ''' </summary>
    Private Sub formHtRg_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Visible = True Then
                ' While set, selection events raised by RefreshListBox return before loading an
                ' item into the controls; Finally clears it even after an error.
                isRefreshing = True
                User.UpdateCtlTabsFunsOnForm(CtrlTabFuns1)
                If ModifyRadioButton.Checked Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If
                newName(NameTextBox.Text)
                If AssocRadioButton.Checked = True Then
                    MDI3D.ObjectRadioButton.Checked = True
                    If BlocksRadioButton.Checked Then
                        MDI3D.BlockRadioButton.Checked = True
                    Else
                        MDI3D.SolidRadioButton.Checked = True
                    End If
                    MDI3D.ObjectPanel.Hide()
                Else
                    MDI3D.PointRadioButton.Checked = True
                    MDI3D.KeyPlanesRadioButton.Checked = True
                    MDI3D.PointPanel.Hide()
                End If
            End If
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SizeChanged
        Try
            ' In modify mode, HidePanel stays 1 pixel below the list as the list resizes.
            If ModifyRadioButton.Checked Then HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' One button serves both actions: checked means Copy with CopyPanel enabled, unchecked means
    ''' Move with CopyPanel disabled.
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
    ''' Builds a create call from the controls; only CreateRadioButton mode creates, but the name,
    ''' selection and geometry box are reset either way.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim plane As Byte
            Dim tval As Byte
            Dim geom As String = ""
            Dim Functions As String = ""
            Dim funsw As Byte = 0
            Dim dist As Boolean = False
            Dim blks As Boolean = False
            Dim index_ As Int32

            ' Region gives plane 1 after the coordinate check; if the check raises, the Catch
            ' reports it and nothing is created.
            If RegionRadioButton.Checked = True Then
                plane = 1
                User.check_region_coords(X1TextBox.Text, X2TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text)
            ElseIf AssocRadioButton.Checked = True Then
                plane = 0
                ' Joins the non-blank lines with trailing spaces, e.g. lines "B1", "", "B2" give
                ' "[B1 B2 " before trimming and then "]".
                geom = "["
                For index_ = 0 To SurfSolTextBox.Lines.Length - 1
                    If SurfSolTextBox.Lines(index_) <> "" Then
                        geom += SurfSolTextBox.Lines(index_) & " "
                    End If
                Next
                User.TrimBlankSpaceFromEnd(geom)
                geom += "]"
                ' Tells the create call whether the names in geom are blocks or solids.
                If BlocksRadioButton.Checked Then
                    blks = True
                Else
                    blks = False
                End If
            End If
            ' tval 1 means the volume basis; otherwise dist picks total-distributed (True) or per
            ' block/solid/region (False); with tval 1 dist stays False.
            If VolumeRadioButton.Checked Then
                tval = 1
            Else
                tval = 0
                If TotalDistRadioButton.Checked Then
                    dist = True
                Else
                    dist = False
                End If
            End If
            ' funsw 0 sends constant heat with no names; funsw 1 sends the bracketed names from
            ' the table/function list.
            If ConstantRadioButton.Checked = True Then
                funsw = 0
                Functions = ""
            ElseIf VariableRadioButton.Checked = True Then
                funsw = 1
                Functions = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If
            If CreateRadioButton.Checked Then
                Dim HvolObj As New HeatedVolume
                HvolObj.create_HeatedVolume(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, _
                    Z1TextBox.Text, X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, plane, geom, funsw, _
                    Functions, IncludeCheckBox.Checked, HeatTextBox.Text, tval, blks, dist)
            End If
            ' A new default name and an empty geometry box prepare the form for the next create.
            newName(NameTextBox.Text)
            User.resetTextBoxSelection()
            SurfSolTextBox.Clear()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Set while controls are filled from code; NameListBox_SelectedIndexChanged and
    ''' HideCheckBox_CheckedChanged return early while it is True.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Loads the first selected item into the controls and highlights every selected item; setting
    ''' radio buttons here fires their own handlers, which move panels and change the main window's
    ''' selection mode.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            ' With nothing selected, all three panels are disabled and nothing is loaded or drawn.
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
                Exit Sub
            Else
                EnablePanels()
            End If
            ' Per-item editing in CtlCollapse1 is allowed only with exactly one item selected.
            If NameListBox.SelectedItems.Count = 1 Then
                CtlCollapse1.Enabled = True
            Else
                CtlCollapse1.Enabled = False
            End If
            If isRefreshing = True Then Exit Sub
            Dim HVol As HeatedVolume = CType(NameListBox.SelectedItem, HeatedVolume)
            NameTextBox.Text = HVol.Name
            If HVol.PlaneSW = 1 Then
                CtlCollapse3.Visible = True
                RegionRadioButton.Checked = True
                X1TextBox.Text = HVol.X1user
                Y1TextBox.Text = HVol.Y1user
                Z1TextBox.Text = HVol.Z1user
                X2TextBox.Text = HVol.X2user
                Y2TextBox.Text = HVol.Y2user
                Z2TextBox.Text = HVol.Z2user
            Else
                CtlCollapse3.Visible = False
                AssocRadioButton.Checked = True
                ' Cleared first, then one block or solid per line, each followed by a newline.
                SurfSolTextBox.Text = ""
                If HVol.blnBlocks Then 'BLOCK
                    BlocksRadioButton.Checked = True
                    For i As Int32 = 0 To HVol.Blocks.Count - 1
                        SurfSolTextBox.Text += HVol.Blocks.Item(i).ToString & vbNewLine
                    Next
                Else 'SOLID
                    SolidsRadioButton.Checked = True
                    For i As Int32 = 0 To HVol.Solids.Count - 1
                        SurfSolTextBox.Text += HVol.Solids.Item(i).ToString & vbNewLine
                    Next
                End If
            End If
            ' Variable data rebuilds the list with tables first, then functions; constant data
            ' shows only the heat value.
            If HVol.DataSW = 1 Then
                VariableRadioButton.Checked = True
                CtrlTabFuns1.TabFunListBox.Items.Clear()
                For i As Int32 = 0 To HVol.Tables.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(HVol.Tables.Item(i))
                Next
                For i As Int32 = 0 To HVol.Functs.Count - 1
                    CtrlTabFuns1.TabFunListBox.Items.Add(HVol.Functs.Item(i))
                Next
            Else
                ConstantRadioButton.Checked = True
                HeatTextBox.Text = HVol.Heat
            End If
            ' TotVolSW 1 selects the volume basis; otherwise blnDistribute chooses
            ' total-distributed or per block/solid.
            If HVol.TotVolSW = 1 Then
                VolumeRadioButton.Checked = True
            Else
                If HVol.blnDistribute Then
                    TotalDistRadioButton.Checked = True
                Else
                    PerBlkSolRadioButton.Checked = True
                End If
            End If
            ' Wrapping this assignment keeps HideCheckBox_CheckedChanged from writing the loaded
            ' value back; the include box below is not wrapped because its handler compares values
            ' instead.
            isRefreshing = True
            HideCheckBox.Checked = HVol.Hidden
            isRefreshing = False
            IncludeCheckBox.Checked = HVol.Include
            ' Clears old highlights; for a single association-based item, CurrentGeometry is then
            ' replaced by its blocks or solids before the selected items are drawn.
            Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
            If NameListBox.SelectedItems.Count = 1 _
                AndAlso HVol.PlaneSW = 0 Then
                CurrentGeometry.Clear()
                If HVol.blnBlocks Then 'block
                    For Each B As GlbBlk.Block In HVol.Blocks
                        CurrentGeometry.Add(B)
                    Next
                Else
                    For Each sol As GlbGeom.Solid In HVol.Solids
                        CurrentGeometry.Add(sol)
                    Next
                End If
            End If
            For Each HeatVol As HeatedVolume In NameListBox.SelectedItems
                Draw_HVol(HeatVol, True)
            Next
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sends the same location to each selected item in a separate call; the association names come
    ''' from getStringFromMLTextBox rather than the line loop used by ApplyButton.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Try
            Dim plane As Byte
            Dim Geom As String = ""
            If RegionRadioButton.Checked Then  'region button
                plane = 1
                User.check_region_coords(X1TextBox.Text, X2TextBox.Text, Y1TextBox.Text, _
                    Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text)
            ElseIf AssocRadioButton.Checked Then
                plane = 0
                Geom = "[" & User.getStringFromMLTextBox(SurfSolTextBox) & "]"
            End If
            For i As Int32 = 0 To NameListBox.SelectedItems.Count - 1
                Dim h As HeatedVolume = CType(NameListBox.SelectedItems(i), HeatedVolume)
                h.modify_HeatedVolume_plane(h.Name, X1TextBox.Text, Y1TextBox.Text, _
                    Z1TextBox.Text, X2TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, plane, Geom, BlocksRadioButton.Checked)
            Next
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sends heat data for all selected items in one call, with the same tval, dist and funsw rules
    ''' as ApplyButton.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim tab_funcs As String = ""
            Dim funsw As Byte = 0
            Dim dist As Boolean = False
            Dim tval As Byte = 0

            If VolumeRadioButton.Checked Then
                tval = 1
            Else
                tval = 0
                If TotalDistRadioButton.Checked Then
                    dist = True
                Else
                    dist = False
                End If
            End If

            If ConstantRadioButton.Checked = True Then 'constant
                funsw = 0
                tab_funcs = ""
            ElseIf VariableRadioButton.Checked = True Then 'variable
                funsw = 1
                tab_funcs = "[" & User.getNamesFromListBox(CtrlTabFuns1.TabFunListBox) & "]"
            End If
            Dim names As String = ""
            ' Names are space-separated without brackets, e.g. "A B " before trimming, unlike the
            ' "[HeatedVolume A]" form used by the include and hide calls.
            For i As Int32 = 0 To NameListBox.SelectedItems.Count - 1
                Dim hv As HeatedVolume = CType(NameListBox.SelectedItems(i), HeatedVolume)
                names += hv.Name & " "
            Next
            User.TrimBlankSpaceFromEnd(names)
            Dim hvo As New HeatedVolume
            hvo.modify_heatedvolumes_data(names, funsw, tab_funcs, HeatTextBox.Text, tval, dist)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes all selected items in one call, then refreshes the list and redraws the
    ''' boundary-condition changes.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim names As String = ""
            'ditermine which boundary conditions are selected to be deleted
            For i As Int32 = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim bnd As GlbBC.BC = CType(NameListBox.SelectedItems(i), GlbBC.BC)
                names += "[" & bnd.GetType.Name & " " & bnd.Name & "]"
            Next
            ' A Convection instance serves only as the target of the call; the items to delete are
            ' named by the string.
            Dim c As New BCConvection.Convection
            c.delete_BCs(names)
            RefreshListBox()
            Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Copies or moves all selected items by the dX/dY/dZ box values in one call, using the same
    ''' "[TypeName Name]" tags as delete.
    ''' </summary>
    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            'Determine which BCs are selected to copy/move
            Dim names As String = ""
            For i As Int32 = 0 To NameListBox.SelectedItems.Count - 1
                Dim cnd As GlbBC.BC = CType(NameListBox.SelectedItems(i), GlbBC.BC)
                names += "[" & cnd.GetType.Name & " " & cnd.Name & "]"
            Next
            Dim c As New BCCurrent.Current
            ' Only copy passes a copy count and refreshes the list afterwards; move keeps the list
            ' as it is.
            If CopyCheckBox.Checked = True Then
                c.copy_BCs(names, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CopiesNumericUpDown.Value)
                RefreshListBox()
            Else
                c.move_BCs(names, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If
            Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Refills the list from the model's heated-volume collection and disables the panels if the
    ''' refill leaves nothing selected.
    ''' </summary>
    Public Sub RefreshListBox()
        User.RefreshListboxDict(NameListBox, GlbModelE.EMod.BCHeatedVolumes, 10)
        If NameListBox.SelectedItems.Count = 0 Then DisablePanels()
    End Sub
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            ' Returns when the list has no current text or the box is being filled from code;
            ' otherwise sends one hidden-flag call for all selected items.
            If NameListBox.Text = "" Then Exit Sub
            If isRefreshing = True Then Exit Sub
            Dim names As String = ""
            For i As Int32 = 0 To NameListBox.SelectedItems.Count - 1
                Dim bnd As HeatedVolume = CType(NameListBox.SelectedItems.Item(i), HeatedVolume)
                names += "[HeatedVolume " & bnd.Name & "]"
            Next
            Dim c As New HeatedVolume
            c.modify_BCs_hidden(names, HideCheckBox.Checked)
            Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Applies the hidden flag to every heated volume in the model collection, not only the
    ''' selected ones.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Try
            Dim names As String = ""
            For Each bnd As HeatedVolume In GlbModelE.EMod.BCHeatedVolumes.Values()
                names += "[HeatedVolume " & bnd.Name & "]"
            Next
            Dim c As New HeatedVolume
            c.modify_BCs_hidden(names, HideAllCheckBox.Checked)
            Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each coordinate box click records which box is active: X1 TopMin, Y1 MidMin, Z1 BotMin, and
    ''' the X2/Y2/Z2 boxes the matching Max values.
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
    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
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
    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        Try
            ResetRegion()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets all six coordinates to "0" and clears the recorded active box.
    ''' </summary>
    Private Sub ResetRegion()
        X1TextBox.Text = "0"
        X2TextBox.Text = "0"
        Y1TextBox.Text = "0"
        Y2TextBox.Text = "0"
        Z1TextBox.Text = "0"
        Z2TextBox.Text = "0"
        User.resetTextBoxSelection()
    End Sub
    ''' <summary>
    ''' The move offset boxes record xMove, yMove or zMove the same way.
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
    ''' <summary>
    ''' Handles only SolidsRadioButton; checking Blocks unchecks Solids and runs the else branch, so
    ''' one handler covers both choices.
    ''' </summary>
    Private Sub SolidsRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidsRadioButton.CheckedChanged
        Try
            If SolidsRadioButton.Checked Then  'ASSOC SOLIDS
                MDI3D.ObjectRadioButton.Checked = True
                MDI3D.SolidRadioButton.Checked = True
                MDI3D.ObjectPanel.Hide()
                PerBlkSolRadioButton.Text = "per Solid"
            Else  'ASSOC BLOCKS
                MDI3D.ObjectRadioButton.Checked = True
                MDI3D.BlockRadioButton.Checked = True
                MDI3D.ObjectPanel.Hide()
                PerBlkSolRadioButton.Text = "per Block"
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    ''' <summary>
    ''' The per-volume unit labels show only with the volume basis.
    ''' </summary>
    Private Sub VolumeRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolumeRadioButton.CheckedChanged
        Try
            lblPerCubic.Visible = VolumeRadioButton.Checked
            UnitLabelPerVolume.Visible = VolumeRadioButton.Checked
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
End Class
