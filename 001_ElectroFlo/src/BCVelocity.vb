''' <summary>
''' Defines the velocity boundary condition, which keeps its magnitude in a VariableValue (a fixed
''' number when the data switch is 0, otherwise functions and tables), a direction code from 0 to 5,
''' and a separate X, Y, Z vector. Each public command looks the condition up by name in
''' EMod.BCVelocities, validates the string arguments and changes state. It then records an undo
''' command, echoes its own command text and redraws. Each modify and delete command builds its undo
''' string from the current state before changing anything. Creating adds the object to
''' BCVelocities, and deleting removes it through the base class Delete.
''' </summary>
Module BCVelocity
    <Serializable()> _
    Public Class Velocity
        Inherits BC

        ''' <summary>
        ''' Holds the fixed value, functions, tables and data switch of this velocity; the VelocityValue,
        ''' Functs, Tables and DataSW properties below only forward to it.
        ''' </summary>
        Public VelVar_ As New VariableValue
        ''' <summary>
        ''' Components are stored exactly as parsed, with no normalisation in this class, so input
        ''' "3", "4", "0" is kept as 3, 4, 0.
        ''' </summary>
        Public XVec, YVec, ZVec As Single  'unit free vector of velocity
        ''' <summary>
        ''' Direction code; create_Velocity and modify_Velocity_plane accept only numeric text from
        ''' 0 through 5.
        ''' </summary>
        Public Direction As Byte
        Public Property VelocityValue() As Single
            Get
                Return VelVar_.Value
            End Get
            Set(ByVal value As Single)
                VelVar_.Value = value
            End Set
        End Property
        Public Property Functs() As List(Of VarFunct)
            Get
                Return VelVar_.Functs
            End Get
            Set(ByVal value As List(Of VarFunct))
                VelVar_.Functs = value
            End Set
        End Property
        Public Property Tables() As List(Of VarTable)
            Get
                Return VelVar_.Tables
            End Get
            Set(ByVal value As List(Of VarTable))
                VelVar_.Tables = value
            End Set
        End Property
        Public Property DataSW() As Byte
            Get
                Return VelVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                VelVar_.DataSW = value
            End Set
        End Property

        'Subroutines
        Public Sub create_Velocity(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Include_ As String, ByVal Velocity_ As String, ByVal Direction_ As String, ByVal XVec_ As String, ByVal YVec_ As String, ByVal ZVec_ As String)
            'checks if velocity input parameters are valid
            If User.errorCheckName = True Then
                ' Parameter and duplicate-name checks run only when User.errorCheckName is set,
                ' and the base parameter check also needs User.errorCheckInput. With checking off,
                ' a repeated name is not caught here and reaches the Add further down.
                If User.errorCheckInput = True Then check_BC_parameters(Name_, DataSW_, Include_)
                If EMod.BCVelocities.ContainsKey(Name_) = True Then Throw New Exception("Name already exists")
            End If
            'sets BC values
            setBCValues(Name_, Include_)
            ' DataSW_ is text converted implicitly to Byte, and the branch below tests the
            ' original text to decide whether the scalar or the functions and tables are filled.
            DataSW = DataSW_
            'creates velocity
            If IsNumeric(Direction_) = False OrElse Direction_ < 0 OrElse Direction_ > 5 Then Throw New Exception("Direction is invalid")
            ' The range check above relies on OrElse, so non-numeric text is rejected before the
            ' comparisons convert it to a number. A value such as "2.7" passes the 0 to 5 check
            ' and is rounded to 3 when converted to Byte here.
            Direction = Direction_
            setGlobalBCDimensions(X1_, Y1_, Z1_, X2_, Y2_, Z2_) 'sets dimensions of BC
            ' Include is read from the base class after setBCValues(Name_, Include_) has run. An
            ' excluded velocity is still fully built and added to the model below.
            If Include = False Then unincludeBC()
            ' Only a switch of exactly 0 takes the scalar path. Any other value, for example "1",
            ' reads functions and tables from FunctsTablesstr and leaves VelocityValue untouched.
            If DataSW_ = 0 Then
                If Velocity_ = "" Then Throw New Exception("Please enter Velocity Value")
                If IsNumeric(Velocity_) = False Then Throw New Exception("Invalid Velocity Value")
                ' The empty-string check comes first so a blank entry gets its own message; text
                ' such as "2.5" is then stored as 2.5.
                VelocityValue = Velocity_
            Else
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If
            ' Vector text is validated only after the BC values, dimensions and magnitude have
            ' been set on this object, but the object is added to BCVelocities only once all three
            ' components pass.
            If IsNumeric(XVec_) = False Then Throw New Exception("Invalid X Vector Value")
            If IsNumeric(YVec_) = False Then Throw New Exception("Invalid Y Vector Value")
            If IsNumeric(ZVec_) = False Then Throw New Exception("Invalid Z Vector Value")
            XVec = XVec_
            YVec = YVec_
            ZVec = ZVec_
            'add BC to model
            EMod.BCVelocities.Add(Name, Me)
            'updates console
            User.PrintUndoRedo("velocity.delete_Velocity(" & Name_ & ")")
            ' For a creation the undo entry is a delete of the same name. The echoed command lists
            ' the raw argument strings in create_Velocity's own parameter order.
            User.PrintCmd("velocity.create_velocity(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Include_ & ", " & Velocity_ & ", " & Direction_ & ", " & XVec_ & ", " & YVec_ & ", " & ZVec_ & ")", True)
            User.PrintComment("Velocity < " & Name_ & " > created successfully", False)
            ' The whole model is redrawn for the boundary-condition change before this velocity is
            ' drawn on top.
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Vel(Me, True)
        End Sub
        Public Overrides Sub modify_BC_color(ByVal name_ As String, ByVal colorStr As String)
            ' The lookup expects an existing name; V supplies the name for the undo string.
            Dim V As Velocity = EMod.BCVelocities(name_)
            ' Undo restores the colour that is current before the change, written as a name by
            ' User.getColorName.
            Dim undo_str As String = "velocity.modify_BC_color(" & V.Name & ", " & User.getColorName(EMod.VelocityColor) & ")"
            Dim temp As Color = User.getColorFromNameOrARGB(colorStr)
            ' The colour is stored once on EMod, not on V, so it applies to every velocity
            ' whichever name is passed.
            EMod.VelocityColor = temp
            'updates console
            User.PrintUndoRedo(undo_str)
            User.PrintCmd("velocity.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Velocity < " & name_ & " > modified successfully", False)
        End Sub
        Public Overrides Sub modify_BC_value(ByVal name_ As String, ByVal value As String)
            Dim V As Velocity = EMod.BCVelocities(name_)
            ' The old value is captured before the overwrite so undo can restore it; only VelocityValue
            ' changes and the data switch is kept.
            Dim undo_str As String = "velocity.modify_BC_value(" & V.Name & ", " & V.VelocityValue & ")"
            ' The implicit conversion to Single throws on non-numeric text before any undo or
            ' command is printed.
            V.VelocityValue = value

            'updates console
            User.PrintUndoRedo(undo_str)
            User.PrintCmd("velocity.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Velocity < " & name_ & " > modified successfully", False)
        End Sub
        Public Sub modify_Velocity_plane(ByVal Name_ As String, ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, ByVal Direction_ As String)
            Dim V As Velocity = EMod.BCVelocities(Name_)

            ' Undo uses the user-entered coordinates X1user through Z2user and the present
            ' Direction, captured before validation and change.
            Dim undo_str As String = "velocity.modify_velocity_plane(" & V.Name & ", " & V.X1user & ", " & V.Y1user & ", " & V.Z1user & ", " & V.X2user & ", " & V.Y2user & ", " & V.Z2user & ", " & V.Direction & ")"

            ' A rejected direction throws before Direction or the dimensions change, so nothing is
            ' modified or printed.
            If IsNumeric(Direction_) = False OrElse Direction_ < 0 OrElse Direction_ > 5 Then Throw New Exception("Direction is invalid")
            V.Direction = Direction_
            V.setGlobalBCDimensions(X1_, Y1_, Z1_, X2_, Y2_, Z2_)

            'updates console
            User.PrintUndoRedo(undo_str)
            User.PrintCmd("velocity.modify_velocity_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & Direction_ & ")", True)
            User.PrintComment("Velocity < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Vel(V, True)
        End Sub
        Public Sub modify_Velocity_data(ByVal Name_ As String, ByVal DataSW_ As String, ByVal FunctsTablesstr As String, ByVal Velocity_ As String, ByVal XVec_ As String, ByVal YVec_ As String, ByVal ZVec_ As String)
            Dim V As Velocity = EMod.BCVelocities(Name_)

            ' Undo records the present switch, the functions and tables serialised by
            ' getFunTabStr, the scalar and the vector. This lets the inverse call restore either
            ' data mode.
            Dim undo_str As String = "velocity.modify_velocity_data(" & V.Name & ", " & V.DataSW & ", " & V.getFunTabStr(V.VelVar_) & ", " & V.VelocityValue & ", " & V.XVec & ", " & V.YVec & ", " & V.ZVec & ")"

            If IsNumeric(XVec_) = False Then Throw New Exception("Invalid X Vector Value")
            If IsNumeric(YVec_) = False Then Throw New Exception("Invalid Y Vector Value")
            If IsNumeric(ZVec_) = False Then Throw New Exception("Invalid Z Vector Value")
            ' The vector and magnitude checks all run before any field is written. Only switch 1
            ' skips the magnitude check, and unlike create_Velocity, a switch of 2 takes the
            ' scalar path below.
            If CByte(DataSW_) <> 1 AndAlso IsNumeric(Velocity_) = False Then Throw New Exception("Invalid Velocity Value")
            V.XVec = XVec_
            V.YVec = YVec_
            V.ZVec = ZVec_
            ' The switch is stored before branching, and the branch reads it back from V as a
            ' Byte, so "1" selects functions and tables.
            V.DataSW = DataSW_
            If V.DataSW = 1 Then
                ' The parsed entries go into the lists that V's Functs and Tables properties
                ' return from VelVar_.
                User.setTablesAndFunctionsFromString(FunctsTablesstr, V.Functs, V.Tables)
            Else
                If (IsNumeric(Velocity_) = False) Then Throw New Exception("Invalid Velocity Value")
                V.VelocityValue = Velocity_
            End If

            'updates console
            User.PrintUndoRedo(undo_str)
            User.PrintCmd("velocity.modify_velocity_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & Velocity_ & ", " & XVec_ & ", " & YVec_ & ", " & ZVec_ & ")", True)
            User.PrintComment("Velocity < " & Name_ & " > modified successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
            Draw_Vel(V, True)
        End Sub
        Public Sub delete_Velocity(ByVal Name_ As String)
            Dim V As Velocity = EMod.BCVelocities(Name_)

            ' The undo is a full create_velocity call built from the current state in create's
            ' argument order. It includes the scalar even when the switch selects functions and
            ' tables.
            Dim undo_str As String = "velocity.create_velocity(" & V.Name & ", " & V.X1user & ", " & V.Y1user & ", " & V.Z1user & ", " & V.X2user & ", " & V.Y2user & ", " & V.Z2user & ", " & V.DataSW & ", " & V.getFunTabStr(V.VelVar_) & ", " & V.Include & ", " & V.VelocityValue & ", " & V.Direction & ", " & V.XVec & ", " & V.YVec & ", " & V.ZVec & ")"
            'delete Velocity here
            MyBase.Delete(Name_, EMod.BCVelocities)
            'updates console
            User.PrintUndoRedo(undo_str)
            User.PrintCmd("velocity.delete_Velocity(" & Name_ & ")", True)
            User.PrintComment("Velocity < " & Name_ & " > deleted successfully", False)
            Draw_Model(DrawEnum.BC_Change, True, Draw2DWindow.All, False)
        End Sub
        'Constructor
        Public Sub New()
            'Define Default Velocity here
            Me.PlaneSW = 1
        End Sub
    End Class
End Module
