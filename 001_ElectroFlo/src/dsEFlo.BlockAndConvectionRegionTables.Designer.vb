Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BlockDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddBlockRow(ByVal row As BlockRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddBlockRow(ByVal parentSolidRowBySolidBlock As SolidRow, ByVal ID As Integer, ByVal Y1 As Double, ByVal Z1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal Z2 As Double, ByVal CutOut As Boolean, ByVal X1 As Double, ByVal strInitTemp As String) As BlockRow
            Dim rowBlockRow As BlockRow = CType(Me.NewRow,BlockRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, ID, Y1, Z1, X2, Y2, Z2, CutOut, X1, strInitTemp}
            If (Not (parentSolidRowBySolidBlock) Is Nothing) Then
                columnValuesArray(0) = parentSolidRowBySolidBlock(0)
            End If
            rowBlockRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBlockRow)
            Return rowBlockRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindBySolidNameID(ByVal SolidName As String, ByVal ID As Integer) As BlockRow
            Return CType(Me.Rows.Find(New Object() {SolidName, ID}),BlockRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BlockDataTable = CType(MyBase.Clone,BlockDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BlockDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnSolidName = MyBase.Columns("SolidName")
            Me.columnID = MyBase.Columns("ID")
            Me.columnY1 = MyBase.Columns("Y1")
            Me.columnZ1 = MyBase.Columns("Z1")
            Me.columnX2 = MyBase.Columns("X2")
            Me.columnY2 = MyBase.Columns("Y2")
            Me.columnZ2 = MyBase.Columns("Z2")
            Me.columnCutOut = MyBase.Columns("CutOut")
            Me.columnX1 = MyBase.Columns("X1")
            Me.columnstrInitTemp = MyBase.Columns("strInitTemp")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnSolidName = New Global.System.Data.DataColumn("SolidName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSolidName)
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnY1 = New Global.System.Data.DataColumn("Y1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY1)
            Me.columnZ1 = New Global.System.Data.DataColumn("Z1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ1)
            Me.columnX2 = New Global.System.Data.DataColumn("X2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX2)
            Me.columnY2 = New Global.System.Data.DataColumn("Y2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY2)
            Me.columnZ2 = New Global.System.Data.DataColumn("Z2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ2)
            Me.columnCutOut = New Global.System.Data.DataColumn("CutOut", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCutOut)
            Me.columnX1 = New Global.System.Data.DataColumn("X1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX1)
            Me.columnstrInitTemp = New Global.System.Data.DataColumn("strInitTemp", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInitTemp)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnSolidName, Me.columnID}, true))
            Me.columnSolidName.AllowDBNull = false
            Me.columnSolidName.MaxLength = 50
            Me.columnID.AllowDBNull = false
            Me.columnstrInitTemp.DefaultValue = CType("",String)
            Me.columnstrInitTemp.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewBlockRow() As BlockRow
            Return CType(Me.NewRow,BlockRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BlockRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BlockRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.BlockRowChangedEvent) Is Nothing) Then
                RaiseEvent BlockRowChanged(Me, New BlockRowChangeEvent(CType(e.Row,BlockRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.BlockRowChangingEvent) Is Nothing) Then
                RaiseEvent BlockRowChanging(Me, New BlockRowChangeEvent(CType(e.Row,BlockRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.BlockRowDeletedEvent) Is Nothing) Then
                RaiseEvent BlockRowDeleted(Me, New BlockRowChangeEvent(CType(e.Row,BlockRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.BlockRowDeletingEvent) Is Nothing) Then
                RaiseEvent BlockRowDeleting(Me, New BlockRowChangeEvent(CType(e.Row,BlockRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveBlockRow(ByVal row As BlockRow)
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
            attribute2.FixedValue = "BlockDataTable"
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
    Partial Public Class ConvectionRegionDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnX1 As Global.System.Data.DataColumn
        
        Private columnY1 As Global.System.Data.DataColumn
        
        Private columnZ1 As Global.System.Data.DataColumn
        
        Private columnX2 As Global.System.Data.DataColumn
        
        Private columnY2 As Global.System.Data.DataColumn
        
        Private columnZ2 As Global.System.Data.DataColumn
        
        Private columnHidden As Global.System.Data.DataColumn
        
        Private columnDataSW As Global.System.Data.DataColumn
        
        Private columnInclude As Global.System.Data.DataColumn
        
        Private columnHvalue As Global.System.Data.DataColumn
        
        Private columnCharLength As Global.System.Data.DataColumn
        
        Private columnTambSW As Global.System.Data.DataColumn
        
        Private columnTambient As Global.System.Data.DataColumn
        
        Private columnCorrelName As Global.System.Data.DataColumn
        
        Private columnCorrSW As Global.System.Data.DataColumn
        
        Private columnVelocity As Global.System.Data.DataColumn
        
        Private columnTNodeName As Global.System.Data.DataColumn
        
        Private columnXDir As Global.System.Data.DataColumn
        
        Private columnYDir As Global.System.Data.DataColumn
        
        Private columnZDir As Global.System.Data.DataColumn
        
        Private columnTolerance As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ConvectionRegion"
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
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property X1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnX1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Y1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnY1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Z1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property X2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnX2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Y2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnY2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Z2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HiddenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHidden
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DataSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IncludeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInclude
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HvalueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHvalue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CharLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCharLength
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TambSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTambSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TambientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTambient
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CorrelNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCorrelName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CorrSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCorrSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VelocityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVelocity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TNodeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTNodeName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property XDirColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXDir
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property YDirColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnYDir
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ZDirColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZDir
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ToleranceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTolerance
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As ConvectionRegionRow
            Get
                Return CType(Me.Rows(index),ConvectionRegionRow)
            End Get
        End Property
        
        Public Event ConvectionRegionRowChanging As ConvectionRegionRowChangeEventHandler
        
        Public Event ConvectionRegionRowChanged As ConvectionRegionRowChangeEventHandler
        
        Public Event ConvectionRegionRowDeleting As ConvectionRegionRowChangeEventHandler
        
        Public Event ConvectionRegionRowDeleted As ConvectionRegionRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddConvectionRegionRow(ByVal row As ConvectionRegionRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddConvectionRegionRow(ByVal Name As String, ByVal Type As String, ByVal X1 As Double, ByVal Y1 As Double, ByVal Z1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal Z2 As Double, ByVal Hidden As Boolean, ByVal DataSW As Byte, ByVal Include As Boolean, ByVal Hvalue As Single, ByVal CharLength As Single, ByVal TambSW As Byte, ByVal Tambient As Single, ByVal CorrelName As String, ByVal CorrSW As Byte, ByVal Velocity As Single, ByVal TNodeName As String, ByVal XDir As Boolean, ByVal YDir As Boolean, ByVal ZDir As Boolean, ByVal Tolerance As Single) As ConvectionRegionRow
            Dim rowConvectionRegionRow As ConvectionRegionRow = CType(Me.NewRow,ConvectionRegionRow)
            Dim columnValuesArray() As Object = New Object() {Name, Type, X1, Y1, Z1, X2, Y2, Z2, Hidden, DataSW, Include, Hvalue, CharLength, TambSW, Tambient, CorrelName, CorrSW, Velocity, TNodeName, XDir, YDir, ZDir, Tolerance}
            rowConvectionRegionRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowConvectionRegionRow)
            Return rowConvectionRegionRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As ConvectionRegionRow
            Return CType(Me.Rows.Find(New Object() {Name}),ConvectionRegionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ConvectionRegionDataTable = CType(MyBase.Clone,ConvectionRegionDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ConvectionRegionDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnType = MyBase.Columns("Type")
            Me.columnX1 = MyBase.Columns("X1")
            Me.columnY1 = MyBase.Columns("Y1")
            Me.columnZ1 = MyBase.Columns("Z1")
            Me.columnX2 = MyBase.Columns("X2")
            Me.columnY2 = MyBase.Columns("Y2")
            Me.columnZ2 = MyBase.Columns("Z2")
            Me.columnHidden = MyBase.Columns("Hidden")
            Me.columnDataSW = MyBase.Columns("DataSW")
            Me.columnInclude = MyBase.Columns("Include")
            Me.columnHvalue = MyBase.Columns("Hvalue")
            Me.columnCharLength = MyBase.Columns("CharLength")
            Me.columnTambSW = MyBase.Columns("TambSW")
            Me.columnTambient = MyBase.Columns("Tambient")
            Me.columnCorrelName = MyBase.Columns("CorrelName")
            Me.columnCorrSW = MyBase.Columns("CorrSW")
            Me.columnVelocity = MyBase.Columns("Velocity")
            Me.columnTNodeName = MyBase.Columns("TNodeName")
            Me.columnXDir = MyBase.Columns("XDir")
            Me.columnYDir = MyBase.Columns("YDir")
            Me.columnZDir = MyBase.Columns("ZDir")
            Me.columnTolerance = MyBase.Columns("Tolerance")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnX1 = New Global.System.Data.DataColumn("X1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX1)
            Me.columnY1 = New Global.System.Data.DataColumn("Y1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY1)
            Me.columnZ1 = New Global.System.Data.DataColumn("Z1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ1)
            Me.columnX2 = New Global.System.Data.DataColumn("X2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX2)
            Me.columnY2 = New Global.System.Data.DataColumn("Y2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY2)
            Me.columnZ2 = New Global.System.Data.DataColumn("Z2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ2)
            Me.columnHidden = New Global.System.Data.DataColumn("Hidden", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHidden)
            Me.columnDataSW = New Global.System.Data.DataColumn("DataSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataSW)
            Me.columnInclude = New Global.System.Data.DataColumn("Include", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInclude)
            Me.columnHvalue = New Global.System.Data.DataColumn("Hvalue", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHvalue)
            Me.columnCharLength = New Global.System.Data.DataColumn("CharLength", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCharLength)
            Me.columnTambSW = New Global.System.Data.DataColumn("TambSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTambSW)
            Me.columnTambient = New Global.System.Data.DataColumn("Tambient", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTambient)
            Me.columnCorrelName = New Global.System.Data.DataColumn("CorrelName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrelName)
            Me.columnCorrSW = New Global.System.Data.DataColumn("CorrSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrSW)
            Me.columnVelocity = New Global.System.Data.DataColumn("Velocity", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVelocity)
            Me.columnTNodeName = New Global.System.Data.DataColumn("TNodeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTNodeName)
            Me.columnXDir = New Global.System.Data.DataColumn("XDir", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXDir)
            Me.columnYDir = New Global.System.Data.DataColumn("YDir", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnYDir)
            Me.columnZDir = New Global.System.Data.DataColumn("ZDir", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZDir)
            Me.columnTolerance = New Global.System.Data.DataColumn("Tolerance", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTolerance)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
            Me.columnType.MaxLength = 50
            Me.columnCorrelName.MaxLength = 50
            Me.columnTNodeName.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewConvectionRegionRow() As ConvectionRegionRow
            Return CType(Me.NewRow,ConvectionRegionRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ConvectionRegionRow(builder)
        End Function
        
    End Class
    
End Class
