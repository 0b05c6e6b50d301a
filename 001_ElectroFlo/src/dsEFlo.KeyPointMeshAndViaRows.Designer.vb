Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ConvectionRegionRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHvalueNull()
            Me(Me.tableConvectionRegion.HvalueColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCharLengthNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.CharLengthColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCharLengthNull()
            Me(Me.tableConvectionRegion.CharLengthColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTambSWNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.TambSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTambSWNull()
            Me(Me.tableConvectionRegion.TambSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTambientNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.TambientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTambientNull()
            Me(Me.tableConvectionRegion.TambientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCorrelNameNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.CorrelNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCorrelNameNull()
            Me(Me.tableConvectionRegion.CorrelNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCorrSWNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.CorrSWColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCorrSWNull()
            Me(Me.tableConvectionRegion.CorrSWColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVelocityNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.VelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVelocityNull()
            Me(Me.tableConvectionRegion.VelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTNodeNameNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.TNodeNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTNodeNameNull()
            Me(Me.tableConvectionRegion.TNodeNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXDirNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.XDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXDirNull()
            Me(Me.tableConvectionRegion.XDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYDirNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.YDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYDirNull()
            Me(Me.tableConvectionRegion.YDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZDirNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.ZDirColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZDirNull()
            Me(Me.tableConvectionRegion.ZDirColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsToleranceNull() As Boolean
            Return Me.IsNull(Me.tableConvectionRegion.ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToleranceNull()
            Me(Me.tableConvectionRegion.ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class KeyPointMeshRow
        Inherits Global.System.Data.DataRow
        
        Private tableKeyPointMesh As KeyPointMeshDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableKeyPointMesh = CType(Me.Table,KeyPointMeshDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Index() As Short
            Get
                Return CType(Me(Me.tableKeyPointMesh.IndexColumn),Short)
            End Get
            Set
                Me(Me.tableKeyPointMesh.IndexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Method() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.MethodColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Method' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.MethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property NumCVs() As Short
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.NumCVsColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NumCVs' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.NumCVsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ratio() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.RatioColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ratio' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.RatioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThickL() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.ThickLColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThickL' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.ThickLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThickR() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.ThickRColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThickR' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.ThickRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GradeL() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.GradeLColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GradeL' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.GradeLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property GradeR() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.GradeRColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GradeR' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.GradeRColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DxMax() As Single
            Get
                Try 
                    Return CType(Me(Me.tableKeyPointMesh.DxMaxColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DxMax' in table 'KeyPointMesh' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableKeyPointMesh.DxMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As String
            Get
                Return CType(Me(Me.tableKeyPointMesh.DirectionColumn),String)
            End Get
            Set
                Me(Me.tableKeyPointMesh.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMethodNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.MethodColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMethodNull()
            Me(Me.tableKeyPointMesh.MethodColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNumCVsNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.NumCVsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNumCVsNull()
            Me(Me.tableKeyPointMesh.NumCVsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRatioNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.RatioColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRatioNull()
            Me(Me.tableKeyPointMesh.RatioColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThickLNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.ThickLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThickLNull()
            Me(Me.tableKeyPointMesh.ThickLColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThickRNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.ThickRColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThickRNull()
            Me(Me.tableKeyPointMesh.ThickRColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGradeLNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.GradeLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGradeLNull()
            Me(Me.tableKeyPointMesh.GradeLColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGradeRNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.GradeRColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGradeRNull()
            Me(Me.tableKeyPointMesh.GradeRColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDxMaxNull() As Boolean
            Return Me.IsNull(Me.tableKeyPointMesh.DxMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDxMaxNull()
            Me(Me.tableKeyPointMesh.DxMaxColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PointRow
        Inherits Global.System.Data.DataRow
        
        Private tablePoint As PointDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePoint = CType(Me.Table,PointDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Return CType(Me(Me.tablePoint.TypeColumn),String)
            End Get
            Set
                Me(Me.tablePoint.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tablePoint.NameColumn),String)
            End Get
            Set
                Me(Me.tablePoint.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Short
            Get
                Return CType(Me(Me.tablePoint.IDColumn),Short)
            End Get
            Set
                Me(Me.tablePoint.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X() As Double
            Get
                Try 
                    Return CType(Me(Me.tablePoint.XColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'Point' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePoint.XColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y() As Double
            Get
                Try 
                    Return CType(Me(Me.tablePoint.YColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'Point' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePoint.YColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z() As Double
            Get
                Try 
                    Return CType(Me(Me.tablePoint.ZColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z' in table 'Point' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePoint.ZColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsXNull() As Boolean
            Return Me.IsNull(Me.tablePoint.XColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetXNull()
            Me(Me.tablePoint.XColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsYNull() As Boolean
            Return Me.IsNull(Me.tablePoint.YColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetYNull()
            Me(Me.tablePoint.YColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsZNull() As Boolean
            Return Me.IsNull(Me.tablePoint.ZColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetZNull()
            Me(Me.tablePoint.ZColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ViaRow
        Inherits Global.System.Data.DataRow
        
        Private tableVia As ViaDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableVia = CType(Me.Table,ViaDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableVia.NameColumn),String)
            End Get
            Set
                Me(Me.tableVia.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AppReg1() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVia.AppReg1Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AppReg1' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.AppReg1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AppReg2() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVia.AppReg2Column),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AppReg2' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.AppReg2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableVia.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property point2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVia.point2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'point2' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.point2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Surf1Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableVia.Surf1NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Surf1Name' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.Surf1NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Surf2Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableVia.Surf2NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Surf2Name' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.Surf2NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AreaCS() As Double
            Get
                Try 
                    Return CType(Me(Me.tableVia.AreaCSColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AreaCS' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.AreaCSColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property matName() As String
            Get
                Try 
                    Return CType(Me(Me.tableVia.matNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'matName' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.matNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Isolated() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableVia.IsolatedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Isolated' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.IsolatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableVia.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableVia.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PartName() As String
            Get
                Try 
                    Return CType(Me(Me.tableVia.PartNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PartName' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.PartNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property AsmName() As String
            Get
                Try 
                    Return CType(Me(Me.tableVia.AsmNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AsmName' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.AsmNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThermRes() As Single
            Get
                Try 
                    Return CType(Me(Me.tableVia.ThermResColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThermRes' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.ThermResColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ElecRes() As Single
            Get
                Try 
                    Return CType(Me(Me.tableVia.ElecResColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElecRes' in table 'Via' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableVia.ElecResColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAppReg1Null() As Boolean
            Return Me.IsNull(Me.tableVia.AppReg1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAppReg1Null()
            Me(Me.tableVia.AppReg1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAppReg2Null() As Boolean
            Return Me.IsNull(Me.tableVia.AppReg2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAppReg2Null()
            Me(Me.tableVia.AppReg2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableVia.DirectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDirectionNull()
            Me(Me.tableVia.DirectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ispoint2Null() As Boolean
            Return Me.IsNull(Me.tableVia.point2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setpoint2Null()
            Me(Me.tableVia.point2Column) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
