Imports XPTable.Models
Partial Public Class FormListView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the tree's node collection in GlbBas.treeNodes so the next FormListView_Load can see
    ''' which nodes were checked. LoadPreviouslyCheckedBoxes treats a null there as a sign that the
    ''' form has never been closed before. Closing through the Exit menu item also runs this
    ''' handler.
    ''' </summary>
    Private Sub FormListView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            GlbBas.treeNodes = TreeView1.Nodes
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
    End Sub
    
    Private Sub FormListView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        Try
            ' The assembly and resource manager are built here, but nothing later in this method
            ' reads them.
            Dim a As Reflection.Assembly = Me.GetType.Assembly
            Dim bmpImages As New System.Resources.ResourceManager("Editors.Images", a)

            ' BeginUpdate and EndUpdate bracket the column model swap so the table redraws once,
            ' not for each column.
            Table1.BeginUpdate()

            'Create a checkbox column
            Dim CbCol As New CheckBoxColumn("Show", 12)
            ' The column array is built in display order: show checkbox, name, three read-only
            ' result columns, then the editable definition columns, then read-only volume and the
            ' two corner points.
            Dim NameColumn As New TextColumn("Name", 100)
            Dim AssemblyColumn As New ComboBoxColumn("Assembly", 100)
            Dim PartColumn As New ComboBoxColumn("Part", 100)
            Dim ObjectType As New TextColumn("Type", 50)
            ObjectType.Editable = False
            Dim IncludedColumn As New CheckBoxColumn("Included", 60)
            IncludedColumn.Alignment = ColumnAlignment.Center
            Dim matColumn As New ComboBoxColumn("Material/Assoc Geo", 100)
            Dim ObjectValueColumn As New NumberColumn("Value/Install#", 55)
            ' Widening the range to the Decimal extremes keeps the number column from clamping any
            ' stored value or install number.
            ObjectValueColumn.Minimum = Decimal.MinValue
            ObjectValueColumn.Maximum = Decimal.MaxValue
            ObjectValueColumn.ShowUpDownButtons = False
            Dim coordColumn As New ComboBoxColumn("Coord/Functions", 100)
            Dim unitColumn As New ComboBoxColumn("Unit", 100)
            Dim ColorColumn As New ColorColumn("Color", 110)
            Dim tempColumn As New TextColumn("Temp (Init)", 60)
            Dim powerColumn As New ComboBoxColumn("Power Input", 80)
            Dim overwriteColumn As New CheckBoxColumn("Overwrite", 50)
            Dim volumeColumn As New NumberColumn("Volume", 80)
            ' Volume, temperature, power and coordinate columns are marked read-only because the
            ' user does not type into them.
            volumeColumn.Editable = False
            Dim tmaxColumn As New NumberColumn("Temp Max", 80)
            tmaxColumn.Editable = False
            Dim tavgColumn As New NumberColumn("Temp Avg", 80)
            tavgColumn.Editable = False
            Dim pwrColumn As New NumberColumn("Power", 80)
            pwrColumn.Editable = False
            ' The unit column stays in the model, so cell positions keep counting it, but it is
            ' never drawn.
            unitColumn.Visible = False
            Dim x1Column As New NumberColumn("X1", 80)
            x1Column.Editable = False
            Dim y1Column As New NumberColumn("Y1", 80)
            y1Column.Editable = False
            Dim z1Column As New NumberColumn("Z1", 80)
            z1Column.Editable = False
            Dim x2Column As New NumberColumn("X2", 80)
            x2Column.Editable = False
            Dim y2Column As New NumberColumn("Y2", 80)
            y2Column.Editable = False
            Dim z2Column As New NumberColumn("Z2", 80)
            z2Column.Editable = False
            ' The model holds 24 columns, and addBCRow passes 24 cells to listview_cell to match.
            Table1.ColumnModel = New ColumnModel(New Column() {CbCol, NameColumn, tmaxColumn, tavgColumn, _
                                                               pwrColumn, AssemblyColumn, PartColumn, ObjectType, _
                                                               IncludedColumn, matColumn, ObjectValueColumn, _
                                                               coordColumn, ColorColumn, unitColumn, tempColumn, _
                                                               powerColumn, overwriteColumn, volumeColumn, _
                                                               x1Column, y1Column, z1Column, x2Column, y2Column, z2Column})
            Table1.EndUpdate()

            ' Load_Tree must fill TreeView1 before LoadPreviouslyCheckedBoxes runs, because that
            ' method walks and re-checks TreeView1.Nodes by path.
            Load_Tree()
            LoadPreviouslyCheckedBoxes()
            Load_ListViewCheckBoxes()
            
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try

    End Sub

    Private Sub LoadPreviouslyCheckedBoxes()
        Try
            ' The flag stays True for the whole method. The Finally block clears it even on the
            ' early Exit Sub or on an exception.
            checkingBoxes = True

            ' Each entry is a dotted path built by NodeString, such as "Model.Geometry.By Type".
            strCheckedNodes = New List(Of String)

            'treeNodes is a treeNodeCollection saved in FormListView_FormClosed
            If treeNodes IsNot Nothing Then 'checking that FrmListView has been opened before
                Dim nod As TreeNode
                ' The checked paths are collected from the saved collection before the current
                ' tree is unchecked below. If TreeView1.Nodes is that same collection, clearing it
                ' first would lose the record.
                For Each nod In treeNodes
                    'go through all the nodes to determine if any is checked
                    checkNodeAndChildrenChecked(nod)
                Next nod
            Else 'No FrmListView has been open before
                ' On the first opening there is nothing to restore, so the preset selection is
                ' applied and the expand/collapse pass below is skipped.
                LoadDefaultCheckboxes()
                Exit Sub
            End If

            'uncheck all nodes
            For Each nod As TreeNode In TreeView1.Nodes
                ' Every node is cleared first so that only the recorded paths end up checked.
                uncheckOrCheckChildrenRecursively(nod, False)
            Next nod

            'If anything was checked then during the last use of FrmListView
            ''before it gets closed we check for all the checked nodes we have
            ''recorded before

            blnCheckedAny = False 'to know when we need the default list view

            'loop for all the checked nodes in the list
            For Each chkNodeString As String In strCheckedNodes
                ' checkNodeOfName sets blnCheckedAny whenever a recorded path is still found in
                ' the rebuilt tree. Paths to nodes that no longer exist are silently dropped.
                checkNodeOfName(TreeView1.Nodes, chkNodeString, True)
            Next chkNodeString

            'if nothing is selected, put the default box presets 
            'if nothing was is selected in the last view
            If Not blnCheckedAny Then
                ' The defaults are also used when nodes were recorded but none of them still
                ' exist.
                LoadDefaultCheckboxes()
            End If

            'Checked top nodes stay expanded, the others are collapsed.
            'Also check for the case of equivalent children (one child that is the same
            'as the parent) and then only leave the parent expanded
            For Each nod As TreeNode In TreeView1.Nodes
                For Each chNod As TreeNode In nod.Nodes
                    ' Children are tidied before the top node is handled, so the top-level Expand
                    ' only reveals a level whose own subtrees are already collapsed as needed.
                    CollapseEquivalentChildren(chNod)
                Next chNod
                If nod.Checked Then
                    nod.Expand()
                Else
                    ' Collapse(True) folds only the top node and leaves its descendants' expanded
                    ' state as CollapseEquivalentChildren set it.
                    nod.Collapse(True)
                End If
            Next nod

        Catch ex As Exception
            User.PrintErr(ex, False, "")
        Finally
            checkingBoxes = False
        End Try
    End Sub

    ''' <summary>
    ''' Walks depth-first, collapsing a subtree when it shows nothing more than its own state. A
    ''' checked node folds with all its descendants. A node whose children all share one checked
    ''' state, with no checked node anywhere below, also folds. Example: if a node's three children
    ''' are all unchecked and have no checked grandchildren, it folds; if one child is checked, it
    ''' stays open.
    ''' </summary>
    Private Sub CollapseEquivalentChildren(ByVal nod As TreeNode)
        If nod.Nodes.Count > 0 Then
            If nod.Checked Then
                ' Collapse(False) also collapses every descendant, so a checked branch is shown as
                ' a single line.
                nod.Collapse(False)
                Exit Sub
            End If
            Dim firstNod As TreeNode = nod.Nodes(0)
            Dim firstChkStat As Boolean = firstNod.Checked
            ' Each child is processed recursively before the comparison, so deeper levels are
            ' settled first.
            CollapseEquivalentChildren(firstNod)
            Dim diff As Boolean = False
            For i As Integer = 1 To nod.Nodes.Count - 1
                CollapseEquivalentChildren(nod.Nodes(i))
                If nod.Nodes(i).Checked <> firstChkStat Then
                    diff = True
                End If
            Next i
            If Not diff Then 'all children the same
                ' Uniform children that are all checked make this return True, so such a node
                ' stays expanded.
                If Not HaveAnyCheckedChild(nod) Then 'children don't have any child checked
                    nod.Collapse(False)
                End If
            End If
        Else
            ' A leaf has nothing to show, so collapsing it only resets its state.
            nod.Collapse(False)
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search that stops at the first checked descendant; the node passed in is not
    ''' itself tested.
    ''' </summary>
    Private Function HaveAnyCheckedChild(ByVal nod As TreeNode) As Boolean
        For Each chNod As TreeNode In nod.Nodes
            If chNod.Checked Then
                Return True
            End If
            If HaveAnyCheckedChild(chNod) Then
                Return True
            End If
        Next chNod
        Return False
    End Function

    ''' <summary>
    ''' If no top node's text equals EMod.Name, nothing is checked or expanded here. That top node
    ''' is expanded but not itself checked.
    ''' </summary>
    Private Sub LoadDefaultCheckboxes()
        Dim geoNode As TreeNode = Nothing 'node containing geometry data information
        For Each nod As TreeNode In TreeView1.Nodes
            If nod.Text = EMod.Name Then
                geoNode = nod
                Exit For
            End If
        Next nod


        If geoNode IsNot Nothing Then
            geoNode.Expand()
            ' The flag is cleared at the end of this method, including when it is called from
            ' LoadPreviouslyCheckedBoxes.
            checkingBoxes = True
            'We want to uncheck all the other nodes
            For Each nod As TreeNode In TreeView1.Nodes
                If Not ReferenceEquals(nod, geoNode) Then
                    ' Only top-level nodes are cleared here; their descendants are not visited.
                    nod.Checked = False
                End If
            Next nod

            'Defaul nodes are:
            ''Geometry > By Type and all its children
            ''BC > BC Type

            For Each nodChild As TreeNode In geoNode.Nodes
                ' Children are matched by exact, case-sensitive text. A missing "Selected",
                ' "Geometry" or "BC" child simply gets no default.
                If nodChild.Text = "Selected" Then 'We want to check the "selected button"
                    nodChild.Checked = True
                ElseIf nodChild.Text = "Geometry" Then
                    nodChild.Expand()
                    For Each nodGrandChild As TreeNode In nodChild.Nodes
                        If nodGrandChild.Text = "By Type" Then
                            nodGrandChild.Checked = True
                            ' The whole "By Type" subtree is checked, not just the node.
                            uncheckOrCheckChildrenRecursively(nodGrandChild, True)
                        End If
                    Next nodGrandChild
                ElseIf nodChild.Text = "BC" Then
                    nodChild.Expand()
                    For Each nodGrandChild As TreeNode In nodChild.Nodes
                        If nodGrandChild.Text = "BC Type" Then
                            nodGrandChild.Checked = True
                            uncheckOrCheckChildrenRecursively(nodGrandChild, True)
                        End If
                    Next nodGrandChild
                End If
            Next nodChild
            checkingBoxes = False
        End If
    End Sub

    ''' <summary>
    ''' Pre-order walk that records a checked node's path and still descends. A checked parent and
    ''' its checked children are therefore each recorded separately.
    ''' </summary>
    Private Sub checkNodeAndChildrenChecked(ByVal nod As TreeNode)
        If nod.Checked Then
            strCheckedNodes.Add(NodeString(nod))
        End If
        For Each chNod As TreeNode In nod.Nodes
            checkNodeAndChildrenChecked(chNod)
        Next chNod
    End Sub
    
    ''' <summary>
    ''' The path is built from the root down by recursing to the parent first. For example, "By
    ''' Type" under "Geometry" under a root "Model" gives "Model.Geometry.By Type".
    ''' </summary>
    Private Function NodeString(ByVal nod As TreeNode) As String
        Dim ss As String = "." 'character separating nodes
        If nod.Parent Is Nothing Then 'run out if we look higher in the tree
            Return nod.Text
        Else
            Return NodeString(nod.Parent) & ss & nod.Text
        End If
    End Function
    
    ''' <summary>
    ''' Opens every ancestor up to the root so a checked node is visible in the tree.
    ''' </summary>
    Private Sub expandAllParents(ByVal nod As TreeNode)
        If nod.Parent IsNot Nothing Then
            nod.Parent.Expand()
            expandAllParents(nod.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Walks one level per path segment. At each level only the first node whose text matches,
    ''' ignoring case, is followed. If no node at a level matches, the method returns without
    ''' checking anything.
    ''' </summary>
    Private Sub checkNodeOfName(ByVal nods As TreeNodeCollection, ByVal nodName As String, ByVal expandParent As Boolean)
        'nodName is of the following form: name1.name2.name3.etc
        'this subroutine checks the node of name name1 within the nodes collection "nods"
        'if name2 from the substring name2.name3 is "" then we check the node of name name1 within nods
        'else we continue the scan into the children nodes with a recursive call 
        If nods Is Nothing Then Exit Sub
        Dim substrings() As String = nodName.Split(".")
        ' Only the first dot is used. For "Model.Geometry.By Type", currName is "Model" and
        ' lowerNames is "Geometry.By Type", which is passed to the next level.
        Dim length As Integer = nodName.IndexOf(".")
        Dim currName As String 
        Dim lowerNames As String
        If length = -1 Then
            currName = nodName
            lowerNames = ""
        Else
            currName = nodName.Substring(0, length)
            lowerNames = nodName.Substring(length + 1, nodName.Length - length - 1)
        End If
        For Each nod As TreeNode In nods
            If nod.Text.ToLower = currName.ToLower Then
                'found it
                If lowerNames = "" Then
                    ' Only the last segment's node is checked; the intermediate nodes on the path
                    ' are left as they are.
                    nod.Checked = True
                    blnCheckedAny = True
                    If expandParent Then
                        expandAllParents(nod)
                    End If
                    Exit Sub
                Else
                    checkNodeOfName(nod.Nodes, lowerNames, expandParent)
                    Exit Sub
                End If
            End If
        Next nod
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Try
            ' Close raises FormClosed, so the tree state is saved for the next opening.
            Close()
        Catch ex As Exception
            User.PrintErr(ex, False, "")
        End Try
        
    End Sub

    ''' <summary>
    ''' Each element is cast to BC, so a non-BC element raises InvalidCastException here.
    ''' </summary>
    Private Sub getAllBCListRows(ByVal list As IList)
        For Each bc As BC In list
            addBCRow(bc)
        Next bc
    End Sub

    ''' <summary>
    ''' Only the dictionary's values are turned into rows; the keys are ignored.
    ''' </summary>
    Private Sub getAllBCListRows(ByVal dict As IDictionary)
        For Each bc As BC In dict.Values
            addBCRow(bc)
        Next bc
    End Sub

    ''' <summary>
    ''' Builds one table row for a boundary condition and stores it in TableRows under the key
    ''' "TypeName Name". A BC whose key is already present is skipped, so adding the same BC twice,
    ''' or two of the same type with the same name, gives one row. cell1 holds the constant value,
    ''' cell2 the function or table name, and cell3 the heat exchanger inlet. cell4 is always left
    ''' empty.
    ''' </summary>
    Private Sub addBCRow(ByRef bc As BC)
        Dim cell1 As Cell = Nothing, cell2 As Cell = Nothing, cell3 As Cell = Nothing, cell4 As Cell = Nothing
        Dim colorBC As Color = Color.Empty
        Dim strPart As String = ""
        Dim rw As Row
        Dim typ As String = bc.GetType.Name
        Dim n As String = bc.Name

        If Not TableRows.ContainsKey(typ & " " & n) Then
            ' When DefVal.DataSW is 1 the value comes from a function or table. The first
            ' function's name is preferred over the first table's, and cell2 stays empty if there
            ' are neither.
            If bc.DefVal.DataSW = 1 Then
                If bc.DefVal.Functs.Count > 0 Then
                    cell2 = New Cell(bc.DefVal.Functs(0).Name)
                ElseIf bc.DefVal.Tables.Count > 0 Then
                    cell2 = New Cell(bc.DefVal.Tables(0).Name)
                End If
            End If
            ' The TypeOf tests run in order and only the first matching family is used. A type
            ' that passes an earlier test never reaches a later branch.
            If TypeOf bc Is BCwRegion Then
                Dim bcreg As BCwRegion = CType(bc, BCwRegion)
                ' PlaneSW = 1 leaves the part cell blank. Otherwise the first block is shown, then
                ' the first surface.
                If bcreg.PlaneSW = 1 Then 'a whole surface
                    strPart = ""
                Else 'a quadrilateral part of a surface
                    If bcreg.Blocks.Count > 0 Then
                        strPart = bcreg.Blocks(0).ToString
                    ElseIf bcreg.TSurfaces.Count > 0 Then
                        strPart = bcreg.TSurfaces(0).ToString
                    End If
                End If
                If TypeOf bcreg Is BCHeatExchanger.HeatExchanger Then 'heat exchanger
                    Dim bchx As BCHeatExchanger.HeatExchanger = CType(bcreg, BCHeatExchanger.HeatExchanger)
                    cell1 = New Cell(bchx.Mass_Flow_Rate)
                    colorBC = EMod.HeatExColor
                    ' The inlet cell shows the source exchanger's name when it is fed from another
                    ' exchanger, otherwise its own temperature as text.
                    If bchx.Inlet_FromOther Then
                        cell3 = New Cell(bchx.From_HeatEx.Name)
                    Else
                        cell3 = New Cell(bchx.Temperature.ToString)
                    End If
                End If
            ElseIf TypeOf bc Is BCwPtSurfBlk Then
                Dim bc2 As BCwPtSurfBlk = CType(bc, BCwPtSurfBlk)
                If bc2.PlaneSW = 1 Then
                    strPart = ""
                Else
                    With bc2
                        ' Solids are preferred over blocks, and blocks over surfaces. Only the
                        ' first item of the first non-empty list is shown.
                        If .Solids.Count > 0 Then
                            strPart = .Solids(0).ToString
                        ElseIf .Blocks.Count > 0 Then
                            strPart = .Blocks(0).ToString
                        ElseIf .Surfaces.Count > 0 Then
                            strPart = .Surfaces(0).ToString
                        End If
                    End With
                End If
                If TypeOf bc Is BCTemp.Temperature Then 'temperature or heat source
                    Dim bctmp As BCTemp.Temperature = CType(bc, BCTemp.Temperature)
                    ' A value cell is filled only when DataSW is 0. For any other DataSW it stays
                    ' blank, and cell2 names the function or table instead.
                    If bctmp.DataSW = 0 Then
                        cell1 = New Cell(bctmp.TempValue) 'temperature value
                    End If
                    colorBC = EMod.TemperatureColor
                ElseIf TypeOf bc Is BCCurrent.Current Then ' current bc
                    Dim bccur As BCCurrent.Current = CType(bc, BCCurrent.Current)
                    If bccur.DataSW = 0 Then
                        cell1 = New Cell(bccur.CurrentValue)
                    End If
                    colorBC = EMod.CurrentColor
                ElseIf TypeOf bc Is BCExternalWire.ExternalWire Then 'current bc
                    Dim bcextr As BCExternalWire.ExternalWire = CType(bc, BCExternalWire.ExternalWire)
                    ' An external wire always shows its current; there is no DataSW test.
                    cell1 = New Cell(bcextr.current)
                    colorBC = EMod.CurrentColor
                ElseIf TypeOf bc Is BCVoltage.Voltage Then
                    Dim bcvo As BCVoltage.Voltage = CType(bc, BCVoltage.Voltage)
                    If bcvo.DataSW = 0 Then
                        cell1 = New Cell(bcvo.VoltageValue)
                    End If
                    colorBC = EMod.VoltageColor
                End If
            ElseIf TypeOf bc Is BCwSurfs Then
                Dim bcsurf As BCwSurfs = CType(bc, BCwSurfs)
                If bcsurf.PlaneSW = 1 Then
                    strPart = ""
                ElseIf bcsurf.TSurfaces.Count > 0 Then
                    strPart = bcsurf.TSurfaces(0).ToString
                Else
                    strPart = ""
                End If
                If TypeOf bc Is BCConvection.Convection Then
                    Dim bcconv As BCConvection.Convection = CType(bc, BCConvection.Convection)
                    ' Convection tests CorrSW rather than DataSW. The h value is shown only when
                    ' CorrSW is 0.
                    If bcconv.CorrSW = 0 Then
                        cell1 = New Cell(bcconv.Hvalue)
                    End If
                    colorBC = EMod.ConvectionColor
                ElseIf TypeOf bc Is BCHeatFlux.HeatFlux Then 'heat flux
                    Dim bcflux As BCHeatFlux.HeatFlux = CType(bc, BCHeatFlux.HeatFlux)
                    If bcflux.DataSW = 0 Then
                        cell1 = New Cell(bcflux.HFlux) 'heat flux
                    End If
                    colorBC = EMod.HeatFluxColor
                    
                ElseIf TypeOf bc Is BCRadiation.Radiation Then 'radiation
                    Dim bcrad As BCRadiation.Radiation = CType(bc, BCRadiation.Radiation)
                    If bcrad.DataSW = 0 Then
                        cell1 = New Cell(bcrad.Emissivity)
                    End If
                    colorBC = EMod.RadiationColor
                ElseIf TypeOf bc Is BCResist.Resistance Then 'resistance
                    Dim bcres As BCResist.Resistance = CType(bc, BCResist.Resistance)
                    If bcres.DataSW = 0 Then
                        cell1 = New Cell(bcres.Resist)
                    End If
                    colorBC = EMod.ResistanceColor
                End If
            ElseIf TypeOf bc Is BCwBlocks Then
                Dim bcblock As BCwBlocks = CType(bc, BCwBlocks)
                If bcblock.PlaneSW = 1 Then
                    strPart = ""
                ElseIf bcblock.Blocks.Count > 0 Then
                    strPart = bcblock.Blocks(0).ToString
                Else
                    strPart = ""
                End If

                If TypeOf bc Is BCPointSource.PointSource Then 'point source
                    Dim bcpoint As BCPointSource.PointSource = CType(bc, BCPointSource.PointSource)
                    If bcpoint.DataSW = 0 Then
                        cell1 = New Cell(bcpoint.SourceValue) 'point source value
                    End If
                    colorBC = EMod.PointSourceColor
                ElseIf TypeOf bc Is BCHeatedVolume.HeatedVolume Then 'heated volume
                    Dim bchv As BCHeatedVolume.HeatedVolume = CType(bc, BCHeatedVolume.HeatedVolume)
                    If bchv.DataSW = 0 Then
                        cell1 = New Cell(bchv.Heat) 'heat value
                    End If
                    colorBC = EMod.HeatedVolumeColor
                End If
            ElseIf TypeOf bc Is BCwSolsBlks Then
                ' blnBlocks decides whether the part comes from the block list or the solid list.
                ' An empty chosen list leaves the part blank even if the other list has items.
                With CType(bc, BCwSolsBlks)
                    If .PlaneSW = 1 Then
                        strPart = ""
                    ElseIf .blnBlocks Then
                        If .Blocks.Count > 0 Then strPart = .Blocks(0).ToString Else strPart = ""
                    Else
                        If .Solids.Count > 0 Then strPart = .Solids(0).ToString Else strPart = ""
                    End If
                End With
                ' A heated volume reaches this branch only if it is not a BCwBlocks, because that
                ' family is tested first.
                If TypeOf bc Is BCHeatedVolume.HeatedVolume Then 'heated volume
                    Dim bchv As BCHeatedVolume.HeatedVolume = CType(bc, BCHeatedVolume.HeatedVolume)
                    If bchv.DataSW = 0 Then
                        cell1 = New Cell(bchv.Heat) 'heat value
                    End If
                    colorBC = EMod.HeatedVolumeColor
                End If
            Else
                If TypeOf bc Is BCVelocity.Velocity Then 'velocity
                    Dim bcvel As BCVelocity.Velocity = CType(bc, BCVelocity.Velocity)
                    If bcvel.DataSW = 0 Then
                        cell1 = New Cell(bcvel.VelocityValue) 'velocity value
                    End If
                    colorBC = EMod.VelocityColor
                ElseIf TypeOf bc Is BCResistSolid.SolidResistance Then 'resistance
                    Dim bcres As BCResistSolid.SolidResistance = CType(bc, BCResistSolid.SolidResistance)
                    cell1 = New Cell(bcres.thickness) 'thickness
                    colorBC = EMod.ResistanceColor
                    ' A solid resistance shows its main solid's name as the part, whatever PlaneSW
                    ' is.
                    strPart = bcres.solidMain.Name
                End If
            End If
            ' Types not matched above keep Color.Empty and get blank cells here, so none of the
            ' first twelve cells passed below is Nothing.
            If cell1 Is Nothing Then cell1 = New Cell("")
            If cell2 Is Nothing Then cell2 = New Cell("")
            If cell4 Is Nothing Then cell4 = New Cell("")
            If cell3 Is Nothing Then cell3 = New Cell("")
            ' The show checkbox is ticked for BCs that are not hidden. The included checkbox
            ' mirrors bc.Include. Twelve Nothing entries pad the list to the 24 columns.
            Dim values() As Cell = listview_cell(New Cell("", Not bc.Hidden), New Cell(n), New Cell(""), New Cell(""), New Cell(typ), New Cell("", bc.Include), _
                                New Cell(strPart), cell1, cell2, New Cell(colorBC), cell4, cell3, Nothing, Nothing, _
                                Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            rw = New Row(values)

            If GlbPreferences.prefs.ColorListviewItems Then
                rw.BackColor = colorBC
                Dim txtClrInt As Integer
                ' The channel sum sets text contrast: below 350 the text is white, otherwise
                ' black. For example, R=200, G=100, B=40 sums to 340, giving white text.
                ' Color.Empty sums to 0, so unmatched types also get white text.
                txtClrInt = CInt(colorBC.R.ToString) + CInt(colorBC.G.ToString) + CInt(colorBC.B.ToString)
                If txtClrInt < 350 Then
                    rw.ForeColor = Color.White
                Else
                    rw.ForeColor = Color.Black
                End If
            End If
            ' Adding after the ContainsKey test keeps the key unique, so Add does not throw for
            ' duplicates.
            TableRows.Add(typ & " " & n, rw)
        End If
    End Sub

    ''' <summary>
    ''' Fills TableRows from every boundary-condition collection in a fixed order. Because of the
    ''' key test in addBCRow, the first collection to supply a given type and name wins.
    ''' </summary>
    Private Sub getAllBCRows()
        getAllBCListRows(EMod.BCConvections)
        getAllBCListRows(EMod.BCCurrents)
        getAllBCListRows(EMod.BCExternalWires)
        getAllBCListRows(EMod.BCHeatedVolumes)
        getAllBCListRows(EMod.BCHeatFluxes)
        getAllBCListRows(EMod.BCPointSources)
        getAllBCListRows(EMod.BCPorosities)
        getAllBCListRows(EMod.BCRadiations)
        getAllBCListRows(EMod.BCResistances)
        getAllBCListRows(EMod.BCTemperatures)
        getAllBCListRows(EMod.BCVelocities)
        getAllBCListRows(EMod.BCVoltages)
        getAllBCListRows(EMod.BCHeatExchangers)
        getAllBCListRows(EMod.BCSolidResistances)
    End Sub

End Class 'FormListView
