Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ViaExceptionDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnCmin As Global.System.Data.DataColumn
        
        Private columnCmax As Global.System.Data.DataColumn
        
        Private columnThermRes As Global.System.Data.DataColumn
        
        Private columnElecRes As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ElecResColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElecRes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ViaExceptionRow
            Get
                Return CType(Me.Rows(index),ViaExceptionRow)
            End Get
        End Property
        
        Public Event ViaExceptionRowChanging As ViaExceptionRowChangeEventHandler
        
        Public Event ViaExceptionRowChanged As ViaExceptionRowChangeEventHandler
        
        Public Event ViaExceptionRowDeleting As ViaExceptionRowChangeEventHandler
        
        Public Event ViaExceptionRowDeleted As ViaExceptionRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddViaExceptionRow(ByVal row As ViaExceptionRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddViaExceptionRow(ByVal Name As String, ByVal Cmin As Double, ByVal Cmax As Double, ByVal ThermRes As Single, ByVal ElecRes As Single) As ViaExceptionRow
            Dim rowViaExceptionRow As ViaExceptionRow = CType(Me.NewRow,ViaExceptionRow)
            Dim columnValuesArray() As Object = New Object() {Name, Cmin, Cmax, ThermRes, ElecRes}
            rowViaExceptionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowViaExceptionRow)
            Return rowViaExceptionRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByNameCminCmax(ByVal Name As String, ByVal Cmin As Double, ByVal Cmax As Double) As ViaExceptionRow
            Return CType(Me.Rows.Find(New Object() {Name, Cmin, Cmax}),ViaExceptionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ViaExceptionDataTable = CType(MyBase.Clone,ViaExceptionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ViaExceptionDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnCmin = MyBase.Columns("Cmin")
            Me.columnCmax = MyBase.Columns("Cmax")
            Me.columnThermRes = MyBase.Columns("ThermRes")
            Me.columnElecRes = MyBase.Columns("ElecRes")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnCmin = New Global.System.Data.DataColumn("Cmin", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCmin)
            Me.columnCmax = New Global.System.Data.DataColumn("Cmax", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCmax)
            Me.columnThermRes = New Global.System.Data.DataColumn("ThermRes", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThermRes)
            Me.columnElecRes = New Global.System.Data.DataColumn("ElecRes", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElecRes)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName, Me.columnCmin, Me.columnCmax}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.MaxLength = 255
            Me.columnCmin.AllowDBNull = false
            Me.columnCmax.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewViaExceptionRow() As ViaExceptionRow
            Return CType(Me.NewRow,ViaExceptionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ViaExceptionRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ViaExceptionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ViaExceptionRowChangedEvent) Is Nothing) Then
                RaiseEvent ViaExceptionRowChanged(Me, New ViaExceptionRowChangeEvent(CType(e.Row,ViaExceptionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ViaExceptionRowChangingEvent) Is Nothing) Then
                RaiseEvent ViaExceptionRowChanging(Me, New ViaExceptionRowChangeEvent(CType(e.Row,ViaExceptionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ViaExceptionRowDeletedEvent) Is Nothing) Then
                RaiseEvent ViaExceptionRowDeleted(Me, New ViaExceptionRowChangeEvent(CType(e.Row,ViaExceptionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ViaExceptionRowDeletingEvent) Is Nothing) Then
                RaiseEvent ViaExceptionRowDeleting(Me, New ViaExceptionRowChangeEvent(CType(e.Row,ViaExceptionRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveViaExceptionRow(ByVal row As ViaExceptionRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsEFlo = New dsEFlo
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ViaExceptionDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ColorDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTemperature As Global.System.Data.DataColumn
        
        Private columnHeatFlux As Global.System.Data.DataColumn
        
        Private columnHeatedVolume As Global.System.Data.DataColumn
        
        Private columnConvection As Global.System.Data.DataColumn
        
        Private columnRadiation As Global.System.Data.DataColumn
        
        Private columnPointSource As Global.System.Data.DataColumn
        
        Private columnVelocity As Global.System.Data.DataColumn
        
        Private columnResistance As Global.System.Data.DataColumn
        
        Private columnVoltage As Global.System.Data.DataColumn
        
        Private columnCurrent As Global.System.Data.DataColumn
        
        Private columnHighlight As Global.System.Data.DataColumn
        
        Private columnBackground As Global.System.Data.DataColumn
        
        Private columnMesh As Global.System.Data.DataColumn
        
        Private columnKeyplane As Global.System.Data.DataColumn
        
        Private columnCoordFrame As Global.System.Data.DataColumn
        
        Private columnMouseover As Global.System.Data.DataColumn
        
        Private columnLinkThermal As Global.System.Data.DataColumn
        
        Private columnLinkElectrical As Global.System.Data.DataColumn
        
        Private columnLinkThermElectric As Global.System.Data.DataColumn
        
        Private columnNode As Global.System.Data.DataColumn
        
        Private columnVia As Global.System.Data.DataColumn
        
        Private columnPorosity As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Color"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TemperatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperature
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeatFluxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeatFlux
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeatedVolumeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeatedVolume
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ConvectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RadiationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRadiation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PointSourceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPointSource
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VelocityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVelocity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ResistanceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResistance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HighlightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHighlight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BackgroundColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBackground
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MeshColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMesh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property KeyplaneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeyplane
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CoordFrameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCoordFrame
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MouseoverColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMouseover
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LinkThermalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLinkThermal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LinkElectricalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLinkElectrical
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LinkThermElectricColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLinkThermElectric
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ViaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVia
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PorosityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPorosity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ColorRow
            Get
                Return CType(Me.Rows(index),ColorRow)
            End Get
        End Property
        
        Public Event ColorRowChanging As ColorRowChangeEventHandler
        
        Public Event ColorRowChanged As ColorRowChangeEventHandler
        
        Public Event ColorRowDeleting As ColorRowChangeEventHandler
        
        Public Event ColorRowDeleted As ColorRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddColorRow(ByVal row As ColorRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddColorRow(ByVal Temperature As String, ByVal HeatFlux As String, ByVal HeatedVolume As String, ByVal Convection As String, ByVal Radiation As String, ByVal PointSource As String, ByVal Velocity As String, ByVal Resistance As String, ByVal Voltage As String, ByVal Current As String, ByVal Highlight As String, ByVal Background As String, ByVal Mesh As String, ByVal Keyplane As String, ByVal CoordFrame As String, ByVal Mouseover As String, ByVal LinkThermal As String, ByVal LinkElectrical As String, ByVal LinkThermElectric As String, ByVal Node As String, ByVal Via As String, ByVal Porosity As String) As ColorRow
            Dim rowColorRow As ColorRow = CType(Me.NewRow,ColorRow)
            Dim columnValuesArray() As Object = New Object() {Temperature, HeatFlux, HeatedVolume, Convection, Radiation, PointSource, Velocity, Resistance, Voltage, Current, Highlight, Background, Mesh, Keyplane, CoordFrame, Mouseover, LinkThermal, LinkElectrical, LinkThermElectric, Node, Via, Porosity}
            rowColorRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowColorRow)
            Return rowColorRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ColorDataTable = CType(MyBase.Clone,ColorDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ColorDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnTemperature = MyBase.Columns("Temperature")
            Me.columnHeatFlux = MyBase.Columns("HeatFlux")
            Me.columnHeatedVolume = MyBase.Columns("HeatedVolume")
            Me.columnConvection = MyBase.Columns("Convection")
            Me.columnRadiation = MyBase.Columns("Radiation")
            Me.columnPointSource = MyBase.Columns("PointSource")
            Me.columnVelocity = MyBase.Columns("Velocity")
            Me.columnResistance = MyBase.Columns("Resistance")
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columnCurrent = MyBase.Columns("Current")
            Me.columnHighlight = MyBase.Columns("Highlight")
            Me.columnBackground = MyBase.Columns("Background")
            Me.columnMesh = MyBase.Columns("Mesh")
            Me.columnKeyplane = MyBase.Columns("Keyplane")
            Me.columnCoordFrame = MyBase.Columns("CoordFrame")
            Me.columnMouseover = MyBase.Columns("Mouseover")
            Me.columnLinkThermal = MyBase.Columns("LinkThermal")
            Me.columnLinkElectrical = MyBase.Columns("LinkElectrical")
            Me.columnLinkThermElectric = MyBase.Columns("LinkThermElectric")
            Me.columnNode = MyBase.Columns("Node")
            Me.columnVia = MyBase.Columns("Via")
            Me.columnPorosity = MyBase.Columns("Porosity")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnTemperature = New Global.System.Data.DataColumn("Temperature", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperature)
            Me.columnHeatFlux = New Global.System.Data.DataColumn("HeatFlux", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeatFlux)
            Me.columnHeatedVolume = New Global.System.Data.DataColumn("HeatedVolume", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHeatedVolume)
            Me.columnConvection = New Global.System.Data.DataColumn("Convection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvection)
            Me.columnRadiation = New Global.System.Data.DataColumn("Radiation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiation)
            Me.columnPointSource = New Global.System.Data.DataColumn("PointSource", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointSource)
            Me.columnVelocity = New Global.System.Data.DataColumn("Velocity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVelocity)
            Me.columnResistance = New Global.System.Data.DataColumn("Resistance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResistance)
            Me.columnVoltage = New Global.System.Data.DataColumn("Voltage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltage)
            Me.columnCurrent = New Global.System.Data.DataColumn("Current", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCurrent)
            Me.columnHighlight = New Global.System.Data.DataColumn("Highlight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHighlight)
            Me.columnBackground = New Global.System.Data.DataColumn("Background", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBackground)
            Me.columnMesh = New Global.System.Data.DataColumn("Mesh", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMesh)
            Me.columnKeyplane = New Global.System.Data.DataColumn("Keyplane", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyplane)
            Me.columnCoordFrame = New Global.System.Data.DataColumn("CoordFrame", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCoordFrame)
            Me.columnMouseover = New Global.System.Data.DataColumn("Mouseover", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMouseover)
            Me.columnLinkThermal = New Global.System.Data.DataColumn("LinkThermal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLinkThermal)
            Me.columnLinkElectrical = New Global.System.Data.DataColumn("LinkElectrical", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLinkElectrical)
            Me.columnLinkThermElectric = New Global.System.Data.DataColumn("LinkThermElectric", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLinkThermElectric)
            Me.columnNode = New Global.System.Data.DataColumn("Node", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNode)
            Me.columnVia = New Global.System.Data.DataColumn("Via", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVia)
            Me.columnPorosity = New Global.System.Data.DataColumn("Porosity", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPorosity)
            Me.columnTemperature.MaxLength = 255
            Me.columnHeatFlux.MaxLength = 255
            Me.columnHeatedVolume.MaxLength = 255
            Me.columnConvection.MaxLength = 255
            Me.columnRadiation.MaxLength = 255
            Me.columnPointSource.MaxLength = 255
            Me.columnVelocity.MaxLength = 255
            Me.columnResistance.MaxLength = 255
            Me.columnVoltage.MaxLength = 255
            Me.columnCurrent.MaxLength = 255
            Me.columnHighlight.MaxLength = 255
            Me.columnBackground.MaxLength = 255
            Me.columnMesh.MaxLength = 255
            Me.columnKeyplane.MaxLength = 255
            Me.columnCoordFrame.MaxLength = 255
            Me.columnMouseover.MaxLength = 255
            Me.columnLinkThermal.MaxLength = 255
            Me.columnLinkElectrical.MaxLength = 255
            Me.columnLinkThermElectric.MaxLength = 255
            Me.columnNode.MaxLength = 255
            Me.columnVia.MaxLength = 255
            Me.columnPorosity.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewColorRow() As ColorRow
            Return CType(Me.NewRow,ColorRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ColorRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ColorRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ColorRowChangedEvent) Is Nothing) Then
                RaiseEvent ColorRowChanged(Me, New ColorRowChangeEvent(CType(e.Row,ColorRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
