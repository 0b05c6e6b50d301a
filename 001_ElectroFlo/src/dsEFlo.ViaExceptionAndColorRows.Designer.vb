'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ViaRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSurf1NameNull() As Boolean
            Return Me.IsNull(Me.tableVia.Surf1NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSurf1NameNull()
            Me(Me.tableVia.Surf1NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSurf2NameNull() As Boolean
            Return Me.IsNull(Me.tableVia.Surf2NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSurf2NameNull()
            Me(Me.tableVia.Surf2NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAreaCSNull() As Boolean
            Return Me.IsNull(Me.tableVia.AreaCSColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAreaCSNull()
            Me(Me.tableVia.AreaCSColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsmatNameNull() As Boolean
            Return Me.IsNull(Me.tableVia.matNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetmatNameNull()
            Me(Me.tableVia.matNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIsolatedNull() As Boolean
            Return Me.IsNull(Me.tableVia.IsolatedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIsolatedNull()
            Me(Me.tableVia.IsolatedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableVia.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableVia.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIncludeNull() As Boolean
            Return Me.IsNull(Me.tableVia.IncludeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIncludeNull()
            Me(Me.tableVia.IncludeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPartNameNull() As Boolean
            Return Me.IsNull(Me.tableVia.PartNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPartNameNull()
            Me(Me.tableVia.PartNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAsmNameNull() As Boolean
            Return Me.IsNull(Me.tableVia.AsmNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAsmNameNull()
            Me(Me.tableVia.AsmNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThermResNull() As Boolean
            Return Me.IsNull(Me.tableVia.ThermResColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThermResNull()
            Me(Me.tableVia.ThermResColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsElecResNull() As Boolean
            Return Me.IsNull(Me.tableVia.ElecResColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetElecResNull()
            Me(Me.tableVia.ElecResColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class ViaExceptionRow
        Inherits Global.System.Data.DataRow
        
        Private tableViaException As ViaExceptionDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableViaException = CType(Me.Table,ViaExceptionDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableViaException.NameColumn),String)
            End Get
            Set
                Me(Me.tableViaException.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmin() As Double
            Get
                Return CType(Me(Me.tableViaException.CminColumn),Double)
            End Get
            Set
                Me(Me.tableViaException.CminColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmax() As Double
            Get
                Return CType(Me(Me.tableViaException.CmaxColumn),Double)
            End Get
            Set
                Me(Me.tableViaException.CmaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ThermRes() As Single
            Get
                Try 
                    Return CType(Me(Me.tableViaException.ThermResColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ThermRes' in table 'ViaException' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableViaException.ThermResColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ElecRes() As Single
            Get
                Try 
                    Return CType(Me(Me.tableViaException.ElecResColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElecRes' in table 'ViaException' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableViaException.ElecResColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThermResNull() As Boolean
            Return Me.IsNull(Me.tableViaException.ThermResColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThermResNull()
            Me(Me.tableViaException.ThermResColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsElecResNull() As Boolean
            Return Me.IsNull(Me.tableViaException.ElecResColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetElecResNull()
            Me(Me.tableViaException.ElecResColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class ColorRow
        Inherits Global.System.Data.DataRow
        
        Private tableColor As ColorDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableColor = CType(Me.Table,ColorDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temperature() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.TemperatureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Temperature' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.TemperatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeatFlux() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.HeatFluxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatFlux' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.HeatFluxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HeatedVolume() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.HeatedVolumeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HeatedVolume' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.HeatedVolumeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Convection() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.ConvectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Convection' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.ConvectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Radiation() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.RadiationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Radiation' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.RadiationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PointSource() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.PointSourceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PointSource' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.PointSourceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Velocity() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.VelocityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Velocity' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.VelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Resistance() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.ResistanceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Resistance' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.ResistanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Voltage() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.VoltageColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Voltage' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Current() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.CurrentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Current' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.CurrentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Highlight() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.HighlightColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Highlight' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.HighlightColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Background() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.BackgroundColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Background' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.BackgroundColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mesh() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.MeshColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mesh' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.MeshColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Keyplane() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.KeyplaneColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Keyplane' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.KeyplaneColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CoordFrame() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.CoordFrameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CoordFrame' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.CoordFrameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mouseover() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.MouseoverColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mouseover' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.MouseoverColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkThermal() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.LinkThermalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkThermal' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.LinkThermalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkElectrical() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.LinkElectricalColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkElectrical' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.LinkElectricalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LinkThermElectric() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.LinkThermElectricColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LinkThermElectric' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.LinkThermElectricColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Node() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.NodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Node' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.NodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Via() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.ViaColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Via' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.ViaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Porosity() As String
            Get
                Try 
                    Return CType(Me(Me.tableColor.PorosityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Porosity' in table 'Color' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableColor.PorosityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTemperatureNull() As Boolean
            Return Me.IsNull(Me.tableColor.TemperatureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTemperatureNull()
            Me(Me.tableColor.TemperatureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHeatFluxNull() As Boolean
            Return Me.IsNull(Me.tableColor.HeatFluxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHeatFluxNull()
            Me(Me.tableColor.HeatFluxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHeatedVolumeNull() As Boolean
            Return Me.IsNull(Me.tableColor.HeatedVolumeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHeatedVolumeNull()
            Me(Me.tableColor.HeatedVolumeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsConvectionNull() As Boolean
            Return Me.IsNull(Me.tableColor.ConvectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetConvectionNull()
            Me(Me.tableColor.ConvectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRadiationNull() As Boolean
            Return Me.IsNull(Me.tableColor.RadiationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRadiationNull()
            Me(Me.tableColor.RadiationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPointSourceNull() As Boolean
            Return Me.IsNull(Me.tableColor.PointSourceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPointSourceNull()
            Me(Me.tableColor.PointSourceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVelocityNull() As Boolean
            Return Me.IsNull(Me.tableColor.VelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVelocityNull()
            Me(Me.tableColor.VelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsResistanceNull() As Boolean
            Return Me.IsNull(Me.tableColor.ResistanceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetResistanceNull()
            Me(Me.tableColor.ResistanceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVoltageNull() As Boolean
            Return Me.IsNull(Me.tableColor.VoltageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVoltageNull()
            Me(Me.tableColor.VoltageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCurrentNull() As Boolean
            Return Me.IsNull(Me.tableColor.CurrentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCurrentNull()
            Me(Me.tableColor.CurrentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHighlightNull() As Boolean
            Return Me.IsNull(Me.tableColor.HighlightColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHighlightNull()
            Me(Me.tableColor.HighlightColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBackgroundNull() As Boolean
            Return Me.IsNull(Me.tableColor.BackgroundColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBackgroundNull()
            Me(Me.tableColor.BackgroundColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeshNull() As Boolean
            Return Me.IsNull(Me.tableColor.MeshColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeshNull()
            Me(Me.tableColor.MeshColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKeyplaneNull() As Boolean
            Return Me.IsNull(Me.tableColor.KeyplaneColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKeyplaneNull()
            Me(Me.tableColor.KeyplaneColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCoordFrameNull() As Boolean
            Return Me.IsNull(Me.tableColor.CoordFrameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCoordFrameNull()
            Me(Me.tableColor.CoordFrameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMouseoverNull() As Boolean
            Return Me.IsNull(Me.tableColor.MouseoverColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMouseoverNull()
            Me(Me.tableColor.MouseoverColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkThermalNull() As Boolean
            Return Me.IsNull(Me.tableColor.LinkThermalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkThermalNull()
            Me(Me.tableColor.LinkThermalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkElectricalNull() As Boolean
            Return Me.IsNull(Me.tableColor.LinkElectricalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkElectricalNull()
            Me(Me.tableColor.LinkElectricalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLinkThermElectricNull() As Boolean
            Return Me.IsNull(Me.tableColor.LinkThermElectricColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLinkThermElectricNull()
            Me(Me.tableColor.LinkThermElectricColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNodeNull() As Boolean
            Return Me.IsNull(Me.tableColor.NodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNodeNull()
            Me(Me.tableColor.NodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsViaNull() As Boolean
            Return Me.IsNull(Me.tableColor.ViaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetViaNull()
            Me(Me.tableColor.ViaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPorosityNull() As Boolean
            Return Me.IsNull(Me.tableColor.PorosityColumn)
        End Function
        
    End Class
    
End Class
