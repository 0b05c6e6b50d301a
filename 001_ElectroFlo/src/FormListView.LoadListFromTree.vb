' Builds the form's table from whichever boxes are checked in TreeView1, one model node at a time.
' For each checked model it makes that model the global current model (GlbModelE.EMod). It then
' walks up to five levels of child nodes, and the text of each checked node and its ancestors
' picks which get...Rows helpers run for that model's solids, blocks, links, nodes, vias, groups,
' assemblies and BCs. After the walk, every value left in TableRows is copied into an array that
' becomes Table1's new TableModel. A failure gets exactly one retry: the tree is reloaded, the
' checks are restored and the method calls itself, with Load_ListViewError stopping a second
' retry.
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and works only on form and global state. The order matters: clear the old
    ''' rows, set column visibility, walk the tree (which may switch the current model), then hand
    ''' the collected rows to the table in one step.
    ''' </summary>
    Private Sub Load_ListViewCheckBoxes()
        Try
            'checked this before this changed list should be up to date with the clicks
            'so remove all listshown that are unchecked

            TableRows.Clear()
            ' Both stores are emptied, so rows from an earlier set of checks cannot carry over
            ' into this build.
            Me.Table1.TableModel.Rows.Clear()
            Dim NodeCollect As TreeNodeCollection
            NodeCollect = Me.TreeView1.Nodes

            ' The model current before each checked model is assigned is kept for comparison.
            ' GlbModelE.EMod is reassigned for every checked model and is not restored, so
            ' afterwards it holds the last checked model.
            Dim startingmodel As GlbModelE.EModel = GlbModelE.EMod
            ' check_tables becomes True only when a result object exists and its BlockValuesRead
            ' is True; otherwise columns 2, 3 and 4 are hidden.
            Dim check_tables = False

            'cause this is making rows in the table
            If Not (GlbResultsE.eresult Is Nothing) Then
                If GlbResultsE.eresult.BlockValuesRead = True Then
                    check_tables = True
                End If
            End If
            'labels
            'geom info
            Me.Table1.ColumnModel.Columns(3).Visible = check_tables
            Me.Table1.ColumnModel.Columns(2).Visible = check_tables
            'bc info
            Me.Table1.ColumnModel.Columns(4).Visible = check_tables

            'get the tree nodes
            For Each model As TreeNode In NodeCollect
                ' A model is processed only when its own box is checked. Checked descendants of an
                ' unchecked model are never visited.
                If model.Checked Then
                    startingmodel = GlbModelE.EMod
                    ' The model is found by matching the node text in GlbModels. From here on,
                    ' every GlbModelE.EMod reference in this loop body reads the model just looked
                    ' up.
                    GlbModelE.EMod = GlbDefinition.User.getObjectFromList(model.Text, GlbModelE.GlbModels)
                    'not consitency with the model entering

                    If Not GlbModelE.EMod Is startingmodel Then
                        GlbDefinition.User.ModelSwitchChanges()
                    End If
                    Me.EditingModel = GlbModelE.EMod 'entering into me.editingmodel

                    For Each topnode As TreeNode In model.Nodes
                        ' A checked top node covers its whole category at once, and its children
                        ' are then not walked (they sit in the Else branch). This means a checked
                        ' category and its checked children are never both processed.
                        If topnode.Checked Then
                            Select Case topnode.Text
                                Case "Selected"
                                    'get the selected
                                    Dim SolidCollection As New List(Of GlbGeom.Solid)
                                    Dim LinksCollection As New Dictionary(Of String, GlbLink.Link)
                                    ' The Selected case collects distinct solids from the current
                                    ' selection. A selected block or surface counts as its owning
                                    ' solid, and links are keyed by name.
                                    Dim clearSelection As Boolean = False

                                    'get only geometry in the current model
                                    For Each element In GlbDrawE.CurrentGeometry
                                        If TypeOf element Is GlbGeom.Solid Then
                                            Dim gs As GlbGeom.Solid = element
                                            If Not SolidCollection.Contains(gs) Then
                                                ' An element whose solid is not in the current model
                                                ' is not added; instead it sets clearSelection.
                                                If GlbModelE.EMod.Solids.Contains(gs) Then
                                                    SolidCollection.Add(gs)
                                                Else
                                                    'clear erroreous solids from selected collection
                                                    clearSelection = True
                                                End If
                                            End If
                                        ElseIf TypeOf element Is GlbBlk.Block Then
                                            Dim gb As GlbBlk.Block = element
                                            If Not SolidCollection.Contains(gb.Solid) Then
                                                If GlbModelE.EMod.Solids.Contains(gb.Solid) Then
                                                    SolidCollection.Add(gb.Solid)
                                                Else
                                                    'clear erroreous solids from selected collection
                                                    clearSelection = True
                                                End If

                                            End If
                                        ElseIf TypeOf element Is GlbSurface.Surface Then
                                            Dim gbs As GlbSurface.Surface = element
                                            If Not SolidCollection.Contains(gbs.Block.Solid) Then
                                                If GlbModelE.EMod.Solids.Contains(gbs.Block.Solid) Then
                                                    SolidCollection.Add(gbs.Block.Solid)
                                                Else
                                                    'clear erroreous solids from selected collection
                                                    clearSelection = True
                                                End If
                                            End If
                                        ElseIf TypeOf element Is GlbLink.Link Then
                                            ' Links are matched by Name against the model's Links
                                            ' keys rather than by reference, so a link with the
                                            ' same name as one in the model is accepted.
                                            Dim glink As GlbLink.Link = element
                                            If Not LinksCollection.ContainsKey(glink.Name) Then

                                                If GlbModelE.EMod.Links.ContainsKey(glink.Name) Then
                                                    LinksCollection.Add(glink.Name, glink)
                                                Else
                                                    'clear erroreous solids from selected collection
                                                    clearSelection = True
                                                End If

                                            End If
                                        End If
                                    Next
                                    ' Any selected element from outside the current model clears
                                    ' the whole selection. This happens after the loop rather than
                                    ' inside it, so the collection is not changed while it is
                                    ' being enumerated. Rows for the valid elements are still
                                    ' built below.
                                    If clearSelection Then
                                        GlbDrawE.CurrentGeometry.Clear()
                                    End If
                                    getSolidRows(SolidCollection)
                                    getLinkRows(LinksCollection)
                                    '======================================================================================================================
                                Case "By Assembly"
                                    'get selected by reversing the assembly order of the parts(ie. don't go through the renderingelements of Drawe, it is only fast when the elements are added/subtracted
                                    getAllGeomRows()
                                    ' After all geometry rows, BC rows are added for every solid
                                    ' in the model, so "By Assembly" shows both geometry and BCs.
                                    For Each SOlid As GlbGeom.Solid In GlbModelE.EMod.Solids
                                        getBCsAssocToThisSolidRows(SOlid)
                                    Next
                                    '======================================================================================================================
                                Case "By Group"
                                    ' Each group adds its solids, BC list, links, nodes and vias
                                    ' in turn. A solid that belongs to two groups is handed to
                                    ' getSolidRows twice.
                                    For Each GroupOBJ As GlbGroup.Group In GlbModelE.EMod.Groups
                                        getSolidRows(GroupOBJ.Solids)
                                        getAllBCListRows(GroupOBJ.BCList)
                                        getLinkRows(GroupOBJ.Links)
                                        getNodeRows(GroupOBJ.Nodes)
                                        getViaRows(GroupOBJ.Vias)
                                    Next
                                    '======================================================================================================================
                                Case "Geometry"
                                    'present geometry in breifer form
                                    getAllGeomRows()
                                    '======================================================================================================================
                                Case "BC"
                                    getAllBCRows()
                                    '======================================================================================================================

                            End Select
                            '======================================================================================================================
                        Else
                            ' The node is unchecked, so its children are examined one by one
                            ' instead.
                            For Each ChildNode As TreeNode In topnode.Nodes
                                If ChildNode.Checked Then
                                    ' ChildNode.Parent is the top node, so this switch uses the
                                    ' category text (By Assembly, By Group, Geometry or BC).
                                    Select Case ChildNode.Parent.Text
                                        Case "By Assembly"

                                            ' The child's text names an assembly in the current
                                            ' model. Its geometry rows come first, then BC rows
                                            ' for every solid in every part of that assembly.
                                            Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(ChildNode.Text, GlbModelE.EMod.Assemblies)
                                            getAllGeomAsmRows(Assem)

                                            'add all the bc geometry that go with the assembly less repeats with groups
                                            For Each APaRt As GlbAssembly.PaRtE In Assem.PaRts
                                                For Each SOlid As GlbGeom.Solid In APaRt.SOlids

                                                    getBCsAssocToThisSolidRows(SOlid)

                                                Next 'solid

                                            Next 'APaRt
                                            '======================================================================================================================
                                        Case "By Group"

                                            ' The child's text names a group. It adds the same
                                            ' five kinds of rows as a checked "By Group" top node,
                                            ' but for this one group only.
                                            Dim GroupObj As GlbGroup.Group = GlbDefinition.User.getObjectFromList(ChildNode.Text, GlbModelE.EMod.Groups)
                                            getSolidRows(GroupObj.Solids)
                                            getAllBCListRows(GroupObj.BCList)
                                            getLinkRows(GroupObj.Links)
                                            getNodeRows(GroupObj.Nodes)
                                            getViaRows(GroupObj.Vias)

                                            '======================================================================================================================
                                        Case "Geometry"
                                            Select Case ChildNode.Text
                                                ' Under Geometry, a checked "By Assembly" or "By
                                                ' Type" child both produce the full list of geometry
                                                ' rows.
                                                Case "By Assembly", "By Type"
                                                    getAllGeomRows()
                                                    '======================================================================================================================
                                                Case "By Assoc BC"
                                                    'get all of the bc
                                                    Dim OlistSolids As New List(Of GlbGeom.Solid)

                                                    ' A solid qualifies if it has a BC itself, or any of
                                                    ' its blocks has one, or any surface 1 to 6 of any
                                                    ' block has one. Example: a solid has no BCs, its
                                                    ' first block has none, but surface 3 of that block
                                                    ' has one; the solid is added and the GoTo moves
                                                    ' straight to the next solid.
                                                    For Each ASolid As GlbGeom.Solid In GlbModelE.EMod.Solids
                                                        If ASolid.BCList.Count > 0 Then
                                                            OlistSolids.Add(ASolid)
                                                        Else
                                                            For Each BLock As GlbBlk.Block In ASolid.Components.Values
                                                                If BLock.BCList.Count > 0 Then
                                                                    OlistSolids.Add(ASolid)
                                                                    ' Exit For leaves only the block loop. Control then
                                                                    ' reaches NextSolid, so the solid is added once.
                                                                    Exit For
                                                                Else
                                                                    ' Only surface slots 1 through 6 are read; slot 0 of
                                                                    ' BSurfaces_array is never examined.
                                                                    For V As Int32 = 1 To 6
                                                                        If BLock.BSurfaces_array(V).BCList.Count > 0 Then
                                                                            OlistSolids.Add(ASolid)
                                                                            ' GoTo is needed here because Exit For would leave
                                                                            ' only the surface loop, and the block loop could
                                                                            ' then add the same solid again. The label sits just
                                                                            ' before the outer Next, so the scan continues with
                                                                            ' the next solid.
                                                                            GoTo NextSolid
                                                                        End If
                                                                    Next
                                                                End If
                                                            Next
                                                        End If
NextSolid:
                                                    Next
                                                    getSolidRows(OlistSolids)
                                                    '======================================================================================================================
                                            End Select

                                        Case "BC"
                                            Select Case ChildNode.Text
                                                Case "BC Type"
                                                    ' "BC Type" checked as a whole lists every BC row,
                                                    ' the same as a checked BC top node.
                                                    getAllBCRows()
                                                    '======================================================================================================================
                                                Case "By Assembly"

                                                    'add all the bc geometry that go with the assembly less repeats with groups
                                                    For Each Assem As GlbAssembly.Assembly In GlbModelE.EMod.Assemblies
                                                        For Each APaRt As GlbAssembly.PaRtE In Assem.PaRts
                                                            For Each SOlid As GlbGeom.Solid In APaRt.SOlids

                                                                getBCsAssocToThisSolidRows(SOlid)

                                                            Next 'solid

                                                        Next 'APaRt
                                                    Next 'assembly

                                            End Select
                                    End Select

                                Else
                                    'expanded lists by either assembly.part or group.(typed andbc lists are non expandalbe.)
                                    For Each GrandChild As TreeNode In ChildNode.Nodes
                                        ' Grandchild level: GrandChild.Parent is the second-level
                                        ' node, and GrandChild.Parent.Parent is the category.
                                        If GrandChild.Checked Then
                                            Select Case GrandChild.Parent.Parent.Text
                                                Case "By Assembly"

                                                    ' Under By Assembly, the second-level node is an
                                                    ' assembly and the grandchild is one of its parts,
                                                    ' so two name lookups are chained. The part's
                                                    ' solids, links and nodes are listed, followed by
                                                    ' the BCs on those solids.
                                                    Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GrandChild.Parent.Text, GlbModelE.EMod.Assemblies)
                                                    Dim APaRt As GlbAssembly.PaRtE = GlbDefinition.User.getObjectFromList(GrandChild.Text, Assem.PaRts)
                                                    getSolidRows(APaRt.SOlids)
                                                    getLinkRows(APaRt.Links)
                                                    getNodeRows(APaRt.Nodes)

                                                    For Each SOlid As GlbGeom.Solid In APaRt.SOlids

                                                        getBCsAssocToThisSolidRows(SOlid)

                                                    Next

                                                    '======================================================================================================================
                                                Case "Geometry"
                                                    ' Under Geometry, the second-level node decides what
                                                    ' the grandchild's text means: an assembly name, a
                                                    ' solid class name, or a value passed to
                                                    ' getAllBCTypeGeomRows.
                                                    Select Case GrandChild.Parent.Text
                                                        Case "By Assembly"
                                                            Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GrandChild.Text, GlbModelE.EMod.Assemblies)
                                                            getAllGeomAsmRows(Assem)

                                                            '======================================================================================================================
                                                        Case "By Type"
                                                            Dim TypedList As New List(Of GlbGeom.Solid)
                                                            'select all geomety that has thename
                                                            For Each aSolid As GlbGeom.Solid In GlbModelE.EMod.Solids
                                                                ' The node text is compared with the runtime class
                                                                ' name of each solid, without its namespace, so a
                                                                ' node matches only if it carries that exact class
                                                                ' name.
                                                                If aSolid.GetType.Name = GrandChild.Text Then
                                                                    TypedList.Add(aSolid)
                                                                End If
                                                            Next
                                                            ' getSolidRows is called even when no solid matched,
                                                            ' which passes it an empty list.
                                                            getSolidRows(TypedList)

                                                            ' The names Link, Via and Node also pull in the
                                                            ' model's whole Links, Vias or Nodes collection.
                                                            ' These come from their own collections, not from
                                                            ' Solids.
                                                            If GrandChild.Text = "Link" Then
                                                                getLinkRows(GlbModelE.EMod.Links)
                                                            End If
                                                            If GrandChild.Text = "Via" Then
                                                                getViaRows(GlbModelE.EMod.Vias)
                                                            End If
                                                            If GrandChild.Text = "Node" Then
                                                                getNodeRows(GlbModelE.EMod.Nodes)
                                                            End If
                                                            '======================================================================================================================
                                                        Case "By Assoc BC"
                                                            getAllBCTypeGeomRows(GrandChild.Text)

                                                    End Select
                                                Case "BC"
                                                    'present geometry in breifer form
                                                    Select Case GrandChild.Parent.Text
                                                        Case "BC Type"
                                                            ' Under BC, a "BC Type" grandchild names a BC type
                                                            ' and is passed on as text; a "By Assembly"
                                                            ' grandchild names an assembly whose solids get BC
                                                            ' rows.
                                                            getAllBCTypeRows(GrandChild.Text)
                                                            '======================================================================================================================
                                                        Case "By Assembly"
                                                            Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GrandChild.Text, GlbModelE.EMod.Assemblies)

                                                            'add all the bc geometry that go with the assembly less repeats with groups
                                                            For Each APaRt As GlbAssembly.PaRtE In Assem.PaRts
                                                                For Each SOlid As GlbGeom.Solid In APaRt.SOlids

                                                                    getBCsAssocToThisSolidRows(SOlid)

                                                                Next 'solid

                                                            Next 'APaRt
                                                    End Select
                                            End Select


                                        Else
                                            ' Great-grandchild level: the third ancestor is the
                                            ' category, and the second ancestor is the branch (By
                                            ' Assembly, By Type, By Assoc BC or BC Type).
                                            For Each GreatGrandChild As TreeNode In GrandChild.Nodes
                                                If GreatGrandChild.Checked Then
                                                    Select Case GreatGrandChild.Parent.Parent.Parent.Text
                                                        Case "Geometry"
                                                            Select Case GreatGrandChild.Parent.Parent.Text
                                                                Case "By Assembly"
                                                                    ' Geometry, By Assembly, assembly, part: lists the
                                                                    ' part's solids, links and nodes but, unlike the
                                                                    ' matching BC branch, no BC rows.
                                                                    Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GreatGrandChild.Parent.Text, GlbModelE.EMod.Assemblies)
                                                                    Dim APaRt As GlbAssembly.PaRtE = GlbDefinition.User.getObjectFromList(GreatGrandChild.Text, Assem.PaRts)
                                                                    getSolidRows(APaRt.SOlids)
                                                                    getLinkRows(APaRt.Links)
                                                                    getNodeRows(APaRt.Nodes)

                                                                    '======================================================================================================================
                                                                Case "By Type"

                                                                Case "By Assoc BC"
                                                                    ' Geometry, By Assoc BC, BC type, BC: the BC is
                                                                    ' found from the node's text and its parent's text,
                                                                    ' then the solids tied to that BC are listed.
                                                                    Dim BCobj As GlbBC.BC = GlbDefinition.User.getBCOfType(GreatGrandChild.Text, GreatGrandChild.Parent.Text)
                                                                    getSolidsAssocToThisBCRows(BCobj)

                                                            End Select

                                                        Case "BC"
                                                            Select Case GreatGrandChild.Parent.Parent.Text
                                                                Case "By Assembly"
                                                                    ' BC, By Assembly, assembly, part: only BC rows for
                                                                    ' the part's solids are built, with no geometry
                                                                    ' rows.
                                                                    Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GreatGrandChild.Parent.Text, GlbModelE.EMod.Assemblies)
                                                                    Dim APaRt As GlbAssembly.PaRtE = GlbDefinition.User.getObjectFromList(GreatGrandChild.Text, Assem.PaRts)

                                                                    For Each SOlid As GlbGeom.Solid In APaRt.SOlids

                                                                        getBCsAssocToThisSolidRows(SOlid)

                                                                    Next

                                                                Case "BC Type"

                                                            End Select

                                                    End Select

                                                Else
                                                    ' The deepest level handled is BC, By Assembly,
                                                    ' assembly, part, solid. Nodes below this depth are
                                                    ' never read.
                                                    For Each GreatGreatGrandChild As TreeNode In GreatGrandChild.Nodes
                                                        If GreatGreatGrandChild.Checked Then
                                                            Select Case GreatGreatGrandChild.Parent.Parent.Parent.Parent.Text
                                                                Case "BC"
                                                                    Select Case GreatGreatGrandChild.Parent.Parent.Parent.Text
                                                                        Case "By Assembly"
                                                                            ' Three chained name lookups: assembly in the model,
                                                                            ' part in that assembly, solid in that part. BC rows
                                                                            ' are built for that single solid.
                                                                            Dim Assem As GlbAssembly.Assembly = GlbDefinition.User.getObjectFromList(GreatGreatGrandChild.Parent.Parent.Text, GlbModelE.EMod.Assemblies)
                                                                            Dim APaRt As GlbAssembly.PaRtE = GlbDefinition.User.getObjectFromList(GreatGreatGrandChild.Parent.Text, Assem.PaRts)
                                                                            Dim SOlid As GlbGeom.Solid = GlbDefinition.User.getObjectFromList(GreatGreatGrandChild.Text, APaRt.SOlids)
                                                                            getBCsAssocToThisSolidRows(SOlid)

                                                                        Case "BC Type"

                                                                    End Select
                                                            End Select
                                                        End If
                                                    Next
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            Next
            'copy to the table and check for magnitude

            Dim rowArr(Me.TableRows.Count - 1) As XPTable.Models.Row
            ' rowArr is sized TableRows.Count - 1 because VB array bounds give the upper index. With
            ' no rows that bound is -1, which makes an empty array and leaves the table empty.
            Dim C As Int32 = 0

            ' Rows are copied in the order TableRows enumerates its values, and C tracks the next
            ' free slot. The array ends up with exactly as many slots as there are rows.
            For Each drow As XPTable.Models.Row In Me.TableRows.Values
                rowArr(C) = drow
                C += 1
            Next

            ' A new TableModel replaces the one cleared at the start, so the table shows only the
            ' rows collected in this run.
            Me.Table1.TableModel = New XPTable.Models.TableModel(rowArr)
            'updatelistview\editingmodel changed and all is complete so no maatter if or selected object changed there is no need to update
            GlbDefinition.User.ListViewNeedsUpdate = False
            ' Resetting the flag after a successful build means a later failure gets its own
            ' retry. This also holds when this build was itself the retry.
            Load_ListViewError = False
        Catch ex As Exception
            'Problem on part of the smaller model
            'rebuild the model normal...thatis remove all smaller models and start again
            If Load_ListViewError = False Then
                ' The flag is set before the recursive call, so if the retry fails too, it lands
                ' in the Else branch instead of recursing again.
                Load_ListViewError = True
                ' Load_Tree runs first, then LoadPreviouslyCheckedBoxes, so the retry walks a
                ' reloaded tree with the earlier checks put back before the table is rebuilt.
                Me.Load_Tree()
                Me.LoadPreviouslyCheckedBoxes() 'first time model will suffice do the geometry for now 29/08/12
                ' If this retry succeeds, it resets Load_ListViewError itself and replaces the
                ' TableModel, and control then returns here with nothing left to do.
                Me.Load_ListViewCheckBoxes() 'we did all we can in the first time
            Else
                ' On a second failure the method resets the flag and reports the error, so the
                ' next call starts with its own single retry. The TableModel is not replaced here,
                ' and ListViewNeedsUpdate is left as it was.
                Load_ListViewError = False
                ' PrintErr receives the second exception; the first one was not reported.
                GlbDefinition.User.PrintErr(ex, False, "")
            End If
        End Try


    End Sub


End Class
