' Builds a checkable tree of every loaded model and keeps its check marks consistent as the user
' clicks. Load_Tree rebuilds one root per model, with branches that group geometry by assembly,
' group and type, and boundary conditions by kind and by assembly. It then checks the current
' model's root. The AfterCheck handler keeps the rules: only one model root is checked at a time,
' a node's state spreads to its descendants, and unchecking a node clears its checked ancestors
' below the root. A shared checkingBoxes flag blocks re-entry, and after each handled change the
' handler calls Load_ListViewCheckBoxes so the list follows the tree.
Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole tree from GlbModel.GlbModels, so nodes added by hand and earlier check
    ''' marks are lost on each call.
    ''' </summary>
    Private Sub Load_Tree()
        TreeView1.Nodes.Clear()

        ' The loop body reads collections through GlbModel.CMod rather than through cmod, so CMod
        ' is switched to each model in turn; the original is kept here and restored after the
        ' loop.
        Dim cmod0 As GlbModel.Model = GlbModel.CMod
        For Each cmod As GlbModel.Model In GlbModel.GlbModels

            GlbModel.CMod = cmod

            ' Main Nodes
            Dim mainNode As New TreeNode(cmod.ToString, 0, 0)
            ' Roots are labelled with cmod.ToString, while the check at the end matches roots
            ' against CMod.Name, so the two must give the same text for the current model to be
            ' checked.
            TreeView1.Nodes.Add(mainNode)

            ' Sub Nodes
            Dim selNode As New TreeNode("Selected", 0, 0)
            Dim geomNode As New TreeNode("Geometry", 0, 0)
            Dim bcNode As New TreeNode("BC", 0, 0)

            '-----------Geom-----------
            Dim geom_assyNode As New TreeNode("By Assembly", 1, 1)
            ' Assembly and part names only, with no solids; the solid level is added only under
            ' the BC branch's own "By Assembly".
            For Each assembly As GlbAssembly.Assembly In GlbModel.CMod.Assemblies
                Dim assy_geom As New TreeNode(assembly.Name, 1, 1)
                geom_assyNode.Nodes.Add(assy_geom)
                For Each part As GlbAssembly.PaRt In assembly.PaRts
                    Dim fea_part As New TreeNode(part.Name, 1, 1)
                    assy_geom.Nodes.Add(fea_part)
                Next
            Next
            Dim geom_groupNode As New TreeNode("By Group", 1, 1)
            For Each group As GlbGroup.Group In GlbModel.CMod.Groups
                Dim grp_geom As New TreeNode(group.Name, 1, 1)
                geom_groupNode.Nodes.Add(grp_geom)
            Next
            ' Root children end up in this order: Selected, By Assembly, By Group, Geometry, BC.
            mainNode.Nodes.Add(selNode)
            mainNode.Nodes.Add(geom_assyNode)
            mainNode.Nodes.Add(geom_groupNode)

            mainNode.Nodes.Add(geomNode)
            mainNode.Nodes.Add(bcNode)

            '-----BC-----

            Dim bc_assyNode As TreeNode = CType(geom_assyNode.Clone, TreeNode)


            '-----------Geom----------- this may be included in the geom section in the future''
            Dim geom_typeNode As New TreeNode("By Type", 1, 1)
            Dim bc_bcNode As New TreeNode("By Assoc BC", 1, 1)

            ' bc_assyNode was cloned after geom_assyNode was filled, so Geometry gets its own copy
            ' of the whole assembly and part subtree; checking one copy does not touch the other.
            geomNode.Nodes.Add(bc_assyNode)
            geomNode.Nodes.Add(geom_typeNode)
            ' These type labels are fixed text and get no child items here.
            Dim geom_cuboid As New TreeNode("Cuboid", 1, 1)
            Dim geom_enclosure As New TreeNode("Enclosure", 1, 1)
            Dim geom_Prism As New TreeNode("Prism", 1, 1)
            Dim geom_Suser As New TreeNode("Solid_UserDefined", 1, 1)
            Dim geom_Simp As New TreeNode("Solid_Imported", 1, 1)
            Dim geom_link As New TreeNode("Link", 1, 1)
            Dim geom_via As New TreeNode("Via", 1, 1)
            Dim geom_node As New TreeNode("Node", 1, 1)
            geom_typeNode.Nodes.Add(geom_cuboid)
            geom_typeNode.Nodes.Add(geom_enclosure)
            geom_typeNode.Nodes.Add(geom_Prism)
            geom_typeNode.Nodes.Add(geom_Suser)
            geom_typeNode.Nodes.Add(geom_Simp)
            geom_typeNode.Nodes.Add(geom_link)
            geom_typeNode.Nodes.Add(geom_via)
            geom_typeNode.Nodes.Add(geom_node)
            geomNode.Nodes.Add(bc_bcNode)

            Dim bc_conv As New TreeNode("Convection", 1, 1)
            Dim bc_current As New TreeNode("Current", 1, 1)
            Dim bc_exchanger As New TreeNode("Heat Exchanger", 1, 1)
            Dim bc_extWire As New TreeNode("External Wire", 1, 1)
            Dim bc_heatFlux As New TreeNode("Heat Flux", 1, 1)
            Dim bc_heatVol As New TreeNode("Heated Volume", 1, 1)
            Dim bc_pointSourc As New TreeNode("Point Source", 1, 1)
            Dim bc_poros As New TreeNode("Porosity", 1, 1)
            Dim bc_rad As New TreeNode("Radiation", 1, 1)
            Dim bc_res As New TreeNode("Resistance", 1, 1)
            Dim bc_temp As New TreeNode("Temperature", 1, 1)
            Dim bc_vel As New TreeNode("Velocity", 1, 1)
            Dim bc_volt As New TreeNode("Voltage", 1, 1)

            ' One child per entry in each BC dictionary, taken from Values, so the order follows
            ' the dictionary's enumeration and duplicate names appear twice.
            For Each bc As BCConvection.Convection In GlbModel.CMod.BCConvections.Values
                Dim bc_conv_geom As New TreeNode(bc.Name, 1, 1)
                bc_conv.Nodes.Add(bc_conv_geom)
            Next
            For Each bc As BCCurrent.Current In GlbModel.CMod.BCCurrents.Values
                Dim bc_curr_geom As New TreeNode(bc.Name, 1, 1)
                bc_current.Nodes.Add(bc_curr_geom)
            Next
            For Each bc As BCHeatExchanger.HeatExchanger In GlbModel.CMod.BCHeatExchangers.Values
                Dim bc_exch_geom As New TreeNode(bc.Name, 1, 1)
                bc_exchanger.Nodes.Add(bc_exch_geom)
            Next
            For Each bc As BCExternalWire.ExternalWire In GlbModel.CMod.BCExternalWires.Values
                Dim bc_extW_geom As New TreeNode(bc.Name, 1, 1)
                bc_extWire.Nodes.Add(bc_extW_geom)
            Next
            For Each bc As BCHeatedVolume.HeatedVolume In GlbModel.CMod.BCHeatedVolumes.Values
                Dim bc_heatV_geom As New TreeNode(bc.Name, 1, 1)
                bc_heatVol.Nodes.Add(bc_heatV_geom)
            Next
            For Each bc As BCHeatFlux.HeatFlux In GlbModel.CMod.BCHeatFluxes.Values
                Dim bc_heatF_geom As New TreeNode(bc.Name, 1, 1)
                bc_heatFlux.Nodes.Add(bc_heatF_geom)
            Next
            For Each bc As BCPointSource.PointSource In GlbModel.CMod.BCPointSources.Values
                Dim bc_point_geom As New TreeNode(bc.Name, 1, 1)
                bc_pointSourc.Nodes.Add(bc_point_geom)
            Next
            For Each bc As BCPorosity.Porosity In GlbModel.CMod.BCPorosities.Values
                Dim bc_poros_geom As New TreeNode(bc.Name, 1, 1)
                bc_poros.Nodes.Add(bc_poros_geom)
            Next
            For Each bc As BCRadiation.Radiation In GlbModel.CMod.BCRadiations.Values
                Dim bc_rad_geom As New TreeNode(bc.Name, 1, 1)
                bc_rad.Nodes.Add(bc_rad_geom)
            Next
            For Each bc As BCResist.Resistance In GlbModel.CMod.BCResistances.Values
                Dim bc_resi_geom As New TreeNode(bc.Name, 1, 1)
                bc_res.Nodes.Add(bc_resi_geom)
            Next
            For Each bc As BCTemp.Temperature In GlbModel.CMod.BCTemperatures.Values
                Dim bc_temp_geom As New TreeNode(bc.Name, 1, 1)
                bc_temp.Nodes.Add(bc_temp_geom)
            Next
            For Each bc As BCVelocity.Velocity In GlbModel.CMod.BCVelocities.Values
                Dim bc_vel_geom As New TreeNode(bc.Name, 1, 1)
                bc_vel.Nodes.Add(bc_vel_geom)
            Next
            For Each bc As BCVoltage.Voltage In GlbModel.CMod.BCVoltages.Values
                Dim bc_volta_geom As New TreeNode(bc.Name, 1, 1)
                bc_volt.Nodes.Add(bc_volta_geom)
            Next

            ' The thirteen kinds are added in a fixed order whether or not they have entries, so a
            ' kind with no boundary conditions still shows as an empty node.
            bc_bcNode.Nodes.Add(bc_conv)
            bc_bcNode.Nodes.Add(bc_current)
            bc_bcNode.Nodes.Add(bc_exchanger)
            bc_bcNode.Nodes.Add(bc_extWire)
            bc_bcNode.Nodes.Add(bc_heatFlux)
            bc_bcNode.Nodes.Add(bc_heatVol)
            bc_bcNode.Nodes.Add(bc_pointSourc)
            bc_bcNode.Nodes.Add(bc_poros)
            bc_bcNode.Nodes.Add(bc_rad)
            bc_bcNode.Nodes.Add(bc_res)
            bc_bcNode.Nodes.Add(bc_temp)
            bc_bcNode.Nodes.Add(bc_vel)
            bc_bcNode.Nodes.Add(bc_volt)

            '\\This section is for BCTYPE or by FEATURE \\
            Dim bc_typeNode As New TreeNode("BC Type", 1, 1)
            ' Unlike "By Assoc BC", these kind nodes are plain labels with no boundary-condition
            ' children.
            bc_typeNode.Nodes.Add(New TreeNode("Convection", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Current", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Heat Exchanger", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("External Wire", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Heated Volume", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Heat Flux", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Point Source", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Porosity", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Radiation", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Resistance", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Temperature", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Velocity", 1, 1))
            bc_typeNode.Nodes.Add(New TreeNode("Voltage", 1, 1))
            bcNode.Nodes.Add(bc_typeNode)

            '---------next part
            Dim bc_assyNodeBC As New TreeNode("By Assembly", 1, 1)
            ' This pass goes one level deeper than the geometry copy: assembly, then part, then
            ' each solid of the part.
            For Each assembly As GlbAssembly.Assembly In GlbModel.CMod.Assemblies
                Dim assy_bc As New TreeNode(assembly.Name, 1, 1)
                bc_assyNodeBC.Nodes.Add(assy_bc)
                For Each part As GlbAssembly.PaRt In assembly.PaRts
                    Dim fea_part As New TreeNode(part.Name, 1, 1)
                    assy_bc.Nodes.Add(fea_part)
                    For Each solid As GlbGeom.Solid In part.SOlids
                        Dim bc_solid As New TreeNode(solid.Name, 1, 1)
                        fea_part.Nodes.Add(bc_solid)
                    Next
                Next
            Next
            bcNode.Nodes.Add(bc_assyNodeBC)
        Next

        ' Puts back the model that was current before the loop, so the rest of the form sees the
        ' same CMod as before.
        GlbModel.CMod = cmod0
        ' Cleared before the root is checked so that the AfterCheck handler runs in full: it
        ' unchecks the other roots and refreshes the list.
        checkingBoxes = False

        ' Only top-level nodes are compared; if no root text equals CMod.Name, nothing is checked.
        For Each nod As TreeNode In TreeView1.Nodes
            If nod.Text = GlbModel.CMod.Name Then
                nod.Checked = True
            End If
        Next

        ' Tells the rest of the program that the tree now matches the models.
        GlbDefinition.User.TreeViewNeedsUpdate = False
    End Sub

    'Uncheck the appropriate parent or child nodes recursively
    Private Sub uncheckNodeAndParents(ByVal nod As TreeNode)
        ' Stops once nod is a top-level model node, so the model root itself is never unchecked by
        ' this walk.
        If TreeView1.Nodes.Contains(nod) Then Exit Sub
        nod.Checked = False
        uncheckNodeAndParents(nod.Parent)
    End Sub

    'Check or uncheck the appropriate parent or child nodes recursively
    Private Sub uncheckOrCheckChildrenRecursively(ByVal nod As TreeNode, ByVal check As Boolean)
        ' Sets every descendant, depth first, but never nod itself. While checkingBoxes is True,
        ' the AfterCheck events these assignments raise return at once.
        If nod.Nodes.Count = 0 Then Exit Sub

        Dim n As TreeNode
        For Each n In nod.Nodes
            n.Checked = check
            uncheckOrCheckChildrenRecursively(n, check)
        Next
    End Sub

    ''' <summary>
    ''' Runs for every check change, including ones this form makes in code. The checkingBoxes flag
    ''' makes nested events raised during this handler exit early.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        Try
            If checkingBoxes Then Exit Sub
            checkingBoxes = True

            ' A node that has just been unchecked clears its checked ancestors. For example,
            ' unchecking "Cuboid" unchecks "By Type" and "Geometry" while the model root stays
            ' checked.
            If Not e.Node.Checked And Not e.Node.Parent Is Nothing Then
                If e.Node.Parent.Checked Then
                    uncheckNodeAndParents(e.Node.Parent)
                End If
            End If

            Dim bool As Boolean = False
            ' Checking a model root makes it the only checked root and expands it; its descendants
            ' keep their current states.
            If e.Node.Parent Is Nothing = True And e.Node.Checked = True Then
                e.Node.Expand()
                ' The other roots are unchecked while checkingBoxes is True, so their own children
                ' are not cleared by the recursive step.
                For Each nod1 As TreeNode In TreeView1.Nodes
                    If Not System.Object.ReferenceEquals(nod1, e.Node) Then
                        nod1.Checked = False
                    End If
                Next
                If bool Then
                    For Each nod1 As TreeNode In e.Node.Nodes
                        If nod1.Text = "Geometry" Then
                            nod1.Expand()
                            For Each nodGEOM As TreeNode In nod1.Nodes
                                If nodGEOM.Text = "By Assembly" Then
                                    nodGEOM.Checked = True
                                    uncheckOrCheckChildrenRecursively(nodGEOM, True)
                                End If
                            Next
                        End If
                        If nod1.Text = "BC" Then
                            nod1.Expand()
                            For Each nodbc As TreeNode In nod1.Nodes
                                If nodbc.Text = "BC Type" Then
                                    nodbc.Checked = True
                                    uncheckOrCheckChildrenRecursively(nodbc, True)
                                End If
                            Next
                        End If
                    Next
                End If
            Else
                ' Every other change, including unchecking a root, copies the node's new state to
                ' all of its descendants.
                uncheckOrCheckChildrenRecursively(e.Node, e.Node.Checked)
            End If

            ' Cleared before the list refresh so that later user clicks are handled again.
            checkingBoxes = False
            ' Rebuilds the list from the check states just settled in the tree.
            Load_ListViewCheckBoxes()

        Catch ex As Exception
            ' The error is reported and not rethrown, so a failed refresh leaves the tree as it
            ' was when the error was raised.
            Call GlbDefinition.User.PrintErr(ex, False)
            ' Resets the guard on failure as well; otherwise every later AfterCheck would exit at
            ' once.
            checkingBoxes = False
        End Try
    End Sub
End Class
