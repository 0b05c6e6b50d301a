' Typed row accessors for three tables of the dsEFlo DataSet: Velocity, Voltage and Solid. Each
' member reads or writes one cell by indexing the row with a DataColumn object taken from the
' typed table that owns the row. For Velocity only per-column null tests and null setters appear;
' Voltage shows both typed properties and null helpers, and Solid shows typed properties. A
' guarded getter converts the stored Object to the column's .NET type, and when the cell holds
' DBNull it turns the resulting InvalidCastException into a StrongTypingException that names the
' column and table. Callers therefore test the matching Is…Null method before reading a column
' that may be empty, and they clear a cell with the matching Set…Null method.
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class VelocityRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Each Is…Null/Set…Null pair below works on one Velocity column through tableVelocity, the
        ''' row's typed table. The test returns True exactly when the cell holds DBNull. The setter
        ''' stores Convert.DBNull, so after SetZ1Null the matching IsZ1Null returns True until some
        ''' other value is written to Z1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ1Null() As Boolean
            ' DataRow.IsNull with a DataColumn reads the row's current value, so a pending edit
            ' that nulled the cell already counts as null here.
            Return Me.IsNull(Me.tableVelocity.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ1Null()
            ' The write goes through the DataRow indexer and is recorded like any other edit. A
            ' row in the Unchanged state becomes Modified, and a later RejectChanges puts the
            ' earlier value back.
            Me(Me.tableVelocity.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' X2, Y2 and Z2 follow the same pattern as Z1. Each method looks up its column by the
        ''' DataColumn object held on the typed table rather than by a name string, so no name
        ''' search happens on each call.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableVelocity.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetX2Null()
            Me(Me.tableVelocity.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableVelocity.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetY2Null()
            Me(Me.tableVelocity.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableVelocity.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ2Null()
            Me(Me.tableVelocity.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Hidden, DataSW and Include have null pairs here as well. IsNull and Convert.DBNull
        ''' behave the same whatever the column's data type, so these helpers do not depend on how
        ''' Velocity declares those columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetHiddenNull()
            Me(Me.tableVelocity.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDataSWNull()
            Me(Me.tableVelocity.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIncludeNull()
            Me(Me.tableVelocity.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUnitNull()
            Me(Me.tableVelocity.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Clearing Velocity leaves XVec, YVec, ZVec and Direction untouched. Each column is nulled
        ''' on its own, so a caller that wants the whole group empty must call every relevant
        ''' setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsVelocityNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.VelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetVelocityNull()
            Me(Me.tableVelocity.VelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' XVec, YVec and ZVec each carry their own null flag. IsXVecNull returning False says
        ''' nothing about whether YVec or ZVec hold values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsXVecNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.XVecColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetXVecNull()
            Me(Me.tableVelocity.XVecColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsYVecNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.YVecColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetYVecNull()
            Me(Me.tableVelocity.YVecColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZVecNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.ZVecColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZVecNull()
            Me(Me.tableVelocity.ZVecColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Direction is the last Velocity column handled here. As with the others, SetDirectionNull
        ''' followed by IsDirectionNull returns True.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableVelocity.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDirectionNull()
            Me(Me.tableVelocity.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class VoltageRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The typed table that owns this row, stored once in the constructor. Every accessor below
        ''' reaches its column objects (NameColumn, X1Column and so on) through this field, so
        ''' Me.Table is not cast again on each call.
        ''' </summary>
        Private tableVoltage As VoltageDataTable
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build a VoltageRow, and it
        ''' needs a DataRowBuilder from the table's row-creation path. The DebuggerNonUserCode
        ''' attribute on this and every other member makes the debugger step past them when Just My
        ''' Code is on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' MyBase.New attaches the row to the builder's table, which is what makes Me.Table
            ' available for the cast on the next line.
            MyBase.New(rb)
            ' If the builder belongs to a table that is not a VoltageDataTable, CType throws
            ' InvalidCastException here and the row is never constructed.
            Me.tableVoltage = CType(Me.Table,VoltageDataTable)
        End Sub
        
        ''' <summary>
        ''' Unlike the other properties, the Name getter has no Try. A DBNull cell therefore
        ''' surfaces as the raw InvalidCastException from CType, not as a StrongTypingException, and
        ''' a handler that catches only StrongTypingException around row reads will miss it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableVoltage.NameColumn),String)
            End Get
            Set
                Me(Me.tableVoltage.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Pattern shared by every guarded getter below: CType converts the boxed cell, and when
        ''' the cell is DBNull the cast raises InvalidCastException. That exception is rethrown as
        ''' StrongTypingException, with the column and table named in the message and the original
        ''' kept as InnerException. Exceptions of any other type are not caught.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter hands the value to the row indexer, which converts it to the column's
                ' DataType. If the column cannot hold the value, the indexer throws and the cell
                ' keeps its previous value.
                Me(Me.tableVoltage.TypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X1, Y1, Z1 and X2, Y2, Z2 are Double properties that are read and written independently.
        ''' Nothing here keeps a triple consistent: after SetX1Null, Y1 and Z1 still read normally
        ''' while reading X1 throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Y1() As Double
            Get
                Try 
                    ' Example: if Y1 holds 2.5, this returns 2.5. After SetY1Null, the same read
                    ' throws StrongTypingException and IsY1Null returns True.
                    Return CType(Me(Me.tableVoltage.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.Y2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z2 closes the second triple and follows the same conversion and DBNull rules as the
        ''' other five coordinates.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.Z2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' In this table Hidden is read as a String, whereas SolidRow exposes its Hidden as a
        ''' Boolean. Code that copies the flag between the two tables must convert it explicitly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Hidden() As String
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.HiddenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataSW is a Byte, so it carries only 0 through 255. In calling code, passing an Integer
        ''' such as 300 fails in VB's narrowing conversion to Byte before the setter runs, and under
        ''' Option Strict On an explicit conversion is required.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.DataSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Include is also a String in this table, again unlike SolidRow's Boolean Include. The two
        ''' must not be assigned to each other without conversion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Include() As String
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.IncludeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unit is plain text stored alongside the numeric columns. Nothing in this row links it to
        ''' the Voltage or Resistance values or checks it against them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.UnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Unit' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.UnitColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' PlaneSW, Direction, GeomType and ResDataSW are further Byte properties. Each getter
        ''' returns the stored byte unchanged; the row attaches no meaning to particular values, so
        ''' callers do any interpretation.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.PlaneSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.DirectionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Voltage is stored in single precision. A Double such as 1.23456789012 is narrowed when
        ''' it is assigned and reads back as about 1.234568, so digits beyond roughly seven
        ''' significant figures are lost.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Voltage() As Single
            Get
                Try 
                    ' The property and its table share the name Voltage, so the message reads
                    ' "column 'Voltage' in table 'Voltage'".
                    Return CType(Me(Me.tableVoltage.VoltageColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property GeomType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.GeomTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeomType' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.GeomTypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Resistance is also a Single, with the same precision limit as Voltage. ResDataSW below
        ''' is a separate Byte column with its own null state, so clearing one of them does not
        ''' clear the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Resistance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.ResistanceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Resistance' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.ResistanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ResDataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVoltage.ResDataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResDataSW' in table 'Voltage' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVoltage.ResDataSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' These Is…Null/Set…Null pairs cover every Voltage property above except Name. Testing
        ''' first, as in If Not row.IsVoltageNull() Then v = row.Voltage, avoids the
        ''' StrongTypingException path entirely.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.TypeColumn)
        End Function
        
        ''' <summary>
        ''' SetTypeNull stores Convert.DBNull, which is exactly what IsNull tests for. After this
        ''' call IsTypeNull returns True and the Type getter throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTypeNull()
            Me(Me.tableVoltage.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Coordinate null flags are per column: IsX1Null reports only X1 and says nothing about Y1
        ''' or Z1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetX1Null()
            Me(Me.tableVoltage.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetY1Null()
            Me(Me.tableVoltage.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ1Null()
            Me(Me.tableVoltage.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The second coordinate triple has its own pairs. Clearing all six coordinates takes six
        ''' separate setter calls.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetX2Null()
            Me(Me.tableVoltage.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetY2Null()
            Me(Me.tableVoltage.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableVoltage.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ2Null()
            Me(Me.tableVoltage.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The null test for the String Hidden column only detects DBNull. A Hidden cell that holds
        ''' an empty string is not null by this test.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetHiddenNull()
            Me(Me.tableVoltage.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' DataSW, PlaneSW, Direction, GeomType and ResDataSW have separate pairs. A Byte column
        ''' that holds 0 is not null, so only these tests tell "absent" apart from zero.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDataSWNull()
            Me(Me.tableVoltage.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIncludeNull()
            Me(Me.tableVoltage.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetUnitNull()
            Me(Me.tableVoltage.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPlaneSWNull()
            Me(Me.tableVoltage.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDirectionNull()
            Me(Me.tableVoltage.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checking IsVoltageNull before reading Voltage is the non-throwing way to learn whether a
        ''' voltage value is present.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsVoltageNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.VoltageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetVoltageNull()
            Me(Me.tableVoltage.VoltageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsGeomTypeNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.GeomTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetGeomTypeNull()
            Me(Me.tableVoltage.GeomTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The Resistance and ResDataSW pairs are independent. Nulling Resistance does not clear
        ''' ResDataSW, and the reverse also holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsResistanceNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.ResistanceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetResistanceNull()
            Me(Me.tableVoltage.ResistanceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsResDataSWNull() As Boolean
            Return Me.IsNull(Me.tableVoltage.ResDataSWColumn)
        End Function
        
        ''' <summary>
        ''' SetResDataSWNull ends VoltageRow. Like the other setters, it changes only its own cell
        ''' and leaves the row's other columns as they were.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetResDataSWNull()
            Me(Me.tableVoltage.ResDataSWColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class SolidRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' SolidRow is built the same way as VoltageRow. It stores its owning table cast to
        ''' SolidDataTable in tableSolid, and the cast throws InvalidCastException if the builder
        ''' belongs to another table type.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSolid = CType(Me.Table,SolidDataTable)
        End Sub
        
        ''' <summary>
        ''' The Solid Name getter has no Try either, so a DBNull here raises InvalidCastException
        ''' directly instead of StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableSolid.NameColumn),String)
            End Get
            Set
                Me(Me.tableSolid.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' PriorityIndex is an Integer. Nothing in this row orders or compares rows by it, so any
        ''' ranking by PriorityIndex is done by the code that reads the rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PriorityIndex() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableSolid.PriorityIndexColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriorityIndex' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.PriorityIndexColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Coord is held as a single String rather than as numeric columns, so turning it into
        ''' numbers happens outside this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Coord() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.CoordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Coord' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.CoordColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' mat, AsmName, PartName, ColorName and TypeName are all String properties with identical
        ''' guarded getters; only the column object and the message text differ. The name mat is
        ''' used here exactly as the table defines it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property mat() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.matColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'mat' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.matColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AsmName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.AsmNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AsmName' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.AsmNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PartName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.PartNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartName' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.PartNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ColorName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.ColorNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ColorName' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.ColorNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TypeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSolid.TypeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TypeName' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.TypeNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden is a Boolean in this table. Reading a DBNull Hidden throws StrongTypingException
        ''' instead of returning False, so a caller that wants a default must test for null first
        ''' and choose one itself.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolid.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Include is a Boolean here as well, with the same DBNull behaviour as Hidden: no default
        ''' value is substituted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolid.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.IncludeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' dimType is a Byte limited to 0 through 255. Like every guarded getter, it throws
        ''' StrongTypingException on DBNull rather than returning 0, so a stored zero and a missing
        ''' value stay distinct.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property dimType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableSolid.dimTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dimType' in table 'Solid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid.dimTypeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
