' Handles the list table's events and context-menu actions for the current model, EMod. Row
' selection drives highlight drawing, and the rows feed group creation, group deletion, solid
' priority moves and bulk solid edits. Most actions read each selected row's name (column 1) and
' type (column 7) into a "[type name]" string, pass it to a Group or Solid method, then reload the
' list and sort it by column 10. Reloads can also wait for the Activated handler, which reads
' User.TreeViewNeedsUpdate, User.ListViewNeedsUpdate and ComboModifying. EditingStopped stores the
' edited text in the form field newValue.
Imports XPTable.Models

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renames a boundary condition: the cell's current text is the old name and the name argument
    ''' is the new one, passed together with typeStr. On failure the list is flagged for reload so
    ''' the Activated handler redraws it from the model, and the exception is rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub ListViewChangeBCName(ByVal name As String, ByVal cel As Cell, ByVal typeStr As String)

        Dim current As New BCCurrent.Current
        Try
            current.modify_BC_name(name, cel.Text, typeStr)
        Catch ex As Exception
            ' Setting the flag before rethrowing means the next activation reloads the list, so
            ' the cell stops showing an edit the model refused.
            User.ListViewNeedsUpdate = True
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies the editor's text into newValue for number, text and combo editors. For any other
    ''' editor newValue keeps its earlier value. Any exception is dropped, so a failed read also
    ''' leaves newValue unchanged.
    ''' </summary>
    Private Sub Table1_EditingStopped(ByVal sender As Object, ByVal e As XPTable.Events.CellEditEventArgs) Handles Table1.EditingStopped
        Try
            If TypeOf e.Editor Is XPTable.Editors.NumberCellEditor Then
                newValue = CType(e.Editor, XPTable.Editors.NumberCellEditor).TextBox.Text
            ElseIf TypeOf e.Editor Is XPTable.Editors.TextCellEditor Then
                newValue = CType(e.Editor, XPTable.Editors.TextCellEditor).TextBox.Text
            ElseIf TypeOf e.Editor Is XPTable.Editors.ComboBoxCellEditor Then
                ' The combo editor's text is read through the DropDownCellEditor type's Text
                ' property rather than a TextBox.
                newValue = CType(e.Editor, XPTable.Editors.DropDownCellEditor).Text
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the highlight from the whole current selection instead of adding to it. First it
    ''' clears CurrentGeometry and all highlights, then draws each selected row according to its
    ''' lowercased type, and finally refreshes the graphics once after the loop.
    ''' </summary>
    Private Sub Table1_CellClick(ByVal sender As Object, ByVal e As XPTable.Events.CellMouseEventArgs) Handles Table1.CellClick
        Try
            'Unselect previously selected objects and reselect
            CurrentGeometry.Clear()
            Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)

            For Each rows As Row In Table1.SelectedItems
                Dim modifierName As String = ""
                Dim modifierType As String = ""
                modifierName = Table1.TableModel(rows.Index, 1).Text
                modifierType = Table1.TableModel(rows.Index, 7).Text

                ' Pen P is used only by the solid branch; the link branch makes its own pen and
                ' brush in the same highlight color.
                Dim P As Pen = New Pen(EMod.HighlightColor)
                Select Case modifierType.ToLower
                    Case "convection"
                        Draw_Conv(EMod.BCConvections(modifierName), True)
                    Case "current"
                        Draw_Curr(EMod.BCCurrents(modifierName), True)
                    Case "heatedvolume"
                        Draw_HVol(EMod.BCHeatedVolumes(modifierName), True)
                    Case "heatflux"
                        Draw_HFlux(EMod.BCHeatFluxes(modifierName), True)
                    Case "pointsource"
                        Draw_PSource(EMod.BCPointSources(modifierName), True)
                    Case "radiation"
                        Draw_Rad(EMod.BCRadiations(modifierName), True)
                    Case "resistance"
                        Draw_Resist(EMod.BCResistances(modifierName), True)
                    Case "temperature"
                        Draw_Temp(EMod.BCTemperatures(modifierName), True)
                    Case "velocity"
                        Draw_Vel(EMod.BCVelocities(modifierName), True)
                    Case "voltage"
                        Draw_Volt(EMod.BCVoltages(modifierName), True)
                    Case "link"
                        Draw_Link(EMod.Links(modifierName), New Pen(EMod.HighlightColor), New SolidBrush(EMod.HighlightColor), False, Draw2DWindow.All, False)
                    ' A type matching none of the names above is handled only when isSolidTypeName
                    ' accepts it; otherwise the row draws nothing.
                    Case Else
                        If isSolidTypeName(modifierType) Then
                            Dim sol As Solid = EMod.Solid_GetByName(modifierName)
                            ' The solid joins CurrentGeometry even when it is excluded, but it is
                            ' drawn only when Include is True.
                            CurrentGeometry.Add(sol)
                            If sol.Include = True Then
                                Draw_SolidBlocks(sol, P, True)
                            End If
                            ' The text boxes are updated once per solid row, after that solid has
                            ' been added to CurrentGeometry.
                            MDI3D.setTextBoxesWithSelections(False)
                        End If
                End Select
            Next
            RefreshGraphics()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected rows to a group chosen or typed in a small dialog. The combo lists the
    ''' model's existing groups, and its text is passed as the group name. After create_group, a
    ''' node with that name is added under the current model's "By Group" node unless one already
    ''' matches regardless of case.
    ''' </summary>
    Private Sub AddToGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToGroupToolStripMenuItem.Click
        Try
            ' An empty selection raises an exception, which the Catch below reports, so the dialog
            ' never opens.
            If Table1.SelectedItems.Length = 0 Then Throw New Exception("No objects selected to add to the group")

            Dim grp As New Group
            Dim membersstr As String = ""
            For Each rows As Row In Table1.SelectedItems
                Dim modifierName As String = ""
                Dim modifierType As String = ""
                modifierName = Table1.TableModel(rows.Index, 1).Text
                modifierType = Table1.TableModel(rows.Index, 7).Text
                ' For rows (cuboid, A) and (current, B) the string becomes "[cuboid A][current
                ' B]", with no separators between entries.
                membersstr += "[" & modifierType & " " & modifierName & "]"
            Next

            Dim groupForm As New Form
            Dim btn As New Button
            Dim combo As New ComboBox
            groupForm.Controls.Add(combo)
            groupForm.Controls.Add(btn)
            ' The button sits 3 pixels below the combo, and the form is sized around the two
            ' controls.
            btn.Top = combo.Top + combo.Height + 3
            btn.DialogResult = DialogResult.OK
            btn.Text = "Add"
            groupForm.Width = combo.Width + 15
            groupForm.Height = (btn.Top + btn.Height) + 35
            groupForm.Text = "Add to Group"
            groupForm.ControlBox = True
            groupForm.MinimizeBox = False
            groupForm.MaximizeBox = False
            ' AcceptButton lets Enter close the dialog with OK; closing it any other way skips the
            ' group change.
            groupForm.AcceptButton = btn

            For Each g As Group In EMod.Groups
                combo.Items.Add(g)
            Next

            If groupForm.ShowDialog = DialogResult.OK Then

                grp.create_group(combo.Text, membersstr)

                ' Only the top-level node whose text equals EMod.Name gets the new group node.
                For Each node As TreeNode In TreeView1.Nodes
                    If node.Text = EMod.Name Then
                        For Each child As TreeNode In node.Nodes
                            If child.Text = "By Group" Then
                                For Each grandchild As TreeNode In child.Nodes
                                    If grandchild.Text.ToLower = combo.Text.ToLower Then
                                        ' An existing node with the same name ends the whole
                                        ' handler, so a group already shown in the tree gets no
                                        ' duplicate node.
                                        Exit Sub
                                    End If
                                Next
                                Dim newnode As New TreeNode(combo.Text)
                                child.Nodes.Add(newnode)
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteGroupsOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteGroupsOnlyToolStripMenuItem.Click
        Try
            ' Differs from the members variant only in passing False to DeleteGroups.
            DeleteGroups(False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DeleteGroupsMembersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteGroupsMembersToolStripMenuItem.Click
        Try
            ' Passing True asks delete_groups to remove the groups' members as well.
            DeleteGroups(True)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Group names checked under each model's "By Group" node are joined into one space-separated
    ''' string, such as "G1 G2 ", and deleted in one call per model. EMod is switched to each model while
    ''' walking the tree and put back after the tree and list are reloaded, or when a step throws.
    ''' </summary>
    Private Sub DeleteGroups(ByVal DeleteBCsGeom As Boolean)
        Dim nodeCollection As TreeNodeCollection = TreeView1.Nodes
        Dim tmpSavedModel As EModel = EMod
        Dim groupstr As String = ""

        Try
            For Each node As TreeNode In nodeCollection
                ' EMod is reassigned for every top-level node, so each model's checked groups are
                ' deleted from that model before the next node is walked.
                EMod = User.getObjectFromList(node.Text, GlbModels)
                For Each child As TreeNode In node.Nodes
                    If child.Text = "By Group" Then
                        For Each grandchild As TreeNode In child.Nodes
                            If grandchild.Checked = True Then
                                groupstr += grandchild.Text & " "
                            End If
                        Next
                    End If
                Next
                ' A model with no checked groups under "By Group" makes no delete call. groupstr
                ' is cleared after each call, so one model's names are never sent to the next
                ' model.
                If groupstr <> "" Then
                    Dim grp As New Group
                    grp.delete_groups(groupstr, DeleteBCsGeom)
                    groupstr = ""
                End If
            Next

            Load_Tree()
            LoadPreviouslyCheckedBoxes()
            Load_ListViewCheckBoxes()
        Finally
            EMod = tmpSavedModel
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected rows to a priority index typed in a dialog. The text is passed to
    ''' set_priority as typed, with no checking here. The list is then reloaded and sorted ascending
    ''' by column 10, the same column the reverse dialog reads as its start index.
    ''' </summary>
    Private Sub MoveToIndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToIndexToolStripMenuItem.Click
        Try
            Dim PriorityForm As New Form
            Dim btn As New Button
            Dim txtbox As New TextBox
            PriorityForm.Controls.Add(txtbox)
            PriorityForm.Controls.Add(btn)
            btn.Top = txtbox.Top + txtbox.Height + 3
            btn.DialogResult = DialogResult.OK
            btn.Text = "OK"
            PriorityForm.Width = txtbox.Width + 15
            PriorityForm.Height = (btn.Top + btn.Height) + 35
            PriorityForm.Text = "Move to Index"
            PriorityForm.ControlBox = True
            PriorityForm.MinimizeBox = False
            PriorityForm.MaximizeBox = False
            PriorityForm.AcceptButton = btn
            ' The default of "0" gives the same target as Move to Top.
            txtbox.Text = "0"
            If PriorityForm.ShowDialog = DialogResult.OK Then
                Dim membersstr As String = ""
                ' With no rows selected, membersstr stays empty and set_priority is still called
                ' with it.
                For Each rows As Row In Table1.SelectedItems
                    Dim modifierName As String = ""
                    Dim modifierType As String = ""
                    modifierName = Table1.TableModel(rows.Index, 1).Text
                    modifierType = Table1.TableModel(rows.Index, 7).Text
                    membersstr += "[" & modifierType & " " & modifierName & "]"
                Next
                Dim sol As New Solid
                sol.set_priority(membersstr, txtbox.Text)
                Load_ListViewCheckBoxes()
                Table1.Sort(10, SortOrder.Ascending)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Move to Index, with no dialog and the index fixed at "0".
    ''' </summary>
    Private Sub MoveToTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToTopToolStripMenuItem.Click
        Try
            Dim membersstr As String = ""
            For Each rows As Row In Table1.SelectedItems
                Dim modifierName As String = ""
                Dim modifierType As String = ""
                modifierName = Table1.TableModel(rows.Index, 1).Text
                modifierType = Table1.TableModel(rows.Index, 7).Text
                membersstr += "[" & modifierType & " " & modifierName & "]"
            Next
            Dim sol As New Solid
            sol.set_priority(membersstr, "0")
            Load_ListViewCheckBoxes()
            Table1.Sort(10, SortOrder.Ascending)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Move to Top, with the model's solid count as the index.
    ''' </summary>
    Private Sub MoveToBottomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToBottomToolStripMenuItem.Click
        Try
            Dim membersstr As String = ""
            For Each rows As Row In Table1.SelectedItems
                Dim modifierName As String = ""
                Dim modifierType As String = ""
                modifierName = Table1.TableModel(rows.Index, 1).Text
                modifierType = Table1.TableModel(rows.Index, 7).Text
                membersstr += "[" & modifierType & " " & modifierName & "]"
            Next
            Dim sol As New Solid
            ' Top uses 0, and Count is one past the last zero-based index: with 5 solids the
            ' target is 5, after every existing position. Count is passed as a number while the
            ' other handlers pass text.
            sol.set_priority(membersstr, EMod.Solids.Count)
            Load_ListViewCheckBoxes()
            Table1.Sort(10, SortOrder.Ascending)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a dialog like Move to Index, prefilled with the first selected row's column 10 value.
    ''' The typed text and the selected rows go to reverse_priority. An empty selection returns
    ''' quietly instead of raising an exception as Add to Group does.
    ''' </summary>
    Private Sub ReversePriorityToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReversePriorityToolStripMenuItem.Click
        Try
            If Table1.SelectedItems.Length = 0 Then Exit Sub

            Dim PriorityForm As New Form
            Dim btn As New Button
            Dim txtbox As New TextBox
            PriorityForm.Controls.Add(txtbox)
            PriorityForm.Controls.Add(btn)
            btn.Top = txtbox.Top + txtbox.Height + 3
            btn.DialogResult = DialogResult.OK
            btn.Text = "OK"
            PriorityForm.Width = txtbox.Width + 15
            PriorityForm.Height = (btn.Top + btn.Height) + 35
            PriorityForm.Text = "Move to Index"
            PriorityForm.ControlBox = True
            PriorityForm.MinimizeBox = False
            PriorityForm.MaximizeBox = False
            PriorityForm.AcceptButton = btn

            ' SelectedItems(0) is the first entry in the selection array, which need not be the
            ' row shown highest in the table.
            Dim firstRow As Row = Table1.SelectedItems(0)
            txtbox.Text = Table1.TableModel(firstRow.Index, 10).Text

            If PriorityForm.ShowDialog = DialogResult.OK Then
                Dim membersstr As String = ""
                For Each rows As Row In Table1.SelectedItems
                    Dim modifierName As String = ""
                    Dim modifierType As String = ""
                    modifierName = Table1.TableModel(rows.Index, 1).Text
                    modifierType = Table1.TableModel(rows.Index, 7).Text
                    membersstr += "[" & modifierType & " " & modifierName & "]"
                Next
                Dim sol As New Solid
                sol.reverse_priority(membersstr, txtbox.Text)
                Load_ListViewCheckBoxes()
                Table1.Sort(10, SortOrder.Ascending)
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs deferred reloads when the form regains focus. A tree update takes precedence and also
    ''' reloads the checked boxes and the list. A list-only update is skipped once while
    ''' ComboModifying is set, and that skip clears the flag. Neither update flag is cleared here.
    ''' </summary>
    Private Sub FormListView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If User.TreeViewNeedsUpdate Then
                Load_Tree()
                LoadPreviouslyCheckedBoxes()
                Load_ListViewCheckBoxes()
            ElseIf User.ListViewNeedsUpdate Then
                If Not ComboModifying Then
                    Load_ListViewCheckBoxes()
                Else
                    ComboModifying = False
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


    ''' <summary>
    ''' Applies the edit dialog's checked options to every selected solid. Rows whose type is not
    ''' one of six solid types are ignored. The first solid's name is passed to the dialog, and all
    ''' solid names are joined with spaces for the Solid methods. When more than one option group is
    ''' checked, a single combined call is made; when exactly one is checked, only its specific
    ''' method is called.
    ''' </summary>
    Private Sub MultipleSolidsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultipleSolidsToolStripMenuItem.Click
        Try
            Dim solidStr As String = ""
            Dim solidStrWONameStr As String = ""

            ' If rows are selected but none is a solid, solidStr stays empty, the dialog still
            ' opens with it, and the Solid methods later get an empty list.
            If Table1.SelectedItems.Length = 0 Then Throw New Exception("Please select solids in ListView first")

            Dim geomOpt As Boolean = True
            For Each rows As Row In Table1.SelectedItems
                Dim modifierName As String = ""
                Dim modifierType As String = ""
                modifierName = Table1.TableModel(rows.Index, 1).Text
                modifierType = Table1.TableModel(rows.Index, 7).Text.ToLower
                If modifierType = "cuboid" OrElse modifierType = "enclosure" OrElse modifierType = "prism" OrElse modifierType = "solid_userdefined" OrElse modifierType = "solid_imported" OrElse modifierType = "solid" Then
                    ' For solids A and B the list is "A B ", with a trailing space.
                    solidStrWONameStr += modifierName & " "
                    ' geomOpt is only a first-match flag here: it keeps the first solid's name in
                    ' solidStr.
                    If geomOpt = True Then
                        solidStr = modifierName
                        geomOpt = False
                    End If
                End If
            Next

            Dim f1 As New frmListViewSolEdit(solidStr)

            If f1.ShowDialog = DialogResult.OK Then
                With f1
                    Dim sol As New Solid
                    Dim crdfrm As String = ""
                    Dim xori As String = ""
                    Dim yori As String = ""
                    Dim zori As String = ""
                    Dim widthx As String = ""
                    Dim heighty As String = ""
                    Dim depthz As String = ""
                    Dim solname As String = ""
                    Dim sourcename As String = ""
                    Dim assemblyname As String = ""
                    Dim solidname As String = ""
                    Dim solcolor As String = ""
                    Dim solInclude As String = ""
                    Dim solHidden As String = ""
                    Dim solOverwrite As String = ""

                    Dim crdfrmOpt As Boolean = False
                    Dim xyzoriOpt As Boolean = False
                    Dim sizeOpt As Boolean = False
                    Dim materialOpt As Boolean = False
                    Dim SourceOpt As Boolean = False
                    Dim namesOpt As Boolean = False
                    Dim colorOpt As Boolean = False
                    Dim IncludeOpt As Boolean = False
                    Dim HideOpt As Boolean = False
                    Dim OverwriteOpt As Boolean = False
                    ' numofOptNonGeom counts option groups, not boxes: checking both X and Z
                    ' origin adds 1, and so does any mix of size axes.
                    Dim numofOptNonGeom As Integer = 0

                    If .CrdFrmCheckBox.Checked = True Then
                        crdfrmOpt = True
                        numofOptNonGeom += 1
                        crdfrm = .cboCoord.Text
                    End If
                    If .XoriCheckBox.Checked Or .YoriCheckBox.Checked Or .ZoriCheckBox.Checked Then
                        xyzoriOpt = True
                        numofOptNonGeom += 1
                        If .XoriCheckBox.Checked Then
                            ' An unchecked axis leaves its value as an empty string in both the
                            ' combined and the single-option calls.
                            xori = .XoriTextBox.Text
                        End If
                        If .YoriCheckBox.Checked Then
                            yori = .YoriTextBox.Text
                        End If
                        If .ZoriCheckBox.Checked Then
                            zori = .ZoriTextBox.Text
                        End If
                    End If
                    If .WidthXCheckBox.Checked Or .HeightYCheckBox.Checked Or .DepthZCheckBox.Checked Then
                        sizeOpt = True
                        numofOptNonGeom += 1
                        If .WidthXCheckBox.Checked Then
                            widthx = .WidthXTextBox.Text
                        End If
                        If .HeightYCheckBox.Checked Then
                            heighty = .HeightYTextBox.Text
                        End If
                        If .DepthZCheckBox.Checked Then
                            depthz = .DepthZTextBox.Text
                        End If
                    End If
                    If .MaterialCheckBox.Checked Then
                        materialOpt = True
                        numofOptNonGeom += 1
                        solname = .cboMat.Text
                    End If
                    If .AsmPrtCheckBox.Checked Then
                        SourceOpt = True
                        numofOptNonGeom += 1
                        sourcename = .cboPart.Text
                        assemblyname = .cboAsm.Text
                    End If
                    If .NameCheckBox.Checked Then
                        namesOpt = True
                        numofOptNonGeom += 1
                        solidname = .NameTextBox.Text
                    End If
                    If .SolidColorCheckBox.Checked Then
                        colorOpt = True
                        numofOptNonGeom += 1
                        ' The picture box's back color is passed on as a color name from
                        ' User.getColorName, not as a Color.
                        solcolor = User.getColorName(.Colorpicbox.BackColor)
                    End If
                    If .IncludeOptCheckBox.Checked Then
                        IncludeOpt = True
                        numofOptNonGeom += 1
                        ' CStr of a Boolean gives "True" or "False", so include, hidden and
                        ' overwrite travel as text.
                        solInclude = CStr(.IncludeCheckBox.Checked)
                    End If
                    If .HiddenOptCheckBox.Checked Then
                        HideOpt = True
                        numofOptNonGeom += 1
                        solHidden = CStr(.HiddenCheckBox.Checked)
                    End If
                    If .OverwriteOptCheckBox.Checked Then
                        OverwriteOpt = True
                        numofOptNonGeom += 1
                        solOverwrite = CStr(.OverwriteCheckBox.Checked)
                    End If


                    ' With nothing checked, the handler returns before any model change, list
                    ' reload or redraw.
                    If numofOptNonGeom = 0 Then Exit Sub
                    If numofOptNonGeom > 1 Then
                        ' The combined call receives every field; unchecked options arrive as
                        ' empty strings.
                        sol.modify_multiple_solids(solidStrWONameStr, crdfrm, xori, yori, zori, widthx, heighty, depthz, solname, sourcename, assemblyname, solidname, solcolor, solInclude, solHidden, solOverwrite)
                    Else
                        ' Exactly one of the flags below is True on this branch, so exactly one
                        ' modify call runs.
                        If crdfrmOpt = True Then sol.modify_solids_coordframe(solidStrWONameStr, crdfrm)
                        If xyzoriOpt = True Then sol.modify_solids_origin(solidStrWONameStr, xori, yori, zori)
                        If sizeOpt = True Then sol.modify_solids_size(solidStrWONameStr, widthx, heighty, depthz)
                        If materialOpt = True Then sol.modify_solids_material(solidStrWONameStr, solname)
                        If SourceOpt = True Then sol.modify_solids_part(solidStrWONameStr, sourcename, assemblyname)
                        If colorOpt = True Then sol.modify_solids_color(solidStrWONameStr, solcolor)
                        If IncludeOpt = True Then sol.modify_solids_include(solidStrWONameStr, solInclude)
                        If HideOpt = True Then sol.modify_solids_hidden(solidStrWONameStr, solHidden)
                        If OverwriteOpt = True Then sol.modify_solids_overwrite(solidStrWONameStr, solOverwrite)
                        If namesOpt = True Then sol.modify_solids_names(solidStrWONameStr, solidname)
                    End If
                    Load_ListViewCheckBoxes()

                    ' AndAlso binds tighter than OrElse, so color and material changes redraw only
                    ' when the current color mode matches them. For example, a material change
                    ' while coloring by Assembly does not redraw. Coordinate frame, origin, size,
                    ' include and hidden changes always redraw; name, part and overwrite changes
                    ' never do.
                    If crdfrmOpt OrElse xyzoriOpt OrElse sizeOpt OrElse IncludeOpt OrElse HideOpt OrElse (colorOpt AndAlso Color_Type() = formColor.ColorByEnum.Solid _
                            OrElse materialOpt AndAlso Color_Type() = formColor.ColorByEnum.Material) Then
                        Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
                    End If
                End With
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same "[type name]" string the handlers above build, from columns 7 and 1; it
    ''' returns an empty string when nothing is selected.
    ''' </summary>
    Private Function getSelectedObjectsInString() As String
        Dim solidsstr As String = ""
        For Each rows As Row In Table1.SelectedItems
            Dim modifierName As String = ""
            Dim modifierType As String = ""
            modifierName = Table1.TableModel(rows.Index, 1).Text
            modifierType = Table1.TableModel(rows.Index, 7).Text
            solidsstr += "[" & modifierType & " " & modifierName & "]"
        Next
        Return solidsstr
    End Function

    Private Sub ColorByMaterialToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByMaterialToolStripMenuItem.Click
        Try
            ' The color mode is set even when no model is loaded. Only the flag and the redraw
            ' below depend on EMod.
            SetColorType(formColor.ColorByEnum.Material, True)
            If EMod Is Nothing Then Exit Sub
            'Need update here to change ListView' Color column
            User.ListViewNeedsUpdate = True
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ColorByAssemblyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByAssemblyToolStripMenuItem.Click
        Try
            ' Same sequence as Color by Material, using the Assembly color mode.
            SetColorType(formColor.ColorByEnum.Assembly, True)
            If EMod Is Nothing Then Exit Sub
            'Need update here to change ListView' Color column
            User.ListViewNeedsUpdate = True
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub ColorByPartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorByPartToolStripMenuItem.Click
        Try
            ' Same sequence as Color by Material, using the Part color mode.
            SetColorType(formColor.ColorByEnum.Part, True)
            If EMod Is Nothing Then Exit Sub
            'Need update here to change ListView' Color column
            User.ListViewNeedsUpdate = True
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub


End Class
