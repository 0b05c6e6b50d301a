' Strongly typed access to the columns of four kinds of rows in dsEFlo: boards, board layers, BC
' blocks and links. Each row class keeps its owning table cast to its typed form, set once in the
' constructor from the DataRowBuilder. Every property reads or writes a single column through that
' table's DataColumn object. Reads of nullable columns that hold DBNull turn the cast failure into
' a StrongTypingException naming the column and table, so callers test the matching Is...Null
' function first and use the Set...Null subroutines to clear a value. Three LinkRow string columns
' read back as an empty string when null, and BCBlockRow reaches its owning BCRow through the
' relation named BCBCBlock.
Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class BoardRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reads RecreateMatAtRun as a Boolean. When the cell holds DBNull the cast fails, and the
        ''' getter throws a StrongTypingException instead of returning False, so call
        ''' IsRecreateMatAtRunNull first when the column may be unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RecreateMatAtRun() As Boolean
            Get
                Try 
                    ' The column is located through tableBoard's DataColumn object rather than by
                    ' a name string, so renaming the column in the table definition cannot
                    ' silently break this lookup.
                    Return CType(Me(Me.tableBoard.RecreateMatAtRunColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    ' The catch takes every InvalidCastException raised by the cast and passes the
                    ' original along as the inner exception. Callers see one exception type for
                    ' this column whatever the stored value was.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RecreateMatAtRun' in table 'Board' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assignment goes through the DataRow indexer. The column's type conversion, its
                ' constraints and any ColumnChanging or ColumnChanged handlers on the table
                ' therefore run on every set.
                Me(Me.tableBoard.RecreateMatAtRunColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lets callers test OriginalBoardMatName for DBNull without reading it, which avoids the
        ''' exception path a typed getter takes on null.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOriginalBoardMatNameNull() As Boolean
            Return Me.IsNull(Me.tableBoard.OriginalBoardMatNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOriginalBoardMatNameNull()
            ' Convert.DBNull is the same object as DBNull.Value, the marker DataRow uses for a
            ' missing value, so IsOriginalBoardMatNameNull returns True afterwards.
            Me(Me.tableBoard.OriginalBoardMatNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSpecifyDimensionNull() As Boolean
            ' IsNull compares the stored value with DBNull. A False result guarantees that a typed
            ' read of SpecifyDimension will not fail for lack of a value.
            Return Me.IsNull(Me.tableBoard.SpecifyDimensionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSpecifyDimensionNull()
            Me(Me.tableBoard.SpecifyDimensionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeAllLayersNull() As Boolean
            ' Same null test as the other Board columns. Only DBNull counts as null here; False or
            ' an empty value does not.
            Return Me.IsNull(Me.tableBoard.IncludeAllLayersColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeAllLayersNull()
            Me(Me.tableBoard.IncludeAllLayersColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTopOfBoardIsLayerNull() As Boolean
            ' Test TopOfBoardIsLayer this way before any typed read that may meet an unset cell.
            Return Me.IsNull(Me.tableBoard.TopOfBoardIsLayerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTopOfBoardIsLayerNull()
            Me(Me.tableBoard.TopOfBoardIsLayerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRecreateMatAtRunNull() As Boolean
            ' RecreateMatAtRun is the only Board column in this part with both a typed property
            ' and a null-test pair. Check this before reading RecreateMatAtRun on rows that were
            ' never given a value.
            Return Me.IsNull(Me.tableBoard.RecreateMatAtRunColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRecreateMatAtRunNull()
            ' Clearing the column this way is the only route back to DBNull, because the Boolean
            ' setter always stores True or False.
            Me(Me.tableBoard.RecreateMatAtRunColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BoardLayerRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Holds the owning table in its typed form so each property can reach its column object
        ''' directly. It is assigned once in the constructor and never changed afterwards.
        ''' </summary>
        Private tableBoardLayer As BoardLayerDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is only available after MyBase.New has run, so this cast must come second.
            ' It succeeds only when the row belongs to a BoardLayerDataTable.
            Me.tableBoardLayer = CType(Me.Table,BoardLayerDataTable)
        End Sub
        
        ''' <summary>
        ''' BoardName and ID have no Is...Null pair, and their getters have no catch. A DBNull in
        ''' either therefore surfaces as the bare conversion exception rather than a
        ''' StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BoardName() As String
            Get
                Return CType(Me(Me.tableBoardLayer.BoardNameColumn),String)
            End Get
            Set
                Me(Me.tableBoardLayer.BoardNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ID is a 16-bit Short. With Option Strict Off, assigning an Integer such as 40000
        ''' converts at the call site and raises an OverflowException before the row is touched.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Short
            Get
                Return CType(Me(Me.tableBoardLayer.IDColumn),Short)
            End Get
            Set
                Me(Me.tableBoardLayer.IDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thickness is nullable. Reading it while IsThicknessNull is True throws a
        ''' StrongTypingException; otherwise the stored Double comes back unchanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Thickness() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBoardLayer.ThicknessColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Thickness' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.ThicknessColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' OzCopper is stored as a Single. A Double such as 0.1 assigned here narrows to about
        ''' 0.100000001490116 when it is read back as a Double.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property OzCopper() As Single
            Get
                Try 
                    Return CType(Me(Me.tableBoardLayer.OzCopperColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OzCopper' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.OzCopperColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' InOzCu is a nullable Boolean. DBNull and False are different states: only IsInOzCuNull
        ''' tells them apart, and only SetInOzCuNull returns the column to DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property InOzCu() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableBoardLayer.InOzCuColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InOzCu' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.InOzCuColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Amin follows the same pattern: a stored Double comes back as is, and a DBNull cell
        ''' raises a StrongTypingException naming Amin.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amin() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBoardLayer.AminColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amin' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.AminColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' This matName, with a lower-case m, belongs to BoardLayer. Unlike LinkRow.MatName, it
        ''' throws on DBNull instead of returning an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property matName() As String
            Get
                Try 
                    ' With Option Strict Off, CType to String also accepts non-string stored
                    ' values by converting them, so only a value that cannot be converted reaches
                    ' the catch.
                    Return CType(Me(Me.tableBoardLayer.matNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'matName' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.matNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' realSolidName is a nullable string with the throwing getter. Test IsrealSolidNameNull
        ''' before reading it on rows where it may be unset.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property realSolidName() As String
            Get
                Try 
                    Return CType(Me(Me.tableBoardLayer.realSolidNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'realSolidName' in table 'BoardLayer' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBoardLayer.realSolidNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThicknessNull() As Boolean
            ' Each Is...Null function here reads only the null state and never casts, so it is the
            ' safe check to make before the matching typed getter.
            Return Me.IsNull(Me.tableBoardLayer.ThicknessColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThicknessNull()
            ' Writes DBNull so the row reports Thickness as missing. A later Thickness read throws
            ' until a Double is assigned again.
            Me(Me.tableBoardLayer.ThicknessColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsOzCopperNull() As Boolean
            ' Test OzCopper for DBNull before reading, because the Single getter cannot represent
            ' a missing value.
            Return Me.IsNull(Me.tableBoardLayer.OzCopperColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetOzCopperNull()
            ' After this call IsOzCopperNull returns True and the OzCopper getter throws.
            Me(Me.tableBoardLayer.OzCopperColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInOzCuNull() As Boolean
            Return Me.IsNull(Me.tableBoardLayer.InOzCuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInOzCuNull()
            ' Clears InOzCu to DBNull. This is different from assigning False, which stores a real
            ' value.
            Me(Me.tableBoardLayer.InOzCuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAminNull() As Boolean
            ' Check Amin for DBNull before reading it as a Double.
            Return Me.IsNull(Me.tableBoardLayer.AminColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAminNull()
            Me(Me.tableBoardLayer.AminColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmatNameNull() As Boolean
            ' The null test for the BoardLayer matName column, with the same lower-case spelling
            ' as the property.
            Return Me.IsNull(Me.tableBoardLayer.matNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmatNameNull()
            ' Stores DBNull, not an empty string, so IsmatNameNull becomes True.
            Me(Me.tableBoardLayer.matNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsrealSolidNameNull() As Boolean
            ' Use this before reading realSolidName to avoid the StrongTypingException thrown on
            ' DBNull.
            Return Me.IsNull(Me.tableBoardLayer.realSolidNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetrealSolidNameNull()
            ' Clears realSolidName to DBNull. Assigning Nothing through the property is a separate
            ' route, whose result depends on the column's own handling.
            Me(Me.tableBoardLayer.realSolidNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCBlockRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The owning table in typed form, cached by the constructor for every column lookup in
        ''' BCBlockRow.
        ''' </summary>
        Private tableBCBlock As BCBlockDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Must run after MyBase.New, because only then is Me.Table set. The cast requires the
            ' row to have been built for a BCBlockDataTable.
            Me.tableBCBlock = CType(Me.Table,BCBlockDataTable)
        End Sub
        
        ''' <summary>
        ''' None of the four BCBlock columns has an Is...Null pair or a catch. The code treats them
        ''' as always holding a value, and a DBNull read fails with the raw conversion exception.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCName() As String
            Get
                Return CType(Me(Me.tableBCBlock.BCNameColumn),String)
            End Get
            Set
                Me(Me.tableBCBlock.BCNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' BCType is a plain String column with the same no-null handling as BCName.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCType() As String
            Get
                Return CType(Me(Me.tableBCBlock.BCTypeColumn),String)
            End Get
            Set
                Me(Me.tableBCBlock.BCTypeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' SolidName is read and written directly. No empty-string substitution happens on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SolidName() As String
            Get
                Return CType(Me(Me.tableBCBlock.SolidNameColumn),String)
            End Get
            Set
                Me(Me.tableBCBlock.SolidNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' BlockID is a 16-bit Short. Values outside -32768 to 32767 cannot reach the column
        ''' through this setter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BlockID() As Short
            Get
                Return CType(Me(Me.tableBCBlock.BlockIDColumn),Short)
            End Get
            Set
                Me(Me.tableBCBlock.BlockIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Navigates to the parent BCRow through the relation named BCBCBlock, looked up by name on
        ''' every access. GetParentRow returns Nothing when no BCRow matches this row's key values,
        ''' so check the result before using it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCRowParent() As BCRow
            Get
                ' The DataRow that comes back is cast to BCRow, which holds because the parent
                ' side of the relation is the BC table.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("BCBCBlock")),BCRow)
            End Get
            Set
                ' SetParentRow copies the parent's key values into this row's child columns for
                ' BCBCBlock. Assigning a different BCRow can therefore change those columns in
                ' this row.
                Me.SetParentRow(value, Me.Table.ParentRelations("BCBCBlock"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class LinkRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' MyBase.New must run first, because it attaches the row to its table and the next
            ' line reads Me.Table.
            MyBase.New(rb)
            ' The cast succeeds only when the row belongs to a LinkDataTable. Every LinkRow
            ' property then reads its DataColumn from tableLink.
            Me.tableLink = CType(Me.Table,LinkDataTable)
        End Sub
        
        ''' <summary>
        ''' Name has no null guard or catch. It is read and written as a plain String.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableLink.NameColumn),String)
            End Get
            Set
                Me(Me.tableLink.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' PointToFixed is a nullable Boolean. A DBNull read throws a StrongTypingException instead
        ''' of returning False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PointToFixed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.PointToFixedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PointToFixed' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.PointToFixedColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thermal follows the same pattern: True or False when set, an exception on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Thermal() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.ThermalColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Thermal' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.ThermalColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Electrical is a nullable Boolean with the same throwing getter as Thermal.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Electrical() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.ElectricalColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Electrical' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.ElectricalColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' AppReg1 is a Byte, so it holds 0 to 255. Under Option Strict Off, assigning the Integer
        ''' 300 raises an OverflowException during the narrowing conversion at the call site.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AppReg1() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableLink.AppReg1Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AppReg1' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.AppReg1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike most nullable getters in this class, a DBNull here returns String.Empty and never
        ''' throws. An empty result cannot tell a null cell from a stored empty string, and writing
        ''' String.Empty back stores an empty string rather than DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Node1Name() As String
            Get
                ' The null check runs before the cast, so for DBNull this getter never reaches a
                ' conversion and needs no catch.
                If Me.IsNode1NameNull() Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableLink.Node1NameColumn),String)
                End If
            End Get
            Set
                ' The setter does not convert an empty string to DBNull; the value passed is
                ' stored as given.
                Me(Me.tableLink.Node1NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X1, Y1 and Z1 are three separate nullable Doubles. Each has its own exception path, so a
        ''' missing Z1 does not stop X1 or Y1 from being read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.X1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Y1 follows the same read rule as X1: a stored Double is returned, and DBNull throws a
        ''' StrongTypingException naming Y1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Y1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z1 completes the first triple with the same nullable Double handling.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Z1Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' AppReg2 mirrors AppReg1 as a Byte limited to 0 to 255, with a StrongTypingException on
        ''' DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AppReg2() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableLink.AppReg2Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AppReg2' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.AppReg2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like Node1Name, this getter returns String.Empty for DBNull rather than throwing, so an
        ''' empty result may mean either an unset or an empty Node2Name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Node2Name() As String
            Get
                ' The null test comes first, so the cast below only ever sees a stored value.
                If Me.IsNode2NameNull() Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableLink.Node2NameColumn),String)
                End If
            End Get
            Set
                Me(Me.tableLink.Node2NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' X2, Y2 and Z2 form the second triple of nullable Doubles, each read and failing on its
        ''' own like X1 to Z1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.X2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Y2 is read on its own; DBNull here raises a StrongTypingException naming Y2.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Y2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Z2 has the same nullable Double handling as Z1.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableLink.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Z2Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' VariableTemp is a nullable Boolean, stored separately from Temperature. Setting one does
        ''' not touch the other.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VariableTemp() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.VariableTempColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VariableTemp' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.VariableTempColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Temperature is stored as a Single, so a Double assigned here loses precision beyond
        ''' about seven significant digits.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temperature() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.TemperatureColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Temperature' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.TemperatureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' VariableVolt is a nullable Boolean read with the throwing getter.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VariableVolt() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.VariableVoltColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VariableVolt' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.VariableVoltColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Voltage is a Single. DBNull raises a StrongTypingException rather than returning 0.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Voltage() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.VoltageColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.VoltageColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataConnTypeSW is a Byte, so only 0 to 255 can be stored. Larger Integer values overflow
        ''' at the call site.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataConnTypeSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableLink.DataConnTypeSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataConnTypeSW' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.DataConnTypeSWColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Length_Opt is a Single. For example, 0.1 assigned from a Double reads back as about
        ''' 0.100000001490116.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Length_Opt() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.Length_OptColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Length_Opt' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Length_OptColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Cross_Sect_Area is another nullable Single, failing on DBNull like Length_Opt.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cross_Sect_Area() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.Cross_Sect_AreaColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cross_Sect_Area' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.Cross_Sect_AreaColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns String.Empty for DBNull, like Node1Name and Node2Name. This differs from
        ''' BoardLayerRow.matName, which throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MatName() As String
            Get
                If Me.IsMatNameNull() Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableLink.MatNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tableLink.MatNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' VariableTherm is a nullable Boolean held apart from ThermResist. The two are set and
        ''' cleared independently.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VariableTherm() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.VariableThermColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VariableTherm' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.VariableThermColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ThermResist is a Single. A DBNull read raises a StrongTypingException naming
        ''' ThermResist.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThermResist() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.ThermResistColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThermResist' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.ThermResistColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' VariableElec is a nullable Boolean with the same pattern as VariableTherm.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property VariableElec() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.VariableElecColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VariableElec' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.VariableElecColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' ElecResist is a Single with the throwing getter on DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ElecResist() As Single
            Get
                Try 
                    Return CType(Me(Me.tableLink.ElecResistColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElecResist' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.ElecResistColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' CrdFrmName is a String, but unlike the node and material names it throws a
        ''' StrongTypingException on DBNull instead of returning an empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CrdFrmName() As String
            Get
                Try 
                    Return CType(Me(Me.tableLink.CrdFrmNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CrdFrmName' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.CrdFrmNameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden is a nullable Boolean. An unset cell throws on read, so it is not treated as
        ''' False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.HiddenColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Uninclude is a nullable Boolean with the same throwing getter as Hidden.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Uninclude() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableLink.UnincludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Uninclude' in table 'Link' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableLink.UnincludeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
