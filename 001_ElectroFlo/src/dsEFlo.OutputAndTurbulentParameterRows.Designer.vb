Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Output_ParametersRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Solids() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.SolidsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Solids' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.SolidsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Materials() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.MaterialsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Materials' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.MaterialsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Parts() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.PartsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Parts' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.PartsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Assemblies() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.AssembliesColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Assemblies' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.AssembliesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Circuits() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.CircuitsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Circuits' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.CircuitsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrTemperature() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrTemperatureColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrTemperature' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrTemperatureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrVelocity() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrVelocityColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrVelocity' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrVelocityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrPressure() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrPressureColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrPressure' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrPressureColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrPower() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrPowerColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrPower' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrPowerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrVoltage() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrVoltageColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrVoltage' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrVoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrK() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrKColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrK' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrKColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrEpsilon() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrEpsilonColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrEpsilon' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrEpsilonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TrMu_T() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Parameters.TrMu_TColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TrMu T' in table 'Output Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Parameters.TrMu_TColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTemperatureNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TemperatureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTemperatureNull()
            Me(Me.tableOutput_Parameters.TemperatureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVelocityNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.VelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVelocityNull()
            Me(Me.tableOutput_Parameters.VelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPressureNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.PressureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPressureNull()
            Me(Me.tableOutput_Parameters.PressureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPowerNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.PowerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPowerNull()
            Me(Me.tableOutput_Parameters.PowerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVoltageNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.VoltageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVoltageNull()
            Me(Me.tableOutput_Parameters.VoltageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsConvergence_ErrorNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.Convergence_ErrorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetConvergence_ErrorNull()
            Me(Me.tableOutput_Parameters.Convergence_ErrorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsKNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.KColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetKNull()
            Me(Me.tableOutput_Parameters.KColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEpsilonNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.EpsilonColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEpsilonNull()
            Me(Me.tableOutput_Parameters.EpsilonColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMu_TNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.Mu_TColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMu_TNull()
            Me(Me.tableOutput_Parameters.Mu_TColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSolidsNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.SolidsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSolidsNull()
            Me(Me.tableOutput_Parameters.SolidsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsHiddenNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.HiddenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetHiddenNull()
            Me(Me.tableOutput_Parameters.HiddenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMaterialsNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.MaterialsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMaterialsNull()
            Me(Me.tableOutput_Parameters.MaterialsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPartsNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.PartsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPartsNull()
            Me(Me.tableOutput_Parameters.PartsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsAssembliesNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.AssembliesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetAssembliesNull()
            Me(Me.tableOutput_Parameters.AssembliesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCircuitsNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.CircuitsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCircuitsNull()
            Me(Me.tableOutput_Parameters.CircuitsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrTemperatureNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrTemperatureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrTemperatureNull()
            Me(Me.tableOutput_Parameters.TrTemperatureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrVelocityNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrVelocityColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrVelocityNull()
            Me(Me.tableOutput_Parameters.TrVelocityColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrPressureNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrPressureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrPressureNull()
            Me(Me.tableOutput_Parameters.TrPressureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrPowerNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrPowerColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrPowerNull()
            Me(Me.tableOutput_Parameters.TrPowerColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrVoltageNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrVoltageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrVoltageNull()
            Me(Me.tableOutput_Parameters.TrVoltageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrKNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrKColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrKNull()
            Me(Me.tableOutput_Parameters.TrKColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrEpsilonNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrEpsilonColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrEpsilonNull()
            Me(Me.tableOutput_Parameters.TrEpsilonColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTrMu_TNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Parameters.TrMu_TColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTrMu_TNull()
            Me(Me.tableOutput_Parameters.TrMu_TColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class Turbulent_ParametersRow
        Inherits Global.System.Data.DataRow
        
        Private tableTurbulent_Parameters As Turbulent_ParametersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTurbulent_Parameters = CType(Me.Table,Turbulent_ParametersDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Type' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Cmu() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.CmuColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cmu' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.CmuColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.C1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C1' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.C1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.C2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C2' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.C2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property C3() As Single
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.C3Column),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'C3' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.C3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sigma_K() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Sigma_KColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sigma K' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Sigma_KColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Sigma_Epsilon() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Sigma_EpsilonColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sigma Epsilon' in table 'Turbulent Parameters' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Sigma_EpsilonColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property P_and_Tl() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.P_and_TlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'P and Tl' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.P_and_TlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Kappa() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.KappaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Kappa' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.KappaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property E_Relax() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.E_RelaxColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'E Relax' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.E_RelaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max_Iterations() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Max_IterationsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max Iterations' in table 'Turbulent Parameters' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Max_IterationsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property K_Error() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.K_ErrorColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'K Error' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.K_ErrorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Eps_Error() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Eps_ErrorColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Eps Error' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Eps_ErrorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Mu_T_Error() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.Mu_T_ErrorColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mu T Error' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.Mu_T_ErrorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Buoyancy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableTurbulent_Parameters.BuoyancyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Buoyancy' in table 'Turbulent Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTurbulent_Parameters.BuoyancyColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
