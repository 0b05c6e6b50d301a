' Fills an XPTable grid with one row per model entity picked through check boxes in a tree view,
' where each top-level tree node names a model. Load_ListViewCheckBoxes walks the checked tree
' nodes up to six levels deep, counting the model level. For each checked model it makes that
' model current, then dispatches on node texts to row builders such as getNodeRows, getSolidRows
' and getLinkRows. getNodeRows files its rows in the shared TableRows dictionary, keyed by type
' prefix and entity name, so a node reached through several checked branches gets one row. After
' the walk, every collected row goes into a new table model in a single step, and a failure
' rebuilds the tree and retries once.
Imports System.Data.SqlClient
Imports GlbFuncDec

Partial Public Class FrmListView
    Inherits Form

#Region "Load Options"

    ''' <summary>
    ''' Builds an 18-cell row for each node in the list that has no row yet, reading colors from
    ''' GlbModel.CMod, so the caller must make the node's model current first. The For Each casts
    ''' each element to GlbLink.Node, so the list must hold only nodes; any other element throws.
    ''' Columns: 0 visibility check, 1 name, 2 assembly, 3 part, 4 type text, 8 coordinate frame, 9
    ''' color, 11 fixed temperature, 15 to 17 result temperature, average temperature and heat.
    ''' </summary>
    Private Sub getNodeRows(ByVal list As IEnumerable)
        Dim RowData As XPTable.Models.Cell()
        Dim newRow As XPTable.Models.Row
        Dim i As Integer = 0
        For Each node As GlbLink.Node In list
            ' The key is "Node " plus the name, so when a node comes first through a group and
            ' again through its part, the row from the first pass is kept and the second pass adds
            ' nothing.
            If TableRows.ContainsKey("Node " + node.Name) Then
                Continue For
            End If

            ' Code added to deal with the new option of where you can change the Temperature Was changed so that 
            ' it can now be specified by the node so it is here that we change the dataSW for the Temperature Flag
            Dim newCell_Temperature As XPTable.Models.Cell = Nothing
            ' The fixed-temperature column shows a value only when both conditions hold. For
            ' example, Fixed_Temperature True with DataSW 0 shows the value, while True with
            ' DataSW 1, or False, falls through to the blank cell below.
            If node.Fixed_Temperature = True Then
                If node.Temperature.DataSW = 0 Then
                    newCell_Temperature = New XPTable.Models.Cell((node.Temperature.Value))
                End If
            End If

            ' Every column needs a cell object even when it has no value, so missing values become
            ' empty-string cells rather than Nothing.
            If newCell_Temperature Is Nothing Then
                newCell_Temperature = New XPTable.Models.Cell("")
            End If
            Dim newCellResultTemperature As XPTable.Models.Cell = Nothing
            Dim newCellAverageTemperature As XPTable.Models.Cell = Nothing
            Dim newCellHeat As XPTable.Models.Cell = Nothing
            ' Without solved results all three result columns stay blank. With results, the result
            ' and average temperature columns both show ndResult.Temperature, and heat shows
            ' ndResult.Heat.
            If node.ndResult IsNot Nothing Then
                newCellResultTemperature = New XPTable.Models.Cell((node.ndResult.Temperature))
                newCellAverageTemperature = New XPTable.Models.Cell((node.ndResult.Temperature))
                newCellHeat = New XPTable.Models.Cell((node.ndResult.Heat))
            End If
            If newCellResultTemperature Is Nothing Then
                newCellResultTemperature = New XPTable.Models.Cell("")
            End If
            If newCellAverageTemperature Is Nothing Then
                newCellAverageTemperature = New XPTable.Models.Cell("")
            End If
            If newCellHeat Is Nothing Then
                newCellHeat = New XPTable.Models.Cell("")
            End If

            ' ReDim without Preserve allocates a fresh 18-element array (indices 0 to 17) on each
            ' pass, so every row gets its own cell array rather than one reused from the previous
            ' node.
            ReDim RowData(17)
            ' The check box is ticked when the node is not hidden, so column 0 reads as "visible".
            RowData(0) = New XPTable.Models.Cell("", Not node.Hidden)
            RowData(1) = New XPTable.Models.Cell(node.Name)
            RowData(2) = New XPTable.Models.Cell(node.PartPtr.AssemblyPtr.Name)
            RowData(3) = New XPTable.Models.Cell(node.PartPtr.Name)
            RowData(4) = New XPTable.Models.Cell("Node")
            ' Column 5 is a check box cell that starts ticked for every node row.
            RowData(5) = New XPTable.Models.Cell("", True)
            RowData(6) = New XPTable.Models.Cell
            ' CObj passes the integer zero as an object, so the cell holds the number 0 rather
            ' than the text "0".
            RowData(7) = New XPTable.Models.Cell(CObj(0))
            RowData(8) = New XPTable.Models.Cell(node.CrdFrm.Name)
            ' The color column holds the node color of the model current at call time, which is
            ' the model whose tree node is being walked.
            RowData(9) = New XPTable.Models.Cell(CObj(GlbModel.CMod.NodeColor))
            RowData(10) = New XPTable.Models.Cell("")
            RowData(11) = newCell_Temperature
            RowData(12) = New XPTable.Models.Cell("")
            RowData(13) = New XPTable.Models.Cell("")
            RowData(14) = New XPTable.Models.Cell("")
            RowData(15) = newCellResultTemperature
            RowData(16) = newCellAverageTemperature
            RowData(17) = newCellHeat

            newRow = New XPTable.Models.Row(RowData)
            ' When the preference is on, the row takes the model's node color as background, and
            ' the text color is chosen from the sum of R, G and B (0 to 765). For example,
            ' (200,100,40) sums to 340, below 350, so the text is white; (200,100,60) sums to 360,
            ' so the text is black.
            If GlbPreferences.prefs.ColorListviewItems Then
                newRow.BackColor = GlbModel.CMod.NodeColor
                ' Converting each channel to Integer before adding keeps the sum out of Byte
                ' arithmetic, so values up to 765 fit.
                Dim ourColor As Integer = CInt(GlbModel.CMod.NodeColor.R.ToString()) + _
                    CInt(GlbModel.CMod.NodeColor.G.ToString()) + _
                    CInt(GlbModel.CMod.NodeColor.B.ToString())
                If ourColor < 350 Then
                    newRow.ForeColor = Color.White
                Else
                    newRow.ForeColor = Color.Black
                End If
            End If
            ' The ContainsKey check at the top of the loop guarantees this Add never meets an
            ' existing key.
            TableRows.Add("Node " + node.Name, newRow)
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the current check state of TreeView1. A checked node stands for
    ''' everything below it, so its children are not read. An unchecked node is descended into and
    ''' its checked children are handled by the next nested level. Each level dispatches on the text
    ''' of the category node at level two, found by walking Parent links upward.
    ''' </summary>
    Private Sub Load_ListViewCheckBoxes()
        ' This is the controlling function for the load of the ListView control
        ' Errors may still occur if the model is changed during the load. 
        Try
            ' Both stores are emptied first. If TableRows kept the last load, the duplicate check
            ' in getNodeRows would skip every node row already present, and rows for entities no
            ' longer checked would stay in the grid.
            TableRows.Clear()
            Table1.TableModel.Rows.Clear()
            ' When the item selected is the root node will load it under the top level function
            Dim childNodes As System.Windows.Forms.TreeNodeCollection = TreeView1.Nodes
            ' Holds the model that was current before each checked model is assigned, so a switch
            ' is detected by reference. CMod is reassigned for each checked model and stays at the last one
            ' checked.
            Dim temp As GlbModel.Model = GlbModel.CMod
            ' Level one: each top-level tree node names a model, looked up by its text in
            ' GlbModel.GlbModels.
            For Each myNode As System.Windows.Forms.TreeNode In childNodes
                If myNode.Checked Then
                    temp = GlbModel.CMod
                    ' this is the routine to load when no child has been selected
                    GlbModel.CMod = DirectCast(GlbDefinition.User.getObjectFromList(myNode.Text, GlbModel.GlbModels), GlbModel.Model)
                    ' ModelSwitchChanges runs only when the checked model is not the one that was
                    ' current just before it was assigned.
                    If Not ReferenceEquals(temp, GlbModel.CMod) Then
                        GlbDefinition.User.ModelSwitchChanges()
                    End If
                    ' EditingModel follows CMod, so after the loop it is the last checked model.
                    EditingModel = GlbModel.CMod

                    ' Level two: the category nodes under a model, whose texts ("Selected", "By
                    ' Assembly", "By Group", "Geometry", "BC") choose what to load.
                    For Each subnode As System.Windows.Forms.TreeNode In myNode.Nodes
                        If subnode.Checked Then

                            Select Case subnode.Text
                                ' Loads the solids and links currently selected in the drawing,
                                ' limited to the current model.
                                Case "Selected"

                                    Dim selected As New List(Of GlbGeom.Solid)
                                    Dim selectedlinks As New Dictionary(Of String, GlbLink.Link)
                                    Dim clearSelection As Boolean = False
                                    ' Selected blocks and surfaces are mapped up to their owning
                                    ' solid, so picking a face lists the whole solid once. Links
                                    ' are collected by name.
                                    For Each obj In GlbDraw.CurrentGeometry
                                        If TypeOf obj Is GlbGeom.Solid Then
                                            Dim sol As GlbGeom.Solid = DirectCast(obj, GlbGeom.Solid)
                                            If Not selected.Contains(sol) Then
                                                If GlbModel.CMod.Solids.Contains(sol) Then
                                                    selected.Add(sol)
                                                Else
                                                    clearSelection = True
                                                End If
                                            End If
                                        ElseIf TypeOf obj Is GlbBlk.Block Then
                                            If Not selected.Contains(DirectCast(obj, GlbBlk.Block).Solid) Then
                                                If GlbModel.CMod.Solids.Contains(DirectCast(obj, GlbBlk.Block).Solid) Then
                                                    selected.Add(DirectCast(obj, GlbBlk.Block).Solid)
                                                Else
                                                    clearSelection = True
                                                End If
                                            End If
                                        ElseIf TypeOf obj Is GlbSurface.Surface Then
                                            If Not selected.Contains(DirectCast(obj, GlbSurface.Surface).Block.Solid) Then
                                                If GlbModel.CMod.Solids.Contains(DirectCast(obj, GlbSurface.Surface).Block.Solid) Then
                                                    selected.Add(DirectCast(obj, GlbSurface.Surface).Block.Solid)
                                                Else
                                                    clearSelection = True
                                                End If
                                            End If
                                        ElseIf TypeOf obj Is GlbLink.Link Then
                                            Dim link As GlbLink.Link = DirectCast(obj, GlbLink.Link)
                                            If Not selectedlinks.ContainsKey(link.Name) Then
                                                If GlbModel.CMod.Links.ContainsKey(link.Name) Then
                                                    selectedlinks.Add(link.Name, link)
                                                Else
                                                    clearSelection = True
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' If any selected item belongs to another model, the drawing
                                    ' selection is cleared. The items already gathered from this
                                    ' model are still listed by the two calls below.
                                    If clearSelection Then
                                        GlbDraw.CurrentGeometry.Clear()
                                    End If
                                    getSolidRows(selected)
                                    getLinkRows(selectedlinks)
                                ' Lists all geometry, then the boundary conditions attached to
                                ' each solid of the model.
                                Case "By Assembly"
                                    getAllGeomRows()
                                    For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                                        getBCsAssocToThisSolidRows(sol)
                                    Next
                                ' For each group, loads its solids, BC list, links, nodes and
                                ' vias, so entities shared by groups may be met more than once.
                                Case "By Group"
                                    For Each group As GlbGroup.Group In GlbModel.CMod.Groups
                                        getSolidRows(group.Solids)
                                        getAllBCListRows(group.BCList)
                                        getLinkRows(group.Links)
                                        getNodeRows(group.Nodes)
                                        getViaRows(group.Vias)
                                    Next
                                Case "Geometry"
                                    getAllGeomRows()
                                Case "BC"
                                    getAllBCRows()
                            End Select
                        Else
                            'Load based on whether you want to show only the entities checked in the treeview
                            For Each subsubnode As System.Windows.Forms.TreeNode In subnode.Nodes
                                ' Level three: a checked node here is dispatched on its parent's
                                ' text, which is the level-two category.
                                If subsubnode.Checked Then
                                    'BC and Geometry will be a mix of loading by the parent node. However if one wants Mat and Geometry only checked say
                                    'what BCs does one really desire to see?/
                                    'the choice is either nothing or everything. It should be noted that BCs and Geometry are applied of course to mesh. 
                                    Select Case subsubnode.Parent.Text
                                        Case "By Assembly"

                                            ' Under "By Assembly" the level-three node text is an
                                            ' assembly name in the current model. Its geometry
                                            ' rows load first, then BC rows for every solid of
                                            ' every part.
                                            Dim assem As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubnode.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                            getAllGeomAsmRows(assem)
                                            For Each prt As GlbAssembly.PaRt In assem.PaRts
                                                For Each sol As GlbGeom.Solid In prt.SOlids
                                                    getBCsAssocToThisSolidRows(sol)
                                                Next
                                            Next

                                        Case "By Group"
                                            Dim group As GlbGroup.Group = DirectCast(GlbDefinition.User.getObjectFromList(subsubnode.Text, GlbModel.CMod.Groups), GlbGroup.Group)
                                            getSolidRows(group.Solids)
                                            getAllBCListRows(group.BCList)
                                            getLinkRows(group.Links)
                                            getNodeRows(group.Nodes)
                                            getViaRows(group.Vias)
                                        Case "Geometry"
                                            Select Case subsubnode.Text
                                                Case "By Assembly", "By Type"
                                                    getAllGeomRows()
                                                Case "By Assoc BC"
                                                    ' Collects solids that carry at least one BC, either
                                                    ' on a component block or on any of that block's six
                                                    ' surfaces. For example, a solid whose first block
                                                    ' has no BC but whose surface 3 has one is added at
                                                    ' surface 3, and the GoTo skips the remaining blocks
                                                    ' and surfaces, so it is added only once.
                                                    Dim newsolids As New List(Of GlbGeom.Solid)
                                                    For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                                                        For Each bclist As GlbBlk.Block In sol.Components.Values
                                                            If bclist.BCList.Count > 0 Then
                                                                newsolids.Add(sol)
                                                                GoTo Next_Solid
                                                            Else
                                                                ' The surface array is read at indices 1 through 6;
                                                                ' index 0 is not examined.
                                                                For surf As Integer = 1 To 6
                                                                    If bclist.BSurfaces_array(surf).BCList.Count > 0 Then
                                                                        newsolids.Add(sol)
                                                                        GoTo Next_Solid
                                                                    End If
                                                                Next
                                                            End If
                                                        Next
' The label sits just before the outer Next, so jumping to it moves straight on to the next solid.
Next_Solid:
                                                    Next
                                                    getSolidRows(newsolids)
                                            End Select
                                        ' Under the "BC" category, "BC Type" lists every BC, while
                                        ' "By Assembly" lists the BCs attached to every solid of
                                        ' every assembly in the model.
                                        Case "BC"
                                            Select Case subsubnode.Text
                                                Case "BC Type"
                                                    getAllBCRows()
                                                Case "By Assembly"
                                                    For Each assembly As GlbAssembly.Assembly In GlbModel.CMod.Assemblies
                                                        For Each prt As GlbAssembly.PaRt In assembly.PaRts
                                                            For Each sol As GlbGeom.Solid In prt.SOlids
                                                                getBCsAssocToThisSolidRows(sol)
                                                            Next
                                                        Next
                                                    Next
                                            End Select
                                    End Select
                                Else
                                    'Now does the user really want to see nothing or all of it?
                                    'it makes more sense to show all of it 
                                    For Each subsubsubnode As System.Windows.Forms.TreeNode In subsubnode.Nodes
                                        ' Level four: dispatch is on the grandparent's text, the
                                        ' level-two category, while the parent is the level-three
                                        ' node that gives context such as the assembly name.
                                        If subsubsubnode.Checked Then
                                            Select Case subsubsubnode.Parent.Parent.Text
                                                Case "By Assembly"
                                                    ' Here the parent node is the assembly and this node
                                                    ' is one of its parts. The part's solids, links and
                                                    ' nodes load, then the BCs attached to each of its
                                                    ' solids.
                                                    Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubnode.Parent.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                    Dim prt As GlbAssembly.PaRt = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubnode.Text, ass.PaRts), GlbAssembly.PaRt)
                                                    getSolidRows(prt.SOlids)
                                                    getLinkRows(prt.Links)
                                                    getNodeRows(prt.Nodes)
                                                    For Each sol As GlbGeom.Solid In prt.SOlids
                                                        getBCsAssocToThisSolidRows(sol)
                                                    Next
                                                Case "Geometry"
                                                    Select Case subsubsubnode.Parent.Text
                                                        Case "By Assembly"
                                                            ' Geometry, By Assembly: this node names an
                                                            ' assembly, and all of its geometry rows load.
                                                            Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubnode.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                            getAllGeomAsmRows(ass)
                                                        Case "By Type"
                                                            Dim newsolids As New List(Of GlbGeom.Solid)
                                                            For Each sol As GlbGeom.Solid In GlbModel.CMod.Solids
                                                                ' Matches each solid's runtime class name against
                                                                ' the node text, so a node named after a solid class
                                                                ' selects solids of exactly that class and not of
                                                                ' subclasses. The texts "Link", "Via" and "Node"
                                                                ' also load all of the model's links, vias or nodes.
                                                                If sol.GetType().Name = subsubsubnode.Text Then
                                                                    newsolids.Add(sol)
                                                                End If
                                                            Next
                                                            getSolidRows(newsolids)
                                                            If subsubsubnode.Text = "Link" Then
                                                                getLinkRows(GlbModel.CMod.Links)
                                                            End If
                                                            If subsubsubnode.Text = "Via" Then
                                                                getViaRows(GlbModel.CMod.Vias)
                                                            End If
                                                            If subsubsubnode.Text = "Node" Then
                                                                getNodeRows(GlbModel.CMod.Nodes)
                                                            End If
                                                        Case "By Assoc BC"
                                                            ' Geometry, By Assoc BC: the node text is passed on
                                                            ' to select geometry by associated BC type.
                                                            getAllBCTypeGeomRows(subsubsubnode.Text)
                                                    End Select
                                                Case "BC"
                                                    Select Case subsubsubnode.Parent.Text
                                                        Case "BC Type"
                                                            ' BC, BC Type: the node text is passed on to list
                                                            ' the BCs of that type.
                                                            getAllBCTypeRows(subsubsubnode.Text)
                                                        Case "By Assembly"
                                                            ' BC, By Assembly: this node names an assembly, and
                                                            ' the BCs attached to every solid in its parts load.
                                                            Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubnode.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                            For Each prt As GlbAssembly.PaRt In ass.PaRts
                                                                For Each sol As GlbGeom.Solid In prt.SOlids
                                                                    getBCsAssocToThisSolidRows(sol)
                                                                Next
                                                            Next
                                                    End Select
                                            End Select
                                        Else
                                            'are there are more levels below this?
                                            For Each subsubsubsubnode As System.Windows.Forms.TreeNode In subsubsubnode.Nodes
                                                ' Level five: dispatch is on the great-grandparent,
                                                ' again the level-two category, with the level-three
                                                ' text choosing the branch.
                                                If subsubsubsubnode.Checked Then
                                                    Select Case subsubsubsubnode.Parent.Parent.Parent.Text
                                                        Case "Geometry"
                                                            Select Case subsubsubsubnode.Parent.Parent.Text
                                                                Case "By Assembly"
                                                                    ' Geometry, By Assembly, assembly, part: loads the
                                                                    ' part's solids, links and nodes. Unlike the
                                                                    ' level-four part case under the "By Assembly"
                                                                    ' category, no BC rows are added.
                                                                    Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubnode.Parent.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                                    Dim prt As GlbAssembly.PaRt = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubnode.Text, ass.PaRts), GlbAssembly.PaRt)
                                                                    getSolidRows(prt.SOlids)
                                                                    getLinkRows(prt.Links)
                                                                    getNodeRows(prt.Nodes)
                                                                ' At this depth "By Type" loads nothing, because the
                                                                ' checked level-four type node above it has already
                                                                ' loaded that type.
                                                                Case "By Type"
                                                                    'Objects already recieved by any maintype! Take them out of the next levels to improve performance
                                                                    'that top vs bottom mostly insures that hidden entities are not shown. However, it is not foolproof 
                                                                Case "By Assoc BC"
                                                                    ' The BC is looked up from this node's text and its
                                                                    ' parent's text, the parent being a level-four node
                                                                    ' under "By Assoc BC", and the solids carrying that
                                                                    ' BC are then listed.
                                                                    Dim BC As GlbBC.BC = GlbDefinition.User.getBCOfType(subsubsubsubnode.Text, subsubsubsubnode.Parent.Text)
                                                                    getSolidsAssocToThisBCRows(BC)
                                                            End Select
                                                        Case "BC"
                                                            Select Case subsubsubsubnode.Parent.Parent.Text
                                                                Case "By Assembly"
                                                                    ' BC, By Assembly, assembly, part: lists the BCs
                                                                    ' attached to each solid of that part.
                                                                    Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubnode.Parent.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                                    Dim prt As GlbAssembly.PaRt = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubnode.Text, ass.PaRts), GlbAssembly.PaRt)
                                                                    For Each sol As GlbGeom.Solid In prt.SOlids
                                                                        getBCsAssocToThisSolidRows(sol)
                                                                    Next
                                                                Case "BC Type"
                                                                    'Objects already recieved by any maintype! Take them out of the next levels to improve performance
                                                                    'that top vs bottom mostly insures that hidden entities are not shown. However, it is not foolproof 
                                                            End Select
                                                    End Select
                                                Else
                                                    'Three levels deep
                                                    For Each subsubsubsubsubnode As System.Windows.Forms.TreeNode In subsubsubsubnode.Nodes
                                                        If subsubsubsubsubnode.Checked Then
                                                            ' Level six: dispatch is on the fourth ancestor, the
                                                            ' level-two category. Only the BC, By Assembly,
                                                            ' assembly, part, solid path loads anything, namely
                                                            ' the BCs of that one solid.
                                                            Select Case subsubsubsubsubnode.Parent.Parent.Parent.Parent.Text
                                                                Case "BC"
                                                                    Select Case subsubsubsubsubnode.Parent.Parent.Parent.Text
                                                                        Case "By Assembly"
                                                                            Dim ass As GlbAssembly.Assembly = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubsubnode.Parent.Parent.Text, GlbModel.CMod.Assemblies), GlbAssembly.Assembly)
                                                                            Dim prt As GlbAssembly.PaRt = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubsubnode.Parent.Text, ass.PaRts), GlbAssembly.PaRt)
                                                                            Dim sol As GlbGeom.Solid = DirectCast(GlbDefinition.User.getObjectFromList(subsubsubsubsubnode.Text, prt.SOlids), GlbGeom.Solid)
                                                                            getBCsAssocToThisSolidRows(sol)
                                                                        Case "BC Type"
                                                                            'Objects already recieved by any maintype! Take them out of the next levels to improve performance
                                                                            'that top vs bottom mostly insures that hidden entities are not shown. However, it is not foolproof 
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
                    Next 'each node
                End If
            Next 'each 

            ' instead of a resize function this model is used for resize 
            Dim rows(TableRows.Count() - 1) As XPTable.Models.Row
            ' Copies the collected rows into an array in dictionary order. When nothing was
            ' checked, the array has zero length and the grid ends up empty.
            Dim i As Integer = 0
            For Each row As XPTable.Models.Row In TableRows.Values
                rows(i) = row
                i += 1
            Next
            ' Installing a whole new table model at once replaces the rows cleared at the start in
            ' a single assignment.
            Table1.TableModel = New XPTable.Models.TableModel(rows)
            ' Clearing the error flag after success gives a later failure its own retry.
            GlbDefinition.User.ListViewNeedsUpdate = False
            Load_ListViewError = False
        Catch ex As Exception
            ' This retries at most once. The first failure sets the flag, rebuilds the tree,
            ' restores the checks and reloads. If that reload fails too, its catch finds the flag
            ' set, clears it and reports the error, so the recursion stops.
            If Not Load_ListViewError Then
                Load_ListViewError = True
                Load_Tree()
                LoadPreviouslyCheckedBoxes()
                ' The retry runs inside this catch block, so when it succeeds control returns here
                ' and the sub ends with the grid already rebuilt.
                Load_ListViewCheckBoxes()
            Else
                Load_ListViewError = False
                GlbDefinition.User.PrintErr(ex, False, "")
            End If

        End Try
    End Sub


#End Region


End Class
