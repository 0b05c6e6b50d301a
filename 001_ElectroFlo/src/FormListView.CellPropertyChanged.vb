' Applies an edit made in one cell of the Table1 grid to the matching object in a model: a
' boundary condition, link, node or solid. Column 7 of the edited row gives the object's type,
' column 1 gives its name, and the edited column picks which setter runs on that object. While the
' edit is applied, the shared EMod field points at the model whose tree node is checked, and it is
' put back afterwards so other code reading EMod sees the prior model again. Exceptions are
' reported through PrintErr rather than passed on to the grid.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Public Class FormListView
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' If BC name is changed
    ''' </summary>
    Private Sub Table1_CellPropertyChanged(ByVal sender As Object, ByVal e As XPTable.Events.CellEventArgs) Handles Table1.CellPropertyChanged

        ' EMod is form-level state through which every object below is reached. Its prior value is
        ' saved here so the Finally block can restore it whether or not the edit succeeds.
        Dim modelcache As GlbModelE.EModel = EMod
        Try
            ' Cleared on every cell change, even one that later fails, because it runs before any
            ' call that can throw.
            ComboModifying = False


            ' Each checked tree node replaces EMod in turn, so when several are checked the last
            ' one in node order wins. When none is checked, EMod keeps the value saved above.
            For Each tnd As TreeNode In TreeView1.Nodes
                If tnd.Checked Then
                    ' The node's text serves as the model name to look up in GlbModels.
                    EMod = CType(GlbDefinition.User.getObjectFromList(tnd.Text, GlbModels), EModel)
                End If
            Next

            ' Column 7 holds the type text that chooses the branch below. Text that matches no
            ' case and is not a solid type name falls to Case Else and changes nothing.
            Dim BCtype As String = Table1.TableModel(e.Cell.Row.Index, 7).Text


            Dim Oldvalue As String
            ' Objects are looked up by name. When the name itself was edited, column 1 already
            ' shows the new name, so the key must be the event's old value: renaming "T1" to "T2"
            ' looks up "T1". For any other column, column 1 holds the current name.
            If e.Column = 1 Then
                Oldvalue = CStr(e.OldValue) 'name change
            Else
                Oldvalue = Table1.TableModel(e.Cell.Row.Index, 1).Text
            End If

            ' Each boundary-condition branch uses the same column map: 1 renames through
            ' ListViewChangeBCName, 10 sets the value, 13 the unit and 12 the color. Other columns
            ' are ignored. The type string is passed along to the rename and unit calls.
            Select Case BCtype
                Case "Convection"
                    With EMod.BCConvections.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Convection")
                            Case 10
                                ' The value edit compares the object's stored value with the cell.
                                ' Example: a Convection row with Hvalue 5 and cell data 7 differ,
                                ' so "7" is written to the model. If the two are equal, the
                                ' form-level newValue is compared with the cell instead.
                                If New Decimal(.Hvalue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    ' When newValue differs from the cell, it is written to the
                                    ' model and then copied into the cell, so the grid and the
                                    ' model show the same number.
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If

                            Case 13
                                ' The unit is passed as the cell data converted to text, together
                                ' with this branch's type name.
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Convection")
                            Case 12
                                ' The cell holds a Color, and the model is given the name that
                                ' getColorName returns for it.
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))

                        End Select
                    End With
                Case "Current"
                    ' Same pattern as Convection; here the value compared in column 10 is
                    ' CurrentValue.
                    With EMod.BCCurrents.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Current")
                            Case 10
                                If New Decimal(.CurrentValue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Current")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "ExternalWire"
                    With EMod.BCExternalWires.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "ExternalWire")
                            Case 10
                                ' For external wires the stored value compared in column 10 is the
                                ' current member.
                                If New Decimal(.current) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If

                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "ExternalWire")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "HeatedVolume"
                    With EMod.BCHeatedVolumes.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "HeatedVolume")
                            Case 10
                                If New Decimal(.Heat) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "HeatedVolume")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "HeatFlux"
                    With EMod.BCHeatFluxes.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "HeatFlux")
                            Case 10
                                If New Decimal(.HFlux) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "HeatFlux")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "PointSource"
                    With EMod.BCPointSources.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "PointSource")
                            Case 10
                                If New Decimal(.SourceValue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "PointSource")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Porosity"
                    With EMod.BCPorosities.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Porosity")
                            Case 10
                                ' For porosities the stored value compared in column 10 is the
                                ' member t.
                                If New Decimal(.t) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Porosity")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Radiation"
                    With EMod.BCRadiations.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Radiation")
                            Case 10
                                If New Decimal(.Emissivity) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Radiation")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Resistance"
                    With EMod.BCResistances.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Resistance")
                            Case 10
                                If New Decimal(.Resist) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Resistance")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Temperature"
                    With EMod.BCTemperatures.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Temperature")
                            Case 10
                                If New Decimal(.TempValue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If

                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Temperature")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Velocity"
                    With EMod.BCVelocities.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Velocity")
                            Case 10
                                If New Decimal(.VelocityValue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Velocity")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                Case "Voltage"
                    With EMod.BCVoltages.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ListViewChangeBCName(.Name, e.Cell, "Voltage")
                            Case 10
                                If New Decimal(.VoltageValue) <> e.Cell.Data Then
                                    .modify_BC_value(.Name, CStr((e.Cell.Data)))
                                Else
                                    If CDec(newValue) <> e.Cell.Data Then
                                        .modify_BC_value(.Name, newValue)
                                        e.Cell.Data = CDec((newValue))
                                    End If
                                End If
                            Case 13
                                .modify_BC_unit(.Name, CStr(e.Cell.Data), "Voltage")
                            Case 12
                                .modify_BC_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                        End Select
                    End With
                ' Links and nodes use their own column map: 1 renames, 5 and 6 change the part
                ' assignment, and for links only, 10 sets the value.
                Case "Link"
                    With EMod.Links.Item(Oldvalue)
                        Select Case e.Column
                            Case 1
                                ' Renaming passes the old name looked up above together with the
                                ' new cell text.
                                .modify_link_name(Oldvalue, e.Cell.Text)
                            Case 5
                                ' Column 5 passes an empty second argument with the cell text as
                                ' the third. The part the link then points to is written back into
                                ' column 6 of the same row, so that column reflects the outcome of
                                ' the change.
                                .modify_link_part(.Name, "", e.Cell.Text)
                                Table1.TableModel(e.Cell.Row.Index, 6).Text = .PartPtr.Name
                            Case 6
                                ' Column 6 passes the cell text together with the assembly name
                                ' taken from the current part pointer.
                                .modify_link_part(.Name, e.Cell.Text, .PartPtr.AssemblyPtr.Name)
                            Case 10 'volts
                                ' The link value comes from the form-level newValue, not from the
                                ' cell data.
                                .modify_link_value(.Name, newValue)
                        End Select
                    End With
                Case "Node"
                    ' Nodes are found through the generic list lookup and cast to GlbLink.Node. A
                    ' result of another type makes DirectCast throw, which the outer Catch
                    ' reports.
                    With DirectCast(GlbDefinition.User.getObjectFromList(Oldvalue, EMod.Nodes), GlbLink.Node)
                        Select Case e.Column
                            Case 1
                                .modify_node_name(Oldvalue, e.Cell.Text)
                            Case 5
                                .modify_node_part(.Name, "", e.Cell.Text)
                                Table1.TableModel(e.Cell.Row.Index, 6).Text = .PartPtr.Name
                            Case 6
                                .modify_node_part(.Name, e.Cell.Text, .PartPtr.AssemblyPtr.Name)
                        End Select
                    End With
                Case Else

                    ' Other type text is treated as a solid only when isSolidTypeName accepts it.
                    ' Otherwise the edit does not reach the model.
                    If GlbGeom.isSolidTypeName(BCtype) Then

                        With EMod.Solid_GetByName(Oldvalue)
                            Select Case e.Column
                                Case 1
                                    Try

                                        ' If the rename fails, the grid still shows the rejected
                                        ' name. The list view is therefore flagged for update
                                        ' before the exception goes on to the outer Catch.
                                        .modify_solid_name(.Name, e.Cell.Text)
                                    Catch ex As Exception
                                        GlbDefinition.User.ListViewNeedsUpdate = True
                                        Throw ex
                                    End Try

                                Case 5
                                    .modify_solid_part(.Name, "", e.Cell.Text)
                                    Table1.TableModel(e.Cell.Row.Index, 6).Text = .PartPtr.Name
                                Case 6
                                    .modify_solid_part(.Name, e.Cell.Text, .PartPtr.AssemblyPtr.Name)
                                Case 9
                                    .modify_solid_material(.Name, e.Cell.Text)
                                Case 10
                                    ' Priority is set on a key built from the old name, e.g.
                                    ' "[solid S1]" for solid S1, and takes newValue rather than
                                    ' the cell text.
                                    .set_priority("[solid " & Oldvalue & "]", newValue)

                                    ' After a priority change, the checkboxes are reloaded and the
                                    ' rows are sorted ascending by column 10, so row order follows
                                    ' the new priorities. Nothing in this branch uses the row
                                    ' index after the sort.
                                    Load_ListViewCheckBoxes()

                                    Table1.Sort(10, SortOrder.Ascending)
                                Case 11
                                    ' Column 11 sets the coordinate frame from the cell text, with
                                    ' False as the third argument.
                                    .modify_solid_coordframe(.Name, e.Cell.Text, False)
                                Case 12
                                    .modify_solid_color(.Name, GlbDefinition.User.getColorName(CType(e.Cell.Data, Color)))
                                Case 14
                                    ' Column 14 is handled only for solids, and the temperature is
                                    ' passed as the cell text.
                                    .modify_solid_temperature(.Name, e.Cell.Text)
                            End Select
                        End With

                    End If


            End Select

        Catch ex As Exception
            ' Errors from any lookup or setter above end up here. They are printed and not
            ' rethrown, so the grid event handler returns normally.
            GlbDefinition.User.PrintErr(ex, False, "")
        Finally
            ' Runs on both success and failure, so EMod returns to the model it held when the
            ' handler was entered.
            EMod = modelcache
        End Try


    End Sub

End Class
