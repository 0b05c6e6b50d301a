Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class CorrelationRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC4Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC4Null()
            Me(Me.tableCorrelation.forC4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC5Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC5Null()
            Me(Me.tableCorrelation.forC5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC6Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC6Null()
            Me(Me.tableCorrelation.forC6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnNull() As Boolean
            Return Me.IsNull(Me.tableCorrelation.nColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnNull()
            Me(Me.tableCorrelation.nColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BlockRow
        Inherits Global.System.Data.DataRow
        
        Private tableBlock As BlockDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBlock = CType(Me.Table,BlockDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SolidName() As String
            Get
                Return CType(Me(Me.tableBlock.SolidNameColumn),String)
            End Get
            Set
                Me(Me.tableBlock.SolidNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableBlock.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableBlock.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CutOut() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableBlock.CutOutColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CutOut' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.CutOutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableBlock.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property strInitTemp() As String
            Get
                Try 
                    Return CType(Me(Me.tableBlock.strInitTempColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInitTemp' in table 'Block' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableBlock.strInitTempColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SolidRow() As SolidRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("SolidBlock")),SolidRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("SolidBlock"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableBlock.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableBlock.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableBlock.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableBlock.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableBlock.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableBlock.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableBlock.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableBlock.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableBlock.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableBlock.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCutOutNull() As Boolean
            Return Me.IsNull(Me.tableBlock.CutOutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCutOutNull()
            Me(Me.tableBlock.CutOutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableBlock.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableBlock.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsstrInitTempNull() As Boolean
            Return Me.IsNull(Me.tableBlock.strInitTempColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetstrInitTempNull()
            Me(Me.tableBlock.strInitTempColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ConvectionRegionRow
        Inherits Global.System.Data.DataRow
        
        Private tableConvectionRegion As ConvectionRegionDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableConvectionRegion = CType(Me.Table,ConvectionRegionDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableConvectionRegion.NameColumn),String)
            End Get
            Set
                Me(Me.tableConvectionRegion.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.DataSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hvalue() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.HvalueColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hvalue' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.HvalueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CharLength() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.CharLengthColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.CharLengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TambSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.TambSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TambSW' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.TambSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tambient() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.TambientColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tambient' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.TambientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CorrelName() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.CorrelNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorrelName' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.CorrelNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CorrSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.CorrSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorrSW' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.CorrSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Velocity() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.VelocityColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Velocity' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.VelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TNodeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.TNodeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TNodeName' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.TNodeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XDir() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.XDirColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'XDir' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.XDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property YDir() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.YDirColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'YDir' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.YDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ZDir() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.ZDirColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ZDir' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.ZDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvectionRegion.ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tolerance' in table 'ConvectionRegion' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvectionRegion.ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableConvectionRegion.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableConvectionRegion.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableConvectionRegion.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableConvectionRegion.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableConvectionRegion.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableConvectionRegion.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableConvectionRegion.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableConvectionRegion.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDataSWNull()
            Me(Me.tableConvectionRegion.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableConvectionRegion.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHvalueNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.HvalueColumn)
        End Function
        
    End Class
    
End Class
