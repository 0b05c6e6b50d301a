' Turns checkbox edits in the list table into changes on model objects. For each change it points
' the shared global GlbModelE.EMod at the model whose tree node is checked. It then reads the
' row's item name from column 1 and its type name from column 7. Depending on the clicked column
' (0, 8 or 16), it calls the matching hidden, include or overwrite method on a node, link, via,
' boundary condition or solid, and redraws the model. The global model is put back afterwards in
' every case, errors included.
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class FormListView

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

  ''' <summary>
  ''' Column 0 sets the hidden flag, column 8 sets the include flag, and column 16 sets the
  ''' mesh-overwrite flag for solids only. A check change in any other column modifies nothing but
  ''' still triggers the redraw.
  ''' </summary>
  Private Sub Table1_CellCheckChanged(ByVal sender As System.Object, ByVal e As XPTable.Events.CellCheckBoxEventArgs) Handles Table1.CellCheckChanged

    ' The active global model is saved here so that the Finally block can restore it, since the
    ' loop below reassigns GlbModelE.EMod for the duration of this handler.
    Dim emod_save As GlbModelE.EModel
    emod_save = GlbModelE.EMod
    Try

      ' Only top-level tree nodes are scanned. If several are checked, the last checked one wins.
      ' If none is checked, EMod stays as it was.
      For Each node As TreeNode In TreeView1.Nodes
        If node.Checked = True Then
          GlbModelE.EMod = CType(GlbDefinition.User.getObjectFromList(node.Text, GlbModelE.GlbModels), GlbModelE.EModel)
        End If
      Next node

      Dim itemName As String
      ' The row of the changed cell is used to read its other columns. The table layout is fixed:
      ' 1 holds the name, 5 the assembly, 6 the part and 7 the object type name.
      itemName = Me.Table1.TableModel.Item(e.Cell.Row.Index, 1).Text
      Dim ObjectTypeName As String
      ObjectTypeName = Me.Table1.TableModel.Item(e.Cell.Row.Index, 7).Text
      '
      ' hide items
      '
      If e.Column = 0 Then
        '
        ' Nodes
        '
        Select Case ObjectTypeName

          ' Nodes, links and vias are not looked up in EMod. A new instance is created and the
          ' row's name is passed in, unlike the boundary-condition cases below, which fetch the
          ' existing object by name.
          Case "Node"
            Dim node As New GlbLink.Node
            ' The hidden value is the negation of the checkbox, so a checked cell passes "False"
            ' and an unchecked cell passes "True". CStr of a Boolean yields those two strings.
            node.modify_nodes_hidden(itemName, CStr(Not e.Cell.Checked))
          Case "Link" ' fully defined link 
            Dim link As New GlbLink.Link
            link.modify_links_hidden(itemName, CStr(Not e.Cell.Checked))
          Case "Via" ' via
            Dim via As New GlbVia.Via
            via.modify_vias_hidden(itemName, CStr(Not e.Cell.Checked))
          Case "Voltage"
            ' Boundary conditions are fetched by name from the matching EMod collection. The
            ' object then gets its own Name and the type name string, which tells the shared
            ' method which kind it is.
            Dim item As BCVoltage.Voltage = GlbModelE.EMod.BCVoltages.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Current"
            Dim item As BCCurrent.Current = GlbModelE.EMod.BCCurrents.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Temperature"
            Dim item As BCTemp.Temperature = GlbModelE.EMod.BCTemperatures.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "HeatFlux"
            Dim item As BCHeatFlux.HeatFlux = GlbModelE.EMod.BCHeatFluxes.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "HeatedVolume"
            Dim item As BCHeatedVolume.HeatedVolume = GlbModelE.EMod.BCHeatedVolumes.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Velocity"
            Dim item As BCVelocity.Velocity = GlbModelE.EMod.BCVelocities.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Resistance"
            Dim item As BCResist.Resistance = GlbModelE.EMod.BCResistances.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "SolidResistance"
            Dim item As BCResistSolid.SolidResistance = GlbModelE.EMod.BCSolidResistances.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "PointSource"
            Dim item As BCPointSource.PointSource = GlbModelE.EMod.BCPointSources.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Porosity"
            Dim item As BCPorosity.Porosity = GlbModelE.EMod.BCPorosities.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Convection"
            Dim item As BCConvection.Convection = GlbModelE.EMod.BCConvections.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "Radiation"
            Dim item As BCRadiation.Radiation = GlbModelE.EMod.BCRadiations.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "ExternalWire"
            Dim item As BCExternalWire.ExternalWire = GlbModelE.EMod.BCExternalWires.Item(itemName)
            item.modify_BC_hidden(item.Name, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case "HeatExchanger"
            ' HeatExchanger follows the node/link pattern, using a fresh instance with the row
            ' name rather than a collection lookup.
            Dim item As New BCHeatExchanger.HeatExchanger
            item.modify_BC_hidden(itemName, CStr(Not e.Cell.Checked), ObjectTypeName)
          Case Else
            ' Any type name not matched above is treated as a solid only if GlbGeom recognises it.
            ' Other types are ignored silently.
            If GlbGeom.isSolidTypeName(ObjectTypeName) Then
              Dim Asm As GlbAssembly.Assembly
              ' Solids are reached in three steps. The assembly named in column 5 is found in
              ' EMod.Assemblies, then the part named in column 6 in that assembly's PaRts, then
              ' the solid named in column 1 in that part's SOlids.
              Asm = CType(GlbDefinition.User.getObjectFromList(Table1.TableModel.Item(e.Cell.Row.Index, 5).Text, GlbModelE.EMod.Assemblies), GlbAssembly.Assembly)
              Dim aPart As GlbAssembly.PaRtE
              aPart = CType(GlbDefinition.User.getObjectFromList(Table1.TableModel.Item(e.Cell.Row.Index, 6).Text, Asm.PaRts), GlbAssembly.PaRtE)
              Dim sol As GlbGeom.Solid
              sol = CType(GlbDefinition.User.getObjectFromList(itemName, aPart.SOlids), GlbGeom.Solid)
              sol.modify_solid_hidden(sol.Name, CStr(Not e.Cell.Checked))
            End If
        End Select
        '
        ' include items
        '
      ElseIf e.Column = 8 Then
        '
        ' Nodes
        '
        Select Case ObjectTypeName

          ' Unlike column 0, the include value is the checkbox state itself, so a checked cell
          ' passes "True".
          Case "Node"
            Dim node As New GlbLink.Node
            node.modify_nodes_include(itemName, CStr(e.Cell.Checked))
          Case "Link" ' fully defined link 
            Dim link As New GlbLink.Link
            link.modify_links_include(itemName, CStr(e.Cell.Checked))
          Case "Via" ' via
            Dim via As New GlbVia.Via
            via.modify_vias_include(itemName, CStr(e.Cell.Checked))
          Case "Voltage"
            Dim item As BCVoltage.Voltage = GlbModelE.EMod.BCVoltages.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Current"
            Dim item As BCCurrent.Current = GlbModelE.EMod.BCCurrents.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Temperature"
            Dim item As BCTemp.Temperature = GlbModelE.EMod.BCTemperatures.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "HeatFlux"
            Dim item As BCHeatFlux.HeatFlux = GlbModelE.EMod.BCHeatFluxes.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "HeatedVolume"
            Dim item As BCHeatedVolume.HeatedVolume = GlbModelE.EMod.BCHeatedVolumes.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Velocity"
            Dim item As BCVelocity.Velocity = GlbModelE.EMod.BCVelocities.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Resistance"
            Dim item As BCResist.Resistance = GlbModelE.EMod.BCResistances.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "SolidResistance"
            Dim item As BCResistSolid.SolidResistance = GlbModelE.EMod.BCSolidResistances.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "PointSource"
            Dim item As BCPointSource.PointSource = GlbModelE.EMod.BCPointSources.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Porosity"
            Dim item As BCPorosity.Porosity = GlbModelE.EMod.BCPorosities.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Convection"
            Dim item As BCConvection.Convection = GlbModelE.EMod.BCConvections.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "Radiation"
            Dim item As BCRadiation.Radiation = GlbModelE.EMod.BCRadiations.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "ExternalWire"
            Dim item As BCExternalWire.ExternalWire = GlbModelE.EMod.BCExternalWires.Item(itemName)
            item.modify_BC_include(item.Name, CStr(e.Cell.Checked), ObjectTypeName)
          Case "HeatExchanger"
            Dim item As New BCHeatExchanger.HeatExchanger
            item.modify_BC_include(itemName, CStr(e.Cell.Checked), ObjectTypeName)
          Case Else
            ' Same assembly, part and solid lookup as for the hidden column, using columns 5, 6
            ' and 1.
            If GlbGeom.isSolidTypeName(ObjectTypeName) Then
              Dim Asm As GlbAssembly.Assembly
              Asm = CType(GlbDefinition.User.getObjectFromList(Table1.TableModel.Item(e.Cell.Row.Index, 5).Text, GlbModelE.EMod.Assemblies), GlbAssembly.Assembly)
              Dim aPart As GlbAssembly.PaRtE
              aPart = CType(GlbDefinition.User.getObjectFromList(Table1.TableModel.Item(e.Cell.Row.Index, 6).Text, Asm.PaRts), GlbAssembly.PaRtE)
              Dim sol As GlbGeom.Solid
              sol = CType(GlbDefinition.User.getObjectFromList(itemName, aPart.SOlids), GlbGeom.Solid)
              sol.modify_solid_include(sol.Name, CStr(e.Cell.Checked))
            End If
        End Select
        '
        ' Modify Overwrite Mesh
        '
      ElseIf e.Column = 16 Then
        ' The mesh-overwrite column applies only to solid type names. A fresh Solid receives the
        ' row name, with no assembly or part lookup, unlike columns 0 and 8.
        If GlbGeom.isSolidTypeName(ObjectTypeName) Then
          Dim sol As New GlbGeom.Solid
          sol.modify_solids_overwrite(itemName, CStr(e.Cell.Checked))
        End If
      End If
      '
      GlbDrawE.Draw_Model(GlbDrawE.DrawEnum.Geometry_Change, True, GlbDrawE.Draw2DWindow.All, False)

    Catch exc As Exception
      ' Any exception from the lookups or modify calls is reported here. The redraw inside the Try
      ' is then skipped, so the display is not refreshed for a failed change.
      GlbDefinition.User.PrintErr(exc, False, "")
    Finally
      ' Restoring EMod in Finally keeps the model switch from outliving this handler, whether it
      ' succeeds or fails.
      GlbModelE.EMod = emod_save
    End Try
  End Sub

End Class
