Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property CoordFrame() As CoordFrameDataTable
        Get
            Return Me.tableCoordFrame
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Current() As CurrentDataTable
        Get
            Return Me.tableCurrent
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property HeatFlux() As HeatFluxDataTable
        Get
            Return Me.tableHeatFlux
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Node() As NodeDataTable
        Get
            Return Me.tableNode
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PointSource() As PointSourceDataTable
        Get
            Return Me.tablePointSource
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Radiation() As RadiationDataTable
        Get
            Return Me.tableRadiation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Resistance() As ResistanceDataTable
        Get
            Return Me.tableResistance
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Sensor() As SensorDataTable
        Get
            Return Me.tableSensor
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Velocity() As VelocityDataTable
        Get
            Return Me.tableVelocity
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Voltage() As VoltageDataTable
        Get
            Return Me.tableVoltage
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Solid() As SolidDataTable
        Get
            Return Me.tableSolid
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property TempDepProp() As TempDepPropDataTable
        Get
            Return Me.tableTempDepProp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Model() As ModelDataTable
        Get
            Return Me.tableModel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Output_Intervals() As Output_IntervalsDataTable
        Get
            Return Me.tableOutput_Intervals
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Transient_Intervals() As Transient_IntervalsDataTable
        Get
            Return Me.tableTransient_Intervals
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Solver_Parameters() As Solver_ParametersDataTable
        Get
            Return Me.tableSolver_Parameters
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property TableProp() As TablePropDataTable
        Get
            Return Me.tableTableProp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Fan() As FanDataTable
        Get
            Return Me.tableFan
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Fan_QDp() As Fan_QDpDataTable
        Get
            Return Me.tableFan_QDp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ParaviewObjects() As ParaviewObjectsDataTable
        Get
            Return Me.tableParaviewObjects
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property FBSegment() As FBSegmentDataTable
        Get
            Return Me.tableFBSegment
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property FlowBar() As FlowBarDataTable
        Get
            Return Me.tableFlowBar
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property FBPoint() As FBPointDataTable
        Get
            Return Me.tableFBPoint
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property Vent() As VentDataTable
        Get
            Return Me.tableVent
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property InletOutlet() As InletOutletDataTable
        Get
            Return Me.tableInletOutlet
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SolidResistance() As SolidResistanceDataTable
        Get
            Return Me.tableSolidResistance
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsEFlo = CType(MyBase.Clone, dsEFlo)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As New Global.System.Data.DataSet
            ds.ReadXml(reader)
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
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub
    
End Class
