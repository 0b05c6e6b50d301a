''' <summary>
''' Drives a tab page for creating, editing, copying, translating, deleting and regrouping the
''' blocks that make up solids in the model held in EMod. The user filters solids by type into
''' SolidListBox and picks one to list its blocks in BlockListBox. Picking blocks loads their
''' coordinates into the edit fields, and the drawing highlights follow each selection.
''' SetBlockPanel and the Create/Modify handler decide which panels are visible and enabled.
''' ApplyButton_Click reads the fields through GetXYZValues, calls the GlbBlk.Block methods that
''' change the model, and then redraws. The shared isRefreshing flag lets the selection handlers
''' skip their work while the lists are rebuilt as the form becomes visible.
''' </summary>
Public Class formBlock

    ''' <summary>
    ''' Set only while formBlock_VisibleChanged rebuilds the lists. While it is True the two
    ''' selection handlers return early, so clearing and restoring items neither loads fields nor
    ''' redraws highlights.
    ''' </summary>
    Dim isRefreshing As Boolean = False

    ''' <summary>
    ''' Shows the one options panel that matches the checked operation radio button, placing it at
    ''' DimPanel's left so every panel occupies the same spot. In Dimension mode chkIs2D chooses
    ''' between the 3D fields and the 2D fields. Translate and Copy share MoveCopyPanel and differ
    ''' only in whether CopyPanel is enabled. If no operation button is checked, visibility is left
    ''' unchanged.
    ''' </summary>
    Public Sub SetBlockPanel()
        If DimensionRadioButton.Checked Then
            Dim is2D As Boolean = chkIs2D.Checked
            pnl2Ddim.Left = DimPanel.Left
            MoveCopyPanel.Visible = False : MoveToSolPanel.Visible = False
            DimPanel.Visible = Not is2D : pnl2Ddim.Visible = is2D
        ElseIf TranslateRadioButton.Checked Then
            MoveCopyPanel.Left = DimPanel.Left
            DimPanel.Visible = False : pnl2Ddim.Visible = False
            CopyPanel.Enabled = False
            MoveCopyPanel.Visible = True : MoveToSolPanel.Visible = False
        ElseIf CopyRadioButton.Checked Then
            MoveCopyPanel.Left = DimPanel.Left
            DimPanel.Visible = False : pnl2Ddim.Visible = False
            CopyPanel.Enabled = True
            MoveCopyPanel.Visible = True : MoveToSolPanel.Visible = False
        ElseIf MoveToSolidRadioButton.Checked Then
            MoveToSolPanel.Left = DimPanel.Left
            DimPanel.Visible = False : pnl2Ddim.Visible = False
            MoveCopyPanel.Visible = False : MoveToSolPanel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all four operation buttons. A change of choice raises CheckedChanged on
    ''' both the unchecked and the newly checked button, and each call recomputes the panels from
    ''' the current state, so running twice gives the same result.
    ''' </summary>
    Private Sub DimensionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TranslateRadioButton.CheckedChanged, CopyRadioButton.CheckedChanged, MoveToSolidRadioButton.CheckedChanged, DimensionRadioButton.CheckedChanged
        Try
            SetBlockPanel()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the Create and Modify buttons and rearranges the layout. In Create mode
    ''' ListPanel is hidden, TopPanel is stacked 15 pixels below CreateModPanel, and BottomPanel
    ''' goes 15 pixels below TopPanel; for example, a CreateModPanel at Top 10 with Height 50 puts
    ''' TopPanel at 75. Modify mode shows the block list and stacks the panels under it instead.
    ''' </summary>
    Private Sub CreateRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateRadioButton.CheckedChanged, ModifyRadioButton.CheckedChanged
        Try
            If CreateRadioButton.Checked Then

                TopPanel.Top = CreateModPanel.Top + CreateModPanel.Height + 15
                BottomPanel.Top = TopPanel.Top + TopPanel.Height + 15

                ' A new block has no existing block to pick, so only the Dimension operation is
                ' offered and the edit fields are enabled straight away.
                ListPanel.Visible = False

                ' Turn on certain radiobuttons
                DimensionRadioButton.Enabled = True : TranslateRadioButton.Enabled = False
                CopyRadioButton.Enabled = False : MoveToSolidRadioButton.Enabled = False
                TopPanel.Enabled = True
            Else
                ' ListPanel takes BottomPanel's left edge so it lines up with the other panels.
                ListPanel.Left = BottomPanel.Left
                ListPanel.Visible = True

                TopPanel.Top = ListPanel.Top + ListPanel.Height + 15
                BottomPanel.Top = TopPanel.Top + TopPanel.Height + 15

                ' Turn on certain radiobuttons
                TranslateRadioButton.Enabled = True : CopyRadioButton.Enabled = True
                MoveToSolidRadioButton.Enabled = True

                ' The block list is reloaded for the selected solid. When no solid is selected,
                ' sol is Nothing and reading Components throws after the list has already been
                ' cleared, so the empty catch leaves the block list empty.
                Dim sol As GlbGeom.Solid
                Try
                    sol = SolidListBox.SelectedItem
                    BlockListBox.Items.Clear()
                    For Each b As GlbBlk.Block In sol.Components.Values
                        BlockListBox.Items.Add(b)
                    Next
                Catch ex As Exception

                End Try

                ' Modify operations act on chosen blocks, so the edit fields stay disabled until
                ' at least one block is selected.
                If BlockListBox.SelectedItems.Count > 0 Then
                    TopPanel.Enabled = True
                Else
                    TopPanel.Enabled = False
                End If

            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds BlockListBox from the Components values of the selected solid, which drops any
    ''' block selection. In Modify mode the edit fields are therefore disabled until the user picks
    ''' again. Any exception, such as no solid being selected, is swallowed and leaves the list as
    ''' it was at that point.
    ''' </summary>
    Sub RefreshBlockListBox()
        Try
            Dim sol As GlbGeom.Solid = SolidListBox.SelectedItem
            BlockListBox.Items.Clear()
            For Each b As GlbBlk.Block In sol.Components.Values
                BlockListBox.Items.Add(b)
            Next
            If ModifyRadioButton.Checked Then
                TopPanel.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SolidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidType.SelectedIndexChanged
        Try
            RefreshSolidListBox()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Refills SolidListBox from EMod.Solids, keeping only solids of the type named in SolidType:
    ''' All, Cuboid, Enclosure, Imported or Complex. Any other text leaves the list empty. Returns
    ''' without change while no model is loaded.
    ''' </summary>
    Sub RefreshSolidListBox()
        If EMod Is Nothing Then Exit Sub
        ' Remembered before clearing, because Items.Clear drops the selection.
        Dim selectedsolid As GlbGeom.Solid = SolidListBox.SelectedItem

        SolidListBox.Items.Clear()
        If SolidType.Text = "All" Then
            For Each sol As GlbGeom.Solid In EMod.Solids
                SolidListBox.Items.Add(sol)
            Next
        ElseIf SolidType.Text = "Cuboid" Then
            For Each sol As GlbGeom.Solid In EMod.Solids
                If TypeOf sol Is GlbGeom.Cuboid Then
                    SolidListBox.Items.Add(sol)
                End If
            Next
        ElseIf SolidType.Text = "Enclosure" Then
            For Each sol As GlbGeom.Solid In EMod.Solids
                If TypeOf sol Is GlbGeom.Enclosure Then
                    SolidListBox.Items.Add(sol)
                End If
            Next
        ElseIf SolidType.Text = "Imported" Then
            For Each sol As GlbGeom.Solid In EMod.Solids
                If TypeOf sol Is GlbGeom.Solid_Imported Then
                    SolidListBox.Items.Add(sol)
                End If
            Next
        ElseIf SolidType.Text = "Complex" Then
            For Each sol As GlbGeom.Solid In EMod.Solids
                If TypeOf sol Is GlbGeom.Solid_Complex Then
                    SolidListBox.Items.Add(sol)
                End If
            Next
        End If

        ' The earlier selection is restored only if the same solid survived the filter; restoring
        ' it raises SolidListBox_SelectedIndexChanged again.
        If selectedsolid IsNot Nothing AndAlso SolidListBox.Items.Contains(selectedsolid) Then
            SolidListBox.SelectedItem = selectedsolid
        End If
    End Sub

    ''' <summary>
    ''' Lists every solid, unfiltered, as the possible destinations for moving blocks to an existing
    ''' solid.
    ''' </summary>
    Public Sub RefreshMoveSolidListBox()
        If EMod Is Nothing Then Exit Sub
        MoveSolidListBox.Items.Clear()
        For Each solid As GlbGeom.Solid In EMod.Solids
            MoveSolidListBox.Items.Add(solid)
        Next
    End Sub

    ''' <summary>
    ''' When a solid is picked, shows its bounding coordinates, reloads its blocks and highlights it
    ''' in the drawing. A solid without components skips the coordinate fields and the solid
    ''' highlight, and only has old highlights cleared.
    ''' </summary>
    Private Sub SolidListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolidListBox.SelectedIndexChanged
        Try
            If SolidListBox.SelectedItems.Count > 0 Then
                ' Checked inside the count test, so a selection cleared during a rebuild also does
                ' nothing.
                If isRefreshing Then Exit Sub
                Dim solid As GlbGeom.Solid = SolidListBox.SelectedItem
                If solid.Components.Count > 0 Then
                    SolX1TextBox.Text = solid.Xmin : SolX2TextBox.Text = solid.Xmax
                    SolY1TextBox.Text = solid.Ymin : SolY2TextBox.Text = solid.Ymax
                    SolZ1TextBox.Text = solid.Zmin : SolZ2TextBox.Text = solid.Zmax

                    ' RefreshBlockListBox clears the block selection. Earlier highlights are then
                    ' cleared, the solid's blocks are drawn in the highlight colour, and
                    ' RefreshGraphics shows them.
                    RefreshBlockListBox()

                    '======================================================================================================================================================= VTK
                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                    Draw_SolidBlocks(solid, New Pen(EMod.HighlightColor), True)
                    RefreshGraphics()
                Else
                    RefreshBlockListBox()
                    Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first selected block into the edit fields and highlights every selected block. For
    ''' a 2D block the fields are permuted: txt2DX holds the coordinate of the fixed plane, and the
    ''' Y and Z field pairs hold the two in-plane ranges. This is the inverse of the mapping in
    ''' GetXYZValues.
    ''' </summary>
    Private Sub BlockListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlockListBox.SelectedIndexChanged
        Try
            If BlockListBox.SelectedItems.Count > 0 Then
                If isRefreshing Then Exit Sub
                TopPanel.Enabled = True

                Dim sc As GlbBlk.Block = BlockListBox.SelectedItem
                X1TextBox.Text = sc.X1user : X2TextBox.Text = sc.X2user
                Y1TextBox.Text = sc.Y1user : Y2TextBox.Text = sc.Y2user
                Z1TextBox.Text = sc.Z1user : Z2TextBox.Text = sc.Z2user
                CutOutCheckBox.Checked = sc.Cutout
                txtThickness.Text = sc.thickness

                ' Example: a TwoDY block with y1user 5, x from 0 to 10 and z from 2 to 4 shows
                ' txt2DX 5, txt2DY1/txt2DY2 as 0 and 10, and txt2DZ1/txt2DZ2 as 2 and 4. Cbodir
                ' index 1 then relabels these fields Y, X, Z. Setting chkIs2D also runs
                ' SetBlockPanel through its handler.
                Select Case sc.direction2D
                    Case GlbGeom.Direction2DEnum.ThreeD
                        chkIs2D.Checked = False
                    Case GlbGeom.Direction2DEnum.TwoDX
                        chkIs2D.Checked = True : cbodir.SelectedIndex = 0
                        txt2DX.Text = sc.x1user
                        txt2DY1.Text = sc.y1user : txt2DY2.Text = sc.y2user
                        txt2DZ1.Text = sc.z1user : txt2DZ2.Text = sc.z2user
                    Case GlbGeom.Direction2DEnum.TwoDY
                        chkIs2D.Checked = True : cbodir.SelectedIndex = 1
                        txt2DX.Text = sc.y1user
                        txt2DY1.Text = sc.x1user : txt2DY2.Text = sc.x2user
                        txt2DZ1.Text = sc.z1user : txt2DZ2.Text = sc.z2user
                    Case GlbGeom.Direction2DEnum.TwoDZ
                        chkIs2D.Checked = True : cbodir.SelectedIndex = 2
                        txt2DX.Text = sc.z1user
                        txt2DY1.Text = sc.x1user : txt2DY2.Text = sc.x2user
                        txt2DZ1.Text = sc.y1user : txt2DZ2.Text = sc.y2user
                End Select

                ' Dimension editing writes one block's coordinates. With several blocks selected
                ' it is therefore disabled, and a checked Dimension button is switched to
                ' Translate.
                If BlockListBox.SelectedItems.Count > 1 Then
                    If DimensionRadioButton.Checked Then TranslateRadioButton.Checked = True
                    DimensionRadioButton.Enabled = False
                Else
                    DimensionRadioButton.Enabled = True
                End If

                '======================================================================================================================================================= VTK
                Draw_Model(DrawEnum.Clear_Highlights, True, Draw2DWindow.All, False)
                ' Every selected block is highlighted, not only the one whose values fill the
                ' fields.
                For Each b As GlbBlk.Block In BlockListBox.SelectedItems
                    Draw_Block(b, New Pen(EMod.HighlightColor), False, True)
                Next
                RefreshGraphics()
            Else
                TopPanel.Enabled = False
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each time the tab is shown, both solid lists are rebuilt from the model under isRefreshing.
    ''' The Finally clears the flag even if a rebuild throws, so the selection handlers are not left
    ''' suppressed.
    ''' </summary>
    Private Sub formBlock_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Me.Visible = True Then
                isRefreshing = True
                RefreshSolidListBox()
                RefreshMoveSolidListBox()
                User.resetTextBoxSelection()
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            isRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Starts in the Modify layout, with the panels stacked 15 pixels apart below ListPanel. It
    ''' selects the first direction so cbodir_SelectedIndexChanged sets the 2D labels.
    ''' </summary>
    Private Sub formBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            TopPanel.Top = ListPanel.Top + ListPanel.Height + 15
            BottomPanel.Top = TopPanel.Top + TopPanel.Height + 15

            cbodir.SelectedIndex = 0
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through RemoveTab with this form's tab.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmBlock)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the chosen action to the model. It reads the coordinates once through GetXYZValues,
    ''' then creates a block, rewrites one block's dimensions, or shifts, copies or moves the
    ''' selected blocks, and finally redraws the geometry. Any thrown message, including the prompts
    ''' below, is reported through User.PrintErr and stops before the redraw.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim dir2d As GlbGeom.Direction2DEnum = GlbGeom.Direction2DEnum.ThreeD
            ' The thickness field's text is passed to create_block and modify_block as the
            ' argument after the 2D direction.
            Dim rotation As String = txtThickness.Text

            Dim x1 As String = ""
            Dim y1 As String = ""
            Dim z1 As String = ""
            Dim x2 As String = ""
            Dim y2 As String = ""
            Dim z2 As String = ""
            ' dir2d starts as ThreeD and changes only when chkIs2D is checked.
            GetXYZValues(x1, x2, y1, y2, z1, z2, dir2d)

            If CreateRadioButton.Checked Then
                Dim sol As GlbGeom.Solid = SolidListBox.SelectedItem
                Dim b As New GlbBlk.Block
                ' The new block goes into the selected solid with ID 0 and the model's first
                ' coordinate frame.
                b.create_block(sol.Name, 0, x1, y1, z1, x2, y2, z2, CutOutCheckBox.Checked, EMod.CoordFrames(0).Name, "", dir2d, rotation, True)
            Else
                If BlockListBox.SelectedItems.Count = 0 Then
                    Throw New Exception("Please select blocks first")
                Else
                    If DimensionRadioButton.Checked Then
                        Dim b As GlbBlk.Block = BlockListBox.SelectedItem
                        b.modify_block(b.Solid.Name, b.ID, x1, y1, z1, x2, y2, z2, CutOutCheckBox.Checked, dir2d, rotation)
                    Else
                        If TranslateRadioButton.Checked Then
                            For Each bl As GlbBlk.Block In BlockListBox.SelectedItems
                                ' Translate rewrites each selected block at its own user
                                ' coordinates shifted by the dX, dY and dZ fields, keeping its
                                ' solid and ID. The same cutout flag, 2D direction and thickness
                                ' from the form are applied to all of them.
                                bl.modify_block(bl.Solid.Name, bl.ID, bl.X1user + dXTextBox.Text, bl.Y1user + dYTextBox.Text, bl.Z1user + dZTextBox.Text, bl.X2user + dXTextBox.Text, bl.Y2user + dYTextBox.Text, bl.Z2user + dZTextBox.Text, CutOutCheckBox.Checked, dir2d, rotation)
                            Next
                        ElseIf CopyRadioButton.Checked Then
                            For Each bl As GlbBlk.Block In BlockListBox.SelectedItems
                                ' Copy makes CopiesNumericUpDown.Value new blocks per selected
                                ' block, the i-th offset by i times the deltas. For example,
                                ' X1user 1, dX 2 and three copies give copies starting at X 3, 5
                                ' and 7, while the originals stay in place.
                                For i As Integer = 1 To CopiesNumericUpDown.Value
                                    Dim b As New GlbBlk.Block
                                    b.create_block(bl.Solid.Name, 0, bl.X1user + dXTextBox.Text * i, bl.Y1user + dYTextBox.Text * i, bl.Z1user + dZTextBox.Text * i, bl.X2user + dXTextBox.Text * i, bl.Y2user + dYTextBox.Text * i, bl.Z2user + dZTextBox.Text * i, CutOutCheckBox.Checked, EMod.CoordFrames(0).Name, "", dir2d, rotation, True)
                                Next
                            Next
                        ElseIf MoveToSolidRadioButton.Checked Then
                            ' The selected block IDs are joined with single spaces, so IDs 4 and 7
                            ' give "4 7", because move_blocks_to_solid takes them as one string.
                            Dim bl_ids As String = ""
                            For Each bl As GlbBlk.Block In BlockListBox.SelectedItems
                                bl_ids &= bl.ID & " "
                            Next
                            bl_ids = bl_ids.TrimEnd(" ")
                            Dim b As New GlbBlk.Block
                            Dim oldsolName As String = ""
                            Try
                                ' The source solid comes from SolidListBox. If reading it fails,
                                ' for example with no solid selected, the first selected block's
                                ' solid is used after confirming it still exists in the model.
                                oldsolName = CType(SolidListBox.SelectedItem, GlbGeom.Solid).Name
                            Catch ex As Exception
                                Dim bl As GlbBlk.Block = BlockListBox.SelectedItems(0)
                                If Not EMod.Solid_Exists(bl.Solid.Name) Then
                                    User.RefreshCurrentTab()
                                    Throw New Exception("Solid no longer exists")
                                End If
                                oldsolName = bl.Solid.Name
                            End Try
                            Dim newsolName As String = ""
                            ' The destination is either a new name typed by the user, which must
                            ' not be empty, or the solid picked in MoveSolidListBox.
                            If NewSolidRadioButton.Checked Then
                                If NameTextBox.Text = "" Then Throw New Exception("Please enter name")
                                newsolName = NameTextBox.Text
                            ElseIf ExistingSolidRadioButton.Checked Then
                                newsolName = CType(MoveSolidListBox.SelectedItem, GlbGeom.Solid).Name
                            End If
                            b.move_blocks_to_solid(oldsolName, bl_ids, newsolName)
                            RefreshBlockListBox()

                            'because moving blocks to other solid might change the blocklistbox list if includeimproper is off
                            User.RefreshCurrentTab()
                        End If
                    End If
                End If
            End If

            ' Every successful branch ends with a full geometry redraw.
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
            User.resetTextBoxSelection()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every selected block in one call, passing their ToString values joined by single
    ''' spaces, then reloads the list and redraws.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim blstr As String = ""
            For Each b As GlbBlk.Block In BlockListBox.SelectedItems
                blstr &= b.ToString & " "
            Next
            blstr = blstr.TrimEnd(" ")
            Dim bl As New GlbBlk.Block
            bl.delete_blocks(blstr)
            RefreshBlockListBox()
            Draw_Model(DrawEnum.Geometry_Change, True, Draw2DWindow.All, False)
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Switches the move-destination input between the name field for a new solid and the list of
    ''' existing solids, placed at the name field's position.
    ''' </summary>
    Private Sub NewExistSolidRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSolidRadioButton.CheckedChanged, ExistingSolidRadioButton.CheckedChanged
        Try
            If NewSolidRadioButton.Checked Then
                MoveSolidListBox.Visible = False
                NamePanel.Visible = True
            ElseIf ExistingSolidRadioButton.Checked Then
                MoveSolidListBox.Left = NamePanel.Left
                NamePanel.Visible = False
                MoveSolidListBox.Visible = True
            End If
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Records in User.TextBoxSelected which region field the user clicked. The 2D fields share the
    ''' 3D fields' enum values: txt2DX counts as TopMax, and the 2D Y and Z boxes as MidMin/MidMax
    ''' and BotMin/BotMax. Only X1TextBox uses TopMin.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub X2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X2TextBox.Click, txt2DX.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.TopMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click, txt2DY1.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click, txt2DY2.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.MidMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click, txt2DZ1.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMin
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click, txt2DZ2.Click
        Try
            User.TextBoxSelected = User_Functions.RegionTBEnum.BotMax
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the 2D fields so the first names the fixed axis and the next two name the in-plane
    ''' axes, in the order GetXYZValues reads them. Index 0 holds X fixed, index 1 holds Y fixed
    ''' with X then Z, and index 2 holds Z fixed with X then Y.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            Select Case cbodir.SelectedIndex
                Case 0
                    lblX2D.Text = "X" : lblY2D.Text = "Y" : lblZ2D.Text = "Z"
                Case 1
                    lblX2D.Text = "Y" : lblY2D.Text = "X" : lblZ2D.Text = "Z"
                Case 2
                    lblX2D.Text = "Z" : lblY2D.Text = "X" : lblZ2D.Text = "Y"
            End Select
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Toggling 2D swaps the 3D dimension fields for the 2D ones while Dimension is the operation.
    ''' </summary>
    Private Sub chkIs2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIs2D.CheckedChanged
        Try
            SetBlockPanel()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the block corners as text through the ByRef arguments. In 3D the six fields are
    ''' copied directly. In 2D the direction comes from cbodir, and the fixed-plane value is written
    ''' to both the min and max of the normal axis, which gives a flat block.
    ''' </summary>
    Private Sub GetXYZValues(ByRef x1 As String, ByRef x2 As String, ByRef y1 As String, ByRef y2 As String, ByRef z1 As String, ByRef z2 As String, ByRef dir2d As GlbGeom.Direction2DEnum)
        If chkIs2D.Checked Then
            ' Relies on cbodir indexes 0, 1 and 2 being one less than TwoDX, TwoDY and TwoDZ, the
            ' same pairing the block list handler uses when loading.
            dir2d = cbodir.SelectedIndex + 1
            Select Case dir2d
                Case GlbGeom.Direction2DEnum.TwoDX
                    x1 = txt2DX.Text
                    y1 = txt2DY1.Text
                    z1 = txt2DZ1.Text
                    x2 = x1
                    y2 = txt2DY2.Text
                    z2 = txt2DZ2.Text
                Case GlbGeom.Direction2DEnum.TwoDY
                    x1 = txt2DY1.Text
                    y1 = txt2DX.Text
                    z1 = txt2DZ1.Text
                    x2 = txt2DY2.Text
                    y2 = y1
                    z2 = txt2DZ2.Text
                ' Example: Z direction with txt2DX 3, Y fields 0 and 10, and Z fields 1 and 2
                ' gives x 0 to 10, y 1 to 2, and z1 = z2 = 3.
                Case GlbGeom.Direction2DEnum.TwoDZ
                    x1 = txt2DY1.Text
                    y1 = txt2DZ1.Text
                    z1 = txt2DX.Text
                    x2 = txt2DY2.Text
                    y2 = txt2DZ2.Text
                    z2 = z1
            End Select
        Else
            x1 = X1TextBox.Text
            y1 = Y1TextBox.Text
            z1 = Z1TextBox.Text
            x2 = X2TextBox.Text
            y2 = Y2TextBox.Text
            z2 = Z2TextBox.Text
        End If
    End Sub

End Class
