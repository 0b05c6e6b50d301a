' Creates and edits heat exchanger boundary conditions, each placed either as a planar region (a
' direction plus coordinates) or by association with surfaces or a block, and carrying flow data:
' mass flow rate, specific heat, heat transfer coefficient, flow direction, and an inlet that is
' either a temperature or another exchanger. In Create mode ApplyButton builds one exchanger from
' the fields. In Modify mode NameListBox is filled from GlbModelE.EMod.BCHeatExchangers, and
' selecting an entry loads its values into the fields. ApplyPlaneButton and ApplyDataButton then
' write to every selected exchanger, while hide, include, copy, move and delete pass "[Type Name]"
' selection strings to BC helper objects. The isRefreshing flag keeps programmatic updates from
' writing back to the model, and the handlers keep the MDI3D picking mode in line with the chosen
' placement.
Imports ElectroFlo.GlbUtilityE

Public Class formHeatEx

#Region "   FRM HEAT EXCHANGER"

    ''' <summary>
    ''' True while VisibleChanged refreshes the list, so that NameListBox_SelectedIndexChanged only
    ''' enables or disables panels and does not reload the fields, and while that handler loads the
    ''' hide and include boxes, so that their CheckedChanged handlers do not write back to the model.
    ''' </summary>
    Private isRefreshing As Boolean = False
    ''' <summary>
    ''' Exchanger object built by the last ApplyButton click; LoadOtherHeatExs(Nothing) preselects
    ''' it as inlet source, but only while its name is still a key in BCHeatExchangers.
    ''' </summary>
    Dim LastHeatEx As BCHeatExchanger.HeatExchanger


    ''' <summary>
    ''' Writes "HeatEx_" plus the next free index into name_. Callers pass NameTextBox.Text, a
    ''' property, which VB passes ByRef by copying it in and writing the result back, so the text
    ''' box is updated.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        name_ = "HeatEx_" & GlbDefinition.User.getNextNameIndexDict("HeatEx_", GlbModelE.EMod.BCHeatExchangers)
    End Sub

    ''' <summary>
    ''' The three collapse panels are enabled together, and DisablePanels turns them off together,
    ''' so a Modify list with no selection leaves nothing editable.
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
    ''' Removes this form's tab through GlbFormDeclaration instead of closing the form itself.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmHeatEx)
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts in Create layout with the Modify-only controls hidden. Setting cbodir to 0 also fires
    ''' cbodir_SelectedIndexChanged, which sets the labels to X, Y, Z.
    ''' </summary>
    Private Sub formHeatEx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ApplyDataButton.Visible = False
            pnlApplyPlane.Visible = False
            CtlCollapse3.Visible = False
            cbodir.SelectedIndex = 0
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when Modify becomes checked and when it becomes unchecked, so the
    ''' Else branch is what builds the Create layout.
    ''' </summary>
    Private Sub ModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifyRadioButton.CheckedChanged
        Try
            If (ModifyRadioButton.Checked = True) Then
                ' The list is reloaded before it is shown; RefreshListBox disables the panels when
                ' nothing ends up selected.
                RefreshListBox()
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                ListPanel.Visible = True
                ApplyDataButton.Visible = True
                pnlApplyPlane.Visible = True
                ApplyButton.Visible = False
                ApplyPlaneButton.Visible = True
                ' Centres CloseButton in pnlBottom. For example, a width of 300 and a button width
                ' of 80 give 150 - 40 = 110.
                CloseButton.Left = CInt(pnlBottom.Width / 2 - CloseButton.Width / 2)
                ApplyDataButton.Top = InletCondGroupBox.Top + InletCondGroupBox.Height + 3
                CtlCollapse3.Visible = True
            Else
                EnablePanels()
                ListPanel.Visible = False
                NamePanel.Visible = True
                ' Create mode always starts with a fresh default name.
                newName(NameTextBox.Text)
                ApplyDataButton.Visible = False
                pnlApplyPlane.Visible = False
                CloseButton.Left = ApplyButton.Left + ApplyButton.Width + 3
                ApplyButton.Visible = True
                CtlCollapse3.Visible = False
            End If
            GlbDefinition.User.resetTextBoxSelection()
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' This handler serves both radio buttons, so one switch raises it twice (uncheck, then check).
    ''' Both runs read RegionRadioButton, so they take the same branch. Region mode sets the 3D
    ''' window to point picking on key planes; association sets surface picking.
    ''' </summary>
    Private Sub RegionRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegionRadioButton.CheckedChanged, AssocRadioButton.CheckedChanged
        Try
            If RegionRadioButton.Checked = True Then
                RegionPanel.Top = AssocPanel.Top
                AssocPanel.Visible = False
                RegionPanel.Visible = True
                My.Forms.MDI3D.PointRadioButton.Checked = True
                My.Forms.MDI3D.KeyPlanesRadioButton.Checked = True
                My.Forms.MDI3D.PointPanel.Hide()
            Else
                RegionPanel.Visible = False
                AssocPanel.Visible = True
                My.Forms.MDI3D.SurfaceRadioButton.Checked = True
            End If
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub IncludeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncludeCheckBox.CheckedChanged
        Try
            ' Setting IncludeCheckBox.Checked while loading a selection also raises this event,
            ' and that case is ignored. The Change test below sends an update only when a
            ' selected exchanger really differs from the box.
            If isRefreshing Then Exit Sub
            If (NameListBox.SelectedItems.Count = 0) Then Exit Sub
            Dim Change As Boolean = False

            If ModifyRadioButton.Checked = True Then
                Dim ListSelection As String = ""
                ' Every selected exchanger goes into the list, but the call is made only if at
                ' least one differs. For example, with two selected exchangers (Include True and
                ' False) and the box checked, Change becomes True and both names are sent.
                For i = 0 To NameListBox.SelectedItems.Count - 1
                    Dim hx As BCHeatExchanger.HeatExchanger = CType(NameListBox.SelectedItems(i), BCHeatExchanger.HeatExchanger)
                    If hx.Include <> IncludeCheckBox.Checked Then
                        Change = True
                    End If
                    ListSelection += "[HeatExchanger " & hx.Name & "]"
                Next
                If Change = True Then
                    Dim BCcurrent As New BCCurrent.Current
                    ' CStr on a Boolean gives "True" or "False", which is the form the include
                    ' value is sent in.
                    Call BCcurrent.modify_BCs_include(ListSelection, CStr(IncludeCheckBox.Checked))
                End If
            End If

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' isRefreshing stays True across the list refresh so NameListBox_SelectedIndexChanged only
    ''' toggles panels instead of overwriting the fields. The Finally block clears it even if
    ''' something throws.
    ''' </summary>
    Private Sub formHeatEx_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        Try
            If Me.Visible = True Then
                isRefreshing = True
                If ModifyRadioButton.Checked = True Then
                    RefreshListBox()
                Else
                    EnablePanels()
                End If

                ' Puts the 3D picking mode back to match the placement option, as
                ' RegionRadioButton_CheckedChanged does, since another form may have changed it
                ' while this one was hidden.
                If AssocRadioButton.Checked = True Then
                    My.Forms.MDI3D.SurfaceRadioButton.Checked = True
                Else
                    My.Forms.MDI3D.PointRadioButton.Checked = True
                    My.Forms.MDI3D.KeyPlanesRadioButton.Checked = True
                    My.Forms.MDI3D.PointPanel.Hide()
                End If

                ' Runs in both modes, so showing the form in Modify mode also replaces NameTextBox
                ' with a new default name.
                newName(NameTextBox.Text)
            End If
            GlbDefinition.User.resetTextBoxSelection()

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        Finally
            isRefreshing = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps HidePanel one pixel below the list whenever the list is resized in Modify mode.
    ''' </summary>
    Private Sub NameListBox_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NameListBox.SizeChanged
        Try
            If ModifyRadioButton.Checked = True Then
                HidePanel.Top = NameListBox.Top + NameListBox.Height + 1
            End If
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#Region "    Data Change / Move Methods"

    ''' <summary>
    ''' One button does both jobs: checked means Copy and enables CopyPanel; unchecked means Move
    ''' with CopyPanel disabled.
    ''' </summary>
    Private Sub CopyCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CopyCheckBox.CheckedChanged
        Try
            If CopyCheckBox.Checked = True Then
                CopyButton.Text = "Copy"
                CopyPanel.Enabled = True
            Else
                CopyButton.Text = "Move"
                CopyPanel.Enabled = False
            End If

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Region placement takes the side from cbodir. Indexes 0 to 2 give Negative and 3 to 5 give
    ''' Positive, so for example index 4 is Positive. Association placement takes the side from the
    ''' EffNeg and EffPos buttons and the target from the surface or block text.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Dim AssociType As Byte
        Dim EffSide As BCHeatExchanger.HeatExchanger.EffectSide
        Try
            Dim SurfBlk As String = ""

            If RegionRadioButton.Checked = True Then    ' MANUAL CHANGE PLANE INFO
                AssociType = 1
                GlbDefinition.User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, Z2TextBox.Text, cbodir.Text)
                If cbodir.SelectedIndex < 3 Then
                    EffSide = BCHeatExchanger.HeatExchanger.EffectSide.Negative
                Else
                    EffSide = BCHeatExchanger.HeatExchanger.EffectSide.Positive
                End If

            ElseIf AssocRadioButton.Checked = True Then
                AssociType = 0
                If SurfaceRadioButton.Checked = True Then
                    SurfBlk = SurfSolTextBox.Text
                Else
                    SurfBlk = BlockMyTextbox.Text
                End If

                If EffNegRadioButton.Checked = True Then
                    EffSide = BCHeatExchanger.HeatExchanger.EffectSide.Negative
                Else
                    EffSide = BCHeatExchanger.HeatExchanger.EffectSide.Positive
                End If
            End If
            ' The flow direction is read once and shared by every branch of the create call below.
            Dim FlowDir As GlbGeom.PlnDirEnum = getFlowDirFromForm()
            Dim bcHX As New BCHeatExchanger.HeatExchanger

            ' The coordinate fields are in plane order: X1 is the position along the normal, and
            ' Y1/Y2 and Z1/Z2 are the two in-plane bounds. Each case reorders them into two x, y,
            ' z corners. For a Y plane at y=2 with x from 0 to 5 and z from 1 to 3 (X1=2, Y1=0,
            ' Y2=5, Z1=1, Z2=3), case 1,4 sends (0,2,1) and (5,2,3). Case Else, for example with
            ' no selection, uses the X layout.
            If CreateRadioButton.Checked = True Then
                Select Case cbodir.SelectedIndex
                    Case 0, 3
                        bcHX.create_heatexchanger(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                                                  X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(IncludeCheckBox.Checked), CStr(cbodir.SelectedIndex), CStr(CInt(EffSide)), MassFlowRateMyTextbox.Text, _
                                                  SpHeatMyTextbox.Text, HeatTransMyTextbox.Text, CStr(CInt(FlowDir)), CStr(FromOtherRadioButton.Checked), TempMyTextbox.Text, cboHeatEx.Text)
                    Case 1, 4
                        bcHX.create_heatexchanger(NameTextBox.Text, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, _
                                                  Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(IncludeCheckBox.Checked), CStr(cbodir.SelectedIndex), CStr(CInt(EffSide)), MassFlowRateMyTextbox.Text, _
                                                  SpHeatMyTextbox.Text, HeatTransMyTextbox.Text, CStr(CInt(FlowDir)), CStr(FromOtherRadioButton.Checked), TempMyTextbox.Text, cboHeatEx.Text)
                    Case 2, 5
                        bcHX.create_heatexchanger(NameTextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, _
                                                  Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, CStr(AssociType), SurfBlk, CStr(IncludeCheckBox.Checked), CStr(cbodir.SelectedIndex), CStr(CInt(EffSide)), MassFlowRateMyTextbox.Text, _
                                                  SpHeatMyTextbox.Text, HeatTransMyTextbox.Text, CStr(CInt(FlowDir)), CStr(FromOtherRadioButton.Checked), TempMyTextbox.Text, cboHeatEx.Text)
                    Case Else
                        bcHX.create_heatexchanger(NameTextBox.Text, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, _
                                                  X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(IncludeCheckBox.Checked), CStr(cbodir.SelectedIndex), CStr(CInt(EffSide)), MassFlowRateMyTextbox.Text, _
                                                  SpHeatMyTextbox.Text, HeatTransMyTextbox.Text, CStr(CInt(FlowDir)), CStr(FromOtherRadioButton.Checked), TempMyTextbox.Text, cboHeatEx.Text)
                End Select
            End If

            ' After a create, the form gets a fresh name, the surface selection is cleared, and
            ' the new object is kept in LastHeatEx so the rebuilt inlet-source list can preselect
            ' it.
            newName(NameTextBox.Text)
            GlbDefinition.User.resetTextBoxSelection()
            SurfSolTextBox.Clear()

            LastHeatEx = bcHX

            LoadOtherHeatExs(Nothing)

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' X and Y radios give their axis and anything else gives Z. FlowNegRadioButton picks the
    ''' negative sign, otherwise positive. For example, Y with negative gives Yneg.
    ''' </summary>
    Private Function getFlowDirFromForm() As GlbGeom.PlnDirEnum
        Dim FlowDir As GlbGeom.PlnDirEnum

        If XRadioButton.Checked Then
            If FlowNegRadioButton.Checked Then
                FlowDir = GlbGeom.PlnDirEnum.Xneg
            Else
                FlowDir = GlbGeom.PlnDirEnum.Xpos
            End If
        ElseIf YRadioButton.Checked Then
            If FlowNegRadioButton.Checked Then
                FlowDir = GlbGeom.PlnDirEnum.Yneg
            Else
                FlowDir = GlbGeom.PlnDirEnum.Ypos
            End If
        Else
            If FlowNegRadioButton.Checked Then
                FlowDir = GlbGeom.PlnDirEnum.Zneg
            Else
                FlowDir = GlbGeom.PlnDirEnum.Zpos
            End If
        End If

        Return FlowDir
    End Function

    ''' <summary>
    ''' Panels are enabled or disabled before the isRefreshing test, so a refresh still reflects
    ''' whether anything is selected without reloading the fields.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged

        Try
            If NameListBox.SelectedItems.Count = 0 Then
                DisablePanels()
                Exit Sub
            Else
                EnablePanels()
            End If

            If isRefreshing = True Then Exit Sub

            ' Fields are loaded from a single item, SelectedItem, even when several are selected;
            ' the Apply buttons then write these values to all of them.
            Dim selected As BCHeatExchanger.HeatExchanger = CType(NameListBox.SelectedItem, BCHeatExchanger.HeatExchanger)
            NameTextBox.Text = selected.Name

            ' PlaneSW 1 means region placement. Direction is used directly as the cbodir index,
            ' which matches ApplyButton sending SelectedIndex as the direction. Setting the index
            ' also runs cbodir_SelectedIndexChanged.
            If selected.PlaneSW = 1 Then    ' REGION
                CtlCollapse3.Visible = True
                RegionRadioButton.Checked = True
                cbodir.SelectedIndex = CInt(selected.Direction)

                ' Inverse of the mapping in ApplyButton. For a Y plane, the normal coordinate
                ' Y1user goes into X1TextBox, and the X bounds go into Y1TextBox and Y2TextBox.
                Select Case selected.Direction
                    Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                        XLabel.Text = "X" : YLabel.Text = "Y" : ZLabel.Text = "Z"
                        X1TextBox.Text = CStr(selected.X1user) : Y1TextBox.Text = CStr(selected.Y1user) : Z1TextBox.Text = CStr(selected.Z1user)
                        Y2TextBox.Text = CStr(selected.Y2user) : Z2TextBox.Text = CStr(selected.Z2user)
                    Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                        XLabel.Text = "Y" : YLabel.Text = "X" : ZLabel.Text = "Z"
                        X1TextBox.Text = CStr(selected.Y1user) : Y1TextBox.Text = CStr(selected.X1user) : Z1TextBox.Text = CStr(selected.Z1user)
                        Y2TextBox.Text = CStr(selected.X2user) : Z2TextBox.Text = CStr(selected.Z2user)
                    Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                        XLabel.Text = "Z" : YLabel.Text = "X" : ZLabel.Text = "Y"
                        X1TextBox.Text = CStr(selected.Z1user) : Y1TextBox.Text = CStr(selected.X1user) : Z1TextBox.Text = CStr(selected.Y1user)
                        Y2TextBox.Text = CStr(selected.X2user) : Z2TextBox.Text = CStr(selected.Y2user)
                    Case Else
                End Select
            Else
                ' CurrentGeometry is cleared and refilled so the shared 3D selection holds this
                ' exchanger's geometry. When blocks exist only the first is used and surfaces are
                ' ignored.
                CtlCollapse3.Visible = False
                AssocRadioButton.Checked = True
                GlbDrawE.CurrentGeometry.Clear()

                ' ASSOCIATION
                If selected.Blocks.Count > 0 Then
                    BlockRadioButton.Checked = True
                    Dim Blk As GlbBlk.Block = selected.Blocks(0)
                    GlbDrawE.CurrentGeometry.Add(Blk)
                    BlockMyTextbox.Text = Blk.ToString
                Else
                    SurfaceRadioButton.Checked = True
                    For Each srf As GlbSurface.Surface In selected.TSurfaces
                        GlbDrawE.CurrentGeometry.Add(srf)
                    Next
                    ' The surfaces just added are listed in the text box, separated by spaces.
                    SurfSolTextBox.Text = GlbDefinition.User.getStringOfList(GlbDrawE.CurrentGeometry, " ")
                End If

                If selected.Effective_Side = BCHeatExchanger.HeatExchanger.EffectSide.Positive Then
                    EffPosRadioButton.Checked = True
                Else
                    EffNegRadioButton.Checked = True
                End If

            End If
            MassFlowRateMyTextbox.Text = CStr(selected.Mass_Flow_Rate)
            SpHeatMyTextbox.Text = CStr(selected.Specific_Heat)
            HeatTransMyTextbox.Text = CStr(selected.Heat_Trans_Coef)

            ' The first Select picks the axis radio and the second the sign. Any direction that is
            ' not one of the three negatives shows as positive.
            Select Case selected.Flow_Direction
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Xpos
                    XRadioButton.Checked = True
                Case GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Ypos
                    YRadioButton.Checked = True
                Case GlbGeom.PlnDirEnum.Zneg, GlbGeom.PlnDirEnum.Zpos
                    ZRadioButton.Checked = True
            End Select

            Select Case selected.Flow_Direction
                Case GlbGeom.PlnDirEnum.Xneg, GlbGeom.PlnDirEnum.Yneg, GlbGeom.PlnDirEnum.Zneg
                    FlowNegRadioButton.Checked = True
                Case Else
                    FlowPosRadioButton.Checked = True
            End Select


            ' A from-other inlet fills cboHeatEx with every exchanger except this one and selects
            ' its source; otherwise the stored temperature is shown.
            If selected.Inlet_FromOther Then
                FromOtherRadioButton.Checked = True
                LoadOtherHeatExs(selected)
            Else
                OpenRadioButton.Checked = True
                TempMyTextbox.Text = CStr(selected.Temperature)
            End If

            ' Setting these boxes raises their CheckedChanged handlers, and the flag makes both
            ' return without writing the same values back to the model.
            isRefreshing = True
            HideCheckBox.Checked = selected.Hidden
            IncludeCheckBox.Checked = selected.Include
            isRefreshing = False
            ' Highlights are cleared, then each selected exchanger with association placement is
            ' drawn highlighted. A block is drawn only if its solid is included, and otherwise the
            ' exchanger's Surface is drawn. Region exchangers get no highlight.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Clear_Highlights, True, GlbDrawE.Draw2DWindow.All, False)
            For Each heatex As BCHeatExchanger.HeatExchanger In NameListBox.SelectedItems
                If heatex.PlaneSW = 0 Then
                    If heatex.Blocks.Count > 0 Then
                        Dim Blk As GlbBlk.Block = heatex.Blocks(0)
                        If Blk.Solid.Include = True Then
                            GlbDrawE.Draw_Block(Blk, New Pen(GlbModelE.EMod.HighlightColor), False, True)
                        End If
                    ElseIf heatex.Surface IsNot Nothing Then
                        GlbDrawE.Draw_Surface(heatex.Surface, New Pen(GlbModelE.EMod.HighlightColor), True)
                    End If
                End If
            Next
            GlbDrawE.RefreshGraphics()
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the placement to every selected exchanger, each keeping its own name. EffSide is a
    ''' string here: in region mode it stays "0", and in association mode it is "1" only when EffPos
    ''' is checked.
    ''' </summary>
    Private Sub ApplyPlaneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyPlaneButton.Click
        Dim AssociType As Byte
        Try
            Dim SurfBlk As String = ""
            Dim EffSide As String = "0"

            If RegionRadioButton.Checked = True Then
                AssociType = 1
                GlbDefinition.User.check_plane_coords(X1TextBox.Text, Y1TextBox.Text, Y2TextBox.Text, Z1TextBox.Text, _
                                                      Z2TextBox.Text, cbodir.Text)
            ElseIf AssocRadioButton.Checked = True Then
                AssociType = 0
                If SurfaceRadioButton.Checked = True Then
                    SurfBlk = SurfSolTextBox.Text
                Else
                    SurfBlk = BlockMyTextbox.Text
                End If
                If EffPosRadioButton.Checked = True Then EffSide = CStr(1)
            End If

            For i = 0 To NameListBox.SelectedItems.Count - 1

                Dim bcHX As BCHeatExchanger.HeatExchanger = CType(NameListBox.SelectedItems(i), BCHeatExchanger.HeatExchanger)
                ' Same axis reordering of the plane fields as in ApplyButton, so the same form
                ' values give the same corners in create and modify.
                Select Case cbodir.SelectedIndex
                    Case 0, 3 'x
                        bcHX.modify_heatexchanger_plane(bcHX.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(cbodir.SelectedIndex), EffSide)
                    Case 1, 4 'y
                        bcHX.modify_heatexchanger_plane(bcHX.Name, Y1TextBox.Text, X1TextBox.Text, Z1TextBox.Text, Y2TextBox.Text, X1TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(cbodir.SelectedIndex), EffSide)
                    Case 2, 5 'z
                        bcHX.modify_heatexchanger_plane(bcHX.Name, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, X1TextBox.Text, CStr(AssociType), SurfBlk, CStr(cbodir.SelectedIndex), EffSide)
                    Case Else
                        bcHX.modify_heatexchanger_plane(bcHX.Name, X1TextBox.Text, Y1TextBox.Text, Z1TextBox.Text, X1TextBox.Text, Y2TextBox.Text, Z2TextBox.Text, CStr(AssociType), SurfBlk, CStr(cbodir.SelectedIndex), EffSide)
                End Select
            Next

            GlbDefinition.User.resetTextBoxSelection()

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' One flow direction and one inlet setting go to every selected exchanger. The source name is
    ''' sent only for a from-other inlet, while the temperature text is sent in both cases.
    ''' </summary>
    Private Sub ApplyDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyDataButton.Click
        Try
            Dim FlowDir As String = CStr(CInt(getFlowDirFromForm()))
            Dim HeatEx As String = ""
            If FromOtherRadioButton.Checked Then
                HeatEx = cboHeatEx.Text
            End If
            For i = 0 To NameListBox.SelectedItems.Count - 1
                Dim bcHX As BCHeatExchanger.HeatExchanger = CType(NameListBox.SelectedItems(i), BCHeatExchanger.HeatExchanger)
                bcHX.modify_heatexchanger_data(bcHX.Name, MassFlowRateMyTextbox.Text, SpHeatMyTextbox.Text, _
                                               HeatTransMyTextbox.Text, FlowDir, CStr(FromOtherRadioButton.Checked), HeatEx, TempMyTextbox.Text)
            Next

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        Try
            Dim ListSelection As String = ""
            ' Each entry uses the runtime type name, so the string has the same "[HeatExchanger
            ' Name]" form the other handlers build by hand. The loop runs from the last selected
            ' item to the first.
            For i As Integer = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                Dim BC As GlbBC.BC = CType(NameListBox.SelectedItems(i), GlbBC.BC)
                ListSelection += "[" + BC.GetType.Name + " " + BC.Name + "]"
            Next

            ' delete_BCs receives the whole selection string, and the list and drawing are
            ' refreshed after it.
            Dim BCconvection As New BCConvection.Convection
            Call BCconvection.delete_BCs(ListSelection)

            RefreshListBox()
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads NameListBox from the model dictionary. Panels are disabled when the reload leaves
    ''' nothing selected, so they never stay enabled with no target.
    ''' </summary>
    Sub RefreshListBox()
        GlbDefinition.User.RefreshListboxDict(NameListBox, GlbModelE.EMod.BCHeatExchangers, 10)
        If NameListBox.SelectedItems.Count = 0 Then DisablePanels()
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Try
            Dim ListSelection As String = ""
            For i = 0 To NameListBox.SelectedItems.Count - 1
                Dim BC As GlbBC.BC = CType(NameListBox.SelectedItems(i), GlbBC.BC)
                ListSelection += "[" + BC.GetType().Name + " " + BC.Name + "]"
            Next

            Dim BCcurrent As New BCCurrent.Current
            ' Copy sends the CopiesNumericUpDown count and reloads the list, because copies add
            ' entries; move sends only the offsets, and the list is not reloaded. Both redraw the
            ' changed BCs.
            If CopyCheckBox.Checked = True Then
                Call BCcurrent.copy_BCs(ListSelection, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text, CStr(CopiesNumericUpDown.Value))
                RefreshListBox()
            Else
                Call BCcurrent.move_BCs(ListSelection, dXTextBox.Text, dYTextBox.Text, dZTextBox.Text)
            End If
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#End Region

#Region "    Hide / Show Methods"

    ''' <summary>
    ''' An empty list text means nothing is selected, and isRefreshing means the box was set while
    ''' loading a selection; in both cases nothing is written.
    ''' </summary>
    Private Sub HideCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideCheckBox.CheckedChanged
        Try
            If (NameListBox.Text = "") Then Exit Sub
            If isRefreshing Then Exit Sub

            Dim ListSelection As String = ""
            For i = 0 To NameListBox.SelectedItems.Count - 1
                Dim bc As BCHeatExchanger.HeatExchanger = CType(NameListBox.SelectedItems(i), BCHeatExchanger.HeatExchanger)
                ListSelection += "[HeatExchanger " & bc.Name & "]"
            Next
            Dim BCcurrent As New BCCurrent.Current
            Call BCcurrent.modify_BCs_hidden(ListSelection, CStr(HideCheckBox.Checked))
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works on every exchanger in the model, not just the selection, and has no isRefreshing
    ''' guard.
    ''' </summary>
    Private Sub HideAllCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideAllCheckBox.CheckedChanged
        Dim t As String
        Try
            t = ""
            For Each hx As BCHeatExchanger.HeatExchanger In GlbModelE.EMod.BCHeatExchangers.Values
                t += "[HeatExchanger " + hx.Name + "]"
            Next
            Dim BC As New BCHeatExchanger.HeatExchanger
            Call BC.modify_BCs_hidden(t, CStr(HideAllCheckBox.Checked))
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.BC_Change, True, GlbDrawE.Draw2DWindow.All, False)
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Relabels the fields for the chosen axis using the same pairing ApplyButton uses: 0/3 X
    ''' normal, 1/4 Y normal, 2/5 Z normal. Any other index leaves the labels as they are.
    ''' </summary>
    Private Sub cbodir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodir.SelectedIndexChanged
        Try
            Select Case cbodir.SelectedIndex
                Case 0, 3
                    XLabel.Text = "X" : YLabel.Text = "Y" : ZLabel.Text = "Z"
                Case 1, 4
                    XLabel.Text = "Y" : YLabel.Text = "X" : ZLabel.Text = "Z"
                Case 2, 5
                    XLabel.Text = "Z" : YLabel.Text = "X" : ZLabel.Text = "Y"
                Case Else
            End Select
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#Region "   TEXTBOX ACTIONS"

    Private Sub ResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click
        ResetRegion()
    End Sub

    ''' <summary>
    ''' Clears only the five plane coordinate fields; the flow data and name are kept.
    ''' </summary>
    Private Sub ResetRegion()
        X1TextBox.Text = ""
        Y1TextBox.Text = ""
        Z1TextBox.Text = ""
        Y2TextBox.Text = ""
        Z2TextBox.Text = ""
        GlbDefinition.User.resetTextBoxSelection()
    End Sub

    ''' <summary>
    ''' Each coordinate box records in GlbDefinition.User.TextBoxSelected which region field is
    ''' active when clicked.
    ''' </summary>
    Private Sub X1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X1TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMin
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub Y1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y1TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMin
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub Z1TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z1TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMin
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y2TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMax
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The flow data boxes share this handler with Z2TextBox, so clicking any of them records
    ''' BotMax.
    ''' </summary>
    Private Sub Z2TextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Z2TextBox.Click, SpHeatMyTextbox.Click, MassFlowRateMyTextbox.Click, HeatTransMyTextbox.Click, TempMyTextbox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMax
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub dXTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dXTextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.xMove
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub dYTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dYTextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.yMove
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    Private Sub dZTextBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dZTextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.zMove
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The exchanger picker takes TempPanel's position, so the two inlet options swap in the same
    ''' place.
    ''' </summary>
    Private Sub FromOtherRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FromOtherRadioButton.CheckedChanged
        Try
            If FromOtherRadioButton.Checked Then
                FromHXPanel.Left = TempPanel.Left
                FromHXPanel.Visible = True
                TempPanel.Hide()
            Else
                FromHXPanel.Hide()
                TempPanel.Show()
            End If
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' The combo box is cleared first so repeated calls do not duplicate entries. With hx given,
    ''' every exchanger except hx is listed and its source selected. With Nothing, all exchangers
    ''' are listed and LastHeatEx is preselected if its name is still in the model.
    ''' </summary>
    Private Sub LoadOtherHeatExs(ByVal hx As BCHeatExchanger.HeatExchanger)
        cboHeatEx.Items.Clear()
        If hx IsNot Nothing Then
            For Each heatExt As BCHeatExchanger.HeatExchanger In GlbModelE.EMod.BCHeatExchangers.Values
                cboHeatEx.Items.Add(heatExt)
            Next
            cboHeatEx.Items.Remove(hx)
            If hx.From_HeatEx IsNot Nothing Then cboHeatEx.SelectedItem = hx.From_HeatEx

        Else
            For Each heatExt As BCHeatExchanger.HeatExchanger In GlbModelE.EMod.BCHeatExchangers.Values
                cboHeatEx.Items.Add(heatExt)
            Next
            If LastHeatEx IsNot Nothing Then
                If GlbModelE.EMod.BCHeatExchangers.ContainsKey(LastHeatEx.Name) Then
                    cboHeatEx.SelectedItem = LastHeatEx
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Block placement sets MDI3D to object picking on blocks and hides its ObjectPanel; the
    ''' surface option sets surface picking.
    ''' </summary>
    Private Sub BlockRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlockRadioButton.CheckedChanged

        Try
            If BlockRadioButton.Checked = True Then
                BlockPanel.Top = SurfPanel.Top
                SurfPanel.Visible = False
                BlockPanel.Visible = True
                My.Forms.MDI3D.ObjectRadioButton.Checked = True
                My.Forms.MDI3D.BlockRadioButton.Checked = True
                My.Forms.MDI3D.ObjectPanel.Hide()
            Else
                BlockPanel.Visible = False
                SurfPanel.Visible = True
                My.Forms.MDI3D.SurfaceRadioButton.Checked = True
            End If
        Catch exc As Exception
            GlbDefinition.User.PrintErr(exc, False, "")
        End Try
    End Sub

#End Region


End Class
