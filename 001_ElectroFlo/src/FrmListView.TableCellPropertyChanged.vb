' Pushes edits the user makes in the list-view table back into the model objects they show. The
' single handler reads the edited row's type from column 4 and its name from column 1. It looks
' the object up in the model picked by the tree view's checked node and calls that object's modify
' method for the edited column. Boundary-condition types share one layout (1 name, 7 value, 9
' color, 10 unit), while links and solids have their own. The shared CMod is switched only for the
' length of the edit and then restored, and failures are reported instead of being thrown to the
' table.
Imports XPTable.Models
Imports XPTable.Events
Imports XPTable.Renderers

Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

#Region " Table Event Handlers "

    'this subroutine wil be invoked when the user changes data in the table
    'it intercepts the event from the table, it calls the back end for the corresponding data change
    'it also modifies the front end test on the screen.
    Private Sub Table1_CellPropertyChanged(ByVal sender As Object, ByVal e As XPTable.Events.CellEventArgs) Handles Table1.CellPropertyChanged
        ' Holds the current model so the Finally block can put it back; CMod is swapped below only
        ' for this edit, and other code reading CMod sees the same model afterwards.
        Dim mod_save As Model = CMod
        Try

            'determine which model user has clicked on.
            For Each objNode As TreeNode In TreeView1.Nodes
                ' Every checked node reassigns CMod, so with several checked the last one in node
                ' order wins; with none checked CMod keeps the value saved above.
                If objNode.Checked Then
                    CMod = CType(GlbDefinition.User.getObjectFromList(objNode.Text, GlbModels), GlbModel.Model)
                End If
            Next

            Dim ObjName As String

            ' Column 4 carries the object's type name, which picks the branch below and so decides
            ' which model collection the name is looked up in.
            Dim objType As String = Table1.TableModel.Item(e.Cell.Row.Index, 4).Text

            Dim objCell As Cell = Table1.TableModel.Item(e.Cell.Row.Index, e.Column)
            ' When the name column itself was edited, the cell already holds the new text, so the
            ' event's old value is the only name the model still knows. For example, renaming "C1"
            ' to "C2" looks up "C1".
            If e.Column = 1 Then
                ObjName = CType(e.OldValue, String)
            Else
                ' For any other column the name is unchanged and is read from column 1 of the same
                ' row.
                Dim NameCell As Cell = Table1.TableModel.Item(e.Cell.Row.Index, 1)
                ObjName = NameCell.Text
            End If

            ' Each case fetches the object by name from its own collection; a lookup failure ends
            ' in the outer Catch. A type that matches no case and is not a solid type is ignored.
            Select Case objType
                Case "Convection"
                    ' Convection compares its Hvalue in column 7; the other boundary-condition
                    ' cases below repeat this layout with their own value property.
                    Dim objConvection As Convection = CMod.BCConvections(ObjName)
                    Select Case e.Column
                        Case 1
                            ' The object still carries the old name here; the edited cell supplies
                            ' the new one and the type tells the helper which kind is being
                            ' renamed.
                            ListViewChangeBCName(objConvection.Name, e.Cell, objType)
                        Case 7
                            ' If the model value differs from the cell, the typed value is sent as
                            ' a string: model 10, cell 12 sends "12". If they agree but the
                            ' form-level newValue differs, that value is sent and written into the
                            ' cell, so model and display end equal: model 10, cell 10, newValue 15
                            ' makes both 15. When all three agree, nothing is called.
                            If New Decimal(objConvection.Hvalue) <> e.Cell.Data Then
                                objConvection.modify_BC_value(objConvection.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objConvection.modify_BC_value(objConvection.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            ' Column 10 is the unit text; the type name goes along so the unit is
                            ' applied to the right kind of condition.
                            objConvection.modify_BC_unit(objConvection.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            ' Column 9 holds a Color, which is converted to a color name before
                            ' the model stores it.
                            objConvection.modify_BC_color(objConvection.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))

                        ' Any other column of a boundary condition is not written back.
                        Case Else
                    End Select


                Case "Current"
                    ' Currents compare CurrentValue in column 7.
                    Dim objCurrent As Current = CMod.BCCurrents(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objCurrent.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objCurrent.CurrentValue) <> e.Cell.Data Then
                                objCurrent.modify_BC_value(objCurrent.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objCurrent.modify_BC_value(objCurrent.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objCurrent.modify_BC_unit(objCurrent.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objCurrent.modify_BC_color(objCurrent.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))

                        Case Else
                    End Select

                Case "ExternalWire"
                    ' External wires compare their current property in column 7.
                    Dim objExternalWire As ExternalWire = CMod.BCExternalWires(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objExternalWire.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objExternalWire.current) <> e.Cell.Data Then
                                objExternalWire.modify_BC_value(objExternalWire.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objExternalWire.modify_BC_value(objExternalWire.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objExternalWire.modify_BC_unit(objExternalWire.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objExternalWire.modify_BC_color(objExternalWire.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "HeatedVolume"
                    ' Heated volumes compare Heat in column 7.
                    Dim objHeatedVolume As HeatedVolume = CMod.BCHeatedVolumes(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objHeatedVolume.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objHeatedVolume.Heat) <> e.Cell.Data Then
                                objHeatedVolume.modify_BC_value(objHeatedVolume.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objHeatedVolume.modify_BC_value(objHeatedVolume.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objHeatedVolume.modify_BC_unit(objHeatedVolume.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objHeatedVolume.modify_BC_color(objHeatedVolume.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "HeatFlux"
                    ' Heat fluxes compare HFlux in column 7.
                    Dim objHeatFlux As HeatFlux = CMod.BCHeatFluxes(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objHeatFlux.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objHeatFlux.HFlux) <> e.Cell.Data Then
                                objHeatFlux.modify_BC_value(objHeatFlux.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objHeatFlux.modify_BC_value(objHeatFlux.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objHeatFlux.modify_BC_unit(objHeatFlux.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objHeatFlux.modify_BC_color(objHeatFlux.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "PointSource"
                    ' Point sources compare SourceValue in column 7.
                    Dim objPointSource As PointSource = CMod.BCPointSources(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objPointSource.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objPointSource.SourceValue) <> e.Cell.Data Then
                                objPointSource.modify_BC_value(objPointSource.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objPointSource.modify_BC_value(objPointSource.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objPointSource.modify_BC_unit(objPointSource.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objPointSource.modify_BC_color(objPointSource.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Porosity"
                    ' Porosities compare PorosityValue in column 7.
                    Dim objPorosity As Porosity = CMod.BCPorosities(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objPorosity.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objPorosity.PorosityValue) <> e.Cell.Data Then
                                objPorosity.modify_BC_value(objPorosity.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objPorosity.modify_BC_value(objPorosity.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objPorosity.modify_BC_unit(objPorosity.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objPorosity.modify_BC_color(objPorosity.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Radiation"
                    ' Radiation compares Emissivity in column 7.
                    Dim objRadiation As Radiation = CMod.BCRadiations(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objRadiation.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objRadiation.Emissivity) <> e.Cell.Data Then
                                objRadiation.modify_BC_value(objRadiation.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objRadiation.modify_BC_value(objRadiation.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objRadiation.modify_BC_unit(objRadiation.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objRadiation.modify_BC_color(objRadiation.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Resistance"
                    ' Resistances compare Resist in column 7.
                    Dim objResistance As Resistance = CMod.BCResistances(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objResistance.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objResistance.Resist) <> e.Cell.Data Then
                                objResistance.modify_BC_value(objResistance.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objResistance.modify_BC_value(objResistance.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objResistance.modify_BC_unit(objResistance.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objResistance.modify_BC_color(objResistance.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Temperature"
                    ' Temperatures compare T in column 7.
                    Dim objTemperature As Temperature = CMod.BCTemperatures(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objTemperature.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objTemperature.T) <> e.Cell.Data Then
                                objTemperature.modify_BC_value(objTemperature.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objTemperature.modify_BC_value(objTemperature.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objTemperature.modify_BC_unit(objTemperature.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objTemperature.modify_BC_color(objTemperature.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Velocity"
                    ' Velocities compare Velo in column 7.
                    Dim objVelocity As Velocity = CMod.BCVelocities(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objVelocity.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objVelocity.Velo) <> e.Cell.Data Then
                                objVelocity.modify_BC_value(objVelocity.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objVelocity.modify_BC_value(objVelocity.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objVelocity.modify_BC_unit(objVelocity.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objVelocity.modify_BC_color(objVelocity.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Voltage"
                    ' Voltages compare Voltage_value in column 7.
                    Dim objVoltage As Voltage = CMod.BCVoltages(ObjName)
                    Select Case e.Column
                        Case 1
                            ListViewChangeBCName(objVoltage.Name, e.Cell, objType)
                        Case 7
                            If New Decimal(objVoltage.Voltage_value) <> e.Cell.Data Then
                                objVoltage.modify_BC_value(objVoltage.Name, CType(e.Cell.Data, String))
                            ElseIf CType(newValue, Decimal) <> e.Cell.Data Then
                                objVoltage.modify_BC_value(objVoltage.Name, newValue)
                                e.Cell.Data = CType(newValue, Decimal)
                            End If
                        Case 10
                            objVoltage.modify_BC_unit(objVoltage.Name, CType(e.Cell.Data, String), objType)
                        Case 9
                            objVoltage.modify_BC_color(objVoltage.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        Case Else
                    End Select

                Case "Link"
                    ' Links come from the model's Links collection and have no value, unit or
                    ' color columns.
                    Dim objLink As Link = CMod.Links.Item(ObjName)


                    Select Case e.Column
                        Case 1
                            ' ObjName is the pre-edit name here because column 1 was the edited
                            ' column; the cell text is the new name.
                            objLink.modify_link_name(ObjName, e.Cell.Text)
                        Case 2
                            ' A column 2 edit passes an empty second argument and the cell text as
                            ' the third. Column 3 is then refreshed from the link's resulting
                            ' PartPtr, so the row shows the part the model actually holds.
                            objLink.modify_link_part(objLink.Name, "", e.Cell.Text)
                            Dim PartCell As Cell = Table1.TableModel.Item(e.Cell.Row.Index, 3)
                            PartCell.Text = objLink.PartPtr.Name
                        Case 3
                            ' A column 3 edit passes the cell text as the second argument and
                            ' keeps the third from the current part's AssemblyPtr.
                            objLink.modify_link_part(objLink.Name, e.Cell.Text, objLink.PartPtr.AssemblyPtr.Name)
                        Case Else
                    End Select

                Case Else
                    ' A type without its own case is handled as a solid only when the geometry
                    ' module recognises the type name.
                    If GlbGeom.isSolidTypeName(objType) Then
                        Dim objSolid As Solid = CMod.Solid_GetByName(ObjName)

                        Select Case e.Column
                            Case 1
                                ' A failed rename sets ListViewNeedsUpdate before rethrowing, so
                                ' the error still reaches the outer Catch and is reported.
                                Try
                                    objSolid.modify_solid_name(objSolid.Name, e.Cell.Text)
                                Catch ex As Exception
                                    GlbDefinition.User.ListViewNeedsUpdate = True
                                    Throw ex
                                End Try
                            ' Columns 0, 4, 5 and 10 are not written back for solids.
                            Case 0
                            Case 2
                                ' This mirrors the link case: column 2 passes the cell text as the
                                ' third argument, then column 3 is refreshed from the solid's
                                ' resulting PartPtr.
                                objSolid.modify_solid_part(objSolid.Name, "", e.Cell.Text)
                                Dim PartCell As Cell = Table1.TableModel.Item(e.Cell.Row.Index, 3)
                                PartCell.Text = objSolid.PartPtr.Name
                            Case 3
                                ' Column 3 passes the cell text as the second argument and keeps
                                ' the third from the current part's assembly.
                                objSolid.modify_solid_part(objSolid.Name, e.Cell.Text, objSolid.PartPtr.AssemblyPtr.Name)
                            Case 6
                                ' Column 6 sends the material name exactly as typed.
                                objSolid.modify_solid_material(objSolid.Name, e.Cell.Text)
                            Case 7
                                ' Priority is set through a bracketed "[solid name]" string and
                                ' the form-level newValue, not the cell data. The checkboxes are
                                ' then reloaded and the table is resorted ascending on column 7,
                                ' so row order follows the new priorities.
                                objSolid.set_priority("[solid " & ObjName & "]", newValue)
                                Load_ListViewCheckBoxes()
                                Table1.Sort(7, SortOrder.Ascending)
                            Case 5
                                'do nothing

                            Case 8
                                ' Column 8 sends the coordinate frame text with False as the third
                                ' argument.
                                objSolid.modify_solid_coordframe(objSolid.Name, e.Cell.Text, False)
                            Case 10, 4
                                'do nothing

                            Case 9
                                ' As with boundary conditions, the cell's Color is stored by name.
                                objSolid.modify_solid_color(objSolid.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                            Case 11
                                ' Column 11 passes the temperature as the cell's text, with no
                                ' numeric conversion here.
                                objSolid.modify_solid_temperature(objSolid.Name, e.Cell.Text)
                            Case Else
                                'do nothing
                        End Select
                    End If

            End Select

        Catch ex As Exception
            ' Every failure in the handler, including a name missing from a collection or the
            ' rethrown solid rename, is reported here with False as the second argument instead of
            ' reaching the table control.
            GlbDefinition.User.PrintErr(ex, False)
        Finally
            ' Runs on success and failure alike, so the model chosen from the tree view never
            ' outlives this edit.
            CMod = mod_save
        End Try


    End Sub

#End Region


End Class
