''' <summary>
''' Lets the user pick a default unit for each of twenty-two physical quantities, one combo box per
''' quantity, and apply those picks through EMod. Each time the form becomes visible, every combo
''' box is refilled from EMod's list for its quantity, keeping the user's earlier pick where it
''' still exists. SetUnits applies the picks and is reached either from the apply button or from the
''' prompt shown when focus leaves the form with unapplied picks. isUnitsChanged drives that prompt
''' by comparing each selection with EMod's current unit object. Every event handler reports
''' exceptions through User.PrintErr instead of letting them escape.
''' </summary>
Public Class formUnits
    Inherits ControlTemplate


    Private Sub NewUnitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewUnitButton.Click
        Try
            ' The unit editor is added as a tab first and only then put into create mode, and a
            ' failure in either step is reported rather than thrown.
            AddTab(TabFrmUnit, frmUnit, "Unit", FormEnum.Unit)

            frmUnit.CreateMode()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub
    
    ''' <summary>
    ''' Refills cbo from lst while keeping the user's pick. For example, if the user chose an item
    ''' that lst still contains, it stays selected; if nothing was chosen or the item is gone,
    ''' currUnit is selected instead. Items are added as lst's own objects, which is what lets
    ''' isUnitsChanged compare by reference.
    ''' </summary>
    Private Sub UpdateCboList(ByRef cbo As ComboBox, ByVal lst As IList, ByVal currUnit As UnitE)
        Dim selItem As Object

        ' temporarily save the selected item and then clear the items.
        selItem = cbo.SelectedItem
        cbo.Items.Clear()

        ' add the items
        For Each item In lst
            cbo.Items.Add(item)
        Next

        ' reset the value to the previous value (if it is still in the list)
        If selItem IsNot Nothing AndAlso lst.Contains(selItem) Then
            cbo.SelectedItem = selItem
        Else
            ' This branch also covers the first display, when no item has been selected yet.
            cbo.SelectedItem = currUnit
        End If
    End Sub

    ''' <summary>
    ''' Asks only when some selection differs from EMod's current unit. Answering Yes still leads to
    ''' SetUnits' own confirmation, so two prompts appear before anything is applied.
    ''' </summary>
    Private Sub checkWarnIfUnitsNotSaved()
        If isUnitsChanged() Then
            If User.PrintWarn("You did not apply the changes you made to the units. Would you like to apply these changes?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SetUnits()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the unapplied-changes check whenever focus leaves this form, so the user is asked
    ''' before leaving picks unapplied.
    ''' </summary>
    Private Sub formUnits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            checkWarnIfUnitsNotSaved()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub formUnits_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            ' The event also fires when the form is hidden; that case is ignored.
            If Visible Then
                With EMod
                    ' Each call pairs one box with EMod's list and current unit for the same
                    ' quantity. Adding a quantity means adding a line here and matching ones in
                    ' SetUnits and isUnitsChanged.
                    UpdateCboList(ConvectionComboBox, .ConvectionUnits, .ConvectionUnit)
                    UpdateCboList(CurrentComboBox, .CurrentUnits, .CurrentUnit)
                    UpdateCboList(HeatFluxComboBox, .HeatFluxUnits, .HeatFluxUnit)
                    UpdateCboList(LengthComboBox, .LengthUnits, .LengthUnit)
                    UpdateCboList(ResistanceComboBox, .ResistanceUnits, .ResistanceUnit)
                    UpdateCboList(TemperatureComboBox, .TemperatureUnits, .TemperatureUnit)
                    UpdateCboList(VelocityComboBox, .VelocityUnits, .VelocityUnit)
                    UpdateCboList(VoltageComboBox, .VoltageUnits, .VoltageUnit)
                    UpdateCboList(PowerComboBox, .PowerUnits, .PowerUnit)
                    UpdateCboList(DensityComboBox, .DensityUnits, .DensityUnit)
                    UpdateCboList(ConductivityComboBox, .ConductivityUnits, .ConductivityUnit)
                    UpdateCboList(ElectricalResistivityComboBox, .ElectricalResistivityUnits, .ElectricalResistivityUnit)
                    UpdateCboList(SpecificHeatComboBox, .SpecificHeatUnits, .SpecificHeatUnit)
                    UpdateCboList(ElectricalResistanceComboBox, .ElectricalResistanceUnits, .ElectricalResistanceUnit)
                    UpdateCboList(ViscosityComboBox, .ViscosityUnits, .ViscosityUnit)
                    UpdateCboList(ThermalExpansionComboBox, .ThermalExpansionCoefUnits, .ThermalExpansionCoefUnit)
                    UpdateCboList(MassFlowRateComboBox, .MassFlowRateUnits, .MassFlowRateUnit)
                    UpdateCboList(AreaThermResComboBox, .AreaThermResistUnits, .AreaThermResistUnit)
                    UpdateCboList(AreaElecResComboBox, .AreaElecResistUnits, .AreaElecResistUnit)
                    UpdateCboList(ConductanceComboBox, .ConductanceUnits, .ConductanceUnit)
                    UpdateCboList(MassComboBox, .MassUnits, .MassUnit)
                    UpdateCboList(VolumetricFlowRateComboBox, .VolumetricFlowRateUnits, .VolumetricFlowRateUnit)
                End With
            End If
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Try
            ' Removes the tab that holds this form.
            RemoveTab(TabFrmUnits)
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After a confirmation, passes the text shown in each box, not the selected object, to
    ''' set_default_units.
    ''' </summary>
    Private Sub SetUnits()
        If User.PrintWarn("Objects that have already been created will not be converted to the new unit. Would you still like to change the units?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' The arguments are positional, so their order must match that method's parameter
            ' order: convection, current, heat flux, length, and so on through to volumetric flow
            ' rate.
            EMod.CurrentUnit.set_default_units(ConvectionComboBox.Text, CurrentComboBox.Text, HeatFluxComboBox.Text, LengthComboBox.Text, ResistanceComboBox.Text, _
                 TemperatureComboBox.Text, VelocityComboBox.Text, VoltageComboBox.Text, PowerComboBox.Text, DensityComboBox.Text, ConductivityComboBox.Text, _
                 ElectricalResistivityComboBox.Text, SpecificHeatComboBox.Text, ElectricalResistanceComboBox.Text, ViscosityComboBox.Text, ThermalExpansionComboBox.Text, _
                 MassFlowRateComboBox.Text, AreaThermResComboBox.Text, AreaElecResComboBox.Text, ConductanceComboBox.Text, MassComboBox.Text, VolumetricFlowRateComboBox.Text)
        End If
    End Sub

    Private Sub SetUnitsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetUnitsButton.Click
        Try
            SetUnits()
        Catch ex As Exception
            User.PrintErr(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Compares by reference, so a box counts as unchanged only when it holds the very object EMod
    ''' exposes as the current unit. An equal but distinct object counts as a change, and so does an
    ''' empty selection unless the current unit is Nothing too. The first mismatch returns True, so
    ''' the order of the checks does not affect the result.
    ''' </summary>
    Public Function isUnitsChanged() As Boolean
        ' return true if the units appear to have changed (i.e. one of them has a different value from the current value).
        With EMod
            If Not ReferenceEquals(ConvectionComboBox.SelectedItem, .ConvectionUnit) Then
                Return True
            ElseIf Not ReferenceEquals(CurrentComboBox.SelectedItem, .CurrentUnit) Then
                Return True
            ElseIf Not ReferenceEquals(HeatFluxComboBox.SelectedItem, .HeatFluxUnit) Then
                Return True
            ElseIf Not ReferenceEquals(LengthComboBox.SelectedItem, .LengthUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ResistanceComboBox.SelectedItem, .ResistanceUnit) Then
                Return True
            ElseIf Not ReferenceEquals(TemperatureComboBox.SelectedItem, .TemperatureUnit) Then
                Return True
            ElseIf Not ReferenceEquals(VelocityComboBox.SelectedItem, .VelocityUnit) Then
                Return True
            ElseIf Not ReferenceEquals(VoltageComboBox.SelectedItem, .VoltageUnit) Then
                Return True
            ElseIf Not ReferenceEquals(PowerComboBox.SelectedItem, .PowerUnit) Then
                Return True
            ElseIf Not ReferenceEquals(DensityComboBox.SelectedItem, .DensityUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ConductivityComboBox.SelectedItem, .ConductivityUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ElectricalResistivityComboBox.SelectedItem, .ElectricalResistivityUnit) Then
                Return True
            ElseIf Not ReferenceEquals(SpecificHeatComboBox.SelectedItem, .SpecificHeatUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ElectricalResistanceComboBox.SelectedItem, .ElectricalResistanceUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ViscosityComboBox.SelectedItem, .ViscosityUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ThermalExpansionComboBox.SelectedItem, .ThermalExpansionCoefUnit) Then
                Return True
            ElseIf Not ReferenceEquals(MassFlowRateComboBox.SelectedItem, .MassFlowRateUnit) Then
                Return True
            ElseIf Not ReferenceEquals(AreaThermResComboBox.SelectedItem, .AreaThermResistUnit) Then
                Return True
            ElseIf Not ReferenceEquals(AreaElecResComboBox.SelectedItem, .AreaElecResistUnit) Then
                Return True
            ElseIf Not ReferenceEquals(ConductanceComboBox.SelectedItem, .ConductanceUnit) Then
                Return True
            ElseIf Not ReferenceEquals(MassComboBox.SelectedItem, .MassUnit) Then
                Return True
            ElseIf Not ReferenceEquals(VolumetricFlowRateComboBox.SelectedItem, .VolumetricFlowRateUnit) Then
                Return True
            Else
                ' Reached only when all twenty-two boxes match.
                Return False
            End If
        End With
    End Function


End Class
