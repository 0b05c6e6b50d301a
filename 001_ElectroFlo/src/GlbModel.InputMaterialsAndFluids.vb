' Writes the fluid and material property sections of a model input file as fixed-width text on
' file number 2, which must already be open when these routines run. Each routine prints a header
' block and then one row per temperature point, with Celsius temperatures shifted to Kelvin and
' values in eight-decimal scientific notation. Every row is checked first: conductivities, and for
' fluids viscosity and expansion, must be positive, and density and specific heat must be positive
' too when ModelVars.swTransient is set. When the user declines to continue, file 2 is closed, and
' the routine either returns or throws. Input_BC_FunsTabs writes a numbered table of the function
' and table references that boundary conditions use.
Option Strict Off
Option Explicit On

Imports ElectroFlo.GlbDefinition

Partial Module GlbModel
    Partial Class Model

#Region "Material Properties (fluid and solid)"

        '‘[FLUID] Fluids Input Section
        '‘-------------------------
        '‘A section for defining the fluid properties)
        '‘Line 1:  [FLUID]
        '‘Line 2:  M = Name (ex. WATER)

        Private Sub Input_Fluids()
            ' j holds the text naming the failing fluid property, which is spliced into the
            ' warning message below.
            Dim j As Object = 0
            Dim resp
            Dim Msg
            Dim Title
            Dim ThermFluid As FluidProp

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Fluid Properties >>")
            PrintLine(2)
            PrintLine(2, "[Fluid]")

            PrintLine(2, Fluid_Current.Name)
            PrintLine(2)


            PrintLine(2, "FLTmpMx")
            PrintLine(2, "-------")
            PrintLine(2, SPC(2), Fluid_Current.FluidProps.Count) 'Print # of temp. pts. (use for TMX)
            PrintLine(2)

            PrintLine(2, "      T       ", SPC(2), "     Rho      ", SPC(2), "      Cp      ", SPC(2), _
                "      K       ", SPC(2), "     Visc     ", SPC(2), "     Beta     ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                "--------------", SPC(2), "--------------", SPC(2), "--------------")
            ' With no temperature rows, the header is still written and the user is asked whether
            ' to go on; a No reply closes file 2 and returns, so the row table is left empty.
            If Fluid_Current.FluidProps.Count < 1 Then
                Dim dmmy As Object = 308
                Title = "Fluid Mat'l Property Warning"
                Msg = "No Fluid Properties Defined: " & Fluid_Current.Name & ". Do You Wish To Continue Anyway?"
                ' dmmy is passed as the message box style, and only a vbNo reply is acted on.
                resp = MsgBox(Msg, dmmy, Title)
                If resp = vbNo Then
                    FileClose(2)
                    Return
                End If
            End If

            For Each ThermFluid In Fluid_Current.FluidProps
                ' Density and specific heat count only in transient runs, because swTransient is
                ' And-ed with them, while K, Mu and Beta must be positive in every run.
                If (ModelVars.swTransient And (ThermFluid.Rho <= 0 Or ThermFluid.Cp <= 0)) _
                    Or ThermFluid.K <= 0 Or ThermFluid.Mu <= 0 Or ThermFluid.Beta <= 0 Then
                    ' The message names only the first failing property, taken in the order Rho,
                    ' Cp, K, Mu, Beta, even when several fail on the same row.
                    If ModelVars.swTransient And ThermFluid.Rho <= 0 Then
                        j = " Rho <= 0. "
                    ElseIf ModelVars.swTransient And ThermFluid.Cp <= 0 Then
                        j = " Cp <= 0. "
                    ElseIf ThermFluid.K <= 0 Then
                        j = " K <= 0. "
                    ElseIf ThermFluid.Mu <= 0 Then
                        j = " Mu <= 0. "
                    ElseIf ThermFluid.Beta <= 0 Then
                        j = " Beta <= 0. "
                    End If
                    Dim dmmy As Object = 308
                    Title = "Fluid Mat'l Property Warning"
                    Msg = "Invalid Fluid Property: " & Fluid_Current.Name & j & "Do You Wish To Continue Anyway?"
                    resp = MsgBox(Msg, dmmy, Title)
                    If resp = vbNo Then
                        FileClose(2)
                        Return
                    End If
                End If
                ' Temperatures are stored in Celsius and written in Kelvin; for example, 25
                ' becomes 298.15, printed as 2.98150000e+02.
                PrintLine(2, Format(ThermFluid.Temp + 273.15, "#.00000000e+00"), SPC(2), _
                    Format(ThermFluid.Rho, "#.00000000e+00"), SPC(2), _
                    Format(ThermFluid.Cp, "#.00000000e+00"), SPC(2), _
                    Format(ThermFluid.K, "#.00000000e+00"), SPC(2), _
                    Format(ThermFluid.Mu, "#.00000000e+00"), SPC(2), _
                    Format(ThermFluid.Beta, "#.00000000e+00"))
            Next


        End Sub

        ''' <summary>
        ''' Handles Input of Material Section (Global or in Model)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Input_Material(ByVal mat As Material, ByVal matid As Integer)
            ' Writes one material block with its id set to matid + 1. On a No reply it throws
            ' "Input File Terminated By User" after closing file 2, so the caller has to handle
            ' that exception.
            Dim sMsg As String = ""
            Dim Tdp As TempDepProp

            PrintLine(2, "[MID]")
            PrintLine(2, matid + 1) ' Material id
            PrintLine(2, "[SWorth]", SPC(2), "[SWTmp]", SPC(2), "[ Jmx ]", SPC(2), "[Name]")
            ' The third value is the number of temperature rows that follow, written ahead of them
            ' so that a reader knows how many rows to consume.
            PrintLine(2, mat.SWorth, TAB(10), mat.SWTmp, TAB(20), mat.TempDepProps.Count, _
                TAB(30), mat.Name)
            PrintLine(2, "[Rho]")
            PrintLine(2, Format(mat.Rho, "#.00000000e+00"))
            PrintLine(2, "      T       ", SPC(2), "     Cp       ", SPC(2), "      Kx      ", SPC(2), _
                "      Ky      ", SPC(2), "      Kz      ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                "--------------", SPC(2), "--------------")
            ' An empty property list is allowed only when the user agrees; otherwise the file is
            ' closed and the exception stops all further output.
            If mat.TempDepProps.Count = 0 Then
                If User.PrintWarn("User Mat'l Properties Not Defined: " & mat.Name & ".  Do You Wish To Continue Anyway?", MsgBoxStyle.YesNo) = vbNo Then
                    FileClose(2)
                    Throw New Exception("Input File Terminated By User")
                End If
            End If
            For Each Tdp In mat.TempDepProps
                ' Rho is a single value for the material, not one per row, so in a transient run a
                ' non-positive Rho triggers the warning again on every row.
                If (ModelVars.swTransient And (mat.Rho <= 0 Or Tdp.Cp <= 0)) _
                    Or Tdp.Kx <= 0 Or Tdp.Ky <= 0 Or Tdp.Kz <= 0 Then
                    If ModelVars.swTransient And mat.Rho <= 0 Then
                        sMsg = ": Rho <= 0. "
                    ElseIf ModelVars.swTransient And Tdp.Cp <= 0 Then
                        sMsg = ": Cp <= 0. "
                    ElseIf Tdp.Kx <= 0 Then
                        sMsg = ": Kx <= 0. "
                    ElseIf Tdp.Ky <= 0 Then
                        sMsg = ": Ky <= 0. "
                    ElseIf Tdp.Kz <= 0 Then
                        sMsg = ": Kz <= 0. "
                    End If
                    If User.PrintWarn("Invalid User Mat'l Property: " & mat.Name & sMsg _
                                       & "Do You Wish To Continue Anyway?", MsgBoxStyle.YesNo) = vbNo Then
                        FileClose(2)
                        Throw New Exception("Input File Terminated By User")
                    End If
                End If
                ' Cp and the three directional conductivities are written per temperature, with
                ' the temperature shifted to Kelvin, as in the fluid table.
                PrintLine(2, Format(Tdp.Temp + 273.15, "#.00000000e+00"), SPC(2), _
                    Format(Tdp.Cp, "#.00000000e+00"), SPC(2), _
                    Format(Tdp.Kx, "#.00000000e+00"), SPC(2), _
                    Format(Tdp.Ky, "#.00000000e+00"), SPC(2), _
                    Format(Tdp.Kz, "#.00000000e+00"))
            Next
            PrintLine(2, " ")
            PrintLine(2, "Electrical Properties")
            PrintLine(2, " Resistivity  ", SPC(2), "    Alpha     ", SPC(2), "     Tref     ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
            ' The electrical properties come once per material, after the temperature table, and
            ' are not checked for sign.
            PrintLine(2, Format(mat.ElecRho, "#.00000000e+00"), SPC(2), _
                Format(mat.Alpha, "#.00000000e+00"), SPC(2), _
                Format(mat.Tref, "#.00000000e+00"))
            PrintLine(2, "==========================================================")
        End Sub
        ''' <summary>
        ''' Handles Input of Material Section (Global Materials)
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Input_Materials()
            ' Writes every global material except entry 0 of inpInfo.lstInpMaterials. Unlike
            ' Input_Material, a No reply closes file 2 and returns without an exception, so any
            ' later materials are not written.
            Dim sMsg As Object = 0
            Dim mtrcnt As Integer
            Dim j%
            Dim resp
            Dim Msg
            Dim Title
            Dim Mat As Material
            Dim Tdp As TempDepProp

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Material Properties >>")

            ' The printed count leaves out entry 0. With three list entries, for example, it
            ' prints 2 and writes entries 1 and 2.
            mtrcnt = inpInfo.lstInpMaterials.Count - 1
            PrintLine(2, mtrcnt)
            For j = 1 To inpInfo.lstInpMaterials.Count - 1

                Mat = inpInfo.lstInpMaterials(j)
                PrintLine(2, "[MID]")
                ' The id is the list index plus one, so entry 1 is written as material 2 and entry
                ' 2 as material 3.
                PrintLine(2, j + 1) ' Material id
                PrintLine(2, "[SWorth]", SPC(2), "[SWTmp]", SPC(2), "[ Jmx ]", SPC(2), "[Name]")
                PrintLine(2, Mat.SWorth, TAB(10), Mat.SWTmp, TAB(20), Mat.TempDepProps.Count, _
                    TAB(30), Mat.Name)
                PrintLine(2, "[Rho]")
                PrintLine(2, Format(Mat.Rho, "#.00000000e+00"))
                PrintLine(2, "      T       ", SPC(2), "     Cp       ", SPC(2), "      Kx      ", SPC(2), _
                    "      Ky      ", SPC(2), "      Kz      ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), _
                    "--------------", SPC(2), "--------------")

                ' Closing the file and returning here also ends the outer loop, not just this
                ' material.
                If Mat.TempDepProps.Count = 0 Then
                    Dim dmmy As Object = 308
                    Title = "Material Property Warning"
                    Msg = "User Mat'l Properties Not Defined: " & Mat.Name & ".  Do You Wish To Continue Anyway?"
                    resp = MsgBox(Msg, dmmy, Title)
                    If resp = vbNo Then
                        FileClose(2)
                        Return
                    End If
                End If

                For Each Tdp In Mat.TempDepProps
                    ' Same rule as in Input_Material: Rho and Cp are checked only when swTransient
                    ' is set, and the conductivities always.
                    If (ModelVars.swTransient And (Mat.Rho <= 0 Or Tdp.Cp <= 0)) _
                        Or Tdp.Kx <= 0 Or Tdp.Ky <= 0 Or Tdp.Kz <= 0 Then
                        If ModelVars.swTransient And Mat.Rho <= 0 Then
                            sMsg = ": Rho <= 0. "
                        ElseIf ModelVars.swTransient And Tdp.Cp <= 0 Then
                            sMsg = ": Cp <= 0. "
                        ElseIf Tdp.Kx <= 0 Then
                            sMsg = ": Kx <= 0. "
                        ElseIf Tdp.Ky <= 0 Then
                            sMsg = ": Ky <= 0. "
                        ElseIf Tdp.Kz <= 0 Then
                            sMsg = ": Kz <= 0. "
                        End If
                        ' The warning text names the first failing property, in the order Rho, Cp,
                        ' Kx, Ky, Kz.
                        Dim dmmy As Object = 308
                        Title = "Material Property Warning"
                        Msg = "Invalid User Mat'l Property: " & Mat.Name & sMsg _
                                           & "Do You Wish To Continue Anyway?"
                        resp = MsgBox(Msg, dmmy, Title)
                        If resp = vbNo Then
                            FileClose(2)
                            Return
                        End If
                    End If
                    PrintLine(2, Format(Tdp.Temp + 273.15, "#.00000000e+00"), SPC(2), _
                        Format(Tdp.Cp, "#.00000000e+00"), SPC(2), _
                        Format(Tdp.Kx, "#.00000000e+00"), SPC(2), _
                        Format(Tdp.Ky, "#.00000000e+00"), SPC(2), _
                        Format(Tdp.Kz, "#.00000000e+00"))
                Next
                PrintLine(2, " ")
                PrintLine(2, "Electrical Properties")
                PrintLine(2, " Resistivity  ", SPC(2), "    Alpha     ", SPC(2), "     Tref     ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                PrintLine(2, Format(Mat.ElecRho, "#.00000000e+00"), SPC(2), _
                    Format(Mat.Alpha, "#.00000000e+00"), SPC(2), _
                    Format(Mat.Tref, "#.00000000e+00"))
                PrintLine(2, "==========================================================")

            Next j
        End Sub

#End Region

#Region "Input of Boundary Conditions"

        '''<summary>
        ''' Handles Input Of Functions And Tables (Sections Common To Multiple Types Of BCs)
        ''' </summary>
        ''' <param name="funs">List Of BC Functions</param>
        ''' <param name="tabs">List Of BC Tables</param>
        Private Sub Input_BC_FunsTabs(ByVal funs As Generic.List(Of VarFunct), ByVal tabs As Generic.List(Of VarTable), _
                                      Optional ByVal mult As Double = 1.0#, Optional ByVal cnst As Double = 0)
            ' Writes one row per function and then one per table. Each row carries a running id,
            ' the reference's position in the model-level Functions or Tables list, a type code, a
            ' temperature-dependence flag, and the mult and cnst values, which default to 1 and 0
            ' and are repeated unchanged on every row.
            Dim funct As VarFunct, table As VarTable
            Dim idblk As Short
            Dim flgind As Short


            'Functions
            PrintLine(2, " ID ", TAB(10), "FTID", TAB(20), "Type", TAB(30), " NL ", _
                TAB(40), "CnvM", TAB(60), "CnvC")
            PrintLine(2, "----", TAB(10), "----", TAB(20), "----", TAB(30), "----", _
                TAB(40), "----", TAB(60), "----")

            ' idblk is not reset between the two loops, so the table rows continue the numbering;
            ' two functions and one table give the ids 1, 2 and 3.
            idblk = 1
            flgind = 0
            For Each funct In funs
                ' flgind is 1 when the function's independent variable is temperature and 0
                ' otherwise.
                If funct.IndVar = VarFunct.FuncEnum.Temp Then flgind = 1 Else flgind = 0
                ' IndexOf gives a zero-based position, hence the + 1; a function missing from
                ' Functions would give -1 and be written as 0. Type 1 marks a function row.
                PrintLine(2, idblk, TAB(10), Functions.IndexOf(funct) + 1, TAB(20), _
                    "1", TAB(30), flgind, TAB(40), _
                    Format(mult, "#.00000000e+00"), TAB(60), _
                    Format(cnst, "#.00000000e+00"))
                idblk = idblk + 1
            Next

            'Tables
            For Each table In tabs
                ' Tables use the same flag rule, testing their first independent variable IV1 for
                ' temperature.
                If table.IV1 = VarTable.TableEnum.Temp Then flgind = 1 Else flgind = 0
                ' Type 0 marks a table row, and the reference is the table's one-based position in
                ' the model-level Tables list.
                PrintLine(2, idblk, TAB(10), Tables.IndexOf(table) + 1, TAB(20), _
                    "0", TAB(30), flgind, TAB(40), _
                    Format(mult, "#.00000000e+00"), TAB(60), _
                    Format(cnst, "#.00000000e+00"))
                idblk = idblk + 1
            Next

        End Sub

#End Region

    End Class

End Module
