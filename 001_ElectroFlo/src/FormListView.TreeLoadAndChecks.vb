' Builds and maintains a checkable tree of every loaded model, each with Selected, By Assembly, By
' Group, Geometry and BC branches filled from that model's assemblies, parts, solids, groups and
' boundary conditions. Load_Tree rebuilds the whole tree. While it does so, it points the global
' GlbModelE.EMod at each model in turn, then restores it and checks the active model's root. The
' shared checkingBoxes flag marks check changes made by code, so TreeView1_AfterCheck ignores
' AfterCheck events raised while it is set. The handler propagates a user's click through
' uncheckNodeAndParents and uncheckOrCheckChildrenRecursively, then calls Load_ListViewCheckBoxes
' once.
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Discards all nodes and builds one root per entry in GlbModelE.GlbModels, in collection
    ''' order. With no models the tree stays empty and no root gets checked. It ends by clearing
    ''' GlbDefinition.User.TreeViewNeedsUpdate.
    ''' </summary>
    Private Sub Load_Tree()
        TreeView1.Nodes.Clear()

        ' Saved because the loop reassigns the global EMod, so that every GlbModelE.EMod read
        ' inside the loop refers to the model whose nodes are being built.
        Dim cur_model = GlbModelE.EMod

        For Each model In GlbModelE.GlbModels

            GlbModelE.EMod = model

            ' Image index 0 is used only for model roots and the Selected, Geometry and BC
            ' branches; every other node uses index 1.
            Dim Treenod_model As New System.Windows.Forms.TreeNode(model.ToString, 0, 0)
            TreeView1.Nodes.Add(Treenod_model)

            Dim Treenod_selected As New System.Windows.Forms.TreeNode("Selected", 0, 0)
            Dim Treenod_geom As New System.Windows.Forms.TreeNode("Geometry", 0, 0)
            Dim Treenod_BCs As New System.Windows.Forms.TreeNode("BC", 0, 0)

            Dim Treenod_by_assem As New System.Windows.Forms.TreeNode("By Assembly", 1, 1)
            For Each Assem In GlbModelE.EMod.Assemblies
                Dim Treenod_assem As New System.Windows.Forms.TreeNode(Assem.Name, 1, 1)
                Treenod_by_assem.Nodes.Add(Treenod_assem)
                For Each prt In Assem.PaRts
                    Dim Treenod_prt As New System.Windows.Forms.TreeNode(prt.Name, 1, 1)
                    Treenod_assem.Nodes.Add(Treenod_prt)
                Next
            Next
            Dim Treenod_by_group As New System.Windows.Forms.TreeNode("By Group", 1, 1)
            For Each Group In GlbModelE.EMod.Groups
                Dim Treenod_Group As New System.Windows.Forms.TreeNode(Group.Name, 1, 1)
                Treenod_by_group.Nodes.Add(Treenod_Group)
            Next
            ' Attached in this order, so each root lists Selected, By Assembly, By Group,
            ' Geometry, BC.
            Treenod_model.Nodes.Add(Treenod_selected)
            Treenod_model.Nodes.Add(Treenod_by_assem)
            Treenod_model.Nodes.Add(Treenod_by_group)
            Treenod_model.Nodes.Add(Treenod_geom)
            Treenod_model.Nodes.Add(Treenod_BCs)


            ' A TreeNode can belong to only one parent, so adding the same instance under Geometry
            ' would throw. Clone copies the node with its whole subtree of assemblies and parts,
            ' so checking a node in one copy does not change the other.
            Dim Treenod_by_assem_cp = DirectCast(Treenod_by_assem.Clone, TreeNode)

            Dim Treenod_by_type As New System.Windows.Forms.TreeNode("By Type", 1, 1)
            Dim treenod_by_assoc As New System.Windows.Forms.TreeNode("By Assoc BC", 1, 1)
            Treenod_geom.Nodes.Add(Treenod_by_assem_cp)
            Treenod_geom.Nodes.Add(Treenod_by_type)

            ' Fixed type labels, not read from the model, and nothing is added under them.
            Dim Treenod_cuboid As New System.Windows.Forms.TreeNode("Cuboid", 1, 1)
            Dim Treenod_enclosure As New System.Windows.Forms.TreeNode("Enclosure", 1, 1)
            Dim Treenod_prism As New System.Windows.Forms.TreeNode("Prism", 1, 1)
            Dim Treenod_solid_User As New System.Windows.Forms.TreeNode("Solid_UserDefined", 1, 1)
            Dim Treenod_solid_Imp As New System.Windows.Forms.TreeNode("Solid_Imported", 1, 1)
            Dim Treenod_link As New System.Windows.Forms.TreeNode("Link", 1, 1)
            Dim Treenod_node As New System.Windows.Forms.TreeNode("Node", 1, 1)

            Treenod_by_type.Nodes.Add(Treenod_cuboid)
            Treenod_by_type.Nodes.Add(Treenod_enclosure)
            Treenod_by_type.Nodes.Add(Treenod_prism)
            Treenod_by_type.Nodes.Add(Treenod_solid_User)
            Treenod_by_type.Nodes.Add(Treenod_solid_Imp)
            Treenod_by_type.Nodes.Add(Treenod_link)
            Treenod_by_type.Nodes.Add(Treenod_node)

            Treenod_geom.Nodes.Add(treenod_by_assoc)

            Dim Treenod_convection As New System.Windows.Forms.TreeNode("Convection", 1, 1)
            Dim Treenod_current As New System.Windows.Forms.TreeNode("Current", 1, 1)
            Dim Treenod_ext_wire As New System.Windows.Forms.TreeNode("External Wire", 1, 1)
            Dim Treenod_heat_flux As New System.Windows.Forms.TreeNode("Heat Flux", 1, 1)
            Dim Treenod_heated_vol As New System.Windows.Forms.TreeNode("Heated Volume", 1, 1)
            Dim Treenod_radiation As New System.Windows.Forms.TreeNode("Radiation", 1, 1)
            Dim Treenod_resistance As New System.Windows.Forms.TreeNode("Resistance", 1, 1)
            Dim Treenod_temperature As New System.Windows.Forms.TreeNode("Temperature", 1, 1)
            Dim Treenod_velocity As New System.Windows.Forms.TreeNode("Velocity", 1, 1)
            Dim Treenod_voltage As New System.Windows.Forms.TreeNode("Voltage", 1, 1)

            ' Each BC collection is enumerated through Values, giving one child per BC named by
            ' BC.Name. An empty collection still leaves its category node in place, just without
            ' children.
            For Each BC As BCConvection.Convection In GlbModelE.EMod.BCConvections.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_convection.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCCurrent.Current In GlbModelE.EMod.BCCurrents.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_current.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCExternalWire.ExternalWire In GlbModelE.EMod.BCExternalWires.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_ext_wire.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCHeatedVolume.HeatedVolume In GlbModelE.EMod.BCHeatedVolumes.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_heated_vol.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCHeatFlux.HeatFlux In GlbModelE.EMod.BCHeatFluxes.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_heat_flux.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCRadiation.Radiation In GlbModelE.EMod.BCRadiations.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_radiation.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCResist.Resistance In GlbModelE.EMod.BCResistances.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_resistance.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCTemp.Temperature In GlbModelE.EMod.BCTemperatures.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_temperature.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCVelocity.Velocity In GlbModelE.EMod.BCVelocities.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_velocity.Nodes.Add(Treenod_BC)
            Next
            For Each BC As BCVoltage.Voltage In GlbModelE.EMod.BCVoltages.Values
                Dim Treenod_BC As New System.Windows.Forms.TreeNode(BC.Name, 1, 1)
                Treenod_voltage.Nodes.Add(Treenod_BC)
            Next

            ' This fixed order puts Heat Flux before Heated Volume, while the BC Type branch below
            ' lists Heated Volume first.
            treenod_by_assoc.Nodes.Add(Treenod_convection)
            treenod_by_assoc.Nodes.Add(Treenod_current)
            treenod_by_assoc.Nodes.Add(Treenod_ext_wire)
            treenod_by_assoc.Nodes.Add(Treenod_heat_flux)
            treenod_by_assoc.Nodes.Add(Treenod_heated_vol)
            treenod_by_assoc.Nodes.Add(Treenod_radiation)
            treenod_by_assoc.Nodes.Add(Treenod_resistance)
            treenod_by_assoc.Nodes.Add(Treenod_temperature)
            treenod_by_assoc.Nodes.Add(Treenod_velocity)
            treenod_by_assoc.Nodes.Add(Treenod_voltage)

            ' Holds only the ten category labels, with no BC names beneath them, unlike By Assoc
            ' BC.
            Dim Treenod_by_bc_type As New System.Windows.Forms.TreeNode("BC Type", 1, 1)
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Convection", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Current", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("External Wire", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Heated Volume", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Heat Flux", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Radiation", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Resistance", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Temperature", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Velocity", 1, 1))
            Treenod_by_bc_type.Nodes.Add(New System.Windows.Forms.TreeNode("Voltage", 1, 1))
            Treenod_BCs.Nodes.Add(Treenod_by_bc_type)

            ' Built afresh rather than cloned because it goes one level deeper than the Geometry
            ' copy, giving assembly, part, solid.
            Dim Treenod_BC_by_assem As New System.Windows.Forms.TreeNode("By Assembly", 1, 1)
            For Each Assem In GlbModelE.EMod.Assemblies
                Dim Treenod_assem As New System.Windows.Forms.TreeNode(Assem.Name, 1, 1)
                Treenod_BC_by_assem.Nodes.Add(Treenod_assem)
                For Each prt In Assem.PaRts
                    Dim Treenod_prt As New System.Windows.Forms.TreeNode(prt.Name, 1, 1)
                    Treenod_assem.Nodes.Add(Treenod_prt)
                    For Each sld In prt.SOlids
                        Dim Treenod_sld As New System.Windows.Forms.TreeNode(sld.Name, 1, 1)
                        Treenod_prt.Nodes.Add(Treenod_sld)
                    Next
                Next
            Next
            Treenod_BCs.Nodes.Add(Treenod_BC_by_assem)

        Next

        ' Restores the model saved before the loop, so code reading GlbModelE.EMod afterwards sees
        ' the same active model as before the rebuild.
        GlbModelE.EMod = cur_model

        ' AfterCheck fires for programmatic Checked changes too. Raising the flag makes the
        ' handler skip this one, so it neither touches other roots nor calls
        ' Load_ListViewCheckBoxes.
        checkingBoxes = True
        For Each tn As TreeNode In TreeView1.Nodes

            ' Only top-level nodes are scanned, matched by Text against the active model's Name.
            ' If none matches, no root ends up checked.
            If tn.Text = GlbModelE.EMod.Name Then
                tn.Checked = True
            End If

        Next
        checkingBoxes = False
        GlbDefinition.User.TreeViewNeedsUpdate = False

    End Sub

    ''' <summary>
    ''' TreeView1.Nodes holds only the model roots, so the walk stops at the root and never unchecks
    ''' it. Example: after a part under Geometry &gt; By Assembly &gt; Assem is unchecked,
    ''' AfterCheck passes Assem, and this clears Assem, By Assembly and Geometry. Callers must hold
    ''' checkingBoxes True so that each change does not re-enter AfterCheck.
    ''' </summary>
    Private Sub uncheckNodeAndParents(ByVal nod As TreeNode)
        'This sub will uncheck both a node and recursively the parent node
        'Note that all child nodes may not be unchecked that way. That is what uncheckOrCheckChildrenRecursively is for.
        If Not TreeView1.Nodes.Contains(nod) Then
            Try
                nod.Checked = False
                uncheckNodeAndParents(nod.Parent)
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Sets every descendant, depth first, to the given state; a leaf makes no changes. Example:
    ''' checking Geometry &gt; By Type sets all seven type nodes. It relies on checkingBoxes being
    ''' True, as the parent walk does.
    ''' </summary>
    Private Sub uncheckOrCheckChildrenRecursively(ByVal nod As TreeNode, ByVal check As Boolean)
        If nod.Nodes.Count <> 0 Then
            Try
                For Each tn As TreeNode In nod.Nodes
                    tn.Checked = check
                    uncheckOrCheckChildrenRecursively(tn, check)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reacts only to check changes made while checkingBoxes is False, normally a user click. It
    ''' then fixes up related nodes and reloads the list view.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck

        Try
            ' The flag stays set for the whole propagation, so each nested AfterCheck raised by
            ' the changes below sees True and returns at once.
            If checkingBoxes = False Then
                checkingBoxes = True

                ' Now update all child and parent nodes of the item that was checked.
                ' If the user checked the parent box, all children are checked.
                ' If the user unchecked the parent box, we uncheck all children.

                ' If the user clicked the box on a node that was unchecked, then uncheck all its parents.
                If e.Node.Checked = False And e.Node.Parent IsNot Nothing Then
                    ' Only a checked parent starts the upward walk. Example: unchecking a solid
                    ' under a checked part clears the part, its assembly, By Assembly and BC, but
                    ' not the model root.
                    If e.Node.Parent.Checked = True Then
                        uncheckNodeAndParents(e.Node.Parent)
                    End If
                End If
                Dim FirstTimeExpanded As Boolean = False

                ' A newly checked root becomes the only checked root, and its descendants are left
                ' unchanged. Every other case, including unchecking a root, takes the Else branch,
                ' which copies the node's new state to all its descendants.
                If e.Node.Parent Is Nothing And e.Node.Checked = True Then


                    ' It's the top node, so uncheck everything else.
                    e.Node.Expand()
                    ' Unchecking the other roots does not cascade to their children, because the
                    ' flag is set, so their inner checks stay as they were.
                    For Each node As TreeNode In TreeView1.Nodes()
                        If Not System.Object.ReferenceEquals(node, e.Node) Then node.Checked = False
                    Next
                    If FirstTimeExpanded = True Then

                        For Each Tree_item As TreeNode In e.Node.Nodes
                            If Tree_item.Text = "Geometry" Then
                                Tree_item.Expand()
                                For Each BC_type As TreeNode In Tree_item.Nodes
                                    If BC_type.Text = "By Assembly" Then
                                        BC_type.Checked = True
                                        uncheckOrCheckChildrenRecursively(BC_type, True)
                                    End If
                                Next
                            End If
                            If Tree_item.Text = "BC" Then
                                Tree_item.Expand()
                                For Each BC_type As TreeNode In Tree_item.Nodes
                                    If BC_type.Text = "BC Type" Then
                                        BC_type.Checked = True
                                        uncheckOrCheckChildrenRecursively(BC_type, True)
                                    End If
                                Next
                            End If
                        Next

                    End If


                Else
                    ' It's not the top node.
                    uncheckOrCheckChildrenRecursively(e.Node, e.Node.Checked)
                End If

                ' Cleared before Load_ListViewCheckBoxes runs, after all propagation is done.
                checkingBoxes = False

                'Finished selecting.
                Load_ListViewCheckBoxes()

            End If
        Catch ex As Exception
            ' On any error the exception is reported and the flag is reset. Without the reset,
            ' every later click would be ignored by the guard above.
            GlbDefinition.User.PrintErr(ex, False, "")
            checkingBoxes = False
        End Try

    End Sub

End Class
