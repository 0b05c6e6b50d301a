' Gives typed access to rows of three tables held in the dsEFlo DataSet: Current, HeatFlux and
' Node. Each row class reaches its cells through column objects taken from its owning typed table,
' rather than through column-name strings. On read, a property casts the boxed cell to its
' declared .NET type; on write, it passes the value to the DataRow indexer. Nullable columns pair
' an IsXNull test with a SetXNull that writes DBNull. Typed getters rewrap a failed cast as
' StrongTypingException, so callers test for DBNull before reading. The table reference used by
' every accessor is filled in by the Friend constructor, before any property can be touched.
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CurrentRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reports whether the Type cell of this Current row holds DBNull. It calls DataRow.IsNull
        ''' with the column object from tableCurrent, so the lookup is by column reference and
        ''' survives a rename of the column's caption.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.TypeColumn)
        End Function
        
        ''' <summary>
        ''' Clears the Type cell by storing Convert.DBNull, which is the same DBNull.Value that
        ''' IsTypeNull looks for, so IsTypeNull returns True right after this call. The write goes
        ''' through the row indexer, so it raises the table's column-changing events. Between
        ''' BeginEdit and EndEdit it is only a proposed value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableCurrent.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The X1/Y1/Z1 helpers test one column of the first coordinate triple each. IsX1Null looks
        ''' only at X1, so after SetX1Null it returns True while IsY1Null and IsZ1Null keep whatever
        ''' they reported before.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.X1Column)
        End Function
        
        ''' <summary>
        ''' Writing DBNull into a column that disallows nulls fails in the DataRow indexer, so this
        ''' call is only usable on columns the table schema marks as nullable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableCurrent.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Same test as IsX1Null, applied to the Y1 column of the first triple.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableCurrent.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Same test applied to Z1, the last member of the first coordinate triple.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableCurrent.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The X2/Y2/Z2 helpers mirror the first triple for a second point. Each Is method reads
        ''' the same column its Set partner clears, so a SetX2Null followed by IsX2Null yields True,
        ''' and X1 is left untouched.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableCurrent.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Y2 test of the second triple; it is independent of Y1, so either point can be partly
        ''' unset while the other is complete.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableCurrent.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Z2 test, closing the second coordinate triple.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableCurrent.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableCurrent.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the Hidden column of the Current table for DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.HiddenColumn)
        End Function
        
        ''' <summary>
        ''' Writes DBNull to Hidden. A cleared Hidden cell differs from any stored value, so code
        ''' that reads the flag must check IsHiddenNull first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableCurrent.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests DataSW for DBNull; this is the column the typed getters in this set read as a
        ''' Byte.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDataSWNull()
            Me(Me.tableCurrent.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the Include column for DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableCurrent.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the Unit column for DBNull. A cleared unit leaves the cell empty rather than
        ''' storing an empty string, and IsUnitNull tells the two apart.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUnitNull()
            Me(Me.tableCurrent.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests PlaneSW for DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableCurrent.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests Direction for DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableCurrent.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the column named Current inside the Current table. The match is with
        ''' tableCurrent.CurrentColumn, not with the row's Current version in the DataRowVersion
        ''' sense.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrentNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.CurrentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrentNull()
            Me(Me.tableCurrent.CurrentColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Current carries GeomType and Current where the HeatFlux row carries HFlux. Apart from
        ''' those, the null helpers of the two rows cover the same column names, from Type through
        ''' Direction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGeomTypeNull() As Boolean
            Return Me.IsNull(Me.tableCurrent.GeomTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGeomTypeNull()
            Me(Me.tableCurrent.GeomTypeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class HeatFluxRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed reference to the owning HeatFluxDataTable, set once in the constructor. Every
        ''' accessor below reaches its column objects through this field, so it must be assigned
        ''' before any property or helper runs.
        ''' </summary>
        Private tableHeatFlux As HeatFluxDataTable
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the table's row factory, creates HeatFlux
        ''' rows. The DataRowBuilder ties the new row to its table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor must run first, because Me.Table is only bound to the owning
            ' table once DataRow has been initialised from the builder.
            MyBase.New(rb)
            ' CType throws InvalidCastException if the builder's table is any type other than
            ' HeatFluxDataTable. Caching the typed table here spares a cast on every property
            ' access.
            Me.tableHeatFlux = CType(Me.Table,HeatFluxDataTable)
        End Sub
        
        ''' <summary>
        ''' Name has no Try block and no IsNameNull helper in this row, so it is read as a required
        ''' value. A DBNull cell reaches the caller as a plain InvalidCastException rather than a
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                ' CType on the boxed cell returns the stored String as is. No trimming or
                ' conversion takes place.
                Return CType(Me(Me.tableHeatFlux.NameColumn),String)
            End Get
            Set
                Me(Me.tableHeatFlux.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Type wraps its cast in Try so that a DBNull cell, for example after SetTypeNull, becomes
        ''' a StrongTypingException. The exception names both the column and the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The original InvalidCastException is kept as the inner exception. The
                    ' message always says DBNull, but any value the cast cannot turn into a String
                    ' also lands in this handler.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.TypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X1 returns the stored Double. A cell set to 2.5 reads back 2.5, while a DBNull cell
        ''' throws StrongTypingException, so callers test IsX1Null first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter takes a non-nullable Double, so it cannot clear the cell. Clearing
                ' this column goes through SetX1Null instead.
                Me(Me.tableHeatFlux.X1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Y1 follows the same read, rewrap and write pattern as X1, on its own column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.Z1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X2 starts the second coordinate triple. Its getter reads only X2Column, so the first
        ''' point can be fully set while X2 still holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.Y2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z2 completes the second triple. For example, a row with X2=1, Y2=2 and a DBNull Z2
        ''' throws only when Z2 is read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.Z2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden is a String here but a Boolean in the Node row. Copying this flag between the two
        ''' row types needs an explicit conversion on the caller's side.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.HiddenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataSW, PlaneSW and Direction are typed as Byte, so each holds a value from 0 to 255. A
        ''' DBNull cell in any of them reaches the caller as a StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                ' A Byte argument is stored boxed as Byte. Callers holding an Integer must narrow
                ' it before assignment, and a value such as 300 fails that narrowing before this
                ' setter is reached.
                Me(Me.tableHeatFlux.DataSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Include is read as a String. A DBNull cell is reported through the same
        ''' StrongTypingException path as the other nullable columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.IncludeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unit is held as free text. Nothing in this row checks its content, so any string passes
        ''' the setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.UnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Unit' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.UnitColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' PlaneSW is the second of the Byte-typed columns. Its getter and setter match DataSW
        ''' apart from the column they use.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.PlaneSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Direction is the third Byte column, read and written the same way as DataSW and PlaneSW.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatFlux.DirectionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' HFlux is a Single, narrower than the Double coordinates. A Double such as 0.1 must be
        ''' converted to Single before assignment, and the stored value widened back to Double is
        ''' about 0.100000001.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HFlux() As Single
            Get
                Try 
                    Return CType(Me(Me.tableHeatFlux.HFluxColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HFlux' in table 'HeatFlux' is DBNull.", e)
                End Try
            End Get
            Set
                ' Storing a finite Single marks the cell non-null, so IsHFluxNull returns False
                ' afterwards.
                Me(Me.tableHeatFlux.HFluxColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' From here on, each Is/Set pair of HeatFlux works on the same column as the same-named
        ''' pair of the Current row, except HFlux. Both rows use DataRow.IsNull and Convert.DBNull
        ''' in the same way.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.TypeColumn)
        End Function
        
        ''' <summary>
        ''' After SetTypeNull, the Type getter above throws StrongTypingException until a new string
        ''' is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableHeatFlux.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checking IsX1Null before X1 avoids the exception path in the getter, for example when a
        ''' point has only been partly entered.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableHeatFlux.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableHeatFlux.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableHeatFlux.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The second-triple helpers start here. They only touch X2, Y2 and Z2, leaving the first
        ''' triple's cells as they were.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableHeatFlux.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableHeatFlux.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableHeatFlux.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Hidden is a string column in this table, so a DBNull here is distinct from an empty
        ''' string. IsHiddenNull returns False for an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableHeatFlux.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Test DataSW this way before reading the Byte property, since the getter has no default
        ''' for a missing value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDataSWNull()
            Me(Me.tableHeatFlux.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableHeatFlux.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUnitNull()
            Me(Me.tableHeatFlux.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' PlaneSW null test, on the same pattern as DataSW.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableHeatFlux.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Direction null test, on the same pattern as DataSW.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableHeatFlux.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests HFlux, the one nullable column of HeatFlux with no same-named helper in the
        ''' Current row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHFluxNull() As Boolean
            Return Me.IsNull(Me.tableHeatFlux.HFluxColumn)
        End Function
        
        ''' <summary>
        ''' Clears HFlux to DBNull. The HFlux getter then throws rather than returning 0, so a
        ''' cleared flux is never read back as zero.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHFluxNull()
            Me(Me.tableHeatFlux.HFluxColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class NodeRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Same construction sequence as HeatFluxRow: the base constructor binds the row to its
        ''' table through the builder, and then the typed table is cached for the accessors.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Node accessors read their columns through tableNode, so this cast must succeed. It
            ' throws InvalidCastException if the row is built for any other table type.
            Me.tableNode = CType(Me.Table,NodeDataTable)
        End Sub
        
        ''' <summary>
        ''' Like HeatFluxRow.Name, this getter casts without a Try block, so a DBNull Name surfaces
        ''' as a plain InvalidCastException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableNode.NameColumn),String)
            End Get
            Set
                Me(Me.tableNode.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Node holds a single point in X, Y and Z, unlike the paired triples of the other two
        ''' rows. A caller can test a cell first with DataRow.IsNull and the table's XColumn.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X() As Double
            Get
                Try 
                    Return CType(Me(Me.tableNode.XColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.XColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Y uses the same Double cast and rewrap as X.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y() As Double
            Get
                Try 
                    Return CType(Me(Me.tableNode.YColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.YColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z completes the node's point. Each coordinate is read independently, so a node with X
        ''' and Y set but Z unset throws only on Z.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z() As Double
            Get
                Try 
                    Return CType(Me(Me.tableNode.ZColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.ZColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden is a Boolean here. CType on a DBNull cell fails and is rethrown as
        ''' StrongTypingException, so an unset flag never reads as False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CrdFrmName is stored as a plain String. Nothing in this row checks that it matches any
        ''' other row's Name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CrdFrmName() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.CrdFrmNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CrdFrmName' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.CrdFrmNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CapacitanceSW is a Boolean. As with Hidden, a DBNull cell throws instead of defaulting
        ''' to False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CapacitanceSW() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.CapacitanceSWColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CapacitanceSW' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.CapacitanceSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' VolumeMaterialSW is a Boolean read and written the same way as CapacitanceSW.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VolumeMaterialSW() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableNode.VolumeMaterialSWColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VolumeMaterialSW' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.VolumeMaterialSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Mass, SpecificHeat and Volume are Single. A Double argument must be narrowed before
        ''' assignment, so 0.1 is stored as about 0.100000001 when read back as Double.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mass() As Single
            Get
                Try 
                    Return CType(Me(Me.tableNode.MassColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mass' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.MassColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' SpecificHeat is a Single with the same read, rewrap and write behaviour as Mass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SpecificHeat() As Single
            Get
                Try 
                    Return CType(Me(Me.tableNode.SpecificHeatColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SpecificHeat' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.SpecificHeatColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Volume is a Single with the same narrowing rule as Mass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Volume() As Single
            Get
                Try 
                    Return CType(Me(Me.tableNode.VolumeColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Volume' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.VolumeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' MatName is a String copied into the cell as given. A DBNull cell is reported as
        ''' StrongTypingException naming MatName and Node.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatName() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.MatNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatName' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.MatNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' AsmName is a String handled like MatName.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AsmName() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.AsmNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AsmName' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.AsmNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' PartName is the last typed column of Node, handled like MatName. The setter writes
        ''' straight through the DataRow indexer, so it raises the Node table's column-change
        ''' events.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PartName() As String
            Get
                Try 
                    Return CType(Me(Me.tableNode.PartNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartName' in table 'Node' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableNode.PartNameColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
