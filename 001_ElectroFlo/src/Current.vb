Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Math

Module BCCurrent

    ''' <summary>
    ''' Current boundary that injects electrical current at a point, surface or block. The amount
    ''' lives in CurrVar_, either as a literal (DataSW 0) or as functions and tables (DataSW 1).
    ''' </summary>
    <Serializable()> Public Class Current
        Inherits BCwPtSurfBlk

        Public CurrVar_ As New VariableValue()

        Public Property CurrentValue() As Single     'Current value
            Get
                Return CurrVar_.Value
            End Get
            Set(ByVal value As Single)
                CurrVar_.Value = value
            End Set
        End Property
        Public Property Functs() As List(Of VarFunct)
            Get
                Return CurrVar_.Functs
            End Get
            Set(ByVal value As List(Of VarFunct))
                CurrVar_.Functs = value
            End Set
        End Property
        Public Property Tables() As List(Of VarTable)
            Get
                Return CurrVar_.Tables
            End Get
            Set(ByVal value As List(Of VarTable))
                CurrVar_.Tables = value
            End Set
        End Property
        Public Property DataSW() As Byte     'Current DataSW
            Get
                Return CurrVar_.DataSW
            End Get
            Set(ByVal value As Byte)
                CurrVar_.DataSW = value
            End Set
        End Property
        ''' <summary>
        ''' Registers a new current, records its delete as the undo step, logs the create and adds
        ''' it to the drawing.
        ''' </summary>
        Sub create_Current(ByVal Name_ As String, _
                    ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                    ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                    ByVal PlaneSW_ As String, ByVal SListstr As String, _
                    ByVal DataSW_ As String, ByVal FunctsTablesstr As String, _
                    ByVal Include_ As String, _
                    ByVal Current_ As String, ByVal Direction_ As String, ByVal GType_ As String)

            'Creates a BC of type Current
            '
            'Modifies : globalvariables.BCCurrents  (adds Current object to container)


            'Make load varlues and check errors
            create_helper(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, PlaneSW_, SListstr, DataSW_, FunctsTablesstr, Include_, Direction_, GType_)
            DataSW = CByte(DataSW_)

            'If this face is unincluded add it to the list
            If Include = False Then unincludeBC()

            If CInt(DataSW_) = 1 Then          'A function or Table is being used
                'check Table and Function validity and set it
                User.setTablesAndFunctionsFromString(FunctsTablesstr, Functs, Tables)
            End If
            If User.errorCheckName Then 'error checking done by user
                If (GlbModelE.EMod.BCCurrents.ContainsKey(Name_) = True) Then
                    Throw New ArgumentException("Name already exists")
                End If
            End If
            ' This is a string comparison, so only exactly "0" reads Current_. For example "00" or
            ' "0.0" pass through without setting CurrentValue, even though CInt above treats them as 0.
            If DataSW_ = "0" Then   'Current val based
                'Error check Current value
                If Current_ = "" Then
                    Throw New Exception("Please enter Current Value")
                ElseIf IsNumeric(Current_) = False Then
                    Throw New Exception("Invalid Current Value")
                Else
                    Me.CurrentValue = CSng(Current_)
                End If
            End If

            'Add new current to the Current Dictionary
            GlbModelE.EMod.BCCurrents.Add(Name, Me)        '   via the variables Name property

            'Print message and show result
            User.PrintUndoRedo("current.delete_Current(" & Name_ & ")")
            ' The undo entry just above is the inverse of this create, so undoing removes the new
            ' current by name.
            User.PrintCmd("current.create_Current(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & _
                DataSW_ & ", " & FunctsTablesstr & ", " & _
                Include_ & ", " & Current_ & ", " & Direction_ & ", " & GType_ & ")", True)
            User.PrintComment("Current < " & Name_ & " > created successfully", False)
            ' Drawing comes after registration and logging, so a failed check never reaches the
            ' GUI list.
            GlbDrawE.Draw_Curr(Me, True) 'If list is open - Adds the string representing this new Current to the GUI list
        End Sub

        Sub modify_Current_plane(ByVal Name_ As String, _
                    ByVal X1_ As String, ByVal Y1_ As String, ByVal Z1_ As String, _
                    ByVal X2_ As String, ByVal Y2_ As String, ByVal Z2_ As String, _
                    ByVal PlaneSW_ As String, ByVal SListstr As String, ByVal Direction_ As String, ByVal GType_ As String)
            'Changes the basic plane information of an existing Current
            'Modifies : globalvariables.BCCurrents

            'Error Checking
            Dim cur As Current = GlbModelE.EMod.BCCurrents(Name_)
            With cur     'Current with equal name and dataSW
                ' Checked with the stored DataSW, an empty function/table string and the stored
                ' Include, so only the geometry is validated here.
                .check_BCwPtSrfBk_parameters(Name_, X1_, Y1_, Z1_, X2_, Y2_, Z2_, CStr(.DataSW), "", CStr(.Include), PlaneSW_)
                .setBCPtSrfBkValues(Name_, CStr(.Include), PlaneSW_, GType_)
                .setPlaneInfo(SListstr, X1_, Y1_, Z1_, X2_, Y2_, Z2_, Direction_)
            End With

            'Print and show info
            User.PrintCmd("current.modify_Current_plane(" & Name_ & ", " & X1_ & ", " & Y1_ & ", " & Z1_ & ", " & X2_ & ", " & Y2_ & ", " & Z2_ & ", " & PlaneSW_ & ", " & SListstr & ", " & Direction_ & ", " & GType_ & ")", True)
            User.PrintComment("Current < " & Name_ & " > modified successfully", False)
            GlbDrawE.Draw_Curr(cur, True) 'Reset drawing properties
        End Sub
        Sub modify_Current_data(ByVal Name_ As String, _
                    ByVal DataSW_ As String, ByVal FunctsTablesstr As String, _
                    ByVal Current_ As String)
            'Changes the functional information of an existing Current
            'Modifies : globalvariables.BCCurrents

            'Error Checking
            Dim cur As Current = GlbModelE.EMod.BCCurrents(Name_)
            With cur     'Current with equal name and dataSW
                ' Checked against the stored geometry with the new DataSW_ and function/table
                ' string.
                .check_BCwPtSrfBk_parameters(Name_, CStr(.X1), CStr(.Y1), CStr(.Z1), CStr(.X2), CStr(.Y2), CStr(.Z2), DataSW_, FunctsTablesstr, CStr(.Include), CStr(.PlaneSW))
                .DataSW = CByte(DataSW_)

                ' Unlike create, any DataSW other than 1 is treated as a literal, and Current_
                ' must then be numeric. Example: DataSW_ "0" with Current_ "2.5" sets CurrentValue to 2.5.
                If .DataSW = 1 Then          'A function or Table is being used
                    User.setTablesAndFunctionsFromString(FunctsTablesstr, .Functs, .Tables)
                Else        'No table used
                    'Error check Current value
                    If IsNumeric(Current_) = False Then
                        Throw New Exception("Invalid Current Value")
                    Else
                        .CurrentValue = CSng(Current_)
                    End If
                End If
            End With

            'Print and show info
            User.PrintCmd("current.modify_Current_data(" & Name_ & ", " & DataSW_ & ", " & FunctsTablesstr & ", " & _
                Current_ & ")", True)
            User.PrintComment("Current < " & Name_ & " > modified successfully", False)
            GlbDrawE.Draw_Curr(cur, True) 'Reset drawing properties
        End Sub

        Public Overrides Sub modify_BC_color(name_ As String, colorStr As String)
            Dim bc_ As Current = GlbModelE.EMod.BCCurrents(name_)

            ' The undo command is built from the colour before it is replaced, so undo restores
            ' it. The colour is shared by all currents.
            Dim cmd As String = "current.modify_BC_color(" & bc_.Name & ", " & User.getColorName(GlbModelE.EMod.CurrentColor) & ")"
            Dim col As Color = User.getColorFromNameOrARGB(colorStr)
            GlbModelE.EMod.CurrentColor = col
            User.PrintUndoRedo(cmd)
            User.PrintCmd("current.modify_BC_color(" & name_ & ", " & colorStr & ")", True)
            User.PrintComment("Current < " & name_ & " > modified successfully", False)
        End Sub
        Public Overrides Sub modify_BC_value(name_ As String, value As String)
            Dim bc_ As Current = GlbModelE.EMod.BCCurrents(name_)

            ' The old value is captured before the overwrite. Example: with CurrentValue at 2 and value "5",
            ' the undo entry logged is "current.modify_BC_value(name, 2)", and CurrentValue becomes 5.
            Dim cmd As String = "current.modify_BC_value(" & bc_.Name & ", " & CStr(bc_.CurrentValue) & ")"
            bc_.CurrentValue = CSng(value)
            User.PrintUndoRedo(cmd)
            User.PrintCmd("current.modify_BC_value(" & name_ & ", " & value & ")", True)
            User.PrintComment("Current < " & name_ & " > modified successfully", False)
        End Sub
        Sub delete_Current(ByVal Name_ As String)
            'Deletes an existing current, and all of the model that are dependent on it
            '
            'Modifies : globalvariables.BCCurrents


            'Error checking of Current name
            With GlbModelE.EMod.BCCurrents(Name_)
            End With

            Delete(Name_, GlbModelE.EMod.BCCurrents)

            User.PrintCmd("current.delete_Current(" & Name_ & ")", True)
            User.PrintComment("Current < " & Name_ & " > deleted successfully", False)
            'Redraw the Current Box in the 2D window
            GlbDrawE.Draw_Model()

        End Sub

    End Class
End Module
