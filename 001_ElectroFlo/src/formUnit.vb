''' <summary>
''' Edits unit definitions grouped by unit type. Choosing a type refills the unit combo from the
''' matching collection on GlbModelE.EMod, sets the SI unit caption, and shows the constant panel
''' only for index 5. Choosing a unit copies its name, multiplier, constant and comment into the
''' text boxes. CreateButton switches between create mode and modify mode by enabling or disabling
''' cboUnitName, and Apply reads that enabled state to decide whether to call create_unit or
''' modify_unit. Exceptions in the handlers are passed to GlbDefinition.User.PrintErr instead of
''' propagating.
''' </summary>
Public Class formUnit

#Region " Private Routines "
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        'Updates a unit and modifies the grid.
        Try
            ' In modify mode this instance is used only to call modify_unit; in create mode it
            ' becomes the new combo item.
            Dim tmpUnit As New GlbUnitE.UnitE
            Dim TmpConvConst As String = ConvConstTextBox.Text

            ' The constant is sent only for type index 5, the one whose panel is visible. For
            ' example, with type index 2 and "32" still in the hidden box, "0" is saved instead,
            ' so a stale value never reaches the record.
            If cboUnitType.SelectedIndex <> 5 Then
                TmpConvConst = "0"
            End If

            ' The combo is enabled only after ModifyMode, so its enabled state is the mode flag.
            ' The old name comes from the combo text and the new name from UnitNameTextBox.
            ' GetName assumes cboUnitType lists its entries in enum value order, so index 5 maps
            ' to the member whose value is 5.
            If cboUnitName.Enabled Then
                'rename instead of create
                tmpUnit.modify_unit(cboUnitName.Text, UnitNameTextBox.Text, System.Enum.GetName(GetType(GlbUnitE.EnumUnitE), cboUnitType.SelectedIndex), ConvMultTextBox.Text, TmpConvConst, CommentTextBox.Text)
            Else
                'Set up the data record
                tmpUnit.create_unit(UnitNameTextBox.Text, System.Enum.GetName(GetType(GlbUnitE.EnumUnitE), cboUnitType.SelectedIndex), ConvMultTextBox.Text, TmpConvConst, CommentTextBox.Text, "False")
                'add the unit to the combo box
                cboUnitName.Items.Add(tmpUnit)
                ' Selecting the new item raises cboUnitName_SelectedIndexChanged, which reloads
                ' the text boxes from the stored unit.
                cboUnitName.SelectedItem = tmpUnit
            End If

        Catch npException As Exception
            ' The error is reported and the handler returns, so the form stays open after a failed
            ' create or modify.
            GlbDefinition.User.PrintErr(npException, False, "")
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Closing removes this form's tab instead of disposing the form directly.
            GlbFormDeclaration.RemoveTab(GlbFormDeclaration.TabFrmUnit)
        Catch npException As Exception
            GlbDefinition.User.PrintErr(npException, False, "")
        End Try
    End Sub

    Private Sub cboUnitType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitType.SelectedIndexChanged
        'Fills the unit list for the selected unit type and shows its SI unit.

        Try
            ' Shows the conversion constant only for the unit type that needs one.
            If cboUnitType.SelectedIndex = 5 Then
                ' Index 5 is the same check Apply uses to decide whether to keep the constant.
                ConstantPanel.Visible = True
            Else
                ConstantPanel.Visible = False
            End If

            ' Clearing first means units from the previously selected type never stay in the list.
            cboUnitName.Items.Clear()

            ' The cast depends on the same index-to-enum ordering as Apply. An index that matches
            ' no Case leaves the list empty and the SI caption unchanged.
            Select Case CType(cboUnitType.SelectedIndex, GlbUnitE.EnumUnitE)
                Case GlbUnitE.EnumUnitE.Convection
                    ' Each case copies one EMod collection and sets the SI caption shown next to
                    ' the multiplier.
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ConvectionUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "W/(m^2 C)"

                Case GlbUnitE.EnumUnitE.Current
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.CurrentUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "Amperes"

                Case GlbUnitE.EnumUnitE.Power
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.PowerUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "Watts"

                Case GlbUnitE.EnumUnitE.Heat_Flux
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.HeatFluxUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "W/m^2"

                Case GlbUnitE.EnumUnitE.Length
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.LengthUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "Meters"

                Case GlbUnitE.EnumUnitE.Resistance
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ResistanceUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "C/W"

                Case GlbUnitE.EnumUnitE.Temperature
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.TemperatureUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "Celsius"

                Case GlbUnitE.EnumUnitE.Velocity
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.VelocityUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "m/s"

                Case GlbUnitE.EnumUnitE.Voltage
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.VoltageUnits
                        cboUnitName.Items.Add(fluid)
                    Next

                    SIUnitLabel.Text = "Volts"

                Case GlbUnitE.EnumUnitE.Density
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.DensityUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    ' Captions are fixed text and are not read from the unit records.
                    SIUnitLabel.Text = "kg/m^3"

                Case GlbUnitE.EnumUnitE.Electrical_Resistivity
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ElectricalResistivityUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "ohm-cm"

                Case GlbUnitE.EnumUnitE.Specific_Heat
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.SpecificHeatUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "J/g-C"

                Case GlbUnitE.EnumUnitE.Conductivity
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ConductivityUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "W/m-K"

                Case GlbUnitE.EnumUnitE.Electrical_Resistance
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ElectricalResistanceUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "ohm"

                Case GlbUnitE.EnumUnitE.Viscosity
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ViscosityUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "N-s/m^2"

                Case GlbUnitE.EnumUnitE.Thermal_Expansion_Coef
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ThermalExpansionCoefUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "1/K"

                Case GlbUnitE.EnumUnitE.Mass_Flow_Rate
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.MassFlowRateUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "kg/s"

                Case GlbUnitE.EnumUnitE.Area_Therm_Resist
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.AreaThermResistUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "m^2 C/W"

                Case GlbUnitE.EnumUnitE.Area_Elec_Resist
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.AreaElecResistUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "m^2 ohm"

                Case GlbUnitE.EnumUnitE.Conductance
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.ConductanceUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "W/C"

                Case GlbUnitE.EnumUnitE.Mass
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.MassUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    SIUnitLabel.Text = "kg"

                Case GlbUnitE.EnumUnitE.Volumetric_Flow_Rate
                    For Each fluid As GlbUnitE.UnitE In GlbModelE.EMod.VolumetricFlowRateUnits
                        cboUnitName.Items.Add(fluid)
                    Next
                    ' This is the last type handled; any new enum member needs its own Case here.
                    SIUnitLabel.Text = "m^3/s"

            End Select

            ' Selecting index 0 fires cboUnitName_SelectedIndexChanged, which fills the text
            ' boxes. When the list is empty, the text is blanked so that handler's empty-text
            ' guard skips loading, and the text boxes keep their earlier values.
            If cboUnitName.Items.Count > 0 Then
                cboUnitName.SelectedIndex = 0
            Else
                cboUnitName.Text = ""
            End If

        Catch npException As Exception
            ' A failure while filling the list leaves whatever items were added before the
            ' exception.
            GlbDefinition.User.PrintErr(npException, False, "")
        End Try

    End Sub

    Private Sub CreateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateButton.Click
        Try
            ' The caption names the mode a click switches to. In modify mode it reads "Create New
            ' Unit", so clicking enters create mode. Changing either caption string here or in the
            ' mode routines breaks the toggle.
            If CreateButton.Text = "Create New Unit" Then
                CreateMode()
            Else
                ModifyMode()
            End If
        Catch npException As Exception
            GlbDefinition.User.PrintErr(npException, False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Enabling the combo makes Apply take the rename path against the selected unit.
    ''' </summary>
    Public Sub ModifyMode()
        cboUnitName.Enabled = True
        CreateButton.Text = "Create New Unit"
        NameLabel.Text = "Rename Unit"
    End Sub

    ''' <summary>
    ''' Disabling the combo locks the selection, so Apply creates a new unit from the text boxes.
    ''' The caption flips so the next click returns to modify mode.
    ''' </summary>
    Public Sub CreateMode()
        cboUnitName.Enabled = False
        CreateButton.Text = "Modify Unit"
        NameLabel.Text = "New Unit Name"
    End Sub

    Private Sub cboUnitName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUnitName.SelectedIndexChanged
        ' Empty text occurs when the type has no units; SelectedItem would then be Nothing, and
        ' reading Name would throw, because this handler has no Try block.
        If Not (cboUnitName.Text = "") Then
            ' The combo holds UnitE objects rather than strings, so the cast recovers the whole
            ' record behind the displayed text.
            Dim tmpUnit As GlbUnitE.UnitE = CType(cboUnitName.SelectedItem, GlbUnitE.UnitE)
            UnitNameTextBox.Text = tmpUnit.Name
            ' The constant is loaded for every type, even when its panel is hidden; Apply then
            ' overrides it with "0" for those types.
            ConvConstTextBox.Text = CStr(tmpUnit.ConversionConst)
            ConvMultTextBox.Text = CStr(tmpUnit.ConversionMult)
            CommentTextBox.Text = tmpUnit.Comment
        End If
    End Sub
#End Region

End Class
