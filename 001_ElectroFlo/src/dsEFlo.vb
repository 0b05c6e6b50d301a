' Defines a typed dataset whose tables are reached through typed members, with two typed tables,
' Assembly and Part, built on DataTable. Each table's parameterless constructor builds its columns
' between BeginInit and EndInit. Deserialization and Clone instead rely on InitVars, which looks
' the existing columns up by name and stores them in fields. Assembly rows are keyed by a unique
' Name. Part rows are found by the pair AsmName plus Name, and AddPartRow copies the parent
' Assembly row's first column into the Part row. With Option Strict Off, implicit narrowing
' conversions and late-bound calls compile here without casts.
Option Strict Off
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Component-model serialization finds ShouldSerialize methods by the name that follows the
    ''' prefix. Returning false tells designers and property serializers to skip the matching table
    ''' property. Every method of this form down to ShouldSerializeSolidResistance follows the same
    ''' rule, so the tables are not written out property by property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFluid() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFluidProp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeGroup() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeGroupItem() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeMaterial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeUnit() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeOutput_Parameters() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeTurbulent_Parameters() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeCorrelation() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeBlock() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeConvectionRegion() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeKeyPointMesh() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializePoint() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeVia() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeViaException() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeColor() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeUserKey() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeHeatExchanger() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeBoard() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeBoardLayer() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeBCBlock() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeLink() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeRadiationNetwork() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeHeatedVolume() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' The underscore in names such as Solid_UserTable is part of the property name that the
    ''' ShouldSerialize convention matches. Renaming the property without renaming this method
    ''' breaks the pairing silently: the property would then serialize again.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeSolid_UserTable() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeConvection() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeCoordFrame() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeCurrent() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeHeatFlux() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeNode() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializePointSource() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeRadiation() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeResistance() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeSensor() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeVelocity() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeVoltage() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeSolid() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeTempDepProp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeModel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeOutput_Intervals() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeTransient_Intervals() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeSolver_Parameters() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeTableProp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFan() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFan_QDp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeParaviewObjects() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFBSegment() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFlowBar() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeFBPoint() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeVent() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeInletOutlet() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeSolidResistance() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Handles change notifications for the dataset's table or relation collections. Only a removal
    ''' calls InitVars, so state held for a removed table can be refreshed. Additions and refresh
    ''' actions pass through with no effect.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Acts as the schema provider for XML serialization of the whole dataset. It returns a complex
    ''' type holding a single wildcard in the dataset's namespace. As a side effect, it makes sure
    ''' the dataset's full schema is present in xs exactly once, so repeated calls against the same
    ''' schema set do not add duplicate copies.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' A throwaway instance is built only to read its Namespace and serialized schema. Nothing
        ' from it is kept in xs except the schema object added at the end.
        Dim ds As dsEFlo = New dsEFlo
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        ' The wildcard lets any element from the dataset's namespace appear in the sequence. The
        ' real structure then comes from the schema added to xs rather than from this type.
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' If xs already holds schemas for the same target namespace, each one is written out and
        ' compared byte for byte with this dataset's schema. When an identical one is found, the
        ' method returns early without adding a second copy.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                ' s1 is written once and reused for every comparison. s2 is truncated and
                ' rewritten for each candidate schema.
                dsSchema.Write(s1)
                ' Several schemas can share one target namespace. Every one of them is tried until
                ' one matches or the enumerator runs out.
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Different lengths mean the schemas cannot be equal, so the byte loop is
                    ' skipped for them. For example, a 1200-byte candidate against an 1180-byte s1
                    ' goes straight to the next schema.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' Both streams advance one byte per test, and the loop stops early as soon
                        ' as a pair differs. For two 500-byte streams that first differ at index
                        ' 10, the loop ends with s1.Position at 11, which is not equal to 500.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' s1 only reaches its end when every earlier pair of bytes compared equal.
                        ' That case counts as a match, and the shared complex type is returned.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' Both streams were assigned before the Try, so these checks always pass. The
                ' streams are closed on every exit path, including the early Return inside the
                ' loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' This is reached when xs has no schema for the namespace, or has none that matches byte
        ' for byte. In either case the freshly produced schema is added, and the same wildcard
        ' type is returned.
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class AssemblyDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' The fields cache the table's column objects so the typed properties and row accessors
        ''' avoid lookups by name. They must be reassigned by InitVars whenever the columns are
        ''' recreated, as after deserialization or Clone.
        ''' </summary>
        Private columnName As Global.System.Data.DataColumn
        
        Private columnColorName As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds a standalone table named Assembly. InitClass runs between BeginInit and EndInit,
        ''' so columns and constraints are added while initialization is deferred.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New
            Me.TableName = "Assembly"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only table-level settings from an existing table, not its columns or rows.
        ''' CaseSensitive, Locale and Namespace are copied only where they differ from the owning
        ''' dataset's value, so settings inherited from the dataset stay inherited. Because
        ''' table.DataSet is read directly, a table with no dataset throws a NullReferenceException
        ''' here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string form, so two CultureInfo objects with the same
            ' name count as equal and are not copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base constructor restores columns and rows from the serialized data. InitClass is
        ''' not run, so InitVars has to bind the column fields to the restored columns by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ColorNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColorName
            End Get
        End Property
        
        ''' <summary>
        ''' Count and the default Item property expose the rows with typed access. Item casts each
        ''' row to AssemblyRow, which holds because NewRowFromBuilder creates only that row type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As AssemblyRow
            Get
                Return CType(Me.Rows(index),AssemblyRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events mirror the base RowChanging, RowChanged, RowDeleting and
        ''' RowDeleted events. They are raised from the matching On overrides below, after the base
        ''' handlers have run.
        ''' </summary>
        Public Event AssemblyRowChanging As AssemblyRowChangeEventHandler
        
        Public Event AssemblyRowChanged As AssemblyRowChangeEventHandler
        
        Public Event AssemblyRowDeleting As AssemblyRowChangeEventHandler
        
        Public Event AssemblyRowDeleted As AssemblyRowChangeEventHandler
        
        ''' <summary>
        ''' Adds an already created row, normally one obtained from NewAssemblyRow. A row that
        ''' belongs to another table, or whose Name is null or duplicates an existing one, makes
        ''' Rows.Add throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddAssemblyRow(ByVal row As AssemblyRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row in one call. The array order, Name then ColorName, matches the
        ''' order in which InitClass adds the columns. A repeated Name, compared by the table's
        ''' CaseSensitive setting, violates the unique key and throws on Rows.Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddAssemblyRow(ByVal Name As String, ByVal ColorName As String) As AssemblyRow
            Dim rowAssemblyRow As AssemblyRow = CType(Me.NewRow,AssemblyRow)
            Dim columnValuesArray() As Object = New Object() {Name, ColorName}
            rowAssemblyRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowAssemblyRow)
            Return rowAssemblyRow
        End Function
        
        ''' <summary>
        ''' Looks up the row through the primary key that InitClass sets on Name. It returns Nothing
        ''' when no row has that Name, so callers must check the result before use.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function FindByName(ByVal Name As String) As AssemblyRow
            Return CType(Me.Rows.Find(New Object() {Name}),AssemblyRow)
        End Function
        
        ''' <summary>
        ''' Lets callers use For Each over the table directly. The enumerator yields the rows in the
        ''' order the collection holds them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema into a table made by CreateInstance. InitVars then
        ''' points the column fields at the clone's own columns, so NameColumn on the clone refers
        ''' to the clone's column and not to this table's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As AssemblyDataTable = CType(MyBase.Clone,AssemblyDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Overriding CreateInstance makes Clone and Copy produce AssemblyDataTable rather than a
        ''' plain DataTable, so the cast in Clone succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dsEFlo.AssemblyDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnColorName = MyBase.Columns("ColorName")
        End Sub
        
        ''' <summary>
        ''' Creates both string columns as elements, then makes Name the primary key. This setup is
        ''' what FindByName and the unique check in AddAssemblyRow depend on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnColorName = New Global.System.Data.DataColumn("ColorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorName)
            ' The final True argument marks the constraint as the primary key. That is what lets
            ' Rows.Find in FindByName search on Name.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            ' Name must be present and unique. Strings longer than 50 characters are rejected for
            ' both Name and ColorName when a value is set.
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
            Me.columnColorName.MaxLength = 50
            ' These extended properties record the type and member names the table is bound to.
            ' They belong to the table's metadata and are written with its schema, so they stay in
            ' step with the class names used here.
            Me.ExtendedProperties.Add("Generator_RowClassName", "AssemblyRow")
            Me.ExtendedProperties.Add("Generator_RowEvArgName", "AssemblyRowChangeEvent")
            Me.ExtendedProperties.Add("Generator_RowEvHandlerName", "AssemblyRowChangeEventHandler")
            Me.ExtendedProperties.Add("Generator_TableClassName", "AssemblyDataTable")
            Me.ExtendedProperties.Add("Generator_TableVarName", "tableAssembly")
            Me.ExtendedProperties.Add("Generator_UserTableName", "Assembly")
        End Sub
        
        ''' <summary>
        ''' Creates a detached AssemblyRow that follows this table's schema. The row is not in the
        ''' table until it is passed to AddAssemblyRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function NewAssemblyRow() As AssemblyRow
            Return CType(Me.NewRow,AssemblyRow)
        End Function
        
        ''' <summary>
        ''' DataTable calls this whenever it needs a new row object, so every row in this table is
        ''' an AssemblyRow. That is what keeps the casts in Item and the event overrides valid.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New AssemblyRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base class which row type to use when it creates typed row arrays, so those
        ''' arrays match the rows built in NewRowFromBuilder.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(AssemblyRow)
        End Function
        
        ''' <summary>
        ''' The base handlers run first, then the typed event is raised only when handlers are
        ''' attached. This avoids building an AssemblyRowChangeEvent argument that nobody would
        ''' receive.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.AssemblyRowChangedEvent) Is Nothing) Then
                RaiseEvent AssemblyRowChanged(Me, New AssemblyRowChangeEvent(CType(e.Row,AssemblyRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the change is committed. An exception thrown by a handler here propagates
        ''' out of the operation that changed the row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.AssemblyRowChangingEvent) Is Nothing) Then
                RaiseEvent AssemblyRowChanging(Me, New AssemblyRowChangeEvent(CType(e.Row,AssemblyRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.AssemblyRowDeletedEvent) Is Nothing) Then
                RaiseEvent AssemblyRowDeleted(Me, New AssemblyRowChangeEvent(CType(e.Row,AssemblyRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a delete, while the row's current values can still be read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.AssemblyRowDeletingEvent) Is Nothing) Then
                RaiseEvent AssemblyRowDeleting(Me, New AssemblyRowChangeEvent(CType(e.Row,AssemblyRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove detaches the row at once instead of marking it deleted. The change is
        ''' therefore not tracked for a later AcceptChanges or RejectChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub RemoveAssemblyRow(ByVal row As AssemblyRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Acts as the schema provider for XML serialization of this table on its own. The returned
        ''' type declares an inline schema section followed by a diffgram section, and two fixed
        ''' attributes that name the dataset namespace and the table class. It applies the same
        ''' add-once check to the dataset schema as GetTypedDataSetSchema does.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsEFlo = New dsEFlo
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            ' The first wildcard accepts any number of elements from the XML Schema namespace,
            ' which is where the inline schema goes. Zero is allowed, and Decimal.MaxValue is how
            ' this API expresses unbounded.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            ' Lax processing validates the content only where a schema for it is known and skips
            ' it otherwise.
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard requires exactly one element from the diffgram namespace, which
            ' carries the table's data. MaxOccurs keeps its default of one.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attribute values let a reader confirm which dataset namespace and which table
            ' class the serialized data belongs to.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "AssemblyDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The table schema is checked against xs the same way as in GetTypedDataSetSchema. An
            ' identical schema already present causes an early return, and otherwise the dataset
            ' schema is added.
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
                            
                            ' This has the same byte-by-byte comparison as the dataset-level
                            ' provider. A mismatch stops the loop before s1 reaches its end.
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
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class PartDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds a standalone table named Part, with its columns and constraints set up between
        ''' BeginInit and EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub New()
            MyBase.New
            Me.TableName = "Part"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Follows the same rule as the Assembly copy constructor: only settings that differ from
        ''' the owning dataset are copied, and no columns or rows are taken from the source table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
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
        
        ''' <summary>
        ''' Restored tables get their column fields bound by name through InitVars, because
        ''' InitClass does not run on this path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property ColorNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColorName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        ''' <summary>
        ''' AsmName holds the name of the owning Assembly. AddPartRow fills it from the parent row,
        ''' and it is half of the key used by FindByAsmNameName.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property AsmNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAsmName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public ReadOnly Property CurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCurrent
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)> _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PartRow
            Get
                Return CType(Me.Rows(index),PartRow)
            End Get
        End Property
        
        Public Event PartRowChanging As PartRowChangeEventHandler
        
        Public Event PartRowChanged As PartRowChangeEventHandler
        
        Public Event PartRowDeleting As PartRowChangeEventHandler
        
        Public Event PartRowDeleted As PartRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Sub AddPartRow(ByVal row As PartRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' The parent Assembly row stands in for an AsmName string. When the parent is Nothing, the
        ''' third slot stays Nothing, and the column keeps its default value instead of getting a
        ''' parent name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overloads Function AddPartRow(ByVal ColorName As String, ByVal Name As String, ByVal parentAssemblyRowByAssemblyPart As AssemblyRow, ByVal Current As Boolean) As PartRow
            Dim rowPartRow As PartRow = CType(Me.NewRow,PartRow)
            ' The array positions follow the table's column order, with the third slot reserved
            ' for the parent's key. For example, a parent Assembly row named Main and a part named
            ' R1 give the values ColorName, R1, Main, Current.
            Dim columnValuesArray() As Object = New Object() {ColorName, Name, Nothing, Current}
            If (Not (parentAssemblyRowByAssemblyPart) Is Nothing) Then
                ' Index 0 of an Assembly row is its Name column, the first column InitClass adds.
                ' So the part records the parent's primary-key value and not a reference to the
                ' row object.
                columnValuesArray(2) = parentAssemblyRowByAssemblyPart(0)
            End If
            rowPartRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPartRow)
            Return rowPartRow
        End Function
        
        ''' <summary>
        ''' Rows.Find matches the key values in the order of the table's primary-key columns, so
        ''' AsmName must come before Name here. It returns Nothing when no part matches both values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function FindByAsmNameName(ByVal AsmName As String, ByVal Name As String) As PartRow
            Return CType(Me.Rows.Find(New Object() {AsmName, Name}),PartRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' As with AssemblyDataTable, InitVars rebinds the column fields to the clone's own columns
        ''' after the base Clone copies the schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PartDataTable = CType(MyBase.Clone,PartDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dsEFlo.PartDataTable
        End Function
        
        ''' <summary>
        ''' Binds the four column fields by name. A column missing from the table leaves its field
        ''' as Nothing, and code that uses it later fails.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub InitVars()
            Me.columnColorName = MyBase.Columns("ColorName")
            Me.columnName = MyBase.Columns("Name")
            Me.columnAsmName = MyBase.Columns("AsmName")
            Me.columnCurrent = MyBase.Columns("Current")
        End Sub
        
    End Class
    
End Class
