Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableAssembly = CType(MyBase.Tables("Assembly"),AssemblyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAssembly) Is Nothing) Then
                Me.tableAssembly.InitVars
            End If
        End If
        Me.tablePart = CType(MyBase.Tables("Part"),PartDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePart) Is Nothing) Then
                Me.tablePart.InitVars
            End If
        End If
        Me.tableTemperature = CType(MyBase.Tables("Temperature"),TemperatureDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTemperature) Is Nothing) Then
                Me.tableTemperature.InitVars
            End If
        End If
        Me.tableBCSurf = CType(MyBase.Tables("BCSurf"),BCSurfDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBCSurf) Is Nothing) Then
                Me.tableBCSurf.InitVars
            End If
        End If
        Me.tableBC = CType(MyBase.Tables("BC"),BCDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBC) Is Nothing) Then
                Me.tableBC.InitVars
            End If
        End If
        Me.tableBCFunct = CType(MyBase.Tables("BCFunct"),BCFunctDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBCFunct) Is Nothing) Then
                Me.tableBCFunct.InitVars
            End If
        End If
        Me.tableFunction = CType(MyBase.Tables("Function"),FunctionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFunction) Is Nothing) Then
                Me.tableFunction.InitVars
            End If
        End If
        Me.tableFunctProp = CType(MyBase.Tables("FunctProp"),FunctPropDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFunctProp) Is Nothing) Then
                Me.tableFunctProp.InitVars
            End If
        End If
        Me.tableBCTable = CType(MyBase.Tables("BCTable"),BCTableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBCTable) Is Nothing) Then
                Me.tableBCTable.InitVars
            End If
        End If
        Me.tableTable = CType(MyBase.Tables("Table"),TableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTable) Is Nothing) Then
                Me.tableTable.InitVars
            End If
        End If
        Me.tableFluid = CType(MyBase.Tables("Fluid"),FluidDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFluid) Is Nothing) Then
                Me.tableFluid.InitVars
            End If
        End If
        Me.tableFluidProp = CType(MyBase.Tables("FluidProp"),FluidPropDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFluidProp) Is Nothing) Then
                Me.tableFluidProp.InitVars
            End If
        End If
        Me.tableGroup = CType(MyBase.Tables("Group"),GroupDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGroup) Is Nothing) Then
                Me.tableGroup.InitVars
            End If
        End If
        Me.tableGroupItem = CType(MyBase.Tables("GroupItem"),GroupItemDataTable)
        If (initTable = true) Then
            If (Not (Me.tableGroupItem) Is Nothing) Then
                Me.tableGroupItem.InitVars
            End If
        End If
        Me.tableMaterial = CType(MyBase.Tables("Material"),MaterialDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMaterial) Is Nothing) Then
                Me.tableMaterial.InitVars
            End If
        End If
        Me.tableUnit = CType(MyBase.Tables("Unit"),UnitDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUnit) Is Nothing) Then
                Me.tableUnit.InitVars
            End If
        End If
        Me.tableOutput_Parameters = CType(MyBase.Tables("Output Parameters"),Output_ParametersDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOutput_Parameters) Is Nothing) Then
                Me.tableOutput_Parameters.InitVars
            End If
        End If
        Me.tableTurbulent_Parameters = CType(MyBase.Tables("Turbulent Parameters"),Turbulent_ParametersDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTurbulent_Parameters) Is Nothing) Then
                Me.tableTurbulent_Parameters.InitVars
            End If
        End If
        Me.tableCorrelation = CType(MyBase.Tables("Correlation"),CorrelationDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCorrelation) Is Nothing) Then
                Me.tableCorrelation.InitVars
            End If
        End If
        Me.tableBlock = CType(MyBase.Tables("Block"),BlockDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBlock) Is Nothing) Then
                Me.tableBlock.InitVars
            End If
        End If
        Me.tableConvectionRegion = CType(MyBase.Tables("ConvectionRegion"),ConvectionRegionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableConvectionRegion) Is Nothing) Then
                Me.tableConvectionRegion.InitVars
            End If
        End If
        Me.tableKeyPointMesh = CType(MyBase.Tables("KeyPointMesh"),KeyPointMeshDataTable)
        If (initTable = true) Then
            If (Not (Me.tableKeyPointMesh) Is Nothing) Then
                Me.tableKeyPointMesh.InitVars
            End If
        End If
        Me.tablePoint = CType(MyBase.Tables("Point"),PointDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePoint) Is Nothing) Then
                Me.tablePoint.InitVars
            End If
        End If
        Me.tableVia = CType(MyBase.Tables("Via"),ViaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVia) Is Nothing) Then
                Me.tableVia.InitVars
            End If
        End If
        Me.tableViaException = CType(MyBase.Tables("ViaException"),ViaExceptionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableViaException) Is Nothing) Then
                Me.tableViaException.InitVars
            End If
        End If
        Me.tableColor = CType(MyBase.Tables("Color"),ColorDataTable)
        If (initTable = true) Then
            If (Not (Me.tableColor) Is Nothing) Then
                Me.tableColor.InitVars
            End If
        End If
        Me.tableUserKey = CType(MyBase.Tables("UserKey"),UserKeyDataTable)
        If (initTable = true) Then
            If (Not (Me.tableUserKey) Is Nothing) Then
                Me.tableUserKey.InitVars
            End If
        End If
        Me.tableHeatExchanger = CType(MyBase.Tables("HeatExchanger"),HeatExchangerDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeatExchanger) Is Nothing) Then
                Me.tableHeatExchanger.InitVars
            End If
        End If
        Me.tableBoard = CType(MyBase.Tables("Board"),BoardDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBoard) Is Nothing) Then
                Me.tableBoard.InitVars
            End If
        End If
        Me.tableBoardLayer = CType(MyBase.Tables("BoardLayer"),BoardLayerDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBoardLayer) Is Nothing) Then
                Me.tableBoardLayer.InitVars
            End If
        End If
        Me.tableBCBlock = CType(MyBase.Tables("BCBlock"),BCBlockDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBCBlock) Is Nothing) Then
                Me.tableBCBlock.InitVars
            End If
        End If
        Me.tableLink = CType(MyBase.Tables("Link"),LinkDataTable)
        If (initTable = true) Then
            If (Not (Me.tableLink) Is Nothing) Then
                Me.tableLink.InitVars
            End If
        End If
        Me.tableRadiationNetwork = CType(MyBase.Tables("RadiationNetwork"),RadiationNetworkDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRadiationNetwork) Is Nothing) Then
                Me.tableRadiationNetwork.InitVars
            End If
        End If
        Me.tableHeatedVolume = CType(MyBase.Tables("HeatedVolume"),HeatedVolumeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeatedVolume) Is Nothing) Then
                Me.tableHeatedVolume.InitVars
            End If
        End If
        Me.tableSolid_UserTable = CType(MyBase.Tables("Solid_UserTable"),Solid_UserTableDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSolid_UserTable) Is Nothing) Then
                Me.tableSolid_UserTable.InitVars
            End If
        End If
        Me.tableConvection = CType(MyBase.Tables("Convection"),ConvectionDataTable)
        If (initTable = true) Then
            If (Not (Me.tableConvection) Is Nothing) Then
                Me.tableConvection.InitVars
            End If
        End If
        Me.tableCoordFrame = CType(MyBase.Tables("CoordFrame"),CoordFrameDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCoordFrame) Is Nothing) Then
                Me.tableCoordFrame.InitVars
            End If
        End If
        Me.tableCurrent = CType(MyBase.Tables("Current"),CurrentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCurrent) Is Nothing) Then
                Me.tableCurrent.InitVars
            End If
        End If
        Me.tableHeatFlux = CType(MyBase.Tables("HeatFlux"),HeatFluxDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHeatFlux) Is Nothing) Then
                Me.tableHeatFlux.InitVars
            End If
        End If
        Me.tableNode = CType(MyBase.Tables("Node"),NodeDataTable)
        If (initTable = true) Then
            If (Not (Me.tableNode) Is Nothing) Then
                Me.tableNode.InitVars
            End If
        End If
        Me.tablePointSource = CType(MyBase.Tables("PointSource"),PointSourceDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePointSource) Is Nothing) Then
                Me.tablePointSource.InitVars
            End If
        End If
        Me.tableRadiation = CType(MyBase.Tables("Radiation"),RadiationDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRadiation) Is Nothing) Then
                Me.tableRadiation.InitVars
            End If
        End If
        Me.tableResistance = CType(MyBase.Tables("Resistance"),ResistanceDataTable)
        If (initTable = true) Then
            If (Not (Me.tableResistance) Is Nothing) Then
                Me.tableResistance.InitVars
            End If
        End If
        Me.tableSensor = CType(MyBase.Tables("Sensor"),SensorDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSensor) Is Nothing) Then
                Me.tableSensor.InitVars
            End If
        End If
        Me.tableVelocity = CType(MyBase.Tables("Velocity"),VelocityDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVelocity) Is Nothing) Then
                Me.tableVelocity.InitVars
            End If
        End If
        Me.tableVoltage = CType(MyBase.Tables("Voltage"),VoltageDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVoltage) Is Nothing) Then
                Me.tableVoltage.InitVars
            End If
        End If
        Me.tableSolid = CType(MyBase.Tables("Solid"),SolidDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSolid) Is Nothing) Then
                Me.tableSolid.InitVars
            End If
        End If
        Me.tableTempDepProp = CType(MyBase.Tables("TempDepProp"),TempDepPropDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTempDepProp) Is Nothing) Then
                Me.tableTempDepProp.InitVars
            End If
        End If
        Me.tableModel = CType(MyBase.Tables("Model"),ModelDataTable)
        If (initTable = true) Then
            If (Not (Me.tableModel) Is Nothing) Then
                Me.tableModel.InitVars
            End If
        End If
        Me.tableOutput_Intervals = CType(MyBase.Tables("Output Intervals"),Output_IntervalsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableOutput_Intervals) Is Nothing) Then
                Me.tableOutput_Intervals.InitVars
            End If
        End If
        Me.tableTransient_Intervals = CType(MyBase.Tables("Transient Intervals"),Transient_IntervalsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTransient_Intervals) Is Nothing) Then
                Me.tableTransient_Intervals.InitVars
            End If
        End If
        Me.tableSolver_Parameters = CType(MyBase.Tables("Solver Parameters"),Solver_ParametersDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSolver_Parameters) Is Nothing) Then
                Me.tableSolver_Parameters.InitVars
            End If
        End If
        Me.tableTableProp = CType(MyBase.Tables("TableProp"),TablePropDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTableProp) Is Nothing) Then
                Me.tableTableProp.InitVars
            End If
        End If
        Me.tableFan = CType(MyBase.Tables("Fan"),FanDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFan) Is Nothing) Then
                Me.tableFan.InitVars
            End If
        End If
        Me.tableFan_QDp = CType(MyBase.Tables("Fan_QDp"),Fan_QDpDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFan_QDp) Is Nothing) Then
                Me.tableFan_QDp.InitVars
            End If
        End If
        Me.tableParaviewObjects = CType(MyBase.Tables("ParaviewObjects"),ParaviewObjectsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableParaviewObjects) Is Nothing) Then
                Me.tableParaviewObjects.InitVars
            End If
        End If
        Me.tableFBSegment = CType(MyBase.Tables("FBSegment"),FBSegmentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFBSegment) Is Nothing) Then
                Me.tableFBSegment.InitVars
            End If
        End If
        Me.tableFlowBar = CType(MyBase.Tables("FlowBar"),FlowBarDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFlowBar) Is Nothing) Then
                Me.tableFlowBar.InitVars
            End If
        End If
        Me.tableFBPoint = CType(MyBase.Tables("FBPoint"),FBPointDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFBPoint) Is Nothing) Then
                Me.tableFBPoint.InitVars
            End If
        End If
        Me.tableVent = CType(MyBase.Tables("Vent"),VentDataTable)
        If (initTable = true) Then
            If (Not (Me.tableVent) Is Nothing) Then
                Me.tableVent.InitVars
            End If
        End If
        Me.tableInletOutlet = CType(MyBase.Tables("InletOutlet"),InletOutletDataTable)
        If (initTable = true) Then
            If (Not (Me.tableInletOutlet) Is Nothing) Then
                Me.tableInletOutlet.InitVars
            End If
        End If
        Me.tableSolidResistance = CType(MyBase.Tables("SolidResistance"),SolidResistanceDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSolidResistance) Is Nothing) Then
                Me.tableSolidResistance.InitVars
            End If
        End If
        Me.relationBC_BCSurf = Me.Relations("BC_BCSurf")
        Me.relationTemperature_BC = Me.Relations("Temperature_BC")
        Me.relationTemperature_BC1 = Me.Relations("Temperature_BC1")
        Me.relationAssemblyPart = Me.Relations("AssemblyPart")
        Me.relationBCBCSurf = Me.Relations("BCBCSurf")
        Me.relationBCBCFunct = Me.Relations("BCBCFunct")
        Me.relationFunctionBCFunct = Me.Relations("FunctionBCFunct")
        Me.relationFunctionFunctProp = Me.Relations("FunctionFunctProp")
        Me.relationBCBCTable = Me.Relations("BCBCTable")
        Me.relationTableBCTable = Me.Relations("TableBCTable")
        Me.relationFluidFluidProp = Me.Relations("FluidFluidProp")
        Me.relationBCGroupItem = Me.Relations("BCGroupItem")
        Me.relationGroupGroupItem = Me.Relations("GroupGroupItem")
        Me.relationBCBCBlock = Me.Relations("BCBCBlock")
        Me.relationSolidBlock = Me.Relations("SolidBlock")
        Me.relationMaterialSolid = Me.Relations("MaterialSolid")
        Me.relationMaterialTempDepProp = Me.Relations("MaterialTempDepProp")
        Me.relationTableTableProp = Me.Relations("TableTableProp")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dsEFlo"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsEFlo.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableAssembly = New AssemblyDataTable()
        MyBase.Tables.Add(Me.tableAssembly)
        Me.tablePart = New PartDataTable()
        MyBase.Tables.Add(Me.tablePart)
        Me.tableTemperature = New TemperatureDataTable()
        MyBase.Tables.Add(Me.tableTemperature)
        Me.tableBCSurf = New BCSurfDataTable()
        MyBase.Tables.Add(Me.tableBCSurf)
        Me.tableBC = New BCDataTable()
        MyBase.Tables.Add(Me.tableBC)
        Me.tableBCFunct = New BCFunctDataTable()
        MyBase.Tables.Add(Me.tableBCFunct)
        Me.tableFunction = New FunctionDataTable()
        MyBase.Tables.Add(Me.tableFunction)
        Me.tableFunctProp = New FunctPropDataTable()
        MyBase.Tables.Add(Me.tableFunctProp)
        Me.tableBCTable = New BCTableDataTable()
        MyBase.Tables.Add(Me.tableBCTable)
        Me.tableTable = New TableDataTable()
        MyBase.Tables.Add(Me.tableTable)
        Me.tableFluid = New FluidDataTable()
        MyBase.Tables.Add(Me.tableFluid)
        Me.tableFluidProp = New FluidPropDataTable()
        MyBase.Tables.Add(Me.tableFluidProp)
        Me.tableGroup = New GroupDataTable()
        MyBase.Tables.Add(Me.tableGroup)
        Me.tableGroupItem = New GroupItemDataTable()
        MyBase.Tables.Add(Me.tableGroupItem)
        Me.tableMaterial = New MaterialDataTable()
        MyBase.Tables.Add(Me.tableMaterial)
        Me.tableUnit = New UnitDataTable()
        MyBase.Tables.Add(Me.tableUnit)
        Me.tableOutput_Parameters = New Output_ParametersDataTable()
        MyBase.Tables.Add(Me.tableOutput_Parameters)
        Me.tableTurbulent_Parameters = New Turbulent_ParametersDataTable()
        MyBase.Tables.Add(Me.tableTurbulent_Parameters)
        Me.tableCorrelation = New CorrelationDataTable()
        MyBase.Tables.Add(Me.tableCorrelation)
        Me.tableBlock = New BlockDataTable()
        MyBase.Tables.Add(Me.tableBlock)
        Me.tableConvectionRegion = New ConvectionRegionDataTable()
        MyBase.Tables.Add(Me.tableConvectionRegion)
        Me.tableKeyPointMesh = New KeyPointMeshDataTable()
        MyBase.Tables.Add(Me.tableKeyPointMesh)
        Me.tablePoint = New PointDataTable()
        MyBase.Tables.Add(Me.tablePoint)
        Me.tableVia = New ViaDataTable()
        MyBase.Tables.Add(Me.tableVia)
        Me.tableViaException = New ViaExceptionDataTable()
        MyBase.Tables.Add(Me.tableViaException)
        Me.tableColor = New ColorDataTable()
        MyBase.Tables.Add(Me.tableColor)
        Me.tableUserKey = New UserKeyDataTable()
        MyBase.Tables.Add(Me.tableUserKey)
        Me.tableHeatExchanger = New HeatExchangerDataTable()
        MyBase.Tables.Add(Me.tableHeatExchanger)
        Me.tableBoard = New BoardDataTable()
        MyBase.Tables.Add(Me.tableBoard)
        Me.tableBoardLayer = New BoardLayerDataTable()
        MyBase.Tables.Add(Me.tableBoardLayer)
        Me.tableBCBlock = New BCBlockDataTable()
        MyBase.Tables.Add(Me.tableBCBlock)
        Me.tableLink = New LinkDataTable()
        MyBase.Tables.Add(Me.tableLink)
        Me.tableRadiationNetwork = New RadiationNetworkDataTable()
        MyBase.Tables.Add(Me.tableRadiationNetwork)
        Me.tableHeatedVolume = New HeatedVolumeDataTable()
        MyBase.Tables.Add(Me.tableHeatedVolume)
        Me.tableSolid_UserTable = New Solid_UserTableDataTable()
        MyBase.Tables.Add(Me.tableSolid_UserTable)
        Me.tableConvection = New ConvectionDataTable()
        MyBase.Tables.Add(Me.tableConvection)
        Me.tableCoordFrame = New CoordFrameDataTable()
        MyBase.Tables.Add(Me.tableCoordFrame)
        Me.tableCurrent = New CurrentDataTable()
        MyBase.Tables.Add(Me.tableCurrent)
        Me.tableHeatFlux = New HeatFluxDataTable()
        MyBase.Tables.Add(Me.tableHeatFlux)
        Me.tableNode = New NodeDataTable()
        MyBase.Tables.Add(Me.tableNode)
        Me.tablePointSource = New PointSourceDataTable()
        MyBase.Tables.Add(Me.tablePointSource)
        Me.tableRadiation = New RadiationDataTable()
        MyBase.Tables.Add(Me.tableRadiation)
        Me.tableResistance = New ResistanceDataTable()
        MyBase.Tables.Add(Me.tableResistance)
        Me.tableSensor = New SensorDataTable()
        MyBase.Tables.Add(Me.tableSensor)
        Me.tableVelocity = New VelocityDataTable()
        MyBase.Tables.Add(Me.tableVelocity)
        Me.tableVoltage = New VoltageDataTable()
        MyBase.Tables.Add(Me.tableVoltage)
        Me.tableSolid = New SolidDataTable()
        MyBase.Tables.Add(Me.tableSolid)
        Me.tableTempDepProp = New TempDepPropDataTable()
        MyBase.Tables.Add(Me.tableTempDepProp)
        Me.tableModel = New ModelDataTable()
        MyBase.Tables.Add(Me.tableModel)
        Me.tableOutput_Intervals = New Output_IntervalsDataTable()
        MyBase.Tables.Add(Me.tableOutput_Intervals)
        Me.tableTransient_Intervals = New Transient_IntervalsDataTable()
        MyBase.Tables.Add(Me.tableTransient_Intervals)
        Me.tableSolver_Parameters = New Solver_ParametersDataTable()
        MyBase.Tables.Add(Me.tableSolver_Parameters)
        Me.tableTableProp = New TablePropDataTable()
        MyBase.Tables.Add(Me.tableTableProp)
        Me.tableFan = New FanDataTable()
        MyBase.Tables.Add(Me.tableFan)
        Me.tableFan_QDp = New Fan_QDpDataTable()
        MyBase.Tables.Add(Me.tableFan_QDp)
        Me.tableParaviewObjects = New ParaviewObjectsDataTable()
        MyBase.Tables.Add(Me.tableParaviewObjects)
        Me.tableFBSegment = New FBSegmentDataTable()
        MyBase.Tables.Add(Me.tableFBSegment)
        Me.tableFlowBar = New FlowBarDataTable()
        MyBase.Tables.Add(Me.tableFlowBar)
        Me.tableFBPoint = New FBPointDataTable()
        MyBase.Tables.Add(Me.tableFBPoint)
        Me.tableVent = New VentDataTable()
        MyBase.Tables.Add(Me.tableVent)
        Me.tableInletOutlet = New InletOutletDataTable()
        MyBase.Tables.Add(Me.tableInletOutlet)
        Me.tableSolidResistance = New SolidResistanceDataTable()
        MyBase.Tables.Add(Me.tableSolidResistance)
        Me.relationBC_BCSurf = New Global.System.Data.DataRelation("BC_BCSurf", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn}, New Global.System.Data.DataColumn() {Me.tableBCSurf.BCNameColumn}, false)
        Me.Relations.Add(Me.relationBC_BCSurf)
        Me.relationTemperature_BC = New Global.System.Data.DataRelation("Temperature_BC", New Global.System.Data.DataColumn() {Me.tableTemperature.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableBC.TypeColumn}, false)
        Me.Relations.Add(Me.relationTemperature_BC)
        Me.relationTemperature_BC1 = New Global.System.Data.DataRelation("Temperature_BC1", New Global.System.Data.DataColumn() {Me.tableTemperature.NameColumn}, New Global.System.Data.DataColumn() {Me.tableBC.NameColumn}, false)
        Me.Relations.Add(Me.relationTemperature_BC1)
        Me.relationAssemblyPart = New Global.System.Data.DataRelation("AssemblyPart", New Global.System.Data.DataColumn() {Me.tableAssembly.NameColumn}, New Global.System.Data.DataColumn() {Me.tablePart.AsmNameColumn}, false)
        Me.Relations.Add(Me.relationAssemblyPart)
        Me.relationBCBCSurf = New Global.System.Data.DataRelation("BCBCSurf", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn, Me.tableBC.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableBCSurf.BCNameColumn, Me.tableBCSurf.BCTypeColumn}, false)
        Me.Relations.Add(Me.relationBCBCSurf)
        Me.relationBCBCFunct = New Global.System.Data.DataRelation("BCBCFunct", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn, Me.tableBC.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableBCFunct.BCNameColumn, Me.tableBCFunct.BCTypeColumn}, false)
        Me.Relations.Add(Me.relationBCBCFunct)
        Me.relationFunctionBCFunct = New Global.System.Data.DataRelation("FunctionBCFunct", New Global.System.Data.DataColumn() {Me.tableFunction.NameColumn}, New Global.System.Data.DataColumn() {Me.tableBCFunct.FunctionNameColumn}, false)
        Me.Relations.Add(Me.relationFunctionBCFunct)
        Me.relationFunctionFunctProp = New Global.System.Data.DataRelation("FunctionFunctProp", New Global.System.Data.DataColumn() {Me.tableFunction.NameColumn}, New Global.System.Data.DataColumn() {Me.tableFunctProp.FunctionNameColumn}, false)
        Me.Relations.Add(Me.relationFunctionFunctProp)
        Me.relationBCBCTable = New Global.System.Data.DataRelation("BCBCTable", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn, Me.tableBC.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableBCTable.BCNameColumn, Me.tableBCTable.BCTypeColumn}, false)
        Me.Relations.Add(Me.relationBCBCTable)
        Me.relationTableBCTable = New Global.System.Data.DataRelation("TableBCTable", New Global.System.Data.DataColumn() {Me.tableTable.NameColumn}, New Global.System.Data.DataColumn() {Me.tableBCTable.TableNameColumn}, false)
        Me.Relations.Add(Me.relationTableBCTable)
        Me.relationFluidFluidProp = New Global.System.Data.DataRelation("FluidFluidProp", New Global.System.Data.DataColumn() {Me.tableFluid.NameColumn}, New Global.System.Data.DataColumn() {Me.tableFluidProp.FluidNameColumn}, false)
        Me.Relations.Add(Me.relationFluidFluidProp)
        Me.relationBCGroupItem = New Global.System.Data.DataRelation("BCGroupItem", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn, Me.tableBC.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableGroupItem.ObjNameColumn, Me.tableGroupItem.ObjTypeColumn}, false)
        Me.Relations.Add(Me.relationBCGroupItem)
        Me.relationGroupGroupItem = New Global.System.Data.DataRelation("GroupGroupItem", New Global.System.Data.DataColumn() {Me.tableGroup.NameColumn}, New Global.System.Data.DataColumn() {Me.tableGroupItem.GroupNameColumn}, false)
        Me.Relations.Add(Me.relationGroupGroupItem)
        Me.relationBCBCBlock = New Global.System.Data.DataRelation("BCBCBlock", New Global.System.Data.DataColumn() {Me.tableBC.NameColumn, Me.tableBC.TypeColumn}, New Global.System.Data.DataColumn() {Me.tableBCBlock.BCNameColumn, Me.tableBCBlock.BCTypeColumn}, false)
        Me.Relations.Add(Me.relationBCBCBlock)
        Me.relationSolidBlock = New Global.System.Data.DataRelation("SolidBlock", New Global.System.Data.DataColumn() {Me.tableSolid.NameColumn}, New Global.System.Data.DataColumn() {Me.tableBlock.SolidNameColumn}, false)
        Me.Relations.Add(Me.relationSolidBlock)
        Me.relationMaterialSolid = New Global.System.Data.DataRelation("MaterialSolid", New Global.System.Data.DataColumn() {Me.tableMaterial.NameColumn}, New Global.System.Data.DataColumn() {Me.tableSolid.matColumn}, false)
        Me.Relations.Add(Me.relationMaterialSolid)
        Me.relationMaterialTempDepProp = New Global.System.Data.DataRelation("MaterialTempDepProp", New Global.System.Data.DataColumn() {Me.tableMaterial.NameColumn}, New Global.System.Data.DataColumn() {Me.tableTempDepProp.MaterialNameColumn}, false)
        Me.Relations.Add(Me.relationMaterialTempDepProp)
        Me.relationTableTableProp = New Global.System.Data.DataRelation("TableTableProp", New Global.System.Data.DataColumn() {Me.tableTable.NameColumn}, New Global.System.Data.DataColumn() {Me.tableTableProp.TableNameColumn}, false)
        Me.Relations.Add(Me.relationTableTableProp)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerialize_Assembly() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializePart() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTemperature() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBCSurf() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBC() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBCFunct() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerialize_Function() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeFunctProp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeBCTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTable() As Boolean
        Return false
    End Function
    
End Class
