Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class HeatedVolumeRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.HiddenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.DataSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.IncludeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.UnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Unit' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.UnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.PlaneSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Heat() As Single
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.HeatColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Heat' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.HeatColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TotVolSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.TotVolSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TotVolSW' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.TotVolSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property blnBlocks() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.blnBlocksColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnBlocks' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.blnBlocksColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property blnDistribute() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableHeatedVolume.blnDistributeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnDistribute' in table 'HeatedVolume' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableHeatedVolume.blnDistributeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableHeatedVolume.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.X1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX1Null()
            Me(Me.tableHeatedVolume.X1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.Y1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY1Null()
            Me(Me.tableHeatedVolume.Y1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.Z1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ1Null()
            Me(Me.tableHeatedVolume.Z1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.X2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetX2Null()
            Me(Me.tableHeatedVolume.X2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.Y2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetY2Null()
            Me(Me.tableHeatedVolume.Y2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.Z2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZ2Null()
            Me(Me.tableHeatedVolume.Z2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableHeatedVolume.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDataSWNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.DataSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDataSWNull()
            Me(Me.tableHeatedVolume.DataSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableHeatedVolume.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUnitNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.UnitColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUnitNull()
            Me(Me.tableHeatedVolume.UnitColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.PlaneSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPlaneSWNull()
            Me(Me.tableHeatedVolume.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableHeatedVolume.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHeatNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.HeatColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHeatNull()
            Me(Me.tableHeatedVolume.HeatColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTotVolSWNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.TotVolSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTotVolSWNull()
            Me(Me.tableHeatedVolume.TotVolSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsblnBlocksNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.blnBlocksColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetblnBlocksNull()
            Me(Me.tableHeatedVolume.blnBlocksColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsblnDistributeNull() As Boolean
            Return Me.IsNull(Me.tableHeatedVolume.blnDistributeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetblnDistributeNull()
            Me(Me.tableHeatedVolume.blnDistributeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Solid_UserTableRow
        Inherits Global.System.Data.DataRow
        
        Private tableSolid_UserTable As Solid_UserTableDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSolid_UserTable = CType(Me.Table,Solid_UserTableDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SolidName() As String
            Get
                Return CType(Me(Me.tableSolid_UserTable.SolidNameColumn),String)
            End Get
            Set
                Me(Me.tableSolid_UserTable.SolidNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Index() As Integer
            Get
                Return CType(Me(Me.tableSolid_UserTable.IndexColumn),Integer)
            End Get
            Set
                Me(Me.tableSolid_UserTable.IndexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid_UserTable.XColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'Solid_UserTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid_UserTable.XColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolid_UserTable.YColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'Solid_UserTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolid_UserTable.YColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXNull() As Boolean
            Return Me.IsNull(Me.tableSolid_UserTable.XColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXNull()
            Me(Me.tableSolid_UserTable.XColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYNull() As Boolean
            Return Me.IsNull(Me.tableSolid_UserTable.YColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYNull()
            Me(Me.tableSolid_UserTable.YColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ConvectionRow
        Inherits Global.System.Data.DataRow
        
        Private tableConvection As ConvectionDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableConvection = CType(Me.Table,ConvectionDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableConvection.NameColumn),String)
            End Get
            Set
                Me(Me.tableConvection.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableConvection.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.HiddenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DataSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvection.DataSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DataSW' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.DataSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.IncludeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Unit() As String
            Get
                Try 
                    Return CType(Me(Me.tableConvection.UnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Unit' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.UnitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvection.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.PlaneSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableConvection.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Convection' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableConvection.DirectionColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
