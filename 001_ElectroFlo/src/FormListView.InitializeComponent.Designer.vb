Partial Class FormListView
    Inherits System.Windows.Forms.Form


    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataSourceColumnBinder1 As XPTable.Models.DataSourceColumnBinder = New XPTable.Models.DataSourceColumnBinder()
        Dim DragDropRenderer1 As XPTable.Renderers.DragDropRenderer = New XPTable.Renderers.DragDropRenderer()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormListView))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WriteCurrentToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncludeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnincludeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncludeAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultipleSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BCToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatExchangersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReduceMeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeBlocksOfSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Convert3DSolidsTo2DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSolidsBCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemperatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddResistanceToSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SensorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetInitialTemperatureForSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSolidCriticalTemperaturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolidToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Links2ViasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetranslateSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RetranslateDisconnectedSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddUserKeysForSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Convert2DSolidsTo3DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GoToTabFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Show2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowOnlySelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeTransparentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeOpaqueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeWireframeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MakeShadedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectSolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PriorityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToBottomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToIndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReversePriorityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteGroupsOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteGroupsMembersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByAssemblyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByPartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorBySolidToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSolidColorsAsCurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetSolColRandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Table1 = New XPTable.Models.Table()
        Me.ColumnModel1 = New XPTable.Models.ColumnModel()
        Me.TableModel1 = New XPTable.Models.TableModel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CustomizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ModelToolStripMenuItem, Me.ShowToolStripMenuItem, Me.SelectionToolStripMenuItem, Me.PriorityToolStripMenuItem, Me.GroupToolStripMenuItem, Me.ColorToolStripMenuItem})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(678, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WriteCurrentToFileToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 25)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'WriteCurrentToFileToolStripMenuItem
        '
        Me.WriteCurrentToFileToolStripMenuItem.Name = "WriteCurrentToFileToolStripMenuItem"
        Me.WriteCurrentToFileToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.WriteCurrentToFileToolStripMenuItem.Text = "Print to File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ModelToolStripMenuItem
        '
        Me.ModelToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncludeToolStripMenuItem, Me.UnincludeToolStripMenuItem, Me.IncludeAllToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.MultipleSolidsToolStripMenuItem, Me.BCToolsToolStripMenuItem, Me.ReduceMeshToolStripMenuItem, Me.SetSolidsBCToolStripMenuItem, Me.SetSolidCriticalTemperaturesToolStripMenuItem, Me.SolidToolsToolStripMenuItem, Me.GoToTabFormToolStripMenuItem})
        Me.ModelToolStripMenuItem.Name = "ModelToolStripMenuItem"
        Me.ModelToolStripMenuItem.Size = New System.Drawing.Size(85, 25)
        Me.ModelToolStripMenuItem.Text = "Model Tools"
        '
        'IncludeToolStripMenuItem
        '
        Me.IncludeToolStripMenuItem.Name = "IncludeToolStripMenuItem"
        Me.IncludeToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.IncludeToolStripMenuItem.Text = "Include "
        '
        'UnincludeToolStripMenuItem
        '
        Me.UnincludeToolStripMenuItem.Name = "UnincludeToolStripMenuItem"
        Me.UnincludeToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.UnincludeToolStripMenuItem.Text = "Uninclude"
        '
        'IncludeAllToolStripMenuItem
        '
        Me.IncludeAllToolStripMenuItem.Name = "IncludeAllToolStripMenuItem"
        Me.IncludeAllToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.IncludeAllToolStripMenuItem.Text = "Include All"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'MultipleSolidsToolStripMenuItem
        '
        Me.MultipleSolidsToolStripMenuItem.Name = "MultipleSolidsToolStripMenuItem"
        Me.MultipleSolidsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.MultipleSolidsToolStripMenuItem.Text = "Modify Selected Solids"
        '
        'BCToolsToolStripMenuItem
        '
        Me.BCToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HeatExchangersToolStripMenuItem})
        Me.BCToolsToolStripMenuItem.Name = "BCToolsToolStripMenuItem"
        Me.BCToolsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.BCToolsToolStripMenuItem.Text = "BC Tools"
        Me.BCToolsToolStripMenuItem.Visible = False
        '
        'HeatExchangersToolStripMenuItem
        '
        Me.HeatExchangersToolStripMenuItem.Name = "HeatExchangersToolStripMenuItem"
        Me.HeatExchangersToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.HeatExchangersToolStripMenuItem.Text = "Heat Exchangers"
        '
        'ReduceMeshToolStripMenuItem
        '
        Me.ReduceMeshToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem, Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem, Me.MergeBlocksOfSolidsToolStripMenuItem, Me.Convert3DSolidsTo2DToolStripMenuItem})
        Me.ReduceMeshToolStripMenuItem.Name = "ReduceMeshToolStripMenuItem"
        Me.ReduceMeshToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ReduceMeshToolStripMenuItem.Text = "Reduce Mesh"
        '
        'MergeKeyPlanesOfSelectedSolidsToolStripMenuItem
        '
        Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem.Name = "MergeKeyPlanesOfSelectedSolidsToolStripMenuItem"
        Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem.Text = "Merge Key Planes of Selected Solids"
        Me.MergeKeyPlanesOfSelectedSolidsToolStripMenuItem.ToolTipText = "Uses a tolerance to merge the keyplanes created with the selected solids, with t" & _
            "he existing keyplanes created by the rest of the model"
        '
        'MergeBlocksWithinSelectedSolidsToolStripMenuItem
        '
        Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem.Name = "MergeBlocksWithinSelectedSolidsToolStripMenuItem"
        Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem.Text = "Merge blocks within Selected Solids"
        Me.MergeBlocksWithinSelectedSolidsToolStripMenuItem.ToolTipText = "For each selected solid, blocks will be combined if they share a surface"
        '
        'MergeBlocksOfSolidsToolStripMenuItem
        '
        Me.MergeBlocksOfSolidsToolStripMenuItem.Name = "MergeBlocksOfSolidsToolStripMenuItem"
        Me.MergeBlocksOfSolidsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.MergeBlocksOfSolidsToolStripMenuItem.Text = "Combine Solid Blocks to 1 Solid"
        Me.MergeBlocksOfSolidsToolStripMenuItem.ToolTipText = "Takes the Blocks of all selected solids and moves them to the first selected soli" & _
            "d"
        '
        'Convert3DSolidsTo2DToolStripMenuItem
        '
        Me.Convert3DSolidsTo2DToolStripMenuItem.Name = "Convert3DSolidsTo2DToolStripMenuItem"
        Me.Convert3DSolidsTo2DToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.Convert3DSolidsTo2DToolStripMenuItem.Text = "Convert 3D Solids to 2D"
        Me.Convert3DSolidsTo2DToolStripMenuItem.ToolTipText = "Changes Selected Solids from 3D to 2D type, maintaining existing thickness"
        '
        'SetSolidsBCToolStripMenuItem
        '
        Me.SetSolidsBCToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TemperatureToolStripMenuItem, Me.PowerToolStripMenuItem, Me.AddResistanceToSolidsToolStripMenuItem, Me.SensorToolStripMenuItem, Me.SetInitialTemperatureForSolidsToolStripMenuItem})
        Me.SetSolidsBCToolStripMenuItem.Name = "SetSolidsBCToolStripMenuItem"
        Me.SetSolidsBCToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SetSolidsBCToolStripMenuItem.Text = "Set Solids BC"
        '
        'TemperatureToolStripMenuItem
        '
        Me.TemperatureToolStripMenuItem.Name = "TemperatureToolStripMenuItem"
        Me.TemperatureToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.TemperatureToolStripMenuItem.Text = "Add Temperature to Solids"
        Me.TemperatureToolStripMenuItem.ToolTipText = "Opens Temperature form, and adds all selected solids to application region"
        '
        'PowerToolStripMenuItem
        '
        Me.PowerToolStripMenuItem.Name = "PowerToolStripMenuItem"
        Me.PowerToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.PowerToolStripMenuItem.Text = "Add Power to Solids"
        Me.PowerToolStripMenuItem.ToolTipText = "Opens Heated Volume form, and adds all selected solids to application region"
        '
        'AddResistanceToSolidsToolStripMenuItem
        '
        Me.AddResistanceToSolidsToolStripMenuItem.Name = "AddResistanceToSolidsToolStripMenuItem"
        Me.AddResistanceToSolidsToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.AddResistanceToSolidsToolStripMenuItem.Text = "Add Resistance to Solids"
        Me.AddResistanceToSolidsToolStripMenuItem.ToolTipText = "Opens Plane Resistance form, and adds all selected solids to application region"
        '
        'SensorToolStripMenuItem
        '
        Me.SensorToolStripMenuItem.Name = "SensorToolStripMenuItem"
        Me.SensorToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SensorToolStripMenuItem.Text = "Add Sensor Points to Solids"
        '
        'SetInitialTemperatureForSolidsToolStripMenuItem
        '
        Me.SetInitialTemperatureForSolidsToolStripMenuItem.Name = "SetInitialTemperatureForSolidsToolStripMenuItem"
        Me.SetInitialTemperatureForSolidsToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
        Me.SetInitialTemperatureForSolidsToolStripMenuItem.Text = "Set Initial Temperature for Solids"
        Me.SetInitialTemperatureForSolidsToolStripMenuItem.ToolTipText = "Sets the value for selected solids to be used at beginning of analysis run"
        '
        'SetSolidCriticalTemperaturesToolStripMenuItem
        '
        Me.SetSolidCriticalTemperaturesToolStripMenuItem.Name = "SetSolidCriticalTemperaturesToolStripMenuItem"
        Me.SetSolidCriticalTemperaturesToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SetSolidCriticalTemperaturesToolStripMenuItem.Text = "Set Solid Critical Temperatures"
        Me.SetSolidCriticalTemperaturesToolStripMenuItem.ToolTipText = "Create Reference Temperatures for Postprocessing (Color based on solids exceedin" & _
            "g specified values"
        '
        'SolidToolsToolStripMenuItem
        '
        Me.SolidToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Links2ViasToolStripMenuItem, Me.RetranslateSolidsToolStripMenuItem, Me.ConvertSolidsToolStripMenuItem, Me.RetranslateDisconnectedSolidsToolStripMenuItem, Me.AddUserKeysForSolidsToolStripMenuItem, Me.Convert2DSolidsTo3DToolStripMenuItem})
        Me.SolidToolsToolStripMenuItem.Name = "SolidToolsToolStripMenuItem"
        Me.SolidToolsToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SolidToolsToolStripMenuItem.Text = "Additional Tools"
        '
        'Links2ViasToolStripMenuItem
        '
        Me.Links2ViasToolStripMenuItem.Name = "Links2ViasToolStripMenuItem"
        Me.Links2ViasToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.Links2ViasToolStripMenuItem.Text = "Links2Vias"
        Me.Links2ViasToolStripMenuItem.Visible = False
        '
        'RetranslateSolidsToolStripMenuItem
        '
        Me.RetranslateSolidsToolStripMenuItem.Name = "RetranslateSolidsToolStripMenuItem"
        Me.RetranslateSolidsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RetranslateSolidsToolStripMenuItem.Text = "Retranslate Solids"
        Me.RetranslateSolidsToolStripMenuItem.ToolTipText = "Blocks will be recreated based on Solid Geometry Definition"
        '
        'ConvertSolidsToolStripMenuItem
        '
        Me.ConvertSolidsToolStripMenuItem.Name = "ConvertSolidsToolStripMenuItem"
        Me.ConvertSolidsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ConvertSolidsToolStripMenuItem.Text = "Retranslate from CAD"
        Me.ConvertSolidsToolStripMenuItem.ToolTipText = "If CAD file is still availble, recreates the blocks from the original CAD"
        Me.ConvertSolidsToolStripMenuItem.Visible = False
        '
        'RetranslateDisconnectedSolidsToolStripMenuItem
        '
        Me.RetranslateDisconnectedSolidsToolStripMenuItem.Name = "RetranslateDisconnectedSolidsToolStripMenuItem"
        Me.RetranslateDisconnectedSolidsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.RetranslateDisconnectedSolidsToolStripMenuItem.Text = "Retranslate Disconnected Solids"
        '
        'AddUserKeysForSolidsToolStripMenuItem
        '
        Me.AddUserKeysForSolidsToolStripMenuItem.Name = "AddUserKeysForSolidsToolStripMenuItem"
        Me.AddUserKeysForSolidsToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.AddUserKeysForSolidsToolStripMenuItem.Text = "Add User Keys for Solids"
        Me.AddUserKeysForSolidsToolStripMenuItem.ToolTipText = "Creates User Defined Key Planes for all selected Solids"
        '
        'Convert2DSolidsTo3DToolStripMenuItem
        '
        Me.Convert2DSolidsTo3DToolStripMenuItem.Name = "Convert2DSolidsTo3DToolStripMenuItem"
        Me.Convert2DSolidsTo3DToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.Convert2DSolidsTo3DToolStripMenuItem.Text = "Convert 2D Solids to 3D"
        '
        'GoToTabFormToolStripMenuItem
        '
        Me.GoToTabFormToolStripMenuItem.Name = "GoToTabFormToolStripMenuItem"
        Me.GoToTabFormToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.GoToTabFormToolStripMenuItem.Text = "Go to Tab Form..."
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Show2ToolStripMenuItem, Me.ShowAllToolStripMenuItem, Me.ShowOnlySelectedToolStripMenuItem, Me.HideToolStripMenuItem, Me.MakeTransparentToolStripMenuItem, Me.MakeOpaqueToolStripMenuItem, Me.MakeWireframeToolStripMenuItem, Me.MakeShadedToolStripMenuItem})
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(48, 25)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'Show2ToolStripMenuItem
        '
        Me.Show2ToolStripMenuItem.Name = "Show2ToolStripMenuItem"
        Me.Show2ToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.Show2ToolStripMenuItem.Text = "Show"
        '
        'ShowAllToolStripMenuItem
        '
        Me.ShowAllToolStripMenuItem.Name = "ShowAllToolStripMenuItem"
        Me.ShowAllToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ShowAllToolStripMenuItem.Text = "Show All"
        '
        'ShowOnlySelectedToolStripMenuItem
        '
        Me.ShowOnlySelectedToolStripMenuItem.Name = "ShowOnlySelectedToolStripMenuItem"
        Me.ShowOnlySelectedToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.ShowOnlySelectedToolStripMenuItem.Text = "Show Only Selected"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.HideToolStripMenuItem.Text = "Hide"
        '
        'MakeTransparentToolStripMenuItem
        '
        Me.MakeTransparentToolStripMenuItem.Name = "MakeTransparentToolStripMenuItem"
        Me.MakeTransparentToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MakeTransparentToolStripMenuItem.Text = "Make Transparent"
        '
        'MakeOpaqueToolStripMenuItem
        '
        Me.MakeOpaqueToolStripMenuItem.Name = "MakeOpaqueToolStripMenuItem"
        Me.MakeOpaqueToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MakeOpaqueToolStripMenuItem.Text = "Make Opaque"
        '
        'MakeWireframeToolStripMenuItem
        '
        Me.MakeWireframeToolStripMenuItem.Name = "MakeWireframeToolStripMenuItem"
        Me.MakeWireframeToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MakeWireframeToolStripMenuItem.Text = "Make Wireframe"
        '
        'MakeShadedToolStripMenuItem
        '
        Me.MakeShadedToolStripMenuItem.Name = "MakeShadedToolStripMenuItem"
        Me.MakeShadedToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MakeShadedToolStripMenuItem.Text = "Make Shaded"
        '
        'SelectionToolStripMenuItem
        '
        Me.SelectionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectSolidsToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.FilterToolStripMenuItem})
        Me.SelectionToolStripMenuItem.Name = "SelectionToolStripMenuItem"
        Me.SelectionToolStripMenuItem.Size = New System.Drawing.Size(67, 25)
        Me.SelectionToolStripMenuItem.Text = "Selection"
        '
        'SelectSolidsToolStripMenuItem
        '
        Me.SelectSolidsToolStripMenuItem.Name = "SelectSolidsToolStripMenuItem"
        Me.SelectSolidsToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectSolidsToolStripMenuItem.Text = "Select Solids"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.FilterToolStripMenuItem.Text = "Filter"
        '
        'PriorityToolStripMenuItem
        '
        Me.PriorityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveToTopToolStripMenuItem, Me.MoveToBottomToolStripMenuItem, Me.MoveToIndexToolStripMenuItem, Me.ReversePriorityToolStripMenuItem})
        Me.PriorityToolStripMenuItem.Name = "PriorityToolStripMenuItem"
        Me.PriorityToolStripMenuItem.Size = New System.Drawing.Size(57, 25)
        Me.PriorityToolStripMenuItem.Text = "Priority"
        '
        'MoveToTopToolStripMenuItem
        '
        Me.MoveToTopToolStripMenuItem.Name = "MoveToTopToolStripMenuItem"
        Me.MoveToTopToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MoveToTopToolStripMenuItem.Text = "Move to Top"
        '
        'MoveToBottomToolStripMenuItem
        '
        Me.MoveToBottomToolStripMenuItem.Name = "MoveToBottomToolStripMenuItem"
        Me.MoveToBottomToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MoveToBottomToolStripMenuItem.Text = "Move to Bottom"
        '
        'MoveToIndexToolStripMenuItem
        '
        Me.MoveToIndexToolStripMenuItem.Name = "MoveToIndexToolStripMenuItem"
        Me.MoveToIndexToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MoveToIndexToolStripMenuItem.Text = "Move to Index..."
        '
        'ReversePriorityToolStripMenuItem
        '
        Me.ReversePriorityToolStripMenuItem.Name = "ReversePriorityToolStripMenuItem"
        Me.ReversePriorityToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ReversePriorityToolStripMenuItem.Text = "Reverse Priority"
        '
        'GroupToolStripMenuItem
        '
        Me.GroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToGroupToolStripMenuItem, Me.DeleteGroupToolStripMenuItem})
        Me.GroupToolStripMenuItem.Name = "GroupToolStripMenuItem"
        Me.GroupToolStripMenuItem.Size = New System.Drawing.Size(52, 25)
        Me.GroupToolStripMenuItem.Text = "Group"
        '
        'AddToGroupToolStripMenuItem
        '
        Me.AddToGroupToolStripMenuItem.Name = "AddToGroupToolStripMenuItem"
        Me.AddToGroupToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddToGroupToolStripMenuItem.Text = "Add to Group..."
        '
        'DeleteGroupToolStripMenuItem
        '
        Me.DeleteGroupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteGroupsOnlyToolStripMenuItem, Me.DeleteGroupsMembersToolStripMenuItem})
        Me.DeleteGroupToolStripMenuItem.Name = "DeleteGroupToolStripMenuItem"
        Me.DeleteGroupToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.DeleteGroupToolStripMenuItem.Text = "Delete Group(s)..."
        '
        'DeleteGroupsOnlyToolStripMenuItem
        '
        Me.DeleteGroupsOnlyToolStripMenuItem.Name = "DeleteGroupsOnlyToolStripMenuItem"
        Me.DeleteGroupsOnlyToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.DeleteGroupsOnlyToolStripMenuItem.Text = "Delete Groups (not members)"
        '
        'DeleteGroupsMembersToolStripMenuItem
        '
        Me.DeleteGroupsMembersToolStripMenuItem.Name = "DeleteGroupsMembersToolStripMenuItem"
        Me.DeleteGroupsMembersToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.DeleteGroupsMembersToolStripMenuItem.Text = "Delete Groups (and members)"
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColorByMaterialToolStripMenuItem, Me.ColorByAssemblyToolStripMenuItem, Me.ColorByPartToolStripMenuItem, Me.ColorBySolidToolStripMenuItem, Me.SetSolidColorsAsCurrentToolStripMenuItem, Me.SetSolColRandToolStripMenuItem})
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Size = New System.Drawing.Size(48, 25)
        Me.ColorToolStripMenuItem.Text = "Color"
        '
        'ColorByMaterialToolStripMenuItem
        '
        Me.ColorByMaterialToolStripMenuItem.Name = "ColorByMaterialToolStripMenuItem"
        Me.ColorByMaterialToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ColorByMaterialToolStripMenuItem.Text = "Color By Material"
        '
        'ColorByAssemblyToolStripMenuItem
        '
        Me.ColorByAssemblyToolStripMenuItem.Name = "ColorByAssemblyToolStripMenuItem"
        Me.ColorByAssemblyToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ColorByAssemblyToolStripMenuItem.Text = "Color By Assembly"
        '
        'ColorByPartToolStripMenuItem
        '
        Me.ColorByPartToolStripMenuItem.Name = "ColorByPartToolStripMenuItem"
        Me.ColorByPartToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ColorByPartToolStripMenuItem.Text = "Color By Part"
        '
        'ColorBySolidToolStripMenuItem
        '
        Me.ColorBySolidToolStripMenuItem.Name = "ColorBySolidToolStripMenuItem"
        Me.ColorBySolidToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.ColorBySolidToolStripMenuItem.Text = "Color By Solid"
        '
        'SetSolidColorsAsCurrentToolStripMenuItem
        '
        Me.SetSolidColorsAsCurrentToolStripMenuItem.Name = "SetSolidColorsAsCurrentToolStripMenuItem"
        Me.SetSolidColorsAsCurrentToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SetSolidColorsAsCurrentToolStripMenuItem.Text = "Set Solid Colors As Current"
        '
        'SetSolColRandToolStripMenuItem
        '
        Me.SetSolColRandToolStripMenuItem.Name = "SetSolColRandToolStripMenuItem"
        Me.SetSolColRandToolStripMenuItem.Size = New System.Drawing.Size(265, 22)
        Me.SetSolColRandToolStripMenuItem.Text = "Set Selected Solids Colors Randomly"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripComboBox1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(184, 53)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(183, 22)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(119, 444)
        Me.TreeView1.TabIndex = 3
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 27)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Table1)
        Me.SplitContainer1.Size = New System.Drawing.Size(678, 444)
        Me.SplitContainer1.SplitterDistance = 119
        Me.SplitContainer1.TabIndex = 4
        '
        'Table1
        '
        Me.Table1.BorderColor = System.Drawing.Color.Black
        Me.Table1.ColumnModel = Me.ColumnModel1
        Me.Table1.DataMember = Nothing
        Me.Table1.DataSourceColumnBinder = DataSourceColumnBinder1
        Me.Table1.Dock = System.Windows.Forms.DockStyle.Fill
        DragDropRenderer1.ForeColor = System.Drawing.Color.Red
        Me.Table1.DragDropRenderer = DragDropRenderer1
        Me.Table1.FullRowSelect = True
        Me.Table1.GridLinesContrainedToData = False
        Me.Table1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Table1.Location = New System.Drawing.Point(0, 0)
        Me.Table1.MultiSelect = True
        Me.Table1.Name = "Table1"
        Me.Table1.NoItemsText = "There are no items in this view. Please use the treeview on the left and check th" & _
            "e appropriate boxes to determine what objects will be displayed."
        Me.Table1.Size = New System.Drawing.Size(555, 444)
        Me.Table1.SortedColumnBackColor = System.Drawing.Color.Transparent
        Me.Table1.TabIndex = 0
        Me.Table1.TableModel = Me.TableModel1
        Me.Table1.Text = "Table1"
        Me.Table1.UnfocusedBorderColor = System.Drawing.Color.Black
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "C:\TES\EFLOV4\Help\EFlo.chm"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.IndexToolStripMenuItem.Text = "&Index"
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.SearchToolStripMenuItem.Text = "&Search"
        '
        'toolStripSeparator5
        '
        Me.toolStripSeparator5.Name = "toolStripSeparator5"
        Me.toolStripSeparator5.Size = New System.Drawing.Size(6, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.AboutToolStripMenuItem.Text = "&About..."
        '
        'CustomizeToolStripMenuItem
        '
        Me.CustomizeToolStripMenuItem.Name = "CustomizeToolStripMenuItem"
        Me.CustomizeToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.CustomizeToolStripMenuItem.Text = "&Customize"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.UndoToolStripMenuItem.Text = "&Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.RedoToolStripMenuItem.Text = "&Redo"
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 6)
        '
        'toolStripSeparator4
        '
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        Me.toolStripSeparator4.Size = New System.Drawing.Size(6, 6)
        '
        'SelectAllToolStripMenuItem1
        '
        Me.SelectAllToolStripMenuItem1.Name = "SelectAllToolStripMenuItem1"
        Me.SelectAllToolStripMenuItem1.Size = New System.Drawing.Size(32, 19)
        Me.SelectAllToolStripMenuItem1.Text = "Select &All"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 6)
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.SaveAsToolStripMenuItem.Text = "Save &As"
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 6)
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(6, 6)
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(32, 19)
        Me.ExitToolStripMenuItem1.Text = "E&xit"
        '
        'RefreshButton
        '
        Me.RefreshButton.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RefreshButton.BackgroundImage = My.Resources.Resources.refresh
        Me.RefreshButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.RefreshButton.Location = New System.Drawing.Point(503, 0)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(23, 21)
        Me.RefreshButton.TabIndex = 22
        Me.RefreshButton.TabStop = False
        Me.RefreshButton.UseVisualStyleBackColor = False
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.CutToolStripMenuItem.Text = "Cu&t"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.PrintToolStripMenuItem.Text = "&Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Pre&view"
        '
        'FormListView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(678, 474)
        Me.Controls.Add(Me.RefreshButton)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.HelpProvider1.SetHelpKeyword(Me, "listview")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormListView"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "ListView"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.Table1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
