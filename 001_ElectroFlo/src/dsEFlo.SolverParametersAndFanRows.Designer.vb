Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Transient_IntervalsRow
        Inherits Global.System.Data.DataRow
        
        Private tableTransient_Intervals As Transient_IntervalsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTransient_Intervals = CType(Me.Table,Transient_IntervalsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property t1() As Double
            Get
                Return CType(Me(Me.tableTransient_Intervals.t1Column),Double)
            End Get
            Set
                Me(Me.tableTransient_Intervals.t1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property t2() As Double
            Get
                Return CType(Me(Me.tableTransient_Intervals.t2Column),Double)
            End Get
            Set
                Me(Me.tableTransient_Intervals.t2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Steps() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTransient_Intervals.StepsColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Steps' in table 'Transient Intervals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTransient_Intervals.StepsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Dt() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTransient_Intervals.DtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Dt' in table 'Transient Intervals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTransient_Intervals.DtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStepsNull() As Boolean
            Return Me.IsNull(Me.tableTransient_Intervals.StepsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStepsNull()
            Me(Me.tableTransient_Intervals.StepsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDtNull() As Boolean
            Return Me.IsNull(Me.tableTransient_Intervals.DtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDtNull()
            Me(Me.tableTransient_Intervals.DtColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Solver_ParametersRow
        Inherits Global.System.Data.DataRow
        
        Private tableSolver_Parameters As Solver_ParametersDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSolver_Parameters = CType(Me.Table,Solver_ParametersDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max_Iteration() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Max_IterationColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max Iteration' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Max_IterationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max_Flow_Iteration() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Max_Flow_IterationColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max Flow Iteration' in table 'Solver Parameters' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Max_Flow_IterationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max_Field_Solver() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Max_Field_SolverColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max Field Solver' in table 'Solver Parameters' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Max_Field_SolverColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Convergence_Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Convergence_ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Convergence Tolerance' in table 'Solver Parameters' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Convergence_ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Flow_Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Flow_ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Flow Tolerance' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Flow_ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Temperature_Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Temperature_ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Temperature Tolerance' in table 'Solver Parameters' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Temperature_ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Velocity_Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Velocity_ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Velocity Tolerance' in table 'Solver Parameters' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Velocity_ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Pressure_Tolerance() As Single
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Pressure_ToleranceColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Pressure Tolerance' in table 'Solver Parameters' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Pressure_ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Time_Step() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Time_StepColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Time Step' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Time_StepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Graph() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.GraphColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Graph' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.GraphColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Details() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.DetailsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Details' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.DetailsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Flow_Time_Step() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Flow_Time_StepColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Flow Time Step' in table 'Solver Parameters' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Flow_Time_StepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Thermal_Relaxation() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Thermal_RelaxationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Thermal Relaxation' in table 'Solver Parameters' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Thermal_RelaxationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Flow_Relaxation() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSolver_Parameters.Flow_RelaxationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Flow Relaxation' in table 'Solver Parameters' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSolver_Parameters.Flow_RelaxationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMax_IterationNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Max_IterationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMax_IterationNull()
            Me(Me.tableSolver_Parameters.Max_IterationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMax_Flow_IterationNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Max_Flow_IterationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMax_Flow_IterationNull()
            Me(Me.tableSolver_Parameters.Max_Flow_IterationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMax_Field_SolverNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Max_Field_SolverColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMax_Field_SolverNull()
            Me(Me.tableSolver_Parameters.Max_Field_SolverColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsConvergence_ToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Convergence_ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetConvergence_ToleranceNull()
            Me(Me.tableSolver_Parameters.Convergence_ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFlow_ToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Flow_ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFlow_ToleranceNull()
            Me(Me.tableSolver_Parameters.Flow_ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTemperature_ToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Temperature_ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTemperature_ToleranceNull()
            Me(Me.tableSolver_Parameters.Temperature_ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVelocity_ToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Velocity_ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVelocity_ToleranceNull()
            Me(Me.tableSolver_Parameters.Velocity_ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPressure_ToleranceNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Pressure_ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPressure_ToleranceNull()
            Me(Me.tableSolver_Parameters.Pressure_ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTime_StepNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Time_StepColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTime_StepNull()
            Me(Me.tableSolver_Parameters.Time_StepColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGraphNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.GraphColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGraphNull()
            Me(Me.tableSolver_Parameters.GraphColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDetailsNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.DetailsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDetailsNull()
            Me(Me.tableSolver_Parameters.DetailsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFlow_Time_StepNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Flow_Time_StepColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFlow_Time_StepNull()
            Me(Me.tableSolver_Parameters.Flow_Time_StepColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsThermal_RelaxationNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Thermal_RelaxationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetThermal_RelaxationNull()
            Me(Me.tableSolver_Parameters.Thermal_RelaxationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFlow_RelaxationNull() As Boolean
            Return Me.IsNull(Me.tableSolver_Parameters.Flow_RelaxationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFlow_RelaxationNull()
            Me(Me.tableSolver_Parameters.Flow_RelaxationColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TablePropRow
        Inherits Global.System.Data.DataRow
        
        Private tableTableProp As TablePropDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTableProp = CType(Me.Table,TablePropDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TableName() As String
            Get
                Return CType(Me(Me.tableTableProp.TableNameColumn),String)
            End Get
            Set
                Me(Me.tableTableProp.TableNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV1() As Double
            Get
                Return CType(Me(Me.tableTableProp.IV1Column),Double)
            End Get
            Set
                Me(Me.tableTableProp.IV1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IV2() As Double
            Get
                Return CType(Me(Me.tableTableProp.IV2Column),Double)
            End Get
            Set
                Me(Me.tableTableProp.IV2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Value() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTableProp.ValueColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Value' in table 'TableProp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTableProp.ValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TableRow() As TableRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("TableTableProp")),TableRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("TableTableProp"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsValueNull() As Boolean
            Return Me.IsNull(Me.tableTableProp.ValueColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetValueNull()
            Me(Me.tableTableProp.ValueColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class FanRow
        Inherits Global.System.Data.DataRow
        
        Private tableFan As FanDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableFan = CType(Me.Table,FanDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableFan.NameColumn),String)
            End Get
            Set
                Me(Me.tableFan.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.X1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X1' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.X1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.Y1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y1' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.Y1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.Z1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z1' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.Z1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property X2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.X2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'X2' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.X2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Y2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.Y2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Y2' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.Y2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Z2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableFan.Z2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Z2' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.Z2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Hidden() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFan.HiddenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hidden' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.HiddenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Include() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableFan.IncludeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Include' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.IncludeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PlaneSW() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFan.PlaneSWColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlaneSW' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.PlaneSWColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Direction() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableFan.DirectionColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Direction' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.DirectionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Block() As String
            Get
                Try 
                    Return CType(Me(Me.tableFan.BlockColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Block' in table 'Fan' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableFan.BlockColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
