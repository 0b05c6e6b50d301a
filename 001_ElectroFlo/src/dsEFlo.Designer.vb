Option Strict Off
Option Explicit On

<System.Serializable(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.ComponentModel.ToolboxItem(true),  _
 System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 System.Xml.Serialization.XmlRootAttribute("dsEFlo"),  _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Private tableAssembly As AssemblyDataTable
    
    Private tablePart As PartDataTable
    
    Private tableTemperature As TemperatureDataTable
    
    Private tableBCSurf As BCSurfDataTable
    
    Private tableBC As BCDataTable
    
    Private tableBCFunct As BCFunctDataTable
    
    Private tableFunction As FunctionDataTable
    
    Private tableFunctProp As FunctPropDataTable
    
    Private tableBCTable As BCTableDataTable
    
    Private tableTable As TableDataTable
    
    Private tableFluid As FluidDataTable
    
    Private tableFluidProp As FluidPropDataTable
    
    Private tableGroup As GroupDataTable
    
    Private tableGroupItem As GroupItemDataTable
    
    Private tableMaterial As MaterialDataTable
    
    Private tableUnit As UnitDataTable
    
    Private tableOutput_Parameters As Output_ParametersDataTable
    
    Private tableTurbulent_Parameters As Turbulent_ParametersDataTable
    
    Private tableCorrelation As CorrelationDataTable
    
    Private tableBlock As BlockDataTable
    
    Private tableConvectionRegion As ConvectionRegionDataTable
    
    Private tableKeyPointMesh As KeyPointMeshDataTable
    
    Private tablePoint As PointDataTable
    
    Private tableVia As ViaDataTable
    
    Private tableViaException As ViaExceptionDataTable
    
    Private tableColor As ColorDataTable
    
    Private tableUserKey As UserKeyDataTable
    
    Private tableHeatExchanger As HeatExchangerDataTable
    
    Private tableBoard As BoardDataTable
    
    Private tableBoardLayer As BoardLayerDataTable
    
    Private tableBCBlock As BCBlockDataTable
    
    Private tableLink As LinkDataTable
    
    Private tableRadiationNetwork As RadiationNetworkDataTable
    
    Private tableHeatedVolume As HeatedVolumeDataTable
    
    Private tableSolid_UserTable As Solid_UserTableDataTable
    
    Private tableConvection As ConvectionDataTable
    
    Private tableCoordFrame As CoordFrameDataTable
    
    Private tableCurrent As CurrentDataTable
    
    Private tableHeatFlux As HeatFluxDataTable
    
    Private tableNode As NodeDataTable
    
    Private tablePointSource As PointSourceDataTable
    
    Private tableRadiation As RadiationDataTable
    
    Private tableResistance As ResistanceDataTable
    
    Private tableSensor As SensorDataTable
    
    Private tableVelocity As VelocityDataTable
    
    Private tableVoltage As VoltageDataTable
    
    Private tableSolid As SolidDataTable
    
    Private tableTempDepProp As TempDepPropDataTable
    
    Private tableModel As ModelDataTable
    
    Private tableOutput_Intervals As Output_IntervalsDataTable
    
    Private tableTransient_Intervals As Transient_IntervalsDataTable
    
    Private tableSolver_Parameters As Solver_ParametersDataTable
    
    Private tableTableProp As TablePropDataTable
    
    Private tableFan As FanDataTable
    
    Private tableFan_QDp As Fan_QDpDataTable
    
    Private tableParaviewObjects As ParaviewObjectsDataTable
    
    Private tableFBSegment As FBSegmentDataTable
    
    Private tableFlowBar As FlowBarDataTable
    
    Private tableFBPoint As FBPointDataTable
    
    Private tableVent As VentDataTable
    
    Private tableInletOutlet As InletOutletDataTable
    
    Private tableSolidResistance As SolidResistanceDataTable
    
    Private relationBC_BCSurf As Global.System.Data.DataRelation
    
    Private relationTemperature_BC As Global.System.Data.DataRelation
    
    Private relationTemperature_BC1 As Global.System.Data.DataRelation
    
    Private relationAssemblyPart As Global.System.Data.DataRelation
    
    Private relationBCBCSurf As Global.System.Data.DataRelation
    
    Private relationBCBCFunct As Global.System.Data.DataRelation
    
    Private relationFunctionBCFunct As Global.System.Data.DataRelation
    
    Private relationFunctionFunctProp As Global.System.Data.DataRelation
    
    Private relationBCBCTable As Global.System.Data.DataRelation
    
    Private relationTableBCTable As Global.System.Data.DataRelation
    
    Private relationFluidFluidProp As Global.System.Data.DataRelation
    
    Private relationBCGroupItem As Global.System.Data.DataRelation
    
    Private relationGroupGroupItem As Global.System.Data.DataRelation
    
    Private relationBCBCBlock As Global.System.Data.DataRelation
    
    Private relationSolidBlock As Global.System.Data.DataRelation
    
    Private relationMaterialSolid As Global.System.Data.DataRelation
    
    Private relationMaterialTempDepProp As Global.System.Data.DataRelation
    
    Private relationTableTableProp As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("Assembly")) Is Nothing) Then
                MyBase.Tables.Add(New AssemblyDataTable(ds.Tables("Assembly")))
            End If
            If (Not (ds.Tables("Part")) Is Nothing) Then
                MyBase.Tables.Add(New PartDataTable(ds.Tables("Part")))
            End If
            If (Not (ds.Tables("Temperature")) Is Nothing) Then
                MyBase.Tables.Add(New TemperatureDataTable(ds.Tables("Temperature")))
            End If
            If (Not (ds.Tables("BCSurf")) Is Nothing) Then
                MyBase.Tables.Add(New BCSurfDataTable(ds.Tables("BCSurf")))
            End If
            If (Not (ds.Tables("BC")) Is Nothing) Then
                MyBase.Tables.Add(New BCDataTable(ds.Tables("BC")))
            End If
            If (Not (ds.Tables("BCFunct")) Is Nothing) Then
                MyBase.Tables.Add(New BCFunctDataTable(ds.Tables("BCFunct")))
            End If
            If (Not (ds.Tables("Function")) Is Nothing) Then
                MyBase.Tables.Add(New FunctionDataTable(ds.Tables("Function")))
            End If
            If (Not (ds.Tables("FunctProp")) Is Nothing) Then
                MyBase.Tables.Add(New FunctPropDataTable(ds.Tables("FunctProp")))
            End If
            If (Not (ds.Tables("BCTable")) Is Nothing) Then
                MyBase.Tables.Add(New BCTableDataTable(ds.Tables("BCTable")))
            End If
            If (Not (ds.Tables("Table")) Is Nothing) Then
                MyBase.Tables.Add(New TableDataTable(ds.Tables("Table")))
            End If
            If (Not (ds.Tables("Fluid")) Is Nothing) Then
                MyBase.Tables.Add(New FluidDataTable(ds.Tables("Fluid")))
            End If
            If (Not (ds.Tables("FluidProp")) Is Nothing) Then
                MyBase.Tables.Add(New FluidPropDataTable(ds.Tables("FluidProp")))
            End If
            If (Not (ds.Tables("Group")) Is Nothing) Then
                MyBase.Tables.Add(New GroupDataTable(ds.Tables("Group")))
            End If
            If (Not (ds.Tables("GroupItem")) Is Nothing) Then
                MyBase.Tables.Add(New GroupItemDataTable(ds.Tables("GroupItem")))
            End If
            If (Not (ds.Tables("Material")) Is Nothing) Then
                MyBase.Tables.Add(New MaterialDataTable(ds.Tables("Material")))
            End If
            If (Not (ds.Tables("Unit")) Is Nothing) Then
                MyBase.Tables.Add(New UnitDataTable(ds.Tables("Unit")))
            End If
            If (Not (ds.Tables("Output Parameters")) Is Nothing) Then
                MyBase.Tables.Add(New Output_ParametersDataTable(ds.Tables("Output Parameters")))
            End If
            If (Not (ds.Tables("Turbulent Parameters")) Is Nothing) Then
                MyBase.Tables.Add(New Turbulent_ParametersDataTable(ds.Tables("Turbulent Parameters")))
            End If
            If (Not (ds.Tables("Correlation")) Is Nothing) Then
                MyBase.Tables.Add(New CorrelationDataTable(ds.Tables("Correlation")))
            End If
            If (Not (ds.Tables("Block")) Is Nothing) Then
                MyBase.Tables.Add(New BlockDataTable(ds.Tables("Block")))
            End If
            If (Not (ds.Tables("ConvectionRegion")) Is Nothing) Then
                MyBase.Tables.Add(New ConvectionRegionDataTable(ds.Tables("ConvectionRegion")))
            End If
            If (Not (ds.Tables("KeyPointMesh")) Is Nothing) Then
                MyBase.Tables.Add(New KeyPointMeshDataTable(ds.Tables("KeyPointMesh")))
            End If
            If (Not (ds.Tables("Point")) Is Nothing) Then
                MyBase.Tables.Add(New PointDataTable(ds.Tables("Point")))
            End If
            If (Not (ds.Tables("Via")) Is Nothing) Then
                MyBase.Tables.Add(New ViaDataTable(ds.Tables("Via")))
            End If
            If (Not (ds.Tables("ViaException")) Is Nothing) Then
                MyBase.Tables.Add(New ViaExceptionDataTable(ds.Tables("ViaException")))
            End If
            If (Not (ds.Tables("Color")) Is Nothing) Then
                MyBase.Tables.Add(New ColorDataTable(ds.Tables("Color")))
            End If
            If (Not (ds.Tables("UserKey")) Is Nothing) Then
                MyBase.Tables.Add(New UserKeyDataTable(ds.Tables("UserKey")))
            End If
            If (Not (ds.Tables("HeatExchanger")) Is Nothing) Then
                MyBase.Tables.Add(New HeatExchangerDataTable(ds.Tables("HeatExchanger")))
            End If
            If (Not (ds.Tables("Board")) Is Nothing) Then
                MyBase.Tables.Add(New BoardDataTable(ds.Tables("Board")))
            End If
            If (Not (ds.Tables("BoardLayer")) Is Nothing) Then
                MyBase.Tables.Add(New BoardLayerDataTable(ds.Tables("BoardLayer")))
            End If
            If (Not (ds.Tables("BCBlock")) Is Nothing) Then
                MyBase.Tables.Add(New BCBlockDataTable(ds.Tables("BCBlock")))
            End If
            If (Not (ds.Tables("Link")) Is Nothing) Then
                MyBase.Tables.Add(New LinkDataTable(ds.Tables("Link")))
            End If
            If (Not (ds.Tables("RadiationNetwork")) Is Nothing) Then
                MyBase.Tables.Add(New RadiationNetworkDataTable(ds.Tables("RadiationNetwork")))
            End If
            If (Not (ds.Tables("HeatedVolume")) Is Nothing) Then
                MyBase.Tables.Add(New HeatedVolumeDataTable(ds.Tables("HeatedVolume")))
            End If
            If (Not (ds.Tables("Solid_UserTable")) Is Nothing) Then
                MyBase.Tables.Add(New Solid_UserTableDataTable(ds.Tables("Solid_UserTable")))
            End If
            If (Not (ds.Tables("Convection")) Is Nothing) Then
                MyBase.Tables.Add(New ConvectionDataTable(ds.Tables("Convection")))
            End If
            If (Not (ds.Tables("CoordFrame")) Is Nothing) Then
                MyBase.Tables.Add(New CoordFrameDataTable(ds.Tables("CoordFrame")))
            End If
            If (Not (ds.Tables("Current")) Is Nothing) Then
                MyBase.Tables.Add(New CurrentDataTable(ds.Tables("Current")))
            End If
            If (Not (ds.Tables("HeatFlux")) Is Nothing) Then
                MyBase.Tables.Add(New HeatFluxDataTable(ds.Tables("HeatFlux")))
            End If
            If (Not (ds.Tables("Node")) Is Nothing) Then
                MyBase.Tables.Add(New NodeDataTable(ds.Tables("Node")))
            End If
            If (Not (ds.Tables("PointSource")) Is Nothing) Then
                MyBase.Tables.Add(New PointSourceDataTable(ds.Tables("PointSource")))
            End If
            If (Not (ds.Tables("Radiation")) Is Nothing) Then
                MyBase.Tables.Add(New RadiationDataTable(ds.Tables("Radiation")))
            End If
            If (Not (ds.Tables("Resistance")) Is Nothing) Then
                MyBase.Tables.Add(New ResistanceDataTable(ds.Tables("Resistance")))
            End If
            If (Not (ds.Tables("Sensor")) Is Nothing) Then
                MyBase.Tables.Add(New SensorDataTable(ds.Tables("Sensor")))
            End If
            If (Not (ds.Tables("Velocity")) Is Nothing) Then
                MyBase.Tables.Add(New VelocityDataTable(ds.Tables("Velocity")))
            End If
            If (Not (ds.Tables("Voltage")) Is Nothing) Then
                MyBase.Tables.Add(New VoltageDataTable(ds.Tables("Voltage")))
            End If
            If (Not (ds.Tables("Solid")) Is Nothing) Then
                MyBase.Tables.Add(New SolidDataTable(ds.Tables("Solid")))
            End If
            If (Not (ds.Tables("TempDepProp")) Is Nothing) Then
                MyBase.Tables.Add(New TempDepPropDataTable(ds.Tables("TempDepProp")))
            End If
            If (Not (ds.Tables("Model")) Is Nothing) Then
                MyBase.Tables.Add(New ModelDataTable(ds.Tables("Model")))
            End If
            If (Not (ds.Tables("Output Intervals")) Is Nothing) Then
                MyBase.Tables.Add(New Output_IntervalsDataTable(ds.Tables("Output Intervals")))
            End If
            If (Not (ds.Tables("Transient Intervals")) Is Nothing) Then
                MyBase.Tables.Add(New Transient_IntervalsDataTable(ds.Tables("Transient Intervals")))
            End If
            If (Not (ds.Tables("Solver Parameters")) Is Nothing) Then
                MyBase.Tables.Add(New Solver_ParametersDataTable(ds.Tables("Solver Parameters")))
            End If
            If (Not (ds.Tables("TableProp")) Is Nothing) Then
                MyBase.Tables.Add(New TablePropDataTable(ds.Tables("TableProp")))
            End If
            If (Not (ds.Tables("Fan")) Is Nothing) Then
                MyBase.Tables.Add(New FanDataTable(ds.Tables("Fan")))
            End If
            If (Not (ds.Tables("Fan_QDp")) Is Nothing) Then
                MyBase.Tables.Add(New Fan_QDpDataTable(ds.Tables("Fan_QDp")))
            End If
            If (Not (ds.Tables("ParaviewObjects")) Is Nothing) Then
                MyBase.Tables.Add(New ParaviewObjectsDataTable(ds.Tables("ParaviewObjects")))
            End If
            If (Not (ds.Tables("FBSegment")) Is Nothing) Then
                MyBase.Tables.Add(New FBSegmentDataTable(ds.Tables("FBSegment")))
            End If
            If (Not (ds.Tables("FlowBar")) Is Nothing) Then
                MyBase.Tables.Add(New FlowBarDataTable(ds.Tables("FlowBar")))
            End If
            If (Not (ds.Tables("FBPoint")) Is Nothing) Then
                MyBase.Tables.Add(New FBPointDataTable(ds.Tables("FBPoint")))
            End If
            If (Not (ds.Tables("Vent")) Is Nothing) Then
                MyBase.Tables.Add(New VentDataTable(ds.Tables("Vent")))
            End If
            If (Not (ds.Tables("InletOutlet")) Is Nothing) Then
                MyBase.Tables.Add(New InletOutletDataTable(ds.Tables("InletOutlet")))
            End If
            If (Not (ds.Tables("SolidResistance")) Is Nothing) Then
                MyBase.Tables.Add(New SolidResistanceDataTable(ds.Tables("SolidResistance")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property _Assembly() As AssemblyDataTable
        Get
            Return Me.tableAssembly
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Part() As PartDataTable
        Get
            Return Me.tablePart
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Temperature() As TemperatureDataTable
        Get
            Return Me.tableTemperature
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BCSurf() As BCSurfDataTable
        Get
            Return Me.tableBCSurf
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BC() As BCDataTable
        Get
            Return Me.tableBC
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BCFunct() As BCFunctDataTable
        Get
            Return Me.tableBCFunct
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property _Function() As FunctionDataTable
        Get
            Return Me.tableFunction
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FunctProp() As FunctPropDataTable
        Get
            Return Me.tableFunctProp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BCTable() As BCTableDataTable
        Get
            Return Me.tableBCTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Table() As TableDataTable
        Get
            Return Me.tableTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Fluid() As FluidDataTable
        Get
            Return Me.tableFluid
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FluidProp() As FluidPropDataTable
        Get
            Return Me.tableFluidProp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Group() As GroupDataTable
        Get
            Return Me.tableGroup
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property GroupItem() As GroupItemDataTable
        Get
            Return Me.tableGroupItem
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Material() As MaterialDataTable
        Get
            Return Me.tableMaterial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Unit() As UnitDataTable
        Get
            Return Me.tableUnit
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Output_Parameters() As Output_ParametersDataTable
        Get
            Return Me.tableOutput_Parameters
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Turbulent_Parameters() As Turbulent_ParametersDataTable
        Get
            Return Me.tableTurbulent_Parameters
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Correlation() As CorrelationDataTable
        Get
            Return Me.tableCorrelation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Block() As BlockDataTable
        Get
            Return Me.tableBlock
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ConvectionRegion() As ConvectionRegionDataTable
        Get
            Return Me.tableConvectionRegion
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property KeyPointMesh() As KeyPointMeshDataTable
        Get
            Return Me.tableKeyPointMesh
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Point() As PointDataTable
        Get
            Return Me.tablePoint
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Via() As ViaDataTable
        Get
            Return Me.tableVia
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ViaException() As ViaExceptionDataTable
        Get
            Return Me.tableViaException
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Color() As ColorDataTable
        Get
            Return Me.tableColor
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property UserKey() As UserKeyDataTable
        Get
            Return Me.tableUserKey
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property HeatExchanger() As HeatExchangerDataTable
        Get
            Return Me.tableHeatExchanger
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Board() As BoardDataTable
        Get
            Return Me.tableBoard
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BoardLayer() As BoardLayerDataTable
        Get
            Return Me.tableBoardLayer
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property BCBlock() As BCBlockDataTable
        Get
            Return Me.tableBCBlock
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Link() As LinkDataTable
        Get
            Return Me.tableLink
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property RadiationNetwork() As RadiationNetworkDataTable
        Get
            Return Me.tableRadiationNetwork
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property HeatedVolume() As HeatedVolumeDataTable
        Get
            Return Me.tableHeatedVolume
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Solid_UserTable() As Solid_UserTableDataTable
        Get
            Return Me.tableSolid_UserTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Convection() As ConvectionDataTable
        Get
            Return Me.tableConvection
        End Get
    End Property
    
End Class
