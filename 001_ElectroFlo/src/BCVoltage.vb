''' <summary>
''' Defines the voltage boundary condition on the point, surface and block base class, using two
''' VariableValue parts: the voltage behind VoltageValue, Functs, Tables and DataSW, and a
''' resistance with its own switch. For each part, a switch of 0 means a single number and 1 means
''' functions and tables parsed from a string. Commands look the condition up by name in
''' EMod.BCVoltages, validate, change state through the base helpers, echo the command with
''' User.PrintCmd and redraw. canUseNonLinkNodeInInput reports whether the resistance is a fixed
''' zero.
''' </summary>
Module BCVoltage
    <Serializable()> _
    Public Class Voltage
        Inherits BCwPtSurfBlk

        ''' <summary>
        ''' VoltVar_ backs VoltageValue, Functs, Tables and DataSW; ResistVar holds the resistance and is read
        ''' and written directly.
        ''' </summary>
        Public VoltVar_ As New VariableValue
        ''' <summary>
        ''' Its DataSW is set and read directly, independently of the voltage switch.
        ''' </summary>
        Public ResistVar As New VariableValue
        Public Property VoltageValue() As Single
            Get
                Return VoltVar_.Value
            End Get
            Set(ByVal value As Single)
                VoltVar_.Value = value
            End Set
        End Property
        Public Property Functs() As List(Of VarFunct)
            Get
                Return VoltVar_.Functs
            End Get
            Set(ByVal value As List(Of VarFunct))
                VoltVar_.Functs = value
            End Set
        End Property
        Public Property Tables() As List(Of VarTable)
            Get
                Return VoltVar_.Tables
            End Get
            Set(ByVal value As List(Of VarTable))
                VoltVar_.Tables = value
            End Set
        End Property
        Public Property DataSW() As Byte
            Get
                Return VoltVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                VoltVar_.DataSW = value
            End Set
        End Property
        Sub create_Voltage(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal GListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal Voltage_ As String, ByVal Direction_ As String, ByVal GType_ As String, ByVal Resist_ As String, ByVal ResDataSW_ As String, ByVal ResFunctsTablesstr As String)
            ' This duplicate-name check always runs, with no dependence on the User error-check
            ' flags.
            If EMod.BCVoltages.ContainsKey(Name_) = True Then Throw New Exception("Name already exists")
            ' Scalar inputs are checked before create_helper, so a blank or non-numeric voltage or
            ' resistance is refused before any base state is set.
            If DataSW_ = 0 Then
                If Voltage_ = "" Then Throw New Exception("Please enter Voltage Value")
                If IsNumeric(Voltage_) = False Then Throw New Exception("Invalid Voltage Value")
            End If
            If ResDataSW_ = 0 Then
                If Resist_ = "" Then Throw New Exception("Please enter Resistance Value")
                If IsNumeric(Resist_) = False Then Throw New Exception("Invalid Resistance Value")
            End If
            'sets BCwPtSurfBlk values
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, GListstr, DataSW_, FunctsTablesstr, Include_, Direction_, GType_)
            'sets Voltage values
            DataSW = DataSW_
            ' ResDataSW_ text is converted to Byte here, and the resistance branches below read
            ' the stored switch.
            ResistVar.DataSW = ResDataSW_
            If Include = False Then unincludeBC()
            ' Only switch 1 parses functions and tables and only switch 0 stores a number, so a
            ' switch of "2" fills neither.
            If CInt(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If
            If ResistVar.DataSW = 1 Then
                User.setTablesAndFunctionsFromString(ResFunctsTablesstr, ResistVar.Functs, ResistVar.Tables)
            End If
            If DataSW_ = 0 Then VoltageValue = Voltage_
            ' The resistance follows the same split on its stored switch; "0" with Resist_ "10"
            ' stores 10.
            If ResistVar.DataSW = 0 Then ResistVar.Value = Resist_
            EMod.BCVoltages.Add(Name, Me)
            User.PrintCmd("voltage.create_voltage(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & GListstr & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & Voltage_ & ", " & Direction_ & ", " & GType_ & ", " & Resist_ & ", " & ResDataSW_ & ", " & ResFunctsTablesstr & ")", True)
            User.PrintComment("Voltage < " & Name_ & " > created successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Volt(Me, True)
        End Sub
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Dim V As Voltage = EMod.BCVoltages(name_)

            ' The colour is one model-wide setting on EMod, shared by all voltages.
            EMod.VoltageColor = User.getColorFromNameOrARGB(colorStr)

            'updates console
            User.PrintCmd("voltage.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Voltage < " & name_ & " > modified successfully", False)
        End Sub
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim V As Voltage = EMod.BCVoltages(name_)

            ' Only the voltage scalar changes, through implicit conversion to Single; the
            ' resistance and both switches are kept.
            V.VoltageValue = value

            'updates console
            User.PrintCmd("voltage.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Voltage < " & name_ & " > modified successfully", False)
        End Sub
        Sub modify_Voltage_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal GListstr As String, ByVal Direction_ As String, ByVal GType_ As String)
            Dim V As Voltage = EMod.BCVoltages(Name_)

            ' Validation reuses the current DataSW and Include with an empty functions-tables
            ' string, so the plane switch and coordinates are the new inputs being checked.
            V.check_BCwPtSrfBk_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, V.DataSW, "", V.Include, PlaneSW_)
            V.setBCPtSrfBkValues(Name_, V.Include, PlaneSW_, GType_)
            ' The plane switch and type are applied first; setPlaneInfo then places the geometry
            ' list, coordinates and direction.
            V.setPlaneInfo(GListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            'updates console
            User.PrintCmd("voltage.modify_voltage_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & GListstr & ", " & Direction_ & ", " & GType_ & ")", True)
            User.PrintComment("Voltage < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Volt(V, True)
        End Sub
        Sub modify_Voltage_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Voltage_ As String, ByVal Resistance_ As String, ByVal ResDataSW_ As String, ByVal ResFunctsTablesstr As String)
            Dim V As Voltage = EMod.BCVoltages(Name_)

            ' Here the geometry arguments are the stored X1 through Z2 and PlaneSW, so only the
            ' new DataSW_ and FunctsTablesstr differ from the current state.
            V.check_BCwPtSrfBk_parameters(Name_, V.X1, V.Y1, V.Z1, V.X2, V.Y2, V.Z2, DataSW_, FunctsTablesstr, V.Include, V.PlaneSW)

            ' Switch 1 reads functions and tables; every other value takes the scalar path and
            ' needs numeric voltage text.
            If DataSW_ = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, V.Functs, V.Tables)
            Else
                If IsNumeric(Voltage_) = False Then Throw New Exception("Invalid Voltage Value")
                V.VoltageValue = Voltage_
            End If
            ' Each switch is stored after its data, so a bad value leaves that switch as it was.
            V.DataSW = DataSW_

            If ResDataSW_ = 1 Then
                User.setTablesAndFunctionsFromString(ResFunctsTablesstr, V.ResistVar.Functs, V.ResistVar.Tables)
            Else
                ' The resistance text is converted implicitly to the type of Value.
                V.ResistVar.Value = Resistance_
            End If
            V.ResistVar.DataSW = ResDataSW_
            'updates console
            User.PrintCmd("voltage.modify_Voltage_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Voltage_ & ", " & Resistance_ & ", " & ResDataSW_ & ", " & ResFunctsTablesstr & ")", True)
            User.PrintComment("Voltage < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Volt(V, True)
        End Sub
        Sub delete_Voltage(ByVal Name_ As String)
            Dim V As Voltage = EMod.BCVoltages(Name_)
            ' Removal from BCVoltages goes through the base class Delete.
            MyBase.Delete(Name_, EMod.BCVoltages)
            'updates console
            User.PrintCmd("voltage.delete_voltage(" & Name_ & ")", True)
            User.PrintComment("Voltage < " & Name_ & " > deleted successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        End Sub
        Function canUseNonLinkNodeInInput() As Boolean
            ' Returns True only for a fixed resistance of exactly zero. Switch 0 with value 0
            ' gives True, switch 0 with 1.5 gives False, and switch 1 gives False whatever Value
            ' holds.
            If ResistVar.DataSW = 0 AndAlso ResistVar.Value = 0 Then Return True
            Return False
        End Function
        'Constructor
        Public Sub New()
            'Define Default Voltage here

        End Sub
    End Class
End Module
