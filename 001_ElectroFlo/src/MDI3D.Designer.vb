<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDI3D
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SidePanel = New System.Windows.Forms.Panel()
        Me.DisplayPanel = New System.Windows.Forms.Panel()
        Me.BC = New System.Windows.Forms.GroupBox()
        Me.PickPanel = New System.Windows.Forms.Panel()
        Me.ObjectPanel = New System.Windows.Forms.Panel()
        Me.PointPanel = New System.Windows.Forms.Panel()
        Me.XLocTextBox = New System.Windows.Forms.TextBox()
        Me.YLocTextBox = New System.Windows.Forms.TextBox()
        Me.ZLocTextBox = New System.Windows.Forms.TextBox()
        Me.XLabel = New System.Windows.Forms.Label()
        Me.YLabel = New System.Windows.Forms.Label()
        Me.ZLabel = New System.Windows.Forms.Label()
        Me.PossibleComboBox = New System.Windows.Forms.ComboBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.txtNotify = New System.Windows.Forms.TextBox()
        Me.StartPage = New ElectroFlo.ctlStartPageE()
        Me.MeshCheckBox = New System.Windows.Forms.CheckBox()
        Me.KeyCheckBox = New System.Windows.Forms.CheckBox()
        Me.GridCheckBox = New System.Windows.Forms.CheckBox()
        Me.TempCheckBox = New System.Windows.Forms.CheckBox()
        Me.HeatFluxCheckBox = New System.Windows.Forms.CheckBox()
        Me.HeatedVolCheckBox = New System.Windows.Forms.CheckBox()
        Me.ConvectionCheckBox = New System.Windows.Forms.CheckBox()
        Me.AmbRadCheckBox = New System.Windows.Forms.CheckBox()
        Me.PointSourceCheckBox = New System.Windows.Forms.CheckBox()
        Me.VelocityCheckBox = New System.Windows.Forms.CheckBox()
        Me.PlaneResistCheckBox = New System.Windows.Forms.CheckBox()
        Me.CurrentCheckBox = New System.Windows.Forms.CheckBox()
        Me.VoltageCheckBox = New System.Windows.Forms.CheckBox()
        Me.ObjectRadioButton = New System.Windows.Forms.RadioButton()
        Me.SurfaceRadioButton = New System.Windows.Forms.RadioButton()
        Me.LengthRadioButton = New System.Windows.Forms.RadioButton()
        Me.PointRadioButton = New System.Windows.Forms.RadioButton()
        Me.BlockRadioButton = New System.Windows.Forms.RadioButton()
        Me.SolidRadioButton = New System.Windows.Forms.RadioButton()
        Me.LinkRadioButton = New System.Windows.Forms.RadioButton()
        Me.KeyPlanesRadioButton = New System.Windows.Forms.RadioButton()
        Me.XYZRadioButton = New System.Windows.Forms.RadioButton()
        Me.ElmtCtrRadioButton = New System.Windows.Forms.RadioButton()
        Me.GridRadioButton = New System.Windows.Forms.RadioButton()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecentModelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PlaySessionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportSTLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportSTEPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportIGESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportBREPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportIDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportGerberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportLayerStackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitModToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeometryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifyGeometryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CoordFramesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoardLayersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrpAsmPrtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelMaterialsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmissivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FluidsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FunctionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BCsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TemperatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatFluxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatedVolumeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvectionRegionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadiationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadiationNetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadiationSurfacePickToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadiationPlotOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewFactorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolidResistanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.VelocityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InletOutletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlowBarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HeatExchangerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.VoltageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CurrentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExternalWireToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElectricConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LinksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateMeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyPlanesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ObjectKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeKeyPlanesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyMergeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GeometryCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlaneCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolverParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SolutionParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransientParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurbulenceParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModifyRunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReadResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanePlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DPlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawCriticalTemperatureResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegionResultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanarRegionResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolumetricRegionResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SensorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnitsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CleanupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteUnusedBCsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegionFillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegionBCsToGeometryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModelSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportMuSESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParaviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemberDisplayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.FitViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByPartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorByAssemblyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorKeyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpectrumControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WizardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FeatureIssueRequestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenseInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoButton = New System.Windows.Forms.ToolStripButton()
        Me.RedoButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetButton = New System.Windows.Forms.ToolStripButton()
        Me.RefreshButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomInButton = New System.Windows.Forms.ToolStripButton()
        Me.ZoomOutButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ModelManagerButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.AsmPrtButton = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TimerLicense = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerLicense = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerUndo = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.DisplayPanel.SuspendLayout()
        Me.BC.SuspendLayout()
        Me.PickPanel.SuspendLayout()
        Me.ObjectPanel.SuspendLayout()
        Me.PointPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.GeometryToolStripMenuItem, Me.MaterialsToolStripMenuItem, Me.BCsToolStripMenuItem, Me.CreateMeshToolStripMenuItem, Me.ParametersToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.ResultsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ViewToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1184, 24)
        Me.MenuStrip.TabIndex = 0
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.RecentModelsToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.SaveBackupToolStripMenuItem, Me.SaveImageToolStripMenuItem, Me.ToolStripSeparator2, Me.PlaySessionToolStripMenuItem, Me.ImportToolStripMenuItem, Me.SplitModToolStripMenuItem, Me.ToolStripSeparator3, Me.PreferencesToolStripMenuItem, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Text = "&New..."
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Text = "&Open..."
        '
        'RecentModelsToolStripMenuItem
        '
        Me.RecentModelsToolStripMenuItem.Name = "RecentModelsToolStripMenuItem"
        Me.RecentModelsToolStripMenuItem.Text = "Recent Models"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Text = "Save &As..."
        '
        'SaveBackupToolStripMenuItem
        '
        Me.SaveBackupToolStripMenuItem.Name = "SaveBackupToolStripMenuItem"
        Me.SaveBackupToolStripMenuItem.Text = "Save Backup..."
        '
        'SaveImageToolStripMenuItem
        '
        Me.SaveImageToolStripMenuItem.Name = "SaveImageToolStripMenuItem"
        Me.SaveImageToolStripMenuItem.Text = "Save Image"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'PlaySessionToolStripMenuItem
        '
        Me.PlaySessionToolStripMenuItem.Name = "PlaySessionToolStripMenuItem"
        Me.PlaySessionToolStripMenuItem.Text = "Play Session..."
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportModelToolStripMenuItem, Me.ImportSTLToolStripMenuItem, Me.ImportSTEPToolStripMenuItem, Me.ImportIGESToolStripMenuItem, Me.ImportBREPToolStripMenuItem, Me.ImportIDFToolStripMenuItem, Me.ImportGerberToolStripMenuItem, Me.ImportLayerStackToolStripMenuItem})
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'ImportModelToolStripMenuItem
        '
        Me.ImportModelToolStripMenuItem.Name = "ImportModelToolStripMenuItem"
        Me.ImportModelToolStripMenuItem.Text = "Model..."
        '
        'ImportSTLToolStripMenuItem
        '
        Me.ImportSTLToolStripMenuItem.Name = "ImportSTLToolStripMenuItem"
        Me.ImportSTLToolStripMenuItem.Text = "STL..."
        '
        'ImportSTEPToolStripMenuItem
        '
        Me.ImportSTEPToolStripMenuItem.Name = "ImportSTEPToolStripMenuItem"
        Me.ImportSTEPToolStripMenuItem.Text = "STEP..."
        '
        'ImportIGESToolStripMenuItem
        '
        Me.ImportIGESToolStripMenuItem.Name = "ImportIGESToolStripMenuItem"
        Me.ImportIGESToolStripMenuItem.Text = "IGES..."
        '
        'ImportBREPToolStripMenuItem
        '
        Me.ImportBREPToolStripMenuItem.Name = "ImportBREPToolStripMenuItem"
        Me.ImportBREPToolStripMenuItem.Text = "BREP..."
        '
        'ImportIDFToolStripMenuItem
        '
        Me.ImportIDFToolStripMenuItem.Name = "ImportIDFToolStripMenuItem"
        Me.ImportIDFToolStripMenuItem.Text = "IDF Board..."
        '
        'ImportGerberToolStripMenuItem
        '
        Me.ImportGerberToolStripMenuItem.Name = "ImportGerberToolStripMenuItem"
        Me.ImportGerberToolStripMenuItem.Text = "Gerber..."
        '
        'ImportLayerStackToolStripMenuItem
        '
        Me.ImportLayerStackToolStripMenuItem.Name = "ImportLayerStackToolStripMenuItem"
        Me.ImportLayerStackToolStripMenuItem.Text = "Layer Stack..."
        '
        'SplitModToolStripMenuItem
        '
        Me.SplitModToolStripMenuItem.Name = "SplitModToolStripMenuItem"
        Me.SplitModToolStripMenuItem.Text = "Split Model"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Text = "Preferences"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'GeometryToolStripMenuItem
        '
        Me.GeometryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SolidsToolStripMenuItem, Me.ModifyGeometryToolStripMenuItem, Me.BlocksToolStripMenuItem, Me.CoordFramesToolStripMenuItem, Me.ViasToolStripMenuItem, Me.BoardLayersToolStripMenuItem, Me.GrpAsmPrtToolStripMenuItem})
        Me.GeometryToolStripMenuItem.Name = "GeometryToolStripMenuItem"
        Me.GeometryToolStripMenuItem.Text = "&Geometry"
        '
        'SolidsToolStripMenuItem
        '
        Me.SolidsToolStripMenuItem.Name = "SolidsToolStripMenuItem"
        Me.SolidsToolStripMenuItem.Text = "Solids"
        '
        'ModifyGeometryToolStripMenuItem
        '
        Me.ModifyGeometryToolStripMenuItem.Name = "ModifyGeometryToolStripMenuItem"
        Me.ModifyGeometryToolStripMenuItem.Text = "Modify Geometry"
        '
        'BlocksToolStripMenuItem
        '
        Me.BlocksToolStripMenuItem.Name = "BlocksToolStripMenuItem"
        Me.BlocksToolStripMenuItem.Text = "Blocks"
        '
        'CoordFramesToolStripMenuItem
        '
        Me.CoordFramesToolStripMenuItem.Name = "CoordFramesToolStripMenuItem"
        Me.CoordFramesToolStripMenuItem.Text = "Coordinate Frames"
        '
        'ViasToolStripMenuItem
        '
        Me.ViasToolStripMenuItem.Name = "ViasToolStripMenuItem"
        Me.ViasToolStripMenuItem.Text = "Vias"
        '
        'BoardLayersToolStripMenuItem
        '
        Me.BoardLayersToolStripMenuItem.Name = "BoardLayersToolStripMenuItem"
        Me.BoardLayersToolStripMenuItem.Text = "Board Layers"
        '
        'GrpAsmPrtToolStripMenuItem
        '
        Me.GrpAsmPrtToolStripMenuItem.Name = "GrpAsmPrtToolStripMenuItem"
        Me.GrpAsmPrtToolStripMenuItem.Text = "Group/Assembly/Part"
        '
        'MaterialsToolStripMenuItem
        '
        Me.MaterialsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModelMaterialsToolStripMenuItem, Me.EmissivitiesToolStripMenuItem, Me.MaterialLibraryToolStripMenuItem, Me.FluidsToolStripMenuItem, Me.FunctionsToolStripMenuItem, Me.TablesToolStripMenuItem})
        Me.MaterialsToolStripMenuItem.Name = "MaterialsToolStripMenuItem"
        Me.MaterialsToolStripMenuItem.Text = "&Materials"
        '
        'ModelMaterialsToolStripMenuItem
        '
        Me.ModelMaterialsToolStripMenuItem.Name = "ModelMaterialsToolStripMenuItem"
        Me.ModelMaterialsToolStripMenuItem.Text = "Model Materials"
        '
        'EmissivitiesToolStripMenuItem
        '
        Me.EmissivitiesToolStripMenuItem.Name = "EmissivitiesToolStripMenuItem"
        Me.EmissivitiesToolStripMenuItem.Text = "Emissivities"
        '
        'MaterialLibraryToolStripMenuItem
        '
        Me.MaterialLibraryToolStripMenuItem.Name = "MaterialLibraryToolStripMenuItem"
        Me.MaterialLibraryToolStripMenuItem.Text = "Material Library"
        '
        'FluidsToolStripMenuItem
        '
        Me.FluidsToolStripMenuItem.Name = "FluidsToolStripMenuItem"
        Me.FluidsToolStripMenuItem.Text = "Fluids"
        '
        'FunctionsToolStripMenuItem
        '
        Me.FunctionsToolStripMenuItem.Name = "FunctionsToolStripMenuItem"
        Me.FunctionsToolStripMenuItem.Text = "Functions"
        '
        'TablesToolStripMenuItem
        '
        Me.TablesToolStripMenuItem.Name = "TablesToolStripMenuItem"
        Me.TablesToolStripMenuItem.Text = "Tables"
        '
        'BCsToolStripMenuItem
        '
        Me.BCsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TemperatureToolStripMenuItem, Me.HeatFluxToolStripMenuItem, Me.HeatedVolumeToolStripMenuItem, Me.ConvectionToolStripMenuItem, Me.ConvectionRegionToolStripMenuItem, Me.RadiationToolStripMenuItem, Me.RadiationNetworkToolStripMenuItem, Me.RadiationSurfacePickToolStripMenuItem, Me.RadiationPlotOptionsToolStripMenuItem, Me.ViewFactorsToolStripMenuItem, Me.ResistanceToolStripMenuItem, Me.SolidResistanceToolStripMenuItem, Me.ToolStripSeparator5, Me.VelocityToolStripMenuItem, Me.FanToolStripMenuItem, Me.VentToolStripMenuItem, Me.InletOutletToolStripMenuItem, Me.FlowBarsToolStripMenuItem, Me.HeatExchangerToolStripMenuItem, Me.ToolStripSeparator6, Me.VoltageToolStripMenuItem, Me.CurrentToolStripMenuItem, Me.ExternalWireToolStripMenuItem, Me.ElectricConnectionToolStripMenuItem, Me.ToolStripSeparator7, Me.LinksToolStripMenuItem, Me.NodesToolStripMenuItem})
        Me.BCsToolStripMenuItem.Name = "BCsToolStripMenuItem"
        Me.BCsToolStripMenuItem.Text = "&BCs"
        '
        'TemperatureToolStripMenuItem
        '
        Me.TemperatureToolStripMenuItem.Name = "TemperatureToolStripMenuItem"
        Me.TemperatureToolStripMenuItem.Text = "Temperature"
        '
        'HeatFluxToolStripMenuItem
        '
        Me.HeatFluxToolStripMenuItem.Name = "HeatFluxToolStripMenuItem"
        Me.HeatFluxToolStripMenuItem.Text = "Heat Flux"
        '
        'HeatedVolumeToolStripMenuItem
        '
        Me.HeatedVolumeToolStripMenuItem.Name = "HeatedVolumeToolStripMenuItem"
        Me.HeatedVolumeToolStripMenuItem.Text = "Heated Volume"
        '
        'ConvectionToolStripMenuItem
        '
        Me.ConvectionToolStripMenuItem.Name = "ConvectionToolStripMenuItem"
        Me.ConvectionToolStripMenuItem.Text = "Convection"
        '
        'ConvectionRegionToolStripMenuItem
        '
        Me.ConvectionRegionToolStripMenuItem.Name = "ConvectionRegionToolStripMenuItem"
        Me.ConvectionRegionToolStripMenuItem.Text = "Convection Region"
        '
        'RadiationToolStripMenuItem
        '
        Me.RadiationToolStripMenuItem.Name = "RadiationToolStripMenuItem"
        Me.RadiationToolStripMenuItem.Text = "Radiation"
        '
        'RadiationNetworkToolStripMenuItem
        '
        Me.RadiationNetworkToolStripMenuItem.Name = "RadiationNetworkToolStripMenuItem"
        Me.RadiationNetworkToolStripMenuItem.Text = "Radiation Network"
        '
        'RadiationSurfacePickToolStripMenuItem
        '
        Me.RadiationSurfacePickToolStripMenuItem.Name = "RadiationSurfacePickToolStripMenuItem"
        Me.RadiationSurfacePickToolStripMenuItem.Text = "Radiation Surface Pick"
        '
        'RadiationPlotOptionsToolStripMenuItem
        '
        Me.RadiationPlotOptionsToolStripMenuItem.Name = "RadiationPlotOptionsToolStripMenuItem"
        Me.RadiationPlotOptionsToolStripMenuItem.Text = "Radiation Plot Options"
        '
        'ViewFactorsToolStripMenuItem
        '
        Me.ViewFactorsToolStripMenuItem.Name = "ViewFactorsToolStripMenuItem"
        Me.ViewFactorsToolStripMenuItem.Text = "View Factors"
        '
        'ResistanceToolStripMenuItem
        '
        Me.ResistanceToolStripMenuItem.Name = "ResistanceToolStripMenuItem"
        Me.ResistanceToolStripMenuItem.Text = "Resistance"
        '
        'SolidResistanceToolStripMenuItem
        '
        Me.SolidResistanceToolStripMenuItem.Name = "SolidResistanceToolStripMenuItem"
        Me.SolidResistanceToolStripMenuItem.Text = "Solid Resistance"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'VelocityToolStripMenuItem
        '
        Me.VelocityToolStripMenuItem.Name = "VelocityToolStripMenuItem"
        Me.VelocityToolStripMenuItem.Text = "Velocity"
        '
        'FanToolStripMenuItem
        '
        Me.FanToolStripMenuItem.Name = "FanToolStripMenuItem"
        Me.FanToolStripMenuItem.Text = "Fan"
        '
        'VentToolStripMenuItem
        '
        Me.VentToolStripMenuItem.Name = "VentToolStripMenuItem"
        Me.VentToolStripMenuItem.Text = "Vent"
        '
        'InletOutletToolStripMenuItem
        '
        Me.InletOutletToolStripMenuItem.Name = "InletOutletToolStripMenuItem"
        Me.InletOutletToolStripMenuItem.Text = "Inlet/Outlet"
        '
        'FlowBarsToolStripMenuItem
        '
        Me.FlowBarsToolStripMenuItem.Name = "FlowBarsToolStripMenuItem"
        Me.FlowBarsToolStripMenuItem.Text = "Flow Bars"
        '
        'HeatExchangerToolStripMenuItem
        '
        Me.HeatExchangerToolStripMenuItem.Name = "HeatExchangerToolStripMenuItem"
        Me.HeatExchangerToolStripMenuItem.Text = "Heat Exchanger"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'VoltageToolStripMenuItem
        '
        Me.VoltageToolStripMenuItem.Name = "VoltageToolStripMenuItem"
        Me.VoltageToolStripMenuItem.Text = "Voltage"
        '
        'CurrentToolStripMenuItem
        '
        Me.CurrentToolStripMenuItem.Name = "CurrentToolStripMenuItem"
        Me.CurrentToolStripMenuItem.Text = "Current"
        '
        'ExternalWireToolStripMenuItem
        '
        Me.ExternalWireToolStripMenuItem.Name = "ExternalWireToolStripMenuItem"
        Me.ExternalWireToolStripMenuItem.Text = "External Wire"
        '
        'ElectricConnectionToolStripMenuItem
        '
        Me.ElectricConnectionToolStripMenuItem.Name = "ElectricConnectionToolStripMenuItem"
        Me.ElectricConnectionToolStripMenuItem.Text = "Electric Connection"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'LinksToolStripMenuItem
        '
        Me.LinksToolStripMenuItem.Name = "LinksToolStripMenuItem"
        Me.LinksToolStripMenuItem.Text = "Links"
        '
        'NodesToolStripMenuItem
        '
        Me.NodesToolStripMenuItem.Name = "NodesToolStripMenuItem"
        Me.NodesToolStripMenuItem.Text = "Nodes"
        '
        'CreateMeshToolStripMenuItem
        '
        Me.CreateMeshToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MeshToolStripMenuItem, Me.EditMeshToolStripMenuItem, Me.KeyPlanesToolStripMenuItem, Me.ObjectKeysToolStripMenuItem, Me.MergeKeyPlanesToolStripMenuItem, Me.KeyMergeToolStripMenuItem, Me.GeometryCheckToolStripMenuItem, Me.PlaneCheckToolStripMenuItem})
        Me.CreateMeshToolStripMenuItem.Name = "CreateMeshToolStripMenuItem"
        Me.CreateMeshToolStripMenuItem.Text = "Mes&h"
        '
        'MeshToolStripMenuItem
        '
        Me.MeshToolStripMenuItem.Name = "MeshToolStripMenuItem"
        Me.MeshToolStripMenuItem.Text = "Create Mesh"
        '
        'EditMeshToolStripMenuItem
        '
        Me.EditMeshToolStripMenuItem.Name = "EditMeshToolStripMenuItem"
        Me.EditMeshToolStripMenuItem.Text = "Edit Mesh"
        '
        'KeyPlanesToolStripMenuItem
        '
        Me.KeyPlanesToolStripMenuItem.Name = "KeyPlanesToolStripMenuItem"
        Me.KeyPlanesToolStripMenuItem.Text = "Key Planes"
        '
        'ObjectKeysToolStripMenuItem
        '
        Me.ObjectKeysToolStripMenuItem.Name = "ObjectKeysToolStripMenuItem"
        Me.ObjectKeysToolStripMenuItem.Text = "Object Keys"
        '
        'MergeKeyPlanesToolStripMenuItem
        '
        Me.MergeKeyPlanesToolStripMenuItem.Name = "MergeKeyPlanesToolStripMenuItem"
        Me.MergeKeyPlanesToolStripMenuItem.Text = "Merge Key Planes"
        '
        'KeyMergeToolStripMenuItem
        '
        Me.KeyMergeToolStripMenuItem.Name = "KeyMergeToolStripMenuItem"
        Me.KeyMergeToolStripMenuItem.Text = "Key Merge"
        '
        'GeometryCheckToolStripMenuItem
        '
        Me.GeometryCheckToolStripMenuItem.Name = "GeometryCheckToolStripMenuItem"
        Me.GeometryCheckToolStripMenuItem.Text = "Geometry Check"
        '
        'PlaneCheckToolStripMenuItem
        '
        Me.PlaneCheckToolStripMenuItem.Name = "PlaneCheckToolStripMenuItem"
        Me.PlaneCheckToolStripMenuItem.Text = "Plane Check"
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModelParametersToolStripMenuItem, Me.SolverParametersToolStripMenuItem, Me.SolutionParametersToolStripMenuItem, Me.TransientParametersToolStripMenuItem, Me.TurbulenceParametersToolStripMenuItem, Me.OutputParametersToolStripMenuItem})
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Text = "&Parameters"
        '
        'ModelParametersToolStripMenuItem
        '
        Me.ModelParametersToolStripMenuItem.Name = "ModelParametersToolStripMenuItem"
        Me.ModelParametersToolStripMenuItem.Text = "Model"
        '
        'SolverParametersToolStripMenuItem
        '
        Me.SolverParametersToolStripMenuItem.Name = "SolverParametersToolStripMenuItem"
        Me.SolverParametersToolStripMenuItem.Text = "Solver"
        '
        'SolutionParametersToolStripMenuItem
        '
        Me.SolutionParametersToolStripMenuItem.Name = "SolutionParametersToolStripMenuItem"
        Me.SolutionParametersToolStripMenuItem.Text = "Solution"
        '
        'TransientParametersToolStripMenuItem
        '
        Me.TransientParametersToolStripMenuItem.Name = "TransientParametersToolStripMenuItem"
        Me.TransientParametersToolStripMenuItem.Text = "Transient"
        '
        'TurbulenceParametersToolStripMenuItem
        '
        Me.TurbulenceParametersToolStripMenuItem.Name = "TurbulenceParametersToolStripMenuItem"
        Me.TurbulenceParametersToolStripMenuItem.Text = "Turbulence"
        '
        'OutputParametersToolStripMenuItem
        '
        Me.OutputParametersToolStripMenuItem.Name = "OutputParametersToolStripMenuItem"
        Me.OutputParametersToolStripMenuItem.Text = "Output"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunAnalysisToolStripMenuItem, Me.ModifyRunToolStripMenuItem, Me.MultiSystemToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Text = "&Analysis"
        '
        'RunAnalysisToolStripMenuItem
        '
        Me.RunAnalysisToolStripMenuItem.Name = "RunAnalysisToolStripMenuItem"
        Me.RunAnalysisToolStripMenuItem.Text = "Run"
        '
        'ModifyRunToolStripMenuItem
        '
        Me.ModifyRunToolStripMenuItem.Name = "ModifyRunToolStripMenuItem"
        Me.ModifyRunToolStripMenuItem.Text = "Modify Run"
        '
        'MultiSystemToolStripMenuItem
        '
        Me.MultiSystemToolStripMenuItem.Name = "MultiSystemToolStripMenuItem"
        Me.MultiSystemToolStripMenuItem.Text = "Multi System"
        '
        'ResultsToolStripMenuItem
        '
        Me.ResultsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReadResultsToolStripMenuItem, Me.PlanePlotToolStripMenuItem, Me.DPlotToolStripMenuItem, Me.DrawCriticalTemperatureResultsToolStripMenuItem, Me.RegionResultToolStripMenuItem, Me.PlanarRegionResultsToolStripMenuItem, Me.VolumetricRegionResultsToolStripMenuItem, Me.ToolStripSeparator8, Me.SensorsToolStripMenuItem})
        Me.ResultsToolStripMenuItem.Name = "ResultsToolStripMenuItem"
        Me.ResultsToolStripMenuItem.Text = "&Results"
        '
        'ReadResultsToolStripMenuItem
        '
        Me.ReadResultsToolStripMenuItem.Name = "ReadResultsToolStripMenuItem"
        Me.ReadResultsToolStripMenuItem.Text = "Read Results..."
        '
        'PlanePlotToolStripMenuItem
        '
        Me.PlanePlotToolStripMenuItem.Name = "PlanePlotToolStripMenuItem"
        Me.PlanePlotToolStripMenuItem.Text = "Plane Plot"
        '
        'DPlotToolStripMenuItem
        '
        Me.DPlotToolStripMenuItem.Name = "DPlotToolStripMenuItem"
        Me.DPlotToolStripMenuItem.Text = "3D Plot"
        '
        'DrawCriticalTemperatureResultsToolStripMenuItem
        '
        Me.DrawCriticalTemperatureResultsToolStripMenuItem.Name = "DrawCriticalTemperatureResultsToolStripMenuItem"
        Me.DrawCriticalTemperatureResultsToolStripMenuItem.Text = "Draw Critical Temperature Results"
        '
        'RegionResultToolStripMenuItem
        '
        Me.RegionResultToolStripMenuItem.Name = "RegionResultToolStripMenuItem"
        Me.RegionResultToolStripMenuItem.Text = "Region Result"
        '
        'PlanarRegionResultsToolStripMenuItem
        '
        Me.PlanarRegionResultsToolStripMenuItem.Name = "PlanarRegionResultsToolStripMenuItem"
        Me.PlanarRegionResultsToolStripMenuItem.Text = "Planar Region Results"
        '
        'VolumetricRegionResultsToolStripMenuItem
        '
        Me.VolumetricRegionResultsToolStripMenuItem.Name = "VolumetricRegionResultsToolStripMenuItem"
        Me.VolumetricRegionResultsToolStripMenuItem.Text = "Volumetric Region Results"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'SensorsToolStripMenuItem
        '
        Me.SensorsToolStripMenuItem.Name = "SensorsToolStripMenuItem"
        Me.SensorsToolStripMenuItem.Text = "Sensors"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UnitsToolStripMenuItem, Me.ToolStripSeparator9, Me.CleanupToolStripMenuItem, Me.DeleteUnusedBCsToolStripMenuItem, Me.RegionFillToolStripMenuItem, Me.RegionBCsToGeometryToolStripMenuItem, Me.ModelSummaryToolStripMenuItem, Me.ExportMuSESToolStripMenuItem, Me.ParaviewToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'UnitsToolStripMenuItem
        '
        Me.UnitsToolStripMenuItem.Name = "UnitsToolStripMenuItem"
        Me.UnitsToolStripMenuItem.Text = "Units"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'CleanupToolStripMenuItem
        '
        Me.CleanupToolStripMenuItem.Name = "CleanupToolStripMenuItem"
        Me.CleanupToolStripMenuItem.Text = "Clean Up Model"
        '
        'DeleteUnusedBCsToolStripMenuItem
        '
        Me.DeleteUnusedBCsToolStripMenuItem.Name = "DeleteUnusedBCsToolStripMenuItem"
        Me.DeleteUnusedBCsToolStripMenuItem.Text = "Delete Unused BCs"
        '
        'RegionFillToolStripMenuItem
        '
        Me.RegionFillToolStripMenuItem.Name = "RegionFillToolStripMenuItem"
        Me.RegionFillToolStripMenuItem.Text = "Region Fill"
        '
        'RegionBCsToGeometryToolStripMenuItem
        '
        Me.RegionBCsToGeometryToolStripMenuItem.Name = "RegionBCsToGeometryToolStripMenuItem"
        Me.RegionBCsToGeometryToolStripMenuItem.Text = "Region BCs to Geometry"
        '
        'ModelSummaryToolStripMenuItem
        '
        Me.ModelSummaryToolStripMenuItem.Name = "ModelSummaryToolStripMenuItem"
        Me.ModelSummaryToolStripMenuItem.Text = "Model Summary"
        '
        'ExportMuSESToolStripMenuItem
        '
        Me.ExportMuSESToolStripMenuItem.Name = "ExportMuSESToolStripMenuItem"
        Me.ExportMuSESToolStripMenuItem.Text = "Export MuSES"
        '
        'ParaviewToolStripMenuItem
        '
        Me.ParaviewToolStripMenuItem.Name = "ParaviewToolStripMenuItem"
        Me.ParaviewToolStripMenuItem.Text = "Paraview"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListviewToolStripMenuItem, Me.MemberDisplayToolStripMenuItem, Me.ToolStripSeparator10, Me.FitViewToolStripMenuItem, Me.ShowAllToolStripMenuItem, Me.HideAllToolStripMenuItem, Me.ToolStripSeparator11, Me.ColorToolStripMenuItem, Me.ColorByMaterialToolStripMenuItem, Me.ColorByPartToolStripMenuItem, Me.ColorByAssemblyToolStripMenuItem, Me.ColorKeyToolStripMenuItem, Me.SpectrumControlToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'ListviewToolStripMenuItem
        '
        Me.ListviewToolStripMenuItem.Name = "ListviewToolStripMenuItem"
        Me.ListviewToolStripMenuItem.Text = "List View"
        '
        'MemberDisplayToolStripMenuItem
        '
        Me.MemberDisplayToolStripMenuItem.Name = "MemberDisplayToolStripMenuItem"
        Me.MemberDisplayToolStripMenuItem.Text = "Member Display"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'FitViewToolStripMenuItem
        '
        Me.FitViewToolStripMenuItem.Name = "FitViewToolStripMenuItem"
        Me.FitViewToolStripMenuItem.Text = "Fit View"
        '
        'ShowAllToolStripMenuItem
        '
        Me.ShowAllToolStripMenuItem.Name = "ShowAllToolStripMenuItem"
        Me.ShowAllToolStripMenuItem.Text = "Show All"
        '
        'HideAllToolStripMenuItem
        '
        Me.HideAllToolStripMenuItem.Name = "HideAllToolStripMenuItem"
        Me.HideAllToolStripMenuItem.Text = "Hide All"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        '
        'ColorToolStripMenuItem
        '
        Me.ColorToolStripMenuItem.Name = "ColorToolStripMenuItem"
        Me.ColorToolStripMenuItem.Text = "Colors"
        '
        'ColorByMaterialToolStripMenuItem
        '
        Me.ColorByMaterialToolStripMenuItem.Name = "ColorByMaterialToolStripMenuItem"
        Me.ColorByMaterialToolStripMenuItem.Text = "Color by Material"
        '
        'ColorByPartToolStripMenuItem
        '
        Me.ColorByPartToolStripMenuItem.Name = "ColorByPartToolStripMenuItem"
        Me.ColorByPartToolStripMenuItem.Text = "Color by Part"
        '
        'ColorByAssemblyToolStripMenuItem
        '
        Me.ColorByAssemblyToolStripMenuItem.Name = "ColorByAssemblyToolStripMenuItem"
        Me.ColorByAssemblyToolStripMenuItem.Text = "Color by Assembly"
        '
        'ColorKeyToolStripMenuItem
        '
        Me.ColorKeyToolStripMenuItem.Name = "ColorKeyToolStripMenuItem"
        Me.ColorKeyToolStripMenuItem.Text = "Color Key"
        '
        'SpectrumControlToolStripMenuItem
        '
        Me.SpectrumControlToolStripMenuItem.Name = "SpectrumControlToolStripMenuItem"
        Me.SpectrumControlToolStripMenuItem.Text = "Spectrum Control"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WizardToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.FeatureIssueRequestToolStripMenuItem, Me.LicenseInformationToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'WizardToolStripMenuItem
        '
        Me.WizardToolStripMenuItem.Name = "WizardToolStripMenuItem"
        Me.WizardToolStripMenuItem.Text = "Wizard"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check For Updates"
        '
        'FeatureIssueRequestToolStripMenuItem
        '
        Me.FeatureIssueRequestToolStripMenuItem.Name = "FeatureIssueRequestToolStripMenuItem"
        Me.FeatureIssueRequestToolStripMenuItem.Text = "Feature/Issue Request"
        '
        'LicenseInformationToolStripMenuItem
        '
        Me.LicenseInformationToolStripMenuItem.Name = "LicenseInformationToolStripMenuItem"
        Me.LicenseInformationToolStripMenuItem.Text = "License Information"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoButton, Me.RedoButton, Me.ToolStripSeparator12, Me.ResetButton, Me.RefreshButton, Me.ZoomInButton, Me.ZoomOutButton, Me.ToolStripSeparator13, Me.ModelManagerButton, Me.AsmPrtButton})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1184, 25)
        Me.ToolStrip.TabIndex = 1
        '
        'UndoButton
        '
        Me.UndoButton.Image = Global.ElectroFlo.My.Resources.Resources.undo
        Me.UndoButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UndoButton.Name = "UndoButton"
        Me.UndoButton.Text = "Undo"
        Me.UndoButton.ToolTipText = "Undo"
        '
        'RedoButton
        '
        Me.RedoButton.Image = Global.ElectroFlo.My.Resources.Resources.redo
        Me.RedoButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RedoButton.Name = "RedoButton"
        Me.RedoButton.Text = "Redo"
        Me.RedoButton.ToolTipText = "Redo"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        '
        'ResetButton
        '
        Me.ResetButton.Image = Global.ElectroFlo.My.Resources.Resources.fitview
        Me.ResetButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.ToolTipText = "Reset"
        '
        'RefreshButton
        '
        Me.RefreshButton.Image = Global.ElectroFlo.My.Resources.Resources.refresh
        Me.RefreshButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Text = "Refresh"
        Me.RefreshButton.ToolTipText = "Refresh"
        '
        'ZoomInButton
        '
        Me.ZoomInButton.Image = Global.ElectroFlo.My.Resources.Resources.zoomin
        Me.ZoomInButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomInButton.Name = "ZoomInButton"
        Me.ZoomInButton.Text = "Zoom In"
        Me.ZoomInButton.ToolTipText = "Zoom In"
        '
        'ZoomOutButton
        '
        Me.ZoomOutButton.Image = Global.ElectroFlo.My.Resources.Resources.zoomout
        Me.ZoomOutButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomOutButton.Name = "ZoomOutButton"
        Me.ZoomOutButton.Text = "Zoom Out"
        Me.ZoomOutButton.ToolTipText = "Zoom Out"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        '
        'ModelManagerButton
        '
        Me.ModelManagerButton.Image = Global.ElectroFlo.My.Resources.Resources.home
        Me.ModelManagerButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ModelManagerButton.Name = "ModelManagerButton"
        Me.ModelManagerButton.Text = "Models"
        '
        'AsmPrtButton
        '
        Me.AsmPrtButton.Image = Global.ElectroFlo.My.Resources.Resources.translate
        Me.AsmPrtButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AsmPrtButton.Name = "AsmPrtButton"
        '
        'SidePanel
        '
        Me.SidePanel.Controls.Add(Me.PickPanel)
        Me.SidePanel.Controls.Add(Me.DisplayPanel)
        Me.SidePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SidePanel.Location = New System.Drawing.Point(824, 49)
        Me.SidePanel.Name = "SidePanel"
        Me.SidePanel.Size = New System.Drawing.Size(360, 712)
        Me.SidePanel.TabIndex = 2
        '
        'DisplayPanel
        '
        Me.DisplayPanel.Controls.Add(Me.MeshCheckBox)
        Me.DisplayPanel.Controls.Add(Me.KeyCheckBox)
        Me.DisplayPanel.Controls.Add(Me.GridCheckBox)
        Me.DisplayPanel.Controls.Add(Me.BC)
        Me.DisplayPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DisplayPanel.Location = New System.Drawing.Point(0, 0)
        Me.DisplayPanel.Name = "DisplayPanel"
        Me.DisplayPanel.Size = New System.Drawing.Size(360, 88)
        Me.DisplayPanel.TabIndex = 0
        '
        'MeshCheckBox
        '
        Me.MeshCheckBox.AutoSize = True
        Me.MeshCheckBox.Location = New System.Drawing.Point(6, 6)
        Me.MeshCheckBox.Name = "MeshCheckBox"
        Me.MeshCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.MeshCheckBox.TabIndex = 0
        Me.MeshCheckBox.Text = "Mesh"
        Me.MeshCheckBox.UseVisualStyleBackColor = True
        '
        'KeyCheckBox
        '
        Me.KeyCheckBox.AutoSize = True
        Me.KeyCheckBox.Location = New System.Drawing.Point(6, 30)
        Me.KeyCheckBox.Name = "KeyCheckBox"
        Me.KeyCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.KeyCheckBox.TabIndex = 1
        Me.KeyCheckBox.Text = "Keys"
        Me.KeyCheckBox.UseVisualStyleBackColor = True
        '
        'GridCheckBox
        '
        Me.GridCheckBox.AutoSize = True
        Me.GridCheckBox.Location = New System.Drawing.Point(6, 54)
        Me.GridCheckBox.Name = "GridCheckBox"
        Me.GridCheckBox.Size = New System.Drawing.Size(60, 17)
        Me.GridCheckBox.TabIndex = 2
        Me.GridCheckBox.Text = "Grid"
        Me.GridCheckBox.UseVisualStyleBackColor = True
        '
        'BC
        '
        Me.BC.Controls.Add(Me.TempCheckBox)
        Me.BC.Controls.Add(Me.HeatFluxCheckBox)
        Me.BC.Controls.Add(Me.HeatedVolCheckBox)
        Me.BC.Controls.Add(Me.ConvectionCheckBox)
        Me.BC.Controls.Add(Me.AmbRadCheckBox)
        Me.BC.Controls.Add(Me.PointSourceCheckBox)
        Me.BC.Controls.Add(Me.VelocityCheckBox)
        Me.BC.Controls.Add(Me.PlaneResistCheckBox)
        Me.BC.Controls.Add(Me.CurrentCheckBox)
        Me.BC.Controls.Add(Me.VoltageCheckBox)
        Me.BC.Location = New System.Drawing.Point(72, 0)
        Me.BC.Name = "BC"
        Me.BC.Size = New System.Drawing.Size(284, 84)
        Me.BC.TabIndex = 3
        Me.BC.TabStop = False
        Me.BC.Text = "BCs"
        '
        'TempCheckBox
        '
        Me.TempCheckBox.AutoSize = True
        Me.TempCheckBox.Checked = True
        Me.TempCheckBox.Location = New System.Drawing.Point(6, 16)
        Me.TempCheckBox.Name = "TempCheckBox"
        Me.TempCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.TempCheckBox.TabIndex = 3
        Me.TempCheckBox.Text = "Temp"
        Me.TempCheckBox.UseVisualStyleBackColor = True
        '
        'HeatFluxCheckBox
        '
        Me.HeatFluxCheckBox.AutoSize = True
        Me.HeatFluxCheckBox.Checked = True
        Me.HeatFluxCheckBox.Location = New System.Drawing.Point(76, 16)
        Me.HeatFluxCheckBox.Name = "HeatFluxCheckBox"
        Me.HeatFluxCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.HeatFluxCheckBox.TabIndex = 4
        Me.HeatFluxCheckBox.Text = "Heat Flux"
        Me.HeatFluxCheckBox.UseVisualStyleBackColor = True
        '
        'HeatedVolCheckBox
        '
        Me.HeatedVolCheckBox.AutoSize = True
        Me.HeatedVolCheckBox.Checked = True
        Me.HeatedVolCheckBox.Location = New System.Drawing.Point(146, 16)
        Me.HeatedVolCheckBox.Name = "HeatedVolCheckBox"
        Me.HeatedVolCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.HeatedVolCheckBox.TabIndex = 5
        Me.HeatedVolCheckBox.Text = "Heated Vol"
        Me.HeatedVolCheckBox.UseVisualStyleBackColor = True
        '
        'ConvectionCheckBox
        '
        Me.ConvectionCheckBox.AutoSize = True
        Me.ConvectionCheckBox.Checked = True
        Me.ConvectionCheckBox.Location = New System.Drawing.Point(216, 16)
        Me.ConvectionCheckBox.Name = "ConvectionCheckBox"
        Me.ConvectionCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.ConvectionCheckBox.TabIndex = 6
        Me.ConvectionCheckBox.Text = "Convection"
        Me.ConvectionCheckBox.UseVisualStyleBackColor = True
        '
        'AmbRadCheckBox
        '
        Me.AmbRadCheckBox.AutoSize = True
        Me.AmbRadCheckBox.Checked = True
        Me.AmbRadCheckBox.Location = New System.Drawing.Point(6, 38)
        Me.AmbRadCheckBox.Name = "AmbRadCheckBox"
        Me.AmbRadCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.AmbRadCheckBox.TabIndex = 7
        Me.AmbRadCheckBox.Text = "Amb Rad"
        Me.AmbRadCheckBox.UseVisualStyleBackColor = True
        '
        'PointSourceCheckBox
        '
        Me.PointSourceCheckBox.AutoSize = True
        Me.PointSourceCheckBox.Checked = True
        Me.PointSourceCheckBox.Location = New System.Drawing.Point(76, 38)
        Me.PointSourceCheckBox.Name = "PointSourceCheckBox"
        Me.PointSourceCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.PointSourceCheckBox.TabIndex = 8
        Me.PointSourceCheckBox.Text = "Pt Source"
        Me.PointSourceCheckBox.UseVisualStyleBackColor = True
        '
        'VelocityCheckBox
        '
        Me.VelocityCheckBox.AutoSize = True
        Me.VelocityCheckBox.Checked = True
        Me.VelocityCheckBox.Location = New System.Drawing.Point(146, 38)
        Me.VelocityCheckBox.Name = "VelocityCheckBox"
        Me.VelocityCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.VelocityCheckBox.TabIndex = 9
        Me.VelocityCheckBox.Text = "Velocity"
        Me.VelocityCheckBox.UseVisualStyleBackColor = True
        '
        'PlaneResistCheckBox
        '
        Me.PlaneResistCheckBox.AutoSize = True
        Me.PlaneResistCheckBox.Checked = True
        Me.PlaneResistCheckBox.Location = New System.Drawing.Point(216, 38)
        Me.PlaneResistCheckBox.Name = "PlaneResistCheckBox"
        Me.PlaneResistCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.PlaneResistCheckBox.TabIndex = 10
        Me.PlaneResistCheckBox.Text = "Resist"
        Me.PlaneResistCheckBox.UseVisualStyleBackColor = True
        '
        'CurrentCheckBox
        '
        Me.CurrentCheckBox.AutoSize = True
        Me.CurrentCheckBox.Checked = True
        Me.CurrentCheckBox.Location = New System.Drawing.Point(6, 60)
        Me.CurrentCheckBox.Name = "CurrentCheckBox"
        Me.CurrentCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.CurrentCheckBox.TabIndex = 11
        Me.CurrentCheckBox.Text = "Current"
        Me.CurrentCheckBox.UseVisualStyleBackColor = True
        '
        'VoltageCheckBox
        '
        Me.VoltageCheckBox.AutoSize = True
        Me.VoltageCheckBox.Checked = True
        Me.VoltageCheckBox.Location = New System.Drawing.Point(76, 60)
        Me.VoltageCheckBox.Name = "VoltageCheckBox"
        Me.VoltageCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.VoltageCheckBox.TabIndex = 12
        Me.VoltageCheckBox.Text = "Voltage"
        Me.VoltageCheckBox.UseVisualStyleBackColor = True
        '
        'PickPanel
        '
        Me.PickPanel.Controls.Add(Me.ObjectRadioButton)
        Me.PickPanel.Controls.Add(Me.SurfaceRadioButton)
        Me.PickPanel.Controls.Add(Me.LengthRadioButton)
        Me.PickPanel.Controls.Add(Me.PointRadioButton)
        Me.PickPanel.Controls.Add(Me.ObjectPanel)
        Me.PickPanel.Controls.Add(Me.PointPanel)
        Me.PickPanel.Controls.Add(Me.XLabel)
        Me.PickPanel.Controls.Add(Me.XLocTextBox)
        Me.PickPanel.Controls.Add(Me.YLabel)
        Me.PickPanel.Controls.Add(Me.YLocTextBox)
        Me.PickPanel.Controls.Add(Me.ZLabel)
        Me.PickPanel.Controls.Add(Me.ZLocTextBox)
        Me.PickPanel.Controls.Add(Me.PossibleComboBox)
        Me.PickPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PickPanel.Location = New System.Drawing.Point(0, 88)
        Me.PickPanel.Name = "PickPanel"
        Me.PickPanel.Size = New System.Drawing.Size(360, 104)
        Me.PickPanel.TabIndex = 1
        '
        'ObjectRadioButton
        '
        Me.ObjectRadioButton.AutoSize = True
        Me.ObjectRadioButton.Checked = True
        Me.ObjectRadioButton.Location = New System.Drawing.Point(6, 4)
        Me.ObjectRadioButton.Name = "ObjectRadioButton"
        Me.ObjectRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.ObjectRadioButton.TabIndex = 13
        Me.ObjectRadioButton.Text = "Object"
        Me.ObjectRadioButton.UseVisualStyleBackColor = True
        '
        'SurfaceRadioButton
        '
        Me.SurfaceRadioButton.AutoSize = True
        Me.SurfaceRadioButton.Location = New System.Drawing.Point(86, 4)
        Me.SurfaceRadioButton.Name = "SurfaceRadioButton"
        Me.SurfaceRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.SurfaceRadioButton.TabIndex = 14
        Me.SurfaceRadioButton.Text = "Surface"
        Me.SurfaceRadioButton.UseVisualStyleBackColor = True
        '
        'LengthRadioButton
        '
        Me.LengthRadioButton.AutoSize = True
        Me.LengthRadioButton.Location = New System.Drawing.Point(166, 4)
        Me.LengthRadioButton.Name = "LengthRadioButton"
        Me.LengthRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.LengthRadioButton.TabIndex = 15
        Me.LengthRadioButton.Text = "Length"
        Me.LengthRadioButton.UseVisualStyleBackColor = True
        '
        'PointRadioButton
        '
        Me.PointRadioButton.AutoSize = True
        Me.PointRadioButton.Location = New System.Drawing.Point(246, 4)
        Me.PointRadioButton.Name = "PointRadioButton"
        Me.PointRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.PointRadioButton.TabIndex = 16
        Me.PointRadioButton.Text = "Point"
        Me.PointRadioButton.UseVisualStyleBackColor = True
        '
        'ObjectPanel
        '
        Me.ObjectPanel.Controls.Add(Me.BlockRadioButton)
        Me.ObjectPanel.Controls.Add(Me.SolidRadioButton)
        Me.ObjectPanel.Controls.Add(Me.LinkRadioButton)
        Me.ObjectPanel.Location = New System.Drawing.Point(0, 26)
        Me.ObjectPanel.Name = "ObjectPanel"
        Me.ObjectPanel.Size = New System.Drawing.Size(356, 24)
        Me.ObjectPanel.TabIndex = 4
        Me.ObjectPanel.Visible = False
        '
        'BlockRadioButton
        '
        Me.BlockRadioButton.AutoSize = True
        Me.BlockRadioButton.Location = New System.Drawing.Point(6, 3)
        Me.BlockRadioButton.Name = "BlockRadioButton"
        Me.BlockRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.BlockRadioButton.TabIndex = 17
        Me.BlockRadioButton.Text = "Block"
        Me.BlockRadioButton.UseVisualStyleBackColor = True
        '
        'SolidRadioButton
        '
        Me.SolidRadioButton.AutoSize = True
        Me.SolidRadioButton.Checked = True
        Me.SolidRadioButton.Location = New System.Drawing.Point(86, 3)
        Me.SolidRadioButton.Name = "SolidRadioButton"
        Me.SolidRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.SolidRadioButton.TabIndex = 18
        Me.SolidRadioButton.Text = "Solid"
        Me.SolidRadioButton.UseVisualStyleBackColor = True
        '
        'LinkRadioButton
        '
        Me.LinkRadioButton.AutoSize = True
        Me.LinkRadioButton.Location = New System.Drawing.Point(166, 3)
        Me.LinkRadioButton.Name = "LinkRadioButton"
        Me.LinkRadioButton.Size = New System.Drawing.Size(70, 17)
        Me.LinkRadioButton.TabIndex = 19
        Me.LinkRadioButton.Text = "Link"
        Me.LinkRadioButton.UseVisualStyleBackColor = True
        '
        'PointPanel
        '
        Me.PointPanel.Controls.Add(Me.KeyPlanesRadioButton)
        Me.PointPanel.Controls.Add(Me.XYZRadioButton)
        Me.PointPanel.Controls.Add(Me.ElmtCtrRadioButton)
        Me.PointPanel.Controls.Add(Me.GridRadioButton)
        Me.PointPanel.Location = New System.Drawing.Point(0, 26)
        Me.PointPanel.Name = "PointPanel"
        Me.PointPanel.Size = New System.Drawing.Size(356, 24)
        Me.PointPanel.TabIndex = 5
        Me.PointPanel.Visible = False
        '
        'KeyPlanesRadioButton
        '
        Me.KeyPlanesRadioButton.AutoSize = True
        Me.KeyPlanesRadioButton.Checked = True
        Me.KeyPlanesRadioButton.Location = New System.Drawing.Point(6, 3)
        Me.KeyPlanesRadioButton.Name = "KeyPlanesRadioButton"
        Me.KeyPlanesRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.KeyPlanesRadioButton.TabIndex = 20
        Me.KeyPlanesRadioButton.Text = "Key Planes"
        Me.KeyPlanesRadioButton.UseVisualStyleBackColor = True
        '
        'XYZRadioButton
        '
        Me.XYZRadioButton.AutoSize = True
        Me.XYZRadioButton.Location = New System.Drawing.Point(86, 3)
        Me.XYZRadioButton.Name = "XYZRadioButton"
        Me.XYZRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.XYZRadioButton.TabIndex = 21
        Me.XYZRadioButton.Text = "XYZ"
        Me.XYZRadioButton.UseVisualStyleBackColor = True
        '
        'ElmtCtrRadioButton
        '
        Me.ElmtCtrRadioButton.AutoSize = True
        Me.ElmtCtrRadioButton.Location = New System.Drawing.Point(166, 3)
        Me.ElmtCtrRadioButton.Name = "ElmtCtrRadioButton"
        Me.ElmtCtrRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.ElmtCtrRadioButton.TabIndex = 22
        Me.ElmtCtrRadioButton.Text = "Elmt Ctr"
        Me.ElmtCtrRadioButton.UseVisualStyleBackColor = True
        '
        'GridRadioButton
        '
        Me.GridRadioButton.AutoSize = True
        Me.GridRadioButton.Location = New System.Drawing.Point(246, 3)
        Me.GridRadioButton.Name = "GridRadioButton"
        Me.GridRadioButton.Size = New System.Drawing.Size(76, 17)
        Me.GridRadioButton.TabIndex = 23
        Me.GridRadioButton.Text = "Grid"
        Me.GridRadioButton.UseVisualStyleBackColor = True
        '
        'XLabel
        '
        Me.XLabel.AutoSize = True
        Me.XLabel.Location = New System.Drawing.Point(6, 57)
        Me.XLabel.Name = "XLabel"
        Me.XLabel.Size = New System.Drawing.Size(14, 13)
        Me.XLabel.Text = "X"
        '
        'XLocTextBox
        '
        Me.XLocTextBox.Location = New System.Drawing.Point(22, 54)
        Me.XLocTextBox.Name = "XLocTextBox"
        Me.XLocTextBox.ReadOnly = True
        Me.XLocTextBox.Size = New System.Drawing.Size(96, 20)
        Me.XLocTextBox.TabIndex = 24
        '
        'YLabel
        '
        Me.YLabel.AutoSize = True
        Me.YLabel.Location = New System.Drawing.Point(124, 57)
        Me.YLabel.Name = "YLabel"
        Me.YLabel.Size = New System.Drawing.Size(14, 13)
        Me.YLabel.Text = "Y"
        '
        'YLocTextBox
        '
        Me.YLocTextBox.Location = New System.Drawing.Point(140, 54)
        Me.YLocTextBox.Name = "YLocTextBox"
        Me.YLocTextBox.ReadOnly = True
        Me.YLocTextBox.Size = New System.Drawing.Size(96, 20)
        Me.YLocTextBox.TabIndex = 25
        '
        'ZLabel
        '
        Me.ZLabel.AutoSize = True
        Me.ZLabel.Location = New System.Drawing.Point(242, 57)
        Me.ZLabel.Name = "ZLabel"
        Me.ZLabel.Size = New System.Drawing.Size(14, 13)
        Me.ZLabel.Text = "Z"
        '
        'ZLocTextBox
        '
        Me.ZLocTextBox.Location = New System.Drawing.Point(258, 54)
        Me.ZLocTextBox.Name = "ZLocTextBox"
        Me.ZLocTextBox.ReadOnly = True
        Me.ZLocTextBox.Size = New System.Drawing.Size(96, 20)
        Me.ZLocTextBox.TabIndex = 26
        '
        'PossibleComboBox
        '
        Me.PossibleComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PossibleComboBox.FormattingEnabled = True
        Me.PossibleComboBox.Location = New System.Drawing.Point(6, 78)
        Me.PossibleComboBox.Name = "PossibleComboBox"
        Me.PossibleComboBox.Size = New System.Drawing.Size(346, 21)
        Me.PossibleComboBox.TabIndex = 27
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Location = New System.Drawing.Point(824, 241)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(360, 520)
        Me.TabControl.TabIndex = 2
        Me.TabControl.Visible = False
        '
        'txtNotify
        '
        Me.txtNotify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNotify.BackColor = System.Drawing.SystemColors.Info
        Me.txtNotify.Location = New System.Drawing.Point(12, 600)
        Me.txtNotify.Multiline = True
        Me.txtNotify.Name = "txtNotify"
        Me.txtNotify.ReadOnly = True
        Me.txtNotify.Size = New System.Drawing.Size(400, 60)
        Me.txtNotify.TabIndex = 4
        Me.txtNotify.Visible = False
        '
        'StartPage
        '
        Me.StartPage.Location = New System.Drawing.Point(0, 49)
        Me.StartPage.Name = "StartPage"
        Me.StartPage.TabIndex = 3
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ElectroFlo Files (*.eflo;*.epak;*.efl)|*.eflo;*.epak;*.efl|All Files (*.*)|*.*"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "ElectroFlo Database (*.eflo)|*.eflo"
        '
        'TimerLicense
        '
        Me.TimerLicense.Interval = 60000
        '
        'MDI3D
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.txtNotify)
        Me.Controls.Add(Me.StartPage)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.SidePanel)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDI3D"
        Me.Text = "Pelrolia ElectroFlo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.DisplayPanel.ResumeLayout(False)
        Me.DisplayPanel.PerformLayout()
        Me.BC.ResumeLayout(False)
        Me.BC.PerformLayout()
        Me.PickPanel.ResumeLayout(False)
        Me.PickPanel.PerformLayout()
        Me.ObjectPanel.ResumeLayout(False)
        Me.ObjectPanel.PerformLayout()
        Me.PointPanel.ResumeLayout(False)
        Me.PointPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents SidePanel As System.Windows.Forms.Panel
    Friend WithEvents DisplayPanel As System.Windows.Forms.Panel
    Friend WithEvents BC As System.Windows.Forms.GroupBox
    Friend WithEvents PickPanel As System.Windows.Forms.Panel
    Friend WithEvents ObjectPanel As System.Windows.Forms.Panel
    Friend WithEvents PointPanel As System.Windows.Forms.Panel
    Friend WithEvents XLocTextBox As System.Windows.Forms.TextBox
    Friend WithEvents YLocTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ZLocTextBox As System.Windows.Forms.TextBox
    Friend WithEvents XLabel As System.Windows.Forms.Label
    Friend WithEvents YLabel As System.Windows.Forms.Label
    Friend WithEvents ZLabel As System.Windows.Forms.Label
    Friend WithEvents PossibleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents txtNotify As System.Windows.Forms.TextBox
    Friend WithEvents StartPage As ElectroFlo.ctlStartPageE
    Friend WithEvents MeshCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents KeyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GridCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TempCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HeatFluxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HeatedVolCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ConvectionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AmbRadCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PointSourceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VelocityCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PlaneResistCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CurrentCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents VoltageCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ObjectRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SurfaceRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LengthRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents PointRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents BlockRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SolidRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents LinkRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents KeyPlanesRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents XYZRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ElmtCtrRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GridRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentModelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveBackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlaySessionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportModelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSTLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportSTEPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportIGESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportBREPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportIDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportGerberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportLayerStackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitModToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeometryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModifyGeometryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlocksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoordFramesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoardLayersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrpAsmPrtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelMaterialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmissivitiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FluidsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FunctionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TemperatureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatFluxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatedVolumeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvectionRegionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadiationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadiationNetworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadiationSurfacePickToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RadiationPlotOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewFactorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResistanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolidResistanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VelocityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InletOutletToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlowBarsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HeatExchangerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VoltageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CurrentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalWireToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElectricConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinksToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NodesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateMeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditMeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyPlanesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ObjectKeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MergeKeyPlanesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyMergeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GeometryCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlaneCheckToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolverParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolutionParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransientParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TurbulenceParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutputParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunAnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModifyRunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultiSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReadResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanePlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DPlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrawCriticalTemperatureResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegionResultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanarRegionResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VolumetricRegionResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SensorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CleanupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteUnusedBCsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegionFillToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegionBCsToGeometryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModelSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportMuSESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParaviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MemberDisplayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FitViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorByMaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorByPartToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorByAssemblyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColorKeyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpectrumControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WizardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeatureIssueRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LicenseInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RedoButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomInButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ZoomOutButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ModelManagerButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AsmPrtButton As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TimerLicense As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorkerLicense As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorkerUndo As System.ComponentModel.BackgroundWorker
End Class
