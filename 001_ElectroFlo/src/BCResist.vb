Module BCResist
    <Serializable()>
    Public Class Resistance
        Inherits GlbBC.BCwSurfs
        Public Const ELEC_BREAK_VALUE_SI As Single = 1000 '!Ohm
        Public ResVar_ As New GlbBC.VariableValue
        ''' <summary>
        ''' 0 = thermal, 1 = electrical. create_resistance and modify_resistance_data only ever
        ''' store these two values.
        ''' </summary>
        Public ThermElecSW As Byte

#Region "Properties"
        ''' <summary>
        ''' Resist, Functs, Tables and DataSW all read and write through ResVar_. The switch between
        ''' a uniform value and tables/functions lives there, not on this class.
        ''' </summary>
        Public Property Resist() As Single
            Get
                Return ResVar_.Value
            End Get
            Set(ByVal value As Single)
                ResVar_.Value = value
            End Set
        End Property

        Public Property Functs() As List(Of GlbBC.VarFunct)
            Get
                Return ResVar_.Functs
            End Get
            Set(ByVal value As List(Of GlbBC.VarFunct))
                ResVar_.Functs = value
            End Set
        End Property

        Public Property Tables() As List(Of GlbBC.VarTable)
            Get
                Return ResVar_.Tables
            End Get
            Set(ByVal value As List(Of GlbBC.VarTable))
                ResVar_.Tables = value
            End Set
        End Property

        Public Property DataSW() As Byte
            Get
                Return ResVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                ResVar_.DataSW = value
            End Set
        End Property
#End Region


        ''' <summary>Create a Resistance</summary>
        ''' <param name="Name_"></param>
        ''' <param name="X1_"></param>
        ''' <param name="Y1_"></param>
        ''' <param name="Z1_"></param>
        ''' <param name="X2_"></param>
        ''' <param name="Y2_"></param>
        ''' <param name="Z2_"></param>
        ''' <param name="PlaneSW_"></param>
        ''' <param name="SListstr"></param>
        ''' <param name="DataSW_"></param>
        ''' <param name="FunctsTablesstr"></param>
        ''' <param name="Include_"></param>
        ''' <param name="Resist_">resistance value</param>
        ''' <param name="ThermElecSW_">Thermal or Electrical defined in 'resistance.create_resistance'</param>
        ''' <remarks>User function: 'resistance.create_resistance(....)</remarks>
        Public Sub create_resistance(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, _
                                     ByVal Z2_ As String, ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, _
                                     ByVal Include_ As String, ByVal Resist_ As String, ByVal Direction_ As String, ByVal ThermElecSW_ As String)

            'Check if it is defined and assigns variables
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, Include_, Direction_, DataSW_)
            'resistance.delete_resistance
            'resistance.create_resistance(GUI;double0,dobule1,dobule2,double3,double4,double5,int6,llist7;bool8;int9;llist10;double11,int12,int13)

            DataSW = CByte(DataSW_)
            If Not Include Then unincludeBC()

            If CInt(DataSW_) = 1 Then
                ' Mode 1 parses the table/function text into ResVar_'s Functs and Tables lists.
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If

            If User.errorCheckName Then
                If EMod.BCResistances.ContainsKey(Name_) Then Throw New ArgumentException("Name already exists")
            End If

            ' A value is required only in uniform mode ("0"). In table/function mode the
            ' resistance comes from Functs/Tables instead.
            If DataSW_ = "0" Then
                If Resist_ = "" Then Throw New Exception("Please enter Resistance Value")
                If Not IsNumeric(Resist_) Then Throw New Exception("Invalid Resistance Value")

                ' CSng narrows to Single. "1e3" passes IsNumeric and is stored as 1000.
                Resist = CSng(Resist_)
            End If

            ' Only the exact strings "0" (thermal) or "1" (electrical) are accepted. For example,
            ' " 1" or "01" are rejected.
            If Not ThermElecSW_ = "0" And Not ThermElecSW_ = "1" Then Throw New Exception("Invalid Thermal/Electrical choice")
            ThermElecSW = CByte(ThermElecSW_)

            'Command Line Printing
            EMod.BCResistances.Add(Name, Me)
            ' The undo of a create is a delete by name.
            User.PrintUndoRedo("resistance.delete_resistance(" & Name_ & ")")
            ' The raw input strings are echoed rather than the parsed values, so replaying the
            ' command reproduces exactly what was entered.
            User.PrintCmd("resistance.create_resistance(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + _
                ", " + PlaneSW_ + ", " + SListstr + ", " + DataSW_ + ", " + FunctsTablesstr + ", " + Include_ + ", " + Resist_ + ", " + Direction_ + ", " + ThermElecSW_ + ")", True)
            User.PrintComment("Resistance < " & Name_ & " > created successfully", False)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            ' This runs after the full model redraw so the new resistance's surfaces are drawn on
            ' the refreshed model.
            Draw_Resist(Me, True)
        End Sub

#Region "Modify BC"

        ''' <summary>Modify Resistance Color</summary>
        ''' <param name="name_"></param>
        ''' <param name="colorStr">color name, alphabetical (ex0 'blue' or numeric (ex: 255,0,0,125)</param>
        ''' <remarks>User function: 'resistance.modify_BC_color(string, long/string)'</remarks>
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            Dim Res = EMod.BCResistances(name_)
            'resistance.modify_BC_color
            'resistance.modify_BC_color(GUI;string0;enum_color1)
            Dim undoStr As String = "resistance.modify_BC_color(" & Res.Name & ", " & User.getColorName(EMod.ResistanceColor) & ")"
            Dim color As Color = User.getColorFromNameOrARGB(colorStr)

            ' This sets the one colour shared by every resistance, not a colour on Res. name_ is
            ' only used to look up the entry and to build the log lines.
            EMod.ResistanceColor = color

            User.PrintUndoRedo(undoStr)
            User.PrintCmd("resistance.modify_BC_color(" + name_ + ", " + colorStr + ")", True)
            User.PrintComment("Resistance < " & name_ & " > modified successfully", False)
        End Sub

        ''' <summary>Modify value for Resistance type condition</summary>
        ''' <param name="name_"></param>
        ''' <param name="value">value of condition</param>
        ''' <remarks>User function: 'resistance.modify_BC_value(string, double)'</remarks>
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim Res = EMod.BCResistances(name_)
            'resistance.modify_BC_value
            'resistance.modify_BC_value(GUI;string0;dobule1)
            Dim undoStr As String = "resistance.modify_BC_value(" & Res.Name & ", " & Res.Resist & ")"
            Res.Resist = CSng(value)

            User.PrintUndoRedo(undoStr)
            User.PrintCmd("resistance.modify_BC_value(" + name_ + ", " + value + ")", True)
            User.PrintComment("Resistance < " & name_ & " > modified successfully", False)
        End Sub


        ''' <summary>Modify Resistance Plane Data for SetNumber</summary>
        ''' <param name="Name_">define Resistance instance name</param>
        ''' <param name="X1_">define X1 plane coordinate</param>
        ''' <param name="Y1_">define Y1 plane coordinate</param>
        ''' <param name="Z1_">define Z1 plane coordinate</param>
        ''' <param name="X2_">define X2 plane coordinate</param>
        ''' <param name="Y2_">define Y2 plane coordinate</param>
        ''' <param name="Z2_">define Z2 plane coordinate</param>
        ''' <param name="PlaneSW_">determine if edge (0) or quad (1)</param>
        ''' <param name="SListstr">list of set numbers used to create boundary</param>
        ''' <param name="Direction_">Direction.Positive =2, Reverse=1, Negative=0</param>
        ''' <remarks>User function: 'resistance.modify_resistance_plane(str, double, double, double, double, double, double, int, str, int)'</remarks>
        Public Sub modify_resistance_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                                           ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                                           ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal Direction_ As String)
            Dim Res = EMod.BCResistances(Name_)
            'resistance.modify_resistance_plane
            'resistance.modify_resistance_plane(GUI;str0;dobule1,dobule2,dobule3,dobule4,dobule5,dobule6,uint7,llist8;int9)
            Dim undoStr As String = "resistance.modify_resistance_plane(" + Res.Name + ", " + Res.X1user.ToString + ", " + Res.Y1user.ToString + ", " + _
                Res.Z1user.ToString + ", " + Res.X2user.ToString + ", " + Res.Y2user.ToString + ", " + Res.Z2user.ToString + ", " + Res.PlaneSW.ToString + ", " + _
                Res.getSurfList + ", " + CInt(Res.Direction).ToString + ")"
            ' The current DataSW and Include are passed, so only the new plane, set-list and
            ' direction inputs are being checked.
            Res.check_BCwSurfs_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Res.DataSW.ToString, Res.Include.ToString, PlaneSW_, Direction_)

            Res.PlaneSW = CByte(PlaneSW_)
            Res.setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)

            User.PrintUndoRedo(undoStr)
            User.PrintCmd("resistance.modify_resistance_plane(" + Name_ + ", " + X1_ + ", " + Y1_ + ", " + Z1_ + ", " + X2_ + ", " + Y2_ + ", " + Z2_ + ", " + _
                PlaneSW_ + ", " + SListstr + ", " + Direction_ + ")", True)
            User.PrintComment("Resistance < " & Name_ & " > modified successfully", False)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Resist(Res, True)
        End Sub

        ''' <summary>Modify Resistance Data</summary>
        ''' <param name="Name_">define Resistance instance name</param>
        ''' <param name="DataSW_">choose datamode, 0=uniform, 1=table or function</param>
        ''' <param name="FunctsTablesstr">enter table name, dimension reference, and function name</param>
        ''' <param name="Resist_">resistance value</param>
        ''' <param name="ThermElecSw_">thermal (0) or electrical (1)</param>
        ''' <remarks>User function: 'resistance.modify_resistance_data(str0, dobule1, str2, dobule3 ,dobule4, int5)'</remarks>
        Public Sub modify_resistance_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Resist_ As String, _
                                          ByVal ThermElecSw_ As String)
            Dim Res = EMod.BCResistances(Name_)
            'resistance.modify_resistance_data
            'resistance.modify_resistance_data(GUI;str0;dobule1,llist2;dobule3,dobule4,uint5)
            Dim undoStr As String = "resistance.modify_resistance_data(" + Res.Name + ", " + Res.DataSW.ToString + ", " + Res.getFunTabStr(Res.ResVar_) + ", " + _
                Res.Resist.ToString + ", " + Res.ThermElecSW.ToString + ")"
            ' The stored geometry, Include, PlaneSW and Direction are passed, so only the new
            ' DataSW is being checked.
            Res.check_BCwSurfs_parameters(Name_, Res.X1.ToString, Res.Y1.ToString, Res.Z1.ToString, Res.X2.ToString, Res.Y2.ToString, Res.Z2.ToString, DataSW_, Res.Include.ToString, Res.PlaneSW.ToString, CInt(Res.Direction).ToString)

            ' ThermElecSw_ is checked and stored in either mode. In table/function mode (1),
            ' Resist_ is neither checked nor stored; only the uniform branch updates it.
            If Not ThermElecSw_ = "0" And Not ThermElecSw_ = "1" Then Throw New Exception("Invalid Thermal/Electrical choice")
            If CByte(DataSW_) = 1 Then
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Res.Functs, Res.Tables)
            Else
                If Not IsNumeric(Resist_) Then Throw New Exception("Invalid Resistance Value")
                Res.Resist = CSng(Resist_)
            End If
            ' DataSW and ThermElecSW are stored after the branch, so a bad value leaves them as they were.
            Res.ThermElecSW = CByte(ThermElecSw_)
            Res.DataSW = CByte(DataSW_)

            User.PrintUndoRedo(undoStr)
            User.PrintCmd("resistance.modify_resistance_data(" + Name_ + ", " + DataSW_ + ", " + FunctsTablesstr + ", " + Resist_ + ", " + ThermElecSw_ + ")", True)
            User.PrintComment("Resistance < " & Name_ & " > modified successfully", False)

            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Resist(Res, True)
        End Sub
#End Region

        ''' <summary>Delete a Resistance</summary>
        ''' <param name="Name_">define Resistance instance name</param>
        ''' <remarks>User function: 'resistance.delete_resistance(string)'</remarks>
        Public Sub delete_resistance(ByVal Name_ As String)
            Dim Res = EMod.BCResistances(Name_)
            'resistance.delete_resistance
            'resistance.delete_resistance(GUI;str0)
            Dim strUndo As String = "resistance.create_resistance(" + Res.Name + ", " + Res.X1user.ToString + ", " + Res.Y1user.ToString + ", " + Res.Z1user.ToString + _
                ", " + Res.X2user.ToString + ", " + Res.Y2user.ToString + ", " + Res.Z2user.ToString + ", " + Res.PlaneSW.ToString + ", " + Res.getSurfList + _
                ", " + Res.DataSW.ToString + ", " + Res.getFunTabStr(Res.ResVar_) + ", " + Res.Include.ToString + ", " + Res.Resist.ToString + ", " + _
                CInt(Res.Direction).ToString + ", " + Res.ThermElecSW.ToString + ")"
            ' Delete runs after the undo string is built, because Res is read from the collection
            ' that this call removes it from.
            Delete(Name_, EMod.BCResistances)

            User.PrintUndoRedo(strUndo)
            User.PrintCmd("resistance.delete_resistance(" & Name_ & ")", True)
            User.PrintComment("Resistance < " & Name_ & " > deleted successfully", False)

            ' Only the whole model is redrawn here, because the resistance no longer exists to be
            ' drawn by Draw_Resist.
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        End Sub
    End Class
End Module
