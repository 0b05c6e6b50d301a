' Writes the material and convection sections of a text input file through VB file number 2, which
' must already be open for output before any of these routines runs. Input_Materials, or
' Input_Material for a single material, writes each material's header, density,
' temperature-dependent thermal table and electrical properties. Input_Convections writes the
' convection planes and, for each plane, the function and table listings built by
' Input_BC_FunsTabs. Numbers go through Utility.CSciStrInvariant in one fixed scientific format,
' so the file does not depend on the machine's culture. Invalid properties prompt the user, and a
' No answer closes file 2 and throws, which stops the whole write.
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports XPTable.Models
Partial Module GlbModelE
    Partial Class EModel
#Region " Properties/Fields - NonSerialized "

#End Region

#Region " Functions "

#End Region

#Region " Input File "

        ''' <summary>
        ''' Writes one material block in the same layout as one pass of Input_Materials, but prompts
        ''' through User.PrintWarn instead of MsgBox. matid is zero-based and the written MID is
        ''' matid + 1, so matid 0 gives MID 1. Temperatures are shifted by 273.15, the
        ''' Celsius-to-Kelvin offset.
        ''' </summary>
        Private Sub Input_Material(mat As GlbMat.MaterialE, ByVal matid As Integer)

            Dim warning As String = ""

            PrintLine(2, "[MID]")
            PrintLine(2, matid + 1)
            PrintLine(2, "[SWorth]", SPC(2), "[SWTmp]", SPC(2), "[ Jmx ]", SPC(2), "[Name]")
            ' The Jmx column is the count of temperature rows that follow, which tells a reader
            ' how many data lines to consume. TAB(10), TAB(20) and TAB(30) place the fields at
            ' fixed columns.
            PrintLine(2, mat.SWorth, TAB(10), mat.SWTmp, TAB(20), mat.TempDepProps.Count, TAB(30), mat.Name)
            PrintLine(2, "[Rho]") : PrintLine(2, Utility.CSciStrInvariant(mat.Rho, "#.00000000e+00"))
            PrintLine(2, "      T       ", SPC(2), "     Cp       ", SPC(2), "      Kx      ", SPC(2), "      Ky      ", SPC(2), "      Kz      ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")
            ' An empty table only warns. If the user continues, the column headers are still
            ' written with Jmx 0 and no data rows.
            If mat.TempDepProps.Count = 0 Then
                If User.PrintWarn("User Mat'l Properties Not Defined: " & mat.Name & ".  Do You Wish To Continue Anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    FileClose(2)
                    Throw New System.Exception("Input File Terminated By User")
                End If
            End If
            For Each prop As GlbMat.TempDepProp In mat.TempDepProps
                ' VB And and Or evaluate both sides. Rho and Cp must be positive only in transient
                ' runs, while Kx, Ky and Kz must be positive in every run. The test runs per row,
                ' so one bad material can prompt once for each row.
                If (ModelVars.swTransient And (mat.Rho <= 0 Or prop.Cp <= 0)) Or (prop.Kx <= 0) Or (prop.Ky <= 0) Or (prop.Kz <= 0) Then
                    ' The first failing test picks the text, so a transient run with Rho 0 and Kx
                    ' -1 reports only Rho. Because the outer test matched, one branch always sets
                    ' warning.
                    If ModelVars.swTransient And mat.Rho <= 0 Then
                        warning = ": Rho <= 0. "
                    ElseIf ModelVars.swTransient And prop.Cp <= 0 Then
                        warning = ": Cp <= 0. "
                    ElseIf prop.Kx <= 0 Then
                        warning = ": Kx <= 0. "
                    ElseIf prop.Ky <= 0 Then
                        warning = ": Ky <= 0. "
                    ElseIf prop.Kz <= 0 Then
                        warning = ": Kz <= 0. "
                    End If
                    If User.PrintWarn("Invalid User Mat'l Property: " & mat.Name & warning & "Do You Wish To Continue Anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        ' File 2 is closed before the throw so the partial file's handle is
                        ' released.
                        FileClose(2)
                        Throw New System.Exception("Input File Terminated By User")
                    End If
                End If
                ' The values are formatted with the invariant-culture helper.
                ' Input_Materials uses the same helper.
                PrintLine(2, Utility.CSciStrInvariant(prop.Temp + 273.15, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Cp, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Kx, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Ky, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Kz, "#.00000000e+00"))
            Next
            PrintLine(2, " ")
            PrintLine(2, "Electrical Properties")
            PrintLine(2, " Resistivity  ", SPC(2), "    Alpha     ", SPC(2), "     Tref     ")
            PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
            ' Resistivity, Alpha and Tref are written in the same scientific format, even when the
            ' thermal table is empty.
            PrintLine(2, Utility.CSciStrInvariant(mat.ElecRho, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(mat.Alpha, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(mat.Tref, "#.00000000e+00"))
            PrintLine(2, "==========================================================")

        End Sub
        ''' <summary>
        ''' Writes the whole material section from inpInfo.lstInpMaterials starting at index 1, so
        ''' entry 0 is never written. The count line is Count - 1 and the MIDs run from 2 to Count.
        ''' For example, a list of 4 writes 3, then blocks with MIDs 2, 3 and 4. A list with one
        ''' entry writes 0 and no blocks.
        ''' </summary>
        Private Sub Input_Materials()

            Dim message As String
            Dim m As GlbMat.MaterialE
            Dim lastMat As Integer
            Dim warning As String = ""

            PrintLine(2, "==========================================================")
            PrintLine(2, "<< Material Properties >>")
            PrintLine(2, inpInfo.lstInpMaterials.Count - 1)
            For lastMat = 1 To inpInfo.lstInpMaterials.Count - 1
                m = inpInfo.lstInpMaterials.Item(lastMat)
                PrintLine(2, "[MID]")
                PrintLine(2, lastMat + 1)
                PrintLine(2, "[SWorth]", SPC(2), "[SWTmp]", SPC(2), "[ Jmx ]", SPC(2), "[Name]")
                PrintLine(2, m.SWorth, TAB(10), m.SWTmp, TAB(20), m.TempDepProps.Count, TAB(30), m.Name)
                PrintLine(2, "[Rho]") : PrintLine(2, Utility.CSciStrInvariant(m.Rho, "#.00000000e+00"))
                PrintLine(2, "      T       ", SPC(2), "     Cp       ", SPC(2), "      Kx      ", SPC(2), "      Ky      ", SPC(2), "      Kz      ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")
                If m.TempDepProps.Count = 0 Then
                    message = "Material Property Warning"
                    ' The prompt is titled with message. No stops the write the same way as in
                    ' Input_Material.
                    If MsgBox("User Mat'l Properties Not Defined: " & m.Name & ".  Do You Wish To Continue Anyway?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, message) = MsgBoxResult.No Then
                        FileClose(2)
                        Throw New System.Exception("Input File Terminated By User")
                    End If
                End If
                For Each prop As GlbMat.TempDepProp In m.TempDepProps
                    If (ModelVars.swTransient And (m.Rho <= 0 Or prop.Cp <= 0)) Or (prop.Kx <= 0) Or (prop.Ky <= 0) Or (prop.Kz <= 0) Then
                        ' The order of checks matches Input_Material, so the same property is
                        ' named for the same bad row.
                        If ModelVars.swTransient And (m.Rho <= 0) Then
                            warning = ": Rho <= 0. "
                        ElseIf ModelVars.swTransient And (prop.Cp <= 0) Then
                            warning = ": Cp <= 0. "
                        ElseIf prop.Kx <= 0 Then
                            warning = ": Kx <= 0. "
                        ElseIf prop.Ky <= 0 Then
                            warning = ": Ky <= 0. "
                        ElseIf prop.Kz <= 0 Then
                            warning = ": Kz <= 0. "
                        End If
                        message = "Material Property Warning"
                        ' As in Input_Material, answering No closes file 2 and stops the input file.
                        If MsgBox("Invalid User Mat'l Property: " & m.Name & warning & "Do You Wish To Continue Anyway?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, message) = MsgBoxResult.No Then
                            FileClose(2)
                            Throw New System.Exception("Input File Terminated By User")
                        End If
                    End If
                    ' Adding 273.15 writes a stored 25 as 2.98150000e+02. Cp, Kx, Ky and Kz are
                    ' written unchanged.
                    PrintLine(2, Utility.CSciStrInvariant(prop.Temp + 273.15, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Cp, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Kx, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Ky, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(prop.Kz, "#.00000000e+00"))
                Next
                PrintLine(2, " ")
                PrintLine(2, "Electrical Properties")
                PrintLine(2, " Resistivity  ", SPC(2), "    Alpha     ", SPC(2), "     Tref     ")
                PrintLine(2, "--------------", SPC(2), "--------------", SPC(2), "--------------")
                PrintLine(2, Utility.CSciStrInvariant(m.ElecRho, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(m.Alpha, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(m.Tref, "#.00000000e+00"))
                PrintLine(2, "==========================================================")
            Next

        End Sub
        ''' <summary>
        ''' Writes the listing of functions and tables that follows a count line written by the
        ''' caller. Rows are numbered across both lists, functions first. mult and cnst default to 1
        ''' and 0, which leave values unscaled, and are repeated on every row.
        ''' </summary>
        Private Sub Input_BC_FunsTabs(ByVal funs As List(Of GlbBC.VarFunct), _
                                      ByVal tabs As List(Of GlbBC.VarTable), _
                                      Optional ByVal mult As Double = 1.0, _
                                      Optional ByVal cnst As Double = 0.0)
            Dim i As Integer
            Dim func As GlbBC.VarFunct
            Dim table As GlbBC.VarTable
            ' swNL is 1 when the function or table depends on temperature, and 0 otherwise.
            Dim swNL As Short = 0

            PrintLine(2, " ID ", TAB(10), "FTID", TAB(20), "Type", TAB(30), " NL ", TAB(40), "CnvM", TAB(60), "CnvC")
            PrintLine(2, "----", TAB(10), "----", TAB(20), "----", TAB(30), "----", TAB(40), "----", TAB(60), "----")

            ' i is not reset between the two loops. Two functions and one table give rows 1, 2 and
            ' 3, with the table on row 3.
            i = 1
            For Each func In funs
                If func.IndVar = GlbBC.VarFunct.FuncEnum.Temp Then swNL = 1 Else swNL = 0
                ' FTID is the 1-based position of the function in the model's Functions
                ' collection, and Type "1" marks a function row.
                PrintLine(2, i, TAB(10), Functions.IndexOf(func) + 1, TAB(20), "1", TAB(30), swNL, TAB(40), Utility.CSciStrInvariant(mult, "#.00000000e+00"), TAB(60), Utility.CSciStrInvariant(cnst, "#.00000000e+00"))
                i += 1
            Next
            For Each table In tabs
                If table.IV1 = GlbBC.VarTable.TableEnum.Temp Then swNL = 1 Else swNL = 0
                ' FTID here indexes the model's Tables collection, and Type "0" marks a table row.
                PrintLine(2, i, TAB(10), Tables.IndexOf(table) + 1, TAB(20), "0", TAB(30), swNL, TAB(40), Utility.CSciStrInvariant(mult, "#.00000000e+00"), TAB(60), Utility.CSciStrInvariant(cnst, "#.00000000e+00"))
                i += 1
            Next

        End Sub
        ''' <summary>
        ''' Writes the convection section. It first merges the 2D planes into lstConvections, then
        ''' writes a count line, the column headers and one row per plane. A plane can add an extra
        ''' correlation row and function/table listings for ambient temperature and multiplier.
        ''' </summary>
        Private Sub Input_Convections()

            Dim CntrSw As Integer
            Dim CntrCnst As Integer
            PrintLine(2, "<< Convection >>")
            PrintLine(2)

            PrintLine(2, "[No of Planes]")

            ' This appends to inpInfo.lstConvections on every call, so the 2D planes are counted
            ' and written together with the others.
            For Each cnv2d As GlbModelE.clsInputE.inpConvection In inpInfo.lstConvections2D
                inpInfo.lstConvections.Add(cnv2d)
            Next
            CntrSw = 0
            ' CntrCnst is the plane count after the merge, and CntrSw counts planes whose TambSW
            ' is nonzero. For example, three planes with one variable ambient write "3 1".
            CntrCnst = inpInfo.lstConvections.Count
            For Each cnv As GlbModelE.clsInputE.inpConvection In inpInfo.lstConvections
                If cnv.cnv.TambSW <> 0 Then CntrSw += 1
            Next
            PrintLine(2, CntrCnst, CntrSw)
            ' With no planes, only the count line is written and the section ends.
            If (CntrCnst > 0) Then
                'array info   (skip this line if CntrCnst=0)
                PrintLine(2, "TmbVarSW", SPC(2), " Tamb      ", SPC(2), "TvID", SPC(2), "      h       ", _
                    SPC(2), "     XMin            XMax            YMin            YMax            ZMin            ZMax     ", _
                    SPC(2), "Dir ", SPC(2), "Type", SPC(2), "      C0      ", SPC(2), "      C1      ", SPC(2), "      C2      ", _
                    SPC(2), "      C3      ", SPC(2), "      C4      ", SPC(2), "      C5      ", SPC(2), "      C6      ", _
                    SPC(2), "      Lc      ", SPC(2), "     Vel      ", SPC(2), "  SWCnvMult   ", SPC(2), "  EltGroup ID ")

                PrintLine(2, "---", SPC(2), "--------------", SPC(2), "----", SPC(2), "--------------", _
                    SPC(2), "--------------  --------------  --------------  --------------  --------------  --------------", _
                    SPC(2), "----", SPC(2), "----", SPC(2), "--------------", _
                    SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", _
                    SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", _
                    SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------", SPC(2), "--------------")

                Dim cnvStr As String
                Dim hStr As String
                Dim velStr As String
                Dim tvid As Integer, x1 As Double, x2 As Double, y1 As Double, y2 As Double, z1 As Double, z2 As Double
                Dim CorrSW As Byte, CorrC0 As Single, CorrC1 As Single, CorrC2 As Single
                Dim CorrC3 As Single, CorrC4 As Single, CorrC5 As Single, CorrC6 As Single

                ' Ambient temperature, h and velocity come from the plane as preformatted strings,
                ' while bounds and correlation constants are formatted here.
                For Each cnv As GlbModelE.clsInputE.inpConvection In inpInfo.lstConvections
                    cnvStr = cnv.tambStr
                    hStr = cnv.hStr
                    velStr = cnv.velStr
                    tvid = cnv.TambVar_ID
                    x1 = cnv.x1 : x2 = cnv.x2 : y1 = cnv.y1 : y2 = cnv.y2 : z1 = cnv.z1 : z2 = cnv.z2
                    CorrSW = cnv.CorrelType
                    CorrC0 = cnv.CorrC0 : CorrC1 = cnv.CorrC1 : CorrC2 = cnv.CorrC2 : CorrC3 = cnv.CorrC3 : CorrC4 = cnv.CorrC4 : CorrC5 = cnv.CorrC5 : CorrC6 = cnv.CorrC6

                    ' The six bounds are written as XMin, XMax, YMin, YMax, ZMin and ZMax, then
                    ' direction, correlation type and C0 to C6. SPC(5) separates SWCnvMult from
                    ' the element group ID.
                    PrintLine(2, cnv.SWTambVar, SPC(2), cnvStr, SPC(2), tvid, SPC(2), hStr, SPC(2), _
                         Utility.CSciStrInvariant(x1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(x2, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(y1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(y2, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(z1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(z2, "#.00000000e+00"), SPC(2), _
                         cnv.dir, SPC(2), CorrSW, SPC(2), Utility.CSciStrInvariant(CorrC0, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(CorrC1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(CorrC2, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(CorrC3, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(CorrC4, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(CorrC5, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(CorrC6, "#.00000000e+00"), SPC(2), _
                         Utility.CSciStrInvariant(cnv.charLength, "#.00000000e+00"), SPC(2), velStr, SPC(2), cnv.SWCnvMult, _
                         SPC(5), cnv.eltGrpID)


                    ' AndAlso reads Correl.Type only when the correlation switch is on. Type 4
                    ' adds a second row that uses Correl.forC0 to forC6 in place of the plane's
                    ' CorrC values, with no leading switch or TvID columns.
                    If ((cnv.cnv.CorrSW <> 0) AndAlso (cnv.cnv.Correl.Type = 4)) Then
                        PrintLine(2, cnvStr, SPC(2), hStr, SPC(2), _
                             Utility.CSciStrInvariant(x1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(x2, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(y1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(y2, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(z1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(z2, "#.00000000e+00"), SPC(2), _
                             CorrSW, SPC(2), Utility.CSciStrInvariant(cnv.cnv.Correl.forC0, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(cnv.cnv.Correl.forC1, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(cnv.cnv.Correl.forC2, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(cnv.cnv.Correl.forC3, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(cnv.cnv.Correl.forC4, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(cnv.cnv.Correl.forC5, "#.00000000e+00"), SPC(2), Utility.CSciStrInvariant(cnv.cnv.Correl.forC6, "#.00000000e+00"), SPC(2), _
                             Utility.CSciStrInvariant(cnv.charLength, "#.00000000e+00"), SPC(2), velStr)

                        ' The type 4 exponent n is written alone on its own line, in invariant
                        ' format.
                        PrintLine(2, Utility.CStrInvariant(cnv.cnv.Correl.n))


                    End If
                    ' DataSW 1 writes a combined count, then the listing. For example, two
                    ' functions and one table write 3, then rows 1 to 3. The temperature unit's
                    ' multiplier and constant are passed so each row carries the conversion.
                    If cnv.cnv.Tamb.DataSW = 1 Then
                        PrintLine(2, cnv.cnv.Tamb.Functs.Count + cnv.cnv.Tamb.Tables.Count)
                        Input_BC_FunsTabs(cnv.cnv.Tamb.Functs, cnv.cnv.Tamb.Tables, GlbModelE.EMod.TemperatureUnit.ConversionMult, GlbModelE.EMod.TemperatureUnit.ConversionConst)
                    End If
                    ' The multiplier listing uses the defaults 1 and 0, so its rows carry no unit
                    ' conversion.
                    If cnv.cnv.CnvMult.DataSW = 1 Then
                        PrintLine(2, cnv.cnv.CnvMult.Functs.Count + cnv.cnv.CnvMult.Tables.Count)
                        Input_BC_FunsTabs(cnv.cnv.CnvMult.Functs, cnv.cnv.CnvMult.Tables)
                    End If
                Next
            End If

        End Sub

#End Region 'Input File

    End Class
End Module
