Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet

    Partial Public Class FanRow
        Inherits Global.System.Data.DataRow

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property blnCircular() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableFan.blnCircularColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnCircular' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableFan.blnCircularColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Radius() As Double
            Get
                Try
                    Return CType(Me(Me.tableFan.RadiusColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Radius' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFan.RadiusColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Coff1() As Double
            Get
                Try
                    Return CType(Me(Me.tableFan.Coff1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Coff1' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFan.Coff1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Coff2() As Double
            Get
                Try
                    Return CType(Me(Me.tableFan.Coff2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Coff2' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFan.Coff2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Width1() As Double
            Get
                Try
                    Return CType(Me(Me.tableFan.Width1Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Width1' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFan.Width1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Width2() As Double
            Get
                Try
                    Return CType(Me(Me.tableFan.Width2Column), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Width2' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFan.Width2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Type() As String
            Get
                Try
                    Return CType(Me(Me.tableFan.TypeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFan.TypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsX1Null() As Boolean
            Return Me.IsNull(Me.tableFan.X1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetX1Null()
            Me(Me.tableFan.X1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsY1Null() As Boolean
            Return Me.IsNull(Me.tableFan.Y1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetY1Null()
            Me(Me.tableFan.Y1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ1Null() As Boolean
            Return Me.IsNull(Me.tableFan.Z1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ1Null()
            Me(Me.tableFan.Z1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsX2Null() As Boolean
            Return Me.IsNull(Me.tableFan.X2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetX2Null()
            Me(Me.tableFan.X2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsY2Null() As Boolean
            Return Me.IsNull(Me.tableFan.Y2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetY2Null()
            Me(Me.tableFan.Y2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZ2Null() As Boolean
            Return Me.IsNull(Me.tableFan.Z2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZ2Null()
            Me(Me.tableFan.Z2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableFan.HiddenColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetHiddenNull()
            Me(Me.tableFan.HiddenColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableFan.IncludeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIncludeNull()
            Me(Me.tableFan.IncludeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPlaneSWNull() As Boolean
            Return Me.IsNull(Me.tableFan.PlaneSWColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPlaneSWNull()
            Me(Me.tableFan.PlaneSWColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDirectionNull() As Boolean
            Return Me.IsNull(Me.tableFan.DirectionColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDirectionNull()
            Me(Me.tableFan.DirectionColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBlockNull() As Boolean
            Return Me.IsNull(Me.tableFan.BlockColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBlockNull()
            Me(Me.tableFan.BlockColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsblnCircularNull() As Boolean
            Return Me.IsNull(Me.tableFan.blnCircularColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetblnCircularNull()
            Me(Me.tableFan.blnCircularColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsRadiusNull() As Boolean
            Return Me.IsNull(Me.tableFan.RadiusColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRadiusNull()
            Me(Me.tableFan.RadiusColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCoff1Null() As Boolean
            Return Me.IsNull(Me.tableFan.Coff1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCoff1Null()
            Me(Me.tableFan.Coff1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsCoff2Null() As Boolean
            Return Me.IsNull(Me.tableFan.Coff2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetCoff2Null()
            Me(Me.tableFan.Coff2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsWidth1Null() As Boolean
            Return Me.IsNull(Me.tableFan.Width1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetWidth1Null()
            Me(Me.tableFan.Width1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsWidth2Null() As Boolean
            Return Me.IsNull(Me.tableFan.Width2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetWidth2Null()
            Me(Me.tableFan.Width2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableFan.TypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTypeNull()
            Me(Me.tableFan.TypeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class Fan_QDpRow
        Inherits Global.System.Data.DataRow

        Private tableFan_QDp As Fan_QDpDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFan_QDp = CType(Me.Table, Fan_QDpDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableFan_QDp.NameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFan_QDp.NameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Q() As Single
            Get
                Return CType(Me(Me.tableFan_QDp.QColumn), Single)
            End Get
            Set(ByVal value As Single)
                Me(Me.tableFan_QDp.QColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Dp() As Single
            Get
                Try
                    Return CType(Me(Me.tableFan_QDp.DpColumn), Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dp' in table 'Fan_QDp' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Single)
                Me(Me.tableFan_QDp.DpColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsDpNull() As Boolean
            Return Me.IsNull(Me.tableFan_QDp.DpColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetDpNull()
            Me(Me.tableFan_QDp.DpColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ParaviewObjectsRow
        Inherits Global.System.Data.DataRow

        Private tableParaviewObjects As ParaviewObjectsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParaviewObjects = CType(Me.Table, ParaviewObjectsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property objType() As String
            Get
                Return CType(Me(Me.tableParaviewObjects.objTypeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableParaviewObjects.objTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property objName() As String
            Get
                Return CType(Me(Me.tableParaviewObjects.objNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableParaviewObjects.objNameColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class FBSegmentRow
        Inherits Global.System.Data.DataRow

        Private tableFBSegment As FBSegmentDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFBSegment = CType(Me.Table, FBSegmentDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property FBName() As String
            Get
                Return CType(Me(Me.tableFBSegment.FBNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFBSegment.FBNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SegID() As Short
            Get
                Return CType(Me(Me.tableFBSegment.SegIDColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tableFBSegment.SegIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property pt1ID() As Short
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.pt1IDColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pt1ID' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableFBSegment.pt1IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property pt2ID() As Short
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.pt2IDColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pt2ID' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Short)
                Me(Me.tableFBSegment.pt2IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Width() As Single
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.WidthColumn), Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Width' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Single)
                Me(Me.tableFBSegment.WidthColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Height() As Single
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.HeightColumn), Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Height' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Single)
                Me(Me.tableFBSegment.HeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Roughness() As Single
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.RoughnessColumn), Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Roughness' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Single)
                Me(Me.tableFBSegment.RoughnessColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Shape() As String
            Get
                Try
                    Return CType(Me(Me.tableFBSegment.ShapeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Shape' in table 'FBSegment' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFBSegment.ShapeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function Ispt1IDNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.pt1IDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub Setpt1IDNull()
            Me(Me.tableFBSegment.pt1IDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function Ispt2IDNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.pt2IDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub Setpt2IDNull()
            Me(Me.tableFBSegment.pt2IDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsWidthNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.WidthColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetWidthNull()
            Me(Me.tableFBSegment.WidthColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsHeightNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.HeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetHeightNull()
            Me(Me.tableFBSegment.HeightColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsRoughnessNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.RoughnessColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRoughnessNull()
            Me(Me.tableFBSegment.RoughnessColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsShapeNull() As Boolean
            Return Me.IsNull(Me.tableFBSegment.ShapeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetShapeNull()
            Me(Me.tableFBSegment.ShapeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class FlowBarRow
        Inherits Global.System.Data.DataRow

        Private tableFlowBar As FlowBarDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFlowBar = CType(Me.Table, FlowBarDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property FBName() As String
            Get
                Return CType(Me(Me.tableFlowBar.FBNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFlowBar.FBNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Hidden() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableFlowBar.HiddenColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'FlowBar' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableFlowBar.HiddenColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Include() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableFlowBar.IncludeColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'FlowBar' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableFlowBar.IncludeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableFlowBar.HiddenColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetHiddenNull()
            Me(Me.tableFlowBar.HiddenColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableFlowBar.IncludeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIncludeNull()
            Me(Me.tableFlowBar.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class FBPointRow
        Inherits Global.System.Data.DataRow

        Private tableFBPoint As FBPointDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFBPoint = CType(Me.Table, FBPointDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property FBName() As String
            Get
                Return CType(Me(Me.tableFBPoint.FBNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableFBPoint.FBNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ID() As Short
            Get
                Return CType(Me(Me.tableFBPoint.IDColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.tableFBPoint.IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property X() As Double
            Get
                Try
                    Return CType(Me(Me.tableFBPoint.XColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X' in table 'FBPoint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFBPoint.XColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Y() As Double
            Get
                Try
                    Return CType(Me(Me.tableFBPoint.YColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y' in table 'FBPoint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFBPoint.YColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Z() As Double
            Get
                Try
                    Return CType(Me(Me.tableFBPoint.ZColumn), Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z' in table 'FBPoint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Double)
                Me(Me.tableFBPoint.ZColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property blnInOut() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableFBPoint.blnInOutColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'blnInOut' in table 'FBPoint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableFBPoint.blnInOutColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ptName() As String
            Get
                Try
                    Return CType(Me(Me.tableFBPoint.ptNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ptName' in table 'FBPoint' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableFBPoint.ptNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsXNull() As Boolean
            Return Me.IsNull(Me.tableFBPoint.XColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetXNull()
            Me(Me.tableFBPoint.XColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsYNull() As Boolean
            Return Me.IsNull(Me.tableFBPoint.YColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetYNull()
            Me(Me.tableFBPoint.YColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsZNull() As Boolean
            Return Me.IsNull(Me.tableFBPoint.ZColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetZNull()
            Me(Me.tableFBPoint.ZColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsblnInOutNull() As Boolean
            Return Me.IsNull(Me.tableFBPoint.blnInOutColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetblnInOutNull()
            Me(Me.tableFBPoint.blnInOutColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

End Class
