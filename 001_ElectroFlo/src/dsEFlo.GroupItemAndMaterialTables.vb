' Defines typed ADO.NET tables nested in the dsEFlo DataSet: a schema hook for the group table, a
' group-item table keyed on three strings, and a material table keyed on its name with numeric
' property columns. The group-item and material tables build their columns in InitClass when
' constructed, and InitVars rebinds the cached column fields by name after deserialization or
' cloning, so the typed properties read the DataColumn objects the base table holds. The base
' NewRow routes through NewRowFromBuilder to produce the typed row classes. The Add overloads fill
' ItemArray in column order, and the Find methods rely on the primary key that the unique
' constraint sets. Base row notifications are raised again as typed events after the base handler
' runs, and GetTypedTableSchema adds the dataset schema to a shared schema set unless an identical
' copy is already there.
Option Strict Off
Option Explicit On


Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class GroupDataTable
        Inherits Global.System.Data.DataTable
        
        ''' <summary>
        ''' Schema provider for XML serialization: returns a complex type describing the table as
        ''' open content, and registers the whole dsEFlo schema in xs as a side effect so references
        ''' to the table type resolve.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' A throwaway dsEFlo instance is created only to read its Namespace and serializable
            ' schema; no data from it is used.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsEFlo = New dsEFlo
            ' The first wildcard admits any number of elements from the XML Schema namespace, zero
            ' included, so an inline schema may or may not precede the data.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard requires exactly one element from the DataSet diffgram
            ' namespace, which carries the row data; Lax means it is validated only where a
            ' matching declaration is available.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attributes tie the type to this dataset's namespace and to the table class
            ' name, letting a reader map the XML back to this typed table.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "GroupDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The complete dataset schema is what gets registered, not just this table's fragment.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When xs already holds schemas for the same target namespace, each one is compared
            ' with this one by serialized bytes, so repeated calls for the several tables of one
            ' dataset don't add the same schema twice.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' s1 is written once and reused as the reference copy; s2 is truncated and
                    ' rewritten for each candidate schema.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Unequal lengths rule a candidate out without reading any bytes; for
                        ' example 2048 bytes against 2050 moves straight to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step and stops at the first unequal pair or at
                            ' the end of s1; the body is empty because ReadByte itself advances
                            ' the positions.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 is taken as an identical schema already in
                            ' the set, so the type returns early and xs is left unchanged.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally releases both memory streams whether the search returned early,
                    ' ran out of candidates or threw.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no schema for the namespace exists or none matched byte for byte, so
            ' the dataset schema is added before returning.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class GroupItemDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' The column fields are cached references to the table's own columns; the constructors and
        ''' Clone keep them in step with Columns through InitClass or InitVars.
        ''' </summary>
        Private columnGroupName As Global.System.Data.DataColumn
        
        Private columnObjName As Global.System.Data.DataColumn
        
        Private columnObjType As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Default constructor: InitClass runs between BeginInit and EndInit, so the columns and
        ''' the three-column key constraint are set up as one initialization batch.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "GroupItem"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Builds an empty shell from an existing table's settings; no columns are created here, so
        ''' the column fields stay Nothing until InitVars runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Each setting is copied only when the source table overrides its dataset's value, so
            ' settings that weren't overridden keep following the dataset once this table is added
            ' to one. The source table must belong to a DataSet, because table.DataSet is read
            ' without a check.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, since they have no
            ' dataset-level counterpart to inherit.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Deserialization constructor: the base restores the columns and rows from info, so
        ''' InitVars only has to point the cached fields at the restored columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGroupName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ObjNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ObjTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObjType
            End Get
        End Property
        
        ''' <summary>
        ''' Hidden from property browsers; it returns Rows.Count, which includes rows marked as
        ''' deleted but not yet accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the base row at index to the typed row; an index outside 0 to Count - 1 fails in
        ''' Rows before the cast is reached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GroupItemRow
            Get
                Return CType(Me.Rows(index),GroupItemRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The typed events carry the row already cast to GroupItemRow; they fire from the On...
        ''' overrides below, only while a handler is attached.
        ''' </summary>
        Public Event GroupItemRowChanging As GroupItemRowChangeEventHandler
        
        Public Event GroupItemRowChanged As GroupItemRowChangeEventHandler
        
        Public Event GroupItemRowDeleting As GroupItemRowChangeEventHandler
        
        Public Event GroupItemRowDeleted As GroupItemRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row made earlier by NewGroupItemRow; the key constraint and the non-null rules
        ''' are enforced here, so a duplicate or incomplete row throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddGroupItemRow(ByVal row As GroupItemRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates, fills and adds a row in one call, taking GroupName from the parent group row
        ''' rather than as a string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddGroupItemRow(ByVal parentGroupRowByGroupGroupItem As GroupRow, ByVal ObjName As String, ByVal ObjType As String) As GroupItemRow
            Dim rowGroupItemRow As GroupItemRow = CType(Me.NewRow,GroupItemRow)
            ' Values are in column order: GroupName, ObjName, ObjType. For example, ObjName "P1"
            ' and ObjType "Pump" give {group value, "P1", "Pump"}.
            Dim columnValuesArray() As Object = New Object() {Nothing, ObjName, ObjType}
            ' Index 0 of the parent row is copied into GroupName. With no parent, the Nothing
            ' entry leaves GroupName at its default of DBNull, and because GroupName disallows
            ' nulls the Rows.Add below raises an exception.
            If (Not (parentGroupRowByGroupGroupItem) Is Nothing) Then
                columnValuesArray(0) = parentGroupRowByGroupGroupItem(0)
            End If
            ' Assigning ItemArray checks each value against its column, so a string longer than
            ' the 50-character limit fails here, before the row is added.
            rowGroupItemRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGroupItemRow)
            Return rowGroupItemRow
        End Function
        
        ''' <summary>
        ''' Looks up a row by the composite primary key, passing the values in key order: group,
        ''' object name, object type. It returns Nothing when no row matches; string comparison
        ''' follows the table's CaseSensitive setting.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByGroupNameObjNameObjType(ByVal GroupName As String, ByVal ObjName As String, ByVal ObjType As String) As GroupItemRow
            Return CType(Me.Rows.Find(New Object() {GroupName, ObjName, ObjType}),GroupItemRow)
        End Function
        
        ''' <summary>
        ''' Enumerates the base Rows collection, so items come out as DataRow objects that need a
        ''' cast to GroupItemRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and then copies the schema into
        ''' it, so InitVars must rebind the fields to the clone's own columns; otherwise the typed
        ''' properties on the clone could refer to columns it does not hold.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GroupItemDataTable = CType(MyBase.Clone,GroupItemDataTable)
            ' Without this call, GroupNameColumn and the other accessors on the clone would not
            ' match its Columns collection.
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base operations such as Clone and Copy create a GroupItemDataTable instead of a
        ''' plain DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GroupItemDataTable
        End Function
        
        ''' <summary>
        ''' Looks the columns up by name; a name not present in Columns leaves its field Nothing
        ''' instead of throwing, so renaming a column in InitClass means changing it here as well.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnGroupName = MyBase.Columns("GroupName")
            Me.columnObjName = MyBase.Columns("ObjName")
            Me.columnObjType = MyBase.Columns("ObjType")
        End Sub
        
        ''' <summary>
        ''' Defines the schema: three string columns, all required, limited to 50 characters, and
        ''' together forming the primary key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnGroupName = New Global.System.Data.DataColumn("GroupName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGroupName)
            Me.columnObjName = New Global.System.Data.DataColumn("ObjName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjName)
            Me.columnObjType = New Global.System.Data.DataColumn("ObjType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObjType)
            ' The final True makes this unique constraint the table's primary key, which Rows.Find
            ' in FindByGroupNameObjNameObjType depends on. Uniqueness covers the combination, so
            ' ("G1", "A", "Pump") and ("G1", "A", "Valve") can both exist.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnGroupName, Me.columnObjName, Me.columnObjType}, true))
            ' The null rules are set after the constraint is added; key columns reject DBNull
            ' whenever a row is added or changed.
            Me.columnGroupName.AllowDBNull = false
            Me.columnGroupName.MaxLength = 50
            Me.columnObjName.AllowDBNull = false
            Me.columnObjName.MaxLength = 50
            Me.columnObjType.AllowDBNull = false
            Me.columnObjType.MaxLength = 50
        End Sub
        
        ''' <summary>
        ''' The base NewRow returns a detached row of the typed class with defaults applied; it
        ''' isn't in Rows until AddGroupItemRow is called with it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewGroupItemRow() As GroupItemRow
            Return CType(Me.NewRow,GroupItemRow)
        End Function
        
        ''' <summary>
        ''' The base NewRow and the loading paths call this factory, which is why casts of any row
        ''' in this table to GroupItemRow succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GroupItemRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when it needs arrays of
        ''' rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GroupItemRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, so the untyped RowChanged event fires before the typed one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' GroupItemRowChangedEvent is the backing field Visual Basic creates for the event;
            ' checking it skips building the event arguments when nobody is listening.
            If (Not (Me.GroupItemRowChangedEvent) Is Nothing) Then
                RaiseEvent GroupItemRowChanged(Me, New GroupItemRowChangeEvent(CType(e.Row,GroupItemRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before a change is committed; an exception thrown by a typed handler propagates out
        ''' of the base operation that caused the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GroupItemRowChangingEvent) Is Nothing) Then
                RaiseEvent GroupItemRowChanging(Me, New GroupItemRowChangeEvent(CType(e.Row,GroupItemRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards the base notification after a row is deleted; e.Row is still the deleted
        ''' GroupItemRow, so the cast holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GroupItemRowDeletedEvent) Is Nothing) Then
                RaiseEvent GroupItemRowDeleted(Me, New GroupItemRowChangeEvent(CType(e.Row,GroupItemRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards the notification before deletion, after the base handler has run.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GroupItemRowDeletingEvent) Is Nothing) Then
                RaiseEvent GroupItemRowDeleting(Me, New GroupItemRowChangeEvent(CType(e.Row,GroupItemRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove detaches the row outright instead of marking it deleted, so no Deleted state
        ''' is left for later change tracking.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveGroupItemRow(ByVal row As GroupItemRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same schema-provider steps as the group table, with only tableTypeName changed to
        ''' identify this class.
        ''' </summary>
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
            attribute2.FixedValue = "GroupItemDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The dataset schema describes every table, so whichever table asks first adds it and
            ' later calls find the byte-identical copy.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' A match means the shared schema set is already complete for this dataset, and the
            ' type is returned without adding anything.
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
            ' Added only when no byte-identical schema for the namespace was found above.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class MaterialDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' One cached field per column, in the order InitClass creates them, which is also the
        ''' order AddMaterialRow fills.
        ''' </summary>
        Private columnName As Global.System.Data.DataColumn
        
        Private columnSWorth As Global.System.Data.DataColumn
        
        Private columnSWTmp As Global.System.Data.DataColumn
        
        Private columnRho As Global.System.Data.DataColumn
        
        Private columnElecRho As Global.System.Data.DataColumn
        
        Private columnAlpha As Global.System.Data.DataColumn
        
        Private columnTref As Global.System.Data.DataColumn
        
        Private columnComment As Global.System.Data.DataColumn
        
        Private columnColorName As Global.System.Data.DataColumn
        
        Private columnEmissivity As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds the Material table with its ten columns and its primary key on Name during one
        ''' BeginInit/EndInit batch.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Material"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only the settings the source table overrides relative to its dataset; the columns
        ''' come later through InitVars, and the source must belong to a DataSet.
        ''' </summary>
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
        
        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars then
        ''' binds the cached fields to them.
        ''' </summary>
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
        Public ReadOnly Property SWorthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSWorth
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SWTmpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSWTmp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ElecRhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElecRho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AlphaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAlpha
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TrefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTref
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ColorNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnColorName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmissivityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmissivity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Typed indexer over Rows; an out-of-range index throws before the cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MaterialRow
            Get
                Return CType(Me.Rows(index),MaterialRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed events carry the MaterialRow itself and fire only while a handler is attached.
        ''' </summary>
        Public Event MaterialRowChanging As MaterialRowChangeEventHandler
        
        Public Event MaterialRowChanged As MaterialRowChangeEventHandler
        
        Public Event MaterialRowDeleting As MaterialRowChangeEventHandler
        
        Public Event MaterialRowDeleted As MaterialRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row built by NewMaterialRow; a Name already in the table or a missing Name causes
        ''' an exception here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddMaterialRow(ByVal row As MaterialRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates and adds a fully populated row in one call; the parameter types match the column
        ''' types, so SWorth and SWTmp are limited to 0 to 255 by Byte.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddMaterialRow( _
                    ByVal Name As String,  _
                    ByVal SWorth As Byte,  _
                    ByVal SWTmp As Byte,  _
                    ByVal Rho As Double,  _
                    ByVal ElecRho As Double,  _
                    ByVal Alpha As Double,  _
                    ByVal Tref As Double,  _
                    ByVal Comment As String,  _
                    ByVal ColorName As String,  _
                    ByVal Emissivity As Single) As MaterialRow
            Dim rowMaterialRow As MaterialRow = CType(Me.NewRow,MaterialRow)
            ' Values in column order. A Nothing passed for Comment or ColorName leaves that column
            ' at its default instead of storing Nothing.
            Dim columnValuesArray() As Object = New Object() {Name, SWorth, SWTmp, Rho, ElecRho, Alpha, Tref, Comment, ColorName, Emissivity}
            rowMaterialRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowMaterialRow)
            Return rowMaterialRow
        End Function
        
        ''' <summary>
        ''' Looks a material up by its primary key Name; returns Nothing when absent, comparing
        ''' strings according to CaseSensitive.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As MaterialRow
            Return CType(Me.Rows.Find(New Object() {Name}),MaterialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' Rebinds the column fields after the base copy for the same reason as the group-item
        ''' table, so the clone's accessors match its own Columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As MaterialDataTable = CType(MyBase.Clone,MaterialDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New MaterialDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            ' Lookups by name give Nothing for any column that is missing, so a misspelled or
            ' renamed column shows up later as a Nothing field, not as an error here.
            Me.columnName = MyBase.Columns("Name")
            Me.columnSWorth = MyBase.Columns("SWorth")
            Me.columnSWTmp = MyBase.Columns("SWTmp")
            Me.columnRho = MyBase.Columns("Rho")
            Me.columnElecRho = MyBase.Columns("ElecRho")
            Me.columnAlpha = MyBase.Columns("Alpha")
            Me.columnTref = MyBase.Columns("Tref")
            Me.columnComment = MyBase.Columns("Comment")
            Me.columnColorName = MyBase.Columns("ColorName")
            Me.columnEmissivity = MyBase.Columns("Emissivity")
        End Sub
        
        ''' <summary>
        ''' Defines ten columns: Name, Comment and ColorName as strings, two Byte columns, four
        ''' Double columns and one Single column, with Name as the only required and unique key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            ' The numeric columns allow DBNull and have no defaults, so a row made by
            ' NewMaterialRow holds DBNull in them until they are set.
            Me.columnSWorth = New Global.System.Data.DataColumn("SWorth", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSWorth)
            Me.columnSWTmp = New Global.System.Data.DataColumn("SWTmp", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSWTmp)
            Me.columnRho = New Global.System.Data.DataColumn("Rho", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRho)
            Me.columnElecRho = New Global.System.Data.DataColumn("ElecRho", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElecRho)
            Me.columnAlpha = New Global.System.Data.DataColumn("Alpha", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAlpha)
            Me.columnTref = New Global.System.Data.DataColumn("Tref", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTref)
            Me.columnComment = New Global.System.Data.DataColumn("Comment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment)
            Me.columnColorName = New Global.System.Data.DataColumn("ColorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnColorName)
            Me.columnEmissivity = New Global.System.Data.DataColumn("Emissivity", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmissivity)
            ' The True flag makes Name the primary key, which FindByName needs; adding a second
            ' "Steel" row violates it and throws.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
            ' Column default that rows receive when Comment isn't set; both text columns share the
            ' same 50-character limit as Name.
            Me.columnComment.DefaultValue = CType("""""",String)
            Me.columnComment.MaxLength = 50
            Me.columnColorName.DefaultValue = CType("""""",String)
            Me.columnColorName.MaxLength = 50
        End Sub
        
        ''' <summary>
        ''' Returns a detached MaterialRow carrying the Comment and ColorName defaults; it must be
        ''' passed to AddMaterialRow to join the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewMaterialRow() As MaterialRow
            Return CType(Me.NewRow,MaterialRow)
        End Function
        
        ''' <summary>
        ''' Factory that the base NewRow and loading paths call, which makes every row in this table
        ''' a MaterialRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MaterialRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MaterialRow)
        End Function
        
        ''' <summary>
        ''' Base notification first, then the typed MaterialRowChanged event, built only when a
        ''' handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.MaterialRowChangedEvent) Is Nothing) Then
                RaiseEvent MaterialRowChanged(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Fires before a change is committed; an exception raised by a typed handler propagates
        ''' out of the change that triggered it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.MaterialRowChangingEvent) Is Nothing) Then
                RaiseEvent MaterialRowChanging(Me, New MaterialRowChangeEvent(CType(e.Row,MaterialRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
