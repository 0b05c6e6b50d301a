Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Turbulent_ParametersRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inlet_Hydraulic_Diameter() As Single
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Inlet_Hydraulic_DiameterColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inlet Hydraulic Diameter' in table 'Turbulent Parameters' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Inlet_Hydraulic_DiameterColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inlet_Intensity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Inlet_IntensityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inlet Intensity' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Inlet_IntensityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Viscosity_Ratio() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Viscosity_RatioColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Viscosity Ratio' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Viscosity_RatioColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inlet_Boundary() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Inlet_BoundaryColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inlet Boundary' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Inlet_BoundaryColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property K_Relax() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.K_RelaxColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'K Relax' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.K_RelaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Reynolds_Critical() As Single
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Reynolds_CriticalColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Reynolds Critical' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Reynolds_CriticalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Amu() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.AmuColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Amu' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.AmuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableTurbulent_Parameters.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCmuNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.CmuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCmuNull()
            Me(Me.tableTurbulent_Parameters.CmuColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC1Null() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.C1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC1Null()
            Me(Me.tableTurbulent_Parameters.C1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC2Null() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.C2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC2Null()
            Me(Me.tableTurbulent_Parameters.C2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsC3Null() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.C3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetC3Null()
            Me(Me.tableTurbulent_Parameters.C3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSigma_KNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Sigma_KColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSigma_KNull()
            Me(Me.tableTurbulent_Parameters.Sigma_KColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSigma_EpsilonNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Sigma_EpsilonColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSigma_EpsilonNull()
            Me(Me.tableTurbulent_Parameters.Sigma_EpsilonColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsP_and_TlNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.P_and_TlColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetP_and_TlNull()
            Me(Me.tableTurbulent_Parameters.P_and_TlColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKappaNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.KappaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKappaNull()
            Me(Me.tableTurbulent_Parameters.KappaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsE_RelaxNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.E_RelaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetE_RelaxNull()
            Me(Me.tableTurbulent_Parameters.E_RelaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMax_IterationsNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Max_IterationsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMax_IterationsNull()
            Me(Me.tableTurbulent_Parameters.Max_IterationsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsK_ErrorNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.K_ErrorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetK_ErrorNull()
            Me(Me.tableTurbulent_Parameters.K_ErrorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEps_ErrorNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Eps_ErrorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEps_ErrorNull()
            Me(Me.tableTurbulent_Parameters.Eps_ErrorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMu_T_ErrorNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Mu_T_ErrorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMu_T_ErrorNull()
            Me(Me.tableTurbulent_Parameters.Mu_T_ErrorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBuoyancyNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.BuoyancyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBuoyancyNull()
            Me(Me.tableTurbulent_Parameters.BuoyancyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInlet_Hydraulic_DiameterNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Inlet_Hydraulic_DiameterColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInlet_Hydraulic_DiameterNull()
            Me(Me.tableTurbulent_Parameters.Inlet_Hydraulic_DiameterColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInlet_IntensityNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Inlet_IntensityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInlet_IntensityNull()
            Me(Me.tableTurbulent_Parameters.Inlet_IntensityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsViscosity_RatioNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Viscosity_RatioColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetViscosity_RatioNull()
            Me(Me.tableTurbulent_Parameters.Viscosity_RatioColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInlet_BoundaryNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Inlet_BoundaryColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInlet_BoundaryNull()
            Me(Me.tableTurbulent_Parameters.Inlet_BoundaryColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsK_RelaxNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.K_RelaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetK_RelaxNull()
            Me(Me.tableTurbulent_Parameters.K_RelaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReynolds_CriticalNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.Reynolds_CriticalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReynolds_CriticalNull()
            Me(Me.tableTurbulent_Parameters.Reynolds_CriticalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAmuNull() As Boolean
            Return Me.IsNull(Me.tableTurbulent_Parameters.AmuColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAmuNull()
            Me(Me.tableTurbulent_Parameters.AmuColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class CorrelationRow
        Inherits Global.System.Data.DataRow
        
        Private tableCorrelation As CorrelationDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCorrelation = CType(Me.Table,CorrelationDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableCorrelation.NameColumn),String)
            End Get
            Set
                Me(Me.tableCorrelation.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.TypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC0' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC1() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC1Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC1' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC2() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC2Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC2' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC3' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC4() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC4Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC4' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC5() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC5Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC5' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property natC6() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.natC6Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'natC6' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.natC6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC0() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC0Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC0' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC0Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC1() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC1Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC1' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC2() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC2Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC2' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC3' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC4() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC4Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC4' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC5() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC5Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC5' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property forC6() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.forC6Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'forC6' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.forC6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n() As Single
            Get
                Try 
                    Return CType(Me(Me.tableCorrelation.nColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n' in table 'Correlation' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableCorrelation.nColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTypeNull() As Boolean
            Return Me.IsNull(Me.tableCorrelation.TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTypeNull()
            Me(Me.tableCorrelation.TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC0Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC0Null()
            Me(Me.tableCorrelation.natC0Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC1Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC1Null()
            Me(Me.tableCorrelation.natC1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC2Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC2Null()
            Me(Me.tableCorrelation.natC2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC3Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC3Null()
            Me(Me.tableCorrelation.natC3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC4Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC4Null()
            Me(Me.tableCorrelation.natC4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC5Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC5Null()
            Me(Me.tableCorrelation.natC5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnatC6Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.natC6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnatC6Null()
            Me(Me.tableCorrelation.natC6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC0Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC0Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC0Null()
            Me(Me.tableCorrelation.forC0Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC1Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC1Null()
            Me(Me.tableCorrelation.forC1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC2Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC2Null()
            Me(Me.tableCorrelation.forC2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsforC3Null() As Boolean
            Return Me.IsNull(Me.tableCorrelation.forC3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetforC3Null()
            Me(Me.tableCorrelation.forC3Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
