Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class ConvectionRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hvalue() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvection.HvalueColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hvalue' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.HvalueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CharLength() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvection.CharLengthColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CharLength' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.CharLengthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TambSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvection.TambSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TambSW' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.TambSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tambient() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvection.TambientColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tambient' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.TambientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CorrelName() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.CorrelNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorrelName' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.CorrelNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CorrSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvection.CorrSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CorrSW' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.CorrSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Velocity() As Single
            Get
                Try 
                    Return CType(Me(Me.tableConvection.VelocityColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Velocity' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.VelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TNodeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.TNodeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TNodeName' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.TNodeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableConvection.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableConvection.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableConvection.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableConvection.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableConvection.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableConvection.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableConvection.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableConvection.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableConvection.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableConvection.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableConvection.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableConvection.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableConvection.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableConvection.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableConvection.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableConvection.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableConvection.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDataSWNull()
            Me(Me.tableConvection.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableConvection.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableConvection.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableConvection.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUnitNull()
            Me(Me.tableConvection.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableConvection.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableConvection.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableConvection.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableConvection.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHvalueNull() As Boolean
            Return Me.IsNull(Me.tableConvection.HvalueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHvalueNull()
            Me(Me.tableConvection.HvalueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCharLengthNull() As Boolean
            Return Me.IsNull(Me.tableConvection.CharLengthColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCharLengthNull()
            Me(Me.tableConvection.CharLengthColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTambSWNull() As Boolean
            Return Me.IsNull(Me.tableConvection.TambSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTambSWNull()
            Me(Me.tableConvection.TambSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTambientNull() As Boolean
            Return Me.IsNull(Me.tableConvection.TambientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTambientNull()
            Me(Me.tableConvection.TambientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCorrelNameNull() As Boolean
            Return Me.IsNull(Me.tableConvection.CorrelNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCorrelNameNull()
            Me(Me.tableConvection.CorrelNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCorrSWNull() As Boolean
            Return Me.IsNull(Me.tableConvection.CorrSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCorrSWNull()
            Me(Me.tableConvection.CorrSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVelocityNull() As Boolean
            Return Me.IsNull(Me.tableConvection.VelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVelocityNull()
            Me(Me.tableConvection.VelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTNodeNameNull() As Boolean
            Return Me.IsNull(Me.tableConvection.TNodeNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTNodeNameNull()
            Me(Me.tableConvection.TNodeNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class CoordFrameRow
        Inherits Global.System.Data.DataRow
        
        Private tableCoordFrame As CoordFrameDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCoordFrame = CType(Me.Table,CoordFrameDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableCoordFrame.NameColumn),String)
            End Get
            Set
                Me(Me.tableCoordFrame.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.XColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.XColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.YColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.YColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.ZColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.ZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property XDir() As String
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.XDirColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'XDir' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.XDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property YDir() As String
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.YDirColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'YDir' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.YDirColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableCoordFrame.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'CoordFrame' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCoordFrame.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.XColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXNull()
            Me(Me.tableCoordFrame.XColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.YColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYNull()
            Me(Me.tableCoordFrame.YColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.ZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZNull()
            Me(Me.tableCoordFrame.ZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXDirNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.XDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXDirNull()
            Me(Me.tableCoordFrame.XDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYDirNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.YDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYDirNull()
            Me(Me.tableCoordFrame.YDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableCoordFrame.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableCoordFrame.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class CurrentRow
        Inherits Global.System.Data.DataRow
        
        Private tableCurrent As CurrentDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCurrent = CType(Me.Table,CurrentDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableCurrent.NameColumn),String)
            End Get
            Set
                Me(Me.tableCurrent.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As String
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.HiddenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.DataSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As String
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.IncludeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.UnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Unit' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.UnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.PlaneSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Current() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.CurrentColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Current' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.CurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GeomType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableCurrent.GeomTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeomType' in table 'Current' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCurrent.GeomTypeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
