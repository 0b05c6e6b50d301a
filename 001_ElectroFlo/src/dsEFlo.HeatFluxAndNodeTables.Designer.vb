Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class HeatFluxDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddHeatFluxRow(ByVal row As dsEFlo.HeatFluxRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddHeatFluxRow( _
                    ByVal Name As String,  _
                    ByVal Type As String,  _
                    ByVal X1 As Double,  _
                    ByVal Y1 As Double,  _
                    ByVal Z1 As Double,  _
                    ByVal X2 As Double,  _
                    ByVal Y2 As Double,  _
                    ByVal Z2 As Double,  _
                    ByVal Hidden As String,  _
                    ByVal DataSW As Byte,  _
                    ByVal Include As String,  _
                    ByVal Unit As String,  _
                    ByVal PlaneSW As Byte,  _
                    ByVal Direction As Byte,  _
                    ByVal HFlux As Single) As dsEFlo.HeatFluxRow
            Dim rowHeatFluxRow As dsEFlo.HeatFluxRow = CType(Me.NewRow,dsEFlo.HeatFluxRow)
            Dim columnValuesArray() As Object = New Object() {Name, Type, X1, Y1, Z1, X2, Y2, Z2, Hidden, DataSW, Include, Unit, PlaneSW, Direction, HFlux}
            rowHeatFluxRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowHeatFluxRow)
            Return rowHeatFluxRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As dsEFlo.HeatFluxRow
            Return CType(Me.Rows.Find(New Object() {Name}),dsEFlo.HeatFluxRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dsEFlo.HeatFluxDataTable = CType(MyBase.Clone,dsEFlo.HeatFluxDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dsEFlo.HeatFluxDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = Me.Columns("Name")
            Me.columnType = Me.Columns("Type")
            Me.columnX1 = Me.Columns("X1")
            Me.columnY1 = Me.Columns("Y1")
            Me.columnZ1 = Me.Columns("Z1")
            Me.columnX2 = Me.Columns("X2")
            Me.columnY2 = Me.Columns("Y2")
            Me.columnZ2 = Me.Columns("Z2")
            Me.columnHidden = Me.Columns("Hidden")
            Me.columnDataSW = Me.Columns("DataSW")
            Me.columnInclude = Me.Columns("Include")
            Me.columnUnit = Me.Columns("Unit")
            Me.columnPlaneSW = Me.Columns("PlaneSW")
            Me.columnDirection = Me.Columns("Direction")
            Me.columnHFlux = Me.Columns("HFlux")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnName)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnType)
            Me.columnX1 = New Global.System.Data.DataColumn("X1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnX1)
            Me.columnY1 = New Global.System.Data.DataColumn("Y1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnY1)
            Me.columnZ1 = New Global.System.Data.DataColumn("Z1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnZ1)
            Me.columnX2 = New Global.System.Data.DataColumn("X2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnX2)
            Me.columnY2 = New Global.System.Data.DataColumn("Y2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnY2)
            Me.columnZ2 = New Global.System.Data.DataColumn("Z2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnZ2)
            Me.columnHidden = New Global.System.Data.DataColumn("Hidden", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnHidden)
            Me.columnDataSW = New Global.System.Data.DataColumn("DataSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDataSW)
            Me.columnInclude = New Global.System.Data.DataColumn("Include", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnInclude)
            Me.columnUnit = New Global.System.Data.DataColumn("Unit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnUnit)
            Me.columnPlaneSW = New Global.System.Data.DataColumn("PlaneSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnPlaneSW)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDirection)
            Me.columnHFlux = New Global.System.Data.DataColumn("HFlux", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnHFlux)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
            Me.columnType.MaxLength = 50
            Me.columnHidden.MaxLength = 50
            Me.columnInclude.MaxLength = 50
            Me.columnUnit.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewHeatFluxRow() As dsEFlo.HeatFluxRow
            Return CType(Me.NewRow,dsEFlo.HeatFluxRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dsEFlo.HeatFluxRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dsEFlo.HeatFluxRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.HeatFluxRowChangedEvent) Is Nothing) Then
                RaiseEvent HeatFluxRowChanged(Me, New HeatFluxRowChangeEvent(CType(e.Row,dsEFlo.HeatFluxRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.HeatFluxRowChangingEvent) Is Nothing) Then
                RaiseEvent HeatFluxRowChanging(Me, New HeatFluxRowChangeEvent(CType(e.Row,dsEFlo.HeatFluxRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.HeatFluxRowDeletedEvent) Is Nothing) Then
                RaiseEvent HeatFluxRowDeleted(Me, New HeatFluxRowChangeEvent(CType(e.Row,dsEFlo.HeatFluxRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.HeatFluxRowDeletingEvent) Is Nothing) Then
                RaiseEvent HeatFluxRowDeleting(Me, New HeatFluxRowChangeEvent(CType(e.Row,dsEFlo.HeatFluxRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveHeatFluxRow(ByVal row As dsEFlo.HeatFluxRow)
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
            attribute2.FixedValue = "HeatFluxDataTable"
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
    Partial Public Class NodeDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnX As Global.System.Data.DataColumn
        
        Private columnY As Global.System.Data.DataColumn
        
        Private columnZ As Global.System.Data.DataColumn
        
        Private columnHidden As Global.System.Data.DataColumn
        
        Private columnCrdFrmName As Global.System.Data.DataColumn
        
        Private columnCapacitanceSW As Global.System.Data.DataColumn
        
        Private columnVolumeMaterialSW As Global.System.Data.DataColumn
        
        Private columnMass As Global.System.Data.DataColumn
        
        Private columnSpecificHeat As Global.System.Data.DataColumn
        
        Private columnVolume As Global.System.Data.DataColumn
        
        Private columnMatName As Global.System.Data.DataColumn
        
        Private columnAsmName As Global.System.Data.DataColumn
        
        Private columnPartName As Global.System.Data.DataColumn
        
        Private columnFixed_Temperature As Global.System.Data.DataColumn
        
        Private columnTemperature As Global.System.Data.DataColumn
        
        Private columnHeat As Global.System.Data.DataColumn
        
        Private columnTempDataSW As Global.System.Data.DataColumn
        
        Private columnHeatDataSW As Global.System.Data.DataColumn
        
        Private columnCurrent As Global.System.Data.DataColumn
        
        Private columnVoltage As Global.System.Data.DataColumn
        
        Private columnCurrentDataSW As Global.System.Data.DataColumn
        
        Private columnVoltageDataSW As Global.System.Data.DataColumn
        
        Private columnblnElectrical As Global.System.Data.DataColumn
        
        Private columnblnVoltage As Global.System.Data.DataColumn
        
        Private columnblnExternal As Global.System.Data.DataColumn
        
        Private columnExternalID As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Node"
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
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property XColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property YColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnY
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HiddenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHidden
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CrdFrmNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCrdFrmName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CapacitanceSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCapacitanceSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VolumeMaterialSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVolumeMaterialSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMass
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SpecificHeatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecificHeat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VolumeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVolume
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AsmNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAsmName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PartNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPartName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Fixed_TemperatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFixed_Temperature
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TemperatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperature
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempDataSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTempDataSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HeatDataSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHeatDataSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CurrentDataSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrentDataSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VoltageDataSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltageDataSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property blnElectricalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnElectrical
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property blnVoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnVoltage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property blnExternalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnExternal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ExternalIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnExternalID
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As NodeRow
            Get
                Return CType(Me.Rows(index),NodeRow)
            End Get
        End Property
        
        Public Event NodeRowChanging As NodeRowChangeEventHandler
        
        Public Event NodeRowChanged As NodeRowChangeEventHandler
        
        Public Event NodeRowDeleting As NodeRowChangeEventHandler
        
        Public Event NodeRowDeleted As NodeRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddNodeRow(ByVal row As NodeRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddNodeRow( _
                    ByVal Name As String,  _
                    ByVal X As Double,  _
                    ByVal Y As Double,  _
                    ByVal Z As Double,  _
                    ByVal Hidden As Boolean,  _
                    ByVal CrdFrmName As String,  _
                    ByVal CapacitanceSW As Boolean,  _
                    ByVal VolumeMaterialSW As Boolean,  _
                    ByVal Mass As Single,  _
                    ByVal SpecificHeat As Single,  _
                    ByVal Volume As Single,  _
                    ByVal MatName As String,  _
                    ByVal AsmName As String,  _
                    ByVal PartName As String,  _
                    ByVal Fixed_Temperature As Boolean,  _
                    ByVal Temperature As Single,  _
                    ByVal Heat As Single,  _
                    ByVal TempDataSW As Byte,  _
                    ByVal HeatDataSW As Byte,  _
                    ByVal Current As Single,  _
                    ByVal Voltage As Single,  _
                    ByVal CurrentDataSW As Byte,  _
                    ByVal VoltageDataSW As Byte,  _
                    ByVal blnElectrical As Boolean,  _
                    ByVal blnVoltage As Boolean,  _
                    ByVal blnExternal As Boolean,  _
                    ByVal ExternalID As Short) As NodeRow
            Dim rowNodeRow As NodeRow = CType(Me.NewRow,NodeRow)
            Dim columnValuesArray() As Object = New Object() {Name, X, Y, Z, Hidden, CrdFrmName, CapacitanceSW, VolumeMaterialSW, Mass, SpecificHeat, Volume, MatName, AsmName, PartName, Fixed_Temperature, Temperature, Heat, TempDataSW, HeatDataSW, Current, Voltage, CurrentDataSW, VoltageDataSW, blnElectrical, blnVoltage, blnExternal, ExternalID}
            rowNodeRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowNodeRow)
            Return rowNodeRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As NodeRow
            Return CType(Me.Rows.Find(New Object() {Name}),NodeRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As NodeDataTable = CType(MyBase.Clone,NodeDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New NodeDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = Me.Columns("Name")
            Me.columnX = Me.Columns("X")
            Me.columnY = Me.Columns("Y")
            Me.columnZ = Me.Columns("Z")
            Me.columnHidden = Me.Columns("Hidden")
            Me.columnCrdFrmName = Me.Columns("CrdFrmName")
            Me.columnCapacitanceSW = Me.Columns("CapacitanceSW")
            Me.columnVolumeMaterialSW = Me.Columns("VolumeMaterialSW")
            Me.columnMass = Me.Columns("Mass")
            Me.columnSpecificHeat = Me.Columns("SpecificHeat")
            Me.columnVolume = Me.Columns("Volume")
            Me.columnMatName = Me.Columns("MatName")
            Me.columnAsmName = Me.Columns("AsmName")
            Me.columnPartName = Me.Columns("PartName")
            Me.columnFixed_Temperature = Me.Columns("Fixed_Temperature")
            Me.columnTemperature = Me.Columns("Temperature")
            Me.columnHeat = Me.Columns("Heat")
            Me.columnTempDataSW = Me.Columns("TempDataSW")
            Me.columnHeatDataSW = Me.Columns("HeatDataSW")
            Me.columnCurrent = Me.Columns("Current")
            Me.columnVoltage = Me.Columns("Voltage")
            Me.columnCurrentDataSW = Me.Columns("CurrentDataSW")
            Me.columnVoltageDataSW = Me.Columns("VoltageDataSW")
            Me.columnblnElectrical = Me.Columns("blnElectrical")
            Me.columnblnVoltage = Me.Columns("blnVoltage")
            Me.columnblnExternal = Me.Columns("blnExternal")
            Me.columnExternalID = Me.Columns("ExternalID")
        End Sub
        
    End Class
    
End Class
