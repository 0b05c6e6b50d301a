Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FunctionRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFunction.TypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IndVar() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFunction.IndVarColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IndVar' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.IndVarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Periodic() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFunction.PeriodicColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Periodic' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.PeriodicColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inverse() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFunction.InverseColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inverse' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.InverseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThermOn() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFunction.ThermOnColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThermOn' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.ThermOnColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunction.XColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.XColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunction.YColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.YColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunction.ZColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.ZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TLow() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunction.TLowColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TLow' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.TLowColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property THigh() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunction.THighColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'THigh' in table 'Function' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunction.THighColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableFunction.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableFunction.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIndVarNull() As Boolean
            Return Me.IsNull(Me.tableFunction.IndVarColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIndVarNull()
            Me(Me.tableFunction.IndVarColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodicNull() As Boolean
            Return Me.IsNull(Me.tableFunction.PeriodicColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodicNull()
            Me(Me.tableFunction.PeriodicColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInverseNull() As Boolean
            Return Me.IsNull(Me.tableFunction.InverseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInverseNull()
            Me(Me.tableFunction.InverseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThermOnNull() As Boolean
            Return Me.IsNull(Me.tableFunction.ThermOnColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThermOnNull()
            Me(Me.tableFunction.ThermOnColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXNull() As Boolean
            Return Me.IsNull(Me.tableFunction.XColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXNull()
            Me(Me.tableFunction.XColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYNull() As Boolean
            Return Me.IsNull(Me.tableFunction.YColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYNull()
            Me(Me.tableFunction.YColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZNull() As Boolean
            Return Me.IsNull(Me.tableFunction.ZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZNull()
            Me(Me.tableFunction.ZColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTLowNull() As Boolean
            Return Me.IsNull(Me.tableFunction.TLowColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTLowNull()
            Me(Me.tableFunction.TLowColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTHighNull() As Boolean
            Return Me.IsNull(Me.tableFunction.THighColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTHighNull()
            Me(Me.tableFunction.THighColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetBCFunctRows() As BCFunctRow()
            If (Me.Table.ChildRelations("FunctionBCFunct") Is Nothing) Then
                Return New BCFunctRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FunctionBCFunct")),BCFunctRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetFunctPropRows() As FunctPropRow()
            If (Me.Table.ChildRelations("FunctionFunctProp") Is Nothing) Then
                Return New FunctPropRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FunctionFunctProp")),FunctPropRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FunctPropRow
        Inherits Global.System.Data.DataRow
        
        Private tableFunctProp As FunctPropDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFunctProp = CType(Me.Table,FunctPropDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionName() As String
            Get
                Return CType(Me(Me.tableFunctProp.FunctionNameColumn),String)
            End Get
            Set
                Me(Me.tableFunctProp.FunctionNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV1() As Single
            Get
                Return CType(Me(Me.tableFunctProp.IV1Column),Single)
            End Get
            Set
                Me(Me.tableFunctProp.IV1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV2() As Single
            Get
                Return CType(Me(Me.tableFunctProp.IV2Column),Single)
            End Get
            Set
                Me(Me.tableFunctProp.IV2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.C0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C0' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.C0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C1() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.C1Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C1' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.C1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C2() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.C2Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C2' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.C2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.C3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C3' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.C3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C4() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.C4Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C4' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.C4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFunctProp.IV0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IV0' in table 'FunctProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFunctProp.IV0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FunctionRow() As FunctionRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FunctionFunctProp")),FunctionRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FunctionFunctProp"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC0Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.C0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC0Null()
            Me(Me.tableFunctProp.C0Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC1Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.C1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC1Null()
            Me(Me.tableFunctProp.C1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC2Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.C2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC2Null()
            Me(Me.tableFunctProp.C2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC3Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.C3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC3Null()
            Me(Me.tableFunctProp.C3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC4Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.C4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC4Null()
            Me(Me.tableFunctProp.C4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIV0Null() As Boolean
            Return Me.IsNull(Me.tableFunctProp.IV0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIV0Null()
            Me(Me.tableFunctProp.IV0Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class BCTableRow
        Inherits Global.System.Data.DataRow
        
        Private tableBCTable As BCTableDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableBCTable = CType(Me.Table,BCTableDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TableName() As String
            Get
                Return CType(Me(Me.tableBCTable.TableNameColumn),String)
            End Get
            Set
                Me(Me.tableBCTable.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCName() As String
            Get
                Return CType(Me(Me.tableBCTable.BCNameColumn),String)
            End Get
            Set
                Me(Me.tableBCTable.BCNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCType() As String
            Get
                Return CType(Me(Me.tableBCTable.BCTypeColumn),String)
            End Get
            Set
                Me(Me.tableBCTable.BCTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TabType() As Byte
            Get
                Return CType(Me(Me.tableBCTable.TabTypeColumn),Byte)
            End Get
            Set
                Me(Me.tableBCTable.TabTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCRowParent() As BCRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("BCBCTable")),BCRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("BCBCTable"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TableRow() As TableRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("TableBCTable")),TableRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("TableBCTable"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TableRow
        Inherits Global.System.Data.DataRow
        
        Private tableTable As TableDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTable = CType(Me.Table,TableDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableTable.NameColumn),String)
            End Get
            Set
                Me(Me.tableTable.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV1() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTable.IV1Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IV1' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTable.IV1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV2() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTable.IV2Column),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IV2' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTable.IV2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Periodic() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTable.PeriodicColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Periodic' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTable.PeriodicColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StepFunction() As String
            Get
                Try 
                    Return CType(Me(Me.tableTable.StepFunctionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StepFunction' in table 'Table' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTable.StepFunctionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIV1Null() As Boolean
            Return Me.IsNull(Me.tableTable.IV1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIV1Null()
            Me(Me.tableTable.IV1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIV2Null() As Boolean
            Return Me.IsNull(Me.tableTable.IV2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIV2Null()
            Me(Me.tableTable.IV2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPeriodicNull() As Boolean
            Return Me.IsNull(Me.tableTable.PeriodicColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPeriodicNull()
            Me(Me.tableTable.PeriodicColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStepFunctionNull() As Boolean
            Return Me.IsNull(Me.tableTable.StepFunctionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStepFunctionNull()
            Me(Me.tableTable.StepFunctionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetBCTableRows() As BCTableRow()
            If (Me.Table.ChildRelations("TableBCTable") Is Nothing) Then
                Return New BCTableRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("TableBCTable")),BCTableRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetTablePropRows() As TablePropRow()
            If (Me.Table.ChildRelations("TableTableProp") Is Nothing) Then
                Return New TablePropRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("TableTableProp")),TablePropRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class FluidRow
        Inherits Global.System.Data.DataRow
        
        Private tableFluid As FluidDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFluid = CType(Me.Table,FluidDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableFluid.NameColumn),String)
            End Get
            Set
                Me(Me.tableFluid.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UserSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFluid.UserSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UserSW' in table 'Fluid' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluid.UserSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUserSWNull() As Boolean
            Return Me.IsNull(Me.tableFluid.UserSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUserSWNull()
            Me(Me.tableFluid.UserSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetFluidPropRows() As FluidPropRow()
            If (Me.Table.ChildRelations("FluidFluidProp") Is Nothing) Then
                Return New FluidPropRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FluidFluidProp")),FluidPropRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class FluidPropRow
        Inherits Global.System.Data.DataRow
        
        Private tableFluidProp As FluidPropDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFluidProp = CType(Me.Table,FluidPropDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FluidName() As String
            Get
                Return CType(Me(Me.tableFluidProp.FluidNameColumn),String)
            End Get
            Set
                Me(Me.tableFluidProp.FluidNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temp() As Single
            Get
                Return CType(Me(Me.tableFluidProp.TempColumn),Single)
            End Get
            Set
                Me(Me.tableFluidProp.TempColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Rho() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFluidProp.RhoColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rho' in table 'FluidProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluidProp.RhoColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
