' Builds the list-view form's table columns, then fills the tree and restores which tree nodes
' were checked when the form last closed. On close, the tree's node collection is kept in
' treeNodes. On the next load, every checked node is turned into a dotted path by NodeString, and
' checkNodeOfName resolves each path against the rebuilt tree, setting blnCheckedAny when one
' matches. If no saved paths exist or none match, LoadDefaultCheckboxes is used instead.
' Separately, addBCRow turns each BC object into a table Row cached in TableRows under "type
' name". getAllBCRows feeds it from every BC collection on CMod, and getAllBCTypeRows feeds it
' from the lists for one named type.
Imports XPTable.Models

Imports ElectroFlo.GlbBas
Imports ElectroFlo.GlbModel
Imports ElectroFlo.GlbPrt
Imports ElectroFlo.GlbSldWrks
Imports ElectroFlo.GlbDefinition
Imports ElectroFlo.GlbDrawing
Imports ElectroFlo.GFuncs
Imports ElectroFlo.GlbBC

Partial Public Class FrmListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the tree's node collection in treeNodes so the next Load can read back which nodes
    ''' were checked; while treeNodes is Nothing, the defaults are applied instead.
    ''' </summary>
    Private Sub FrmListView_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            'save settings to treeNodes
            treeNodes = TreeView1.Nodes
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Columns are built first, then Load_Tree fills the tree, and only then are checks restored,
    ''' because checkNodeOfName and LoadDefaultCheckboxes search TreeView1.Nodes and need it
    ''' populated.
    ''' </summary>
    Private Sub FrmListView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim assm As System.Reflection.Assembly = Me.GetType().Assembly
            Dim rm As System.Resources.ResourceManager = New System.Resources.ResourceManager("Editors.Images", assm)

            ' BeginUpdate/EndUpdate bracket the column-model swap so the table redraws once rather
            ' than per change.
            Table1.BeginUpdate()

            Dim col1 As CheckBoxColumn = New CheckBoxColumn("Show", 12)
            Dim col2 As TextColumn = New TextColumn("Name", 100)
            Dim col3 As ComboBoxColumn = New ComboBoxColumn("Assembly", 100)
            Dim col4 As ComboBoxColumn = New ComboBoxColumn("Part", 100)
            Dim col5 As TextColumn = New TextColumn("Type", 50)
            col5.Editable = False
            Dim col7 As CheckBoxColumn = New CheckBoxColumn("Included", 60)
            col7.Alignment = ColumnAlignment.Center
            Dim col8 As ComboBoxColumn = New ComboBoxColumn("Material/Assoc Geo", 100)
            Dim col9 As NumberColumn = New NumberColumn("Value/Install#", 55)
            ' The full Decimal range lets any numeric BC value be shown without being clamped, and
            ' hiding the up-down buttons leaves a plain number field.
            col9.Minimum = Decimal.MinValue
            col9.Maximum = Decimal.MaxValue
            col9.ShowUpDownButtons = False
            Dim col10 As ComboBoxColumn = New ComboBoxColumn("Coord/Functions", 100)
            Dim col12 As ComboBoxColumn = New ComboBoxColumn("Unit", 100)
            Dim col13 As ColorColumn = New ColorColumn("Color", 110)
            Dim col23 As TextColumn = New TextColumn("Temp (Init)", 60)
            Dim col26 As ComboBoxColumn = New ComboBoxColumn("Power Input", 80)
            Dim col27 As CheckBoxColumn = New CheckBoxColumn("Overwrite", 50)
            Dim col28 As NumberColumn = New NumberColumn("Volume", 80)
            col28.Editable = False
            Dim col24 As NumberColumn = New NumberColumn("Temp Max", 80)
            col24.Editable = False
            Dim col25 As NumberColumn = New NumberColumn("Temp Avg", 80)
            col25.Editable = False
            Dim col11 As NumberColumn = New NumberColumn("Power", 80)
            col11.Editable = False
            ' The Unit column stays in the model so positional cells still line up, but it is not
            ' displayed.
            col12.Visible = False
            Dim col14 As NumberColumn = New NumberColumn("X1", 80)
            col14.Editable = False
            Dim col15 As NumberColumn = New NumberColumn("Y1", 80)
            col15.Editable = False
            Dim col16 As NumberColumn = New NumberColumn("Z1", 80)
            col16.Editable = False
            Dim col17 As NumberColumn = New NumberColumn("X2", 80)
            col17.Editable = False
            Dim col18 As NumberColumn = New NumberColumn("Y2", 80)
            col18.Editable = False
            Dim col19 As NumberColumn = New NumberColumn("Z2", 80)
            col19.Editable = False

            ' Column order here, not the variable numbering, is what counts: addBCRow fills cells
            ' by position, so its twelve cells land on Show through Temp (Init), and the later
            ' columns get no cell from it.
            Table1.ColumnModel = New ColumnModel(New Column() {col1, col2, col3, col4, col5, col7, col8, col9, col10, col13, _
                                                               col12, col23, col26, col27, col28, col24, col25, col11, col14, col15, _
                                                               col16, col17, col18, col19})
            Table1.EndUpdate()
            Load_Tree()
            LoadPreviouslyCheckedBoxes()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Restores checks in three stages: record saved paths, uncheck the whole tree, then re-check
    ''' each path. Afterwards it expands checked roots and collapses branches with nothing checked.
    ''' </summary>
    Private Sub LoadPreviouslyCheckedBoxes()
        Try
            Dim nod As TreeNode

            ' A fresh list on every load keeps paths from an earlier session from piling up.
            strCheckedNodes = New List(Of String)()
            If treeNodes IsNot Nothing Then
                'get all checked from treeNodes
                For Each nod In treeNodes
                    Me.checkNodeAndChildrenChecked(nod)
                Next

            Else
                ' With no saved tree, the defaults are applied, and the Return also skips the
                ' expand/collapse pass below.
                LoadDefaultCheckboxes()
                Return
            End If
            'uncheck all children of root
            For Each nod In TreeView1.Nodes
                ' Clears every check first so that only nodes named by a saved path end up
                ' checked.
                uncheckOrCheckChildrenRecursively(nod, False)
            Next
            'now that everything is unchecked, check all nodes in strCheckedNodes
            'expand all parents of checked nods
            blnCheckedAny = False
            For Each str As String In strCheckedNodes
                checkNodeOfName(TreeView1.Nodes, str, True)
            Next
            ' If none of the saved paths matches a node in the rebuilt tree, fall back to the
            ' defaults rather than leave everything unchecked.
            If blnCheckedAny = False Then
                LoadDefaultCheckboxes()
            End If
            'collapse or expand based on whether checked or not
            For Each nod In TreeView1.Nodes
                For Each nod2 As TreeNode In nod.Nodes
                    CollapseEquivalentChildren(nod2)
                Next
                ' Collapse(True) folds only the root and leaves its descendants' expand state, as
                ' set just above, untouched.
                If nod.Checked Then
                    nod.Expand()
                Else
                    nod.Collapse(True)
                End If
            Next
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Recursively folds branches. A leaf is collapsed, and a checked node is collapsed together
    ''' with its whole subtree. An unchecked node first processes all its children and is then
    ''' collapsed only when no descendant is checked. Mixed children always include a checked one,
    ''' so they never cause a collapse. Example: unchecked A with children [off, off] and no checked
    ''' grandchildren collapses; children [on, off] leave A expanded.
    ''' </summary>
    Private Sub CollapseEquivalentChildren(ByVal nod As TreeNode)
        If nod.Nodes.Count > 0 Then
            If nod.Checked Then
                nod.Collapse(False)
            Else
                Dim tempCh As TreeNode = nod.Nodes(0)
                Dim tempVal As Boolean = tempCh.Checked
                CollapseEquivalentChildren(tempCh)
                ' Despite the name, True here means at least one child's check state differs from
                ' the first child's.
                Dim blnHaveAllChildrenCheckedSame As Boolean = False
                Dim i As Integer
                For i = 1 To nod.Nodes.Count - 1
                    CollapseEquivalentChildren(nod.Nodes(i))
                    If nod.Nodes(i).Checked <> tempVal Then
                        blnHaveAllChildrenCheckedSame = True 'if false, will collapse the parent
                    End If
                Next
                If Not blnHaveAllChildrenCheckedSame Then
                    If Not HaveAnyCheckedChild(nod) Then
                        nod.Collapse(False)
                    End If
                End If
            End If
        Else
            nod.Collapse(False)
        End If
    End Sub
    ''' <summary>
    ''' Depth-first search that returns on the first checked descendant; the node itself is not
    ''' considered.
    ''' </summary>
    Private Function HaveAnyCheckedChild(ByVal nod As TreeNode) As Boolean
        For Each nod2 As TreeNode In nod.Nodes
            If nod2.Checked Then Return True
            If HaveAnyCheckedChild(nod2) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Finds the root whose text equals CMod.Name and does nothing at all if there is none. Only
    ''' the other roots themselves are unchecked, not their descendants. The root found is expanded
    ''' but not itself checked. Text matches here are exact and case-sensitive, unlike
    ''' checkNodeOfName.
    ''' </summary>
    Private Sub LoadDefaultCheckboxes()
        Dim treenode1 As TreeNode = Nothing
        For Each nod As TreeNode In TreeView1.Nodes
            If nod.Text = CMod.Name Then
                treenode1 = nod
                Exit For
            End If
        Next
        If treenode1 Is Nothing Then Exit Sub
        treenode1.Expand()
        'uncheck everything but treenode1
        For Each nod As TreeNode In TreeView1.Nodes
            If Not Object.ReferenceEquals(nod, treenode1) Then
                nod.Checked = False
            End If
        Next
        'check by selected and by type and BC Types
        For Each nod As TreeNode In treenode1.Nodes
            If nod.Text = "Selected" Then
                nod.Checked = True
            ElseIf nod.Text = "Geometry" Then
                'Check "By Type"
                nod.Expand()
                For Each nod2 As TreeNode In nod.Nodes
                    If nod2.Text = "By Type" Then
                        nod2.Checked = True
                        ' Checking "By Type" also checks its whole subtree, so every geometry type
                        ' under it starts visible.
                        uncheckOrCheckChildrenRecursively(nod2, True)
                    End If
                Next
            ElseIf nod.Text = "BC" Then
                'Check "BC Type"
                nod.Expand()
                For Each nod2 As TreeNode In nod.Nodes
                    If nod2.Text = "BC Type" Then
                        nod2.Checked = True
                        ' Same for "BC Type": the node and all its descendants are checked.
                        uncheckOrCheckChildrenRecursively(nod2, True)
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Pre-order walk that records the path of every checked node, so a checked parent and a
    ''' checked child are both stored and both re-checked later.
    ''' </summary>
    Private Sub checkNodeAndChildrenChecked(ByVal nod As TreeNode)
        If nod.Checked Then
            strCheckedNodes.Add(NodeString(nod))
        End If
        For Each CN As TreeNode In nod.Nodes
            checkNodeAndChildrenChecked(CN)
        Next
    End Sub
    ''' <summary>
    ''' Joins texts from the root down with "." between them. For example, root "Model1", child
    ''' "Geometry", grandchild "By Type" gives "Model1.Geometry.By Type".
    ''' </summary>
    Private Function NodeString(ByVal nod As TreeNode) As String
        Dim strDelim As String = "."
        If nod.Parent Is Nothing Then
            Return nod.Text
        Else
            Return NodeString(nod.Parent) + strDelim + nod.Text
        End If
    End Function
    ''' <summary>
    ''' Expands every ancestor up to the root so the checked node is visible.
    ''' </summary>
    Private Sub expandAllParents(ByVal nod As TreeNode)
        If nod.Parent IsNot Nothing Then
            nod.Parent.Expand()
            expandAllParents(nod.Parent)
        End If
    End Sub
    ''' <summary>
    ''' Splits off the text before the first "." and matches it case-insensitively against nods,
    ''' then recurses into that node's children with the rest. For "Model1.Geometry.By Type", it
    ''' matches Model1 among the roots, recurses with "Geometry.By Type", then with "By Type". With
    ''' nothing left, it checks that node and sets blnCheckedAny. Only the first matching sibling is
    ''' tried; if the deeper path fails there, the method returns without checking anything.
    ''' </summary>
    Private Sub checkNodeOfName(ByVal nods As TreeNodeCollection, ByVal nodName As String, ByVal expandParent As Boolean)
        If nods Is Nothing Then Return
        Dim nodCol() As String = nodName.Split(".")
        Dim strCurrentnode, strChildren As String
        Dim intInd As Integer = nodName.IndexOf(".")
        If intInd = -1 Then
            strCurrentnode = nodName
            strChildren = ""
        Else
            strCurrentnode = nodName.Substring(0, intInd)
            ' Everything after the first "." is passed down as the remaining path.
            strChildren = nodName.Substring(intInd + 1, nodName.Length - intInd - 1)
        End If
        For Each nod As TreeNode In nods
            If nod.Text.ToLower() = strCurrentnode.ToLower() Then
                If strChildren = "" Then
                    nod.Checked = True
                    blnCheckedAny = True
                    If expandParent Then expandAllParents(nod) 'expand parents recursively
                    Return
                Else
                    checkNodeOfName(nod.Nodes, strChildren, expandParent)
                    Return
                End If
            End If
        Next
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Try
            ' Closing raises FormClosed, which stores the tree's nodes for the next load.
            Me.Close()
        Catch ex As Exception
            User.PrintErr(ex, False)
        End Try
    End Sub

#Region "Tables"
    ''' <summary>
    ''' The typed loop variable casts each element to BC, so a non-BC element raises
    ''' InvalidCastException.
    ''' </summary>
    Private Sub getAllBCListRows(ByVal list As System.Collections.IList)
        Dim bc As BC
        For Each bc In list
            addBCRow(bc)
        Next
    End Sub
    ''' <summary>
    ''' Only the dictionary's values become rows; keys are ignored.
    ''' </summary>
    Private Sub getAllBCListRows(ByVal dict As System.Collections.IDictionary)
        Dim bc As BC
        For Each bc In dict.Values
            addBCRow(bc)
        Next
    End Sub
    ''' <summary>
    ''' Builds one row whose cells follow the column order set in Load. The ElseIf chain stops at
    ''' the first matching base type, so a type is handled only by the first branch it satisfies;
    ''' HeatedVolume is tested under both BCwBlocks and BCwSolsBlks.
    ''' </summary>
    Private Sub addBCRow(ByRef bc As BC)
        Dim strType As String
        Dim strName As String
        Dim cells() As Cell
        Dim val As Cell = Nothing
        Dim fTable As Cell = Nothing
        Dim matReg As Cell = Nothing
        Dim init As Cell = Nothing
        Dim col As Color = Color.Empty
        Dim row1 As Row
        Dim strFace = ""
        strType = bc.GetType().Name
        strName = bc.Name
        ' The key is type name plus BC name, for example "Convection Top". A row already cached
        ' under that key is kept as is and not rebuilt.
        If TableRows.ContainsKey(strType & " " & strName) Then Return

        ' When DefVal.DataSW is 1, the Coord/Functions cell shows the first function's name, or
        ' the first table's if there are no functions. Otherwise it stays blank.
        If bc.DefVal.DataSW = 1 Then
            If bc.DefVal.Functs.Count > 0 Then
                fTable = New Cell(bc.DefVal.Functs(0).Name)
            ElseIf bc.DefVal.Tables.Count > 0 Then
                fTable = New Cell(bc.DefVal.Tables(0).Name)
            End If
        End If
        ' Every region-type branch below picks the Material/Assoc Geo text the same way: blank
        ' when PlaneSW is 1, else the first attached item's ToString in a fixed priority order.
        If TypeOf (bc) Is BCwRegion Then
            If CType(bc, BCwRegion).PlaneSW = 1 Then
                strFace = ""
            ElseIf CType(bc, BCwRegion).Blocks.Count > 0 Then
                strFace = CType(bc, BCwRegion).Blocks.Item(0).ToString
            ElseIf CType(bc, BCwRegion).TSurfaces.Count > 0 Then
                strFace = CType(bc, BCwRegion).TSurfaces.Item(0).ToString
            End If
            ' For a heat exchanger, the value cell holds the mass flow rate. Temp (Init) shows the
            ' source exchanger's name when the inlet comes from another exchanger, and its own
            ' temperature otherwise.
            If TypeOf (bc) Is BCHeatExchanger.HeatExchanger Then
                Dim BCHeatEx As BCHeatExchanger.HeatExchanger = CType(bc, BCHeatExchanger.HeatExchanger)
                val = New Cell(BCHeatEx.Mass_Flow_Rate)
                col = CMod.HeatExColor
                If BCHeatEx.Inlet_FromOther Then
                    init = New Cell(BCHeatEx.From_HeatEx.Name)
                Else
                    init = New Cell(BCHeatEx.Temperature.ToString)
                End If
            End If

        ElseIf TypeOf (bc) Is BCwPtSurfBlk Then
            If CType(bc, BCwPtSurfBlk).PlaneSW = 1 Then
                strFace = ""
            Else
                With CType(bc, BCwPtSurfBlk)
                    If .Solids.Count > 0 Then
                        strFace = .Solids.Item(0).ToString
                    ElseIf .Blocks.Count > 0 Then
                        strFace = .Blocks.Item(0).ToString
                    ElseIf .Surfaces.Count > 0 Then
                        strFace = .Surfaces.Item(0).ToString
                    End If
                End With

            End If

            ' The value cell is filled only when the BC's DataSW is 0; any other setting leaves it
            ' blank.
            If TypeOf (bc) Is BCTemp.Temperature Then
                If (CType(bc, BCTemp.Temperature).DataSW = 0) Then
                    val = New Cell(CType(bc, BCTemp.Temperature).ad)
                End If
                col = CMod.TemperatureColor
            ElseIf TypeOf (bc) Is BCCurrent.Current Then
                If (CType(bc, BCCurrent.Current).DataSW = 0) Then
                    val = New Cell(CType(bc, BCCurrent.Current).ab)
                End If
                col = CMod.CurrentColor
            ElseIf TypeOf (bc) Is BCExternalWire.ExternalWire Then
                ' External wires show their current unconditionally, with no switch test.
                val = New Cell(CType(bc, BCExternalWire.ExternalWire).current)
                col = CMod.CurrentColor
            ElseIf TypeOf (bc) Is BCVoltage.Voltage Then
                If (CType(bc, BCVoltage.Voltage).DataSW = 0) Then
                    val = New Cell(CType(bc, BCVoltage.Voltage).af)
                End If
                col = CMod.VoltageColor
            End If
        ElseIf TypeOf (bc) Is BCwSurfs Then
            If CType(bc, BCwSurfs).PlaneSW = 1 Then
                strFace = ""
            ElseIf CType(bc, BCwSurfs).TSurfaces.Count > 0 Then
                strFace = CType(bc, BCwSurfs).TSurfaces.Item(0).ToString
            Else
                strFace = ""
            End If
            If TypeOf (bc) Is BCConvection.Convection Then
                ' Convection gates its value on CorrSW rather than DataSW.
                If (CType(bc, BCConvection.Convection).CorrSW = 0) Then
                    val = New Cell(CType(bc, BCConvection.Convection).Hvalue)
                End If
                col = CMod.ConvectionColor
            ElseIf TypeOf (bc) Is BCHeatFlux.HeatFlux Then
                If (CType(bc, BCHeatFlux.HeatFlux).DataSW = 0) Then
                    val = New Cell(CType(bc, BCHeatFlux.HeatFlux).HFlux)
                End If
                col = CMod.HeatFluxColor
            ElseIf TypeOf (bc) Is BCRadiation.Radiation Then
                If (CType(bc, BCRadiation.Radiation).DataSW = 0) Then
                    val = New Cell(CType(bc, BCRadiation.Radiation).Emissivity)
                End If
                col = CMod.RadiationColor
            ElseIf TypeOf (bc) Is BCResist.Resistance Then
                If (CType(bc, BCResist.Resistance).DataSW = 0) Then
                    val = New Cell(CType(bc, BCResist.Resistance).Resist)
                End If
                col = CMod.ResistanceColor
            End If
        ElseIf TypeOf (bc) Is BCwBlocks Then
            If CType(bc, BCwBlocks).PlaneSW = 1 Then
                strFace = ""
            ElseIf CType(bc, BCwBlocks).Blocks.Count > 0 Then
                strFace = CType(bc, BCwBlocks).Blocks.Item(0).ToString
            Else
                strFace = ""
            End If
            If TypeOf (bc) Is BCPointSource.PointSource Then
                If (CType(bc, BCPointSource.PointSource).DataSW = 0) Then
                    val = New Cell(CType(bc, BCPointSource.PointSource).ac)
                End If
                col = CMod.PointSourceColor
            ElseIf TypeOf (bc) Is BCHeatedVolume.HeatedVolume Then
                If (CType(bc, BCHeatedVolume.HeatedVolume).DataSW = 0) Then
                    val = New Cell(CType(bc, BCHeatedVolume.HeatedVolume).Heat)
                End If
                col = CMod.HeatedVolumeColor
            End If
        ElseIf TypeOf (bc) Is BCwSolsBlks Then
            If CType(bc, BCwSolsBlks).PlaneSW = 1 Then
                strFace = ""
            ElseIf CType(bc, BCwSolsBlks).blnBlocks Then
                If CType(bc, BCwSolsBlks).Blocks.Count > 0 Then
                    strFace = CType(bc, BCwSolsBlks).Blocks.Item(0).ToString
                Else
                    strFace = ""
                End If
            ElseIf CType(bc, BCwSolsBlks).Solids.Count > 0 Then
                strFace = CType(bc, BCwSolsBlks).Solids.Item(0).ToString
            Else
                strFace = ""
            End If
            If TypeOf (bc) Is BCHeatedVolume.HeatedVolume Then
                If (CType(bc, BCHeatedVolume.HeatedVolume).DataSW = 0) Then
                    val = New Cell(CType(bc, BCHeatedVolume.HeatedVolume).Heat)
                End If
                col = CMod.HeatedVolumeColor
            End If
        ElseIf TypeOf (bc) Is BCVelocity.Velocity Then
            If (CType(bc, BCVelocity.Velocity).DataSW = 0) Then
                val = New Cell(CType(bc, BCVelocity.Velocity).ae)
            End If
            col = CMod.VelocityColor
        ElseIf TypeOf (bc) Is BCResistSolid.SolidResistance Then
            Dim BCSolid As BCResistSolid.SolidResistance = CType(bc, BCResistSolid.SolidResistance)
            val = New Cell(BCSolid.thickness)
            col = CMod.ResistanceColor
            ' For a solid resistance, the face text is the main solid's name.
            strFace = BCSolid.solidMain.Name
        End If
        ' Blank placeholder cells keep every array slot filled so each later column keeps its
        ' position.
        If val Is Nothing Then
            val = New Cell("")
        End If
        If fTable Is Nothing Then
            fTable = New Cell("")
        End If
        If matReg Is Nothing Then
            matReg = New Cell("")
        End If
        If init Is Nothing Then
            init = New Cell("")
        End If

        ' The Show box is checked when the BC is not hidden, and Included mirrors bc.Include.
        cells = New Cell() {New Cell("", Not bc.Hidden), New Cell(strName), New Cell(""), New Cell(""), _
                            New Cell(strType), New Cell("", bc.Include), New Cell(strFace), _
                            val, _
                            fTable, New Cell(col), matReg, init}
        row1 = New Row(cells)
        ' Text colour is chosen from R+G+B, which ranges from 0 to 765. For example, (200,50,50)
        ' sums to 300, under 350, so the text is white; (200,200,100) sums to 500, so it is black.
        ' Types no branch handles keep Color.Empty, whose components are 0, so they get white
        ' text.
        If GlbPreferences.prefs.ColorListviewItems Then
            row1.BackColor = col
            Dim R As Integer
            R = CInt(col.R.ToString) + CInt(col.G.ToString) + CInt(col.B.ToString)
            If R < 350 Then
                row1.ForeColor = Color.White
            Else
                row1.ForeColor = Color.Black
            End If
        End If
        ' The row is cached under the same key that guards against duplicates at the top.
        TableRows.Add(strType & " " & strName, row1)
    End Sub

    ''' <summary>
    ''' Collects rows from every BC collection on CMod; each call binds to the list or dictionary
    ''' overload by the collection's type.
    ''' </summary>
    Private Sub getAllBCRows()
        getAllBCListRows(CMod.BCConvections)
        getAllBCListRows(CMod.BCCurrents)
        getAllBCListRows(CMod.BCExternalWires)
        getAllBCListRows(CMod.BCHeatedVolumes)
        getAllBCListRows(CMod.BCHeatFluxes)
        getAllBCListRows(CMod.BCPointSources)
        getAllBCListRows(CMod.BCPorosities)
        getAllBCListRows(CMod.BCRadiations)
        getAllBCListRows(CMod.BCResistances)
        getAllBCListRows(CMod.BCTemperatures)
        getAllBCListRows(CMod.BCVelocities)
        getAllBCListRows(CMod.BCVoltages)
        getAllBCListRows(CMod.BCHeatExchangers)
        getAllBCListRows(CMod.BCSolidResistances)
    End Sub
    ''' <summary>
    ''' Matching is case-insensitive and accepts both joined and spaced spellings. "resistance"
    ''' pulls both the resistance and solid-resistance lists, and an unrecognised name adds no rows.
    ''' </summary>
    Private Sub getAllBCTypeRows(ByVal bcType As String)
        Dim bct As String = bcType.ToLower
        If bct = "convection" Then
            getAllBCListRows(CMod.BCConvections_List)
        ElseIf bct = "current" Then
            getAllBCListRows(CMod.BCCurrents_List)
        ElseIf bct = "externalwire" OrElse bct = "external wire" Then
            getAllBCListRows(CMod.BCExternalWires_List)
        ElseIf bct = "heatedvolume" OrElse bct = "heated volume" Then
            getAllBCListRows(CMod.BCHeatedVolumes_List)
        ElseIf bct = "heatflux" OrElse bct = "heat flux" Then
            getAllBCListRows(CMod.BCHeatFluxes_List)
        ElseIf bct = "pointsource" OrElse bct = "point source" Then
            getAllBCListRows(CMod.BCPointSources_List)
        ElseIf bct = "porosity" Then
            getAllBCListRows(CMod.BCPorosities_List)
        ElseIf bct = "radiation" Then
            getAllBCListRows(CMod.BCRadiations_List)
        ElseIf bct = "resistance" Then
            getAllBCListRows(CMod.BCResistances_List)
            getAllBCListRows(CMod.BCSolidResistances_List)
        ElseIf bct = "temperature" Then
            getAllBCListRows(CMod.BCTemperatures_List)
        ElseIf bct = "velocity" Then
            getAllBCListRows(CMod.BCVelocities_List)
        ElseIf bct = "voltage" Then
            getAllBCListRows(CMod.BCVoltages_List)
        ElseIf bct = "heatexchanger" OrElse bct = "heat exchanger" Then
            getAllBCListRows(CMod.BCHeatExchangers_List)
        End If
    End Sub
#End Region

End Class
