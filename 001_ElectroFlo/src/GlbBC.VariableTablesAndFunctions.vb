Option Strict Off
Option Explicit On

Partial Module GlbBC

#Region "Variable values, tables and functions"

    ''' <summary>
    ''' A boundary value: the constant Value when DataSW is 0, or the product of the listed
    ''' functions and tables when DataSW is 1. Tables and functions are the model's own objects
    ''' (EMod.Tables, EMod.Functions), shared by reference.
    ''' </summary>
    <Serializable()> Public Class VariableValue
        Public DataSW As Byte
        Public Value As Single
        ''' <summary>
        ''' The lists start empty rather than Nothing, so getAssocBCs can call Contains on them
        ''' directly and only has to check the VariableValue itself for Nothing.
        ''' </summary>
        Public Functs As New List(Of VarFunct)
        Public Tables As New List(Of VarTable)
    End Class

    ''' <summary>
    ''' The model conditions that list tbl or fn in any of their variable values.
    ''' </summary>
    Private Function getAssocBCs(ByVal tbl As VarTable, ByVal fn As VarFunct) As List(Of BC)
        ' Uses reflection over the public fields of each condition's runtime type, so any field
        ' holding a VariableValue is found without naming the fields. Either argument may be
        ' Nothing; with both Nothing the result is always empty.
        Dim lst As New List(Of BC)
        For Each bc As BC In EMod.BCs_List
            For Each fld As Reflection.FieldInfo In bc.GetType().GetFields()
                ' The comparison is by exact type, so fields declared as a subclass of
                ' VariableValue, or as lists or arrays of them, are not inspected.
                If fld.FieldType IsNot GetType(VariableValue) Then Continue For
                ' GetValue returns Object; Option Strict Off lets it convert to VariableValue
                ' without a cast.
                Dim var As VariableValue = fld.GetValue(bc)
                If var IsNot Nothing AndAlso ((tbl IsNot Nothing AndAlso var.Tables.Contains(tbl)) OrElse (fn IsNot Nothing AndAlso var.Functs.Contains(fn))) Then
                    lst.Add(bc)
                    ' Leaves only the field loop, so a condition that uses the table in several
                    ' fields is listed once and the scan moves on to the next condition.
                    Exit For
                End If
            Next
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Counts distinct runtime classes among the conditions: three conditions of two classes give
    ''' 2, and an empty list gives 0.
    ''' </summary>
    Private Function countTypes(ByVal bcs As List(Of BC)) As Integer
        Dim types As New List(Of Type)
        For Each bc As BC In bcs
            If Not types.Contains(bc.GetType()) Then types.Add(bc.GetType())
        Next
        Return types.Count
    End Function

    ''' <summary>
    ''' Splits "[a b c][d e f]" into its rows of numbers (current culture, as the commands write
    ''' them).
    ''' </summary>
    Private Function splitRows(ByVal rowsStr As String) As List(Of String())
        Dim rows As New List(Of String())
        ' For example, "[1 2][3 4]" splits into "[1 2", "[3 4" and a trailing empty piece, which
        ' the blank check below drops.
        For Each row As String In rowsStr.Split("]"c)
            row = row.Trim().TrimStart("["c)
            If row.Trim() = "" Then Continue For
            ' Only spaces separate numbers, and RemoveEmptyEntries lets several spaces stand
            ' between them; a tab stays inside a token and then fails the numeric checks.
            rows.Add(row.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
        Next
        Return rows
    End Function

    ''' <summary>
    ''' One row of a table: the value at IV1 (and IV2 for a two-variable or step table).
    ''' </summary>
    <Serializable()> Public Class TableEProp
        ''' <summary>
        ''' IV2 stays 0 for rows read from a one-variable table.
        ''' </summary>
        Public IV1 As Double
        Public IV2 As Double
        Public Value As Double
    End Class

    ''' <summary>
    ''' Older name of the table row.
    ''' </summary>
    <Serializable()> Public Class TableProp
        Inherits TableEProp
    End Class

    ''' <summary>
    ''' A user table "variable(s) -> value". Command word: table.
    ''' </summary>
    <Serializable()> Public Class VarTable
        Inherits GlbDefinition.EFlo_Object

        ''' <summary>
        ''' Independent variable codes, as the table and function panels number them.
        ''' </summary>
        Public Enum TableEnum
            ''' <summary>
            ''' These codes match the 0 to 4 range that check_table_parameters accepts for the first
            ''' variable.
            ''' </summary>
            X = 0
            Y = 1
            Z = 2
            Time = 3
            Temp = 4
        End Enum

        Public Const Thermal As Byte = 0
        Public Const RadViewFac As Byte = 1

        ''' <summary>
        ''' First independent variable (TableEnum).
        ''' </summary>
        Public IV1 As Integer
        ''' <summary>
        ''' Second variable: 0 none, 1 Y, 2 Z (X is never second).
        ''' </summary>
        Public IV2 As Byte
        ''' <summary>
        ''' Only checked for being numeric; CByte converts it when the values are set.
        ''' </summary>
        Public Periodic As Byte
        Public StepFunction As Boolean
        ''' <summary>
        ''' Rows are kept in the order the command writes them; nothing here sorts them.
        ''' </summary>
        Public TableProps As New List(Of TableEProp)

        ''' <summary>
        ''' Computed again on every read by scanning all conditions of the model.
        ''' </summary>
        Public ReadOnly Property lstAssocBCs() As List(Of BC)
            Get
                Return getAssocBCs(Me, Nothing)
            End Get
        End Property

        ''' <summary>
        ''' Number of distinct condition types using the table.
        ''' </summary>
        Public ReadOnly Property numTypesBCs() As Integer
            Get
                Return countTypes(lstAssocBCs)
            End Get
        End Property

        ''' <summary>
        ''' True when the table depends on position (not allowed for nodes).
        ''' </summary>
        Public Function IsXYZ() As Boolean
            ' Any nonzero IV2 names Y or Z, so a table with IV1 Time and IV2 1 still counts as
            ' positional.
            Return IV1 = TableEnum.X OrElse IV1 = TableEnum.Y OrElse IV1 = TableEnum.Z OrElse IV2 <> 0
        End Function

        ''' <summary>
        ''' Runs before any field is assigned, so a rejected command leaves the table unchanged;
        ''' with errorCheckInput off nothing is checked and bad text fails later in setValues.
        ''' </summary>
        Private Sub check_table_parameters(ByVal name_ As String, ByVal iv1_ As String, ByVal iv2_ As String, ByVal values_ As String, ByVal periodic_ As String, ByVal stepFunction_ As String)
            If User.errorCheckInput Then
                ' OrElse stops at IsNumeric, so CInt is never reached with text that is not a
                ' number.
                If Not IsNumeric(iv1_) OrElse CInt(iv1_) < 0 OrElse CInt(iv1_) > 4 Then Throw New Exception("Independent variable is invalid")
                If Not IsNumeric(iv2_) OrElse CInt(iv2_) < 0 OrElse CInt(iv2_) > 2 Then Throw New Exception("Second independent variable is invalid")
                If Not IsNumeric(periodic_) Then Throw New Exception("Periodic flag is invalid")
                Try
                    ' The conversion is tried only to see whether it throws; CBool accepts "True",
                    ' "False" or numeric text, where any nonzero number is True.
                    Dim stepSW As Boolean = CBool(stepFunction_)
                Catch ex As Exception
                    Throw New Exception("Step function flag is invalid")
                End Try
                For Each row As String() In splitRows(values_)
                    For Each v As String In row
                        If Not IsNumeric(v) Then Throw New Exception("Table value < " & v & " > is invalid")
                    Next
                Next
            End If
        End Sub

        Private Sub setValues(ByVal iv1_ As String, ByVal iv2_ As String, ByVal values_ As String, ByVal periodic_ As String, ByVal stepFunction_ As String)
            ' Assumes the text has passed check_table_parameters or that input checking is off.
            IV1 = CInt(iv1_)
            IV2 = CByte(iv2_)
            Periodic = CByte(periodic_)
            StepFunction = CBool(stepFunction_)
            ' Rows are [IV1 Value] or [IV1 IV2 Value].
            TableProps.Clear()
            For Each row As String() In splitRows(values_)
                Dim tp As New TableEProp
                tp.IV1 = CDbl(row(0))
                ' Three or more tokens are read as IV1 IV2 Value and later tokens are ignored; two
                ' tokens are read as IV1 Value. "[0 1][10 5]" gives rows (0, 1) and (10, 5); "[0 2
                ' 7]" gives IV1 0, IV2 2, Value 7.
                If row.Length >= 3 Then
                    tp.IV2 = CDbl(row(1))
                    tp.Value = CDbl(row(2))
                Else
                    tp.Value = CDbl(row(1))
                End If
                TableProps.Add(tp)
            Next
        End Sub

        ''' <summary>
        ''' Is called on a new instance: names are checked, then parameters, and only then is the
        ''' instance named, filled and added to EMod.Tables before the command is logged.
        ''' </summary>
        Public Sub create_table(ByVal name_ As String, ByVal iv1_ As String, ByVal iv2_ As String, ByVal values_ As String, ByVal periodic_ As String, ByVal stepFunction_ As String)
            If User.errorCheckName Then
                User.checkValidName(name_)
                If User.ObjectExistsInList(name_, EMod.Tables) Then Throw New Exception("Name already exists")
            End If
            check_table_parameters(name_, iv1_, iv2_, values_, periodic_, stepFunction_)
            Me.Name = name_
            setValues(iv1_, iv2_, values_, periodic_, stepFunction_)
            EMod.Tables.Add(Me)
            ' The undo entry is a delete of the same name, written before the command itself.
            User.PrintUndoRedo("table.delete_table(" & name_ & ")")
            User.PrintCmd("table.create_table(" & name_ & ", " & iv1_ & ", " & iv2_ & ", " & values_ & ", " & periodic_ & ", " & stepFunction_ & ")", True)
            User.PrintComment("Table < " & name_ & " > created successfully", False)
        End Sub

        ''' <summary>
        ''' Changes the table in place, so the conditions using it keep it.
        ''' </summary>
        Public Sub modify_table(ByVal name_ As String, ByVal newName_ As String, ByVal iv1_ As String, ByVal iv2_ As String, ByVal values_ As String, ByVal periodic_ As String, ByVal stepFunction_ As String)
            ' Acts on the table found in EMod.Tables, not on Me, so any instance can carry the
            ' call.
            Dim tbl As VarTable = User.getObjectFromList(name_, EMod.Tables)
            ' The comparison ignores case, so a change of case alone skips the name checks.
            If newName_.ToLower <> name_.ToLower AndAlso User.errorCheckName Then
                User.checkValidName(newName_)
                If User.ObjectExistsInList(newName_, EMod.Tables) Then Throw New Exception("Name already exists")
            End If
            check_table_parameters(newName_, iv1_, iv2_, values_, periodic_, stepFunction_)
            ' The object is changed in place; conditions that hold it in their VariableValue lists
            ' see the new name and rows without being touched.
            tbl.Name = newName_
            tbl.setValues(iv1_, iv2_, values_, periodic_, stepFunction_)
            User.PrintCmd("table.modify_table(" & name_ & ", " & newName_ & ", " & iv1_ & ", " & iv2_ & ", " & values_ & ", " & periodic_ & ", " & stepFunction_ & ")", True)
            User.PrintComment("Table < " & newName_ & " > modified successfully", False)
        End Sub

        Public Sub delete_table(ByVal name_ As String)
            ' Removing it from EMod.Tables does not clear it from conditions' VariableValue lists,
            ' and lstAssocBCs still finds those conditions.
            Dim tbl As VarTable = User.getObjectFromList(name_, EMod.Tables)
            EMod.Tables.Remove(tbl)
            User.PrintCmd("table.delete_table(" & name_ & ")", True)
            User.PrintComment("Table < " & name_ & " > deleted successfully", False)
        End Sub
    End Class

    ''' <summary>
    ''' One row of a function: the coefficients C0..C4 that apply from IV1 to IV2 (IV0 is the
    ''' offset of the independent variable).
    ''' </summary>
    <Serializable()> Public Class FunctProp
        ''' <summary>
        ''' Stays 0 when a row has no eighth token.
        ''' </summary>
        Public IV0 As Single
        Public IV1 As Single
        Public IV2 As Single
        Public C0 As Single
        Public C1 As Single
        Public C2 As Single
        Public C3 As Single
        Public C4 As Single
    End Class

    ''' <summary>
    ''' A piecewise user function (Type 0 polynomial, 1 sine, 2 exponential) of one variable,
    ''' optionally periodic, inverse, or switched by a thermostat at X, Y, Z between TLow and
    ''' THigh. Command word: func.
    ''' </summary>
    <Serializable()> Public Class VarFunct
        Inherits GlbDefinition.EFlo_Object

        Public Enum FuncEnum
            X = 0
            Y = 1
            Z = 2
            Time = 3
            Temp = 4
        End Enum

        Public Const Thermal As Byte = 0
        Public Const RadViewFac As Byte = 1

        Public FunctProps As New List(Of FunctProp)
        ''' <summary>
        ''' Uses the FuncEnum codes, checked to lie in 0 to 4.
        ''' </summary>
        Public IndVar As Byte
        Public Type As Byte
        Public ThermOn As Byte
        Public Inverse As Byte
        Public Periodic As Byte
        Public THigh As Single
        Public TLow As Single
        ''' <summary>
        ''' With THigh and TLow, the thermostat position and limits used when ThermOn is set.
        ''' </summary>
        Public X As Single
        Public Y As Single
        Public Z As Single

        Public ReadOnly Property lstAssocBCs() As List(Of BC)
            Get
                Return getAssocBCs(Nothing, Me)
            End Get
        End Property

        Public ReadOnly Property numTypesBCs() As Integer
            Get
                Return countTypes(lstAssocBCs)
            End Get
        End Property

        ''' <summary>
        ''' True when the function depends on position (not allowed for nodes).
        ''' </summary>
        Public Function IsXYZ() As Boolean
            ' Only the independent variable counts; the thermostat position X, Y, Z does not make
            ' a function positional.
            Return IndVar = FuncEnum.X OrElse IndVar = FuncEnum.Y OrElse IndVar = FuncEnum.Z
        End Function

        ''' <summary>
        ''' Each row needs at least seven numeric tokens, for example "[0 10 1 0.5 0 0 0]"; an
        ''' eighth is read as IV0, and tokens past the eighth are checked but ignored by setValues.
        ''' </summary>
        Private Sub check_function_parameters(ByVal type_ As String, ByVal indVar_ As String, ByVal coeffStr_ As String, ByVal periodic_ As String, ByVal inverse_ As String, ByVal thermOn_ As String, _
                                              ByVal x_ As String, ByVal y_ As String, ByVal z_ As String, ByVal tLow_ As String, ByVal tHigh_ As String)
            If User.errorCheckInput Then
                If Not IsNumeric(type_) OrElse CInt(type_) < 0 OrElse CInt(type_) > 2 Then Throw New Exception("Function type is invalid")
                If Not IsNumeric(indVar_) OrElse CInt(indVar_) < 0 OrElse CInt(indVar_) > 4 Then Throw New Exception("Independent variable is invalid")
                ' The thermostat coordinates and limits must be numeric even when ThermOn is 0.
                For Each s As String In New String() {periodic_, inverse_, thermOn_, x_, y_, z_, tLow_, tHigh_}
                    If Not IsNumeric(s) Then Throw New Exception("Function parameter < " & s & " > is invalid")
                Next
                For Each row As String() In splitRows(coeffStr_)
                    If row.Length < 7 Then Throw New Exception("Function row needs IV1 IV2 C0 C1 C2 C3 C4 [IV0]")
                    For Each v As String In row
                        If Not IsNumeric(v) Then Throw New Exception("Function value < " & v & " > is invalid")
                    Next
                Next
            End If
        End Sub

        ''' <summary>
        ''' Assumes the text has passed check_function_parameters or that input checking is off.
        ''' </summary>
        Private Sub setValues(ByVal type_ As String, ByVal indVar_ As String, ByVal coeffStr_ As String, ByVal periodic_ As String, ByVal inverse_ As String, ByVal thermOn_ As String, _
                              ByVal x_ As String, ByVal y_ As String, ByVal z_ As String, ByVal tLow_ As String, ByVal tHigh_ As String)
            Type = CByte(type_)
            IndVar = CByte(indVar_)
            Periodic = CByte(periodic_)
            Inverse = CByte(inverse_)
            ThermOn = CByte(thermOn_)
            X = CSng(x_) : Y = CSng(y_) : Z = CSng(z_)
            TLow = CSng(tLow_) : THigh = CSng(tHigh_)
            ' Rows are [IV1 IV2 C0 C1 C2 C3 C4 IV0], IV0 optional.
            FunctProps.Clear()
            For Each row As String() In splitRows(coeffStr_)
                Dim fp As New FunctProp
                ' The text order differs from the class: the range bounds come first and the
                ' offset IV0 comes last.
                fp.IV1 = CSng(row(0)) : fp.IV2 = CSng(row(1))
                fp.C0 = CSng(row(2)) : fp.C1 = CSng(row(3)) : fp.C2 = CSng(row(4)) : fp.C3 = CSng(row(5)) : fp.C4 = CSng(row(6))
                If row.Length > 7 Then fp.IV0 = CSng(row(7))
                FunctProps.Add(fp)
            Next
        End Sub

        ''' <summary>
        ''' Follows the same order as create_table: name checks, parameter checks, then naming,
        ''' filling and adding to EMod.Functions before logging with a delete as its undo entry.
        ''' </summary>
        Public Sub create_function(ByVal name_ As String, ByVal type_ As String, ByVal indVar_ As String, ByVal coeffStr_ As String, ByVal periodic_ As String, ByVal inverse_ As String, ByVal thermOn_ As String, _
                                   ByVal x_ As String, ByVal y_ As String, ByVal z_ As String, ByVal tLow_ As String, ByVal tHigh_ As String)
            If User.errorCheckName Then
                User.checkValidName(name_)
                If User.ObjectExistsInList(name_, EMod.Functions) Then Throw New Exception("Name already exists")
            End If
            check_function_parameters(type_, indVar_, coeffStr_, periodic_, inverse_, thermOn_, x_, y_, z_, tLow_, tHigh_)
            Me.Name = name_
            setValues(type_, indVar_, coeffStr_, periodic_, inverse_, thermOn_, x_, y_, z_, tLow_, tHigh_)
            EMod.Functions.Add(Me)
            User.PrintUndoRedo("func.delete_function(" & name_ & ")")
            User.PrintCmd("func.create_function(" & name_ & ", " & type_ & ", " & indVar_ & ", " & coeffStr_ & ", " & periodic_ & ", " & inverse_ & ", " & thermOn_ & ", " & _
                          x_ & ", " & y_ & ", " & z_ & ", " & tLow_ & ", " & tHigh_ & ")", True)
            User.PrintComment("Function < " & name_ & " > created successfully", False)
        End Sub

        ''' <summary>
        ''' Changes the function in place, so the conditions using it keep it.
        ''' </summary>
        Public Sub modify_function(ByVal name_ As String, ByVal newName_ As String, ByVal type_ As String, ByVal indVar_ As String, ByVal coeffStr_ As String, ByVal periodic_ As String, ByVal inverse_ As String, ByVal thermOn_ As String, _
                                   ByVal x_ As String, ByVal y_ As String, ByVal z_ As String, ByVal tLow_ As String, ByVal tHigh_ As String)
            ' Acts on the function found in EMod.Functions, not on Me; as with tables, a change of
            ' case in the name skips the name checks.
            Dim fn As VarFunct = User.getObjectFromList(name_, EMod.Functions)
            If newName_.ToLower <> name_.ToLower AndAlso User.errorCheckName Then
                User.checkValidName(newName_)
                If User.ObjectExistsInList(newName_, EMod.Functions) Then Throw New Exception("Name already exists")
            End If
            check_function_parameters(type_, indVar_, coeffStr_, periodic_, inverse_, thermOn_, x_, y_, z_, tLow_, tHigh_)
            fn.Name = newName_
            ' Changing the object in place keeps every condition that references it pointing at
            ' the new coefficients.
            fn.setValues(type_, indVar_, coeffStr_, periodic_, inverse_, thermOn_, x_, y_, z_, tLow_, tHigh_)
            User.PrintCmd("func.modify_function(" & name_ & ", " & newName_ & ", " & type_ & ", " & indVar_ & ", " & coeffStr_ & ", " & periodic_ & ", " & inverse_ & ", " & thermOn_ & ", " & _
                          x_ & ", " & y_ & ", " & z_ & ", " & tLow_ & ", " & tHigh_ & ")", True)
            User.PrintComment("Function < " & newName_ & " > modified successfully", False)
        End Sub

        ''' <summary>
        ''' Sets C0 of every row, as the component list view does for its VAR functions.
        ''' </summary>
        Public Sub modify_function_c0(ByVal name_ As String, ByVal value_ As String)
            ' The numeric check here runs even when errorCheckInput is off; a function with no
            ' rows changes nothing, but the command is still logged.
            Dim fn As VarFunct = User.getObjectFromList(name_, EMod.Functions)
            If Not IsNumeric(value_) Then Throw New Exception("Value < " & value_ & " > is invalid")
            For Each fp As FunctProp In fn.FunctProps
                fp.C0 = CSng(value_)
            Next
            User.PrintCmd("func.modify_function_c0(" & name_ & ", " & value_ & ")", True)
            User.PrintComment("Function < " & name_ & " > modified successfully", False)
        End Sub

        Public Sub delete_function(ByVal name_ As String)
            Dim fn As VarFunct = User.getObjectFromList(name_, EMod.Functions)
            ' As with tables, conditions that still reference the function keep it in their Functs
            ' lists.
            EMod.Functions.Remove(fn)
            User.PrintCmd("func.delete_function(" & name_ & ")", True)
            User.PrintComment("Function < " & name_ & " > deleted successfully", False)
        End Sub
    End Class

#End Region

End Module
