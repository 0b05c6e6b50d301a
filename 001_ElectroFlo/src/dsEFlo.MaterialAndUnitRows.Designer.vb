Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class FluidPropRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cp() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFluidProp.CpColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cp' in table 'FluidProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluidProp.CpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property K() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFluidProp.KColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'K' in table 'FluidProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluidProp.KColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mu() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFluidProp.MuColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mu' in table 'FluidProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluidProp.MuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Beta() As Single
            Get
                Try 
                    Return CType(Me(Me.tableFluidProp.BetaColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Beta' in table 'FluidProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFluidProp.BetaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FluidRow() As FluidRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FluidFluidProp")),FluidRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FluidFluidProp"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRhoNull() As Boolean
            Return Me.IsNull(Me.tableFluidProp.RhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRhoNull()
            Me(Me.tableFluidProp.RhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCpNull() As Boolean
            Return Me.IsNull(Me.tableFluidProp.CpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCpNull()
            Me(Me.tableFluidProp.CpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKNull() As Boolean
            Return Me.IsNull(Me.tableFluidProp.KColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKNull()
            Me(Me.tableFluidProp.KColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMuNull() As Boolean
            Return Me.IsNull(Me.tableFluidProp.MuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMuNull()
            Me(Me.tableFluidProp.MuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBetaNull() As Boolean
            Return Me.IsNull(Me.tableFluidProp.BetaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBetaNull()
            Me(Me.tableFluidProp.BetaColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class GroupRow
        Inherits Global.System.Data.DataRow
        
        Private tableGroup As GroupDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGroup = CType(Me.Table,GroupDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableGroup.NameColumn),String)
            End Get
            Set
                Me(Me.tableGroup.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetGroupItemRows() As GroupItemRow()
            If (Me.Table.ChildRelations("GroupGroupItem") Is Nothing) Then
                Return New GroupItemRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("GroupGroupItem")),GroupItemRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class GroupItemRow
        Inherits Global.System.Data.DataRow
        
        Private tableGroupItem As GroupItemDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableGroupItem = CType(Me.Table,GroupItemDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GroupName() As String
            Get
                Return CType(Me(Me.tableGroupItem.GroupNameColumn),String)
            End Get
            Set
                Me(Me.tableGroupItem.GroupNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ObjName() As String
            Get
                Return CType(Me(Me.tableGroupItem.ObjNameColumn),String)
            End Get
            Set
                Me(Me.tableGroupItem.ObjNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ObjType() As String
            Get
                Return CType(Me(Me.tableGroupItem.ObjTypeColumn),String)
            End Get
            Set
                Me(Me.tableGroupItem.ObjTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BCRowParent() As BCRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("BCGroupItem")),BCRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("BCGroupItem"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GroupRow() As GroupRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("GroupGroupItem")),GroupRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("GroupGroupItem"))
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class MaterialRow
        Inherits Global.System.Data.DataRow
        
        Private tableMaterial As MaterialDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMaterial = CType(Me.Table,MaterialDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableMaterial.NameColumn),String)
            End Get
            Set
                Me(Me.tableMaterial.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SWorth() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.SWorthColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SWorth' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.SWorthColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SWTmp() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.SWTmpColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SWTmp' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.SWTmpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Rho() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.RhoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rho' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.RhoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ElecRho() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.ElecRhoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElecRho' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.ElecRhoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Alpha() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.AlphaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Alpha' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.AlphaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tref() As Double
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.TrefColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tref' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.TrefColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment() As String
            Get
                If Me.IsCommentNull Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tableMaterial.CommentColumn),String)
                End If
            End Get
            Set
                Me(Me.tableMaterial.CommentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ColorName() As String
            Get
                If Me.IsColorNameNull Then
                    Return Nothing
                Else
                    Return CType(Me(Me.tableMaterial.ColorNameColumn),String)
                End If
            End Get
            Set
                Me(Me.tableMaterial.ColorNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Emissivity() As Single
            Get
                Try 
                    Return CType(Me(Me.tableMaterial.EmissivityColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Emissivity' in table 'Material' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableMaterial.EmissivityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSWorthNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.SWorthColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSWorthNull()
            Me(Me.tableMaterial.SWorthColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSWTmpNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.SWTmpColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSWTmpNull()
            Me(Me.tableMaterial.SWTmpColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRhoNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.RhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRhoNull()
            Me(Me.tableMaterial.RhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsElecRhoNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.ElecRhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetElecRhoNull()
            Me(Me.tableMaterial.ElecRhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAlphaNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.AlphaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAlphaNull()
            Me(Me.tableMaterial.AlphaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrefNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.TrefColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrefNull()
            Me(Me.tableMaterial.TrefColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCommentNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.CommentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCommentNull()
            Me(Me.tableMaterial.CommentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsColorNameNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.ColorNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetColorNameNull()
            Me(Me.tableMaterial.ColorNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEmissivityNull() As Boolean
            Return Me.IsNull(Me.tableMaterial.EmissivityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEmissivityNull()
            Me(Me.tableMaterial.EmissivityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetSolidRows() As SolidRow()
            If (Me.Table.ChildRelations("MaterialSolid") Is Nothing) Then
                Return New SolidRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("MaterialSolid")),SolidRow())
            End If
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetTempDepPropRows() As TempDepPropRow()
            If (Me.Table.ChildRelations("MaterialTempDepProp") Is Nothing) Then
                Return New TempDepPropRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("MaterialTempDepProp")),TempDepPropRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class UnitRow
        Inherits Global.System.Data.DataRow
        
        Private tableUnit As UnitDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableUnit = CType(Me.Table,UnitDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableUnit.NameColumn),String)
            End Get
            Set
                Me(Me.tableUnit.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TypeName() As String
            Get
                Return CType(Me(Me.tableUnit.TypeNameColumn),String)
            End Get
            Set
                Me(Me.tableUnit.TypeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ConversionMult() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnit.ConversionMultColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConversionMult' in table 'Unit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnit.ConversionMultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ConversionConst() As Double
            Get
                Try 
                    Return CType(Me(Me.tableUnit.ConversionConstColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ConversionConst' in table 'Unit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnit.ConversionConstColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UsedInModel() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableUnit.UsedInModelColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UsedInModel' in table 'Unit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnit.UsedInModelColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Comment() As String
            Get
                Try 
                    Return CType(Me(Me.tableUnit.CommentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment' in table 'Unit' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUnit.CommentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsConversionMultNull() As Boolean
            Return Me.IsNull(Me.tableUnit.ConversionMultColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetConversionMultNull()
            Me(Me.tableUnit.ConversionMultColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsConversionConstNull() As Boolean
            Return Me.IsNull(Me.tableUnit.ConversionConstColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetConversionConstNull()
            Me(Me.tableUnit.ConversionConstColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsUsedInModelNull() As Boolean
            Return Me.IsNull(Me.tableUnit.UsedInModelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetUsedInModelNull()
            Me(Me.tableUnit.UsedInModelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCommentNull() As Boolean
            Return Me.IsNull(Me.tableUnit.CommentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCommentNull()
            Me(Me.tableUnit.CommentColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Output_ParametersRow
        Inherits Global.System.Data.DataRow
        
        Private tableOutput_Parameters As Output_ParametersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOutput_Parameters = CType(Me.Table,Output_ParametersDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temperature() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TemperatureColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Temperature' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TemperatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Velocity() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.VelocityColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Velocity' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.VelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Pressure() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.PressureColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pressure' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.PressureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Power() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.PowerColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Power' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.PowerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Voltage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.VoltageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Convergence_Error() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.Convergence_ErrorColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Convergence Error' in table 'Output Parameters' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.Convergence_ErrorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property K() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.KColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'K' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.KColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Epsilon() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.EpsilonColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Epsilon' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.EpsilonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mu_T() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.Mu_TColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mu T' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.Mu_TColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
