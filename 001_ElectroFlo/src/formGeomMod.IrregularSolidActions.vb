' Handles the apply buttons of the complex-solid modify panel, along with the click and radio
' handlers that support them. Each action reads the solid objects selected in NameListBox and the
' values typed into the form, and changes only what differs from the stored solid. Geometry
' rebuilds ask the user to confirm first. Batch move, copy, rotate, mirror, scale and retranslate
' actions join the selected names into one space-separated string and pass it to a new
' GlbGeom.Solid, then redraw the model. The coordinate text box handlers write which field is
' active into the shared GlbDefinition.User.TextBoxSelected.
Imports GlbGeom = ElectroFlo.GlbGeom
Imports GlbDrawE = ElectroFlo.GlbDrawE
Imports GlbDefinition = ElectroFlo.GlbDefinition
Imports GlbBlk = ElectroFlo.GlbBlk
Imports GlbFormDeclaration = ElectroFlo.GlbFormDeclaration

Partial Public Class formGeomMod
    Inherits ElectroFloControlTemplateLibrary.ControlTemplate

#Region " Modification Button Clicks "
    ''' <summary>
    ''' Applies the edits in a fixed order: name, coordinate frame, origin, then cross-section data.
    ''' Each step runs on its own and only when the form value differs. A CDbl failure on bad text
    ''' jumps to the Catch, but any steps already applied before it stay applied.
    ''' </summary>
    Private Sub ModIrregular_Click(sender As System.Object, e As System.EventArgs) Handles ModIrregular.Click
        Try


            'modify irregular solid parameters
            'solid to modify
            Dim old_copy_solid = DirectCast(NameListBox.SelectedItem, GlbGeom.Solid_Complex)

            'modify solid name
            If old_copy_solid.Name.ToLower <> SolidName2TextBox.Text.ToLower Then

                ' The comparison above ignores case, so a rename that only changes letter case
                ' (e.g. "Box" to "BOX") is never sent.
                old_copy_solid.modify_solid_name(old_copy_solid.Name, SolidName2TextBox.Text)
                RefreshListBox()
                ' Selects the same object again after the list is rebuilt, so the renamed solid
                ' stays highlighted.
                NameListBox.SelectedItem = old_copy_solid


            End If

            'modify coordinate frame
            If old_copy_solid.Coord.ToLower <> cboCoord2.Text.ToLower Then

                ' The frame name is also compared without regard to case.
                old_copy_solid.modify_solid_coordframe(old_copy_solid.Name, cboCoord2.Text, False)


            End If
            'modify x1-z1
            If old_copy_solid.X1 <> CDbl(Ir_X.Text) Or _
               old_copy_solid.Y1 <> CDbl(Ir_Y.Text) Or _
               old_copy_solid.Z1 <> CDbl(Ir_Z.Text) Then

                ' All three origin values are sent together when any one differs. Because Or does
                ' not short-circuit, all three boxes are converted every time, so one non-numeric
                ' box aborts the handler.
                old_copy_solid.modify_complex_origin(old_copy_solid.Name, CDbl(Ir_X.Text), CDbl(Ir_Y.Text), CDbl(Ir_Z.Text))

            End If

            'modify cross-section parameters
            If old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.User_Defined Then
                ' Assumes a selected solid with the User_Defined cross type is a Solid_UserDefined
                ' instance; otherwise the cast throws and the error goes to the Catch.
                Dim userdef_solid = DirectCast(NameListBox.SelectedItem, GlbGeom.Solid_UserDefined)
                'userdefined
                Dim xy_pts As String = userdef_solid.getUserXYstrFromDGV(dgvProps)
                ' Points are compared as strings, the grid text against the stored list formatted
                ' the same way, so an unedited grid matches. OrElse stops at the first true test,
                ' so the tolerance box is only converted when nothing earlier has changed.
                If xy_pts <> userdef_solid.getUserXYstrFromList(userdef_solid.UserXY) OrElse ExtrusionChanged(old_copy_solid) OrElse userdef_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                    ' Answering No skips only the rebuild; name, frame and origin changes made
                    ' above are already in place.
                    If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        userdef_solid.modify_userdef_data(userdef_solid.Name, xy_pts, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, 4, ToleranceTB.Text)
                    End If
                End If

            Else
                ' Every cross type other than User_Defined is treated as a GlbGeom.Prism.
                Dim prism_solid = DirectCast(NameListBox.SelectedItem, GlbGeom.Prism)
                ' For a cylinder, only the radius (L1), the extrusion and the tolerance are
                ' compared; L2 and the scales are not read.
                If old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.Cylinder Then
                    'cylinder modification
                    If CDbl(txtCylinderRadius.Text) <> prism_solid.L1 OrElse ExtrusionChanged(old_copy_solid) OrElse prism_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                        If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            prism_solid.modify_prism_data(prism_solid.Name, txtCylinderRadius.Text, 1, 0, 0, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, 5, ToleranceTB.Text)
                        End If
                    End If
                Else
                    ' The circular branch reads a single scale box: CircL1ScaleTextBox is compared
                    ' with L1Scale and is passed for both scale arguments below.
                    If old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.Circular Then
                        'circle cross-sectional modifications
                        If CDbl(CircL1TextBox.Text) <> prism_solid.L1 Or _
                           CDbl(CircL2TextBox.Text) <> prism_solid.L2 Or _
                           CDbl(CircL1ScaleTextBox.Text) <> prism_solid.L1Scale Or ExtrusionChanged(old_copy_solid) Or prism_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                            ' The same confirmation guards every cross-section rebuild, so a
                            ' declined prompt leaves the prism as it was.
                            If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                prism_solid.modify_prism_data(prism_solid.Name, CircL1TextBox.Text, CircL1ScaleTextBox.Text, CircL2TextBox.Text, CircL1ScaleTextBox.Text, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, cboCrossType.SelectedIndex, ToleranceTB.Text)
                            End If
                        End If

                    ElseIf old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.Ovular Then
                        'Oval cross-sectional modifications
                        If CDbl(OvalL1TextBox.Text) <> prism_solid.L1 Or _
                           CDbl(OvalL2TextBox.Text) <> prism_solid.L2 Or _
                           CDbl(OvalL1ScaleTextBox.Text) <> prism_solid.L1Scale Or ExtrusionChanged(old_copy_solid) Or prism_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                            If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                prism_solid.modify_prism_data(prism_solid.Name, OvalL1TextBox.Text, OvalL1ScaleTextBox.Text, OvalL2TextBox.Text, OvalL1ScaleTextBox.Text, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, cboCrossType.SelectedIndex, ToleranceTB.Text)

                            End If
                        End If


                    ElseIf old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.Rectangular Then
                        'rectangular cross-sectional modifications
                        If CDbl(RectL1TextBox.Text) <> prism_solid.L1 Or _
                           CDbl(RectL2TextBox.Text) <> prism_solid.L2 Or _
                           CDbl(RectL1ScaleTextBox.Text) <> prism_solid.L1Scale Or _
                           CDbl(RectL2ScaleTextBox.Text) <> prism_solid.L2Scale Or ExtrusionChanged(old_copy_solid) Or prism_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                            ' The rectangular and triangular branches compare and pass both
                            ' L1Scale and L2Scale from separate boxes.
                            If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                prism_solid.modify_prism_data(prism_solid.Name, RectL1TextBox.Text, RectL1ScaleTextBox.Text, RectL2TextBox.Text, RectL2ScaleTextBox.Text, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, cboCrossType.SelectedIndex, ToleranceTB.Text)

                            End If
                        End If

                    ElseIf old_copy_solid.CrossType = GlbGeom.Solid_Complex.CTEnum.Triangular Then
                        'Triangle cross-sectional modifications
                        If CDbl(TriL1TextBox.Text) <> prism_solid.L1 Or CDbl(TriL2TextBox.Text) <> prism_solid.L2 Or CDbl(TriL1ScaleTextBox.Text) <> prism_solid.L1Scale Or _
                           CDbl(TriL2ScaleTextBox.Text) <> prism_solid.L2Scale Or ExtrusionChanged(old_copy_solid) Or prism_solid.Tolerance <> CDbl(ToleranceTB.Text) Then
                            If GlbDefinition.User.PrintWarn("Are you sure you want to modify the coordinates? This will recreate all blocks and lose all boundary conditions associated to this solid", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                prism_solid.modify_prism_data(prism_solid.Name, TriL1TextBox.Text, TriL1ScaleTextBox.Text, TriL2TextBox.Text, TriL2ScaleTextBox.Text, cboExtrAxis.SelectedIndex, ExtDistTextBox.Text, cboCrossType.SelectedIndex, ToleranceTB.Text)

                            End If
                        End If

                    End If
                End If
            End If

            ' Redraws after every apply, even when nothing changed or the user declined the
            ' rebuild.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

        Catch ex As Exception
            ' Reports any exception, including failed CDbl conversions, and ends the handler.
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub


    ''' <summary>
    ''' Sets the material named in cbomat2 on every selected solid.
    ''' </summary>
    Private Sub ModifyIrrMatButton_Click(sender As System.Object, e As System.EventArgs) Handles ModifyIrrMatButton.Click

        Try
            'modify solid material
            Dim old_mat As String = cbomat2.Text

            ' With exactly one selection it uses SelectedItem. With zero selections the For Each
            ' branch runs over an empty collection and does nothing.
            If NameListBox.SelectedItems.Count = 1 Then
                Dim old_solid = DirectCast(NameListBox.SelectedItem, GlbGeom.Solid)
                old_solid.modify_solid_material(old_solid.Name, old_mat)
            Else
                For Each selitem As GlbGeom.Solid In NameListBox.SelectedItems
                    selitem.modify_solid_material(selitem.Name, old_mat)
                Next
            End If


        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs the action named in ActionComplexComboBox on all selected solids. An unrecognised
    ''' action text skips every branch but still redraws.
    ''' </summary>
    Private Sub MoveCopyIrregularButton_Click(sender As System.Object, e As System.EventArgs) Handles MoveCopyIrregularButton.Click
        Try

            ' Copy count. It stays 0 unless Copy2CheckBox is checked, and 0 means the solids are
            ' moved or transformed in place rather than copied.
            Dim i As Integer = 0
            Dim dx, dy, dz, D1, D2, D3, mir_val As Double
            Dim rot_angle, rot_axis As Integer
            Dim solidnames As String
            ' If no frame is selected, coord is Nothing and the later coord.Name throws into the
            ' Catch.
            Dim coord = DirectCast(cboCoordAction2.SelectedItem, GlbBlk.CoordFrame)

            'Move / Copy - Irregular
            If ActionComplexComboBox.Text = "Translate" Then
                If Copy2CheckBox.Checked = True Then
                    i = CInt(Copies2TextBox.Text)
                End If

                dx = CDbl(XM2TextBox.Text)
                dy = CDbl(YM2TextBox.Text)
                dz = CDbl(ZM2TextBox.Text)

                'select all the solids to move
                solidnames = ""
                For Each selitem As GlbGeom.Solid_Complex In NameListBox.SelectedItems
                    solidnames = solidnames & selitem.Name & " "
                Next
                ' Builds the name list, e.g. selecting "A" and "B" gives "A B " and then "A B"
                ' after TrimEnd.
                solidnames = solidnames.TrimEnd
                'Move / copy the solids
                Dim copy_complex = New GlbGeom.Solid

                ' For Translate, a count of 0 calls move_solids; any other count calls copy_solids
                ' with that count and the overwrite and boundary-condition flags.
                If i = 0 Then
                    copy_complex.move_solids(solidnames, dx, dy, dz, coord.Name, False)
                Else
                    copy_complex.copy_solids(solidnames, dx, dy, dz, i, coord.Name, Overwrite_CB_IR.Checked, CopyBCsCheckBox2.Checked)

                End If
            ElseIf ActionComplexComboBox.Text = "Rotate" Then
                If Copy2CheckBox.Checked = True Then
                    i = CInt(Copies2TextBox.Text)
                End If

                D1 = CDbl(XC2TextBox.Text)
                D2 = CDbl(YC2TextBox.Text)
                D3 = CDbl(ZC2TextBox.Text)

                'Axis of rotation
                If XC2RadioButton.Checked = True Then
                    ' Axis code 1, 2 or 3 for X, Y or Z. If no radio is checked, the code falls
                    ' through to 3.
                    rot_axis = 1
                ElseIf YC2RadioButton.Checked = True Then
                    rot_axis = 2
                Else
                    rot_axis = 3
                End If
                'angle of rotation
                If Ninety2RadioButton.Checked = True Then
                    ' Only 90, 180 or 270 degrees are possible; 270 is used when neither of the
                    ' first two radios is checked.
                    rot_angle = 90
                ElseIf OneEighty2RadioButton.Checked = True Then
                    rot_angle = 180
                Else
                    rot_angle = 270
                End If

                'select all the solids to move
                solidnames = ""
                For Each selitem As GlbGeom.Solid In NameListBox.SelectedItems
                    solidnames = solidnames & selitem.Name & " "
                Next
                solidnames = solidnames.TrimEnd
                'Move / copy the solids
                Dim copy_complex = New GlbGeom.Solid
                ' Rotate always goes through rotate_solids, passing the copy count i, so a count
                ' of 0 goes through the same call.
                copy_complex.rotate_solids(solidnames, D1, D2, D3, rot_angle, rot_axis, i, coord.Name, Overwrite_CB_IR.Checked, CopyBCsCheckBox2.Checked)

            ElseIf ActionComplexComboBox.Text = "Mirror" Then
                If Copy2CheckBox.Checked = True Then
                    i = CInt(Copies2TextBox.Text)
                End If

                'Axis of Mirroring
                If MirXRadioButton.Checked Then
                    ' Mirror uses the same 1, 2, 3 axis coding as rotation, with 3 as the default.
                    rot_axis = 1
                ElseIf MirYRadioButton.Checked Then
                    rot_axis = 2
                Else
                    rot_axis = 3
                End If
                'value to mirror on
                mir_val = CDbl(MirVTextBox.Text)

                'select all the solids to move
                solidnames = ""
                For Each selitem As GlbGeom.Solid In NameListBox.SelectedItems
                    solidnames = solidnames & selitem.Name & " "
                Next
                solidnames = solidnames.TrimEnd
                'Move / copy the solids
                Dim copy_complex = New GlbGeom.Solid
                copy_complex.mirror_solids(solidnames, mir_val, rot_axis, i, coord.Name, Overwrite_CB_IR.Checked, CopyBCsCheckBox2.Checked)
            ElseIf ActionComplexComboBox.Text = "Scale" Then
                Dim x_scl = CDbl(XScale2TextBox.Text)
                Dim y_scl = CDbl(XScale2TextBox.Text)
                Dim z_scl = CDbl(XScale2TextBox.Text)


                'select all the solids to move
                solidnames = ""
                For Each selitem As GlbGeom.Solid_Complex In NameListBox.SelectedItems
                    solidnames = solidnames & selitem.Name & " "
                Next
                solidnames = solidnames.TrimEnd
                'Scale the solids
                Dim copy_complex = New GlbGeom.Solid
                ' Scale passes the Copy checkbox state itself rather than a count, so i stays 0
                ' and the reselect step below is skipped.
                copy_complex.scale_solids(solidnames, x_scl, y_scl, z_scl, Copy2CheckBox.Checked, coord.Name, Overwrite_CB_IR.Checked, CopyBCsCheckBox2.Checked)
            End If

            ' Redraws before the list is rebuilt.
            GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

            ' After copies are made, the selected objects are captured before RefreshListBox and
            ' then selected again, so the original solids stay selected in the rebuilt list.
            If i > 0 Then
                Dim newsels As New List(Of GlbGeom.Solid)
                For Each orig_sel In NameListBox.SelectedItems
                    newsels.Add(DirectCast(orig_sel, GlbGeom.Solid))
                Next

                RefreshListBox()
                For Each itemp As GlbGeom.Solid In newsels
                    NameListBox.SelectedItems.Add(itemp)
                Next

                ' Keeps DelPanel 3 pixels below the list, whose height may have changed after the
                ' refresh.
                DelPanel.Top = NameListBox.Top + NameListBox.Height + 3
            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs)

        Try
            ' Closes the modify form by removing its tab.
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmGeomMod)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Apply of the "Retranslate / Create Constant Solid" section: the selected solids are
    ''' retranslated, which merges their blocks and redraws (solid.retranslate_solids).
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Try
            Dim solidnames As String = ""
            For Each selitem As GlbGeom.Solid In NameListBox.SelectedItems
                solidnames = solidnames & selitem.Name & " "
            Next
            solidnames = solidnames.TrimEnd

            Dim sol As New GlbGeom.Solid
            sol.retranslate_solids(solidnames)
        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

#End Region

#Region " Coordinate Selection "

    ''' <summary>
    ''' One handler serves the X box in each panel (XTextBox, X1TextBox, Ir_X) and marks TopMin as
    ''' the active field in the shared user state.
    ''' </summary>
    Private Sub X1TextBox_Click(sender As Object, e As System.EventArgs) Handles XTextBox.Click, X1TextBox.Click, Ir_X.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMin

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub Y1TextBox_Click(sender As Object, e As System.EventArgs) Handles YTextBox.Click, Y1TextBox.Click, Ir_Y.Click


        Try
            ' The Y boxes map to MidMin.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMin

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub
    Private Sub Z1TextBox_Click(sender As Object, e As System.EventArgs) Handles ZTextBox.Click, Z1TextBox.Click, Ir_Z.Click


        Try
            ' The Z boxes map to BotMin.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMin

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub


    Private Sub X2TextBox_Click(sender As Object, e As System.EventArgs) Handles X2TextBox.Click
        Try
            ' The second-corner boxes map to the Max members: X2 to TopMax, Y2 to MidMax and Z2 to
            ' BotMax.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.TopMax

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Y2TextBox_Click(sender As Object, e As System.EventArgs) Handles Y2TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.MidMax

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub Z2TextBox_Click(sender As Object, e As System.EventArgs) Handles Z2TextBox.Click
        Try
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.BotMax

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dXTextBox_Click(sender As Object, e As System.EventArgs) Handles XMTextBox.Click, XM2TextBox.Click
        Try
            ' The move-delta boxes from both panels (XM and XM2) share this handler and mark
            ' xMove.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.xMove

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dYTextBox_Click(sender As Object, e As System.EventArgs) Handles YMTextBox.Click, YM2TextBox.Click
        Try
            ' YM and YM2 mark yMove.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.yMove


        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub dZTextBox_Click(sender As Object, e As System.EventArgs) Handles ZMTextBox.Click, ZM2TextBox.Click
        Try
            ' ZM and ZM2 mark zMove.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.zMove

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub WidthTextBox_Click(sender As Object, e As System.EventArgs) Handles WidthXTextBox.Click
        Try
            ' WidthXTextBox marks SolidWidth.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SolidWidth

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub HeightTextBox_Click(sender As Object, e As System.EventArgs) Handles DepthYTextBox.Click
        Try
            ' Despite the handler name, this is wired to DepthYTextBox and marks SolidHeight.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SolidHeight

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    Private Sub DepthTextBox_Click(sender As Object, e As System.EventArgs) Handles HeightZTextBox.Click
        Try
            ' Despite the handler name, this is wired to HeightZTextBox and marks SolidDepth.
            GlbDefinition.User.TextBoxSelected = GlbDefinition.User_Functions.RegionTBEnum.SolidDepth

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Disables the rotation-centre box for the chosen axis and enables the other two. The disabled
    ''' box still holds text, and MoveCopyIrregularButton_Click still reads it into D1, D2 or D3.
    ''' </summary>
    Private Sub XYZC2RadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles XC2RadioButton.CheckedChanged, YC2RadioButton.CheckedChanged, ZC2RadioButton.CheckedChanged

        Try
            ' When no radio is checked (e.g. during the switch between radios, when the old one
            ' clears first), none of the branches match and the boxes are left as they were.
            If XC2RadioButton.Checked Then
                XC2TextBox.Enabled = False
                YC2TextBox.Enabled = True
                ZC2TextBox.Enabled = True
            ElseIf YC2RadioButton.Checked Then
                XC2TextBox.Enabled = True
                YC2TextBox.Enabled = False
                ZC2TextBox.Enabled = True

            ElseIf ZC2RadioButton.Checked Then
                XC2TextBox.Enabled = True
                YC2TextBox.Enabled = True
                ZC2TextBox.Enabled = False

            End If


        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same for the XR/YR/ZR radios and the XC/YC/ZC centre boxes: the box for the chosen
    ''' axis is disabled and the other two are enabled.
    ''' </summary>
    Private Sub XYZRRadioButton_CheckedChanged(sender As Object, e As System.EventArgs) Handles XRRadioButton.CheckedChanged, YRRadioButton.CheckedChanged, ZRRadioButton.CheckedChanged
        Try

            If XRRadioButton.Checked Then
                XCTextBox.Enabled = False
                YCTextBox.Enabled = True
                ZCTextBox.Enabled = True
            ElseIf YRRadioButton.Checked Then
                XCTextBox.Enabled = True
                YCTextBox.Enabled = False
                ZCTextBox.Enabled = True

            ElseIf ZRRadioButton.Checked Then
                XCTextBox.Enabled = True
                YCTextBox.Enabled = True
                ZCTextBox.Enabled = False

            End If

        Catch ex As Exception
            GlbDefinition.User.PrintErr(ex, False, "")
        End Try
    End Sub


End Class
