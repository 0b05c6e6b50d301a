' Evaluates a typed arithmetic expression in place: a plain number is only trimmed, and anything
' else is parsed and replaced by its computed value. Spaces are removed first, then malformed
' input is rejected by returning early with the string unchanged and no message. The expression is
' split into numbers and the operators that join them, * and / are merged left to right, and the
' remaining terms are added or subtracted. Only runtime exceptions reach the message box.
Option Strict Off
Option Explicit On
Imports ElectroFlo.GlbUtilityE.Utility

Module GlbBas

    Public treeNodes As TreeNodeCollection

    'Project Level
    'Check Validity Of Input Data
    Public Sub Check_Text(ByRef Str_Temp As String)

        Dim type_i As Object
        Dim str_i As String
        Dim true_str_i As String
        Dim temp_char As String
        Dim len_i As Short
        Dim len_integer As Short
        Dim i As Short
        Dim k As Short
        Dim temp() As Double
        Dim oper() As Short
        Dim temp_d As Double

        Try
            temp_d = 0.0#
            'First. If Str_Temp Is Numeric, Then Return
            If IsNumeric(Str_Temp) = True Then
                ' A string that already parses as a number is only trimmed, so "  12 " becomes
                ' "12" and no arithmetic is done.
                Str_Temp = Trim(Str_Temp)
                Exit Sub
            Else
                If Str_Temp = "" Then Exit Sub
                len_i = Len(Str_Temp)
                If len_i = 0 Then Exit Sub
                If Trim(Str_Temp) = "" Then Exit Sub
                'Second, Delete ' ' Character
                str_i = ""
                ' Spaces are stripped so that "2 + 3" becomes "2+3" before the operator checks
                ' run.
                For i = 1 To len_i
                    temp_char = Mid(Str_Temp, i, 1)
                    If temp_char <> " " Then str_i = str_i & temp_char
                Next i
                len_i = Len(str_i)
                'Third, If A Serial Of Sign Exists, Then Return
                If InStr(1, str_i, "++", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "--", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "**", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "//", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "+*", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "+/", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "-*", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "-/", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "*+", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "/+", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "*-", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "/-", CompareMethod.Binary) <> 0 Then Exit Sub
                If InStr(1, str_i, "^", CompareMethod.Binary) <> 0 Then Exit Sub
                'Fourth. If First Character Is "*" or "/", Or Last Character Is "*", "/", "+" or "-", Then Return
                If Mid(str_i, 1, 1) = "*" _
                        Or Mid(str_i, 1, 1) = "/" Then Exit Sub
                ' A trailing operator is rejected here, which also stops the term loop below from
                ' finding an operator as the last character of the final chunk.
                If Mid(str_i, len_i, 1) = "*" _
                        Or Mid(str_i, len_i, 1) = "/" _
                        Or Mid(str_i, len_i, 1) = "+" _
                        Or Mid(str_i, len_i, 1) = "-" Then Exit Sub
                'Fifth
                If Mid(str_i, 1, 1) = "+" Then
                    ' A leading sign becomes the operator of the first term. For "-6/2-1", str_i
                    ' becomes "6/2-1" and oper(1) is 2.
                    type_i = 1
                    str_i = Mid(str_i, 2)
                    len_i = len_i - 1
                ElseIf Mid(str_i, 1, 1) = "-" Then
                    type_i = 2
                    str_i = Mid(str_i, 2)
                    len_i = len_i - 1
                Else
                    type_i = 1
                End If
                If len_i = 0 Then
                    Str_Temp = "0"
                    Exit Sub
                End If
                'Sixth. Sort All Numbers
                true_str_i = str_i
                len_integer = 0
                ' oper(n) holds the operator that joins term n to the one before it: 1
                ' is +, 2 is -, 3 is *, 4 is /. Both arrays are used from index 1.
                ReDim temp(len_i + 1)
                ReDim oper(len_i + 1)
                oper(1) = CShort(type_i)
                ' Each pass takes one number off the front of the string and records the operator
                ' after it as the operator of the next term.
                While true_str_i <> ""
                    len_integer = len_integer + 1
                    For i = 1 To CShort(Len(true_str_i))
                        If Mid(true_str_i, i, 1) = "+" Then
                            ' A + or - right after e or E is an exponent sign, so "1e+5" stays a
                            ' single term instead of being split at the +.
                            If i > 1 And ((Mid(true_str_i, i - 1, 1) = "e") Or (Mid(true_str_i, i - 1, 1) = "E")) Then
                            Else
                                oper(len_integer + 1) = 1
                                Exit For
                            End If
                        ElseIf Mid(true_str_i, i, 1) = "-" Then
                            If i > 1 And ((Mid(true_str_i, i - 1, 1) = "e") Or (Mid(true_str_i, i - 1, 1) = "E")) Then
                            Else
                                oper(len_integer + 1) = 2
                                Exit For
                            End If
                        ElseIf Mid(true_str_i, i, 1) = "*" Then
                            oper(len_integer + 1) = 3
                            Exit For
                        ElseIf Mid(true_str_i, i, 1) = "/" Then
                            oper(len_integer + 1) = 4
                            Exit For
                        End If
                    Next i
                    ' When no operator is found, the For loop leaves i at Len + 1, so the whole
                    ' remaining chunk is treated as the last number.
                    If i >= Len(true_str_i) Then
                        If IsNumeric(Mid(true_str_i, 1)) = True Then
                            Dim number_str As String = Mid(true_str_i, 1)
                            temp(len_integer) = ConvertStringToDouble(number_str)
                        Else
                            ' A chunk that is not numeric, such as "2x", ends the routine and
                            ' leaves Str_Temp unchanged.
                            Exit Sub
                        End If
                    Else
                        If IsNumeric(Mid(true_str_i, 1, i - 1)) = True Then
                            Dim number_part_str As String = Mid(true_str_i, 1, i - 1)
                            temp(len_integer) = ConvertStringToDouble(number_part_str)
                        Else
                            Exit Sub
                        End If
                    End If
                    If i >= Len(true_str_i) Then
                        true_str_i = ""
                    Else
                        true_str_i = Mid(true_str_i, i + 1)
                    End If
                End While
                'Seventh. Product And Division Operation
label01:
                ' For "2+3*4", the terms are 2, 3 and 4 and the operators are +, + and *. Term 3
                ' is merged into term 2, which becomes 12, and len_integer drops to 2.
                If len_integer > 1 Then
                    For i = 1 To len_integer
                        ' oper(1) is never 3 or 4, because a leading * or / is
                        ' rejected, so temp(i - 1) always refers to a real term.
                        If oper(i) = 3 Or oper(i) = 4 Then
                            If oper(i) = 3 Then
                                temp(i - 1) = temp(i - 1) * temp(i)
                            ElseIf oper(i) = 4 Then
                                temp(i - 1) = temp(i - 1) / temp(i)
                            End If
                            ' The later terms and operators are shifted down one slot to close the
                            ' gap left by the merged term.
                            For k = i To len_integer - 1
                                oper(k) = oper(k + 1)
                                temp(k) = temp(k + 1)
                            Next k
                            len_integer = len_integer - 1
                            ' The scan restarts after every merge, so chains are evaluated left to
                            ' right. "8/2*3" becomes 4*3 and then 12.
                            GoTo label01
                        End If
                    Next i
                End If
                'Eighth. Leave
                temp_d = 0.0#
                ' Only + and - operators remain at this point. For "-6/2-1", the terms are 3 and 1
                ' with operators - and -, which gives -4.
                For i = 1 To len_integer
                    If oper(i) = 1 Then
                        temp_d = temp_d + temp(i)
                    ElseIf oper(i) = 2 Then
                        temp_d = temp_d - temp(i)
                    End If
                Next i
                ' The computed value replaces the caller's string.
                Str_Temp = CStr(temp_d)
                Erase temp
                Erase oper
            End If
        Catch ex As Exception
            ' An exception, such as a length too large for the Short variables, shows this
            ' message. If the exception comes before the final assignment, Str_Temp stays as it
            ' was.
            MsgBox("Input Format Is Invalid. Please Correct It!", MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

End Module
