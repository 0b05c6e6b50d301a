' Declares typed tables for this dataset. FluidProp holds one row per fluid name and temperature,
' with five single-precision property values; Group holds one row per unique name. A new table
' builds its columns and constraints in InitClass. After cloning or deserialization, InitVars
' instead finds the existing columns by name. Rows are added, found and removed through the base
' Rows collection, and the base row-change hooks are re-raised as typed events. Each shared
' GetTypedTableSchema method gives the XML schema type for a table and adds the dataset schema to
' the caller's set unless a matching copy is already there.
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FluidDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds the complex type describing this table in XML. Its content is a sequence: any
        ''' number of elements from the XML Schema namespace, then a diffgram element, both checked
        ''' laxly. It also carries two fixed attributes naming the dataset namespace and the table
        ''' type. The caller's schema set gets the full dataset schema, unless the comparison below
        ''' finds it already present.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' A temporary dataset is created only so its Namespace and serializable schema can be
            ' read; it holds no data.
            Dim ds As dsEFlo = New dsEFlo
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is used as the upper bound so the first wildcard can repeat without
            ' a practical limit.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs 1 makes the diffgram wildcard required; MaxOccurs stays at its default of
            ' one.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            ' The fixed value ties the type to the dataset's namespace, so a reader can match the
            ' table to the right dataset.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "FluidDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' Comparison is needed only when the set already holds schemas for this target
            ' namespace; otherwise the schema is added directly.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is written once to s1; each candidate from the set is
                    ' then written to s2 and compared against it byte for byte.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 clears the previous candidate's bytes, so the length test
                        ' compares only the current one.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Unequal lengths rule a candidate out at once, without reading any bytes.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step until s1 reaches its end or a pair of
                            ' bytes differs. For two 100-byte schemas, Position reaches 100 only
                            ' when the loop runs out of s1.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match. The type is returned
                            ' without adding dsSchema, so the set does not get a second copy of
                            ' the same schema.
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
            ' Reached when the namespace was absent or no candidate matched, so the set gains the
            ' dataset schema.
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
    Partial Public Class FluidPropDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Each column field holds a reference set by InitClass or InitVars, so the typed column
        ''' properties need no name lookups. The fields stay Nothing until one of those methods
        ''' runs.
        ''' </summary>
        Private columnFluidName As Global.System.Data.DataColumn
        
        Private columnTemp As Global.System.Data.DataColumn
        
        Private columnRho As Global.System.Data.DataColumn
        
        Private columnCp As Global.System.Data.DataColumn
        
        Private columnK As Global.System.Data.DataColumn
        
        Private columnMu As Global.System.Data.DataColumn
        
        Private columnBeta As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Sets the table name before building columns. Wrapping InitClass in BeginInit and EndInit
        ''' treats column and constraint setup as one initialization.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "FluidProp"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies settings from an existing table. CaseSensitive, Locale and Namespace are copied
        ''' only when they differ from that table's DataSet, so matching values stay inherited. The
        ''' source table must belong to a DataSet, because its DataSet's settings are read. No
        ''' columns are created here; the column fields stay Nothing until InitVars runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture name strings rather than by object reference.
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
        ''' The base constructor restores the columns from the serialized data. InitVars then points
        ''' the cached fields at those columns by name, because InitClass does not run on this path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FluidNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFluidName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TempColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CpColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property KColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnK
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BetaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBeta
            End Get
        End Property
        
        ''' <summary>
        ''' Counts the same rows as Rows.Count. Browsable(false) hides it from property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the base row at index to the typed row. An out-of-range index fails in the Rows
        ''' indexer.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As FluidPropRow
            Get
                Return CType(Me.Rows(index),FluidPropRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events wrap the base row events and are raised from the On... overrides
        ''' below, after the base handling.
        ''' </summary>
        Public Event FluidPropRowChanging As FluidPropRowChangeEventHandler
        
        Public Event FluidPropRowChanged As FluidPropRowChangeEventHandler
        
        Public Event FluidPropRowDeleting As FluidPropRowChangeEventHandler
        
        Public Event FluidPropRowDeleted As FluidPropRowChangeEventHandler
        
        ''' <summary>
        ''' The row must have been created by this table, e.g. through NewFluidPropRow, and not yet
        ''' added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddFluidPropRow(ByVal row As FluidPropRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Fills the values in InitClass column order: FluidName, Temp, Rho, Cp, K, Mu, Beta. For a
        ''' parent whose first column holds "A" and Temp 20, the array becomes {"A", 20, Rho, Cp, K,
        ''' Mu, Beta}. Without a parent, slot 0 stays Nothing, so FluidName, which InitClass marks
        ''' as not allowing DBNull, gets no value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddFluidPropRow(ByVal parentFluidRowByFluidFluidProp As FluidRow, ByVal Temp As Single, ByVal Rho As Single, ByVal Cp As Single, ByVal K As Single, ByVal Mu As Single, ByVal Beta As Single) As FluidPropRow
            Dim rowFluidPropRow As FluidPropRow = CType(Me.NewRow,FluidPropRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Temp, Rho, Cp, K, Mu, Beta}
            ' The fluid name is taken from the parent's first column.
            If (Not (parentFluidRowByFluidFluidProp) Is Nothing) Then
                columnValuesArray(0) = parentFluidRowByFluidFluidProp(0)
            End If
            rowFluidPropRow.ItemArray = columnValuesArray
            ' Adding enforces Constraint1, so a second row with the same FluidName and Temp is
            ' rejected with a ConstraintException.
            Me.Rows.Add(rowFluidPropRow)
            Return rowFluidPropRow
        End Function
        
        ''' <summary>
        ''' Searches the primary key that InitClass made from FluidName and Temp, passing the key
        ''' values in that column order. Returns Nothing when no row matches. Temp is matched as an
        ''' exact Single, so 20 and 20.0001 are different keys.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByFluidNameTemp(ByVal FluidName As String, ByVal Temp As Single) As FluidPropRow
            Return CType(Me.Rows.Find(New Object() {FluidName, Temp}),FluidPropRow)
        End Function
        
        ''' <summary>
        ''' Lets For Each run over the rows directly. Each item is a base DataRow that can be cast
        ''' to FluidPropRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' After the base clone, InitVars points the cached column fields at the clone's own
        ''' columns, found by name, so the typed properties do not refer back to this table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As FluidPropDataTable = CType(MyBase.Clone,FluidPropDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base class calls this when it needs a new empty table of the same kind, so the cast
        ''' in Clone gets a FluidPropDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New FluidPropDataTable
        End Function
        
        ''' <summary>
        ''' Each lookup is by column name. A name that is not in Columns gives Nothing, and the
        ''' matching typed property then returns Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnFluidName = MyBase.Columns("FluidName")
            Me.columnTemp = MyBase.Columns("Temp")
            Me.columnRho = MyBase.Columns("Rho")
            Me.columnCp = MyBase.Columns("Cp")
            Me.columnK = MyBase.Columns("K")
            Me.columnMu = MyBase.Columns("Mu")
            Me.columnBeta = MyBase.Columns("Beta")
        End Sub
        
        ''' <summary>
        ''' The column order set here is the ItemArray order that AddFluidPropRow depends on. The
        ''' constraint's last argument, true, makes FluidName plus Temp the primary key that
        ''' FindByFluidNameTemp searches.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnFluidName = New Global.System.Data.DataColumn("FluidName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFluidName)
            Me.columnTemp = New Global.System.Data.DataColumn("Temp", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemp)
            Me.columnRho = New Global.System.Data.DataColumn("Rho", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRho)
            Me.columnCp = New Global.System.Data.DataColumn("Cp", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCp)
            Me.columnK = New Global.System.Data.DataColumn("K", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnK)
            Me.columnMu = New Global.System.Data.DataColumn("Mu", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMu)
            Me.columnBeta = New Global.System.Data.DataColumn("Beta", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBeta)
            ' Two rows may share a fluid name or a temperature, but not both together.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnFluidName, Me.columnTemp}, true))
            Me.columnFluidName.AllowDBNull = false
            ' FluidName values longer than 50 characters are rejected when set.
            Me.columnFluidName.MaxLength = 50
            Me.columnTemp.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewFluidPropRow() As FluidPropRow
            Return CType(Me.NewRow,FluidPropRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow build FluidPropRow instances, which every CType to FluidPropRow in this
        ''' class relies on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New FluidPropRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when creating row arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(FluidPropRow)
        End Function
        
        ''' <summary>
        ''' The base handling runs first. The typed event is raised only when it has subscribers,
        ''' checked through the event's backing field, and carries the same row and action cast to
        ''' the typed row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.FluidPropRowChangedEvent) Is Nothing) Then
                RaiseEvent FluidPropRowChanged(Me, New FluidPropRowChangeEvent(CType(e.Row,FluidPropRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.FluidPropRowChangingEvent) Is Nothing) Then
                RaiseEvent FluidPropRowChanging(Me, New FluidPropRowChangeEvent(CType(e.Row,FluidPropRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.FluidPropRowDeletedEvent) Is Nothing) Then
                RaiseEvent FluidPropRowDeleted(Me, New FluidPropRowChangeEvent(CType(e.Row,FluidPropRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.FluidPropRowDeletingEvent) Is Nothing) Then
                RaiseEvent FluidPropRowDeleting(Me, New FluidPropRowChangeEvent(CType(e.Row,FluidPropRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the table at once instead of marking it deleted, so no
        ''' deleted-state row stays behind for later change processing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveFluidPropRow(ByVal row As FluidPropRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same procedure as the schema method above, differing only in the fixed table type name.
        ''' The XmlSchemaProvider attribute on this class names this method.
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
            ' The fixed table type name lets a reader pick FluidPropDataTable for this element.
            attribute2.FixedValue = "FluidPropDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When the namespace is already loaded, the candidates are compared byte for byte with
            ' the serialized dataset schema, as above.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim stream1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim stream2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(stream1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        stream2.SetLength(0)
                        schema.Write(stream2)
                        If (stream1.Length = stream2.Length) Then
                            stream1.Position = 0
                            stream2.Position = 0
                            
                            Do While ((stream1.Position <> stream1.Length)  _
                                        AndAlso (stream1.ReadByte = stream2.ReadByte))
                                
                                
                            Loop
                            ' Matching s1 to its end returns the type without adding a duplicate
                            ' schema.
                            If (stream1.Position = stream1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (stream1) Is Nothing) Then
                        stream1.Close
                    End If
                    If (Not (stream2) Is Nothing) Then
                        stream2.Close
                    End If
                End Try
            End If
            ' No match was found, so the dataset schema is registered with the caller's set.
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
    Partial Public Class GroupDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Cached by InitClass or InitVars; Nothing until one of them runs.
        ''' </summary>
        Private columnName As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds the single Name column and its constraints inside BeginInit/EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Group"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only the settings that differ from the source table's DataSet and creates no
        ''' columns. The source table must belong to a DataSet.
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
        ''' Columns come back from the serialized data; InitVars re-binds columnName to the restored
        ''' column.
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the base row at index to GroupRow; an out-of-range index fails in Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As GroupRow
            Get
                Return CType(Me.Rows(index),GroupRow)
            End Get
        End Property
        
        Public Event GroupRowChanging As GroupRowChangeEventHandler
        
        Public Event GroupRowChanged As GroupRowChangeEventHandler
        
        Public Event GroupRowDeleting As GroupRowChangeEventHandler
        
        Public Event GroupRowDeleted As GroupRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddGroupRow(ByVal row As GroupRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' The one-element array matches the single Name column. A name already present is rejected
        ''' by the key constraint when the row is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddGroupRow(ByVal Name As String) As GroupRow
            Dim rowGroupRow As GroupRow = CType(Me.NewRow,GroupRow)
            Dim columnValuesArray() As Object = New Object() {Name}
            rowGroupRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowGroupRow)
            Return rowGroupRow
        End Function
        
        ''' <summary>
        ''' Finds by the Name primary key and returns Nothing when no group has that name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As GroupRow
            Return CType(Me.Rows.Find(New Object() {Name}),GroupRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' InitVars points columnName at the clone's Name column instead of this table's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As GroupDataTable = CType(MyBase.Clone,GroupDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GroupDataTable
        End Function
        
        ''' <summary>
        ''' Finds the column by name; if Name is missing, columnName becomes Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
        End Sub
        
        ''' <summary>
        ''' Name is both the primary key of Constraint1 and marked Unique, and either rule alone
        ''' rejects a duplicate name. It must also be non-null and at most 50 characters.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewGroupRow() As GroupRow
            Return CType(Me.NewRow,GroupRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow return GroupRow instances, as the casts in this class require.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GroupRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GroupRow)
        End Function
        
        ''' <summary>
        ''' Base handling first; the typed event is raised only when it has subscribers, wrapping
        ''' the row as GroupRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.GroupRowChangedEvent) Is Nothing) Then
                RaiseEvent GroupRowChanged(Me, New GroupRowChangeEvent(CType(e.Row,GroupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.GroupRowChangingEvent) Is Nothing) Then
                RaiseEvent GroupRowChanging(Me, New GroupRowChangeEvent(CType(e.Row,GroupRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.GroupRowDeletedEvent) Is Nothing) Then
                RaiseEvent GroupRowDeleted(Me, New GroupRowChangeEvent(CType(e.Row,GroupRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a delete completes, after the base handling, so subscribers still see the
        ''' row's current values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.GroupRowDeletingEvent) Is Nothing) Then
                RaiseEvent GroupRowDeleting(Me, New GroupRowChangeEvent(CType(e.Row,GroupRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes the row from the table at once rather than marking it deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveGroupRow(ByVal row As GroupRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
