' Defines two strongly typed tables inside the dsEFlo data set. The first is keyed by a board name
' and a layer ID and holds per-layer thickness, copper and material values. The second is keyed by
' all four of its string and short columns. Each table creates its columns and primary key in
' InitClass, while InitVars re-binds the cached column fields by name after cloning or
' deserialization, so the typed column properties point at the table's own columns. Rows come from
' NewRowFromBuilder, which makes every typed cast valid, and every row event is passed to the base
' DataTable before the typed event. GetTypedTableSchema describes each table for XML serialization
' and adds the data set schema to the caller's set only when an identical copy is not already
' there.
Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BoardLayerDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' The column properties return cached DataColumn fields, which InitClass sets when a new
        ''' table is built and InitVars re-sets by name. Use them for typed access such as
        ''' row(table.OzCopperColumn) instead of looking a column up by its string name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property OzCopperColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOzCopper
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InOzCuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInOzCu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AminColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property matNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmatName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property realSolidNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrealSolidName
            End Get
        End Property
        
        ''' <summary>
        ''' Mirrors Rows.Count, so rows marked Deleted but not yet accepted are still counted.
        ''' Browsable(False) keeps this property out of designer property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast cannot fail for rows this table created, because NewRowFromBuilder makes each
        ''' one a BoardLayerRow. An index outside 0 to Count - 1 throws from the Rows collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As BoardLayerRow
            Get
                Return CType(Me.Rows(index),BoardLayerRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Adds a row made earlier with NewBoardLayerRow. Rows.Add throws if the row already
        ''' belongs to a table or if its (BoardName, ID) pair repeats an existing key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddBoardLayerRow(ByVal row As BoardLayerRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Values are assigned to ItemArray by position, so they must follow the column order set
        ''' in InitClass: BoardName, ID, Thickness, OzCopper, InOzCu, Amin, matName, realSolidName.
        ''' The row is added at once, so the key is checked here; adding ("B", 1, ...) twice throws
        ''' a ConstraintException on the second call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddBoardLayerRow(ByVal BoardName As String, ByVal ID As Short, ByVal Thickness As Double, ByVal OzCopper As Single, ByVal InOzCu As Boolean, ByVal Amin As Double, ByVal matName As String, ByVal realSolidName As String) As BoardLayerRow
            Dim rowBoardLayerRow As BoardLayerRow = CType(Me.NewRow,BoardLayerRow)
            Dim columnValuesArray() As Object = New Object() {BoardName, ID, Thickness, OzCopper, InOzCu, Amin, matName, realSolidName}
            rowBoardLayerRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBoardLayerRow)
            Return rowBoardLayerRow
        End Function
        
        ''' <summary>
        ''' Looks the row up through the primary key declared in InitClass, passing the key values
        ''' in key order. Returns Nothing when no row has that BoardName and ID pair. String
        ''' matching follows the table's CaseSensitive setting.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByBoardNameID(ByVal BoardName As String, ByVal ID As Short) As BoardLayerRow
            Return CType(Me.Rows.Find(New Object() {BoardName, ID}),BoardLayerRow)
        End Function
        
        ''' <summary>
        ''' Enumerates the underlying DataRowCollection, so each item is a BoardLayerRow returned as
        ''' Object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema into a table built by CreateInstance. InitVars then
        ''' re-binds the column fields by name, so the clone's typed properties return the clone's
        ''' own DataColumn objects.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BoardLayerDataTable = CType(MyBase.Clone,BoardLayerDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Called by the base Clone and Copy so that the new table is a BoardLayerDataTable rather
        ''' than a plain DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BoardLayerDataTable
        End Function
        
        ''' <summary>
        ''' Finds existing columns by name instead of creating them; it is used where the schema is
        ''' already present, as after Clone. A name missing from Columns leaves its field Nothing,
        ''' so renaming a column in InitClass requires the same change here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBoardName = MyBase.Columns("BoardName")
            Me.columnID = MyBase.Columns("ID")
            Me.columnThickness = MyBase.Columns("Thickness")
            Me.columnOzCopper = MyBase.Columns("OzCopper")
            Me.columnInOzCu = MyBase.Columns("InOzCu")
            Me.columnAmin = MyBase.Columns("Amin")
            Me.columnmatName = MyBase.Columns("matName")
            Me.columnrealSolidName = MyBase.Columns("realSolidName")
        End Sub
        
        ''' <summary>
        ''' Creates the columns in the order that AddBoardLayerRow's ItemArray relies on, then
        ''' declares the key. The True argument makes (BoardName, ID) the primary key, which is what
        ''' lets Rows.Find in FindByBoardNameID work.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBoardName = New Global.System.Data.DataColumn("BoardName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBoardName)
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnThickness = New Global.System.Data.DataColumn("Thickness", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThickness)
            Me.columnOzCopper = New Global.System.Data.DataColumn("OzCopper", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOzCopper)
            Me.columnInOzCu = New Global.System.Data.DataColumn("InOzCu", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInOzCu)
            Me.columnAmin = New Global.System.Data.DataColumn("Amin", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmin)
            Me.columnmatName = New Global.System.Data.DataColumn("matName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmatName)
            Me.columnrealSolidName = New Global.System.Data.DataColumn("realSolidName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrealSolidName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnBoardName, Me.columnID}, true))
            ' Both key columns refuse DBNull, while the value columns stay nullable. A MaxLength
            ' of 255 makes assigning a longer string to a limited column throw.
            Me.columnBoardName.AllowDBNull = false
            Me.columnBoardName.MaxLength = 255
            Me.columnID.AllowDBNull = false
            Me.columnmatName.MaxLength = 255
            Me.columnrealSolidName.MaxLength = 255
        End Sub
        
        ''' <summary>
        ''' Returns a detached row that carries the table's schema. It joins the table only through
        ''' AddBoardLayerRow(row), so constraint checks happen then and not here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewBoardLayerRow() As BoardLayerRow
            Return CType(Me.NewRow,BoardLayerRow)
        End Function
        
        ''' <summary>
        ''' NewRow calls this for each new row, making it the one place where rows become typed.
        ''' Every CType to BoardLayerRow in this class depends on it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BoardLayerRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to DataTable, so that row arrays it builds, such as those
        ''' returned by Select, hold BoardLayerRow elements.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BoardLayerRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, so DataTable.RowChanged subscribers see the change before
        ''' BoardLayerRowChanged subscribers. The Nothing check skips building event arguments when
        ''' no typed handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.BoardLayerRowChangedEvent) Is Nothing) Then
                RaiseEvent BoardLayerRowChanged(Me, New BoardLayerRowChangeEvent(CType(e.Row,BoardLayerRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before an add or an edit is committed. An exception thrown by a handler of either
        ''' the base or the typed event stops the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.BoardLayerRowChangingEvent) Is Nothing) Then
                RaiseEvent BoardLayerRowChanging(Me, New BoardLayerRowChangeEvent(CType(e.Row,BoardLayerRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' By this point the row is in Deleted state, so reading its current values normally
        ''' throws; handlers should read DataRowVersion.Original instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.BoardLayerRowDeletedEvent) Is Nothing) Then
                RaiseEvent BoardLayerRowDeleted(Me, New BoardLayerRowChangeEvent(CType(e.Row,BoardLayerRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the row is marked deleted, with the same ordering as the other overrides:
        ''' the base event first, then the typed one.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.BoardLayerRowDeletingEvent) Is Nothing) Then
                RaiseEvent BoardLayerRowDeleting(Me, New BoardLayerRowChangeEvent(CType(e.Row,BoardLayerRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike row.Delete, Rows.Remove detaches the row at once, so no Deleted row remains for a
        ''' later update to act on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveBoardLayerRow(ByVal row As BoardLayerRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' XmlSerializer calls this to describe the table. It returns a complex type that refers to
        ''' the data set schema by namespace, and it makes sure that schema is present in xs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' A temporary dsEFlo supplies both the namespace for the fixed attribute and the
            ' serializable schema of the whole data set.
            Dim ds As dsEFlo = New dsEFlo
            ' The first wildcard allows zero or more inline XML Schema elements. Lax processing
            ' validates only those elements whose definitions are known.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard requires exactly one diffgram element, the format a DataTable
            ' uses to carry rows together with their change state.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' The fixed namespace and tableTypeName attributes let a schema reader map the element
            ' back to this typed table class.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "BoardLayerDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When xs already holds schemas for this target namespace, each one is serialized and
            ' compared with the data set schema, so that an identical copy is not added twice.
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
                        ' Only schemas of equal serialized length are compared byte by byte. For
                        ' example, two 100-byte streams are read in step, and if the loop ends
                        ' with s1.Position at 100, the schema is treated as already present.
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
                    ' This block also runs on the early Return inside the loop, so both memory
                    ' streams are closed on every path.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace is absent or no stored schema matched, so the data set
            ' schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCode("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class BCBlockDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' These fields are set by InitClass in a new table and by InitVars in a clone or
        ''' deserialized copy. They stay Nothing until one of those methods runs.
        ''' </summary>
        Private columnBCName As Global.System.Data.DataColumn
        
        Private columnBCType As Global.System.Data.DataColumn
        
        Private columnSolidName As Global.System.Data.DataColumn
        
        Private columnBlockID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The table name is set before InitClass. BeginInit and EndInit bracket the creation of
        ''' columns and the constraint as a single initialization.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "BCBlock"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from another table but creates no columns and calls neither
        ''' InitClass nor InitVars, so the column fields stay Nothing here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its data set's value; otherwise this table inherits them from the data set it joins.
            ' Because table.DataSet is read, the source table must belong to a data set.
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
        ''' The base constructor restores columns and constraints from the serialized data. InitVars
        ''' then binds the column fields to them; without it, the column properties would return
        ''' Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Returns the cached column for typed access, for example row(table.BlockIDColumn); the
        ''' value is valid only after InitClass or InitVars has run.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BCNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBCName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BCTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBCType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SolidNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSolidName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BlockIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBlockID
            End Get
        End Property
        
        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted that are not yet accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast holds because NewRowFromBuilder creates every row as a BCBlockRow. An index
        ''' outside 0 to Count - 1 throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As BCBlockRow
            Get
                Return CType(Me.Rows(index),BCBlockRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed events raised by the OnRow overrides below, after the base DataTable events.
        ''' Handlers receive the row already cast to BCBlockRow together with its DataRowAction.
        ''' </summary>
        Public Event BCBlockRowChanging As BCBlockRowChangeEventHandler
        
        Public Event BCBlockRowChanged As BCBlockRowChangeEventHandler
        
        Public Event BCBlockRowDeleting As BCBlockRowChangeEventHandler
        
        Public Event BCBlockRowDeleted As BCBlockRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row made by NewBCBlockRow. Rows.Add throws if the four-column key repeats an
        ''' existing row or if any key column is null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddBCBlockRow(ByVal row As BCBlockRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' The value order BCName, BCType, SolidName, BlockID must match InitClass. Because all
        ''' four columns form the key, ("A","T","S",1) and ("A","T","S",2) can coexist, but adding
        ''' ("A","T","S",1) twice throws a ConstraintException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddBCBlockRow(ByVal BCName As String, ByVal BCType As String, ByVal SolidName As String, ByVal BlockID As Short) As BCBlockRow
            Dim rowBCBlockRow As BCBlockRow = CType(Me.NewRow,BCBlockRow)
            Dim columnValuesArray() As Object = New Object() {BCName, BCType, SolidName, BlockID}
            rowBCBlockRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowBCBlockRow)
            Return rowBCBlockRow
        End Function
        
        ''' <summary>
        ''' Finds a row only on an exact match of all four key values, given in key order. Returns
        ''' Nothing when no row matches.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByBCNameBCTypeSolidNameBlockID(ByVal BCName As String, ByVal BCType As String, ByVal SolidName As String, ByVal BlockID As Short) As BCBlockRow
            Return CType(Me.Rows.Find(New Object() {BCName, BCType, SolidName, BlockID}),BCBlockRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' InitVars re-points the column fields at the clone's own columns. Without it, the clone's
        ''' properties would return the fields InitClass set when CreateInstance built the clone.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As BCBlockDataTable = CType(MyBase.Clone,BCBlockDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Used by the base Clone and Copy so that the copy keeps the BCBlockDataTable type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BCBlockDataTable
        End Function
        
        ''' <summary>
        ''' Binds the fields by name to columns that already exist. Each name must match the one
        ''' used in InitClass, or the field stays Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnBCName = MyBase.Columns("BCName")
            Me.columnBCType = MyBase.Columns("BCType")
            Me.columnSolidName = MyBase.Columns("SolidName")
            Me.columnBlockID = MyBase.Columns("BlockID")
        End Sub
        
        ''' <summary>
        ''' Builds the four columns in the order AddBCBlockRow uses and makes all of them together
        ''' the primary key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnBCName = New Global.System.Data.DataColumn("BCName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBCName)
            Me.columnBCType = New Global.System.Data.DataColumn("BCType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBCType)
            Me.columnSolidName = New Global.System.Data.DataColumn("SolidName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSolidName)
            Me.columnBlockID = New Global.System.Data.DataColumn("BlockID", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlockID)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnBCName, Me.columnBCType, Me.columnSolidName, Me.columnBlockID}, true))
            ' All four columns are part of the key, so none of them accepts DBNull. Strings longer
            ' than 50 characters are rejected on assignment.
            Me.columnBCName.AllowDBNull = false
            Me.columnBCName.MaxLength = 50
            Me.columnBCType.AllowDBNull = false
            Me.columnBCType.MaxLength = 50
            Me.columnSolidName.AllowDBNull = false
            Me.columnSolidName.MaxLength = 50
            Me.columnBlockID.AllowDBNull = false
        End Sub
        
        ''' <summary>
        ''' Returns a detached typed row. Constraints are checked only when the row is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewBCBlockRow() As BCBlockRow
            Return CType(Me.NewRow,BCBlockRow)
        End Function
        
        ''' <summary>
        ''' NewRow goes through this method, so every row in this table is a BCBlockRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New BCBlockRow(builder)
        End Function
        
        ''' <summary>
        ''' Gives DataTable the row type to use for typed row arrays such as Select results.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(BCBlockRow)
        End Function
        
        ''' <summary>
        ''' The base RowChanged event fires first, then BCBlockRowChanged. The Nothing check avoids
        ''' allocating event arguments when nobody listens.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.BCBlockRowChangedEvent) Is Nothing) Then
                RaiseEvent BCBlockRowChanged(Me, New BCBlockRowChangeEvent(CType(e.Row,BCBlockRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before an add or edit is committed; an exception from any handler prevents the
        ''' change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.BCBlockRowChangingEvent) Is Nothing) Then
                RaiseEvent BCBlockRowChanging(Me, New BCBlockRowChangeEvent(CType(e.Row,BCBlockRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' The row is already marked Deleted here, so its current values are generally unreadable;
        ''' use the Original version.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.BCBlockRowDeletedEvent) Is Nothing) Then
                RaiseEvent BCBlockRowDeleted(Me, New BCBlockRowChangeEvent(CType(e.Row,BCBlockRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised while the row still holds its current values, before it is marked Deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.BCBlockRowDeletingEvent) Is Nothing) Then
                RaiseEvent BCBlockRowDeleting(Me, New BCBlockRowChangeEvent(CType(e.Row,BCBlockRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Detaches the row immediately instead of marking it Deleted as row.Delete would.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveBCBlockRow(ByVal row As BCBlockRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Follows the same steps as BoardLayerDataTable's schema provider. Only the tableTypeName
        ''' value differs, which is how a schema reader tells the two tables apart.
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
            attribute2.FixedValue = "BCBlockDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The stored schemas for the namespace are compared after serialization; a
            ' byte-identical match returns early and leaves xs unchanged.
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
                        ' A length mismatch skips the byte comparison for that schema, and the
                        ' next schema in the namespace is tried.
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
                    ' Runs whether the method returns early or the loop ends, releasing both
                    ' comparison streams.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Adds the data set schema when it is missing or differs from every stored schema with
            ' the same target namespace.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
