' Writes the function and table sections of the solver input file as fixed-width text to file
' number 2, which must already be open for output before any of these routines runs.
' Input_Functions_old writes one header block per function, followed by one coefficient row per
' FunctProp. Input_Tables and Input_Tables_old each write a table count, then one shared
' row-capacity line, then a header line and the data rows for each table. Length values are scaled
' by UnitChange, and temperatures are converted to SI or, in Input_Tables, written with the unit's
' multiplier and constant beside them.
Partial Module GlbModel

    Partial Class Model

        'output table information data to solver input file

        Private Sub Input_Functions_old()
            Dim f As VarFunct
            Dim tlow, thigh, x, y, z As Double
            Dim val0, val1, val2, c0, c1, c2, c3, c4 As Double

            ' The banner and the count are written even when there are no functions, so a count of
            ' 0 is all this section contains in that case.
            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Functions   >>")
            PrintLine(2)
            PrintLine(2, "[No of Functions]")
            PrintLine(2, Functions.Count)

            If Functions.Count > 0 Then
                For i As Integer = 0 To Functions.Count - 1
                    f = Functions(i)
                    ' TLow and THigh are copied into locals and always converted as temperatures,
                    ' whatever the function's independent variable is, so the stored function
                    ' keeps its user units.
                    tlow = f.TLow
                    thigh = f.THigh
                    User.Convert_Value_To_SI(tlow, EnumUnit.Temperature)
                    User.Convert_Value_To_SI(thigh, EnumUnit.Temperature)
                    x = f.X
                    y = f.Y
                    z = f.Z
                    ' These column headers sit inside the loop, so they are repeated before every
                    ' function rather than written once for the section.
                    PrintLine(2, "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2), "Peri", SPC(2), "Inv ", SPC(2), "Type", SPC(2), "SThr", SPC(2), "      TLow    ", SPC(2), "      THi     ", SPC(2), "      X       ", SPC(2), "      Y       ", SPC(2), "      Z       ")
                    PrintLine(2, "---", SPC(2), "---", SPC(2), "---", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "----", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")
                    ' The ID is the one-based list position and Type is also shifted to one-based.
                    ' The Dim column passes 0 as the second variable. Each value uses the same
                    ' scientific format, so for example 1234.5 is written as 1.23450000e+03.
                    PrintLine(2, Functions.IndexOf(f) + 1, SPC(2), getSolverTabFunDimFromGUIivs(CType(f.IndVar, Byte), 0), SPC(2), f.FunctProps.Count, SPC(3), f.Periodic, SPC(2), f.Inverse, SPC(3), f.Type + 1, SPC(3), f.ThermOn, SPC(3), Format(tlow, "#.00000000e+00"), SPC(2), Format(thigh, "#.00000000e+00"), SPC(2), Format(x * UnitChange, "#.00000000e+00"), SPC(2), Format(y * UnitChange, "#.00000000e+00"), SPC(2), Format(z * UnitChange, "#.00000000e+00"))
                    PrintLine(2, "     Val1     ", SPC(2), "     Val2     ", SPC(2), "       C0     ", SPC(2), "      C1      ", SPC(2), "     C2       ", SPC(2), "     C3       ", SPC(2), "     C4       ", SPC(2), "     IV0      ")
                    PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")
                    ' Rows are written one per FunctProp, which keeps them equal to the Row count
                    ' printed in the header above.
                    For Each fp As FunctProp In f.FunctProps
                        val1 = fp.IV1
                        val2 = fp.IV2
                        val0 = fp.IV0
                        c0 = fp.C0
                        c1 = fp.C1
                        c2 = fp.C2
                        c3 = fp.C3
                        c4 = fp.C4
                        ' Only the independent-variable values are converted, according to the
                        ' kind of variable. With UnitChange 0.001 and X as IndVar, an IV1 of 250
                        ' is written as 2.50000000e-01. The coefficients C0 to C4 are always
                        ' written unscaled.
                        If (f.IndVar = VarFunct.FuncEnum.Y OrElse f.IndVar = VarFunct.FuncEnum.Z OrElse f.IndVar = VarFunct.FuncEnum.X) Then
                            val1 *= UnitChange
                            val2 *= UnitChange
                            val0 *= UnitChange
                        ElseIf f.IndVar = VarFunct.FuncEnum.Temp Then
                            User.Convert_Value_To_SI(val1, EnumUnit.Temperature)
                            User.Convert_Value_To_SI(val2, EnumUnit.Temperature)
                            User.Convert_Value_To_SI(val0, EnumUnit.Temperature)
                        End If
                        ' IV0 is read first but written in the last column, matching the IV0
                        ' position in the header line.
                        PrintLine(2, Format(val1, "#.00000000e+00"), SPC(2), Format(val2, "#.00000000e+00"), SPC(2), Format(c0, "#.00000000e+00"), SPC(2), Format(c1, "#.00000000e+00"), SPC(2), Format(c2, "#.00000000e+00"), SPC(2), Format(c3, "#.00000000e+00"), SPC(2), Format(c4, "#.00000000e+00"), SPC(2), Format(val0, "#.00000000e+00"))
                    Next
                Next
            End If
        End Sub

        Private Sub Input_Tables()
            ' Holds the largest row count across all tables, and it is written once for the whole
            ' section.
            Dim nTabP As Integer = 0
            Dim t As VarTable
            Dim CnvM, CnvC, val1, val2, val3 As Double

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Tables   >>")
            PrintLine(2)
            PrintLine(2, "[No of Tables]")
            PrintLine(2, Tables.Count)
            ' With tables of 5 and 12 rows, nTabP becomes 12.
            For Each t In CMod.Tables
                If t.TableProps.Count > nTabP Then nTabP = t.TableProps.Count
            Next
            ' The Nothing check lets a transient model without interval data keep the plain
            ' maximum row count.
            If CMod.ModelVars.swTransient AndAlso CMod.lstTransPrmIvls IsNot Nothing Then
                For Each t In CMod.Tables
                    If t.IV1 = VarTable.TableEnum.Time Then
                        Dim nTabPTransient As Integer = 0
                        For Each TPi As TransPrmIvl In CMod.lstTransPrmIvls
                            nTabPTransient += TPi.Steps
                        Next
                        ' Both branches leave the loop, so only the first Time table is looked at.
                        ' With intervals of 10 and 20 steps, the sum of 30 replaces a maximum of
                        ' 12, while a sum of 8 would leave 12 in place.
                        If nTabPTransient > nTabP Then
                            nTabP = nTabPTransient
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
            ' With no tables, the row-capacity line and all table blocks are skipped, and the
            ' section ends at the count of 0.
            If Tables.Count > 0 Then
                PrintLine(2, nTabP)
                PrintLine(2, "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2), "Peri", SPC(2), "     CnvM     ", SPC(2), "     CnvC     ")
                PrintLine(2, "---", SPC(2), "---", SPC(2), "---", SPC(2), "----", SPC(2), "--------------", SPC(2), "--------------")
                For Each t In Tables
                    ' Tables whose first variable is neither length nor temperature get an
                    ' identity conversion, a multiplier of 1 and a constant of 0.
                    CnvM = 1.0
                    CnvC = 0.0
                    If t.IV1 = VarTable.TableEnum.X OrElse t.IV1 = VarTable.TableEnum.Y OrElse t.IV1 = VarTable.TableEnum.Z Then
                        CnvM = CMod.LengthUnit.ConversionMult
                        CnvC = CMod.LengthUnit.ConversionConst
                    ElseIf t.IV1 = VarTable.TableEnum.Temp Then
                        CnvM = CMod.TemperatureUnit.ConversionMult
                        CnvC = CMod.TemperatureUnit.ConversionConst
                    End If
                    ' Each table writes its conversion multiplier and constant on its own header
                    ' line, taken from the model's length or temperature unit.
                    PrintLine(2, Tables.IndexOf(t) + 1, SPC(2), getSolverTabFunDimFromGUIivs(CType(t.IV1, Byte), t.IV2), SPC(2), t.TableProps.Count, SPC(2), t.Periodic, SPC(2), Format(CnvM, "#.00000000e+00"), SPC(2), Format(CnvC, "#.00000000e+00"))
                    ' When IV2 is 0 the table has a single independent variable, so each row has
                    ' two columns. Otherwise each row has three.
                    If t.IV2 = 0 Then
                        'Val 1 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------")
                        If t.IV1 = VarTable.TableEnum.X OrElse t.IV1 = VarTable.TableEnum.Y OrElse t.IV1 = VarTable.TableEnum.Z Then
                            For TabP_i As Integer = 0 To t.TableProps.Count - 1
                                Dim tp As TableProp = t.TableProps(TabP_i)
                                val1 = tp.IV1
                                val3 = tp.Value
                                ' Length rows are rounded by RoundToTolerance before writing, and
                                ' only the first column is scaled by UnitChange.
                                RoundToTolerance(val1)
                                RoundToTolerance(val3)
                                PrintLine(2, Format(val1 * UnitChange, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                            Next
                        Else
                            ' For all other first variables, rows are written as stored, with no
                            ' rounding or scaling. Temperature rows rely on the CnvM and CnvC
                            ' printed above.
                            For TabP_i As Integer = 0 To t.TableProps.Count - 1
                                Dim tp As TableProp = t.TableProps(TabP_i)
                                If t.IV1 = VarTable.TableEnum.Temp Then
                                    val1 = tp.IV1
                                Else
                                    val1 = tp.IV1
                                End If
                                val3 = tp.Value
                                PrintLine(2, Format(val1, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                            Next
                        End If
                    Else
                        'Val 1 and Val 2 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "     Val2     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                        ' In two-variable tables, both independent columns are rounded and
                        ' multiplied by UnitChange whatever IV1 is, while the tabulated value is
                        ' only rounded.
                        For TabP_i As Integer = 0 To t.TableProps.Count - 1
                            Dim tp As TableProp = t.TableProps(TabP_i)
                            val1 = tp.IV1
                            val2 = tp.IV2
                            val3 = tp.Value
                            RoundToTolerance(val1)
                            RoundToTolerance(val2)
                            RoundToTolerance(val3)
                            PrintLine(2, Format(val1 * UnitChange, "#.00000000e+00"), SPC(2), Format(val2 * UnitChange, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                        Next
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the same table section with the same row-capacity rule, but the header has no
        ''' conversion columns. Temperature rows are converted to SI here, row by row.
        ''' </summary>
        Private Sub Input_Tables_old()
            Dim nTabP As Integer = 0
            Dim t As VarTable
            Dim val1, val2, val3 As Double

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Tables   >>")
            PrintLine(2)
            PrintLine(2, "[No of Tables]")
            PrintLine(2, Tables.Count)
            For Each t In CMod.Tables
                If t.TableProps.Count > nTabP Then nTabP = t.TableProps.Count
            Next
            ' The row capacity follows the same rule as above: the largest table row count, raised
            ' to the total transient interval steps when the first Time table's sum is larger.
            If CMod.ModelVars.swTransient Then
                For Each t In CMod.Tables
                    If t.IV1 = VarTable.TableEnum.Time Then
                        Dim nTabPTransient As Integer = 0
                        For Each TPi As TransPrmIvl In CMod.lstTransPrmIvls
                            nTabPTransient += TPi.Steps
                        Next
                        If nTabPTransient > nTabP Then
                            nTabP = nTabPTransient
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
            ' The rest of the section is written only when at least one table exists. After the
            ' count of 0, an empty table list writes nothing more.
            If Tables.Count > 0 Then
                PrintLine(2, nTabP)
                PrintLine(2, "ID ", SPC(2), "Dim", SPC(2), "Row", SPC(2), "Peri")
                PrintLine(2, "---", SPC(2), "---", SPC(2), "---", SPC(2), "----")
                For Each t In Tables
                    ' The header line has four columns: the one-based ID, the Dim value from IV1
                    ' and IV2, the row count, and the Periodic flag.
                    PrintLine(2, Tables.IndexOf(t) + 1, SPC(2), getSolverTabFunDimFromGUIivs(CType(t.IV1, Byte), t.IV2), SPC(2), t.TableProps.Count, SPC(2), t.Periodic)
                    If t.IV2 = 0 Then
                        'Val 1 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------")
                        ' In one-variable tables along X, Y or Z, the position is rounded and
                        ' scaled by UnitChange, and the value is rounded.
                        If t.IV1 = VarTable.TableEnum.X OrElse t.IV1 = VarTable.TableEnum.Y OrElse t.IV1 = VarTable.TableEnum.Z Then
                            For TabP_i As Integer = 0 To t.TableProps.Count - 1
                                Dim tp As TableProp = t.TableProps(TabP_i)
                                val1 = tp.IV1
                                val3 = tp.Value
                                RoundToTolerance(val1)
                                RoundToTolerance(val3)
                                PrintLine(2, Format(val1 * UnitChange, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                            Next
                        Else
                            For TabP_i As Integer = 0 To t.TableProps.Count - 1
                                Dim tp As TableProp = t.TableProps(TabP_i)
                                ' Only temperature tables convert their first column here. Other
                                ' one-variable tables write it unchanged and unrounded.
                                If t.IV1 = VarTable.TableEnum.Temp Then
                                    val1 = tp.IV1
                                    User.Convert_Value_To_SI(val1, EnumUnit.Temperature)
                                Else
                                    val1 = tp.IV1
                                End If
                                val3 = tp.Value
                                PrintLine(2, Format(val1, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                            Next
                        End If
                    Else
                        'Val 1 and Val 2 Independent data
                        PrintLine(2, "     Val1     ", SPC(2), "     Val2     ", SPC(2), "   Tab_val    ")
                        PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                        ' Two-variable rows are handled exactly as in Input_Tables: both
                        ' independent columns are rounded and scaled by UnitChange, and the value
                        ' is only rounded.
                        For TabP_i As Integer = 0 To t.TableProps.Count - 1
                            Dim tp As TableProp = t.TableProps(TabP_i)
                            val1 = tp.IV1
                            val2 = tp.IV2
                            val3 = tp.Value
                            RoundToTolerance(val1)
                            RoundToTolerance(val2)
                            RoundToTolerance(val3)
                            PrintLine(2, Format(val1 * UnitChange, "#.00000000e+00"), SPC(2), Format(val2 * UnitChange, "#.00000000e+00"), SPC(2), Format(val3, "#.00000000e+00"))
                        Next
                    End If
                Next
            End If
        End Sub
    End Class
End Module
