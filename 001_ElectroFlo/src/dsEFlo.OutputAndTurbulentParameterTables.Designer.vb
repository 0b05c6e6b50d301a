Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class Output_ParametersDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnTemperature As Global.System.Data.DataColumn
        
        Private columnVelocity As Global.System.Data.DataColumn
        
        Private columnPressure As Global.System.Data.DataColumn
        
        Private columnPower As Global.System.Data.DataColumn
        
        Private columnVoltage As Global.System.Data.DataColumn
        
        Private columnConvergence_Error As Global.System.Data.DataColumn
        
        Private columnK As Global.System.Data.DataColumn
        
        Private columnEpsilon As Global.System.Data.DataColumn
        
        Private columnMu_T As Global.System.Data.DataColumn
        
        Private columnSolids As Global.System.Data.DataColumn
        
        Private columnHidden As Global.System.Data.DataColumn
        
        Private columnMaterials As Global.System.Data.DataColumn
        
        Private columnParts As Global.System.Data.DataColumn
        
        Private columnAssemblies As Global.System.Data.DataColumn
        
        Private columnCircuits As Global.System.Data.DataColumn
        
        Private columnTrTemperature As Global.System.Data.DataColumn
        
        Private columnTrVelocity As Global.System.Data.DataColumn
        
        Private columnTrPressure As Global.System.Data.DataColumn
        
        Private columnTrPower As Global.System.Data.DataColumn
        
        Private columnTrVoltage As Global.System.Data.DataColumn
        
        Private columnTrK As Global.System.Data.DataColumn
        
        Private columnTrEpsilon As Global.System.Data.DataColumn
        
        Private columnTrMu_T As Global.System.Data.DataColumn
        
        Public Event Output_ParametersRowChanging As Output_ParametersRowChangeEventHandler
        
        Public Event Output_ParametersRowChanged As Output_ParametersRowChangeEventHandler
        
        Public Event Output_ParametersRowDeleting As Output_ParametersRowChangeEventHandler
        
        Public Event Output_ParametersRowDeleted As Output_ParametersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddOutput_ParametersRow( _
                    ByVal Temperature As Boolean,  _
                    ByVal Velocity As Boolean,  _
                    ByVal Pressure As Boolean,  _
                    ByVal Power As Boolean,  _
                    ByVal Voltage As Boolean,  _
                    ByVal Convergence_Error As Boolean,  _
                    ByVal K As Boolean,  _
                    ByVal Epsilon As Boolean,  _
                    ByVal Mu_T As Boolean,  _
                    ByVal Solids As Boolean,  _
                    ByVal Hidden As Boolean,  _
                    ByVal Materials As Boolean,  _
                    ByVal Parts As Boolean,  _
                    ByVal Assemblies As Boolean,  _
                    ByVal Circuits As Boolean,  _
                    ByVal TrTemperature As Boolean,  _
                    ByVal TrVelocity As Boolean,  _
                    ByVal TrPressure As Boolean,  _
                    ByVal TrPower As Boolean,  _
                    ByVal TrVoltage As Boolean,  _
                    ByVal TrK As Boolean,  _
                    ByVal TrEpsilon As Boolean,  _
                    ByVal TrMu_T As Boolean) As Output_ParametersRow
            Dim rowOutput_ParametersRow As Output_ParametersRow = CType(Me.NewRow,Output_ParametersRow)
            Dim columnValuesArray() As Object = New Object() {Temperature, Velocity, Pressure, Power, Voltage, Convergence_Error, K, Epsilon, Mu_T, Solids, Hidden, Materials, Parts, Assemblies, Circuits, TrTemperature, TrVelocity, TrPressure, TrPower, TrVoltage, TrK, TrEpsilon, TrMu_T}
            rowOutput_ParametersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowOutput_ParametersRow)
            Return rowOutput_ParametersRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Output_ParametersDataTable = CType(MyBase.Clone,Output_ParametersDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Output_ParametersDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnTemperature = MyBase.Columns("Temperature")
            Me.columnVelocity = MyBase.Columns("Velocity")
            Me.columnPressure = MyBase.Columns("Pressure")
            Me.columnPower = MyBase.Columns("Power")
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columnConvergence_Error = MyBase.Columns("Convergence Error")
            Me.columnK = MyBase.Columns("K")
            Me.columnEpsilon = MyBase.Columns("Epsilon")
            Me.columnMu_T = MyBase.Columns("Mu T")
            Me.columnSolids = MyBase.Columns("Solids")
            Me.columnHidden = MyBase.Columns("Hidden")
            Me.columnMaterials = MyBase.Columns("Materials")
            Me.columnParts = MyBase.Columns("Parts")
            Me.columnAssemblies = MyBase.Columns("Assemblies")
            Me.columnCircuits = MyBase.Columns("Circuits")
            Me.columnTrTemperature = MyBase.Columns("TrTemperature")
            Me.columnTrVelocity = MyBase.Columns("TrVelocity")
            Me.columnTrPressure = MyBase.Columns("TrPressure")
            Me.columnTrPower = MyBase.Columns("TrPower")
            Me.columnTrVoltage = MyBase.Columns("TrVoltage")
            Me.columnTrK = MyBase.Columns("TrK")
            Me.columnTrEpsilon = MyBase.Columns("TrEpsilon")
            Me.columnTrMu_T = MyBase.Columns("TrMu T")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnTemperature = New Global.System.Data.DataColumn("Temperature", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperature)
            Me.columnVelocity = New Global.System.Data.DataColumn("Velocity", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVelocity)
            Me.columnPressure = New Global.System.Data.DataColumn("Pressure", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPressure)
            Me.columnPower = New Global.System.Data.DataColumn("Power", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPower)
            Me.columnVoltage = New Global.System.Data.DataColumn("Voltage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltage)
            Me.columnConvergence_Error = New Global.System.Data.DataColumn("Convergence Error", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvergence_Error)
            Me.columnK = New Global.System.Data.DataColumn("K", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnK)
            Me.columnEpsilon = New Global.System.Data.DataColumn("Epsilon", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEpsilon)
            Me.columnMu_T = New Global.System.Data.DataColumn("Mu T", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMu_T)
            Me.columnSolids = New Global.System.Data.DataColumn("Solids", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSolids)
            Me.columnHidden = New Global.System.Data.DataColumn("Hidden", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHidden)
            Me.columnMaterials = New Global.System.Data.DataColumn("Materials", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterials)
            Me.columnParts = New Global.System.Data.DataColumn("Parts", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParts)
            Me.columnAssemblies = New Global.System.Data.DataColumn("Assemblies", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAssemblies)
            Me.columnCircuits = New Global.System.Data.DataColumn("Circuits", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCircuits)
            Me.columnTrTemperature = New Global.System.Data.DataColumn("TrTemperature", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrTemperature)
            Me.columnTrVelocity = New Global.System.Data.DataColumn("TrVelocity", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrVelocity)
            Me.columnTrPressure = New Global.System.Data.DataColumn("TrPressure", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrPressure)
            Me.columnTrPower = New Global.System.Data.DataColumn("TrPower", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrPower)
            Me.columnTrVoltage = New Global.System.Data.DataColumn("TrVoltage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrVoltage)
            Me.columnTrK = New Global.System.Data.DataColumn("TrK", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrK)
            Me.columnTrEpsilon = New Global.System.Data.DataColumn("TrEpsilon", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrEpsilon)
            Me.columnTrMu_T = New Global.System.Data.DataColumn("TrMu T", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrMu_T)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewOutput_ParametersRow() As Output_ParametersRow
            Return CType(Me.NewRow,Output_ParametersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Output_ParametersRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Output_ParametersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.Output_ParametersRowChangedEvent) Is Nothing) Then
                RaiseEvent Output_ParametersRowChanged(Me, New Output_ParametersRowChangeEvent(CType(e.Row,Output_ParametersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.Output_ParametersRowChangingEvent) Is Nothing) Then
                RaiseEvent Output_ParametersRowChanging(Me, New Output_ParametersRowChangeEvent(CType(e.Row,Output_ParametersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.Output_ParametersRowDeletedEvent) Is Nothing) Then
                RaiseEvent Output_ParametersRowDeleted(Me, New Output_ParametersRowChangeEvent(CType(e.Row,Output_ParametersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.Output_ParametersRowDeletingEvent) Is Nothing) Then
                RaiseEvent Output_ParametersRowDeleting(Me, New Output_ParametersRowChangeEvent(CType(e.Row,Output_ParametersRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveOutput_ParametersRow(ByVal row As Output_ParametersRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsEFlo = New dsEFlo
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "Output_ParametersDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class Turbulent_ParametersDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnCmu As Global.System.Data.DataColumn
        
        Private columnC1 As Global.System.Data.DataColumn
        
        Private columnC2 As Global.System.Data.DataColumn
        
        Private columnC3 As Global.System.Data.DataColumn
        
        Private columnSigma_K As Global.System.Data.DataColumn
        
        Private columnSigma_Epsilon As Global.System.Data.DataColumn
        
        Private columnP_and_Tl As Global.System.Data.DataColumn
        
        Private columnKappa As Global.System.Data.DataColumn
        
        Private columnE_Relax As Global.System.Data.DataColumn
        
        Private columnMax_Iterations As Global.System.Data.DataColumn
        
        Private columnK_Error As Global.System.Data.DataColumn
        
        Private columnEps_Error As Global.System.Data.DataColumn
        
        Private columnMu_T_Error As Global.System.Data.DataColumn
        
        Private columnBuoyancy As Global.System.Data.DataColumn
        
        Private columnInlet_Hydraulic_Diameter As Global.System.Data.DataColumn
        
        Private columnInlet_Intensity As Global.System.Data.DataColumn
        
        Private columnViscosity_Ratio As Global.System.Data.DataColumn
        
        Private columnInlet_Boundary As Global.System.Data.DataColumn
        
        Private columnK_Relax As Global.System.Data.DataColumn
        
        Private columnReynolds_Critical As Global.System.Data.DataColumn
        
        Private columnAmu As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Turbulent Parameters"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CmuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCmu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property C1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property C2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property C3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnC3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Sigma_KColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSigma_K
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Sigma_EpsilonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSigma_Epsilon
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property P_and_TlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnP_and_Tl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property KappaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKappa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property E_RelaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnE_Relax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Max_IterationsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMax_Iterations
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property K_ErrorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnK_Error
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Eps_ErrorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEps_Error
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Mu_T_ErrorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMu_T_Error
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BuoyancyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBuoyancy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inlet_Hydraulic_DiameterColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInlet_Hydraulic_Diameter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inlet_IntensityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInlet_Intensity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Viscosity_RatioColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnViscosity_Ratio
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Inlet_BoundaryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInlet_Boundary
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property K_RelaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnK_Relax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Reynolds_CriticalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReynolds_Critical
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AmuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAmu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As Turbulent_ParametersRow
            Get
                Return CType(Me.Rows(index),Turbulent_ParametersRow)
            End Get
        End Property
        
        Public Event Turbulent_ParametersRowChanging As Turbulent_ParametersRowChangeEventHandler
        
        Public Event Turbulent_ParametersRowChanged As Turbulent_ParametersRowChangeEventHandler
        
        Public Event Turbulent_ParametersRowDeleting As Turbulent_ParametersRowChangeEventHandler
        
        Public Event Turbulent_ParametersRowDeleted As Turbulent_ParametersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTurbulent_ParametersRow(ByVal row As Turbulent_ParametersRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTurbulent_ParametersRow( _
                    ByVal Type As String,  _
                    ByVal Cmu As Double,  _
                    ByVal C1 As Double,  _
                    ByVal C2 As Double,  _
                    ByVal C3 As Single,  _
                    ByVal Sigma_K As Integer,  _
                    ByVal Sigma_Epsilon As Double,  _
                    ByVal P_and_Tl As Double,  _
                    ByVal Kappa As Double,  _
                    ByVal E_Relax As Double,  _
                    ByVal Max_Iterations As Integer,  _
                    ByVal K_Error As Double,  _
                    ByVal Eps_Error As Double,  _
                    ByVal Mu_T_Error As Double,  _
                    ByVal Buoyancy As Boolean,  _
                    ByVal Inlet_Hydraulic_Diameter As Single,  _
                    ByVal Inlet_Intensity As Decimal,  _
                    ByVal Viscosity_Ratio As Decimal,  _
                    ByVal Inlet_Boundary As Boolean,  _
                    ByVal K_Relax As Double,  _
                    ByVal Reynolds_Critical As Single,  _
                    ByVal Amu As Double) As Turbulent_ParametersRow
            Dim rowTurbulent_ParametersRow As Turbulent_ParametersRow = CType(Me.NewRow,Turbulent_ParametersRow)
            Dim columnValuesArray() As Object = New Object() {Type, Cmu, C1, C2, C3, Sigma_K, Sigma_Epsilon, P_and_Tl, Kappa, E_Relax, Max_Iterations, K_Error, Eps_Error, Mu_T_Error, Buoyancy, Inlet_Hydraulic_Diameter, Inlet_Intensity, Viscosity_Ratio, Inlet_Boundary, K_Relax, Reynolds_Critical, Amu}
            rowTurbulent_ParametersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTurbulent_ParametersRow)
            Return rowTurbulent_ParametersRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Turbulent_ParametersDataTable = CType(MyBase.Clone,Turbulent_ParametersDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Turbulent_ParametersDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnType = MyBase.Columns("Type")
            Me.columnCmu = MyBase.Columns("Cmu")
            Me.columnC1 = MyBase.Columns("C1")
            Me.columnC2 = MyBase.Columns("C2")
            Me.columnC3 = MyBase.Columns("C3")
            Me.columnSigma_K = MyBase.Columns("Sigma K")
            Me.columnSigma_Epsilon = MyBase.Columns("Sigma Epsilon")
            Me.columnP_and_Tl = MyBase.Columns("P and Tl")
            Me.columnKappa = MyBase.Columns("Kappa")
            Me.columnE_Relax = MyBase.Columns("E Relax")
            Me.columnMax_Iterations = MyBase.Columns("Max Iterations")
            Me.columnK_Error = MyBase.Columns("K Error")
            Me.columnEps_Error = MyBase.Columns("Eps Error")
            Me.columnMu_T_Error = MyBase.Columns("Mu T Error")
            Me.columnBuoyancy = MyBase.Columns("Buoyancy")
            Me.columnInlet_Hydraulic_Diameter = MyBase.Columns("Inlet Hydraulic Diameter")
            Me.columnInlet_Intensity = MyBase.Columns("Inlet Intensity")
            Me.columnViscosity_Ratio = MyBase.Columns("Viscosity Ratio")
            Me.columnInlet_Boundary = MyBase.Columns("Inlet Boundary")
            Me.columnK_Relax = MyBase.Columns("K Relax")
            Me.columnReynolds_Critical = MyBase.Columns("Reynolds Critical")
            Me.columnAmu = MyBase.Columns("Amu")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnCmu = New Global.System.Data.DataColumn("Cmu", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCmu)
            Me.columnC1 = New Global.System.Data.DataColumn("C1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC1)
            Me.columnC2 = New Global.System.Data.DataColumn("C2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC2)
            Me.columnC3 = New Global.System.Data.DataColumn("C3", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC3)
            Me.columnSigma_K = New Global.System.Data.DataColumn("Sigma K", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSigma_K)
            Me.columnSigma_Epsilon = New Global.System.Data.DataColumn("Sigma Epsilon", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSigma_Epsilon)
            Me.columnP_and_Tl = New Global.System.Data.DataColumn("P and Tl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnP_and_Tl)
            Me.columnKappa = New Global.System.Data.DataColumn("Kappa", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKappa)
            Me.columnE_Relax = New Global.System.Data.DataColumn("E Relax", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE_Relax)
            Me.columnMax_Iterations = New Global.System.Data.DataColumn("Max Iterations", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMax_Iterations)
            Me.columnK_Error = New Global.System.Data.DataColumn("K Error", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnK_Error)
            Me.columnEps_Error = New Global.System.Data.DataColumn("Eps Error", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEps_Error)
            Me.columnMu_T_Error = New Global.System.Data.DataColumn("Mu T Error", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMu_T_Error)
            Me.columnBuoyancy = New Global.System.Data.DataColumn("Buoyancy", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBuoyancy)
            Me.columnInlet_Hydraulic_Diameter = New Global.System.Data.DataColumn("Inlet Hydraulic Diameter", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInlet_Hydraulic_Diameter)
            Me.columnInlet_Intensity = New Global.System.Data.DataColumn("Inlet Intensity", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInlet_Intensity)
            Me.columnViscosity_Ratio = New Global.System.Data.DataColumn("Viscosity Ratio", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnViscosity_Ratio)
            Me.columnInlet_Boundary = New Global.System.Data.DataColumn("Inlet Boundary", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInlet_Boundary)
            Me.columnK_Relax = New Global.System.Data.DataColumn("K Relax", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnK_Relax)
            Me.columnReynolds_Critical = New Global.System.Data.DataColumn("Reynolds Critical", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReynolds_Critical)
            Me.columnAmu = New Global.System.Data.DataColumn("Amu", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAmu)
            Me.columnType.MaxLength = 50
        End Sub
        
    End Class
    
End Class
