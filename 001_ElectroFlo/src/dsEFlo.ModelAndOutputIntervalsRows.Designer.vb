Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ModelRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Turbulent() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.TurbulentColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Turbulent' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.TurbulentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Gravity_Magnitude() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Gravity_MagnitudeColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Gravity Magnitude' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Gravity_MagnitudeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Gravity_Y_Vector() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Gravity_Y_VectorColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Gravity Y Vector' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Gravity_Y_VectorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Gravity_Z_Vector() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Gravity_Z_VectorColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Gravity Z Vector' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Gravity_Z_VectorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Gravity_X_Vector() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Gravity_X_VectorColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Gravity X Vector' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Gravity_X_VectorColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Electrical() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.ElectricalColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Electrical' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.ElectricalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Radiation() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.RadiationColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Radiation' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.RadiationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Reference_Voltage() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.Reference_VoltageColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Reference Voltage' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.Reference_VoltageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property CFD() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.CFDColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFD' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.CFDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Transient() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.TransientColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Transient' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.TransientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Frozen() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.FrozenColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Frozen' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.FrozenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IterStepVolt() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableModel.IterStepVoltColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IterStepVolt' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.IterStepVoltColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TmaxVolt() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.TmaxVoltColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TmaxVolt' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.TmaxVoltColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FlgRestart() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableModel.FlgRestartColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FlgRestart' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.FlgRestartColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PostResult() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableModel.PostResultColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PostResult' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.PostResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TransStartTime() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.TransStartTimeColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransStartTime' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.TransStartTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TransEndTime() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.TransEndTimeColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransEndTime' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.TransEndTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeshDxLo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.MeshDxLoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeshDxLo' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.MeshDxLoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeshDxHi() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.MeshDxHiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeshDxHi' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.MeshDxHiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeshDxMx() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.MeshDxMxColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeshDxMx' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.MeshDxMxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property MeshGrade() As Double
            Get
                Try 
                    Return CType(Me(Me.tableModel.MeshGradeColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeshGrade' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.MeshGradeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Tolerance() As String
            Get
                Try 
                    Return CType(Me(Me.tableModel.ToleranceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Tolerance' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.ToleranceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RadMin() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.RadMinColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadMin' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.RadMinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RadMax() As Single
            Get
                Try 
                    Return CType(Me(Me.tableModel.RadMaxColumn),Single)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RadMax' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.RadMaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Version() As String
            Get
                Try 
                    Return CType(Me(Me.tableModel.VersionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Version' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.VersionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SplitAirSolid() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableModel.SplitAirSolidColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SplitAirSolid' in table 'Model' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableModel.SplitAirSolidColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_3DNull() As Boolean
            Return Me.IsNull(Me.tableModel._3DColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_3DNull()
            Me(Me.tableModel._3DColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInitial_TemperatureNull() As Boolean
            Return Me.IsNull(Me.tableModel.Initial_TemperatureColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInitial_TemperatureNull()
            Me(Me.tableModel.Initial_TemperatureColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTurbulentNull() As Boolean
            Return Me.IsNull(Me.tableModel.TurbulentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTurbulentNull()
            Me(Me.tableModel.TurbulentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGravity_MagnitudeNull() As Boolean
            Return Me.IsNull(Me.tableModel.Gravity_MagnitudeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGravity_MagnitudeNull()
            Me(Me.tableModel.Gravity_MagnitudeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGravity_Y_VectorNull() As Boolean
            Return Me.IsNull(Me.tableModel.Gravity_Y_VectorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGravity_Y_VectorNull()
            Me(Me.tableModel.Gravity_Y_VectorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGravity_Z_VectorNull() As Boolean
            Return Me.IsNull(Me.tableModel.Gravity_Z_VectorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGravity_Z_VectorNull()
            Me(Me.tableModel.Gravity_Z_VectorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGravity_X_VectorNull() As Boolean
            Return Me.IsNull(Me.tableModel.Gravity_X_VectorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGravity_X_VectorNull()
            Me(Me.tableModel.Gravity_X_VectorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsElectricalNull() As Boolean
            Return Me.IsNull(Me.tableModel.ElectricalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetElectricalNull()
            Me(Me.tableModel.ElectricalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRadiationNull() As Boolean
            Return Me.IsNull(Me.tableModel.RadiationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRadiationNull()
            Me(Me.tableModel.RadiationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsReference_VoltageNull() As Boolean
            Return Me.IsNull(Me.tableModel.Reference_VoltageColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetReference_VoltageNull()
            Me(Me.tableModel.Reference_VoltageColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCFDNull() As Boolean
            Return Me.IsNull(Me.tableModel.CFDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCFDNull()
            Me(Me.tableModel.CFDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTransientNull() As Boolean
            Return Me.IsNull(Me.tableModel.TransientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTransientNull()
            Me(Me.tableModel.TransientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFrozenNull() As Boolean
            Return Me.IsNull(Me.tableModel.FrozenColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFrozenNull()
            Me(Me.tableModel.FrozenColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIterStepVoltNull() As Boolean
            Return Me.IsNull(Me.tableModel.IterStepVoltColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIterStepVoltNull()
            Me(Me.tableModel.IterStepVoltColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTmaxVoltNull() As Boolean
            Return Me.IsNull(Me.tableModel.TmaxVoltColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTmaxVoltNull()
            Me(Me.tableModel.TmaxVoltColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFlgRestartNull() As Boolean
            Return Me.IsNull(Me.tableModel.FlgRestartColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFlgRestartNull()
            Me(Me.tableModel.FlgRestartColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPostResultNull() As Boolean
            Return Me.IsNull(Me.tableModel.PostResultColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPostResultNull()
            Me(Me.tableModel.PostResultColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTransStartTimeNull() As Boolean
            Return Me.IsNull(Me.tableModel.TransStartTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTransStartTimeNull()
            Me(Me.tableModel.TransStartTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTransEndTimeNull() As Boolean
            Return Me.IsNull(Me.tableModel.TransEndTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTransEndTimeNull()
            Me(Me.tableModel.TransEndTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeshDxLoNull() As Boolean
            Return Me.IsNull(Me.tableModel.MeshDxLoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeshDxLoNull()
            Me(Me.tableModel.MeshDxLoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeshDxHiNull() As Boolean
            Return Me.IsNull(Me.tableModel.MeshDxHiColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeshDxHiNull()
            Me(Me.tableModel.MeshDxHiColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeshDxMxNull() As Boolean
            Return Me.IsNull(Me.tableModel.MeshDxMxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeshDxMxNull()
            Me(Me.tableModel.MeshDxMxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMeshGradeNull() As Boolean
            Return Me.IsNull(Me.tableModel.MeshGradeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMeshGradeNull()
            Me(Me.tableModel.MeshGradeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsToleranceNull() As Boolean
            Return Me.IsNull(Me.tableModel.ToleranceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetToleranceNull()
            Me(Me.tableModel.ToleranceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRadMinNull() As Boolean
            Return Me.IsNull(Me.tableModel.RadMinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRadMinNull()
            Me(Me.tableModel.RadMinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRadMaxNull() As Boolean
            Return Me.IsNull(Me.tableModel.RadMaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRadMaxNull()
            Me(Me.tableModel.RadMaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsVersionNull() As Boolean
            Return Me.IsNull(Me.tableModel.VersionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetVersionNull()
            Me(Me.tableModel.VersionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSplitAirSolidNull() As Boolean
            Return Me.IsNull(Me.tableModel.SplitAirSolidColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSplitAirSolidNull()
            Me(Me.tableModel.SplitAirSolidColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class Output_IntervalsRow
        Inherits Global.System.Data.DataRow
        
        Private tableOutput_Intervals As Output_IntervalsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableOutput_Intervals = CType(Me.Table,Output_IntervalsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property t1() As Double
            Get
                Return CType(Me(Me.tableOutput_Intervals.t1Column),Double)
            End Get
            Set
                Me(Me.tableOutput_Intervals.t1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property t2() As Double
            Get
                Return CType(Me(Me.tableOutput_Intervals.t2Column),Double)
            End Get
            Set
                Me(Me.tableOutput_Intervals.t2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PrintDt() As Double
            Get
                Try 
                    Return CType(Me(Me.tableOutput_Intervals.PrintDtColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrintDt' in table 'Output Intervals' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableOutput_Intervals.PrintDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPrintDtNull() As Boolean
            Return Me.IsNull(Me.tableOutput_Intervals.PrintDtColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPrintDtNull()
            Me(Me.tableOutput_Intervals.PrintDtColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
