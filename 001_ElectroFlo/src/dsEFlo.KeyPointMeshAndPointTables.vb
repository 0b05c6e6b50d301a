' Defines strongly typed DataTable classes nested inside the dsEFlo DataSet, where each table
' keeps typed references to its columns and hands out typed rows. A table built with its
' parameterless constructor creates its columns and key constraint through InitClass. Tables
' rebuilt by deserialization or Clone instead rebind those references by column name through
' InitVars. Row change and delete notifications from the base DataTable are relayed as typed
' events that carry the typed row and the action. For XML serialization, GetTypedTableSchema
' describes a table as a complex type and adds the dataset's schema to the caller's XmlSchemaSet
' when no matching copy is found there.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Data
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

Partial Public Class dsEFlo
    Inherits DataSet
    
    Partial Public Class ConvectionRegionDataTable
        Inherits DataTable
        
        ''' <summary>
        ''' Returning the typed row class lets DataTable build row arrays, such as the results of
        ''' Select, as ConvectionRegionRow arrays instead of plain DataRow arrays.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ConvectionRegionRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call comes first, so handlers attached to the plain RowChanged event run
            ' before the typed event below.
            MyBase.OnRowChanged(e)
            ' ConvectionRegionRowChangedEvent is the delegate field Visual Basic declares behind
            ' the event. Testing it for Nothing avoids building the typed argument when no handler
            ' is attached.
            If (Not (Me.ConvectionRegionRowChangedEvent) Is Nothing) Then
                ' The cast assumes every row in this table is a ConvectionRegionRow, which holds
                ' because rows are created through the table's row builder.
                RaiseEvent ConvectionRegionRowChanged(Me, New ConvectionRegionRowChangeEvent(CType(e.Row,ConvectionRegionRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            ' Changing handlers run before the change is committed, so a handler that throws stops
            ' the change from being applied.
            MyBase.OnRowChanging(e)
            If (Not (Me.ConvectionRegionRowChangingEvent) Is Nothing) Then
                RaiseEvent ConvectionRegionRowChanging(Me, New ConvectionRegionRowChangeEvent(CType(e.Row,ConvectionRegionRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            ' Deleted handlers receive a row already in the Deleted state, so reading its current
            ' column values there throws.
            MyBase.OnRowDeleted(e)
            If (Not (Me.ConvectionRegionRowDeletedEvent) Is Nothing) Then
                RaiseEvent ConvectionRegionRowDeleted(Me, New ConvectionRegionRowChangeEvent(CType(e.Row,ConvectionRegionRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            ' Deleting handlers run while the row still holds its values, which makes this the
            ' place to inspect a row before it goes.
            MyBase.OnRowDeleting(e)
            If (Not (Me.ConvectionRegionRowDeletingEvent) Is Nothing) Then
                RaiseEvent ConvectionRegionRowDeleting(Me, New ConvectionRegionRowChangeEvent(CType(e.Row,ConvectionRegionRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveConvectionRegionRow(ByVal row As ConvectionRegionRow)
            Me.Rows.Remove(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
            Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
            Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
            ' A whole dsEFlo instance is constructed on every call, solely to read its Namespace
            ' and its serializable schema.
            Dim ds As dsEFlo = New dsEFlo()
            Dim any1 As XmlSchemaAny = New XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' MinOccurs 0 with MaxOccurs Decimal.MaxValue makes the inline schema elements
            ' optional and unbounded.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As XmlSchemaAny = New XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one diffgram element
            ' after the schema elements.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ConvectionRegionDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
            ' The dataset schema is compared against schemas already in the set only when that
            ' target namespace is present. Otherwise control falls straight through to xs.Add.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As MemoryStream = New MemoryStream()
                Dim s2 As MemoryStream = New MemoryStream()
                Try 
                    Dim schema As XmlSchema = Nothing
                    ' The dataset schema is written once into s1, and each candidate schema with
                    ' the same target namespace is written into s2 for comparison.
                    dsSchema.Write(s1)
                    Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,XmlSchema)
                        ' Truncating s2 before each write keeps a previous, longer candidate from
                        ' leaving trailing bytes that would distort the length and content check.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Streams of different lengths cannot match, so the byte loop is skipped.
                        ' For example, 1200 bytes against 1180 bytes moves straight on to the next
                        ' schema.
                        If (s1.Length = s2.Length) Then
                            ' Write leaves both streams positioned at their end, so both are
                            ' rewound before the bytes are read back.
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop body is empty because all the work happens in the
                            ' condition. Each pass reads one byte from each stream, keeping the
                            ' two in step until a pair differs or s1 runs out.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so the type is returned
                            ' without adding the dataset schema a second time.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams on every exit path, including the
                    ' early Return inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate passed the comparison. The
            ' dataset schema is then added before the table type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class KeyPointMeshDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Each column field is set either by InitClass on a new table or by InitVars after
        ''' deserialization or Clone. The typed properties and the Find method read these fields
        ''' rather than looking columns up by name.
        ''' </summary>
        Private columnIndex As DataColumn
        
        Private columnMethod As DataColumn
        
        Private columnNumCVs As DataColumn
        
        Private columnRatio As DataColumn
        
        Private columnThickL As DataColumn
        
        Private columnThickR As DataColumn
        
        Private columnGradeL As DataColumn
        
        Private columnGradeR As DataColumn
        
        Private columnDxMax As DataColumn
        
        Private columnDirection As DataColumn
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            ' BeginInit and EndInit bracket the creation of the columns and the key constraint in
            ' InitClass.
            MyBase.New
            Me.TableName = "KeyPointMesh"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As DataTable)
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
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the columns from the serialized data. InitVars then
            ' binds the fields to them, whereas InitClass would try to add columns with names that
            ' are already taken.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IndexColumn() As DataColumn
            Get
                Return Me.columnIndex
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MethodColumn() As DataColumn
            Get
                Return Me.columnMethod
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NumCVsColumn() As DataColumn
            Get
                Return Me.columnNumCVs
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RatioColumn() As DataColumn
            Get
                Return Me.columnRatio
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThickLColumn() As DataColumn
            Get
                Return Me.columnThickL
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThickRColumn() As DataColumn
            Get
                Return Me.columnThickR
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GradeLColumn() As DataColumn
            Get
                Return Me.columnGradeL
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GradeRColumn() As DataColumn
            Get
                Return Me.columnGradeR
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DxMaxColumn() As DataColumn
            Get
                Return Me.columnDxMax
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DirectionColumn() As DataColumn
            Get
                Return Me.columnDirection
            End Get
        End Property
        
        ''' <summary>
        ''' Browsable(false) hides the property from designers and property grids. Rows.Count
        ''' includes rows that are deleted but not yet accepted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As KeyPointMeshRow
            Get
                Return CType(Me.Rows(index),KeyPointMeshRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The typed events mirror the base row events and are raised from the OnRow overrides
        ''' further down, and only when a handler is attached.
        ''' </summary>
        Public Event KeyPointMeshRowChanging As KeyPointMeshRowChangeEventHandler
        
        Public Event KeyPointMeshRowChanged As KeyPointMeshRowChangeEventHandler
        
        Public Event KeyPointMeshRowDeleting As KeyPointMeshRowChangeEventHandler
        
        Public Event KeyPointMeshRowDeleted As KeyPointMeshRowChangeEventHandler
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddKeyPointMeshRow(ByVal row As KeyPointMeshRow)
            Me.Rows.Add(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddKeyPointMeshRow(ByVal Index As Short, ByVal Method As Byte, ByVal NumCVs As Short, ByVal Ratio As Single, ByVal ThickL As Single, ByVal ThickR As Single, ByVal GradeL As Single, ByVal GradeR As Single, ByVal DxMax As Single, ByVal Direction As String) As KeyPointMeshRow
            Dim rowKeyPointMeshRow As KeyPointMeshRow = CType(Me.NewRow,KeyPointMeshRow)
            ' ItemArray assigns values by position, so this order must match the column order
            ' created in InitClass.
            Dim columnValuesArray() As Object = New Object() {Index, Method, NumCVs, Ratio, ThickL, ThickR, GradeL, GradeR, DxMax, Direction}
            ' A Direction longer than 50 characters fails here, when the value is assigned, before
            ' the row is added.
            rowKeyPointMeshRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowKeyPointMeshRow)
            Return rowKeyPointMeshRow
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByIndexDirection(ByVal Index As Short, ByVal Direction As String) As KeyPointMeshRow
            Return CType(Me.Rows.Find(New Object() {Index, Direction}),KeyPointMeshRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As DataTable
            Dim cln As KeyPointMeshDataTable = CType(MyBase.Clone,KeyPointMeshDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As DataTable
            Return New KeyPointMeshDataTable
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnIndex = MyBase.Columns("Index")
            Me.columnMethod = MyBase.Columns("Method")
            Me.columnNumCVs = MyBase.Columns("NumCVs")
            Me.columnRatio = MyBase.Columns("Ratio")
            Me.columnThickL = MyBase.Columns("ThickL")
            Me.columnThickR = MyBase.Columns("ThickR")
            Me.columnGradeL = MyBase.Columns("GradeL")
            Me.columnGradeR = MyBase.Columns("GradeR")
            Me.columnDxMax = MyBase.Columns("DxMax")
            Me.columnDirection = MyBase.Columns("Direction")
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnIndex = New DataColumn("Index", GetType(Short), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndex)
            Me.columnMethod = New DataColumn("Method", GetType(Byte), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMethod)
            Me.columnNumCVs = New DataColumn("NumCVs", GetType(Short), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumCVs)
            Me.columnRatio = New DataColumn("Ratio", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRatio)
            Me.columnThickL = New DataColumn("ThickL", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThickL)
            Me.columnThickR = New DataColumn("ThickR", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThickR)
            Me.columnGradeL = New DataColumn("GradeL", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGradeL)
            Me.columnGradeR = New DataColumn("GradeR", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGradeR)
            Me.columnDxMax = New DataColumn("DxMax", GetType(Single), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDxMax)
            Me.columnDirection = New DataColumn("Direction", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            ' Passing true makes the Index and Direction pair the table's primary key, which
            ' Rows.Find in FindByIndexDirection relies on. Whether two Direction values that
            ' differ only in case clash depends on CaseSensitive.
            Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnIndex, Me.columnDirection}, true))
            ' Both key columns reject DBNull, so a row missing either key value cannot be added.
            Me.columnIndex.AllowDBNull = false
            Me.columnDirection.AllowDBNull = false
            Me.columnDirection.MaxLength = 50
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewKeyPointMeshRow() As KeyPointMeshRow
            Return CType(Me.NewRow,KeyPointMeshRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New KeyPointMeshRow(builder)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(KeyPointMeshRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.KeyPointMeshRowChangedEvent) Is Nothing) Then
                RaiseEvent KeyPointMeshRowChanged(Me, New KeyPointMeshRowChangeEvent(CType(e.Row,KeyPointMeshRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.KeyPointMeshRowChangingEvent) Is Nothing) Then
                RaiseEvent KeyPointMeshRowChanging(Me, New KeyPointMeshRowChangeEvent(CType(e.Row,KeyPointMeshRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.KeyPointMeshRowDeletedEvent) Is Nothing) Then
                RaiseEvent KeyPointMeshRowDeleted(Me, New KeyPointMeshRowChangeEvent(CType(e.Row,KeyPointMeshRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.KeyPointMeshRowDeletingEvent) Is Nothing) Then
                RaiseEvent KeyPointMeshRowDeleting(Me, New KeyPointMeshRowChangeEvent(CType(e.Row,KeyPointMeshRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveKeyPointMeshRow(ByVal row As KeyPointMeshRow)
            Me.Rows.Remove(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
            Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
            Dim sequence As XmlSchemaSequence = New XmlSchemaSequence()
            Dim ds As dsEFlo = New dsEFlo()
            Dim any1 As XmlSchemaAny = New XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As XmlSchemaAny = New XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "KeyPointMeshDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As MemoryStream = New MemoryStream()
                Dim s2 As MemoryStream = New MemoryStream()
                Try 
                    Dim schema As XmlSchema = Nothing
                    ' The dataset schema is serialized once, and each candidate is serialized into
                    ' the reused s2 stream for comparison.
                    dsSchema.Write(s1)
                    Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The empty loop advances both streams in step until the bytes differ
                            ' or s1 is exhausted.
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
            ' Reached when no existing schema passed the comparison or the namespace was absent.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class PointDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable
        
        ''' <summary>
        ''' Column fields for the Point table, read by the typed column properties and by
        ''' FindByTypeNameID through the row lookup.
        ''' </summary>
        Private columnType As DataColumn
        
        Private columnName As DataColumn
        
        Private columnID As DataColumn
        
        Private columnX As DataColumn
        
        Private columnY As DataColumn
        
        Private columnZ As DataColumn
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Point"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As DataTable)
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
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the serialized columns, and InitVars binds the fields
            ' to them by name.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TypeColumn() As DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property XColumn() As DataColumn
            Get
                Return Me.columnX
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property YColumn() As DataColumn
            Get
                Return Me.columnY
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ZColumn() As DataColumn
            Get
                Return Me.columnZ
            End Get
        End Property
        
        ''' <summary>
        ''' The count covers rows in every state, including deleted rows that have not yet been
        ''' accepted.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PointRow
            Get
                Return CType(Me.Rows(index),PointRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the base row events, raised with PointRow arguments.
        ''' </summary>
        Public Event PointRowChanging As PointRowChangeEventHandler
        
        Public Event PointRowChanged As PointRowChangeEventHandler
        
        Public Event PointRowDeleting As PointRowChangeEventHandler
        
        Public Event PointRowDeleted As PointRowChangeEventHandler
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPointRow(ByVal row As PointRow)
            Me.Rows.Add(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPointRow(ByVal Type As String, ByVal Name As String, ByVal ID As Short, ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As PointRow
            Dim rowPointRow As PointRow = CType(Me.NewRow,PointRow)
            Dim columnValuesArray() As Object = New Object() {Type, Name, ID, X, Y, Z}
            rowPointRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPointRow)
            Return rowPointRow
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByTypeNameID(ByVal Type As String, ByVal Name As String, ByVal ID As Short) As PointRow
            Return CType(Me.Rows.Find(New Object() {Type, Name, ID}),PointRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
    End Class
    
End Class
