' Defines part of a typed DataSet: a schema provider for the point-source table, a complete
' Radiation table with eighteen typed columns keyed by a unique Name, and the start of a
' Resistance table with matching column accessors. A table built with the parameterless
' constructor creates its columns and constraints in InitClass, between BeginInit and EndInit. A
' table rebuilt by deserialization or Clone already holds its columns, so InitVars only looks up
' its column fields by name. Through NewRowFromBuilder, NewRow hands out typed rows, and every row
' change runs the base handler before any typed event is raised. XML serialization calls
' GetTypedTableSchema, named in XmlSchemaProviderAttribute, which adds the dataset schema to the
' schema set only if a byte-identical copy is not already there.
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PointSourceDataTable
        Inherits Global.System.Data.DataTable
        
        ''' <summary>
        ''' Builds the XML schema type for the point-source table and makes sure the dataset's own
        ''' schema is in xs. The returned complex type allows any XSD elements followed by one
        ''' diffgram element, and carries two fixed attributes that name the dataset namespace and
        ''' the table class. The shared schema is compared byte for byte with each schema already in
        ''' xs under the same target namespace. The method returns early when it finds a match, so
        ''' repeated calls do not register the same schema twice.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh dataset instance is the only source used here for the namespace and for the
            ' serializable schema of the whole set.
            Dim ds As dsEFlo = New dsEFlo()
            ' Zero to unbounded elements from the XSD namespace, so an inline schema may come
            ' before the data or be left out.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs and MaxOccurs are Decimal in this API, so zero and "unbounded" are written
            ' as New Decimal(0) and Decimal.MaxValue.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            ' Lax processing validates these elements only if a matching schema is available and
            ' otherwise accepts them.
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' MinOccurs 1 with the default MaxOccurs of 1 requires exactly one diffgram element
            ' after the optional schema elements.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            ' The fixed value ties the serialized table to the dataset's namespace, so a reader
            ' can match the XML to this dataset type.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' Must equal the class name exactly, because the fixed attribute identifies which
            ' typed table the XML belongs to.
            attribute2.FixedValue = "PointSourceDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Both branches below depend on this schema: it is either found already present in xs
            ' or added at the end.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Byte comparison is needed only when some schema with the same target namespace is
            ' already registered; otherwise the schema is added at once.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is written once and reused against every candidate, while
                    ' s2 is rewritten for each one.
                    dsSchema.Write(s1)
                    ' Goes through only the schemas under the dataset's target namespace, because
                    ' only those can be the same schema.
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 before each write keeps bytes from an earlier, longer
                        ' candidate out of the comparison.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Lengths are compared first so that candidates of a different size are
                        ' skipped without reading any bytes; for example, 812 bytes against 815
                        ' bytes goes straight to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step and stops either when s1 is used up or at
                            ' the first pair of bytes that differ. The loop body is empty because
                            ' ReadByte in the condition does the advancing.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' s1 at its end is taken as a match, so the set already holds this
                            ' schema and the type is returned without calling xs.Add.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Runs on the early return as well as on normal exit and exceptions, so both
                    ' memory streams are closed on every path.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate matched byte for byte. In the
            ' second case a further schema with the same target namespace joins the set.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class RadiationDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Each column field is set either by InitClass when the table is built or by InitVars
        ''' after deserialization or Clone. The matching Column property returns it, and it stays
        ''' Nothing until one of those two has run.
        ''' </summary>
        Private columnName As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' X1 through Z2 are six Double columns that are added in this order, which fixes their
        ''' positions within ItemArray.
        ''' </summary>
        Private columnX1 As Global.System.Data.DataColumn
        
        Private columnY1 As Global.System.Data.DataColumn
        
        Private columnZ1 As Global.System.Data.DataColumn
        
        Private columnX2 As Global.System.Data.DataColumn
        
        Private columnY2 As Global.System.Data.DataColumn
        
        Private columnZ2 As Global.System.Data.DataColumn
        
        Private columnHidden As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The three byte columns are added at positions 9, 12 and 13, and DataVFSW at position 17;
        ''' a value above 255 cannot be stored in them.
        ''' </summary>
        Private columnDataSW As Global.System.Data.DataColumn
        
        Private columnInclude As Global.System.Data.DataColumn
        
        Private columnUnit As Global.System.Data.DataColumn
        
        Private columnPlaneSW As Global.System.Data.DataColumn
        
        Private columnDirection As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Emissivity, Tambient and ViewFactor are Single columns, so Double values passed in are
        ''' narrowed to single precision.
        ''' </summary>
        Private columnEmissivity As Global.System.Data.DataColumn
        
        Private columnTambient As Global.System.Data.DataColumn
        
        Private columnViewFactor As Global.System.Data.DataColumn
        
        Private columnDataVFSW As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds an empty Radiation table. BeginInit and EndInit bracket InitClass so the columns
        ''' and the Name constraint are set up as one initialization step.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Radiation"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table without building columns, so the
        ''' column fields stay Nothing until InitVars is called. The table must belong to a DataSet,
        ''' because table.DataSet is read without a check. CaseSensitive, Locale and Namespace are
        ''' copied only when they differ from the dataset's own values, and otherwise are left to
        ''' follow the dataset. For example, a table with an en-US locale in an en-US dataset keeps
        ''' no locale of its own.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString names, so two CultureInfo objects with the
            ' same name count as equal.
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
        ''' The base constructor restores columns and rows from the serialized data, and InitVars
        ''' then points the typed column fields at those restored columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Gives direct access to the Name column object for use with Select expressions, Find or
        ''' column settings. Like the other Column properties, it returns whatever the field
        ''' currently holds.
        ''' </summary>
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
        Public ReadOnly Property UnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PlaneSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaneSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EmissivityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEmissivity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TambientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTambient
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ViewFactorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnViewFactor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DataVFSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataVFSW
            End Get
        End Property
        
        ''' <summary>
        ''' Hidden from property grids by Browsable(false); it simply forwards Rows.Count, which
        ''' includes rows marked deleted but not yet accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the row at index to the typed row class; the cast succeeds because
        ''' NewRowFromBuilder only makes RadiationRow objects. An index outside 0 to Count-1 throws
        ''' from the Rows collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As RadiationRow
            Get
                Return CType(Me.Rows(index),RadiationRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events wrap the base DataTable row events with a RadiationRow argument;
        ''' they are raised from the OnRow overrides below.
        ''' </summary>
        Public Event RadiationRowChanging As RadiationRowChangeEventHandler
        
        Public Event RadiationRowChanged As RadiationRowChangeEventHandler
        
        Public Event RadiationRowDeleting As RadiationRowChangeEventHandler
        
        Public Event RadiationRowDeleted As RadiationRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row that was made by NewRadiationRow or NewRow on this table.
        ''' DataRowCollection.Add rejects a row that belongs to another table or has already been
        ''' added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddRadiationRow(ByVal row As RadiationRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates a row, fills every column in one step and adds it to the table. A Name that is
        ''' Nothing, longer than 50 characters or already used makes the add fail, because of the
        ''' rules set in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddRadiationRow( _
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
                    ByVal Emissivity As Single,  _
                    ByVal Tambient As Single,  _
                    ByVal ViewFactor As Single,  _
                    ByVal DataVFSW As Byte) As RadiationRow
            Dim rowRadiationRow As RadiationRow = CType(Me.NewRow,RadiationRow)
            ' Values are matched to columns by position, so this array must follow the column
            ' order used in InitClass. For example, index 9 is DataSW and index 14 is Emissivity,
            ' and swapping two arguments of the same type would go into the wrong columns without
            ' any error.
            Dim columnValuesArray() As Object = New Object() {Name, Type, X1, Y1, Z1, X2, Y2, Z2, Hidden, DataSW, Include, Unit, PlaneSW, Direction, Emissivity, Tambient, ViewFactor, DataVFSW}
            rowRadiationRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowRadiationRow)
            Return rowRadiationRow
        End Function
        
        ''' <summary>
        ''' Rows.Find searches by the primary key, which the constraint added in InitClass makes
        ''' Name. The search follows the table's CaseSensitive setting, and Nothing is returned when
        ''' no row has that name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As RadiationRow
            Return CType(Me.Rows.Find(New Object() {Name}),RadiationRow)
        End Function
        
        ''' <summary>
        ''' Enumerates Rows directly, so For Each over the table yields the rows as objects that can
        ''' be cast to RadiationRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone copies the structure but no rows, creating the instance through
        ''' CreateInstance. InitVars then points the clone's column fields at its own columns, so
        ''' its Column properties do not refer to this table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As RadiationDataTable = CType(MyBase.Clone,RadiationDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base class calls this when cloning or copying, so the copy is a RadiationDataTable
        ''' and not a plain DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RadiationDataTable
        End Function
        
        ''' <summary>
        ''' Looks each column up by name. Renaming a column in InitClass without changing the name
        ''' here leaves the field Nothing, because a name lookup returns Nothing when no column has
        ''' that name.
        ''' </summary>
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
            Me.columnUnit = MyBase.Columns("Unit")
            Me.columnPlaneSW = MyBase.Columns("PlaneSW")
            Me.columnDirection = MyBase.Columns("Direction")
            Me.columnEmissivity = MyBase.Columns("Emissivity")
            Me.columnTambient = MyBase.Columns("Tambient")
            Me.columnViewFactor = MyBase.Columns("ViewFactor")
            Me.columnDataVFSW = MyBase.Columns("DataVFSW")
        End Sub
        
        ''' <summary>
        ''' Builds the schema. The order of the Columns.Add calls sets each column's position, and
        ''' AddRadiationRow's value array depends on those positions.
        ''' </summary>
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
            Me.columnHidden = New Global.System.Data.DataColumn("Hidden", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHidden)
            Me.columnDataSW = New Global.System.Data.DataColumn("DataSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataSW)
            Me.columnInclude = New Global.System.Data.DataColumn("Include", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInclude)
            Me.columnUnit = New Global.System.Data.DataColumn("Unit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnit)
            Me.columnPlaneSW = New Global.System.Data.DataColumn("PlaneSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlaneSW)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            Me.columnEmissivity = New Global.System.Data.DataColumn("Emissivity", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmissivity)
            Me.columnTambient = New Global.System.Data.DataColumn("Tambient", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTambient)
            Me.columnViewFactor = New Global.System.Data.DataColumn("ViewFactor", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnViewFactor)
            Me.columnDataVFSW = New Global.System.Data.DataColumn("DataVFSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataVFSW)
            ' Passing True makes the constraint on Name the table's primary key. FindByName relies
            ' on this, and any duplicate Name is rejected when a row is added or changed.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            ' Name may not be null, so every row needs a name before it can be added.
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            ' The string columns are limited to 50 characters, and a longer value is rejected when
            ' it is assigned instead of being cut short.
            Me.columnName.MaxLength = 50
            Me.columnType.MaxLength = 50
            Me.columnHidden.MaxLength = 50
            Me.columnInclude.MaxLength = 50
            Me.columnUnit.MaxLength = 50
        End Sub
        
        ''' <summary>
        ''' Returns a detached typed row with this table's schema. It must still be passed to
        ''' AddRadiationRow to become part of the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewRadiationRow() As RadiationRow
            Return CType(Me.NewRow,RadiationRow)
        End Function
        
        ''' <summary>
        ''' NewRow reaches this override, which is why every row in the table is a RadiationRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RadiationRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to the base table so that row arrays it creates use
        ''' RadiationRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RadiationRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first so that plain RowChanged subscribers are notified. The typed
        ''' event is raised only when RadiationRowChangedEvent, the hidden field behind the event,
        ''' has a handler attached, which saves building an argument object for nobody.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.RadiationRowChangedEvent) Is Nothing) Then
                RaiseEvent RadiationRowChanged(Me, New RadiationRowChangeEvent(CType(e.Row,RadiationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before a change is committed. A handler of the typed event that throws stops the
        ''' change in the same way as a base RowChanging handler.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.RadiationRowChangingEvent) Is Nothing) Then
                RaiseEvent RadiationRowChanging(Me, New RadiationRowChangeEvent(CType(e.Row,RadiationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs after a row is deleted. Only the row's original values can be read by then.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.RadiationRowDeletedEvent) Is Nothing) Then
                RaiseEvent RadiationRowDeleted(Me, New RadiationRowChangeEvent(CType(e.Row,RadiationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Runs before a delete. A handler that throws keeps the row from being deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.RadiationRowDeletingEvent) Is Nothing) Then
                RaiseEvent RadiationRowDeleting(Me, New RadiationRowChangeEvent(CType(e.Row,RadiationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the table at once and keeps no pending deletion, unlike
        ''' Delete, which marks the row so that a later update can still see it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveRadiationRow(ByVal row As RadiationRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Uses the same schema steps as the point-source version, including the byte comparison
        ''' and adding the schema only once. The only difference is the fixed tableTypeName,
        ''' RadiationDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsEFlo = New dsEFlo()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "RadiationDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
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
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ResistanceDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds an empty Resistance table in one initialization step, with BeginInit and EndInit
        ''' around the InitClass call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Resistance"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies CaseSensitive, Locale and Namespace from the given table only where they differ
        ''' from its dataset. The table must belong to a DataSet, and the column fields stay unset
        ''' until InitVars runs.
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
        ''' The base constructor restores columns and rows from the serialized data, and InitVars
        ''' then points the typed column fields at them by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Like the Radiation accessors, each of these returns the field as it is, which is Nothing
        ''' if the columns have not yet been built or looked up.
        ''' </summary>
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
        Public ReadOnly Property UnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PlaneSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlaneSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirection
            End Get
        End Property
        
        ''' <summary>
        ''' Resist and ThermElecSW are the accessors that the Radiation table lacks, and they follow
        ''' the same pattern of returning the stored column field.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ResistColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResist
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThermElecSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThermElecSW
            End Get
        End Property
        
        ''' <summary>
        ''' Hidden from property grids. The count includes rows marked deleted that have not yet
        ''' been accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts by position to the typed Resistance row; an index out of range throws from the
        ''' Rows collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ResistanceRow
            Get
                Return CType(Me.Rows(index),ResistanceRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The typed change events carry the row as a ResistanceRow so that handlers can use its
        ''' typed members without casting.
        ''' </summary>
        Public Event ResistanceRowChanging As ResistanceRowChangeEventHandler
        
        Public Event ResistanceRowChanged As ResistanceRowChangeEventHandler
        
    End Class
    
End Class
