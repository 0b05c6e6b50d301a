' Pushes checkbox changes in the list table into the matching model object, so the table acts as
' an editor for visibility, inclusion and overwrite flags. The handler first swaps the shared
' current model CMod to the model whose tree node is checked. It then reads the object name and
' type code from the clicked row and routes on the clicked column: column 0 sets hidden, column 5
' sets include, and column 13 sets overwrite for solids only. Every path ends in a geometry
' redraw, and CMod is put back in Finally even when an error is reported.
Imports ElectroFlo.GlbDefinition
Imports XPTable.Models
Imports XPTable.Events
Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Raised for any checkbox cell in Table1, so the column index decides which flag is edited and
    ''' the type code decides which collection owns the row's object.
    ''' </summary>
    Private Sub Table1_CellCheckChanged(ByVal sender As Object, ByVal e As XPTable.Events.CellCheckBoxEventArgs) Handles Table1.CellCheckChanged
        ' Keeps the caller's current model, because the loop below overwrites the shared CMod and
        ' Finally must restore it whatever happens in between.
        Dim lcmod As Model = CMod

        Try

            ' If several tree nodes are checked, the last one in node order wins. If none is
            ' checked, CMod stays as it was on entry.
            For Each objNode As TreeNode In TreeView1.Nodes
                If objNode.Checked = True Then
                    ' Looks up the model by the node's text in GlbModels. Every later CMod
                    ' reference, including the redraw, uses this model.
                    CMod = User.getObjectFromList(objNode.Text, GlbModels)
                End If
            Next

            Dim TypeCode_temp As String
            Dim ObjectName_temp As String

            ' The row layout this handler relies on is: column 1 holds the object name and column
            ' 4 the type code. For solids, column 2 holds the assembly and column 3 the part.
            ObjectName_temp = Table1.TableModel(e.Cell.Row.Index, 1).Text
            TypeCode_temp = Table1.TableModel(e.Cell.Row.Index, 4).Text

            ' Column 0 is a visibility box, so the stored hidden flag is the inverse of the check.
            ' Unchecking a "Temperature" row passes True to modify_BC_hidden.
            If e.Column = 0 Then
                Select Case TypeCode_temp
                    Case "Convection"
                        ' Each boundary-condition collection is indexed by the row's name, and the
                        ' found object's own Name is what gets passed back.
                        With CMod.BCConvections(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Current"
                        With CMod.BCCurrents(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "ExternalWire"
                        With CMod.BCExternalWires(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "HeatedVolume"
                        With CMod.BCHeatedVolumes(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "HeatFlux"
                        With CMod.BCHeatFluxes(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "PointSource"
                        With CMod.BCPointSources(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Porosity"
                        With CMod.BCPorosities(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Radiation"
                        With CMod.BCRadiations(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Resistance"
                        With CMod.BCResistances(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "SolidResistance"
                        With CMod.BCSolidResistances(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Temperature"
                        With CMod.BCTemperatures(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Velocity"
                        With CMod.BCVelocities(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Voltage"
                        With CMod.BCVoltages(ObjectName_temp)
                            .modify_BC_hidden(.Name, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Link"
                        ' Link, Via and HeatExchanger rows are not fetched from CMod. A new
                        ' instance is created only to call the method, and the row's name is
                        ' passed as the key.
                        With New GlbLink.Link
                            .modify_links_hidden(ObjectName_temp, Not e.Cell.Checked)
                        End With
                    Case "Via"
                        With New GlbVia.Via
                            .modify_vias_hidden(ObjectName_temp, Not e.Cell.Checked)
                        End With
                    Case "HeatExchanger"
                        With New BCHeatExchanger.HeatExchanger
                            .modify_BC_hidden(ObjectName_temp, Not e.Cell.Checked, TypeCode_temp)
                        End With
                    Case Else
                        ' Any type code not listed above is acted on only when isSolidTypeName
                        ' accepts it. Otherwise nothing is changed, but the redraw below still
                        ' runs.
                        If isSolidTypeName(TypeCode_temp) = True Then
                            ' A solid is reached by walking the hierarchy: assembly by column 2 in
                            ' CMod.Assemblies, then part by column 3 in that assembly, then solid
                            ' by name in that part. This means two solids with the same name in
                            ' different parts stay distinct.
                            Dim Assem As GlbAssembly.Assembly = User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 2).Text, CMod.Assemblies)
                            Dim Part As GlbAssembly.PaRt = User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 3).Text, Assem.PaRts)
                            Dim Solid As GlbGeom.Solid = User.getObjectFromList(ObjectName_temp, Part.SOlids)

                            With Solid
                                .modify_solid_hidden(.Name, Not e.Cell.Checked)
                            End With
                        End If
                End Select
            ElseIf e.Column = 5 Then
                ' Column 5 is the include box. Unlike column 0, the check state is passed through
                ' unchanged, so checking a row passes True.
                Select Case TypeCode_temp
                    Case "Convection"
                        With CMod.BCConvections(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Current"
                        With CMod.BCCurrents(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "ExternalWire"
                        With CMod.BCExternalWires(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "HeatedVolume"
                        With CMod.BCHeatedVolumes(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "HeatFlux"
                        With CMod.BCHeatFluxes(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "PointSource"
                        With CMod.BCPointSources(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Porosity"
                        With CMod.BCPorosities(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Radiation"
                        With CMod.BCRadiations(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Resistance"
                        With CMod.BCResistances(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "SolidResistance"
                        With CMod.BCSolidResistances(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Temperature"
                        With CMod.BCTemperatures(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Velocity"
                        With CMod.BCVelocities(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Voltage"
                        With CMod.BCVoltages(ObjectName_temp)
                            .modify_BC_include(.Name, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case "Link"
                        With New GlbLink.Link
                            .modify_links_include(ObjectName_temp, e.Cell.Checked)
                        End With
                    Case "Via"
                        With New GlbVia.Via
                            .modify_vias_include(ObjectName_temp, e.Cell.Checked)
                        End With
                    Case "HeatExchanger"
                        With New BCHeatExchanger.HeatExchanger
                            .modify_BC_include(ObjectName_temp, e.Cell.Checked, TypeCode_temp)
                        End With
                    Case Else
                        ' Solid rows use the same assembly, part and solid walk as the visibility
                        ' branch, keyed on columns 2 and 3 of the clicked row.
                        If isSolidTypeName(TypeCode_temp) = True Then
                            Dim Assem As GlbAssembly.Assembly = User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 2).Text, CMod.Assemblies)
                            Dim Part As GlbAssembly.PaRt = User.getObjectFromList(Table1.TableModel(e.Cell.Row.Index, 3).Text, Assem.PaRts)
                            Dim Solid As GlbGeom.Solid = User.getObjectFromList(ObjectName_temp, Part.SOlids)

                            With Solid
                                .modify_solid_include(.Name, e.Cell.Checked)
                            End With
                        End If
                End Select
            ElseIf e.Column = 13 Then
                ' Overwrite exists only for solids. Checking column 13 on a boundary-condition,
                ' link or via row changes nothing.
                If isSolidTypeName(TypeCode_temp) = True Then
                    ' A fresh Solid is used only as the caller of modify_solids_overwrite, with
                    ' the row's name and the new check state as arguments.
                    With New GlbGeom.Solid
                        .modify_solids_overwrite(ObjectName_temp, e.Cell.Checked)

                    End With
                End If
            End If

            ' Runs after every branch, including columns other than 0, 5 and 13. It runs before
            ' Finally, so it draws with the tree-selected model still in CMod.
            Call GlbDraw.Draw_Model(GlbDraw.DrawEnum.Geometry_Change, True)

        Catch ex As Exception
            ' Any lookup or update failure is reported here instead of escaping the event handler,
            ' and Finally then still restores CMod.
            Call User.PrintErr(ex, False)
        Finally
            ' Restores the model saved on entry, so code running after this event sees the same
            ' CMod it saw before the click.
            CMod = lcmod
        End Try


    End Sub

End Class
