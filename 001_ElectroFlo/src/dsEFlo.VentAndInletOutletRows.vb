' Gives typed, per-column access to rows of the Vent, InletOutlet and SolidResistance tables, plus
' null helpers for the ptName column of FBPoint rows. Each row class keeps a reference to its
' owning typed table, captured once in its constructor, and reaches every cell through that
' table's column objects rather than by column name or index. Getters cast the stored object to
' the column's .NET type, and for most columns a failed cast, as on DBNull, is rethrown as
' StrongTypingException naming the column and table. Callers are expected to test a column with
' its Is...Null function before reading it, and to clear it with the matching Set...Null sub,
' since a Double, Single, Byte or Boolean setter cannot be handed DBNull.
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FBPointRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Tests the ptName cell of this FBPoint row through the typed table's column object, so no
        ''' lookup by name is done; True means the cell currently holds DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsptNameNull() As Boolean
            Return Me.IsNull(Me.tableFBPoint.ptNameColumn)
        End Function
        
        ''' <summary>
        ''' Clears ptName by storing Convert.DBNull, which is the same singleton as DBNull.Value, so
        ''' IsptNameNull returns True afterwards.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetptNameNull()
            ' Going through the DataRow indexer makes this an ordinary edit: column change events
            ' fire and an attached unchanged row becomes Modified.
            Me(Me.tableFBPoint.ptNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class VentRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning table, cast once to VentDataTable so every accessor below can reach its column
        ''' objects such as NameColumn and X1Column directly; it is assigned only in the
        ''' constructor.
        ''' </summary>
        Private tableVent As VentDataTable
        
        ''' <summary>
        ''' Only table row-building code can call this, because the DataRowBuilder is supplied by
        ''' the table when it makes a new row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor must run first, since Me.Table is not available to the row
            ' until it has.
            MyBase.New(rb)
            ' The CType fails with InvalidCastException if the row is being built for a table that
            ' is not a VentDataTable.
            Me.tableVent = CType(Me.Table,VentDataTable)
        End Sub
        
        ''' <summary>
        ''' Name is read without the DBNull guard the other Vent columns have, and this class
        ''' defines no IsNameNull or SetNameNull for it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                ' A DBNull in this cell therefore surfaces as the plain InvalidCastException from
                ' the cast, not as StrongTypingException.
                Return CType(Me(Me.tableVent.NameColumn),String)
            End Get
            Set
                Me(Me.tableVent.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The six coordinate properties X1, Y1, Z1, X2, Y2 and Z2 share this pattern: the getter
        ''' converts the cell to Double and rewraps a failed cast, keeping the original as
        ''' InnerException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    ' A cell holding 2.5 returns 2.5; a cell holding DBNull cannot be converted to
                    ' Double, and the InvalidCastException that raises is what the Catch below
                    ' relies on.
                    Return CType(Me(Me.tableVent.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    ' The message names column and table, which tells the caller to check IsX1Null
                    ' before reading rather than catch this.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                ' The value is boxed and stored through the indexer; the DataTable, not this
                ' property, converts and validates it against the column.
                Me(Me.tableVent.X1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guarded like X1; a row whose Y1 holds DBNull throws StrongTypingException here, so pair
        ''' reads with IsY1Null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVent.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.Y1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z1 completes the first coordinate triple and follows the same read and write rules as X1
        ''' and Y1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVent.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.Z1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X2 begins the second coordinate triple; nothing in this class ties it to X1, so any
        ''' ordering between the two is left to callers.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVent.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.X2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Guarded Double read of Y2; assigning a value marks an attached unchanged row as
        ''' Modified, the same as every other setter here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVent.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.Y2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z2 closes the second triple; a DBNull in it is reported with the message for 'Z2' in
        ''' table 'Vent'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVent.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.Z2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A stored True or False comes back unchanged, but DBNull fails the cast, so a Hidden cell
        ''' that was never given a value cannot be read as False and throws StrongTypingException
        ''' instead.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableVent.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Include is read and written like Hidden; check IsIncludeNull first when rows may arrive
        ''' without this column set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableVent.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because the setter takes a Byte, only values from 0 to 255 can reach this cell through
        ''' the property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    ' A stored Byte 3 is returned as 3; the catch handles only the DBNull case in
                    ' the way the message describes.
                    Return CType(Me(Me.tableVent.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.PlaneSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Direction is a Byte column of its own on Vent, independent of PlaneSW; both are limited
        ''' to 0 to 255 by the setter type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVent.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.DirectionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike Name, Block is a String read under the DBNull guard, so a missing Block throws
        ''' StrongTypingException rather than a bare cast error.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Block() As String
            Get
                Try 
                    Return CType(Me(Me.tableVent.BlockColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Block' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.BlockColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Single, not Double: a value assigned here is held at Single precision, so 0.1 is stored
        ''' as about 0.100000001.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OpenRatio() As Single
            Get
                Try 
                    Return CType(Me(Me.tableVent.OpenRatioColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OpenRatio' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.OpenRatioColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' LossCoef is also Single and guarded, so a coefficient that was never set must be
        ''' detected with IsLossCoefNull rather than read as zero.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LossCoef() As Single
            Get
                Try 
                    Return CType(Me(Me.tableVent.LossCoefColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LossCoef' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.LossCoefColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' MatName is a String under the DBNull guard; the row holds only the text and does not
        ''' check it against any other table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatName() As String
            Get
                Try 
                    Return CType(Me(Me.tableVent.MatNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MatName' in table 'Vent' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVent.MatNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every Vent column except Name has an Is...Null and Set...Null pair below; each Is
        ''' function only inspects the cell and never throws on DBNull, making it the guard to call
        ''' before the matching getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableVent.X1Column)
        End Function
        
        ''' <summary>
        ''' Storing DBNull is the only way to empty X1, since the Double setter cannot take it;
        ''' afterwards the X1 getter throws until a number is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableVent.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Returns True when Y1 holds DBNull, letting the caller skip or default the value before
        ''' touching the Y1 getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableVent.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableVent.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableVent.Z1Column)
        End Function
        
        ''' <summary>
        ''' Emptying Z1 does not touch X1 or Y1, so a point can be left partly null; each coordinate
        ''' must be checked on its own.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableVent.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checked independently of X1; a row can have X1 set and X2 null or the other way round.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableVent.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableVent.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableVent.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableVent.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableVent.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableVent.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Hidden has its own null state apart from True and False, so a caller that treats a null
        ''' cell as False must do so after this check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableVent.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableVent.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableVent.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableVent.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' PlaneSW and Direction are cleared and tested separately even though both are Byte
        ''' columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableVent.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableVent.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableVent.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableVent.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Block, MatName and the other guarded String columns can be tested here; Name has no such
        ''' function in this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBlockNull() As Boolean
            Return Me.IsNull(Me.tableVent.BlockColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBlockNull()
            Me(Me.tableVent.BlockColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True means no open ratio was recorded; this is distinct from a stored 0, which
        ''' IsOpenRatioNull reports as False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOpenRatioNull() As Boolean
            Return Me.IsNull(Me.tableVent.OpenRatioColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOpenRatioNull()
            Me(Me.tableVent.OpenRatioColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLossCoefNull() As Boolean
            Return Me.IsNull(Me.tableVent.LossCoefColumn)
        End Function
        
        ''' <summary>
        ''' After this the LossCoef getter throws StrongTypingException until a new Single is
        ''' assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLossCoefNull()
            Me(Me.tableVent.LossCoefColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMatNameNull() As Boolean
            Return Me.IsNull(Me.tableVent.MatNameColumn)
        End Function
        
        ''' <summary>
        ''' Clears MatName with Convert.DBNull; assigning an empty string instead would leave
        ''' IsMatNameNull False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMatNameNull()
            Me(Me.tableVent.MatNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class InletOutletRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning InletOutletDataTable, cast once in the constructor and used by every accessor to
        ''' reach its column objects.
        ''' </summary>
        Private tableInletOutlet As InletOutletDataTable
        
        ''' <summary>
        ''' Built only from a DataRowBuilder handed out by the table; the cast below throws if the
        ''' row's table is not an InletOutletDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableInletOutlet = CType(Me.Table,InletOutletDataTable)
        End Sub
        
        ''' <summary>
        ''' NameInOut is read without a DBNull guard and has no Is or Set null pair here, so a
        ''' DBNull cell raises the bare InvalidCastException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NameInOut() As String
            Get
                Return CType(Me(Me.tableInletOutlet.NameInOutColumn),String)
            End Get
            Set
                Me(Me.tableInletOutlet.NameInOutColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' InOutType is a Byte, so only 0 to 255 can be stored through the setter; a DBNull cell is
        ''' reported as StrongTypingException for 'InOutType'.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InOutType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.InOutTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InOutType' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.InOutTypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Direction on InletOutlet is a separate column from Direction on Vent; the error message
        ''' names table 'InletOutlet' so the two can be told apart.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.DirectionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Byte column, guarded the same way as InOutType and Direction.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.PlaneSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The six coordinates on InletOutlet use the same Double conversion and DBNull rewrap as
        ''' on Vent, but read through tableInletOutlet's columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    ' For example a stored 10.0 returns 10.0, while DBNull makes the cast throw
                    ' and is rethrown with the column name X1.
                    Return CType(Me(Me.tableInletOutlet.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.Z1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Second point of the inlet or outlet; nothing here requires X2 to differ from X1 or to be
        ''' set when X1 is.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.Z2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Include and Hidden are declared in the opposite order from Vent, which changes nothing
        ''' at run time since each reaches its cell through its own column object.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A DBNull Hidden throws StrongTypingException rather than reading as False; test with
        ''' IsHiddenNull first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Type is a guarded String column separate from the Byte InOutType; the row does not keep
        ''' the two consistent with each other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableInletOutlet.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'InletOutlet' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableInletOutlet.TypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every InletOutlet column except NameInOut has an Is...Null and Set...Null pair below,
        ''' each working through the same column object as its property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInOutTypeNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.InOutTypeColumn)
        End Function
        
        ''' <summary>
        ''' The only way to empty InOutType, since the Byte setter cannot take DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInOutTypeNull()
            Me(Me.tableInletOutlet.InOutTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableInletOutlet.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableInletOutlet.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True when X1 holds DBNull; a stored 0.0 is a real value and reports False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableInletOutlet.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableInletOutlet.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableInletOutlet.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' X2 and the rest of the second point are tested separately from the first, so each
        ''' coordinate needs its own check.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableInletOutlet.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableInletOutlet.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableInletOutlet.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Include carries its own null state apart from True and False, so a caller that wants a
        ''' default must check here first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableInletOutlet.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableInletOutlet.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Tests the String Type column; an empty string is a value, not DBNull, and reports False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableInletOutlet.TypeColumn)
        End Function
        
        ''' <summary>
        ''' Clears Type with Convert.DBNull, after which the Type getter throws until a new string
        ''' is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableInletOutlet.TypeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class SolidResistanceRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning SolidResistanceDataTable, captured once so the accessors can reach NameColumn and
        ''' SolidMainColumn.
        ''' </summary>
        Private tableSolidResistance As SolidResistanceDataTable
        
        ''' <summary>
        ''' Like the other row constructors, this one is reached only through the table's row
        ''' builder, and the cast requires the row's table to be a SolidResistanceDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSolidResistance = CType(Me.Table,SolidResistanceDataTable)
        End Sub
        
        ''' <summary>
        ''' Name is read without the DBNull guard, so a DBNull cell raises InvalidCastException
        ''' directly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableSolidResistance.NameColumn),String)
            End Get
            Set
                Me(Me.tableSolidResistance.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' SolidMain is guarded, and a DBNull value is rethrown as StrongTypingException naming
        ''' 'SolidMain' and 'SolidResistance'; this class defines no Is...Null or Set...Null for
        ''' SolidMain.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SolidMain() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolidResistance.SolidMainColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SolidMain' in table 'SolidResistance' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolidResistance.SolidMainColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
