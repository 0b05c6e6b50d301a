Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ModelDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Public Event ModelRowChanged As ModelRowChangeEventHandler
        
        Public Event ModelRowDeleting As ModelRowChangeEventHandler
        
        Public Event ModelRowDeleted As ModelRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddModelRow(ByVal row As ModelRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddModelRow( _
                    ByVal _3D As Boolean,  _
                    ByVal Initial_Temperature As Single,  _
                    ByVal Turbulent As Boolean,  _
                    ByVal Gravity_Magnitude As Single,  _
                    ByVal Gravity_Y_Vector As Single,  _
                    ByVal Gravity_Z_Vector As Single,  _
                    ByVal Gravity_X_Vector As Single,  _
                    ByVal Electrical As Boolean,  _
                    ByVal Radiation As Boolean,  _
                    ByVal Reference_Voltage As Single,  _
                    ByVal CFD As Boolean,  _
                    ByVal Transient As Boolean,  _
                    ByVal Frozen As Boolean,  _
                    ByVal IterStepVolt As Byte,  _
                    ByVal TmaxVolt As Single,  _
                    ByVal FlgRestart As Byte,  _
                    ByVal PostResult As Byte,  _
                    ByVal TransStartTime As Double,  _
                    ByVal TransEndTime As Double,  _
                    ByVal MeshDxLo As Double,  _
                    ByVal MeshDxHi As Double,  _
                    ByVal MeshDxMx As Double,  _
                    ByVal MeshGrade As Double,  _
                    ByVal Tolerance As String,  _
                    ByVal RadMin As Single,  _
                    ByVal RadMax As Single,  _
                    ByVal Version As String,  _
                    ByVal SplitAirSolid As Boolean) As ModelRow
            Dim rowModelRow As ModelRow = CType(Me.NewRow,ModelRow)
            Dim columnValuesArray() As Object = New Object() {_3D, Initial_Temperature, Turbulent, Gravity_Magnitude, Gravity_Y_Vector, Gravity_Z_Vector, Gravity_X_Vector, Electrical, Radiation, Reference_Voltage, CFD, Transient, Frozen, IterStepVolt, TmaxVolt, FlgRestart, PostResult, TransStartTime, TransEndTime, MeshDxLo, MeshDxHi, MeshDxMx, MeshGrade, Tolerance, RadMin, RadMax, Version, SplitAirSolid}
            rowModelRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowModelRow)
            Return rowModelRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ModelDataTable = CType(MyBase.Clone,ModelDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ModelDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.column3D = MyBase.Columns("3D")
            Me.columnInitial_Temperature = MyBase.Columns("Initial Temperature")
            Me.columnTurbulent = MyBase.Columns("Turbulent")
            Me.columnGravity_Magnitude = MyBase.Columns("Gravity Magnitude")
            Me.columnGravity_Y_Vector = MyBase.Columns("Gravity Y Vector")
            Me.columnGravity_Z_Vector = MyBase.Columns("Gravity Z Vector")
            Me.columnGravity_X_Vector = MyBase.Columns("Gravity X Vector")
            Me.columnElectrical = MyBase.Columns("Electrical")
            Me.columnRadiation = MyBase.Columns("Radiation")
            Me.columnReference_Voltage = MyBase.Columns("Reference Voltage")
            Me.columnCFD = MyBase.Columns("CFD")
            Me.columnTransient = MyBase.Columns("Transient")
            Me.columnFrozen = MyBase.Columns("Frozen")
            Me.columnIterStepVolt = MyBase.Columns("IterStepVolt")
            Me.columnTmaxVolt = MyBase.Columns("TmaxVolt")
            Me.columnFlgRestart = MyBase.Columns("FlgRestart")
            Me.columnPostResult = MyBase.Columns("PostResult")
            Me.columnTransStartTime = MyBase.Columns("TransStartTime")
            Me.columnTransEndTime = MyBase.Columns("TransEndTime")
            Me.columnMeshDxLo = MyBase.Columns("MeshDxLo")
            Me.columnMeshDxHi = MyBase.Columns("MeshDxHi")
            Me.columnMeshDxMx = MyBase.Columns("MeshDxMx")
            Me.columnMeshGrade = MyBase.Columns("MeshGrade")
            Me.columnTolerance = MyBase.Columns("Tolerance")
            Me.columnRadMin = MyBase.Columns("RadMin")
            Me.columnRadMax = MyBase.Columns("RadMax")
            Me.columnVersion = MyBase.Columns("Version")
            Me.columnSplitAirSolid = MyBase.Columns("SplitAirSolid")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.column3D = New Global.System.Data.DataColumn("3D", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.column3D.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "column3D")
            Me.column3D.ExtendedProperties.Add("Generator_UserColumnName", "3D")
            MyBase.Columns.Add(Me.column3D)
            Me.columnInitial_Temperature = New Global.System.Data.DataColumn("Initial Temperature", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInitial_Temperature)
            Me.columnTurbulent = New Global.System.Data.DataColumn("Turbulent", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTurbulent)
            Me.columnGravity_Magnitude = New Global.System.Data.DataColumn("Gravity Magnitude", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravity_Magnitude)
            Me.columnGravity_Y_Vector = New Global.System.Data.DataColumn("Gravity Y Vector", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravity_Y_Vector)
            Me.columnGravity_Z_Vector = New Global.System.Data.DataColumn("Gravity Z Vector", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravity_Z_Vector)
            Me.columnGravity_X_Vector = New Global.System.Data.DataColumn("Gravity X Vector", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGravity_X_Vector)
            Me.columnElectrical = New Global.System.Data.DataColumn("Electrical", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElectrical)
            Me.columnRadiation = New Global.System.Data.DataColumn("Radiation", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadiation)
            Me.columnReference_Voltage = New Global.System.Data.DataColumn("Reference Voltage", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReference_Voltage)
            Me.columnCFD = New Global.System.Data.DataColumn("CFD", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCFD)
            Me.columnTransient = New Global.System.Data.DataColumn("Transient", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransient)
            Me.columnFrozen = New Global.System.Data.DataColumn("Frozen", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFrozen)
            Me.columnIterStepVolt = New Global.System.Data.DataColumn("IterStepVolt", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIterStepVolt)
            Me.columnTmaxVolt = New Global.System.Data.DataColumn("TmaxVolt", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTmaxVolt)
            Me.columnFlgRestart = New Global.System.Data.DataColumn("FlgRestart", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFlgRestart)
            Me.columnPostResult = New Global.System.Data.DataColumn("PostResult", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPostResult)
            Me.columnTransStartTime = New Global.System.Data.DataColumn("TransStartTime", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransStartTime)
            Me.columnTransEndTime = New Global.System.Data.DataColumn("TransEndTime", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransEndTime)
            Me.columnMeshDxLo = New Global.System.Data.DataColumn("MeshDxLo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeshDxLo)
            Me.columnMeshDxHi = New Global.System.Data.DataColumn("MeshDxHi", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeshDxHi)
            Me.columnMeshDxMx = New Global.System.Data.DataColumn("MeshDxMx", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeshDxMx)
            Me.columnMeshGrade = New Global.System.Data.DataColumn("MeshGrade", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMeshGrade)
            Me.columnTolerance = New Global.System.Data.DataColumn("Tolerance", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTolerance)
            Me.columnRadMin = New Global.System.Data.DataColumn("RadMin", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadMin)
            Me.columnRadMax = New Global.System.Data.DataColumn("RadMax", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRadMax)
            Me.columnVersion = New Global.System.Data.DataColumn("Version", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersion)
            Me.columnSplitAirSolid = New Global.System.Data.DataColumn("SplitAirSolid", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSplitAirSolid)
            Me.columnTolerance.MaxLength = 255
            Me.columnVersion.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewModelRow() As ModelRow
            Return CType(Me.NewRow,ModelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ModelRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ModelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ModelRowChangedEvent) Is Nothing) Then
                RaiseEvent ModelRowChanged(Me, New ModelRowChangeEvent(CType(e.Row,ModelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ModelRowChangingEvent) Is Nothing) Then
                RaiseEvent ModelRowChanging(Me, New ModelRowChangeEvent(CType(e.Row,ModelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ModelRowDeletedEvent) Is Nothing) Then
                RaiseEvent ModelRowDeleted(Me, New ModelRowChangeEvent(CType(e.Row,ModelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ModelRowDeletingEvent) Is Nothing) Then
                RaiseEvent ModelRowDeleting(Me, New ModelRowChangeEvent(CType(e.Row,ModelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveModelRow(ByVal row As ModelRow)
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
            attribute2.FixedValue = "ModelDataTable"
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
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class Output_IntervalsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnt1 As Global.System.Data.DataColumn
        
        Private columnt2 As Global.System.Data.DataColumn
        
        Private columnPrintDt As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Output Intervals"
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
        Public ReadOnly Property t1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnt1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property t2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnt2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PrintDtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrintDt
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As Output_IntervalsRow
            Get
                Return CType(Me.Rows(index),Output_IntervalsRow)
            End Get
        End Property
        
        Public Event Output_IntervalsRowChanging As Output_IntervalsRowChangeEventHandler
        
        Public Event Output_IntervalsRowChanged As Output_IntervalsRowChangeEventHandler
        
        Public Event Output_IntervalsRowDeleting As Output_IntervalsRowChangeEventHandler
        
        Public Event Output_IntervalsRowDeleted As Output_IntervalsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddOutput_IntervalsRow(ByVal row As Output_IntervalsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddOutput_IntervalsRow(ByVal t1 As Double, ByVal t2 As Double, ByVal PrintDt As Double) As Output_IntervalsRow
            Dim rowOutput_IntervalsRow As Output_IntervalsRow = CType(Me.NewRow,Output_IntervalsRow)
            Dim columnValuesArray() As Object = New Object() {t1, t2, PrintDt}
            rowOutput_IntervalsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowOutput_IntervalsRow)
            Return rowOutput_IntervalsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByt1t2(ByVal t1 As Double, ByVal t2 As Double) As Output_IntervalsRow
            Return CType(Me.Rows.Find(New Object() {t1, t2}),Output_IntervalsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As Output_IntervalsDataTable = CType(MyBase.Clone,Output_IntervalsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New Output_IntervalsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnt1 = MyBase.Columns("t1")
            Me.columnt2 = MyBase.Columns("t2")
            Me.columnPrintDt = MyBase.Columns("PrintDt")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnt1 = New Global.System.Data.DataColumn("t1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt1)
            Me.columnt2 = New Global.System.Data.DataColumn("t2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnt2)
            Me.columnPrintDt = New Global.System.Data.DataColumn("PrintDt", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPrintDt)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnt1, Me.columnt2}, true))
            Me.columnt1.AllowDBNull = false
            Me.columnt2.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewOutput_IntervalsRow() As Output_IntervalsRow
            Return CType(Me.NewRow,Output_IntervalsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Output_IntervalsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Output_IntervalsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.Output_IntervalsRowChangedEvent) Is Nothing) Then
                RaiseEvent Output_IntervalsRowChanged(Me, New Output_IntervalsRowChangeEvent(CType(e.Row,Output_IntervalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.Output_IntervalsRowChangingEvent) Is Nothing) Then
                RaiseEvent Output_IntervalsRowChanging(Me, New Output_IntervalsRowChangeEvent(CType(e.Row,Output_IntervalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.Output_IntervalsRowDeletedEvent) Is Nothing) Then
                RaiseEvent Output_IntervalsRowDeleted(Me, New Output_IntervalsRowChangeEvent(CType(e.Row,Output_IntervalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.Output_IntervalsRowDeletingEvent) Is Nothing) Then
                RaiseEvent Output_IntervalsRowDeleting(Me, New Output_IntervalsRowChangeEvent(CType(e.Row,Output_IntervalsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveOutput_IntervalsRow(ByVal row As Output_IntervalsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
