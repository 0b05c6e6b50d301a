Option Strict Off
Option Explicit On

Partial Public Class dsEFlo
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class LinkDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnPointToFixed As Global.System.Data.DataColumn
        
        Private columnThermal As Global.System.Data.DataColumn
        
        Private columnElectrical As Global.System.Data.DataColumn
        
        Private columnAppReg1 As Global.System.Data.DataColumn
        
        Private columnNode1Name As Global.System.Data.DataColumn
        
        Private columnX1 As Global.System.Data.DataColumn
        
        Private columnY1 As Global.System.Data.DataColumn
        
        Private columnZ1 As Global.System.Data.DataColumn
        
        Private columnAppReg2 As Global.System.Data.DataColumn
        
        Private columnNode2Name As Global.System.Data.DataColumn
        
        Private columnX2 As Global.System.Data.DataColumn
        
        Private columnY2 As Global.System.Data.DataColumn
        
        Private columnZ2 As Global.System.Data.DataColumn
        
        Private columnVariableTemp As Global.System.Data.DataColumn
        
        Private columnTemperature As Global.System.Data.DataColumn
        
        Private columnVariableVolt As Global.System.Data.DataColumn
        
        Private columnVoltage As Global.System.Data.DataColumn
        
        Private columnDataConnTypeSW As Global.System.Data.DataColumn
        
        Private columnLength_Opt As Global.System.Data.DataColumn
        
        Private columnCross_Sect_Area As Global.System.Data.DataColumn
        
        Private columnMatName As Global.System.Data.DataColumn
        
        Private columnVariableTherm As Global.System.Data.DataColumn
        
        Private columnThermResist As Global.System.Data.DataColumn
        
        Private columnVariableElec As Global.System.Data.DataColumn
        
        Private columnElecResist As Global.System.Data.DataColumn
        
        Private columnCrdFrmName As Global.System.Data.DataColumn
        
        Private columnHidden As Global.System.Data.DataColumn
        
        Private columnUninclude As Global.System.Data.DataColumn
        
        Private columnAsmName As Global.System.Data.DataColumn
        
        Private columnPartName As Global.System.Data.DataColumn
        
        Private columnThermCoef As Global.System.Data.DataColumn
        
        Private columnPointToOption As Global.System.Data.DataColumn
        
        Private columnBlock2 As Global.System.Data.DataColumn
        
        Private columnblnUseI2R As Global.System.Data.DataColumn
        
        Private columnSide1Pct As Global.System.Data.DataColumn
        
        Private columnSide2Pct As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Link"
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
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PointToFixedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPointToFixed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThermalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThermal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ElectricalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElectrical
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AppReg1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAppReg1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Node1NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNode1Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property X1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnX1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Y1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnY1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Z1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AppReg2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnAppReg2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Node2NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNode2Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property X2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnX2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Y2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnY2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Z2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VariableTempColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableTemp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TemperatureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemperature
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VariableVoltColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableVolt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VoltageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVoltage
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DataConnTypeSWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDataConnTypeSW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Length_OptColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLength_Opt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Cross_Sect_AreaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCross_Sect_Area
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MatNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMatName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VariableThermColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableTherm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThermResistColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThermResist
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property VariableElecColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVariableElec
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ElecResistColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElecResist
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CrdFrmNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCrdFrmName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HiddenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHidden
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property UnincludeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUninclude
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property AsmNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAsmName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PartNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPartName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ThermCoefColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnThermCoef
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PointToOptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPointToOption
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Block2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnBlock2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property blnUseI2RColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnblnUseI2R
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Side1PctColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSide1Pct
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Side2PctColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSide2Pct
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As LinkRow
            Get
                Return CType(Me.Rows(index),LinkRow)
            End Get
        End Property
        
        Public Event LinkRowChanging As LinkRowChangeEventHandler
        
        Public Event LinkRowChanged As LinkRowChangeEventHandler
        
        Public Event LinkRowDeleting As LinkRowChangeEventHandler
        
        Public Event LinkRowDeleted As LinkRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddLinkRow(ByVal row As LinkRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddLinkRow( _
                    ByVal Name As String,  _
                    ByVal PointToFixed As Boolean,  _
                    ByVal Thermal As Boolean,  _
                    ByVal Electrical As Boolean,  _
                    ByVal AppReg1 As Byte,  _
                    ByVal Node1Name As String,  _
                    ByVal X1 As Double,  _
                    ByVal Y1 As Double,  _
                    ByVal Z1 As Double,  _
                    ByVal AppReg2 As Byte,  _
                    ByVal Node2Name As String,  _
                    ByVal X2 As Double,  _
                    ByVal Y2 As Double,  _
                    ByVal Z2 As Double,  _
                    ByVal VariableTemp As Boolean,  _
                    ByVal Temperature As Single,  _
                    ByVal VariableVolt As Boolean,  _
                    ByVal Voltage As Single,  _
                    ByVal DataConnTypeSW As Byte,  _
                    ByVal Length_Opt As Single,  _
                    ByVal Cross_Sect_Area As Single,  _
                    ByVal MatName As String,  _
                    ByVal VariableTherm As Boolean,  _
                    ByVal ThermResist As Single,  _
                    ByVal VariableElec As Boolean,  _
                    ByVal ElecResist As Single,  _
                    ByVal CrdFrmName As String,  _
                    ByVal Hidden As Boolean,  _
                    ByVal Uninclude As Boolean,  _
                    ByVal AsmName As String,  _
                    ByVal PartName As String,  _
                    ByVal ThermCoef As Single,  _
                    ByVal PointToOption As Byte,  _
                    ByVal Block2 As String,  _
                    ByVal blnUseI2R As Boolean,  _
                    ByVal Side1Pct As Single,  _
                    ByVal Side2Pct As Single) As LinkRow
            Dim rowLinkRow As LinkRow = CType(Me.NewRow,LinkRow)
            Dim columnValuesArray() As Object = New Object() {Name, PointToFixed, Thermal, Electrical, AppReg1, Node1Name, X1, Y1, Z1, AppReg2, Node2Name, X2, Y2, Z2, VariableTemp, Temperature, VariableVolt, Voltage, DataConnTypeSW, Length_Opt, Cross_Sect_Area, MatName, VariableTherm, ThermResist, VariableElec, ElecResist, CrdFrmName, Hidden, Uninclude, AsmName, PartName, ThermCoef, PointToOption, Block2, blnUseI2R, Side1Pct, Side2Pct}
            rowLinkRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowLinkRow)
            Return rowLinkRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByName(ByVal Name As String) As LinkRow
            Return CType(Me.Rows.Find(New Object() {Name}),LinkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As LinkDataTable = CType(MyBase.Clone,LinkDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New LinkDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnName = MyBase.Columns("Name")
            Me.columnPointToFixed = MyBase.Columns("PointToFixed")
            Me.columnThermal = MyBase.Columns("Thermal")
            Me.columnElectrical = MyBase.Columns("Electrical")
            Me.columnAppReg1 = MyBase.Columns("AppReg1")
            Me.columnNode1Name = MyBase.Columns("Node1Name")
            Me.columnX1 = MyBase.Columns("X1")
            Me.columnY1 = MyBase.Columns("Y1")
            Me.columnZ1 = MyBase.Columns("Z1")
            Me.columnAppReg2 = MyBase.Columns("AppReg2")
            Me.columnNode2Name = MyBase.Columns("Node2Name")
            Me.columnX2 = MyBase.Columns("X2")
            Me.columnY2 = MyBase.Columns("Y2")
            Me.columnZ2 = MyBase.Columns("Z2")
            Me.columnVariableTemp = MyBase.Columns("VariableTemp")
            Me.columnTemperature = MyBase.Columns("Temperature")
            Me.columnVariableVolt = MyBase.Columns("VariableVolt")
            Me.columnVoltage = MyBase.Columns("Voltage")
            Me.columnDataConnTypeSW = MyBase.Columns("DataConnTypeSW")
            Me.columnLength_Opt = MyBase.Columns("Length_Opt")
            Me.columnCross_Sect_Area = MyBase.Columns("Cross_Sect_Area")
            Me.columnMatName = MyBase.Columns("MatName")
            Me.columnVariableTherm = MyBase.Columns("VariableTherm")
            Me.columnThermResist = MyBase.Columns("ThermResist")
            Me.columnVariableElec = MyBase.Columns("VariableElec")
            Me.columnElecResist = MyBase.Columns("ElecResist")
            Me.columnCrdFrmName = MyBase.Columns("CrdFrmName")
            Me.columnHidden = MyBase.Columns("Hidden")
            Me.columnUninclude = MyBase.Columns("Uninclude")
            Me.columnAsmName = MyBase.Columns("AsmName")
            Me.columnPartName = MyBase.Columns("PartName")
            Me.columnThermCoef = MyBase.Columns("ThermCoef")
            Me.columnPointToOption = MyBase.Columns("PointToOption")
            Me.columnBlock2 = MyBase.Columns("Block2")
            Me.columnblnUseI2R = MyBase.Columns("blnUseI2R")
            Me.columnSide1Pct = MyBase.Columns("Side1Pct")
            Me.columnSide2Pct = MyBase.Columns("Side2Pct")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnPointToFixed = New Global.System.Data.DataColumn("PointToFixed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointToFixed)
            Me.columnThermal = New Global.System.Data.DataColumn("Thermal", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThermal)
            Me.columnElectrical = New Global.System.Data.DataColumn("Electrical", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElectrical)
            Me.columnAppReg1 = New Global.System.Data.DataColumn("AppReg1", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAppReg1)
            Me.columnNode1Name = New Global.System.Data.DataColumn("Node1Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNode1Name)
            Me.columnX1 = New Global.System.Data.DataColumn("X1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX1)
            Me.columnY1 = New Global.System.Data.DataColumn("Y1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY1)
            Me.columnZ1 = New Global.System.Data.DataColumn("Z1", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ1)
            Me.columnAppReg2 = New Global.System.Data.DataColumn("AppReg2", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAppReg2)
            Me.columnNode2Name = New Global.System.Data.DataColumn("Node2Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNode2Name)
            Me.columnX2 = New Global.System.Data.DataColumn("X2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX2)
            Me.columnY2 = New Global.System.Data.DataColumn("Y2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY2)
            Me.columnZ2 = New Global.System.Data.DataColumn("Z2", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ2)
            Me.columnVariableTemp = New Global.System.Data.DataColumn("VariableTemp", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableTemp)
            Me.columnTemperature = New Global.System.Data.DataColumn("Temperature", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemperature)
            Me.columnVariableVolt = New Global.System.Data.DataColumn("VariableVolt", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableVolt)
            Me.columnVoltage = New Global.System.Data.DataColumn("Voltage", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVoltage)
            Me.columnDataConnTypeSW = New Global.System.Data.DataColumn("DataConnTypeSW", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDataConnTypeSW)
            Me.columnLength_Opt = New Global.System.Data.DataColumn("Length_Opt", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLength_Opt)
            Me.columnCross_Sect_Area = New Global.System.Data.DataColumn("Cross_Sect_Area", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCross_Sect_Area)
            Me.columnMatName = New Global.System.Data.DataColumn("MatName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMatName)
            Me.columnVariableTherm = New Global.System.Data.DataColumn("VariableTherm", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableTherm)
            Me.columnThermResist = New Global.System.Data.DataColumn("ThermResist", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThermResist)
            Me.columnVariableElec = New Global.System.Data.DataColumn("VariableElec", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVariableElec)
            Me.columnElecResist = New Global.System.Data.DataColumn("ElecResist", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElecResist)
            Me.columnCrdFrmName = New Global.System.Data.DataColumn("CrdFrmName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCrdFrmName)
            Me.columnHidden = New Global.System.Data.DataColumn("Hidden", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHidden)
            Me.columnUninclude = New Global.System.Data.DataColumn("Uninclude", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUninclude)
            Me.columnAsmName = New Global.System.Data.DataColumn("AsmName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAsmName)
            Me.columnPartName = New Global.System.Data.DataColumn("PartName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPartName)
            Me.columnThermCoef = New Global.System.Data.DataColumn("ThermCoef", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnThermCoef)
            Me.columnPointToOption = New Global.System.Data.DataColumn("PointToOption", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPointToOption)
            Me.columnBlock2 = New Global.System.Data.DataColumn("Block2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlock2)
            Me.columnblnUseI2R = New Global.System.Data.DataColumn("blnUseI2R", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnblnUseI2R)
            Me.columnSide1Pct = New Global.System.Data.DataColumn("Side1Pct", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSide1Pct)
            Me.columnSide2Pct = New Global.System.Data.DataColumn("Side2Pct", GetType(Single), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSide2Pct)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnName}, true))
            Me.columnName.AllowDBNull = false
            Me.columnName.Unique = true
            Me.columnName.MaxLength = 50
            Me.columnNode1Name.MaxLength = 50
            Me.columnNode2Name.MaxLength = 50
            Me.columnMatName.MaxLength = 50
            Me.columnCrdFrmName.MaxLength = 50
            Me.columnAsmName.MaxLength = 50
            Me.columnPartName.MaxLength = 50
            Me.columnBlock2.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewLinkRow() As LinkRow
            Return CType(Me.NewRow,LinkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New LinkRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(LinkRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.LinkRowChangedEvent) Is Nothing) Then
                RaiseEvent LinkRowChanged(Me, New LinkRowChangeEvent(CType(e.Row,LinkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.LinkRowChangingEvent) Is Nothing) Then
                RaiseEvent LinkRowChanging(Me, New LinkRowChangeEvent(CType(e.Row,LinkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.LinkRowDeletedEvent) Is Nothing) Then
                RaiseEvent LinkRowDeleted(Me, New LinkRowChangeEvent(CType(e.Row,LinkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.LinkRowDeletingEvent) Is Nothing) Then
                RaiseEvent LinkRowDeleting(Me, New LinkRowChangeEvent(CType(e.Row,LinkRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveLinkRow(ByVal row As LinkRow)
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
            attribute2.FixedValue = "LinkDataTable"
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
    
End Class
