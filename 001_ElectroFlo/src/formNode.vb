''' <summary>
''' Drives the node editor tab. It creates new nodes or edits the nodes picked in NameListBox,
''' covering location, coordinate frame, thermal capacitance, fixed temperature or heat load, and an
''' electrical voltage or current condition. The Create and Modify radio buttons swap the name box
''' for the list and show or hide the per-section Apply panels. Selecting a node copies its values
''' into the controls, and each Apply button sends the control values back through the matching Node
''' create_node or modify_node_* call. The isRefreshing flag is shared between the visibility
''' handler and the selection handler. Many CheckedChanged handlers keep the panel visibility
''' consistent with the check boxes and radio buttons.
''' </summary>
Public Class formNode

    ''' <summary>
    ''' Builds a name such as Node_ followed by the index returned for the Node_ prefix over
    ''' EMod.Nodes. Callers pass NameTextBox.Text ByRef. Because VB copies a property argument back
    ''' after a ByRef call, the text box ends up showing the new name.
    ''' </summary>
    Private Sub newName(ByRef name_ As String)
        'used to initialize a new default Name based on the current Nodes present
        name_ = "Node_" & GlbDefinition.User.getNextNameIndex("Node_", GlbModelE.EMod.Nodes)
    End Sub

    ''' <summary>
    ''' pnlCapSW and pnlHeat are always shown here. The rest repeats the non-fixed branch of
    ''' chkFixedTemp_CheckedChanged, so the two handlers must be changed together. The temperature
    ''' source panels stay hidden, because a capacitance node only takes a starting temperature.
    ''' </summary>
    Private Sub CapacitanceCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCapacitance.CheckedChanged
        pnlCapSW.Visible = True
        pnlHeat.Visible = True
        If chkCapacitance.Checked Then
            pnlMassSpHeat.Visible = True
            pnlTemp.Visible = True
            pnlTempDataSW.Visible = False
            pnlVariableTemp.Visible = False
        Else
            pnlMassSpHeat.Visible = False
            pnlTemp.Visible = False
            pnlTempDataSW.Visible = False
            pnlVariableTemp.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Both radio buttons are wired here, so one handler runs whichever one toggles. VolMatPanel is
    ''' moved to pnlMassSpHeat's Top so the volume/material inputs and the mass/specific-heat inputs
    ''' share one slot and only one of them is visible.
    ''' </summary>
    Private Sub VolMatRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VolMatRadioButton.CheckedChanged, MassSpHeatRadioButton.CheckedChanged
        If VolMatRadioButton.Checked Then
            VolMatPanel.Top = pnlMassSpHeat.Top
            pnlMassSpHeat.Visible = False
            VolMatPanel.Visible = True
        Else
            VolMatPanel.Visible = False
            pnlMassSpHeat.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until EMod is set, so the handler can fire safely before a model exists.
    ''' </summary>
    Private Sub CreateModifyRadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateRadioButton.CheckedChanged, ModifyRadioButton.CheckedChanged
        If Not EMod Is Nothing Then
            ' In Create mode only the name box is shown. The section Apply panels are hidden, and
            ' the single ApplyButton builds the whole node at once. A fresh default name is
            ' generated.
            If CreateRadioButton.Checked Then
                ListPanel.Visible = False
                NamePanel.Visible = True
                ' The collapsible bar is stacked 3 pixels below whichever panel is visible. Both
                ' branches reposition it, because NamePanel and ListPanel can differ in height.
                pnlCollapseBar.Top = NamePanel.Top + NamePanel.Height + 3
                pnlCopyMove.Enabled = False
                pnlCapApply.Visible = False
                pnlCrdApply.Visible = False
                pnlGraphApply.Visible = False
                pnlApplyElecBC.Visible = False
                ApplyButton.Visible = True
                newName(NameTextBox.Text)
                pnlCollapseBar.Enabled = True
            Else
                ' In Modify mode the list takes the name box's place and is reloaded. Each section
                ' gets its own Apply panel, which acts on the selected nodes.
                ListPanel.Left = NamePanel.Left
                NamePanel.Visible = False
                RefreshListBox()
                ListPanel.Visible = True
                pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
                pnlCopyMove.Enabled = True
                pnlCapApply.Visible = True
                pnlCrdApply.Visible = True
                pnlGraphApply.Visible = True
                pnlApplyElecBC.Visible = True
                ApplyButton.Visible = False
                ' The settings bar is only usable when a node is selected, matching the rule in
                ' NameListBox_SelectedIndexChanged.
                If CType(NameListBox.SelectedItem, Node) Is Nothing Then
                    pnlCollapseBar.Enabled = False
                Else
                    pnlCollapseBar.Enabled = True
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' After reloading, the list has no selection, so the collapse bar is disabled until a node is
    ''' picked. HidePanel and the bar are moved below the list in case the list size changed.
    ''' </summary>
    Sub RefreshListBox()
        'this should be called to refresh the items list box after a new item has been created or modified

        User.RefreshListboxList(NameListBox, EMod.Nodes, 10)
        HidePanel.Top = NameListBox.Top + NameListBox.Height + 3
        pnlCollapseBar.Top = ListPanel.Top + ListPanel.Height + 3
        pnlCollapseBar.Enabled = False
    End Sub

    ''' <summary>
    ''' Any error from removing the tab is reported through User.PrintErr rather than raised.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            RemoveTab(TabFrmNode)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The electrical panels start hidden. They only appear once chkSetElectricalBC is checked,
    ''' through its handler.
    ''' </summary>
    Private Sub formNode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            pnlCurrent.Visible = False
            pnlVoltage.Visible = False
            pnlCurrVolt.Visible = False

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' True while formNode_VisibleChanged reloads the shared pickers.
    ''' NameListBox_SelectedIndexChanged checks it so that it does not copy node values into the
    ''' form during that reload.
    ''' </summary>
    Dim isRefreshing As Boolean = False

    ''' <summary>
    ''' Runs every time the tab is shown. The table/function pickers, coordinate frames and
    ''' materials are reloaded so they match the current model. The Finally clears isRefreshing even
    ''' when a reload throws.
    ''' </summary>
    Private Sub formNode_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Try
            If Me.Visible Then
                isRefreshing = True
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsHeat)
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsTemp)
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsCurrent)
                User.UpdateCtlTabsFunsOnForm(CtrlTabFunsVoltage)
                User.UpdateCoordFrameBox(cboCrdFrm)
                User.UpdateMaterialBox(cboMat)
                Me.newName(NameTextBox.Text)
                ' The model's default temperature is filled in only when the box is empty, so a
                ' value already typed in or loaded from a node is kept.
                If txtTemperature.Text = "" Then
                    txtTemperature.Text = EMod.ModelVars.Temp
                End If

            End If
        Catch ex As Exception
            User.PrintErr(ex)
        Finally
            isRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Each quantity (temperature, heat, current, voltage) is sent as a data switch string plus
    ''' curve info. Constant gives "0" and an empty string. Variable gives "1" and the names from
    ''' its picker list wrapped in square brackets. The raw text box strings are passed through
    ''' unconverted, together with the current part and its assembly name.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Try
            Dim Nd As New Node
            Dim charTempDataSW As String = "0"
            Dim charHeatDataSW As String = "0"
            Dim charCurrDataSW As String = "0"
            Dim charVoltDataSW As String = "0"
            Dim strTempCurveInfo As String = ""
            Dim strHeatCurveInfo As String = ""
            Dim strCurrCurveInfo As String = ""
            Dim strVoltCurveInfo As String = ""
            If rdbVariableTemp.Checked Then
                charTempDataSW = "1"
                strTempCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsTemp.TabFunListBox) & "]"
            End If
            If rdbVariableHeat.Checked Then
                charHeatDataSW = "1"
                strHeatCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsHeat.TabFunListBox) & "]"
            End If
            If rdbVarCurrent.Checked Then
                charCurrDataSW = "1"
                strCurrCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsCurrent.TabFunListBox) & "]"
            End If
            If rdbVarVolt.Checked Then
                charVoltDataSW = "1"
                strVoltCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsVoltage.TabFunListBox) & "]"
            End If
            ' The fifth argument is always the literal "False" for nodes built from this form.
            Nd.create_node(NameTextBox.Text, XTextBox.Text, YTextBox.Text, ZTextBox.Text, "False", cboCrdFrm.Text, _
                   chkCapacitance.Checked, VolMatRadioButton.Checked, MassTextBox.Text, SpecificHeatTextBox.Text, _
                   VolumeTextBox.Text, cboMat.Text, EMod.CurrentPart.AssemblyPtr.Name, EMod.CurrentPart.Name, _
                   chkFixedTemp.Checked, txtTemperature.Text, txtHeat.Text, charTempDataSW, strTempCurveInfo, _
                   charHeatDataSW, strHeatCurveInfo, chkSetElectricalBC.Checked, rdbVoltage.Checked, txtCurrent.Text, _
                   charCurrDataSW, strCurrCurveInfo, txtVoltage.Text, charVoltDataSW, strVoltCurveInfo, chkExternal.Checked)
            ' The next default name is prepared right after creation, so pressing Apply again
            ' creates another node instead of reusing the name. The new node is then drawn.
            newName(NameTextBox.Text)
            GlbDrawE.Draw_Node(Nd, False)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Nodes with links, BCs or other objects produce a Yes/No warning listing the counts.
    ''' Answering No for any one node cancels the whole delete, including nodes already confirmed,
    ''' because nothing is removed until every warning has passed.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        Try
            Dim objItem As Node
            Dim objNodes As List(Of Node)
            For Each objChosen As Node In NameListBox.SelectedItems
                If ((objChosen.Links.Count > 0) Or (objChosen.BCs.Count > 0) Or (objChosen.OtherObjects.Count > 0)) Then
                    If User.PrintWarn("The following associated objects will be deleted." & vbNewLine & _
                                       objChosen.Links.Count & " Links" & vbNewLine & _
                                       objChosen.BCs.Count & " BCs" & vbNewLine & _
                                       objChosen.OtherObjects.Count & " Other Objects" & _
                                       vbNewLine & vbNewLine & "Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                End If
            Next
            ' The selection is copied into a separate list first, so the delete loop does not
            ' depend on NameListBox.SelectedItems staying unchanged while nodes are removed.
            objNodes = New List(Of Node)
            For intIndexLoop = NameListBox.SelectedItems.Count - 1 To 0 Step -1
                objItem = CType(NameListBox.SelectedItems.Item(intIndexLoop), Node)
                objNodes.Add(objItem)
            Next

            ' The list was filled backwards and is read backwards, so nodes are deleted in
            ' selection order. For selected items A, B, C, objNodes holds C, B, A, and deletion
            ' runs A, B, C.
            For intIndexLoop = objNodes.Count - 1 To 0 Step -1
                objNodes(intIndexLoop).delete_node(objNodes(intIndexLoop).Name)
            Next

            RefreshListBox()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The same X, Y, Z text and External flag are applied to every selected node, so a
    ''' multi-selection ends up at one location.
    ''' </summary>
    Private Sub ApplyLocationButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyLocationButton.Click
        Try
            For Each objChosen As Node In NameListBox.SelectedItems
                objChosen.modify_node_location(objChosen.Name, XTextBox.Text, YTextBox.Text, ZTextBox.Text, chkExternal.Checked)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The data switch and curve info follow the same rule as ApplyButton_Click. One set of
    ''' capacitance and temperature/heat values is written to every selected node.
    ''' </summary>
    Private Sub ApplyCapButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyCapButton.Click
        Try
            Dim charTempDataSW As String = "0"
            Dim charHeatDataSW As String = "0"
            Dim strTempCurveInfo As String = ""
            Dim strHeatCurveInfo As String = ""
            If rdbVariableTemp.Checked Then
                charTempDataSW = "1"
                strTempCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsTemp.TabFunListBox) & "]"
            End If
            If rdbVariableHeat.Checked Then
                charHeatDataSW = "1"
                strHeatCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsHeat.TabFunListBox) & "]"
            End If
            For Each objChosen As Node In NameListBox.SelectedItems
                objChosen.modify_node_capacitance(objChosen.Name, chkCapacitance.Checked, VolMatRadioButton.Checked, MassTextBox.Text, SpecificHeatTextBox.Text, VolumeTextBox.Text, cboMat.Text, _
                                                  chkFixedTemp.Checked, txtTemperature.Text, txtHeat.Text, charTempDataSW, strTempCurveInfo, charHeatDataSW, strHeatCurveInfo)
            Next
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Every selected node gets the frame named in cboCrdFrm.
    ''' </summary>
    Private Sub ApplyCrdFrmButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyCrdFrmButton.Click
        Try
            For Each objChosen As Node In NameListBox.SelectedItems
                objChosen.modify_node_crdfrm(objChosen.Name, cboCrdFrm.Text)
            Next

        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Only SelectedItem, the first selected node, is loaded into the form. The collapse bar is
    ''' enabled before the isRefreshing check, so its state stays correct even during a reload.
    ''' </summary>
    Private Sub NameListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameListBox.SelectedIndexChanged
        Try
            Dim FoundNode As Node = NameListBox.SelectedItem
            Dim intIndexLoop As Integer
            If FoundNode Is Nothing Then
                pnlCollapseBar.Enabled = False
            Else
                pnlCollapseBar.Enabled = True
                If isRefreshing = True Then Exit Sub
                Me.NameTextBox.Text = FoundNode.Name
                Me.XTextBox.Text = FoundNode.X
                Me.YTextBox.Text = FoundNode.Y
                Me.ZTextBox.Text = FoundNode.Z
                chkExternal.Checked = FoundNode.blnExternal
                chkFixedTemp.Checked = FoundNode.Fixed_Temperature
                ' The temperature value is always loaded. The picker list is refilled only for a
                ' variable source (DataSW = 1), with tables added before functions.
                txtTemperature.Text = FoundNode.Temperature.Value
                If FoundNode.Temperature.DataSW = 1 Then
                    rdbVariableTemp.Checked = True
                    CtrlTabFunsTemp.TabFunListBox.Items.Clear()
                    For intIndexLoop = 0 To FoundNode.Temperature.Tables.Count - 1
                        CtrlTabFunsTemp.TabFunListBox.Items.Add(FoundNode.Temperature.Tables(intIndexLoop))
                    Next
                    For intIndexLoop = 0 To FoundNode.Temperature.Functs.Count - 1
                        CtrlTabFunsTemp.TabFunListBox.Items.Add(FoundNode.Temperature.Functs(intIndexLoop))
                    Next
                Else
                    rdbConstTemp.Checked = True
                End If

                ' Heat and capacitance fields are loaded only for a node without a fixed
                ' temperature, because the form hides those sections for fixed nodes.
                If FoundNode.Fixed_Temperature = False Then
                    txtHeat.Text = FoundNode.Heat.Value
                    If FoundNode.Heat.DataSW = 1 Then
                        rdbVariableHeat.Checked = True
                        CtrlTabFunsHeat.TabFunListBox.Items.Clear()
                        For intIndexLoop = 0 To FoundNode.Heat.Tables.Count - 1
                            CtrlTabFunsHeat.TabFunListBox.Items.Add(FoundNode.Heat.Tables(intIndexLoop))
                        Next
                        For intIndexLoop = 0 To FoundNode.Heat.Functs.Count - 1
                            CtrlTabFunsHeat.TabFunListBox.Items.Add(FoundNode.Heat.Functs(intIndexLoop))
                        Next
                    Else
                        rdbConstHeat.Checked = True
                    End If
                    Me.chkCapacitance.Checked = FoundNode.CapacitanceSW
                    ' Only the pair that matches the node's mode is loaded: volume plus material
                    ' name, or mass plus specific heat.
                    If Me.chkCapacitance.Checked Then
                        VolMatRadioButton.Checked = FoundNode.VolumeMaterialSW
                        If VolMatRadioButton.Checked Then
                            VolumeTextBox.Text = FoundNode.Volume
                            cboMat.Text = FoundNode.Mat.Name
                        Else
                            MassTextBox.Text = FoundNode.Mass
                            Me.SpecificHeatTextBox.Text = FoundNode.SpecificHeat
                        End If
                    End If
                End If
                ' For an electrical condition, the voltage or current radio is set first. A
                ' constant source (DataSW = 0) loads only the value text. Any other DataSW refills
                ' the matching picker with tables and then functions.
                chkSetElectricalBC.Checked = FoundNode.blnSetElectrical
                If FoundNode.blnSetElectrical Then
                    If FoundNode.blnVoltage Then
                        rdbVoltage.Checked = True
                        If FoundNode.Voltage.DataSW = 0 Then
                            rdbConstVolt.Checked = True
                            txtVoltage.Text = FoundNode.Voltage.Value
                        Else
                            rdbVarVolt.Checked = True
                            CtrlTabFunsVoltage.TabFunListBox.Items.Clear()
                            For intIndexLoop = 0 To FoundNode.Voltage.Tables.Count - 1
                                CtrlTabFunsVoltage.TabFunListBox.Items.Add(FoundNode.Voltage.Tables(intIndexLoop))
                            Next
                            For intIndexLoop = 0 To FoundNode.Voltage.Functs.Count - 1
                                CtrlTabFunsVoltage.TabFunListBox.Items.Add(FoundNode.Voltage.Functs(intIndexLoop))
                            Next
                        End If
                    Else
                        rdbCurrent.Checked = True
                        If FoundNode.Current.DataSW = 0 Then
                            rdbConstCur.Checked = True
                            txtCurrent.Text = FoundNode.Current.Value
                        Else
                            rdbVarCurrent.Checked = True
                            CtrlTabFunsCurrent.TabFunListBox.Items.Clear()
                            For intIndexLoop = 0 To FoundNode.Current.Tables.Count - 1
                                CtrlTabFunsCurrent.TabFunListBox.Items.Add(FoundNode.Current.Tables(intIndexLoop))
                            Next
                            For intIndexLoop = 0 To FoundNode.Current.Functs.Count - 1
                                CtrlTabFunsCurrent.TabFunListBox.Items.Add(FoundNode.Current.Functs(intIndexLoop))
                            Next
                        End If
                    End If
                End If
                ' The coordinate frame is loaded for every selected node, whatever its thermal or
                ' electrical settings.
                cboCrdFrm.Text = FoundNode.CrdFrm.Name
            End If

        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Redraws the model with the Non_Geom_Obj_Change mode. The cast of SelectedItem throws when
    ''' nothing is selected, and the error is reported by User.PrintErr.
    ''' </summary>
    Private Sub btnCopyMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyMove.Click
        Try
            Dim strOriginalName As String = CType(NameListBox.SelectedItem, Node).Name
            Dim intNumNewItems As Integer
            If CtlCopyMove1.CopyCheckBox.Checked = True Then
                intNumNewItems = Convert.ToInt32(CtlCopyMove1.CopiesNumericUpDown.Value)
            End If
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Non_Geom_Obj_Change, True)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when rdbVariableTemp becomes checked and when it becomes
    ''' unchecked. So this one handler covers switching in both directions between the constant and
    ''' variable temperature panels.
    ''' </summary>
    Private Sub rdbVariableTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVariableTemp.CheckedChanged
        Try
            Dim blnChecked As Boolean = rdbVariableTemp.Checked
            pnlConstTemp.Visible = Not (blnChecked)
            pnlVariableTemp.Visible = blnChecked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Swaps the constant and variable heat panels the same way as the temperature handler above.
    ''' </summary>
    Private Sub rdbVariableHeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVariableHeat.CheckedChanged
        Try
            Dim blnChecked As Boolean = rdbVariableHeat.Checked
            pnlConstHeat.Visible = Not (blnChecked)
            pnlVariableHeat.Visible = blnChecked
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub

    ''' <summary>
    ''' A fixed temperature replaces the heat load. The temperature panels are shown with the
    ''' constant or variable panel chosen by the current radio state, and heat and capacitance
    ''' panels are hidden. Unchecking restores the layout that CapacitanceCheckBox_CheckedChanged
    ''' produces.
    ''' </summary>
    Private Sub chkFixedTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFixedTemp.CheckedChanged
        Try
            If chkFixedTemp.Checked Then
                pnlTemp.Visible = True
                pnlTempDataSW.Visible = True
                pnlMassSpHeat.Visible = False
                pnlConstTemp.Visible = rdbConstTemp.Checked
                pnlVariableTemp.Visible = rdbVariableTemp.Checked
                pnlHeat.Visible = False
                pnlCapSW.Visible = False
                pnlCapMassOrVol.Visible = False
            Else
                pnlCapSW.Visible = True
                pnlHeat.Visible = True
                If chkCapacitance.Checked Then
                    pnlMassSpHeat.Visible = True
                    pnlTemp.Visible = True
                    pnlTempDataSW.Visible = False
                    pnlVariableTemp.Visible = False
                Else
                    pnlMassSpHeat.Visible = False
                    pnlTemp.Visible = False
                    pnlTempDataSW.Visible = False
                    pnlVariableTemp.Visible = False
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The current and voltage panels follow their radio buttons only while the electrical
    ''' condition is on. Turning it off hides all three panels.
    ''' </summary>
    Private Sub chkSetElectricalBC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetElectricalBC.CheckedChanged
        Try
            If chkSetElectricalBC.Checked Then
                pnlVoltage.Visible = rdbVoltage.Checked
                pnlCurrent.Visible = rdbCurrent.Checked
                pnlCurrVolt.Visible = True
            Else
                pnlCurrVolt.Visible = False
                pnlCurrent.Visible = False
                pnlVoltage.Visible = False
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fires on both the check and the uncheck of rdbVoltage, so switching to current is handled
    ''' here too. Nothing changes while the electrical condition is off.
    ''' </summary>
    Private Sub rdbVoltage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVoltage.CheckedChanged
        Try
            If chkSetElectricalBC.Checked Then
                pnlVoltage.Visible = rdbVoltage.Checked
                pnlCurrent.Visible = rdbCurrent.Checked
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only acts when the condition is on and in current mode. Under any other state the constant
    ''' and variable current panels keep their visibility.
    ''' </summary>
    Private Sub rdbVarCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVarCurrent.CheckedChanged
        Try
            If chkSetElectricalBC.Checked Then
                If rdbCurrent.Checked Then
                    pnlCurrentConst.Visible = rdbConstCur.Checked
                    pnlCurrentVar.Visible = rdbVarCurrent.Checked
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the current handler for voltage: it only acts with the condition on and rdbVoltage
    ''' checked.
    ''' </summary>
    Private Sub rdbVarVolt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbVarVolt.CheckedChanged
        Try
            If chkSetElectricalBC.Checked Then
                If rdbVoltage.Checked Then
                    pnlVoltageConst.Visible = rdbConstVolt.Checked
                    pnlVoltageVar.Visible = rdbVarVolt.Checked
                End If
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Curve strings are built as in ApplyButton_Click. Only NameListBox.SelectedItem is changed,
    ''' while the location and capacitance handlers loop over all selected nodes. With no selection,
    ''' FoundNode is Nothing and the resulting error goes to User.PrintErr.
    ''' </summary>
    Private Sub btnApplyElecBC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyElecBC.Click
        Try
            Dim charCurrDataSW As String = "0"
            Dim charVoltDataSW As String = "0"
            Dim strCurrCurveInfo As String = ""
            Dim strVoltCurveInfo As String = ""

            If rdbVarCurrent.Checked Then
                charCurrDataSW = "1"
                strCurrCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsCurrent.TabFunListBox) & "]"
            End If
            If rdbVarVolt.Checked Then
                charVoltDataSW = "1"
                strVoltCurveInfo = "[" & User.getNamesFromListBox(CtrlTabFunsVoltage.TabFunListBox) & "]"
            End If
            Dim FoundNode As Node = NameListBox.SelectedItem
            FoundNode.modify_node_elecbc(FoundNode.Name, chkSetElectricalBC.Checked, rdbVoltage.Checked, charVoltDataSW, txtVoltage.Text, strVoltCurveInfo, charCurrDataSW, txtCurrent.Text, strCurrCurveInfo)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try

    End Sub
End Class
